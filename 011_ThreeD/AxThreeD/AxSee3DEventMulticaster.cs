using System;
using ThreeD;

namespace AxThreeD
{
    /// <summary>
    /// Event sink for the viewer's __See3D interface. The three Need* events are raised on the
    /// wrapper; the wrapper has no events for the other three, so those calls end here.
    /// </summary>
    public class AxSee3DEventMulticaster : __See3D
    {
        AxSee3D parent;

        public AxSee3DEventMulticaster(AxSee3D parent)
        {
            this.parent = parent;
        }

        public virtual void NeedArrays()
        {
            EventArgs e = new EventArgs();
            parent.RaiseOnNeedArrays(parent, e);
        }

        public virtual void NeedValueAndIncludeArrays()
        {
            EventArgs e = new EventArgs();
            parent.RaiseOnNeedValueAndIncludeArrays(parent, e);
        }

        public virtual void NeedValueArray()
        {
            EventArgs e = new EventArgs();
            parent.RaiseOnNeedValueArray(parent, e);
        }

        public virtual void AnnounceMessage(ref See3D See3D, ref string strMessage)
        {
        }

        public virtual void CView3DChanged(ref See3D See3D, ref CView3D ViewProperties, ref enmPropertiesChangedThatCanBePassed enm)
        {
        }

        public virtual void dataPointPicked(ref CDataPoint CDataPoint)
        {
        }
    }
}
