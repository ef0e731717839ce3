/*
 * Wraps a COM collection coclass of clsGISStructurePrint layers, with the usual collection members
 * Add, Remove and an enumerator. Because it implements IEnumerable through a hidden enumerator,
 * managed code can iterate it with foreach. It raises two COM events through the event interface
 * named in ComSourceInterfaces. Every member is extern and forwarded to the component, and
 * reference-type arguments are passed by ref, so the component can replace the caller's
 * references.
 */
namespace ThreeD
{
    using global::System;
    using global::System.Runtime.CompilerServices;
    using global::System.Runtime.InteropServices;
    using global::System.Collections;
    
    
    /// <summary>
    /// FAppObject, FCanCreate and FPreDeclId come from the type library flags. FCanCreate lets new
    /// clsGISStructurePrintsClass() create the component by CLSID.
    /// </summary>
    [ComImport()]
    [Guid("1AC2203D-FA42-49D1-ACCB-2D16BB38CAF1")]
    [TypeLibType(TypeLibTypeFlags.FAppObject | TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FPreDeclId)]
    [ComSourceInterfaces("ThreeD.__clsGISStructurePrints\0\0")]
    [ClassInterface(ClassInterfaceType.None)]
    public class clsGISStructurePrintsClass : _clsGISStructurePrints, clsGISStructurePrints, __clsGISStructurePrints_Event, IEnumerable
    {
        /// <summary>
        /// Both events are wired through the connection-point interface named in
        /// ComSourceInterfaces.
        /// </summary>
        public virtual extern event __clsGISStructurePrints_NewDXFFileEventHandler NewDXFFile;
        public virtual extern event __clsGISStructurePrints_AboutToRemoveClsGISEventHandler AboutToRemoveClsGIS;

        /// <summary>
        /// The setter and getter share DispId 1745027100, forming one COM property split into two
        /// methods.
        /// </summary>
        [DispId(1745027100)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bDrawMaps([In] [Out] ref bool value);
        
        [DispId(1745027100)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_bDrawMaps();
        
        [DispId(1610809373)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void forceUpdateOfDisplayListNextPaint();
        
        [DispId(1610809374)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void tearDown();
        
        [DispId(1610809378)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetAllLayerColors([In] [Out] ref int lngColor);
        
        /// <summary>
        /// This is implemented explicitly because a class cannot declare both an event and a method
        /// named NewDXFFile. It can only be called through a _clsGISStructurePrints reference.
        /// </summary>
        [DispId(1610809379)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void _clsGISStructurePrints.NewDXFFile([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint clsInstanceRaisingEvent);
        
        [DispId(1610809380)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void TranslateAllThatHaveNotBeenTranslated();
        
        /// <summary>
        /// The result is a VARIANT returned as object, not a bool, so callers must check its type.
        /// The optional strReturnKey is in/out, so the component can write a key into the caller's
        /// string.
        /// </summary>
        [DispId(1610809381)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object bContainsTheLayer([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint clsGIS, [In] [Out] [Optional] [MarshalAs(UnmanagedType.BStr)] ref string strReturnKey);
        
        [DispId(1610809382)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RemoveGISLayerIfThere([In] [Out] [MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint clsGIS);
        
        /// <summary>
        /// The four bounds are optional VARIANTs, so callers box numeric values as object; theColor
        /// is always required.
        /// </summary>
        [DispId(1610809383)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void WriteOpenGL_BoundingRect_CalculateBasedOnCurrentLayersUnlessPassed([In] [Out] ref int theColor, [In] [Out] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object xMin, [In] [Out] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object xMax, [In] [Out] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object yMin, [In] [Out] [Optional] [MarshalAs(UnmanagedType.Struct)] ref object yMax);
        
        [DispId(1610809384)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void WriteOpenGLforONLayers([In] [Out] ref bool overrideColor, [In] [Out] [Optional] [DefaultParameterValue(0)] ref int lngColorIfOverride);
        
        /// <summary>
        /// Both Item and Key are optional and passed by reference. The returned interface may refer
        /// to a different object from the one passed.
        /// </summary>
        [DispId(1610809385)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern clsGISStructurePrint Add([In] [Out] [Optional] [MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint Item, [In] [Out] [Optional] [MarshalAs(UnmanagedType.BStr)] ref string Key);
        
        /// <summary>
        /// vntIndexKey is marshaled as a VARIANT, so whatever the caller passes is boxed as object.
        /// </summary>
        [DispId(1610809386)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In] [Out] [MarshalAs(UnmanagedType.Struct)] ref object vntIndexKey);
        
        /// <summary>
        /// DispId -4 is the standard COM DISPID_NEWENUM, and the member is hidden in the type
        /// library. The custom marshaler wraps the component's IEnumVARIANT as an IEnumerator,
        /// which is what makes foreach work over the collection.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        
        [DispId(1610809389)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void UpdateBoundingRectangle();
    }
}
