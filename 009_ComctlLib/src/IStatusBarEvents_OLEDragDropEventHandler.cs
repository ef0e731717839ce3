namespace ComctlLib
{
#pragma warning disable 108

    using System;
    using System.Runtime;
    using System.Runtime.InteropServices;

    /// <summary>
    ///    <para>Delegate for OLEDragDrop event notification.</para>
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IStatusBarEvents_OLEDragDropEventHandler([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DataObject Data, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] ref int Effect, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] ref short Button, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] ref short Shift, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] ref float x, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] ref float y) ;
}
