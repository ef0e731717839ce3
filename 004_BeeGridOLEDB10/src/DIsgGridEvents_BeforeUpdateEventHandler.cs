/*
 * Handler for BeforeUpdate; CancelUpdate is by ref, so the handler's assignment reaches the
 * caller.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_BeforeUpdateEventHandler(ref bool CancelUpdate);
}
