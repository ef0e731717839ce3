/*
 * Wraps a creatable COM coclass whose extern members run entirely inside the COM component.
 * Callers reach it through the three interfaces it implements, since ClassInterfaceType.None
 * generates no class interface. The six bounds are exposed as separate get_ and set_ methods
 * rather than C# properties. As in the other wrappers, [In][Out] ref arguments are marshaled in
 * both directions, so the component can change the values the caller passes.
 */
namespace ThreeD
{
    using global::System;
    using global::System.Runtime.CompilerServices;
    using global::System.Runtime.InteropServices;
    
    
    /// <summary>
    /// FCanCreate marks the coclass as creatable, so new clsCubeClass() makes a COM instance from
    /// this CLSID.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("577CAAFC-5A78-48AA-809B-D6430AA8C2A2")]
    [ClassInterface(ClassInterfaceType.None)]
    public class clsCubeClass : _clsCube, clsCube, _IBox
    {
        /// <summary>
        /// The colour doubles are passed by reference. bTransparencyBasedOnValue defaults to false
        /// when omitted. The two view-value bounds are optional VARIANTs with no declared default,
        /// so callers box any number they pass as object.
        /// </summary>
        [DispId(1610809398)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SpitOutOpenGLCode_GivenColor_Assuming_glBeginQuad([In] [Out] ref double dRed, [In] [Out] ref double dGreen, [In] [Out] ref double dBlue, [In] [Out] [Optional] [DefaultParameterValue(false)] ref bool bTransparencyBasedOnValue, [In] [Out] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object vntMinimumViewValue, [In] [Out] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object vntMaximumViewValue);
        
        /// <summary>
        /// The other cube goes by reference as an interface pointer, and the result comes back as a
        /// separate clsCube interface.
        /// </summary>
        [DispId(1610809401)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern clsCube clsCubeBoundingCube([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref clsCube clsOtherCube);
        
        [DispId(1610809404)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint CenterPoint();
        
        /// <summary>
        /// This variant takes the three scale factors by reference and returns a plain double.
        /// </summary>
        [DispId(1610809405)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double RadiusforBoundingSphereCenteredAtMidPoint_Scaled([In] [Out] ref double xScale, [In] [Out] ref double yScale, [In] [Out] ref double zScale);
        
        /// <summary>
        /// Returns a VARIANT marshaled as object rather than a double, so callers must check or
        /// cast its type before using it as a number.
        /// </summary>
        [DispId(1610809406)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object RadiusforBoundingSphereCenteredAtMidPoint();
        
        /// <summary>
        /// The six getters have no DispId attribute here, and each returns one bound as a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_xMin();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_yMin();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_zMin();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_xMax();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_yMax();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_zMax();
        
        /// <summary>
        /// Each setter takes its value by reference, so it needs a variable argument; the component
        /// may write back into that variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_xMin([In] [Out] ref double value);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_yMin([In] [Out] ref double value);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_zMin([In] [Out] ref double value);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_xMax([In] [Out] ref double value);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_yMax([In] [Out] ref double value);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_zMax([In] [Out] ref double value);
    }
}
