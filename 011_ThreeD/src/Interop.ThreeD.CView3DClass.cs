/*
 * Declares a managed wrapper for a COM class in which every member is extern and has no managed
 * body, so each method call, property access and event subscription is handed by the runtime to
 * the underlying COM object. The class declares no fields: all state lives in the COM object, and
 * properties read or change it there. Values cross the boundary through the marshaling declared on
 * each parameter: BSTR strings, SAFEARRAYs and interface pointers. Parameters marked ref with In
 * and Out travel both ways, so the component can overwrite the caller's variables. The class
 * implements four interfaces, and an event source interface feeds the four events.
 */
namespace ThreeD
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport together with the Guid means that using new on this class asks COM to create the
    /// object registered under that CLSID instead of running a managed constructor.
    /// ClassInterfaceType.None stops the runtime from generating a class interface, so callers work
    /// through the implemented interfaces. The ComSourceInterfaces string is a list ended by a
    /// double null and names a single source interface, whose callbacks are surfaced through the
    /// event members below.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("238BCD13-5A06-4E2B-8CB0-5BF08E21B877")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComSourceInterfacesAttribute("ThreeD.__CView3D\0\0")]
    public class CView3DClass : _CView3D, CView3D, __CView3D_Event, _ISerializable
    {
        public virtual extern event __CView3D_SetViewtoDefaultEventHandler SetViewtoDefault;
        public virtual extern event __CView3D_CView3DChangedEventHandler CView3DChanged;
        public virtual extern event __CView3D_NewMinimumViewValueEventHandler NewMinimumViewValue;
        public virtual extern event __CView3D_NewMaximumViewValueEventHandler NewMaximumViewValue;

        
        /// <summary>
        /// The DispId is the member identifier used for late-bound IDispatch calls. DispIdAttribute
        /// and DispId are the same attribute written in two ways, so mixing the two spellings in
        /// this class changes nothing.
        /// </summary>
        [DispIdAttribute(1745027122)]
        public virtual extern SaveViewMode currentSaveViewMode
        {
            // InternalCall with MethodCodeType.Runtime means the runtime supplies the accessor
            // stub that forwards to the COM interface. There is no managed logic to step into, and
            // range checks, if any, happen inside the component.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Both arguments are passed by reference and marshaled in both directions. The caller must
        /// therefore pass variables rather than literals, and should expect the component to
        /// possibly replace the interface reference or flip the flag on return. The interface
        /// travels as a raw COM interface pointer.
        /// </summary>
        [DispId(1610809396)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void setToViewDBMode(
                [MarshalAs(UnmanagedType.Interface)] [In(), Out()] ref IHasDBForSavingViews whohasDBForSavingViews, 
                [In(), Out()] ref bool ensureTableAndColumnsExist);
        
        /// <summary>
        /// The name is sent as a BSTR, and whatever string the component leaves in the BSTR is
        /// written back into the caller's variable. The caller should therefore not reuse that
        /// variable on the assumption that it is unchanged.
        /// </summary>
        [DispId(1610809398)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool bViewExistsInDatabase(
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string strViewName);
        
        /// <summary>
        /// Nothing is returned directly; the result comes back by replacing the caller's array
        /// through the ref parameter. Passing null is allowed by the signature, and the caller
        /// reads the array only after the call.
        /// </summary>
        [DispId(1610809399)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void loadViewNamesFromDatabase(
                [In(), Out()] ref System.Array returnViewNames);
        
        /// <summary>
        /// Both strings are marshaled as BSTRs in and out. The view name and the data are separate
        /// arguments, so the component receives them in a single call rather than through two
        /// steps.
        /// </summary>
        [DispId(1610809400)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void saveViewDataToDatabase(
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string strViewName, 
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string strData);
        
        /// <summary>
        /// The name is marshaled by ref as a BSTR, matching the other view-name methods, so the
        /// same variable handling applies.
        /// </summary>
        [DispId(1610809401)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void deleteViewFromDatabase(
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string strViewName);
        
        /// <summary>
        /// The array is marshaled as a SAFEARRAY whose elements are IDispatch pointers, exposed on
        /// the managed side typed as _ISerializable. Because it is passed by ref, the component can
        /// hand back a different array, and the caller should read the returned reference instead
        /// of the one it passed in.
        /// </summary>
        [DispId(1610809404)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void getThingsThatCanSave_BesidesMe(
                [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(_ISerializable))] [In(), Out()] ref System.Array thingsToSave);
        
        /// <summary>
        /// A boolean property forwarded to the COM object. Its value and any effect on other
        /// properties are handled entirely inside the component.
        /// </summary>
        [DispIdAttribute(1745027120)]
        public virtual extern bool bSyncPointRangeWithIsosurfaceLevel
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The minimum for each axis is settable on its own, apart from the maximums declared
        /// further down, so managed code cannot make sure that a minimum stays below its maximum.
        /// </summary>
        [DispIdAttribute(1745027118)]
        public virtual extern double XAxisMinimum
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027117)]
        public virtual extern double YAxisMinimum
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027116)]
        public virtual extern double ZAxisMinimum
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The tick counts are plain int values passed through unchanged. Zero or negative values
        /// are not rejected on the managed side.
        /// </summary>
        [DispIdAttribute(1745027115)]
        public virtual extern int XAxisNumberTicks
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027114)]
        public virtual extern int YAxisNumberTicks
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027113)]
        public virtual extern int ZAxisNumberTicks
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// An int passed straight through to the component. Any formatting based on it is produced
        /// by the component and can be read back as text through strNumberformatforLabels.
        /// </summary>
        [DispIdAttribute(1745027112)]
        public virtual extern int NumberDigitsforLabels
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027111)]
        public virtual extern bool bShowMirrors
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The colour travels as a plain int. SetAxesColorsBasedOnCurrentValueOfBackground takes no
        /// arguments, so any background it uses must already have been set here on the component
        /// before that method is called.
        /// </summary>
        [DispIdAttribute(1745027110)]
        public virtual extern int BackgroundColor
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027109)]
        public virtual extern int NumberTimesMirrorsReflect
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027108)]
        public virtual extern bool bDrawIsoSurface
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The flag is passed by ref In and Out, so a literal cannot be given, and the component
        /// may write back to it. This is a separate entry point from the bDrawIsoSurface setter,
        /// and any difference in event behaviour is decided by the component.
        /// </summary>
        [DispId(1610809405)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void setModeDrawIsosurface_DoNotRaiseEvents(
                [In(), Out()] ref bool inData);
        
        [DispIdAttribute(1745027107)]
        public virtual extern double badPointCutoffIfDrawingIsoSurface
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// The getter returns a COM interface reference and the setter hands one to the component.
        /// Managed code cannot tell whether the component stores the same object or a copy of it.
        /// </summary>
        [DispIdAttribute(1745027106)]
        public virtual extern CShellOptions cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027105)]
        public virtual extern CShellOptions cShellOptions_MultipleShells
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027104)]
        public virtual extern CShellOptions cShellOptions_BorderShellLevels
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027103)]
        public virtual extern double dLevelToHitIfDrawingIsoSurface
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027095)]
        public virtual extern enmShellMode currentShellMode
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027094)]
        public virtual extern int maximumNumberOfShells
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Each getter below returns an interface pointer wrapped in a runtime callable wrapper. If
        /// the underlying object must be released at a known time, Marshal.ReleaseComObject is the
        /// means to do it.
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
        public virtual extern enmPlane enmWhichPlaneToPasteTextureOn
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027083)]
        public virtual extern double NumberTimesTextureHeightFitsinBoundingCube
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        [DispIdAttribute(1745027082)]
        public virtual extern double NumberTimesTextureWidthFitsinBoundingCube
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Takes no arguments, so it works only from state already held by the COM object. Calling
        /// it before BackgroundColor has been set gives it nothing new to act on.
        /// </summary>
        [DispId(1610809413)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetAxesColorsBasedOnCurrentValueOfBackground();
        
        [DispIdAttribute(1745027081)]
        public virtual extern bool bCullFace
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Written as a method rather than a property. The returned BSTR is converted to a managed
        /// string on every call.
        /// </summary>
        [DispId(1610809414)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string strNumberformatforLabels();
        
        /// <summary>
        /// Both values are passed by ref and can be written back by the component. After the call,
        /// the caller's variables hold whatever the component left in them, which may differ from
        /// what was passed.
        /// </summary>
        [DispId(1610809415)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetMinandMaxValuetoViewQuietly(
            [In(), Out()] ref double dNewMinValuetoView, 
            [In(), Out()] ref double dNewMaxValuetoView);
        
        /// <summary>
        /// Implemented explicitly because a class cannot have a method with the same name as the
        /// SetViewtoDefault event. Callers must first cast the object to _CView3D to invoke it.
        /// </summary>
        [DispId(1610809417)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void _CView3D.SetViewtoDefault();
        
        [DispId(1610809418)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CPointRange getCPointRangeOptions();
        
        /// <summary>
        /// Saving and loading both take the saver by ref In and Out, so the component may replace
        /// the caller's reference. These members carry no DispId, so they are bound through the
        /// vtable of whatever interface they implement.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void saveProperties(
                [MarshalAs(UnmanagedType.Interface)] [In(), Out()] ref CViewSaver CViewSaver);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void loadProperties(
                [MarshalAs(UnmanagedType.Interface)] [In(), Out()] ref CViewSaver CViewSaver);
        
        /// <summary>
        /// A getter and setter written as two separate methods instead of a property. The setter
        /// takes its string by ref, so a variable must be passed, and the component may change it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad(
                [MarshalAs(UnmanagedType.BStr)] [In(), Out()] ref string value);

        /// <summary>
        /// Read-only on the managed side: only a getter is declared, so the clipping information
        /// cannot be replaced from here.
        /// </summary>
        [DispId(0x68030100)]
        public virtual extern CClippingPlaneInfo clipPlaneInfo { get; }

        /// <summary>
        /// Only a getter is declared here. The reference itself can only be supplied through the
        /// ref argument of setToViewDBMode.
        /// </summary>
        [DispId(0x68030101)]
        public virtual extern IHasDBForSavingViews whohasDBForSavingViews { get; }

        /// <summary>
        /// The minimum and maximum values are separate settable properties. Setting them one at a
        /// time leaves a moment where only one of the two has changed, which
        /// SetMinandMaxValuetoViewQuietly avoids by taking both in one call.
        /// </summary>
        [DispId(0x68030102)]
        public virtual extern double MinimumValuetoView { get; set; }

        [DispId(0x68030103)]
        public virtual extern double MaximumValuetoView { get; set; }

        [DispId(0x68030104)]
        public virtual extern double Alpha_for_Transparency { get; set; }

        [DispId(0x68030105)]
        public virtual extern double XAxisMaximum { get; set; }

        [DispId(0x68030106)]
        public virtual extern double YAxisMaximum { get; set; }

        [DispId(0x68030107)]
        public virtual extern double ZAxisMaximum { get; set; }

        /// <summary>
        /// A read-only property that returns another CView3D interface reference from the
        /// component.
        /// </summary>
        [DispId(0x68030108)]
        public virtual extern CView3D CView3DforViewofView { get; }

        [DispId(0x68030109)]
        public virtual extern bool bAutoUpdateZFar { get; set; }

        [DispId(0x6803010a)]
        public virtual extern bool bDrawCubesWhenMoving { get; set; }

        [DispId(0x6803010b)]
        public virtual extern bool bDrawGISMapWhenMoving { get; set; }

        /// <summary>
        /// A boolean passed straight through to the component, in the same way as the other flags
        /// in this group.
        /// </summary>
        [DispId(0x6803010c)]
        public virtual extern bool bTransparencyDependsonValue { get; set; }
    }
}
