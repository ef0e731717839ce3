/*
 * Receives event calls from the grid through the DIsgGridEvents interface and passes each one to a
 * managed delegate. DIsgGridEvents_SinkHelper keeps one public delegate field per event, and each
 * interface method reads only the field named after its own event. When that field is set, the
 * method invokes it with the same arguments, passing ref arguments by reference so that changes a
 * handler makes reach the caller. When the field is null, the method does nothing and every ref
 * argument keeps the value it arrived with. The internal constructor starts every delegate field
 * at null and m_dwCookie at zero, so a new sink forwards nothing until outside code assigns
 * handlers to the public fields.
 */
namespace BeeGrid10 {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using BeeGrid10;
    
    
    /// <summary>
    /// ClassInterfaceType.None stops COM from exposing an automatic class interface, so COM callers
    /// reach this object only through the interfaces it implements, here DIsgGridEvents. Because
    /// the class is sealed, no subclass can replace the forwarding methods.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class DIsgGridEvents_SinkHelper : BeeGrid10.DIsgGridEvents {
        
        /// <summary>
        /// Each m_...Delegate field is read by exactly one interface method, the one with the same
        /// event name; null means that event is ignored. A field may hold a combined multicast
        /// delegate, in which case each handler runs in the order it was combined.
        /// </summary>
        public DIsgGridEvents_PostMessageEventEventHandler m_PostMessageEventDelegate;
        
        public DIsgGridEvents_AfterGroupChangeEventHandler m_AfterGroupChangeDelegate;
        
        public DIsgGridEvents_BeforeGroupChangeEventHandler m_BeforeGroupChangeDelegate;
        
        public DIsgGridEvents_GroupByBoxHeaderClickEventHandler m_GroupByBoxHeaderClickDelegate;
        
        public DIsgGridEvents_FormatTextEventHandler m_FormatTextDelegate;
        
        public DIsgGridEvents_VirtualWriteDataEventHandler m_VirtualWriteDataDelegate;
        
        public DIsgGridEvents_VirtualReadDataEventHandler m_VirtualReadDataDelegate;
        
        public DIsgGridEvents_VirtualDeleteRowEventHandler m_VirtualDeleteRowDelegate;
        
        public DIsgGridEvents_VirtualAddRowEventHandler m_VirtualAddRowDelegate;
        
        public DIsgGridEvents_FetchCellStyleEventHandler m_FetchCellStyleDelegate;
        
        public DIsgGridEvents_DropDownOpenEventHandler m_DropDownOpenDelegate;
        
        public DIsgGridEvents_OLEDragDropEventHandler m_OLEDragDropDelegate;
        
        public DIsgGridEvents_OLEDragOverEventHandler m_OLEDragOverDelegate;
        
        public DIsgGridEvents_OLECompleteDragEventHandler m_OLECompleteDragDelegate;
        
        public DIsgGridEvents_OLESetDataEventHandler m_OLESetDataDelegate;
        
        public DIsgGridEvents_OLEGiveFeedbackEventHandler m_OLEGiveFeedbackDelegate;
        
        public DIsgGridEvents_OLEStartDragEventHandler m_OLEStartDragDelegate;
        
        public DIsgGridEvents_ValueItemErrorEventHandler m_ValueItemErrorDelegate;
        
        public DIsgGridEvents_DataSourceChangedEventHandler m_DataSourceChangedDelegate;
        
        public DIsgGridEvents_AfterScrollEventHandler m_AfterScrollDelegate;
        
        public DIsgGridEvents_FetchColumnDataEventHandler m_FetchColumnDataDelegate;
        
        public DIsgGridEvents_AfterClickSortEventHandler m_AfterClickSortDelegate;
        
        public DIsgGridEvents_BeforeClickSortEventHandler m_BeforeClickSortDelegate;
        
        public DIsgGridEvents_CompareCellsEventHandler m_CompareCellsDelegate;
        
        public DIsgGridEvents_AfterGroupCollapseEventHandler m_AfterGroupCollapseDelegate;
        
        public DIsgGridEvents_AfterGroupExpandEventHandler m_AfterGroupExpandDelegate;
        
        public DIsgGridEvents_FetchGroupFooterTextEventHandler m_FetchGroupFooterTextDelegate;
        
        public DIsgGridEvents_FetchGroupFooterStyleEventHandler m_FetchGroupFooterStyleDelegate;
        
