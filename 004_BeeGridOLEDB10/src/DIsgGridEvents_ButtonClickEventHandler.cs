/*
 * Handler for ButtonClick: the cell position comes by value, and the Cancel flag is returned by
 * ref.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void DIsgGridEvents_ButtonClickEventHandler(int RowKey, int ColIndex, ref bool Cancel);
}
