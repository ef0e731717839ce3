/*
 * Declares the COM interop surface that lets .NET code receive a toolbar control's events and
 * drive a tree view control. IToolbarEvents is a dispatch-only event interface that the control
 * calls by DispId, and the delegates after it mirror its methods one-to-one so managed subscribers
 * can attach handlers. ITreeView is a dual interface, reached both through vtable slots and
 * through IDispatch. ITreeView10 is a hidden, restricted dispatch-only interface that carries a
 * subset of the same members under the same DispIds. The runtime supplies the body of every
 * interface member (InternalCall), so correctness rests on the GUIDs, DispIds, marshalling
 * attributes and, for the dual interface, member order matching the type library.
 */
namespace ComctlLib
{
    #pragma warning disable CS1591
    #pragma warning disable CS0108

    /// <summary>
    /// The toolbar control calls into this event interface. InterfaceIsIDispatch means each call
    /// arrives through IDispatch::Invoke and is matched by the DispId on the method. The order of
    /// methods here therefore has no effect, but every DispId and the GUID must equal those in the
    /// control's type library, or events go to the wrong method or are not delivered at all.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("612A8626-0FB3-11CE-8747-524153480004")]
    public interface IToolbarEvents
    {
        /// <summary>
        /// DispId 1 passes the clicked Button as a COM interface pointer. PreserveSig, InternalCall
        /// and MethodCodeType.Runtime together make the runtime supply the call stub and keep the
        /// signature exactly as declared.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void ButtonClick([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ComctlLib.Button Button);
        
        /// <summary>
        /// DispId 2 passes no arguments, so the event itself carries no detail about what changed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void Change();
        
        /// <summary>
        /// The OLE convention reserves negative DispIds such as -600 for stock members, which
        /// containers recognise by number. Click carries no position or button state, unlike
        /// MouseDown.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(-600)]
        void Click();
        
