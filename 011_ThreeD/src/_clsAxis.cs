/*
 * Declares the COM interface of a single axis object. It reports its end point as a cls3DPoint,
 * measures distance to raw coordinates, a point or another clsAxis, sets its colour, and returns
 * and refreshes a rotation vector, plus one bool property. Every call is forwarded to the COM
 * implementation, and any state lives there.
 */
namespace ThreeD
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using Variant = System.Object;
    using IDispatch = System.Object;
    
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4304)))]
    [System.Runtime.InteropServices.GuidAttribute("B4EE96C9-70D7-4C5E-B5EE-DEA252620E10")]
    public interface _clsAxis
    {
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809376)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ThreeD.cls3DPoint endPoint() ;
        
        /// <summary>
        /// Distance to a point is offered two ways: as three loose doubles here or as a cls3DPoint
        /// in DistancetoPoint. Both go by ref, so the caller's values can come back changed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809377)]
        double DistancetoPoint_SendCoordinates(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double Pt_x, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double Pt_y, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double Pt_z) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809378)]
        double DistancetoAxis([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ThreeD.clsAxis clsAxis) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809379)]
        double DistancetoPoint([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ThreeD.cls3DPoint Pt) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809380)]
        void SetColor(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double Red_0_1, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double Green_0_1, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double Blue_0_1, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double alpha_0_1) ;
        
        /// <summary>
        /// This returns a cls3DPoint, while UpdateVectorforDeterminingRotation returns nothing. The
        /// update can therefore only change state held inside the COM object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809381)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ThreeD.cls3DPoint VectorforDeterminingRotation_CalculatedfromBasePoints() ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809382)]
        void UpdateVectorforDeterminingRotation() ;
        
        /// <summary>
        /// get_ and set_ share DispId 1745027073 and form one COM property. The setter's ref In Out
        /// bool may come back altered.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        bool get_bIgnore_Y_ViewPointCorrection() ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        void set_bIgnore_Y_ViewPointCorrection([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref bool p0) ;
    }
}
