/*
 * Declares COM interfaces that are reached only through IDispatch, plus .NET delegate types whose
 * signatures copy some of their methods. Each interface is imported by its GUID. The runtime
 * routes each call by the member's DispId, not by its name or its position in the declaration.
 * Most methods take one or more COM objects or values as [In, Out] by-reference arguments. The
 * receiver can change these, and the caller then sees the new values. Each delegate has the same
 * parameter list as one interface method, so .NET code can supply a handler shaped like that
 * member.
 */
namespace ThreeD {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The GUID is the interface identifier the runtime uses to bind this type to the COM object,
    /// so it must not change. FHidden hides the type from type browsers. FNonExtensible states that
    /// it has no members beyond these. FDispatchable marks it as callable through IDispatch.
    /// </summary>
    [ComImport]
    [Guid("B60D0567-2108-4EEA-BCE8-A0469EB12ABB")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __CClippingPlaneInfo {
        /// <summary>
        /// PreserveSig keeps the signature exactly as declared, with no HRESULT translation.
        /// InternalCall leaves the body to the runtime's COM stub. DispId 1 is the member ID sent
        /// to the COM side, so it must match that side's type library.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ValuesChanged();
    }
    
    /// <summary>
    /// This delegate has the same void, parameterless shape as __CClippingPlaneInfo.ValuesChanged.
    /// ComVisible(false) keeps it out of any type library exported to COM.
    /// </summary>
    [ComVisible(false)]
    public delegate void __CClippingPlaneInfo_ValuesChangedEventHandler();
    
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("0D1D43F6-D0C4-40B9-9063-86772EEA6D95")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __CLighting {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void LightingPropertiesChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref CLighting LightingProperties);
    }
    
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("A41014F7-AB12-49E6-8A55-D3500C46D703")]
    public interface __CPerspective {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ValuesChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref CPerspective Perspective);
    }
    
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("7B27AD8A-B2AF-4637-AA81-91E3A7732C85")]
    public interface __CPointRange {
        /// <summary>
        /// Unlike its neighbours, this member is named in lower case. Binding goes by DispId 1, so
        /// only .NET callers see the difference.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void valueChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref CPointRange CPointRange);
    }
    
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("EC5CBA9A-B143-4F84-B8B2-8A475E83F932")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __CRotation {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ValuesChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref CRotation Rotation);
    }
    
    [ComImport]
    [Guid("EB790FC4-8B18-49EE-BAD3-09CC66A01DB3")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface __CScaling {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ValuesChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref CScaling Scaling);
    }
    
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("D20D31FA-0683-48A0-BF6F-732DDE4D1FA6")]
    public interface __CTranslation {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ValuesChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref CTranslation Translation);
    }
    
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("CA9E4D92-2F9E-4CDC-A015-E1704161DAC3")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __CValueandDiff {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void ValuesModified([In, Out, MarshalAs(UnmanagedType.Interface)] ref CValueandDiff ValueAndDiff);
    }
    
    /// <summary>
    /// The four members are told apart only by DispIds 1 to 4. Renumbering them would send calls to
    /// the wrong member on the COM side.
    /// </summary>
    [ComImport]
    [Guid("A088AC0D-F536-4FC2-8BBE-17089E82CD8A")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __CView3D {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void SetViewtoDefault([In, Out, MarshalAs(UnmanagedType.Interface)] ref CView3D ViewProperties);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void CView3DChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref CView3D ViewProperties, [In, Out] ref enmPropertiesChangedThatCanBePassed enm);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void NewMinimumViewValue([In, Out] ref double dNewMinimumViewValue);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void NewMaximumViewValue([In, Out] ref double dNewMaximumViewValue);
    }
    
    /// <summary>
    /// This delegate copies NewMaximumViewValue, including the [In, Out] ref double. A handler
    /// written against it can rewrite the value just as the interface method can.
    /// </summary>
    [ComVisible(false)]
    public delegate void __CView3D_NewMaximumViewValueEventHandler([In, Out] ref double dNewMaximumViewValue);
    
    /// <summary>
    /// This delegate copies NewMinimumViewValue in the same way, with the same by-reference double.
    /// </summary>
    [ComVisible(false)]
    public delegate void __CView3D_NewMinimumViewValueEventHandler([In, Out] ref double dNewMinimumViewValue);
    
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("0D20AD7C-0CF0-40B7-8234-44EF2F82B47C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __PointGroup {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void pointRendering([In, Out, MarshalAs(UnmanagedType.Interface)] ref PointGroup PointGroup, [In, Out] ref double percentageComplete);
    }
    
    /// <summary>
    /// The six members use DispIds 1 to 6. The first three take no arguments.
    /// </summary>
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("81B239A6-07E0-4659-8EF5-D6F4E3F526D5")]
    public interface __See3D {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void NeedArrays();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void NeedValueAndIncludeArrays();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void NeedValueArray();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void AnnounceMessage([In, Out, MarshalAs(UnmanagedType.Interface)] ref See3D See3D, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strMessage);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        void CView3DChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref See3D See3D, [In, Out, MarshalAs(UnmanagedType.Interface)] ref CView3D ViewProperties, [In, Out] ref enmPropertiesChangedThatCanBePassed enm);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(6)]
        void dataPointPicked([In, Out, MarshalAs(UnmanagedType.Interface)] ref CDataPoint CDataPoint);
    }
    
    /// <summary>
    /// This delegate matches NeedArrays (DispId 1): void with no parameters.
    /// </summary>
    [ComVisible(false)]
    public delegate void __See3D_NeedArraysEventHandler();
    
    /// <summary>
    /// This delegate matches NeedValueAndIncludeArrays (DispId 2).
    /// </summary>
    [ComVisible(false)]
    public delegate void __See3D_NeedValueAndIncludeArraysEventHandler();
    
    /// <summary>
    /// This delegate matches NeedValueArray (DispId 3).
    /// </summary>
    [ComVisible(false)]
    public delegate void __See3D_NeedValueArrayEventHandler();
    
    /// <summary>
    /// All three members take the clsAxesForCube object by reference as their only argument. They
    /// differ only in name and in DispIds 1 to 3.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("7A698F64-F21F-4E2E-ADCD-A9FF1EB9428A")]
    public interface __clsAxesForCube {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void DrawingNumbersOptionsChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsAxesForCube clsAxesForCube);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void NorthArrowOptionsChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsAxesForCube clsAxesForCube);
        
        /// <summary>
        /// NewCubeSet is DispId 3. Its single argument uses the same by-reference interface
        /// marshalling as the two members above it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void NewCubeSet([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsAxesForCube clsAxesForCube);
    }
}