        public DIsgGridEvents_FetchGroupHeaderDataEventHandler m_FetchGroupHeaderDataDelegate;
        
        public DIsgGridEvents_FetchGroupHeaderStyleEventHandler m_FetchGroupHeaderStyleDelegate;
        
        public DIsgGridEvents_FetchCellTipEventHandler m_FetchCellTipDelegate;
        
        public DIsgGridEvents_FetchScrollTipEventHandler m_FetchScrollTipDelegate;
        
        public DIsgGridEvents_SelChangeEventHandler m_SelChangeDelegate;
        
        public DIsgGridEvents_RowColChangeEventHandler m_RowColChangeDelegate;
        
        public DIsgGridEvents_BeforeRowColChangeEventHandler m_BeforeRowColChangeDelegate;
        
        public DIsgGridEvents_RowHideEventHandler m_RowHideDelegate;
        
        public DIsgGridEvents_RowResizeEventHandler m_RowResizeDelegate;
        
        public DIsgGridEvents_RowMoveEventHandler m_RowMoveDelegate;
        
        public DIsgGridEvents_ColHideEventHandler m_ColHideDelegate;
        
        public DIsgGridEvents_ColResizeEventHandler m_ColResizeDelegate;
        
        public DIsgGridEvents_ColMoveEventHandler m_ColMoveDelegate;
        
        public DIsgGridEvents_ButtonClickEventHandler m_ButtonClickDelegate;
        
        public DIsgGridEvents_AfterInsertEventHandler m_AfterInsertDelegate;
        
        public DIsgGridEvents_BeforeInsertEventHandler m_BeforeInsertDelegate;
        
        public DIsgGridEvents_AfterDeleteEventHandler m_AfterDeleteDelegate;
        
        public DIsgGridEvents_BeforeDeleteEventHandler m_BeforeDeleteDelegate;
        
        public DIsgGridEvents_AfterUpdateEventHandler m_AfterUpdateDelegate;
        
        public DIsgGridEvents_BeforeUpdateEventHandler m_BeforeUpdateDelegate;
        
        public DIsgGridEvents_ErrorEventHandler m_ErrorDelegate;
        
        public DIsgGridEvents_OnInitEventHandler m_OnInitDelegate;
        
        public DIsgGridEvents_RowHeadClickEventHandler m_RowHeadClickDelegate;
        
        public DIsgGridEvents_ColHeadClickEventHandler m_ColHeadClickDelegate;
        
        public DIsgGridEvents_ChangeEventHandler m_ChangeDelegate;
        
        public DIsgGridEvents_KeyUpEditEventHandler m_KeyUpEditDelegate;
        
        public DIsgGridEvents_KeyPressEditEventHandler m_KeyPressEditDelegate;
        
        public DIsgGridEvents_KeyDownEditEventHandler m_KeyDownEditDelegate;
        
        public DIsgGridEvents_ValidateEditEventHandler m_ValidateEditDelegate;
        
        public DIsgGridEvents_AfterEditEventHandler m_AfterEditDelegate;
        
        public DIsgGridEvents_BeforeEditEventHandler m_BeforeEditDelegate;
        
        public DIsgGridEvents_MouseUpEventHandler m_MouseUpDelegate;
        
        public DIsgGridEvents_MouseMoveEventHandler m_MouseMoveDelegate;
        
        public DIsgGridEvents_MouseDownEventHandler m_MouseDownDelegate;
        
        public DIsgGridEvents_KeyUpEventHandler m_KeyUpDelegate;
        
        public DIsgGridEvents_KeyPressEventHandler m_KeyPressDelegate;
        
        public DIsgGridEvents_KeyDownEventHandler m_KeyDownDelegate;
        
        public DIsgGridEvents_DblClickEventHandler m_DblClickDelegate;
        
        public DIsgGridEvents_ClickEventHandler m_ClickDelegate;
        
        /// <summary>
        /// Set to zero by the constructor; no method in this class reads or changes it, so any
        /// other value comes from code that assigns this public field.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Ret, wParam and lParam are passed by value, so reassigning them inside the handler does
        /// not change what the caller holds.
        /// </summary>
        public void PostMessageEvent(int Ret, object wParam, object lParam) {
            // Checking the field before invoking it lets an event with no handler return at once
            // instead of throwing NullReferenceException. An exception thrown by a handler
            // propagates out of this method to whoever raised the event.
            if ((this.m_PostMessageEventDelegate != null)) {
                this.m_PostMessageEventDelegate(Ret, wParam, lParam);
            }
        }
        
