/*
 * Handler for BeforeInsert; the CancelInsert flag is the one value written back.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DIsgGridEvents_BeforeInsertEventHandler(ref bool CancelInsert);
}
