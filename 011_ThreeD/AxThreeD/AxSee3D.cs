/*
 * Hosts the See3D ActiveX viewer inside a Windows Forms control and passes calls and events across
 * COM. AxHost creates the viewer from the CLSID given to the base constructor. AttachInterfaces
 * then casts the hosted object to _See3D and stores it in ocx, and every public property and
 * method checks ocx before forwarding to it. CreateSink connects an AxSee3DEventMulticaster to the
 * viewer's __See3D connection point, so the viewer's calls come back through the internal RaiseOn*
 * methods as the three public Need* events. DetachSink disconnects that link again.
 */
namespace AxThreeD {
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// Double-clicking the control in the designer wires a handler for NeedArrays.
    /// </summary>
    [DefaultEventAttribute("NeedArrays")]
    [DesignTimeVisibleAttribute(true)]
    [AxHost.ClsidAttribute("{b6d52d18-b5b9-40fa-aa79-1d9b867f4662}")]
    public class AxSee3D : AxHost {
        
        /// <summary>
        /// The viewer's interface. It stays null until AttachInterfaces succeeds, and every member
        /// refuses to run while it is null.
        /// </summary>
        private ThreeD._See3D ocx;
        
        /// <summary>
        /// Receives the viewer's __See3D calls and routes them to this control's RaiseOn* methods.
        /// CreateSink creates it with this control as its parent.
        /// </summary>
        private AxSee3DEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Handle for the link between the viewer's __See3D connection point and eventMulticaster;
        /// DetachSink calls Disconnect on it to stop the calls. It stays null if CreateSink throws
        /// before assigning it.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Backing delegates for the three public events. Each is null while nothing is subscribed,
        /// which is why the RaiseOn* methods test for null before invoking.
        /// </summary>
        private EventHandler NeedArraysEvent;
        private EventHandler NeedValueAndIncludeArraysEvent;
        private EventHandler NeedValueArrayEvent;
        
        /// <summary>
        /// Passes the same CLSID as the ClsidAttribute to AxHost, which uses it to create the
        /// viewer. No forwarding member works until that object exists and AttachInterfaces has
        /// stored it in ocx.
        /// </summary>
        public AxSee3D() : 
                base("b6d52d18-b5b9-40fa-aa79-1d9b867f4662") {
        }
        
