/*
 * Declares managed wrappers for COM classes of a grid component. Each class is bound to its COM
 * class by the Guid attribute and holds no managed fields, so all grid, row, style and selection
 * state lives in the COM object. Every member is an extern InternalCall method that the runtime
 * forwards to that object; the DispId attribute gives the dispatch id the member carries in the
 * type library. Strings cross the boundary as BSTRs, object parameters as VARIANTs, and returned
 * objects as COM interfaces. The collection classes also expose enumerators so that foreach works
 * over them, and several classes exchange their setup as XML text through SetDefinition and
 * GetDefinition.
 */
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using stdole;
namespace BeeGrid10
{

    /// <summary>
    /// ClassInterfaceType.None stops a class interface from being generated, so callers reach these
    /// members only through the implemented interfaces or the class itself.
    /// </summary>
    [ComImport]
    [Guid("5483FE45-2A22-11D3-B729-008048E27A77")]
    [ClassInterface(ClassInterfaceType.None)]
    public class SGGroupsClass : IsgGroups, SGGroups, IEnumerable
    {
        /// <summary>
        /// DispId -4 is the standard COM new-enumerator id. The custom marshaler wraps the
        /// IEnumVARIANT returned by the COM object as an IEnumerator, so items arrive as object and
        /// need a cast. The restricted and hidden flags keep this member out of normal type-library
        /// browsing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        extern public virtual IEnumerator GetEnumerator();
        /// <summary>
        /// Column is passed as a VARIANT, so its accepted types are decided by the COM object.
        /// Omitted arguments take the defaults shown: a bare Add(col) sorts ascending with the
        /// default sort type, shows no footer and passes DoRefresh as true.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.Interface)]
        extern public virtual SGGroup Add([In, MarshalAs(UnmanagedType.Struct)] object Column, [In] sgSortOrder SortOrder = sgSortOrder.sgSortAscending, [In] sgSortType SortType = sgSortType.sgSortTypeDefault, [In] bool ShowFooter = false, [In] bool DoRefresh = true);
        /// <summary>
        /// Index is a 16-bit short, so only values from -32768 to 32767 can be passed. The other
        /// collections in this file take an int or a VARIANT instead.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        extern public virtual void Remove([In] short Index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        extern public virtual void RemoveAll();
        /// <summary>
        /// The XML text is marshalled as a BSTR; a null string reaches the COM object as a null
        /// BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(13)]
        extern public virtual void SetDefinition([In, MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.BStr)]
        extern public virtual string GetDefinition();
    }

