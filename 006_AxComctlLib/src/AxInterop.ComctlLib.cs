/*
 * Wraps a tree-view ActiveX control as a Windows Forms control by deriving from AxHost and
 * forwarding calls to the COM interface held in ocx. Most properties and all methods first check
 * that ocx has been attached, then pass straight through, and throw InvalidActiveXStateException
 * when it has not. Enabled and Font instead fall back to the inherited Control values. Events
 * travel the other way: CreateSink connects an AxTreeViewEventMulticaster to the control's
 * ITreeViewEvents connection point, and the internal RaiseOn* methods invoke whatever delegates
 * subscribers have combined into the per-event fields. ITreeViewEvents_OLEDragDropEvent carries
 * the drag-and-drop arguments as public fields.
 */
namespace AxComctlLib
{
    using System;
    using System.Windows.Forms;
    using System.Drawing;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    ///GRAVE AVISO: los miembros y las clases derivadas de este control representan códigos auxiliares para interoperar con el control ActiveX
    ///             y pueden cambiar su comportamiento si se vuelve a generar el contenedor. No modifique este código.
    /// </summary>
    [DefaultEvent("BeforeLabelEdit")]
    [System.Windows.Forms.AxHost.ClsidAttribute("{0713E8A2-850A-101B-AFC0-4210102A8DA7}")]
    [DesignTimeVisible(true)]
    public class AxTreeView : System.Windows.Forms.AxHost
    {
        /// <summary>
        /// COM interface of the hosted control; it is null until AttachInterfaces succeeds. Each
        /// pass-through member tests it first, so a failed or not-yet-run attach surfaces as
        /// InvalidActiveXStateException rather than as a NullReferenceException.
        /// </summary>
        private ComctlLib.ITreeView ocx;
        /// <summary>
        /// Sink object that CreateSink builds with a reference back to this control; it is the
        /// object registered with the ActiveX control's event connection point.
        /// </summary>
        private AxTreeViewEventMulticaster eventMulticaster;
        /// <summary>
        /// Handle to the event connection, kept so that DetachSink can disconnect it; it stays null
        /// if CreateSink fails before or during the connection.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        /// <summary>
        /// One private delegate field per event. Each field is null while nothing is subscribed,
        /// which is why every RaiseOn* method tests for null before invoking.
        /// </summary>
        private ITreeViewEvents_OLEDragDropEventHandler eventOLEDragDrop;
        private ITreeViewEvents_OLEDragOverEventHandler eventOLEDragOver;
        private ITreeViewEvents_OLECompleteDragEventHandler eventOLECompleteDrag;
        private ITreeViewEvents_OLESetDataEventHandler eventOLESetData;
        private ITreeViewEvents_OLEGiveFeedbackEventHandler eventOLEGiveFeedback;
        private ITreeViewEvents_OLEStartDragEventHandler eventOLEStartDrag;
        /// <summary>
        /// These two use System.EventHandler, so their raise methods pass a plain EventArgs rather
        /// than a dedicated argument class.
        /// </summary>
        private System.EventHandler eventDblClick;
        private System.EventHandler eventOnClick;
        private ITreeViewEvents_MouseUpEventHandler eventMouseUp;
        private ITreeViewEvents_MouseMoveEventHandler eventMouseMove;
        private ITreeViewEvents_MouseDownEventHandler eventMouseDown;
        private ITreeViewEvents_KeyPressEventHandler eventKeyPress;
        private ITreeViewEvents_KeyUpEventHandler eventKeyUp;
        private ITreeViewEvents_KeyDownEventHandler eventKeyDown;
        private ITreeViewEvents_NodeClickEventHandler eventNodeClick;
        private ITreeViewEvents_ExpandEventHandler eventExpand;
        private ITreeViewEvents_CollapseEventHandler eventCollapse;
        private ITreeViewEvents_AfterLabelEditEventHandler eventAfterLabelEdit;
        private ITreeViewEvents_BeforeLabelEditEventHandler eventBeforeLabelEdit;
        /// <summary>
        /// Passing the class id to AxHost names the ActiveX class to create. Registering AboutBox
        /// as the about-box delegate lets the host's about command reach the control's own dialog.
        /// </summary>
        public AxTreeView() : 
                base("0713E8A2-850A-101B-AFC0-4210102A8DA7")
        {
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }
        
