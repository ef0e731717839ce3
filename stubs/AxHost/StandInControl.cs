// Part of the stand-in for System.Windows.Forms.AxHost: a base for an ActiveX control stand-in.
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace ActiveXStandIn
{
    /// <summary>A visible ocx stand-in: the control is its own view; it keeps the sinks the
    /// wrappers advise and raises events on them.</summary>
    public class StandInControl : UserControl, IStandIn
    {
        private readonly List<object> sinks = new List<object>();

        public virtual Control View => this;

        public void Advise(object sink)
        {
            sinks.Add(sink);
        }

        public void Unadvise(object sink)
        {
            sinks.Remove(sink);
        }

        /// <summary>Calls <paramref name="call"/> on every sink that is a T (the event interface).</summary>
        protected void Raise<T>(Action<T> call) where T : class
        {
            foreach (object sink in sinks.ToArray())
            {
                if (sink is T t) call(t);
            }
        }
    }
}
