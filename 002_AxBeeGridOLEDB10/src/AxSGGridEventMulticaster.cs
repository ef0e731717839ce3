/*
 * Turns calls on the DIsgGridEvents interface into event raises on one AxSGGrid instance. Each
 * interface method packs its arguments into a new event-argument object, or a plain EventArgs when
 * it has none. It passes that object to the matching RaiseOn method of the stored parent, with the
 * parent itself as sender. For each ref parameter it then copies the field back from the object,
 * which is how a handler's edits (a cancel flag, a formatted value, a drag effect) reach whoever
 * called the interface method. The parent reference is the only state, and no method here depends
 * on another having run first.
 */
using System;
using AxHost = System.Windows.Forms.AxHost;
using BeeGrid10;

namespace AxBeeGrid10
{
    /// <summary>
    /// Every method is virtual, so a subclass can override one to change arguments around the
    /// raise, or skip the raise by not calling the base method.
    /// </summary>
    public class AxSGGridEventMulticaster : DIsgGridEvents
    {
	    /// <summary>
	    /// Target of every raise; assigned only in the constructor and never replaced afterwards.
	    /// </summary>
	    AxSGGrid parent;

	    /// <summary>
	    /// The argument is stored without a null check; with a null parent the constructor
	    /// succeeds, but every later interface call throws NullReferenceException at its RaiseOn
	    /// call.
	    /// </summary>
	    public AxSGGridEventMulticaster(AxSGGrid parent)
	    {
		    this.parent = parent;
	    }

	    /// <summary>
	    /// messageID, data1 and data2 are inputs only: nothing is copied back from e, so values a
	    /// handler assigns on e are not returned to the caller.
	    /// </summary>
	    public virtual void PostMessageEvent(int messageID, object data1, object data2)
	    {
		    DIsgGridEvents_PostMessageEventEvent e = new DIsgGridEvents_PostMessageEventEvent(messageID, data1, data2);
		    // The sender given to handlers is parent, not this sink, the same convention used by
		    // every method below.
		    parent.RaiseOnPostMessageEvent(parent, e);
	    }

	    public virtual void AfterGroupChange(sgGroupOperation operation, int groupOrColIndex)
	    {
		    DIsgGridEvents_AfterGroupChangeEvent e = new DIsgGridEvents_AfterGroupChangeEvent(operation, groupOrColIndex);
		    parent.RaiseOnAfterGroupChange(parent, e);
		}

	    /// <summary>
	    /// Seven arguments, four of them ref; operation, groupOrColIndex and newIndex are inputs
	    /// only.
	    /// </summary>
	    public virtual void BeforeGroupChange(sgGroupOperation operation, int groupOrColIndex, int newIndex, ref sgSortOrder sortOrder, ref sgSortType sortType, ref bool showFooter, ref bool cancel)
	    {
		    // The current ref values seed e, so any field a handler leaves alone comes back
		    // unchanged.
		    DIsgGridEvents_BeforeGroupChangeEvent e = new DIsgGridEvents_BeforeGroupChangeEvent(operation, groupOrColIndex, newIndex, sortOrder, sortType, showFooter, cancel);
		    parent.RaiseOnBeforeGroupChange(parent, e);
		    // Copy-back runs only after RaiseOnBeforeGroupChange returns; if a handler throws,
		    // these four assignments are skipped and the caller keeps its original values.
		    // Example: cancel comes in false, a handler sets e.cancel to true, and the caller sees
		    // cancel true.
		    sortOrder = e.sortOrder;
		    sortType = e.sortType;
		    showFooter = e.showFooter;
		    cancel = e.cancel;
	    }

	    public virtual void GroupByBoxHeaderClick(int groupIndex)
	    {
		    DIsgGridEvents_GroupByBoxHeaderClickEvent e = new DIsgGridEvents_GroupByBoxHeaderClickEvent(groupIndex);
		    parent.RaiseOnGroupByBoxHeaderClick(parent, e);
		}

