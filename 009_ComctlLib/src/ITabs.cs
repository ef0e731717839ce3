/*
 * Declares two COM views of a tab collection for interop calls. ITabs is bound through its vtable,
 * returns strongly typed Tab objects and exposes enumeration through IEnumerable. ITabs10 is
 * dispatch-only: each call goes through IDispatch by its DispId, and items come back as untyped
 * IDispatch objects. Both use matching DispIds for Item, Remove, Clear, Add and the enumerator.
 * Index and key arguments travel as VARIANTs boxed in object.
 */
namespace ComctlLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System;
    using System.Collections.Generic;
    using System.Collections;
    
    
    // Tabs collection
    [TypeLibType(((System.Int16)(4304)))]
    [Guid("7791BA50-E020-11CF-8E74-00A0C90F26F8")]
    [ComImport()]
    public interface ITabs : IEnumerable {
        /// <summary>
        /// No InterfaceType is given, so the runtime binds this interface through its vtable. The
        /// declaration order of these members must therefore keep matching the COM slot order, and
        /// inserting or reordering members would shift every later call. PreserveSig is not set, so
        /// a failing HRESULT surfaces as an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Tab get_Item([In] [MarshalAs(UnmanagedType.Struct)] ref object pvIndex);
        
        /// <summary>
        /// Shares DispId 2 with get_Item, and SpecialName marks the pair as the accessors of one
        /// Item property; the replacement Tab is passed as a COM interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(2)]
        void set_Item([In] [MarshalAs(UnmanagedType.Struct)] ref object pvIndex, [In] [MarshalAs(UnmanagedType.Interface)] Tab ppTab);
        
        /// <summary>
        /// The index is passed by ref as a VARIANT, the same way get_Item takes it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        void Remove([In] [MarshalAs(UnmanagedType.Struct)] ref object pvIndex);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(4)]
        void Clear();
        
        /// <summary>
        /// Every parameter is optional and passed by ref as a VARIANT, so a caller that leaves one
        /// out passes Type.Missing in its place; the created Tab is returned as an interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Tab Add([In] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object pvIndex, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object pvKey, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object pvCaption, [In] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object pvImage);

        /// <summary>
        /// Redeclared with new so that the slot for DispId -4, the standard enumerator id, gets a
        /// custom marshaler that wraps the returned IEnumVARIANT as a .NET IEnumerator; foreach
        /// over ITabs reaches this member.
        /// </summary>
        [TypeLibFunc(((System.Int16)(64)))]
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, " +
            "CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11" +
            "d50a3a")]
        new IEnumerator GetEnumerator();
    }
    
    /// <summary>
    /// Dispatch-only counterpart of ITabs: calls go through IDispatch::Invoke by DispId, so member
    /// order does not matter, and items are typed object rather than Tab.
    /// </summary>
    [TypeLibType(((System.Int16)(4752)))]
    [Guid("0713E791-850A-101B-AFC0-4210102A8DA7")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport()]
    public interface ITabs10 {
        /// <summary>
        /// The count is a 16-bit short, so it cannot report more than 32767 items.
        /// </summary>
        [DispId(1)]
        short Count {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            set;
        }
        
        /// <summary>
        /// DispId 0 makes this indexer the default member, and IndexerName exposes it to .NET
        /// languages under the name ControlDefault.
        /// </summary>
        [DispId(0)]
        [IndexerName("ControlDefault")]
        object this[[MarshalAs(UnmanagedType.Struct)] object Index] {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(0)]
            [TypeLibFunc(((System.Int16)(64)))]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(0)]
            [TypeLibFunc(((System.Int16)(64)))]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }
        
        /// <summary>
        /// Uses the same DispId 2 as ITabs.get_Item, but the item comes back as an untyped
        /// IDispatch object that the caller must cast or call late-bound.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object get_Item([MarshalAs(UnmanagedType.Struct)] ref object Index);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(2)]
        void set_Item([MarshalAs(UnmanagedType.Struct)] ref object Index, [MarshalAs(UnmanagedType.IDispatch)] object p1);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        void Remove([MarshalAs(UnmanagedType.Struct)] ref object Index);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(4)]
        void Clear();
        
        /// <summary>
        /// Mirrors ITabs.Add with the same four optional VARIANT parameters, but returns the new
        /// item as IDispatch.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Add([Optional] [MarshalAs(UnmanagedType.Struct)] ref object Index, [Optional] [MarshalAs(UnmanagedType.Struct)] ref object Key, [Optional] [MarshalAs(UnmanagedType.Struct)] ref object Caption, [Optional] [MarshalAs(UnmanagedType.Struct)] ref object Image);
        
        /// <summary>
        /// Uses the same custom-marshaled enumerator as ITabs.GetEnumerator. ITabs10 does not
        /// extend IEnumerable, so it cannot be cast to IEnumerable, though C# foreach still finds
        /// this method by pattern.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-4)]
        [TypeLibFunc(((System.Int16)(64)))]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, " +
            "CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11" +
            "d50a3a")]
        IEnumerator GetEnumerator();
    }
}
