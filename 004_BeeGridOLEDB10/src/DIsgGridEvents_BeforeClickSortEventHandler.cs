/*
 * Handler for BeforeClickSort; CancelSort is by ref, so assignments reach the grid.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_BeforeClickSortEventHandler(int ColIndex, ref bool CancelSort);
}
