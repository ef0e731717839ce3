using System;

namespace ThreeD
{

    /// <summary>
    /// COM binding for the viewer's dual interface. Member order is the vtable order, so members
    /// must not be reordered, inserted or removed; calls bind by slot position, not by name or
    /// DispId.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("6D2D9B69-79B1-42A6-B3A4-0F8BD8EBF5E0")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)4304)]
    public interface _See3D
    {
        /// <summary>
        /// Placeholder that occupies seven vtable slots starting after the inherited ones, so the
        /// first real method lands on the slot the native object expects. Removing it or changing
        /// the count shifts every following call onto the wrong native method.
        /// </summary>
        void _VtblGap7_488();

        /// <summary>
        /// Every argument is passed by reference, as the native interface declares. Callers must
        /// pass a variable, not a literal, and the value may be changed on return.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809398)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setAllowCutsWithElevation(ref bool inData);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809399)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool getAllowCutsWithElevation();

        /// <summary>
        /// Returned as a single-precision GL float, so callers comparing against double sizes
        /// should allow for float rounding.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809400)]
        [return: global::System.Runtime.InteropServices.ComAliasNameAttribute("VBOpenGL.GLfloat")]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        float getMaximumPointSize();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809401)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5arrangeTheControls();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809402)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5ShowHideLightingOptions(ref bool hideLightingOptions);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809403)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool v5getHideFrameBasicControls();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809404)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5setHideFrameBasicControls(ref bool inData);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809405)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool v5getHideFrameMoreOptions();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809406)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5setHideFrameMoreOptions(ref bool inData);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809407)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool v5getHideHelpButton();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809408)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5setHideHelpButton(ref bool inData);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809409)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool v5getHideUpperToolbar();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809410)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5setHideUpperToolbar(ref bool inData);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809411)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doPrintPicture();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809412)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doCopytoClipBoard();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809413)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doSaveImagetoFile();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809414)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doToggleMovementHelp();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809415)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doUpdateViewTheDefault(ref bool warnUser);

        /// <summary>
        /// The file name is marshaled as an input-only BSTR, while the context ID is by reference.
        /// A null string marshals as a null BSTR.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809418)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setHelpFileAndContextID([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string helpfilename, ref int HelpContextID);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809419)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void tearDown();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809420)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setViewModeToFileMode();

        /// <summary>
        /// After this call the view is saved through the supplied database holder instead of files.
        /// When ensureTableAndColumnsExist is true, the viewer is asked to create its storage
        /// schema as part of the switch.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809421)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setToViewDBMode([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref IHasDBForSavingViews whohasDBForSavingViews, ref bool ensureTableAndColumnsExist);

        /// <summary>
        /// ERROR_LIST declares only nONE, so any other code the native side produces reaches
        /// managed code as an undeclared enum value.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809422)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string getErrorMessage(ref ERROR_LIST ErrorNum);

        /// <summary>
        /// Property getter and setter share DispId 1745027122 because COM exposes them as one
        /// property with get and put accessors. The same pairing holds for every get_/set_ pair
        /// below, so a pair's DispIds must stay equal.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027122)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        string get_CurrentViewDirectory();
        /// <summary>
        /// The value is passed by reference as a BSTR, so the native side may write back into the
        /// caller's string variable.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027122)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_CurrentViewDirectory(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
            ref string p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809423)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void loadPropertiesFromSaver([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref CViewSaver CViewSaver);

        /// <summary>
        /// Returns a saver object built from the file. Passing it to loadPropertiesFromSaver
        /// applies it, which allows inspection before applying, unlike loadViewPropertiesFromFile.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809425)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        CViewSaver getViewSaverFromFile([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FileName);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809426)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void loadViewPropertiesFromFile([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FileName);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809427)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void saveViewPropertiesToFile([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string comment);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809428)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string getViewPropertiesInString([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string comment);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027120)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int get_maximumNumberOfShells();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027120)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_maximumNumberOfShells(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref int p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027119)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_DebugMode();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027119)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_DebugMode(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027118)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_disableAllPainting();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027118)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_disableAllPainting(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027117)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        enmShellMode get_currentShellMode();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027117)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_currentShellMode(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref enmShellMode p0);

        /// <summary>
        /// This setter is declared ahead of its getter, unlike most pairs. The order must stay as
        /// is because each position maps to one vtable slot.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027115)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_bDrawSurfaceBackToFront(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027115)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_bDrawSurfaceBackToFront();

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027114)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_bAllowBorderShells();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027114)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_bAllowBorderShells(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027113)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_bLogMessagesToFile();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027113)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_bLogMessagesToFile(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809433)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Refresh();

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027110)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_AllowChangeLightingOptions();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027110)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_AllowChangeLightingOptions(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027109)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_AllowShowBasicOptionsFrame();

        /// <summary>
        /// Unlike the boolean options, this checkbox state is typed as double, so a check state
        /// must be passed as a number, not a bool.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027108)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_showHideBasicOptionsCheckbox(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref double p0);
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027108)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double get_showHideBasicOptionsCheckbox();

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027107)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_showHideLightingOptionsCheckbox(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref double p0);
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027107)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double get_showHideLightingOptionsCheckbox();
        /// <summary>
        /// This setter is separated from its getter by the checkbox properties. Its position is
        /// fixed by the vtable layout, not by name grouping.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027109)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_AllowShowBasicOptionsFrame(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027106)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_FillContainer();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027106)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_FillContainer(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);

        /// <summary>
        /// Returns the created layer. getMapLayer and RemoveMapLayerIfThere look layers up by an ID
        /// name, not by this file name.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809434)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        _IMapLayer addMapLayer([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FileName, ref MAPFILE_TYPE MapType);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027105)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_bDrawMaps(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027105)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_bDrawMaps();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809435)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        _IMapLayer getMapLayer([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string IDName);

        /// <summary>
        /// The name suggests that removing an absent ID is not an error. getMapLayer gives no such
        /// indication.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809436)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RemoveMapLayerIfThere([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string IDName);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027104)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string get_Subtitle();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027104)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_Subtitle(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
            ref string p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string get_Maintitle();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_Maintitle(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
            ref string p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809437)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setLegendTypeToDefault();

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027102)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool get_bLetUserEditLegend();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027102)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_bLetUserEditLegend(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            ref bool p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027101)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        ColorLegend get_cLegend();
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027101)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_cLegend(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
            ref ColorLegend p0);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809438)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setBlocksAndIsosurfaceEnabled(ref bool enabled, ref bool bRedrawNow);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809439)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void updateBlocksAndIsosurfaceEnabledBasedOnValue();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809440)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        CThreeDGrid getCThreeDGrid();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809441)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        CView3D getCView3D();

        /// <summary>
        /// The optional arguments carry typelib defaults: group "Default", an empty point name, and
        /// an immediate repaint. When adding many points, pass doNotRepaintYet true for all but the
        /// last so the scene is not redrawn for each one.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809442)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void addPoint(ref double X, ref double Y, ref double Z, ref double Value, 
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [global::System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute("Default")] ref string groupName, 
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [global::System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute("")] ref string pointName, 
            [global::System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool doNotRepaintYet);

        /// <summary>
        /// The shift array is indexed by X and Y grid position, so it must match the dimensions of
        /// the current grid. bTreatZAsDepth makes Z measured downward from the shifted top.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809443)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void addPointWithElevationShiftForBorelineZTop(ref double X, ref double Y, ref double Z, ref double Value, ref System.Array elevation_Shift_As_Function_Of_X_and_Y_Index, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string groupName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string pointName, ref bool bTreatZAsDepth, [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool doNotRepaintYet);

        /// <summary>
        /// The shift array here holds one entry per point, so it must be the same length as X, Y, Z
        /// and Value. In the other overload the shift is indexed by grid X and Y.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809444)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void addPointsWithElevationShiftForZAndBorelineZTop(ref Array X, ref Array Y, ref Array Z, ref Array Value, ref Array elevation_Shift_At_Each_Point, ref bool bTreatZAsDepth, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string groupName);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809445)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void addPointsWithElevationShiftForBorelineZTop(ref Array X, ref Array Y, ref Array Z, ref Array Value, ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, ref bool bTreatZAsDepth, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string groupName);

        /// <summary>
        /// X, Y, Z and Value are parallel arrays, and element i of each describes one point, so
        /// they must all be the same length.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809446)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void addPoints(ref Array X, ref Array Y, ref Array Z, ref Array Value, ref bool bTreatZAsDepth, 
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [global::System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute("Default")] ref string groupName);

        /// <summary>
        /// bIncludePoint is parallel to the coordinate arrays, and its element i selects whether
        /// point i is added.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809447)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void addPointsSpecifyInclude(ref Array X, ref Array Y, ref Array Z, ref Array Value, ref bool bTreatZAsDepth, ref Array bIncludePoint, 
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [global::System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute("Default")] ref string groupName);

        /// <summary>
        /// The return is a VARIANT, so its type depends on the native result and must be checked
        /// before use.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809448)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        object deleteElevationGrid([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string gridName, ref bool updateDisplayNow);
        

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809449)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        object deleteValue2DGrid(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            ref string gridName,
            ref bool updateDisplayNow);

        /// <summary>
        /// Add-or-replace: a grid that already has gridName is replaced, not duplicated. The
        /// elevation array is indexed X by Y, so its size must be numberXValues by numberYValues.
        /// With these inputs the grid covers xBegin through xBegin + (numberXValues-1)*x_Delta. For
        /// example, 11 values from 0 with delta 5 span 0 to 50.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809450)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        CElevationGrid addReplaceElevationGrid(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            ref string gridName, 
            ref int numberXValues, 
            ref double xBegin, 
            ref double x_Delta, 
            ref int numberYValues, 
            ref double yBegin, 
            ref double y_Delta, 
            ref Array elevationData_2D, 
            ref int theColor, 
            ref bool updateDisplayNow);

        /// <summary>
        /// Counts here are quads, not nodes, so the data array holds one value per cell. For
        /// example, 10 quads with delta 5 from 0 still span 0 to 50, matching 11 nodes. The grid is
        /// drawn as a flat layer at height Z.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809451)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        CValueGrid2D addReplaceValueGrid2D(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] 
            ref string gridName, 
            ref int numberQuadsXDirection, 
            ref double xBegin, 
            ref double x_Delta, 
            ref int numberQuadsYDirection, 
            ref double yBegin, 
            ref double y_Delta, 
            ref Array valueData_2D, 
            ref double Z, 
            ref bool updateDisplayNow);
       

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809452)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        _IPointGroup createPointGroup([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string groupName);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809453)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        _IPointGroup getPointGroup([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string groupName);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809454)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void deletePointGroup([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string groupName);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809455)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void deletePointGroups();

        /// <summary>
        /// The three arrays are 1D and parallel, with one entry per grid cell. The remediation
        /// array is ignored when remediation is off, but it must still be passed because the
        /// parameter is by reference.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809456)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PassArrays(ref Array valueArray_1D, ref Array bIncludeArray_1D, ref Array RemediationArray_1D_NotUsedIfbRemediationIsFalse);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809457)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PassValueAndIncludeArrays(ref Array valueArray_1D, ref Array bIncludeArray_1D);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809461)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PassValueArray(ref Array valueArray_1D);

        /// <summary>
        /// zvalues holds numberXValues*numberYValues entries. Only values from dMintoView to
        /// dMaxtoView are shown. The optional flags default to resetting the view unless
        /// bRetainCurrentView is true. The twiddle offsets default to 0 and shift the X, Y and Z
        /// placement.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809462)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setupGrid(ref int numberXValues, ref int numberYValues, ref double xBegin, ref double yBegin, ref double xDelta, ref double yDelta, ref Array zvalues, ref double dMintoView, ref double dMaxtoView, ref bool bInterpretPositiveZasNegativeZ, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool bRetainCurrentView, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(true)] ref bool bUpdateViewToDefault, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute((double)0)] ref double XTwiddle, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute((double)0)] ref double YTwiddle, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute((double)0)] ref double ZTwiddle);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809463)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setDebugFlag([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string debugFlagName, ref bool debugFlagValue);

        /// <summary>
        /// Declared for binding only; the member name marks it as not implemented.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809464)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool getDebugFlagValueNotImplementedYet([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object debugFlagName);

        /// <summary>
        /// Same as setupGrid plus an elevation shift indexed by X and Y grid position. That shift
        /// array must match numberXValues by numberYValues.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809465)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setupGridWithElevation(ref int numberXValues, ref int numberYValues, ref double xBegin, ref double yBegin, ref double xDelta, ref double yDelta, ref Array zvalues, ref double dMintoView, ref double dMaxtoView, ref bool bInterpretPositiveZasNegativeZ, ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool bRetainCurrentView, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(true)] ref bool bUpdateViewToDefault, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute((double)0)] ref double XTwiddle, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute((double)0)] ref double YTwiddle, 
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute((double)0)] ref double ZTwiddle);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809468)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        CElevationGrids getCElevationGrids();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809469)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        CValueGrid2Ds getCValueGrid2Ds();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809470)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        PointGroups getPointGroups();

        /// <summary>
        /// The layer is stored under Key. By default the scene is not redrawn, so call a redraw or
        /// pass true when this is the last change. The host receives AddGISLayerWasAdded through
        /// the events interface.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809474)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        clsGISStructurePrint AddGISLayer(
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref clsGISStructurePrint clsGIS, 
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Key,
            [System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool bReDrawImmediatelY);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809481)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool getShowingLightingOptions();

        /// <summary>
        /// The parameter is named for hiding even though the method is named for showing; check
        /// which meaning the native side applies before passing a value.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809482)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setShowLightingOptions(ref bool bHideLightingOptions);

        [global::System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_errorLogFile(
            [global::System.Runtime.InteropServices.In()]
            [global::System.Runtime.InteropServices.Out()]
            [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
            ref string p0);
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string get_errorLogFile();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809510)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doBumpDownIsoLevel();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809512)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doBumpUpIsoLevel();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809514)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doChangeBackgroundColor();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809516)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doUpdatePlot();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809517)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doZoomIn();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809518)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doZoomOut();

        /// <summary>
        /// DispId -552 is the standard COM About-box ID, so containers may call this member
        /// directly.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(-552)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ShowAboutBox();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809551)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setModeDrawIsosurface(ref bool bNewVal);

        /// <summary>
        /// With bGetMinMaxViewValues true, the view minimum and maximum are recalculated as well.
        /// By default they are kept.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809585)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void UpdateViewToDefault([System.Runtime.InteropServices.Optional] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] ref bool bGetMinMaxViewValues);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809613)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setBackgroundColorForControls(ref int newColor);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809630)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doFontColorChange(ref int theColor);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809632)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doFontScaleChange(ref double dNewFontScaleFactor);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809634)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doHideViewOfView();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809636)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doNewNumberDigits(ref int NewNumberDigits);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809641)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doShowViewOfView();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809643)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void v5doTitleFontChange([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strFontName, ref bool bFontBold, ref bool bFontItalic, ref int FontSize, ref bool bUnderline);

        /// <summary>
        /// Redraws even while the scene is being moved.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809649)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void redrawAll_IgnoreIfSceneIsMovingOrNot();
        /// <summary>
        /// Placeholder for six vtable slots between redrawAll_IgnoreIfSceneIsMovingOrNot and
        /// setNorthAngleDegrees. The jump in DispIds across this point matches members that are not
        /// declared here; deleting the gap sends the north-angle and color calls to the wrong
        /// slots.
        /// </summary>
        void _VtblGap639_6();
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809751)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setNorthAngleDegrees(ref double dValue);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809752)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double getNorthAngleDegrees();

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809753)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void setUseColorsAOC(ref bool bNewValue);

        [global::System.Runtime.InteropServices.DispIdAttribute(1610809754)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool getUseColorsAOC();
    }
    /// <summary>
    /// Outgoing event interface. Its DispIds must match the values the viewer raises. Numbers 3 and
    /// 4 are not declared here, so those events are not received through this interface.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("E1985D13-0E6D-46ED-BC9F-39CCA1F7CB1F")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)4096)]
    public interface _See3DEvents
    {

        [global::System.Runtime.InteropServices.DispIdAttribute(1)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void gotThreeDBlocks();

        [global::System.Runtime.InteropServices.DispIdAttribute(2)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void gotThreeDPoints();

        [global::System.Runtime.InteropServices.DispIdAttribute(5)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void sceneUpdating();

        [global::System.Runtime.InteropServices.DispIdAttribute(6)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AddGISLayerWasAdded([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] clsGISStructurePrint clsGIS);
    }
    /// <summary>
    /// Only nONE is declared; other codes pass through as raw integers.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)2)]
    public enum ERROR_LIST
    {

        nONE = 0,
    }
    /// <summary>
    /// Values are fixed by the type library and must not be renumbered. The MINIMUM and MAXIMUM
    /// entries at 0 and 8 bracket the file types between them.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)2)]
    public enum MAPFILE_TYPE
    {

        mPT_MINIMUM_COVERAGE = 0,

        mPT_DEPTH_ARCINFO_V7 = 1,

        mPT_DEC_DEGREES_ARCINFO = 2,

        mPT_LINES_ARCINFO_V7 = 3,

        mPT_POINTS_ARCINFO_V7 = 4,

        mPT_AUTO_GEN_DEPTH_BASED = 5,

        mPT_LINES_DXF = 6,

        mPT_LINES_KRETZ = 7,

        mPT_MAXIMUM_COVERAGE = 8,

        mPT_DRIVE_CURSOR = 9,
    }
    /// <summary>
    /// No explicit values are given, so these are 0 through 3 in declaration order. Inserting or
    /// reordering members changes the numbers the viewer receives.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)2)]
    public enum enmShellMode
    {

        eSMNone,

        eSMShells,

        eSMBorderShells,

        eSMPancakes,
    }
}
