/*
 * Declares COM interop contracts for a slider and a status bar control: dispatch-only interfaces
 * through which the controls raise events, a dual interface and a dispatch-only property interface
 * for the status bar, and delegate types for event handlers. The event interfaces are called by
 * the control through IDispatch.Invoke, so each member is found by its DispId rather than by its
 * position. The delegates repeat the event parameter lists, so a handler receives ref arguments
 * the same way the event method does and can write values back. Members carry InternalCall and
 * have no managed body; the COM marshaller carries out every call.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ComctlLib
{
    /// <summary>
    /// Dispatch-only event source for the slider, so renaming or reordering members changes
    /// nothing, but changing a DispId disconnects that event. The ids -600 to -607 are the standard
    /// OLE stock event ids for click, key and mouse events, while 1 and 2 are the control's own
    /// Scroll and Change.
    /// </summary>
    [ComImport, Guid("373FF7F2-EB8B-11CD-8820-08002B2F4F5A"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface ISliderEvents
    {
        /// <summary>
        /// PreserveSig keeps the signature exactly as declared, and every event member in this
        /// interface carries it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-600)]
        void Click();
        /// <summary>
        /// KeyCode is passed by reference, so a sink that changes or zeroes it sends the new value
        /// back to the control; Shift is input only.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-602)]
        void KeyDown(ref short KeyCode, short Shift);
        /// <summary>
        /// KeyAscii is by reference as well, so the value left in it when the handler returns is
        /// the one the control sees.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-603)]
        void KeyPress(ref short KeyAscii);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-604)]
        void KeyUp(ref short KeyCode, short Shift);
        /// <summary>
        /// x and y are int pixel positions, tagged with the stdole pixel aliases so type library
        /// tools keep them as OLE_XPOS_PIXELS and OLE_YPOS_PIXELS; Button and Shift are passed by
        /// value.
        /// </summary>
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
        /// Scroll and Change take no arguments, so nothing about the slider's position reaches the
        /// handler through the call itself.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void Scroll();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void Change();
        /// <summary>
        /// Data and AllowedEffects are both in and out, so the handler may replace the data object
        /// or change the effects, and the control reads them back after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1550)]
        void OLEStartDrag([In, MarshalAs(UnmanagedType.Interface), Out] ref DataObject Data, [In, Out] ref int AllowedEffects);
        /// <summary>
        /// Effect and DefaultCursors both travel back to the control, so whatever the handler
        /// leaves in them takes effect.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1551)]
        void OLEGiveFeedback([In, Out] ref int Effect, [In, Out] ref bool DefaultCursors);
        /// <summary>
        /// DataFormat and the data object are both in and out, like the other OLE drag members.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1552)]
        void OLESetData([In, MarshalAs(UnmanagedType.Interface), Out] ref DataObject Data, [In, Out] ref short DataFormat);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1553)]
        void OLECompleteDrag([In, Out] ref int Effect);
        /// <summary>
        /// Unlike the mouse events, coordinates here are float, passed by reference and carry no
        /// pixel alias; every argument, State included, travels both ways.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1554)]
        void OLEDragOver([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y, [In, Out] ref short State);
        /// <summary>
        /// Same argument list as OLEDragOver without State.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1555)]
        void OLEDragDrop([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);
    }

    /// <summary>
    /// Non-COM-visible delegates with the same parameter lists as the matching
    /// ISliderEvents methods; keep each signature, including ref and marshalling attributes, in
    /// step with its interface method.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISliderEvents_ChangeEventHandler();

    [ComVisible(false)]
    public delegate void ISliderEvents_ClickEventHandler();

    /// <summary>
    /// Kept as ref so a handler can change KeyCode just as it could through ISliderEvents.KeyDown.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISliderEvents_KeyDownEventHandler(ref short KeyCode, short Shift);

    [ComVisible(false)]
    public delegate void ISliderEvents_KeyPressEventHandler(ref short KeyAscii);

    [ComVisible(false)]
    public delegate void ISliderEvents_KeyUpEventHandler(ref short KeyCode, short Shift);

    [ComVisible(false)]
    public delegate void ISliderEvents_MouseDownEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    [ComVisible(false)]
    public delegate void ISliderEvents_MouseMoveEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    [ComVisible(false)]
    public delegate void ISliderEvents_MouseUpEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    [ComVisible(false)]
    public delegate void ISliderEvents_OLECompleteDragEventHandler([In, Out] ref int Effect);

    /// <summary>
    /// The attributes appear in a different order than on the interface method, but it is the set
    /// of attributes, not their order, that decides marshalling.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISliderEvents_OLEDragDropEventHandler([MarshalAs(UnmanagedType.Interface), In, Out] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);

    /// <summary>
    /// State stays ref here too, matching the seven in-out arguments of ISliderEvents.OLEDragOver.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISliderEvents_OLEDragOverEventHandler([MarshalAs(UnmanagedType.Interface), In, Out] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y, [In, Out] ref short State);

    [ComVisible(false)]
    public delegate void ISliderEvents_OLEGiveFeedbackEventHandler([In, Out] ref int Effect, [In, Out] ref bool DefaultCursors);

    [ComVisible(false)]
    public delegate void ISliderEvents_OLESetDataEventHandler([MarshalAs(UnmanagedType.Interface), In, Out] ref DataObject Data, [In, Out] ref short DataFormat);

    [ComVisible(false)]
    public delegate void ISliderEvents_OLEStartDragEventHandler([MarshalAs(UnmanagedType.Interface), In, Out] ref DataObject Data, [In, Out] ref int AllowedEffects);

    [ComVisible(false)]
    public delegate void ISliderEvents_ScrollEventHandler();

    /// <summary>
    /// No InterfaceType is given, so the runtime treats this interface as dual and calls it through
    /// the vtable; the member order must therefore match the COM interface and must not be
    /// rearranged.
    /// </summary>
    [ComImport, Guid("E6E17E88-DF38-11CF-8E74-00A0C90F26F8"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface IStatusBar
    {
        /// <summary>
        /// Takes an IPictureDisp under DispId 5, the same id that IStatusBar10.MouseIcon uses;
        /// SpecialName marks it as an accessor-style method rather than an ordinary one.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);
        /// <summary>
        /// Without PreserveSig, a failing HRESULT from these calls is turned into a managed
        /// exception instead of being dropped.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-550)]
        void Refresh();
        /// <summary>
        /// DispId 1552 also appears on OLESetData in the event interfaces; ids are scoped to their
        /// own interface, so the overlap does not collide.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1552)]
        void OLEDrag();
        /// <summary>
        /// TypeLibFunc 0x40 is the FHidden flag, which hides AboutBox from type browsers; -552 is
        /// the standard AboutBox dispatch id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-552)]
        [TypeLibFunc(0x40)]
        void AboutBox();
    }

    /// <summary>
    /// Dispatch-only, so each property access becomes an IDispatch call with the DispId on its
    /// accessor; a getter and its setter share one id and differ only in the invoke kind.
    /// </summary>
    [ComImport, Guid("6B7E6390-850A-101B-AFC0-4210102A8DA7"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FRestricted | TypeLibTypeFlags.FDispatchable)]
    public interface IStatusBar10
    {
        [DispId(1)]
        string SimpleText { [DispId(1), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(1), MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Style and MousePointer travel as enum values, which dispatch marshalling passes as their
        /// underlying integers.
        /// </summary>
        [DispId(2)]
        SbarStyleConstants Style { [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(3)]
        Panels Panels { [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(4)]
        MousePointerConstants MousePointer { [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] set; }

        /// <summary>
        /// MouseIcon shares DispId 5 with IStatusBar.let_MouseIcon, so both reach the same property
        /// on the control.
        /// </summary>
        [DispId(5), ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp MouseIcon { [DispId(5), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(5), MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(6)]
        string PanelProperties { [DispId(6), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(6), MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The ids -514, -512 and -515 are the standard stock property ids for Enabled, Font and
        /// hWnd.
        /// </summary>
        [DispId(-514)]
        bool Enabled { [DispId(-514), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(-514), MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(-512), ComAliasName("stdole.IFontDisp")]
        stdole.IFontDisp Font { [DispId(-512), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(-512), MethodImpl(MethodImplOptions.InternalCall)] set; }

        /// <summary>
        /// The window handle is exposed as a 32-bit int under the OLE_HANDLE alias.
        /// </summary>
        [DispId(-515), ComAliasName("stdole.OLE_HANDLE")]
        int hWnd { [DispId(-515), MethodImpl(MethodImplOptions.InternalCall)] get; [DispId(-515), MethodImpl(MethodImplOptions.InternalCall)] set; }

        /// <summary>
        /// Unlike on IStatusBar, these two methods carry PreserveSig, so their declared void
        /// signatures are kept as written.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-550)]
        void Refresh();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [TypeLibFunc(0x40), DispId(-552)]
        void AboutBox();
    }

    /// <summary>
    /// Dispatch-only event source for the status bar, matched by DispId like ISliderEvents;
    /// PanelClick and PanelDblClick use ids 1 and 2 and receive the Panel involved as an interface
    /// pointer.
    /// </summary>
    [ComImport, Guid("6B7E6391-850A-101B-AFC0-4210102A8DA7"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface IStatusBarEvents
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void PanelClick([MarshalAs(UnmanagedType.Interface)] Panel Panel);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void PanelDblClick([MarshalAs(UnmanagedType.Interface)] Panel Panel);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-605)]
        void MouseDown(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-606)]
        void MouseMove(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-607)]
        void MouseUp(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-600)]
        void Click();
        /// <summary>
        /// -601 is the stock double-click id, which the slider's event interface does not declare.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-601)]
        void DblClick();
        /// <summary>
        /// The OLE drag members repeat the slider's members with the same DispIds and the same
        /// argument directions.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1550)]
        void OLEStartDrag([In, MarshalAs(UnmanagedType.Interface), Out] ref DataObject Data, [In, Out] ref int AllowedEffects);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1551)]
        void OLEGiveFeedback([In, Out] ref int Effect, [In, Out] ref bool DefaultCursors);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1552)]
        void OLESetData([In, MarshalAs(UnmanagedType.Interface), Out] ref DataObject Data, [In, Out] ref short DataFormat);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1553)]
        void OLECompleteDrag([In, Out] ref int Effect);
        /// <summary>
        /// As on the slider, drag coordinates are ref floats that the handler may overwrite.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1554)]
        void OLEDragOver([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y, [In, Out] ref short State);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1555)]
        void OLEDragDrop([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);
    }

    /// <summary>
    /// Handler types for the status bar's Click, DblClick and mouse events, each with the same
    /// parameters as its IStatusBarEvents method.
    /// </summary>
    [ComVisible(false)]
    public delegate void IStatusBarEvents_ClickEventHandler();

    [ComVisible(false)]
    public delegate void IStatusBarEvents_DblClickEventHandler();

    /// <summary>
    /// Coordinates stay int pixels with the stdole aliases, as in the event interface.
    /// </summary>
    [ComVisible(false)]
    public delegate void IStatusBarEvents_MouseDownEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    [ComVisible(false)]
    public delegate void IStatusBarEvents_MouseMoveEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    [ComVisible(false)]
    public delegate void IStatusBarEvents_MouseUpEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
}
