namespace ThreeD
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// COM coclass wrapper: every member is an extern InternalCall, so the runtime forwards each
    /// call to the registered component identified by this GUID and nothing runs in managed code
    /// here. The component must be registered on the machine, or creating an instance fails. Event
    /// sinks attach through the __CView3D source interface named in ComSourceInterfaces; that
    /// string is a double-null-terminated list, so the trailing nulls must stay.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("238BCD13-5A06-4E2B-8CB0-5BF08E21B877")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComSourceInterfacesAttribute("ThreeD.__CView3D\0\0")]
    public class CView3DClass : _CView3D, CView3D, __CView3D_Event, _ISerializable
    {
        
        /// <summary>
        /// Getter and setter of one property share a DispId; the pair is what late-bound callers
        /// see as a single property, so changing one DispId without the other splits it into two
        /// members.
        /// </summary>
        [DispIdAttribute(1745027122)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern SaveViewMode get_currentSaveViewMode();
        
        /// <summary>
        /// Setters take their value by ref because the interface passes every argument in/out;
        /// callers need a variable, not a literal, and the component may write back into it.
        /// </summary>
        [DispIdAttribute(1745027122)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_currentSaveViewMode(
                [In(), Out()] ref SaveViewMode value);
        
        /// <summary>
        /// Has to be called before any of the view-database members below, since they work against
        /// the database reached through the object passed here. With ensureTableAndColumnsExist
        /// true the component is asked to set up the table and columns it stores views in.
        /// </summary>
        [DispId(1610809396)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void setToViewDBMode(
                [MarshalAs(UnmanagedType.Interface)] [In(), Out()] ref IHasDBForSavingViews whohasDBForSavingViews, 
                [In(), Out()] ref bool ensureTableAndColumnsExist);
        
        /// <summary>
        /// The name is passed by ref as a BSTR, so a caller's string variable could be replaced by
        /// the component on return.
        /// </summary>
        [DispId(1610809398)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool bViewExistsInDatabase(
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string strViewName);
        
        /// <summary>
        /// Fills the caller's array with the stored view names; the array reference itself may be
        /// swapped for a new one, so read the names from the variable after the call.
        /// </summary>
        [DispId(1610809399)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void loadViewNamesFromDatabase(
                [In(), Out()] ref System.Array returnViewNames);
        
        /// <summary>
        /// strData is the serialised view passed as a BSTR; this member writes it under strViewName
        /// and does not build it. Whether an existing name is overwritten is up to the component,
        /// so callers that care can check bViewExistsInDatabase first.
        /// </summary>
        [DispId(1610809400)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void saveViewDataToDatabase(
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string strViewName, 
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string strData);
        
        [DispId(1610809401)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void deleteViewFromDatabase(
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string strViewName);
        
        /// <summary>
        /// Marshalled as a SAFEARRAY of IDispatch elements typed as _ISerializable; the elements
        /// have to be COM-visible objects implementing that interface or marshalling fails.
        /// </summary>
        [DispId(1610809404)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void getThingsThatCanSave_BesidesMe(
                [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(_ISerializable))] [In(), Out()] ref System.Array thingsToSave);
        
        /// <summary>
        /// When true, the point range is meant to follow the isosurface level set through
        /// dLevelToHitIfDrawingIsoSurface.
        /// </summary>
        [DispIdAttribute(1745027120)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_bSyncPointRangeWithIsosurfaceLevel();
        
        [DispIdAttribute(1745027120)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_bSyncPointRangeWithIsosurfaceLevel(
                [In(), Out()] ref bool value);
        
        [DispIdAttribute(1745027118)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_XAxisMinimum(
                [In(), Out()] ref double value);
        
        [DispIdAttribute(1745027118)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_XAxisMinimum();
        
        [DispIdAttribute(1745027117)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_YAxisMinimum(
                [In(), Out()] ref double value);
        
        [DispIdAttribute(1745027117)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_YAxisMinimum();
        
        [DispIdAttribute(1745027116)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_ZAxisMinimum(
                [In(), Out()] ref double value);
        
        [DispIdAttribute(1745027116)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_ZAxisMinimum();
        
        [DispIdAttribute(1745027115)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_XAxisNumberTicks();
        
        [DispIdAttribute(1745027114)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_YAxisNumberTicks();
        
        [DispIdAttribute(1745027113)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_ZAxisNumberTicks();
        
        [DispIdAttribute(1745027115)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_XAxisNumberTicks(
                [In(), Out()] ref int value);
        
        [DispIdAttribute(1745027114)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_YAxisNumberTicks(
                [In(), Out()] ref int value);
        
        [DispIdAttribute(1745027113)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_ZAxisNumberTicks(
                [In(), Out()] ref int value);
        
        [DispIdAttribute(1745027112)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_NumberDigitsforLabels();
        
        [DispIdAttribute(1745027112)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_NumberDigitsforLabels(
                [In(), Out()] ref int value);
        
        [DispIdAttribute(1745027111)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_bShowMirrors();
        
        [DispIdAttribute(1745027111)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_bShowMirrors(
                [In(), Out()] ref bool value);
        
        /// <summary>
        /// Colour is an int as COM passes it; the packing of the channels is set by the component,
        /// not here.
        /// </summary>
        [DispIdAttribute(1745027110)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_BackgroundColor();
        
        [DispIdAttribute(1745027110)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_BackgroundColor(
                [In(), Out()] ref int value);
        
        [DispIdAttribute(1745027109)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_NumberTimesMirrorsReflect();
        
        [DispIdAttribute(1745027109)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_NumberTimesMirrorsReflect(
                [In(), Out()] ref int value);
        
        [DispIdAttribute(1745027108)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_bDrawIsoSurface();
        
        /// <summary>
        /// Same switch as set_bDrawIsoSurface but without raising the component's events, so it can
        /// be used from inside an event handler without triggering the handler again.
        /// </summary>
        [DispId(1610809405)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void setModeDrawIsosurface_DoNotRaiseEvents(
                [In(), Out()] ref bool inData);
        
        [DispIdAttribute(1745027108)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_bDrawIsoSurface(
                [In(), Out()] ref bool value);
        
        [DispIdAttribute(1745027107)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_badPointCutoffIfDrawingIsoSurface();
        
        [DispIdAttribute(1745027107)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_badPointCutoffIfDrawingIsoSurface(
                [In(), Out()] ref double value);
        
        /// <summary>
        /// The three shell option sets are independent COM objects; a getter hands back an
        /// interface reference, so changes made through it may act on the live settings rather than
        /// on a copy.
        /// </summary>
        [DispIdAttribute(1745027106)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CShellOptions get_cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary();
        
        [DispIdAttribute(1745027106)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary(
                [MarshalAs(UnmanagedType.Interface)] [In(), Out()] ref CShellOptions value);
        
        [DispIdAttribute(1745027105)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CShellOptions get_cShellOptions_MultipleShells();
        
        [DispIdAttribute(1745027105)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_cShellOptions_MultipleShells(
                [MarshalAs(UnmanagedType.Interface)] [In(), Out()] ref CShellOptions value);
        
        [DispIdAttribute(1745027104)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CShellOptions get_cShellOptions_BorderShellLevels();
        
        [DispIdAttribute(1745027104)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_cShellOptions_BorderShellLevels(
                [MarshalAs(UnmanagedType.Interface)] [In(), Out()] ref CShellOptions value);
        
        [DispIdAttribute(1745027103)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_dLevelToHitIfDrawingIsoSurface();
        
        [DispIdAttribute(1745027103)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_dLevelToHitIfDrawingIsoSurface(
                [In(), Out()] ref double value);
        
        /// <summary>
        /// Selects which of the shell option sets below is used for drawing.
        /// </summary>
        [DispIdAttribute(1745027095)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern enmShellMode get_currentShellMode();
        
        [DispIdAttribute(1745027095)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_currentShellMode(
                [In(), Out()] ref enmShellMode value);
        
        [DispIdAttribute(1745027094)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_maximumNumberOfShells();
        
        [DispIdAttribute(1745027094)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_maximumNumberOfShells(
                [In(), Out()] ref int value);
        
        /// <summary>
        /// These getters give the helper objects for camera, lighting, scaling, rotation,
        /// translation, perspective and 3D text. Each is a COM reference owned by the view; release
        /// it with the view rather than keeping it beyond the view's lifetime.
        /// </summary>
        [DispId(1610809406)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern See3D getSee3D();
        
        [DispId(1610809407)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CLighting getCLighting();
        
        [DispId(1610809408)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CScaling getCScaling();
        
        [DispId(1610809409)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CRotation getCRotation();
        
        [DispId(1610809410)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CTranslation getCTranslation();
        
        [DispId(1610809411)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CPerspective getCPerspective();
        
        [DispId(1610809412)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern clsText3DOpenGL getClsText3DOpenGL();
        
        [DispIdAttribute(1745027084)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_enmWhichPlaneToPasteTextureOn(
                [In(), Out()] ref enmPlane value);
        
        [DispIdAttribute(1745027084)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern enmPlane get_enmWhichPlaneToPasteTextureOn();
        
        /// <summary>
        /// Sets how many times the texture's height is repeated across the bounding cube, so values
        /// above 1 tile the texture and values below 1 stretch it.
        /// </summary>
        [DispIdAttribute(1745027083)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_NumberTimesTextureHeightFitsinBoundingCube(
                [In(), Out()] ref double value);
        
        [DispIdAttribute(1745027083)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_NumberTimesTextureHeightFitsinBoundingCube();
        
        [DispIdAttribute(1745027082)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_NumberTimesTextureWidthFitsinBoundingCube(
                [In(), Out()] ref double value);
        
        [DispIdAttribute(1745027082)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double get_NumberTimesTextureWidthFitsinBoundingCube();
        
        /// <summary>
        /// Works from the background colour held at call time, so call it after set_BackgroundColor
        /// or the axes keep colours picked for the old background.
        /// </summary>
        [DispId(1610809413)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetAxesColorsBasedOnCurrentValueOfBackground();
        
        [DispIdAttribute(1745027081)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool get_bCullFace();
        
        [DispIdAttribute(1745027081)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_bCullFace(
                [In(), Out()] ref bool value);
        
        /// <summary>
        /// Returns the format string for axis labels; it is expected to follow
        /// NumberDigitsforLabels, so change the digits first and fetch the format afterwards.
        /// </summary>
        [DispId(1610809414)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string strNumberformatforLabels();
        
        /// <summary>
        /// Sets the shown value range without the usual notifications, for callers that update
        /// several settings and redraw once at the end. Both arguments are ref and may be adjusted
        /// by the component.
        /// </summary>
        [DispId(1610809415)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetMinandMaxValuetoViewQuietly(
            [In(), Out()] ref double dNewMinValuetoView, 
            [In(), Out()] ref double dNewMaxValuetoView);
        
        [DispId(1610809417)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetViewtoDefault();
        
        [DispId(1610809418)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CPointRange getCPointRangeOptions();
        
        /// <summary>
        /// saveProperties and loadProperties come from _ISerializable and have no DispId here, so
        /// they are reached through the interface vtable only. They must be used in matching order
        /// with the same CViewSaver layout, or the loaded values are read into the wrong
        /// properties.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void saveProperties(
                [MarshalAs(UnmanagedType.Interface)] [In(), Out()] ref CViewSaver CViewSaver);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void loadProperties(
                [MarshalAs(UnmanagedType.Interface)] [In(), Out()] ref CViewSaver CViewSaver);
        
        /// <summary>
        /// Prefix added to the stored keys for the next save or load only, which lets several views
        /// share one CViewSaver; set it right before the call it should apply to.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad(
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string value);
    }
}
