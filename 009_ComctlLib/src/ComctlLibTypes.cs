// Types of this library that its classes, interfaces and the Ax wrappers name but that were
// missing: the coclass interfaces, the event interfaces, IPanel, INodes, ITreeViewEvents and
// some enums.
namespace ComctlLib
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    // Coclass interfaces: each names its coclass's default interface (and event interface); a
    // known default-interface IID is the coclass interface's Guid.
    [ComImport, Guid("7791BA40-E020-11CF-8E74-00A0C90F26F8"), CoClass(typeof(ButtonsClass))]
    public interface Buttons : IButtons
    {
    }

    /// <summary>
    /// With ComImport and CoClass, C# compiles new ColumnHeaders() into creating ColumnHeadersClass
    /// and returning it cast to this interface.
    /// </summary>
    [ComImport, Guid("F4D83603-895E-11D0-B0A6-000000000000"), CoClass(typeof(ColumnHeadersClass))]
    public interface ColumnHeaders : IColumnHeaders
    {
    }

    [ComImport, Guid("EC0AB1C0-6CAB-11CF-8998-00AA00688B10"), CoClass(typeof(ControlsClass))]
    public interface Controls : IControls
    {
    }

    /// <summary>
    /// Derives from ComCtl2.IVBDataObject, so every OLE drag event here that takes a ref DataObject
    /// works with that interface's members.
    /// </summary>
    [ComImport, Guid("2334D2B1-713E-11CF-8AE5-00AA00C00905"), CoClass(typeof(DataObjectClass))]
    public interface DataObject : ComCtl2.IVBDataObject
    {
    }

    [ComImport, Guid("2334D2B3-713E-11CF-8AE5-00AA00C00905"), CoClass(typeof(DataObjectFilesClass))]
    public interface DataObjectFiles : ComCtl2.IVBDataObjectFiles
    {
    }

    [ComImport, Guid("F4D83601-895E-11D0-B0A6-000000000000"), CoClass(typeof(ListItemsClass))]
    public interface ListItems : IListItems
    {
    }

    /// <summary>
    /// Inherits the control interface and the event interface together, so one reference gives both
    /// the members and the event surface.
    /// </summary>
    [ComImport, Guid("F4D83600-895E-11D0-B0A6-000000000000"), CoClass(typeof(ListViewClass))]
    public interface ListView : IListView, ListViewEvents_Event
    {
    }

    [ComImport, Guid("7791BA62-E020-11CF-8E74-00A0C90F26F8"), CoClass(typeof(NodeClass))]
    public interface Node : INode
    {
    }

    /// <summary>
    /// Declares neither ComImport nor Guid, so the new Nodes() form that CoClass enables on
    /// ComImport interfaces does not apply to it; its members come from INodes.
    /// </summary>
    [CoClass(typeof(NodesClass))]
    public interface Nodes : INodes
    {
    }

    /// <summary>
    /// Like Nodes, it has no ComImport or Guid; PanelClick and PanelDblClick pass it as an
    /// interface pointer.
    /// </summary>
    [CoClass(typeof(PanelClass))]
    public interface Panel : IPanel
    {
    }

    [ComImport, Guid("2C787A50-E01C-11CF-8E74-00A0C90F26F8"), CoClass(typeof(PanelsClass))]
    public interface Panels : IPanels
    {
    }

    [ComImport, Guid("E6E17E84-DF38-11CF-8E74-00A0C90F26F8"), CoClass(typeof(ProgressBarClass))]
    public interface ProgressBar : IProgressBar, IProgressBarEvents_Event
    {
    }

    [ComImport, Guid("E6E17E86-DF38-11CF-8E74-00A0C90F26F8"), CoClass(typeof(SliderClass))]
    public interface Slider : ISlider, ISliderEvents_Event
    {
    }

    [ComImport, Guid("E6E17E88-DF38-11CF-8E74-00A0C90F26F8"), CoClass(typeof(StatusBarClass))]
    public interface StatusBar : IStatusBar, IStatusBarEvents_Event
    {
    }

    [ComImport, Guid("E6E17E8A-DF38-11CF-8E74-00A0C90F26F8"), CoClass(typeof(TabStripClass))]
    public interface TabStrip : ITabStrip, ITabStripEvents_Event
    {
    }

    [ComImport, Guid("7791BA50-E020-11CF-8E74-00A0C90F26F8"), CoClass(typeof(TabsClass))]
    public interface Tabs : ITabs
    {
    }

    [ComImport, Guid("E6E17E8C-DF38-11CF-8E74-00A0C90F26F8"), CoClass(typeof(ToolbarClass))]
    public interface Toolbar : IToolbar, IToolbarEvents_Event
    {
    }

    [ComImport, Guid("E6E17E8E-DF38-11CF-8E74-00A0C90F26F8"), CoClass(typeof(TreeViewClass))]
    public interface TreeView : ITreeView, ITreeViewEvents_Event
    {
    }

    /// <summary>
    /// Has a Guid but no CoClass, so it cannot be created with new; it is only a type that objects
    /// can be cast to.
    /// </summary>
    [ComImport, Guid("0713E953-850A-101B-AFC0-4210102A8DA7")]
    public interface Button : IButton
    {
    }

    /// <summary>
    /// Its members come from IColumnHeader11, not from a same-named IColumnHeader.
    /// </summary>
    [ComImport, Guid("BF877896-E026-11CF-8E74-00A0C90F26F8")]
    public interface ColumnHeader : IColumnHeader11
    {
    }

    [ComImport, Guid("E6E17E80-DF38-11CF-8E74-00A0C90F26F8")]
    public interface ImageList : IImageList
    {
    }

    [ComImport, Guid("8556BCD2-E01E-11CF-8E74-00A0C90F26F8")]
    public interface ListImage : IImage
    {
    }

    [ComImport, Guid("8556BCD0-E01E-11CF-8E74-00A0C90F26F8")]
    public interface ListImages : IImages
    {
    }

    [ComImport, Guid("F4D83602-895E-11D0-B0A6-000000000000")]
    public interface ListItem : IListItem
    {
    }

    [ComImport, Guid("0713E944-850A-101B-AFC0-4210102A8DA7")]
    public interface Tab : ITab10
    {
    }

    // Event interfaces of the controls' coclasses. The controls' events reach .NET through the Ax
    // wrappers' sinks on the source interfaces; no code subscribes through these, so they declare
    // no events.
    [ComVisible(false)]
    public interface IProgressBarEvents_Event
    {
    }

    /// <summary>
    /// ComVisible(false) keeps it out of any exported type library; Slider inherits it to name its
    /// event surface.
    /// </summary>
    [ComVisible(false)]
    public interface ISliderEvents_Event
    {
    }

    [ComVisible(false)]
    public interface IStatusBarEvents_Event
    {
    }

    [ComVisible(false)]
    public interface ITabStripEvents_Event
    {
    }

    [ComVisible(false)]
    public interface IToolbarEvents_Event
    {
    }

    [ComVisible(false)]
    public interface ITreeViewEvents_Event
    {
    }

    [ComVisible(false)]
    public interface ListViewEvents_Event
    {
    }

    /// <summary>
    /// The status bar panel's interface, with the members PanelClass implements.
    /// </summary>
    public interface IPanel
    {
        /// <summary>
        /// Getter and setter both use DispId 11 and marshal the text as a BSTR.
        /// </summary>
        [DispId(11)]
        string Text { [DispId(11)][return: MarshalAs(UnmanagedType.BStr)] get; [DispId(11)][param: MarshalAs(UnmanagedType.BStr)] set; }

        /// <summary>
        /// The let form of a picture property on DispId 9, taking an IPictureDisp by value.
        /// </summary>
        [DispId(9), SpecialName]
        void let_Picture([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppPicture);
    }

    /// <summary>
    /// The tree view's node collection, with the members NodesClass implements.
    /// </summary>
    public interface INodes : IEnumerable
    {
        /// <summary>
        /// All six arguments are VARIANTs passed by reference and marked Optional; the new node
        /// comes back as a Node interface.
        /// </summary>
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Node Add([In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Relative, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Relationship, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Key, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Text, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Image, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object SelectedImage);

        [DispId(3)]
        void Clear();

        /// <summary>
        /// get_Item and set_Item share DispId 4 as the read and write halves of one indexed
        /// property, with the index passed as a VARIANT.
        /// </summary>
        [DispId(4), SpecialName]
        [return: MarshalAs(UnmanagedType.Interface)]
        Node get_Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);

        [DispId(4), SpecialName]
        void set_Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index, [In, MarshalAs(UnmanagedType.Interface)] Node ppNode);

        /// <summary>
        /// Uses the same VARIANT index form as get_Item, so any index the item accessor accepts can
        /// be passed here.
        /// </summary>
        [DispId(5)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);

        /// <summary>
        /// DispId -4 is the standard enumerator number; the custom marshaler wraps the returned
        /// IEnumVARIANT as an IEnumerator, which is what lets foreach walk the nodes, and new hides
        /// IEnumerable.GetEnumerator.
        /// </summary>
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// The tree view's source interface: the control calls these on each connected sink.
    /// </summary>
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface ITreeViewEvents
    {
        /// <summary>
        /// Cancel is passed by reference, so the control reads back whatever value the handler
        /// leaves in it.
        /// </summary>
        void BeforeLabelEdit(ref short Cancel);
        /// <summary>
        /// Both Cancel and NewString are by reference, so a handler can change the edited text as
        /// well as cancel the edit.
        /// </summary>
        void AfterLabelEdit(ref short Cancel, [MarshalAs(UnmanagedType.BStr)] ref string NewString);
        /// <summary>
        /// The node is passed as a plain interface pointer, not by reference, so the handler cannot
        /// substitute a different node.
        /// </summary>
        void Collapse([MarshalAs(UnmanagedType.Interface)] Node Node);
        void Expand([MarshalAs(UnmanagedType.Interface)] Node Node);
        void NodeClick([MarshalAs(UnmanagedType.Interface)] Node Node);
        /// <summary>
        /// Declared in the order KeyDown, KeyUp, KeyPress while their DispIds are -602, -604 and
        /// -603; on a dispatch interface the numbers, not the order, select the handler.
        /// </summary>
        [DispId(-602)]
        void KeyDown(ref short KeyCode, short Shift);
        [DispId(-604)]
        void KeyUp(ref short KeyCode, short Shift);
        [DispId(-603)]
        void KeyPress(ref short KeyAscii);
        [DispId(-605)]
        void MouseDown(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [DispId(-606)]
        void MouseMove(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [DispId(-607)]
        void MouseUp(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [DispId(-600)]
        void Click();
        [DispId(-601)]
        void DblClick();
        /// <summary>
        /// DispIds 1550 to 1555 match the drag events of the slider and status bar sinks one for
        /// one.
        /// </summary>
        [DispId(1550)]
        void OLEStartDrag([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int AllowedEffects);
        [DispId(1551)]
        void OLEGiveFeedback([In, Out] ref int Effect, [In, Out] ref bool DefaultCursors);
        [DispId(1552)]
        void OLESetData([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref short DataFormat);
        [DispId(1553)]
        void OLECompleteDrag([In, Out] ref int Effect);
        /// <summary>
        /// Every argument is in/out, so a handler's changes to any of them, not just Effect, are
        /// read back by the control.
        /// </summary>
        [DispId(1554)]
        void OLEDragOver([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y, [In, Out] ref short State);
        [DispId(1555)]
        void OLEDragDrop([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);
    }

    /// <summary>
    /// Implicit values give ccFlat 0 and cc3D 1; the control receives these integers, so reordering
    /// members changes what it is sent.
    /// </summary>
    public enum AppearanceConstants
    {
        ccFlat,
        cc3D
    }

    public enum BorderStyleConstants
    {
        ccNone,
        ccFixedSingle
    }

    /// <summary>
    /// Values run 0 to 4 from tbrDefault to tbrPlaceholder; inserting a member shifts every later
    /// value.
    /// </summary>
    public enum ButtonStyleConstants
    {
        tbrDefault,
        tbrCheck,
        tbrButtonGroup,
        tbrSeparator,
        tbrPlaceholder
    }

    /// <summary>
    /// tvwAutomatic is 0 and tvwManual is 1, the integers LabelEdit sends on DispId 5.
    /// </summary>
    public enum LabelEditConstants
    {
        tvwAutomatic,
        tvwManual
    }

    /// <summary>
    /// lvwNone 0, lvwAutoLeft 1, lvwAutoTop 2, all taken from declaration order.
    /// </summary>
    public enum ListArrangeConstants
    {
        lvwNone,
        lvwAutoLeft,
        lvwAutoTop
    }

    /// <summary>
    /// lvwColumnLeft 0, lvwColumnRight 1, lvwColumnCenter 2; right comes before center, so the
    /// values do not follow a left-center-right order.
    /// </summary>
    public enum ListColumnAlignmentConstants
    {
        lvwColumnLeft,
        lvwColumnRight,
        lvwColumnCenter
    }
}
