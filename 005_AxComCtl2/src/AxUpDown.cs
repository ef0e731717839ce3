/*
 * Wraps an ActiveX up-down control in a Windows Forms AxHost so it can be placed on a form and
 * driven from .NET code. AxHost builds the control from the class id given to the base
 * constructor, then calls AttachInterfaces to fetch the control's IUpDown interface into the ocx
 * field. It then calls CreateSink to hook an AxUpDownEventMulticaster to the control's
 * DUpDownEvents connection point. Every property and method forwards to ocx. Each incoming COM
 * event is copied into one of the small argument classes and re-raised as a .NET event on
 * AxUpDown, with ref values written back afterwards.
 */
namespace AxComCtl2 {
    using System;
    using System.Runtime.InteropServices;
    using System.ComponentModel;
    using System.Windows.Forms;


    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown"]/*' />
    [
        DefaultProperty("Value"),
        DefaultEvent("Change"),
        ClsidAttribute("{026371c0-1b7c-11cf-9d53-00aa003c9cb6}"),
        DesignTimeVisible(true)
    ]
    public class AxUpDown : AxHost {
        /// <summary>
        /// Interface of the hosted control, set only by AttachInterfaces. It is null until that
        /// call succeeds, and the members below check it before every forwarded call.
        /// </summary>
        private ComCtl2.IUpDown        ocx;
        /// <summary>
        /// Sink object handed to the control's connection point, created in CreateSink; it turns
        /// COM event calls into calls on the RaiseOn methods of this instance.
        /// </summary>
        private AxUpDownEventMulticaster eventMulticaster;
        /// <summary>
        /// Connection to the control's DUpDownEvents source, made in CreateSink. DetachSink uses it
        /// to disconnect the sink again, so it must be the same cookie that was created.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

    	
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.AxUpDown"]/*' />
    	public AxUpDown() : base("026371c0-1b7c-11cf-9d53-00aa003c9cb6") {
            // Registers AboutBox with AxHost, so when the host shows the control's about box it
            // goes through this class's AboutBox, which forwards to ocx.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
    	}
    	
    	
        //*************************************************************
    	//	Implementation
        //*************************************************************

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Value"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(0)
        ]
        public virtual int Value {
            get {
            // Same guard in every forwarding member: before the interface is attached, or if the
            // cast in AttachInterfaces failed, ocx is null and the call fails at once with
            // InvalidActiveXStateException naming the member and the kind of access, instead of a
            // NullReferenceException.
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Value", ActiveXInvokeKind.PropertyGet);
            return ocx.Value;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Value", ActiveXInvokeKind.PropertySet);
            // Writes straight through to the control. The wrapper does not clamp the value to Min
            // and Max; whatever range handling there is belongs to ocx.
            ocx.Value = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Acceleration"]/*' />
        /// <internalonly/>
        [
            DispId(1),
            Browsable(false),
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)
        ]
        public virtual short Acceleration {
            // Typed as short because the control's interface declares it that way.
            // Browsable(false) keeps it out of the property grid, but code can still read and
            // write it while ocx is attached.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Acceleration", ActiveXInvokeKind.PropertyGet);
            return ocx.Acceleration;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Acceleration", ActiveXInvokeKind.PropertySet);
            ocx.Acceleration = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Alignment"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(2)
        ]
        public virtual ComCtl2.AlignmentConstants Alignment {
            // Passes the control's own AlignmentConstants enum through unchanged, with no
            // conversion to a Windows Forms type.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Alignment", ActiveXInvokeKind.PropertyGet);
            return ocx.Alignment;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Alignment", ActiveXInvokeKind.PropertySet);
            ocx.Alignment = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.AutoBuddy"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(3)
        ]
        public virtual bool AutoBuddy {
            // Plain pass-through flag; reading it before the control is attached throws, as with
            // the other properties, rather than returning a default.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AutoBuddy", ActiveXInvokeKind.PropertyGet);
            return ocx.AutoBuddy;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AutoBuddy", ActiveXInvokeKind.PropertySet);
            ocx.AutoBuddy = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.BuddyControl"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(4)
        ]
        public virtual object BuddyControl {
            // Declared as object, so whatever the control returns or accepts is passed through as
            // is. No type check or conversion happens in this wrapper.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("BuddyControl", ActiveXInvokeKind.PropertyGet);
            return ocx.BuddyControl;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("BuddyControl", ActiveXInvokeKind.PropertySet);
            ocx.BuddyControl = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Increment"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(5)
        ]
        public virtual int Increment {
            // Forwarded without checks; a zero or negative value goes straight to the control.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Increment", ActiveXInvokeKind.PropertyGet);
            return ocx.Increment;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Increment", ActiveXInvokeKind.PropertySet);
            ocx.Increment = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Max"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(6)
        ]
        public virtual int Max {
            // Max and Min are forwarded independently, so setting Min above Max is not rejected
            // here; any ordering rule between them and Value is left to ocx.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Max", ActiveXInvokeKind.PropertyGet);
            return ocx.Max;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Max", ActiveXInvokeKind.PropertySet);
            ocx.Max = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Min"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(7)
        ]
        public virtual int Min {
            // Forwarded in the same way as Max; see the note there about the order of assignments
            // and range checks.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Min", ActiveXInvokeKind.PropertyGet);
            return ocx.Min;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Min", ActiveXInvokeKind.PropertySet);
            ocx.Min = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Orientation"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(8)
        ]
        public virtual ComCtl2.OrientationConstants Orientation {
            // Uses the control's OrientationConstants enum directly, as Alignment does.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Orientation", ActiveXInvokeKind.PropertyGet);
            return ocx.Orientation;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Orientation", ActiveXInvokeKind.PropertySet);
            ocx.Orientation = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.SyncBuddy"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(9)
        ]
        public virtual bool SyncBuddy {
            // Plain pass-through flag with the same null guard as the other properties.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("SyncBuddy", ActiveXInvokeKind.PropertyGet);
            return ocx.SyncBuddy;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("SyncBuddy", ActiveXInvokeKind.PropertySet);
            ocx.SyncBuddy = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Wrap"]/*' />
        /// <internalonly/>
        [
            DispId(10),
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)
        ]
        public virtual bool Wrap {
            // Forwarded flag; what happens at the Min and Max ends when it is set is up to the
            // control, not this class.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Wrap", ActiveXInvokeKind.PropertyGet);
            return ocx.Wrap;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("Wrap", ActiveXInvokeKind.PropertySet);
            ocx.Wrap = value;
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.BuddyProperty"]/*' />
        /// <internalonly/>
        [
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            DispId(11)
        ]
        public virtual object BuddyProperty {
            // Typed as object like BuddyControl, so the value crosses the COM boundary without
            // conversion in this wrapper.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("BuddyProperty", ActiveXInvokeKind.PropertyGet);
            return ocx.BuddyProperty;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("BuddyProperty", ActiveXInvokeKind.PropertySet);
            ocx.BuddyProperty = value;
            }
        }


        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Enabled"]/*' />
        /// <internalonly/>
        [
            DispId(-514),
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            Browsable(true)
        ]
        public override bool Enabled {
            // Unlike the other properties, Enabled never throws. It reads the control's value only
            // when ocx is attached and AxHost's PropsValid reports that properties may be
            // accessed; otherwise it falls back to the value kept by the base Control.
            get {
            if (ocx != null && PropsValid()) return ocx.Enabled;
            // This fallback lets the designer and early setup code read Enabled before the ActiveX
            // control exists.
            return base.Enabled;
            }

            set {
            // The base is updated first so the Windows Forms side always holds the value. If ocx
            // is still null, the value is only stored there and the getter's fallback returns it.
            base.Enabled = value;
            // Only pushed to the control when it is attached. A value set earlier is not replayed
            // here when ocx appears later.
            if (ocx != null) ocx.Enabled = value;
            }
        }


        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.hWnd"]/*' />
        /// <internalonly/>
        [
            DispId(-515),
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
            Browsable(false),
            ComAliasName("System.Int32")
        ]
        public virtual int hWnd {
            // Read-only: there is no setter, and reading it before attachment throws like the
            // other forwarded properties.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("hWnd", ActiveXInvokeKind.PropertyGet);
            return ocx.hWnd;
            }
        }

        
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.OLEDropMode"]/*' />
        /// <internalonly/>
        [
            DispId(1551),
            DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)
        ]
        public virtual ComCtl2.OLEDropConstants OLEDropMode {
            // Forwards the control's OLEDropConstants enum unchanged in both directions.
            get {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("OLEDropMode", ActiveXInvokeKind.PropertyGet);
            return ocx.OLEDropMode;
            }

            set {
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("OLEDropMode", ActiveXInvokeKind.PropertySet);
            ocx.OLEDropMode = value;
            }
        }


        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.OLEDragDrop"]/*' />
        public event DUpDownEvents_OLEDragDropEventHandler OLEDragDrop;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.OLEDragOver"]/*' />
        public event DUpDownEvents_OLEDragOverEventHandler OLEDragOver;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.OLECompleteDrag"]/*' />
        public event DUpDownEvents_OLECompleteDragEventHandler OLECompleteDrag;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.OLESetData"]/*' />
        public event DUpDownEvents_OLESetDataEventHandler OLESetData;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.OLEGiveFeedback"]/*' />
        public event DUpDownEvents_OLEGiveFeedbackEventHandler OLEGiveFeedback;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.OLEStartDrag"]/*' />
        public event DUpDownEvents_OLEStartDragEventHandler OLEStartDrag;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.MouseUpEvent"]/*' />
        public event DUpDownEvents_MouseUpEventHandler MouseUpEvent;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.MouseMoveEvent"]/*' />
        public event DUpDownEvents_MouseMoveEventHandler MouseMoveEvent;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.MouseDownEvent"]/*' />
        public event DUpDownEvents_MouseDownEventHandler MouseDownEvent;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.UpClick"]/*' />
        public event EventHandler UpClick;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.DownClick"]/*' />
        public event EventHandler DownClick;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.Change"]/*' />
        public event EventHandler Change;


    	
    	
        //*************************************************************
    	//	Public Methods
        //*************************************************************
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.OLEDrag"]/*' />
    	/// <internalonly/>
        public virtual void OLEDrag() {
            // Forwards the call with no arguments; the drag events it may trigger arrive through
            // the multicaster and the OLE events below.
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("OLEDrag", ActiveXInvokeKind.MethodInvoke);
            ocx.OLEDrag();
    	}

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.AboutBox"]/*' />
    	/// <internalonly/>
    	public virtual void AboutBox() {
            // Reached either from user code or from AxHost through the delegate registered in the
            // constructor; it throws if the control is not attached.
            if (ocx == null) throw new AxHost.InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
            ocx.AboutBox();
    	}

        //*******************************************************************
    	// Implementation
        //*******************************************************************
    	/// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.CreateSink"]/*' />
        protected override void CreateSink() {
            // AxHost calls this after the control is created. Any exception from building the sink
            // or the connection is discarded, so a failed hookup leaves the control working but
            // raising no events.
            try {
            // The multicaster holds a reference back to this instance so its COM callbacks can
            // reach the RaiseOn methods.
            eventMulticaster = new AxUpDownEventMulticaster(this);
            // Connects eventMulticaster to ocx for the DUpDownEvents interface. This relies on
            // AttachInterfaces having already set ocx; if ocx is null, the resulting exception is
            // swallowed by the catch below.
            cookie = new AxHost.ConnectionPointCookie( ocx, eventMulticaster, typeof(ComCtl2.DUpDownEvents ) );
            }
            catch( Exception ) {
            }
        }
        
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.DetachSink"]/*' />
        protected override void DetachSink() {
            // Called by AxHost when the control is torn down. All exceptions are discarded,
            // including a NullReferenceException when CreateSink never set cookie.
            try {
            // Ends the connection made in CreateSink, after which the control no longer calls
            // eventMulticaster.
            cookie.Disconnect();
            }
            catch(Exception) {
            }
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDown.AttachInterfaces"]/*' />
        protected override void AttachInterfaces() {
            // AxHost calls this once the ActiveX object exists. If GetOcx fails or the cast does
            // not succeed, the exception is discarded and ocx keeps its previous value, which is
            // null on first attach.
            try {
            // The cast requires the hosted object to implement ComCtl2.IUpDown. Every property and
            // method above goes through this reference.
            ocx = (ComCtl2.IUpDown)GetOcx();
            }
            catch(Exception) {
            }
        }
    	
    	
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnOLEDragDrop"]/*' />
        internal void RaiseOnOLEDragDrop(object sender, DUpDownEvents_OLEDragDropEvent e){
            // The null check means an event with no subscribers is skipped instead of throwing.
            // The sender passed in is the AxUpDown control, supplied by the multicaster, not the
            // COM object.
            if( OLEDragDrop != null ) OLEDragDrop( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnOLEDragOver"]/*' />
        internal void RaiseOnOLEDragOver(object sender, DUpDownEvents_OLEDragOverEvent e){
            if( OLEDragOver != null ) OLEDragOver( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnOLECompleteDrag"]/*' />
        internal void RaiseOnOLECompleteDrag(object sender, DUpDownEvents_OLECompleteDragEvent e){
            if( OLECompleteDrag != null ) OLECompleteDrag( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnOLESetData"]/*' />
        internal void RaiseOnOLESetData(object sender, DUpDownEvents_OLESetDataEvent e){
            if( OLESetData != null ) OLESetData( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnOLEGiveFeedback"]/*' />
        internal void RaiseOnOLEGiveFeedback(object sender, DUpDownEvents_OLEGiveFeedbackEvent e){
            if( OLEGiveFeedback != null ) OLEGiveFeedback( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnOLEStartDrag"]/*' />
        internal void RaiseOnOLEStartDrag(object sender, DUpDownEvents_OLEStartDragEvent e){
            if( OLEStartDrag != null ) OLEStartDrag( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnMouseUpEvent"]/*' />
        internal void RaiseOnMouseUpEvent(object sender, DUpDownEvents_MouseUpEvent e){
            // MouseUpEvent keeps its Event suffix, so it does not clash with the MouseUp event
            // that AxUpDown already has through Control.
            if( MouseUpEvent != null ) MouseUpEvent( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnMouseMoveEvent"]/*' />
        internal void RaiseOnMouseMoveEvent(object sender, DUpDownEvents_MouseMoveEvent e){
            if( MouseMoveEvent != null ) MouseMoveEvent( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnMouseDownEvent"]/*' />
        internal void RaiseOnMouseDownEvent(object sender, DUpDownEvents_MouseDownEvent e){
            if( MouseDownEvent != null ) MouseDownEvent( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnUpClick"]/*' />
        internal void RaiseOnUpClick(object sender, EventArgs e){
            // Raised with a fresh EventArgs each time by the multicaster; no data accompanies the
            // click.
            if( UpClick != null ) UpClick( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnDownClick"]/*' />
        internal void RaiseOnDownClick(object sender, EventArgs e){
            if( DownClick != null ) DownClick( sender, e);
        }
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.RaiseOnChange"]/*' />
        internal void RaiseOnChange(object sender, EventArgs e){
            // Backs the Change event, which the DefaultEvent attribute on the class makes the
            // default event in the designer.
            if( Change != null ) Change( sender, e);
        }
    }
    
    

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragDropEvent"]/*' />
    public class DUpDownEvents_OLEDragDropEvent {
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragDropEvent.data"]/*' />
        public ComCtl2.DataObject data;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragDropEvent.effect"]/*' />
        public int effect;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragDropEvent.button"]/*' />
        public short button;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragDropEvent.shift"]/*' />
        public short shift;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragDropEvent.x"]/*' />
        public float x;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragDropEvent.y"]/*' />
        public float y;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragDropEvent.DUpDownEvents_OLEDragDropEvent"]/*' />
        public DUpDownEvents_OLEDragDropEvent (ComCtl2.DataObject data, int effect, short button, short shift, float x, float y) {
            // Fields are public and writable so handlers can change them; the multicaster copies
            // them back to the control after the handlers return.
            this.data = data;
            this.effect = effect;
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEvent"]/*' />
    public class DUpDownEvents_OLEDragOverEvent {
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEvent.data"]/*' />
        public ComCtl2.DataObject data;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEvent.effect"]/*' />
        public int effect;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEvent.button"]/*' />
        public short button;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEvent.shift"]/*' />
        public short shift;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEvent.x"]/*' />
        public float x;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEvent.y"]/*' />
        public float y;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEvent.state"]/*' />
        public short state;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEvent.DUpDownEvents_OLEDragOverEvent"]/*' />
        public DUpDownEvents_OLEDragOverEvent (ComCtl2.DataObject data, int effect, short button, short shift, float x, float y, short state) {
            // Same write-back design as the drag-drop arguments, with an extra state field that
            // the multicaster also copies back.
            this.data = data;
            this.effect = effect;
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
            this.state = state;
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLECompleteDragEvent"]/*' />
    public class DUpDownEvents_OLECompleteDragEvent {
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLECompleteDragEvent.effect"]/*' />
        public int effect;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLECompleteDragEvent.DUpDownEvents_OLECompleteDragEvent"]/*' />
        public DUpDownEvents_OLECompleteDragEvent (int effect) {
            // Single mutable field; a handler's change to effect is returned to the control
            // through the ref parameter in the multicaster.
            this.effect = effect;
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLESetDataEvent"]/*' />
    public class DUpDownEvents_OLESetDataEvent {
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLESetDataEvent.data"]/*' />
        public ComCtl2.DataObject data;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLESetDataEvent.dataFormat"]/*' />
        public short dataFormat;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLESetDataEvent.DUpDownEvents_OLESetDataEvent"]/*' />
        public DUpDownEvents_OLESetDataEvent (ComCtl2.DataObject data, short dataFormat) {
            // Both data and dataFormat are copied back after the handlers run, so a handler may
            // replace either.
            this.data = data;
            this.dataFormat = dataFormat;
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEGiveFeedbackEvent"]/*' />
    public class DUpDownEvents_OLEGiveFeedbackEvent {
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEGiveFeedbackEvent.effect"]/*' />
        public int effect;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEGiveFeedbackEvent.defaultCursors"]/*' />
        public bool defaultCursors;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEGiveFeedbackEvent.DUpDownEvents_OLEGiveFeedbackEvent"]/*' />
        public DUpDownEvents_OLEGiveFeedbackEvent (int effect, bool defaultCursors) {
            // A handler can change effect and defaultCursors; the multicaster writes both back
            // into the control's ref arguments.
            this.effect = effect;
            this.defaultCursors = defaultCursors;
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEStartDragEvent"]/*' />
    public class DUpDownEvents_OLEStartDragEvent {
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEStartDragEvent.data"]/*' />
        public ComCtl2.DataObject data;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEStartDragEvent.allowedEffects"]/*' />
        public int allowedEffects;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEStartDragEvent.DUpDownEvents_OLEStartDragEvent"]/*' />
        public DUpDownEvents_OLEStartDragEvent (ComCtl2.DataObject data, int allowedEffects) {
            // A handler may change allowedEffects or replace data before the drag starts; both are
            // copied back by the multicaster.
            this.data = data;
            this.allowedEffects = allowedEffects;
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseUpEvent"]/*' />
    public class DUpDownEvents_MouseUpEvent {
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseUpEvent.button"]/*' />
        public short button;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseUpEvent.shift"]/*' />
        public short shift;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseUpEvent.x"]/*' />
        public int x;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseUpEvent.y"]/*' />
        public int y;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseUpEvent.DUpDownEvents_MouseUpEvent"]/*' />
        public DUpDownEvents_MouseUpEvent (short button, short shift, int x, int y) {
            // Holds copies of the mouse values only. The multicaster takes these by value, so
            // changes a handler makes here never reach the control.
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseMoveEvent"]/*' />
    public class DUpDownEvents_MouseMoveEvent {
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseMoveEvent.button"]/*' />
        public short button;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseMoveEvent.shift"]/*' />
        public short shift;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseMoveEvent.x"]/*' />
        public int x;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseMoveEvent.y"]/*' />
        public int y;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseMoveEvent.DUpDownEvents_MouseMoveEvent"]/*' />
        public DUpDownEvents_MouseMoveEvent (short button, short shift, int x, int y) {
            // Same by-value holder as the mouse-up arguments; edits by handlers are not returned
            // to the control.
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseDownEvent"]/*' />
    public class DUpDownEvents_MouseDownEvent {
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseDownEvent.button"]/*' />
        public short button;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseDownEvent.shift"]/*' />
        public short shift;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseDownEvent.x"]/*' />
        public int x;
        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseDownEvent.y"]/*' />
        public int y;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseDownEvent.DUpDownEvents_MouseDownEvent"]/*' />
        public DUpDownEvents_MouseDownEvent (short button, short shift, int x, int y) {
            // Same by-value holder as the other mouse events; the fields exist only for handlers
            // to read.
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster"]/*' />
    /// <internalonly/>
    /// <summary>
    ///    <para>Wraps the raising of a typed event.</para>
    /// </summary>
    public class AxUpDownEventMulticaster : ComCtl2.DUpDownEvents {
        /// <summary>
        /// The wrapper control that receives every event; all callbacks go through its RaiseOn
        /// methods and name it as the sender.
        /// </summary>
        AxUpDown parent;

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.AxUpDownEventMulticaster"]/*' />
        public AxUpDownEventMulticaster(AxUpDown parent){
            // Set once by CreateSink; the sink does not check parent for null, so it must be given
            // a live AxUpDown.
            this.parent = parent;
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.OLEDragDrop"]/*' />
        public virtual void OLEDragDrop (ref ComCtl2.DataObject data, ref int effect, ref short button, ref short shift, ref float x, ref float y) {
            // Pattern for every ref-parameter event: copy the arguments into a mutable object,
            // raise the .NET event, then copy each field back. For example, if effect arrives as 3
            // and a handler sets e.effect = 0, the control sees 0 when this method returns.
            DUpDownEvents_OLEDragDropEvent e = new DUpDownEvents_OLEDragDropEvent (data, effect, button, shift, x, y);
            parent.RaiseOnOLEDragDrop (parent, e);
            // Every field is written back, changed or not, so the control receives exactly what
            // the handlers left in e.
            data = e.data;
            effect = e.effect;
            button = e.button;
            shift = e.shift;
            x = e.x;
            y = e.y;
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.OLEDragOver"]/*' />
        public virtual void OLEDragOver (ref ComCtl2.DataObject data, ref int effect, ref short button, ref short shift, ref float x, ref float y, ref short state) {
            // Same copy, raise and write-back sequence as OLEDragDrop, with state included in both
            // directions.
            DUpDownEvents_OLEDragOverEvent e = new DUpDownEvents_OLEDragOverEvent (data, effect, button, shift, x, y, state);
            parent.RaiseOnOLEDragOver (parent, e);
            data = e.data;
            effect = e.effect;
            button = e.button;
            shift = e.shift;
            x = e.x;
            y = e.y;
            state = e.state;
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.OLECompleteDrag"]/*' />
        public virtual void OLECompleteDrag ( ref int effect) {
            // Only effect travels both ways. A handler's change to e.effect becomes the value the
            // control reads after the call.
            DUpDownEvents_OLECompleteDragEvent e = new DUpDownEvents_OLECompleteDragEvent (effect);
            parent.RaiseOnOLECompleteDrag (parent, e);
            effect = e.effect;
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.OLESetData"]/*' />
        public virtual void OLESetData (ref ComCtl2.DataObject data, ref short dataFormat) {
            // A handler can replace the data object or change dataFormat, and both are returned
            // through the ref parameters.
            DUpDownEvents_OLESetDataEvent e = new DUpDownEvents_OLESetDataEvent (data, dataFormat);
            parent.RaiseOnOLESetData (parent, e);
            data = e.data;
            dataFormat = e.dataFormat;
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.OLEGiveFeedback"]/*' />
        public virtual void OLEGiveFeedback (ref int effect, ref bool defaultCursors) {
            // Both values are copied back after all handlers have run. With several subscribers,
            // the last one to write a field decides what the control sees.
            DUpDownEvents_OLEGiveFeedbackEvent e = new DUpDownEvents_OLEGiveFeedbackEvent (effect, defaultCursors);
            parent.RaiseOnOLEGiveFeedback (parent, e);
            effect = e.effect;
            defaultCursors = e.defaultCursors;
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.OLEStartDrag"]/*' />
        public virtual void OLEStartDrag (ref ComCtl2.DataObject data, ref int allowedEffects) {
            // The data object and allowedEffects set by handlers go back to the control before the
            // drag begins.
            DUpDownEvents_OLEStartDragEvent e = new DUpDownEvents_OLEStartDragEvent (data, allowedEffects);
            parent.RaiseOnOLEStartDrag (parent, e);
            data = e.data;
            allowedEffects = e.allowedEffects;
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.MouseUp"]/*' />
        public virtual void MouseUp (short button, short shift, int x, int y) {
            // Parameters are by value here, so unlike the OLE callbacks nothing is written back
            // after raising.
            DUpDownEvents_MouseUpEvent e = new DUpDownEvents_MouseUpEvent (button, shift, x, y);
            parent.RaiseOnMouseUpEvent (parent, e);
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.MouseMove"]/*' />
        public virtual void MouseMove (short button, short shift, int x, int y) {
            DUpDownEvents_MouseMoveEvent e = new DUpDownEvents_MouseMoveEvent (button, shift, x, y);
            parent.RaiseOnMouseMoveEvent (parent, e);
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.MouseDown"]/*' />
        public virtual void MouseDown (short button, short shift, int x, int y) {
            DUpDownEvents_MouseDownEvent e = new DUpDownEvents_MouseDownEvent (button, shift, x, y);
            parent.RaiseOnMouseDownEvent (parent, e);
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.UpClick"]/*' />
        public virtual void UpClick () {
            // A new EventArgs is created for every call rather than shared; no values flow back to
            // the control.
            EventArgs e = new EventArgs();
            parent.RaiseOnUpClick (parent, e);
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.DownClick"]/*' />
        public virtual void DownClick () {
            EventArgs e = new EventArgs();
            parent.RaiseOnDownClick (parent, e);
        }

        /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="AxUpDownEventMulticaster.Change"]/*' />
        public virtual void Change () {
            // Routes the control's Change notification to AxUpDown.Change through RaiseOnChange,
            // which skips the call when no handler is attached.
            EventArgs e = new EventArgs();
            parent.RaiseOnChange (parent, e);
        }
    }

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DAnimationEvents_MouseDownEventHandler"]/*' />
    public delegate void DAnimationEvents_MouseDownEventHandler(object sender, DAnimationEvents_MouseDownEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DAnimationEvents_MouseMoveEventHandler"]/*' />
    public delegate void DAnimationEvents_MouseMoveEventHandler(object sender, DAnimationEvents_MouseMoveEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DAnimationEvents_MouseUpEventHandler"]/*' />
    public delegate void DAnimationEvents_MouseUpEventHandler(object sender, DAnimationEvents_MouseUpEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DAnimationEvents_OLECompleteDragEventHandler"]/*' />
    public delegate void DAnimationEvents_OLECompleteDragEventHandler(object sender, DAnimationEvents_OLECompleteDragEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DAnimationEvents_OLEDragDropEventHandler"]/*' />
    public delegate void DAnimationEvents_OLEDragDropEventHandler(object sender, DAnimationEvents_OLEDragDropEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DAnimationEvents_OLEDragOverEventHandler"]/*' />
    public delegate void DAnimationEvents_OLEDragOverEventHandler(object sender, DAnimationEvents_OLEDragOverEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DAnimationEvents_OLEGiveFeedbackEventHandler"]/*' />
    public delegate void DAnimationEvents_OLEGiveFeedbackEventHandler(object sender, DAnimationEvents_OLEGiveFeedbackEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DAnimationEvents_OLESetDataEventHandler"]/*' />
    public delegate void DAnimationEvents_OLESetDataEventHandler(object sender, DAnimationEvents_OLESetDataEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DAnimationEvents_OLEStartDragEventHandler"]/*' />
    public delegate void DAnimationEvents_OLEStartDragEventHandler(object sender, DAnimationEvents_OLEStartDragEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseDownEventHandler"]/*' />
    public delegate void DUpDownEvents_MouseDownEventHandler(object sender, DUpDownEvents_MouseDownEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseMoveEventHandler"]/*' />
    public delegate void DUpDownEvents_MouseMoveEventHandler(object sender, DUpDownEvents_MouseMoveEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_MouseUpEventHandler"]/*' />
    public delegate void DUpDownEvents_MouseUpEventHandler(object sender, DUpDownEvents_MouseUpEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLECompleteDragEventHandler"]/*' />
    public delegate void DUpDownEvents_OLECompleteDragEventHandler(object sender, DUpDownEvents_OLECompleteDragEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragDropEventHandler"]/*' />
    public delegate void DUpDownEvents_OLEDragDropEventHandler(object sender, DUpDownEvents_OLEDragDropEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEDragOverEventHandler"]/*' />
    public delegate void DUpDownEvents_OLEDragOverEventHandler(object sender, DUpDownEvents_OLEDragOverEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEGiveFeedbackEventHandler"]/*' />
    public delegate void DUpDownEvents_OLEGiveFeedbackEventHandler(object sender, DUpDownEvents_OLEGiveFeedbackEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLESetDataEventHandler"]/*' />
    public delegate void DUpDownEvents_OLESetDataEventHandler(object sender, DUpDownEvents_OLESetDataEvent e);

    /// <include file='doc\AxUpDown.uex' path='docs/doc[@for="DUpDownEvents_OLEStartDragEventHandler"]/*' />
    public delegate void DUpDownEvents_OLEStartDragEventHandler(object sender, DUpDownEvents_OLEStartDragEvent e);
}
