/*
 * Implements __clsGISStructurePrint by passing NewDXFFile on to a public delegate field that
 * outside code assigns, with the clsGISStructurePrint argument passed by reference.
 */
namespace ThreeD
{
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __clsGISStructurePrint_SinkHelper : __clsGISStructurePrint
    {
        public __clsGISStructurePrint_NewDXFFileEventHandler m_NewDXFFileDelegate;
        public int m_dwCookie;

        public void NewDXFFile(ref clsGISStructurePrint structurePrint)
        {
            if (m_NewDXFFileDelegate == null) return;
            m_NewDXFFileDelegate(ref structurePrint);
        }

        internal __clsGISStructurePrint_SinkHelper()
        {
            // No handler is assigned at construction, so NewDXFFile calls do nothing until a
            // delegate is set.
            m_dwCookie = 0;
            m_NewDXFFileDelegate = null;
        }
    }
}
