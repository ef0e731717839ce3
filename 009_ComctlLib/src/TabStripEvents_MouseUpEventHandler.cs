/*
 * Mouse-up handler; x and y are int pixel positions, as their OLE_XPOS_PIXELS and OLE_YPOS_PIXELS
 * aliases state.
 */
namespace ComctlLib {
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void ITabStripEvents_MouseUpEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
}
