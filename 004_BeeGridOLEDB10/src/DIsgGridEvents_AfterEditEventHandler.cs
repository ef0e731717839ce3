/*
 * Handler signature for AfterEdit, taking the row key and column index by value.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_AfterEditEventHandler(int RowKey, int ColIndex);
}
