/*
 * Gives each COM class of the ThreeD library a .NET interface type that can be instantiated. Each
 * interface combines the class's default _X interface and, for classes that raise events, its
 * __X_Event interface. Its CoClass attribute names the class that new creates, so new CView3D()
 * builds a CView3DClass. None of these types has members of its own: methods come from the _X
 * interfaces and events from the __X_Event interfaces.
 */
namespace ThreeD {
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// Inherits __CClippingPlaneInfo_Event, so handlers can be added to ValuesChanged directly on a
    /// CClippingPlaneInfo.
    /// </summary>
    [ComImport, Guid("8F3DD406-A638-41F5-964A-A638F677AA7B"), CoClass(typeof(CClippingPlaneInfoClass))]
    public interface CClippingPlaneInfo : _CClippingPlaneInfo, __CClippingPlaneInfo_Event {
    }
    
    /// <summary>
    /// Inherits no event interface, so a CDataPoint raises no .NET events. It is the type passed in
    /// the viewer's dataPointPicked callback.
    /// </summary>
    [ComImport, Guid("63F046E2-B608-4E30-91CE-623AC77D8241"), CoClass(typeof(CDataPointClass))]
    public interface CDataPoint : _CDataPoint {
    }
    
    [ComImport, Guid("15440C93-3DE3-46F5-86B8-E036835C3E1A"), CoClass(typeof(CElevationGridClass))]
    public interface CElevationGrid : _CElevationGrid {
    }
    
    [ComImport, Guid("E0F4621F-DB19-4A1C-9DE2-F66434C0C4E2"), CoClass(typeof(CElevationGridsClass))]
    public interface CElevationGrids : _CElevationGrids {
    }
    
    [ComImport, Guid("385AA058-C293-4E40-94DC-FE302496347C"), CoClass(typeof(CLightingClass))]
    public interface CLighting : _CLighting, __CLighting_Event {
    }
    
    [ComImport, Guid("71E8F66F-EF7A-45A8-8C6D-73F01E42040E"), CoClass(typeof(cls3DPointClass))]
    public interface cls3DPoint : _cls3DPoint {
    }
    
    [ComImport, Guid("5C4B1C35-ADAE-4C93-A11C-AA6E9791837C"), CoClass(typeof(clsAxesForCubeClass))]
    public interface clsAxesForCube : _clsAxesForCube, __clsAxesForCube_Event {
    }
    
    [ComImport, Guid("B4EE96C9-70D7-4C5E-B5EE-DEA252620E10"), CoClass(typeof(clsAxisClass))]
    public interface clsAxis : _clsAxis {
    }
    
    [ComImport, Guid("75B4E624-0DEF-4AB7-AEB4-6F9FF84A5082"), CoClass(typeof(clsCubeClass))]
    public interface clsCube : _clsCube {
    }
    
    /// <summary>
    /// The type AxSee3D.AddGISLayer takes and returns. Its NewDXFFile event comes from
    /// __clsGISStructurePrint_Event.
    /// </summary>
    [ComImport, Guid("9CBB6B29-B061-47C9-9AB1-32CE2FABEDEA"), CoClass(typeof(clsGISStructurePrintClass))]
    public interface clsGISStructurePrint : _clsGISStructurePrint, __clsGISStructurePrint_Event {
    }
    
    /// <summary>
    /// Returned by AxSee3D.getClsGISLayers. Adding a handler to its NewDXFFile or
    /// AboutToRemoveClsGIS event connects through __clsGISStructurePrints.
    /// </summary>
    [ComImport, Guid("794A10A7-B237-4F4B-8301-9B79CD316F1D"), CoClass(typeof(clsGISStructurePrintsClass))]
    public interface clsGISStructurePrints : _clsGISStructurePrints, __clsGISStructurePrints_Event {
    }
    
    [ComImport, Guid("090AA8B9-0482-4329-86AC-280F0B54C4FD"), CoClass(typeof(clsImageTextureSee3DClass))]
    public interface clsImageTextureSee3D : _clsImageTextureSee3D, __clsImageTextureSee3D_Event {
    }
    
    [ComImport, Guid("39C5034B-9515-4ADA-8DFD-B25C47E6E958"), CoClass(typeof(clsNorthArrowClass))]
    public interface clsNorthArrow : _clsNorthArrow, __clsNorthArrow_Event {
    }
    
    [ComImport, Guid("2ACD46F8-F3E7-48A9-A604-1BBFB2129368"), CoClass(typeof(clsText3DOpenGLClass))]
    public interface clsText3DOpenGL : _clsText3DOpenGL {
    }
    