    /// <summary>
    /// This is the only class in this file whose type-library flags mark it as creatable
    /// (FCanCreate).
    /// </summary>
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("AC43EBBA-99CE-474D-BAC9-DBF0F701F69F")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class SGRangeClass : IsgRange, SGRange
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(20)]
        extern public virtual void Redraw();
        /// <summary>
        /// Style is a VARIANT, so what kinds of style reference are accepted is up to the COM
        /// object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        extern public virtual void ApplyStyle([In, MarshalAs(UnmanagedType.Struct)] object Style);
        /// <summary>
        /// Data comes before Format here, while GetData and SGRowClass.SetData take Format first.
        /// Keep the argument order in mind when switching between them. CellSeparator defaults to a
        /// comma.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(22)]
        extern public virtual void SetData([In, MarshalAs(UnmanagedType.BStr)] string Data, [In] sgDataFormat Format, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",", [In, MarshalAs(UnmanagedType.BStr)] string RowSeparator = "");
        /// <summary>
        /// With the defaults, GetData(format) uses sgExportDefault flags and a comma as the cell
        /// separator.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(23)]
        [return: MarshalAs(UnmanagedType.BStr)]
        extern public virtual string GetData([In] sgDataFormat Format, [In] sgExportFlag Flags = sgExportFlag.sgExportDefault, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",", [In, MarshalAs(UnmanagedType.BStr)] string RowSeparator = "");
    }

    /// <summary>
    /// Same enumerator-plus-collection pattern as SGGroupsClass, but with range objects.
    /// </summary>
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("D96465D3-DB03-11D2-8F2C-008048E27A77")]
    public class SGRangesClass : IsgRanges, SGRanges, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        extern public virtual IEnumerator GetEnumerator();
        /// <summary>
        /// The bounds are passed as Left, Top, Right, Bottom in that order, all as int. Swapping
        /// the middle two would give a different rectangle with no error raised on the managed
        /// side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.Interface)]
        extern public virtual SGRange Add([In] sgRangeType Type, [In] int Left, [In] int Top, [In] int Right, [In] int Bottom);
        /// <summary>
        /// Unlike SGGroupsClass.Remove, the index here is a VARIANT, so the kinds of index it
        /// accepts are decided by the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        extern public virtual void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        extern public virtual void RemoveAll();
    }

    [ComImport]
    [Guid("ACAE77F2-E214-11D2-8F41-008048E27A77")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class SGRowClass : IsgRow, SGRow
    {
        /// <summary>
        /// Format comes first, then the row text. CellSeparator defaults to a comma, matching
        /// GetData below.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(40)]
        extern public virtual void SetData([In] sgDataFormat Format, [In, MarshalAs(UnmanagedType.BStr)] string RowData, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",");
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(41)]
        [return: MarshalAs(UnmanagedType.BStr)]
        extern public virtual string GetData([In] sgDataFormat Format, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",");
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(42)]
        extern public virtual void Redraw();
        /// <summary>
        /// Levels is a short that defaults to -1 when omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(43)]
        extern public virtual void Expand([In] short Levels = -1);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(44)]
        extern public virtual void Collapse();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(45)]
        extern public virtual void AutoSize();
    }

    /// <summary>
    /// Enumeration is the only member declared on this class.
    /// </summary>
    [ComImport]
    [Guid("49D306E3-3625-11D3-B736-008048E27A77")]
    [ClassInterface(ClassInterfaceType.None)]
    public class SGRowCollectionClass : IsgRowCollection, SGRowCollection, IEnumerable
    {
        /// <summary>
        /// Same DispId -4 enumerator as the other collections; items come back as object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        extern public virtual IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Row collection with positional access, insertion, removal and search. Parameter names
    /// separate positions from keys, so check which one a call expects.
    /// </summary>
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("ACAE77F3-E214-11D2-8F41-008048E27A77")]
    public class SGRowsClass : IsgRows, SGRows, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        extern public virtual IEnumerator GetEnumerator();
        /// <summary>
        /// Position is an int; the returned row arrives as an SGRow interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(20)]
        [return: MarshalAs(UnmanagedType.Interface)]
        extern public virtual SGRow At([In] int Position);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        extern public virtual void Add([In] sgDataFormat Format, [In, MarshalAs(UnmanagedType.BStr)] string RowData, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",");
        /// <summary>
        /// InsertAt takes the target position first and then the same Format, data and
        /// comma-default separator arguments as Add.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(22)]
        extern public virtual void InsertAt([In] int RowPos, [In] sgDataFormat Format, [In, MarshalAs(UnmanagedType.BStr)] string RowData, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",");
        /// <summary>
        /// Takes a parameter named RowKey, while RemoveAt takes a Position. Passing a position here
        /// or a key there is not caught by the types, because both are int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(23)]
        extern public virtual void Remove([In] int RowKey);
        /// <summary>
        /// ColKey is a string, and both values are VARIANTs. Val2 is marked Optional and can be
        /// left out. With defaults the search starts at position 0 with Direction 1 and default
        /// search flags.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(24)]
        [return: MarshalAs(UnmanagedType.Interface)]
        extern public virtual SGRow Find([In, MarshalAs(UnmanagedType.BStr)] string ColKey, [In] sgOperator Op, [In, MarshalAs(UnmanagedType.Struct)] object Val1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Val2, [In] int StartRowPos = 0, [In] int Direction = 1, [In] sgSearchFlag SearchFlags = sgSearchFlag.sgSearchDefault);
        /// <summary>
        /// Same search shape as Find but without a column key. Val1 and the optional Val2 are
        /// compared through Op, starting at position 0 with Direction 1 by default.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        [return: MarshalAs(UnmanagedType.Interface)]
        extern public virtual SGRow FindTag([In] sgOperator Op, [In, MarshalAs(UnmanagedType.Struct)] object Val1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Val2, [In] int StartRowPos = 0, [In] int Direction = 1);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(26)]
        extern public virtual void RemoveAt([In] int Position);
        /// <summary>
        /// RemoveHeading defaults to true, so a bare RemoveAll() passes true for it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(27)]
        extern public virtual void RemoveAll([In] bool RemoveHeading = true);
    }

    /// <summary>
    /// Selection queries and commands. Nothing is stored on the managed side; each call asks the
    /// COM object.
    /// </summary>
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("D96465D5-DB03-11D2-8F2C-008048E27A77")]
    public class SGSelectionClass : IsgSelection, SGSelection
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(20)]
        extern public virtual void Clear();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        extern public virtual void SelectAll();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(22)]
        extern public virtual bool IsEmpty();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(23)]
        extern public virtual bool IsRowSelected([In] int RowPosition);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(24)]
        extern public virtual bool IsColSelected([In] int ColPosition);
        /// <summary>
        /// Arguments are row position first, then column position.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        extern public virtual bool IsCellSelected([In] int RowPosition, [In] int ColPosition);
    }

    [ComImport]
    [Guid("EA2CE603-9388-11D2-8EC1-008048E27A77")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class SGStyleClass : IsgStyle, SGStyle
    {
        /// <summary>
        /// SpecialName marks this as a property-accessor method rather than an ordinary one. The
        /// font is passed as an IFontDisp interface from stdole.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(4)]
        extern public virtual void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Res);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(16)]
        extern public virtual void Reset();
        /// <summary>
        /// Rhs is a VARIANT, unlike SGStylesClass.CopyFrom, which is typed as an SGStyles
        /// interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(17)]
        extern public virtual void CopyFrom([In, MarshalAs(UnmanagedType.Struct)] object Rhs);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(40)]
        extern public virtual void SetDefinition([In, MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(41)]
        [return: MarshalAs(UnmanagedType.BStr)]
        extern public virtual string GetDefinition();
    }

    /// <summary>
    /// Collection of conditional styles with enumeration, add, remove and XML definition exchange.
    /// </summary>
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("28D20E79-4F3A-11D3-B75C-008048E27A77")]
    public class SGStyleConditionsClass : IsgStyleConditions, SGStyleConditions, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        extern public virtual IEnumerator GetEnumerator();
        /// <summary>
        /// StyleName is a BSTR and the condition is given by ValueSource, Op and Val1. Val2 and
        /// ColKey are optional VARIANTs that may be omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.Interface)]
        extern public virtual SGStyleCondition Add([In, MarshalAs(UnmanagedType.BStr)] string StyleName, [In] sgConditionValueSource ValueSource, [In] sgOperator Op, [In, MarshalAs(UnmanagedType.Struct)] object Val1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Val2, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ColKey);
        /// <summary>
        /// The index is an int here, unlike the short used by SGGroupsClass.Remove.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        extern public virtual void Remove([In] int Index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        extern public virtual void RemoveAll();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(20)]
        extern public virtual void SetDefinition([In, MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        [return: MarshalAs(UnmanagedType.BStr)]
        extern public virtual string GetDefinition();
    }

    /// <summary>
    /// Named style collection: Add, Remove and Contains all identify a style by its name string.
    /// </summary>
    [ComImport]
    [Guid("EA2CE604-9388-11D2-8EC1-008048E27A77")]
    [ClassInterface(ClassInterfaceType.None)]
    public class SGStylesClass : IsgStyles, SGStyles, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        extern public virtual IEnumerator GetEnumerator();
        /// <summary>
        /// Returns the new style as an SGStyle interface, so it can be configured right after
        /// adding.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.Interface)]
        extern public virtual SGStyle Add([In, MarshalAs(UnmanagedType.BStr)] string StyleName);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        extern public virtual void Remove([In, MarshalAs(UnmanagedType.BStr)] string StyleName);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        extern public virtual void RemoveAll();
        /// <summary>
        /// Returns a bool from the COM object; use it to check a name before calling Remove or Add.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        extern public virtual bool Contains([In, MarshalAs(UnmanagedType.BStr)] string StyleName);
        /// <summary>
        /// Takes another SGStyles interface directly rather than a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        extern public virtual void CopyFrom([In, MarshalAs(UnmanagedType.Interface)] SGStyles newStyles);
        /// <summary>
        /// RemoveCustom is a separate call from RemoveAll; the two are distinct COM methods with
        /// their own dispatch ids.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        extern public virtual void RemoveCustom();
        /// <summary>
        /// Same XML definition pair as on groups, a single style and style conditions, here for the
        /// whole style collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(20)]
        extern public virtual void SetDefinition([In, MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        [return: MarshalAs(UnmanagedType.BStr)]
        extern public virtual string GetDefinition();
    }
}
