/*
 * Managed handler signature for AfterClickSort, hidden from COM by ComVisible(false).
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_AfterClickSortEventHandler(int ColIndex);
}
