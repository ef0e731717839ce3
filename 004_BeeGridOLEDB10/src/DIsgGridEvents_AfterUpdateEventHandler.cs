/*
 * Parameterless handler signature for AfterUpdate, kept invisible to COM clients.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_AfterUpdateEventHandler();
}
