/*
 * Handler for BeforeEdit; only Cancel is by ref, and KeyASCII is input only.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_BeforeEditEventHandler(int RowKey, int ColIndex, short KeyASCII, ref bool Cancel);
}