	    public virtual void FormatText(int rowKey, int colIndex, sgCellKind cellKind, ref object value)
	    {
		    // value is both input and output: a handler reads e.value and may replace it, and
		    // whatever e.value holds after the raise replaces the caller's value.
		    DIsgGridEvents_FormatTextEvent e = new DIsgGridEvents_FormatTextEvent(rowKey, colIndex, cellKind, value);
		    parent.RaiseOnFormatText(parent, e);
		    value = e.value;
	    }

	    public virtual void VirtualWriteData(SGRowBuffer rowBuffer, ref bool cancel)
	    {
		    // Only cancel is copied back; rowBuffer is passed by value, and nothing is read back
		    // from e for it.
		    DIsgGridEvents_VirtualWriteDataEvent e = new DIsgGridEvents_VirtualWriteDataEvent(rowBuffer, cancel);
		    parent.RaiseOnVirtualWriteData(parent, e);
		    cancel = e.cancel;
	    }

	    public virtual void VirtualReadData(SGRowBuffer rowBuffer)
	    {
		    // No ref parameter, so nothing is copied back from e after the raise.
		    DIsgGridEvents_VirtualReadDataEvent e = new DIsgGridEvents_VirtualReadDataEvent(rowBuffer);
		    parent.RaiseOnVirtualReadData(parent, e);
		}

	    public virtual void VirtualDeleteRow(int rowIndex, object rowBookmark, ref bool cancel)
	    {
		    // rowIndex and rowBookmark are inputs; cancel is the only output.
		    DIsgGridEvents_VirtualDeleteRowEvent e = new DIsgGridEvents_VirtualDeleteRowEvent(rowIndex, rowBookmark, cancel);
		    parent.RaiseOnVirtualDeleteRow(parent, e);
		    cancel = e.cancel;
	    }

	    public virtual void VirtualAddRow(SGRowBuffer rowBuffer, ref bool cancel)
	    {
		    DIsgGridEvents_VirtualAddRowEvent e = new DIsgGridEvents_VirtualAddRowEvent(rowBuffer, cancel);
		    parent.RaiseOnVirtualAddRow(parent, e);
		    cancel = e.cancel;
	    }

	    public virtual void FetchCellStyle(int rowKey, int colIndex, object cellValue, SGStyle cellStyle)
	    {
		    // cellStyle is passed by value and nothing is copied back from e; the same holds for
		    // the group footer and header style methods and for tipStyle in the tip methods.
		    DIsgGridEvents_FetchCellStyleEvent e = new DIsgGridEvents_FetchCellStyleEvent(rowKey, colIndex, cellValue, cellStyle);
		    parent.RaiseOnFetchCellStyle(parent, e);
		}

	    public virtual void DropDownOpen()
	    {
		    // No arguments, so a new EventArgs is built on each call instead of a dedicated
		    // argument class.
		    EventArgs e = new EventArgs();
		    parent.RaiseOnDropDownOpen(parent, e);
	    }

	    public virtual void OLEDragDrop(SGDataObject data, ref int effect, short button, short shift, float x, float y)
	    {
		    // Only effect is ref; data, button, shift and the float coordinates x and y are
		    // inputs.
		    DIsgGridEvents_OLEDragDropEvent e = new DIsgGridEvents_OLEDragDropEvent(data, effect, button, shift, x, y);
		    parent.RaiseOnOLEDragDrop(parent, e);
		    effect = e.effect;
	    }

	    public virtual void OLEDragOver(SGDataObject data, ref int effect, short button, short shift, float x, float y, ref short state)
	    {
		    DIsgGridEvents_OLEDragOverEvent e = new DIsgGridEvents_OLEDragOverEvent(data, effect, button, shift, x, y, state);
		    // effect is copied back before state; both come from e after the raise returns.
		    parent.RaiseOnOLEDragOver(parent, e);
		    effect = e.effect;
		    state = e.state;
		}

	    public virtual void OLECompleteDrag(ref int effect)
	    {
		    DIsgGridEvents_OLECompleteDragEvent e = new DIsgGridEvents_OLECompleteDragEvent(effect);
		    parent.RaiseOnOLECompleteDrag(parent, e);
		    // effect starts as the caller's value and returns as whatever e.effect holds after the
		    // handlers run.
		    effect = e.effect;
		}

