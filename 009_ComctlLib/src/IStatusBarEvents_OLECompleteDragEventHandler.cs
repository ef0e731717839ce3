namespace ComctlLib
{
#pragma warning disable 108

    using System;
    using System.Runtime;
    using System.Runtime.InteropServices;

    /// <summary>
    ///    <para>Delegate for OLECompleteDrag event notification.</para>
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IStatusBarEvents_OLECompleteDragEventHandler([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] ref int Effect) ;
}
