/*
 * Handler for BeforeGroupChange; sort order, sort type, footer flag and Cancel all return to the
 * caller by ref.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_BeforeGroupChangeEventHandler(sgGroupOperation Operation, int GroupOrColIndex, int NewIndex, ref sgSortOrder SortOrder, ref sgSortType SortType, ref bool ShowFooter, ref bool Cancel);
}
