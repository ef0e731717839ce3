/*
 * Implements __CPointRange by passing valueChanged on to a public delegate field. The CPointRange
 * argument goes by reference, so the caller sees any value the handler assigns to it.
 */
namespace ThreeD
{
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __CPointRange_SinkHelper : __CPointRange
    {
        public __CPointRange_valueChangedEventHandler m_valueChangedDelegate;
        public int m_dwCookie;

        public void valueChanged(ref CPointRange pointRange)
        {
            if (m_valueChangedDelegate == null) return;
            m_valueChangedDelegate(ref pointRange);
        }

        internal __CPointRange_SinkHelper()
        {
            // The cookie starts at zero, and nothing in this class changes it.
            m_dwCookie = 0;
            m_valueChangedDelegate = null;
        }
    }
}
