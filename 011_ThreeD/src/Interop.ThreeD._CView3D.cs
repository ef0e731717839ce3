/*
 * Declares the COM interface through which managed code drives a native 3D view object. It covers
 * axis ranges and tick counts, label and color settings, and mirror, isosurface, shell and texture
 * options. It also covers saving, checking, listing and deleting named views through a database
 * holder, and getters for sub-objects such as lighting, scaling, rotation and text. No member has
 * a managed body: the runtime forwards each call to the native object and marshals every argument
 * and result by its MarshalAs attributes, or by type defaults where a member has none. Values read
 * here come from the native object on each access, not from a managed copy.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// COM import of a dual VB-style class interface; the GUID must match the registered type
    /// library or the cast from the coclass fails at runtime. TypeLibType 4304 marks it hidden,
    /// dual and dispatchable, so both vtable and IDispatch calls reach the same members.
    /// </summary>
    [ComImport]
    [Guid("D02EC5A2-9418-485C-9F98-DB024FC7FB04")]
    [TypeLibType(4304)]
    public interface _CView3D
    {
        
        /// <summary>
        /// The DispId must stay identical on the property and both accessors, because late-bound
        /// callers resolve by DispId while early-bound callers go by vtable order.
        /// </summary>
        [DispId(1745027122)]
        SaveViewMode currentSaveViewMode
        {
            // The enum crosses as a 4-byte integer, so if the native side returns a number with no
            // named member, the getter still yields it as a SaveViewMode value. Callers switching
            // on it need a default case.
            [DispId(1745027122)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
            // A late-bound caller reaches this setter with the same DispId as the getter;
            // IDispatch tells the two apart by invoke kind, a property put for this accessor and a
            // property get for the other.
            [DispId(1745027122)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
        }
        
        /// <summary>
        /// Both arguments are by-reference because the exporting class declares them ByRef; callers
        /// must pass variables, and the native side may write back into them.
        /// </summary>
        [DispId(1610809396)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void setToViewDBMode([MarshalAs(UnmanagedType.Interface)] [In] [Out] ref IHasDBForSavingViews whohasDBForSavingViews, [MarshalAs(UnmanagedType.VariantBool)] [In] [Out] ref bool ensureTableAndColumnsExist);
        
        /// <summary>
        /// VariantBool marshals as a 16-bit VARIANT_BOOL where true is -1, not a 4-byte Win32 BOOL;
        /// the attribute must stay or results read as garbage.
        /// </summary>
        [DispId(1610809398)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.VariantBool)]
        bool bViewExistsInDatabase([MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string strViewName);
        
        /// <summary>
        /// The untyped Array is marshalled as a SAFEARRAY whose element type and lower bound come
        /// from the native side, so callers should read its bounds rather than assume a zero base.
        /// </summary>
        [DispId(1610809399)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void loadViewNamesFromDatabase([In] [Out] ref Array returnViewNames);
        
        /// <summary>
        /// Strings travel as BSTR; a null string crosses as a null BSTR, and the by-reference form
        /// lets the callee replace the caller's value.
        /// </summary>
        [DispId(1610809400)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void saveViewDataToDatabase([MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string strViewName, [MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string strData);
        
        /// <summary>
        /// Takes the name in the same by-reference BSTR form as bViewExistsInDatabase and
        /// saveViewDataToDatabase, so one string variable can be checked, saved and deleted in
        /// turn; after the call the variable holds whatever text the native side left in it.
        /// </summary>
        [DispId(1610809401)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void deleteViewFromDatabase([MarshalAs(UnmanagedType.BStr)] [In] [Out] ref string strViewName);
        
        /// <summary>
        /// The SafeArray is declared as IDispatch elements of _ISerializable, so every element
        /// placed in or returned through it must expose that interface.
        /// </summary>
        [DispId(1610809404)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void getThingsThatCanSave_BesidesMe([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(_ISerializable))] [In] [Out] ref Array thingsToSave);
        
        [DispId(1745027120)]
        bool bSyncPointRangeWithIsosurfaceLevel
        {
            [DispId(1745027120)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.VariantBool)]
            get;
            [DispId(1745027120)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.VariantBool)]
            set;
        }
        
        /// <summary>
        /// The setter is declared before the getter here; accessor order fixes vtable order, so
        /// swapping them would call the setter when reading.
        /// </summary>
        [DispId(1745027118)]
        double XAxisMinimum
        {
            // R8 passes the double as its 8-byte IEEE value, so NaN or an infinity reaches the
            // native view unchanged; nothing on the managed side checks the value before it
            // crosses.
            [DispId(1745027118)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.R8)]
            set;
            [DispId(1745027118)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.R8)]
            get;
        }
        
        [DispId(1745027117)]
        double YAxisMinimum
        {
            [DispId(1745027117)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.R8)]
            set;
            [DispId(1745027117)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.R8)]
            get;
        }
        
        [DispId(1745027116)]
        double ZAxisMinimum
        {
            [DispId(1745027116)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.R8)]
            set;
            [DispId(1745027116)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.R8)]
            get;
        }
        
        /// <summary>
        /// I4 carries a signed 32-bit count; zero or negative tick counts are passed through as
        /// they are, and only the native object can reject them.
        /// </summary>
        [DispId(1745027115)]
        int XAxisNumberTicks
        {
            [DispId(1745027115)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
            [DispId(1745027115)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
        }
        
        [DispId(1745027114)]
        int YAxisNumberTicks
        {
            [DispId(1745027114)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
            [DispId(1745027114)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
        }
        
        [DispId(1745027113)]
        int ZAxisNumberTicks
        {
            [DispId(1745027113)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
            [DispId(1745027113)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
        }
        
        /// <summary>
        /// An integer count of digits; strNumberformatforLabels returns a separate BSTR format
        /// string, and nothing on the managed side derives one from the other.
        /// </summary>
        [DispId(1745027112)]
        int NumberDigitsforLabels
        {
            [DispId(1745027112)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
            [DispId(1745027112)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
        }
        
        /// <summary>
        /// bShowMirrors and NumberTimesMirrorsReflect are separate members; the count can be set
        /// while the flag is false, and the interface does not tie one to the other.
        /// </summary>
        [DispId(1745027111)]
        bool bShowMirrors
        {
            [DispId(1745027111)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.VariantBool)]
            get;
            [DispId(1745027111)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.VariantBool)]
            set;
        }
        
        /// <summary>
        /// The color is a bare 32-bit integer with no channel layout given here, so a caller must
        /// supply it in whatever layout the native view uses, and reading it back returns that same
        /// integer form.
        /// </summary>
        [DispId(1745027110)]
        int BackgroundColor
        {
            [DispId(1745027110)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
            [DispId(1745027110)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
        }
        
        [DispId(1745027109)]
        int NumberTimesMirrorsReflect
        {
            [DispId(1745027109)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
            [DispId(1745027109)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
        }
        
        /// <summary>
        /// The property setter takes its value directly, whereas
        /// setModeDrawIsosurface_DoNotRaiseEvents below takes a by-reference bool and so needs a
        /// variable even for a constant.
        /// </summary>
        [DispId(1745027108)]
        bool bDrawIsoSurface
        {
            [DispId(1745027108)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.VariantBool)]
            get;
            [DispId(1745027108)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.VariantBool)]
            set;
        }
        
        /// <summary>
        /// Setter variant that updates the isosurface flag without raising events, for use where
        /// the bDrawIsoSurface setter would otherwise fire change notifications.
        /// </summary>
        [DispId(1610809405)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void setModeDrawIsosurface_DoNotRaiseEvents([MarshalAs(UnmanagedType.VariantBool)] [In] [Out] ref bool inData);
        
        /// <summary>
        /// A plain double with no range declared here; any bound on the cutoff applies only inside
        /// the native view.
        /// </summary>
        [DispId(1745027107)]
        double badPointCutoffIfDrawingIsoSurface
        {
            [DispId(1745027107)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.R8)]
            get;
            [DispId(1745027107)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.R8)]
            set;
        }
        
        /// <summary>
        /// Interface-typed properties hand over a COM reference; the caller shares the object
        /// rather than receiving a copy, so changes made through it act on the view's own options.
        /// </summary>
        [DispId(1745027106)]
        CShellOptions cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary
        {
            [DispId(1745027106)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            // Marshalling as Interface passes the object's COM interface pointer; assigning null
            // sends a null pointer, and a managed object assigned here must be exposable to COM as
            // CShellOptions.
            [DispId(1745027106)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        
        /// <summary>
        /// The three CShellOptions properties hold separate references; assigning one object to two
        /// of them makes both settings share it, so a change made through either shows in both.
        /// </summary>
        [DispId(1745027105)]
        CShellOptions cShellOptions_MultipleShells
        {
            [DispId(1745027105)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [DispId(1745027105)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        
        [DispId(1745027104)]
        CShellOptions cShellOptions_BorderShellLevels
        {
            [DispId(1745027104)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [DispId(1745027104)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }
        
        /// <summary>
        /// Takes any double, including values outside the range set by MinimumValuetoView and
        /// MaximumValuetoView; the interface does not compare them.
        /// </summary>
        [DispId(1745027103)]
        double dLevelToHitIfDrawingIsoSurface
        {
            [DispId(1745027103)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.R8)]
            get;
            [DispId(1745027103)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.R8)]
            set;
        }
        
        /// <summary>
        /// The shell mode is a separate enum value from maximumNumberOfShells; setting the mode
        /// does not by itself set the count from the managed side.
        /// </summary>
        [DispId(1745027095)]
        enmShellMode currentShellMode
        {
            [DispId(1745027095)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
            [DispId(1745027095)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
        }
        
        [DispId(1745027094)]
        int maximumNumberOfShells
        {
            [DispId(1745027094)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
            [DispId(1745027094)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
        }
        
        /// <summary>
        /// Accessor methods return live sub-objects of the view; each returned runtime callable
        /// wrapper holds a COM reference until it is released or collected.
        /// </summary>
        [DispId(1610809406)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        See3D getSee3D();
        
        /// <summary>
        /// Repeated calls that return the same native object give back the same runtime callable
        /// wrapper, because the runtime caches wrappers by COM identity; once
        /// Marshal.ReleaseComObject drops its count to zero, every other holder of that wrapper is
        /// left with a detached object.
        /// </summary>
        [DispId(1610809407)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CLighting getCLighting();
        
        [DispId(1610809408)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CScaling getCScaling();
        
        [DispId(1610809409)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CRotation getCRotation();
        
        [DispId(1610809410)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CTranslation getCTranslation();
        
        [DispId(1610809411)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CPerspective getCPerspective();
        
        [DispId(1610809412)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        clsText3DOpenGL getClsText3DOpenGL();
        
        /// <summary>
        /// Enum-typed members marshal as I4, so enmPlane values must match the numeric values in
        /// the type library. Setter precedes getter for vtable order.
        /// </summary>
        [DispId(1745027084)]
        enmPlane enmWhichPlaneToPasteTextureOn
        {
            [DispId(1745027084)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.I4)]
            set;
            [DispId(1745027084)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.I4)]
            get;
        }
        
        /// <summary>
        /// The texture height and width repeat counts are set separately through this property and
        /// the next; since both are doubles, a fractional count such as 2.5 can be passed.
        /// </summary>
        [DispId(1745027083)]
        double NumberTimesTextureHeightFitsinBoundingCube
        {
            [DispId(1745027083)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.R8)]
            set;
            [DispId(1745027083)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.R8)]
            get;
        }
        
        [DispId(1745027082)]
        double NumberTimesTextureWidthFitsinBoundingCube
        {
            [DispId(1745027082)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.R8)]
            set;
            [DispId(1745027082)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.R8)]
            get;
        }
        
        /// <summary>
        /// Takes no arguments and returns nothing, so its effect comes only from state the native
        /// view already holds and can be seen only by reading other members afterwards.
        /// </summary>
        [DispId(1610809413)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetAxesColorsBasedOnCurrentValueOfBackground();
        
        [DispId(1745027081)]
        bool bCullFace
        {
            [DispId(1745027081)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.VariantBool)]
            get;
            [DispId(1745027081)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.VariantBool)]
            set;
        }
        
        /// <summary>
        /// Returns a BSTR that the marshaller frees after copying it into a managed string.
        /// </summary>
        [DispId(1610809414)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string strNumberformatforLabels();
        
        /// <summary>
        /// Updates both ends of the viewed value range in one call without raising events; both
        /// values are passed by reference as the native signature requires.
        /// </summary>
        [DispId(1610809415)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetMinandMaxValuetoViewQuietly([MarshalAs(UnmanagedType.R8)] [In] [Out] ref double dNewMinValuetoView, [MarshalAs(UnmanagedType.R8)] [In] [Out] ref double dNewMaxValuetoView);
        
        /// <summary>
        /// Like the method above, it has no arguments or result; whatever it resets must be read
        /// back through the individual properties to see the new values.
        /// </summary>
        [DispId(1610809417)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetViewtoDefault();
        
        /// <summary>
        /// Unlike the shell options, the point range options have no setter here, so callers can
        /// change them only through the returned object.
        /// </summary>
        [DispId(1610809418)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CPointRange getCPointRangeOptions();
        /// <summary>
        /// From here on, members carry only a DispId, without MethodImpl or MarshalAs; the runtime
        /// still implements them, and each type falls back to its default COM marshalling.
        /// </summary>
        [DispId(0x68030100)]
        CClippingPlaneInfo clipPlaneInfo { get; }
        /// <summary>
        /// Declared read-only, so within this interface the holder can be handed to the view only
        /// as an argument, as setToViewDBMode does with its first parameter.
        /// </summary>
        [DispId(0x68030101)]
        IHasDBForSavingViews whohasDBForSavingViews { get; }
        /// <summary>
        /// Sets one end of the viewed value range per call; to change both ends in one step,
        /// SetMinandMaxValuetoViewQuietly takes them together.
        /// </summary>
        [DispId(0x68030102)]
        double MinimumValuetoView { get; set; }
        [DispId(0x68030103)]
        double MaximumValuetoView { get; set; }
        /// <summary>
        /// A plain double with no declared range; any clamping into a valid transparency range
        /// happens only in the native view.
        /// </summary>
        [DispId(0x68030104)]
        double Alpha_for_Transparency { get; set; }
        /// <summary>
        /// Pairs with XAxisMinimum declared earlier. The managed side does not keep the minimum
        /// below the maximum, so for example a minimum of 5 and a maximum of 2 are passed as given.
        /// </summary>
        [DispId(0x68030105)]
        double XAxisMaximum { get; set; }
        [DispId(0x68030106)]
        double YAxisMaximum { get; set; }
        [DispId(0x68030107)]
        double ZAxisMaximum { get; set; }
        /// <summary>
        /// Returns a CView3D reference through a getter only; the interface gives no way to replace
        /// that view.
        /// </summary>
        [DispId(0x68030108)]
        CView3D CView3DforViewofView { get; }
        /// <summary>
        /// Without MarshalAs, a bool in a COM interface member uses the COM default, VARIANT_BOOL,
        /// matching the explicitly attributed bool members above; the same holds for the flags that
        /// follow.
        /// </summary>
        [DispId(0x68030109)]
        bool bAutoUpdateZFar { get; set; }
        [DispId(0x6803010a)]
        bool bDrawCubesWhenMoving { get; set; }
        [DispId(0x6803010b)]
        bool bDrawGISMapWhenMoving { get; set; }
        [DispId(0x6803010c)]
        bool bTransparencyDependsonValue { get; set; }
    }
}
