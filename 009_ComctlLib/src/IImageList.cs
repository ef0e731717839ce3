/*
 * Declares the COM image-list calls for building an overlay picture from two keys and for showing
 * the about box, numbered as in IImageList10.
 */
namespace ComctlLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, TypeLibType(4304), Guid("E6E17E80-DF38-11CF-8E74-00A0C90F26F8")]
    public interface IImageList
    {
        [DispId(6)]
        [return: MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp Overlay([In, MarshalAs(UnmanagedType.Struct)] ref object Key1, [In, MarshalAs(UnmanagedType.Struct)] ref object Key2);
        /// <summary>
        /// DispId -552 is the standard about-box slot.
        /// </summary>
        [DispId(-552), TypeLibFunc(0x40)]
        void AboutBox();
    }
}
