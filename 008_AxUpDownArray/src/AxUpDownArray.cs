/*
 * Groups AxComCtl2.AxUpDown controls into an indexed control array built on the VB6 compatibility
 * BaseOcxArray, and exposes an Index extender property to the Windows Forms designer through
 * IExtenderProvider. Callers subscribe to array-level events, and each subscription is stored in a
 * private delegate field. When the base class hooks a member control, HookUpControlEvents attaches
 * a private forwarding handler for each event that already has a subscriber. The forwarding
 * handler re-raises the event with the control as sender, so one handler serves every element and
 * can find the element's position through GetIndex.
 */
namespace AxUpDownArray
{
    /// <summary>
    /// Declares that this provider adds an Index property to AxUpDown components; by the designer's
    /// naming convention it is read and written through GetIndex, SetIndex, ShouldSerializeIndex
    /// and ResetIndex below.
    /// </summary>
    [System.ComponentModel.ProvidePropertyAttribute("Index", typeof(AxComCtl2.AxUpDown))]
    public class AxUpDownArray : Microsoft.VisualBasic.Compatibility.VB6.BaseOcxArray, System.ComponentModel.IExtenderProvider
    {
        /// <summary>
        /// Each delegate has the same signature as the matching AxUpDown event, so the control's
        /// sender and argument objects pass through to array subscribers unchanged.
        /// </summary>
        public delegate void ChangeEventHandler(object sender, System.EventArgs e);

        public delegate void DownClickEventHandler(object sender, System.EventArgs e);

        public delegate void MouseDownEventEventHandler(object sender, AxComCtl2.DUpDownEvents_MouseDownEvent e);

        public delegate void MouseMoveEventEventHandler(object sender, AxComCtl2.DUpDownEvents_MouseMoveEvent e);

        public delegate void MouseUpEventEventHandler(object sender, AxComCtl2.DUpDownEvents_MouseUpEvent e);

        public delegate void OLECompleteDragEventHandler(object sender, AxComCtl2.DUpDownEvents_OLECompleteDragEvent e);

        public delegate void OLEDragDropEventHandler(object sender, AxComCtl2.DUpDownEvents_OLEDragDropEvent e);

        public delegate void OLEDragOverEventHandler(object sender, AxComCtl2.DUpDownEvents_OLEDragOverEvent e);

        public delegate void OLEGiveFeedbackEventHandler(object sender, AxComCtl2.DUpDownEvents_OLEGiveFeedbackEvent e);

        public delegate void OLESetDataEventHandler(object sender, AxComCtl2.DUpDownEvents_OLESetDataEvent e);

        public delegate void OLEStartDragEventHandler(object sender, AxComCtl2.DUpDownEvents_OLEStartDragEvent e);

        public delegate void UpClickEventHandler(object sender, System.EventArgs e);

        /// <summary>
        /// Backing fields for the public events: each one is null until something subscribes and
        /// returns to null once the last handler is removed, and HookUpControlEvents reads them to
        /// decide which control events to wire.
        /// </summary>
        private ChangeEventHandler ChangeEvent;
        private DownClickEventHandler DownClickEvent;
        private UpClickEventHandler UpClickEvent;
        private MouseDownEventEventHandler MouseDownEventEvent;
        private MouseMoveEventEventHandler MouseMoveEventEvent;
        private MouseUpEventEventHandler MouseUpEventEvent;
        private OLEStartDragEventHandler OLEStartDragEvent;
        private OLEGiveFeedbackEventHandler OLEGiveFeedbackEvent;
        private OLESetDataEventHandler OLESetDataEvent;
        private OLECompleteDragEventHandler OLECompleteDragEvent;
        private OLEDragOverEventHandler OLEDragOverEvent;
        private OLEDragDropEventHandler OLEDragDropEvent;

        public AxUpDownArray()
        {
        }

