namespace ComctlLib
{
#pragma warning disable 108

    using System;
    using System.Runtime;

    /// <summary>
    ///    <para>Delegate for BeforeClick event notification.</para>
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void ITabStripEvents_BeforeClickEventHandler(ref short Cancel);
}
