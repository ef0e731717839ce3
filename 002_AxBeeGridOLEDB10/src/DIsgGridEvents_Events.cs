/*
 * Declares one handler delegate type for each event-argument class that AxSGGridEventMulticaster
 * builds, each taking an object sender and that argument class. The multicaster always passes the
 * AxSGGrid parent as sender. Events raised with a plain EventArgs, such as Click, DropDownOpen or
 * OnInit, have no delegate here. The list is kept in alphabetical order by event name.
 */
namespace AxBeeGrid10
{
    /// <summary>
    /// The After delegates carry argument classes that the multicaster never reads back, so their
    /// handlers have no way to return values to the caller.
    /// </summary>
    public delegate void DIsgGridEvents_AfterClickSortEventHandler(object sender, DIsgGridEvents_AfterClickSortEvent e);
    public delegate void DIsgGridEvents_AfterEditEventHandler(object sender, DIsgGridEvents_AfterEditEvent e);
    public delegate void DIsgGridEvents_AfterGroupChangeEventHandler(object sender, DIsgGridEvents_AfterGroupChangeEvent e);
    public delegate void DIsgGridEvents_AfterGroupCollapseEventHandler(object sender, DIsgGridEvents_AfterGroupCollapseEvent e);
    public delegate void DIsgGridEvents_AfterGroupExpandEventHandler(object sender, DIsgGridEvents_AfterGroupExpandEvent e);
    public delegate void DIsgGridEvents_AfterScrollEventHandler(object sender, DIsgGridEvents_AfterScrollEvent e);
    /// <summary>
    /// The Before delegates carry a cancel-style field that the multicaster copies back, so setting
    /// it to true in a handler reaches the caller of the interface method.
    /// </summary>
    public delegate void DIsgGridEvents_BeforeClickSortEventHandler(object sender, DIsgGridEvents_BeforeClickSortEvent e);
    public delegate void DIsgGridEvents_BeforeDeleteEventHandler(object sender, DIsgGridEvents_BeforeDeleteEvent e);
    public delegate void DIsgGridEvents_BeforeEditEventHandler(object sender, DIsgGridEvents_BeforeEditEvent e);
    public delegate void DIsgGridEvents_BeforeGroupChangeEventHandler(object sender, DIsgGridEvents_BeforeGroupChangeEvent e);
    public delegate void DIsgGridEvents_BeforeInsertEventHandler(object sender, DIsgGridEvents_BeforeInsertEvent e);
    public delegate void DIsgGridEvents_BeforeRowColChangeEventHandler(object sender, DIsgGridEvents_BeforeRowColChangeEvent e);
    public delegate void DIsgGridEvents_BeforeUpdateEventHandler(object sender, DIsgGridEvents_BeforeUpdateEvent e);
    public delegate void DIsgGridEvents_ButtonClickEventHandler(object sender, DIsgGridEvents_ButtonClickEvent e);
    public delegate void DIsgGridEvents_ColHeadClickEventHandler(object sender, DIsgGridEvents_ColHeadClickEvent e);
    public delegate void DIsgGridEvents_ColHideEventHandler(object sender, DIsgGridEvents_ColHideEvent e);
    public delegate void DIsgGridEvents_ColMoveEventHandler(object sender, DIsgGridEvents_ColMoveEvent e);
    public delegate void DIsgGridEvents_ColResizeEventHandler(object sender, DIsgGridEvents_ColResizeEvent e);
    /// <summary>
    /// A handler sets e.result; the multicaster returns it as the comparison outcome without range
    /// checking.
    /// </summary>
    public delegate void DIsgGridEvents_CompareCellsEventHandler(object sender, DIsgGridEvents_CompareCellsEvent e);
    /// <summary>
    /// The showMessage field is read back after the handlers run.
    /// </summary>
    public delegate void DIsgGridEvents_ErrorEventHandler(object sender, DIsgGridEvents_ErrorEvent e);
    /// <summary>
    /// For the Fetch delegates, text, value, width, height and picture fields are copied back,
    /// while style arguments are not read back from e.
    /// </summary>
    public delegate void DIsgGridEvents_FetchCellStyleEventHandler(object sender, DIsgGridEvents_FetchCellStyleEvent e);
    public delegate void DIsgGridEvents_FetchCellTipEventHandler(object sender, DIsgGridEvents_FetchCellTipEvent e);
    public delegate void DIsgGridEvents_FetchColumnDataEventHandler(object sender, DIsgGridEvents_FetchColumnDataEvent e);
    public delegate void DIsgGridEvents_FetchGroupFooterStyleEventHandler(object sender, DIsgGridEvents_FetchGroupFooterStyleEvent e);
    public delegate void DIsgGridEvents_FetchGroupFooterTextEventHandler(object sender, DIsgGridEvents_FetchGroupFooterTextEvent e);
    public delegate void DIsgGridEvents_FetchGroupHeaderDataEventHandler(object sender, DIsgGridEvents_FetchGroupHeaderDataEvent e);
    public delegate void DIsgGridEvents_FetchGroupHeaderStyleEventHandler(object sender, DIsgGridEvents_FetchGroupHeaderStyleEvent e);
    public delegate void DIsgGridEvents_FetchScrollTipEventHandler(object sender, DIsgGridEvents_FetchScrollTipEvent e);
    /// <summary>
    /// A handler's e.value becomes the caller's value.
    /// </summary>
    public delegate void DIsgGridEvents_FormatTextEventHandler(object sender, DIsgGridEvents_FormatTextEvent e);
    public delegate void DIsgGridEvents_GroupByBoxHeaderClickEventHandler(object sender, DIsgGridEvents_GroupByBoxHeaderClickEvent e);
    /// <summary>
    /// For the key delegates, keyCode, shift and keyASCII set in a handler are copied back.
    /// </summary>
    public delegate void DIsgGridEvents_KeyDownEditEventHandler(object sender, DIsgGridEvents_KeyDownEditEvent e);
    public delegate void DIsgGridEvents_KeyDownEventHandler(object sender, DIsgGridEvents_KeyDownEvent e);
    public delegate void DIsgGridEvents_KeyPressEditEventHandler(object sender, DIsgGridEvents_KeyPressEditEvent e);
    public delegate void DIsgGridEvents_KeyPressEventHandler(object sender, DIsgGridEvents_KeyPressEvent e);
    public delegate void DIsgGridEvents_KeyUpEditEventHandler(object sender, DIsgGridEvents_KeyUpEditEvent e);
    public delegate void DIsgGridEvents_KeyUpEventHandler(object sender, DIsgGridEvents_KeyUpEvent e);
    /// <summary>
    /// The mouse argument classes are never read back after the raise.
    /// </summary>
    public delegate void DIsgGridEvents_MouseDownEventHandler(object sender, DIsgGridEvents_MouseDownEvent e);
    public delegate void DIsgGridEvents_MouseMoveEventHandler(object sender, DIsgGridEvents_MouseMoveEvent e);
    public delegate void DIsgGridEvents_MouseUpEventHandler(object sender, DIsgGridEvents_MouseUpEvent e);
    /// <summary>
    /// For the OLE delegates, the effect, state, dataFormat, defaultCursors or allowedEffects
    /// fields are copied back.
    /// </summary>
    public delegate void DIsgGridEvents_OLECompleteDragEventHandler(object sender, DIsgGridEvents_OLECompleteDragEvent e);
    public delegate void DIsgGridEvents_OLEDragDropEventHandler(object sender, DIsgGridEvents_OLEDragDropEvent e);
    public delegate void DIsgGridEvents_OLEDragOverEventHandler(object sender, DIsgGridEvents_OLEDragOverEvent e);
    public delegate void DIsgGridEvents_OLEGiveFeedbackEventHandler(object sender, DIsgGridEvents_OLEGiveFeedbackEvent e);
    public delegate void DIsgGridEvents_OLESetDataEventHandler(object sender, DIsgGridEvents_OLESetDataEvent e);
    public delegate void DIsgGridEvents_OLEStartDragEventHandler(object sender, DIsgGridEvents_OLEStartDragEvent e);
    /// <summary>
    /// The argument class is never read back, so a handler only observes messageID, data1 and
    /// data2.
    /// </summary>
    public delegate void DIsgGridEvents_PostMessageEventEventHandler(object sender, DIsgGridEvents_PostMessageEventEvent e);
    public delegate void DIsgGridEvents_RowColChangeEventHandler(object sender, DIsgGridEvents_RowColChangeEvent e);
    public delegate void DIsgGridEvents_RowHeadClickEventHandler(object sender, DIsgGridEvents_RowHeadClickEvent e);
    public delegate void DIsgGridEvents_RowHideEventHandler(object sender, DIsgGridEvents_RowHideEvent e);
    public delegate void DIsgGridEvents_RowMoveEventHandler(object sender, DIsgGridEvents_RowMoveEvent e);
    public delegate void DIsgGridEvents_RowResizeEventHandler(object sender, DIsgGridEvents_RowResizeEvent e);
    /// <summary>
    /// Setting cancelSelect in a handler is returned to the caller.
    /// </summary>
    public delegate void DIsgGridEvents_SelChangeEventHandler(object sender, DIsgGridEvents_SelChangeEvent e);
    /// <summary>
    /// The cancel field set in a handler is copied back.
    /// </summary>
    public delegate void DIsgGridEvents_ValidateEditEventHandler(object sender, DIsgGridEvents_ValidateEditEvent e);
    public delegate void DIsgGridEvents_ValueItemErrorEventHandler(object sender, DIsgGridEvents_ValueItemErrorEvent e);
    /// <summary>
    /// For the Virtual delegates, only cancel is read back, for add, delete and write; read has no
    /// output field.
    /// </summary>
    public delegate void DIsgGridEvents_VirtualAddRowEventHandler(object sender, DIsgGridEvents_VirtualAddRowEvent e);
    public delegate void DIsgGridEvents_VirtualDeleteRowEventHandler(object sender, DIsgGridEvents_VirtualDeleteRowEvent e);
    public delegate void DIsgGridEvents_VirtualReadDataEventHandler(object sender, DIsgGridEvents_VirtualReadDataEvent e);
    public delegate void DIsgGridEvents_VirtualWriteDataEventHandler(object sender, DIsgGridEvents_VirtualWriteDataEvent e);
}
