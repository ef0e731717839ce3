/*
 * Declares managed views of a grid control's COM interfaces: the grid's methods and property
 * accessors, a custom-draw callback, a row data source, and group headings with their enumerable
 * collection. Every method is marked InternalCall on a ComImport interface, so there is no managed
 * body and the runtime forwards each call to the COM object behind the reference. Methods lack
 * PreserveSig, so a failing HRESULT reaches the caller as an exception. Dispatch ids bind members
 * for late-bound calls, while the two IUnknown-based interfaces are bound purely by declaration
 * order. Strings cross as BSTR, objects as VARIANT, and interfaces as interface pointers.
 */
namespace BeeGrid10
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("A463BDC4-16EB-4CCA-8999-8900C45F57BA")]
    [TypeLibType((short) 0x10c0)]
    [ComImport]
    public partial interface IsgGrid
    {
        /// <summary>
        /// The let_ prefix with SpecialName marks a property-put accessor, so the font is assigned
        /// by value as an IFontDisp pointer rather than by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [DispId(20)]
        void let_HeadingFont([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Res);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x30)]
        void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Res);
        /// <summary>
        /// Takes an int row while neighbouring members take either keys or positions as plain ints,
        /// so passing the wrong kind compiles without complaint.
        /// </summary>
        [DispId(0x41), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        bool get_IsRowVisible([In] int Row);
        /// <summary>
        /// Setter and getter share dispatch id 0x8e, forming one property indexed by row key and
        /// column index, with the value crossing as a VARIANT because of MarshalAs Struct.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x8e), SpecialName]
        void set_ValueEx([In] int RowKey, [In] int ColIndex, [In, MarshalAs(UnmanagedType.Struct)] object Res);
        [return: MarshalAs(UnmanagedType.Struct)]
        [DispId(0x8e), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        object get_ValueEx([In] int RowKey, [In] int ColIndex);
        /// <summary>
        /// Addresses the row by int key and the column by BSTR key, unlike get_CellAt, which takes
        /// two positions. Omitting CellKind sends sgCellStandard.
        /// </summary>
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall), DispId(0x77)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SGCell get_Cell([In] int RowKey, [In, MarshalAs(UnmanagedType.BStr)] string ColKey, [In] sgCellKind CellKind = sgCellKind.sgCellStandard);
        [DispId(140), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SGCell get_CellAt([In] int RowPosition, [In] int ColPosition);
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IPictureDisp")]
        [DispId(0x79), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        stdole.IPictureDisp get_CellAsPicture([In] int RowKey, [In, MarshalAs(UnmanagedType.BStr)] string ColKey);
        /// <summary>
        /// Dispatch id -552 is the standard id for an about box.
        /// </summary>
        [DispId(-552), MethodImpl(MethodImplOptions.InternalCall)]
        void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(300)]
        void ReBind();
        [return: MarshalAs(UnmanagedType.Struct)]
        [DispId(0x12d), MethodImpl(MethodImplOptions.InternalCall)]
        object RowBookmark([In] int RowPosition);
        [DispId(0x12e), MethodImpl(MethodImplOptions.InternalCall)]
        void RedrawRow([In] int RowPosition);
        [DispId(0x12f)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void RedrawCol([In] int ColPosition);
        /// <summary>
        /// Callers that omit GridSection pass sgRedrawAll.
        /// </summary>
        [DispId(0x130)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Redraw([In] sgGridRedrawCode GridSection = sgGridRedrawCode.sgRedrawAll);
        [DispId(0x131), MethodImpl(MethodImplOptions.InternalCall)]
        void Update();
        [DispId(0x132), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object KeyBookmark([In] int RowKey);
        [DispId(0x133), MethodImpl(MethodImplOptions.InternalCall)]
        void RedrawCell([In] int RowPosition, [In] int ColPosition);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x134)]
        void Delete();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x135)]
        void RefreshGroups([In] sgExpand Expand = sgExpand.sgExpandGroups);
        /// <summary>
        /// Optional parameters are baked into each call site by the C# compiler, so callers that
        /// omit Levels send -1. Changing this default only reaches callers after they are
        /// recompiled.
        /// </summary>
        [DispId(310), MethodImpl(MethodImplOptions.InternalCall)]
        void ExpandAll([In] short Levels = -1);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x137)]
        void ExpandRow([In] int RowKey, [In] short Levels = -1);
        [DispId(0x138), MethodImpl(MethodImplOptions.InternalCall)]
        void CollapseAll();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x139)]
        void CollapseRow([In] int RowKey);
        /// <summary>
        /// The params array is packed into a SAFEARRAY of VARIANTs. For example, Sort(0, 9, a, b)
        /// sends the range 0 to 9 plus a two-element array holding a and b.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x13a)]
        void Sort([In] int RowPosStart, [In] int RowPosEnd, [In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_VARIANT)] params object[] parameters);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x13b)]
        void EnsureCellVisible([In] int RowKey, [In, MarshalAs(UnmanagedType.BStr)] string ColKey);
        [DispId(0x13c), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetLayoutString([In] sgLayoutFormat Format);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x13d)]
        void LoadLayoutFromFile([In, MarshalAs(UnmanagedType.BStr)] string FilePath, [In] sgLayoutFormat Format);
        [DispId(0x13e), MethodImpl(MethodImplOptions.InternalCall)]
        void LoadLayoutFromURL([In, MarshalAs(UnmanagedType.BStr)] string FileURL, [In] sgLayoutFormat Format);
        /// <summary>
        /// In-memory counterpart to the file and URL loaders above, taking the layout text as a
        /// BSTR together with its format.
        /// </summary>
        [DispId(0x13f), MethodImpl(MethodImplOptions.InternalCall)]
        void LoadLayoutString([In, MarshalAs(UnmanagedType.BStr)] string LayoutString, [In] sgLayoutFormat Format);
        /// <summary>
        /// Omitted separators default to a comma for cells and to the RowSeparator default shown.
        /// As with every default here, these values are compiled into the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(320)]
        void ExportData([In, MarshalAs(UnmanagedType.BStr)] string FilePath, [In] sgDataFormat DataFormat, [In] sgExportFlag Flags = sgExportFlag.sgExportDefault, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",", [In, MarshalAs(UnmanagedType.BStr)] string RowSeparator = "");
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x141)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ExportDataString([In] sgDataFormat DataFormat, [In] sgExportFlag Flags = sgExportFlag.sgExportDefault, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",", [In, MarshalAs(UnmanagedType.BStr)] string RowSeparator = "");
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x142)]
        void ImportData([In, MarshalAs(UnmanagedType.BStr)] string FilePath, [In] sgDataFormat DataFormat, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",", [In, MarshalAs(UnmanagedType.BStr)] string RowSeparator = "");
        [DispId(0x143), MethodImpl(MethodImplOptions.InternalCall)]
        void ImportDataString([In, MarshalAs(UnmanagedType.BStr)] string Data, [In] sgDataFormat DataFormat, [In, MarshalAs(UnmanagedType.BStr)] string CellSeparator = ",", [In, MarshalAs(UnmanagedType.BStr)] string RowSeparator = "");
        /// <summary>
        /// FirstRowPos and RowCount both default to -1 when omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x144)]
        void ExportHTML([In, MarshalAs(UnmanagedType.BStr)] string FilePath, [In] int FirstRowPos = -1, [In] int RowCount = -1, [In] sgExportFlag Flags = sgExportFlag.sgExportDefault, [In, MarshalAs(UnmanagedType.BStr)] string HTMLTemplate = "");
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x145)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ExportHTMLString([In] int FirstRowPos = -1, [In] int RowCount = -1, [In] sgExportFlag Flags = sgExportFlag.sgExportDefault, [In, MarshalAs(UnmanagedType.BStr)] string HTMLTemplate = "");
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x146)]
        sgGridHitTest HitTest([In, ComAliasName("stdole.OLE_XPOS_CONTAINER")] float X, [In, ComAliasName("stdole.OLE_YPOS_CONTAINER")] float Y);
        /// <summary>
        /// All three ref parameters marshal in and out, so C# requires them to be assigned before
        /// the call, and the grid may overwrite them. ColKey is copied as a BSTR in both
        /// directions.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x156)]
        sgGridHitTest HitTestEx([In, ComAliasName("stdole.OLE_XPOS_CONTAINER")] float X, [In, ComAliasName("stdole.OLE_YPOS_CONTAINER")] float Y, [In, Out] ref int RowKey, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string ColKey, [In, Out] ref sgCellKind CellKind);
        /// <summary>
        /// TopMostObject travels as an in/out VARIANT, so the grid can write back whatever object
        /// it reports.
        /// </summary>
        [DispId(0x147), MethodImpl(MethodImplOptions.InternalCall)]
        sgGridHitTest HitTestObject([In, ComAliasName("stdole.OLE_XPOS_CONTAINER")] float X, [In, ComAliasName("stdole.OLE_YPOS_CONTAINER")] float Y, [In, Out, MarshalAs(UnmanagedType.Struct)] ref object TopMostObject);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x148)]
        void LoadAllRecords();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x149)]
        void Scroll([In] int RowCount, [In] int ColCount);
        [DispId(330), MethodImpl(MethodImplOptions.InternalCall)]
        void MoveFirst();
        [DispId(0x14b), MethodImpl(MethodImplOptions.InternalCall)]
        void MoveLast();
        /// <summary>
        /// The bookmark is passed as a VARIANT, the same type that RowBookmark and KeyBookmark
        /// return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x14c)]
        void MoveRelative([In] int Rows, [In, MarshalAs(UnmanagedType.Struct)] object Bookmark);
        [DispId(0x14d), MethodImpl(MethodImplOptions.InternalCall)]
        void MoveNext();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x14e)]
        void MovePrevious();
        [DispId(0x14f), MethodImpl(MethodImplOptions.InternalCall)]
        void MoveToRowKey([In] int RowKey);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x150)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SGRange CreateRange([In] sgRangeType Type, [In] int Left, [In] int Top, [In] int Right, [In] int Bottom);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x151)]
        void RefetchRow([In] int RowKey);
        [DispId(0x153), MethodImpl(MethodImplOptions.InternalCall)]
        void AutoSizeColumns([In] int FirstColPos, [In] int LastColPos);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(340)]
        void AutoSizeRows([In] int FirstRowPos, [In] int LastRowPos);
        [DispId(0x155), MethodImpl(MethodImplOptions.InternalCall)]
        void OLEDrag();
        /// <summary>
        /// The array crosses as a single VARIANT. Omitted dimension arguments send RowDim 1, ColDim
        /// 0, PageDim -1 and CurrPage 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x152)]
        void LoadArray([In, MarshalAs(UnmanagedType.Struct)] object Array, [In] int RowDim = 1, [In] int ColDim = 0, [In] int PageDim = -1, [In] int CurrPage = 0);
        /// <summary>
        /// Both data arguments are VARIANTs, so any value that marshals to a VARIANT can be posted
        /// with the message id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x157)]
        void PostMessage([In] int MessageID, [In, MarshalAs(UnmanagedType.Struct)] object Data1, [In, MarshalAs(UnmanagedType.Struct)] object Data2);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x158)]
        void CancelEdit();
        /// <summary>
        /// The reserved members carry consecutive dispatch ids 0x159 through 0x15c and take no
        /// arguments.
        /// </summary>
        [DispId(0x159), TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall)]
        void ReservedM2();
        [TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall), DispId(0x15a)]
        void ReservedM3();
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(0x40), DispId(0x15b)]
        void ReservedM4();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x15c), TypeLibFunc(0x40)]
        void ReservedM5();
    }

    /// <summary>
    /// Derives only from IUnknown and has no dispatch ids, so COM calls it by vtable slot.
    /// Reordering these two methods would swap which one the caller reaches.
    /// </summary>
    [ComImport, Guid("C82546BC-4D53-435C-9532-F521C1E9F828"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IsgGridCustomDraw
    {
        /// <summary>
        /// DrawInfo and Response are structs passed by ref in both directions, so an implementation
        /// can read the draw details and write its answer back into Response.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void DrawGridBkg([In, Out] ref sgGridCustomDraw DrawInfo, [In, Out] ref sgCustomDrawResponse Response);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void DrawCell([In, Out] ref sgGridCustomDraw DrawInfo, [In, Out] ref sgCustomDrawResponse Response);
    }

    /// <summary>
    /// Also IUnknown-only, so the order of these five methods is the binary contract that callers
    /// depend on.
    /// </summary>
    [ComImport, Guid("F9C6A98C-39BA-4E46-B3FA-4C4B42B18D28"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType((short) 0x80)]
    public interface IsgGridDataSource
    {
        /// <summary>
        /// The bool return defaults to VARIANT_BOOL marshaling on a COM interface. The row content
        /// arrives as one VARIANT sized by ColCount.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool AddRow([In] int RowIndex, [In] int ColCount, [In, MarshalAs(UnmanagedType.Struct)] object RowData);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool DeleteRow([In] int RowIndex);
        /// <summary>
        /// Returns an int, so the count is limited to the int range.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        int GetRowCount();
        /// <summary>
        /// RowData is an in/out VARIANT, so the implementation must assign it for the caller to
        /// receive the row's values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetRowData([In] int RowIndex, [In] int ColCount, [In, Out, MarshalAs(UnmanagedType.Struct)] ref object RowData);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetRowData([In] int RowIndex, [In] int ColCount, [In, MarshalAs(UnmanagedType.Struct)] object RowData);
    }

    [Guid("35B30F02-3496-11D3-B734-008048E27A77"), TypeLibType((short) 0x10c0), ComImport]
    public interface IsgGroupHeading
    {
        /// <summary>
        /// Uses dispatch ids 20 and 0x15 independently of IsgGrid's ids, because each interface has
        /// its own id space. Omitting Levels sends -1.
        /// </summary>
        [DispId(20), MethodImpl(MethodImplOptions.InternalCall)]
        void Expand([In] short Levels = -1);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x15)]
        void Collapse();
    }

    /// <summary>
    /// Inherits IEnumerable, so foreach can be used on a reference of this type.
    /// </summary>
    [Guid("35B30F03-3496-11D3-B734-008048E27A77"), TypeLibType((short) 0x10c0), ComImport]
    public interface IsgGroupHeadings : IEnumerable
    {
        /// <summary>
        /// Dispatch id -4 is the standard enumerator id. The custom marshaler wraps the COM
        /// enumerator in a .NET IEnumerator, and new hides the inherited GetEnumerator while
        /// satisfying it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", MarshalCookie="")]
        [TypeLibFunc(0x41), MethodImpl(MethodImplOptions.InternalCall), DispId(-4)]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// Removes a group by row key rather than by position.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void RemoveGroup([In] int RowKey);
    }
}
