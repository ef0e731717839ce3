/*
 * Implements __CRotation by passing ValuesChanged on to a public delegate field. The CRotation
 * argument goes by reference, so a handler can replace it for the caller.
 */
namespace ThreeD
{
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __CRotation_SinkHelper : __CRotation
    {
        public __CRotation_ValuesChangedEventHandler m_ValuesChangedDelegate;
        public int m_dwCookie;

        public void ValuesChanged(ref CRotation rotation)
        {
            // Returns without effect when no handler is assigned.
            if (m_ValuesChangedDelegate == null) return;
            m_ValuesChangedDelegate(ref rotation);
        }

        internal __CRotation_SinkHelper()
        {
            m_dwCookie = 0;
            m_ValuesChangedDelegate = null;
        }
    }
}
