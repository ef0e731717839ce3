/*
 * Binds the grid control's COM classes to .NET types. Each interface marked ComImport with a Guid
 * and a CoClass lets C# code write new on the interface, which the compiler turns into creating
 * the named class. A cast of a COM object to one of these interfaces becomes a QueryInterface for
 * that Guid. SGGrid also inherits the event interface, so one grid reference reaches both the
 * control's members and its event hookup. The event interface is tied by ComEventInterface to the
 * DIsgGridEvents source and its provider type. The runtime routes each add_ or remove_ call made
 * on a grid object to a provider instance that holds the connection to the control.
 */
namespace BeeGrid10
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The coclass interfaces of the grid's type library, which the import lost: each one carries
    /// the IID of the class's default interface and names the class that implements it.
    /// </summary>
    [ComImport, Guid("A463BDC4-16EB-4CCA-8999-8900C45F57BA"), CoClass(typeof(SGGridClass))]
    public interface SGGrid : IsgGrid, DIsgGridEvents_Event
    {
    }

    /// <summary>
    /// The Guid here has to match the IID of the class's default interface digit for digit. A cast
    /// or call on a COM object queries for exactly that value, so a single wrong digit still
    /// compiles and only shows up at run time as an InvalidCastException.
    /// </summary>
    [ComImport, Guid("A7542960-A71E-11D2-8ED4-008048E27A77"), CoClass(typeof(SGArrayClass))]
    public interface SGArray : IsgArray
    {
    }

    /// <summary>
    /// This Guid differs from the one on SGGroups only in the first group (5483FE48 against
    /// 5483FE43), so when editing either entry, check that group in particular against the type
    /// library.
    /// </summary>
    [ComImport, Guid("5483FE48-2A22-11D3-B729-008048E27A77"), CoClass(typeof(SGCalculationsClass))]
    public interface SGCalculations : IsgCalculations
    {
    }

    /// <summary>
    /// SGStyleConditions, SGCell and SGCells use consecutive IIDs (28D20E73, E74, E75) with equal
    /// trailing groups. Swapping two of these Guid lines would still compile, so keep each one next
    /// to its own CoClass type.
    /// </summary>
    [ComImport, Guid("28D20E74-4F3A-11D3-B75C-008048E27A77"), CoClass(typeof(SGCellClass))]
    public interface SGCell : IsgCell
    {
    }

    [ComImport, Guid("28D20E75-4F3A-11D3-B75C-008048E27A77"), CoClass(typeof(SGCellsClass))]
    public interface SGCells : IsgCells
    {
    }

    /// <summary>
    /// new SGColumn() compiles to creating an SGColumnClass and casting it back to SGColumn.
    /// Whether the control accepts a column made this way, outside a columns collection, is decided
    /// by the COM class, not by this declaration.
    /// </summary>
    [ComImport, Guid("F0A68CB0-9109-11D2-8EBB-008048E27A77"), CoClass(typeof(SGColumnClass))]
    public interface SGColumn : IsgColumn
    {
    }

    [ComImport, Guid("F0A68CB1-9109-11D2-8EBB-008048E27A77"), CoClass(typeof(SGColumnsClass))]
    public interface SGColumns : IsgColumns
    {
    }

    [ComImport, Guid("86F749D2-360F-11D3-B736-008048E27A77"), CoClass(typeof(SGConditionClass))]
    public interface SGCondition : IsgCondition
    {
    }

    [ComImport, Guid("5A77B360-9785-11D3-90C2-008048E27A77"), CoClass(typeof(SGDataObjectClass))]
    public interface SGDataObject : IsgDataObject
    {
    }

    [ComImport, Guid("CB0EF935-3104-4A0E-A5CB-42611D29A7C1"), CoClass(typeof(SGFiltersClass))]
    public interface SGFilters : IsgFilters
    {
    }

    [ComImport, Guid("35B30F02-3496-11D3-B734-008048E27A77"), CoClass(typeof(SGGroupHeadingClass))]
    public interface SGGroupHeading : IsgGroupHeading
    {
    }

    [ComImport, Guid("35B30F03-3496-11D3-B734-008048E27A77"), CoClass(typeof(SGGroupHeadingsClass))]
    public interface SGGroupHeadings : IsgGroupHeadings
    {
    }

    [ComImport, Guid("5483FE43-2A22-11D3-B729-008048E27A77"), CoClass(typeof(SGGroupsClass))]
    public interface SGGroups : IsgGroups
    {
    }

    /// <summary>
    /// SGRange, SGRanges and SGSelection likewise share all but the first group, which reads
    /// D96465D0, D2 and D4. A Guid moved between them would make the cast query for the wrong
    /// interface.
    /// </summary>
    [ComImport, Guid("D96465D0-DB03-11D2-8F2C-008048E27A77"), CoClass(typeof(SGRangeClass))]
    public interface SGRange : IsgRange
    {
    }

    [ComImport, Guid("D96465D2-DB03-11D2-8F2C-008048E27A77"), CoClass(typeof(SGRangesClass))]
    public interface SGRanges : IsgRanges
    {
    }

    /// <summary>
    /// SGRow and SGRows differ only in the last digit of the first group (ACAE77F0 and F1). SGStyle
    /// and SGStyles follow the same pattern further down (EA2CE601 and 602).
    /// </summary>
    [ComImport, Guid("ACAE77F0-E214-11D2-8F41-008048E27A77"), CoClass(typeof(SGRowClass))]
    public interface SGRow : IsgRow
    {
    }

    [ComImport, Guid("49D306E2-3625-11D3-B736-008048E27A77"), CoClass(typeof(SGRowCollectionClass))]
    public interface SGRowCollection : IsgRowCollection
    {
    }

    [ComImport, Guid("ACAE77F1-E214-11D2-8F41-008048E27A77"), CoClass(typeof(SGRowsClass))]
    public interface SGRows : IsgRows
    {
    }

    [ComImport, Guid("D96465D4-DB03-11D2-8F2C-008048E27A77"), CoClass(typeof(SGSelectionClass))]
    public interface SGSelection : IsgSelection
    {
    }

    [ComImport, Guid("EA2CE601-9388-11D2-8EC1-008048E27A77"), CoClass(typeof(SGStyleClass))]
    public interface SGStyle : IsgStyle
    {
    }

    [ComImport, Guid("28D20E73-4F3A-11D3-B75C-008048E27A77"), CoClass(typeof(SGStyleConditionsClass))]
    public interface SGStyleConditions : IsgStyleConditions
    {
    }

    [ComImport, Guid("EA2CE602-9388-11D2-8EC1-008048E27A77"), CoClass(typeof(SGStylesClass))]
    public interface SGStyles : IsgStyles
    {
    }

    /// <summary>
    /// Each coclass interface above declares no members and only extends its matching Isg
    /// interface. Its members are therefore reached through that base, and a member added here
    /// would have no slot in the COM interface behind the Guid.
    /// </summary>
    [ComImport, Guid("240E3C91-C2A4-11D2-8EFF-008048E27A77"), CoClass(typeof(SGValueItemsClass))]
    public interface SGValueItems : IsgValueItems
    {
    }

    /// <summary>
    /// Coclass interfaces that member signatures name but whose interface and class the import
    /// holds neither of; no caller reaches a member of them.
    /// </summary>
    public interface SGCalculation
    {
    }

    /// <summary>
    /// These carry no ComImport, Guid or CoClass, so they are ordinary managed interfaces. Writing
    /// new on one of them does not compile, and no COM class is bound to them by these
    /// declarations.
    /// </summary>
    public interface SGFilter
    {
    }

    public interface SGGroup
    {
    }

    public interface SGRowBuffer
    {
    }

    public interface SGStyleCondition
    {
    }

    public interface SGValueItem
    {
    }

    /// <summary>
    /// The grid's event interface, in the add_/remove_ form DIsgGridEvents_EventProvider implements.
    /// </summary>
    [ComEventInterface(typeof(DIsgGridEvents), typeof(DIsgGridEvents_EventProvider))]
    [ComVisible(false)]
    public interface DIsgGridEvents_Event
    {
        /// <summary>
        /// These are declared as methods, not as C# events, so subscribers call add_X and remove_X
        /// directly, and += is not available through this interface. The first such call on a grid
        /// object makes the runtime create a DIsgGridEvents_EventProvider, which connects to the
        /// control's DIsgGridEvents source.
        /// </summary>
        void add_PostMessageEvent(DIsgGridEvents_PostMessageEventEventHandler h);
        /// <summary>
        /// Each remove_ takes the same delegate type as its add_. Every pair declared here has to
        /// exist on DIsgGridEvents_EventProvider, because calls made on the grid are forwarded to
        /// an instance of that type.
        /// </summary>
        void remove_PostMessageEvent(DIsgGridEvents_PostMessageEventEventHandler h);
        void add_AfterGroupChange(DIsgGridEvents_AfterGroupChangeEventHandler h);
        void remove_AfterGroupChange(DIsgGridEvents_AfterGroupChangeEventHandler h);
        void add_BeforeGroupChange(DIsgGridEvents_BeforeGroupChangeEventHandler h);
        void remove_BeforeGroupChange(DIsgGridEvents_BeforeGroupChangeEventHandler h);
        void add_GroupByBoxHeaderClick(DIsgGridEvents_GroupByBoxHeaderClickEventHandler h);
        void remove_GroupByBoxHeaderClick(DIsgGridEvents_GroupByBoxHeaderClickEventHandler h);
        void add_FormatText(DIsgGridEvents_FormatTextEventHandler h);
        void remove_FormatText(DIsgGridEvents_FormatTextEventHandler h);
        void add_VirtualWriteData(DIsgGridEvents_VirtualWriteDataEventHandler h);
        void remove_VirtualWriteData(DIsgGridEvents_VirtualWriteDataEventHandler h);
        void add_VirtualReadData(DIsgGridEvents_VirtualReadDataEventHandler h);
        void remove_VirtualReadData(DIsgGridEvents_VirtualReadDataEventHandler h);
        void add_VirtualDeleteRow(DIsgGridEvents_VirtualDeleteRowEventHandler h);
        void remove_VirtualDeleteRow(DIsgGridEvents_VirtualDeleteRowEventHandler h);
        void add_VirtualAddRow(DIsgGridEvents_VirtualAddRowEventHandler h);
        void remove_VirtualAddRow(DIsgGridEvents_VirtualAddRowEventHandler h);
        void add_FetchCellStyle(DIsgGridEvents_FetchCellStyleEventHandler h);
        void remove_FetchCellStyle(DIsgGridEvents_FetchCellStyleEventHandler h);
        /// <summary>
        /// The order of the pairs means nothing to COM. Calls go to the provider as managed
        /// interface calls, so pairs can be moved, but renaming one needs the same change on the
        /// provider.
        /// </summary>
        void add_DropDownOpen(DIsgGridEvents_DropDownOpenEventHandler h);
        void remove_DropDownOpen(DIsgGridEvents_DropDownOpenEventHandler h);
        void add_OLEDragDrop(DIsgGridEvents_OLEDragDropEventHandler h);
        void remove_OLEDragDrop(DIsgGridEvents_OLEDragDropEventHandler h);
        void add_OLEDragOver(DIsgGridEvents_OLEDragOverEventHandler h);
        void remove_OLEDragOver(DIsgGridEvents_OLEDragOverEventHandler h);
        void add_OLECompleteDrag(DIsgGridEvents_OLECompleteDragEventHandler h);
        void remove_OLECompleteDrag(DIsgGridEvents_OLECompleteDragEventHandler h);
        void add_OLESetData(DIsgGridEvents_OLESetDataEventHandler h);
        void remove_OLESetData(DIsgGridEvents_OLESetDataEventHandler h);
        void add_OLEGiveFeedback(DIsgGridEvents_OLEGiveFeedbackEventHandler h);
        void remove_OLEGiveFeedback(DIsgGridEvents_OLEGiveFeedbackEventHandler h);
        void add_OLEStartDrag(DIsgGridEvents_OLEStartDragEventHandler h);
        void remove_OLEStartDrag(DIsgGridEvents_OLEStartDragEventHandler h);
        void add_ValueItemError(DIsgGridEvents_ValueItemErrorEventHandler h);
        void remove_ValueItemError(DIsgGridEvents_ValueItemErrorEventHandler h);
        void add_DataSourceChanged(DIsgGridEvents_DataSourceChangedEventHandler h);
        void remove_DataSourceChanged(DIsgGridEvents_DataSourceChangedEventHandler h);
        void add_AfterScroll(DIsgGridEvents_AfterScrollEventHandler h);
        void remove_AfterScroll(DIsgGridEvents_AfterScrollEventHandler h);
        void add_FetchColumnData(DIsgGridEvents_FetchColumnDataEventHandler h);
        void remove_FetchColumnData(DIsgGridEvents_FetchColumnDataEventHandler h);
        void add_AfterClickSort(DIsgGridEvents_AfterClickSortEventHandler h);
        void remove_AfterClickSort(DIsgGridEvents_AfterClickSortEventHandler h);
        void add_BeforeClickSort(DIsgGridEvents_BeforeClickSortEventHandler h);
        void remove_BeforeClickSort(DIsgGridEvents_BeforeClickSortEventHandler h);
        void add_CompareCells(DIsgGridEvents_CompareCellsEventHandler h);
        void remove_CompareCells(DIsgGridEvents_CompareCellsEventHandler h);
        void add_AfterGroupCollapse(DIsgGridEvents_AfterGroupCollapseEventHandler h);
        void remove_AfterGroupCollapse(DIsgGridEvents_AfterGroupCollapseEventHandler h);
        void add_AfterGroupExpand(DIsgGridEvents_AfterGroupExpandEventHandler h);
        void remove_AfterGroupExpand(DIsgGridEvents_AfterGroupExpandEventHandler h);
        void add_FetchGroupFooterText(DIsgGridEvents_FetchGroupFooterTextEventHandler h);
        void remove_FetchGroupFooterText(DIsgGridEvents_FetchGroupFooterTextEventHandler h);
        void add_FetchGroupFooterStyle(DIsgGridEvents_FetchGroupFooterStyleEventHandler h);
        void remove_FetchGroupFooterStyle(DIsgGridEvents_FetchGroupFooterStyleEventHandler h);
        void add_FetchGroupHeaderData(DIsgGridEvents_FetchGroupHeaderDataEventHandler h);
        void remove_FetchGroupHeaderData(DIsgGridEvents_FetchGroupHeaderDataEventHandler h);
        void add_FetchGroupHeaderStyle(DIsgGridEvents_FetchGroupHeaderStyleEventHandler h);
        void remove_FetchGroupHeaderStyle(DIsgGridEvents_FetchGroupHeaderStyleEventHandler h);
        void add_FetchCellTip(DIsgGridEvents_FetchCellTipEventHandler h);
        void remove_FetchCellTip(DIsgGridEvents_FetchCellTipEventHandler h);
        void add_FetchScrollTip(DIsgGridEvents_FetchScrollTipEventHandler h);
        void remove_FetchScrollTip(DIsgGridEvents_FetchScrollTipEventHandler h);
        /// <summary>
        /// Before and After variants of an operation are separate pairs with their own delegate
        /// types. A subscriber that wants both sides registers with each add_ separately.
        /// </summary>
        void add_SelChange(DIsgGridEvents_SelChangeEventHandler h);
        void remove_SelChange(DIsgGridEvents_SelChangeEventHandler h);
        void add_RowColChange(DIsgGridEvents_RowColChangeEventHandler h);
        void remove_RowColChange(DIsgGridEvents_RowColChangeEventHandler h);
        void add_BeforeRowColChange(DIsgGridEvents_BeforeRowColChangeEventHandler h);
        void remove_BeforeRowColChange(DIsgGridEvents_BeforeRowColChangeEventHandler h);
        void add_RowHide(DIsgGridEvents_RowHideEventHandler h);
        void remove_RowHide(DIsgGridEvents_RowHideEventHandler h);
        void add_RowResize(DIsgGridEvents_RowResizeEventHandler h);
        void remove_RowResize(DIsgGridEvents_RowResizeEventHandler h);
        void add_RowMove(DIsgGridEvents_RowMoveEventHandler h);
        void remove_RowMove(DIsgGridEvents_RowMoveEventHandler h);
        void add_ColHide(DIsgGridEvents_ColHideEventHandler h);
        void remove_ColHide(DIsgGridEvents_ColHideEventHandler h);
        void add_ColResize(DIsgGridEvents_ColResizeEventHandler h);
        void remove_ColResize(DIsgGridEvents_ColResizeEventHandler h);
        void add_ColMove(DIsgGridEvents_ColMoveEventHandler h);
        void remove_ColMove(DIsgGridEvents_ColMoveEventHandler h);
        void add_ButtonClick(DIsgGridEvents_ButtonClickEventHandler h);
        void remove_ButtonClick(DIsgGridEvents_ButtonClickEventHandler h);
        void add_AfterInsert(DIsgGridEvents_AfterInsertEventHandler h);
        void remove_AfterInsert(DIsgGridEvents_AfterInsertEventHandler h);
        void add_BeforeInsert(DIsgGridEvents_BeforeInsertEventHandler h);
        void remove_BeforeInsert(DIsgGridEvents_BeforeInsertEventHandler h);
        void add_AfterDelete(DIsgGridEvents_AfterDeleteEventHandler h);
        void remove_AfterDelete(DIsgGridEvents_AfterDeleteEventHandler h);
        void add_BeforeDelete(DIsgGridEvents_BeforeDeleteEventHandler h);
        void remove_BeforeDelete(DIsgGridEvents_BeforeDeleteEventHandler h);
        void add_AfterUpdate(DIsgGridEvents_AfterUpdateEventHandler h);
        void remove_AfterUpdate(DIsgGridEvents_AfterUpdateEventHandler h);
        void add_BeforeUpdate(DIsgGridEvents_BeforeUpdateEventHandler h);
        void remove_BeforeUpdate(DIsgGridEvents_BeforeUpdateEventHandler h);
        /// <summary>
        /// The provider is created per grid object, so handlers added on one grid are not raised
        /// for another. Each grid needs its own subscriptions.
        /// </summary>
        void add_Error(DIsgGridEvents_ErrorEventHandler h);
        void remove_Error(DIsgGridEvents_ErrorEventHandler h);
        void add_OnInit(DIsgGridEvents_OnInitEventHandler h);
        void remove_OnInit(DIsgGridEvents_OnInitEventHandler h);
        void add_RowHeadClick(DIsgGridEvents_RowHeadClickEventHandler h);
        void remove_RowHeadClick(DIsgGridEvents_RowHeadClickEventHandler h);
        void add_ColHeadClick(DIsgGridEvents_ColHeadClickEventHandler h);
        void remove_ColHeadClick(DIsgGridEvents_ColHeadClickEventHandler h);
        void add_Change(DIsgGridEvents_ChangeEventHandler h);
        void remove_Change(DIsgGridEvents_ChangeEventHandler h);
        void add_KeyUpEdit(DIsgGridEvents_KeyUpEditEventHandler h);
        void remove_KeyUpEdit(DIsgGridEvents_KeyUpEditEventHandler h);
        void add_KeyPressEdit(DIsgGridEvents_KeyPressEditEventHandler h);
        void remove_KeyPressEdit(DIsgGridEvents_KeyPressEditEventHandler h);
        void add_KeyDownEdit(DIsgGridEvents_KeyDownEditEventHandler h);
        void remove_KeyDownEdit(DIsgGridEvents_KeyDownEditEventHandler h);
        void add_ValidateEdit(DIsgGridEvents_ValidateEditEventHandler h);
        void remove_ValidateEdit(DIsgGridEvents_ValidateEditEventHandler h);
        void add_AfterEdit(DIsgGridEvents_AfterEditEventHandler h);
        void remove_AfterEdit(DIsgGridEvents_AfterEditEventHandler h);
        void add_BeforeEdit(DIsgGridEvents_BeforeEditEventHandler h);
        void remove_BeforeEdit(DIsgGridEvents_BeforeEditEventHandler h);
        void add_MouseUp(DIsgGridEvents_MouseUpEventHandler h);
        void remove_MouseUp(DIsgGridEvents_MouseUpEventHandler h);
        void add_MouseMove(DIsgGridEvents_MouseMoveEventHandler h);
        void remove_MouseMove(DIsgGridEvents_MouseMoveEventHandler h);
        void add_MouseDown(DIsgGridEvents_MouseDownEventHandler h);
        void remove_MouseDown(DIsgGridEvents_MouseDownEventHandler h);
        void add_KeyUp(DIsgGridEvents_KeyUpEventHandler h);
        void remove_KeyUp(DIsgGridEvents_KeyUpEventHandler h);
        void add_KeyPress(DIsgGridEvents_KeyPressEventHandler h);
        void remove_KeyPress(DIsgGridEvents_KeyPressEventHandler h);
        void add_KeyDown(DIsgGridEvents_KeyDownEventHandler h);
        void remove_KeyDown(DIsgGridEvents_KeyDownEventHandler h);
        void add_DblClick(DIsgGridEvents_DblClickEventHandler h);
        void remove_DblClick(DIsgGridEvents_DblClickEventHandler h);
        /// <summary>
        /// Click is the last pair. A new event from the DIsgGridEvents source needs a new
        /// add_/remove_ pair here, a delegate type, and matching members on the provider before it
        /// can be subscribed to.
        /// </summary>
        void add_Click(DIsgGridEvents_ClickEventHandler h);
        void remove_Click(DIsgGridEvents_ClickEventHandler h);
    }
}