        public void AfterGroupChange(BeeGrid10.sgGroupOperation Operation, int RowOrCol) {
            if ((this.m_AfterGroupChangeDelegate != null)) {
                this.m_AfterGroupChangeDelegate(Operation, RowOrCol);
            }
        }
        
        /// <summary>
        /// The four ref arguments, order, sortType, ShowFooter and Cancel, go to the handler by
        /// reference, so the caller reads back whatever the handler leaves in them. Example: the
        /// caller passes Cancel false, a handler sets it true, and the caller sees true when this
        /// returns. With no handler, all four return exactly as they were passed in.
        /// </summary>
        public void BeforeGroupChange(BeeGrid10.sgGroupOperation Operation, int RowOrCol, int NewPos, ref BeeGrid10.sgSortOrder order, ref BeeGrid10.sgSortType sortType, ref bool ShowFooter, ref bool Cancel) {
            if ((this.m_BeforeGroupChangeDelegate != null)) {
                this.m_BeforeGroupChangeDelegate(Operation, RowOrCol, NewPos, ref order, ref sortType, ref ShowFooter, ref Cancel);
            }
        }
        
        public void GroupByBoxHeaderClick(int ColumnIndex) {
            if ((this.m_GroupByBoxHeaderClickDelegate != null)) {
                this.m_GroupByBoxHeaderClickDelegate(ColumnIndex);
            }
        }
        
        /// <summary>
        /// FormatString is an object passed by reference, so a handler can replace it with a value
        /// of any type and the caller receives that replacement; with no handler it returns
        /// unchanged.
        /// </summary>
        public void FormatText(int Row, int Col, BeeGrid10.sgCellKind Kind, ref object FormatString) {
            if ((this.m_FormatTextDelegate != null)) {
                this.m_FormatTextDelegate(Row, Col, Kind, ref FormatString);
            }
        }
        
        /// <summary>
        /// Only Cancel travels back by reference; Row is passed by value. With a multicast handler,
        /// each handler sees the Cancel value left by the one before it, and the last assignment
        /// wins: if the first sets true and the second sets false, the caller gets false.
        /// </summary>
        public void VirtualWriteData(BeeGrid10.SGRowBuffer Row, ref bool Cancel) {
            if ((this.m_VirtualWriteDataDelegate != null)) {
                this.m_VirtualWriteDataDelegate(Row, ref Cancel);
            }
        }
        
        /// <summary>
        /// There is no ref argument here, so the caller gets nothing back through the arguments;
        /// whatever a handler does acts through the Row object it receives.
        /// </summary>
        public void VirtualReadData(BeeGrid10.SGRowBuffer Row) {
            if ((this.m_VirtualReadDataDelegate != null)) {
                this.m_VirtualReadDataDelegate(Row);
            }
        }
        
        /// <summary>
        /// Bookmark arrives as object and is passed by value, so a handler that reassigns it does
        /// not change the caller's bookmark; only Cancel comes back.
        /// </summary>
        public void VirtualDeleteRow(int Row, object Bookmark, ref bool Cancel) {
            if ((this.m_VirtualDeleteRowDelegate != null)) {
                this.m_VirtualDeleteRowDelegate(Row, Bookmark, ref Cancel);
            }
        }
        
        public void VirtualAddRow(BeeGrid10.SGRowBuffer Row, ref bool Cancel) {
            if ((this.m_VirtualAddRowDelegate != null)) {
                this.m_VirtualAddRowDelegate(Row, ref Cancel);
            }
        }
        
        /// <summary>
        /// All four arguments are passed by value, so a handler that assigns a different object to
        /// Style changes only its own copy of the argument.
        /// </summary>
        public void FetchCellStyle(int Row, int Col, object Bookmark, BeeGrid10.SGStyle Style) {
            if ((this.m_FetchCellStyleDelegate != null)) {
                this.m_FetchCellStyleDelegate(Row, Col, Bookmark, Style);
            }
        }
        
        /// <summary>
        /// The call carries no arguments, so a handler can only react to it and cannot return
        /// anything through it.
        /// </summary>
        public void DropDownOpen() {
            if ((this.m_DropDownOpenDelegate != null)) {
                this.m_DropDownOpenDelegate();
            }
        }
        