	    public virtual void OLESetData(SGDataObject data, ref short dataFormat)
	    {
		    DIsgGridEvents_OLESetDataEvent e = new DIsgGridEvents_OLESetDataEvent(data, dataFormat);
		    parent.RaiseOnOLESetData(parent, e);
		    // dataFormat is the only output; data is passed in and never read back.
		    dataFormat = e.dataFormat;
	    }

	    public virtual void OLEGiveFeedback(ref int effect, ref bool defaultCursors)
	    {
		    DIsgGridEvents_OLEGiveFeedbackEvent e = new DIsgGridEvents_OLEGiveFeedbackEvent(effect, defaultCursors);
		    parent.RaiseOnOLEGiveFeedback(parent, e);
		    // Both effect and defaultCursors are copied back, in that order.
		    effect = e.effect;
		    defaultCursors = e.defaultCursors;
		}

	    public virtual void OLEStartDrag(SGDataObject data, ref int allowedEffects)
	    {
		    DIsgGridEvents_OLEStartDragEvent e = new DIsgGridEvents_OLEStartDragEvent(data, allowedEffects);
		    parent.RaiseOnOLEStartDrag(parent, e);
		    // allowedEffects returns as whatever e.allowedEffects holds after the raise, so a
		    // handler can change which effects the caller receives.
		    allowedEffects = e.allowedEffects;
		}

	    public virtual void ValueItemError(int colIndex)
	    {
		    DIsgGridEvents_ValueItemErrorEvent e = new DIsgGridEvents_ValueItemErrorEvent(colIndex);
		    // colIndex is the only argument and nothing is copied back.
		    parent.RaiseOnValueItemError(parent, e);
		}

	    public virtual void DataSourceChanged()
	    {
		    EventArgs e = new EventArgs();
		    parent.RaiseOnDataSourceChanged(parent, e);
	    }

	    public virtual void AfterScroll(int oldTopRow, int oldLeftCol, int newTopRow, int newLeftCol)
	    {
		    DIsgGridEvents_AfterScrollEvent e = new DIsgGridEvents_AfterScrollEvent(oldTopRow, oldLeftCol, newTopRow, newLeftCol);
		    parent.RaiseOnAfterScroll(parent, e);
		}

	    public virtual void FetchColumnData(int rowKey, int colIndex, object rowBookmark, ref object value)
	    {
		    // value is copied back from e, so a handler supplies the cell's value by assigning
		    // e.value; if none does, the caller gets back the value it passed in.
		    DIsgGridEvents_FetchColumnDataEvent e = new DIsgGridEvents_FetchColumnDataEvent(rowKey, colIndex, rowBookmark, value);
		    parent.RaiseOnFetchColumnData(parent, e);
		    value = e.value;
	    }

	    public virtual void AfterClickSort(int colIndex)
	    {
		    DIsgGridEvents_AfterClickSortEvent e = new DIsgGridEvents_AfterClickSortEvent(colIndex);
		    parent.RaiseOnAfterClickSort(parent, e);
		}

	    public virtual void BeforeClickSort(int colIndex, ref bool cancelSort)
	    {
		    // Example: cancelSort comes in false, a handler sets e.cancelSort to true, and after
		    // the copy-back the caller sees true.
		    DIsgGridEvents_BeforeClickSortEvent e = new DIsgGridEvents_BeforeClickSortEvent(colIndex, cancelSort);
		    parent.RaiseOnBeforeClickSort(parent, e);
		    cancelSort = e.cancelSort;
	    }

	    public virtual void CompareCells(int rowKey1, int colIndex1, int rowKey2, int colIndex2, ref short result)
	    {
		    // result is a short copied back from e.result with no range check here, so whatever a
		    // handler stores is returned as is; if no handler sets it, the caller's input value
		    // returns.
		    DIsgGridEvents_CompareCellsEvent e = new DIsgGridEvents_CompareCellsEvent(rowKey1, colIndex1, rowKey2, colIndex2, result);
		    parent.RaiseOnCompareCells(parent, e);
		    result = e.result;
	    }