        /// <summary>
        /// Button and Shift arrive as 16-bit values, and x and y as 32-bit ints. ComAliasName only
        /// records the stdole pixel typedef and does not change marshalling, so the coordinates
        /// cross as plain ints.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(-605)]
        void MouseDown(short Button, short Shift, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
        
        /// <summary>
        /// Has the same parameter layout as MouseDown and MouseUp. On the COM side only the DispId
        /// (-606) tells the three apart, so swapping DispIds between them would route each event to
        /// the wrong handler.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(-606)]
        void MouseMove(short Button, short Shift, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
        
        /// <summary>
        /// The coordinates here are integer pixels passed by value. The OLE drag events below
        /// report x and y as floats passed by reference.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(-607)]
        void MouseUp(short Button, short Shift, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
        
        /// <summary>
        /// DispId -601 sits out of numeric order after MouseUp. On a dispatch-only interface only
        /// the DispId matters, so moving this declaration has no effect at run time.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(-601)]
        void DblClick();
        
        /// <summary>
        /// DispIds 1550 to 1555 form the OLE drag-and-drop group. Both parameters are In/Out by
        /// reference, so the handler receives the DataObject and AllowedEffects from the control,
        /// and any value it assigns is marshalled back to the control when the call returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(1550)]
        void OLEStartDrag([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ComctlLib.DataObject Data, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int AllowedEffects);
        
        /// <summary>
        /// Effect and DefaultCursors are both In/Out by reference, so a handler can read the values
        /// the control proposes and overwrite either one. Whatever the handler leaves in them is
        /// what the control sees after the call returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(1551)]
        void OLEGiveFeedback([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int Effect, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref bool DefaultCursors);
        
        /// <summary>
        /// Passes the DataObject and a 16-bit DataFormat, both by reference and In/Out. A handler's
        /// changes to either travel back to the control.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(1552)]
        void OLESetData([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ComctlLib.DataObject Data, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short DataFormat);
        
        /// <summary>
        /// Effect is the only parameter and is In/Out by reference. The value in it when the
        /// handler returns is the value the control receives.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(1553)]
        void OLECompleteDrag([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int Effect);
        
        /// <summary>
        /// Carries seven In/Out by-reference parameters, each marshalled in both directions.
        /// Dispatch arguments are matched by position, so rearranging them would hand the control's
        /// values to the wrong parameters.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(1554)]
        void OLEDragOver([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ComctlLib.DataObject Data, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int Effect, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short Button, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short Shift, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref float x, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref float y, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short State);
        
        /// <summary>
        /// Takes the same parameters as OLEDragOver minus State. The six must stay in this order
        /// because dispatch arguments are positional.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(1555)]
        void OLEDragDrop([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ComctlLib.DataObject Data, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int Effect, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short Button, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short Shift, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref float x, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref float y);
    }
    
    /// <summary>
    /// Managed delegates for the toolbar events. They are not COM-visible, so
    /// they exist only for .NET subscribers. Each signature, including the ref and MarshalAs
    /// details, must stay identical to the matching IToolbarEvents method, or event forwarding will
    /// not bind.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_ButtonClickEventHandler([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ComctlLib.Button Button);
    
    /// <summary>
    /// The delegates are declared in alphabetical order rather than in the DispId order of
    /// IToolbarEvents, so look each one up by name when pairing it with its interface method.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_ChangeEventHandler();
    
    /// <summary>
    /// Click and DblClick handlers share this empty shape, yet they remain separate delegate types.
    /// C# will not convert one to the other directly, so a shared method must be attached to each
    /// separately.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_ClickEventHandler();
    
    /// <summary>
    /// Gives a handler no coordinates or button state. Only the mouse delegates carry position.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_DblClickEventHandler();
    
    /// <summary>
    /// x and y are ints passed by value here, while the drag delegates use ref float. Code that
    /// handles positions from both kinds of event must therefore convert between them.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_MouseDownEventHandler(short Button, short Shift, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
    
    /// <summary>
    /// Button, Shift, x and y are passed by value, so a handler's assignments to them stay local
    /// and never reach the control. The drag delegates differ here because their parameters are by
    /// reference.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_MouseMoveEventHandler(short Button, short Shift, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
    
    /// <summary>
    /// The return type is void and every parameter is by value, so a mouse-up handler has no
    /// channel to report anything back to the control.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_MouseUpEventHandler(short Button, short Shift, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
    
    /// <summary>
    /// Effect is ref, as in the interface, so a handler that assigns it writes through to the value
    /// returned to the control.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_OLECompleteDragEventHandler([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int Effect);
    
    /// <summary>
    /// A C# handler must declare all six parameters with ref. A method that uses out or by-value
    /// parameters will not convert to this delegate type.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_OLEDragDropEventHandler([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ComctlLib.DataObject Data, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int Effect, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short Button, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short Shift, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref float x, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref float y);
    
    /// <summary>
    /// The extra ref short State is the only difference from the OLEDragDrop delegate, so one
    /// handler method cannot be attached to both.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_OLEDragOverEventHandler([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ComctlLib.DataObject Data, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int Effect, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short Button, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short Shift, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref float x, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref float y, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short State);
    
    /// <summary>
    /// Both parameters are ref, so assigning DefaultCursors or Effect inside the handler changes
    /// what the control receives.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_OLEGiveFeedbackEventHandler([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int Effect, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref bool DefaultCursors);
    
    /// <summary>
    /// DataFormat is a 16-bit short by reference, matching the interface. Widening it to int would
    /// break the exact signature match with the event method.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_OLESetDataEventHandler([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ComctlLib.DataObject Data, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref short DataFormat);
    
    /// <summary>
    /// AllowedEffects is an int by reference, so a handler can replace the allowed effects before
    /// it returns, and the new value goes back to the control.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IToolbarEvents_OLEStartDragEventHandler([System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ComctlLib.DataObject Data, [System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()] ref int AllowedEffects);

    /// <summary>
    /// This ComImport interface has no InterfaceType attribute, so the runtime treats it as
    /// InterfaceIsDual, which agrees with FDual. Managed calls use vtable slots assigned in
    /// declaration order after the IDispatch methods, while late-bound callers use the DispIds.
    /// Reordering, inserting or removing a member shifts every later slot and calls the wrong
    /// native entry, even if the DispIds still look right. FNonExtensible states that the dispatch
    /// interface has no members beyond those described.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("E6E17E8E-DF38-11CF-8E74-00A0C90F26F8")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface ITreeView
    {
        /// <summary>
        /// DispId 1 is a Node marshalled as an interface pointer in both directions. The C# setter
        /// and let_DropHighlight share this DispId, giving two ways to assign the same property:
        /// this setter passes an interface pointer and the other passes a VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1)]
        Node DropHighlight { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1)] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        /// <summary>
        /// A bool with default marshalling. These members lack PreserveSig, so a failing HRESULT
        /// from either accessor surfaces in managed code as an exception instead of a return value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(2)]
        bool HideSelection { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(2)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(2)] set; }
        /// <summary>
        /// Typed as object but marshalled as IDispatch in both directions. The value therefore
        /// crosses as a dispatch pointer, whereas ITreeView10 types the same DispId as
        /// IImageList10.
        /// </summary>
        [System.Runtime.InteropServices.DispId(3)]
        object ImageList { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(3)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(3)] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] set; }
        /// <summary>
        /// Crosses as a 4-byte single-precision float in both directions, with no conversion
        /// applied by the marshaller.
        /// </summary>
        [System.Runtime.InteropServices.DispId(4)]
        float Indentation { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(4)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(4)] set; }
        /// <summary>
        /// Enums marshal as their underlying integer, so the control receives the numeric value of
        /// the LabelEditConstants member.
        /// </summary>
        [System.Runtime.InteropServices.DispId(5)]
        LabelEditConstants LabelEdit { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(5)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(5)] set; }
        /// <summary>
        /// TreeLineStyleConstants is passed as its underlying integer, like the other enum
        /// properties.
        /// </summary>
        [System.Runtime.InteropServices.DispId(6)]
        TreeLineStyleConstants LineStyle { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(6)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(6)] set; }
        /// <summary>
        /// C# does not restrict an enum variable to its defined members, so any integer cast to
        /// MousePointerConstants is marshalled and reaches the control unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispId(7)]
        MousePointerConstants MousePointer { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(7)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(7)] set; }
        /// <summary>
        /// An IPictureDisp from stdole, passed as an interface pointer. let_MouseIcon shares DispId
        /// 8 as a second assignment path that takes the same interface type.
        /// </summary>
        [System.Runtime.InteropServices.DispId(8), System.Runtime.InteropServices.ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp MouseIcon { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(8)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(8)] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        /// <summary>
        /// The Nodes collection is returned as an interface pointer. A setter is also declared, so
        /// a collection can be assigned through DispId 9.
        /// </summary>
        [System.Runtime.InteropServices.DispId(9)]
        Nodes Nodes { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(9)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(9)] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        /// <summary>
        /// Marshalled as a BSTR in both directions. The runtime converts between the BSTR and the
        /// managed string around each call.
        /// </summary>
        [System.Runtime.InteropServices.DispId(10)]
        string PathSeparator { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(10)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(10)] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        /// <summary>
        /// Has the same shape as DropHighlight, a Node passed by interface pointer.
        /// let_SelectedItem shares DispId 11 for assignment by VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispId(11)]
        Node SelectedItem { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(11)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(11)] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        /// <summary>
        /// A bool under DispId 12, with the same default bool marshalling as HideSelection.
        /// </summary>
        [System.Runtime.InteropServices.DispId(12)]
        bool Sorted { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(12)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(12)] set; }
        /// <summary>
        /// TreeStyleConstants under DispId 13, the last of the contiguous run 1 to 13 before the
        /// 1550 group.
        /// </summary>
        [System.Runtime.InteropServices.DispId(13)]
        TreeStyleConstants Style { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(13)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(13)] set; }
        /// <summary>
        /// DispIds 1550 and 1551 here reuse numbers that IToolbarEvents gives to OLEStartDrag and
        /// OLEGiveFeedback. DispIds are scoped to one dispatch interface, so the overlap causes no
        /// conflict.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1550)]
        OLEDragConstants OLEDragMode { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1550)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1550)] set; }
        /// <summary>
        /// ITreeView10 declares neither this property nor OLEDragMode, so code holding only that
        /// interface cannot read or set them.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1551)]
        OLEDropConstants OLEDropMode { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1551)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(1551)] set; }
        /// <summary>
        /// From here to hWnd the DispIds are negative stock ids. AppearanceConstants is passed as
        /// its integer value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-520)]
        AppearanceConstants Appearance { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-520)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-520)] set; }
        /// <summary>
        /// BorderStyleConstants at stock DispId -504, marshalled as its underlying integer.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-504)]
        BorderStyleConstants BorderStyle { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-504)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-504)] set; }
        /// <summary>
        /// A bool at stock DispId -514, using the same default marshalling as the other bool
        /// properties.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-514)]
        bool Enabled { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-514)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-514)] set; }
        /// <summary>
        /// An IFontDisp passed as an interface pointer. let_Font shares DispId -512 as a second
        /// assignment path.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-512), System.Runtime.InteropServices.ComAliasName("stdole.IFontDisp")]
        stdole.IFontDisp Font { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-512)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-512)] [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        /// <summary>
        /// The window handle is typed as a 32-bit int under the stdole.OLE_HANDLE alias. The alias
        /// records the COM typedef only and does not change how the value is marshalled.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-515), System.Runtime.InteropServices.ComAliasName("stdole.OLE_HANDLE")]
        int hWnd { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-515)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall), System.Runtime.InteropServices.DispId(-515)] set; }

        /// <summary>
        /// SpecialName and the shared DispId 1 make this a second setter for DropHighlight. The
        /// node travels as an object marshalled as a VARIANT (UnmanagedType.Struct), passed by
        /// reference but marked In only, so changes made by the callee do not come back. Because it
        /// is declared after every property, its vtable slot follows hWnd's set accessor.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void let_DropHighlight([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object ppNode);
        
        /// <summary>
        /// A second setter for DispId 3 that takes the list by value, marshalled as IDispatch
        /// exactly as the ImageList property is.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void let_ImageList([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object ppImageList);
        
        /// <summary>
        /// Passes the IPictureDisp by value as an interface pointer under DispId 8, the same
        /// marshalling the MouseIcon setter uses.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void let_MouseIcon([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);
        
        /// <summary>
        /// Works like let_DropHighlight: DispId 11, with the node passed as an In-only VARIANT by
        /// reference, so the call never changes the caller's variable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        void let_SelectedItem([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object ppNode);
        
        /// <summary>
        /// A setter for DispId -512 that takes an IFontDisp as an interface pointer, the same
        /// marshalling the Font property uses.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(-512)]
        void let_Font([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IFontDisp")] stdole.IFontDisp ppFont);
        
        /// <summary>
        /// x and y are In-only floats. Without PreserveSig, the native result becomes the Node
        /// return value, marshalled as an interface pointer, and a failing HRESULT becomes an
        /// exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ComctlLib.Node HitTest([System.Runtime.InteropServices.In()] float x, [System.Runtime.InteropServices.In()] float y);
        
        /// <summary>
        /// Takes no arguments and returns an int through the same translation of the HRESULT and
        /// result as HitTest.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        int GetVisibleCount();
        
        /// <summary>
        /// Takes no arguments and returns nothing. Any failure the control reports comes back as an
        /// exception because PreserveSig is absent.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        void StartLabelEdit();
        
        /// <summary>
        /// Uses stock DispId -550 and, like every member here, has no managed body.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(-550)]
        void Refresh();
        
        /// <summary>
        /// TypeLibFuncFlags.FHidden hides this stock DispId -552 member from browsing tools, but it
        /// stays callable through both the vtable and Invoke.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void AboutBox();
        
        /// <summary>
        /// Declared last, so it occupies the final vtable slot of this dual interface. It takes no
        /// parameters, and ITreeView10 does not expose it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(1552)]
        void OLEDrag();
    }

    /// <summary>
    /// A dispatch-only interface (InterfaceIsIDispatch) with a GUID distinct from ITreeView's, so
    /// every call goes through IDispatch::Invoke by DispId and member order is irrelevant.
    /// FRestricted and FHidden keep it out of macro languages and browsers. It has no OLE drag
    /// members and no let_ setters, and its members carry no MarshalAs, so default marshalling
    /// applies.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FRestricted | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("0713E8A3-850A-101B-AFC0-4210102A8DA7")]
    public interface ITreeView10
    {
        /// <summary>
        /// No MarshalAs is given here. A value typed as an interface defaults to an interface
        /// pointer, which matches what ITreeView states explicitly.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        ComctlLib.Node DropHighlight {
            // The property and each of its accessors all carry DispId 1, so all three values must
            // be kept equal if any one changes.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            get;
            // The setter is issued through Invoke under the same DispId 1 as the getter.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            set;
        }
        
        /// <summary>
        /// On a dispatch interface, arguments and results travel as VARIANTs inside the Invoke
        /// call, so the bool is packed into one on the way in and unpacked on the way out.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        bool HideSelection {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            set;
        }

        /// <summary>
        /// Typed as IImageList10 rather than object, so the compiler only lets values of that
        /// interface type be assigned, whereas ITreeView accepts any dispatch object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        ComctlLib.IImageList10 ImageList {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(3)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(3)]
            set;
        }

        /// <summary>
        /// The float is carried inside the dispatch VARIANT as a single-precision value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        float Indentation {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(4)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(4)]
            set;
        }

        /// <summary>
        /// The enum travels as its underlying integer inside the dispatch arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        ComctlLib.LabelEditConstants LabelEdit {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            set;
        }

        /// <summary>
        /// Uses the same enum type and DispId 6 as ITreeView.LineStyle.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        ComctlLib.TreeLineStyleConstants LineStyle {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(6)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(6)]
            set;
        }

        /// <summary>
        /// The same enum rules apply as in ITreeView: any integer value cast to the enum is passed
        /// through.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        ComctlLib.MousePointerConstants MousePointer {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            set;
        }

        /// <summary>
        /// ComAliasName records the stdole typedef, and the picture crosses as an interface
        /// pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IPictureDisp")]
        stdole.IPictureDisp MouseIcon {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(8)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(8)]
            set;
        }

        /// <summary>
        /// Returns and accepts the Nodes collection under DispId 9, as in ITreeView.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        ComctlLib.Nodes Nodes {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            set;
        }

        /// <summary>
        /// No BStr attribute is given, but string defaults to BSTR in COM interop, which agrees
        /// with ITreeView's explicit marshalling.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        string PathSeparator {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            set;
        }

        /// <summary>
        /// This interface has no let_ companion, so assignment goes only through this setter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        ComctlLib.Node SelectedItem {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(11)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(11)]
            set;
        }

        /// <summary>
        /// A bool under DispId 12, carried inside the dispatch VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        bool Sorted {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(12)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(12)]
            set;
        }

        /// <summary>
        /// Uses TreeStyleConstants under DispId 13, matching ITreeView.Style.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        ComctlLib.TreeStyleConstants Style {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(13)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(13)]
            set;
        }

        /// <summary>
        /// Uses stock DispId -520, the same as ITreeView.Appearance.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-520)]
        ComctlLib.AppearanceConstants Appearance {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-520)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-520)]
            set;
        }

        /// <summary>
        /// Uses stock DispId -504, marshalled as the enum's integer value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-504)]
        ComctlLib.BorderStyleConstants BorderStyle {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-504)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-504)]
            set;
        }

        /// <summary>
        /// A bool at stock DispId -514.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-514)]
        bool Enabled {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-514)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-514)]
            set;
        }

        /// <summary>
        /// An IFontDisp with its stdole alias, passed as an interface pointer at DispId -512.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-512)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IFontDisp")]
        stdole.IFontDisp Font {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-512)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-512)]
            set;
        }

        /// <summary>
        /// The handle is again a 32-bit int under the OLE_HANDLE alias, marshalled as a plain
        /// integer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-515)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_HANDLE")]
        int hWnd {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-515)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
            [System.Runtime.InteropServices.DispIdAttribute(-515)]
            set;
        }

        /// <summary>
        /// Declared with PreserveSig, whereas ITreeView.HitTest is not. The floats have no In
        /// attribute, which changes nothing because by-value arguments are already passed in only.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ComctlLib.Node HitTest(float x, float y);
        
        /// <summary>
        /// Returns the int result of the dispatch call for DispId 15.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        int GetVisibleCount();
        
        /// <summary>
        /// Takes no arguments and uses DispId 16, as in ITreeView.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        void StartLabelEdit();
        
        /// <summary>
        /// Uses stock DispId -550, matching ITreeView.Refresh.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(-550)]
        void Refresh();
        
        /// <summary>
        /// Hidden from browsing tools by FHidden, as in ITreeView, and uses the same stock DispId
        /// -552.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void AboutBox();
    }
    #pragma warning restore CS1591
}
