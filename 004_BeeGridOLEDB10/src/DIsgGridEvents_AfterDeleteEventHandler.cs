/*
 * Parameterless handler signature matching AfterDelete; ComVisible(false) keeps it out of COM.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_AfterDeleteEventHandler();
}
