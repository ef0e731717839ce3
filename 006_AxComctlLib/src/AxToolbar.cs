/*
 * Hosts the toolbar ActiveX control with the CLSID below. It forwards Buttons and Enabled through
 * the ComctlLib.IToolbar10 interface in ocx and passes the control's ButtonClick COM event on as a
 * .NET event. AttachInterfaces fills ocx. CreateSink, which reads ocx, connects an
 * AxToolbarEventMulticaster to the control's IToolbarEvents connection point, and DetachSink
 * disconnects it through the stored cookie. Each ButtonClick from the control is wrapped in
 * IToolbarEvents_ButtonClickEvent and handed to RaiseOnButtonClick, which runs the attached
 * handlers; the multicaster's other methods are empty.
 */
namespace AxComctlLib
{
    using System;
    using System.Windows.Forms;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// DefaultEvent names ButtonClick as the event a designer wires by default.
    /// </summary>
    [DefaultEvent("ButtonClick")]
    [AxHost.ClsidAttribute("{612a8624-0fb3-11ce-8747-524153480004}")]
    [DesignTimeVisible(true)]
    public class AxToolbar : AxHost
    {
        
        private ComctlLib.IToolbar10 ocx;
        
        private AxToolbarEventMulticaster eventMulticaster;
        
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Combined handler list for ButtonClick; null while none is attached.
        /// </summary>
        private IToolbarEvents_ButtonClickEventHandler eventButtonClick;
        
        public AxToolbar() : 
                base("612a8624-0fb3-11ce-8747-524153480004")
        {
        }
        
        /// <summary>
        /// Typed as object, so the value passes to and from the control without conversion here;
        /// both accessors throw InvalidActiveXStateException while ocx is null.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DispId(3)]
        public virtual object Buttons
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Buttons", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Buttons;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Buttons", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Buttons = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-514)]
        [Browsable(true)]
        public override bool Enabled
        {
            get
            {
                // Unlike Buttons, reading Enabled falls back to base.Enabled when ocx is null or
                // PropsValid is false, and setting it always updates base before the control.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set
            {
                base.Enabled = value;
                if ((this.ocx != null))
                {
                    this.ocx.Enabled = value;
                }
            }
        }
        
        public event IToolbarEvents_ButtonClickEventHandler ButtonClick
        {
            // Synchronized add and remove lock the instance while the delegate field is replaced,
            // so concurrent subscriptions are not lost.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventButtonClick = ((IToolbarEvents_ButtonClickEventHandler)(System.Delegate.Combine(this.eventButtonClick, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventButtonClick = ((IToolbarEvents_ButtonClickEventHandler)(System.Delegate.Remove(this.eventButtonClick, value)));
            }
        }
        
        protected override void CreateSink()
        {
            try
            {
                // Created anew on each call, with a back reference to this control.
                this.eventMulticaster = new AxToolbarEventMulticaster(this);
                // Failures are swallowed: if this throws, cookie is not set, no ButtonClick ever
                // arrives, and the Disconnect call in DetachSink throws and is swallowed in turn.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ComctlLib.IToolbarEvents));
            }
            catch (System.Exception )
            {
            }
        }
        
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
        
        protected override void AttachInterfaces()
        {
            try
            {
                // A failed cast leaves ocx null.
                this.ocx = ((ComctlLib.IToolbar10)(this.GetOcx()));
            }
            catch (System.Exception )
            {
            }
        }
        
        internal void RaiseOnButtonClick(object sender, IToolbarEvents_ButtonClickEvent e)
        {
            // Skips the call when no handler is attached; otherwise it runs each handler in order
            // with the given sender and argument.
            if ((this.eventButtonClick != null))
            {
                this.eventButtonClick(sender, e);
            }
        }
    }
    
    public delegate void IToolbarEvents_ButtonClickEventHandler(object sender, IToolbarEvents_ButtonClickEvent e);
    
    public class IToolbarEvents_ButtonClickEvent
    {
        
        /// <summary>
        /// The button the control passed in its ButtonClick callback, stored as given.
        /// </summary>
        public ComctlLib.Button button;
        
        public IToolbarEvents_ButtonClickEvent(ComctlLib.Button button)
        {
            this.button = button;
        }
    }
    
    /// <summary>
    /// Receives the IToolbarEvents calls; ButtonClick is the only one forwarded, and the rest have
    /// empty bodies.
    /// </summary>
    public class AxToolbarEventMulticaster : ComctlLib.IToolbarEvents
    {
        
        private AxToolbar parent;
        
        public AxToolbarEventMulticaster(AxToolbar parent)
        {
            this.parent = parent;
        }
        
        public virtual void ButtonClick(ComctlLib.Button button)
        {
            IToolbarEvents_ButtonClickEvent buttonClickEvent = new IToolbarEvents_ButtonClickEvent(button);
            // The parent is passed as sender, so handlers see the AxToolbar rather than this
            // multicaster.
            this.parent.RaiseOnButtonClick(this.parent, buttonClickEvent);
        }
        
        public virtual void Change()
        {
        }
        
        public virtual void Click()
        {
        }
        
        public virtual void MouseDown(short button, short shift, int x, int y)
        {
        }
        
        public virtual void MouseMove(short button, short shift, int x, int y)
        {
        }
        
        public virtual void MouseUp(short button, short shift, int x, int y)
        {
        }
        
        public virtual void DblClick()
        {
        }
        
        /// <summary>
        /// The empty OLE drag handlers leave every ref argument as the control passed it.
        /// </summary>
        public virtual void OLEDragDrop(ref ComctlLib.DataObject data, ref int effect, ref short button, ref short shift, ref float x, ref float y)
        {
        }
        
        public virtual void OLEDragOver(ref ComctlLib.DataObject data, ref int effect, ref short button, ref short shift, ref float x, ref float y, ref short state)
        {
        }
        
        public virtual void OLECompleteDrag(ref int effect)
        {
        }
        
        public virtual void OLESetData(ref ComctlLib.DataObject data, ref short dataFormat)
        {
        }
        
        public virtual void OLEGiveFeedback(ref int effect, ref bool defaultCursors)
        {
        }
        
        public virtual void OLEStartDrag(ref ComctlLib.DataObject data, ref int allowedEffects)
        {
        }
    }
}
