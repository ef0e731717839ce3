/*
 * Implements __CValueandDiff by passing ValuesModified on to a public delegate field, with the
 * CValueandDiff argument passed by reference. Calls made before a handler is assigned do nothing.
 */
namespace ThreeD
{
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __CValueandDiff_SinkHelper : __CValueandDiff
    {
        public __CValueandDiff_ValuesModifiedEventHandler m_ValuesModifiedDelegate;
        /// <summary>
        /// Starts at zero, and no method in this class uses it.
        /// </summary>
        public int m_dwCookie;

        public void ValuesModified(ref CValueandDiff valueAndDiff)
        {
            if (m_ValuesModifiedDelegate == null) return;
            m_ValuesModifiedDelegate(ref valueAndDiff);
        }

        internal __CValueandDiff_SinkHelper()
        {
            m_dwCookie = 0;
            m_ValuesModifiedDelegate = null;
        }
    }
}