        /// <summary>
        /// Effect is the only value returned to the caller. Data, Button, Shift, x and y are
        /// copies, so a handler can read the drag data, mouse state and position but cannot change
        /// them for the caller.
        /// </summary>
        public void OLEDragDrop(BeeGrid10.SGDataObject Data, ref int Effect, short Button, short Shift, float x, float y) {
            if ((this.m_OLEDragDropDelegate != null)) {
                this.m_OLEDragDropDelegate(Data, ref Effect, Button, Shift, x, y);
            }
        }
        
        /// <summary>
        /// Effect and State both come back by reference, while the drag data and mouse values are
        /// copies. With no handler, Effect and State keep the values the caller put in.
        /// </summary>
        public void OLEDragOver(BeeGrid10.SGDataObject Data, ref int Effect, short Button, short Shift, float x, float y, ref short State) {
            if ((this.m_OLEDragOverDelegate != null)) {
                this.m_OLEDragOverDelegate(Data, ref Effect, Button, Shift, x, y, ref State);
            }
        }
        
        /// <summary>
        /// Effect is passed by reference, so any value a handler assigns is what the caller reads
        /// after this returns.
        /// </summary>
        public void OLECompleteDrag(ref int Effect) {
            if ((this.m_OLECompleteDragDelegate != null)) {
                this.m_OLECompleteDragDelegate(ref Effect);
            }
        }
        
        /// <summary>
        /// DataFormat is a short passed by reference, so a handler can change the format number the
        /// caller sees on return; Data itself is a copy.
        /// </summary>
        public void OLESetData(BeeGrid10.SGDataObject Data, ref short DataFormat) {
            if ((this.m_OLESetDataDelegate != null)) {
                this.m_OLESetDataDelegate(Data, ref DataFormat);
            }
        }
        
        /// <summary>
        /// Effect and DefaultCursors go to the handler by reference; with no handler, both return
        /// as they were passed.
        /// </summary>
        public void OLEGiveFeedback(ref int Effect, ref bool DefaultCursors) {
            if ((this.m_OLEGiveFeedbackDelegate != null)) {
                this.m_OLEGiveFeedbackDelegate(ref Effect, ref DefaultCursors);
            }
        }
        
        /// <summary>
        /// AllowedEffects is an int passed by reference, so a handler can replace it and the caller
        /// reads the new value back.
        /// </summary>
        public void OLEStartDrag(BeeGrid10.SGDataObject Data, ref int AllowedEffects) {
            if ((this.m_OLEStartDragDelegate != null)) {
                this.m_OLEStartDragDelegate(Data, ref AllowedEffects);
            }
        }
        
        public void ValueItemError(int Col) {
            if ((this.m_ValueItemErrorDelegate != null)) {
                this.m_ValueItemErrorDelegate(Col);
            }
        }
        
        public void DataSourceChanged() {
            if ((this.m_DataSourceChangedDelegate != null)) {
                this.m_DataSourceChangedDelegate();
            }
        }
        
        /// <summary>
        /// The four edge values arrive as plain ints and are passed to the handler unchanged;
        /// nothing comes back from this event.
        /// </summary>
        public void AfterScroll(int RowTop, int ColLeft, int RowBottom, int ColRight) {
            if ((this.m_AfterScrollDelegate != null)) {
                this.m_AfterScrollDelegate(RowTop, ColLeft, RowBottom, ColRight);
            }
        }
        
        /// <summary>
        /// Value is an object passed by reference, and the caller receives whatever the handler
        /// assigns. Example: the caller passes Value null for Row 5, Col 2; a handler assigns a
        /// string and the caller gets that string. With no handler, Value is still null when this
        /// returns.
        /// </summary>
        public void FetchColumnData(int Row, int Col, object Bookmark, ref object Value) {
            if ((this.m_FetchColumnDataDelegate != null)) {
                this.m_FetchColumnDataDelegate(Row, Col, Bookmark, ref Value);
            }
        }
        
        public void AfterClickSort(int Col) {
            if ((this.m_AfterClickSortDelegate != null)) {
                this.m_AfterClickSortDelegate(Col);
            }
        }
        
        /// <summary>
        /// Cancel is the only result. Example: for Col 3 the caller passes Cancel false; if a
        /// handler sets it true, the caller reads true. If no handler is attached, it stays false.
        /// </summary>
        public void BeforeClickSort(int Col, ref bool Cancel) {
            if ((this.m_BeforeClickSortDelegate != null)) {
                this.m_BeforeClickSortDelegate(Col, ref Cancel);
            }
        }
        