	    public virtual void AfterGroupCollapse(short groupIndex, int rowKey)
	    {
		    DIsgGridEvents_AfterGroupCollapseEvent e = new DIsgGridEvents_AfterGroupCollapseEvent(groupIndex, rowKey);
		    parent.RaiseOnAfterGroupCollapse(parent, e);
		}

	    public virtual void AfterGroupExpand(short groupIndex, int rowKey)
	    {
		    DIsgGridEvents_AfterGroupExpandEvent e = new DIsgGridEvents_AfterGroupExpandEvent(groupIndex, rowKey);
		    parent.RaiseOnAfterGroupExpand(parent, e);
		}

	    public virtual void FetchGroupFooterText(short groupIndex, int rowKey, ref string text)
	    {
		    // text travels in and out through e.text; a null left in e.text is returned as null.
		    DIsgGridEvents_FetchGroupFooterTextEvent e = new DIsgGridEvents_FetchGroupFooterTextEvent(groupIndex, rowKey, text);
		    parent.RaiseOnFetchGroupFooterText(parent, e);
		    text = e.text;
	    }

	    public virtual void FetchGroupFooterStyle(short groupIndex, int rowKey, SGStyle footerStyle)
	    {
		    DIsgGridEvents_FetchGroupFooterStyleEvent e = new DIsgGridEvents_FetchGroupFooterStyleEvent(groupIndex, rowKey, footerStyle);
		    parent.RaiseOnFetchGroupFooterStyle(parent, e);
		}

	    public virtual void FetchGroupHeaderData(short groupIndex, int rowKey, ref string text, ref object pictureExpanded, ref object pictureCollapsed)
	    {
		    // Three outputs come back from e: text, pictureExpanded and pictureCollapsed.
		    DIsgGridEvents_FetchGroupHeaderDataEvent e = new DIsgGridEvents_FetchGroupHeaderDataEvent(groupIndex, rowKey, text, pictureExpanded, pictureCollapsed);
		    parent.RaiseOnFetchGroupHeaderData(parent, e);
		    text = e.text;
		    pictureExpanded = e.pictureExpanded;
		    pictureCollapsed = e.pictureCollapsed;
	    }

	    public virtual void FetchGroupHeaderStyle(short groupIndex, int rowKey, SGStyle headerStyle)
	    {
		    DIsgGridEvents_FetchGroupHeaderStyleEvent e = new DIsgGridEvents_FetchGroupHeaderStyleEvent(groupIndex, rowKey, headerStyle);
		    parent.RaiseOnFetchGroupHeaderStyle(parent, e);
		}

	    public virtual void FetchCellTip(int rowKey, int colIndex, sgCellKind cellKind, ref float width, ref float height, ref string cellTipText, ref object picture, SGStyle tipStyle)
	    {
		    // Four of the eight arguments are copied back (width, height, cellTipText, picture);
		    // rowKey, colIndex, cellKind and tipStyle are inputs only.
		    DIsgGridEvents_FetchCellTipEvent e = new DIsgGridEvents_FetchCellTipEvent(rowKey, colIndex, cellKind, width, height, cellTipText, picture, tipStyle);
		    parent.RaiseOnFetchCellTip(parent, e);
		    width = e.width;
		    height = e.height;
		    cellTipText = e.cellTipText;
		    picture = e.picture;
	    }

	    public virtual void FetchScrollTip(sgScrollTip bar, object index, ref float width, ref float height, ref string scrollTipText, ref object picture, SGStyle tipStyle)
	    {
		    // Same copy-back as FetchCellTip: width, height, scrollTipText and picture; bar, index
		    // and tipStyle are inputs.
		    DIsgGridEvents_FetchScrollTipEvent e = new DIsgGridEvents_FetchScrollTipEvent(bar, index, width, height, scrollTipText, picture, tipStyle);
		    parent.RaiseOnFetchScrollTip(parent, e);
		    width = e.width;
		    height = e.height;
		    scrollTipText = e.scrollTipText;
		    picture = e.picture;
	    }

