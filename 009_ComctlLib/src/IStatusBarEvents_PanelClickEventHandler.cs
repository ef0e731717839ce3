namespace ComctlLib
{
#pragma warning disable 108

    using System;
    using System.Runtime;
    using System.Runtime.InteropServices;

    /// <summary>
    ///    <para>Delegate for PanelClick event notification.</para>
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IStatusBarEvents_PanelClickEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Panel Panel) ;
}
