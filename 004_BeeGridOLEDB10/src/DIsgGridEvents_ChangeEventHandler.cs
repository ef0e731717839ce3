/*
 * Parameterless handler signature for Change, marked invisible to COM.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_ChangeEventHandler();
}
