/*
 * Declares the dispatch interface of the list-image collection, exposing Count, a default member,
 * and the add, clear, item, remove and enumerator calls that IImages declares under matching
 * DispIds.
 */
namespace ComctlLib
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, TypeLibType(4752), InterfaceType((short) 2), Guid("58DA8D94-9D6A-101B-AFC0-4210102A8DA7")]
    public interface IImages10
    {
        /// <summary>
        /// Count is typed short, so on this binding its values are limited to the Int16 range.
        /// </summary>
        [DispId(1)]
        short Count { [DispId(1)] get; [DispId(1)] set; }
        /// <summary>
        /// DispId 0 is the COM default member, so dispatch clients that index the collection
        /// directly reach this getter and the setter below.
        /// </summary>
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40), PreserveSig]
        [return: MarshalAs(UnmanagedType.Interface)]
        ListImage get_ControlDefault([MarshalAs(UnmanagedType.Struct)] ref object Index);
        [TypeLibFunc(0x40), DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        void set_ControlDefault([MarshalAs(UnmanagedType.Struct)] ref object Index, [MarshalAs(UnmanagedType.Interface)] ListImage p1);
        /// <summary>
        /// The arguments are optional VARIANTs passed by reference; pass Type.Missing for any that
        /// are left out.
        /// </summary>
        [DispId(2), PreserveSig, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ListImage Add([Optional, MarshalAs(UnmanagedType.Struct)] ref object Index, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Key, [MarshalAs(UnmanagedType.Struct), Optional] ref object Picture);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        void Clear();
        /// <summary>
        /// Item is a get and set pair sharing DispId 4, emitted as methods because the property
        /// takes a VARIANT index.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        [return: MarshalAs(UnmanagedType.Interface)]
        ListImage get_Item([MarshalAs(UnmanagedType.Struct)] ref object Index);
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        void set_Item([MarshalAs(UnmanagedType.Struct)] ref object Index, [MarshalAs(UnmanagedType.Interface)] ListImage p1);
        [DispId(5), PreserveSig, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove([MarshalAs(UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// Unlike IImages, this interface does not inherit IEnumerable, so the method is declared
        /// without new; the custom marshaler still turns the COM enumerator from DispId -4 into an
        /// IEnumerator.
        /// </summary>
        [PreserveSig, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }
}
