namespace ComctlLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Effect is in/out so the handler can report the final drop effect.
    /// </summary>
    [TypeLibType(((System.Int16)(16)))]
    [ComVisible(false)]
    public delegate void ITabStripEvents_OLECompleteDragEventHandler([In, Out] ref int Effect);
}
