/*
 * Declares managed views of COM dual interfaces, plus two plain records, so .NET code can drive a
 * COM component either through its vtable or through IDispatch. No member has a managed body:
 * every method is marked InternalCall/Runtime, so the runtime forwards each call to the COM object
 * behind the interface pointer. _clsGISStructurePrints is an enumerable collection whose methods
 * take and return clsGISStructurePrint items, while _clsGISStructurePrint exposes per-item
 * drawing, printing and layer properties. Nearly every parameter is declared [In, Out] ref, so the
 * callee can write back into the caller's variable.
 */
namespace ThreeD
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Hidden, dual, dispatchable collection interface; the Guid is the IID used when a COM object
    /// is cast to this type. It inherits IEnumerable, so a foreach over it goes through the DispId
    /// -4 GetEnumerator below rather than through any managed enumerator.
    /// </summary>
    [ComImport, Guid("794A10A7-B237-4F4B-8301-9B79CD316F1D"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsGISStructurePrints : IEnumerable
    {
        /// <summary>
        /// set_bDrawMaps and get_bDrawMaps share one DispId, so they are the put and get halves of
        /// a single COM property, exposed as SpecialName methods rather than a C# property. The
        /// setter takes its value by ref as a 16-bit VARIANT_BOOL, in which true travels as -1.
        /// </summary>
        [DispId(0x6803001c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        void set_bDrawMaps([In, Out, MarshalAs(UnmanagedType.VariantBool)] ref bool p0);
        [DispId(0x6803001c), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool get_bDrawMaps();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001d)]
        void forceUpdateOfDisplayListNextPaint();
        [DispId(0x6003001e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void tearDown();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030022)]
        void SetAllLayerColors([In, Out, MarshalAs(UnmanagedType.I4)] ref int lngColor);
        [DispId(0x60030023), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void NewDXFFile([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint clsInstanceRaisingEvent);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030024)]
        void TranslateAllThatHaveNotBeenTranslated();
        /// <summary>
        /// The result comes back as a VARIANT unpacked into object, so the caller must check its
        /// runtime type before use. Because strReturnKey is an optional in/out BSTR, the callee can
        /// write a string back into it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030025)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object bContainsTheLayer([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint clsGIS, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string strReturnKey);
        [DispId(0x60030026), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void RemoveGISLayerIfThere([In, Out, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint clsGIS);
        [DispId(0x60030027), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void WriteOpenGL_BoundingRect_CalculateBasedOnCurrentLayersUnlessPassed([In, Out, MarshalAs(UnmanagedType.I4)] ref int theColor, [In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object xMin, [In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object xMax, [In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object yMin, [In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object yMax);
        [DispId(0x60030028), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void WriteOpenGLforONLayers([In, Out, MarshalAs(UnmanagedType.VariantBool)] ref bool overrideColor, [In, Out, Optional, DefaultParameterValue(0), MarshalAs(UnmanagedType.I4)] ref int lngColorIfOverride);
        [DispId(0x60030029), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        clsGISStructurePrint Add([In, Out, Optional, MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint Item, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string Key);
        [DispId(0x6003002a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove([In, Out, MarshalAs(UnmanagedType.Struct)] ref object vntIndexKey);
        /// <summary>
        /// DispId -4 is the standard DISPID_NEWENUM slot and is hidden from type-library browsers.
        /// The custom marshaler wraps the returned IEnumVARIANT as an IEnumerator, which is what
        /// the foreach over this interface consumes.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
        [DispId(0x6003002d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void UpdateBoundingRectangle();
    }

    /// <summary>
    /// Hidden dual interface for a single collection item. Unlike the collection it does not derive
    /// from IEnumerable, and it mixes methods with C# properties whose DispIds fall in the
    /// 0x6803xxxx range.
    /// </summary>
    [Guid("9CBB6B29-B061-47C9-9AB1-32CE2FABEDEA"), ComImport, TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _clsGISStructurePrint
    {
        /// <summary>
        /// setbApplyElevationMap and getbApplyElevationMap carry different DispIds, so they are two
        /// independent methods rather than one COM property pair like bDrawMaps above.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030019)]
        void setbApplyElevationMap([In, Out, MarshalAs(UnmanagedType.VariantBool)] ref bool inData);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001a)]
        bool getbApplyElevationMap();
        [DispId(0x6003001c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DrawMap();
        /// <summary>
        /// The printer is passed as an IDispatch pointer, followed by eight doubles marshaled as
        /// R8, all by ref. A plain double field or variable must be supplied for each.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001d)]
        void PrintMap([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object objPrinter, [In, Out, MarshalAs(UnmanagedType.R8)] ref double xMin, [In, Out, MarshalAs(UnmanagedType.R8)] ref double xMax, [In, Out, MarshalAs(UnmanagedType.R8)] ref double yMin, [In, Out, MarshalAs(UnmanagedType.R8)] ref double yMax, [In, Out, MarshalAs(UnmanagedType.R8)] ref double ClipXMin, [In, Out, MarshalAs(UnmanagedType.R8)] ref double ClipXMax, [In, Out, MarshalAs(UnmanagedType.R8)] ref double ClipYMin, [In, Out, MarshalAs(UnmanagedType.R8)] ref double ClipYMax);
        /// <summary>
        /// X is a SAFEARRAY surfaced as System.Array and pbx an IDispatch object, both by ref. When
        /// omitted, bPrint defaults to false, PenStyle and nWidth to 0, and Fillmode to 2. The
        /// optional bounds doubles carry no DefaultParameterValue.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001e)]
        void PrintorDraw([In, Out] ref Array X, [In, Out, MarshalAs(UnmanagedType.I4)] ref int n, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object pbx, [In, Out, MarshalAs(UnmanagedType.I4)] ref int BorderColor, [In, Out, MarshalAs(UnmanagedType.I4)] ref int FillColor, [In, Out, Optional, MarshalAs(UnmanagedType.VariantBool), DefaultParameterValue(false)] ref bool bPrint, [In, Out, Optional, MarshalAs(UnmanagedType.R8)] ref double xMin, [In, Out, Optional, MarshalAs(UnmanagedType.R8)] ref double xMax, [In, Out, Optional, MarshalAs(UnmanagedType.R8)] ref double yMin, [In, Out, Optional, MarshalAs(UnmanagedType.R8)] ref double yMax, [In, Out, Optional, MarshalAs(UnmanagedType.R8)] ref double ClipXMin, [In, Out, Optional, MarshalAs(UnmanagedType.R8)] ref double ClipXMax, [In, Out, Optional, MarshalAs(UnmanagedType.R8)] ref double ClipYMin, [In, Out, Optional, MarshalAs(UnmanagedType.R8)] ref double ClipYMax, [In, Out, Optional, DefaultParameterValue(0), MarshalAs(UnmanagedType.I4)] ref int PenStyle, [In, Out, Optional, DefaultParameterValue(0), MarshalAs(UnmanagedType.I4)] ref int nWidth, [In, Out, Optional, DefaultParameterValue(2), MarshalAs(UnmanagedType.I4)] ref int Fillmode);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001f)]
        void Translate();
        /// <summary>
        /// Same parameter shape as WriteOpenGLforONLayers on the collection, with
        /// lngColorIfOverride defaulting to 0 when omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030020)]
        void WriteOpenGL([In, Out, MarshalAs(UnmanagedType.VariantBool)] ref bool overrideColor, [In, Out, Optional, DefaultParameterValue(0), MarshalAs(UnmanagedType.I4)] ref int lngColorIfOverride);
        /// <summary>
        /// Each accessor carries its own MarshalAs, so the getter returns and the setter receives
        /// an 8-byte R8 double.
        /// </summary>
        [DispId(0x68030000)]
        double AlphaforTransparency { [return: MarshalAs(UnmanagedType.R8)] get; [param: MarshalAs(UnmanagedType.R8)] set; }
        [DispId(0x68030001)]
        int LayerColor { [return: MarshalAs(UnmanagedType.I4)] get; [param: MarshalAs(UnmanagedType.I4)] set; }
        /// <summary>
        /// Boolean properties on this interface cross as VARIANT_BOOL in both directions.
        /// </summary>
        [DispId(0x68030002)]
        bool LayerOn { [return: MarshalAs(UnmanagedType.VariantBool)] get; [param: MarshalAs(UnmanagedType.VariantBool)] set; }
        [DispId(0x68030003)]
        bool bOpenGLDisplayListSetUp { [return: MarshalAs(UnmanagedType.VariantBool)] get; [param: MarshalAs(UnmanagedType.VariantBool)] set; }
        /// <summary>
        /// String properties cross as BSTR, so null and the empty string are marshaled according to
        /// BSTR rules.
        /// </summary>
        [DispId(0x68030004)]
        string DXFFile { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x68030005)]
        string KeyforClsGISStructurePrintsIAmIn { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
        /// <summary>
        /// MaxX, MaxY, MinX, MinY and Translated declare only a getter, so managed code cannot
        /// assign them through this interface.
        /// </summary>
        [DispId(0x68030006)]
        double MaxX { [return: MarshalAs(UnmanagedType.R8)] get; }
        [DispId(0x68030007)]
        double MaxY { [return: MarshalAs(UnmanagedType.R8)] get; }
        [DispId(0x68030008)]
        double MinX { [return: MarshalAs(UnmanagedType.R8)] get; }
        [DispId(0x68030009)]
        double MinY { [return: MarshalAs(UnmanagedType.R8)] get; }
        /// <summary>
        /// An untyped IDispatch object, so calls on the returned value are late-bound unless it is
        /// cast to a known COM interface.
        /// </summary>
        [DispId(0x6803000a)]
        object PictureBox { [return: MarshalAs(UnmanagedType.IDispatch)] get; [param: MarshalAs(UnmanagedType.IDispatch)] set; }
        [DispId(0x6803000b)]
        bool Translated { [return: MarshalAs(UnmanagedType.VariantBool)] get; }
        [DispId(0x6803000c)]
        double Z { [return: MarshalAs(UnmanagedType.R8)] get; [param: MarshalAs(UnmanagedType.R8)] set; }
    }

    /// <summary>
    /// Hidden dual interface for text output. Its methods measure and draw strings and track
    /// device-context handles as 32-bit integers.
    /// </summary>
    [ComImport, Guid("2ACD46F8-F3E7-48A9-A604-1BBFB2129368"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden)]
    public interface _clsText3DOpenGL
    {
        [DispId(0x60030009), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void forceUpdateOfDisplayListsNextCall();
        /// <summary>
        /// Declared as a C# property, but each accessor is individually marked InternalCall. The
        /// setter marshals its value as an R8 double.
        /// </summary>
        [DispId(0x68030005), SpecialName]
        double dFontScaleFactor
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
            [param: MarshalAs(UnmanagedType.R8)]
            set;
        }
        /// <summary>
        /// Each measuring method takes its string by ref as a BSTR and returns a double.
        /// </summary>
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        double HeightofSmallestBoxContainingCharacter([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strchar);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000b)]
        double WidthofString([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strString);
        [DispId(0x6003000c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        double WidthofSmallestBoxContainingCharacter([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strchar);
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DrawString([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strStringtoDraw);
        /// <summary>
        /// The device-context handle is carried as a 32-bit int by ref. addhDCToListForWhichCreated
        /// and bHasCreatedListForThisDC both take the same representation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003000e)]
        void addhDCToListForWhichCreated([In, Out, MarshalAs(UnmanagedType.I4)] ref int hDC);
        [DispId(0x6003000f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool bHasCreatedListForThisDC([In, Out, MarshalAs(UnmanagedType.I4)] ref int hDC);
        /// <summary>
        /// The enum argument is passed by ref as enmLinesofPolygonsfor3DFont. The two optional
        /// floats are R4 values whose ComAliasName only records the type-library alias
        /// VBOpenGL.GLfloat and does not change how they are marshaled.
        /// </summary>
        [DispId(0x60030010), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool createDisplayListforUsetoDraw3DFonts([In, Out, MarshalAs(UnmanagedType.I4)] ref int hDC_DeviceContextforFont, [In, Out, MarshalAs(UnmanagedType.I4)] ref int BaseNumberforList, [In, Out] ref enmLinesofPolygonsfor3DFont enmLinesorPolygons, [In, Out, Optional, MarshalAs(UnmanagedType.R4), ComAliasName("VBOpenGL.GLfloat")] ref float MaximalChordalDeviationfromTrueOutlines, [In, Out, Optional, MarshalAs(UnmanagedType.R4), ComAliasName("VBOpenGL.GLfloat")] ref float ExtrusionValueintheNegativeZDirection);
    }

    /// <summary>
    /// Hidden dual interface for image textures. The container is held as an IDispatch property,
    /// and the remaining methods take texture coordinates and corner indices as plain numbers.
    /// </summary>
    [Guid("090AA8B9-0482-4329-86AC-280F0B54C4FD"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _clsImageTextureSee3D
    {
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetBitmapArrayFromCurrentContainer();
        /// <summary>
        /// When the caller omits HowToPaste, the value 0x2100 from DefaultParameterValue is passed
        /// as a 32-bit int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030012)]
        void WriteOpenGLToSetUpTexture([In, Out, Optional, DefaultParameterValue(0x2100), MarshalAs(UnmanagedType.I4)] ref int HowToPaste);
        /// <summary>
        /// Twelve R8 doubles are grouped as four (x, y, z) corners, numbered 1 to 4. The optional
        /// dAlpha_For_Transparency defaults to 1.0 when omitted.
        /// </summary>
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void spitOutOpenGLToDrawWholeImageOnQuad_WithGlBegin([In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double x_1, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double y_1, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double z_1, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double x_2, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double y_2, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double z_2, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double x_3, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double y_3, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double z_3, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double x_4, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double y_4, [In, Out, MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double z_4, [In, Out, Optional, DefaultParameterValue(1.0), MarshalAs(UnmanagedType.R8), ComAliasName("VBOpenGL.GLdouble")] ref double dAlpha_For_Transparency);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030014)]
        void WriteOpenGLTextureCoordinates_UpperLeftCorner();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030015)]
        void WriteOpenGLTextureCoordinates_UpperRightCorner();
        [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void WriteOpenGLTextureCoordinates_BottomRightCorner();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030017)]
        void WriteOpenGLTextureCoordinates_BottomLeftCorner();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030018)]
        void WriteOpenGLTextureCoordinates_X_Y_0_1([In, Out, MarshalAs(UnmanagedType.R8)] ref double X, [In, Out, MarshalAs(UnmanagedType.R8)] ref double Y);
        /// <summary>
        /// Identical to the _0_1 variant except for the optional flag, which defaults to false when
        /// left out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60030019)]
        void WriteOpenGLTextureCoordinates_X_Y([In, Out, MarshalAs(UnmanagedType.R8)] ref double X, [In, Out, MarshalAs(UnmanagedType.R8)] ref double Y, [In, Out, Optional, DefaultParameterValue(false), MarshalAs(UnmanagedType.VariantBool)] ref bool bDoNotWorryAboutPowerOfTwoStuff);
        /// <summary>
        /// Both vectors are SAFEARRAYs surfaced as System.Array by ref, so the callee can replace
        /// or resize the caller's arrays.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001a)]
        void setUpAutoGenerateTexCoordinates([In, Out] ref Array s_vec, [In, Out] ref Array t_vec);
        /// <summary>
        /// The corner selector is a 32-bit int passed by ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6003001b)]
        void WriteOpenGLTextureCoordinatesModulo4([In, Out, MarshalAs(UnmanagedType.I4)] ref int lWhichCorner);
        /// <summary>
        /// get_objContainer and set_objContainer share DispId 0x68030000, so together they form one
        /// COM property. The setter takes the IDispatch object by ref.
        /// </summary>
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x68030000)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object get_objContainer();
        [DispId(0x68030000), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_objContainer([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object p0);
        /// <summary>
        /// Without an explicit MarshalAs, these strings use the default COM interface marshaling,
        /// which is BSTR.
        /// </summary>
        [DispId(0x68030100)]
        string sFilename { get; set; }
        [DispId(0x68030101)]
        string sPath { get; set; }
    }

    /// <summary>
    /// Hidden dual interface whose only member sets four doubles in one call.
    /// </summary>
    [ComImport, Guid("39C5034B-9515-4ADA-8DFD-B25C47E6E958"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden)]
    public interface _clsNorthArrow
    {
        /// <summary>
        /// All four values are R8 doubles by ref, so literals must first be stored in variables
        /// before the call.
        /// </summary>
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void setValues([In, Out, MarshalAs(UnmanagedType.R8)] ref double newXLocation, [In, Out, MarshalAs(UnmanagedType.R8)] ref double newYStart, [In, Out, MarshalAs(UnmanagedType.R8)] ref double newZLocation, [In, Out, MarshalAs(UnmanagedType.R8)] ref double newLength);
    }

    /// <summary>
    /// Plain record with sequential layout, so field order defines the native layout: six doubles
    /// at offsets 0, 8, 16, 24, 32 and 40, 48 bytes in all. The Guid identifies the record type on
    /// the COM side.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=4), Guid("7BCC4E58-35C0-45E6-B202-1E7B8AD9F0EE")]
    public struct boxProps
    {
        /// <summary>
        /// Fields run as min then max for each axis, and that order must match the native record
        /// exactly.
        /// </summary>
        public double box_XMin;
        public double box_XMax;
        public double box_YMin;
        public double box_YMax;
        public double box_ZMin;
        public double box_ZMax;
    }

    /// <summary>
    /// Extends the boxProps layout with three 16-bit values and three further doubles. Pack=4 caps
    /// the alignment of any field at 4 bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=4), Guid("EB35836E-166A-4840-8AAD-DB2B4C898927")]
    public struct boxCutProps
    {
        /// <summary>
        /// The first six fields repeat boxProps, occupying bytes 0 to 47.
        /// </summary>
        public double box_XMin;
        public double box_XMax;
        public double box_YMin;
        public double box_YMax;
        public double box_ZMin;
        public double box_ZMax;
        /// <summary>
        /// Each short is 16 bits, so the three values sit at offsets 48, 50 and 52 and end at byte
        /// 54.
        /// </summary>
        public short chaircut_AtXMin;
        public short chaircut_AtYMin;
        public short chaircut_AtZMin;
        /// <summary>
        /// Byte 54 rounds up to the next multiple of 4, placing this double at offset 56, with the
        /// next two at 64 and 72. The struct is therefore 80 bytes, and reordering fields or
        /// changing Pack moves these offsets and breaks the match with the native record.
        /// </summary>
        public double chaircut_xLength;
        public double chaircut_yLength;
        public double chaircut_zLength;
    }
}
