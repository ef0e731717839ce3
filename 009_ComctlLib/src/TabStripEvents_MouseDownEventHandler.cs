/*
 * Mouse-down handler that receives button and shift state, plus x and y as int pixel coordinates.
 */
namespace ComctlLib {
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void ITabStripEvents_MouseDownEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
}
