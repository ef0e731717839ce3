/*
 * Key-up handler; KeyCode is by ref and can be changed, while Shift is passed by value.
 */
namespace ComctlLib {
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void ITabStripEvents_KeyUpEventHandler(ref short KeyCode, short Shift);
}
