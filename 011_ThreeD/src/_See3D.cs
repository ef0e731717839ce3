/*
 * Lets managed code call a COM object through one dual interface. The runtime routes every member
 * to the native implementation; there is no C# body. Members fall into a few kinds. Some are bool,
 * string, numeric and object properties, either as C# properties or as separate get_/set_ methods
 * sharing one dispatch ID. Some are parameterless commands. The rest are bulk-data calls that hand
 * over SAFEARRAYs with counts, origins and spacings. Most parameters are by-reference and marked
 * in/out, so values go to the native side and anything it writes comes back into the caller's
 * variables. Declaration order fixes the vtable slot of each call, so it must be kept.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport with no InterfaceType attribute makes this a dual interface. Early-bound calls use
    /// vtable slots in the order members are declared here, after the IDispatch slots. Inserting,
    /// deleting or reordering a member shifts every later slot and silently calls the wrong native
    /// method. The Guid is the interface ID requested from the object, and FHidden only hides the
    /// interface from type-library browsers.
    /// </summary>
    [ComImport()]
    [Guid("55F5C0E2-C9A3-411B-A985-0A8658A408CA")]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _See3D
    {
        
        /// <summary>
        /// The bool crosses as a VARIANT_BOOL by reference. Because it is In and Out, any value the
        /// native side stores in it is copied back into the caller's variable after the call
        /// returns.
        /// </summary>
        [DispId(1610809398)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setAllowCutsWithElevation([In()] [Out()] ref bool inData);
        
        /// <summary>
        /// Its dispatch ID differs from the setter above, so the two are independent methods rather
        /// than accessors of one COM property. Late-bound callers must invoke each by its own name.
        /// </summary>
        [DispId(1610809399)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool getAllowCutsWithElevation();
        
        /// <summary>
        /// ComAliasName only records the type-library alias for the return type; the value itself
        /// marshals as an ordinary 4-byte float.
        /// </summary>
        [DispId(1610809400)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        float getMaximumPointSize();
        
        /// <summary>
        /// Parameterless commands like this one pass nothing and return nothing. The marshaler
        /// turns a failing HRESULT into a COMException, which is the only way a failure reaches the
        /// caller.
        /// </summary>
        [DispId(1610809401)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5arrangeTheControls();
        
        /// <summary>
        /// Takes its flag by reference like the other setters here. A caller that reuses the
        /// variable afterwards sees whatever the native side left in it.
        /// </summary>
        [DispId(1610809402)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5ShowHideLightingOptions([In()] [Out()] ref bool hideLightingOptions);
        
        [DispId(1610809403)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool v5getHideFrameBasicControls();
        
        [DispId(1610809404)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5setHideFrameBasicControls([In()] [Out()] ref bool inData);
        
        [DispId(1610809405)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool v5getHideFrameMoreOptions();
        
        [DispId(1610809406)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5setHideFrameMoreOptions([In()] [Out()] ref bool inData);
        
        [DispId(1610809407)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool v5getHideHelpButton();
        
        [DispId(1610809408)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5setHideHelpButton([In()] [Out()] ref bool inData);
        
        [DispId(1610809409)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool v5getHideUpperToolbar();
        
        [DispId(1610809410)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5setHideUpperToolbar([In()] [Out()] ref bool inData);
        
        /// <summary>
        /// Parameterless like the other v5do commands that follow; any error comes back as a thrown
        /// COMException rather than a return value.
        /// </summary>
        [DispId(1610809411)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doPrintPicture();
        
        [DispId(1610809412)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doCopytoClipBoard();
        
        [DispId(1610809413)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doSaveImagetoFile();
        
        [DispId(1610809414)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doToggleMovementHelp();
        
        /// <summary>
        /// The single bool is in/out, so the caller passes a variable and may find it changed on
        /// return.
        /// </summary>
        [DispId(1610809415)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doUpdateViewTheDefault([In()] [Out()] ref bool warnUser);
        
        /// <summary>
        /// Only a getter is declared, so no property-put slot exists and managed code cannot assign
        /// this property. The BSTR is converted to a managed string and freed by the marshaler.
        /// </summary>
        [DispId(1745027125)]
        string currentHelpFileName
        {
            [DispId(1745027125)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        /// <summary>
        /// Read-only as well; the getter returns a plain 32-bit int with no special marshaling.
        /// </summary>
        [DispId(1745027124)]
        int currentHelpContextID
        {
            [DispId(1745027124)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// The file name is In only and not by reference, so the callee cannot change the caller's
        /// string. The int after it is in/out and can be written back.
        /// </summary>
        [DispId(1610809418)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setHelpFileAndContextID([In()] [MarshalAs(UnmanagedType.BStr)] string helpfilename, [In()] [Out()] ref int HelpContextID);
        
        /// <summary>
        /// Takes no arguments. Any later use of the object depends on how the native side handles
        /// calls after this one, which this interface does not express.
        /// </summary>
        [DispId(1610809419)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void tearDown();
        
        /// <summary>
        /// The getter returns a SaveViewMode enum, which crosses the boundary as its underlying
        /// integer.
        /// </summary>
        [DispId(1745027123)]
        SaveViewMode currentSaveViewMode
        {
            [DispId(1745027123)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// One of two mode setters declared next to each other. This one takes nothing, while the
        /// next one needs an interface and a flag.
        /// </summary>
        [DispId(1610809420)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setViewModeToFileMode();
        
        /// <summary>
        /// The first argument is an interface pointer passed by reference. The callee receives the
        /// object and could hand back a different reference in the same variable. The bool after it
        /// is in/out too.
        /// </summary>
        [DispId(1610809421)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setToViewDBMode([In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref IHasDBForSavingViews whohasDBForSavingViews, [In()] [Out()] ref bool ensureTableAndColumnsExist);
        
        /// <summary>
        /// The ERROR_LIST value goes in by reference and the message comes back as a BSTR converted
        /// to a managed string.
        /// </summary>
        [DispId(1610809422)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getErrorMessage([In()] [Out()] ref ERROR_LIST ErrorNum);

        /// <summary>
        /// This getter and the setter below share dispatch ID 1745027122. Late-bound clients
        /// therefore see one CurrentViewDirectory property, while early-bound C# sees two methods
        /// in two separate vtable slots.
        /// </summary>
        [DispId(1745027122)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_CurrentViewDirectory();
        
        /// <summary>
        /// The setter takes the string by reference, unlike the C# property setters further down,
        /// which pass it by value.
        /// </summary>
        [DispId(1745027122)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_CurrentViewDirectory([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        /// <summary>
        /// The CViewSaver object is passed as an interface pointer by reference, so the caller's
        /// variable can come back holding a different object.
        /// </summary>
        [DispId(1610809423)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void loadPropertiesFromSaver([In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

        /// <summary>
        /// A null interface pointer from the native side arrives as null, so callers should check
        /// the result before using it.
        /// </summary>
        [DispId(1610809425)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CViewSaver getViewSaverFromFile([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string FileName);
        
        [DispId(1610809426)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void loadViewPropertiesFromFile([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string FileName);
        
        /// <summary>
        /// Both strings are in/out BSTRs, so the callee may rewrite either the file name or the
        /// comment the caller passed.
        /// </summary>
        [DispId(1610809427)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void saveViewPropertiesToFile([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string FileName, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string comment);
        
        /// <summary>
        /// Returns a new managed string built from the BSTR; the comment argument is in/out and can
        /// also be changed by the call.
        /// </summary>
        [DispId(1610809428)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getViewPropertiesInString([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string comment);

        /// <summary>
        /// The get_ and set_ methods for maximumNumberOfShells share dispatch ID 1745027120 and
        /// together form one COM property.
        /// </summary>
        [DispId(1745027120)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int get_maximumNumberOfShells();
        
        [DispId(1745027120)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_maximumNumberOfShells([In()] [Out()] ref int p0);
        
        /// <summary>
        /// Another get_/set_ pair on a shared dispatch ID (1745027119). The setter follows
        /// immediately, so the two occupy adjacent slots.
        /// </summary>
        [DispId(1745027119)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_DebugMode();
        
        [DispId(1745027119)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_DebugMode([In()] [Out()] ref bool p0);
        
        [DispId(1745027118)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_disableAllPainting();
        
        [DispId(1745027118)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_disableAllPainting([In()] [Out()] ref bool p0);

        /// <summary>
        /// The enmShellMode enum crosses as its integer value. The setter below takes it by
        /// reference and can write a different value back.
        /// </summary>
        [DispId(1745027117)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        enmShellMode get_currentShellMode();
        
        [DispId(1745027117)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_currentShellMode([In()] [Out()] ref enmShellMode p0);
        
        /// <summary>
        /// Unlike the get_/set_ method pairs, this is a C# property. Assignment compiles to a COM
        /// property-put with the bool passed by value, and no write-back occurs.
        /// </summary>
        [DispId(1745027116)]
        bool bDrawIsosurfaceBoundary
        {
            [DispId(1745027116)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(1745027116)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Here the setter is declared before the getter. That order fixes their slots and must
        /// stay as written even though the pair shares dispatch ID 1745027115.
        /// </summary>
        [DispId(1745027115)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_bDrawSurfaceBackToFront([In()] [Out()] ref bool p0);
        
        [DispId(1745027115)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_bDrawSurfaceBackToFront();

        [DispId(1745027114)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_bAllowBorderShells();
        
        [DispId(1745027114)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_bAllowBorderShells([In()] [Out()] ref bool p0);
        
        [DispId(1745027113)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_bLogMessagesToFile();
        
        [DispId(1745027113)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_bLogMessagesToFile([In()] [Out()] ref bool p0);
        
        /// <summary>
        /// Typed as object but marshaled as IDispatch. Its members can only be reached by late
        /// binding (dynamic or reflection) unless the caller casts it to an interface the object
        /// implements.
        /// </summary>
        [DispId(1745027112)]
        object pbxToDrawOn
        {
            [DispId(1745027112)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// Despite the get prefix this is a property, not a method. Reading it performs a
        /// property-get and returns an interface pointer typed as clsGISStructurePrints.
        /// </summary>
        [DispId(1745027111)]
        clsGISStructurePrints getClsGISLayers
        {
            [DispId(1745027111)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// A parameterless command with its own dispatch ID, separate from the property methods
        /// around it.
        /// </summary>
        [DispId(1610809433)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Refresh();

        [DispId(1745027110)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_AllowChangeLightingOptions();
        
        [DispId(1745027110)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_AllowChangeLightingOptions([In()] [Out()] ref bool p0);

        /// <summary>
        /// This getter shares dispatch ID 1745027109 with set_AllowShowBasicOptionsFrame further
        /// down. Each keeps its own slot where it is declared, so the pair is not adjacent in the
        /// vtable.
        /// </summary>
        [DispId(1745027109)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_AllowShowBasicOptionsFrame();
        
        /// <summary>
        /// This get/set pair carries a double, not a bool, in both directions; callers pass and
        /// receive a numeric value.
        /// </summary>
        [DispId(1745027108)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_showHideBasicOptionsCheckbox([In()] [Out()] ref double p0);
        
        [DispId(1745027108)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        double get_showHideBasicOptionsCheckbox();
        
        /// <summary>
        /// Same double-valued set/get arrangement as the pair above, on dispatch ID 1745027107.
        /// </summary>
        [DispId(1745027107)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_showHideLightingOptionsCheckbox([In()] [Out()] ref double p0);

        [DispId(1745027107)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        double get_showHideLightingOptionsCheckbox();
        
        [DispId(1745027109)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_AllowShowBasicOptionsFrame([In()] [Out()] ref bool p0);
        
        /// <summary>
        /// A bool get_/set_ pair sharing dispatch ID 1745027106.
        /// </summary>
        [DispId(1745027106)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_FillContainer();
        
        [DispId(1745027106)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_FillContainer([In()] [Out()] ref bool p0);
        
        /// <summary>
        /// The file name and the MAPFILE_TYPE enum are both in/out by reference. The result is an
        /// _IMapLayer interface pointer, which arrives as null if the native side returns none.
        /// </summary>
        [DispId(1610809434)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        _IMapLayer addMapLayer([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string FileName, [In()] [Out()] ref MAPFILE_TYPE MapType);

        [DispId(1745027105)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_bDrawMaps([In()] [Out()] ref bool p0);
        
        [DispId(1745027105)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_bDrawMaps();
        
        /// <summary>
        /// Looks up an _IMapLayer by a string key. A null result surfaces as null, so callers
        /// should check it.
        /// </summary>
        [DispId(1610809435)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        _IMapLayer getMapLayer([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string IDName);
        
        /// <summary>
        /// Takes the same kind of string key as getMapLayer; it returns nothing, so the caller
        /// learns nothing from the call about whether a layer matched.
        /// </summary>
        [DispId(1610809436)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveMapLayerIfThere([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string IDName);

        /// <summary>
        /// Subtitle and Maintitle are each a get_/set_ pair on one dispatch ID, with the setter
        /// taking the BSTR by reference.
        /// </summary>
        [DispId(1745027104)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_Subtitle();
        
        [DispId(1745027104)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_Subtitle([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [DispId(1745027103)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_Maintitle();
        
        [DispId(1745027103)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_Maintitle([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [DispId(1610809437)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setLegendTypeToDefault();
        
        /// <summary>
        /// A bool get_/set_ pair on dispatch ID 1745027102.
        /// </summary>
        [DispId(1745027102)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_bLetUserEditLegend();
        
        [DispId(1745027102)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_bLetUserEditLegend([In()] [Out()] ref bool p0);

        /// <summary>
        /// Returns a ColorLegend interface pointer. The setter below takes one by reference, so the
        /// caller's variable may be replaced on return.
        /// </summary>
        [DispId(1745027101)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ColorLegend get_cLegend();

        [DispId(1745027101)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_cLegend([In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref ColorLegend p0);
        
        /// <summary>
        /// Declared as a C# property with a by-value setter, like bDrawIsosurfaceBoundary.
        /// </summary>
        [DispId(1745027100)]
        bool bUseLighting
        {
            [DispId(1745027100)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(1745027100)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }
        
        [DispId(1745027099)]
        bool bDrawRemediationBlocks
        {
            [DispId(1745027099)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(1745027099)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// An int property with get and by-value set. Nothing in this interface fixes how the
        /// integer is encoded.
        /// </summary>
        [DispId(1745027098)]
        int RemediationColor
        {
            [DispId(1745027098)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(1745027098)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }
        
        [DispId(1745027097)]
        bool bDrawKrigBlocks
        {
            [DispId(1745027097)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(1745027097)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }

        /// <summary>
        /// The setter marshals the managed string to a BSTR by value, so assigning XAxisTitle
        /// cannot alter the caller's string. The attribute order on the setter has no effect.
        /// </summary>
        [DispId(1745027096)]
        string XAxisTitle
        {
            [DispId(1745027096)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(1745027096)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        
        [DispId(1745027094)]
        string YAxisTitle
        {
            [DispId(1745027094)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(1745027094)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        
        [DispId(1745027093)]
        string ZAxisTitle
        {
            [DispId(1745027093)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(1745027093)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In()]
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Read-only here. Changing it goes through setBlocksAndIsosurfaceEnabled, whose two bools
        /// are both in/out.
        /// </summary>
        [DispId(1745027092)]
        bool blocksAndIsosurfaceEnabled
        {
            [DispId(1745027092)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        [DispId(1610809438)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setBlocksAndIsosurfaceEnabled([In()] [Out()] ref bool enabled, [In()] [Out()] ref bool bRedrawNow);
        
        /// <summary>
        /// Parameterless and void, like the v5do commands; any failure is raised as an exception.
        /// </summary>
        [DispId(1610809439)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void updateBlocksAndIsosurfaceEnabledBasedOnValue();
        
        /// <summary>
        /// The method below and the CThreeDGrid property after it use different dispatch IDs and
        /// vtable slots. The interface does not say whether they return the same object.
        /// </summary>
        [DispId(1610809440)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CThreeDGrid getCThreeDGrid();

        [DispId(1745027091)]
        CThreeDGrid CThreeDGrid
        {
            [DispId(1745027091)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Returns a CView3D interface pointer, or null if the native side returns none.
        /// </summary>
        [DispId(1610809441)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CView3D getCView3D();
        
        /// <summary>
        /// Read-only bool property with no setter on this interface.
        /// </summary>
        [DispId(1745027089)]
        bool bBoundingRectangleforGISHasBeenDefined
        {
            [DispId(1745027089)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// The last three parameters are optional with defaults "Default", "" and false, and C#
        /// lets them be left out of a COM call. For example, addPoint(ref x, ref y, ref z, ref v)
        /// sends groupName "Default", pointName "" and doNotRepaintYet false. The four coordinates
        /// and value are in/out doubles.
        /// </summary>
        [DispId(1610809442)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPoint([In()] [Out()] ref double X, [In()] [Out()] ref double Y, [In()] [Out()] ref double Z, [In()] [Out()] ref double Value, [Optional()] [DefaultParameterValue("Default")] [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName, [Optional()] [DefaultParameterValue("")] [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string pointName, [Optional()] [DefaultParameterValue(false)] [In()] [Out()] ref bool doNotRepaintYet);
        
        /// <summary>
        /// Unlike addPoint, groupName, pointName and bTreatZAsDepth are required here and only
        /// doNotRepaintYet is optional (false). The elevation-shift argument crosses as a
        /// SAFEARRAY.
        /// </summary>
        [DispId(1610809443)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPointWithElevationShiftForBorelineZTop([In()] [Out()] ref double X, [In()] [Out()] ref double Y, [In()] [Out()] ref double Z, [In()] [Out()] ref double Value, [In()] [Out()] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string pointName, [In()] [Out()] ref bool bTreatZAsDepth, [Optional()] [DefaultParameterValue(false)] [In()] [Out()] ref bool doNotRepaintYet);
        
        /// <summary>
        /// Every array argument is a System.Array passed by reference as a SAFEARRAY. The callee
        /// could replace any of them wholesale, and groupName has no default in this overload.
        /// </summary>
        [DispId(1610809444)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPointsWithElevationShiftForZAndBorelineZTop([In()] [Out()] ref Array X, [In()] [Out()] ref Array Y, [In()] [Out()] ref Array Z, [In()] [Out()] ref Array Value, [In()] [Out()] ref Array elevation_Shift_At_Each_Point, [In()] [Out()] ref bool bTreatZAsDepth, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
        
        [DispId(1610809445)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPointsWithElevationShiftForBorelineZTop([In()] [Out()] ref Array X, [In()] [Out()] ref Array Y, [In()] [Out()] ref Array Z, [In()] [Out()] ref Array Value, [In()] [Out()] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [In()] [Out()] ref bool bTreatZAsDepth, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
        
        /// <summary>
        /// Only groupName is optional (default "Default"); bTreatZAsDepth must always be supplied.
        /// All four arrays go by reference as SAFEARRAYs.
        /// </summary>
        [DispId(1610809446)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPoints([In()] [Out()] ref Array X, [In()] [Out()] ref Array Y, [In()] [Out()] ref Array Z, [In()] [Out()] ref Array Value, [In()] [Out()] ref bool bTreatZAsDepth, [Optional()] [DefaultParameterValue("Default")] [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
        
        /// <summary>
        /// Adds a bIncludePoint SAFEARRAY ahead of the optional groupName, which again defaults to
        /// "Default".
        /// </summary>
        [DispId(1610809447)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPointsSpecifyInclude([In()] [Out()] ref Array X, [In()] [Out()] ref Array Y, [In()] [Out()] ref Array Z, [In()] [Out()] ref Array Value, [In()] [Out()] ref bool bTreatZAsDepth, [In()] [Out()] ref Array bIncludePoint, [Optional()] [DefaultParameterValue("Default")] [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
        
        /// <summary>
        /// The result is marshaled as a VARIANT. The managed value is whatever boxed type the
        /// VARIANT held, or null when it is empty, so callers must test its type before using it.
        /// </summary>
        [DispId(1610809448)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object deleteElevationGrid([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string gridName, [In()] [Out()] ref bool updateDisplayNow);
        
        /// <summary>
        /// Same VARIANT return convention as deleteElevationGrid.
        /// </summary>
        [DispId(1610809449)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object deleteValue2DGrid([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string gridName, [In()] [Out()] ref bool updateDisplayNow);
        
        /// <summary>
        /// The name, counts, starts, deltas, 2D elevation SAFEARRAY, color and redraw flag are all
        /// in/out. The result is a CElevationGrid interface pointer.
        /// </summary>
        [DispId(1610809450)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CElevationGrid addReplaceElevationGrid([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string gridName, [In()] [Out()] ref int numberXValues, [In()] [Out()] ref double xBegin, [In()] [Out()] ref double x_Delta, [In()] [Out()] ref int numberYValues, [In()] [Out()] ref double yBegin, [In()] [Out()] ref double y_Delta, [In()] [Out()] ref Array elevationData_2D, [In()] [Out()] ref int theColor, [In()] [Out()] ref bool updateDisplayNow);
        
        /// <summary>
        /// Mirrors addReplaceElevationGrid, with quad counts and a trailing double Z in place of a
        /// color. It returns a CValueGrid2D interface pointer.
        /// </summary>
        [DispId(1610809451)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CValueGrid2D addReplaceValueGrid2D([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string gridName, [In()] [Out()] ref int numberQuadsXDirection, [In()] [Out()] ref double xBegin, [In()] [Out()] ref double x_Delta, [In()] [Out()] ref int numberQuadsYDirection, [In()] [Out()] ref double yBegin, [In()] [Out()] ref double y_Delta, [In()] [Out()] ref Array valueData_2D, [In()] [Out()] ref double Z, [In()] [Out()] ref bool updateDisplayNow);
        
        /// <summary>
        /// Both this method and getPointGroup take a group name by reference and return an
        /// _IPointGroup pointer, null if the native side returns none.
        /// </summary>
        [DispId(1610809452)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        _IPointGroup createPointGroup([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
        
        [DispId(1610809453)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        _IPointGroup getPointGroup([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
        
        [DispId(1610809454)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void deletePointGroup([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
        
        /// <summary>
        /// Takes no name, unlike deletePointGroup just above.
        /// </summary>
        [DispId(1610809455)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void deletePointGroups();
        
        /// <summary>
        /// Three in/out SAFEARRAYs. PassValueAndIncludeArrays and PassValueArray below accept the
        /// first two and the first one respectively.
        /// </summary>
        [DispId(1610809456)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void PassArrays([In()] [Out()] ref Array valueArray_1D, [In()] [Out()] ref Array bIncludeArray_1D, [In()] [Out()] ref Array RemediationArray_1D_NotUsedIfbRemediationIsFalse);
        
        [DispId(1610809457)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void PassValueAndIncludeArrays([In()] [Out()] ref Array valueArray_1D, [In()] [Out()] ref Array bIncludeArray_1D);
        
        [DispId(1610809461)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void PassValueArray([In()] [Out()] ref Array valueArray_1D);
        
        /// <summary>
        /// The first ten arguments are required. The optional tail defaults to bRetainCurrentView
        /// false, bUpdateViewToDefault true and XTwiddle, YTwiddle, ZTwiddle 0. A call supplying
        /// only the ten required values sends false, true, 0, 0, 0 for the rest.
        /// </summary>
        [DispId(1610809462)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setupGrid([In()] [Out()] ref int numberXValues, [In()] [Out()] ref int numberYValues, [In()] [Out()] ref double xBegin, [In()] [Out()] ref double yBegin, [In()] [Out()] ref double xDelta, [In()] [Out()] ref double yDelta, [In()] [Out()] ref Array zvalues, [In()] [Out()] ref double dMintoView, [In()] [Out()] ref double dMaxtoView, [In()] [Out()] ref bool bInterpretPositiveZasNegativeZ, [Optional()] [DefaultParameterValue(false)] [In()] [Out()] ref bool bRetainCurrentView, [Optional()] [DefaultParameterValue(true)] [In()] [Out()] ref bool bUpdateViewToDefault, [Optional()] [DefaultParameterValue(0d)] [In()] [Out()] ref double XTwiddle, [Optional()] [DefaultParameterValue(0d)] [In()] [Out()] ref double YTwiddle, [Optional()] [DefaultParameterValue(0d)] [In()] [Out()] ref double ZTwiddle);
        
        /// <summary>
        /// The flag name is an in/out BSTR and the value an in/out bool.
        /// </summary>
        [DispId(1610809463)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setDebugFlag([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string debugFlagName, [In()] [Out()] ref bool debugFlagValue);
        
        /// <summary>
        /// The name parameter is a VARIANT passed by reference (UnmanagedType.Struct on object), so
        /// any boxed type can be supplied. The result is a bool.
        /// </summary>
        [DispId(1610809464)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool getDebugFlagValueNotImplementedYet([In()] [Out()] [MarshalAs(UnmanagedType.Struct)] ref object debugFlagName);
        
        /// <summary>
        /// Same shape as setupGrid, with the required elevation-shift SAFEARRAY placed before the
        /// same optional tail and the same defaults.
        /// </summary>
        [DispId(1610809465)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setupGridWithElevation([In()] [Out()] ref int numberXValues, [In()] [Out()] ref int numberYValues, [In()] [Out()] ref double xBegin, [In()] [Out()] ref double yBegin, [In()] [Out()] ref double xDelta, [In()] [Out()] ref double yDelta, [In()] [Out()] ref Array zvalues, [In()] [Out()] ref double dMintoView, [In()] [Out()] ref double dMaxtoView, [In()] [Out()] ref bool bInterpretPositiveZasNegativeZ, [In()] [Out()] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [Optional()] [DefaultParameterValue(false)] [In()] [Out()] ref bool bRetainCurrentView, [Optional()] [DefaultParameterValue(true)] [In()] [Out()] ref bool bUpdateViewToDefault, [Optional()] [DefaultParameterValue(0d)] [In()] [Out()] ref double XTwiddle, [Optional()] [DefaultParameterValue(0d)] [In()] [Out()] ref double YTwiddle, [Optional()] [DefaultParameterValue(0d)] [In()] [Out()] ref double ZTwiddle);
        
        /// <summary>
        /// These three getters each return a collection interface pointer: CElevationGrids,
        /// CValueGrid2Ds and PointGroups.
        /// </summary>
        [DispId(1610809468)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CElevationGrids getCElevationGrids();
        
        [DispId(1610809469)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CValueGrid2Ds getCValueGrid2Ds();
        
        [DispId(1610809470)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PointGroups getPointGroups();
        
        /// <summary>
        /// Read-only and typed as object over IDispatch, so, like pbxToDrawOn, its members need
        /// late binding or a cast.
        /// </summary>
        [DispId(1745027085)]
        object pbxLegend
        {
            [DispId(1745027085)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// The clsGIS object goes in by reference along with a string key. The optional
        /// bReDrawImmediatelY defaults to false, and the call returns a clsGISStructurePrint
        /// pointer.
        /// </summary>
        [DispId(1610809474)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        clsGISStructurePrint AddGISLayer([In()] [Out()] [MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint clsGIS, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string Key, [Optional()] [DefaultParameterValue(false)] [In()] [Out()] ref bool bReDrawImmediatelY);
        
        [DispId(1610809481)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool getShowingLightingOptions();
        
        /// <summary>
        /// Takes its only bool by reference; no getter shares its dispatch ID, since
        /// getShowingLightingOptions has its own.
        /// </summary>
        [DispId(1610809482)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setShowLightingOptions([In()] [Out()] ref bool bHideLightingOptions);
        
        /// <summary>
        /// The setter precedes the getter, and both share dispatch ID 1745027072; the file name
        /// string goes by reference.
        /// </summary>
        [DispId(1745027072)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_errorLogFile([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [DispId(1745027072)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_errorLogFile();
        
        /// <summary>
        /// The v5do commands from here down each have their own dispatch ID and take no arguments
        /// unless a parameter is shown.
        /// </summary>
        [DispId(1610809510)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doBumpDownIsoLevel();
        
        [DispId(1610809512)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doBumpUpIsoLevel();
        
        [DispId(1610809514)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doChangeBackgroundColor();
        
        [DispId(1610809516)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doUpdatePlot();
        
        [DispId(1610809517)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doZoomIn();
        
        [DispId(1610809518)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doZoomOut();
        
        /// <summary>
        /// Its dispatch ID is negative, outside the range used elsewhere here. -552 is the standard
        /// OLE dispatch ID for an about box, which lets containers find the method by that ID
        /// alone.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ShowAboutBox();
        
        [DispId(1610809551)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setModeDrawIsosurface([In()] [Out()] ref bool bNewVal);
        
        /// <summary>
        /// The only parameter is optional with default false, so UpdateViewToDefault() with no
        /// arguments is a valid call.
        /// </summary>
        [DispId(1610809585)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void UpdateViewToDefault([In()] [Out()] [Optional()] [DefaultParameterValue(false)] ref bool bGetMinMaxViewValues);
        
        /// <summary>
        /// The color goes in as an int by reference. This interface does not define how the integer
        /// is encoded.
        /// </summary>
        [DispId(1610809613)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setBackgroundColorForControls([In()] [Out()] ref int newColor);
        
        [DispId(1610809630)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doFontColorChange([In()] [Out()] ref int theColor);
        
        /// <summary>
        /// A double scale factor passed by reference; the callee can write a changed value back.
        /// </summary>
        [DispId(1610809632)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doFontScaleChange([In()] [Out()] ref double dNewFontScaleFactor);
        
        [DispId(1610809634)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doHideViewOfView();
        
        [DispId(1610809636)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doNewNumberDigits([In()] [Out()] ref int NewNumberDigits);
        
        [DispId(1610809641)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doShowViewOfView();
        
        /// <summary>
        /// Five in/out arguments: a BSTR font name, three bools and an int size. Each can be
        /// changed by the callee.
        /// </summary>
        [DispId(1610809643)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void v5doTitleFontChange([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string strFontName, [In()] [Out()] ref bool bFontBold, [In()] [Out()] ref bool bFontItalic, [In()] [Out()] ref int FontSize, [In()] [Out()] ref bool bUnderline);
        
        /// <summary>
        /// Parameterless and void; errors surface only as exceptions.
        /// </summary>
        [DispId(1610809649)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void redrawAll_IgnoreIfSceneIsMovingOrNot();
        
        /// <summary>
        /// The setter takes a double by reference, and getNorthAngleDegrees returns one. They use
        /// separate dispatch IDs, so they are not one COM property.
        /// </summary>
        [DispId(1610809751)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setNorthAngleDegrees([In()] [Out()] ref double dValue);
        
        [DispId(1610809752)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        double getNorthAngleDegrees();
        
        /// <summary>
        /// A bool setter by reference and a bool getter under separate dispatch IDs. They are the
        /// last two vtable slots, so new members must go after them.
        /// </summary>
        [DispId(1610809753)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setUseColorsAOC([In()] [Out()] ref bool bNewValue);
        
        [DispId(1610809754)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool getUseColorsAOC();
    }
}
