/*
 * Implements __CClippingPlaneInfo by passing its parameterless ValuesChanged call on to a public
 * delegate field that other code assigns.
 */
namespace ThreeD
{
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __CClippingPlaneInfo_SinkHelper : __CClippingPlaneInfo
    {
        public __CClippingPlaneInfo_ValuesChangedEventHandler m_ValuesChangedDelegate;
        public int m_dwCookie;

        public void ValuesChanged()
        {
            // With no delegate assigned, the call does nothing instead of throwing a
            // NullReferenceException.
            if (m_ValuesChangedDelegate == null) return;
            m_ValuesChangedDelegate();
        }

        internal __CClippingPlaneInfo_SinkHelper()
        {
            m_dwCookie = 0;
            m_ValuesChangedDelegate = null;
        }
    }
}
