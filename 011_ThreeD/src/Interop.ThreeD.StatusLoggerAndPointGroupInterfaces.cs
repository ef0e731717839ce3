/*
 * Declares three COM interfaces, each imported by GUID, through which managed code calls an
 * external 3D component: one that reads and writes a status message, one for a single named group
 * of points and its display settings, and one that manages groups by name. Every member is
 * InternalCall and carries a DispId, so calls go through the runtime's COM wrapper instead of a
 * managed body. _PointGroups hands out a single group through getPointGroup, and points can be
 * added either through the collection by group name or directly on a group.
 */
#pragma warning disable 1591

namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Member declaration order in a ComImport interface fixes its vtable slots, so reordering,
    /// inserting or removing members here would send calls to the wrong methods.
    /// </summary>
    [TypeLibType(((short)(4304)))]
    [Guid("B812126C-97B1-4EEB-A429-ED52FBAFCE98")]
    [ComImport()]
    public interface _IStatusLogger
    {
        
        /// <summary>
        /// msg is marshaled in both directions, so the caller's string variable may hold a
        /// different value after the call returns.
        /// </summary>
        [DispId(1610809344)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void updateStatusText([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string msg);
        
        [DispId(1610809345)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getStatusText();
    }

    [TypeLibType(((short)(4304)))]
    [Guid("761B3AF5-C0AD-4283-A018-B2F5E4C52729")]
    [ComImport()]
    public interface _PointGroup
    {

[DispId(1610809363)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void forceUpdateOfDisplayListNextPaint();

        /// <summary>
        /// This get_/set_ pair shares one DispId and is marked SpecialName, so the two act as
        /// accessors of a single COM property while C# callers still invoke them as plain methods.
        /// </summary>
        [DispId(1745027083)]
        [SpecialName()]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_bUseMyOwnBorelineZTopNotThatPassedIn();

        [DispId(1745027083)]
        [SpecialName()]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_bUseMyOwnBorelineZTopNotThatPassedIn([In()] [Out()] ref bool value);

        [DispId(1745027082)]
        [SpecialName()]
        [MethodImpl(MethodImplOptions.InternalCall)]
        double get_borelineZTop();

        /// <summary>
        /// Like the other setters here, the new value is passed by reference, so callers must pass
        /// a variable and not a literal.
        /// </summary>
        [DispId(1745027082)]
        [SpecialName()]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_borelineZTop([In()] [Out()] ref double value);

        /// <summary>
        /// This member is declared as a real C# property, unlike the get_/set_ pairs above, so
        /// callers read and assign it with property syntax.
        /// </summary>
        [DispId(1745027081)]
        int PointSize_Pixels
        {
            [SpecialName()]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [SpecialName()]
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }


        [DispId(1610809364)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool getDrawBoreline();
        
        [DispId(1610809365)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setDrawBoreline([In()] [Out()] ref bool inData);
        
        [DispId(1610809366)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool getTransparencyBasedOnValue();
        
        [DispId(1610809367)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setTransparencyBasedOnValue([In()] [Out()] ref bool inData);
        
        [DispId(1610809368)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getGroupName();

        [DispId(1610809370)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool getIsVisible();
        
        [DispId(1610809371)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void setIsVisible([In()] [Out()] ref bool @bool);

        
        /// <summary>
        /// The two batch variants take the same X, Y, Z and Value arrays and bTreatZAsDepth flag,
        /// and differ only in the fifth array argument. Every argument is ref, so the component may
        /// replace any of the caller's arrays.
        /// </summary>
        [DispId(1610809375)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPointsWithElevationShiftForZAndBorelineZTop([In()] [Out()] ref Array X, [In()] [Out()] ref Array Y, [In()] [Out()] ref Array Z, [In()] [Out()] ref Array Value, [In()] [Out()] ref Array elevation_Shift_At_Each_Point, [In()] [Out()] ref bool bTreatZAsDepth);
        
        [DispId(1610809376)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPointsWithElevationShiftForBorelineZTop([In()] [Out()] ref Array X, [In()] [Out()] ref Array Y, [In()] [Out()] ref Array Z, [In()] [Out()] ref Array Value, [In()] [Out()] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [In()] [Out()] ref bool bTreatZAsDepth);
        
        

        
        /// <summary>
        /// pointName is optional with an empty-string default, so C# callers may omit it and the
        /// method then receives "".
        /// </summary>
        [DispId(1610809382)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPointWithElevationShiftForZAndBorelineZTop([In()] [Out()] ref double X, [In()] [Out()] ref double Y, [In()] [Out()] ref double Z, [In()] [Out()] ref double Value, [In()] [Out()] ref double elevation_Shift_At_Point, [Optional()] [MarshalAs(UnmanagedType.BStr)] [In()] [Out()] [DefaultParameterValue("")] ref string pointName);
        
        /// <summary>
        /// Although it adds a single point, this variant still takes its elevation shift as an
        /// Array, unlike the per-point double in the method above.
        /// </summary>
        [DispId(1610809383)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPointWithElevationShiftForBorelineZTop([In()] [Out()] ref double X, [In()] [Out()] ref double Y, [In()] [Out()] ref double Z, [In()] [Out()] ref double Value, [In()] [Out()] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [Optional()] [MarshalAs(UnmanagedType.BStr)] [In()] [Out()] [DefaultParameterValue("")] ref string pointName);
        

        
/// <summary>
/// The name is passed by reference in both directions, as in the other string parameters here.
/// </summary>
[DispId(1610809385)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void removePointIfThere([MarshalAs(UnmanagedType.BStr)] [In()] [Out()] ref string pointName);

        
        

/// <summary>
/// The points come back as the return value instead of through a ref argument.
/// </summary>
[DispId(1610809398)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        Array IPointGroup_getAllPoints();
        }


    [TypeLibType(((short)(4304)))]
    [Guid("A301C568-D86D-4A80-8AD8-25755F848BA6")]
    [ComImport()]
    public interface _PointGroups
    {
[DispId(1610809348)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void forceUpdateOfDisplayListNextPaint();

        
        /// <summary>
        /// The names are delivered through the ref array, so callers pass in an Array variable and
        /// read the result from it after the call.
        /// </summary>
        [DispId(1610809349)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void getGroupNames([In()] [Out()] ref Array groupNames);
        
        [DispId(1610809350)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void clearGroups();
        
        [DispId(1610809351)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void deleteGroup([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
        
        /// <summary>
        /// groupName is required here, while pointName may be omitted and then defaults to "".
        /// </summary>
        [DispId(1610809354)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPoint([In()] [Out()] ref double X, [In()] [Out()] ref double Y, [In()] [Out()] ref double Z, [In()] [Out()] ref double Value, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName, [Optional()] [MarshalAs(UnmanagedType.BStr)] [In()] [Out()] [DefaultParameterValue("")] ref string pointName);
        
        /// <summary>
        /// bIncludePoint is an extra array that goes with the coordinate arrays. groupName is
        /// optional with a default of "Default", which makes it the last parameter.
        /// </summary>
        [DispId(1610809356)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPointsSpecifyInclude([In()] [Out()] ref Array X, [In()] [Out()] ref Array Y, [In()] [Out()] ref Array Z, [In()] [Out()] ref Array Value, [In()] [Out()] ref bool bTreatZAsDepth, [In()] [Out()] ref Array bIncludePoint, [Optional()] [MarshalAs(UnmanagedType.BStr)] [In()] [Out()] [DefaultParameterValue("Default")] ref string groupName);
        
        [DispId(1610809357)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void addPoints([In()] [Out()] ref Array X, [In()] [Out()] ref Array Y, [In()] [Out()] ref Array Z, [In()] [Out()] ref Array Value, [In()] [Out()] ref bool bTreatZAsDepth, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
        
        [DispId(1610809360)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool groupExists([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);

        /// <summary>
        /// The group is returned as a COM interface pointer typed as PointGroup, which is not the
        /// _PointGroup interface declared above.
        /// </summary>
        [DispId(1610809362)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PointGroup getPointGroup([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string groupName);
    }
}
#pragma warning restore 1591
