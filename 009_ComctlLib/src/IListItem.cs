/*
 * Declares COM calls on a list item for CreateDragImage and EnsureVisible, numbered 14 and 15 as
 * in IListItem10.
 */
namespace ComctlLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, TypeLibType(4304), Guid("F4D83602-895E-11D0-B0A6-000000000000")]
    public interface IListItem
    {
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp CreateDragImage();
        [DispId(15)]
        bool EnsureVisible();
    }
}