        /// <summary>
        /// Pattern shared by the pass-through properties: getter and setter each throw
        /// InvalidActiveXStateException, tagged with the property name and PropertyGet or
        /// PropertySet, when ocx is null, and otherwise use the same-named ITreeView member. Hidden
        /// serialization keeps the designer from writing the value into generated code, and
        /// Browsable(false) also keeps it out of the property grid.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1)]
        [Browsable(false)]
        public virtual ComctlLib.Node DropHighlight
        {
            get
            {
                if ((this.ocx == null))
                {
                    // The invoke kind in the exception tells a reader of the error whether a read
                    // or a write was attempted before the control was attached.
                    throw new AxHost.InvalidActiveXStateException("DropHighlight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DropHighlight;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DropHighlight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DropHighlight = value;
            }
        }
        
        /// <summary>
        /// Boolean forwarded as is. Unlike Enabled, reading it before the control exists throws
        /// instead of returning a default.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(2)]
        public virtual bool HideSelection
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HideSelection", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HideSelection;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HideSelection", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HideSelection = value;
            }
        }
        
        /// <summary>
        /// Typed as object, so any value reaches the control unchanged; the wrapper itself does no
        /// type check on what is assigned.
        /// </summary>
        [DispId(3)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object ImageList
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ImageList", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ImageList;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ImageList", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ImageList = value;
            }
        }
        
