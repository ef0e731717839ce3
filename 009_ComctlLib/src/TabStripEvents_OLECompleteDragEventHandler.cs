/*
 * Drag-completion handler; Effect is in/out by ref, so the handler can read and replace it.
 */
namespace ComctlLib {
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void ITabStripEvents_OLECompleteDragEventHandler([In, Out] ref int Effect);
}
