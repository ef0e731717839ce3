/*
 * Gives .NET code access to a COM point object; the class has no managed logic. Each method is an
 * extern runtime call, so a call passes its arguments to the COM class with this Guid and returns
 * that object's result. Every double and point argument is marshaled by reference in both
 * directions, so the COM side can overwrite the caller's variables. Methods that return cls3DPoint
 * hand back an interface pointer, so further calls can be made on the result.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{
    /// <summary>
    /// ComImport with ClassInterfaceType.None makes the runtime create the COM object from this
    /// Guid. Its members are reached only through the two implemented interfaces, not through a
    /// generated class interface.
    /// </summary>
    [ComImport]
    [Guid("9A78A2A8-E075-49D3-B938-7F6D047A7D3D")]
    [ClassInterface(ClassInterfaceType.None)]
    public class cls3DPointClass : _cls3DPoint, cls3DPoint
    {
        /// <summary>
        /// The coordinates are ref doubles, so callers must pass variables rather than literals.
        /// Any value the COM side writes back replaces the caller's variable after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809352)]
        public virtual extern double DistancetoPoint_SendCoordinates([In, Out] ref double Pt_x, [In, Out] ref double Pt_y, [In, Out] ref double Pt_z);

        /// <summary>
        /// The other point is passed by reference as an interface pointer, so the COM side could
        /// replace the caller's cls3DPoint variable with a different object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809353)]
        public virtual extern double DistancetoPoint([In, Out, MarshalAs(UnmanagedType.Interface)] ref cls3DPoint Pt);

        /// <summary>
        /// The returned interface pointer is wrapped in a runtime callable wrapper; a null pointer
        /// from the COM side comes back as null.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809354)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint Clone();

        /// <summary>
        /// All three inputs are in/out refs, like the coordinates of
        /// DistancetoPoint_SendCoordinates, so the same variable rules apply.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809355)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint SendValues([In, Out] ref double Newx, [In, Out] ref double Newy, [In, Out] ref double Newz);

        /// <summary>
        /// The BStr result is converted to a managed string by the interop marshaler, which also
        /// frees the native string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809356)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string strWriteOut_Spherical_Degrees();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809357)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string strWriteOut();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809358)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint AddPointValues([In, Out, MarshalAs(UnmanagedType.Interface)] ref cls3DPoint clsOtherPoint);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809359)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint SubtractPointValues([In, Out, MarshalAs(UnmanagedType.Interface)] ref cls3DPoint clsOtherPoint);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809360)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint TranslateRelativeTo([In, Out, MarshalAs(UnmanagedType.Interface)] ref cls3DPoint clsPointRelativeTo);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809361)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint TranslatedPoint([In, Out] ref double X, [In, Out] ref double Y, [In, Out] ref double Z);

        /// <summary>
        /// ScaleFactor is a single in/out ref double, so even a constant factor has to be stored in
        /// a variable first.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809362)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern cls3DPoint ScaledPoint([In, Out] ref double ScaleFactor);

        /// <summary>
        /// The DispId sequence skips one value before this method. Late-bound IDispatch callers
        /// dispatch by these ids, so they must agree with the COM object's type information.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(1610809364)]
        public virtual extern double Norm();
    }
}
