/*
 * Declares imported COM interfaces for a panel, a panel collection and a progress bar so managed
 * code can drive these COM objects. None of the interfaces has a managed body: the runtime routes
 * each call to the wrapped COM object, either through vtable slots or through IDispatch by DispId.
 * The panel collection returns Panel objects from its indexer, Add and get_Item methods and
 * exposes a COM enumerator as a .NET IEnumerator. The numbered "10" variants are dispatch-only, so
 * their calls are resolved by DispId rather than by member position.
 */
namespace ComctlLib
{
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

/// <summary>
/// Dual interface with no InterfaceType attribute, so the runtime calls through the vtable in
/// declaration order. Reordering members would call the wrong slots even though the DispIds stay
/// the same. FNonExtensible means late-bound callers can reach only the members listed here.
/// </summary>
[ComImport, Guid("2C787A52-E01C-11CF-8E74-00A0C90F26F8"), DefaultMember("_ObjectDefault"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FRestricted | TypeLibTypeFlags.FDispatchable)]
public interface IPanel11
{
    /// <summary>
    /// DispId 0 is the default member named by DefaultMember, so a late-bound read of the panel
    /// itself returns this string.
    /// </summary>
    [DispId(0)]
    string _ObjectDefault
    {
        // BStr marshaling converts between a managed string and a COM BSTR on each call, and the
        // runtime frees the returned BSTR after copying it.
        [DispId(0), TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.BStr)]
        get;
        [DispId(0), TypeLibFunc(TypeLibFuncFlags.FHidden)][param: MarshalAs(UnmanagedType.BStr), In]
        [MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    /// <summary>
    /// The enum types of Alignment, AutoSize, Bevel and Style cross the boundary as their
    /// underlying integer values; the COM object decides which values it accepts.
    /// </summary>
    [DispId(1)]
    PanelAlignmentConstants Alignment
    {
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }

    [DispId(2)]
    PanelAutoSizeConstants AutoSize
    {
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }

    [DispId(3)]
    PanelBevelConstants Bevel
    {
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }

    [DispId(4)]
    bool Enabled
    {
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }

    /// <summary>
    /// A 16-bit short, so a panel position above 32767 cannot be represented through this property.
    /// </summary>
    [DispId(5)]
    short Index
    {
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }

    /// <summary>
    /// Key is a string here, while the collection methods take keys and positions as untyped
    /// VARIANTs.
    /// </summary>
    [DispId(6)]
    string Key
    {
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.BStr)]
        get;
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)][param: MarshalAs(UnmanagedType.BStr), In]
        set;
    }

    [DispId(7)]
    float Left
    {
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }

    [DispId(8)]
    float MinWidth
    {
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }

    /// <summary>
    /// The picture crosses as an interface pointer to a stdole IPictureDisp object; ComAliasName
    /// only records the type-library type name for tools.
    /// </summary>
    [DispId(9), ComAliasName("stdole.IPictureDisp")]
    stdole.IPictureDisp Picture
    {
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")]
        get;
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall)][param: In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")]
        set;
    }

    [DispId(10)]
    PanelStyleConstants Style
    {
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }

    /// <summary>
    /// Tag's DispId 14 comes before Text's DispId 11 in the declaration. Vtable position follows
    /// declaration order, not DispId, so this ordering must be kept.
    /// </summary>
    [DispId(14)]
    object Tag
    {
        [DispId(14), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Struct)]
        get;
        [DispId(14), MethodImpl(MethodImplOptions.InternalCall)][param: MarshalAs(UnmanagedType.Struct), In]
        set;
    }

    [DispId(11)]
    string Text
    {
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.BStr)]
        get;
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)][param: In, MarshalAs(UnmanagedType.BStr)]
        set;
    }

    [DispId(15)]
    string ToolTipText
    {
        [DispId(15), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.BStr)]
        get;
        [DispId(15), MethodImpl(MethodImplOptions.InternalCall)][param: In, MarshalAs(UnmanagedType.BStr)]
        set;
    }

    [DispId(12)]
    bool Visible
    {
        [DispId(12), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(12), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }

    [DispId(13)]
    float Width
    {
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall)][param: In]
        set;
    }
}

