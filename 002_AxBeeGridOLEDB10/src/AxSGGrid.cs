/*
 * Hosts a COM grid control inside a Windows Forms AxHost and re-exposes its IsgGrid interface as
 * ordinary .NET properties, methods and events. AttachInterfaces casts the live control to IsgGrid
 * and stores it in ocx. Nearly every member then forwards straight to ocx and throws
 * InvalidActiveXStateException while ocx is still null; Enabled and DataSource instead fall back
 * to state kept in this class. Colour, font and picture members convert between .NET and OLE types
 * through AxHost helpers. Events flow the other way: CreateSink registers a sink object built
 * around this control on the control's DIsgGridEvents connection point, and the internal RaiseOn
 * methods that sink can reach pass each event to the handlers attached through the public events.
 */
namespace AxBeeGrid10 {
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// Designer attributes for the class: BeforeEdit is the event a designer double-click wires up,
    /// the class shows on design surfaces, and ClsidAttribute carries the same class id text that
    /// the constructor passes to AxHost. The class itself is an AxHost subclass that owns one COM
    /// grid through ocx and surfaces its interface, events included.
    /// </summary>
    [DefaultEventAttribute("BeforeEdit")]
    [DesignTimeVisibleAttribute(true)]
    [AxHost.ClsidAttribute("{97bd7a14-77e0-11d2-8eae-008048e27a77}")]
    public class AxSGGrid : AxHost {
        
        /// <summary>
        /// The live control seen through its IsgGrid interface. Only AttachInterfaces assigns it.
        /// It stays null until AxHost has created the control, and also if the cast there fails,
        /// which is why almost every member checks it before use.
        /// </summary>
        private BeeGrid10.IsgGrid ocx;
        
        /// <summary>
        /// Sink object that CreateSink builds around this control and registers on the control's
        /// event connection point. It is kept in a field beside the cookie for as long as that
        /// connection lasts.
        /// </summary>
        private AxSGGridEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Handle to the event connection, returned when CreateSink registers the sink; DetachSink
        /// disconnects through it. It stays null if CreateSink failed before this assignment.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Last value assigned to DataSource through this class. It lets DataSource be set before
        /// the control exists: the getter reads only this field, and OnInPlaceActive hands the
        /// value to the control once it is in-place active.
        /// </summary>
        private msdatasrc.DataSource axDataSource;

        /// <summary>
        /// Backing fields for the public events further down, one per event. Each is null until a
        /// handler is added, is changed only inside the synchronized add and remove accessors, and
        /// is read by the matching RaiseOn method.
        /// </summary>
        private DIsgGridEvents_PostMessageEventEventHandler PostMessageEventEvent;
        private DIsgGridEvents_AfterGroupChangeEventHandler AfterGroupChangeEvent;
        private DIsgGridEvents_BeforeGroupChangeEventHandler BeforeGroupChangeEvent;
        private DIsgGridEvents_GroupByBoxHeaderClickEventHandler GroupByBoxHeaderClickEvent;
        private DIsgGridEvents_FormatTextEventHandler FormatTextEvent;
        /// <summary>
        /// VirtualWriteData, VirtualReadData, VirtualDeleteRow and VirtualAddRow handlers live
        /// here; like every handler field, they are touched only by event accessors and RaiseOn
        /// methods, never by property code.
        /// </summary>
        private DIsgGridEvents_VirtualWriteDataEventHandler VirtualWriteDataEvent;
        private DIsgGridEvents_VirtualReadDataEventHandler VirtualReadDataEvent;
        private DIsgGridEvents_VirtualDeleteRowEventHandler VirtualDeleteRowEvent;
        private DIsgGridEvents_VirtualAddRowEventHandler VirtualAddRowEvent;
        private DIsgGridEvents_FetchCellStyleEventHandler FetchCellStyleEvent;
        /// <summary>
        /// Fields typed as plain EventHandler, like this one, belong to events that carry no
        /// event-specific data; their RaiseOn methods take EventArgs.
        /// </summary>
        private EventHandler DropDownOpenEvent;
        private DIsgGridEvents_OLEDragDropEventHandler OLEDragDropEvent;
        private DIsgGridEvents_OLEDragOverEventHandler OLEDragOverEvent;
        private DIsgGridEvents_OLECompleteDragEventHandler OLECompleteDragEvent;
        private DIsgGridEvents_OLESetDataEventHandler OLESetDataEvent;
        private DIsgGridEvents_OLEGiveFeedbackEventHandler OLEGiveFeedbackEvent;
        private DIsgGridEvents_OLEStartDragEventHandler OLEStartDragEvent;
        private DIsgGridEvents_ValueItemErrorEventHandler ValueItemErrorEvent;
        /// <summary>
        /// Assigning the DataSource property in this class does not raise this event; only
        /// RaiseOnDataSourceChanged invokes it.
        /// </summary>
        private EventHandler DataSourceChangedEvent;
        private DIsgGridEvents_AfterScrollEventHandler AfterScrollEvent;
        private DIsgGridEvents_FetchColumnDataEventHandler FetchColumnDataEvent;
        private DIsgGridEvents_AfterClickSortEventHandler AfterClickSortEvent;
        private DIsgGridEvents_BeforeClickSortEventHandler BeforeClickSortEvent;
        private DIsgGridEvents_CompareCellsEventHandler CompareCellsEvent;
        private DIsgGridEvents_AfterGroupCollapseEventHandler AfterGroupCollapseEvent;
        private DIsgGridEvents_AfterGroupExpandEventHandler AfterGroupExpandEvent;
        private DIsgGridEvents_FetchGroupFooterTextEventHandler FetchGroupFooterTextEvent;
        private DIsgGridEvents_FetchGroupFooterStyleEventHandler FetchGroupFooterStyleEvent;
        private DIsgGridEvents_FetchGroupHeaderDataEventHandler FetchGroupHeaderDataEvent;
        private DIsgGridEvents_FetchGroupHeaderStyleEventHandler FetchGroupHeaderStyleEvent;
        private DIsgGridEvents_FetchCellTipEventHandler FetchCellTipEvent;
        private DIsgGridEvents_FetchScrollTipEventHandler FetchScrollTipEvent;
        private DIsgGridEvents_SelChangeEventHandler SelChangeEvent;
        private DIsgGridEvents_RowColChangeEventHandler RowColChangeEvent;
        private DIsgGridEvents_BeforeRowColChangeEventHandler BeforeRowColChangeEvent;
        private DIsgGridEvents_RowHideEventHandler RowHideEvent;
        private DIsgGridEvents_RowResizeEventHandler RowResizeEvent;
        private DIsgGridEvents_RowMoveEventHandler RowMoveEvent;
        private DIsgGridEvents_ColHideEventHandler ColHideEvent;
        private DIsgGridEvents_ColResizeEventHandler ColResizeEvent;
        private DIsgGridEvents_ColMoveEventHandler ColMoveEvent;
        private DIsgGridEvents_ButtonClickEventHandler ButtonClickEvent;
        private EventHandler AfterInsertEvent;
        private DIsgGridEvents_BeforeInsertEventHandler BeforeInsertEvent;
        private EventHandler AfterDeleteEvent;
        private DIsgGridEvents_BeforeDeleteEventHandler BeforeDeleteEvent;
        private EventHandler AfterUpdateEvent;
        private DIsgGridEvents_BeforeUpdateEventHandler BeforeUpdateEvent;
        private DIsgGridEvents_ErrorEventHandler ErrorEvent;
        /// <summary>
        /// Backing field for the OnInit event; because that public event already starts with On,
        /// its raise method is named RaiseOnOnInit.
        /// </summary>
        private EventHandler OnInitEvent;
        private DIsgGridEvents_RowHeadClickEventHandler RowHeadClickEvent;
        private DIsgGridEvents_ColHeadClickEventHandler ColHeadClickEvent;
        private EventHandler ChangeEvent;
        private DIsgGridEvents_KeyUpEditEventHandler KeyUpEditEvent;
        private DIsgGridEvents_KeyPressEditEventHandler KeyPressEditEvent;
        private DIsgGridEvents_KeyDownEditEventHandler KeyDownEditEvent;
        private DIsgGridEvents_ValidateEditEventHandler ValidateEditEvent;
        private DIsgGridEvents_AfterEditEventHandler AfterEditEvent;
        private DIsgGridEvents_BeforeEditEventHandler BeforeEditEvent;
        /// <summary>
        /// Events whose plain names would clash with Control members such as MouseUp or KeyDown are
        /// exposed with an Event suffix, and their backing fields add a second one, hence
        /// MouseUpEventEvent.
        /// </summary>
        private DIsgGridEvents_MouseUpEventHandler MouseUpEventEvent;
        private DIsgGridEvents_MouseMoveEventHandler MouseMoveEventEvent;
        private DIsgGridEvents_MouseDownEventHandler MouseDownEventEvent;
        private DIsgGridEvents_KeyUpEventHandler KeyUpEventEvent;
        private DIsgGridEvents_KeyPressEventHandler KeyPressEventEvent;
        private DIsgGridEvents_KeyDownEventHandler KeyDownEventEvent;
        private EventHandler DblClickEvent;
        /// <summary>
        /// Backs the ClickEvent event, which is named so that it does not hide Control.Click on the
        /// host.
        /// </summary>
        private EventHandler ClickEventEvent;

        /// <summary>
        /// Passes AxHost the COM class id, the same text as the ClsidAttribute on the class; AxHost
        /// creates the control from it, so changing one without the other makes them name different
        /// classes.
        /// </summary>
        public AxSGGrid() : 
                base("97bd7a14-77e0-11d2-8eae-008048e27a77") {
            // Routes the designer's About box command to AboutBox below, which forwards to the
            // control and throws InvalidActiveXStateException if the control is not attached yet.
            this.SetAboutBoxDelegate(new AboutBoxDelegate(this.AboutBox));
        }
        
        /// <summary>
        /// Enabled stays browsable even though designer serialization is hidden. It overrides
        /// Control.Enabled so that setting it switches both the host and the COM control, and
        /// unlike most members here it never throws when the control is missing.
        /// </summary>
        [BrowsableAttribute(true)]
        [System.Runtime.InteropServices.DispIdAttribute(-514)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override bool Enabled {
            // Reads the control's value only when ocx is set and PropsValid() is true; in every
            // other case the value stored in base answers, so this getter never throws.
            get {
                if ((this.ocx != null)) {
                    if (this.PropsValid()) {
                        return this.ocx.Enabled;
                    }
                }
                // Example: before the control is created ocx is null, so after Enabled = false
                // this still returns false, taken from base.Enabled.
                return base.Enabled;
            }
            set {
                // The value goes into base first and always, so it is kept even when no control
                // exists; the control is then updated whenever ocx is non-null, without the
                // PropsValid check the getter makes.
                base.Enabled = value;
                if ((this.ocx != null)) {
                    this.ocx.Enabled = value;
                }
            }
        }
        
        /// <summary>
        /// Window and hWnd further down both expose a handle-sized value as a 32-bit int, as
        /// ComAliasName records. Browsable(false) and Hidden serialization keep it off the property
        /// grid and out of designer code, so only run-time code reads it.
        /// </summary>
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.Int32")]
        [System.Runtime.InteropServices.DispIdAttribute(-515)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual int Window {
            get {
                if ((this.ocx == null)) {
                    // Guard used by every forwarding member from here on: until AttachInterfaces
                    // sets ocx, any get, set or call throws InvalidActiveXStateException naming
                    // the member and the kind of access, instead of failing later with a
                    // NullReferenceException.
                    throw new InvalidActiveXStateException("Window", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Window;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Window", ActiveXInvokeKind.PropertySet);
                }
                // The value is written straight to the control; the wrapper keeps no copy, so a
                // later get returns whatever the control itself reports.
                this.ocx.Window = value;
            }
        }
        
        /// <summary>
        /// Enum-typed properties such as this one pass their value through unchecked. C# allows any
        /// integer to be cast to the enum, and the wrapper forwards that number as it is, leaving
        /// any range check to the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-545)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgTabKeyBehavior TabKeyBehavior {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("TabKeyBehavior", ActiveXInvokeKind.PropertyGet);
                }
                // Each read asks the control again; nothing is cached here, so two reads can
                // differ if the control changed the value in between.
                return this.ocx.TabKeyBehavior;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("TabKeyBehavior", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TabKeyBehavior = value;
            }
        }
        
        /// <summary>
        /// Follows the same pattern as TabKeyBehavior with its own enum; DispId -544 is the
        /// dispatch id under which the control exposes the property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-544)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgEnterKeyBehavior EnterKeyBehavior {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EnterKeyBehavior", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnterKeyBehavior;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EnterKeyBehavior", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EnterKeyBehavior = value;
            }
        }
        
