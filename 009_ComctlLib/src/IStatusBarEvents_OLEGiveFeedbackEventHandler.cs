namespace ComctlLib
{
#pragma warning disable 108

    using System;
    using System.Runtime;
    using System.Runtime.InteropServices;

    /// <summary>
    ///    <para>Delegate for OLEGiveFeedback event notification.</para>
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IStatusBarEvents_OLEGiveFeedbackEventHandler([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] ref int Effect, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out()] ref bool DefaultCursors) ;
}