/// <summary>
/// Dual collection interface that also extends IEnumerable, so a foreach over a panel collection
/// uses the COM enumerator declared at its end.
/// </summary>
[ComImport, Guid("2C787A50-E01C-11CF-8E74-00A0C90F26F8"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
public interface IPanels : System.Collections.IEnumerable
{
    /// <summary>
    /// IndexerName gives the indexer the member name ControlDefault, and DispId 0 makes it the
    /// default value for late-bound callers. The index is an untyped VARIANT, so the COM object
    /// decides whether numbers, strings or both select a panel.
    /// </summary>
    [IndexerName("ControlDefault")]
    [DispId(0)]
    Panel this[[MarshalAs(UnmanagedType.Struct)] object Index]
    {
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden)][return: MarshalAs(UnmanagedType.Interface)]
        get;
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden)][param: MarshalAs(UnmanagedType.Interface)]
        set;
    }

    /// <summary>
    /// Every argument is an optional ref VARIANT. C# callers may omit them, and an omitted argument
    /// is sent as a missing-parameter VARIANT. The COM object then applies its own defaults, for
    /// example appending a panel when Index is absent.
    /// </summary>
    [DispId(2), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)]
    Panel Add([In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Index, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Key, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Text, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Style, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Picture);
    
    [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
    void Clear();
    
    /// <summary>
    /// Explicit accessor pair under DispId 4, separate from the DispId 0 indexer. SpecialName keeps
    /// these as accessor-style methods rather than ordinary callable names.
    /// </summary>
    [DispId(4), MethodImpl(MethodImplOptions.InternalCall), SpecialName][return: MarshalAs(UnmanagedType.Interface)]
    Panel get_Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
    
    [DispId(4), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    void set_Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index, [In, MarshalAs(UnmanagedType.Interface)] Panel ppPanel);
    
    [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
    void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
    
    /// <summary>
    /// DispId -4 is the standard new-enumerator member. The custom marshaler wraps the returned
    /// IEnumVARIANT as an IEnumerator. The new modifier hides IEnumerable.GetEnumerator so that
    /// foreach binds to this COM-backed version.
    /// </summary>
    [DispId(-4), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    new System.Collections.IEnumerator GetEnumerator();
}

/// <summary>
/// Dispatch-only interface: every call goes through IDispatch::Invoke with the member's DispId, so
/// declaration order does not affect which member runs. FRestricted marks it as not meant for use
/// from macro languages.
/// </summary>
[ComImport, Guid("0713E8A0-850A-101B-AFC0-4210102A8DA7"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FRestricted | TypeLibTypeFlags.FDispatchable)]
public interface IPanels10
{
    /// <summary>
    /// Count is declared with both getter and setter, so the COM object itself decides whether
    /// writing it is accepted.
    /// </summary>
    [DispId(1)]
    short Count
    {
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    /// <summary>
    /// Same default-indexer shape as IPanels, resolved here purely by DispId 0 through IDispatch.
    /// </summary>
    [IndexerName("ControlDefault")]
    [DispId(0)]
    Panel this[[MarshalAs(UnmanagedType.Struct)] object Index]
    {
        [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden)][return: MarshalAs(UnmanagedType.Interface)]
        get;
        [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden)][param: MarshalAs(UnmanagedType.Interface)]
        set;
    }

    /// <summary>
    /// Unlike IPanels.Add, these optional parameters carry no In attribute; the VARIANTs are still
    /// passed by reference.
    /// </summary>
    [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)]
    Panel Add([Optional, MarshalAs(UnmanagedType.Struct)] ref object Index, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Key, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Text, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Style, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Picture);
    
    [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    void Clear();
    
    [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName][return: MarshalAs(UnmanagedType.Interface)]
    Panel get_Item([MarshalAs(UnmanagedType.Struct)] ref object Index);
    
    [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName]
    void set_Item([MarshalAs(UnmanagedType.Struct)] ref object Index, [MarshalAs(UnmanagedType.Interface)] Panel p1);
    
    [DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
    void Remove([MarshalAs(UnmanagedType.Struct)] ref object Index);
    
    [TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-4)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    System.Collections.IEnumerator GetEnumerator();
}

/// <summary>
/// Dual interface declaring only three members; calls go through the vtable in this declared order.
/// </summary>
[ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("E6E17E84-DF38-11CF-8E74-00A0C90F26F8"), DefaultMember("ControlDefault")]
public interface IProgressBar
{
    /// <summary>
    /// Shares DispId 4 with MouseIcon in IProgressBar10. The let_ prefix with SpecialName names a
    /// by-value property assignment rather than a by-reference put.
    /// </summary>
    [DispId(4), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppPictureDisp);
    
    [DispId(1552), MethodImpl(MethodImplOptions.InternalCall)]
    void OLEDrag();
    
    /// <summary>
    /// DispId -552 is the standard identifier for a control's About box; FHidden keeps it out of
    /// object browsers.
    /// </summary>
    [DispId(-552), TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
    void AboutBox();
}

/// <summary>
/// Dispatch-only progress bar interface whose DefaultMember is ControlDefault, so late-bound reads
/// and writes of the control itself target DispId 0.
/// </summary>
[ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FRestricted | TypeLibTypeFlags.FDispatchable), Guid("0713E8D0-850A-101B-AFC0-4210102A8DA7"), DefaultMember("ControlDefault"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface IProgressBar10
{
    /// <summary>
    /// A float default value with its own DispId 0, separate from Value at DispId 5. The two are
    /// different dispatch members even if the control keeps them in step.
    /// </summary>
    [DispId(0)]
    float ControlDefault
    {
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    [DispId(1)]
    float Max
    {
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    [DispId(2)]
    float Min
    {
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    [DispId(3)]
    MousePointerConstants MousePointer
    {
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    /// <summary>
    /// Setting this property replaces the picture by reference through DispId 4.
    /// IProgressBar.let_MouseIcon reaches the same DispId with by-value semantics.
    /// </summary>
    [ComAliasName("stdole.IPictureDisp")]
    [DispId(4)]
    stdole.IPictureDisp MouseIcon
    {
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    [DispId(5)]
    float Value
    {
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    /// <summary>
    /// Appearance, BorderStyle, Enabled and hWnd use negative DispIds. These are the standard
    /// stock-property identifiers, which let hosts address them without reading this type library.
    /// </summary>
    [DispId(-520)]
    AppearanceConstants Appearance
    {
        [DispId(-520), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(-520), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    [DispId(-504)]
    BorderStyleConstants BorderStyle
    {
        [DispId(-504), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(-504), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    [DispId(-514)]
    bool Enabled
    {
        [DispId(-514), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(-514), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    /// <summary>
    /// The window handle crosses as a 32-bit int, aliased to stdole OLE_HANDLE in the type library.
    /// </summary>
    [DispId(-515), ComAliasName("stdole.OLE_HANDLE")]
    int hWnd
    {
        [DispId(-515), MethodImpl(MethodImplOptions.InternalCall)]
        get;
        [DispId(-515), MethodImpl(MethodImplOptions.InternalCall)]
        set;
    }

    /// <summary>
    /// PreserveSig here means a failure HRESULT is not turned into a managed exception the way it
    /// is for the other members of this interface.
    /// </summary>
    [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden)]
    void AboutBox();
}
}
