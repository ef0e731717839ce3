/*
 * Defines one plain holder class per grid event, each carrying that event's arguments as public
 * fields for a handler to read. Every constructor copies its parameters into same-named fields and
 * does nothing else: no validation, no defaults, and no shared or static state, so the classes do
 * not depend on each other or on the order of calls. Because every field is public and writable, a
 * handler can overwrite any of them, including the bool cancel-style flags and fields such as
 * value, text, style or effect; these classes never read those fields back themselves. No class
 * has a base type, so code that treats several events alike must handle each class separately.
 */
namespace AxBeeGrid10
{
    /// <summary>
    /// messageID is the only typed field; data1 and data2 are object, so they may hold null or any
    /// boxed value, and a handler has to check or cast them before use because the constructor
    /// accepts whatever it is given.
    /// </summary>
    public class DIsgGridEvents_PostMessageEventEvent
    {
        public int messageID;
        public object data1;
        public object data2;

        public DIsgGridEvents_PostMessageEventEvent(int messageID, object data1, object data2)
        {
            this.messageID = messageID;
            this.data1 = data1;
            this.data2 = data2;
        }
    }

    /// <summary>
    /// groupOrColIndex is a single int used for either a group or a column index; nothing in the
    /// class marks which one it is, so that has to be read from operation.
    /// </summary>
    public class DIsgGridEvents_AfterGroupChangeEvent
    {
        public BeeGrid10.sgGroupOperation operation;
        public int groupOrColIndex;

        public DIsgGridEvents_AfterGroupChangeEvent(BeeGrid10.sgGroupOperation operation, int groupOrColIndex)
        {
            this.operation = operation;
            this.groupOrColIndex = groupOrColIndex;
        }
    }

    /// <summary>
    /// Carries the proposed change in full (target position, sort order and type, footer flag) so a
    /// handler can inspect or overwrite each part, plus a cancel flag.
    /// </summary>
    public class DIsgGridEvents_BeforeGroupChangeEvent
    {
        public BeeGrid10.sgGroupOperation operation;
        public int groupOrColIndex;
        public int newIndex;
        public BeeGrid10.sgSortOrder sortOrder;
        public BeeGrid10.sgSortType sortType;
        public bool showFooter;
        /// <summary>
        /// cancel is stored as passed and not reset to false, so an event built with cancel true
        /// starts out cancelled unless a handler clears it; the same holds for every cancel-style
        /// flag below.
        /// </summary>
        public bool cancel;

        public DIsgGridEvents_BeforeGroupChangeEvent(BeeGrid10.sgGroupOperation operation, int groupOrColIndex, int newIndex, BeeGrid10.sgSortOrder sortOrder, BeeGrid10.sgSortType sortType, bool showFooter, bool cancel)
        {
            this.operation = operation;
            this.groupOrColIndex = groupOrColIndex;
            this.newIndex = newIndex;
            this.sortOrder = sortOrder;
            this.sortType = sortType;
            this.showFooter = showFooter;
            this.cancel = cancel;
        }
    }

    /// <summary>
    /// groupIndex is int here, while the collapse, expand and group fetch events use short; copying
    /// it into one of those needs an explicit cast, and an unchecked cast of 40000 gives -25536.
    /// </summary>
    public class DIsgGridEvents_GroupByBoxHeaderClickEvent
    {
        public int groupIndex;

        public DIsgGridEvents_GroupByBoxHeaderClickEvent(int groupIndex)
        {
            this.groupIndex = groupIndex;
        }
    }

    /// <summary>
    /// value is object, so a handler can replace it with a value of another type, such as a string
    /// in place of a number; the field keeps whatever was assigned last.
    /// </summary>
    public class DIsgGridEvents_FormatTextEvent
    {
        public int rowKey;
        public int colIndex;
        public BeeGrid10.sgCellKind cellKind;
        public object value;