	    public virtual void SelChange(ref bool cancelSelect)
	    {
		    // cancelSelect is the only output.
		    DIsgGridEvents_SelChangeEvent e = new DIsgGridEvents_SelChangeEvent(cancelSelect);
		    parent.RaiseOnSelChange(parent, e);
		    cancelSelect = e.cancelSelect;
	    }

	    public virtual void RowColChange(int lastRowKey, int lastColIndex)
	    {
		    // Unlike BeforeRowColChange below, this method has no ref parameter, so handlers
		    // cannot cancel through it.
		    DIsgGridEvents_RowColChangeEvent e = new DIsgGridEvents_RowColChangeEvent(lastRowKey, lastColIndex);
		    parent.RaiseOnRowColChange(parent, e);
		}

	    public virtual void BeforeRowColChange(ref bool cancelMove)
	    {
		    DIsgGridEvents_BeforeRowColChangeEvent e = new DIsgGridEvents_BeforeRowColChangeEvent(cancelMove);
		    parent.RaiseOnBeforeRowColChange(parent, e);
		    cancelMove = e.cancelMove;
	    }

	    public virtual void RowHide(int rowKey, ref bool cancelHide)
	    {
		    // The row methods (hide, resize, move) each copy back only their cancel flag; rowKey
		    // and newPosition are inputs.
		    DIsgGridEvents_RowHideEvent e = new DIsgGridEvents_RowHideEvent(rowKey, cancelHide);
		    parent.RaiseOnRowHide(parent, e);
		    cancelHide = e.cancelHide;
	    }

	    public virtual void RowResize(int rowKey, ref bool cancelResize)
	    {
		    DIsgGridEvents_RowResizeEvent e = new DIsgGridEvents_RowResizeEvent(rowKey, cancelResize);
		    parent.RaiseOnRowResize(parent, e);
		    cancelResize = e.cancelResize;
	    }

	    public virtual void RowMove(int rowKey, int newPosition, ref bool cancelMove)
	    {
		    DIsgGridEvents_RowMoveEvent e = new DIsgGridEvents_RowMoveEvent(rowKey, newPosition, cancelMove);
		    parent.RaiseOnRowMove(parent, e);
		    cancelMove = e.cancelMove;
	    }

	    public virtual void ColHide(int colIndex, ref bool cancelHide)
	    {
		    // The column methods mirror the row methods: only the cancel flag returns to the
		    // caller.
		    DIsgGridEvents_ColHideEvent e = new DIsgGridEvents_ColHideEvent(colIndex, cancelHide);
		    parent.RaiseOnColHide(parent, e);
		    cancelHide = e.cancelHide;
	    }

	    public virtual void ColResize(int colIndex, ref bool cancelResize)
	    {
		    DIsgGridEvents_ColResizeEvent e = new DIsgGridEvents_ColResizeEvent(colIndex, cancelResize);
		    parent.RaiseOnColResize(parent, e);
		    cancelResize = e.cancelResize;
	    }

	    public virtual void ColMove(int colIndex, int newPosition, ref bool cancelMove)
	    {
		    DIsgGridEvents_ColMoveEvent e = new DIsgGridEvents_ColMoveEvent(colIndex, newPosition, cancelMove);
		    parent.RaiseOnColMove(parent, e);
		    cancelMove = e.cancelMove;
	    }

	    public virtual void ButtonClick(int rowKey, int colIndex, ref bool cancel)
	    {
		    // cancel is copied back; rowKey and colIndex are inputs.
		    DIsgGridEvents_ButtonClickEvent e = new DIsgGridEvents_ButtonClickEvent(rowKey, colIndex, cancel);
		    parent.RaiseOnButtonClick(parent, e);
		    cancel = e.cancel;
	    }

