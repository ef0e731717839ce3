/*
 * Declares the dispatch interface of a list item: state flags, position and size as floats, icon
 * references, key, tag and text, indexed subitem strings, and the CreateDragImage and
 * EnsureVisible calls that IListItem also numbers 14 and 15.
 */
namespace ComctlLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("0713E8AF-850A-101B-AFC0-4210102A8DA7"), TypeLibType(4752), InterfaceType((short) 2)]
    public interface IListItem10
    {
        [DispId(1)]
        bool Ghosted { [DispId(1)] get; [DispId(1)] set; }
        [DispId(2)]
        float Height { [DispId(2)] get; [DispId(2)] set; }
        /// <summary>
        /// Icon and SmallIcon are untyped objects marshaled as VARIANTs, so the getter's result has
        /// no fixed .NET type.
        /// </summary>
        [DispId(3)]
        object Icon { [DispId(3)] get; [DispId(3)] set; }
        /// <summary>
        /// Index is a 32-bit int here, unlike the short indexes used by IImage10 and by the subitem
        /// indexer.
        /// </summary>
        [DispId(4)]
        int Index { [DispId(4)] get; [DispId(4)] set; }
        [DispId(5)]
        string Key { [DispId(5)] get; [DispId(5)] set; }
        [DispId(6)]
        float Left { [DispId(6)] get; [DispId(6)] set; }
        [DispId(7)]
        bool Selected { [DispId(7)] get; [DispId(7)] set; }
        [DispId(8)]
        object SmallIcon { [DispId(8)] get; [DispId(8)] set; }
        [DispId(9)]
        string Tag { [DispId(9)] get; [DispId(9)] set; }
        [DispId(10)]
        string Text { [DispId(10)] get; [DispId(10)] set; }
        [DispId(11)]
        float Top { [DispId(11)] get; [DispId(11)] set; }
        [DispId(12)]
        float Width { [DispId(12)] get; [DispId(12)] set; }
        /// <summary>
        /// IndexerName makes this C# indexer appear as SubItems in metadata; it takes a 16-bit
        /// index and marshals each subitem text as a BSTR in both directions.
        /// </summary>
        [DispId(13), IndexerName("SubItems")]
        string this[short Index] { [PreserveSig, DispId(13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        get; [PreserveSig, DispId(13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [param: MarshalAs(UnmanagedType.BStr)]
        set; }
        [DispId(14), PreserveSig, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: ComAliasName("stdole.IPictureDisp"), MarshalAs(UnmanagedType.Interface)]
        stdole.IPictureDisp CreateDragImage();
        /// <summary>
        /// The COM boolean result is converted to a .NET bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15), PreserveSig]
        bool EnsureVisible();
    }
}