        /// <summary>
        /// Result is a short passed by reference and is the only value returned; Col, row1, row2
        /// and wFlags are copies. With no handler, Result is left as the caller supplied it, so the
        /// caller's starting value is what it reads back.
        /// </summary>
        public void CompareCells(int Col, int row1, int row2, int wFlags, ref short Result) {
            if ((this.m_CompareCellsDelegate != null)) {
                this.m_CompareCellsDelegate(Col, row1, row2, wFlags, ref Result);
            }
        }
        
        /// <summary>
        /// Level is a short and Row is an int, both passed as copies, so this event returns nothing
        /// to the caller; AfterGroupExpand below works the same way.
        /// </summary>
        public void AfterGroupCollapse(short Level, int Row) {
            if ((this.m_AfterGroupCollapseDelegate != null)) {
                this.m_AfterGroupCollapseDelegate(Level, Row);
            }
        }
        
        public void AfterGroupExpand(short Level, int Row) {
            if ((this.m_AfterGroupExpandDelegate != null)) {
                this.m_AfterGroupExpandDelegate(Level, Row);
            }
        }
        
        /// <summary>
        /// Text is a string passed by reference. Strings are immutable, so a handler changes what
        /// the caller sees only by assigning a new string to Text.
        /// </summary>
        public void FetchGroupFooterText(short Level, int RowOrCol, ref string Text) {
            if ((this.m_FetchGroupFooterTextDelegate != null)) {
                this.m_FetchGroupFooterTextDelegate(Level, RowOrCol, ref Text);
            }
        }
        
        /// <summary>
        /// Style is passed by value here, as in FetchCellStyle, so assigning another object to it
        /// inside the handler does not reach the caller.
        /// </summary>
        public void FetchGroupFooterStyle(short Level, int RowOrCol, BeeGrid10.SGStyle Style) {
            if ((this.m_FetchGroupFooterStyleDelegate != null)) {
                this.m_FetchGroupFooterStyleDelegate(Level, RowOrCol, Style);
            }
        }
        
        /// <summary>
        /// Three ref arguments come back to the caller: Caption as a string, and Value and
        /// FormatString as objects. Each returns unchanged if no handler is attached or if the
        /// handler leaves it alone.
        /// </summary>
        public void FetchGroupHeaderData(short Level, int RowOrCol, ref string Caption, ref object Value, ref object FormatString) {
            if ((this.m_FetchGroupHeaderDataDelegate != null)) {
                this.m_FetchGroupHeaderDataDelegate(Level, RowOrCol, ref Caption, ref Value, ref FormatString);
            }
        }
        
        public void FetchGroupHeaderStyle(short Level, int RowOrCol, BeeGrid10.SGStyle Style) {
            if ((this.m_FetchGroupHeaderStyleDelegate != null)) {
                this.m_FetchGroupHeaderStyleDelegate(Level, RowOrCol, Style);
            }
        }
        
        /// <summary>
        /// Four arguments, x, y, Text and Value, come back by reference. Row, Col, Kind and Style
        /// are copies.
        /// </summary>
        public void FetchCellTip(int Row, int Col, BeeGrid10.sgCellKind Kind, ref float x, ref float y, ref string Text, ref object Value, BeeGrid10.SGStyle Style) {
            if ((this.m_FetchCellTipDelegate != null)) {
                this.m_FetchCellTipDelegate(Row, Col, Kind, ref x, ref y, ref Text, ref Value, Style);
            }
        }
        
        /// <summary>
        /// X, Y, Text and FormatString come back by reference. Type, Value and Style are copies, so
        /// a handler can read Value but cannot replace it for the caller.
        /// </summary>
        public void FetchScrollTip(BeeGrid10.sgScrollTip Type, object Value, ref float X, ref float Y, ref string Text, ref object FormatString, BeeGrid10.SGStyle Style) {
            if ((this.m_FetchScrollTipDelegate != null)) {
                this.m_FetchScrollTipDelegate(Type, Value, ref X, ref Y, ref Text, ref FormatString, Style);
            }
        }
        
        /// <summary>
        /// Cancel is the only argument and is passed by reference, so the caller reads whatever the
        /// handler, or the last handler in a multicast chain, assigns.
        /// </summary>
        public void SelChange(ref bool Cancel) {
            if ((this.m_SelChangeDelegate != null)) {
                this.m_SelChangeDelegate(ref Cancel);
            }
        }
        
