/*
 * Implements __CScaling by passing each ValuesChanged call on to a public delegate field set by
 * other code, with the CScaling argument passed by reference.
 */
namespace ThreeD
{
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __CScaling_SinkHelper : __CScaling
    {
        public __CScaling_ValuesChangedEventHandler m_ValuesChangedDelegate;
        public int m_dwCookie;

        public void ValuesChanged(ref CScaling scaling)
        {
            if (m_ValuesChangedDelegate == null) return;
            m_ValuesChangedDelegate(ref scaling);
        }

        internal __CScaling_SinkHelper()
        {
            // Both fields start empty, so calls are ignored until a handler is assigned.
            m_dwCookie = 0;
            m_ValuesChangedDelegate = null;
        }
    }
}
