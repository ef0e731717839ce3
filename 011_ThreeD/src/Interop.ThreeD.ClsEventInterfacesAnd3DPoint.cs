/*
 * Declares COM interfaces so managed code can call COM objects through their interface IDs. Three
 * dispatch-only interfaces each carry one notification method at DispId 1, and each of these hands
 * over an object of its own class. A dual interface exposes a 3D point's distance, arithmetic,
 * string and copy operations. None of the methods has a managed body: the runtime forwards each
 * call to the COM object, so every Guid and DispId must match what that object registers.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{


    /// <summary>
    /// Being dispatch-only, calls are bound through IDispatch by DispId, so renaming a method here
    /// does not break the binding, but changing its DispId does.
    /// </summary>
    [Guid("42FB8A2E-FC39-4BD2-AEFE-AFC501D65C77")]
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    public interface __clsGISStructurePrint
    {
        /// <summary>
        /// The argument is marshaled in both directions, so an assignment the callee makes to it
        /// comes back to the caller.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void NewDXFFile([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref clsGISStructurePrint clsInstanceRaisingEvent);
    }

    /// <summary>
    /// Same shape as the interface above, with its own Guid and argument type, so the same DispId
    /// and marshaling rules apply.
    /// </summary>
    [Guid("2E215377-BCF8-4873-A1D1-3299FB6C2FEB")]
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    public interface __clsImageTextureSee3D
    {
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ImageTextureChanged([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref clsImageTextureSee3D clsImageTexture);
    }

    [Guid("7E83BE7A-603E-4552-B002-7DAC42F3A846")]
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    public interface __clsNorthArrow
    {
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void propertyValueChanged([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref clsNorthArrow clsNorthArrow);
    }

    /// <summary>
    /// With no InterfaceType attribute, a ComImport interface defaults to dual, which matches the
    /// FDual flag. Managed calls then bind through the vtable in declaration order, so reordering
    /// or removing members would send calls to the wrong slots.
    /// </summary>
    [Guid("71E8F66F-EF7A-45A8-8C6D-73F01E42040E")]
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
    public interface _cls3DPoint
    {
        /// <summary>
        /// Takes the target as three separate doubles rather than a point object. Like every double
        /// parameter here, each is passed by reference in both directions.
        /// </summary>
        [DispId(1610809352)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        double DistancetoPoint_SendCoordinates([In][Out] ref double Pt_x, [In][Out] ref double Pt_y, [In][Out] ref double Pt_z);
        /// <summary>
        /// Takes the other point as a COM object, passed by reference in both directions.
        /// </summary>
        [DispId(1610809353)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        double DistancetoPoint([In][Out][MarshalAs(UnmanagedType.Interface)] ref cls3DPoint Pt);
        [DispId(1610809354)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cls3DPoint Clone();
        [DispId(1610809355)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cls3DPoint SendValues([In][Out] ref double Newx, [In][Out] ref double Newy, [In][Out] ref double Newz);
        [DispId(1610809356)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string strWriteOut_Spherical_Degrees();
        [DispId(1610809357)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string strWriteOut();
        /// <summary>
        /// Takes another point by reference and returns a point object, not a plain value, as do
        /// the next two methods.
        /// </summary>
        [DispId(1610809358)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cls3DPoint AddPointValues([In][Out][MarshalAs(UnmanagedType.Interface)] ref cls3DPoint clsOtherPoint);
        [DispId(1610809359)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cls3DPoint SubtractPointValues([In][Out][MarshalAs(UnmanagedType.Interface)] ref cls3DPoint clsOtherPoint);
        [DispId(1610809360)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cls3DPoint TranslateRelativeTo([In][Out][MarshalAs(UnmanagedType.Interface)] ref cls3DPoint clsPointRelativeTo);
        /// <summary>
        /// Takes an offset as three doubles instead of a point object, unlike the method above.
        /// </summary>
        [DispId(1610809361)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cls3DPoint TranslatedPoint([In][Out] ref double X, [In][Out] ref double Y, [In][Out] ref double Z);
        [DispId(1610809362)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cls3DPoint ScaledPoint([In][Out] ref double ScaleFactor);
        [DispId(1610809364)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        double Norm();
    }
}