        /// <summary>
        /// LastRow and LastCol are passed as copies, so nothing returns to the caller.
        /// </summary>
        public void RowColChange(int LastRow, int LastCol) {
            if ((this.m_RowColChangeDelegate != null)) {
                this.m_RowColChangeDelegate(LastRow, LastCol);
            }
        }
        
        public void BeforeRowColChange(ref bool Cancel) {
            if ((this.m_BeforeRowColChangeDelegate != null)) {
                this.m_BeforeRowColChangeDelegate(ref Cancel);
            }
        }
        
        /// <summary>
        /// This and the five resize and move methods that follow each pass the row or column values
        /// as copies and pass Cancel by reference. A handler that sets Cancel true makes the caller
        /// read true; with no handler, Cancel keeps the caller's value.
        /// </summary>
        public void RowHide(int Row, ref bool Cancel) {
            if ((this.m_RowHideDelegate != null)) {
                this.m_RowHideDelegate(Row, ref Cancel);
            }
        }
        
        public void RowResize(int Row, ref bool Cancel) {
            if ((this.m_RowResizeDelegate != null)) {
                this.m_RowResizeDelegate(Row, ref Cancel);
            }
        }
        
        /// <summary>
        /// The parameter names here are lower case (currpos, newpos, cancel), but forwarding works
        /// the same way: both positions are copies and cancel comes back by reference.
        /// </summary>
        public void RowMove(int currpos, int newpos, ref bool cancel) {
            if ((this.m_RowMoveDelegate != null)) {
                this.m_RowMoveDelegate(currpos, newpos, ref cancel);
            }
        }
        
        public void ColHide(int Col, ref bool Cancel) {
            if ((this.m_ColHideDelegate != null)) {
                this.m_ColHideDelegate(Col, ref Cancel);
            }
        }
        
        public void ColResize(int Col, ref bool Cancel) {
            if ((this.m_ColResizeDelegate != null)) {
                this.m_ColResizeDelegate(Col, ref Cancel);
            }
        }
        
        public void ColMove(int currpos, int newpos, ref bool cancel) {
            if ((this.m_ColMoveDelegate != null)) {
                this.m_ColMoveDelegate(currpos, newpos, ref cancel);
            }
        }
        
        /// <summary>
        /// Row and Col are copies and Cancel comes back by reference, so a handler can refuse the
        /// click but cannot change which cell it refers to.
        /// </summary>
        public void ButtonClick(int Row, int Col, ref bool Cancel) {
            if ((this.m_ButtonClickDelegate != null)) {
                this.m_ButtonClickDelegate(Row, Col, ref Cancel);
            }
        }
        
        /// <summary>
        /// AfterInsert, AfterDelete and AfterUpdate take no arguments, so a handler has no way to
        /// return a value through these calls.
        /// </summary>
        public void AfterInsert() {
            if ((this.m_AfterInsertDelegate != null)) {
                this.m_AfterInsertDelegate();
            }
        }
        
        /// <summary>
        /// BeforeInsert, BeforeDelete and BeforeUpdate each take only Cancel, by reference, so
        /// Cancel is the only value the caller reads back.
        /// </summary>
        public void BeforeInsert(ref bool Cancel) {
            if ((this.m_BeforeInsertDelegate != null)) {
                this.m_BeforeInsertDelegate(ref Cancel);
            }
        }
        
        public void AfterDelete() {
            if ((this.m_AfterDeleteDelegate != null)) {
                this.m_AfterDeleteDelegate();
            }
        }
        
        public void BeforeDelete(ref bool Cancel) {
            if ((this.m_BeforeDeleteDelegate != null)) {
                this.m_BeforeDeleteDelegate(ref Cancel);
            }
        }
        
        public void AfterUpdate() {
            if ((this.m_AfterUpdateDelegate != null)) {
                this.m_AfterUpdateDelegate();
            }
        }
        
        public void BeforeUpdate(ref bool Cancel) {
            if ((this.m_BeforeUpdateDelegate != null)) {
                this.m_BeforeUpdateDelegate(ref Cancel);
            }
        }
        
        /// <summary>
        /// This forwards Row as a copy and Cancel by reference, like the other Cancel methods.
        /// </summary>
        public void Error(int Row, ref bool Cancel) {
            if ((this.m_ErrorDelegate != null)) {
                this.m_ErrorDelegate(Row, ref Cancel);
            }
        }
        