        /// <summary>
        /// Forwards the container to the base constructor instead of doing its own setup.
        /// </summary>
        public AxUpDownArray(System.ComponentModel.IContainer Container) : base(Container)
        {
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public bool CanExtend(object target)
        {
            // Starts as false, so any target that is not an AxUpDown is refused without consulting
            // the base class.
            bool CanExtend = default;
            if (target is AxComCtl2.AxUpDown)
            {
                // For AxUpDown targets the base class makes the final decision.
                CanExtend = BaseCanExtend(target);
            }

            return CanExtend;
        }

        /// <summary>
        /// Returns the index the base class has recorded for this control, typed as short to match
        /// the indexer's key.
        /// </summary>
        public short GetIndex(AxComCtl2.AxUpDown o)
        {
            return BaseGetIndex(o);
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public void SetIndex(AxComCtl2.AxUpDown o, short Index)
        {
            // Index assignment is handed to the base class with a constant false third argument;
            // this class keeps no index state of its own.
            BaseSetIndex(o, Index, false);
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public bool ShouldSerializeIndex(AxComCtl2.AxUpDown o)
        {
            // Lets the designer ask the base class whether the control's Index should be written
            // out when the form is serialized.
            return BaseShouldSerializeIndex(o);
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public void ResetIndex(AxComCtl2.AxUpDown o)
        {
            BaseResetIndex(o);
        }

        /// <summary>
        /// Read-only lookup by index: the base item is cast to AxUpDown, so a null result comes
        /// back as null and any other stored type throws InvalidCastException.
        /// </summary>
        public AxComCtl2.AxUpDown this[short Index]
        {
            get
            {
                return (AxComCtl2.AxUpDown)BaseGetItem(Index);
            }
        }

        /// <summary>
        /// Tells the base class which control type this array holds.
        /// </summary>
        protected override System.Type GetControlInstanceType()
        {
            return typeof(AxComCtl2.AxUpDown);
        }

        /// <summary>
        /// Called with each control the base class adds; the cast throws if o is not an AxUpDown.
        /// </summary>
        protected override void HookUpControlEvents(object o)
        {
            AxComCtl2.AxUpDown ctl = (AxComCtl2.AxUpDown)o;
            // The base wiring runs first, and the event-specific wiring below is added after it.
            base.HookUpControlEvents(o);
            // The field is checked only at hook time: if Change has no subscriber yet, nothing is
            // attached, and subscribing later does not go back to wire controls this method has
            // already processed.
            if (ChangeEvent is object)
            {
                // Adding the same instance method for every control lets one array subscriber
                // receive events from all elements, told apart by sender.
                ctl.Change += HandleChange;
            }

            // Same rule as Change: DownClick is wired only if a DownClick subscriber exists when
            // the control is hooked.
            if (DownClickEvent is object)
            {
                ctl.DownClick += HandleDownClick;
            }

            if (UpClickEvent is object)
            {
                ctl.UpClick += HandleUpClick;
            }

            // The mouse events follow the same wire-only-if-subscribed rule, each checked against
            // its own field.
            if (MouseDownEventEvent is object)
            {
                ctl.MouseDownEvent += HandleMouseDownEvent;
            }

            if (MouseMoveEventEvent is object)
            {
                ctl.MouseMoveEvent += HandleMouseMoveEvent;
            }

            if (MouseUpEventEvent is object)
            {
                ctl.MouseUpEvent += HandleMouseUpEvent;
            }

            // The OLE drag-and-drop events are wired the same way; each one depends only on its
            // own field, so subscribing to OLEDragDrop does not wire OLEDragOver.
            if (OLEStartDragEvent is object)
            {
                ctl.OLEStartDrag += HandleOLEStartDrag;
            }

            if (OLEGiveFeedbackEvent is object)
            {
                ctl.OLEGiveFeedback += HandleOLEGiveFeedback;
            }

            if (OLESetDataEvent is object)
            {
                ctl.OLESetData += HandleOLESetData;
            }

            if (OLECompleteDragEvent is object)
            {
                ctl.OLECompleteDrag += HandleOLECompleteDrag;
            }

            if (OLEDragOverEvent is object)
            {
                ctl.OLEDragOver += HandleOLEDragOver;
            }

            if (OLEDragDropEvent is object)
            {
                ctl.OLEDragDrop += HandleOLEDragDrop;
            }
        }

        /// <summary>
        /// Forwards the control's event with the original sender, so for a control hooked at index
        /// 3 a subscriber calling GetIndex on the sender gets 3. The null-conditional call reads
        /// the field once, so removing the last subscriber just before the call does nothing and
        /// does not throw.
        /// </summary>
        private void HandleChange(object sender, System.EventArgs e)
        {
            ChangeEvent?.Invoke(sender, e);
        }

        /// <summary>
        /// Once attached, this handler stays on the control even if every DownClick subscriber is
        /// later removed; it then finds a null field and does nothing.
        /// </summary>
        private void HandleDownClick(object sender, System.EventArgs e)
        {
            DownClickEvent?.Invoke(sender, e);
        }

        private void HandleUpClick(object sender, System.EventArgs e)
        {
            UpClickEvent?.Invoke(sender, e);
        }

        /// <summary>
        /// Passes the control's MouseDown argument object through unchanged, so subscribers read
        /// the same button, shift and coordinate values the control supplied.
        /// </summary>
        private void HandleMouseDownEvent(object sender, AxComCtl2.DUpDownEvents_MouseDownEvent e)
        {
            MouseDownEventEvent?.Invoke(sender, e);
        }

        private void HandleMouseMoveEvent(object sender, AxComCtl2.DUpDownEvents_MouseMoveEvent e)
        {
            MouseMoveEventEvent?.Invoke(sender, e);
        }

        private void HandleMouseUpEvent(object sender, AxComCtl2.DUpDownEvents_MouseUpEvent e)
        {
            MouseUpEventEvent?.Invoke(sender, e);
        }

        /// <summary>
        /// The OLE forwarders pass the same argument instance on, so any value a subscriber changes
        /// on it is visible to the control that raised the event.
        /// </summary>
        private void HandleOLEStartDrag(object sender, AxComCtl2.DUpDownEvents_OLEStartDragEvent e)
        {
            OLEStartDragEvent?.Invoke(sender, e);
        }

        private void HandleOLEGiveFeedback(object sender, AxComCtl2.DUpDownEvents_OLEGiveFeedbackEvent e)
        {
            OLEGiveFeedbackEvent?.Invoke(sender, e);
        }

        private void HandleOLESetData(object sender, AxComCtl2.DUpDownEvents_OLESetDataEvent e)
        {
            OLESetDataEvent?.Invoke(sender, e);
        }

        private void HandleOLECompleteDrag(object sender, AxComCtl2.DUpDownEvents_OLECompleteDragEvent e)
        {
            OLECompleteDragEvent?.Invoke(sender, e);
        }

        private void HandleOLEDragOver(object sender, AxComCtl2.DUpDownEvents_OLEDragOverEvent e)
        {
            OLEDragOverEvent?.Invoke(sender, e);
        }

        private void HandleOLEDragDrop(object sender, AxComCtl2.DUpDownEvents_OLEDragDropEvent e)
        {
            OLEDragDropEvent?.Invoke(sender, e);
        }

        /// <summary>
        /// Custom accessors keep handlers in the private field that HookUpControlEvents reads. With
        /// MethodImplOptions.Synchronized each accessor locks the instance, so concurrent add and
        /// remove calls cannot overwrite each other's result.
        /// </summary>
        public event OLEDragDropEventHandler OLEDragDrop
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Delegate.Combine on a null field returns the new handler itself, so the first
                // subscription makes the field non-null and enables wiring for controls hooked
                // afterwards.
                OLEDragDropEvent = (OLEDragDropEventHandler)System.Delegate.Combine(OLEDragDropEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // Delegate.Remove returns null after the last handler is removed, so controls
                // hooked later no longer get an OLEDragDrop handler.
                OLEDragDropEvent = (OLEDragDropEventHandler)System.Delegate.Remove(OLEDragDropEvent, value);
            }
        }

        public event MouseUpEventEventHandler MouseUpEvent
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Same pattern as OLEDragDrop: the combined delegate replaces the field under the
                // instance lock.
                MouseUpEventEvent = (MouseUpEventEventHandler)System.Delegate.Combine(MouseUpEventEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                MouseUpEventEvent = (MouseUpEventEventHandler)System.Delegate.Remove(MouseUpEventEvent, value);
            }
        }

        public event OLEDragOverEventHandler OLEDragOver
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Subscribing here only affects controls hooked after this call, because that is
                // when the field is checked.
                OLEDragOverEvent = (OLEDragOverEventHandler)System.Delegate.Combine(OLEDragOverEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                OLEDragOverEvent = (OLEDragOverEventHandler)System.Delegate.Remove(OLEDragOverEvent, value);
            }
        }

        public event OLECompleteDragEventHandler OLECompleteDrag
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                OLECompleteDragEvent = (OLECompleteDragEventHandler)System.Delegate.Combine(OLECompleteDragEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // Removing a handler that was never added leaves the field unchanged, since
                // Delegate.Remove returns the original list when no match is found.
                OLECompleteDragEvent = (OLECompleteDragEventHandler)System.Delegate.Remove(OLECompleteDragEvent, value);
            }
        }