	    public virtual void AfterInsert()
	    {
		    // AfterInsert, AfterDelete and AfterUpdate take no arguments and use a new EventArgs;
		    // their Before counterparts carry a cancel flag that is copied back.
		    EventArgs e = new EventArgs();
		    parent.RaiseOnAfterInsert(parent, e);
	    }

	    public virtual void BeforeInsert(ref bool cancelInsert)
	    {
		    DIsgGridEvents_BeforeInsertEvent e = new DIsgGridEvents_BeforeInsertEvent(cancelInsert);
		    parent.RaiseOnBeforeInsert(parent, e);
		    cancelInsert = e.cancelInsert;
	    }

	    public virtual void AfterDelete()
	    {
		    EventArgs e = new EventArgs();
		    parent.RaiseOnAfterDelete(parent, e);
	    }

	    public virtual void BeforeDelete(ref bool cancelDelete)
	    {
		    DIsgGridEvents_BeforeDeleteEvent e = new DIsgGridEvents_BeforeDeleteEvent(cancelDelete);
		    parent.RaiseOnBeforeDelete(parent, e);
		    cancelDelete = e.cancelDelete;
	    }

	    public virtual void AfterUpdate()
	    {
		    EventArgs e = new EventArgs();
		    parent.RaiseOnAfterUpdate(parent, e);
	    }

	    public virtual void BeforeUpdate(ref bool cancelUpdate)
	    {
		    DIsgGridEvents_BeforeUpdateEvent e = new DIsgGridEvents_BeforeUpdateEvent(cancelUpdate);
		    parent.RaiseOnBeforeUpdate(parent, e);
		    cancelUpdate = e.cancelUpdate;
	    }

	    public virtual void Error(int errorCode, ref bool showMessage)
	    {
		    // errorCode is an input; showMessage returns as e.showMessage after the raise.
		    DIsgGridEvents_ErrorEvent e = new DIsgGridEvents_ErrorEvent(errorCode, showMessage);
		    parent.RaiseOnError(parent, e);
		    showMessage = e.showMessage;
		}

	    public virtual void OnInit()
	    {
		    EventArgs e = new EventArgs();
		    // The raise method here is named RaiseOnOnInit.
		    parent.RaiseOnOnInit(parent, e);
	    }

	    public virtual void RowHeadClick(int rowKey)
	    {
		    DIsgGridEvents_RowHeadClickEvent e = new DIsgGridEvents_RowHeadClickEvent(rowKey);
		    parent.RaiseOnRowHeadClick(parent, e);
		}

	    public virtual void ColHeadClick(int colIndex)
	    {
		    DIsgGridEvents_ColHeadClickEvent e = new DIsgGridEvents_ColHeadClickEvent(colIndex);
		    parent.RaiseOnColHeadClick(parent, e);
		}

	    public virtual void Change()
	    {
		    EventArgs e = new EventArgs();
		    parent.RaiseOnChange(parent, e);
	    }

	    public virtual void KeyUpEdit(int rowKey, int colIndex, ref short keyCode, ref short shift)
	    {
		    // keyCode and shift are both copied back, so a handler can rewrite the key before the
		    // caller sees it; for example, if keyCode comes in as 65 and a handler sets e.keyCode
		    // to 0, the caller receives 0.
		    DIsgGridEvents_KeyUpEditEvent e = new DIsgGridEvents_KeyUpEditEvent(rowKey, colIndex, keyCode, shift);
		    parent.RaiseOnKeyUpEdit(parent, e);
		    keyCode = e.keyCode;
		    shift = e.shift;
		}

	    public virtual void KeyPressEdit(int rowKey, int colIndex, ref short keyASCII)
	    {
		    // keyASCII is the only output.
		    DIsgGridEvents_KeyPressEditEvent e = new DIsgGridEvents_KeyPressEditEvent(rowKey, colIndex, keyASCII);
		    parent.RaiseOnKeyPressEdit(parent, e);
		    keyASCII = e.keyASCII;
		}

