/*
 * Handler for AfterScroll, receiving the old and new top row and left column by value.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_AfterScrollEventHandler(int OldTopRow, int OldLeftCol, int NewTopRow, int NewLeftCol);
}
