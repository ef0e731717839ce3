/*
 * Declares a managed wrapper over a COM coclass identified by the Guid below. Every member is
 * extern with InternalCall, so each call is forwarded through COM to the component, and no logic
 * runs in C#. The class implements three interfaces and exposes no class interface of its own, so
 * callers normally hold it through one of those interfaces. Parameters marked [In][Out] ref are
 * marshaled both ways: the component can overwrite the caller's variables, and callers must pass
 * variables rather than literals.
 */
namespace ThreeD
{
    using global::System;
    using global::System.Runtime.CompilerServices;
    using global::System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport with the Guid makes new clsAxisClass() ask COM to create the object with that
    /// CLSID instead of allocating a managed object.
    /// </summary>
    [ComImport()]
    [Guid("21E08B96-892D-4797-9442-FE9FA296F1B4")]
    [ClassInterface(ClassInterfaceType.None)]
    public class clsAxisClass : _clsAxis, clsAxis, _ISerializable
    {
        [DispId(1610809376)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint endPoint();
        
        /// <summary>
        /// All three coordinates go by reference, so after the call the caller's variables hold
        /// whatever the component left in them.
        /// </summary>
        [DispId(1610809377)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double DistancetoPoint_SendCoordinates([In] [Out] ref double Pt_x, [In] [Out] ref double Pt_y, [In] [Out] ref double Pt_z);
        
        /// <summary>
        /// The other axis travels as an interface pointer by reference, so the component may
        /// replace the caller's reference.
        /// </summary>
        [DispId(1610809378)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double DistancetoAxis([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref clsAxis clsAxis);
        
        [DispId(1610809379)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double DistancetoPoint([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref cls3DPoint Pt);
        
        /// <summary>
        /// The four channel values are passed by reference like every other value argument here;
        /// pass variables, not constants.
        /// </summary>
        [DispId(1610809380)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetColor([In] [Out] ref double Red_0_1, [In] [Out] ref double Green_0_1, [In] [Out] ref double Blue_0_1, [In] [Out] ref double alpha_0_1);
        
        [DispId(1610809381)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint VectorforDeterminingRotation_CalculatedfromBasePoints();
        
        [DispId(1610809382)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void UpdateVectorforDeterminingRotation();
        
        /// <summary>
        /// This getter and the setter below share DispId 1745027073, the get and put halves of one
        /// COM property.
        /// </summary>
        [DispId(1745027073)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_bIgnore_Y_ViewPointCorrection();
        
        [DispId(1745027073)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bIgnore_Y_ViewPointCorrection([In] [Out] ref bool value);
        
        /// <summary>
        /// saveProperties and loadProperties both take a CViewSaver by reference and carry no
        /// DispId attribute here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void saveProperties([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void loadProperties([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_extraPrefixForNextSaveLoad([In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string value);
    }
}