        public event OLESetDataEventHandler OLESetData
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                OLESetDataEvent = (OLESetDataEventHandler)System.Delegate.Combine(OLESetDataEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                OLESetDataEvent = (OLESetDataEventHandler)System.Delegate.Remove(OLESetDataEvent, value);
            }
        }

        public event OLEStartDragEventHandler OLEStartDrag
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Adding the same handler twice adds it twice to the list, so it runs twice for
                // each forwarded OLEStartDrag; one removal takes off only the last copy.
                OLEStartDragEvent = (OLEStartDragEventHandler)System.Delegate.Combine(OLEStartDragEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                OLEStartDragEvent = (OLEStartDragEventHandler)System.Delegate.Remove(OLEStartDragEvent, value);
            }
        }

        public event OLEGiveFeedbackEventHandler OLEGiveFeedback
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                OLEGiveFeedbackEvent = (OLEGiveFeedbackEventHandler)System.Delegate.Combine(OLEGiveFeedbackEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                OLEGiveFeedbackEvent = (OLEGiveFeedbackEventHandler)System.Delegate.Remove(OLEGiveFeedbackEvent, value);
            }
        }

        public event MouseMoveEventEventHandler MouseMoveEvent
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                MouseMoveEventEvent = (MouseMoveEventEventHandler)System.Delegate.Combine(MouseMoveEventEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                MouseMoveEventEvent = (MouseMoveEventEventHandler)System.Delegate.Remove(MouseMoveEventEvent, value);
            }
        }

        public event ChangeEventHandler Change
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // The Change field set here is what HandleChange invokes, so handlers run in the
                // order they were added.
                ChangeEvent = (ChangeEventHandler)System.Delegate.Combine(ChangeEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                ChangeEvent = (ChangeEventHandler)System.Delegate.Remove(ChangeEvent, value);
            }
        }

        public event MouseDownEventEventHandler MouseDownEvent
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Same pattern for MouseDownEvent; the event name ends in Event, so its backing
                // field ends in EventEvent.
                MouseDownEventEvent = (MouseDownEventEventHandler)System.Delegate.Combine(MouseDownEventEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                MouseDownEventEvent = (MouseDownEventEventHandler)System.Delegate.Remove(MouseDownEventEvent, value);
            }
        }

        public event DownClickEventHandler DownClick
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // DownClick subscriptions update the field checked by HookUpControlEvents and
                // invoked by HandleDownClick.
                DownClickEvent = (DownClickEventHandler)System.Delegate.Combine(DownClickEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                DownClickEvent = (DownClickEventHandler)System.Delegate.Remove(DownClickEvent, value);
            }
        }

        public event UpClickEventHandler UpClick
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // UpClick follows the same pattern as DownClick: a subscriber present at hook time
                // causes HandleUpClick to be attached to that control.
                UpClickEvent = (UpClickEventHandler)System.Delegate.Combine(UpClickEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // If UpClick has no subscribers left, the field becomes null and controls hooked
                // from then on skip UpClick wiring.
                UpClickEvent = (UpClickEventHandler)System.Delegate.Remove(UpClickEvent, value);
            }
        }
    }
}
