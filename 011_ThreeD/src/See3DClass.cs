/*
 * Declares the managed face of a COM 3D viewer control so that .NET code can create it and call
 * into it. Because the class is marked ComImport, the runtime creates the COM object registered
 * under the class Guid. Every member is extern with no managed body, and each call goes to that
 * object through the implemented interfaces. Data reaches the viewer through the point adders,
 * setupGrid and the grid, map-layer and GIS-layer adders, while view state moves through
 * CViewSaver objects, files and strings. Six events come back from the COM side through the
 * __See3D source interface.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace ThreeD
{
    /// <summary>
    /// The Guid is the class identifier used to create the COM object. ComSourceInterfaces takes a
    /// null-separated list of event interface names, and the trailing nulls end that list after its
    /// single entry. ClassInterfaceType.None stops the runtime from generating a class interface,
    /// so calls bind through the listed interfaces.
    /// </summary>
    [Guid("B6D52D18-B5B9-40FA-AA79-1D9B867F4662")]
    [ComSourceInterfaces("ThreeD.__See3D\0\0")]
    [TypeLibType(32)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class See3DClass : _See3D, See3D, __See3D_Event, _IStatusLogger, _ISerializable
    {
        /// <summary>
        /// Adding a handler to one of these extern events hooks it to the COM object's outgoing
        /// __See3D interface, so the handler runs whenever the COM side raises that event, on
        /// whatever thread the COM object uses. NeedArrays, NeedValueAndIncludeArrays and
        /// NeedValueArray line up by name with PassArrays, PassValueAndIncludeArrays and
        /// PassValueArray further down.
        /// </summary>
        public virtual extern event __See3D_NeedArraysEventHandler NeedArrays;
        public virtual extern event __See3D_NeedValueAndIncludeArraysEventHandler NeedValueAndIncludeArrays;
        public virtual extern event __See3D_NeedValueArrayEventHandler NeedValueArray;
        public virtual extern event __See3D_AnnounceMessageEventHandler AnnounceMessage;
        public virtual extern event __See3D_CView3DChangedEventHandler CView3DChanged;
        /// <summary>
        /// dataPointPicked and CView3DChanged carry no data through this declaration; their
        /// arguments are fixed by the delegate types named here.
        /// </summary>
        public virtual extern event __See3D_dataPointPickedEventHandler dataPointPicked;

        /// <summary>
        /// Like most setters in this class, this one takes its bool by reference in both
        /// directions, so the caller passes a variable, and the COM side may write a value back
        /// into it before the call returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809398)]
        public virtual extern void setAllowCutsWithElevation([In][Out] ref bool inData);

        /// <summary>
        /// Each getter here has its own DispId, one apart from its setter's, so the two are
        /// separate COM methods rather than one COM property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809399)]
        public virtual extern bool getAllowCutsWithElevation();

        /// <summary>
        /// The ComAliasName only records the type library's VBOpenGL.GLfloat alias; in managed code
        /// the result is a plain 32-bit float.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: ComAliasName("VBOpenGL.GLfloat")]
        [DispId(1610809400)]
        public virtual extern float getMaximumPointSize();

        /// <summary>
        /// The v5get/v5set Hide pairs below follow the same pattern as the AllowCutsWithElevation
        /// pair: distinct consecutive DispIds, a bool getter and a ref bool setter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809401)]
        public virtual extern void v5arrangeTheControls();

        /// <summary>
        /// The order of the DispId and MethodImpl attributes varies throughout the class and has no
        /// effect; binding goes by the DispId value alone.
        /// </summary>
        [DispId(1610809402)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5ShowHideLightingOptions([In][Out] ref bool hideLightingOptions);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809403)]
        public virtual extern bool v5getHideFrameBasicControls();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809404)]
        public virtual extern void v5setHideFrameBasicControls([In][Out] ref bool inData);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809405)]
        public virtual extern bool v5getHideFrameMoreOptions();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809406)]
        public virtual extern void v5setHideFrameMoreOptions([In][Out] ref bool inData);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809407)]
        public virtual extern bool v5getHideHelpButton();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809408)]
        public virtual extern void v5setHideHelpButton([In][Out] ref bool inData);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809409)]
        public virtual extern bool v5getHideUpperToolbar();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809410)]
        public virtual extern void v5setHideUpperToolbar([In][Out] ref bool inData);

        /// <summary>
        /// v5doPrintPicture, v5doCopytoClipBoard, v5doSaveImagetoFile and v5doToggleMovementHelp
        /// take no arguments and return nothing, so any outcome is visible only in the control or
        /// its output.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809411)]
        public virtual extern void v5doPrintPicture();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809412)]
        public virtual extern void v5doCopytoClipBoard();

        [DispId(1610809413)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5doSaveImagetoFile();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809414)]
        public virtual extern void v5doToggleMovementHelp();

        /// <summary>
        /// warnUser goes across by reference, so a value the COM side writes into it comes back in
        /// the caller's variable.
        /// </summary>
        [DispId(1610809415)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5doUpdateViewTheDefault([In][Out] ref bool warnUser);

        /// <summary>
        /// helpfilename is marked In only, so it is sent as a BStr and never copied back, while
        /// HelpContextID is ref and can be rewritten. currentHelpFileName and currentHelpContextID
        /// at the end have no setters, so among the members shown, only this method takes a help
        /// file name and a context ID.
        /// </summary>
        [DispId(1610809418)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setHelpFileAndContextID([In][MarshalAs(UnmanagedType.BStr)] string helpfilename, [In][Out] ref int HelpContextID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809419)]
        public virtual extern void tearDown();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809420)]
        public virtual extern void setViewModeToFileMode();

        /// <summary>
        /// The IHasDBForSavingViews argument is an interface pointer passed by reference, so the
        /// callee can replace the object the caller's variable refers to. currentSaveViewMode is
        /// read-only and offers no way to set the save mode directly.
        /// </summary>
        [DispId(1610809421)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setToViewDBMode([In][Out][MarshalAs(UnmanagedType.Interface)] ref IHasDBForSavingViews whohasDBForSavingViews, [In][Out] ref bool ensureTableAndColumnsExist);

        /// <summary>
        /// ErrorNum is an ERROR_LIST value passed by reference; the message comes back as a BStr
        /// converted to a managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809422)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getErrorMessage([In][Out] ref ERROR_LIST ErrorNum);

        /// <summary>
        /// get_CurrentViewDirectory and set_CurrentViewDirectory share DispId 1745027122, so
        /// together they are one COM property exposed as two methods. Every get_/set_ pair below
        /// follows this rule, and the setter takes its new value by ref rather than through a C#
        /// property setter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027122)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_CurrentViewDirectory();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027122)]
        public virtual extern void set_CurrentViewDirectory([In][Out][MarshalAs(UnmanagedType.BStr)] ref string p0);

        /// <summary>
        /// The CViewSaver passed here is the same type that getViewSaverFromFile returns and that
        /// saveProperties and loadProperties take. A caller can therefore read a saver from a file,
        /// inspect it, then apply it in a separate step.
        /// </summary>
        [DispId(1610809423)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void loadPropertiesFromSaver([In][Out][MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

        /// <summary>
        /// FileName is passed by reference, so the string variable handed in may be replaced by the
        /// callee before this returns the saver.
        /// </summary>
        [DispId(1610809425)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CViewSaver getViewSaverFromFile([In][Out][MarshalAs(UnmanagedType.BStr)] ref string FileName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809426)]
        public virtual extern void loadViewPropertiesFromFile([In][Out][MarshalAs(UnmanagedType.BStr)] ref string FileName);

        /// <summary>
        /// Both the file name and the comment go across by ref as BStr strings, so either caller
        /// variable may come back changed.
        /// </summary>
        [DispId(1610809427)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void saveViewPropertiesToFile([In][Out][MarshalAs(UnmanagedType.BStr)] ref string FileName, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string comment);

        /// <summary>
        /// Returns the view properties as a string rather than writing a file; the comment argument
        /// travels the same way as in saveViewPropertiesToFile.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809428)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getViewPropertiesInString([In][Out][MarshalAs(UnmanagedType.BStr)] ref string comment);

        /// <summary>
        /// maximumNumberOfShells is a 32-bit int property split into get_ and set_ methods under
        /// DispId 1745027120.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027120)]
        public virtual extern int get_maximumNumberOfShells();

        [DispId(1745027120)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_maximumNumberOfShells([In][Out] ref int p0);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027119)]
        public virtual extern bool get_DebugMode();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027119)]
        public virtual extern void set_DebugMode([In][Out] ref bool p0);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027118)]
        public virtual extern bool get_disableAllPainting();

        [DispId(1745027118)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_disableAllPainting([In][Out] ref bool p0);

        /// <summary>
        /// The shell mode crosses as the enmShellMode enum, so callers pass a variable of that enum
        /// type to the setter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027117)]
        public virtual extern enmShellMode get_currentShellMode();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027117)]
        public virtual extern void set_currentShellMode([In][Out] ref enmShellMode p0);

        /// <summary>
        /// Here the setter is declared before the getter; declaration order is irrelevant because
        /// both bind to DispId 1745027115.
        /// </summary>
        [DispId(1745027115)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bDrawSurfaceBackToFront([In][Out] ref bool p0);

        [DispId(1745027115)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_bDrawSurfaceBackToFront();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027114)]
        public virtual extern bool get_bAllowBorderShells();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027114)]
        public virtual extern void set_bAllowBorderShells([In][Out] ref bool p0);

        [DispId(1745027113)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_bLogMessagesToFile();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027113)]
        public virtual extern void set_bLogMessagesToFile([In][Out] ref bool p0);

        /// <summary>
        /// Refresh takes no arguments; whether it repaints at once is decided on the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809433)]
        public virtual extern void Refresh();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027110)]
        public virtual extern bool get_AllowChangeLightingOptions();

        [DispId(1745027110)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_AllowChangeLightingOptions([In][Out] ref bool p0);

        /// <summary>
        /// The getter for AllowShowBasicOptionsFrame is here, and its setter with the same DispId
        /// 1745027109 comes after the two checkbox pairs below.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027109)]
        public virtual extern bool get_AllowShowBasicOptionsFrame();

        /// <summary>
        /// Both showHide…Checkbox properties are typed double, not bool, so the setter needs a
        /// double variable.
        /// </summary>
        [DispId(1745027108)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_showHideBasicOptionsCheckbox([In][Out] ref double p0);

        [DispId(1745027108)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_showHideBasicOptionsCheckbox();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027107)]
        public virtual extern void set_showHideLightingOptionsCheckbox([In][Out] ref double p0);

        [DispId(1745027107)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_showHideLightingOptionsCheckbox();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027109)]
        public virtual extern void set_AllowShowBasicOptionsFrame([In][Out] ref bool p0);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027106)]
        public virtual extern bool get_FillContainer();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027106)]
        public virtual extern void set_FillContainer([In][Out] ref bool p0);

        /// <summary>
        /// MapType is an enum passed by reference along with the file name; the new layer comes
        /// back as an _IMapLayer interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809434)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern _IMapLayer addMapLayer([In][Out][MarshalAs(UnmanagedType.BStr)] ref string FileName, [In][Out] ref MAPFILE_TYPE MapType);

        [DispId(1745027105)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_bDrawMaps([In][Out] ref bool p0);

        [DispId(1745027105)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_bDrawMaps();

        /// <summary>
        /// Looks a layer up by IDName; the same string type is used by RemoveMapLayerIfThere to
        /// drop one.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809435)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern _IMapLayer getMapLayer([In][Out][MarshalAs(UnmanagedType.BStr)] ref string IDName);

        [DispId(1610809436)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RemoveMapLayerIfThere([In][Out][MarshalAs(UnmanagedType.BStr)] ref string IDName);

        /// <summary>
        /// Subtitle and Maintitle are string properties, each split into a get_ method returning a
        /// BStr and a set_ method taking one by ref.
        /// </summary>
        [DispId(1745027104)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string get_Subtitle();

        [DispId(1745027104)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Subtitle([In][Out][MarshalAs(UnmanagedType.BStr)] ref string p0);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027103)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Maintitle();

        [DispId(1745027103)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Maintitle([In][Out][MarshalAs(UnmanagedType.BStr)] ref string p0);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809437)]
        public virtual extern void setLegendTypeToDefault();

        [DispId(1745027102)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool get_bLetUserEditLegend();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027102)]
        public virtual extern void set_bLetUserEditLegend([In][Out] ref bool p0);

        /// <summary>
        /// cLegend is an interface-valued property, so getting it returns a reference to a COM
        /// ColorLegend object, and setting it passes one in by ref.
        /// </summary>
        [DispId(1745027101)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ColorLegend get_cLegend();

        [DispId(1745027101)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_cLegend([In][Out][MarshalAs(UnmanagedType.Interface)] ref ColorLegend p0);

        /// <summary>
        /// Both flags go by ref; the blocksAndIsosurfaceEnabled property further down is read-only,
        /// so setting that state goes through a method call.
        /// </summary>
        [DispId(1610809438)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setBlocksAndIsosurfaceEnabled([In][Out] ref bool enabled, [In][Out] ref bool bRedrawNow);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809439)]
        public virtual extern void updateBlocksAndIsosurfaceEnabledBasedOnValue();

        /// <summary>
        /// getCThreeDGrid and the read-only CThreeDGrid property both return a CThreeDGrid but
        /// carry different DispIds, so they are separate COM members.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809440)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CThreeDGrid getCThreeDGrid();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809441)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CView3D getCView3D();

        /// <summary>
        /// The last three parameters are optional with defaults. A call that supplies only X, Y, Z
        /// and Value sends groupName "Default" and doNotRepaintYet false, so the point goes into
        /// the group named Default, and the repaint flag is not set.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809442)]
        public virtual extern void addPoint([In][Out] ref double X, [In][Out] ref double Y, [In][Out] ref double Z, [In][Out] ref double Value, [Optional][In][Out][DefaultParameterValue("Default")][MarshalAs(UnmanagedType.BStr)] ref string groupName, [Optional][In][Out][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] ref string pointName, [Optional][In][Out][DefaultParameterValue(false)] ref bool doNotRepaintYet);

        /// <summary>
        /// Array parameters marshal as COM SAFEARRAYs by reference, so their element types must be
        /// ones COM can carry, and the callee may replace the array. Only doNotRepaintYet is
        /// optional here; group and point names must be given.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809443)]
        public virtual extern void addPointWithElevationShiftForBorelineZTop([In][Out] ref double X, [In][Out] ref double Y, [In][Out] ref double Z, [In][Out] ref double Value, [In][Out] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string groupName, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string pointName, [In][Out] ref bool bTreatZAsDepth, [Optional][In][Out][DefaultParameterValue(false)] ref bool doNotRepaintYet);

        /// <summary>
        /// Differs from addPointsWithElevationShiftForBorelineZTop only in the name of its fifth
        /// array, which names a shift at each point rather than one indexed by X and Y.
        /// </summary>
        [DispId(1610809444)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void addPointsWithElevationShiftForZAndBorelineZTop([In][Out] ref Array X, [In][Out] ref Array Y, [In][Out] ref Array Z, [In][Out] ref Array Value, [In][Out] ref Array elevation_Shift_At_Each_Point, [In][Out] ref bool bTreatZAsDepth, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string groupName);

        [DispId(1610809445)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void addPointsWithElevationShiftForBorelineZTop([In][Out] ref Array X, [In][Out] ref Array Y, [In][Out] ref Array Z, [In][Out] ref Array Value, [In][Out] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [In][Out] ref bool bTreatZAsDepth, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string groupName);

        /// <summary>
        /// groupName defaults to "Default", so a caller passing only the four arrays and
        /// bTreatZAsDepth adds the points to that group.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809446)]
        public virtual extern void addPoints([In][Out] ref Array X, [In][Out] ref Array Y, [In][Out] ref Array Z, [In][Out] ref Array Value, [In][Out] ref bool bTreatZAsDepth, [Optional][In][Out][DefaultParameterValue("Default")][MarshalAs(UnmanagedType.BStr)] ref string groupName);

        /// <summary>
        /// Same as addPoints, with a bIncludePoint array added before the optional group name.
        /// </summary>
        [DispId(1610809447)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void addPointsSpecifyInclude([In][Out] ref Array X, [In][Out] ref Array Y, [In][Out] ref Array Z, [In][Out] ref Array Value, [In][Out] ref bool bTreatZAsDepth, [In][Out] ref Array bIncludePoint, [Optional][In][Out][DefaultParameterValue("Default")][MarshalAs(UnmanagedType.BStr)] ref string groupName);

        /// <summary>
        /// The object return is marshaled as a VARIANT, so the managed result may be any boxed
        /// value or null.
        /// </summary>
        [DispId(1610809448)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object deleteElevationGrid([In][Out][MarshalAs(UnmanagedType.BStr)] ref string gridName, [In][Out] ref bool updateDisplayNow);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809449)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object deleteValue2DGrid([In][Out][MarshalAs(UnmanagedType.BStr)] ref string gridName, [In][Out] ref bool updateDisplayNow);

        /// <summary>
        /// Grid layout is given as a count, a start and a step for each axis, plus a 2D elevation
        /// array and an int color; the result is the CElevationGrid interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809450)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CElevationGrid addReplaceElevationGrid([In][Out][MarshalAs(UnmanagedType.BStr)] ref string gridName, [In][Out] ref int numberXValues, [In][Out] ref double xBegin, [In][Out] ref double x_Delta, [In][Out] ref int numberYValues, [In][Out] ref double yBegin, [In][Out] ref double y_Delta, [In][Out] ref Array elevationData_2D, [In][Out] ref int theColor, [In][Out] ref bool updateDisplayNow);

        /// <summary>
        /// Same parameter order as addReplaceElevationGrid, but the counts are named in quads, and
        /// the ninth argument is a single Z double instead of an int color.
        /// </summary>
        [DispId(1610809451)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CValueGrid2D addReplaceValueGrid2D([In][Out][MarshalAs(UnmanagedType.BStr)] ref string gridName, [In][Out] ref int numberQuadsXDirection, [In][Out] ref double xBegin, [In][Out] ref double x_Delta, [In][Out] ref int numberQuadsYDirection, [In][Out] ref double yBegin, [In][Out] ref double y_Delta, [In][Out] ref Array valueData_2D, [In][Out] ref double Z, [In][Out] ref bool updateDisplayNow);

        /// <summary>
        /// createPointGroup, getPointGroup and deletePointGroup all key point groups by a BStr
        /// groupName; deletePointGroups takes no name.
        /// </summary>
        [DispId(1610809452)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern _IPointGroup createPointGroup([In][Out][MarshalAs(UnmanagedType.BStr)] ref string groupName);

        [DispId(1610809453)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern _IPointGroup getPointGroup([In][Out][MarshalAs(UnmanagedType.BStr)] ref string groupName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809454)]
        public virtual extern void deletePointGroup([In][Out][MarshalAs(UnmanagedType.BStr)] ref string groupName);

        [DispId(1610809455)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void deletePointGroups();

        /// <summary>
        /// All three arrays are one-dimensional SAFEARRAYs passed by ref; PassValueAndIncludeArrays
        /// and PassValueArray take the first two and the first one of these.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809456)]
        public virtual extern void PassArrays([In][Out] ref Array valueArray_1D, [In][Out] ref Array bIncludeArray_1D, [In][Out] ref Array RemediationArray_1D_NotUsedIfbRemediationIsFalse);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809457)]
        public virtual extern void PassValueAndIncludeArrays([In][Out] ref Array valueArray_1D, [In][Out] ref Array bIncludeArray_1D);

        [DispId(1610809461)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void PassValueArray([In][Out] ref Array valueArray_1D);

        /// <summary>
        /// Ten arguments are required, and five are optional. When left out, bRetainCurrentView is
        /// false, bUpdateViewToDefault is true, and XTwiddle, YTwiddle and ZTwiddle are 0.0, so a
        /// ten-argument call sends those values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809462)]
        public virtual extern void setupGrid([In][Out] ref int numberXValues, [In][Out] ref int numberYValues, [In][Out] ref double xBegin, [In][Out] ref double yBegin, [In][Out] ref double xDelta, [In][Out] ref double yDelta, [In][Out] ref Array zvalues, [In][Out] ref double dMintoView, [In][Out] ref double dMaxtoView, [In][Out] ref bool bInterpretPositiveZasNegativeZ, [Optional][In][Out][DefaultParameterValue(false)] ref bool bRetainCurrentView, [Optional][In][Out][DefaultParameterValue(true)] ref bool bUpdateViewToDefault, [Optional][In][Out][DefaultParameterValue(0.0)] ref double XTwiddle, [Optional][In][Out][DefaultParameterValue(0.0)] ref double YTwiddle, [Optional][In][Out][DefaultParameterValue(0.0)] ref double ZTwiddle);

        /// <summary>
        /// The flag name is a BStr and the value a ref bool, both copied back after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809463)]
        public virtual extern void setDebugFlag([In][Out][MarshalAs(UnmanagedType.BStr)] ref string debugFlagName, [In][Out] ref bool debugFlagValue);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809464)]
        public virtual extern bool getDebugFlagValueNotImplementedYet([In][Out][MarshalAs(UnmanagedType.Struct)] ref object debugFlagName);

        /// <summary>
        /// Same as setupGrid with the elevation shift array inserted after
        /// bInterpretPositiveZasNegativeZ; the five optional trailing parameters and their defaults
        /// are unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809465)]
        public virtual extern void setupGridWithElevation([In][Out] ref int numberXValues, [In][Out] ref int numberYValues, [In][Out] ref double xBegin, [In][Out] ref double yBegin, [In][Out] ref double xDelta, [In][Out] ref double yDelta, [In][Out] ref Array zvalues, [In][Out] ref double dMintoView, [In][Out] ref double dMaxtoView, [In][Out] ref bool bInterpretPositiveZasNegativeZ, [In][Out] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [Optional][In][Out][DefaultParameterValue(false)] ref bool bRetainCurrentView, [Optional][In][Out][DefaultParameterValue(true)] ref bool bUpdateViewToDefault, [Optional][In][Out][DefaultParameterValue(0.0)] ref double XTwiddle, [Optional][In][Out][DefaultParameterValue(0.0)] ref double YTwiddle, [Optional][In][Out][DefaultParameterValue(0.0)] ref double ZTwiddle);

        /// <summary>
        /// getCElevationGrids, getCValueGrid2Ds and getPointGroups each return a collection
        /// interface from the COM object.
        /// </summary>
        [DispId(1610809468)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CElevationGrids getCElevationGrids();

        [DispId(1610809469)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CValueGrid2Ds getCValueGrid2Ds();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809470)]
        public virtual extern PointGroups getPointGroups();

        /// <summary>
        /// The layer and key go across by ref, and a clsGISStructurePrint comes back.
        /// bReDrawImmediatelY defaults to false when omitted, and the layers can be read through
        /// the read-only getClsGISLayers property.
        /// </summary>
        [DispId(1610809474)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern clsGISStructurePrint AddGISLayer([In][Out][MarshalAs(UnmanagedType.Interface)] ref clsGISStructurePrint clsGIS, [In][Out][MarshalAs(UnmanagedType.BStr)] ref string Key, [Optional][In][Out][DefaultParameterValue(false)] ref bool bReDrawImmediatelY);

        /// <summary>
        /// getShowingLightingOptions and setShowLightingOptions have their own DispIds and are not
        /// a COM property pair.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809481)]
        public virtual extern bool getShowingLightingOptions();

        [DispId(1610809482)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setShowLightingOptions([In][Out] ref bool bHideLightingOptions);

        /// <summary>
        /// errorLogFile is a string property under DispId 1745027072, split into set_ and get_
        /// methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1745027072)]
        public virtual extern void set_errorLogFile([In][Out][MarshalAs(UnmanagedType.BStr)] ref string p0);

        [DispId(1745027072)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_errorLogFile();

        /// <summary>
        /// The v5do methods from here on take no result; those that take arguments pass ints,
        /// doubles, strings or bools by ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809510)]
        public virtual extern void v5doBumpDownIsoLevel();

        [DispId(1610809512)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5doBumpUpIsoLevel();

        [DispId(1610809514)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5doChangeBackgroundColor();

        [DispId(1610809516)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5doUpdatePlot();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809517)]
        public virtual extern void v5doZoomIn();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809518)]
        public virtual extern void v5doZoomOut();

        /// <summary>
        /// DispId -552 is the standard OLE dispatch ID for a control's About box.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-552)]
        public virtual extern void ShowAboutBox();

        [DispId(1610809551)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setModeDrawIsosurface([In][Out] ref bool bNewVal);

        /// <summary>
        /// bGetMinMaxViewValues defaults to false when omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809585)]
        public virtual extern void UpdateViewToDefault([In][Out][Optional][DefaultParameterValue(false)] ref bool bGetMinMaxViewValues);

        /// <summary>
        /// Colors in this class cross as 32-bit ints.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809613)]
        public virtual extern void setBackgroundColorForControls([In][Out] ref int newColor);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809630)]
        public virtual extern void v5doFontColorChange([In][Out] ref int theColor);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809632)]
        public virtual extern void v5doFontScaleChange([In][Out] ref double dNewFontScaleFactor);

        [DispId(1610809634)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5doHideViewOfView();

        [DispId(1610809636)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5doNewNumberDigits([In][Out] ref int NewNumberDigits);

        [DispId(1610809641)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5doShowViewOfView();

        /// <summary>
        /// Font name, style flags, size and underline flag all go by ref, so each needs its own
        /// caller variable.
        /// </summary>
        [DispId(1610809643)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void v5doTitleFontChange([In][Out][MarshalAs(UnmanagedType.BStr)] ref string strFontName, [In][Out] ref bool bFontBold, [In][Out] ref bool bFontItalic, [In][Out] ref int FontSize, [In][Out] ref bool bUnderline);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809649)]
        public virtual extern void redrawAll_IgnoreIfSceneIsMovingOrNot();

        /// <summary>
        /// The north angle crosses as a double in degrees, set and read through separate methods
        /// with separate DispIds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809751)]
        public virtual extern void setNorthAngleDegrees([In][Out] ref double dValue);

        [DispId(1610809752)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double getNorthAngleDegrees();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809753)]
        public virtual extern void setUseColorsAOC([In][Out] ref bool bNewValue);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809754)]
        public virtual extern bool getUseColorsAOC();

        /// <summary>
        /// This group through set_extraPrefixForNextSaveLoad has no DispId attributes, so its
        /// dispatch IDs come from the interfaces that declare them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void updateStatusText([In][Out][MarshalAs(UnmanagedType.BStr)] ref string msg);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getStatusText();

        /// <summary>
        /// saveProperties and loadProperties take the same ref CViewSaver used by
        /// loadPropertiesFromSaver.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void saveProperties([In][Out][MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void loadProperties([In][Out][MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_extraPrefixForNextSaveLoad([In][Out][MarshalAs(UnmanagedType.BStr)] ref string p0);

        /// <summary>
        /// The extern C# properties from here to the end are read-only unless they declare a set
        /// accessor.
        /// </summary>
        [DispId(1745027124)]
        public virtual extern int currentHelpContextID
        {
            [DispId(1745027124)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(1745027123)]
        public virtual extern SaveViewMode currentSaveViewMode
        {
            [DispId(1745027123)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Unlike the set_ methods above, this setter receives its value by value, marked In, so a
        /// plain assignment works and nothing is copied back.
        /// </summary>
        [DispId(1745027116)]
        public virtual extern bool bDrawIsosurfaceBoundary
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
        /// pbxToDrawOn is returned as an IDispatch object, so managed code sees only object and
        /// must cast it or use late binding.
        /// </summary>
        [DispId(1745027112)]
        public virtual extern object pbxToDrawOn
        {
            [DispId(1745027112)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        [DispId(1745027111)]
        public virtual extern clsGISStructurePrints getClsGISLayers
        {
            [DispId(1745027111)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        [DispId(1745027100)]
        public virtual extern bool bUseLighting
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
        public virtual extern bool bDrawRemediationBlocks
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
        /// RemediationColor is read and written as a 32-bit int with an ordinary C# property
        /// assignment.
        /// </summary>
        [DispId(1745027098)]
        public virtual extern int RemediationColor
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
        public virtual extern bool bDrawKrigBlocks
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
        /// XAxisTitle, YAxisTitle and ZAxisTitle marshal as BStr strings in both directions.
        /// </summary>
        [DispId(1745027096)]
        public virtual extern string XAxisTitle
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
        public virtual extern string YAxisTitle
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
        public virtual extern string ZAxisTitle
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
        /// Read-only; setBlocksAndIsosurfaceEnabled and
        /// updateBlocksAndIsosurfaceEnabledBasedOnValue are the members shown that take this name.
        /// </summary>
        [DispId(1745027092)]
        public virtual extern bool blocksAndIsosurfaceEnabled
        {
            [DispId(1745027092)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(1745027091)]
        public virtual extern CThreeDGrid CThreeDGrid
        {
            [DispId(1745027091)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        [DispId(1745027089)]
        public virtual extern bool bBoundingRectangleforGISHasBeenDefined
        {
            [DispId(1745027089)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Like pbxToDrawOn, this comes back as an IDispatch object typed only as object.
        /// </summary>
        [DispId(1745027085)]
        public virtual extern object pbxLegend
        {
            [DispId(1745027085)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// Read-only; setHelpFileAndContextID is the only member shown whose parameters take a help
        /// file name.
        /// </summary>
        [DispId(1745027125)]
        public virtual extern string currentHelpFileName
        {
            [DispId(1745027125)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
    }
}