        /// <summary>
        /// Hidden and non-browsable, so the designer neither shows nor serializes it and
        /// design-time code never reads it before ocx exists, when the getter would throw. There is
        /// no setter, so callers only get whatever untyped object the viewer returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027112)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual object pbxToDrawOn {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("pbxToDrawOn", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.pbxToDrawOn;
            }
        }
        
        /// <summary>
        /// Returns the viewer's clsGISStructurePrints object as it is. The wrapper caches nothing,
        /// so each read crosses COM again.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027111)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual ThreeD.clsGISStructurePrints getClsGISLayers {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("getClsGISLayers", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.getClsGISLayers;
            }
        }
        
        /// <summary>
        /// The three axis-title properties forward get and set straight to the viewer with no
        /// checks on the string. They are hidden from serialization, so titles have to be assigned
        /// in code after the control has been created.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027096)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual string XAxisTitle {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("XAxisTitle", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.XAxisTitle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("XAxisTitle", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.XAxisTitle = value;
            }
        }

        [System.Runtime.InteropServices.DispIdAttribute(1745027096)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual string YAxisTitle {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("YAxisTitle", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.YAxisTitle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("YAxisTitle", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.YAxisTitle = value;
            }
        }

        [System.Runtime.InteropServices.DispIdAttribute(1745027096)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [BrowsableAttribute(false)]
        public virtual string ZAxisTitle {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ZAxisTitle", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZAxisTitle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ZAxisTitle", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ZAxisTitle = value;
            }
        }
        
        /// <summary>
        /// The accessors are Synchronized, so add and remove lock on this instance while they
        /// combine or remove the delegate. Removing a handler that was never added leaves the list
        /// unchanged, and removing the last one sets the field back to null.
        /// </summary>
        public event EventHandler NeedArrays {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.NeedArraysEvent = (EventHandler)System.Delegate.Combine(this.NeedArraysEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.NeedArraysEvent = (EventHandler)System.Delegate.Remove(this.NeedArraysEvent, value);
            }
        }
        
        public event EventHandler NeedValueAndIncludeArrays {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.NeedValueAndIncludeArraysEvent = (EventHandler)System.Delegate.Combine(this.NeedValueAndIncludeArraysEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.NeedValueAndIncludeArraysEvent = (EventHandler)System.Delegate.Remove(this.NeedValueAndIncludeArraysEvent, value);
            }
        }
        
        public event EventHandler NeedValueArray {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.NeedValueArrayEvent = (EventHandler)System.Delegate.Combine(this.NeedValueArrayEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.NeedValueArrayEvent = (EventHandler)System.Delegate.Remove(this.NeedValueArrayEvent, value);
            }
        }
        
        /// <summary>
        /// While ocx is null, methods throw with MethodInvoke and the member name, whereas
        /// properties report PropertyGet or PropertySet, so the exception shows which kind of
        /// access failed.
        /// </summary>
        public virtual ThreeD.CView3D getCView3D() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("getCView3D", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.getCView3D();
        }
        
        /// <summary>
        /// All three arrays are passed by reference, so callers must pass variables. The viewer may
        /// replace any of them, so after the call each variable holds whatever the viewer left in
        /// it.
        /// </summary>
        public virtual void PassArrays(ref System.Array valueArray_1D, ref System.Array bIncludeArray_1D, ref System.Array remediationArray_1D_NotUsedIfbRemediationIsFalse) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("PassArrays", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PassArrays(ref valueArray_1D, ref bIncludeArray_1D, ref remediationArray_1D_NotUsedIfbRemediationIsFalse);
        }
        
        /// <summary>
        /// Forwards two of the arrays that PassArrays takes. The wrapper checks neither length nor
        /// element type, so the arrays reach the viewer exactly as given.
        /// </summary>
        public virtual void PassValueAndIncludeArrays(ref System.Array valueArray_1D, ref System.Array bIncludeArray_1D) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("PassValueAndIncludeArrays", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PassValueAndIncludeArrays(ref valueArray_1D, ref bIncludeArray_1D);
        }
        
        public virtual void PassValueArray(ref System.Array valueArray_1D) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("PassValueArray", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PassValueArray(ref valueArray_1D);
        }
        
        /// <summary>
        /// Even the key string and the redraw flag go by reference, so literals cannot be passed
        /// directly. The returned object comes from the viewer, and the wrapper does not compare it
        /// with clsGIS.
        /// </summary>
        public virtual ThreeD.clsGISStructurePrint AddGISLayer(ref ThreeD.clsGISStructurePrint clsGIS, ref string key, ref bool bReDrawImmediatelY) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("AddGISLayer", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AddGISLayer(ref clsGIS, ref key, ref bReDrawImmediatelY);
        }
        
        /// <summary>
        /// Hands the object implementing IHasDBForSavingViews and the flag to the viewer unchanged,
        /// both by reference.
        /// </summary>
        public virtual void setToViewDBMode(ref ThreeD.IHasDBForSavingViews whohasDBForSavingViews, ref bool ensureTableAndColumnsExist) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("setToViewDBMode", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.setToViewDBMode(ref whohasDBForSavingViews, ref ensureTableAndColumnsExist);
        }
        
        /// <summary>
        /// A method rather than a property setter: the main title goes in through a ref string, so
        /// callers need a variable.
        /// </summary>
        public virtual void set_Maintitle(ref string p0) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("set_Maintitle", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_Maintitle(ref p0);
        }
        
        /// <summary>
        /// Forwards with no arguments. The wrapper keeps no record of point groups, so nothing
        /// changes on this side.
        /// </summary>
        public virtual void deletePointGroups() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("deletePointGroups", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.deletePointGroups();
        }
        
        /// <summary>
        /// The x, y, z, value and bIncludePoint arrays go to the viewer as they are; the wrapper
        /// does not check that their lengths agree.
        /// </summary>
        public virtual void addPointsSpecifyInclude(ref System.Array x, ref System.Array y, ref System.Array z, ref System.Array value, ref bool bTreatZAsDepth, ref System.Array bIncludePoint, ref string groupName) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("addPointsSpecifyInclude", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.addPointsSpecifyInclude(ref x, ref y, ref z, ref value, ref bTreatZAsDepth, ref bIncludePoint, ref groupName);
        }
        
        /// <summary>
        /// All fifteen arguments, scalars included, are passed by reference and forwarded in the
        /// same order. Swapping two of the same type, such as xBegin and yBegin, still compiles and
        /// reaches the viewer.
        /// </summary>
        public virtual void setupGrid(ref int numberXValues, ref int numberYValues, ref double xBegin, ref double yBegin, ref double xDelta, ref double yDelta, ref System.Array zvalues, ref double dMintoView, ref double dMaxtoView, ref bool bInterpretPositiveZasNegativeZ, ref bool bRetainCurrentView, ref bool bUpdateViewToDefault, ref double xTwiddle, ref double yTwiddle, ref double zTwiddle) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("setupGrid", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.setupGrid(ref numberXValues, ref numberYValues, ref xBegin, ref yBegin, ref xDelta, ref yDelta, ref zvalues, ref dMintoView, ref dMaxtoView, ref bInterpretPositiveZasNegativeZ, ref bRetainCurrentView, ref bUpdateViewToDefault, ref xTwiddle, ref yTwiddle, ref zTwiddle);
        }
        
        /// <summary>
        /// Uses ocx as the connection source, so it depends on AttachInterfaces having set ocx
        /// first. Any exception, including a failed connection, is caught and dropped. The
        /// forwarding members still run afterwards, but no Need* event is raised.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxSee3DEventMulticaster(this);
                // typeof(ThreeD.__See3D) selects the outgoing interface whose methods the
                // multicaster implements.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ThreeD.__See3D));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// If CreateSink failed before cookie was set, Disconnect throws and the catch drops the
        /// exception, so detaching never throws.
        /// </summary>
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// If the hosted object does not support _See3D, the cast throws, the catch drops it, and
        /// ocx stays null.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((ThreeD._See3D)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Called by AxSee3DEventMulticaster when the viewer calls NeedArrays. The sender it passes
        /// is this control rather than the COM object, and the arguments are always a fresh empty
        /// EventArgs.
        /// </summary>
        internal void RaiseOnNeedArrays(object sender, System.EventArgs e) {
            if ((this.NeedArraysEvent != null)) {
                this.NeedArraysEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same path as RaiseOnNeedArrays, for the NeedValueAndIncludeArrays call.
        /// </summary>
        internal void RaiseOnNeedValueAndIncludeArrays(object sender, System.EventArgs e) {
            if ((this.NeedValueAndIncludeArraysEvent != null)) {
                this.NeedValueAndIncludeArraysEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same path again, for NeedValueArray; an unsubscribed event is skipped silently.
        /// </summary>
        internal void RaiseOnNeedValueArray(object sender, System.EventArgs e) {
            if ((this.NeedValueArrayEvent != null)) {
                this.NeedValueArrayEvent(sender, e);
            }
        }
    }
}
