namespace ComctlLib
{
#pragma warning disable 108

    using System;
    using System.Runtime;

    /// <summary>
    ///    <para>Delegate for Click event notification.</para>
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void ITabStripEvents_ClickEventHandler();
}
