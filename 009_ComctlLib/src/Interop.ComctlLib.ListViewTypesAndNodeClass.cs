/*
 * Declares the managed COM interop surface for a list view control and a tree node: enumerations
 * that mirror the control's constants, delegates that give its events managed signatures,
 * runtime-implemented wrapper classes, and a dispatch-only event interface. No member has a
 * managed body. The runtime routes each call on ListViewClass, ListItemsClass and NodeClass to the
 * COM object named by the class Guid. Events run the other way: the control invokes ListViewEvents
 * members by DispId, and ComSourceInterfaces ties that interface to the delegate-based
 * ListViewEvents_Event surface. Each MarshalAs decides whether a value crosses as a BSTR, a
 * VARIANT, an IDispatch or an interface pointer.
 */
namespace ComctlLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Reflection;
    using System.Collections;
    using System.Runtime.InteropServices;

    /// <summary>
    /// These values cross to the control as plain integers, so they must keep matching the
    /// control's own numbers; renumbering a member would make the control receive a different view
    /// mode.
    /// </summary>
    [Guid("5ACBB953-5C57-11CF-8993-00AA00688B10")]
    public enum ListViewConstants
    {
        lvwIcon = 0,
        lvwSmallIcon = 1,
        lvwList = 2,
        lvwReport = 3
    }

    [Guid("5ACBB951-5C57-11CF-8993-00AA00688B10")]
    public enum ListLabelEditConstants
    {
        lvwAutomatic = 0,
        lvwManual = 1
    }

    [Guid("5ACBB952-5C57-11CF-8993-00AA00688B10")]
    public enum ListSortOrderConstants
    {
        /// <summary>
        /// The sort order enums also travel as integers, so lvwAscending must stay 0 and
        /// lvwDescending 1.
        /// </summary>
        lvwAscending = 0,
        lvwDescending = 1
    }

    [Guid("3B7C1284-D78F-101B-B9B5-04021C009402")]
    public enum MousePointerConstants
    {
        ccDefault = 0,
        ccArrow = 1,
        ccCross = 2,
        ccIBeam = 3,
        ccIcon = 4,
        ccSize = 5,
        ccSizeNESW = 6,
        ccSizeNS = 7,
        ccSizeNWSE = 8,
        ccSizeEW = 9,
        ccUpArrow = 10,
        ccHourglass = 11,
        ccNoDrop = 12,
        ccArrowHourglass = 13,
        ccArrowQuestion = 14,
        ccSizeAll = 15,
        /// <summary>
        /// No member covers 16 through 98, but a cast integer in that range is still a legal value
        /// of this enum; it simply has no name.
        /// </summary>
        ccCustom = 99
    }

    /// <summary>
    /// These delegates shape the managed event signatures of ListViewEvents_Event.
    /// </summary>
    [ComVisible(false)]
    public delegate void ListViewEvents_AfterLabelEditEventHandler(ref short Cancel, [MarshalAs(UnmanagedType.BStr)] ref string NewString);

    /// <summary>
    /// Cancel is passed by reference, so a handler's assignment is marshalled back to the control
    /// when the handler returns.
    /// </summary>
    [ComVisible(false)]
    public delegate void ListViewEvents_BeforeLabelEditEventHandler(ref short Cancel);

    [ComVisible(false)]
    public delegate void ListViewEvents_ClickEventHandler();

    /// <summary>
    /// The column arrives as a live interface pointer, not a copy, so calls on it reach the
    /// control's own object.
    /// </summary>
    [ComVisible(false)]
    public delegate void ListViewEvents_ColumnClickEventHandler([MarshalAs(UnmanagedType.Interface)] ColumnHeader ColumnHeader);

    [ComVisible(false)]
    public delegate void ListViewEvents_DblClickEventHandler();

    [ComVisible(false)]
    public delegate void ListViewEvents_ItemClickEventHandler([MarshalAs(UnmanagedType.Interface)] ListItem Item);

    /// <summary>
    /// Only KeyCode is by reference; Shift is passed by value, so a handler can change the key but
    /// not the modifier state.
    /// </summary>
    [ComVisible(false)]
    public delegate void ListViewEvents_KeyDownEventHandler(ref short KeyCode, short Shift);

    [ComVisible(false)]
    public delegate void ListViewEvents_KeyPressEventHandler(ref short KeyAscii);

    [ComVisible(false)]
    public delegate void ListViewEvents_KeyUpEventHandler(ref short KeyCode, short Shift);

    /// <summary>
    /// The mouse events take integer pixel positions, while the OLE drag delegates below take
    /// floats passed by reference.
    /// </summary>
    [ComVisible(false)]
    public delegate void ListViewEvents_MouseDownEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    [ComVisible(false)]
    public delegate void ListViewEvents_MouseMoveEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    [ComVisible(false)]
    public delegate void ListViewEvents_MouseUpEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    [ComVisible(false)]
    public delegate void ListViewEvents_OLECompleteDragEventHandler([In, Out] ref int Effect);

    /// <summary>
    /// Every parameter is In/Out by reference, so changes a handler makes to Data, Effect or the
    /// coordinates are marshalled back to the control.
    /// </summary>
    [ComVisible(false)]
    public delegate void ListViewEvents_OLEDragDropEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);

    [ComVisible(false)]
    public delegate void ListViewEvents_OLEDragOverEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y, [In, Out] ref short State);

    [ComVisible(false)]
    public delegate void ListViewEvents_OLEGiveFeedbackEventHandler([In, Out] ref int Effect, [In, Out] ref bool DefaultCursors);

    [ComVisible(false)]
    public delegate void ListViewEvents_OLESetDataEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref short DataFormat);

    [ComVisible(false)]
    public delegate void ListViewEvents_OLEStartDragEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int AllowedEffects);

    /// <summary>
    /// ComImport with a Guid makes `new ListViewClass()` create the COM object rather than a
    /// managed one. The ComSourceInterfaces string is a double-null-terminated list that names
    /// ListViewEvents as the event source.
    /// </summary>
    [Guid("58da8d8a-9d6a-101b-afc0-4210102a8da7"), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("ComctlLib.ListViewEvents\0\0"), ComImport, TypeLibType((short) 0x26)]
    public class ListViewClass : IListView, ComctlLib.ListView, ComctlLib.ListViewEvents_Event
    {
        /// <summary>
        /// The let_ prefix and SpecialName mark this as a property-put accessor. The item is passed
        /// as a VARIANT by reference, so no type check happens on the managed side.
        /// </summary>
        [DispId(3), SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void let_DropHighlight([In, MarshalAs(UnmanagedType.Struct)] ref object ppIListItem);
        /// <summary>
        /// sz is sent as a BSTR, and the three optional VARIANTs may be given Type.Missing to leave
        /// them unspecified for the control.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(19)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern ComctlLib.ListItem FindItem([MarshalAs(UnmanagedType.BStr), In] string sz, [Optional, MarshalAs(UnmanagedType.Struct), In] ref object Where, [Optional, In, MarshalAs(UnmanagedType.Struct)] ref object Index, [In, Optional, MarshalAs(UnmanagedType.Struct)] ref object fPartial);
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(20)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern ComctlLib.ListItem GetFirstVisible();
        /// <summary>
        /// The coordinates are floats here, not the integer pixel aliases used by the mouse events,
        /// so callers must not assume that event positions can be passed in directly.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(21)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern ComctlLib.ListItem HitTest([In] float x, [In] float y);
        [DispId(22)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void StartLabelEdit();
        [DispId(1552)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void OLEDrag();
        /// <summary>
        /// DispId -550 is the standard OLE Refresh identifier. PreserveSig means a failing HRESULT
        /// is not raised as an exception, unlike members without it.
        /// </summary>
        [DispId(-550)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Refresh();
        /// <summary>
        /// TypeLibFunc 0x40 is the hidden flag, so type browsers do not list AboutBox even though
        /// it can be called.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc((short) 0x40)]
        public virtual extern void AboutBox();
        /// <summary>
        /// Unlike the other setters, MouseIcon takes a typed IPictureDisp pointer rather than a
        /// VARIANT or an IDispatch.
        /// </summary>
        [DispId(10), SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);
        [DispId(13), SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void let_SelectedItem([MarshalAs(UnmanagedType.Struct), In] ref object ppListItem);
        /// <summary>
        /// Any automation object can be passed here, because it is marshalled only as IDispatch;
        /// whether it is usable as an image list is left to the control.
        /// </summary>
        [DispId(14), SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void let_SmallIcons([In, MarshalAs(UnmanagedType.IDispatch)] object ppImageList);
        [DispId(6), SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void let_Icons([In, MarshalAs(UnmanagedType.IDispatch)] object ppIcons);
    }

    /// <summary>
    /// ListItemsClass also implements IEnumerable, so the collection supports foreach through the
    /// GetEnumerator below.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), Guid("0713e8c4-850a-101b-afc0-4210102a8da7"), ComImport, TypeLibType((short) 2)]
    public class ListItemsClass : IListItems, ComctlLib.ListItems, IEnumerable
    {
        /// <summary>
        /// All five arguments are optional VARIANTs by reference. Callers pass Type.Missing for the
        /// ones they skip, and the returned ListItem is an interface pointer into the control.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        public virtual extern ComctlLib.ListItem Add([In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Index, [Optional, MarshalAs(UnmanagedType.Struct), In] ref object Key, [Optional, MarshalAs(UnmanagedType.Struct), In] ref object Text, [Optional, In, MarshalAs(UnmanagedType.Struct)] ref object Icon, [Optional, In, MarshalAs(UnmanagedType.Struct)] ref object SmallIcon);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Clear();
        /// <summary>
        /// Index is a VARIANT, so any value type is accepted at compile time, and a bad value only
        /// fails inside the COM call.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        public virtual extern ComctlLib.ListItem get_Item([MarshalAs(UnmanagedType.Struct), In] ref object Index);
        /// <summary>
        /// Remove takes its Index as a VARIANT in the same way as get_Item.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// DispId -4 is the standard new-enumerator identifier. The custom marshaler wraps the
        /// returned IEnumVARIANT as an IEnumerator, which is how foreach over ListItemsClass works.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4), TypeLibFunc((short) 0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern IEnumerator GetEnumerator();
    }

    /// <summary>
    /// InterfaceType 2 makes this a dispatch-only interface, so the control finds each handler by
    /// DispId alone. Changing a DispId would stop that event from arriving.
    /// </summary>
    [ComImport, Guid("58da8d8c-9d6a-101b-afc0-4210102a8da7"), TypeLibType((short) 0x1080), InterfaceType((short) 2)]
    public interface ListViewEvents
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void BeforeLabelEdit(ref short Cancel);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void AfterLabelEdit(ref short Cancel, [MarshalAs(UnmanagedType.BStr)] ref string NewString);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void ColumnClick([MarshalAs(UnmanagedType.Interface)] ComctlLib.ColumnHeader ColumnHeader);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void ItemClick([MarshalAs(UnmanagedType.Interface)] ComctlLib.ListItem Item);
        /// <summary>
        /// KeyDown, KeyPress and KeyUp use -602, -603 and -604. Because dispatch goes by
        /// identifier, the declaration order here does not have to follow the numbers.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-602)]
        void KeyDown(ref short KeyCode, short Shift);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-604)]
        void KeyUp(ref short KeyCode, short Shift);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-603)]
        void KeyPress(ref short KeyAscii);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-605)]
        void MouseDown(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-606)]
        void MouseMove(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-607)]
        void MouseUp(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        /// <summary>
        /// Click and DblClick use the stock identifiers -600 and -601, even though they are
        /// declared after the key and mouse events.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-600)]
        void Click();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-601)]
        void DblClick();
        /// <summary>
        /// The OLE drag events use the run 1550 through 1555. ListViewClass.OLEDrag also uses 1552,
        /// which does not clash, because DispIds are scoped to their own interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1550)]
        void OLEStartDrag([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int AllowedEffects);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1551)]
        void OLEGiveFeedback([In, Out] ref int Effect, [In, Out] ref bool DefaultCursors);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1552)]
        void OLESetData([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref short DataFormat);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1553)]
        void OLECompleteDrag([In, Out] ref int Effect);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1554)]
        void OLEDragOver([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y, [In, Out] ref short State);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1555)]
        void OLEDragDrop([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);
    }

    /// <summary>
    /// DefaultMember names _ObjectDefault as the member that late-bound callers reach when they use
    /// a node without naming a member.
    /// </summary>
    [ComImport, Guid("0713e8c1-850a-101b-afc0-4210102a8da7"), ClassInterface(ClassInterfaceType.None), TypeLibType((short) 2), DefaultMember("_ObjectDefault")]
    public class NodeClass : INode, ComctlLib.Node
    {
        /// <summary>
        /// The drag image comes back as a typed IPictureDisp pointer, as both return attributes
        /// require.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IPictureDisp")]
        [DispId(0x15)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern stdole.IPictureDisp CreateDragImage();
        /// <summary>
        /// Under COM interop the bool return is marshalled by default as a VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x16)]
        public virtual extern bool EnsureVisible();
    }
}
