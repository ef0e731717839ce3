/*
 * Declares the dispatch interface of an image list: image size, mask and back colors, its
 * ListImages collection and native handle, plus the overlay and about-box calls that IImageList
 * also declares under DispIds 6 and -552.
 */
namespace ComctlLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, TypeLibType(4752), Guid("58DA8D90-9D6A-101B-AFC0-4210102A8DA7"), InterfaceType((short) 2)]
    public interface IImageList10
    {
        [DispId(1)]
        short ImageHeight { [DispId(1)] get; [DispId(1)] set; }
        [DispId(2)]
        short ImageWidth { [DispId(2)] get; [DispId(2)] set; }
        /// <summary>
        /// OLE_COLOR values travel as unsigned 32-bit integers.
        /// </summary>
        [DispId(3), ComAliasName("stdole.OLE_COLOR")]
        uint MaskColor { [DispId(3)] get; [DispId(3)] set; }
        [DispId(4)]
        ListImages ListImages { [DispId(4)] get; [DispId(4)] set; }
        /// <summary>
        /// The handle is carried as a 32-bit int under the OLE_HANDLE alias.
        /// </summary>
        [DispId(5), ComAliasName("stdole.OLE_HANDLE")]
        int hImageList { [DispId(5)] get; [DispId(5)] set; }
        /// <summary>
        /// DispId -501 is the standard back-color property slot.
        /// </summary>
        [DispId(-501), ComAliasName("stdole.OLE_COLOR")]
        uint BackColor { [DispId(-501)] get; [DispId(-501)] set; }
        [return: MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")]
        [DispId(6), PreserveSig, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        stdole.IPictureDisp Overlay([MarshalAs(UnmanagedType.Struct)] ref object Key1, [MarshalAs(UnmanagedType.Struct)] ref object Key2);
        [DispId(-552), TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        void AboutBox();
    }
}
