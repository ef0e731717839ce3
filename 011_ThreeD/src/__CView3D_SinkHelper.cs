/*
 * Implements __CView3D by passing each of its four callbacks on to its own public delegate field.
 * Each forwarder checks only its own field, so handlers can be attached one at a time, and
 * callbacks with no handler are dropped.
 */
namespace ThreeD
{
    /// <summary>
    /// ClassInterfaceType.None means COM sees the object only through the interfaces it implements,
    /// with no generated class interface.
    /// </summary>
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __CView3D_SinkHelper : __CView3D
    {
        public __CView3D_NewMaximumViewValueEventHandler m_NewMaximumViewValueDelegate;
        public __CView3D_NewMinimumViewValueEventHandler m_NewMinimumViewValueDelegate;
        public __CView3D_CView3DChangedEventHandler m_CView3DChangedDelegate;
        public __CView3D_SetViewtoDefaultEventHandler m_SetViewtoDefaultDelegate;
        public int m_dwCookie;

        public void NewMaximumViewValue(ref double value)
        {
            if (m_NewMaximumViewValueDelegate == null) return;
            // The double goes by reference, so a value the handler assigns is visible to the
            // caller.
            m_NewMaximumViewValueDelegate(ref value);
        }

        public void NewMinimumViewValue(ref double value)
        {
            if (m_NewMinimumViewValueDelegate == null) return;
            m_NewMinimumViewValueDelegate(ref value);
        }

        public void CView3DChanged(ref CView3D view, ref enmPropertiesChangedThatCanBePassed changedProperties)
        {
            if (m_CView3DChangedDelegate == null) return;
            // The view and the flags value both go by reference, so the handler can replace either
            // one.
            m_CView3DChangedDelegate(ref view, ref changedProperties);
        }

        public void SetViewtoDefault(ref CView3D view)
        {
            if (m_SetViewtoDefaultDelegate == null) return;
            m_SetViewtoDefaultDelegate(ref view);
        }

        internal __CView3D_SinkHelper()
        {
            m_dwCookie = 0;
            m_NewMaximumViewValueDelegate = null;
            m_NewMinimumViewValueDelegate = null;
            m_CView3DChangedDelegate = null;
            m_SetViewtoDefaultDelegate = null;
        }
    }
}
