/*
 * Declares the event plumbing for the ThreeD COM classes. Outgoing dispatch interfaces such as
 * __CThreeDGrid describe the calls a COM object makes on a subscriber. Each ComVisible(false)
 * delegate mirrors one such call for .NET handlers. Each __X_Event interface names, through its
 * ComEventInterface attribute, the source interface and a provider class. When a handler is added
 * to an event, the provider connects a sink to the object's connection point and forwards each
 * call to the delegates. Every parameter is by reference and marshalled both ways, so source
 * methods and delegates must keep matching signatures.
 */
namespace ThreeD {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// Dispatch-only source interface: calls arrive through IDispatch and are matched by DispId,
    /// not by method order, so each DispId has to stay as declared.
    /// </summary>
    [ComImport]
    [Guid("2ADEE610-2D2C-447C-B01E-30B323191B10")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __CThreeDGrid {
        /// <summary>
        /// Each method's first argument is a CThreeDGrid, so a handler shared by several grids can
        /// tell which one called.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void DoneRendering([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender);
        
        /// <summary>
        /// AnnounceRenderingMessage and AnnounceMessage have identical signatures and differ only
        /// in DispId, 2 against 3; that number alone tells them apart.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void AnnounceRenderingMessage([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string message);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void AnnounceMessage([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string message);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void SomethingModified([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender);
        
        /// <summary>
        /// AllNumberValuesSetToAtLeastTwo carries only the grid, while NumberValuesSetToLessThanTwo
        /// at DispId 6 also passes an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        void AllNumberValuesSetToAtLeastTwo([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender);
        
        /// <summary>
        /// value is an in-out int, so any change a handler makes to it is marshalled back to the
        /// caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(6)]
        void NumberValuesSetToLessThanTwo([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender, [In, Out] ref int value);
    }
    
    /// <summary>
    /// Source interface for the collection of layer prints: NewDXFFile passes only the affected
    /// print, while AboutToRemoveClsGIS also passes the collection itself.
    /// </summary>
    [ComImport]
    [Guid("4574FA7D-5814-44F6-A00E-3ACBD7645808")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __clsGISStructurePrints {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void NewDXFFile([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint print);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void AboutToRemoveClsGIS([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrints sender, [In, Out, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint print);
    }
    
    /// <summary>
    /// ComVisible(false) keeps these delegate types out of what COM sees. COM calls the source
    /// interfaces, and the event providers turn those calls into invocations of these delegates.
    /// </summary>
    [ComVisible(false)]
    public delegate void __CLighting_LightingPropertiesChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CLighting LightingProperties);
    
    [ComVisible(false)]
    public delegate void __CPerspective_ValuesChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CPerspective Perspective);
    
    [ComVisible(false)]
    public delegate void __CPointRange_valueChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CPointRange CPointRange);
    
    [ComVisible(false)]
    public delegate void __CRotation_ValuesChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CRotation Rotation);
    
    [ComVisible(false)]
    public delegate void __CScaling_ValuesChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CScaling Scaling);
    
    /// <summary>
    /// The six CThreeDGrid delegates match the six __CThreeDGrid methods one to one in their
    /// parameters, including the ref int of NumberValuesSetToLessThanTwo.
    /// </summary>
    [ComVisible(false)]
    public delegate void __CThreeDGrid_DoneRenderingEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender);
    