        /// <summary>
        /// The float is forwarded with no range check here, so any limit on indentation is whatever
        /// the control itself applies.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(4)]
        public virtual float Indentation
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Indentation", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Indentation;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Indentation", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Indentation = value;
            }
        }
        
        /// <summary>
        /// ComctlLib enum values pass through unchanged. Because C# allows any integer to be cast
        /// to an enum, an out-of-range value is not caught by this wrapper.
        /// </summary>
        [DispId(5)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ComctlLib.LabelEditConstants LabelEdit
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LabelEdit", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LabelEdit;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LabelEdit", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LabelEdit = value;
            }
        }
        
        /// <summary>
        /// Forwarded like LabelEdit; an out-of-range enum value is likewise passed on unchecked.
        /// </summary>
        [DispId(6)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ComctlLib.TreeLineStyleConstants LineStyle
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LineStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LineStyle;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("LineStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LineStyle = value;
            }
        }
        
        /// <summary>
        /// Enum pass-through with the same unchecked casting behavior as the other enum properties.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(7)]
        public virtual ComctlLib.MousePointerConstants MousePointer
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MousePointer;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MousePointer = value;
            }
        }
        
        /// <summary>
        /// Unlike the plain pass-throughs, this property converts. The getter turns the control's
        /// IPictureDisp into an Image with AxHost.GetPictureFromIPicture, and the setter goes the
        /// other way with GetIPictureFromPicture, casting the result to the IPictureDisp type named
        /// in ComAliasName.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(8)]
        [ComAliasName("stdole.IPictureDisp")]
        public virtual System.Drawing.Image MouseIcon
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetPictureFromIPicture(this.ocx.MouseIcon);
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Conversion happens only after the null check, so assigning an image before
                // attach throws without creating a picture object.
                this.ocx.MouseIcon = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }
        
        /// <summary>
        /// Exposes the node collection as the control returns it. The setter exists because
        /// ITreeView declares one. Both are hidden from the property grid and from designer
        /// serialization.
        /// </summary>
        [DispId(9)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual ComctlLib.Nodes Nodes
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Nodes", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Nodes;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Nodes", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Nodes = value;
            }
        }
        
        /// <summary>
        /// String forwarded unchanged, null included; the wrapper does not check for null or empty
        /// values.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(10)]
        public virtual string PathSeparator
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PathSeparator", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PathSeparator;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PathSeparator", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PathSeparator = value;
            }
        }
        
        /// <summary>
        /// Node object passed in both directions with no conversion; hidden from the property grid
        /// like DropHighlight and Nodes.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(11)]
        public virtual ComctlLib.Node SelectedItem
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedItem", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelectedItem;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedItem", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SelectedItem = value;
            }
        }
        
        /// <summary>
        /// Boolean pass-through; it throws when read or written before attach.
        /// </summary>
        [DispId(12)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Sorted
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Sorted", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Sorted;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Sorted", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Sorted = value;
            }
        }
        
        /// <summary>
        /// Enum pass-through with no validation in the wrapper.
        /// </summary>
        [DispId(13)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ComctlLib.TreeStyleConstants Style
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Style", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Style;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Style", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Style = value;
            }
        }
        
        /// <summary>
        /// OLEDragMode and OLEDropMode belong to the same drag-and-drop surface as the OLEDrag
        /// method and the OLE* events declared later in this class.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1550)]
        public virtual ComctlLib.OLEDragConstants OLEDragMode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("OLEDragMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OLEDragMode;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("OLEDragMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OLEDragMode = value;
            }
        }
        
        /// <summary>
        /// Same check-then-forward shape as OLEDragMode.
        /// </summary>
        [DispId(1551)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ComctlLib.OLEDropConstants OLEDropMode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("OLEDropMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OLEDropMode;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("OLEDropMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OLEDropMode = value;
            }
        }
        
        /// <summary>
        /// Negative dispatch ids, such as -520 here and -504, -514, -512 and -515 below, are the
        /// stock property ids defined by OLE Automation rather than ids specific to this control.
        /// </summary>
        [DispId(-520)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ComctlLib.AppearanceConstants Appearance
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Appearance", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Appearance;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Appearance", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Appearance = value;
            }
        }
        
        /// <summary>
        /// Enum pass-through; it throws before attach like the other stock property wrappers except
        /// Enabled and Font.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-504)]
        public virtual ComctlLib.BorderStyleConstants BorderStyle
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderStyle;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderStyle = value;
            }
        }
        
        /// <summary>
        /// Overrides Control.Enabled so that the host and the ActiveX control share one value.
        /// Unlike the pass-through properties, it never throws when ocx is null.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-514)]
        [Browsable(true)]
        public override bool Enabled
        {
            get
            {
                // The control is consulted only when it is attached and PropsValid reports its
                // properties usable; otherwise the inherited value is returned. For example,
                // reading Enabled during construction returns base.Enabled.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set
            {
                // The base is updated first and unconditionally, so a value set before attach is
                // still held by the host even though the forward below is skipped.
                base.Enabled = value;
                if ((this.ocx != null))
                {
                    this.ocx.Enabled = value;
                }
            }
        }
        
        /// <summary>
        /// Same fallback scheme as Enabled, with conversion between System.Drawing.Font and the
        /// stock IFontDisp named in ComAliasName.
        /// </summary>
        [ComAliasName("stdole.IFontDisp")]
        [DispId(-512)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(true)]
        public override System.Drawing.Font Font
        {
            get
            {
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    // GetFontFromIFont turns the control's IFontDisp into a managed Font each time
                    // the getter runs with a valid control.
                    return GetFontFromIFont(this.ocx.Font);
                }
                return base.Font;
            }
            set
            {
                // Stored on the base first, so Control's own font state follows even when no
                // ActiveX control is attached yet.
                base.Font = value;
                if ((this.ocx != null))
                {
                    // GetIFontFromFont builds the COM font from the managed one, and the result is
                    // cast to IFontDisp for the control.
                    this.ocx.Font = ((stdole.IFontDisp)(GetIFontFromFont(value)));
                }
            }
        }
        
        /// <summary>
        /// Window handle exposed as a 32-bit int, as the ComAliasName records. Unlike
        /// Control.Handle, it throws InvalidActiveXStateException when the control is not attached.
        /// </summary>
        [DispId(-515)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.Int32")]
        [Browsable(false)]
        public virtual int hWnd
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.hWnd;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.hWnd = value;
            }
        }
        
        /// <summary>
        /// Each event below uses explicit accessors that combine into, or remove from, its private
        /// field. Synchronized locks the instance during each add or remove so concurrent
        /// subscriptions are not lost.
        /// </summary>
        public event ITreeViewEvents_OLEDragDropEventHandler OLEDragDrop
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                // Delegate.Combine with a null field yields the new handler alone, and combining
                // the same handler twice makes it run twice per raise.
                this.eventOLEDragDrop = ((ITreeViewEvents_OLEDragDropEventHandler)(System.Delegate.Combine(this.eventOLEDragDrop, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                // Delegate.Remove drops the most recent matching entry, leaves the field unchanged
                // if the handler is absent, and yields null after the last one goes.
                this.eventOLEDragDrop = ((ITreeViewEvents_OLEDragDropEventHandler)(System.Delegate.Remove(this.eventOLEDragDrop, value)));
            }
        }
        
        public event ITreeViewEvents_OLEDragOverEventHandler OLEDragOver
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventOLEDragOver = ((ITreeViewEvents_OLEDragOverEventHandler)(System.Delegate.Combine(this.eventOLEDragOver, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventOLEDragOver = ((ITreeViewEvents_OLEDragOverEventHandler)(System.Delegate.Remove(this.eventOLEDragOver, value)));
            }
        }
        
        public event ITreeViewEvents_OLECompleteDragEventHandler OLECompleteDrag
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventOLECompleteDrag = ((ITreeViewEvents_OLECompleteDragEventHandler)(System.Delegate.Combine(this.eventOLECompleteDrag, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventOLECompleteDrag = ((ITreeViewEvents_OLECompleteDragEventHandler)(System.Delegate.Remove(this.eventOLECompleteDrag, value)));
            }
        }
        
        public event ITreeViewEvents_OLESetDataEventHandler OLESetData
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventOLESetData = ((ITreeViewEvents_OLESetDataEventHandler)(System.Delegate.Combine(this.eventOLESetData, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventOLESetData = ((ITreeViewEvents_OLESetDataEventHandler)(System.Delegate.Remove(this.eventOLESetData, value)));
            }
        }
        
        public event ITreeViewEvents_OLEGiveFeedbackEventHandler OLEGiveFeedback
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventOLEGiveFeedback = ((ITreeViewEvents_OLEGiveFeedbackEventHandler)(System.Delegate.Combine(this.eventOLEGiveFeedback, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventOLEGiveFeedback = ((ITreeViewEvents_OLEGiveFeedbackEventHandler)(System.Delegate.Remove(this.eventOLEGiveFeedback, value)));
            }
        }
        
        public event ITreeViewEvents_OLEStartDragEventHandler OLEStartDrag
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventOLEStartDrag = ((ITreeViewEvents_OLEStartDragEventHandler)(System.Delegate.Combine(this.eventOLEStartDrag, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventOLEStartDrag = ((ITreeViewEvents_OLEStartDragEventHandler)(System.Delegate.Remove(this.eventOLEStartDrag, value)));
            }
        }
        
        /// <summary>
        /// DblClick has no same-named Control event, so it keeps the plain name.
        /// </summary>
        public event System.EventHandler DblClick
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventDblClick = ((System.EventHandler)(System.Delegate.Combine(this.eventDblClick, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventDblClick = ((System.EventHandler)(System.Delegate.Remove(this.eventDblClick, value)));
            }
        }
        
        /// <summary>
        /// Named ClickEvent rather than Click so it does not hide the inherited Control.Click.
        /// Subscribers to Control.Click are not called by RaiseOnClickEvent.
        /// </summary>
        public event System.EventHandler ClickEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventOnClick = ((System.EventHandler)(System.Delegate.Combine(this.eventOnClick, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventOnClick = ((System.EventHandler)(System.Delegate.Remove(this.eventOnClick, value)));
            }
        }
        
        /// <summary>
        /// The Event suffix here and on the mouse and key events that follow keeps them apart from
        /// Control's MouseUp, MouseMove, MouseDown, KeyPress, KeyUp and KeyDown events, which use
        /// different delegate types.
        /// </summary>
        public event ITreeViewEvents_MouseUpEventHandler MouseUpEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventMouseUp = ((ITreeViewEvents_MouseUpEventHandler)(System.Delegate.Combine(this.eventMouseUp, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventMouseUp = ((ITreeViewEvents_MouseUpEventHandler)(System.Delegate.Remove(this.eventMouseUp, value)));
            }
        }
        
        public event ITreeViewEvents_MouseMoveEventHandler MouseMoveEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventMouseMove = ((ITreeViewEvents_MouseMoveEventHandler)(System.Delegate.Combine(this.eventMouseMove, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventMouseMove = ((ITreeViewEvents_MouseMoveEventHandler)(System.Delegate.Remove(this.eventMouseMove, value)));
            }
        }
        
        public event ITreeViewEvents_MouseDownEventHandler MouseDownEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventMouseDown = ((ITreeViewEvents_MouseDownEventHandler)(System.Delegate.Combine(this.eventMouseDown, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventMouseDown = ((ITreeViewEvents_MouseDownEventHandler)(System.Delegate.Remove(this.eventMouseDown, value)));
            }
        }
        
        public event ITreeViewEvents_KeyPressEventHandler KeyPressEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventKeyPress = ((ITreeViewEvents_KeyPressEventHandler)(System.Delegate.Combine(this.eventKeyPress, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventKeyPress = ((ITreeViewEvents_KeyPressEventHandler)(System.Delegate.Remove(this.eventKeyPress, value)));
            }
        }
        
        public event ITreeViewEvents_KeyUpEventHandler KeyUpEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventKeyUp = ((ITreeViewEvents_KeyUpEventHandler)(System.Delegate.Combine(this.eventKeyUp, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventKeyUp = ((ITreeViewEvents_KeyUpEventHandler)(System.Delegate.Remove(this.eventKeyUp, value)));
            }
        }
        
        public event ITreeViewEvents_KeyDownEventHandler KeyDownEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventKeyDown = ((ITreeViewEvents_KeyDownEventHandler)(System.Delegate.Combine(this.eventKeyDown, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventKeyDown = ((ITreeViewEvents_KeyDownEventHandler)(System.Delegate.Remove(this.eventKeyDown, value)));
            }
        }
        
        /// <summary>
        /// NodeClick, Expand, Collapse and the two label-edit events have no Control counterparts,
        /// so they keep their plain names.
        /// </summary>
        public event ITreeViewEvents_NodeClickEventHandler NodeClick
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventNodeClick = ((ITreeViewEvents_NodeClickEventHandler)(System.Delegate.Combine(this.eventNodeClick, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventNodeClick = ((ITreeViewEvents_NodeClickEventHandler)(System.Delegate.Remove(this.eventNodeClick, value)));
            }
        }
        
        public event ITreeViewEvents_ExpandEventHandler Expand
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventExpand = ((ITreeViewEvents_ExpandEventHandler)(System.Delegate.Combine(this.eventExpand, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventExpand = ((ITreeViewEvents_ExpandEventHandler)(System.Delegate.Remove(this.eventExpand, value)));
            }
        }
        
        public event ITreeViewEvents_CollapseEventHandler Collapse
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventCollapse = ((ITreeViewEvents_CollapseEventHandler)(System.Delegate.Combine(this.eventCollapse, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventCollapse = ((ITreeViewEvents_CollapseEventHandler)(System.Delegate.Remove(this.eventCollapse, value)));
            }
        }
        
        public event ITreeViewEvents_AfterLabelEditEventHandler AfterLabelEdit
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventAfterLabelEdit = ((ITreeViewEvents_AfterLabelEditEventHandler)(System.Delegate.Combine(this.eventAfterLabelEdit, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventAfterLabelEdit = ((ITreeViewEvents_AfterLabelEditEventHandler)(System.Delegate.Remove(this.eventAfterLabelEdit, value)));
            }
        }
        
        /// <summary>
        /// This is the event named in the class's DefaultEvent attribute.
        /// </summary>
        public event ITreeViewEvents_BeforeLabelEditEventHandler BeforeLabelEdit
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventBeforeLabelEdit = ((ITreeViewEvents_BeforeLabelEditEventHandler)(System.Delegate.Combine(this.eventBeforeLabelEdit, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventBeforeLabelEdit = ((ITreeViewEvents_BeforeLabelEditEventHandler)(System.Delegate.Remove(this.eventBeforeLabelEdit, value)));
            }
        }
        
        /// <summary>
        /// Methods follow the property pattern: InvalidActiveXStateException tagged MethodInvoke
        /// when ocx is null, otherwise a direct call with no extra work.
        /// </summary>
        public virtual void OLEDrag()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("OLEDrag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.OLEDrag();
        }
        
        /// <summary>
        /// Also registered as the about-box delegate in the constructor, so invoking it through
        /// that delegate before attach throws the same exception.
        /// </summary>
        public virtual void AboutBox()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        /// <summary>
        /// Calls the control's Refresh. The Ctl prefix keeps it from clashing with the inherited
        /// Control.Refresh, which is a different method on the host window.
        /// </summary>
        public virtual void CtlRefresh()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CtlRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Refresh();
        }
        
        public virtual void StartLabelEdit()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("StartLabelEdit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StartLabelEdit();
        }
        
        /// <summary>
        /// Returns the count computed by the control; nothing is cached in the wrapper.
        /// </summary>
        public virtual int GetVisibleCount()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetVisibleCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetVisibleCount();
        }
        
        /// <summary>
        /// Coordinates are forwarded as floats with no unit conversion, so callers must supply them
        /// in the units the control expects. The Node returned is the control's own object.
        /// </summary>
        public virtual ComctlLib.Node HitTest(float x, float y)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("HitTest", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.HitTest(x, y);
        }
        
        /// <summary>
        /// Connects the event sink using this.ocx, so it relies on AttachInterfaces having already
        /// set ocx. Any exception is swallowed: the control still works, but no events reach
        /// subscribers, and cookie may stay null.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxTreeViewEventMulticaster(this);
                // The connection is made for the ITreeViewEvents interface specifically; the
                // multicaster is the object the control calls back.
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ComctlLib.ITreeViewEvents));
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// Ends the event connection made in CreateSink. If CreateSink failed, cookie is null and
        /// the resulting exception is caught here, along with any failure from Disconnect itself.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// Casts the object created by AxHost to ITreeView. If the cast fails, the exception is
        /// swallowed and ocx stays null, so later pass-through calls throw
        /// InvalidActiveXStateException and CreateSink connects with a null source.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = ((ComctlLib.ITreeView)(this.GetOcx()));
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// Internal raise methods, one per event, reachable only from within this assembly. Each
        /// invokes the subscribed delegates in the order they were added, with the sender and
        /// arguments it receives, and does nothing when no handler is attached.
        /// </summary>
        internal void RaiseOnOLEDragDrop(object sender, ITreeViewEvents_OLEDragDropEvent e)
        {
            if ((this.eventOLEDragDrop != null))
            {
                // A multicast delegate stops at the first handler that throws, so later
                // subscribers are skipped and the exception propagates to the caller of this
                // method.
                this.eventOLEDragDrop(sender, e);
            }
        }
        
        /// <summary>
        /// Same null-test-then-invoke shape as RaiseOnOLEDragDrop.
        /// </summary>
        internal void RaiseOnOLEDragOver(object sender, ITreeViewEvents_OLEDragOverEvent e)
        {
            if ((this.eventOLEDragOver != null))
            {
                this.eventOLEDragOver(sender, e);
            }
        }
        
        internal void RaiseOnOLECompleteDrag(object sender, ITreeViewEvents_OLECompleteDragEvent e)
        {
            if ((this.eventOLECompleteDrag != null))
            {
                this.eventOLECompleteDrag(sender, e);
            }
        }
        
        internal void RaiseOnOLESetData(object sender, ITreeViewEvents_OLESetDataEvent e)
        {
            if ((this.eventOLESetData != null))
            {
                this.eventOLESetData(sender, e);
            }
        }
        
        internal void RaiseOnOLEGiveFeedback(object sender, ITreeViewEvents_OLEGiveFeedbackEvent e)
        {
            if ((this.eventOLEGiveFeedback != null))
            {
                this.eventOLEGiveFeedback(sender, e);
            }
        }
        
        /// <summary>
        /// Arguments are handed to handlers unchanged; this method neither copies nor inspects
        /// them.
        /// </summary>
        internal void RaiseOnOLEStartDrag(object sender, ITreeViewEvents_OLEStartDragEvent e)
        {
            if ((this.eventOLEStartDrag != null))
            {
                this.eventOLEStartDrag(sender, e);
            }
        }
        
        /// <summary>
        /// DblClick carries no data, so handlers receive whatever EventArgs the caller supplies.
        /// </summary>
        internal void RaiseOnDblClick(object sender, System.EventArgs e)
        {
            if ((this.eventDblClick != null))
            {
                this.eventDblClick(sender, e);
            }
        }
        
        /// <summary>
        /// Raises ClickEvent only; handlers of the inherited Control.Click are not invoked here.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, System.EventArgs e)
        {
            if ((this.eventOnClick != null))
            {
                this.eventOnClick(sender, e);
            }
        }
        
        /// <summary>
        /// Delivers ITreeViewEvents_MouseUpEvent arguments to MouseUpEvent subscribers, not to
        /// Control.MouseUp subscribers.
        /// </summary>
        internal void RaiseOnMouseUpEvent(object sender, ITreeViewEvents_MouseUpEvent e)
        {
            if ((this.eventMouseUp != null))
            {
                this.eventMouseUp(sender, e);
            }
        }
        
        internal void RaiseOnMouseMoveEvent(object sender, ITreeViewEvents_MouseMoveEvent e)
        {
            if ((this.eventMouseMove != null))
            {
                this.eventMouseMove(sender, e);
            }
        }
        
        internal void RaiseOnMouseDownEvent(object sender, ITreeViewEvents_MouseDownEvent e)
        {
            if ((this.eventMouseDown != null))
            {
                this.eventMouseDown(sender, e);
            }
        }
        
        /// <summary>
        /// Delivers to KeyPressEvent subscribers only; Control.KeyPress handlers are not called
        /// from here.
        /// </summary>
        internal void RaiseOnKeyPressEvent(object sender, ITreeViewEvents_KeyPressEvent e)
        {
            if ((this.eventKeyPress != null))
            {
                this.eventKeyPress(sender, e);
            }
        }
        
        internal void RaiseOnKeyUpEvent(object sender, ITreeViewEvents_KeyUpEvent e)
        {
            if ((this.eventKeyUp != null))
            {
                this.eventKeyUp(sender, e);
            }
        }
        
        internal void RaiseOnKeyDownEvent(object sender, ITreeViewEvents_KeyDownEvent e)
        {
            if ((this.eventKeyDown != null))
            {
                this.eventKeyDown(sender, e);
            }
        }
        
        /// <summary>
        /// Passes the clicked-node arguments straight to NodeClick handlers.
        /// </summary>
        internal void RaiseOnNodeClick(object sender, ITreeViewEvents_NodeClickEvent e)
        {
            if ((this.eventNodeClick != null))
            {
                this.eventNodeClick(sender, e);
            }
        }
        
        internal void RaiseOnExpand(object sender, ITreeViewEvents_ExpandEvent e)
        {
            if ((this.eventExpand != null))
            {
                this.eventExpand(sender, e);
            }
        }
        
        internal void RaiseOnCollapse(object sender, ITreeViewEvents_CollapseEvent e)
        {
            if ((this.eventCollapse != null))
            {
                this.eventCollapse(sender, e);
            }
        }
        
        /// <summary>
        /// Label-edit raises, like the others, pass the same argument object to every handler, so a
        /// later handler sees fields changed by an earlier one.
        /// </summary>
        internal void RaiseOnAfterLabelEdit(object sender, ITreeViewEvents_AfterLabelEditEvent e)
        {
            if ((this.eventAfterLabelEdit != null))
            {
                this.eventAfterLabelEdit(sender, e);
            }
        }
        
        internal void RaiseOnBeforeLabelEdit(object sender, ITreeViewEvents_BeforeLabelEditEvent e)
        {
            if ((this.eventBeforeLabelEdit != null))
            {
                this.eventBeforeLabelEdit(sender, e);
            }
        }
    }
    
    /// <summary>
    /// Argument holder for the OLEDragDrop event. Its fields are public and writable, so a handler
    /// can change a value such as effect on the object it receives.
    /// </summary>
    public class ITreeViewEvents_OLEDragDropEvent
    {
        
        /// <summary>
        /// The dragged data, typed as the control's DataObject.
        /// </summary>
        public ComctlLib.DataObject data;
        
        /// <summary>
        /// Kept as a plain int, so the wrapper places no limit on the values it carries.
        /// </summary>
        public int effect;
        
        /// <summary>
        /// Kept as the short value given to the constructor, with no conversion to Windows Forms
        /// mouse or key types.
        /// </summary>
        public short button;
        
        public short shift;
        
        /// <summary>
        /// Position values stored as floats exactly as given; no conversion to pixels happens here.
        /// </summary>
        public float x;
        
        public float y;
        
        /// <summary>
        /// Copies each parameter into the field of the same name; the this-qualification is needed
        /// because the parameters shadow the fields.
        /// </summary>
        public ITreeViewEvents_OLEDragDropEvent(ComctlLib.DataObject data, int effect, short button, short shift, float x, float y)
        {
            this.data = data;
            this.effect = effect;
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
}
