/*
 * Handler for BeforeRowColChange, carrying only the by-ref CancelMove flag and no position.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_BeforeRowColChangeEventHandler(ref bool CancelMove);
}
