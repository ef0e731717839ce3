/*
 * Parameterless handler signature for AfterInsert, not exposed to COM.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_AfterInsertEventHandler();
}
