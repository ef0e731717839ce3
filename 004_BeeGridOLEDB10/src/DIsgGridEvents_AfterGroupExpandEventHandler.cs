/*
 * Handler for AfterGroupExpand, with the same short GroupIndex and int RowKey.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_AfterGroupExpandEventHandler(short GroupIndex, int RowKey);
}
