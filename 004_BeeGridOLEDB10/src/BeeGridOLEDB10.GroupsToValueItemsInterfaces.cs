/*
 * Declares the COM interop interfaces through which managed code drives a native grid component's
 * groups, ranges, rows, styles, style conditions, value items and selection. Every member is an
 * InternalCall on a ComImport interface, so the runtime forwards each call to the underlying COM
 * object and no managed body exists. Strings cross as BSTRs, object parameters as VARIANTs, and
 * returned items come back as interface pointers typed with the SG-prefixed types. The collection
 * interfaces expose the standard enumerator dispatch ID, so they can be walked with foreach.
 */
namespace BeeGrid10
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The Guid must equal the interface ID in the component's type library, because the runtime
    /// uses it in QueryInterface. Member order defines the vtable slots, so members must not be
    /// reordered or inserted in the middle. Each DispId must match the library for late-bound
    /// calls.
    /// </summary>
    [ComImport, TypeLibType((short) 0x10c0), Guid("5483FE43-2A22-11D3-B729-008048E27A77")]
    public interface IsgGroups : IEnumerable
    {
        /// <summary>
        /// DispId -4 is the standard enumerator ID. The custom marshaler wraps the IEnumVARIANT
        /// that the object returns into an IEnumerator, which is what lets foreach walk the groups.
        /// </summary>
        [DispId(-4), TypeLibFunc((short) 0x41), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
        /// <summary>
        /// Column is marshaled as a VARIANT, so a caller may pass whatever value the component
        /// accepts as a column reference. When omitted, the arguments default to ascending order,
        /// the default sort type and no footer. DoRefresh defaults to true, so a call that omits it
        /// asks for a refresh on every Add.
        /// </summary>
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        SGGroup Add([In, MarshalAs(UnmanagedType.Struct)] object Column, [In] sgSortOrder SortOrder = sgSortOrder.sgSortAscending, [In] sgSortType SortType = sgSortType.sgSortTypeDefault, [In] bool ShowFooter = false, [In] bool DoRefresh = true);
        /// <summary>
        /// The index is a 16-bit short here, unlike the int or VARIANT indexes of the other
        /// collections, so a caller holding an int must narrow it.
        /// </summary>
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
        void RemoveAll();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
        void SetDefinition([In, MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [DispId(14), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetDefinition();
    }

    /// <summary>
    /// The same interop rules as IsgGroups apply: the Guid, member order and DispIds must stay in
    /// step with the type library.
    /// </summary>
    [ComImport, TypeLibType((short) 0x10c0), Guid("D96465D2-DB03-11D2-8F2C-008048E27A77")]
    public interface IsgRanges : IEnumerable
    {
        [DispId(-4), TypeLibFunc((short) 0x41), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
        /// <summary>
        /// The four bounds are passed as plain ints and Type selects the kind of range. The new
        /// range comes back as an interface pointer.
        /// </summary>
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        SGRange Add([In] sgRangeType Type, [In] int Left, [In] int Top, [In] int Right, [In] int Bottom);
        /// <summary>
        /// Index is a VARIANT, so unlike IsgGroups.Remove it is not tied to one numeric type, and
        /// the component decides how to interpret it.
        /// </summary>
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [DispId(12), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveAll();
    }

    /// <summary>
    /// IsgRange has no enumerator. Its four methods act on a single range.
    /// </summary>
    [ComImport, TypeLibType((short) 0x10c0), Guid("D96465D0-DB03-11D2-8F2C-008048E27A77")]
    public interface IsgRange
    {
        [DispId(20), MethodImpl(MethodImplOptions.InternalCall)]
        void Redraw();
        [DispId(0x15), MethodImpl(MethodImplOptions.InternalCall)]
        void ApplyStyle([In, MarshalAs(UnmanagedType.Struct)] object Style);
        /// <summary>
        /// CellSeparator and RowSeparator carry Optional with DefaultParameterValue, so a caller
        /// that omits them passes "," and "" respectively. Data is read according to Format.
        /// </summary>
        [DispId(0x16), MethodImpl(MethodImplOptions.InternalCall)]
        void SetData([In, MarshalAs(UnmanagedType.BStr)] string Data, [In] sgDataFormat Format, [In, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue(",")] string CellSeparator, [In, MarshalAs(UnmanagedType.BStr), Optional, DefaultParameterValue("")] string RowSeparator);
        /// <summary>
        /// GetData uses the same separator defaults as SetData, expressed as C# default values, and
        /// adds Flags, which defaults to sgExportDefault. The result comes back as a BSTR.
        /// </summary>
        [DispId(0x17), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetData([In] sgDataFormat Format, [In] sgExportFlag Flags = sgExportFlag.sgExportDefault, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",", [In, MarshalAs(UnmanagedType.BStr)] string RowSeparator = "");
    }

    [ComImport, TypeLibType((short) 0x10c0), Guid("ACAE77F1-E214-11D2-8F41-008048E27A77")]
    public interface IsgRows : IEnumerable
    {
        /// <summary>
        /// As in the other collections, DispId -4 and the enumerator marshaler make foreach work
        /// over the rows.
        /// </summary>
        [DispId(-4), TypeLibFunc((short) 0x41), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
        /// <summary>
        /// At addresses a row by Position, while Remove takes a RowKey and RemoveAt takes a
        /// Position, so the two removal methods are not interchangeable.
        /// </summary>
        [DispId(20), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        SGRow At([In] int Position);
        /// <summary>
        /// CellSeparator defaults to a comma when omitted. InsertAt takes the same arguments plus
        /// RowPos.
        /// </summary>
        [DispId(0x15), MethodImpl(MethodImplOptions.InternalCall)]
        void Add([In] sgDataFormat Format, [In, MarshalAs(UnmanagedType.BStr)] string RowData, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",");
        [DispId(0x16), MethodImpl(MethodImplOptions.InternalCall)]
        void InsertAt([In] int RowPos, [In] sgDataFormat Format, [In, MarshalAs(UnmanagedType.BStr)] string RowData, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",");
        [DispId(0x17), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In] int RowKey);
        /// <summary>
        /// Find searches a column by key using an operator and one or two values. Val2 is optional,
        /// and when it is omitted the interop layer passes a missing-argument VARIANT. StartRowPos
        /// defaults to 0 and Direction to 1. FindTag takes the same search arguments without ColKey
        /// or SearchFlags.
        /// </summary>
        [DispId(0x18), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        SGRow Find([In, MarshalAs(UnmanagedType.BStr)] string ColKey, [In] sgOperator Op, [In, MarshalAs(UnmanagedType.Struct)] object Val1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Val2, [In] int StartRowPos = 0, [In] int Direction = 1, [In] sgSearchFlag SearchFlags = sgSearchFlag.sgSearchDefault);
        [DispId(0x19), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        SGRow FindTag([In] sgOperator Op, [In, MarshalAs(UnmanagedType.Struct)] object Val1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Val2, [In] int StartRowPos = 0, [In] int Direction = 1);
        [DispId(0x1a), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveAt([In] int Position);
        /// <summary>
        /// When omitted, RemoveHeading is passed as true.
        /// </summary>
        [DispId(0x1b), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveAll([In] bool RemoveHeading = true);
    }

    [ComImport, Guid("ACAE77F0-E214-11D2-8F41-008048E27A77"), TypeLibType((short) 0x10c0)]
    public partial interface IsgRow
    {
        /// <summary>
        /// SetData and GetData work on one row's text, with CellSeparator defaulting to a comma
        /// through Optional and DefaultParameterValue.
        /// </summary>
        [DispId(40), MethodImpl(MethodImplOptions.InternalCall)]
        void SetData([In] sgDataFormat Format, [In, MarshalAs(UnmanagedType.BStr)] string RowData, [In, Optional, DefaultParameterValue(","), MarshalAs(UnmanagedType.BStr)] string CellSeparator);
        [DispId(0x29), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetData([In] sgDataFormat Format, [In, Optional, DefaultParameterValue(","), MarshalAs(UnmanagedType.BStr)] string CellSeparator);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2a)]
        void Redraw();
        /// <summary>
        /// When Levels is omitted, the interop layer passes -1 as a 16-bit value.
        /// </summary>
        [DispId(0x2b), MethodImpl(MethodImplOptions.InternalCall)]
        void Expand([In, Optional, DefaultParameterValue((short) -1)] short Levels);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2c)]
        void Collapse();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2d)]
        void AutoSize();
    }

    [ComImport, Guid("EA2CE601-9388-11D2-8EC1-008048E27A77"), TypeLibType((short) 0x10c0)]
    public partial interface IsgStyle
    {
        /// <summary>
        /// SpecialName marks let_Font as a property accessor, so C# code calls it as a method. The
        /// font travels as a stdole IFontDisp interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(4)]
        void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Res);
        [DispId(16), MethodImpl(MethodImplOptions.InternalCall)]
        void Reset();
        /// <summary>
        /// Rhs is a VARIANT, so any value the component accepts as a source style can be passed.
        /// </summary>
        [DispId(0x11), MethodImpl(MethodImplOptions.InternalCall)]
        void CopyFrom([In, MarshalAs(UnmanagedType.Struct)] object Rhs);
        [DispId(40), MethodImpl(MethodImplOptions.InternalCall)]
        void SetDefinition([In, MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x29)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetDefinition();
    }

    [ComImport, TypeLibType((short) 0x10c0), Guid("EA2CE602-9388-11D2-8EC1-008048E27A77")]
    public interface IsgStyles : IEnumerable
    {
        [DispId(-4), TypeLibFunc((short) 0x41), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
        /// <summary>
        /// Styles are keyed by name: Add, Remove and Contains each take StyleName as a BSTR, and
        /// Add returns the new style as an interface pointer.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        SGStyle Add([In, MarshalAs(UnmanagedType.BStr)] string StyleName);
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In, MarshalAs(UnmanagedType.BStr)] string StyleName);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        void RemoveAll();
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        bool Contains([In, MarshalAs(UnmanagedType.BStr)] string StyleName);
        /// <summary>
        /// This CopyFrom takes a typed SGStyles interface, whereas IsgStyle.CopyFrom accepts any
        /// VARIANT.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        void CopyFrom([In, MarshalAs(UnmanagedType.Interface)] SGStyles newStyles);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
        void RemoveCustom();
        [DispId(20), MethodImpl(MethodImplOptions.InternalCall)]
        void SetDefinition([In, MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x15)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetDefinition();
    }

    [ComImport, TypeLibType((short) 0x10c0), Guid("28D20E73-4F3A-11D3-B75C-008048E27A77")]
    public interface IsgStyleConditions : IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc((short) 0x41), DispId(-4)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
        /// <summary>
        /// Add takes the name of the style to apply, the source of the tested value, an operator
        /// and up to two values. Val2 and ColKey are optional VARIANTs that arrive as missing
        /// arguments when omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] [return: MarshalAs(UnmanagedType.Interface)]
        SGStyleCondition Add([In, MarshalAs(UnmanagedType.BStr)] string StyleName, [In] sgConditionValueSource ValueSource, [In] sgOperator Op, [In, MarshalAs(UnmanagedType.Struct)] object Val1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Val2, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ColKey);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
        void Remove([In] int Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
        void RemoveAll();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(20)]
        void SetDefinition([In, MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x15)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetDefinition();
    }

    [ComImport, TypeLibType((short) 0x10c0), Guid("240E3C91-C2A4-11D2-8EFF-008048E27A77")]
    public interface IsgValueItems : IEnumerable
    {
        [DispId(-4), TypeLibFunc((short) 0x41), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
        /// <summary>
        /// get_ValueItem and get_DisplayItem are parameterized property getters, which C# cannot
        /// express as properties, so callers invoke them as methods. One looks an item up by its
        /// data value and the other by its display value.
        /// </summary>
        [SpecialName, DispId(5), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        SGValueItem get_ValueItem([In, MarshalAs(UnmanagedType.Struct)] object DataValue);
        [DispId(6), SpecialName, MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        SGValueItem get_DisplayItem([In, MarshalAs(UnmanagedType.Struct)] object DisplayValue);
        /// <summary>
        /// DataValue and DisplayValue are VARIANTs. DisplayPicture defaults to -1 when omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void Add([In, MarshalAs(UnmanagedType.Struct)] object DataValue, [In, MarshalAs(UnmanagedType.Struct)] object DisplayValue, [In, Optional, DefaultParameterValue(-1), MarshalAs(UnmanagedType.Struct)] object DisplayPicture);
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In] int Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
        void RemoveAll();
    }

    /// <summary>
    /// Besides Clear and SelectAll, every method is a query that returns a bool and is addressed by
    /// row and column positions.
    /// </summary>
    [ComImport, TypeLibType((short) 0x10c0), Guid("D96465D4-DB03-11D2-8F2C-008048E27A77")]
    public interface IsgSelection
    {
        [DispId(20), MethodImpl(MethodImplOptions.InternalCall)]
        void Clear();
        [DispId(0x15), MethodImpl(MethodImplOptions.InternalCall)]
        void SelectAll();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x16)]
        bool IsEmpty();
        [DispId(0x17), MethodImpl(MethodImplOptions.InternalCall)]
        bool IsRowSelected([In] int RowPosition);
        [DispId(0x18), MethodImpl(MethodImplOptions.InternalCall)]
        bool IsColSelected([In] int ColPosition);
        [DispId(0x19), MethodImpl(MethodImplOptions.InternalCall)]
        bool IsCellSelected([In] int RowPosition, [In] int ColPosition);
    }

    /// <summary>
    /// IsgRowCollection declares nothing but the enumerator, so callers can only iterate it, for
    /// example with foreach.
    /// </summary>
    [ComImport, TypeLibType((short) 0x10c0), Guid("49D306E2-3625-11D3-B736-008048E27A77")]
    public interface IsgRowCollection : IEnumerable
    {
        [DispId(-4), TypeLibFunc((short) 0x41), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
    }
}
