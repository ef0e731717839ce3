/*
 * Set-data handler; the DataObject interface and the DataFormat short are both passed in/out by
 * ref.
 */
namespace ComctlLib {
    using System.Runtime.InteropServices;
    
    
    [ComVisible(false)]
    public delegate void ITabStripEvents_OLESetDataEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref short DataFormat);
}
