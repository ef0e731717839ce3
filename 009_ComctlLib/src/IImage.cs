/*
 * Declares COM drawing and icon-extraction calls on an image, under the same DispIds 4 and 5 that
 * IImage10 uses.
 */
namespace ComctlLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("8556BCD2-E01E-11CF-8E74-00A0C90F26F8"), TypeLibType(0x10d0)]
    public interface IImage
    {
        /// <summary>
        /// The optional VARIANT arguments may be omitted; a caller that has to fill the ref slots
        /// can pass Type.Missing.
        /// </summary>
        [DispId(4)]
        void Draw([In, ComAliasName("stdole.OLE_HANDLE")] int hDC, [In, MarshalAs(UnmanagedType.Struct), Optional] ref object x, [In, MarshalAs(UnmanagedType.Struct), Optional] ref object y, [In, MarshalAs(UnmanagedType.Struct), Optional] ref object Style);
        [return: MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")]
        [DispId(5)]
        stdole.IPictureDisp ExtractIcon();
    }
}
