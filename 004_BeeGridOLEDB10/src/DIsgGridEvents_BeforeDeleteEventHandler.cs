/*
 * Handler for BeforeDelete; its only parameter, CancelDelete, is passed back by ref.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_BeforeDeleteEventHandler(ref bool CancelDelete);
}
