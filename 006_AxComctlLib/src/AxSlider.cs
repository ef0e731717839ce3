/*
 * Hosts the slider ActiveX control with the CLSID below. It forwards Max, Min, Value and Enabled
 * through the ComctlLib.ISlider10 interface in ocx and passes two of the control's COM events on
 * as .NET events. AttachInterfaces fills ocx. CreateSink, which reads ocx and so needs it set
 * first, connects an AxSliderEventMulticaster to the control's ISliderEvents connection point, and
 * DetachSink disconnects it through the stored cookie. When the control fires Scroll or MouseUp,
 * the multicaster calls RaiseOnScroll or RaiseOnMouseUpEvent, which run the handlers attached to
 * Scroll or MouseUpEvent; every other control event ends in an empty method.
 */
namespace AxComctlLib
{
    using System;
    using System.Windows.Forms;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// DefaultEvent names Scroll as the event a designer wires by default.
    /// </summary>
    [DefaultEvent("Scroll")]
    [AxHost.ClsidAttribute("{373ff7f0-eb8b-11cd-8820-08002b2f4f5a}")]
    [DesignTimeVisible(true)]
    public class AxSlider : AxHost
    {
        
        /// <summary>
        /// Null until AttachInterfaces casts the hosted object; while it is null, every property
        /// below except Enabled throws.
        /// </summary>
        private ComctlLib.ISlider10 ocx;
        
        /// <summary>
        /// Keeps a reference to the sink created in CreateSink, whose callbacks lead back into this
        /// control.
        /// </summary>
        private AxSliderEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Set in CreateSink and used by DetachSink to disconnect. If CreateSink failed before
        /// setting it, the Disconnect call in DetachSink throws, and that exception is swallowed.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Combined delegate lists for Scroll and MouseUpEvent; each is null while no handler is
        /// attached.
        /// </summary>
        private System.EventHandler eventScroll;
        
        private ISliderEvents_MouseUpEventHandler eventMouseUp;
        
        public AxSlider() : 
                base("373ff7f0-eb8b-11cd-8820-08002b2f4f5a")
        {
        }
        
        /// <summary>
        /// Max, Min and Value are hidden from designer serialization; they read and write the live
        /// control and throw InvalidActiveXStateException when ocx is null.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(3)]
        public virtual int Max
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Max", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Max;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Max", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Max = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(4)]
        public virtual int Min
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Min", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Min;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Min", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Min = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(11)]
        public virtual int Value
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Value", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Value;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Value", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Value = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-514)]
        [Browsable(true)]
        public override bool Enabled
        {
            get
            {
                // Falls back to base.Enabled unless ocx is set and PropsValid is true, so the
                // getter works before attachment.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set
            {
                // The base value is set first so the host's state changes even with no ActiveX
                // object attached.
                base.Enabled = value;
                if ((this.ocx != null))
                {
                    this.ocx.Enabled = value;
                }
            }
        }
        
        public event System.EventHandler Scroll
        {
            // Synchronized locks this instance while the field is replaced, so concurrent add and
            // remove calls cannot lose a handler.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                // Delegate.Combine returns a new list with value appended; adding the same handler
                // twice makes it run twice.
                this.eventScroll = ((System.EventHandler)(System.Delegate.Combine(this.eventScroll, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                // Delegate.Remove drops the last matching entry and yields null once none remain,
                // which the raise methods test for.
                this.eventScroll = ((System.EventHandler)(System.Delegate.Remove(this.eventScroll, value)));
            }
        }
        
        public event ISliderEvents_MouseUpEventHandler MouseUpEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.eventMouseUp = ((ISliderEvents_MouseUpEventHandler)(System.Delegate.Combine(this.eventMouseUp, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.eventMouseUp = ((ISliderEvents_MouseUpEventHandler)(System.Delegate.Remove(this.eventMouseUp, value)));
            }
        }
        
        protected override void CreateSink()
        {
            try
            {
                // A new multicaster is created on each call, pointing back at this control so its
                // callbacks reach the raise methods.
                this.eventMulticaster = new AxSliderEventMulticaster(this);
                // Connects the multicaster to the ISliderEvents connection point of ocx. Any
                // failure is swallowed, so the connection is not made and Scroll and MouseUpEvent
                // never fire.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ComctlLib.ISliderEvents));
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
                // A failed cast is swallowed and leaves ocx null.
                this.ocx = ((ComctlLib.ISlider10)(this.GetOcx()));
            }
            catch (System.Exception )
            {
            }
        }
        
        internal void RaiseOnScroll(object sender, System.EventArgs e)
        {
            // With no handler attached, the call is ignored; otherwise every handler runs in order
            // with the sender and arguments built by the multicaster.
            if ((this.eventScroll != null))
            {
                this.eventScroll(sender, e);
            }
        }
        
        internal void RaiseOnMouseUpEvent(object sender, ISliderEvents_MouseUpEvent e)
        {
            if ((this.eventMouseUp != null))
            {
                this.eventMouseUp(sender, e);
            }
        }
    }
    
    /// <summary>
    /// Handler signature for MouseUpEvent, taking the argument object below.
    /// </summary>
    public delegate void ISliderEvents_MouseUpEventHandler(object sender, ISliderEvents_MouseUpEvent e);
    
    /// <summary>
    /// Holds the mouse-up values exactly as the control passed them, in public, writable fields.
    /// </summary>
    public class ISliderEvents_MouseUpEvent
    {
        
        public short button;
        
        public short shift;
        
        public int x;
        
        public int y;
        
        public ISliderEvents_MouseUpEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    /// <summary>
    /// Receives the ISliderEvents calls from the control. Only MouseUp and Scroll reach the parent;
    /// the other methods fulfil the interface and do nothing.
    /// </summary>
    public class AxSliderEventMulticaster : ComctlLib.ISliderEvents
    {
        
        private AxSlider parent;
        
        public AxSliderEventMulticaster(AxSlider parent)
        {
            this.parent = parent;
        }
        
        public virtual void Click()
        {
        }
        
        /// <summary>
        /// The body is empty, so ref parameters such as keyCode are left as the control passed
        /// them.
        /// </summary>
        public virtual void KeyDown(ref short keyCode, short shift)
        {
        }
        
        public virtual void KeyPress(ref short keyAscii)
        {
        }
        
        public virtual void KeyUp(ref short keyCode, short shift)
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
            // Wraps the four values in an argument object and raises the event with the parent as
            // sender, so handlers see the AxSlider rather than the multicaster.
            ISliderEvents_MouseUpEvent mouseUpEvent = new ISliderEvents_MouseUpEvent(button, shift, x, y);
            this.parent.RaiseOnMouseUpEvent(this.parent, mouseUpEvent);
        }
        
        public virtual void Scroll()
        {
            // Scroll carries no data, so a fresh, empty EventArgs is passed.
            System.EventArgs scrollEvent = new System.EventArgs();
            this.parent.RaiseOnScroll(this.parent, scrollEvent);
        }
        
        public virtual void Change()
        {
        }
        
        /// <summary>
        /// The OLE drag methods are empty, so none of their ref values change and no drag event
        /// reaches .NET handlers.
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