    [ComImport, Guid("DCA5918B-5B06-43B4-8D26-C01E15572F86"), CoClass(typeof(ColorLegendClass))]
    public interface ColorLegend : _ColorLegend {
    }
    
    [ComImport, Guid("17355A83-A5C8-4B2D-A391-A06708F8BD2A"), CoClass(typeof(CPerspectiveClass))]
    public interface CPerspective : _CPerspective, __CPerspective_Event {
    }
    
    [ComImport, Guid("ACD76CC0-97E6-461E-A516-1C837B83E9C5"), CoClass(typeof(CPointRangeClass))]
    public interface CPointRange : _CPointRange, __CPointRange_Event {
    }
    
    [ComImport, Guid("3283D925-1606-4BD3-8B08-1A472CB6103A"), CoClass(typeof(CRotationClass))]
    public interface CRotation : _CRotation, __CRotation_Event {
    }
    
    [ComImport, Guid("19CD0692-7782-4DC0-A2F9-9854D22EBE4C"), CoClass(typeof(CScalingClass))]
    public interface CScaling : _CScaling, __CScaling_Event {
    }
    
    [ComImport, Guid("74CF427C-928C-4185-B7D8-B3AF68440C15"), CoClass(typeof(CShellOptionsClass))]
    public interface CShellOptions : _CShellOptions {
    }
    
    /// <summary>
    /// Brings in the six grid events of __CThreeDGrid_Event, from DoneRendering to
    /// NumberValuesSetToLessThanTwo.
    /// </summary>
    [ComImport, Guid("7F10E2C7-E25B-4926-A06C-4BB216370182"), CoClass(typeof(CThreeDGridClass))]
    public interface CThreeDGrid : _CThreeDGrid, __CThreeDGrid_Event {
    }
    
    [ComImport, Guid("1825BD66-F8EC-4909-A1D4-E95220EEB183"), CoClass(typeof(CTranslationClass))]
    public interface CTranslation : _CTranslation, __CTranslation_Event {
    }
    
    [ComImport, Guid("B2033A93-3736-40E8-8559-2CD5A6AF21C5"), CoClass(typeof(CValueandDiffClass))]
    public interface CValueandDiff : _CValueandDiff, __CValueandDiff_Event {
    }
    
    [ComImport, Guid("D0C12300-8FD7-4341-A761-2EE78B0428C9"), CoClass(typeof(CValueGrid2DClass))]
    public interface CValueGrid2D : _CValueGrid2D {
    }
    
    [ComImport, Guid("5793F000-2005-4A17-A264-8C98D04A816C"), CoClass(typeof(CValueGrid2DsClass))]
    public interface CValueGrid2Ds : _CValueGrid2Ds {
    }
    
    /// <summary>
    /// Returned by AxSee3D.getCView3D and passed in both view-change callbacks. Its four events
    /// come from __CView3D_Event.
    /// </summary>
    [ComImport, Guid("D02EC5A2-9418-485C-9F98-DB024FC7FB04"), CoClass(typeof(CView3DClass))]
    public interface CView3D : _CView3D, __CView3D_Event {
    }
    
    [ComImport, Guid("95608210-0D5B-4B5F-AE88-0F5EBD432AA3"), CoClass(typeof(IBoxClass))]
    public interface IBox : _IBox {
    }
    
    /// <summary>
    /// The type AxSee3D.setToViewDBMode takes by reference. It inherits only its default interface
    /// and raises no events.
    /// </summary>
    [ComImport, Guid("3CB52CD7-39BF-454A-8337-0A847BEFD0EE"), CoClass(typeof(IHasDBForSavingViewsClass))]
    public interface IHasDBForSavingViews : _IHasDBForSavingViews {
    }
    
    [ComImport, Guid("9F82E39D-D2F6-4B41-8E29-055278C8C734"), CoClass(typeof(IMapLayerClass))]
    public interface IMapLayer : _IMapLayer {
    }
    
    [ComImport, Guid("25035E6F-FA6C-45CC-9FFC-51F2564C366C"), CoClass(typeof(IPointGroupClass))]
    public interface IPointGroup : _IPointGroup {
    }
    
    /// <summary>
    /// The viewer control's own type. AxSee3D talks to it through _See3D and receives its calls
    /// through AxSee3DEventMulticaster, while code holding a See3D directly can use the events of
    /// __See3D_Event.
    /// </summary>
    [ComImport, Guid("55F5C0E2-C9A3-411B-A985-0A8658A408CA"), CoClass(typeof(See3DClass))]
    public interface See3D : _See3D, __See3D_Event {
    }
}
