/*
 * Start-drag handler; Data and AllowedEffects are in/out by ref, so the handler can replace either
 * one.
 */
namespace ComctlLib {
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void ITabStripEvents_OLEStartDragEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int AllowedEffects);
}
