/*
 * Declares the managed view of a set of COM grid objects so .NET code can call them and receive
 * their events. The interfaces are imported, not implemented: each Guid identifies the COM
 * interface, and each DispId fixes the dispatch number a late-bound call uses. Collection
 * interfaces expose the COM enumerator through a custom marshaler, so `foreach` works on them
 * directly. The event delegates describe the signatures that handlers must match; their
 * by-reference parameters let a handler pass values back to the grid.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;
    using System;
    
    
    [ComImport]
    [Guid("A7542960-A71E-11D2-8ED4-008048E27A77")]
    [TypeLibType(0x10C0)]
    public partial interface IsgArray
    {
        /// <summary>
        /// Val is marshaled as a VARIANT in both directions, so the callee can read the caller's
        /// value and also replace it; a cell's content can therefore be any VARIANT-compatible
        /// type.
        /// </summary>
        [DispId(10)]
        void Get([In] [MarshalAs(UnmanagedType.I4)] int Row, [In] [MarshalAs(UnmanagedType.I4)] int Col, [In] [Out] [MarshalAs(UnmanagedType.Struct)] ref object Val);
        /// <summary>
        /// Uses the same in/out VARIANT contract as Get, so the callee may also write back into
        /// Val.
        /// </summary>
        [DispId(11)]
        void Set([In] [MarshalAs(UnmanagedType.I4)] int Row, [In] [MarshalAs(UnmanagedType.I4)] int Col, [In] [Out] [MarshalAs(UnmanagedType.Struct)] ref object Val);
    }
    
    [ComImport]
    [Guid("5483FE48-2A22-11D3-B729-008048E27A77")]
    [TypeLibType(0x10C0)]
    public interface IsgCalculations : System.Collections.IEnumerable
    {
        /// <summary>
        /// DispId -4 is the standard DISPID_NEWENUM. The marshaler wraps the returned IEnumVARIANT
        /// as a .NET IEnumerator, and `new` hides IEnumerable.GetEnumerator so `foreach` reaches
        /// this COM method. TypeLibFunc 0x41 marks the method restricted and hidden, as is usual
        /// for enumerators.
        /// </summary>
        [DispId(-4)]
        [TypeLibFunc(0x41)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
        /// <summary>
        /// Only Type and CalcColumnKey are required. The four trailing VARIANT parameters carry
        /// [Optional], so a C# caller can leave them out and the runtime passes them as missing
        /// rather than as null.
        /// </summary>
        [DispId(20)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SGCalculation Add([In] sgCalculationType Type, [In] [MarshalAs(UnmanagedType.BStr)] string CalcColumnKey, [In] [Optional()] [MarshalAs(UnmanagedType.Struct)] object CondColumnKey, [In] [Optional()] [MarshalAs(UnmanagedType.Struct)] object Op, [In] [Optional()] [MarshalAs(UnmanagedType.Struct)] object Val1, [In] [Optional()] [MarshalAs(UnmanagedType.Struct)] object Val2);
        /// <summary>
        /// Index is a 16-bit integer (I2), so only values from -32768 to 32767 can be passed.
        /// </summary>
        [DispId(21)]
        void Remove([In] [MarshalAs(UnmanagedType.I2)] short Index);
        /// <summary>
        /// Takes no arguments, unlike Remove.
        /// </summary>
        [DispId(22)]
        void RemoveAll();
    }
    
    [ComImport]
    [Guid("28D20E74-4F3A-11D3-B75C-008048E27A77")]
    [TypeLibType(0x10C0)]
    [System.Reflection.DefaultMemberAttribute("Value")]
    public partial interface IsgCell
    {
        /// <summary>
        /// A parameterless call with no return value; any effect happens on the COM side.
        /// </summary>
        [DispId(40)]
        void EnsureVisible();
        [DispId(41)]
        void Redraw();
    }
    
    [ComImport]
    [TypeLibType(0x10C0)]
    [Guid("28D20E75-4F3A-11D3-B75C-008048E27A77")]
    public interface IsgCells : System.Collections.IEnumerable
    {
        /// <summary>
        /// The same DISPID_NEWENUM enumerator pattern as IsgCalculations, letting callers run
        /// `foreach` over the cells.
        /// </summary>
        [DispId(-4)]
        [TypeLibFunc(0x41)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }
    
    [ComImport]
    [TypeLibType(0x10C0)]
    [Guid("F0A68CB0-9109-11D2-8EBB-008048E27A77")]
    public partial interface IsgColumn
    {
        /// <summary>
        /// Returns nothing, so a caller cannot tell from the call itself whether anything changed.
        /// </summary>
        [DispId(50)]
        void Redraw();
        /// <summary>
        /// The definition travels as a single BSTR string, and GetDefinition returns the same kind
        /// of string.
        /// </summary>
        [DispId(51)]
        void SetDefinition([In] [MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [DispId(52)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetDefinition();
        [DispId(53)]
        void AutoSize();
    }
    
    [ComImport]
    [TypeLibType(0x10C0)]
    [Guid("F0A68CB1-9109-11D2-8EBB-008048E27A77")]
    public partial interface IsgColumns : System.Collections.IEnumerable
    {
        /// <summary>
        /// Attribute order differs from the other collections, but the effect is the same: the COM
        /// enumerator is surfaced as IEnumerator for `foreach`.
        /// </summary>
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(0x41)]
        new System.Collections.IEnumerator GetEnumerator();
        /// <summary>
        /// Position is a 32-bit integer and the result is marshaled as an interface pointer to
        /// SGColumn.
        /// </summary>
        [DispId(23)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SGColumn At([In] [MarshalAs(UnmanagedType.I4)] int Position);
        /// <summary>
        /// ColumnKey has a C# default, so Add() can be called without an argument. The default
        /// string is still marshaled to COM as a BSTR.
        /// </summary>
        [DispId(24)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SGColumn Add([In] [MarshalAs(UnmanagedType.BStr)] string ColumnKey = "");
        [DispId(25)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SGColumn InsertAt([In] [MarshalAs(UnmanagedType.I4)] int Position, [In] [MarshalAs(UnmanagedType.BStr)] string ColumnKey = "");
        /// <summary>
        /// Index is a VARIANT, so it can carry more than one kind of value. RemoveAt takes only an
        /// integer position.
        /// </summary>
        [DispId(26)]
        void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);
        [DispId(27)]
        void RemoveAt([In] [MarshalAs(UnmanagedType.I4)] int Position);
        /// <summary>
        /// A C# bool in a COM interop signature marshals as VARIANT_BOOL by default, and
        /// RemoveHeading defaults to true when it is omitted.
        /// </summary>
        [DispId(28)]
        void RemoveAll([In] bool RemoveHeading = true);
        /// <summary>
        /// Takes the whole collection's definition as one BSTR, in the same style as
        /// IsgColumn.SetDefinition.
        /// </summary>
        [DispId(29)]
        void SetDefinition([In] [MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(30)]
        string GetDefinition();
    }
    
    [ComImport]
    [Guid("86F749D2-360F-11D3-B736-008048E27A77")]
    [TypeLibType(0x10C0)]
    public interface IsgCondition
    {
        /// <summary>
        /// Val1 is required and Val2 is [Optional], so a caller can omit Val2. CaseSensitive
        /// defaults to true unless it is passed explicitly.
        /// </summary>
        [DispId(20)]
        void Set([In] sgOperator Op, [In] [MarshalAs(UnmanagedType.Struct)] object Val1, [In] [Optional()] [MarshalAs(UnmanagedType.Struct)] object Val2, [In] bool CaseSensitive = true);
        [DispId(21)]
        void SetDefinition([In] [MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        [DispId(22)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetDefinition();
    }

    /// <summary>
    /// Every delegate below is ComVisible(false), so the delegates stay managed-only and are not
    /// exported to COM type information.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_ClickEventHandler();
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_ColHeadClickEventHandler(int ColIndex);
    
    /// <summary>
    /// CancelHide is passed by reference so the handler's value returns to the grid once the
    /// handler finishes.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_ColHideEventHandler(int ColIndex, ref bool CancelHide);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_ColMoveEventHandler(int ColIndex, int NewPosition, ref bool CancelMove);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_ColResizeEventHandler(int ColIndex, ref bool CancelResize);
    
    /// <summary>
    /// Result is a 16-bit by-reference value that the handler writes for the grid to read back.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_CompareCellsEventHandler(int RowKey1, int ColIndex1, int RowKey2, int ColIndex2, ref short Result);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_DataSourceChangedEventHandler();
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_DblClickEventHandler();
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_DropDownOpenEventHandler();
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_ErrorEventHandler(int ErrorCode, ref bool ShowMessage);
    
    /// <summary>
    /// CellStyle arrives as an interface pointer, so changes a handler makes through it act on the
    /// COM object itself; the handler does not receive a copy.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_FetchCellStyleEventHandler(int RowKey, int ColIndex, [MarshalAs(UnmanagedType.Struct)] object CellValue, [MarshalAs(UnmanagedType.Interface)] SGStyle CellStyle);
    
    /// <summary>
    /// Width and Height use the stdole container-size aliases and are floats passed by reference.
    /// CellTipText and Picture are also by reference, so the handler can supply all of them.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_FetchCellTipEventHandler(int RowKey, int ColIndex, sgCellKind CellKind, [ComAliasName("stdole.OLE_XSIZE_CONTAINER")] ref float Width, [ComAliasName("stdole.OLE_YSIZE_CONTAINER")] ref float Height, [MarshalAs(UnmanagedType.BStr)] ref string CellTipText, [MarshalAs(UnmanagedType.Struct)] ref object Picture, [MarshalAs(UnmanagedType.Interface)] SGStyle TipStyle);
    
    /// <summary>
    /// Value is the only by-reference argument, so it is the one value the handler can hand back
    /// for the cell. RowBookmark is passed in as a VARIANT.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_FetchColumnDataEventHandler(int RowKey, int ColIndex, [MarshalAs(UnmanagedType.Struct)] object RowBookmark, [MarshalAs(UnmanagedType.Struct)] ref object Value);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_FetchGroupFooterStyleEventHandler(short GroupIndex, int RowKey, [MarshalAs(UnmanagedType.Interface)] SGStyle FooterStyle);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_FetchGroupFooterTextEventHandler(short GroupIndex, int RowKey, [MarshalAs(UnmanagedType.BStr)] ref string Text);
    
    /// <summary>
    /// Text and both picture arguments are by reference, so the handler can return all three in a
    /// single call.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_FetchGroupHeaderDataEventHandler(short GroupIndex, int RowKey, [MarshalAs(UnmanagedType.BStr)] ref string Text, [MarshalAs(UnmanagedType.Struct)] ref object PictureExpanded, [MarshalAs(UnmanagedType.Struct)] ref object PictureCollapsed);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_FetchGroupHeaderStyleEventHandler(short GroupIndex, int RowKey, [MarshalAs(UnmanagedType.Interface)] SGStyle HeaderStyle);
    
    /// <summary>
    /// Index is a VARIANT rather than an integer, so its type can vary between calls. The size,
    /// text, picture and style arguments follow the same pattern as the cell-tip delegate.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_FetchScrollTipEventHandler(sgScrollTip bar, [MarshalAs(UnmanagedType.Struct)] object Index, [ComAliasName("stdole.OLE_XSIZE_CONTAINER")] ref float Width, [ComAliasName("stdole.OLE_YSIZE_CONTAINER")] ref float Height, [MarshalAs(UnmanagedType.BStr)] ref string ScrollTipText, [MarshalAs(UnmanagedType.Struct)] ref object Picture, [MarshalAs(UnmanagedType.Interface)] SGStyle TipStyle);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_FormatTextEventHandler(int RowKey, int ColIndex, sgCellKind CellKind, [MarshalAs(UnmanagedType.Struct)] ref object Value);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_GroupByBoxHeaderClickEventHandler(int GroupIndex);
    
    /// <summary>
    /// KeyCode and Shift are by reference, so a handler can change the key data before the grid
    /// goes on.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_KeyDownEditEventHandler(int RowKey, int ColIndex, ref short KeyCode, ref short Shift);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_KeyDownEventHandler(ref short KeyCode, ref short Shift);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_KeyPressEditEventHandler(int RowKey, int ColIndex, ref short KeyASCII);
    
    /// <summary>
    /// KeyASCII is a by-reference 16-bit value that the handler may overwrite.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_KeyPressEventHandler(ref short KeyASCII);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_KeyUpEditEventHandler(int RowKey, int ColIndex, ref short KeyCode, ref short Shift);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_KeyUpEventHandler(ref short KeyCode, ref short Shift);
    
    /// <summary>
    /// X and Y are integers carrying the stdole pixel-position aliases. The OLE drag delegates
    /// below take X and Y as plain floats instead.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_MouseDownEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_MouseMoveEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_MouseUpEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_OLECompleteDragEventHandler(ref int Effect);
    
    /// <summary>
    /// Effect is by reference, so the handler sets the drop effect the grid reads back. Data is a
    /// live COM interface pointer.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_OLEDragDropEventHandler([MarshalAs(UnmanagedType.Interface)] SGDataObject Data, ref int Effect, short Button, short Shift, float X, float Y);
    
    /// <summary>
    /// Adds a by-reference State to the drag-drop signature.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_OLEDragOverEventHandler([MarshalAs(UnmanagedType.Interface)] SGDataObject Data, ref int Effect, short Button, short Shift, float X, float Y, ref short State);
    
    /// <summary>
    /// Both arguments are by reference, so the handler can return a new Effect and DefaultCursors.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_OLEGiveFeedbackEventHandler(ref int Effect, ref bool DefaultCursors);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_OLESetDataEventHandler([MarshalAs(UnmanagedType.Interface)] SGDataObject Data, ref short DataFormat);
    
    /// <summary>
    /// AllowedEffects is by reference, so the handler can change which effects the drag allows.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_OLEStartDragEventHandler([MarshalAs(UnmanagedType.Interface)] SGDataObject Data, ref int AllowedEffects);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_OnInitEventHandler();
    
    /// <summary>
    /// These are the only event parameters marked [In] explicitly. Data1 and Data2 arrive as
    /// VARIANTs.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_PostMessageEventEventHandler([In] int MessageID, [In] [MarshalAs(UnmanagedType.Struct)] object Data1, [In] [MarshalAs(UnmanagedType.Struct)] object Data2);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_RowColChangeEventHandler(int LastRowKey, int LastColIndex);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_RowHeadClickEventHandler(int RowKey);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_RowHideEventHandler(int RowKey, ref bool CancelHide);
    
    /// <summary>
    /// NewPosition is passed by value and only CancelMove is by reference, so the handler can veto
    /// the move but cannot change the target.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_RowMoveEventHandler(int RowKey, int NewPosition, ref bool CancelMove);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_RowResizeEventHandler(int RowKey, ref bool CancelResize);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_SelChangeEventHandler(ref bool CancelSelect);
    
    /// <summary>
    /// OldValue is passed by value as a VARIANT, and Cancel is the handler's only output.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_ValidateEditEventHandler(int RowKey, int ColIndex, [MarshalAs(UnmanagedType.Struct)] object OldValue, ref bool Cancel);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_ValueItemErrorEventHandler(int ColIndex);
    
    /// <summary>
    /// RowBuffer is an interface pointer, so the handler works on the grid's buffer object itself,
    /// while Cancel returns by reference.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_VirtualAddRowEventHandler([MarshalAs(UnmanagedType.Interface)] SGRowBuffer RowBuffer, ref bool Cancel);
    
    [ComVisible(false)]
    public delegate void DIsgGridEvents_VirtualDeleteRowEventHandler(int RowIndex, [MarshalAs(UnmanagedType.Struct)] object RowBookmark, ref bool Cancel);
    
    /// <summary>
    /// The only output path here is through the RowBuffer interface, because the delegate has no
    /// by-reference parameters.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_VirtualReadDataEventHandler([MarshalAs(UnmanagedType.Interface)] SGRowBuffer RowBuffer);
    
    /// <summary>
    /// Adds a by-reference Cancel to the read-data signature, so the handler can also return a
    /// cancel flag.
    /// </summary>
    [ComVisible(false)]
    public delegate void DIsgGridEvents_VirtualWriteDataEventHandler([MarshalAs(UnmanagedType.Interface)] SGRowBuffer RowBuffer, ref bool Cancel);
}