    [ComVisible(false)]
    public delegate void __CThreeDGrid_AnnounceRenderingMessageEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string message);
    
    [ComVisible(false)]
    public delegate void __CThreeDGrid_AnnounceMessageEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string message);
    
    [ComVisible(false)]
    public delegate void __CThreeDGrid_SomethingModifiedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender);
    
    [ComVisible(false)]
    public delegate void __CThreeDGrid_AllNumberValuesSetToAtLeastTwoEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender);
    
    [ComVisible(false)]
    public delegate void __CThreeDGrid_NumberValuesSetToLessThanTwoEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CThreeDGrid sender, [In, Out] ref int value);
    
    [ComVisible(false)]
    public delegate void __CTranslation_ValuesChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CTranslation Translation);
    
    [ComVisible(false)]
    public delegate void __CValueandDiff_ValuesModifiedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CValueandDiff ValueAndDiff);
    
    [ComVisible(false)]
    public delegate void __CView3D_SetViewtoDefaultEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CView3D ViewProperties);
    
    /// <summary>
    /// Besides the view it passes an enmPropertiesChangedThatCanBePassed value, in-out like every
    /// parameter here.
    /// </summary>
    [ComVisible(false)]
    public delegate void __CView3D_CView3DChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CView3D ViewProperties, [In, Out] ref enmPropertiesChangedThatCanBePassed enm);
    
    /// <summary>
    /// percentageComplete is an in-out double passed with each pointRendering call.
    /// </summary>
    [ComVisible(false)]
    public delegate void __PointGroup_pointRenderingEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref PointGroup PointGroup, [In, Out] ref double percentageComplete);
    
    /// <summary>
    /// The three See3D delegates have the same parameters as AnnounceMessage, CView3DChanged and
    /// dataPointPicked in AxSee3DEventMulticaster, which receives the same calls through __See3D
    /// and does nothing with them.
    /// </summary>
    [ComVisible(false)]
    public delegate void __See3D_AnnounceMessageEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref See3D See3D, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strMessage);
    
    /// <summary>
    /// Puts the See3D sender ahead of the view and the enum, unlike
    /// __CView3D_CView3DChangedEventHandler, which passes only those two.
    /// </summary>
    [ComVisible(false)]
    public delegate void __See3D_CView3DChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref See3D See3D, [In, Out, MarshalAs(UnmanagedType.Interface)] ref CView3D ViewProperties, [In, Out] ref enmPropertiesChangedThatCanBePassed enm);
    
    /// <summary>
    /// Passes only the picked point, with no See3D sender.
    /// </summary>
    [ComVisible(false)]
    public delegate void __See3D_dataPointPickedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref CDataPoint CDataPoint);
    
    [ComVisible(false)]
    public delegate void __clsAxesForCube_DrawingNumbersOptionsChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsAxesForCube clsAxesForCube);
    
    [ComVisible(false)]
    public delegate void __clsAxesForCube_NorthArrowOptionsChangedEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsAxesForCube clsAxesForCube);
    
    [ComVisible(false)]
    public delegate void __clsAxesForCube_NewCubeSetEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsAxesForCube clsAxesForCube);
    
    /// <summary>
    /// Same parameter shape as __clsGISStructurePrints_NewDXFFileEventHandler; the attributes
    /// written separately mean the same as the combined form used elsewhere.
    /// </summary>
    [ComVisible(false)]
    public delegate void __clsGISStructurePrint_NewDXFFileEventHandler([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref clsGISStructurePrint clsInstanceRaisingEvent);
    
    [ComVisible(false)]
    public delegate void __clsGISStructurePrints_NewDXFFileEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint print);
    
    /// <summary>
    /// Passes the collection first and then the print, in the order of DispId 2 of
    /// __clsGISStructurePrints.
    /// </summary>
    [ComVisible(false)]
    public delegate void __clsGISStructurePrints_AboutToRemoveClsGISEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrints sender, [In, Out, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint print);
    
    [ComVisible(false)]
    public delegate void __clsImageTextureSee3D_ImageTextureChangedEventHandler([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref clsImageTextureSee3D clsImageTexture);
    
    [ComVisible(false)]
    public delegate void __clsNorthArrow_propertyValueChangedEventHandler([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref clsNorthArrow clsNorthArrow);
    
    /// <summary>
    /// A CoClass interface inherits its class's __X_Event interface to get events.
    /// ComEventInterface pairs the outgoing interface with the provider class whose add and remove
    /// do the connecting.
    /// </summary>
    [ComEventInterface(typeof(__CClippingPlaneInfo), typeof(__CClippingPlaneInfo_EventProvider))]
    [ComVisible(false)]
    public interface __CClippingPlaneInfo_Event {
        event __CClippingPlaneInfo_ValuesChangedEventHandler ValuesChanged;
    }
    
    [ComEventInterface(typeof(__CLighting), typeof(__CLighting_EventProvider))]
    [ComVisible(false)]
    public interface __CLighting_Event {
        event __CLighting_LightingPropertiesChangedEventHandler LightingPropertiesChanged;
    }
    
    [ComEventInterface(typeof(__CPerspective), typeof(__CPerspective_EventProvider))]
    [ComVisible(false)]
    public interface __CPerspective_Event {
        event __CPerspective_ValuesChangedEventHandler ValuesChanged;
    }
    
    [ComEventInterface(typeof(__CPointRange), typeof(__CPointRange_EventProvider))]
    [ComVisible(false)]
    public interface __CPointRange_Event {
        event __CPointRange_valueChangedEventHandler valueChanged;
    }
    
    [ComEventInterface(typeof(__CRotation), typeof(__CRotation_EventProvider))]
    [ComVisible(false)]
    public interface __CRotation_Event {
        event __CRotation_ValuesChangedEventHandler ValuesChanged;
    }
    
    [ComEventInterface(typeof(__CScaling), typeof(__CScaling_EventProvider))]
    [ComVisible(false)]
    public interface __CScaling_Event {
        event __CScaling_ValuesChangedEventHandler ValuesChanged;
    }
    
    /// <summary>
    /// A handler on any of these six connects through __CThreeDGrid, whose DispIds 1 to 6
    /// correspond to them in declaration order.
    /// </summary>
    [ComEventInterface(typeof(__CThreeDGrid), typeof(__CThreeDGrid_EventProvider))]
    [ComVisible(false)]
    public interface __CThreeDGrid_Event {
        event __CThreeDGrid_DoneRenderingEventHandler DoneRendering;
        event __CThreeDGrid_AnnounceRenderingMessageEventHandler AnnounceRenderingMessage;
        event __CThreeDGrid_AnnounceMessageEventHandler AnnounceMessage;
        event __CThreeDGrid_SomethingModifiedEventHandler SomethingModified;
        event __CThreeDGrid_AllNumberValuesSetToAtLeastTwoEventHandler AllNumberValuesSetToAtLeastTwo;
        event __CThreeDGrid_NumberValuesSetToLessThanTwoEventHandler NumberValuesSetToLessThanTwo;
    }
    
    [ComEventInterface(typeof(__CTranslation), typeof(__CTranslation_EventProvider))]
    [ComVisible(false)]
    public interface __CTranslation_Event {
        event __CTranslation_ValuesChangedEventHandler ValuesChanged;
    }
    
    [ComEventInterface(typeof(__CValueandDiff), typeof(__CValueandDiff_EventProvider))]
    [ComVisible(false)]
    public interface __CValueandDiff_Event {
        event __CValueandDiff_ValuesModifiedEventHandler ValuesModified;
    }
    
    /// <summary>
    /// A handler on any of these four view events connects through the __CView3D source interface.
    /// </summary>
    [ComEventInterface(typeof(__CView3D), typeof(__CView3D_EventProvider))]
    [ComVisible(false)]
    public interface __CView3D_Event {
        event __CView3D_SetViewtoDefaultEventHandler SetViewtoDefault;
        event __CView3D_CView3DChangedEventHandler CView3DChanged;
        event __CView3D_NewMinimumViewValueEventHandler NewMinimumViewValue;
        event __CView3D_NewMaximumViewValueEventHandler NewMaximumViewValue;
    }
    
    [ComEventInterface(typeof(__PointGroup), typeof(__PointGroup_EventProvider))]
    [ComVisible(false)]
    public interface __PointGroup_Event {
        event __PointGroup_pointRenderingEventHandler pointRendering;
    }
    
    /// <summary>
    /// Six events in the same order as the members of AxSee3DEventMulticaster. AxSee3D does not use
    /// this interface; its sink implements __See3D instead, so these events serve code that holds a
    /// See3D directly.
    /// </summary>
    [ComEventInterface(typeof(__See3D), typeof(__See3D_EventProvider))]
    [ComVisible(false)]
    public interface __See3D_Event {
        event __See3D_NeedArraysEventHandler NeedArrays;
        event __See3D_NeedValueAndIncludeArraysEventHandler NeedValueAndIncludeArrays;
        event __See3D_NeedValueArrayEventHandler NeedValueArray;
        event __See3D_AnnounceMessageEventHandler AnnounceMessage;
        event __See3D_CView3DChangedEventHandler CView3DChanged;
        event __See3D_dataPointPickedEventHandler dataPointPicked;
    }
    
    [ComEventInterface(typeof(__clsAxesForCube), typeof(__clsAxesForCube_EventProvider))]
    [ComVisible(false)]
    public interface __clsAxesForCube_Event {
        event __clsAxesForCube_DrawingNumbersOptionsChangedEventHandler DrawingNumbersOptionsChanged;
        event __clsAxesForCube_NorthArrowOptionsChangedEventHandler NorthArrowOptionsChanged;
        event __clsAxesForCube_NewCubeSetEventHandler NewCubeSet;
    }
    
    [ComEventInterface(typeof(__clsGISStructurePrint), typeof(__clsGISStructurePrint_EventProvider))]
    [ComVisible(false)]
    public interface __clsGISStructurePrint_Event {
        event __clsGISStructurePrint_NewDXFFileEventHandler NewDXFFile;
    }
    
    /// <summary>
    /// NewDXFFile appears both here and on __clsGISStructurePrint_Event with delegates of the same
    /// parameter shape, so one method can handle it from a single print or from the collection.
    /// </summary>
    [ComEventInterface(typeof(__clsGISStructurePrints), typeof(__clsGISStructurePrints_EventProvider))]
    [ComVisible(false)]
    public interface __clsGISStructurePrints_Event {
        event __clsGISStructurePrints_NewDXFFileEventHandler NewDXFFile;
        event __clsGISStructurePrints_AboutToRemoveClsGISEventHandler AboutToRemoveClsGIS;
    }
    
    [ComEventInterface(typeof(__clsImageTextureSee3D), typeof(__clsImageTextureSee3D_EventProvider))]
    [ComVisible(false)]
    public interface __clsImageTextureSee3D_Event {
        event __clsImageTextureSee3D_ImageTextureChangedEventHandler ImageTextureChanged;
    }
    
    /// <summary>
    /// propertyValueChanged, like valueChanged and pointRendering, keeps its lower-case name, and
    /// subscribers must spell it exactly as declared.
    /// </summary>
    [ComEventInterface(typeof(__clsNorthArrow), typeof(__clsNorthArrow_EventProvider))]
    [ComVisible(false)]
    public interface __clsNorthArrow_Event {
        event __clsNorthArrow_propertyValueChangedEventHandler propertyValueChanged;
    }
}
