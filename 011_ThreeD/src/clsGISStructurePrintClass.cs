/*
 * Wraps a COM map-layer coclass that can be created, is declared as an application object, and
 * raises events. Every member is extern and runs inside the component. Some state is exposed
 * through ordinary C# properties with explicit VARIANT_BOOL, BSTR, R8 and I4 marshaling. Other
 * state goes through get/set methods that take arguments by reference. The class also implements
 * _IMapLayer and an event interface, whose NewDXFFile event is delivered through COM connection
 * points.
 */
namespace ThreeD
{
    using global::System;
    using global::System.Runtime.CompilerServices;
    using global::System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComSourceInterfaces names the outgoing event interface as a null-separated list ending in a
    /// double null. This is what lets the NewDXFFile event be hooked up to the component's
    /// connection point.
    /// </summary>
    [ComImport()]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FAppObject | TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FPreDeclId)]
    [ComSourceInterfaces("ThreeD.__clsGISStructurePrint\0\0")]
    [Guid("68BBB11C-2ADC-429F-9800-3EB48CB76806")]
    public class clsGISStructurePrintClass : _clsGISStructurePrint, clsGISStructurePrint, __clsGISStructurePrint_Event, _IMapLayer
    {
        /// <summary>
        /// Adding a handler subscribes through the COM event interface named in
        /// ComSourceInterfaces. The handler is invoked when the component fires the event.
        /// </summary>
        public virtual extern event __clsGISStructurePrint_NewDXFFileEventHandler NewDXFFile;

        /// <summary>
        /// The flag is passed by reference. It pairs with getbApplyElevationMap below, although the
        /// two carry separate DispIds and are not one property.
        /// </summary>
        [DispId(1610809369)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setbApplyElevationMap([In] [Out] ref bool inData);
        
        [DispId(1610809370)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool getbApplyElevationMap();
        
        [DispId(1610809372)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DrawMap();
        
        /// <summary>
        /// objPrinter is marshaled as an IDispatch pointer. The eight doubles, a bounding range and
        /// a clipping range, are all passed by reference.
        /// </summary>
        [DispId(1610809373)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void PrintMap([In] [Out] [MarshalAs(UnmanagedType.IDispatch)] ref object objPrinter, [In] [Out] ref double xMin, [In] [Out] ref double xMax, [In] [Out] ref double yMin, [In] [Out] ref double yMax, [In] [Out] ref double ClipXMin, [In] [Out] ref double ClipXMax, [In] [Out] ref double ClipYMin, [In] [Out] ref double ClipYMax);
        
        /// <summary>
        /// X is a SAFEARRAY passed as System.Array, with n alongside it. When omitted, bPrint
        /// defaults to false, PenStyle to 0, nWidth to 0 and Fillmode to 2. The eight optional
        /// range doubles declare no default value.
        /// </summary>
        [DispId(1610809374)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void PrintorDraw([In] [Out] ref Array X, [In] [Out] ref int n, [In] [Out] [MarshalAs(UnmanagedType.IDispatch)] ref object pbx, [In] [Out] ref int BorderColor, [In] [Out] ref int FillColor, [In] [Out] [Optional] [DefaultParameterValue(false)] ref bool bPrint, [In] [Out] [Optional] ref double xMin, [In] [Out] [Optional] ref double xMax, [In] [Out] [Optional] ref double yMin, [In] [Out] [Optional] ref double yMax, [In] [Out] [Optional] ref double ClipXMin, [In] [Out] [Optional] ref double ClipXMax, [In] [Out] [Optional] ref double ClipYMin, [In] [Out] [Optional] ref double ClipYMax, [In] [Out] [Optional] [DefaultParameterValue(0)] ref int PenStyle, [In] [Out] [Optional] [DefaultParameterValue(0)] ref int nWidth, [In] [Out] [Optional] [DefaultParameterValue(2)] ref int Fillmode);
        
        [DispId(1610809375)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Translate();
        
        /// <summary>
        /// lngColorIfOverride defaults to 0 when omitted; overrideColor is always required.
        /// </summary>
        [DispId(1610809376)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void WriteOpenGL([In] [Out] ref bool overrideColor, [In] [Out] [Optional] [DefaultParameterValue(0)] ref int lngColorIfOverride);
        
        /// <summary>
        /// Unlike the setter of the Z property below, this method takes its value by reference and
        /// carries no DispId attribute.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Z([In] [Out] ref double value);
        
        /// <summary>
        /// Each accessor states its own MarshalAs, here R8, which is a plain COM double.
        /// </summary>
        [DispId(1745027072)]
        public virtual extern double AlphaforTransparency { [return: MarshalAs(UnmanagedType.R8)] get; [param: MarshalAs(UnmanagedType.R8)] set; }
        
        [DispId(1745027073)]
        public virtual extern int LayerColor { [return: MarshalAs(UnmanagedType.I4)] get; [param: MarshalAs(UnmanagedType.I4)] set; }
        
        [DispId(1745027074)]
        public virtual extern bool LayerOn { [return: MarshalAs(UnmanagedType.VariantBool)] get; [param: MarshalAs(UnmanagedType.VariantBool)] set; }
        
        [DispId(1745027075)]
        public virtual extern bool bOpenGLDisplayListSetUp { [return: MarshalAs(UnmanagedType.VariantBool)] get; [param: MarshalAs(UnmanagedType.VariantBool)] set; }
        
        [DispId(1745027076)]
        public virtual extern string DXFFile { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
        
        [DispId(1745027077)]
        public virtual extern string KeyforClsGISStructurePrintsIAmIn { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
        
        /// <summary>
        /// MaxX, MaxY, MinX and MinY have only getters, so managed code cannot assign them.
        /// </summary>
        [DispId(1745027078)]
        public virtual extern double MaxX { [return: MarshalAs(UnmanagedType.R8)] get; }
        
        [DispId(1745027079)]
        public virtual extern double MaxY { [return: MarshalAs(UnmanagedType.R8)] get; }
        
        [DispId(1745027080)]
        public virtual extern double MinX { [return: MarshalAs(UnmanagedType.R8)] get; }
        
        [DispId(1745027081)]
        public virtual extern double MinY { [return: MarshalAs(UnmanagedType.R8)] get; }
        
        /// <summary>
        /// The picture box is held as an untyped IDispatch object, so any assigned value must be a
        /// COM-visible dispatch object.
        /// </summary>
        [DispId(1745027082)]
        public virtual extern object PictureBox { [return: MarshalAs(UnmanagedType.IDispatch)] get; [param: MarshalAs(UnmanagedType.IDispatch)] set; }
        
        /// <summary>
        /// Read-only here. It is exposed next to the Translate method above.
        /// </summary>
        [DispId(1745027083)]
        public virtual extern bool Translated { [return: MarshalAs(UnmanagedType.VariantBool)] get; }
        
        [DispId(1745027084)]
        public virtual extern double Z { [return: MarshalAs(UnmanagedType.R8)] get; [param: MarshalAs(UnmanagedType.R8)] set; }
    }
}