        /// <summary>
        /// OnInit takes no arguments and returns nothing through the call.
        /// </summary>
        public void OnInit() {
            if ((this.m_OnInitDelegate != null)) {
                this.m_OnInitDelegate();
            }
        }
        
        public void RowHeadClick(int Row) {
            if ((this.m_RowHeadClickDelegate != null)) {
                this.m_RowHeadClickDelegate(Row);
            }
        }
        
        public void ColHeadClick(int Col) {
            if ((this.m_ColHeadClickDelegate != null)) {
                this.m_ColHeadClickDelegate(Col);
            }
        }
        
        public void Change() {
            if ((this.m_ChangeDelegate != null)) {
                this.m_ChangeDelegate();
            }
        }
        
        /// <summary>
        /// KeyCode and Shift are passed by reference, so a handler can replace the key code or
        /// shift state the caller sees. For example, if the handler sets KeyCode to 0, the caller
        /// reads 0 after this returns.
        /// </summary>
        public void KeyUpEdit(int Row, int Col, ref short KeyCode, ref short Shift) {
            if ((this.m_KeyUpEditDelegate != null)) {
                this.m_KeyUpEditDelegate(Row, Col, ref KeyCode, ref Shift);
            }
        }
        
        /// <summary>
        /// Only KeyCode comes back here; Row and Col are copies.
        /// </summary>
        public void KeyPressEdit(int Row, int Col, ref short KeyCode) {
            if ((this.m_KeyPressEditDelegate != null)) {
                this.m_KeyPressEditDelegate(Row, Col, ref KeyCode);
            }
        }
        
        public void KeyDownEdit(int Row, int Col, ref short KeyCode, ref short Shift) {
            if ((this.m_KeyDownEditDelegate != null)) {
                this.m_KeyDownEditDelegate(Row, Col, ref KeyCode, ref Shift);
            }
        }
        
        /// <summary>
        /// Value is passed by value, so a handler can inspect it and answer through Cancel, but
        /// cannot replace the value the caller holds.
        /// </summary>
        public void ValidateEdit(int Row, int Col, object Value, ref bool Cancel) {
            if ((this.m_ValidateEditDelegate != null)) {
                this.m_ValidateEditDelegate(Row, Col, Value, ref Cancel);
            }
        }
        
        public void AfterEdit(int Row, int Col) {
            if ((this.m_AfterEditDelegate != null)) {
                this.m_AfterEditDelegate(Row, Col);
            }
        }
        
        /// <summary>
        /// KeyAscii is a short passed by value, so a handler sees it but cannot change it, unlike
        /// KeyCode in KeyPressEdit.
        /// </summary>
        public void BeforeEdit(int Row, int Col, short KeyAscii, ref bool Cancel) {
            if ((this.m_BeforeEditDelegate != null)) {
                this.m_BeforeEditDelegate(Row, Col, KeyAscii, ref Cancel);
            }
        }
        
        /// <summary>
        /// The mouse events pass X and Y as int, while the OLE drag events pass float x and y; in
        /// both kinds the coordinates are copies and nothing returns to the caller.
        /// </summary>
        public void MouseUp(short Button, short Shift, int X, int Y) {
            if ((this.m_MouseUpDelegate != null)) {
                this.m_MouseUpDelegate(Button, Shift, X, Y);
            }
        }
        
        public void MouseMove(short Button, short Shift, int X, int Y) {
            if ((this.m_MouseMoveDelegate != null)) {
                this.m_MouseMoveDelegate(Button, Shift, X, Y);
            }
        }
        
        public void MouseDown(short Button, short Shift, int X, int Y) {
            if ((this.m_MouseDownDelegate != null)) {
                this.m_MouseDownDelegate(Button, Shift, X, Y);
            }
        }
        
        /// <summary>
        /// Unlike the mouse events, KeyUp, KeyPress and KeyDown pass their key values by reference,
        /// so a handler's changes come back to the caller.
        /// </summary>
        public void KeyUp(ref short KeyCode, ref short Shift) {
            if ((this.m_KeyUpDelegate != null)) {
                this.m_KeyUpDelegate(ref KeyCode, ref Shift);
            }
        }
        
        public void KeyPress(ref short KeyCode) {
            if ((this.m_KeyPressDelegate != null)) {
                this.m_KeyPressDelegate(ref KeyCode);
            }
        }
        
