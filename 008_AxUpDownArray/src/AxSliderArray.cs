// The control array of AxComctlLib.AxSlider controls, in the form of AxUpDownArray beside it,
// with the events the program handles (Scroll, MouseUpEvent).
namespace AxSliderArray
{
    /// <summary>
    /// Gives every AxSlider in the same container an Index extender property at design time. The
    /// property is served by GetIndex and SetIndex, and the array uses these indexes to find its
    /// controls.
    /// </summary>
    [System.ComponentModel.ProvidePropertyAttribute("Index", typeof(AxComctlLib.AxSlider))]
    public class AxSliderArray : Microsoft.VisualBasic.Compatibility.VB6.BaseOcxArray, System.ComponentModel.IExtenderProvider
    {
        public delegate void ScrollEventHandler(object sender, System.EventArgs e);

        public delegate void MouseUpEventEventHandler(object sender, AxComctlLib.ISliderEvents_MouseUpEvent e);

        /// <summary>
        /// This stays null until a handler is added through the Scroll event. HookUpControlEvents
        /// checks it to decide whether to subscribe to a slider's Scroll event.
        /// </summary>
        private ScrollEventHandler ScrollEvent;
        private MouseUpEventEventHandler MouseUpEventEvent;

        public AxSliderArray()
        {
        }

        public AxSliderArray(System.ComponentModel.IContainer Container) : base(Container)
        {
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public bool CanExtend(object target)
        {
            // The result starts as false, so any target that is not an AxSlider is refused without
            // calling the base check.
            bool CanExtend = default;
            if (target is AxComctlLib.AxSlider)
            {
                CanExtend = BaseCanExtend(target);
            }

            return CanExtend;
        }

        public short GetIndex(AxComctlLib.AxSlider o)
        {
            return BaseGetIndex(o);
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public void SetIndex(AxComctlLib.AxSlider o, short Index)
        {
            BaseSetIndex(o, Index, false);
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public bool ShouldSerializeIndex(AxComctlLib.AxSlider o)
        {
            return BaseShouldSerializeIndex(o);
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public void ResetIndex(AxComctlLib.AxSlider o)
        {
            BaseResetIndex(o);
        }

        /// <summary>
        /// The base class looks up the control by Index and the cast restores its slider type. Only
        /// sliders are registered, as enforced by CanExtend and GetControlInstanceType.
        /// </summary>
        public AxComctlLib.AxSlider this[short Index]
        {
            get
            {
                return (AxComctlLib.AxSlider)BaseGetItem(Index);
            }
        }

        protected override System.Type GetControlInstanceType()
        {
            return typeof(AxComctlLib.AxSlider);
        }

        /// <summary>
        /// When it runs for a slider, this method subscribes to that slider's Scroll and
        /// MouseUpEvent only if the array event already has a subscriber. Handlers added to the
        /// array after a slider has been hooked are not wired to that slider by this method, so
        /// subscribe to the array events first.
        /// </summary>
        protected override void HookUpControlEvents(object o)
        {
            AxComctlLib.AxSlider ctl = (AxComctlLib.AxSlider)o;
            base.HookUpControlEvents(o);
            if (ScrollEvent is object)
            {
                ctl.Scroll += HandleScroll;
            }

            if (MouseUpEventEvent is object)
            {
                ctl.MouseUpEvent += HandleMouseUpEvent;
            }
        }

        /// <summary>
        /// The original sender, which is the slider, is forwarded unchanged. A handler can call
        /// GetIndex on sender to find out which element raised the event.
        /// </summary>
        private void HandleScroll(object sender, System.EventArgs e)
        {
            ScrollEvent?.Invoke(sender, e);
        }

        private void HandleMouseUpEvent(object sender, AxComctlLib.ISliderEvents_MouseUpEvent e)
        {
            MouseUpEventEvent?.Invoke(sender, e);
        }

        /// <summary>
        /// The accessors are synchronized on this instance and combine or remove delegates in the
        /// backing field. Removing the last handler sets ScrollEvent back to null.
        /// </summary>
        public event ScrollEventHandler Scroll
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                ScrollEvent = (ScrollEventHandler)System.Delegate.Combine(ScrollEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                ScrollEvent = (ScrollEventHandler)System.Delegate.Remove(ScrollEvent, value);
            }
        }

        /// <summary>
        /// Adding and removing handlers work the same way as for Scroll, with MouseUpEventEvent as
        /// the backing field.
        /// </summary>
        public event MouseUpEventEventHandler MouseUpEvent
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                MouseUpEventEvent = (MouseUpEventEventHandler)System.Delegate.Combine(MouseUpEventEvent, value);
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                MouseUpEventEvent = (MouseUpEventEventHandler)System.Delegate.Remove(MouseUpEventEvent, value);
            }
        }
    }
}
