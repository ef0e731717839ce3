/*
 * Declares the grid's dispatch properties and event hooks twice: once as members of the IsgGrid,
 * IsgArray, IsgCell, IsgColumn, IsgColumns, IsgRow and IsgStyle interfaces, and again as extern
 * members of the matching classes. Each class block repeats its interface block member for member,
 * with the same names, types and accessors. For the grid, each member also keeps the same DispId.
 * No member has a body; calls go to the COM object behind the instance. SGGridClass also carries
 * add_ and remove_ methods for its events and a SpecialName getter, so a change to one list must
 * be mirrored in the other.
 */
namespace BeeGrid10
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The COM properties the import lost, as the wrapper (AxSGGrid) and the program call them,
    /// with the dispatch ids the wrapper carries.
    /// </summary>
    public partial interface IsgGrid
    {
        /// <summary>
        /// Enabled and Window use negative DispIds, which lie in the range OLE sets aside for
        /// standard ids, while the grid's own properties use positive numbers. A dispatch call
        /// binds by id, not by name or declaration order. Changing a number here therefore sends
        /// the call to whatever member the COM object has under the new id.
        /// </summary>
        [DispId(-514)]
        bool Enabled { get; set; }
        [DispId(-515)]
        int Window { get; set; }
        [DispId(-545)]
        sgTabKeyBehavior TabKeyBehavior { get; set; }
        [DispId(-544)]
        sgEnterKeyBehavior EnterKeyBehavior { get; set; }
        /// <summary>
        /// BackColor is a uint, like every color property in this interface: HeadingBackColor,
        /// HeadingForeColor, GridLinesColor, HeadingGridLinesColor, ColorEven, ColorOdd,
        /// CellBackColor, CellForeColor, FocusRectColor and CellsBorderColor. A value held in an
        /// int must be cast, for example unchecked((uint)-1) yields 4294967295.
        /// </summary>
        [DispId(1)]
        uint BackColor { get; set; }
        [DispId(2)]
        sgGridBorderStyle GridBorderStyle { get; set; }
        [DispId(3)]
        sgScrollBar ScrollBars { get; set; }
        /// <summary>
        /// LeftCol and TopRow can be both read and set, while RightCol and BottomRow (13, 14) are
        /// get-only. Only the left and top edges of the view can be assigned; the right and bottom
        /// ones can only be read.
        /// </summary>
        [DispId(4)]
        int LeftCol { get; set; }
        [DispId(5)]
        int TopRow { get; set; }
        [DispId(6)]
        sgScrollBarMode FlatScrollBars { get; set; }
        [DispId(7)]
        bool ScrollBarTrack { get; set; }
        [DispId(8)]
        sgScrollTip ScrollBarTips { get; set; }
        /// <summary>
        /// The data and heading row and column counts are all settable. RowCount and ColCount (52,
        /// 53) are get-only, so code that sizes the grid writes these four counts and cannot assign
        /// RowCount or ColCount.
        /// </summary>
        [DispId(9)]
        int DataRowCount { get; set; }
        [DispId(10)]
        int DataColCount { get; set; }
        [DispId(11)]
        int HeadingRowCount { get; set; }
        [DispId(12)]
        int HeadingColCount { get; set; }
        [DispId(13)]
        int BottomRow { get; }
        [DispId(14)]
        int RightCol { get; }
        [DispId(15)]
        sgAlignment TextAlignment { get; set; }
        [DispId(16)]
        bool WordWrap { get; set; }
        [DispId(17)]
        sgEllipsis Ellipsis { get; set; }
        [DispId(18)]
        uint HeadingBackColor { get; set; }
        [DispId(19)]
        uint HeadingForeColor { get; set; }
        /// <summary>
        /// HeadingFont and Font (48) cross as stdole IFontDisp interface pointers. A
        /// System.Drawing.Font must first be turned into an IFontDisp, for example with the AxHost
        /// helpers, before it can be assigned.
        /// </summary>
        [DispId(20)]
        stdole.IFontDisp HeadingFont { get; set; }
        [DispId(21)]
        sgAlignment HeadingTextAlignment { get; set; }
        [DispId(22)]
        bool HeadingWordWrap { get; set; }
        [DispId(23)]
        sgEllipsis HeadingEllipsis { get; set; }
        [DispId(24)]
        sgGridLineStyle GridLines { get; set; }
        [DispId(25)]
        sgGridLineStyle HeadingGridLines { get; set; }
        [DispId(26)]
        uint GridLinesColor { get; set; }
        [DispId(27)]
        uint HeadingGridLinesColor { get; set; }
        /// <summary>
        /// EvenOddStyle is set through its own enum, and ColorEven and ColorOdd (29, 30) hold the
        /// two uint colors that sit beside it.
        /// </summary>
        [DispId(28)]
        sgEvenOddStyle EvenOddStyle { get; set; }
        [DispId(29)]
        uint ColorEven { get; set; }
        [DispId(30)]
        uint ColorOdd { get; set; }
        [DispId(31)]
        sgResizeAnimation UserResizeAnimate { get; set; }
        /// <summary>
        /// Version is get-only, so it can be read but never assigned.
        /// </summary>
        [DispId(32)]
        string Version { get; }
        [DispId(33)]
        sgUserResizing UserResizing { get; set; }
        /// <summary>
        /// RowHeightMin, RowHeightMax, ColWidthMin and ColWidthMax are floats, as are
        /// DefaultColWidth, DefaultRowHeight, CellPadding, the client sizes and the scroll bar
        /// sizes, while positions and counts are ints. A size computed as a double needs an
        /// explicit (float) cast.
        /// </summary>
        [DispId(34)]
        float RowHeightMin { get; set; }
        [DispId(35)]
        float RowHeightMax { get; set; }
        [DispId(36)]
        float ColWidthMin { get; set; }
        [DispId(37)]
        float ColWidthMax { get; set; }
        [DispId(38)]
        sgUserRowColDrag UserDragging { get; set; }
        [DispId(39)]
        sgUserRowColHide UserHiding { get; set; }
        [DispId(40)]
        bool RedrawEnabled { get; set; }
        [DispId(41)]
        float CellPadding { get; set; }
        /// <summary>
        /// DispIds 42, 43 and 45 are not used between CellPadding and CellBackColor, and other
        /// numbers are skipped further on, for example 56, 57, 64 and 65. An id therefore cannot be
        /// inferred from its neighbours.
        /// </summary>
        [DispId(44)]
        sgCellBkgStyle CellBkgStyle { get; set; }
        [DispId(46)]
        uint CellBackColor { get; set; }
        [DispId(47)]
        uint CellForeColor { get; set; }
        [DispId(48)]
        stdole.IFontDisp Font { get; set; }
        [DispId(49)]
        sgFocusRect FocusRect { get; set; }
        [DispId(50)]
        uint FocusRectColor { get; set; }
        [DispId(51)]
        int FocusRectLineWidth { get; set; }
        [DispId(52)]
        int RowCount { get; }
        [DispId(53)]
        int ColCount { get; }
        [DispId(54)]
        sgNavigationWrapMode NavigationWrapMode { get; set; }
        [DispId(55)]
        bool SkipReadOnly { get; set; }
        /// <summary>
        /// Row and Col are settable ints, while MouseRow and MouseCol (66, 67) are get-only.
        /// </summary>
        [DispId(58)]
        int Row { get; set; }
        [DispId(59)]
        int Col { get; set; }
        [DispId(60)]
        float DefaultColWidth { get; set; }
        [DispId(61)]
        float DefaultRowHeight { get; set; }
        [DispId(62)]
        float ClientWidth { get; }
        [DispId(63)]
        float ClientHeight { get; }
        [DispId(66)]
        int MouseCol { get; }
        [DispId(67)]
        int MouseRow { get; }
        [DispId(68)]
        uint CellsBorderColor { get; set; }
        /// <summary>
        /// CellsBorderVisible carries DispId 110 although it sits between ids 68 and 69. Ids here
        /// follow neither declaration order nor a sequence, so match the interface against
        /// SGGridClass by number rather than by position.
        /// </summary>
        [DispId(110)]
        bool CellsBorderVisible { get; set; }
        [DispId(69)]
        sgDataMode DataMode { get; set; }
        [DispId(70)]
        bool RowNumbering { get; set; }
        /// <summary>
        /// Value is an object, so it crosses as a VARIANT and may come back as any type a VARIANT
        /// can hold. The caller has to test or convert it; CurBookmark (95) works the same way.
        /// </summary>
        [DispId(71)]
        object Value { get; set; }
        [DispId(72)]
        bool EqualRowHeight { get; set; }
        [DispId(73)]
        bool EqualColWidth { get; set; }
        /// <summary>
        /// Columns, Styles and Array are get-only. The collection objects can be read and used but
        /// not replaced, and changes go through their own members, such as SGStylesClass.Add or the
        /// SGArray indexer.
        /// </summary>
        [DispId(74)]
        SGColumns Columns { get; }
        [DispId(75)]
        SGStyles Styles { get; }
        [DispId(76)]
        float HScrollHeight { get; set; }
        [DispId(77)]
        float VScrollWidth { get; set; }
        [DispId(78)]
        int VisibleRows { get; }
        [DispId(79)]
        int VisibleCols { get; }
        [DispId(80)]
        string Format { get; set; }
        [DispId(81)]
        SGArray Array { get; }
        /// <summary>
        /// DataSource is set-only, so the grid's current source cannot be read back through this
        /// property. Code that needs the source later must keep its own reference, while DataMember
        /// beside it can be both read and written.
        /// </summary>
        [DispId(135)]
        msdatasrc.DataSource DataSource { set; }
        [DispId(136)]
        string DataMember { get; set; }
        [DispId(84)]
        bool AutoFields { get; set; }
        /// <summary>
        /// ErrorText is get-only; only the COM object writes it.
        /// </summary>
        [DispId(86)]
        string ErrorText { get; }
        [DispId(85)]
        sgAppearance Appearance { get; set; }
        /// <summary>
        /// Images is a set-only int, so, like DataSource, the value assigned cannot be read back.
        /// </summary>
        [DispId(89)]
        int Images { set; }
        /// <summary>
        /// BkgPicture crosses as a stdole IPictureDisp pointer, so a .NET image has to be converted
        /// before assignment; BkgPictureAlignment (88) is set through its own enum.
        /// </summary>
        [DispId(87)]
        stdole.IPictureDisp BkgPicture { get; set; }
        [DispId(88)]
        sgPicAlignment BkgPictureAlignment { get; set; }
        [DispId(93)]
        bool Editing { get; set; }
        [DispId(90)]
        bool FitLastColumn { get; set; }
        [DispId(91)]
        sgSelectionMode SelectionMode { get; set; }
        [DispId(92)]
        sgMultiSelect MultiSelect { get; set; }
        /// <summary>
        /// Selection is get-only and returns SGSelection, the interface SGSelectionClass
        /// implements. Clear, SelectAll and the IsRowSelected, IsColSelected and IsCellSelected
        /// checks are reached through this property.
        /// </summary>
        [DispId(94)]
        SGSelection Selection { get; }
        [DispId(95)]
        object CurBookmark { get; set; }
        /// <summary>
        /// Rows returns SGRows, so the row lookups of SGRowsClass are reached through it: At by
        /// position, Find and FindTag by value, and Remove or RemoveAt.
        /// </summary>
        [DispId(102)]
        SGRows Rows { get; }
        [DispId(96)]
        bool AllowAddNew { get; set; }
        [DispId(97)]
        bool AllowDelete { get; set; }
        [DispId(98)]
        bool AllowEdit { get; set; }
        [DispId(99)]
        sgCellTip CellTips { get; set; }
        [DispId(100)]
        int CellTipsDelay { get; set; }
        [DispId(101)]
        sgSpecialMode SpecialMode { get; set; }
        [DispId(103)]
        string License { get; }
        /// <summary>
        /// Groups and GroupHeadings are get-only. Groups returns SGGroups, the interface
        /// SGGroupsClass implements, so its Add, Remove and SetDefinition calls go through this
        /// property.
        /// </summary>
        [DispId(104)]
        SGGroups Groups { get; }
        [DispId(107)]
        SGGroupHeadings GroupHeadings { get; }
        [DispId(105)]
        sgOutlineLines OutlineLines { get; set; }
        [DispId(106)]
        bool CacheAllRecords { get; set; }
        [DispId(108)]
        bool ColumnClickSort { get; set; }
        /// <summary>
        /// The three edit-selection properties use the negative ids -547, -548 and -546, declared
        /// in a different order from their numbers. Start and length are ints and the selected text
        /// is a string.
        /// </summary>
        [DispId(-547)]
        int EditSelStart { get; set; }
        [DispId(-548)]
        int EditSelLength { get; set; }
        [DispId(-546)]
        string EditSelText { get; set; }
        /// <summary>
        /// PreviewPaneColumn is given as a string, while its type, position and size use the
        /// sgPreviewPane enums and an int.
        /// </summary>
        [DispId(115)]
        string PreviewPaneColumn { get; set; }
        [DispId(116)]
        sgPreviewPaneType PreviewPaneType { get; set; }
        [DispId(117)]
        sgPreviewPanePosition PreviewPanePosition { get; set; }
        [DispId(118)]
        int PreviewPaneSize { get; set; }
        [DispId(111)]
        float GroupIndentation { get; set; }
        [DispId(112)]
        sgInactiveSelection InactiveSelection { get; set; }
        [DispId(113)]
        bool AutoScroll { get; set; }
        [DispId(114)]
        sgAutoResize AutoResize { get; set; }
        [DispId(122)]
        sgOLEDragMode OLEDragMode { get; set; }
        [DispId(123)]
        sgOLEDropMode OLEDropMode { get; set; }
        [DispId(124)]
        string Text { get; }
        /// <summary>
        /// CellStyleConditions (83) and RowStyleConditions (160) both return SGStyleConditions, so
        /// the two properties share one API: Add, Remove, RemoveAll, SetDefinition and
        /// GetDefinition from SGStyleConditionsClass.
        /// </summary>
        [DispId(83)]
        SGStyleConditions CellStyleConditions { get; }
        [DispId(125)]
        SGFilters RowFilters { get; }
        [DispId(126)]
        string Caption { get; set; }
        [DispId(128)]
        string ScrollTipColumn { get; set; }
        /// <summary>
        /// MaxRows and MaxColumns are settable ints, separate from the get-only RowCount and
        /// ColCount.
        /// </summary>
        [DispId(129)]
        int MaxRows { get; set; }
        [DispId(130)]
        int MaxColumns { get; set; }
        [DispId(131)]
        SGCell CurrentCell { get; }
        [DispId(132)]
        int FrozenColCount { get; }
        [DispId(133)]
        int FrozenRowCount { get; }
        [DispId(134)]
        sgNewRowPos NewRowPos { get; set; }
        /// <summary>
        /// BOF and EOF are get-only bools that the COM object reports.
        /// </summary>
        [DispId(137)]
        bool BOF { get; }
        [DispId(138)]
        bool EOF { get; }
        /// <summary>
        /// SimpleDataSource takes an IsgGridDataSource and can be read back, unlike the set-only
        /// DataSource.
        /// </summary>
        [DispId(139)]
        IsgGridDataSource SimpleDataSource { get; set; }
        [DispId(120)]
        sgCustomDrawStage CustomBkgDraw { get; set; }
        /// <summary>
        /// PaintObject is set-only, so the IsgGridCustomDraw instance assigned cannot be retrieved
        /// from the grid. The caller has to keep its own reference to it.
        /// </summary>
        [DispId(109)]
        IsgGridCustomDraw PaintObject { set; }
        [DispId(141)]
        bool AutoGroup { get; set; }
        [DispId(143)]
        bool AutoResizeHeadings { get; set; }
        [DispId(145)]
        bool GroupByBoxVisible { get; set; }
        [DispId(144)]
        string GroupByBoxText { get; set; }
        [DispId(158)]
        bool AlphaBlendEnabled { get; set; }
        /// <summary>
        /// DragAlphaLevel and AutoSearchDelay (149) are shorts, limited to -32768 through 32767. An
        /// int value needs a cast, and a checked cast of 40000 throws OverflowException.
        /// </summary>
        [DispId(159)]
        short DragAlphaLevel { get; set; }
        [DispId(160)]
        SGStyleConditions RowStyleConditions { get; }
        [DispId(148)]
        sgAutoSearch AutoSearch { get; set; }
        [DispId(149)]
        short AutoSearchDelay { get; set; }
        /// <summary>
        /// hWnd and Reserved2 are get-only ints, while Reserved7 (152) is read-write.
        /// </summary>
        [DispId(146)]
        int hWnd { get; }
        [DispId(147)]
        int Reserved2 { get; }
        [DispId(150)]
        string EditText { get; set; }
        [DispId(151)]
        bool DataEntryLocked { get; set; }
        [DispId(152)]
        int Reserved7 { get; set; }
        /// <summary>
        /// The SpecialName flag and the Col parameter make this the getter of a parameterized
        /// property. C# can only reach it as a method call, for example get_IsColVisible(3). It has
        /// no setter and, unlike the members above, no DispId.
        /// </summary>
        [SpecialName]
        bool get_IsColVisible([In] int Col);
    }

    public partial interface IsgArray
    {
        /// <summary>
        /// IndexerName gives the indexer the metadata name Value, so C# writes arr[row, col] while
        /// reflection and other languages see a two-parameter property named Value. The row comes
        /// first, so arr[2, 5] is row 2, column 5.
        /// </summary>
        [IndexerName("Value")]
        object this[int Row, int Col] { get; set; }
    }

    public partial interface IsgCell
    {
        /// <summary>
        /// The IsgCell members carry no DispId attribute, unlike those of IsgGrid. All four are
        /// settable, and Tag, being an object, holds any VARIANT value.
        /// </summary>
        bool ReadOnly { get; set; }
        object Tag { get; set; }
        string Text { get; set; }
        /// <summary>
        /// Style takes an SGStyle, the interface SGStyleClass implements, so a style obtained from
        /// SGStylesClass.Add can be assigned here.
        /// </summary>
        SGStyle Style { get; set; }
    }

    public partial interface IsgColumn
    {
        /// <summary>
        /// Width is a float while Position is an int, and Left and Right are get-only. A column is
        /// therefore moved by setting Position and resized by setting Width, never by assigning its
        /// edges.
        /// </summary>
        string Caption { get; set; }
        float Width { get; set; }
        float Left { get; }
        float Right { get; }
        int Position { get; set; }
    }

    public partial interface IsgColumns
    {
        /// <summary>
        /// Index is an object, so it crosses as a VARIANT and accepts a number or a string.
        /// IndexerName makes C# write cols[x] while other languages see a property named Item;
        /// there is no setter.
        /// </summary>
        [IndexerName("Item")]
        SGColumn this[object Index] { get; }
    }

    public partial interface IsgRow
    {
        /// <summary>
        /// Top and Bottom are get-only floats and Position is a settable int, the same kind of
        /// value SGRowsClass.At takes.
        /// </summary>
        float Top { get; }
        float Bottom { get; }
        int Position { get; set; }
    }

    public partial interface IsgStyle
    {
        /// <summary>
        /// The style colors are uint like the grid's colors. BkgStyle uses the same sgCellBkgStyle
        /// enum as the grid's CellBkgStyle, so a value read from one can be assigned to the other.
        /// </summary>
        uint BackColor { get; set; }
        uint ForeColor { get; set; }
        sgCellBkgStyle BkgStyle { get; set; }
    }

    public partial class SGGridClass
    {
        /// <summary>
        /// Each property in this block repeats an IsgGrid property with the same name, type,
        /// accessors and DispId; CellsBorderVisible, for example, is 110 in both. Edit the two
        /// lists together so that they stay in step.
        /// </summary>
        [DispId(-514)]
        public virtual extern bool Enabled { get; set; }
        [DispId(-515)]
        public virtual extern int Window { get; set; }
        [DispId(-545)]
        public virtual extern sgTabKeyBehavior TabKeyBehavior { get; set; }
        [DispId(-544)]
        public virtual extern sgEnterKeyBehavior EnterKeyBehavior { get; set; }
        [DispId(1)]
        public virtual extern uint BackColor { get; set; }
        [DispId(2)]
        public virtual extern sgGridBorderStyle GridBorderStyle { get; set; }
        [DispId(3)]
        public virtual extern sgScrollBar ScrollBars { get; set; }
        [DispId(4)]
        public virtual extern int LeftCol { get; set; }
        [DispId(5)]
        public virtual extern int TopRow { get; set; }
        [DispId(6)]
        public virtual extern sgScrollBarMode FlatScrollBars { get; set; }
        [DispId(7)]
        public virtual extern bool ScrollBarTrack { get; set; }
        [DispId(8)]
        public virtual extern sgScrollTip ScrollBarTips { get; set; }
        [DispId(9)]
        public virtual extern int DataRowCount { get; set; }
        [DispId(10)]
        public virtual extern int DataColCount { get; set; }
        [DispId(11)]
        public virtual extern int HeadingRowCount { get; set; }
        [DispId(12)]
        public virtual extern int HeadingColCount { get; set; }
        /// <summary>
        /// BottomRow and RightCol are get-only here as in the interface. Adding a setter on one
        /// side only would make the two lists disagree.
        /// </summary>
        [DispId(13)]
        public virtual extern int BottomRow { get; }
        [DispId(14)]
        public virtual extern int RightCol { get; }
        [DispId(15)]
        public virtual extern sgAlignment TextAlignment { get; set; }
        [DispId(16)]
        public virtual extern bool WordWrap { get; set; }
        [DispId(17)]
        public virtual extern sgEllipsis Ellipsis { get; set; }
        [DispId(18)]
        public virtual extern uint HeadingBackColor { get; set; }
        [DispId(19)]
        public virtual extern uint HeadingForeColor { get; set; }
        [DispId(20)]
        public virtual extern stdole.IFontDisp HeadingFont { get; set; }
        [DispId(21)]
        public virtual extern sgAlignment HeadingTextAlignment { get; set; }
        [DispId(22)]
        public virtual extern bool HeadingWordWrap { get; set; }
        [DispId(23)]
        public virtual extern sgEllipsis HeadingEllipsis { get; set; }
        [DispId(24)]
        public virtual extern sgGridLineStyle GridLines { get; set; }
        [DispId(25)]
        public virtual extern sgGridLineStyle HeadingGridLines { get; set; }
        [DispId(26)]
        public virtual extern uint GridLinesColor { get; set; }
        [DispId(27)]
        public virtual extern uint HeadingGridLinesColor { get; set; }
        [DispId(28)]
        public virtual extern sgEvenOddStyle EvenOddStyle { get; set; }
        [DispId(29)]
        public virtual extern uint ColorEven { get; set; }
        [DispId(30)]
        public virtual extern uint ColorOdd { get; set; }
        [DispId(31)]
        public virtual extern sgResizeAnimation UserResizeAnimate { get; set; }
        [DispId(32)]
        public virtual extern string Version { get; }
        [DispId(33)]
        public virtual extern sgUserResizing UserResizing { get; set; }
        [DispId(34)]
        public virtual extern float RowHeightMin { get; set; }
        [DispId(35)]
        public virtual extern float RowHeightMax { get; set; }
        [DispId(36)]
        public virtual extern float ColWidthMin { get; set; }
        [DispId(37)]
        public virtual extern float ColWidthMax { get; set; }
        [DispId(38)]
        public virtual extern sgUserRowColDrag UserDragging { get; set; }
        [DispId(39)]
        public virtual extern sgUserRowColHide UserHiding { get; set; }
        [DispId(40)]
        public virtual extern bool RedrawEnabled { get; set; }
        [DispId(41)]
        public virtual extern float CellPadding { get; set; }
        [DispId(44)]
        public virtual extern sgCellBkgStyle CellBkgStyle { get; set; }
        [DispId(46)]
        public virtual extern uint CellBackColor { get; set; }
        [DispId(47)]
        public virtual extern uint CellForeColor { get; set; }
        [DispId(48)]
        public virtual extern stdole.IFontDisp Font { get; set; }
        [DispId(49)]
        public virtual extern sgFocusRect FocusRect { get; set; }
        [DispId(50)]
        public virtual extern uint FocusRectColor { get; set; }
        [DispId(51)]
        public virtual extern int FocusRectLineWidth { get; set; }
        [DispId(52)]
        public virtual extern int RowCount { get; }
        [DispId(53)]
        public virtual extern int ColCount { get; }
        [DispId(54)]
        public virtual extern sgNavigationWrapMode NavigationWrapMode { get; set; }
        [DispId(55)]
        public virtual extern bool SkipReadOnly { get; set; }
        [DispId(58)]
        public virtual extern int Row { get; set; }
        [DispId(59)]
        public virtual extern int Col { get; set; }
        [DispId(60)]
        public virtual extern float DefaultColWidth { get; set; }
        [DispId(61)]
        public virtual extern float DefaultRowHeight { get; set; }
        [DispId(62)]
        public virtual extern float ClientWidth { get; }
        [DispId(63)]
        public virtual extern float ClientHeight { get; }
        [DispId(66)]
        public virtual extern int MouseCol { get; }
        [DispId(67)]
        public virtual extern int MouseRow { get; }
        [DispId(68)]
        public virtual extern uint CellsBorderColor { get; set; }
        [DispId(110)]
        public virtual extern bool CellsBorderVisible { get; set; }
        [DispId(69)]
        public virtual extern sgDataMode DataMode { get; set; }
        [DispId(70)]
        public virtual extern bool RowNumbering { get; set; }
        [DispId(71)]
        public virtual extern object Value { get; set; }
        [DispId(72)]
        public virtual extern bool EqualRowHeight { get; set; }
        [DispId(73)]
        public virtual extern bool EqualColWidth { get; set; }
        [DispId(74)]
        public virtual extern SGColumns Columns { get; }
        [DispId(75)]
        public virtual extern SGStyles Styles { get; }
        [DispId(76)]
        public virtual extern float HScrollHeight { get; set; }
        [DispId(77)]
        public virtual extern float VScrollWidth { get; set; }
        [DispId(78)]
        public virtual extern int VisibleRows { get; }
        [DispId(79)]
        public virtual extern int VisibleCols { get; }
        [DispId(80)]
        public virtual extern string Format { get; set; }
        [DispId(81)]
        public virtual extern SGArray Array { get; }
        /// <summary>
        /// As in the interface, DataSource has no getter, so a caller holding an SGGridClass cannot
        /// read the source back either.
        /// </summary>
        [DispId(135)]
        public virtual extern msdatasrc.DataSource DataSource { set; }
        [DispId(136)]
        public virtual extern string DataMember { get; set; }
        [DispId(84)]
        public virtual extern bool AutoFields { get; set; }
        [DispId(86)]
        public virtual extern string ErrorText { get; }
        [DispId(85)]
        public virtual extern sgAppearance Appearance { get; set; }
        /// <summary>
        /// Images is set-only in the class as well, so its value is not readable from either side.
        /// </summary>
        [DispId(89)]
        public virtual extern int Images { set; }
        [DispId(87)]
        public virtual extern stdole.IPictureDisp BkgPicture { get; set; }
        [DispId(88)]
        public virtual extern sgPicAlignment BkgPictureAlignment { get; set; }
        [DispId(93)]
        public virtual extern bool Editing { get; set; }
        [DispId(90)]
        public virtual extern bool FitLastColumn { get; set; }
        [DispId(91)]
        public virtual extern sgSelectionMode SelectionMode { get; set; }
        [DispId(92)]
        public virtual extern sgMultiSelect MultiSelect { get; set; }
        [DispId(94)]
        public virtual extern SGSelection Selection { get; }
        [DispId(95)]
        public virtual extern object CurBookmark { get; set; }
        [DispId(102)]
        public virtual extern SGRows Rows { get; }
        [DispId(96)]
        public virtual extern bool AllowAddNew { get; set; }
        [DispId(97)]
        public virtual extern bool AllowDelete { get; set; }
        [DispId(98)]
        public virtual extern bool AllowEdit { get; set; }
        [DispId(99)]
        public virtual extern sgCellTip CellTips { get; set; }
        [DispId(100)]
        public virtual extern int CellTipsDelay { get; set; }
        [DispId(101)]
        public virtual extern sgSpecialMode SpecialMode { get; set; }
        [DispId(103)]
        public virtual extern string License { get; }
        [DispId(104)]
        public virtual extern SGGroups Groups { get; }
        [DispId(107)]
        public virtual extern SGGroupHeadings GroupHeadings { get; }
        [DispId(105)]
        public virtual extern sgOutlineLines OutlineLines { get; set; }
        [DispId(106)]
        public virtual extern bool CacheAllRecords { get; set; }
        [DispId(108)]
        public virtual extern bool ColumnClickSort { get; set; }
        /// <summary>
        /// The edit-selection ids are negative here too and must match the interface values
        /// exactly: -547, -548 and -546.
        /// </summary>
        [DispId(-547)]
        public virtual extern int EditSelStart { get; set; }
        [DispId(-548)]
        public virtual extern int EditSelLength { get; set; }
        [DispId(-546)]
        public virtual extern string EditSelText { get; set; }
        [DispId(115)]
        public virtual extern string PreviewPaneColumn { get; set; }
        [DispId(116)]
        public virtual extern sgPreviewPaneType PreviewPaneType { get; set; }
        [DispId(117)]
        public virtual extern sgPreviewPanePosition PreviewPanePosition { get; set; }
        [DispId(118)]
        public virtual extern int PreviewPaneSize { get; set; }
        [DispId(111)]
        public virtual extern float GroupIndentation { get; set; }
        [DispId(112)]
        public virtual extern sgInactiveSelection InactiveSelection { get; set; }
        [DispId(113)]
        public virtual extern bool AutoScroll { get; set; }
        [DispId(114)]
        public virtual extern sgAutoResize AutoResize { get; set; }
        [DispId(122)]
        public virtual extern sgOLEDragMode OLEDragMode { get; set; }
        [DispId(123)]
        public virtual extern sgOLEDropMode OLEDropMode { get; set; }
        [DispId(124)]
        public virtual extern string Text { get; }
        [DispId(83)]
        public virtual extern SGStyleConditions CellStyleConditions { get; }
        [DispId(125)]
        public virtual extern SGFilters RowFilters { get; }
        [DispId(126)]
        public virtual extern string Caption { get; set; }
        [DispId(128)]
        public virtual extern string ScrollTipColumn { get; set; }
        [DispId(129)]
        public virtual extern int MaxRows { get; set; }
        [DispId(130)]
        public virtual extern int MaxColumns { get; set; }
        [DispId(131)]
        public virtual extern SGCell CurrentCell { get; }
        [DispId(132)]
        public virtual extern int FrozenColCount { get; }
        [DispId(133)]
        public virtual extern int FrozenRowCount { get; }
        [DispId(134)]
        public virtual extern sgNewRowPos NewRowPos { get; set; }
        [DispId(137)]
        public virtual extern bool BOF { get; }
        [DispId(138)]
        public virtual extern bool EOF { get; }
        [DispId(139)]
        public virtual extern IsgGridDataSource SimpleDataSource { get; set; }
        [DispId(120)]
        public virtual extern sgCustomDrawStage CustomBkgDraw { get; set; }
        /// <summary>
        /// PaintObject has only a setter in the class as well, so the custom-draw object must be
        /// kept by the caller.
        /// </summary>
        [DispId(109)]
        public virtual extern IsgGridCustomDraw PaintObject { set; }
        [DispId(141)]
        public virtual extern bool AutoGroup { get; set; }
        [DispId(143)]
        public virtual extern bool AutoResizeHeadings { get; set; }
        [DispId(145)]
        public virtual extern bool GroupByBoxVisible { get; set; }
        [DispId(144)]
        public virtual extern string GroupByBoxText { get; set; }
        [DispId(158)]
        public virtual extern bool AlphaBlendEnabled { get; set; }
        [DispId(159)]
        public virtual extern short DragAlphaLevel { get; set; }
        [DispId(160)]
        public virtual extern SGStyleConditions RowStyleConditions { get; }
        [DispId(148)]
        public virtual extern sgAutoSearch AutoSearch { get; set; }
        [DispId(149)]
        public virtual extern short AutoSearchDelay { get; set; }
        /// <summary>
        /// hWnd is a get-only int in both lists.
        /// </summary>
        [DispId(146)]
        public virtual extern int hWnd { get; }
        [DispId(147)]
        public virtual extern int Reserved2 { get; }
        [DispId(150)]
        public virtual extern string EditText { get; set; }
        [DispId(151)]
        public virtual extern bool DataEntryLocked { get; set; }
        [DispId(152)]
        public virtual extern int Reserved7 { get; set; }
        /// <summary>
        /// Unlike the properties above, this getter carries MethodImpl InternalCall next to
        /// SpecialName, the same marking the methods in the other collection classes use. It takes
        /// a column and returns a bool.
        /// </summary>
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_IsColVisible([In] int Col);
        /// <summary>
        /// Events are declared as add_ and remove_ method pairs, not as C# event members, so +=
        /// does not apply to them. A handler is attached by calling add_PostMessageEvent(handler)
        /// and detached by passing the same handler to remove_PostMessageEvent. Each event has its
        /// add_ line followed by its remove_ line.
        /// </summary>
        public virtual extern void add_PostMessageEvent(DIsgGridEvents_PostMessageEventEventHandler h);
        public virtual extern void remove_PostMessageEvent(DIsgGridEvents_PostMessageEventEventHandler h);
        public virtual extern void add_AfterGroupChange(DIsgGridEvents_AfterGroupChangeEventHandler h);
        public virtual extern void remove_AfterGroupChange(DIsgGridEvents_AfterGroupChangeEventHandler h);
        /// <summary>
        /// BeforeGroupChange and AfterGroupChange each have their own delegate type, so each needs
        /// its own add_ call.
        /// </summary>
        public virtual extern void add_BeforeGroupChange(DIsgGridEvents_BeforeGroupChangeEventHandler h);
        public virtual extern void remove_BeforeGroupChange(DIsgGridEvents_BeforeGroupChangeEventHandler h);
        public virtual extern void add_GroupByBoxHeaderClick(DIsgGridEvents_GroupByBoxHeaderClickEventHandler h);
        public virtual extern void remove_GroupByBoxHeaderClick(DIsgGridEvents_GroupByBoxHeaderClickEventHandler h);
        public virtual extern void add_FormatText(DIsgGridEvents_FormatTextEventHandler h);
        public virtual extern void remove_FormatText(DIsgGridEvents_FormatTextEventHandler h);
        /// <summary>
        /// The four Virtual events (write, read, delete row, add row) are separate subscriptions
        /// with their own delegate types.
        /// </summary>
        public virtual extern void add_VirtualWriteData(DIsgGridEvents_VirtualWriteDataEventHandler h);
        public virtual extern void remove_VirtualWriteData(DIsgGridEvents_VirtualWriteDataEventHandler h);
        public virtual extern void add_VirtualReadData(DIsgGridEvents_VirtualReadDataEventHandler h);
        public virtual extern void remove_VirtualReadData(DIsgGridEvents_VirtualReadDataEventHandler h);
        public virtual extern void add_VirtualDeleteRow(DIsgGridEvents_VirtualDeleteRowEventHandler h);
        public virtual extern void remove_VirtualDeleteRow(DIsgGridEvents_VirtualDeleteRowEventHandler h);
        public virtual extern void add_VirtualAddRow(DIsgGridEvents_VirtualAddRowEventHandler h);
        public virtual extern void remove_VirtualAddRow(DIsgGridEvents_VirtualAddRowEventHandler h);
        /// <summary>
        /// FetchCellStyle, like the other Fetch events below it, is attached only through its own
        /// add_ method with its own handler type.
        /// </summary>
        public virtual extern void add_FetchCellStyle(DIsgGridEvents_FetchCellStyleEventHandler h);
        public virtual extern void remove_FetchCellStyle(DIsgGridEvents_FetchCellStyleEventHandler h);
        public virtual extern void add_DropDownOpen(DIsgGridEvents_DropDownOpenEventHandler h);
        public virtual extern void remove_DropDownOpen(DIsgGridEvents_DropDownOpenEventHandler h);
        /// <summary>
        /// The OLE drag events (drop, over, complete, set data, give feedback and start drag) sit
        /// beside the OLEDragMode and OLEDropMode properties. Each one is subscribed separately.
        /// </summary>
        public virtual extern void add_OLEDragDrop(DIsgGridEvents_OLEDragDropEventHandler h);
        public virtual extern void remove_OLEDragDrop(DIsgGridEvents_OLEDragDropEventHandler h);
        public virtual extern void add_OLEDragOver(DIsgGridEvents_OLEDragOverEventHandler h);
        public virtual extern void remove_OLEDragOver(DIsgGridEvents_OLEDragOverEventHandler h);
        public virtual extern void add_OLECompleteDrag(DIsgGridEvents_OLECompleteDragEventHandler h);
        public virtual extern void remove_OLECompleteDrag(DIsgGridEvents_OLECompleteDragEventHandler h);
        public virtual extern void add_OLESetData(DIsgGridEvents_OLESetDataEventHandler h);
        public virtual extern void remove_OLESetData(DIsgGridEvents_OLESetDataEventHandler h);
        public virtual extern void add_OLEGiveFeedback(DIsgGridEvents_OLEGiveFeedbackEventHandler h);
        public virtual extern void remove_OLEGiveFeedback(DIsgGridEvents_OLEGiveFeedbackEventHandler h);
        public virtual extern void add_OLEStartDrag(DIsgGridEvents_OLEStartDragEventHandler h);
        public virtual extern void remove_OLEStartDrag(DIsgGridEvents_OLEStartDragEventHandler h);
        public virtual extern void add_ValueItemError(DIsgGridEvents_ValueItemErrorEventHandler h);
        public virtual extern void remove_ValueItemError(DIsgGridEvents_ValueItemErrorEventHandler h);
        public virtual extern void add_DataSourceChanged(DIsgGridEvents_DataSourceChangedEventHandler h);
        public virtual extern void remove_DataSourceChanged(DIsgGridEvents_DataSourceChangedEventHandler h);
        public virtual extern void add_AfterScroll(DIsgGridEvents_AfterScrollEventHandler h);
        public virtual extern void remove_AfterScroll(DIsgGridEvents_AfterScrollEventHandler h);
        public virtual extern void add_FetchColumnData(DIsgGridEvents_FetchColumnDataEventHandler h);
        public virtual extern void remove_FetchColumnData(DIsgGridEvents_FetchColumnDataEventHandler h);
        public virtual extern void add_AfterClickSort(DIsgGridEvents_AfterClickSortEventHandler h);
        public virtual extern void remove_AfterClickSort(DIsgGridEvents_AfterClickSortEventHandler h);
        /// <summary>
        /// BeforeClickSort and AfterClickSort are distinct subscriptions, so attaching one does not
        /// attach the other.
        /// </summary>
        public virtual extern void add_BeforeClickSort(DIsgGridEvents_BeforeClickSortEventHandler h);
        public virtual extern void remove_BeforeClickSort(DIsgGridEvents_BeforeClickSortEventHandler h);
        public virtual extern void add_CompareCells(DIsgGridEvents_CompareCellsEventHandler h);
        public virtual extern void remove_CompareCells(DIsgGridEvents_CompareCellsEventHandler h);
        public virtual extern void add_AfterGroupCollapse(DIsgGridEvents_AfterGroupCollapseEventHandler h);
        public virtual extern void remove_AfterGroupCollapse(DIsgGridEvents_AfterGroupCollapseEventHandler h);
        public virtual extern void add_AfterGroupExpand(DIsgGridEvents_AfterGroupExpandEventHandler h);
        public virtual extern void remove_AfterGroupExpand(DIsgGridEvents_AfterGroupExpandEventHandler h);
        public virtual extern void add_FetchGroupFooterText(DIsgGridEvents_FetchGroupFooterTextEventHandler h);
        public virtual extern void remove_FetchGroupFooterText(DIsgGridEvents_FetchGroupFooterTextEventHandler h);
        public virtual extern void add_FetchGroupFooterStyle(DIsgGridEvents_FetchGroupFooterStyleEventHandler h);
        public virtual extern void remove_FetchGroupFooterStyle(DIsgGridEvents_FetchGroupFooterStyleEventHandler h);
        public virtual extern void add_FetchGroupHeaderData(DIsgGridEvents_FetchGroupHeaderDataEventHandler h);
        public virtual extern void remove_FetchGroupHeaderData(DIsgGridEvents_FetchGroupHeaderDataEventHandler h);
        public virtual extern void add_FetchGroupHeaderStyle(DIsgGridEvents_FetchGroupHeaderStyleEventHandler h);
        public virtual extern void remove_FetchGroupHeaderStyle(DIsgGridEvents_FetchGroupHeaderStyleEventHandler h);
        public virtual extern void add_FetchCellTip(DIsgGridEvents_FetchCellTipEventHandler h);
        public virtual extern void remove_FetchCellTip(DIsgGridEvents_FetchCellTipEventHandler h);
        public virtual extern void add_FetchScrollTip(DIsgGridEvents_FetchScrollTipEventHandler h);
        public virtual extern void remove_FetchScrollTip(DIsgGridEvents_FetchScrollTipEventHandler h);
        public virtual extern void add_SelChange(DIsgGridEvents_SelChangeEventHandler h);
        public virtual extern void remove_SelChange(DIsgGridEvents_SelChangeEventHandler h);
        public virtual extern void add_RowColChange(DIsgGridEvents_RowColChangeEventHandler h);
        public virtual extern void remove_RowColChange(DIsgGridEvents_RowColChangeEventHandler h);
        /// <summary>
        /// BeforeRowColChange and RowColChange are separate pairs, so a handler added through one
        /// of them is not called through the other.
        /// </summary>
        public virtual extern void add_BeforeRowColChange(DIsgGridEvents_BeforeRowColChangeEventHandler h);
        public virtual extern void remove_BeforeRowColChange(DIsgGridEvents_BeforeRowColChangeEventHandler h);
        public virtual extern void add_RowHide(DIsgGridEvents_RowHideEventHandler h);
        public virtual extern void remove_RowHide(DIsgGridEvents_RowHideEventHandler h);
        public virtual extern void add_RowResize(DIsgGridEvents_RowResizeEventHandler h);
        public virtual extern void remove_RowResize(DIsgGridEvents_RowResizeEventHandler h);
        public virtual extern void add_RowMove(DIsgGridEvents_RowMoveEventHandler h);
        public virtual extern void remove_RowMove(DIsgGridEvents_RowMoveEventHandler h);
        public virtual extern void add_ColHide(DIsgGridEvents_ColHideEventHandler h);
        public virtual extern void remove_ColHide(DIsgGridEvents_ColHideEventHandler h);
        public virtual extern void add_ColResize(DIsgGridEvents_ColResizeEventHandler h);
        public virtual extern void remove_ColResize(DIsgGridEvents_ColResizeEventHandler h);
        public virtual extern void add_ColMove(DIsgGridEvents_ColMoveEventHandler h);
        public virtual extern void remove_ColMove(DIsgGridEvents_ColMoveEventHandler h);
        public virtual extern void add_ButtonClick(DIsgGridEvents_ButtonClickEventHandler h);
        public virtual extern void remove_ButtonClick(DIsgGridEvents_ButtonClickEventHandler h);
        /// <summary>
        /// Insert, Delete and Update each have a Before and an After event, six pairs in all, each
        /// with its own delegate type.
        /// </summary>
        public virtual extern void add_AfterInsert(DIsgGridEvents_AfterInsertEventHandler h);
        public virtual extern void remove_AfterInsert(DIsgGridEvents_AfterInsertEventHandler h);
        public virtual extern void add_BeforeInsert(DIsgGridEvents_BeforeInsertEventHandler h);
        public virtual extern void remove_BeforeInsert(DIsgGridEvents_BeforeInsertEventHandler h);
        public virtual extern void add_AfterDelete(DIsgGridEvents_AfterDeleteEventHandler h);
        public virtual extern void remove_AfterDelete(DIsgGridEvents_AfterDeleteEventHandler h);
        public virtual extern void add_BeforeDelete(DIsgGridEvents_BeforeDeleteEventHandler h);
        public virtual extern void remove_BeforeDelete(DIsgGridEvents_BeforeDeleteEventHandler h);
        public virtual extern void add_AfterUpdate(DIsgGridEvents_AfterUpdateEventHandler h);
        public virtual extern void remove_AfterUpdate(DIsgGridEvents_AfterUpdateEventHandler h);
        public virtual extern void add_BeforeUpdate(DIsgGridEvents_BeforeUpdateEventHandler h);
        public virtual extern void remove_BeforeUpdate(DIsgGridEvents_BeforeUpdateEventHandler h);
        public virtual extern void add_Error(DIsgGridEvents_ErrorEventHandler h);
        public virtual extern void remove_Error(DIsgGridEvents_ErrorEventHandler h);
        public virtual extern void add_OnInit(DIsgGridEvents_OnInitEventHandler h);
        public virtual extern void remove_OnInit(DIsgGridEvents_OnInitEventHandler h);
        public virtual extern void add_RowHeadClick(DIsgGridEvents_RowHeadClickEventHandler h);
        public virtual extern void remove_RowHeadClick(DIsgGridEvents_RowHeadClickEventHandler h);
        public virtual extern void add_ColHeadClick(DIsgGridEvents_ColHeadClickEventHandler h);
        public virtual extern void remove_ColHeadClick(DIsgGridEvents_ColHeadClickEventHandler h);
        public virtual extern void add_Change(DIsgGridEvents_ChangeEventHandler h);
        public virtual extern void remove_Change(DIsgGridEvents_ChangeEventHandler h);
        /// <summary>
        /// The Edit key events (KeyUpEdit, KeyPressEdit, KeyDownEdit) are separate from KeyUp,
        /// KeyPress and KeyDown further down. A handler added to one set is not added to the other.
        /// </summary>
        public virtual extern void add_KeyUpEdit(DIsgGridEvents_KeyUpEditEventHandler h);
        public virtual extern void remove_KeyUpEdit(DIsgGridEvents_KeyUpEditEventHandler h);
        public virtual extern void add_KeyPressEdit(DIsgGridEvents_KeyPressEditEventHandler h);
        public virtual extern void remove_KeyPressEdit(DIsgGridEvents_KeyPressEditEventHandler h);
        public virtual extern void add_KeyDownEdit(DIsgGridEvents_KeyDownEditEventHandler h);
        public virtual extern void remove_KeyDownEdit(DIsgGridEvents_KeyDownEditEventHandler h);
        /// <summary>
        /// ValidateEdit, AfterEdit and BeforeEdit each take their own delegate type and are
        /// attached separately.
        /// </summary>
        public virtual extern void add_ValidateEdit(DIsgGridEvents_ValidateEditEventHandler h);
        public virtual extern void remove_ValidateEdit(DIsgGridEvents_ValidateEditEventHandler h);
        public virtual extern void add_AfterEdit(DIsgGridEvents_AfterEditEventHandler h);
        public virtual extern void remove_AfterEdit(DIsgGridEvents_AfterEditEventHandler h);
        public virtual extern void add_BeforeEdit(DIsgGridEvents_BeforeEditEventHandler h);
        public virtual extern void remove_BeforeEdit(DIsgGridEvents_BeforeEditEventHandler h);
        public virtual extern void add_MouseUp(DIsgGridEvents_MouseUpEventHandler h);
        public virtual extern void remove_MouseUp(DIsgGridEvents_MouseUpEventHandler h);
        public virtual extern void add_MouseMove(DIsgGridEvents_MouseMoveEventHandler h);
        public virtual extern void remove_MouseMove(DIsgGridEvents_MouseMoveEventHandler h);
        public virtual extern void add_MouseDown(DIsgGridEvents_MouseDownEventHandler h);
        public virtual extern void remove_MouseDown(DIsgGridEvents_MouseDownEventHandler h);
        public virtual extern void add_KeyUp(DIsgGridEvents_KeyUpEventHandler h);
        public virtual extern void remove_KeyUp(DIsgGridEvents_KeyUpEventHandler h);
        public virtual extern void add_KeyPress(DIsgGridEvents_KeyPressEventHandler h);
        public virtual extern void remove_KeyPress(DIsgGridEvents_KeyPressEventHandler h);
        public virtual extern void add_KeyDown(DIsgGridEvents_KeyDownEventHandler h);
        public virtual extern void remove_KeyDown(DIsgGridEvents_KeyDownEventHandler h);
        public virtual extern void add_DblClick(DIsgGridEvents_DblClickEventHandler h);
        public virtual extern void remove_DblClick(DIsgGridEvents_DblClickEventHandler h);
        /// <summary>
        /// Click is the last event pair; a new event would be added here as another add_ and
        /// remove_ pair with its own delegate type.
        /// </summary>
        public virtual extern void add_Click(DIsgGridEvents_ClickEventHandler h);
        public virtual extern void remove_Click(DIsgGridEvents_ClickEventHandler h);
    }

    public partial class SGArrayClass
    {
        /// <summary>
        /// Repeats the IsgArray indexer with the same IndexerName, so both expose it as Value with
        /// the row index first.
        /// </summary>
        [IndexerName("Value")]
        public virtual extern object this[int Row, int Col] { get; set; }
    }

    public partial class SGCellClass
    {
        /// <summary>
        /// Repeats the four IsgCell properties, all settable and without DispIds.
        /// </summary>
        public virtual extern bool ReadOnly { get; set; }
        public virtual extern object Tag { get; set; }
        public virtual extern string Text { get; set; }
        public virtual extern SGStyle Style { get; set; }
    }

    public partial class SGColumnClass
    {
        /// <summary>
        /// Repeats the IsgColumn properties: Left and Right stay get-only, while Width and Position
        /// stay settable.
        /// </summary>
        public virtual extern string Caption { get; set; }
        public virtual extern float Width { get; set; }
        public virtual extern float Left { get; }
        public virtual extern float Right { get; }
        public virtual extern int Position { get; set; }
    }

    public partial class SGColumnsClass
    {
        /// <summary>
        /// Repeats the IsgColumns indexer, keyed by an object and named Item; it has no setter here
        /// either.
        /// </summary>
        [IndexerName("Item")]
        public virtual extern SGColumn this[object Index] { get; }
    }

    public partial class SGRowClass
    {
        /// <summary>
        /// Adds Top, Bottom and Position to SGRowClass, whose SetData, GetData, Expand and Collapse
        /// methods are declared in the ComImport part of the class. They repeat IsgRow member for
        /// member.
        /// </summary>
        public virtual extern float Top { get; }
        public virtual extern float Bottom { get; }
        public virtual extern int Position { get; set; }
    }

    public partial class SGStyleClass
    {
        /// <summary>
        /// Adds the IsgStyle properties to SGStyleClass, next to its let_Font, Reset, CopyFrom and
        /// definition methods. The colors are uint here as in the interface.
        /// </summary>
        public virtual extern uint BackColor { get; set; }
        public virtual extern uint ForeColor { get; set; }
        public virtual extern sgCellBkgStyle BkgStyle { get; set; }
    }
}
