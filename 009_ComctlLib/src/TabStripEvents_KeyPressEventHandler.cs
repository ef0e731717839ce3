/*
 * Key-press handler; KeyAscii is passed by ref, so a handler's change flows back to the caller.
 */
namespace ComctlLib {
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void ITabStripEvents_KeyPressEventHandler(ref short KeyAscii);
}