        /// <summary>
        /// Named CtlBackColor so that it does not hide Control.BackColor, which still belongs to
        /// the host. The COM property behind it is the control's BackColor, typed as a uint per
        /// ComAliasName.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color CtlBackColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CtlBackColor", ActiveXInvokeKind.PropertyGet);
                }
                // GetColorFromOleColor turns the control's OLE colour number back into a
                // System.Drawing.Color for the caller.
                return GetColorFromOleColor(this.ocx.BackColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CtlBackColor", ActiveXInvokeKind.PropertySet);
                }
                // The AxHost helper converts the Color to OLE_COLOR, the uint the interface
                // declares the colour as. All colour properties in this class convert the same
                // way.
                this.ocx.BackColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Like nearly every property here, this one is hidden from designer serialization, so the
        /// designer does not write it into InitializeComponent. A design-time value is kept in the
        /// state AxHost persists for the control instead.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgGridBorderStyle GridBorderStyle {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GridBorderStyle", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GridBorderStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GridBorderStyle", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GridBorderStyle = value;
            }
        }
        
        /// <summary>
        /// Typed with the control's sgScrollBar enum, not System.Windows.Forms.ScrollBars; values
        /// of the two enums are not interchangeable even though the property name matches.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgScrollBar ScrollBars {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ScrollBars", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScrollBars;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ScrollBars", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScrollBars = value;
            }
        }
        
        /// <summary>
        /// LeftCol and TopRow are writable ints, while RightCol and BottomRow further down have
        /// only getters, so those two can be read but never assigned through this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int LeftCol {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("LeftCol", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LeftCol;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("LeftCol", ActiveXInvokeKind.PropertySet);
                }
                // No bounds check is made here: a negative or too large number reaches the control
                // unchanged, and a failure the control reports surfaces from this setter as a COM
                // exception.
                this.ocx.LeftCol = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int TopRow {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("TopRow", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TopRow;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("TopRow", ActiveXInvokeKind.PropertySet);
                }
                // Passed to the control as it is; like LeftCol, the wrapper does not clamp it to
                // RowCount or to any other property.
                this.ocx.TopRow = value;
            }
        }
        
        /// <summary>
        /// Named FlatScrollBars but typed sgScrollBarMode, so it takes a value of that enum rather
        /// than a bool; go by the type when assigning.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgScrollBarMode FlatScrollBars {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FlatScrollBars", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FlatScrollBars;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FlatScrollBars", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FlatScrollBars = value;
            }
        }
        
        /// <summary>
        /// A plain bool forwarded both ways; this class keeps no link between it and ScrollBars or
        /// FlatScrollBars.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ScrollBarTrack {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ScrollBarTrack", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScrollBarTrack;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ScrollBarTrack", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScrollBarTrack = value;
            }
        }
        
        /// <summary>
        /// Typed sgScrollTip; the FetchScrollTip event and the ScrollTipColumn property further
        /// down are separate members that this class does not tie to it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgScrollTip ScrollBarTips {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ScrollBarTips", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScrollBarTips;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ScrollBarTips", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScrollBarTips = value;
            }
        }
        
        /// <summary>
        /// DataRowCount and DataColCount are writable counts, whereas RowCount and ColCount further
        /// down are read-only; the wrapper does not relate the two pairs, so any link between them
        /// lies in the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DataRowCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataRowCount", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DataRowCount;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataRowCount", ActiveXInvokeKind.PropertySet);
                }
                // A negative or zero count is not rejected here; it goes to the control as it is,
                // and any error comes back from this setter.
                this.ocx.DataRowCount = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DataColCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataColCount", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DataColCount;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataColCount", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DataColCount = value;
            }
        }
        
        /// <summary>
        /// HeadingRowCount and HeadingColCount are separate writable ints; within this class,
        /// setting one leaves the other untouched.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int HeadingRowCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingRowCount", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HeadingRowCount;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingRowCount", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeadingRowCount = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int HeadingColCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingColCount", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HeadingColCount;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingColCount", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeadingColCount = value;
            }
        }
        
        /// <summary>
        /// Getter only: BottomRow cannot be assigned through this class, and reading it before the
        /// control exists throws like the other members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int BottomRow {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BottomRow", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BottomRow;
            }
        }
        
        /// <summary>
        /// Read-only like BottomRow; with no setter, an assignment to RightCol does not compile.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int RightCol {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RightCol", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RightCol;
            }
        }
        
        /// <summary>
        /// TextAlignment and HeadingTextAlignment share the sgAlignment enum, so one value can be
        /// assigned to both; each setter sends only its own property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgAlignment TextAlignment {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("TextAlignment", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TextAlignment;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("TextAlignment", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TextAlignment = value;
            }
        }
        
        /// <summary>
        /// WordWrap and HeadingWordWrap are independent bools; within this class, setting one does
        /// not touch the other.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool WordWrap {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("WordWrap", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.WordWrap;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("WordWrap", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.WordWrap = value;
            }
        }
        
        /// <summary>
        /// Ellipsis and HeadingEllipsis both use sgEllipsis, and each is forwarded on its own.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgEllipsis Ellipsis {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Ellipsis", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Ellipsis;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Ellipsis", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Ellipsis = value;
            }
        }
        
        /// <summary>
        /// Uses the same colour conversion as CtlBackColor, applied to the heading background;
        /// ComAliasName again marks the COM type as a uint.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color HeadingBackColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingBackColor", ActiveXInvokeKind.PropertyGet);
                }
                // An OLE colour has no alpha channel, so the round trip loses transparency.
                // Example: after setting Color.FromArgb(128, 255, 0, 0), this getter returns
                // opaque red, with alpha 255.
                return GetColorFromOleColor(this.ocx.HeadingBackColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingBackColor", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeadingBackColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Read and written separately from HeadingBackColor; nothing in this class checks the two
        /// against each other.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color HeadingForeColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingForeColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.HeadingForeColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingForeColor", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeadingForeColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Fonts cross the COM boundary as IFontDisp. The getter builds a System.Drawing.Font from
        /// the control's font object, and the setter converts the Font and casts the result to the
        /// IFontDisp type the interface declares.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IFontDisp")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Font HeadingFont {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingFont", ActiveXInvokeKind.PropertyGet);
                }
                return GetFontFromIFont(this.ocx.HeadingFont);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingFont", ActiveXInvokeKind.PropertySet);
                }
                // GetIFontFromFont returns a plain object, so the cast to stdole.IFontDisp throws
                // InvalidCastException if the object it produced does not implement that
                // interface.
                this.ocx.HeadingFont = ((stdole.IFontDisp)(GetIFontFromFont(value)));
            }
        }
        
        /// <summary>
        /// Uses the same sgAlignment enum as TextAlignment but is sent to the control's heading
        /// property only.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgAlignment HeadingTextAlignment {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingTextAlignment", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HeadingTextAlignment;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingTextAlignment", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeadingTextAlignment = value;
            }
        }
        
        /// <summary>
        /// The heading counterpart of WordWrap, forwarded on its own.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool HeadingWordWrap {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingWordWrap", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HeadingWordWrap;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingWordWrap", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeadingWordWrap = value;
            }
        }
        
        /// <summary>
        /// The heading counterpart of Ellipsis, with the same enum and the same unchecked
        /// pass-through.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgEllipsis HeadingEllipsis {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingEllipsis", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HeadingEllipsis;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingEllipsis", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeadingEllipsis = value;
            }
        }
        
        /// <summary>
        /// GridLines and HeadingGridLines share sgGridLineStyle; their colours are the separate
        /// GridLinesColor and HeadingGridLinesColor properties below.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgGridLineStyle GridLines {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GridLines", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GridLines;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GridLines", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GridLines = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgGridLineStyle HeadingGridLines {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingGridLines", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HeadingGridLines;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingGridLines", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeadingGridLines = value;
            }
        }
        
        /// <summary>
        /// A Color property like the others; GetColorFromOleColor rebuilds it on every read, with
        /// the alpha loss described for HeadingBackColor.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color GridLinesColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GridLinesColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.GridLinesColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GridLinesColor", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GridLinesColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Paired by name with HeadingGridLines; this class sets the two independently.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color HeadingGridLinesColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingGridLinesColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.HeadingGridLinesColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HeadingGridLinesColor", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HeadingGridLinesColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Set independently of ColorEven and ColorOdd below; the wrapper sends each of the three
        /// to the control on its own and does not check that they are used together.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgEvenOddStyle EvenOddStyle {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EvenOddStyle", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EvenOddStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EvenOddStyle", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EvenOddStyle = value;
            }
        }
        
        /// <summary>
        /// The same Color conversion as the other colour properties, for ColorEven; a value set
        /// here is not copied to ColorOdd.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color ColorEven {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColorEven", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.ColorEven);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColorEven", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorEven = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// The odd counterpart of ColorEven, converted the same way and forwarded on its own.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color ColorOdd {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColorOdd", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.ColorOdd);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColorOdd", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorOdd = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// An enum value, sgResizeAnimation, forwarded unchanged in both directions.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgResizeAnimation UserResizeAnimate {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("UserResizeAnimate", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserResizeAnimate;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("UserResizeAnimate", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UserResizeAnimate = value;
            }
        }
        
        /// <summary>
        /// A read-only string from the control; with no setter it cannot be assigned, and reading
        /// it before the control exists throws.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Version {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Version", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Version;
            }
        }
        
        /// <summary>
        /// An sgUserResizing value is passed straight through; UserDragging and UserHiding below
        /// are separate enums set on their own.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(33)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgUserResizing UserResizing {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("UserResizing", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserResizing;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("UserResizing", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UserResizing = value;
            }
        }
        
        /// <summary>
        /// RowHeightMin, RowHeightMax, ColWidthMin and ColWidthMax are floats. The wrapper does not
        /// check that a minimum stays at or below its maximum, so whether such a rule holds is up
        /// to the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(34)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float RowHeightMin {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RowHeightMin", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RowHeightMin;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RowHeightMin", ActiveXInvokeKind.PropertySet);
                }
                // Example: setting RowHeightMin to 40 while RowHeightMax is 20 passes through here
                // unchanged; what the control makes of that pair is its own behaviour.
                this.ocx.RowHeightMin = value;
            }
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float RowHeightMax {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RowHeightMax", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RowHeightMax;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RowHeightMax", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RowHeightMax = value;
            }
        }
        
        /// <summary>
        /// The column width counterpart of RowHeightMin; a float, forwarded without a range check.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(36)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ColWidthMin {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColWidthMin", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColWidthMin;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColWidthMin", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColWidthMin = value;
            }
        }
        
        /// <summary>
        /// Not compared with ColWidthMin or DefaultColWidth by this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(37)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ColWidthMax {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColWidthMax", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColWidthMax;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColWidthMax", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColWidthMax = value;
            }
        }
        
        /// <summary>
        /// Typed sgUserRowColDrag; the RowMove and ColMove events further down are separate members
        /// not tied to it here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(38)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgUserRowColDrag UserDragging {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("UserDragging", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserDragging;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("UserDragging", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UserDragging = value;
            }
        }
        
        /// <summary>
        /// Typed sgUserRowColHide; the RowHide and ColHide events further down are raised
        /// independently of this property in this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(39)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgUserRowColHide UserHiding {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("UserHiding", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserHiding;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("UserHiding", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UserHiding = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded both ways; the Redraw methods further down are separate calls and do
        /// not read or change it in this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(40)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool RedrawEnabled {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RedrawEnabled", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RedrawEnabled;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RedrawEnabled", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RedrawEnabled = value;
            }
        }
        
        /// <summary>
        /// A float with no range check in the wrapper; negative values reach the control unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(41)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float CellPadding {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellPadding", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CellPadding;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellPadding", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CellPadding = value;
            }
        }
        
        /// <summary>
        /// An enum forwarded as it is; CellBackColor and CellForeColor below are set independently
        /// of it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(44)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgCellBkgStyle CellBkgStyle {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellBkgStyle", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CellBkgStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellBkgStyle", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CellBkgStyle = value;
            }
        }
        
        /// <summary>
        /// Converted like the other colours; setting it does not touch CtlBackColor, which is a
        /// separate COM property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(46)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color CellBackColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellBackColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.CellBackColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellBackColor", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CellBackColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// The foreground counterpart of CellBackColor, forwarded on its own.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(47)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color CellForeColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellForeColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.CellForeColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellForeColor", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CellForeColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Named CtlFont so that it does not hide Control.Font on the host; it reads and writes the
        /// control's own Font through the same IFontDisp conversions as HeadingFont.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(48)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IFontDisp")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Font CtlFont {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CtlFont", ActiveXInvokeKind.PropertyGet);
                }
                return GetFontFromIFont(this.ocx.Font);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CtlFont", ActiveXInvokeKind.PropertySet);
                }
                // As with HeadingFont, the helper's object result is cast to stdole.IFontDisp
                // before it is assigned to the control.
                this.ocx.Font = ((stdole.IFontDisp)(GetIFontFromFont(value)));
            }
        }
        
        /// <summary>
        /// An sgFocusRect value forwarded unchanged; FocusRectColor and FocusRectLineWidth below
        /// are separate properties.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(49)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgFocusRect FocusRect {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FocusRect", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FocusRect;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FocusRect", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FocusRect = value;
            }
        }
        
        /// <summary>
        /// Converted with the same OLE colour helpers as the other Color properties.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(50)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color FocusRectColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FocusRectColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.FocusRectColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FocusRectColor", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FocusRectColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// An int passed straight through; zero or negative widths are not rejected here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(51)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int FocusRectLineWidth {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FocusRectLineWidth", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FocusRectLineWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FocusRectLineWidth", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FocusRectLineWidth = value;
            }
        }
        
        /// <summary>
        /// Read-only; unlike DataRowCount it has no setter, so the value can only be read from the
        /// control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(52)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int RowCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RowCount", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RowCount;
            }
        }
        
        /// <summary>
        /// The read-only column counterpart of RowCount.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(53)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ColCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColCount", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColCount;
            }
        }
        
        /// <summary>
        /// An enum value forwarded in both directions without validation.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(54)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgNavigationWrapMode NavigationWrapMode {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("NavigationWrapMode", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NavigationWrapMode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("NavigationWrapMode", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NavigationWrapMode = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded as it is; nothing in this class applies it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(55)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool SkipReadOnly {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SkipReadOnly", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SkipReadOnly;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SkipReadOnly", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SkipReadOnly = value;
            }
        }
        
        /// <summary>
        /// A writable int; the wrapper neither clamps it nor raises BeforeRowColChange or
        /// RowColChange itself, so any such events come from the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(58)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int Row {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Row", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Row;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Row", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Row = value;
            }
        }
        
        /// <summary>
        /// The column counterpart of Row, with the same pass-through setter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(59)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int Col {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Col", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Col;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Col", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Col = value;
            }
        }
        
        /// <summary>
        /// A float width sent to the control; no unit conversion happens in the wrapper.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(60)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float DefaultColWidth {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DefaultColWidth", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultColWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DefaultColWidth", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultColWidth = value;
            }
        }
        
        /// <summary>
        /// A float height sent unchanged; RowHeightMin and RowHeightMax are not consulted here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(61)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float DefaultRowHeight {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DefaultRowHeight", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultRowHeight;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DefaultRowHeight", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultRowHeight = value;
            }
        }
        
        /// <summary>
        /// A read-only float from the control; it is not derived from the host's
        /// Control.ClientSize.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(62)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ClientWidth {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ClientWidth", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ClientWidth;
            }
        }
        
        /// <summary>
        /// The read-only height counterpart of ClientWidth.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(63)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ClientHeight {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ClientHeight", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ClientHeight;
            }
        }
        
        /// <summary>
        /// Read-only; each read asks the control, so the value reflects the control's state at the
        /// moment of the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(66)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int MouseCol {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MouseCol", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MouseCol;
            }
        }
        
        /// <summary>
        /// The row counterpart of MouseCol, also read-only and uncached.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(67)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int MouseRow {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MouseRow", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MouseRow;
            }
        }
        
        /// <summary>
        /// Converted like the other colours; CellsBorderVisible below switches a separate property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(68)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color CellsBorderColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellsBorderColor", ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.CellsBorderColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellsBorderColor", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CellsBorderColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// A bool forwarded both ways; setting it does not change CellsBorderColor.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(110)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CellsBorderVisible {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellsBorderVisible", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CellsBorderVisible;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellsBorderVisible", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CellsBorderVisible = value;
            }
        }
        
        /// <summary>
        /// An sgDataMode value passed through unchecked.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(69)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgDataMode DataMode {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataMode", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DataMode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataMode", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DataMode = value;
            }
        }
        
        /// <summary>
        /// A bool sent straight to the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(70)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool RowNumbering {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RowNumbering", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RowNumbering;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RowNumbering", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RowNumbering = value;
            }
        }
        
        /// <summary>
        /// Typed object because the COM property is a VARIANT. Standard interop marshals null as an
        /// empty VARIANT and DBNull.Value as a null one, and the getter returns whatever boxed
        /// value the control hands back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(71)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object Value {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Value", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Value;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Value", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Value = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded both ways; EqualColWidth below is independent of it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(72)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool EqualRowHeight {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EqualRowHeight", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EqualRowHeight;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EqualRowHeight", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EqualRowHeight = value;
            }
        }
        
        /// <summary>
        /// The column counterpart of EqualRowHeight.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(73)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool EqualColWidth {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EqualColWidth", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EqualColWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EqualColWidth", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EqualColWidth = value;
            }
        }
        
        /// <summary>
        /// Returns the control's column collection object, kept off the property grid by
        /// Browsable(false). Every read goes into the control, so code that uses it many times can
        /// hold the reference in a local.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(74)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGColumns Columns {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Columns", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Columns;
            }
        }
        
        /// <summary>
        /// The style collection object from the control, read-only and browsable only from code.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(75)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGStyles Styles {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Styles", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Styles;
            }
        }
        
        /// <summary>
        /// A float forwarded unchanged; VScrollWidth below is separate.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(76)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float HScrollHeight {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HScrollHeight", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HScrollHeight;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("HScrollHeight", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HScrollHeight = value;
            }
        }
        
        /// <summary>
        /// The vertical counterpart of HScrollHeight.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(77)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float VScrollWidth {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("VScrollWidth", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VScrollWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("VScrollWidth", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.VScrollWidth = value;
            }
        }
        
        /// <summary>
        /// Read-only, fetched from the control on each access.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(78)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int VisibleRows {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("VisibleRows", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VisibleRows;
            }
        }
        
        /// <summary>
        /// The read-only column counterpart of VisibleRows.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(79)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int VisibleCols {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("VisibleCols", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VisibleCols;
            }
        }
        
        /// <summary>
        /// A string forwarded as it is; null is passed on as a null string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(80)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Format {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Format", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Format;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Format", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Format = value;
            }
        }
        
        /// <summary>
        /// The SGArray object that the this[row, col] indexer near the end of the class reads and
        /// writes through.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(81)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGArray Array {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Array", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Array;
            }
        }
        
        /// <summary>
        /// Unlike the other properties, DataSource is held in axDataSource by this class;
        /// Bindable(true) marks it for data binding, and it is not hidden from designer
        /// serialization.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(135)]
        [BindableAttribute(true)]
        public virtual msdatasrc.DataSource DataSource {
            get {
                // Returns the cached field, never the control's value, so this getter works before
                // the control exists and never throws.
                return this.axDataSource;
            }
            set {
                // The field is updated first so the value is not lost while the control is absent
                // or PropsValid() is false; OnInPlaceActive passes it on later.
                this.axDataSource = value;
                if ((this.ocx != null)) {
                    if (this.PropsValid()) {
                        // Example: setting DataSource in a form constructor stores it only in the
                        // field; when the control becomes in-place active, the override near the
                        // end assigns it to the control.
                        this.ocx.DataSource = value;
                    }
                }
            }
        }
        
        /// <summary>
        /// Bindable like DataSource, but not cached: setting it while ocx is null throws
        /// InvalidActiveXStateException, so it can only be set once the control is attached.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(136)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BindableAttribute(true)]
        public virtual string DataMember {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataMember", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DataMember;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataMember", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DataMember = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded both ways.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(84)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoFields {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoFields", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoFields;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoFields", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoFields = value;
            }
        }
        
        /// <summary>
        /// A read-only string; with no setter it cannot be cleared through this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(86)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ErrorText {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ErrorText", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ErrorText;
            }
        }
        
        /// <summary>
        /// An sgAppearance value passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(85)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgAppearance Appearance {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Appearance", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Appearance;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Appearance", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Appearance = value;
            }
        }
        
        /// <summary>
        /// Set-only: with no getter, reading Images does not compile, and a value assigned here
        /// cannot be read back through this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(89)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int Images {
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Images", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Images = value;
            }
        }
        
        /// <summary>
        /// Pictures cross as IPictureDisp. The getter turns the control's picture into a
        /// System.Drawing.Image with GetPictureFromIPicture, and the setter converts an Image with
        /// GetIPictureFromPicture and casts the result to IPictureDisp.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(87)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IPictureDisp")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Image BkgPicture {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BkgPicture", ActiveXInvokeKind.PropertyGet);
                }
                return GetPictureFromIPicture(this.ocx.BkgPicture);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BkgPicture", ActiveXInvokeKind.PropertySet);
                }
                // GetIPictureFromPicture returns a plain object, so this cast throws
                // InvalidCastException if the result does not implement IPictureDisp.
                this.ocx.BkgPicture = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }
        
        /// <summary>
        /// An enum forwarded unchanged; it is independent of the BkgPicture value in this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(88)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgPicAlignment BkgPictureAlignment {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BkgPictureAlignment", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BkgPictureAlignment;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BkgPictureAlignment", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BkgPictureAlignment = value;
            }
        }
        
        /// <summary>
        /// A writable bool; the wrapper does not link it to BeforeEdit, AfterEdit or CancelEdit,
        /// which are separate members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(93)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Editing {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Editing", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Editing;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Editing", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Editing = value;
            }
        }
        
        /// <summary>
        /// A bool sent straight to the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(90)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FitLastColumn {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FitLastColumn", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FitLastColumn;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FitLastColumn", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FitLastColumn = value;
            }
        }
        
        /// <summary>
        /// An sgSelectionMode value forwarded unchecked; MultiSelect below is a separate enum.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(91)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgSelectionMode SelectionMode {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SelectionMode", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelectionMode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SelectionMode", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SelectionMode = value;
            }
        }
        
        /// <summary>
        /// An sgMultiSelect value passed through as it is.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(92)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgMultiSelect MultiSelect {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MultiSelect", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MultiSelect;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MultiSelect", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MultiSelect = value;
            }
        }
        
        /// <summary>
        /// Read-only selection object from the control, hidden from the property grid.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(94)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGSelection Selection {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Selection", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Selection;
            }
        }
        
        /// <summary>
        /// Typed object, like the values RowBookmark and KeyBookmark return and MoveRelative
        /// accepts, so a bookmark can be passed between these members without conversion.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(95)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object CurBookmark {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CurBookmark", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurBookmark;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CurBookmark", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CurBookmark = value;
            }
        }
        
        /// <summary>
        /// The control's row collection object; read-only and hidden from the property grid.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(102)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGRows Rows {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Rows", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Rows;
            }
        }
        
        /// <summary>
        /// AllowAddNew, AllowDelete and AllowEdit are three independent bools, each forwarded on
        /// its own.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(96)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AllowAddNew {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AllowAddNew", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AllowAddNew;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AllowAddNew", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AllowAddNew = value;
            }
        }
        
        /// <summary>
        /// Sent to the control unchanged; the Delete method further down does not check it in this
        /// class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(97)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AllowDelete {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AllowDelete", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AllowDelete;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AllowDelete", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AllowDelete = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded both ways; Editing is a separate property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(98)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AllowEdit {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AllowEdit", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AllowEdit;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AllowEdit", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AllowEdit = value;
            }
        }
        
        /// <summary>
        /// An sgCellTip value forwarded unchanged; FetchCellTip is a separate event.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(99)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgCellTip CellTips {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellTips", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CellTips;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellTips", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CellTips = value;
            }
        }
        
        /// <summary>
        /// An int passed through without a range check, so negative values reach the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int CellTipsDelay {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellTipsDelay", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CellTipsDelay;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellTipsDelay", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CellTipsDelay = value;
            }
        }
        
        /// <summary>
        /// An enum forwarded as it is.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(101)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgSpecialMode SpecialMode {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SpecialMode", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SpecialMode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SpecialMode", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SpecialMode = value;
            }
        }
        
        /// <summary>
        /// A read-only string; this class never writes it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(103)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string License {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("License", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.License;
            }
        }
        
        /// <summary>
        /// Read-only group collection object, hidden from the property grid.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(104)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGGroups Groups {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Groups", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Groups;
            }
        }
        
        /// <summary>
        /// A separate read-only collection from Groups, though both come from the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(107)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGGroupHeadings GroupHeadings {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GroupHeadings", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GroupHeadings;
            }
        }
        
        /// <summary>
        /// An sgOutlineLines value passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(105)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgOutlineLines OutlineLines {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("OutlineLines", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OutlineLines;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("OutlineLines", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OutlineLines = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded both ways; the LoadAllRecords method further down is a separate call
        /// that does not read it here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(106)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CacheAllRecords {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CacheAllRecords", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CacheAllRecords;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CacheAllRecords", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CacheAllRecords = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded as it is; the BeforeClickSort and AfterClickSort events are raised
        /// independently of it in this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(108)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ColumnClickSort {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColumnClickSort", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColumnClickSort;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ColumnClickSort", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColumnClickSort = value;
            }
        }
        
        /// <summary>
        /// EditSelStart, EditSelLength and EditSelText each go to the control on their own; the
        /// wrapper does not check that start plus length fits within EditText.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-547)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int EditSelStart {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EditSelStart", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EditSelStart;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EditSelStart", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EditSelStart = value;
            }
        }
        
        /// <summary>
        /// An int forwarded without validation; negative lengths are not rejected here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-548)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int EditSelLength {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EditSelLength", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EditSelLength;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EditSelLength", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EditSelLength = value;
            }
        }
        
        /// <summary>
        /// A string passed through; null goes to the control as a null string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-546)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string EditSelText {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EditSelText", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EditSelText;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EditSelText", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EditSelText = value;
            }
        }
        
        /// <summary>
        /// A string forwarded as it is; this class does not check it against any column in Columns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(115)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string PreviewPaneColumn {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("PreviewPaneColumn", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PreviewPaneColumn;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("PreviewPaneColumn", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PreviewPaneColumn = value;
            }
        }
        
        /// <summary>
        /// An enum value sent unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(116)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgPreviewPaneType PreviewPaneType {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("PreviewPaneType", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PreviewPaneType;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("PreviewPaneType", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PreviewPaneType = value;
            }
        }
        
        /// <summary>
        /// An enum value sent unchanged, independent of PreviewPaneType here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(117)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgPreviewPanePosition PreviewPanePosition {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("PreviewPanePosition", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PreviewPanePosition;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("PreviewPanePosition", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PreviewPanePosition = value;
            }
        }
        
        /// <summary>
        /// An int with no range check in the wrapper.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(118)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int PreviewPaneSize {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("PreviewPaneSize", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PreviewPaneSize;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("PreviewPaneSize", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PreviewPaneSize = value;
            }
        }
        
        /// <summary>
        /// A float forwarded unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(111)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float GroupIndentation {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GroupIndentation", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GroupIndentation;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GroupIndentation", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GroupIndentation = value;
            }
        }
        
        /// <summary>
        /// An enum forwarded both ways.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(112)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgInactiveSelection InactiveSelection {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("InactiveSelection", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.InactiveSelection;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("InactiveSelection", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.InactiveSelection = value;
            }
        }
        
        /// <summary>
        /// AxHost derives from Control, not ScrollableControl, so this AutoScroll belongs to the
        /// COM control and hides nothing on the base class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(113)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoScroll {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoScroll", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoScroll;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoScroll", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoScroll = value;
            }
        }
        
        /// <summary>
        /// An sgAutoResize value forwarded unchecked; the AutoSizeRows and AutoSizeColumns methods
        /// further down are separate calls.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(114)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgAutoResize AutoResize {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoResize", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoResize;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoResize", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoResize = value;
            }
        }
        
        /// <summary>
        /// An enum forwarded unchanged; the OLEDrag method and the OLE drag events are separate
        /// members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(122)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgOLEDragMode OLEDragMode {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("OLEDragMode", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OLEDragMode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("OLEDragMode", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OLEDragMode = value;
            }
        }
        
        /// <summary>
        /// An enum passed straight through.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(123)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgOLEDropMode OLEDropMode {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("OLEDropMode", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OLEDropMode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("OLEDropMode", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OLEDropMode = value;
            }
        }
        
        /// <summary>
        /// Named CtlText so that it does not hide Control.Text on the host; it is read-only here
        /// and maps to the control's Text.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(124)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string CtlText {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CtlText", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Text;
            }
        }
        
        /// <summary>
        /// Read-only condition collection for cells, separate from RowStyleConditions further down.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(83)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGStyleConditions CellStyleConditions {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CellStyleConditions", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CellStyleConditions;
            }
        }
        
        /// <summary>
        /// Read-only filter collection object from the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(125)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGFilters RowFilters {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RowFilters", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RowFilters;
            }
        }
        
        /// <summary>
        /// A string forwarded both ways; it is unrelated to Control.Text in this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(126)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Caption {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Caption", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Caption;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Caption", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Caption = value;
            }
        }
        
        /// <summary>
        /// A string forwarded as it is.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(128)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ScrollTipColumn {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ScrollTipColumn", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScrollTipColumn;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ScrollTipColumn", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScrollTipColumn = value;
            }
        }
        
        /// <summary>
        /// An int passed through; the wrapper does not compare it with RowCount.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(129)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int MaxRows {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MaxRows", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxRows;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MaxRows", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MaxRows = value;
            }
        }
        
        /// <summary>
        /// The column counterpart of MaxRows, also forwarded without checks.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(130)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int MaxColumns {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MaxColumns", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MaxColumns;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MaxColumns", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MaxColumns = value;
            }
        }
        
        /// <summary>
        /// Read-only cell object for the control's current cell, hidden from the property grid.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(131)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGCell CurrentCell {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CurrentCell", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentCell;
            }
        }
        
        /// <summary>
        /// Read-only; no setter exists in this class.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(132)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int FrozenColCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FrozenColCount", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FrozenColCount;
            }
        }
        
        /// <summary>
        /// The row counterpart of FrozenColCount, also read-only.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(133)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int FrozenRowCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FrozenRowCount", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FrozenRowCount;
            }
        }
        
        /// <summary>
        /// An sgNewRowPos value forwarded unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(134)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgNewRowPos NewRowPos {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("NewRowPos", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NewRowPos;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("NewRowPos", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NewRowPos = value;
            }
        }
        
        /// <summary>
        /// MoveFirst, MovePrevious, MoveNext and MoveLast further down return nothing, so code that
        /// steps through rows reads BOF and EOF separately after each call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(137)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool BOF {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BOF", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BOF;
            }
        }
        
        /// <summary>
        /// Read-only bool; see BOF above for how it pairs with the Move methods.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(138)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool EOF {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EOF", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EOF;
            }
        }
        
        /// <summary>
        /// Unlike DataSource, this value is not cached or replayed in OnInPlaceActive; it goes only
        /// to the control, so assigning it before the control exists throws.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(139)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.IsgGridDataSource SimpleDataSource {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SimpleDataSource", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SimpleDataSource;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SimpleDataSource", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SimpleDataSource = value;
            }
        }
        
        /// <summary>
        /// An sgCustomDrawStage value forwarded unchanged; PaintObject below is set separately.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(120)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgCustomDrawStage CustomBkgDraw {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CustomBkgDraw", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CustomBkgDraw;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CustomBkgDraw", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CustomBkgDraw = value;
            }
        }
        
        /// <summary>
        /// Set-only: the object cannot be read back through this class, and there is no getter to
        /// compile against.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(109)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.IsgGridCustomDraw PaintObject {
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("PaintObject", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PaintObject = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded as it is; RefreshGroups is a separate call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(141)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoGroup {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoGroup", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoGroup;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoGroup", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoGroup = value;
            }
        }
        
        /// <summary>
        /// A bool passed straight to the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(143)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoResizeHeadings {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoResizeHeadings", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoResizeHeadings;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoResizeHeadings", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoResizeHeadings = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded both ways; GroupByBoxText below is independent.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(145)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool GroupByBoxVisible {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GroupByBoxVisible", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GroupByBoxVisible;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GroupByBoxVisible", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GroupByBoxVisible = value;
            }
        }
        
        /// <summary>
        /// A string sent unchanged; null passes through as a null string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(144)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string GroupByBoxText {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GroupByBoxText", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GroupByBoxText;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GroupByBoxText", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GroupByBoxText = value;
            }
        }
        
        /// <summary>
        /// A bool forwarded as it is.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(158)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AlphaBlendEnabled {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AlphaBlendEnabled", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AlphaBlendEnabled;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AlphaBlendEnabled", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AlphaBlendEnabled = value;
            }
        }
        
        /// <summary>
        /// A short, so values outside -32768 to 32767 cannot be assigned without an explicit cast
        /// in C#; any narrower range is left to the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(159)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short DragAlphaLevel {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DragAlphaLevel", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DragAlphaLevel;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DragAlphaLevel", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DragAlphaLevel = value;
            }
        }
        
        /// <summary>
        /// Read-only condition collection for rows, distinct from CellStyleConditions.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(160)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual BeeGrid10.SGStyleConditions RowStyleConditions {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("RowStyleConditions", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RowStyleConditions;
            }
        }
        
        /// <summary>
        /// An sgAutoSearch value passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(148)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BeeGrid10.sgAutoSearch AutoSearch {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoSearch", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoSearch;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoSearch", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoSearch = value;
            }
        }
        
        /// <summary>
        /// Also a short, with the same limit as DragAlphaLevel; no other bound is applied here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(149)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short AutoSearchDelay {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoSearchDelay", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoSearchDelay;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AutoSearchDelay", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoSearchDelay = value;
            }
        }
        
        /// <summary>
        /// Like Window at the top, an int marked Int32 by ComAliasName; it is read-only here, and
        /// this class does not connect it to Control.Handle.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(146)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.Int32")]
        public virtual int hWnd {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("hWnd", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.hWnd;
            }
        }
        
        /// <summary>
        /// A read-only int hidden from the property grid, forwarded like every other getter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(147)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual int Reserved2 {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Reserved2", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Reserved2;
            }
        }
        
        /// <summary>
        /// A string forwarded both ways; EditSelText above is a separate property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(150)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string EditText {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EditText", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EditText;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EditText", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EditText = value;
            }
        }
        
        /// <summary>
        /// A bool sent straight to the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(151)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DataEntryLocked {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataEntryLocked", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DataEntryLocked;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DataEntryLocked", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DataEntryLocked = value;
            }
        }
        
        /// <summary>
        /// A read-write int hidden from the property grid, forwarded like any other property.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(152)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual int Reserved7 {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Reserved7", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Reserved7;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Reserved7", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Reserved7 = value;
            }
        }
        
        /// <summary>
        /// Named PostMessageEvent because the PostMessage method further down takes the plain name,
        /// and C# does not let an event and a method share one. The accessors are written out so
        /// that RaiseOnPostMessageEvent can read the backing field.
        /// </summary>
        public event DIsgGridEvents_PostMessageEventEventHandler PostMessageEvent {
            // Synchronized locks on this instance for the whole accessor, so two threads adding or
            // removing handlers at the same time cannot lose each other's change to the field.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                // Delegate.Combine appends value to the invocation list. Adding the same handler
                // twice makes it run twice, and adding null leaves the list unchanged.
                this.PostMessageEventEvent = (DIsgGridEvents_PostMessageEventEventHandler)System.Delegate.Combine(this.PostMessageEventEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                // Delegate.Remove drops the last occurrence of value. Removing a handler that is
                // not attached changes nothing, and removing the only one sets the field back to
                // null.
                this.PostMessageEventEvent = (DIsgGridEvents_PostMessageEventEventHandler)System.Delegate.Remove(this.PostMessageEventEvent, value);
            }
        }
        
        /// <summary>
        /// Uses the same synchronized accessor pattern as PostMessageEvent; handlers run when
        /// RaiseOnAfterGroupChange is called.
        /// </summary>
        public event DIsgGridEvents_AfterGroupChangeEventHandler AfterGroupChange {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.AfterGroupChangeEvent = (DIsgGridEvents_AfterGroupChangeEventHandler)System.Delegate.Combine(this.AfterGroupChangeEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.AfterGroupChangeEvent = (DIsgGridEvents_AfterGroupChangeEventHandler)System.Delegate.Remove(this.AfterGroupChangeEvent, value);
            }
        }
        
        /// <summary>
        /// Raised through RaiseOnBeforeGroupChange; the wrapper passes its arguments on untouched.
        /// </summary>
        public event DIsgGridEvents_BeforeGroupChangeEventHandler BeforeGroupChange {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.BeforeGroupChangeEvent = (DIsgGridEvents_BeforeGroupChangeEventHandler)System.Delegate.Combine(this.BeforeGroupChangeEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.BeforeGroupChangeEvent = (DIsgGridEvents_BeforeGroupChangeEventHandler)System.Delegate.Remove(this.BeforeGroupChangeEvent, value);
            }
        }
        
        /// <summary>
        /// Accessors follow the same Combine and Remove pattern; RaiseOnGroupByBoxHeaderClick
        /// invokes the handlers.
        /// </summary>
        public event DIsgGridEvents_GroupByBoxHeaderClickEventHandler GroupByBoxHeaderClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.GroupByBoxHeaderClickEvent = (DIsgGridEvents_GroupByBoxHeaderClickEventHandler)System.Delegate.Combine(this.GroupByBoxHeaderClickEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.GroupByBoxHeaderClickEvent = (DIsgGridEvents_GroupByBoxHeaderClickEventHandler)System.Delegate.Remove(this.GroupByBoxHeaderClickEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers attach and detach under the instance lock; RaiseOnFormatText calls them with
        /// the arguments it receives.
        /// </summary>
        public event DIsgGridEvents_FormatTextEventHandler FormatText {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.FormatTextEvent = (DIsgGridEvents_FormatTextEventHandler)System.Delegate.Combine(this.FormatTextEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.FormatTextEvent = (DIsgGridEvents_FormatTextEventHandler)System.Delegate.Remove(this.FormatTextEvent, value);
            }
        }
        
        /// <summary>
        /// VirtualWriteData, VirtualReadData, VirtualDeleteRow and VirtualAddRow follow the same
        /// accessor pattern, each with its own delegate type and RaiseOn method.
        /// </summary>
        public event DIsgGridEvents_VirtualWriteDataEventHandler VirtualWriteData {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.VirtualWriteDataEvent = (DIsgGridEvents_VirtualWriteDataEventHandler)System.Delegate.Combine(this.VirtualWriteDataEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.VirtualWriteDataEvent = (DIsgGridEvents_VirtualWriteDataEventHandler)System.Delegate.Remove(this.VirtualWriteDataEvent, value);
            }
        }
        
        /// <summary>
        /// Invoked by RaiseOnVirtualReadData; with no handler attached, that call does nothing.
        /// </summary>
        public event DIsgGridEvents_VirtualReadDataEventHandler VirtualReadData {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.VirtualReadDataEvent = (DIsgGridEvents_VirtualReadDataEventHandler)System.Delegate.Combine(this.VirtualReadDataEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.VirtualReadDataEvent = (DIsgGridEvents_VirtualReadDataEventHandler)System.Delegate.Remove(this.VirtualReadDataEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in VirtualDeleteRowEvent, invoked by RaiseOnVirtualDeleteRow.
        /// </summary>
        public event DIsgGridEvents_VirtualDeleteRowEventHandler VirtualDeleteRow {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.VirtualDeleteRowEvent = (DIsgGridEvents_VirtualDeleteRowEventHandler)System.Delegate.Combine(this.VirtualDeleteRowEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.VirtualDeleteRowEvent = (DIsgGridEvents_VirtualDeleteRowEventHandler)System.Delegate.Remove(this.VirtualDeleteRowEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in VirtualAddRowEvent, invoked by RaiseOnVirtualAddRow.
        /// </summary>
        public event DIsgGridEvents_VirtualAddRowEventHandler VirtualAddRow {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.VirtualAddRowEvent = (DIsgGridEvents_VirtualAddRowEventHandler)System.Delegate.Combine(this.VirtualAddRowEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.VirtualAddRowEvent = (DIsgGridEvents_VirtualAddRowEventHandler)System.Delegate.Remove(this.VirtualAddRowEvent, value);
            }
        }
        
        /// <summary>
        /// Same accessor pattern; RaiseOnFetchCellStyle passes its arguments to every attached
        /// handler.
        /// </summary>
        public event DIsgGridEvents_FetchCellStyleEventHandler FetchCellStyle {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.FetchCellStyleEvent = (DIsgGridEvents_FetchCellStyleEventHandler)System.Delegate.Combine(this.FetchCellStyleEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.FetchCellStyleEvent = (DIsgGridEvents_FetchCellStyleEventHandler)System.Delegate.Remove(this.FetchCellStyleEvent, value);
            }
        }
        
        /// <summary>
        /// A plain EventHandler event with no event-specific data; RaiseOnDropDownOpen supplies the
        /// EventArgs.
        /// </summary>
        public event System.EventHandler DropDownOpen {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.DropDownOpenEvent = (System.EventHandler)System.Delegate.Combine(this.DropDownOpenEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.DropDownOpenEvent = (System.EventHandler)System.Delegate.Remove(this.DropDownOpenEvent, value);
            }
        }
        
        /// <summary>
        /// OLEDragDrop and the five OLE events below it share the accessor pattern, each with its
        /// own argument type and RaiseOn method.
        /// </summary>
        public event DIsgGridEvents_OLEDragDropEventHandler OLEDragDrop {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.OLEDragDropEvent = (DIsgGridEvents_OLEDragDropEventHandler)System.Delegate.Combine(this.OLEDragDropEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.OLEDragDropEvent = (DIsgGridEvents_OLEDragDropEventHandler)System.Delegate.Remove(this.OLEDragDropEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in OLEDragOverEvent, invoked by RaiseOnOLEDragOver.
        /// </summary>
        public event DIsgGridEvents_OLEDragOverEventHandler OLEDragOver {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.OLEDragOverEvent = (DIsgGridEvents_OLEDragOverEventHandler)System.Delegate.Combine(this.OLEDragOverEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.OLEDragOverEvent = (DIsgGridEvents_OLEDragOverEventHandler)System.Delegate.Remove(this.OLEDragOverEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in OLECompleteDragEvent, invoked by RaiseOnOLECompleteDrag.
        /// </summary>
        public event DIsgGridEvents_OLECompleteDragEventHandler OLECompleteDrag {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.OLECompleteDragEvent = (DIsgGridEvents_OLECompleteDragEventHandler)System.Delegate.Combine(this.OLECompleteDragEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.OLECompleteDragEvent = (DIsgGridEvents_OLECompleteDragEventHandler)System.Delegate.Remove(this.OLECompleteDragEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in OLESetDataEvent, invoked by RaiseOnOLESetData.
        /// </summary>
        public event DIsgGridEvents_OLESetDataEventHandler OLESetData {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.OLESetDataEvent = (DIsgGridEvents_OLESetDataEventHandler)System.Delegate.Combine(this.OLESetDataEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.OLESetDataEvent = (DIsgGridEvents_OLESetDataEventHandler)System.Delegate.Remove(this.OLESetDataEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in OLEGiveFeedbackEvent, invoked by RaiseOnOLEGiveFeedback.
        /// </summary>
        public event DIsgGridEvents_OLEGiveFeedbackEventHandler OLEGiveFeedback {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.OLEGiveFeedbackEvent = (DIsgGridEvents_OLEGiveFeedbackEventHandler)System.Delegate.Combine(this.OLEGiveFeedbackEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.OLEGiveFeedbackEvent = (DIsgGridEvents_OLEGiveFeedbackEventHandler)System.Delegate.Remove(this.OLEGiveFeedbackEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in OLEStartDragEvent; the OLEDrag method further down is a separate call
        /// to the control.
        /// </summary>
        public event DIsgGridEvents_OLEStartDragEventHandler OLEStartDrag {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.OLEStartDragEvent = (DIsgGridEvents_OLEStartDragEventHandler)System.Delegate.Combine(this.OLEStartDragEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.OLEStartDragEvent = (DIsgGridEvents_OLEStartDragEventHandler)System.Delegate.Remove(this.OLEStartDragEvent, value);
            }
        }
        
        /// <summary>
        /// Same accessor pattern; RaiseOnValueItemError invokes the handlers.
        /// </summary>
        public event DIsgGridEvents_ValueItemErrorEventHandler ValueItemError {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ValueItemErrorEvent = (DIsgGridEvents_ValueItemErrorEventHandler)System.Delegate.Combine(this.ValueItemErrorEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ValueItemErrorEvent = (DIsgGridEvents_ValueItemErrorEventHandler)System.Delegate.Remove(this.ValueItemErrorEvent, value);
            }
        }
        
        /// <summary>
        /// A plain EventHandler event. Assigning DataSource on this class does not raise it; only
        /// RaiseOnDataSourceChanged does.
        /// </summary>
        public event System.EventHandler DataSourceChanged {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.DataSourceChangedEvent = (System.EventHandler)System.Delegate.Combine(this.DataSourceChangedEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.DataSourceChangedEvent = (System.EventHandler)System.Delegate.Remove(this.DataSourceChangedEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in AfterScrollEvent; the Scroll method further down does not raise this
        /// event itself.
        /// </summary>
        public event DIsgGridEvents_AfterScrollEventHandler AfterScroll {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.AfterScrollEvent = (DIsgGridEvents_AfterScrollEventHandler)System.Delegate.Combine(this.AfterScrollEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.AfterScrollEvent = (DIsgGridEvents_AfterScrollEventHandler)System.Delegate.Remove(this.AfterScrollEvent, value);
            }
        }
        
        /// <summary>
        /// Same accessor pattern; RaiseOnFetchColumnData invokes the handlers.
        /// </summary>
        public event DIsgGridEvents_FetchColumnDataEventHandler FetchColumnData {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.FetchColumnDataEvent = (DIsgGridEvents_FetchColumnDataEventHandler)System.Delegate.Combine(this.FetchColumnDataEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.FetchColumnDataEvent = (DIsgGridEvents_FetchColumnDataEventHandler)System.Delegate.Remove(this.FetchColumnDataEvent, value);
            }
        }
        
        /// <summary>
        /// AfterClickSort and BeforeClickSort form a pair, each with its own delegate type; neither
        /// is raised by the Sort method in this class.
        /// </summary>
        public event DIsgGridEvents_AfterClickSortEventHandler AfterClickSort {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.AfterClickSortEvent = (DIsgGridEvents_AfterClickSortEventHandler)System.Delegate.Combine(this.AfterClickSortEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.AfterClickSortEvent = (DIsgGridEvents_AfterClickSortEventHandler)System.Delegate.Remove(this.AfterClickSortEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in BeforeClickSortEvent, invoked by RaiseOnBeforeClickSort.
        /// </summary>
        public event DIsgGridEvents_BeforeClickSortEventHandler BeforeClickSort {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.BeforeClickSortEvent = (DIsgGridEvents_BeforeClickSortEventHandler)System.Delegate.Combine(this.BeforeClickSortEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.BeforeClickSortEvent = (DIsgGridEvents_BeforeClickSortEventHandler)System.Delegate.Remove(this.BeforeClickSortEvent, value);
            }
        }
        
        /// <summary>
        /// Same accessor pattern; RaiseOnCompareCells passes its arguments on unchanged.
        /// </summary>
        public event DIsgGridEvents_CompareCellsEventHandler CompareCells {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.CompareCellsEvent = (DIsgGridEvents_CompareCellsEventHandler)System.Delegate.Combine(this.CompareCellsEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.CompareCellsEvent = (DIsgGridEvents_CompareCellsEventHandler)System.Delegate.Remove(this.CompareCellsEvent, value);
            }
        }
        
        /// <summary>
        /// AfterGroupCollapse and AfterGroupExpand are raised only through their RaiseOn methods;
        /// CollapseRow, ExpandRow and the like do not raise them in this class.
        /// </summary>
        public event DIsgGridEvents_AfterGroupCollapseEventHandler AfterGroupCollapse {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.AfterGroupCollapseEvent = (DIsgGridEvents_AfterGroupCollapseEventHandler)System.Delegate.Combine(this.AfterGroupCollapseEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.AfterGroupCollapseEvent = (DIsgGridEvents_AfterGroupCollapseEventHandler)System.Delegate.Remove(this.AfterGroupCollapseEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in AfterGroupExpandEvent, invoked by RaiseOnAfterGroupExpand.
        /// </summary>
        public event DIsgGridEvents_AfterGroupExpandEventHandler AfterGroupExpand {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.AfterGroupExpandEvent = (DIsgGridEvents_AfterGroupExpandEventHandler)System.Delegate.Combine(this.AfterGroupExpandEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.AfterGroupExpandEvent = (DIsgGridEvents_AfterGroupExpandEventHandler)System.Delegate.Remove(this.AfterGroupExpandEvent, value);
            }
        }
        
        /// <summary>
        /// The four FetchGroup events that start here share the accessor pattern, each with its own
        /// argument type.
        /// </summary>
        public event DIsgGridEvents_FetchGroupFooterTextEventHandler FetchGroupFooterText {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.FetchGroupFooterTextEvent = (DIsgGridEvents_FetchGroupFooterTextEventHandler)System.Delegate.Combine(this.FetchGroupFooterTextEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.FetchGroupFooterTextEvent = (DIsgGridEvents_FetchGroupFooterTextEventHandler)System.Delegate.Remove(this.FetchGroupFooterTextEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in FetchGroupFooterStyleEvent, invoked by RaiseOnFetchGroupFooterStyle.
        /// </summary>
        public event DIsgGridEvents_FetchGroupFooterStyleEventHandler FetchGroupFooterStyle {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.FetchGroupFooterStyleEvent = (DIsgGridEvents_FetchGroupFooterStyleEventHandler)System.Delegate.Combine(this.FetchGroupFooterStyleEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.FetchGroupFooterStyleEvent = (DIsgGridEvents_FetchGroupFooterStyleEventHandler)System.Delegate.Remove(this.FetchGroupFooterStyleEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in FetchGroupHeaderDataEvent, invoked by RaiseOnFetchGroupHeaderData.
        /// </summary>
        public event DIsgGridEvents_FetchGroupHeaderDataEventHandler FetchGroupHeaderData {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.FetchGroupHeaderDataEvent = (DIsgGridEvents_FetchGroupHeaderDataEventHandler)System.Delegate.Combine(this.FetchGroupHeaderDataEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.FetchGroupHeaderDataEvent = (DIsgGridEvents_FetchGroupHeaderDataEventHandler)System.Delegate.Remove(this.FetchGroupHeaderDataEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in FetchGroupHeaderStyleEvent, invoked by RaiseOnFetchGroupHeaderStyle.
        /// </summary>
        public event DIsgGridEvents_FetchGroupHeaderStyleEventHandler FetchGroupHeaderStyle {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.FetchGroupHeaderStyleEvent = (DIsgGridEvents_FetchGroupHeaderStyleEventHandler)System.Delegate.Combine(this.FetchGroupHeaderStyleEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.FetchGroupHeaderStyleEvent = (DIsgGridEvents_FetchGroupHeaderStyleEventHandler)System.Delegate.Remove(this.FetchGroupHeaderStyleEvent, value);
            }
        }
        
        /// <summary>
        /// Same accessor pattern; the CellTips property does not gate this event in this class.
        /// </summary>
        public event DIsgGridEvents_FetchCellTipEventHandler FetchCellTip {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.FetchCellTipEvent = (DIsgGridEvents_FetchCellTipEventHandler)System.Delegate.Combine(this.FetchCellTipEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.FetchCellTipEvent = (DIsgGridEvents_FetchCellTipEventHandler)System.Delegate.Remove(this.FetchCellTipEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in FetchScrollTipEvent; RaiseOnFetchScrollTip invokes them.
        /// </summary>
        public event DIsgGridEvents_FetchScrollTipEventHandler FetchScrollTip {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.FetchScrollTipEvent = (DIsgGridEvents_FetchScrollTipEventHandler)System.Delegate.Combine(this.FetchScrollTipEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.FetchScrollTipEvent = (DIsgGridEvents_FetchScrollTipEventHandler)System.Delegate.Remove(this.FetchScrollTipEvent, value);
            }
        }
        
        /// <summary>
        /// Same accessor pattern; RaiseOnSelChange invokes the handlers.
        /// </summary>
        public event DIsgGridEvents_SelChangeEventHandler SelChange {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.SelChangeEvent = (DIsgGridEvents_SelChangeEventHandler)System.Delegate.Combine(this.SelChangeEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.SelChangeEvent = (DIsgGridEvents_SelChangeEventHandler)System.Delegate.Remove(this.SelChangeEvent, value);
            }
        }
        
        /// <summary>
        /// Setting Row or Col through this class does not call RaiseOnRowColChange; the handlers
        /// run only when that method is called.
        /// </summary>
        public event DIsgGridEvents_RowColChangeEventHandler RowColChange {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.RowColChangeEvent = (DIsgGridEvents_RowColChangeEventHandler)System.Delegate.Combine(this.RowColChangeEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.RowColChangeEvent = (DIsgGridEvents_RowColChangeEventHandler)System.Delegate.Remove(this.RowColChangeEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in BeforeRowColChangeEvent, invoked by RaiseOnBeforeRowColChange.
        /// </summary>
        public event DIsgGridEvents_BeforeRowColChangeEventHandler BeforeRowColChange {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.BeforeRowColChangeEvent = (DIsgGridEvents_BeforeRowColChangeEventHandler)System.Delegate.Combine(this.BeforeRowColChangeEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.BeforeRowColChangeEvent = (DIsgGridEvents_BeforeRowColChangeEventHandler)System.Delegate.Remove(this.BeforeRowColChangeEvent, value);
            }
        }
        
        /// <summary>
        /// RowHide, RowResize and RowMove share the accessor pattern with separate fields and
        /// argument types.
        /// </summary>
        public event DIsgGridEvents_RowHideEventHandler RowHide {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.RowHideEvent = (DIsgGridEvents_RowHideEventHandler)System.Delegate.Combine(this.RowHideEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.RowHideEvent = (DIsgGridEvents_RowHideEventHandler)System.Delegate.Remove(this.RowHideEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in RowResizeEvent, invoked by RaiseOnRowResize.
        /// </summary>
        public event DIsgGridEvents_RowResizeEventHandler RowResize {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.RowResizeEvent = (DIsgGridEvents_RowResizeEventHandler)System.Delegate.Combine(this.RowResizeEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.RowResizeEvent = (DIsgGridEvents_RowResizeEventHandler)System.Delegate.Remove(this.RowResizeEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in RowMoveEvent, invoked by RaiseOnRowMove.
        /// </summary>
        public event DIsgGridEvents_RowMoveEventHandler RowMove {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.RowMoveEvent = (DIsgGridEvents_RowMoveEventHandler)System.Delegate.Combine(this.RowMoveEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.RowMoveEvent = (DIsgGridEvents_RowMoveEventHandler)System.Delegate.Remove(this.RowMoveEvent, value);
            }
        }
        
        /// <summary>
        /// ColHide, ColResize and ColMove mirror the three row events above.
        /// </summary>
        public event DIsgGridEvents_ColHideEventHandler ColHide {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ColHideEvent = (DIsgGridEvents_ColHideEventHandler)System.Delegate.Combine(this.ColHideEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ColHideEvent = (DIsgGridEvents_ColHideEventHandler)System.Delegate.Remove(this.ColHideEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in ColResizeEvent, invoked by RaiseOnColResize.
        /// </summary>
        public event DIsgGridEvents_ColResizeEventHandler ColResize {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ColResizeEvent = (DIsgGridEvents_ColResizeEventHandler)System.Delegate.Combine(this.ColResizeEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ColResizeEvent = (DIsgGridEvents_ColResizeEventHandler)System.Delegate.Remove(this.ColResizeEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in ColMoveEvent, invoked by RaiseOnColMove.
        /// </summary>
        public event DIsgGridEvents_ColMoveEventHandler ColMove {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ColMoveEvent = (DIsgGridEvents_ColMoveEventHandler)System.Delegate.Combine(this.ColMoveEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ColMoveEvent = (DIsgGridEvents_ColMoveEventHandler)System.Delegate.Remove(this.ColMoveEvent, value);
            }
        }
        
        /// <summary>
        /// Same accessor pattern; RaiseOnButtonClick invokes the handlers.
        /// </summary>
        public event DIsgGridEvents_ButtonClickEventHandler ButtonClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ButtonClickEvent = (DIsgGridEvents_ButtonClickEventHandler)System.Delegate.Combine(this.ButtonClickEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ButtonClickEvent = (DIsgGridEvents_ButtonClickEventHandler)System.Delegate.Remove(this.ButtonClickEvent, value);
            }
        }
        
        /// <summary>
        /// A plain EventHandler event; its Before counterpart below has its own argument type.
        /// </summary>
        public event System.EventHandler AfterInsert {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.AfterInsertEvent = (System.EventHandler)System.Delegate.Combine(this.AfterInsertEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.AfterInsertEvent = (System.EventHandler)System.Delegate.Remove(this.AfterInsertEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in BeforeInsertEvent, invoked by RaiseOnBeforeInsert.
        /// </summary>
        public event DIsgGridEvents_BeforeInsertEventHandler BeforeInsert {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.BeforeInsertEvent = (DIsgGridEvents_BeforeInsertEventHandler)System.Delegate.Combine(this.BeforeInsertEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.BeforeInsertEvent = (DIsgGridEvents_BeforeInsertEventHandler)System.Delegate.Remove(this.BeforeInsertEvent, value);
            }
        }
        
        /// <summary>
        /// A plain EventHandler event; the Delete method further down does not raise it in this
        /// class.
        /// </summary>
        public event System.EventHandler AfterDelete {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.AfterDeleteEvent = (System.EventHandler)System.Delegate.Combine(this.AfterDeleteEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.AfterDeleteEvent = (System.EventHandler)System.Delegate.Remove(this.AfterDeleteEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in BeforeDeleteEvent, invoked by RaiseOnBeforeDelete.
        /// </summary>
        public event DIsgGridEvents_BeforeDeleteEventHandler BeforeDelete {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.BeforeDeleteEvent = (DIsgGridEvents_BeforeDeleteEventHandler)System.Delegate.Combine(this.BeforeDeleteEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.BeforeDeleteEvent = (DIsgGridEvents_BeforeDeleteEventHandler)System.Delegate.Remove(this.BeforeDeleteEvent, value);
            }
        }
        
        /// <summary>
        /// A plain EventHandler event raised only through RaiseOnAfterUpdate.
        /// </summary>
        public event System.EventHandler AfterUpdate {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.AfterUpdateEvent = (System.EventHandler)System.Delegate.Combine(this.AfterUpdateEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.AfterUpdateEvent = (System.EventHandler)System.Delegate.Remove(this.AfterUpdateEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in BeforeUpdateEvent, invoked by RaiseOnBeforeUpdate.
        /// </summary>
        public event DIsgGridEvents_BeforeUpdateEventHandler BeforeUpdate {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.BeforeUpdateEvent = (DIsgGridEvents_BeforeUpdateEventHandler)System.Delegate.Combine(this.BeforeUpdateEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.BeforeUpdateEvent = (DIsgGridEvents_BeforeUpdateEventHandler)System.Delegate.Remove(this.BeforeUpdateEvent, value);
            }
        }
        
        /// <summary>
        /// Control has no event named Error, so this one keeps its plain name; RaiseOnError invokes
        /// the handlers.
        /// </summary>
        public event DIsgGridEvents_ErrorEventHandler Error {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ErrorEvent = (DIsgGridEvents_ErrorEventHandler)System.Delegate.Combine(this.ErrorEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ErrorEvent = (DIsgGridEvents_ErrorEventHandler)System.Delegate.Remove(this.ErrorEvent, value);
            }
        }
        
        /// <summary>
        /// A plain EventHandler event; its raise method is RaiseOnOnInit because the event name
        /// already begins with On.
        /// </summary>
        public event System.EventHandler OnInit {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.OnInitEvent = (System.EventHandler)System.Delegate.Combine(this.OnInitEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.OnInitEvent = (System.EventHandler)System.Delegate.Remove(this.OnInitEvent, value);
            }
        }
        
        /// <summary>
        /// RowHeadClick and ColHeadClick share the accessor pattern with their own argument types.
        /// </summary>
        public event DIsgGridEvents_RowHeadClickEventHandler RowHeadClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.RowHeadClickEvent = (DIsgGridEvents_RowHeadClickEventHandler)System.Delegate.Combine(this.RowHeadClickEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.RowHeadClickEvent = (DIsgGridEvents_RowHeadClickEventHandler)System.Delegate.Remove(this.RowHeadClickEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in ColHeadClickEvent, invoked by RaiseOnColHeadClick.
        /// </summary>
        public event DIsgGridEvents_ColHeadClickEventHandler ColHeadClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ColHeadClickEvent = (DIsgGridEvents_ColHeadClickEventHandler)System.Delegate.Combine(this.ColHeadClickEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ColHeadClickEvent = (DIsgGridEvents_ColHeadClickEventHandler)System.Delegate.Remove(this.ColHeadClickEvent, value);
            }
        }
        
        /// <summary>
        /// A plain EventHandler event; assigning Value through this class does not raise it.
        /// </summary>
        public event System.EventHandler Change {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ChangeEvent = (System.EventHandler)System.Delegate.Combine(this.ChangeEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ChangeEvent = (System.EventHandler)System.Delegate.Remove(this.ChangeEvent, value);
            }
        }
        
        /// <summary>
        /// The three key events for the editor keep their Edit suffix and so clash with nothing on
        /// Control.
        /// </summary>
        public event DIsgGridEvents_KeyUpEditEventHandler KeyUpEdit {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.KeyUpEditEvent = (DIsgGridEvents_KeyUpEditEventHandler)System.Delegate.Combine(this.KeyUpEditEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.KeyUpEditEvent = (DIsgGridEvents_KeyUpEditEventHandler)System.Delegate.Remove(this.KeyUpEditEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in KeyPressEditEvent, invoked by RaiseOnKeyPressEdit.
        /// </summary>
        public event DIsgGridEvents_KeyPressEditEventHandler KeyPressEdit {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.KeyPressEditEvent = (DIsgGridEvents_KeyPressEditEventHandler)System.Delegate.Combine(this.KeyPressEditEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.KeyPressEditEvent = (DIsgGridEvents_KeyPressEditEventHandler)System.Delegate.Remove(this.KeyPressEditEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in KeyDownEditEvent, invoked by RaiseOnKeyDownEdit.
        /// </summary>
        public event DIsgGridEvents_KeyDownEditEventHandler KeyDownEdit {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.KeyDownEditEvent = (DIsgGridEvents_KeyDownEditEventHandler)System.Delegate.Combine(this.KeyDownEditEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.KeyDownEditEvent = (DIsgGridEvents_KeyDownEditEventHandler)System.Delegate.Remove(this.KeyDownEditEvent, value);
            }
        }
        
        /// <summary>
        /// Same accessor pattern; RaiseOnValidateEdit passes its arguments to the handlers
        /// unchanged.
        /// </summary>
        public event DIsgGridEvents_ValidateEditEventHandler ValidateEdit {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ValidateEditEvent = (DIsgGridEvents_ValidateEditEventHandler)System.Delegate.Combine(this.ValidateEditEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ValidateEditEvent = (DIsgGridEvents_ValidateEditEventHandler)System.Delegate.Remove(this.ValidateEditEvent, value);
            }
        }
        
        /// <summary>
        /// Handlers stored in AfterEditEvent; setting Editing or calling CancelEdit does not raise
        /// it in this class.
        /// </summary>
        public event DIsgGridEvents_AfterEditEventHandler AfterEdit {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.AfterEditEvent = (DIsgGridEvents_AfterEditEventHandler)System.Delegate.Combine(this.AfterEditEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.AfterEditEvent = (DIsgGridEvents_AfterEditEventHandler)System.Delegate.Remove(this.AfterEditEvent, value);
            }
        }
        
        /// <summary>
        /// The class's default event per DefaultEventAttribute; handlers stored in BeforeEditEvent,
        /// invoked by RaiseOnBeforeEditEvent's counterpart RaiseOnBeforeEdit.
        /// </summary>
        public event DIsgGridEvents_BeforeEditEventHandler BeforeEdit {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.BeforeEditEvent = (DIsgGridEvents_BeforeEditEventHandler)System.Delegate.Combine(this.BeforeEditEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.BeforeEditEvent = (DIsgGridEvents_BeforeEditEventHandler)System.Delegate.Remove(this.BeforeEditEvent, value);
            }
        }
        
        /// <summary>
        /// Named MouseUpEvent so that it does not hide Control.MouseUp; handlers attached here get
        /// the control's own argument type, not MouseEventArgs.
        /// </summary>
        public event DIsgGridEvents_MouseUpEventHandler MouseUpEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.MouseUpEventEvent = (DIsgGridEvents_MouseUpEventHandler)System.Delegate.Combine(this.MouseUpEventEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.MouseUpEventEvent = (DIsgGridEvents_MouseUpEventHandler)System.Delegate.Remove(this.MouseUpEventEvent, value);
            }
        }
        
        /// <summary>
        /// Renamed for the same reason as MouseUpEvent, to leave Control.MouseMove untouched.
        /// </summary>
        public event DIsgGridEvents_MouseMoveEventHandler MouseMoveEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.MouseMoveEventEvent = (DIsgGridEvents_MouseMoveEventHandler)System.Delegate.Combine(this.MouseMoveEventEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.MouseMoveEventEvent = (DIsgGridEvents_MouseMoveEventHandler)System.Delegate.Remove(this.MouseMoveEventEvent, value);
            }
        }
        
        /// <summary>
        /// Renamed to leave Control.MouseDown untouched; handlers go into MouseDownEventEvent.
        /// </summary>
        public event DIsgGridEvents_MouseDownEventHandler MouseDownEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.MouseDownEventEvent = (DIsgGridEvents_MouseDownEventHandler)System.Delegate.Combine(this.MouseDownEventEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.MouseDownEventEvent = (DIsgGridEvents_MouseDownEventHandler)System.Delegate.Remove(this.MouseDownEventEvent, value);
            }
        }
        
        /// <summary>
        /// Named KeyUpEvent so that Control.KeyUp still refers to the host's event.
        /// </summary>
        public event DIsgGridEvents_KeyUpEventHandler KeyUpEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.KeyUpEventEvent = (DIsgGridEvents_KeyUpEventHandler)System.Delegate.Combine(this.KeyUpEventEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.KeyUpEventEvent = (DIsgGridEvents_KeyUpEventHandler)System.Delegate.Remove(this.KeyUpEventEvent, value);
            }
        }
        
        /// <summary>
        /// Renamed to avoid hiding Control.KeyPress; its argument type is the control's, not
        /// KeyPressEventArgs.
        /// </summary>
        public event DIsgGridEvents_KeyPressEventHandler KeyPressEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.KeyPressEventEvent = (DIsgGridEvents_KeyPressEventHandler)System.Delegate.Combine(this.KeyPressEventEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.KeyPressEventEvent = (DIsgGridEvents_KeyPressEventHandler)System.Delegate.Remove(this.KeyPressEventEvent, value);
            }
        }
        
        /// <summary>
        /// Renamed to avoid hiding Control.KeyDown.
        /// </summary>
        public event DIsgGridEvents_KeyDownEventHandler KeyDownEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.KeyDownEventEvent = (DIsgGridEvents_KeyDownEventHandler)System.Delegate.Combine(this.KeyDownEventEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.KeyDownEventEvent = (DIsgGridEvents_KeyDownEventHandler)System.Delegate.Remove(this.KeyDownEventEvent, value);
            }
        }
        
        /// <summary>
        /// Control's own event is DoubleClick, so DblClick keeps its plain name without a clash.
        /// </summary>
        public event System.EventHandler DblClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.DblClickEvent = (System.EventHandler)System.Delegate.Combine(this.DblClickEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.DblClickEvent = (System.EventHandler)System.Delegate.Remove(this.DblClickEvent, value);
            }
        }
        
        /// <summary>
        /// Named ClickEvent so that it does not hide Control.Click on the host.
        /// </summary>
        public event System.EventHandler ClickEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.ClickEventEvent = (System.EventHandler)System.Delegate.Combine(this.ClickEventEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.ClickEventEvent = (System.EventHandler)System.Delegate.Remove(this.ClickEventEvent, value);
            }
        }
        
        /// <summary>
        /// Forwards three arguments to the control's PostMessage; the two data arguments are
        /// objects and cross to the control as VARIANTs.
        /// </summary>
        public virtual void PostMessage(int messageID, object data1, object data2) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("PostMessage", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PostMessage(messageID, data1, data2);
        }
        
        /// <summary>
        /// Short form of LoadArray that fills in the remaining arguments. Example: LoadArray(data)
        /// is the same call as LoadArray(data, 1, 0, -1, 0).
        /// </summary>
        public virtual void LoadArray(object array) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("LoadArray", ActiveXInvokeKind.MethodInvoke);
            }
            // The values 1, 0, -1 and 0 are fixed for rowDim, colDim, pageDim and currPage; change
            // them here only in step with any caller that relies on this overload.
            this.ocx.LoadArray(array, 1, 0, -1, 0);
        }
        
        /// <summary>
        /// Full form, with every dimension argument passed to the control unchanged.
        /// </summary>
        public virtual void LoadArray(object array, int rowDim, int colDim, int pageDim, int currPage) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("LoadArray", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LoadArray(array, rowDim, colDim, pageDim, currPage);
        }
        
        /// <summary>
        /// Calls the control's OLEDrag; takes and returns nothing, so any outcome is reported
        /// through the OLE drag events.
        /// </summary>
        public virtual void OLEDrag() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("OLEDrag", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.OLEDrag();
        }
        
        /// <summary>
        /// Passes a first and last row position to the control; the wrapper does not check that
        /// first is at most last.
        /// </summary>
        public virtual void AutoSizeRows(int firstRowPos, int lastRowPos) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("AutoSizeRows", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AutoSizeRows(firstRowPos, lastRowPos);
        }
        
        /// <summary>
        /// The column counterpart of AutoSizeRows, with the range forwarded unchecked.
        /// </summary>
        public virtual void AutoSizeColumns(int firstColPos, int lastColPos) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("AutoSizeColumns", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AutoSizeColumns(firstColPos, lastColPos);
        }
        
        /// <summary>
        /// Forwards a row key, not a row position; the key is passed through without lookup.
        /// </summary>
        public virtual void RefetchRow(int rowKey) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("RefetchRow", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RefetchRow(rowKey);
        }
        
        /// <summary>
        /// Returns the control's range object built from the type and four bounds; the bounds are
        /// not ordered or validated here.
        /// </summary>
        public virtual BeeGrid10.SGRange CreateRange(BeeGrid10.sgRangeType type, int left, int top, int right, int bottom) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("CreateRange", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.CreateRange(type, left, top, right, bottom);
        }
        
        /// <summary>
        /// Forwards a row key to the control and returns nothing; read Row or CurBookmark
        /// afterwards to see where it landed.
        /// </summary>
        public virtual void MoveToRowKey(int rowKey) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("MoveToRowKey", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveToRowKey(rowKey);
        }
        
        /// <summary>
        /// No return value; check BOF after calling to see whether the start was passed.
        /// </summary>
        public virtual void MovePrevious() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("MovePrevious", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MovePrevious();
        }
        
        /// <summary>
        /// No return value; check EOF after calling to see whether the end was passed.
        /// </summary>
        public virtual void MoveNext() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("MoveNext", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveNext();
        }
        
        /// <summary>
        /// Forwards a signed row count and a bookmark object, such as one returned by RowBookmark
        /// or KeyBookmark.
        /// </summary>
        public virtual void MoveRelative(int rows, object bookmark) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("MoveRelative", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveRelative(rows, bookmark);
        }
        
        /// <summary>
        /// Forwards to the control's MoveLast and returns nothing.
        /// </summary>
        public virtual void MoveLast() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("MoveLast", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveLast();
        }
        
        /// <summary>
        /// Forwards to the control's MoveFirst and returns nothing.
        /// </summary>
        public virtual void MoveFirst() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("MoveFirst", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveFirst();
        }
        
        /// <summary>
        /// Passes row and column counts unchanged, negative values included; AfterScroll is not
        /// raised here.
        /// </summary>
        public virtual void Scroll(int rowCount, int colCount) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("Scroll", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Scroll(rowCount, colCount);
        }
        
        /// <summary>
        /// Forwards the call; CacheAllRecords is neither read nor changed by the wrapper.
        /// </summary>
        public virtual void LoadAllRecords() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("LoadAllRecords", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LoadAllRecords();
        }
        
        /// <summary>
        /// topMostObject is a ref argument, so a C# caller must initialise it, even to null, before
        /// the call; the control writes its result back into it.
        /// </summary>
        public virtual BeeGrid10.sgGridHitTest HitTestObject(float x, float y, ref object topMostObject) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("HitTestObject", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.HitTestObject(x, y, ref topMostObject);
        }
        
        /// <summary>
        /// rowKey, colKey and cellKind are ref arguments that the control fills in; C# requires
        /// each to be assigned before the call, for example 0, null and default(sgCellKind).
        /// </summary>
        public virtual BeeGrid10.sgGridHitTest HitTestEx(float x, float y, ref int rowKey, ref string colKey, ref BeeGrid10.sgCellKind cellKind) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("HitTestEx", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.HitTestEx(x, y, ref rowKey, ref colKey, ref cellKind);
        }
        
        /// <summary>
        /// The simplest hit test: takes float coordinates and returns only the sgGridHitTest value.
        /// </summary>
        public virtual BeeGrid10.sgGridHitTest HitTest(float x, float y) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("HitTest", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.HitTest(x, y);
        }
        
        /// <summary>
        /// Short form that lets the control's defaults apply to the omitted parameter, calling
        /// through reflection.
        /// </summary>
        public virtual string ExportHTMLString() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExportHTMLString", ActiveXInvokeKind.MethodInvoke);
            }
            // Builds the four arguments the interface method takes: -1 for firstRowPos and
            // rowCount, the zero value of sgExportFlag, and Missing.Value to mark the template as
            // omitted. Example: ExportHTMLString() equals ExportHTMLString(-1, -1,
            // (sgExportFlag)0, <omitted>).
            object[] paramsArray = new object[] {
                    -1,
                    -1,
                    default(BeeGrid10.sgExportFlag),
                    System.Reflection.Missing.Value};
            // Looks the method up by name on IsgGrid; GetMethod by name alone throws
            // AmbiguousMatchException if the interface declares more than one method with that
            // name.
            System.Type targetType = typeof(BeeGrid10.IsgGrid);
            System.Reflection.MethodInfo methodInfo = targetType.GetMethod("ExportHTMLString");
            // Invoking through reflection lets Missing.Value stand in for the omitted argument.
            // Errors from the control arrive wrapped in TargetInvocationException, and the string
            // cast throws InvalidCastException if something other than a string or null comes
            // back.
            return ((string)(methodInfo.Invoke(this.ocx, paramsArray)));
        }
        
        /// <summary>
        /// Full form, called directly on the interface, so any COM error surfaces unwrapped.
        /// </summary>
        public virtual string ExportHTMLString(int firstRowPos, int rowCount, BeeGrid10.sgExportFlag flags, string hTMLTemplate) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExportHTMLString", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ExportHTMLString(firstRowPos, rowCount, flags, hTMLTemplate);
        }
        
        /// <summary>
        /// Short form writing to filePath, using the same reflection route as ExportHTMLString().
        /// </summary>
        public virtual void ExportHTML(string filePath) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExportHTML", ActiveXInvokeKind.MethodInvoke);
            }
            // Five entries, matching the five parameters: the path, -1 and -1, the zero export
            // flag, and an omitted template. Invoke throws TargetParameterCountException if the
            // count ever differs from the method's.
            object[] paramsArray = new object[] {
                    filePath,
                    -1,
                    -1,
                    default(BeeGrid10.sgExportFlag),
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(BeeGrid10.IsgGrid);
            System.Reflection.MethodInfo methodInfo = targetType.GetMethod("ExportHTML");
            // The return value of Invoke is discarded because the interface method returns
            // nothing; errors still arrive as TargetInvocationException.
            methodInfo.Invoke(this.ocx, paramsArray);
        }
        
        /// <summary>
        /// Full form, called directly with every argument supplied by the caller.
        /// </summary>
        public virtual void ExportHTML(string filePath, int firstRowPos, int rowCount, BeeGrid10.sgExportFlag flags, string hTMLTemplate) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExportHTML", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExportHTML(filePath, firstRowPos, rowCount, flags, hTMLTemplate);
        }
        
        /// <summary>
        /// Short form that leaves both separators to the control.
        /// </summary>
        public virtual void ImportDataString(string data, BeeGrid10.sgDataFormat dataFormat) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ImportDataString", ActiveXInvokeKind.MethodInvoke);
            }
            // The data and format are followed by two Missing.Value entries, one each for
            // cellSeparator and rowSeparator. Example: ImportDataString(text, fmt) equals
            // ImportDataString(text, fmt, <omitted>, <omitted>).
            object[] paramsArray = new object[] {
                    data,
                    dataFormat,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(BeeGrid10.IsgGrid);
            System.Reflection.MethodInfo methodInfo = targetType.GetMethod("ImportDataString");
            // Called by reflection on ocx, so an exception from the control comes wrapped in
            // TargetInvocationException.
            methodInfo.Invoke(this.ocx, paramsArray);
        }
        
        /// <summary>
        /// Full form that passes the caller's separators; null separators are forwarded as null
        /// strings.
        /// </summary>
        public virtual void ImportDataString(string data, BeeGrid10.sgDataFormat dataFormat, string cellSeparator, string rowSeparator) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ImportDataString", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ImportDataString(data, dataFormat, cellSeparator, rowSeparator);
        }
        
        /// <summary>
        /// File-based counterpart of ImportDataString, with the same two separators omitted.
        /// </summary>
        public virtual void ImportData(string filePath, BeeGrid10.sgDataFormat dataFormat) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ImportData", ActiveXInvokeKind.MethodInvoke);
            }
            // Four entries, namely the path, the format and two omitted separators, matching the
            // interface method's parameter count.
            object[] paramsArray = new object[] {
                    filePath,
                    dataFormat,
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(BeeGrid10.IsgGrid);
            System.Reflection.MethodInfo methodInfo = targetType.GetMethod("ImportData");
            methodInfo.Invoke(this.ocx, paramsArray);
        }
        
        /// <summary>
        /// Full form, forwarded directly with the caller's separators.
        /// </summary>
        public virtual void ImportData(string filePath, BeeGrid10.sgDataFormat dataFormat, string cellSeparator, string rowSeparator) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ImportData", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ImportData(filePath, dataFormat, cellSeparator, rowSeparator);
        }
        
        /// <summary>
        /// Short form that applies the zero export flag and omits both separators.
        /// </summary>
        public virtual string ExportDataString(BeeGrid10.sgDataFormat dataFormat) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExportDataString", ActiveXInvokeKind.MethodInvoke);
            }
            // The format, default(sgExportFlag) and two Missing.Value entries. Example:
            // ExportDataString(fmt) equals ExportDataString(fmt, (sgExportFlag)0, <omitted>,
            // <omitted>).
            object[] paramsArray = new object[] {
                    dataFormat,
                    default(BeeGrid10.sgExportFlag),
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(BeeGrid10.IsgGrid);
            System.Reflection.MethodInfo methodInfo = targetType.GetMethod("ExportDataString");
            // The result is cast to string, as in ExportHTMLString(); a null result passes the
            // cast as null.
            return ((string)(methodInfo.Invoke(this.ocx, paramsArray)));
        }
        
        /// <summary>
        /// Full form with flags and separators supplied by the caller.
        /// </summary>
        public virtual string ExportDataString(BeeGrid10.sgDataFormat dataFormat, BeeGrid10.sgExportFlag flags, string cellSeparator, string rowSeparator) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExportDataString", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ExportDataString(dataFormat, flags, cellSeparator, rowSeparator);
        }
        
        /// <summary>
        /// File-based short form; it adds the zero export flag to the two omitted separators.
        /// </summary>
        public virtual void ExportData(string filePath, BeeGrid10.sgDataFormat dataFormat) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExportData", ActiveXInvokeKind.MethodInvoke);
            }
            // Five entries: path, format, zero flag and two Missing.Value separators.
            object[] paramsArray = new object[] {
                    filePath,
                    dataFormat,
                    default(BeeGrid10.sgExportFlag),
                    System.Reflection.Missing.Value,
                    System.Reflection.Missing.Value};
            System.Type targetType = typeof(BeeGrid10.IsgGrid);
            System.Reflection.MethodInfo methodInfo = targetType.GetMethod("ExportData");
            methodInfo.Invoke(this.ocx, paramsArray);
        }
        
        /// <summary>
        /// Full form, forwarded directly.
        /// </summary>
        public virtual void ExportData(string filePath, BeeGrid10.sgDataFormat dataFormat, BeeGrid10.sgExportFlag flags, string cellSeparator, string rowSeparator) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExportData", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExportData(filePath, dataFormat, flags, cellSeparator, rowSeparator);
        }
        
        /// <summary>
        /// Passes the layout text and its format to the control; the wrapper does not parse or
        /// check the string.
        /// </summary>
        public virtual void LoadLayoutString(string layoutString, BeeGrid10.sgLayoutFormat format) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("LoadLayoutString", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LoadLayoutString(layoutString, format);
        }
        
        /// <summary>
        /// Forwards the URL text unchanged; any fetch is done by the control.
        /// </summary>
        public virtual void LoadLayoutFromURL(string fileURL, BeeGrid10.sgLayoutFormat format) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("LoadLayoutFromURL", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LoadLayoutFromURL(fileURL, format);
        }
        
        /// <summary>
        /// Forwards the path unchanged; any file error is reported by the control as a COM
        /// exception.
        /// </summary>
        public virtual void LoadLayoutFromFile(string filePath, BeeGrid10.sgLayoutFormat format) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("LoadLayoutFromFile", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LoadLayoutFromFile(filePath, format);
        }
        
        /// <summary>
        /// Returns the layout text the control produces for the given format.
        /// </summary>
        public virtual string GetLayoutString(BeeGrid10.sgLayoutFormat format) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("GetLayoutString", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetLayoutString(format);
        }
        
        /// <summary>
        /// Takes a row key and a column key string, not positions, and forwards them unchanged.
        /// </summary>
        public virtual void EnsureCellVisible(int rowKey, string colKey) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("EnsureCellVisible", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EnsureCellVisible(rowKey, colKey);
        }
        
        /// <summary>
        /// Forwards the row position range and the argument array to the control; the wrapper does
        /// not read the array's contents.
        /// </summary>
        public virtual void Sort(int rowPosStart, int rowPosEnd, ref object[] parameters) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("Sort", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Sort(rowPosStart, rowPosEnd, parameters);
        }
        
        /// <summary>
        /// Forwards one row key; AfterGroupCollapse is not raised by this class here.
        /// </summary>
        public virtual void CollapseRow(int rowKey) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("CollapseRow", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CollapseRow(rowKey);
        }
        
        /// <summary>
        /// Forwards to the control with no arguments.
        /// </summary>
        public virtual void CollapseAll() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("CollapseAll", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CollapseAll();
        }
        
        /// <summary>
        /// Short form that fixes levels at -1. Example: ExpandRow(7) equals ExpandRow(7, -1).
        /// </summary>
        public virtual void ExpandRow(int rowKey) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExpandRow", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExpandRow(rowKey, -1);
        }
        
        /// <summary>
        /// Full form; levels is a short and is passed on without a range check.
        /// </summary>
        public virtual void ExpandRow(int rowKey, short levels) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExpandRow", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExpandRow(rowKey, levels);
        }
        
        /// <summary>
        /// Short form that fixes levels at -1, matching the short ExpandRow.
        /// </summary>
        public virtual void ExpandAll() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExpandAll", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExpandAll(-1);
        }
        
        /// <summary>
        /// Full form forwarding the caller's level count.
        /// </summary>
        public virtual void ExpandAll(short levels) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ExpandAll", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExpandAll(levels);
        }
        
        /// <summary>
        /// Short form that passes sgExpand.sgExpandAll. Example: RefreshGroups() equals
        /// RefreshGroups(sgExpand.sgExpandAll).
        /// </summary>
        public virtual void RefreshGroups() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("RefreshGroups", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RefreshGroups(BeeGrid10.sgExpand.sgExpandAll);
        }
        
        /// <summary>
        /// Full form with the caller's sgExpand value.
        /// </summary>
        public virtual void RefreshGroups(BeeGrid10.sgExpand expand) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("RefreshGroups", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RefreshGroups(expand);
        }
        
        /// <summary>
        /// Forwards to the control's Delete; the AllowDelete property is not checked by the wrapper
        /// first.
        /// </summary>
        public virtual void Delete() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("Delete", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Delete();
        }
        
        /// <summary>
        /// Takes row and column positions, not keys; RedrawRow and RedrawCol below do the same for
        /// a whole row or column.
        /// </summary>
        public virtual void RedrawCell(int rowPosition, int colPosition) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("RedrawCell", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RedrawCell(rowPosition, colPosition);
        }
        
        /// <summary>
        /// Converts a row key to the control's bookmark object; RowBookmark does the same from a
        /// row position.
        /// </summary>
        public virtual object KeyBookmark(int rowKey) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("KeyBookmark", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.KeyBookmark(rowKey);
        }
        
        /// <summary>
        /// Named CtlUpdate so that it does not hide Control.Update on the host; it calls the
        /// control's own Update.
        /// </summary>
        public virtual void CtlUpdate() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("CtlUpdate", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Update();
        }
        
        /// <summary>
        /// Short form that passes sgGridRedrawCode.sgRedrawAll. Example: Redraw() equals
        /// Redraw(sgRedrawAll).
        /// </summary>
        public virtual void Redraw() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("Redraw", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Redraw(BeeGrid10.sgGridRedrawCode.sgRedrawAll);
        }
        
        /// <summary>
        /// Full form redrawing the section the caller names.
        /// </summary>
        public virtual void Redraw(BeeGrid10.sgGridRedrawCode gridSection) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("Redraw", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Redraw(gridSection);
        }
        
        /// <summary>
        /// Takes a column position and forwards it unchecked.
        /// </summary>
        public virtual void RedrawCol(int colPosition) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("RedrawCol", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RedrawCol(colPosition);
        }
        
        /// <summary>
        /// Takes a row position and forwards it unchecked.
        /// </summary>
        public virtual void RedrawRow(int rowPosition) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("RedrawRow", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RedrawRow(rowPosition);
        }
        
        /// <summary>
        /// Position-based counterpart of KeyBookmark, returning the bookmark as an object.
        /// </summary>
        public virtual object RowBookmark(int rowPosition) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("RowBookmark", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.RowBookmark(rowPosition);
        }
        
        /// <summary>
        /// Forwards to the control's ReBind; DataSource is not reassigned from axDataSource here.
        /// </summary>
        public virtual void ReBind() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ReBind", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ReBind();
        }
        
        /// <summary>
        /// Also the target of the AboutBoxDelegate set in the constructor, so the designer's About
        /// command reaches the control through here.
        /// </summary>
        public virtual void AboutBox() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        /// <summary>
        /// Returns the cell's picture converted by GetPictureFromIPicture from the control's
        /// IPictureDisp into a System.Drawing.Image.
        /// </summary>
        public virtual System.Drawing.Image get_CellAsPicture(int rowKey, string colKey) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_CellAsPicture", ActiveXInvokeKind.MethodInvoke);
            }
            return GetPictureFromIPicture(this.ocx.get_CellAsPicture(rowKey, colKey));
        }
        
        /// <summary>
        /// Position-based cell lookup, kept under the get_ name the interface uses.
        /// </summary>
        public virtual BeeGrid10.SGCell get_CellAt(int rowPosition, int colPosition) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_CellAt", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_CellAt(rowPosition, colPosition);
        }
        
        /// <summary>
        /// CellAt as the program calls it, CellAt(row, col).
        /// </summary>
        public virtual BeeGrid10.SGCell CellAt(int rowPosition, int colPosition) {
            // Same call as get_CellAt; only the member name reported by
            // InvalidActiveXStateException differs.
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("CellAt", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_CellAt(rowPosition, colPosition);
        }
        
        /// <summary>
        /// Item(row, col) is the value at that data row and column, as Array.Value(row, col).
        /// </summary>
        public virtual object this[int row, int col] {
            // Example: grid[2, 3] reads ocx.Array and then that object's [2, 3], so each access
            // makes two calls into the control; loops over many cells can fetch Array once into a
            // local.
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Item", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Array[row, col];
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Item", ActiveXInvokeKind.PropertySet);
                }
                // Writes through the Array object's indexer, so the control receives the value
                // directly and nothing is held here.
                this.ocx.Array[row, col] = value;
            }
        }
        
        /// <summary>
        /// Short form that passes default(sgCellKind), the enum's zero value. Example: get_Cell(5,
        /// "Name") equals get_Cell(5, "Name", (sgCellKind)0).
        /// </summary>
        public virtual BeeGrid10.SGCell get_Cell(int rowKey, string colKey) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_Cell", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Cell(rowKey, colKey, default(BeeGrid10.sgCellKind));
        }
        
        /// <summary>
        /// Full form with the caller's cell kind.
        /// </summary>
        public virtual BeeGrid10.SGCell get_Cell(int rowKey, string colKey, BeeGrid10.sgCellKind cellKind) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_Cell", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Cell(rowKey, colKey, cellKind);
        }
        
        /// <summary>
        /// Takes a row key and a column index rather than a column key; the value comes back as an
        /// object.
        /// </summary>
        public virtual object get_ValueEx(int rowKey, int colIndex) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_ValueEx", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_ValueEx(rowKey, colIndex);
        }
        
        /// <summary>
        /// Writes res as a VARIANT to the cell named by row key and column index.
        /// </summary>
        public virtual void set_ValueEx(int rowKey, int colIndex, object res) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("set_ValueEx", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_ValueEx(rowKey, colIndex, res);
        }
        
        /// <summary>
        /// Forwards a row number and returns the control's bool unchanged.
        /// </summary>
        public virtual bool get_IsRowVisible(int row) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_IsRowVisible", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_IsRowVisible(row);
        }
        
        /// <summary>
        /// The column counterpart of get_IsRowVisible.
        /// </summary>
        public virtual bool get_IsColVisible(int col) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_IsColVisible", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_IsColVisible(col);
        }
        
        /// <summary>
        /// Connects events: the sink is built around this control and then registered on the
        /// control's DIsgGridEvents connection point. The cookie it returns is kept for DetachSink.
        /// The method uses ocx, so it depends on AttachInterfaces having set it.
        /// </summary>
        protected override void CreateSink() {
            try {
                // The sink is created first so that it exists before the connection point can call
                // into it.
                this.eventMulticaster = new AxSGGridEventMulticaster(this);
                // If this throws, cookie stays null and eventMulticaster is still set, and no
                // event handlers here will run.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(BeeGrid10.DIsgGridEvents));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Undoes CreateSink through the cookie; any failure is swallowed, including the
        /// NullReferenceException a null cookie causes after a failed CreateSink, so teardown never
        /// throws from here.
        /// </summary>
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// GetOcx returns the live COM object, and the cast asks it for IsgGrid. If the cast fails,
        /// the exception is swallowed and ocx stays null, so afterwards every forwarding member
        /// throws InvalidActiveXStateException while Enabled and DataSource fall back to local
        /// state.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((BeeGrid10.IsgGrid)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Invokes each PostMessageEvent handler in the order added, passing sender and e
        /// unchanged; with none attached the field is null and nothing happens. Handlers run on the
        /// calling thread, and an exception from one skips the rest and propagates to the caller.
        /// </summary>
        internal void RaiseOnPostMessageEvent(object sender, DIsgGridEvents_PostMessageEventEvent e) {
            if ((this.PostMessageEventEvent != null)) {
                this.PostMessageEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the AfterGroupChange handlers the same way; the wrapper does not look at e.
        /// </summary>
        internal void RaiseOnAfterGroupChange(object sender, DIsgGridEvents_AfterGroupChangeEvent e) {
            if ((this.AfterGroupChangeEvent != null)) {
                this.AfterGroupChangeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Passes sender and e to the BeforeGroupChange handlers and returns once all have run.
        /// </summary>
        internal void RaiseOnBeforeGroupChange(object sender, DIsgGridEvents_BeforeGroupChangeEvent e) {
            if ((this.BeforeGroupChangeEvent != null)) {
                this.BeforeGroupChangeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Skips the call when no GroupByBoxHeaderClick handler is attached.
        /// </summary>
        internal void RaiseOnGroupByBoxHeaderClick(object sender, DIsgGridEvents_GroupByBoxHeaderClickEvent e) {
            if ((this.GroupByBoxHeaderClickEvent != null)) {
                this.GroupByBoxHeaderClickEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the FormatText handlers with the arguments as received.
        /// </summary>
        internal void RaiseOnFormatText(object sender, DIsgGridEvents_FormatTextEvent e) {
            if ((this.FormatTextEvent != null)) {
                this.FormatTextEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the VirtualWriteData handlers; nothing here stores data on their behalf.
        /// </summary>
        internal void RaiseOnVirtualWriteData(object sender, DIsgGridEvents_VirtualWriteDataEvent e) {
            if ((this.VirtualWriteDataEvent != null)) {
                this.VirtualWriteDataEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the VirtualReadData handlers with e unchanged by the wrapper.
        /// </summary>
        internal void RaiseOnVirtualReadData(object sender, DIsgGridEvents_VirtualReadDataEvent e) {
            if ((this.VirtualReadDataEvent != null)) {
                this.VirtualReadDataEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the VirtualDeleteRow handlers; does nothing when none are attached.
        /// </summary>
        internal void RaiseOnVirtualDeleteRow(object sender, DIsgGridEvents_VirtualDeleteRowEvent e) {
            if ((this.VirtualDeleteRowEvent != null)) {
                this.VirtualDeleteRowEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the VirtualAddRow handlers in the order they were added.
        /// </summary>
        internal void RaiseOnVirtualAddRow(object sender, DIsgGridEvents_VirtualAddRowEvent e) {
            if ((this.VirtualAddRowEvent != null)) {
                this.VirtualAddRowEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the FetchCellStyle handlers; the wrapper applies no style itself.
        /// </summary>
        internal void RaiseOnFetchCellStyle(object sender, DIsgGridEvents_FetchCellStyleEvent e) {
            if ((this.FetchCellStyleEvent != null)) {
                this.FetchCellStyleEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Takes plain EventArgs because DropDownOpen carries no event-specific data.
        /// </summary>
        internal void RaiseOnDropDownOpen(object sender, System.EventArgs e) {
            if ((this.DropDownOpenEvent != null)) {
                this.DropDownOpenEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the OLEDragDrop handlers with sender and e as given.
        /// </summary>
        internal void RaiseOnOLEDragDrop(object sender, DIsgGridEvents_OLEDragDropEvent e) {
            if ((this.OLEDragDropEvent != null)) {
                this.OLEDragDropEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the OLEDragOver handlers; does nothing when none are attached.
        /// </summary>
        internal void RaiseOnOLEDragOver(object sender, DIsgGridEvents_OLEDragOverEvent e) {
            if ((this.OLEDragOverEvent != null)) {
                this.OLEDragOverEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the OLECompleteDrag handlers in order.
        /// </summary>
        internal void RaiseOnOLECompleteDrag(object sender, DIsgGridEvents_OLECompleteDragEvent e) {
            if ((this.OLECompleteDragEvent != null)) {
                this.OLECompleteDragEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the OLESetData handlers with the arguments unchanged.
        /// </summary>
        internal void RaiseOnOLESetData(object sender, DIsgGridEvents_OLESetDataEvent e) {
            if ((this.OLESetDataEvent != null)) {
                this.OLESetDataEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the OLEGiveFeedback handlers; nothing is done when the field is null.
        /// </summary>
        internal void RaiseOnOLEGiveFeedback(object sender, DIsgGridEvents_OLEGiveFeedbackEvent e) {
            if ((this.OLEGiveFeedbackEvent != null)) {
                this.OLEGiveFeedbackEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the OLEStartDrag handlers; the OLEDrag method is not called from here.
        /// </summary>
        internal void RaiseOnOLEStartDrag(object sender, DIsgGridEvents_OLEStartDragEvent e) {
            if ((this.OLEStartDragEvent != null)) {
                this.OLEStartDragEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the ValueItemError handlers with the arguments as received.
        /// </summary>
        internal void RaiseOnValueItemError(object sender, DIsgGridEvents_ValueItemErrorEvent e) {
            if ((this.ValueItemErrorEvent != null)) {
                this.ValueItemErrorEvent(sender, e);
            }
        }
        
        /// <summary>
        /// The only path that raises DataSourceChanged; assigning the DataSource property does not
        /// come through here.
        /// </summary>
        internal void RaiseOnDataSourceChanged(object sender, System.EventArgs e) {
            if ((this.DataSourceChangedEvent != null)) {
                this.DataSourceChangedEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the AfterScroll handlers; the Scroll method does not call this.
        /// </summary>
        internal void RaiseOnAfterScroll(object sender, DIsgGridEvents_AfterScrollEvent e) {
            if ((this.AfterScrollEvent != null)) {
                this.AfterScrollEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the FetchColumnData handlers with e unchanged by the wrapper.
        /// </summary>
        internal void RaiseOnFetchColumnData(object sender, DIsgGridEvents_FetchColumnDataEvent e) {
            if ((this.FetchColumnDataEvent != null)) {
                this.FetchColumnDataEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the AfterClickSort handlers in the order added.
        /// </summary>
        internal void RaiseOnAfterClickSort(object sender, DIsgGridEvents_AfterClickSortEvent e) {
            if ((this.AfterClickSortEvent != null)) {
                this.AfterClickSortEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the BeforeClickSort handlers and returns when the last has finished.
        /// </summary>
        internal void RaiseOnBeforeClickSort(object sender, DIsgGridEvents_BeforeClickSortEvent e) {
            if ((this.BeforeClickSortEvent != null)) {
                this.BeforeClickSortEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the CompareCells handlers; the wrapper does no comparison itself.
        /// </summary>
        internal void RaiseOnCompareCells(object sender, DIsgGridEvents_CompareCellsEvent e) {
            if ((this.CompareCellsEvent != null)) {
                this.CompareCellsEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the AfterGroupCollapse handlers; CollapseRow and CollapseAll do not call this.
        /// </summary>
        internal void RaiseOnAfterGroupCollapse(object sender, DIsgGridEvents_AfterGroupCollapseEvent e) {
            if ((this.AfterGroupCollapseEvent != null)) {
                this.AfterGroupCollapseEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the AfterGroupExpand handlers; ExpandRow and ExpandAll do not call this.
        /// </summary>
        internal void RaiseOnAfterGroupExpand(object sender, DIsgGridEvents_AfterGroupExpandEvent e) {
            if ((this.AfterGroupExpandEvent != null)) {
                this.AfterGroupExpandEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the FetchGroupFooterText handlers with the arguments as received.
        /// </summary>
        internal void RaiseOnFetchGroupFooterText(object sender, DIsgGridEvents_FetchGroupFooterTextEvent e) {
            if ((this.FetchGroupFooterTextEvent != null)) {
                this.FetchGroupFooterTextEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the FetchGroupFooterStyle handlers; nothing happens when none are attached.
        /// </summary>
        internal void RaiseOnFetchGroupFooterStyle(object sender, DIsgGridEvents_FetchGroupFooterStyleEvent e) {
            if ((this.FetchGroupFooterStyleEvent != null)) {
                this.FetchGroupFooterStyleEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the FetchGroupHeaderData handlers in order.
        /// </summary>
        internal void RaiseOnFetchGroupHeaderData(object sender, DIsgGridEvents_FetchGroupHeaderDataEvent e) {
            if ((this.FetchGroupHeaderDataEvent != null)) {
                this.FetchGroupHeaderDataEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the FetchGroupHeaderStyle handlers with e unchanged.
        /// </summary>
        internal void RaiseOnFetchGroupHeaderStyle(object sender, DIsgGridEvents_FetchGroupHeaderStyleEvent e) {
            if ((this.FetchGroupHeaderStyleEvent != null)) {
                this.FetchGroupHeaderStyleEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the FetchCellTip handlers; CellTips is not checked here.
        /// </summary>
        internal void RaiseOnFetchCellTip(object sender, DIsgGridEvents_FetchCellTipEvent e) {
            if ((this.FetchCellTipEvent != null)) {
                this.FetchCellTipEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the FetchScrollTip handlers; ScrollBarTips is not checked here.
        /// </summary>
        internal void RaiseOnFetchScrollTip(object sender, DIsgGridEvents_FetchScrollTipEvent e) {
            if ((this.FetchScrollTipEvent != null)) {
                this.FetchScrollTipEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the SelChange handlers with sender and e as given.
        /// </summary>
        internal void RaiseOnSelChange(object sender, DIsgGridEvents_SelChangeEvent e) {
            if ((this.SelChangeEvent != null)) {
                this.SelChangeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the RowColChange handlers; setting Row or Col does not call this.
        /// </summary>
        internal void RaiseOnRowColChange(object sender, DIsgGridEvents_RowColChangeEvent e) {
            if ((this.RowColChangeEvent != null)) {
                this.RowColChangeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the BeforeRowColChange handlers and returns when all have finished.
        /// </summary>
        internal void RaiseOnBeforeRowColChange(object sender, DIsgGridEvents_BeforeRowColChangeEvent e) {
            if ((this.BeforeRowColChangeEvent != null)) {
                this.BeforeRowColChangeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the RowHide handlers in the order added.
        /// </summary>
        internal void RaiseOnRowHide(object sender, DIsgGridEvents_RowHideEvent e) {
            if ((this.RowHideEvent != null)) {
                this.RowHideEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the RowResize handlers with the arguments unchanged.
        /// </summary>
        internal void RaiseOnRowResize(object sender, DIsgGridEvents_RowResizeEvent e) {
            if ((this.RowResizeEvent != null)) {
                this.RowResizeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the RowMove handlers; nothing happens when none are attached.
        /// </summary>
        internal void RaiseOnRowMove(object sender, DIsgGridEvents_RowMoveEvent e) {
            if ((this.RowMoveEvent != null)) {
                this.RowMoveEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the ColHide handlers with the arguments as received.
        /// </summary>
        internal void RaiseOnColHide(object sender, DIsgGridEvents_ColHideEvent e) {
            if ((this.ColHideEvent != null)) {
                this.ColHideEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the ColResize handlers in order.
        /// </summary>
        internal void RaiseOnColResize(object sender, DIsgGridEvents_ColResizeEvent e) {
            if ((this.ColResizeEvent != null)) {
                this.ColResizeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the ColMove handlers with e unchanged by the wrapper.
        /// </summary>
        internal void RaiseOnColMove(object sender, DIsgGridEvents_ColMoveEvent e) {
            if ((this.ColMoveEvent != null)) {
                this.ColMoveEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the ButtonClick handlers; does nothing when the field is null.
        /// </summary>
        internal void RaiseOnButtonClick(object sender, DIsgGridEvents_ButtonClickEvent e) {
            if ((this.ButtonClickEvent != null)) {
                this.ButtonClickEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Plain EventArgs, since AfterInsert carries no event-specific data.
        /// </summary>
        internal void RaiseOnAfterInsert(object sender, System.EventArgs e) {
            if ((this.AfterInsertEvent != null)) {
                this.AfterInsertEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the BeforeInsert handlers with the arguments as given.
        /// </summary>
        internal void RaiseOnBeforeInsert(object sender, DIsgGridEvents_BeforeInsertEvent e) {
            if ((this.BeforeInsertEvent != null)) {
                this.BeforeInsertEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Plain EventArgs for AfterDelete; the Delete method does not call this.
        /// </summary>
        internal void RaiseOnAfterDelete(object sender, System.EventArgs e) {
            if ((this.AfterDeleteEvent != null)) {
                this.AfterDeleteEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the BeforeDelete handlers and returns when all have finished.
        /// </summary>
        internal void RaiseOnBeforeDelete(object sender, DIsgGridEvents_BeforeDeleteEvent e) {
            if ((this.BeforeDeleteEvent != null)) {
                this.BeforeDeleteEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Plain EventArgs for AfterUpdate; CtlUpdate does not call this.
        /// </summary>
        internal void RaiseOnAfterUpdate(object sender, System.EventArgs e) {
            if ((this.AfterUpdateEvent != null)) {
                this.AfterUpdateEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the BeforeUpdate handlers with e unchanged.
        /// </summary>
        internal void RaiseOnBeforeUpdate(object sender, DIsgGridEvents_BeforeUpdateEvent e) {
            if ((this.BeforeUpdateEvent != null)) {
                this.BeforeUpdateEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the Error handlers; nothing is logged or thrown here when none are attached.
        /// </summary>
        internal void RaiseOnError(object sender, DIsgGridEvents_ErrorEvent e) {
            if ((this.ErrorEvent != null)) {
                this.ErrorEvent(sender, e);
            }
        }
        
        /// <summary>
        /// The doubled On in the name comes from the OnInit event; it takes plain EventArgs.
        /// </summary>
        internal void RaiseOnOnInit(object sender, System.EventArgs e) {
            if ((this.OnInitEvent != null)) {
                this.OnInitEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the RowHeadClick handlers in order.
        /// </summary>
        internal void RaiseOnRowHeadClick(object sender, DIsgGridEvents_RowHeadClickEvent e) {
            if ((this.RowHeadClickEvent != null)) {
                this.RowHeadClickEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the ColHeadClick handlers with the arguments as received.
        /// </summary>
        internal void RaiseOnColHeadClick(object sender, DIsgGridEvents_ColHeadClickEvent e) {
            if ((this.ColHeadClickEvent != null)) {
                this.ColHeadClickEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Plain EventArgs for Change; assigning Value through this class does not call it.
        /// </summary>
        internal void RaiseOnChange(object sender, System.EventArgs e) {
            if ((this.ChangeEvent != null)) {
                this.ChangeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the KeyUpEdit handlers, separate from KeyUpEvent below.
        /// </summary>
        internal void RaiseOnKeyUpEdit(object sender, DIsgGridEvents_KeyUpEditEvent e) {
            if ((this.KeyUpEditEvent != null)) {
                this.KeyUpEditEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the KeyPressEdit handlers, separate from KeyPressEvent.
        /// </summary>
        internal void RaiseOnKeyPressEdit(object sender, DIsgGridEvents_KeyPressEditEvent e) {
            if ((this.KeyPressEditEvent != null)) {
                this.KeyPressEditEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the KeyDownEdit handlers, separate from KeyDownEvent.
        /// </summary>
        internal void RaiseOnKeyDownEdit(object sender, DIsgGridEvents_KeyDownEditEvent e) {
            if ((this.KeyDownEditEvent != null)) {
                this.KeyDownEditEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the ValidateEdit handlers; the wrapper does no validation of its own.
        /// </summary>
        internal void RaiseOnValidateEdit(object sender, DIsgGridEvents_ValidateEditEvent e) {
            if ((this.ValidateEditEvent != null)) {
                this.ValidateEditEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the AfterEdit handlers; CancelEdit does not call this.
        /// </summary>
        internal void RaiseOnAfterEdit(object sender, DIsgGridEvents_AfterEditEvent e) {
            if ((this.AfterEditEvent != null)) {
                this.AfterEditEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs the BeforeEdit handlers, the class's default event, with e unchanged.
        /// </summary>
        internal void RaiseOnBeforeEdit(object sender, DIsgGridEvents_BeforeEditEvent e) {
            if ((this.BeforeEditEvent != null)) {
                this.BeforeEditEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises the renamed MouseUpEvent, not Control.MouseUp, so handlers attached to the base
        /// event are not run from here.
        /// </summary>
        internal void RaiseOnMouseUpEvent(object sender, DIsgGridEvents_MouseUpEvent e) {
            if ((this.MouseUpEventEvent != null)) {
                this.MouseUpEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises MouseMoveEvent only; Control.MouseMove handlers are untouched.
        /// </summary>
        internal void RaiseOnMouseMoveEvent(object sender, DIsgGridEvents_MouseMoveEvent e) {
            if ((this.MouseMoveEventEvent != null)) {
                this.MouseMoveEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises MouseDownEvent only; Control.MouseDown handlers are untouched.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, DIsgGridEvents_MouseDownEvent e) {
            if ((this.MouseDownEventEvent != null)) {
                this.MouseDownEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises KeyUpEvent only, leaving Control.KeyUp handlers alone.
        /// </summary>
        internal void RaiseOnKeyUpEvent(object sender, DIsgGridEvents_KeyUpEvent e) {
            if ((this.KeyUpEventEvent != null)) {
                this.KeyUpEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises KeyPressEvent only, leaving Control.KeyPress handlers alone.
        /// </summary>
        internal void RaiseOnKeyPressEvent(object sender, DIsgGridEvents_KeyPressEvent e) {
            if ((this.KeyPressEventEvent != null)) {
                this.KeyPressEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises KeyDownEvent only, leaving Control.KeyDown handlers alone.
        /// </summary>
        internal void RaiseOnKeyDownEvent(object sender, DIsgGridEvents_KeyDownEvent e) {
            if ((this.KeyDownEventEvent != null)) {
                this.KeyDownEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Plain EventArgs for DblClick; Control.DoubleClick is not raised here.
        /// </summary>
        internal void RaiseOnDblClick(object sender, System.EventArgs e) {
            if ((this.DblClickEvent != null)) {
                this.DblClickEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises ClickEvent only; Control.Click handlers are not run from this method.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, System.EventArgs e) {
            if ((this.ClickEventEvent != null)) {
                this.ClickEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Runs when AxHost reports the control in-place active, which is the point where a
        /// DataSource held since before the control existed reaches the control.
        /// </summary>
        protected override void OnInPlaceActive() {
            // Lets AxHost finish its own activation before the cached value is pushed.
            base.OnInPlaceActive();
            // Only a non-null cached value is assigned, so a control that never had DataSource set
            // here keeps whatever data source it already has.
            if (this.axDataSource != null) {
                // Assigned without the PropsValid check the DataSource setter makes; by this point
                // the control is in-place active.
                this.ocx.DataSource = this.axDataSource;
            }
        }
        
        /// <summary>
        /// Forwards to the control's method of the same name; it takes and returns nothing.
        /// </summary>
        public virtual void ReservedM5() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ReservedM5", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ReservedM5();
        }
        
        /// <summary>
        /// Forwards to the control's method of the same name, with no arguments.
        /// </summary>
        public virtual void ReservedM4() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ReservedM4", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ReservedM4();
        }
        
        /// <summary>
        /// Forwards to the control's method of the same name, with no arguments.
        /// </summary>
        public virtual void ReservedM3() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ReservedM3", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ReservedM3();
        }
        
        /// <summary>
        /// Forwards to the control's method of the same name, with no arguments.
        /// </summary>
        public virtual void ReservedM2() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ReservedM2", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ReservedM2();
        }
        
        /// <summary>
        /// Forwards to the control's CancelEdit; the Editing property is neither read nor set here,
        /// and AfterEdit is not raised from this class.
        /// </summary>
        public virtual void CancelEdit() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("CancelEdit", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CancelEdit();
        }
    }
}