        public void KeyDown(ref short KeyCode, ref short Shift) {
            if ((this.m_KeyDownDelegate != null)) {
                this.m_KeyDownDelegate(ref KeyCode, ref Shift);
            }
        }
        
        /// <summary>
        /// DblClick and Click take no arguments and only notify the handler.
        /// </summary>
        public void DblClick() {
            if ((this.m_DblClickDelegate != null)) {
                this.m_DblClickDelegate();
            }
        }
        
        public void Click() {
            if ((this.m_ClickDelegate != null)) {
                this.m_ClickDelegate();
            }
        }
        
        /// <summary>
        /// The constructor is internal, so only code in this assembly can create a sink. These
        /// assignments give the same values the fields would get by default, which makes the
        /// starting state explicit: m_dwCookie is zero and every delegate field is null. Each
        /// interface method therefore does nothing until a handler is assigned to its field.
        /// </summary>
        internal DIsgGridEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_PostMessageEventDelegate = null;
            this.m_AfterGroupChangeDelegate = null;
            this.m_BeforeGroupChangeDelegate = null;
            this.m_GroupByBoxHeaderClickDelegate = null;
            this.m_FormatTextDelegate = null;
            this.m_VirtualWriteDataDelegate = null;
            this.m_VirtualReadDataDelegate = null;
            this.m_VirtualDeleteRowDelegate = null;
            this.m_VirtualAddRowDelegate = null;
            this.m_FetchCellStyleDelegate = null;
            this.m_DropDownOpenDelegate = null;
            this.m_OLEDragDropDelegate = null;
            this.m_OLEDragOverDelegate = null;
            this.m_OLECompleteDragDelegate = null;
            this.m_OLESetDataDelegate = null;
            this.m_OLEGiveFeedbackDelegate = null;
            this.m_OLEStartDragDelegate = null;
            this.m_ValueItemErrorDelegate = null;
            this.m_DataSourceChangedDelegate = null;
            this.m_AfterScrollDelegate = null;
            this.m_FetchColumnDataDelegate = null;
            this.m_AfterClickSortDelegate = null;
            this.m_BeforeClickSortDelegate = null;
            this.m_CompareCellsDelegate = null;
            this.m_AfterGroupCollapseDelegate = null;
            this.m_AfterGroupExpandDelegate = null;
            this.m_FetchGroupFooterTextDelegate = null;
            this.m_FetchGroupFooterStyleDelegate = null;
            this.m_FetchGroupHeaderDataDelegate = null;
            this.m_FetchGroupHeaderStyleDelegate = null;
            this.m_FetchCellTipDelegate = null;
            this.m_FetchScrollTipDelegate = null;
            this.m_SelChangeDelegate = null;
            this.m_RowColChangeDelegate = null;
            this.m_BeforeRowColChangeDelegate = null;
            this.m_RowHideDelegate = null;
            this.m_RowResizeDelegate = null;
            this.m_RowMoveDelegate = null;
            this.m_ColHideDelegate = null;
            this.m_ColResizeDelegate = null;
            this.m_ColMoveDelegate = null;
            this.m_ButtonClickDelegate = null;
            this.m_AfterInsertDelegate = null;
            this.m_BeforeInsertDelegate = null;
            this.m_AfterDeleteDelegate = null;
            this.m_BeforeDeleteDelegate = null;
            this.m_AfterUpdateDelegate = null;
            this.m_BeforeUpdateDelegate = null;
            this.m_ErrorDelegate = null;
            this.m_OnInitDelegate = null;
            this.m_RowHeadClickDelegate = null;
            this.m_ColHeadClickDelegate = null;
            this.m_ChangeDelegate = null;
            this.m_KeyUpEditDelegate = null;
            this.m_KeyPressEditDelegate = null;
            this.m_KeyDownEditDelegate = null;
            this.m_ValidateEditDelegate = null;
            this.m_AfterEditDelegate = null;
            this.m_BeforeEditDelegate = null;
            this.m_MouseUpDelegate = null;
            this.m_MouseMoveDelegate = null;
            this.m_MouseDownDelegate = null;
            this.m_KeyUpDelegate = null;
            this.m_KeyPressDelegate = null;
            this.m_KeyDownDelegate = null;
            this.m_DblClickDelegate = null;
            this.m_ClickDelegate = null;
        }
    }
}
