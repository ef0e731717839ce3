/*
 * Each sealed class here implements one event interface and turns every incoming event call into a
 * call on a matching public delegate field, so events can be routed to ordinary .NET handlers by
 * assigning those fields. Control runs from the caller of the interface method, through a null
 * check, into the delegate, and back. A null field makes the call do nothing and leaves the ref
 * arguments unchanged. The internal constructors start every delegate as null and the int cookie
 * at 0, so handlers must be assigned after construction before any event can reach them.
 */
namespace ThreeD
{
    /// <summary>
    /// With ClassInterfaceType.None no class interface is generated, so COM clients see only the
    /// implemented event interface, here __CLighting.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __CLighting_SinkHelper : __CLighting
    {

        /// <summary>
        /// Holds the handler that LightingPropertiesChanged forwards to. If it is a multicast
        /// delegate, every combined handler runs in order.
        /// </summary>
        public __CLighting_LightingPropertiesChangedEventHandler m_LightingPropertiesChangedDelegate;

        /// <summary>
        /// Public so the code that creates this object can store and read an int for it; within
        /// this class it is only set, to 0, at construction.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Because sender is passed by ref, a handler can replace the reference, and the caller's
        /// variable holds the new object after the call returns.
        /// </summary>
        public void LightingPropertiesChanged(ref CLighting sender)
        {
            if ((this.m_LightingPropertiesChangedDelegate != null))
            {
                this.m_LightingPropertiesChangedDelegate(ref sender);
                return;
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly can create the helper. The explicit 0 and null
        /// assignments match the field defaults.
        /// </summary>
        internal __CLighting_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_LightingPropertiesChangedDelegate = null;
        }
    }

    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __clsNorthArrow_SinkHelper : __clsNorthArrow
    {

        public __clsNorthArrow_propertyValueChangedEventHandler m_propertyValueChangedDelegate;

        public int m_dwCookie;

        /// <summary>
        /// Uses the same forwarding pattern as LightingPropertiesChanged, for the
        /// propertyValueChanged event of clsNorthArrow.
        /// </summary>
        public void propertyValueChanged(ref clsNorthArrow sender)
        {
            if ((this.m_propertyValueChangedDelegate != null))
            {
                this.m_propertyValueChangedDelegate(ref sender);
                return;
            }
        }

        internal __clsNorthArrow_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_propertyValueChangedDelegate = null;
        }
    }

    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __CPerspective_SinkHelper : __CPerspective
    {

        public __CPerspective_ValuesChangedEventHandler m_ValuesChangedDelegate;

        public int m_dwCookie;

        public void ValuesChanged(ref CPerspective sender)
        {
            if ((this.m_ValuesChangedDelegate != null))
            {
                this.m_ValuesChangedDelegate(ref sender);
                return;
            }
        }

        internal __CPerspective_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_ValuesChangedDelegate = null;
        }
    }

    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __PointGroup_SinkHelper : __PointGroup
    {

        public __PointGroup_pointRenderingEventHandler m_pointRenderingDelegate;

        public int m_dwCookie;

        /// <summary>
        /// value travels by ref through the delegate. If a handler sets it to 2.5 where 1.0 was
        /// passed in, the caller reads 2.5 afterward. With several combined handlers, each one sees
        /// the value the previous handler left. With no handler assigned, value stays as passed.
        /// </summary>
        public void pointRendering(ref PointGroup sender, ref double value)
        {
            if ((this.m_pointRenderingDelegate != null))
            {
                this.m_pointRenderingDelegate(ref sender, ref value);
                return;
            }
        }

        internal __PointGroup_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_pointRenderingDelegate = null;
        }
    }

    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __clsGISStructurePrints_SinkHelper : __clsGISStructurePrints
    {

        /// <summary>
        /// This helper carries two delegates, one per event method. Each method tests only its own
        /// field, so assigning one handler still leaves the other event ignored.
        /// </summary>
        public __clsGISStructurePrints_NewDXFFileEventHandler m_NewDXFFileDelegate;

        public __clsGISStructurePrints_AboutToRemoveClsGISEventHandler m_AboutToRemoveClsGISDelegate;

        public int m_dwCookie;

        /// <summary>
        /// Unlike AboutToRemoveClsGIS, this event passes only print and no sender argument.
        /// </summary>
        public void NewDXFFile(ref clsGISStructurePrint print)
        {
            if ((this.m_NewDXFFileDelegate != null))
            {
                this.m_NewDXFFileDelegate(ref print);
                return;
            }
        }

        /// <summary>
        /// Both arguments are ref, so a handler can replace either the sender or the print
        /// reference that the caller sees after the call.
        /// </summary>
        public void AboutToRemoveClsGIS(ref clsGISStructurePrints sender, ref clsGISStructurePrint print)
        {
            if ((this.m_AboutToRemoveClsGISDelegate != null))
            {
                this.m_AboutToRemoveClsGISDelegate(ref sender, ref print);
                return;
            }
        }

        internal __clsGISStructurePrints_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_NewDXFFileDelegate = null;
            this.m_AboutToRemoveClsGISDelegate = null;
        }
    }

    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __clsImageTextureSee3D_SinkHelper : __clsImageTextureSee3D
    {

        public __clsImageTextureSee3D_ImageTextureChangedEventHandler m_ImageTextureChangedDelegate;

        public int m_dwCookie;

        /// <summary>
        /// Forwards to m_ImageTextureChangedDelegate when it is set; otherwise the event is
        /// dropped.
        /// </summary>
        public void ImageTextureChanged(ref clsImageTextureSee3D sender)
        {
            if ((this.m_ImageTextureChangedDelegate != null))
            {
                this.m_ImageTextureChangedDelegate(ref sender);
                return;
            }
        }

        internal __clsImageTextureSee3D_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_ImageTextureChangedDelegate = null;
        }
    }

    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __CThreeDGrid_SinkHelper : __CThreeDGrid
    {

        /// <summary>
        /// Six independent delegate fields back the six event methods below. Any subset may be
        /// null, and each method tests only its own field.
        /// </summary>
        public __CThreeDGrid_DoneRenderingEventHandler m_DoneRenderingDelegate;

        public __CThreeDGrid_AnnounceRenderingMessageEventHandler m_AnnounceRenderingMessageDelegate;

        public __CThreeDGrid_AnnounceMessageEventHandler m_AnnounceMessageDelegate;

        public __CThreeDGrid_SomethingModifiedEventHandler m_SomethingModifiedDelegate;

        public __CThreeDGrid_AllNumberValuesSetToAtLeastTwoEventHandler m_AllNumberValuesSetToAtLeastTwoDelegate;

        public __CThreeDGrid_NumberValuesSetToLessThanTwoEventHandler m_NumberValuesSetToLessThanTwoDelegate;

        public int m_dwCookie;

        public void DoneRendering(ref CThreeDGrid sender)
        {
            if ((this.m_DoneRenderingDelegate != null))
            {
                this.m_DoneRenderingDelegate(ref sender);
                return;
            }
        }

        /// <summary>
        /// message is a string passed by ref, so a handler can assign a different string, which the
        /// caller then sees. Strings are immutable, so this replaces the reference rather than
        /// editing the text.
        /// </summary>
        public void AnnounceRenderingMessage(ref CThreeDGrid sender, ref string message)
        {
            if ((this.m_AnnounceRenderingMessageDelegate != null))
            {
                this.m_AnnounceRenderingMessageDelegate(ref sender, ref message);
                return;
            }
        }

        public void AnnounceMessage(ref CThreeDGrid sender, ref string message)
        {
            if ((this.m_AnnounceMessageDelegate != null))
            {
                this.m_AnnounceMessageDelegate(ref sender, ref message);
                return;
            }
        }

        public void SomethingModified(ref CThreeDGrid sender)
        {
            if ((this.m_SomethingModifiedDelegate != null))
            {
                this.m_SomethingModifiedDelegate(ref sender);
                return;
            }
        }

        public void AllNumberValuesSetToAtLeastTwo(ref CThreeDGrid sender)
        {
            if ((this.m_AllNumberValuesSetToAtLeastTwoDelegate != null))
            {
                this.m_AllNumberValuesSetToAtLeastTwoDelegate(ref sender);
                return;
            }
        }

        /// <summary>
        /// value comes by ref, so a handler may overwrite it. For example, if a handler raises 1 to
        /// 2, the caller then reads 2.
        /// </summary>
        public void NumberValuesSetToLessThanTwo(ref CThreeDGrid sender, ref int value)
        {
            if ((this.m_NumberValuesSetToLessThanTwoDelegate != null))
            {
                this.m_NumberValuesSetToLessThanTwoDelegate(ref sender, ref value);
                return;
            }
        }

        /// <summary>
        /// Resets the cookie and all six delegate fields. Until those fields are assigned, every
        /// event method on this helper returns without effect.
        /// </summary>
        internal __CThreeDGrid_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_DoneRenderingDelegate = null;
            this.m_AnnounceRenderingMessageDelegate = null;
            this.m_AnnounceMessageDelegate = null;
            this.m_SomethingModifiedDelegate = null;
            this.m_AllNumberValuesSetToAtLeastTwoDelegate = null;
            this.m_NumberValuesSetToLessThanTwoDelegate = null;
        }
    }
}
