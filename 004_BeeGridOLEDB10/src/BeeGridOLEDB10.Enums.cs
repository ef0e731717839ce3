/*
 * Defines the enumerations, one callback structure and one COM class that .NET code uses to talk
 * to a native grid control through COM interop. Every enum is a plain int-based C# enum whose
 * member values are the numbers passed across the COM boundary, so explicit values and member
 * order cannot change without changing what the native side receives. sgGridCustomDraw is
 * marshaled field by field in declaration order, and SGValueItemsClass has no managed body: each
 * of its methods is forwarded by the runtime to the underlying COM object.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Collections;

namespace BeeGrid10
{
    #region Interop type definitions

    #region Enums

    /// <summary>
    /// Members without explicit values count up from zero in declaration order, so sgAlignGeneral
    /// is 0 and sgAlignRightBottom is 9. Inserting or reordering a member shifts every later
    /// number.
    /// </summary>
    public enum sgAlignment
    {
        sgAlignGeneral,
        sgAlignLeftTop,
        sgAlignCenterTop,
        sgAlignRightTop,
        sgAlignLeftCenter,
        sgAlignCenterCenter,
        sgAlignRightCenter,
        sgAlignLeftBottom,
        sgAlignCenterBottom,
        sgAlignRightBottom
    }

    public enum sgAlphaBlendElement
    {
        /// <summary>
        /// Numbering starts at 1 here, so the default value 0 of this enum type matches no member.
        /// </summary>
        sgAlphaBorder = 1,
        sgAlphaBackground,
        sgAlphaBackgroundPicture,
        sgAlphaContent
    }

    public enum sgAppearance
    {
        sgFlat,
        sg3D,
        sg3DLight
    }

    public enum sgAutoResize
    {
        sgNoAutoResize,
        sgAutoResizeColumns,
        sgAutoResizeRows,
        sgAutoResizeRowsAndColumns
    }

    public enum sgAutoSearch
    {
        sgNoAutoSearch,
        sgAutoSearchFromTop,
        sgAutoSearchFromCurrentRow
    }

    public enum sgBuiltInPictures
    {
        /// <summary>
        /// Marks a numeric range rather than single items: 0x8000 is 32768 and 33023 is 32768 +
        /// 255, giving 256 values from first to last inclusive.
        /// </summary>
        sgbipFirst = 0x8000,
        sgbipLast = 33023
    }

    public enum sgButtonAlignment
    {
        sgButtonLeft,
        sgButtonRight
    }

    public enum sgCalculationType
    {
        sgCalcNone,
        sgCalcCount,
        sgCalcMaximum,
        sgCalcMinimum,
        sgCalcSum,
        sgCalcAverage,
        sgCalcList
    }

    public enum sgCellBkgStyle
    {
        sgCellBkgNone,
        sgCellBkgSolid,
        sgCellBkgBDiagonal,
        sgCellBkgFDiagonal,
        sgCellBkgCross,
        sgCellBkgDiagCross,
        sgCellBkgHorizontal,
        sgCellBkgVertical,
        sgCellBkgGradientVertical,
        sgCellBkgGradientHorizontal,
        /// <summary>
        /// Alias for sgCellBkgSolid, so both names equal 1, and converting the value 1 back to a
        /// name may give either of them.
        /// </summary>
        ebkSolid = sgCellBkgSolid
    }

    public enum sgCellBorder
    {
        sgCellNoBorder = 0,
        sgCellBorderLeft = 1,
        sgCellBorderTop = 2,
        sgCellBorderRight = 4,
        sgCellBorderBottom = 8,
        /// <summary>
        /// 15 is 1 | 2 | 4 | 8, the four side bits combined. No FlagsAttribute is declared, so a
        /// partial mix such as 1 | 8 = 9 converts to the string "9" instead of a list of member
        /// names.
        /// </summary>
        sgCellBorderAll = 15
    }

    public enum sgCellBorderStyle
    {
        sgCellBorderSolid = 1,
        sgCellBorderDotted = 2,
        sgCellBorderDashed = 3
    }

    public enum sgCellEditorType
    {
        sgCellGeneral,
        sgCellTextBox,
        sgCellCheckBox,
        sgCellDropDown,
        sgCellDropList
    }

    public enum sgCellKind
    {
        sgCellStandard,
        /// <summary>
        /// The value 1 is skipped: sgCellStandard is 0 and the explicit values resume at 2.
        /// </summary>
        sgCellGroupHeader = 2,
        sgCellGroupFooter = 3,
        sgCellPreviewPane = 4,
        sgCellGroupByBox = 5,
        sgCellGroupByHeadingCell = 6
    }

    public enum sgCellMerge
    {
        sgMergeNone,
        sgMergeFree
    }

    public enum sgCellStatus
    {
        sgCellStatusNormal,
        sgCellStatusCurrent,
        sgCellStatusCurrentRow,
        /// <summary>
        /// The value 3 is skipped, so DataChanged is 4 rather than following CurrentRow at 2.
        /// </summary>
        sgCellStatusDataChanged = 4
    }

    public enum sgCellTip
    {
        sgCellTipsNone,
        sgCellTipsStatic,
        sgCellTipsFloat
    }

    public enum sgConditionValueSource
    {
        sgConditionCellValue,
        sgConditionCellStatus,
        sgConditionColPosition,
        sgConditionColIndex,
        sgConditionColKey,
        sgConditionRowPosition,
        sgConditionRowKey,
        sgConditionRowBookmark,
        sgConditionRowStatus
    }

    public enum sgCustomDrawResponse
    {
        sgDoDefault,
        sgSkipDefault,
        sgDoDefaultAll,
        sgSkipDefaultAll
    }

    public enum sgCustomDrawStage
    {
        sgNoCustomDraw,
        sgDrawBeforeGridBkg,
        sgDrawAfterGridBkg,
        sgDrawBeforeGridCaption,
        sgDrawAfterGridCaption,
        sgDrawBeforeGridCorner,
        sgDrawAfterGridCorner,
        sgDrawBeforePreviewPaneSplitter,
        sgDrawAfterPreviewPaneSplitter,
        sgDrawBeforeFocusRect,
        sgDrawAfterFocusRect,
        sgDrawBeforeCellBorder,
        sgDrawAfterCellBorder,
        sgDrawBeforeCellBkg,
        sgDrawAfterCellBkg,
        sgDrawBeforeCellButton,
        sgDrawAfterCellButton,
        sgDrawBeforeCellBkgPicture,
        sgDrawAfterCellBkgPicture,
        sgDrawBeforeCellContent,
        sgDrawAfterCellContent
    }

    public enum sgDataFormat
    {
        sgFormatXML = 1,
        sgFormatCharSeparatedValue
    }

    public enum sgDataMode
    {
        sgBound,
        sgUnbound,
        sgVirtualEvents,
        sgVirtualInterface
    }

    public enum sgDataType
    {
        /// <summary>
        /// The numbers coincide with COM VARIANT type codes, for example 3 is VT_I4, 8 is VT_BSTR
        /// and 11 is VT_BOOL. The unlisted numbers in between have no member.
        /// </summary>
        sgtEmpty = 0,
        sgtShort = 2,
        sgtLong = 3,
        sgtFloat = 4,
        sgtDouble = 5,
        sgtCurrency = 6,
        sgtDateTime = 7,
        sgtString = 8,
        sgtBoolean = 11,
        sgtDecimal = 14,
        sgtByte = 17,
        sgtBinary = 65
    }

    public enum sgDisplayType
    {
        sgDisplayText,
        sgDisplayTextAndPicture,
        sgDisplayPicture,
        sgProgressBar
    }

    public enum sgEllipsis
    {
        sgNoEllipsis,
        sgEllipsisEnd,
        sgEllipsisPath
    }

    public enum sgEnterKeyBehavior
    {
        sgEnterKeyDefault,
        sgEnterKeyColumns,
        sgEnterKeyRows
    }

    public enum sgEvenOddStyle
    {
        sgNoEvenOdd,
        sgEvenOddRows,
        sgEvenOddCols,
        sgEvenOddBoth
    }

    public enum sgExpand
    {
        sgExpandGroups = 1,
        sgCollapseGroups,
        /// <summary>
        /// Alias that equals sgExpandGroups (1). sgCollapseGroups gets 2 by counting on from the
        /// previous member.
        /// </summary>
        sgExpandAll = sgExpandGroups
    }

    public enum sgExportFlag
    {
        /// <summary>
        /// Apart from the zero default, each member is a distinct power of two, so values can be
        /// OR-ed together, for example 2 | 8 = 10 sets both FieldNames and Hidden, and tested with
        /// a bitwise AND.
        /// </summary>
        sgExportDefault = 0,
        sgExportCurrentRowOnly = 1,
        sgExportFieldNames = 2,
        sgExportRowsOnly = 4,
        sgExportHidden = 8,
        sgExportOverwrite = 0x10,
        sgExportAppend = 0x20
    }

    public enum sgFilterAction
    {
        /// <summary>
        /// Same power-of-two pattern as sgExportFlag: 1 | 4 = 5 sets both MarkHidden and Select,
        /// and 0 is the default.
        /// </summary>
        sgFilterActionDefault = 0,
        sgFilterActionMarkHidden = 1,
        sgFilterActionMarkReadOnly = 2,
        sgFilterActionSelect = 4,
        sgFilterActionCustom = 8
    }

    public enum sgFocusRect
    {
        sgFocusRectNone,
        sgFocusRectDotted,
        sgFocusRectSolid,
        sgFocusRectOwnerDraw
    }

    public enum sgGridBorderStyle
    {
        sgNone,
        sgFixed
    }

    public enum sgGridHitTest
    {
        sgHitNowhere,
        sgHitHeadingRow,
        sgHitHeadingCol,
        sgHitCell,
        sgHitCellButton,
        sgHitBkg,
        sgHitGroupExpandBtn,
        sgHitGroupIndentation,
        sgHitCaption,
        sgHitPreviewPaneSplitter,
        sgHitPreviewPane,
        sgHitGridCorner,
        sgHitGroupByBox,
        sgHitGroupByBoxCell,
        /// <summary>
        /// These two aliases both equal sgHitCell (3), so three names map to one number.
        /// </summary>
        sgHitTestCell = sgHitCell,
        sgGridIntersection = sgHitCell
    }

    public enum sgGridLineStyle
    {
        sgGridLineNone,
        sgGridLineFlat,
        sgGridLineInset,
        sgGridLineRaised,
        sgGridLineFlatHorz,
        sgGridLineInsetHorz,
        sgGridLineRaisedHorz,
        sgGridLineFlatVert,
        sgGridLineInsetVert,
        sgGridLineRaisedVert
    }

    public enum sgGridRedrawCode
    {
        sgRedrawAll,
        sgRedrawHeadingRow,
        sgRedrawHeadingCol,
        sgRedrawBkg,
        sgRedrawCaption,
        sgRedrawPreviewPaneSplitter,
        sgRedrawPreviewPane,
        sgRedrawGroupByBox,
        sgRedrawGridCorner
    }

    public enum sgGroupFooterText
    {
        sgGrpFooterEmpty,
        sgGrpFooterCaption,
        sgGrpFooterFormula,
        sgGrpFooterFireFetchText
    }

    public enum sgGroupHeaderPicture
    {
        /// <summary>
        /// 33024 is one past sgbipLast (33023), so these values start right after the built-in
        /// picture range. The second member counts on to 33025.
        /// </summary>
        sgGroupHeaderFetchPicture = 33024,
        sgGroupHeaderColumnPicture
    }

    public enum sgGroupHeaderText
    {
        sgGrpHdrEmpty,
        sgGrpHdrColCaptionAndValue,
        sgGrpHdrCaptionAndValue,
        sgGrpHdrCaption,
        sgGrpHdrFormula,
        sgGrpHdrFireFetchText
    }

    public enum sgGroupOperation
    {
        sgGroupAdd = 1,
        sgGroupRemove,
        sgGroupMove
    }

    public enum sgInactiveSelection
    {
        sgHideSelection,
        sgShowAsInactive,
        sgShowAsNormal
    }

    public enum sgItemHeight
    {
        /// <summary>
        /// Both values are negative, which keeps them apart from any zero or positive number.
        /// </summary>
        sgItemHeightFixed = -1,
        sgItemHeightVariable = -2
    }

    public enum sgLayoutFormat
    {
        sgLayoutXML = 1,
        /// <summary>
        /// 0x100 (256) lies above sgLayoutXML (1), so ORing them gives 0x101 and keeps both values
        /// readable.
        /// </summary>
        sgLayoutIgnoreColumns = 0x100
    }

    public enum sgMaskDataMode
    {
        sgMaskModeInput,
        sgMaskModeSaveAll,
        sgMaskModeIncludeLiterals,
        sgMaskModeIncludePrompt
    }

    public enum sgMousePointer
    {
        sgMPDefault,
        sgMPArrow,
        sgMPCross,
        sgMPIbeam,
        sgMPIcon,
        sgMPSize,
        sgMPSizeNESW,
        sgMPSizeNS,
        sgMPSizeNWSE,
        sgMPSizeEW,
        sgMPUpArrow,
        sgMPHourglass,
        sgMPNoDrop,
        sgMPArrowHourglass,
        sgMPArrowQuestion,
        sgMPSizeAll,
        sgMPHand,
        /// <summary>
        /// Jumps to 0x63 (99) after sgMPHand (16), so the numbers 17 to 98 have no member.
        /// </summary>
        sgMPCustom = 0x63
    }

    public enum sgMultiSelect
    {
        sgMultiSelectNone,
        sgMultiSelectSimple,
        sgMultiSelectExtended
    }

    public enum sgNavigationWrapMode
    {
        sgNavigationWrapNone,
        sgNavigationWrapNext,
        sgNavigationWrapSame
    }


    public enum sgNewRowPos
    {
        sgNewRowTop,
        sgNewRowBottom
    }

    public enum sgOLEDragMode
    {
        sgOLEDragModeManual,
        sgOLEDragModeAutomatic
    }

    public enum sgOLEDropMode
    {
        sgOLEDropModeNone,
        sgOLEDropModeManual,
        sgOLEDropModeAutomatic
    }

    public enum sgOperator
    {
        sgOpFalse,
        sgOpTrue,
        sgOpLessThan,
        sgOpLessThanOrEqual,
        sgOpGreaterThan,
        sgOpGreaterThanOrEqual,
        sgOpEqual,
        sgOpBetween,
        sgOpContains,
        sgOpRegEx,
        sgOpCallback,
        /// <summary>
        /// 0x4000 is a bit above every other member (0 to 10), so OR-ing it with one, e.g. 6 |
        /// 0x4000 = 0x4006, loses neither value.
        /// </summary>
        sgOpNot = 0x4000
    }

    public enum sgOutlineLines
    {
        sgNoOutlineLines,
        sgGroupLines
    }

    public enum sgPicAlignment
    {
        sgPicAlignLeftTop,
        sgPicAlignCenterTop,
        sgPicAlignRightTop,
        sgPicAlignLeftCenter,
        sgPicAlignCenterCenter,
        sgPicAlignRightCenter,
        sgPicAlignLeftBottom,
        sgPicAlignCenterBottom,
        sgPicAlignRightBottom,
        sgPicAlignStretch,
        sgPicAlignTile
    }

    public enum sgPopupAlignment
    {
        sgPopupLeft,
        sgPopupRight
    }

    public enum sgPreviewPanePosition
    {
        sgPreviewPaneLeft,
        sgPreviewPaneTop,
        sgPreviewPaneRight,
        sgPreviewPaneBottom
    }

    public enum sgPreviewPaneType
    {
        sgNoPreviewPane,
        sgPreviewPaneDefault
    }

    public enum sgRangeType
    {
        sgRangeFree,
        sgRangeRow,
        sgRangeColumn
    }

    public enum sgResizeAnimation
    {
        sgNoResizeAnimation,
        sgAnimateHeadings,
        sgAnimateRowsColumns
    }

    public enum sgRowStatus
    {
        /// <summary>
        /// Normal is 0, and Current (1) and DataChanged (2) follow implicitly. From Filtered on,
        /// the explicit values double each time up to 0x80, so every nonzero member is a single
        /// bit.
        /// </summary>
        sgRowStatusNormal,
        sgRowStatusCurrent,
        sgRowStatusDataChanged,
        sgRowStatusFiltered = 4,
        sgRowStatusHidden = 8,
        sgRowStatusSelected = 0x10,
        sgRowStatusReadOnly = 0x20,
        sgRowStatusExpanded = 0x40,
        sgRowStatusCollapsed = 0x80
    }

    public enum sgRowType
    {
        sgSimpleRow,
        sgGroupHeader,
        sgGroupFooter
    }

    public enum sgScrollBar
    {
        sgSBNone,
        sgSBVertical,
        sgSBHorizontal,
        sgSBAll
    }

    public enum sgScrollBarMode
    {
        sgSBRegularMode,
        sgSBEncartaMode,
        sgSBFlatMode
    }

    public enum sgScrollTip
    {
        sgScrollTipsNone,
        sgScrollTipsHorizontal,
        sgScrollTipsVertical,
        sgScrollTipsBoth
    }

    public enum sgSearchFlag
    {
        sgSearchDefault,
        sgSearchText,
        /// <summary>
        /// Given an explicit 2 after sgSearchText takes 1 implicitly, so the two nonzero members
        /// occupy separate bits.
        /// </summary>
        sgSearchCaseSensitive = 2
    }

    public enum sgSelectionMode
    {
        sgSelectionNone,
        sgSelectionFree,
        sgSelectionByRow,
        sgSelectionByColumn,
        sgSelectionByRowAndColumn,
        sgSelectionModeAll
    }

    public enum sgShowButton
    {
        sgHideButton,
        sgShowButtonFocused,
        sgShowButtonAlways
    }

    public enum sgSortOrder
    {
        sgNoSorting,
        sgSortAscending,
        sgSortDescending
    }

    public enum sgSortType
    {
        sgSortTypeDefault,
        sgSortTypeCustom,
        sgSortTypeNumber,
        sgSortTypeString,
        sgSortTypeNoCaseString,
        sgSortTypeDateTime
    }

    public enum sgSpecialMode
    {
        sgModeNone,
        sgModeListBox
    }

    public enum sgTabKeyBehavior
    {
        sgTabControls,
        sgTabColumns,
        sgTabRows
    }

    public enum sgUserResizing
    {
        sgNoUserResizing,
        sgAllowRowResizing,
        sgAllowColResizing,
        sgAllowRowColResizing
    }

    public enum sgUserRowColDrag
    {
        sgNoRowColDrag,
        sgAllowRowDrag,
        sgAllowColDrag,
        sgAllowRowColDrag
    }

    public enum sgUserRowColHide
    {
        sgNoRowColHide,
        sgAllowRowHide,
        sgAllowColHide,
        sgAllowRowColHide
    }

    #endregion

    #region Structs

    /// <summary>
    /// Sequential layout with Pack = 8 places the fields in memory exactly in declaration order,
    /// each aligned to at most 8 bytes. Reordering, adding or retyping any field changes the
    /// offsets the native side reads.
    /// </summary>
    [Guid("57FBE145-95E8-40E8-960C-2D36FE539226")]
    [StructLayout(LayoutKind.Sequential, Pack = 8)]
    public struct sgGridCustomDraw
    {
        public sgCustomDrawStage DrawStage;
        /// <summary>
        /// Declared as a 32-bit int, so a handle passed here occupies four bytes. Left, Top, Right
        /// and Bottom follow it as four more ints.
        /// </summary>
        public int DC;
        public int Left;
        public int Top;
        public int Right;
        public int Bottom;
        public int RowKey;
        public int RowPos;
        public int RowLevel;
        /// <summary>
        /// Marshaled as a COM BSTR, so the native side sees a length-prefixed string pointer rather
        /// than a .NET string.
        /// </summary>
        [MarshalAs(UnmanagedType.BStr)]
        public string ColKey;
        public int ColIndex;
        public int ColPos;
        /// <summary>
        /// These four fields are 16-bit shorts, not ints, so together they take eight bytes before
        /// the VARIANT fields that follow.
        /// </summary>
        public short CellKind;
        public short Heading;
        public short Frozen;
        public short Merged;
        /// <summary>
        /// UnmanagedType.Struct on an object field marshals it as a COM VARIANT, so any value the
        /// runtime can convert to a VARIANT can travel here. The same applies to Picture.
        /// </summary>
        [MarshalAs(UnmanagedType.Struct)]
        public object Data;
        [MarshalAs(UnmanagedType.Struct)]
        public object Picture;
    }

    #endregion

    #region CoClasses

    /// <summary>
    /// ComImport with extern methods means no managed implementation exists. Creating the class and
    /// calling its members goes through the COM class with this GUID, and ClassInterfaceType.None
    /// generates no class interface of its own.
    /// </summary>
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("240E3C93-C2A4-11D2-8EFF-008048E27A77")]
    public class SGValueItemsClass : IsgValueItems, SGValueItems, IEnumerable
    {
        /// <summary>
        /// DispId -4 is the standard COM new-enumerator ID, and TypeLibFunc 0x41 combines the
        /// restricted (0x1) and hidden (0x40) flags. The custom marshaler wraps the native
        /// enumerator as an IEnumerator, so a foreach over this object iterates the COM collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc((short)0x41), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();

        /// <summary>
        /// SpecialName makes this the getter of an indexed ValueItem property. The data value is
        /// passed as a VARIANT and the result comes back as an SGValueItem interface pointer.
        /// </summary>
        [DispId(5)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SGValueItem get_ValueItem([In, MarshalAs(UnmanagedType.Struct)] object DataValue);
        /// <summary>
        /// Works like get_ValueItem, but looks the item up by its display value instead of its data
        /// value.
        /// </summary>
        [DispId(6)]
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SGValueItem get_DisplayItem([In, MarshalAs(UnmanagedType.Struct)] object DisplayValue);
        /// <summary>
        /// Adds a pair of a data value and a display value. If the caller omits DisplayPicture, -1
        /// is marshaled in its place as a VARIANT.
        /// </summary>
        [DispId(10)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Add([In, MarshalAs(UnmanagedType.Struct)] object DataValue, [In, MarshalAs(UnmanagedType.Struct)] object DisplayValue, [In, DefaultParameterValue(-1), MarshalAs(UnmanagedType.Struct), Optional] object DisplayPicture);
        /// <summary>
        /// Removes an entry by an integer index, whereas the two getters look items up by value.
        /// </summary>
        [DispId(11)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In] int Index);
        /// <summary>
        /// Takes no arguments and empties the whole collection in one COM call.
        /// </summary>
        [DispId(12)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RemoveAll();
    }

    #endregion

    #endregion
}
