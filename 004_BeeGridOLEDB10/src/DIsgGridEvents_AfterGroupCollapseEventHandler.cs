/*
 * Handler for AfterGroupCollapse; GroupIndex stays a short, matching the event interface.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_AfterGroupCollapseEventHandler(short GroupIndex, int RowKey);
}