        public DIsgGridEvents_FormatTextEvent(int rowKey, int colIndex, BeeGrid10.sgCellKind cellKind, object value)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.cellKind = cellKind;
            this.value = value;
        }
    }

    /// <summary>
    /// rowBuffer and cancel travel together, so a handler can read the row values and also set the
    /// flag in one place; the add-row event has the same two fields.
    /// </summary>
    public class DIsgGridEvents_VirtualWriteDataEvent
    {
        public BeeGrid10.SGRowBuffer rowBuffer;
        public bool cancel;

        public DIsgGridEvents_VirtualWriteDataEvent(BeeGrid10.SGRowBuffer rowBuffer, bool cancel)
        {
            this.rowBuffer = rowBuffer;
            this.cancel = cancel;
        }
    }

    /// <summary>
    /// Unlike the write, add and delete events, this one has no cancel field, so a handler has no
    /// flag here to refuse the read.
    /// </summary>
    public class DIsgGridEvents_VirtualReadDataEvent
    {
        public BeeGrid10.SGRowBuffer rowBuffer;

        public DIsgGridEvents_VirtualReadDataEvent(BeeGrid10.SGRowBuffer rowBuffer)
        {
            this.rowBuffer = rowBuffer;
        }
    }

    /// <summary>
    /// The row is given both as an int rowIndex and as an object rowBookmark; the two are stored
    /// independently, and nothing here checks that they name the same row.
    /// </summary>
    public class DIsgGridEvents_VirtualDeleteRowEvent
    {
        public int rowIndex;
        public object rowBookmark;
        public bool cancel;

        public DIsgGridEvents_VirtualDeleteRowEvent(int rowIndex, object rowBookmark, bool cancel)
        {
            this.rowIndex = rowIndex;
            this.rowBookmark = rowBookmark;
            this.cancel = cancel;
        }
    }

    /// <summary>
    /// Same two fields as the write event; the two classes share no type, so a buffer handler
    /// written for one cannot take the other directly.
    /// </summary>
    public class DIsgGridEvents_VirtualAddRowEvent
    {
        public BeeGrid10.SGRowBuffer rowBuffer;
        public bool cancel;

        public DIsgGridEvents_VirtualAddRowEvent(BeeGrid10.SGRowBuffer rowBuffer, bool cancel)
        {
            this.rowBuffer = rowBuffer;
            this.cancel = cancel;
        }
    }

    /// <summary>
    /// cellValue is stored beside the position, so the style a handler puts in cellStyle can depend
    /// on the content as well as on rowKey and colIndex.
    /// </summary>
    public class DIsgGridEvents_FetchCellStyleEvent
    {
        public int rowKey;
        public int colIndex;
        public object cellValue;
        public BeeGrid10.SGStyle cellStyle;

        public DIsgGridEvents_FetchCellStyleEvent(int rowKey, int colIndex, object cellValue, BeeGrid10.SGStyle cellStyle)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.cellValue = cellValue;
            this.cellStyle = cellStyle;
        }
    }

    /// <summary>
    /// effect is a plain int with no named values in this code, so a handler compares it against
    /// whatever constants the raising code uses.
    /// </summary>
    public class DIsgGridEvents_OLECompleteDragEvent
    {
        public int effect;

        public DIsgGridEvents_OLECompleteDragEvent(int effect)
        {
            this.effect = effect;
        }
    }

    /// <summary>
    /// dataFormat is short, while the effect fields of the other drag events are int, so moving
    /// values between them needs care with width.
    /// </summary>
    public class DIsgGridEvents_OLESetDataEvent
    {
        public BeeGrid10.SGDataObject data;
        public short dataFormat;

        public DIsgGridEvents_OLESetDataEvent(BeeGrid10.SGDataObject data, short dataFormat)
        {
            this.data = data;
            this.dataFormat = dataFormat;
        }
    }

    /// <summary>
    /// effect and defaultCursors are both writable, so a handler can change the effect and the
    /// cursor choice independently of each other.
    /// </summary>
    public class DIsgGridEvents_OLEGiveFeedbackEvent
    {
        public int effect;
        public bool defaultCursors;

        public DIsgGridEvents_OLEGiveFeedbackEvent(int effect, bool defaultCursors)
        {
            this.effect = effect;
            this.defaultCursors = defaultCursors;
        }
    }

    /// <summary>
    /// data is the object a handler can fill for the drag; allowedEffects is stored beside it
    /// exactly as passed, with no check against any set of values.
    /// </summary>
    public class DIsgGridEvents_OLEStartDragEvent
    {
        public BeeGrid10.SGDataObject data;
        public int allowedEffects;

        public DIsgGridEvents_OLEStartDragEvent(BeeGrid10.SGDataObject data, int allowedEffects)
        {
            this.data = data;
            this.allowedEffects = allowedEffects;
        }
    }

    /// <summary>
    /// Only a column index is carried, with no row key, so a handler cannot tell from this object
    /// which row the error arose on.
    /// </summary>
    public class DIsgGridEvents_ValueItemErrorEvent
    {
        public int colIndex;

        public DIsgGridEvents_ValueItemErrorEvent(int colIndex)
        {
            this.colIndex = colIndex;
        }
    }

    /// <summary>
    /// Keeps the old and new top row and left column together, so a handler can get the movement by
    /// subtraction; for example, oldTopRow 10 and newTopRow 25 give 15 rows down, and a negative
    /// result means the view moved up or left.
    /// </summary>
    public class DIsgGridEvents_AfterScrollEvent
    {
        public int oldTopRow;
        public int oldLeftCol;
        public int newTopRow;
        public int newLeftCol;

        public DIsgGridEvents_AfterScrollEvent(int oldTopRow, int oldLeftCol, int newTopRow, int newLeftCol)
        {
            this.oldTopRow = oldTopRow;
            this.oldLeftCol = oldLeftCol;
            this.newTopRow = newTopRow;
            this.newLeftCol = newLeftCol;
        }
    }

    /// <summary>
    /// value starts as whatever the caller passes, possibly null; rowKey and rowBookmark both
    /// identify the row and are kept side by side without any cross-check.
    /// </summary>
    public class DIsgGridEvents_FetchColumnDataEvent
    {
        public int rowKey;
        public int colIndex;
        public object rowBookmark;
        public object value;

        public DIsgGridEvents_FetchColumnDataEvent(int rowKey, int colIndex, object rowBookmark, object value)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.rowBookmark = rowBookmark;
            this.value = value;
        }
    }

    /// <summary>
    /// Only the column is carried, with no order or type, so a handler must read the resulting sort
    /// state elsewhere.
    /// </summary>
    public class DIsgGridEvents_AfterClickSortEvent
    {
        public int colIndex;

        public DIsgGridEvents_AfterClickSortEvent(int colIndex)
        {
            this.colIndex = colIndex;
        }
    }

    /// <summary>
    /// The flag is named cancelSort here rather than cancel, so code that handles several
    /// before-events cannot rely on one field name.
    /// </summary>
    public class DIsgGridEvents_BeforeClickSortEvent
    {
        public int colIndex;
        public bool cancelSort;

        public DIsgGridEvents_BeforeClickSortEvent(int colIndex, bool cancelSort)
        {
            this.colIndex = colIndex;
            this.cancelSort = cancelSort;
        }
    }

    /// <summary>
    /// Two row and column pairs let a comparison span different columns as well as different rows;
    /// result is short, so it holds -32768 to 32767, and its starting value is whatever the caller
    /// passes.
    /// </summary>
    public class DIsgGridEvents_CompareCellsEvent
    {
        public int rowKey1;
        public int colIndex1;
        public int rowKey2;
        public int colIndex2;
        public short result;

        public DIsgGridEvents_CompareCellsEvent(int rowKey1, int colIndex1, int rowKey2, int colIndex2, short result)
        {
            this.rowKey1 = rowKey1;
            this.colIndex1 = colIndex1;
            this.rowKey2 = rowKey2;
            this.colIndex2 = colIndex2;
            this.result = result;
        }
    }

    /// <summary>
    /// Same fields as the expand event; groupIndex is short, so it holds at most 32767 groups.
    /// </summary>
    public class DIsgGridEvents_AfterGroupCollapseEvent
    {
        public short groupIndex;
        public int rowKey;

        public DIsgGridEvents_AfterGroupCollapseEvent(short groupIndex, int rowKey)
        {
            this.groupIndex = groupIndex;
            this.rowKey = rowKey;
        }
    }

    /// <summary>
    /// Mirrors the collapse event field for field, yet the two remain separate types.
    /// </summary>
    public class DIsgGridEvents_AfterGroupExpandEvent
    {
        public short groupIndex;
        public int rowKey;

        public DIsgGridEvents_AfterGroupExpandEvent(short groupIndex, int rowKey)
        {
            this.groupIndex = groupIndex;
            this.rowKey = rowKey;
        }
    }

    /// <summary>
    /// text is a string stored as passed, so it may arrive null or empty, and a handler that
    /// appends to it must allow for null.
    /// </summary>
    public class DIsgGridEvents_FetchGroupFooterTextEvent
    {
        public short groupIndex;
        public int rowKey;
        public string text;

        public DIsgGridEvents_FetchGroupFooterTextEvent(short groupIndex, int rowKey, string text)
        {
            this.groupIndex = groupIndex;
            this.rowKey = rowKey;
            this.text = text;
        }
    }

    /// <summary>
    /// footerStyle pairs with the footer text event; both use the short groupIndex plus rowKey to
    /// identify the footer.
    /// </summary>
    public class DIsgGridEvents_FetchGroupFooterStyleEvent
    {
        public short groupIndex;
        public int rowKey;
        public BeeGrid10.SGStyle footerStyle;

        public DIsgGridEvents_FetchGroupFooterStyleEvent(short groupIndex, int rowKey, BeeGrid10.SGStyle footerStyle)
        {
            this.groupIndex = groupIndex;
            this.rowKey = rowKey;
            this.footerStyle = footerStyle;
        }
    }

    /// <summary>
    /// text and both pictures are writable; the pictures are object, so any image type or null can
    /// be stored, and no check is made.
    /// </summary>
    public class DIsgGridEvents_FetchGroupHeaderDataEvent
    {
        public short groupIndex;
        public int rowKey;
        public string text;
        public object pictureExpanded;
        public object pictureCollapsed;

        public DIsgGridEvents_FetchGroupHeaderDataEvent(short groupIndex, int rowKey, string text, object pictureExpanded, object pictureCollapsed)
        {
            this.groupIndex = groupIndex;
            this.rowKey = rowKey;
            this.text = text;
            this.pictureExpanded = pictureExpanded;
            this.pictureCollapsed = pictureCollapsed;
        }
    }

    /// <summary>
    /// Uses the same short groupIndex and rowKey pair as the header data event, so a handler can
    /// match the style to the text it supplied there.
    /// </summary>
    public class DIsgGridEvents_FetchGroupHeaderStyleEvent
    {
        public short groupIndex;
        public int rowKey;
        public BeeGrid10.SGStyle headerStyle;

        public DIsgGridEvents_FetchGroupHeaderStyleEvent(short groupIndex, int rowKey, BeeGrid10.SGStyle headerStyle)
        {
            this.groupIndex = groupIndex;
            this.rowKey = rowKey;
            this.headerStyle = headerStyle;
        }
    }

    /// <summary>
    /// width and height are float rather than int, so they can carry fractional sizes; tipStyle and
    /// picture sit beside the text so one handler can set all of them.
    /// </summary>
    public class DIsgGridEvents_FetchCellTipEvent
    {
        public int rowKey;
        public int colIndex;
        public BeeGrid10.sgCellKind cellKind;
        public float width;
        public float height;
        public string cellTipText;
        public object picture;
        public BeeGrid10.SGStyle tipStyle;

        public DIsgGridEvents_FetchCellTipEvent(int rowKey, int colIndex, BeeGrid10.sgCellKind cellKind, float width, float height, string cellTipText, object picture, BeeGrid10.SGStyle tipStyle)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.cellKind = cellKind;
            this.width = width;
            this.height = height;
            this.cellTipText = cellTipText;
            this.picture = picture;
            this.tipStyle = tipStyle;
        }
    }

    /// <summary>
    /// index is object here, while the other events use int indexes, so a handler must cast it and
    /// be ready for a null or a non-int value.
    /// </summary>
    public class DIsgGridEvents_FetchScrollTipEvent
    {
        public BeeGrid10.sgScrollTip bar;
        public object index;
        public float width;
        public float height;
        public string scrollTipText;
        public object picture;
        public BeeGrid10.SGStyle tipStyle;

        public DIsgGridEvents_FetchScrollTipEvent(BeeGrid10.sgScrollTip bar, object index, float width, float height, string scrollTipText, object picture, BeeGrid10.SGStyle tipStyle)
        {
            this.bar = bar;
            this.index = index;
            this.width = width;
            this.height = height;
            this.scrollTipText = scrollTipText;
            this.picture = picture;
            this.tipStyle = tipStyle;
        }
    }

    /// <summary>
    /// Only a flag is carried, with no description of the new selection.
    /// </summary>
    public class DIsgGridEvents_SelChangeEvent
    {
        public bool cancelSelect;

        public DIsgGridEvents_SelChangeEvent(bool cancelSelect)
        {
            this.cancelSelect = cancelSelect;
        }
    }

    /// <summary>
    /// Only the previous position is carried; the new position is not in this object.
    /// </summary>
    public class DIsgGridEvents_RowColChangeEvent
    {
        public int lastRowKey;
        public int lastColIndex;

        public DIsgGridEvents_RowColChangeEvent(int lastRowKey, int lastColIndex)
        {
            this.lastRowKey = lastRowKey;
            this.lastColIndex = lastColIndex;
        }
    }

    /// <summary>
    /// Only a flag is carried; the target cell is not part of this object.
    /// </summary>
    public class DIsgGridEvents_BeforeRowColChangeEvent
    {
        public bool cancelMove;

        public DIsgGridEvents_BeforeRowColChangeEvent(bool cancelMove)
        {
            this.cancelMove = cancelMove;
        }
    }

    /// <summary>
    /// rowKey names the row and cancelHide the flag; the resize and move events follow the same
    /// layout.
    /// </summary>
    public class DIsgGridEvents_RowHideEvent
    {
        public int rowKey;
        public bool cancelHide;

        public DIsgGridEvents_RowHideEvent(int rowKey, bool cancelHide)
        {
            this.rowKey = rowKey;
            this.cancelHide = cancelHide;
        }
    }

    public class DIsgGridEvents_RowResizeEvent
    {
        public int rowKey;
        public bool cancelResize;

        public DIsgGridEvents_RowResizeEvent(int rowKey, bool cancelResize)
        {
            this.rowKey = rowKey;
            this.cancelResize = cancelResize;
        }
    }

    /// <summary>
    /// newPosition is a plain int with no range check, so a value past the last row is stored as
    /// given.
    /// </summary>
    public class DIsgGridEvents_RowMoveEvent
    {
        public int rowKey;
        public int newPosition;
        public bool cancelMove;

        public DIsgGridEvents_RowMoveEvent(int rowKey, int newPosition, bool cancelMove)
        {
            this.rowKey = rowKey;
            this.newPosition = newPosition;
            this.cancelMove = cancelMove;
        }
    }

    /// <summary>
    /// The column events mirror the row events, with colIndex in place of rowKey.
    /// </summary>
    public class DIsgGridEvents_ColHideEvent
    {
        public int colIndex;
        public bool cancelHide;

        public DIsgGridEvents_ColHideEvent(int colIndex, bool cancelHide)
        {
            this.colIndex = colIndex;
            this.cancelHide = cancelHide;
        }
    }

    public class DIsgGridEvents_ColResizeEvent
    {
        public int colIndex;
        public bool cancelResize;

        public DIsgGridEvents_ColResizeEvent(int colIndex, bool cancelResize)
        {
            this.colIndex = colIndex;
            this.cancelResize = cancelResize;
        }
    }

    /// <summary>
    /// As with rows, newPosition is stored without any range check.
    /// </summary>
    public class DIsgGridEvents_ColMoveEvent
    {
        public int colIndex;
        public int newPosition;
        public bool cancelMove;

        public DIsgGridEvents_ColMoveEvent(int colIndex, int newPosition, bool cancelMove)
        {
            this.colIndex = colIndex;
            this.newPosition = newPosition;
            this.cancelMove = cancelMove;
        }
    }

    /// <summary>
    /// Carries the cell position and a cancel flag, so a handler can tell which cell's button was
    /// clicked.
    /// </summary>
    public class DIsgGridEvents_ButtonClickEvent
    {
        public int rowKey;
        public int colIndex;
        public bool cancel;

        public DIsgGridEvents_ButtonClickEvent(int rowKey, int colIndex, bool cancel)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.cancel = cancel;
        }
    }

    /// <summary>
    /// The insert, delete and update before-events each carry only their own flag, and the flags
    /// have different names.
    /// </summary>
    public class DIsgGridEvents_BeforeInsertEvent
    {
        public bool cancelInsert;

        public DIsgGridEvents_BeforeInsertEvent(bool cancelInsert)
        {
            this.cancelInsert = cancelInsert;
        }
    }

    public class DIsgGridEvents_BeforeDeleteEvent
    {
        public bool cancelDelete;

        public DIsgGridEvents_BeforeDeleteEvent(bool cancelDelete)
        {
            this.cancelDelete = cancelDelete;
        }
    }

    public class DIsgGridEvents_BeforeUpdateEvent
    {
        public bool cancelUpdate;

        public DIsgGridEvents_BeforeUpdateEvent(bool cancelUpdate)
        {
            this.cancelUpdate = cancelUpdate;
        }
    }

    /// <summary>
    /// errorCode is a plain int with no named values here; showMessage is writable like the cancel
    /// flags.
    /// </summary>
    public class DIsgGridEvents_ErrorEvent
    {
        public int errorCode;
        public bool showMessage;

        public DIsgGridEvents_ErrorEvent(int errorCode, bool showMessage)
        {
            this.errorCode = errorCode;
            this.showMessage = showMessage;
        }
    }

    /// <summary>
    /// The row header click carries rowKey, while the column header click carries colIndex.
    /// </summary>
    public class DIsgGridEvents_RowHeadClickEvent
    {
        public int rowKey;

        public DIsgGridEvents_RowHeadClickEvent(int rowKey)
        {
            this.rowKey = rowKey;
        }
    }

    public class DIsgGridEvents_ColHeadClickEvent
    {
        public int colIndex;

        public DIsgGridEvents_ColHeadClickEvent(int colIndex)
        {
            this.colIndex = colIndex;
        }
    }

    /// <summary>
    /// The edit key events add rowKey and colIndex to the plain key fields, so a handler knows
    /// which cell is being edited.
    /// </summary>
    public class DIsgGridEvents_KeyUpEditEvent
    {
        public int rowKey;
        public int colIndex;
        public short keyCode;
        public short shift;

        public DIsgGridEvents_KeyUpEditEvent(int rowKey, int colIndex, short keyCode, short shift)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    /// <summary>
    /// keyASCII replaces keyCode and shift here, as in the plain key-press event.
    /// </summary>
    public class DIsgGridEvents_KeyPressEditEvent
    {
        public int rowKey;
        public int colIndex;
        public short keyASCII;

        public DIsgGridEvents_KeyPressEditEvent(int rowKey, int colIndex, short keyASCII)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.keyASCII = keyASCII;
        }
    }

    public class DIsgGridEvents_KeyDownEditEvent
    {
        public int rowKey;
        public int colIndex;
        public short keyCode;
        public short shift;

        public DIsgGridEvents_KeyDownEditEvent(int rowKey, int colIndex, short keyCode, short shift)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    /// <summary>
    /// oldValue is object and may be null; it is kept alongside cancel so a handler can compare the
    /// old and new content before setting the flag.
    /// </summary>
    public class DIsgGridEvents_ValidateEditEvent
    {
        public int rowKey;
        public int colIndex;
        public object oldValue;
        public bool cancel;

        public DIsgGridEvents_ValidateEditEvent(int rowKey, int colIndex, object oldValue, bool cancel)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.oldValue = oldValue;
            this.cancel = cancel;
        }
    }

    /// <summary>
    /// Carries only the position; neither the old nor the new value is part of this object.
    /// </summary>
    public class DIsgGridEvents_AfterEditEvent
    {
        public int rowKey;
        public int colIndex;

        public DIsgGridEvents_AfterEditEvent(int rowKey, int colIndex)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
        }
    }

    /// <summary>
    /// keyASCII is short and stored as passed, next to cancel and the cell position.
    /// </summary>
    public class DIsgGridEvents_BeforeEditEvent
    {
        public int rowKey;
        public int colIndex;
        public short keyASCII;
        public bool cancel;

        public DIsgGridEvents_BeforeEditEvent(int rowKey, int colIndex, short keyASCII, bool cancel)
        {
            this.rowKey = rowKey;
            this.colIndex = colIndex;
            this.keyASCII = keyASCII;
            this.cancel = cancel;
        }
    }

    /// <summary>
    /// The plain key events carry no row or column, unlike the edit key events above.
    /// </summary>
    public class DIsgGridEvents_KeyUpEvent
    {
        public short keyCode;
        public short shift;

        public DIsgGridEvents_KeyUpEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    public class DIsgGridEvents_KeyPressEvent
    {
        public short keyASCII;

        public DIsgGridEvents_KeyPressEvent(short keyASCII)
        {
            this.keyASCII = keyASCII;
        }
    }

    public class DIsgGridEvents_KeyDownEvent
    {
        public short keyCode;
        public short shift;

        public DIsgGridEvents_KeyDownEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    /// <summary>
    /// x and y are pixels within the grid; button and shift are the mouse-button and modifier-key
    /// bit masks. The three mouse events carry the same fields.
    /// </summary>
    public class DIsgGridEvents_MouseUpEvent
    {
        public short button;
        public short shift;
        public int x;
        public int y;

        public DIsgGridEvents_MouseUpEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// None of the mouse classes shares a base type, so code that handles all of them must take
    /// each class separately.
    /// </summary>
    public class DIsgGridEvents_MouseMoveEvent
    {
        public short button;
        public short shift;
        public int x;
        public int y;

        public DIsgGridEvents_MouseMoveEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public class DIsgGridEvents_MouseDownEvent
    {
        public short button;
        public short shift;
        public int x;
        public int y;

        public DIsgGridEvents_MouseDownEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// The handler may change effect, which goes back to the grid; x and y are floats, unlike the
    /// pixel integers of the mouse events.
    /// </summary>
    public class DIsgGridEvents_OLEDragDropEvent
    {
        public BeeGrid10.SGDataObject data;
        public int effect;
        public short button;
        public short shift;
        public float x;
        public float y;

        public DIsgGridEvents_OLEDragDropEvent(BeeGrid10.SGDataObject data, int effect, short button, short shift, float x, float y)
        {
            this.data = data;
            this.effect = effect;
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <summary>
    /// As OLEDragDrop, plus state; effect and state go back to the grid.
    /// </summary>
    public class DIsgGridEvents_OLEDragOverEvent
    {
        /// <summary>
        /// state exists only in this drag event; it is short, like button and shift.
        /// </summary>
        public BeeGrid10.SGDataObject data;
        public int effect;
        public short button;
        public short shift;
        public float x;
        public float y;
        public short state;

        public DIsgGridEvents_OLEDragOverEvent(BeeGrid10.SGDataObject data, int effect, short button, short shift, float x, float y, short state)
        {
            this.data = data;
            this.effect = effect;
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
            this.state = state;
        }
    }
}