	    public virtual void KeyDownEdit(int rowKey, int colIndex, ref short keyCode, ref short shift)
	    {
		    DIsgGridEvents_KeyDownEditEvent e = new DIsgGridEvents_KeyDownEditEvent(rowKey, colIndex, keyCode, shift);
		    parent.RaiseOnKeyDownEdit(parent, e);
		    keyCode = e.keyCode;
		    shift = e.shift;
		}

	    public virtual void ValidateEdit(int rowKey, int colIndex, object oldValue, ref bool cancel)
	    {
		    // oldValue is an input only; cancel is the sole output.
		    DIsgGridEvents_ValidateEditEvent e = new DIsgGridEvents_ValidateEditEvent(rowKey, colIndex, oldValue, cancel);
		    parent.RaiseOnValidateEdit(parent, e);
		    cancel = e.cancel;
		}

	    public virtual void AfterEdit(int rowKey, int colIndex)
	    {
		    DIsgGridEvents_AfterEditEvent e = new DIsgGridEvents_AfterEditEvent(rowKey, colIndex);
		    parent.RaiseOnAfterEdit(parent, e);
		}

	    public virtual void BeforeEdit(int rowKey, int colIndex, short keyASCII, ref bool cancel)
	    {
		    // keyASCII is an input here, unlike KeyPressEdit where it is ref.
		    DIsgGridEvents_BeforeEditEvent e = new DIsgGridEvents_BeforeEditEvent(rowKey, colIndex, keyASCII, cancel);
		    parent.RaiseOnBeforeEdit(parent, e);
		    cancel = e.cancel;
		}

	    public virtual void MouseUp(short button, short shift, int x, int y)
	    {
		    // The mouse methods take int coordinates, unlike the float x and y of the drag
		    // methods, and copy nothing back; their raise methods carry an Event suffix.
		    DIsgGridEvents_MouseUpEvent e = new DIsgGridEvents_MouseUpEvent(button, shift, x, y);
		    parent.RaiseOnMouseUpEvent(parent, e);
		}

	    public virtual void MouseMove(short button, short shift, int x, int y)
	    {
		    DIsgGridEvents_MouseMoveEvent e = new DIsgGridEvents_MouseMoveEvent(button, shift, x, y);
		    parent.RaiseOnMouseMoveEvent(parent, e);
		}

	    public virtual void MouseDown(short button, short shift, int x, int y)
	    {
		    DIsgGridEvents_MouseDownEvent e = new DIsgGridEvents_MouseDownEvent(button, shift, x, y);
		    parent.RaiseOnMouseDownEvent(parent, e);
		}

	    public virtual void KeyUp(ref short keyCode, ref short shift)
	    {
		    // The key methods copy keyCode and shift, or keyASCII, back after the raise, the same
		    // way as the edit-key methods.
		    DIsgGridEvents_KeyUpEvent e = new DIsgGridEvents_KeyUpEvent(keyCode, shift);
		    parent.RaiseOnKeyUpEvent(parent, e);
		    keyCode = e.keyCode;
		    shift = e.shift;
		}

	    public virtual void KeyPress(ref short keyASCII)
	    {
		    DIsgGridEvents_KeyPressEvent e = new DIsgGridEvents_KeyPressEvent(keyASCII);
		    parent.RaiseOnKeyPressEvent(parent, e);
		    keyASCII = e.keyASCII;
		}

	    public virtual void KeyDown(ref short keyCode, ref short shift)
	    {
		    DIsgGridEvents_KeyDownEvent e = new DIsgGridEvents_KeyDownEvent(keyCode, shift);
		    parent.RaiseOnKeyDownEvent(parent, e);
		    keyCode = e.keyCode;
		    shift = e.shift;
		}

	    public virtual void DblClick()
	    {
		    // DblClick and Click take no arguments and use a new EventArgs; Click raises through
		    // RaiseOnClickEvent.
		    EventArgs e = new EventArgs();
		    parent.RaiseOnDblClick(parent, e);
	    }

	    public virtual void Click()
	    {
		    EventArgs e = new EventArgs();
		    parent.RaiseOnClickEvent(parent, e);
	    }
    }
}
