/*
 * Wraps a COM point group whose members are all extern, so the runtime forwards each call to the
 * COM object. Points are added one at a time or as separate X, Y, Z and Value arrays, optionally
 * with per-point or X/Y-indexed elevation shifts and a point name. removePointIfThere and
 * getCDataPoint also take a name, and getAllPoints returns an Array. Display state such as
 * visibility, boreline, transparency and point size goes through getter and setter pairs,
 * alongside forceUpdateOfDisplayListNextPaint and the pointRendering event. saveProperties and
 * loadProperties exchange settings with a CViewSaver.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// FCanCreate marks the class as creatable. ComSourceInterfaces names __PointGroup as the event
    /// source, in the null-separated, double-null-terminated list the runtime reads when it
    /// connects event sinks.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), Guid("A51FD96B-6904-4500-AE59-10CD0D7A88F1"), ComImport]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComSourceInterfaces("ThreeD.__PointGroup\0\0")]
    public class PointGroupClass : PointGroup, _PointGroup, __PointGroup_Event, _IPointGroup, _ISerializable
    {
        /// <summary>
        /// Adding a handler subscribes to the COM object's pointRendering event through the
        /// __PointGroup_Event interface, and removing the handler unsubscribes it.
        /// </summary>
        public virtual extern event __PointGroup_pointRenderingEventHandler pointRendering;

        // Methods
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x60030013)]
        public virtual extern void forceUpdateOfDisplayListNextPaint();
        /// <summary>
        /// The getter and setter share DispId 0x6803000b, so they form one COM property. The same
        /// holds for the other get_/set_ pairs below that share an id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x6803000b)]
        public virtual extern bool get_bUseMyOwnBorelineZTopNotThatPassedIn();
        /// <summary>
        /// The flag is passed by ref, so a literal cannot be passed. Assign it to a bool variable
        /// first, for example `bool b = true;` followed by
        /// `set_bUseMyOwnBorelineZTopNotThatPassedIn(ref b)`.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x6803000b)]
        public virtual extern void set_bUseMyOwnBorelineZTopNotThatPassedIn([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x6803000a)]
        public virtual extern double get_borelineZTop();
        /// <summary>
        /// The new top value is passed by ref with [In, Out], so the COM side can write back into
        /// the caller's double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x6803000a)]
        public virtual extern void set_borelineZTop([In, Out] ref double p0);
        /// <summary>
        /// This C# property over DispId 0x68030009 calls COM directly from its get and set. Unlike
        /// the ref-taking setters elsewhere, it allows plain assignment such as `PointSize_Pixels =
        /// 4`.
        /// </summary>
        [DispId(0x68030009)]
        public virtual extern int PointSize_Pixels
        {
            // Reading the property calls the COM getter each time; no value is cached on the .NET
            // side.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x68030009)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x68030009)]
            set;
        }
        [DispId(0x60030014), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool getDrawBoreline();
        /// <summary>
        /// This setter serves calls made through the class or PointGroup. Calls through an
        /// _IPointGroup reference go to the explicit implementation further down instead.
        /// </summary>
        [DispId(0x60030015), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void setDrawBoreline([In, Out] ref bool inData);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x60030016)]
        public virtual extern bool getTransparencyBasedOnValue();
        /// <summary>
        /// The flag is passed by ref, as for every setter here except PointSize_Pixels.
        /// </summary>
        [DispId(0x60030017), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void setTransparencyBasedOnValue([In, Out] ref bool inData);
        /// <summary>
        /// The name comes back as a BSTR, which the marshaller converts to a .NET string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x60030018)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getGroupName();
        [DispId(0x6003001a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool getIsVisible();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x6003001b)]
        public virtual extern void setIsVisible([In, Out] ref bool @bool);
        /// <summary>
        /// Bulk add that takes X, Y, Z and Value arrays plus an elevation shift array with one
        /// entry per point. bTreatZAsDepth is passed by ref like the arrays, so every argument must
        /// be a variable.
        /// </summary>
        [DispId(0x6003001f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void addPointsWithElevationShiftForZAndBorelineZTop([In, Out] ref Array X, [Out, In] ref Array Y, [Out, In] ref Array Z, [Out, In] ref Array Value, [Out, In] ref Array elevation_Shift_At_Each_Point, [Out, In] ref bool bTreatZAsDepth);
        /// <summary>
        /// Differs from the method above only in its shift array, which is indexed by X and Y
        /// rather than having one entry per point.
        /// </summary>
        [DispId(0x60030020), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void addPointsWithElevationShiftForBorelineZTop([In, Out] ref Array X, [Out, In] ref Array Y, [Out, In] ref Array Z, [Out, In] ref Array Value, [Out, In] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [Out, In] ref bool bTreatZAsDepth);
        /// <summary>
        /// pointName is optional. A C# caller that omits it sends the DefaultParameterValue string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x60030026)]
        public virtual extern void addPointWithElevationShiftForZAndBorelineZTop([In, Out] ref double X, [Out, In] ref double Y, [Out, In] ref double Z, [Out, In] ref double Value, [Out, In] ref double elevation_Shift_At_Point, [Out, In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string pointName);
        /// <summary>
        /// A call with five arguments resolves to the overload further down that has no pointName,
        /// because C# prefers a candidate needing no default filled in. Pass a sixth argument to
        /// reach this overload.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x60030027)]
        public virtual extern void addPointWithElevationShiftForBorelineZTop([In, Out] ref double X, [Out, In] ref double Y, [Out, In] ref double Z, [Out, In] ref double Value, [Out, In] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [Out, In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string pointName);
        /// <summary>
        /// The name is passed by ref and marshalled as a BSTR in both directions.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x60030029)]
        public virtual extern void removePointIfThere([In, Out, MarshalAs(UnmanagedType.BStr)] ref string pointName);
        /// <summary>
        /// A separate member from getAllPoints below, with its own DispId 0x60030036.
        /// </summary>
        [DispId(0x60030036), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern Array IPointGroup_getAllPoints();
        /// <summary>
        /// Explicit _IPointGroup implementation, reached only through an _IPointGroup reference.
        /// Calls on the class or on PointGroup use the public method with the same signature above.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        extern void _IPointGroup.addPointsWithElevationShiftForZAndBorelineZTop([In, Out] ref Array X, [Out, In] ref Array Y, [Out, In] ref Array Z, [Out, In] ref Array Value, [Out, In] ref Array elevation_Shift_At_Each_Point, [Out, In] ref bool bTreatZAsDepth);
        /// <summary>
        /// The same explicit split as the method above, for the X/Y-indexed shift variant.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        extern void _IPointGroup.addPointsWithElevationShiftForBorelineZTop([In, Out] ref Array X, [Out, In] ref Array Y, [Out, In] ref Array Z, [Out, In] ref Array Value, [Out, In] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index, [Out, In] ref bool bTreatZAsDepth);
        /// <summary>
        /// This overload has no pointName. See the overload choice noted at the six-argument
        /// version above.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void addPointWithElevationShiftForBorelineZTop([In, Out] ref double X, [Out, In] ref double Y, [Out, In] ref double Z, [Out, In] ref double Value, [Out, In] ref Array elevation_Shift_As_Function_Of_X_and_Y_Index);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool get_bOverrideGlobalBorelineZTop();
        /// <summary>
        /// The override flag is passed by ref, so it must be held in a bool variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_bOverrideGlobalBorelineZTop([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool get_Visible();
        /// <summary>
        /// set_Visible and setIsVisible are distinct members, and each one calls its own COM entry.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_Visible([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool get_TransparencyBasedOnValue();
        /// <summary>
        /// A separate member from setTransparencyBasedOnValue above, with the same ref bool style.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_TransparencyBasedOnValue([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool get_BorelineVisible();
        /// <summary>
        /// The boreline visibility flag is passed by ref, like the other setters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_BorelineVisible([In, Out] ref bool p0);
        /// <summary>
        /// pointName is not optional here, so all five arguments, the name included, must be passed
        /// as variables.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void addPoint([Out, In] ref double X, [Out, In] ref double Y, [Out, In] ref double Z, [Out, In] ref double dValue, [Out, In, MarshalAs(UnmanagedType.BStr)] ref string pointName);
        /// <summary>
        /// Bulk add without any elevation shift, taking separate X, Y, Z and Value arrays and the
        /// by-ref depth flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void addPoints([In, Out] ref Array X, [Out, In] ref Array Y, [Out, In] ref Array Z, [Out, In] ref Array Value, [Out, In] ref bool bTreatZAsDepth);
        /// <summary>
        /// The point comes back as a COM interface pointer wrapped as a CDataPoint.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CDataPoint getCDataPoint([Out, In, MarshalAs(UnmanagedType.BStr)] ref string Name);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int get_pointsizePixels();
        /// <summary>
        /// This ref setter is separate from the PointSize_Pixels property, which uses DispId
        /// 0x68030009.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_pointsizePixels([In, Out] ref int p0);
        /// <summary>
        /// Explicit _IPointGroup version of setDrawBoreline, used only when the caller holds an
        /// _IPointGroup reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        extern void _IPointGroup.setDrawBoreline([In, Out] ref bool inData);
        /// <summary>
        /// The result is a plain System.Array, so the caller must cast its elements.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern Array getAllPoints();
        /// <summary>
        /// Passes the CViewSaver to the COM object by ref, so the object can also replace the
        /// caller's reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void saveProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void loadProperties([In, MarshalAs(UnmanagedType.Interface), Out] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        /// <summary>
        /// The prefix is passed by ref as a BSTR, so the caller must supply a string variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
    }
}
