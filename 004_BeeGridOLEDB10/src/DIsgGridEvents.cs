/*
 * Declares the set of grid events that reach managed code through COM, as a dispatch-only
 * interface that managed sinks implement. Each event arrives through IDispatch::Invoke by its
 * DispId, so the DispId values decide which member is called, not the order of declaration, and
 * they must keep matching what the grid sends. Parameters passed by value only carry data into the
 * handler. Parameters passed by ref are returned to the grid after the handler finishes, which
 * lets a handler pass back flags, edited key codes, tip text, pictures, cell values or a
 * comparison result. The EventHandler delegates mirror individual member signatures.
 */
namespace BeeGrid10
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The Guid must equal the grid's event interface identifier, or connection-point advising will
    /// not find this sink. InterfaceType 2 means IDispatch only, so no vtable layout is involved
    /// and members are reached solely by DispId.
    /// </summary>
    [ComImport, TypeLibType(4224), Guid("97BD7A15-77E0-11D2-8EAE-008048E27A77"), InterfaceType((short) 2)]
    public interface DIsgGridEvents
    {
        /// <summary>
        /// DispIds -600 to -607 are the standard OLE stock-event identifiers for click,
        /// double-click, key and mouse events, so these eight members keep those fixed numbers
        /// rather than the grid's own sequence starting at 1.
        /// </summary>
        [DispId(-600), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Click();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-601)]
        void DblClick();
        /// <summary>
        /// KeyCode and Shift are by ref, so any value the handler assigns is returned to the grid
        /// in place of the original.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-602)]
        void KeyDown(ref short KeyCode, ref short Shift);
        [DispId(-603), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void KeyPress(ref short KeyASCII);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-604)]
        void KeyUp(ref short KeyCode, ref short Shift);
        /// <summary>
        /// Button and Shift arrive as 16-bit values. X and Y are int values tagged with the stdole
        /// pixel aliases, unlike the float coordinates of the OLE drag events below.
        /// </summary>
        [DispId(-605), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void MouseDown(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-606)]
        void MouseMove(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-607)]
        void MouseUp(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
        /// <summary>
        /// RowKey and ColIndex identify the cell. KeyASCII is by value here, so unlike in KeyPress
        /// the handler cannot change it; only the Cancel flag goes back.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void BeforeEdit(int RowKey, int ColIndex, short KeyASCII, ref bool Cancel);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        void AfterEdit(int RowKey, int ColIndex);
        /// <summary>
        /// OldValue is marshaled as a VARIANT, so in C# it may be any boxed type, or null for an
        /// empty VARIANT. It is input only, while Cancel returns to the grid.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ValidateEdit(int RowKey, int ColIndex, [MarshalAs(UnmanagedType.Struct)] object OldValue, ref bool Cancel);
        /// <summary>
        /// The Edit key events repeat the stock key signatures with the cell position added in
        /// front, and keep the same by-ref key and shift values.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        void KeyDownEdit(int RowKey, int ColIndex, ref short KeyCode, ref short Shift);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        void KeyPressEdit(int RowKey, int ColIndex, ref short KeyASCII);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
        void KeyUpEdit(int RowKey, int ColIndex, ref short KeyCode, ref short Shift);
        [DispId(7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Change();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(8)]
        void ColHeadClick(int ColIndex);
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void RowHeadClick(int RowKey);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(10)]
        void OnInit();
        /// <summary>
        /// ErrorCode is input only; ShowMessage is by ref, so the handler's assignment is what the
        /// grid receives back.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(11)]
        void Error(int ErrorCode, ref bool ShowMessage);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(12)]
        void BeforeUpdate(ref bool CancelUpdate);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(13)]
        void AfterUpdate();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(14)]
        void BeforeDelete(ref bool CancelDelete);
        [DispId(15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterDelete();
        [DispId(0x10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void BeforeInsert(ref bool CancelInsert);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x11)]
        void AfterInsert();
        [DispId(0x12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ButtonClick(int RowKey, int ColIndex, ref bool Cancel);
        /// <summary>
        /// NewPosition is by value, so the handler sees the target position but can only veto the
        /// move through CancelMove, not redirect it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x13)]
        void ColMove(int ColIndex, int NewPosition, ref bool CancelMove);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(20)]
        void ColResize(int ColIndex, ref bool CancelResize);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x15)]
        void ColHide(int ColIndex, ref bool CancelHide);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x16)]
        void RowMove(int RowKey, int NewPosition, ref bool CancelMove);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x17)]
        void RowResize(int RowKey, ref bool CancelResize);
        [DispId(0x18), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void RowHide(int RowKey, ref bool CancelHide);
        /// <summary>
        /// BeforeRowColChange carries no position, only the veto flag. The position left behind is
        /// reported afterwards by RowColChange as LastRowKey and LastColIndex.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x19)]
        void BeforeRowColChange(ref bool CancelMove);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1a)]
        void RowColChange(int LastRowKey, int LastColIndex);
        [DispId(0x1b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SelChange(ref bool CancelSelect);
        /// <summary>
        /// Width, Height, ScrollTipText and Picture are all by ref, so the handler fills in the
        /// tip's size, BSTR text and VARIANT picture. TipStyle is an interface pointer, so it is
        /// changed through its own members rather than replaced. Width and Height are float
        /// container-size aliases, not pixel ints.
        /// </summary>
        [DispId(0x1c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void FetchScrollTip(sgScrollTip bar, [MarshalAs(UnmanagedType.Struct)] object Index, [ComAliasName("stdole.OLE_XSIZE_CONTAINER")] ref float Width, [ComAliasName("stdole.OLE_YSIZE_CONTAINER")] ref float Height, [MarshalAs(UnmanagedType.BStr)] ref string ScrollTipText, [MarshalAs(UnmanagedType.Struct)] ref object Picture, [MarshalAs(UnmanagedType.Interface)] SGStyle TipStyle);
        /// <summary>
        /// Follows the same by-ref fill-in pattern as FetchScrollTip, keyed by RowKey, ColIndex and
        /// an sgCellKind instead of a scroll bar and index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1d)]
        void FetchCellTip(int RowKey, int ColIndex, sgCellKind CellKind, [ComAliasName("stdole.OLE_XSIZE_CONTAINER")] ref float Width, [ComAliasName("stdole.OLE_YSIZE_CONTAINER")] ref float Height, [MarshalAs(UnmanagedType.BStr)] ref string CellTipText, [MarshalAs(UnmanagedType.Struct)] ref object Picture, [MarshalAs(UnmanagedType.Interface)] SGStyle TipStyle);
        /// <summary>
        /// GroupIndex is a short in these group members but an int in GroupByBoxHeaderClick and
        /// BeforeGroupChange, so code passing values between them must narrow or widen it.
        /// </summary>
        [DispId(0x1e), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void FetchGroupHeaderStyle(short GroupIndex, int RowKey, [MarshalAs(UnmanagedType.Interface)] SGStyle HeaderStyle);
        /// <summary>
        /// Text and both pictures are by ref, so the handler can replace the header text and the
        /// VARIANT pictures for the expanded and collapsed states.
        /// </summary>
        [DispId(0x1f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void FetchGroupHeaderData(short GroupIndex, int RowKey, [MarshalAs(UnmanagedType.BStr)] ref string Text, [MarshalAs(UnmanagedType.Struct)] ref object PictureExpanded, [MarshalAs(UnmanagedType.Struct)] ref object PictureCollapsed);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x20)]
        void FetchGroupFooterStyle(short GroupIndex, int RowKey, [MarshalAs(UnmanagedType.Interface)] SGStyle FooterStyle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x21)]
        void FetchGroupFooterText(short GroupIndex, int RowKey, [MarshalAs(UnmanagedType.BStr)] ref string Text);
        [DispId(0x22), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterGroupExpand(short GroupIndex, int RowKey);
        [DispId(0x23), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterGroupCollapse(short GroupIndex, int RowKey);
        /// <summary>
        /// The four by-value indexes name two cells. Only Result, a 16-bit value, is written back,
        /// so the handler reports the comparison through it rather than through a return value,
        /// which none of these members has.
        /// </summary>
        [DispId(0x24), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void CompareCells(int RowKey1, int ColIndex1, int RowKey2, int ColIndex2, ref short Result);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x25)]
        void BeforeClickSort(int ColIndex, ref bool CancelSort);
        [DispId(0x26), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterClickSort(int ColIndex);
        /// <summary>
        /// RowBookmark is a VARIANT input. Value is a by-ref VARIANT that the handler fills for the
        /// given RowKey and ColIndex.
        /// </summary>
        [DispId(0x27), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void FetchColumnData(int RowKey, int ColIndex, [MarshalAs(UnmanagedType.Struct)] object RowBookmark, [MarshalAs(UnmanagedType.Struct)] ref object Value);
        /// <summary>
        /// The old and new top row and left column all arrive by value, so a handler can derive the
        /// scroll distance. For example, an old top row of 10 and a new one of 25 gives 15 rows.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(40)]
        void AfterScroll(int OldTopRow, int OldLeftCol, int NewTopRow, int NewLeftCol);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x29)]
        void DataSourceChanged();
        [DispId(0x2a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ValueItemError(int ColIndex);
        /// <summary>
        /// The OLE drag members pass SGDataObject as an interface pointer and Effect or
        /// AllowedEffects as by-ref int values, so handlers adjust those values in place.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2b)]
        void OLEStartDrag([MarshalAs(UnmanagedType.Interface)] SGDataObject Data, ref int AllowedEffects);
        [DispId(0x2c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OLEGiveFeedback(ref int Effect, ref bool DefaultCursors);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2d)]
        void OLESetData([MarshalAs(UnmanagedType.Interface)] SGDataObject Data, ref short DataFormat);
        [DispId(0x2e), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OLECompleteDrag(ref int Effect);
        /// <summary>
        /// X and Y here are float and carry no pixel alias, unlike the int mouse coordinates, so
        /// they should not be mixed with MouseMove values without conversion. State comes back by
        /// ref as a short.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2f)]
        void OLEDragOver([MarshalAs(UnmanagedType.Interface)] SGDataObject Data, ref int Effect, short Button, short Shift, float X, float Y, ref short State);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x30)]
        void OLEDragDrop([MarshalAs(UnmanagedType.Interface)] SGDataObject Data, ref int Effect, short Button, short Shift, float X, float Y);
        [DispId(0x31), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void DropDownOpen();
        /// <summary>
        /// CellValue is a VARIANT input and CellStyle an interface pointer, so styling is done by
        /// setting members of the SGStyle passed in, not by returning a new one.
        /// </summary>
        [DispId(50), MethodImpl(MethodImplOptions.InternalCall)]
        void FetchCellStyle(int RowKey, int ColIndex, [MarshalAs(UnmanagedType.Struct)] object CellValue, [MarshalAs(UnmanagedType.Interface)] SGStyle CellStyle);
        /// <summary>
        /// The Virtual members exchange row data through an SGRowBuffer interface pointer. Add,
        /// delete and write each hand back a Cancel flag; read has none.
        /// </summary>
        [DispId(0x33), MethodImpl(MethodImplOptions.InternalCall)]
        void VirtualAddRow([MarshalAs(UnmanagedType.Interface)] SGRowBuffer RowBuffer, ref bool Cancel);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x34)]
        void VirtualDeleteRow(int RowIndex, [MarshalAs(UnmanagedType.Struct)] object RowBookmark, ref bool Cancel);
        [DispId(0x35), MethodImpl(MethodImplOptions.InternalCall)]
        void VirtualReadData([MarshalAs(UnmanagedType.Interface)] SGRowBuffer RowBuffer);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x36)]
        void VirtualWriteData([MarshalAs(UnmanagedType.Interface)] SGRowBuffer RowBuffer, ref bool Cancel);
        /// <summary>
        /// Value is a by-ref VARIANT, so the handler can replace it with content of any type for
        /// the given cell and cell kind.
        /// </summary>
        [DispId(0x37), MethodImpl(MethodImplOptions.InternalCall)]
        void FormatText(int RowKey, int ColIndex, sgCellKind CellKind, [MarshalAs(UnmanagedType.Struct)] ref object Value);
        [DispId(0x38), MethodImpl(MethodImplOptions.InternalCall)]
        void GroupByBoxHeaderClick(int GroupIndex);
        /// <summary>
        /// Operation, GroupOrColIndex and NewIndex are input only. SortOrder, SortType, ShowFooter
        /// and Cancel are all by ref, so the handler can alter how the grouping is applied as well
        /// as veto it.
        /// </summary>
        [DispId(0x39), MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeGroupChange(sgGroupOperation Operation, int GroupOrColIndex, int NewIndex, ref sgSortOrder SortOrder, ref sgSortType SortType, ref bool ShowFooter, ref bool Cancel);
        [DispId(0x3a), MethodImpl(MethodImplOptions.InternalCall)]
        void AfterGroupChange(sgGroupOperation Operation, int GroupOrColIndex);
        /// <summary>
        /// The [In] attributes make all three parameters one-way. Data1 and Data2 are VARIANTs, so
        /// any payload type may arrive, including null for an empty VARIANT.
        /// </summary>
        [DispId(0x3b), MethodImpl(MethodImplOptions.InternalCall)]
        void PostMessageEvent([In] int MessageID, [In, MarshalAs(UnmanagedType.Struct)] object Data1, [In, MarshalAs(UnmanagedType.Struct)] object Data2);
    }
}
