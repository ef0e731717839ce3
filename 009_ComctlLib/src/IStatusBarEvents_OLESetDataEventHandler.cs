namespace ComctlLib
{
#pragma warning disable 108

    using System;
    using System.Runtime;
    using System.Runtime.InteropServices;

    /// <summary>
    ///    <para>Delegate for OLESetData event notification.</para>
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IStatusBarEvents_OLESetDataEventHandler([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DataObject Data, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] ref short DataFormat) ;
}
