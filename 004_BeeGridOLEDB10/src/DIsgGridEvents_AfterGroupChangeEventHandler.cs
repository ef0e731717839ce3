/*
 * Handler for AfterGroupChange, receiving the operation and an int group-or-column index.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_AfterGroupChangeEventHandler(sgGroupOperation Operation, int GroupOrColIndex);
}
