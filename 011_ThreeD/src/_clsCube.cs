/*
 * Declares the COM interface of a cube object. It emits drawing calls for its faces in a given
 * colour, combines with another clsCube into a bounding clsCube, reports its centre as a
 * cls3DPoint, and gives a bounding-sphere radius either scaled per axis or unscaled. Calls go
 * straight to the COM implementation.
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
    [System.Runtime.InteropServices.ComConversionLossAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4304)))]
    [System.Runtime.InteropServices.GuidAttribute("75B4E624-0DEF-4AB7-AEB4-6F9FF84A5082")]
    public interface _clsCube
    {
        
        /// <summary>
        /// The last two parameters are objects marshaled as VARIANT (UnmanagedType.Struct) and are
        /// Optional with no recorded default. Callers may omit them, and the callee then receives a
        /// missing-argument variant rather than a number. The transparency flag before them
        /// defaults to false.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809398)]
        void SpitOutOpenGLCode_GivenColor_Assuming_glBeginQuad(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double dRed, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double dGreen, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double dBlue, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool bTransparencyBasedOnValue, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object vntMinimumViewValue, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object vntMaximumViewValue) ;
        
        /// <summary>
        /// The other cube goes in by ref and a separate interface pointer comes back. Whether that
        /// pointer is a new object or one of the inputs is decided by the implementation.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809401)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ThreeD.clsCube clsCubeBoundingCube([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ThreeD.clsCube clsOtherCube) ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809404)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ThreeD.cls3DPoint CenterPoint() ;
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809405)]
        double RadiusforBoundingSphereCenteredAtMidPoint_Scaled(
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double xScale, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double yScale, 
                        [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref double zScale) ;
        
        /// <summary>
        /// Unlike the scaled version, which returns a double, this returns an object marshaled from
        /// a VARIANT. Callers must check or convert its runtime type before treating it as a
        /// number.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809406)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object RadiusforBoundingSphereCenteredAtMidPoint() ;
    }
}
