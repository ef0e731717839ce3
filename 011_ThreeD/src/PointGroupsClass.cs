/*
 * Wraps the COM collection of point groups, each addressed by a group name. Points are added into
 * a named group, and groups can be listed, tested for existence, fetched as PointGroup objects,
 * deleted or cleared. The whole collection is saved or loaded through a CViewSaver. Every member
 * is extern, so the runtime forwards each call to the COM object.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// No class interface is generated, so callers go through PointGroups or _ISerializable.
    /// </summary>
    [Guid("8282221B-A9E7-4D1F-9050-DDF7C4AC00A2"), ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class PointGroupsClass : PointGroups, _PointGroups, _ISerializable
    {
        // Methods
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x60030004)]
        public virtual extern void forceUpdateOfDisplayListNextPaint();
        /// <summary>
        /// The method returns void, so the names can come back only through the by-ref array
        /// argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x60030005)]
        public virtual extern void getGroupNames([In, Out] ref Array groupNames);
        /// <summary>
        /// Takes no arguments and acts on the whole collection, unlike deleteGroup, which targets
        /// one name.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x60030006)]
        public virtual extern void clearGroups();
        /// <summary>
        /// The group name is passed by ref as a BSTR, so it must be held in a string variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x60030007)]
        public virtual extern void deleteGroup([Out, In, MarshalAs(UnmanagedType.BStr)] ref string groupName);
        /// <summary>
        /// groupName is required and pointName is optional. Omitting the last argument sends the
        /// default string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x6003000A)]
        public virtual extern void addPoint([In, Out] ref double X, [Out, In] ref double Y, [Out, In] ref double Z, [Out, In] ref double Value, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string groupName, [Out, In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string pointName);
        /// <summary>
        /// bIncludePoint is one more array alongside X, Y, Z and Value. groupName defaults to
        /// "Default", so a call with six arguments, such as `addPointsSpecifyInclude(ref x, ref y,
        /// ref z, ref v, ref depth, ref inc)`, targets that group.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x6003000C)]
        public virtual extern void addPointsSpecifyInclude([Out, In] ref Array X, [Out, In] ref Array Y, [Out, In] ref Array Z, [In, Out] ref Array Value, [Out, In] ref bool bTreatZAsDepth, [Out, In] ref Array bIncludePoint, [Optional, Out, DefaultParameterValue("Default"), In, MarshalAs(UnmanagedType.BStr)] ref string groupName);
        /// <summary>
        /// Unlike addPointsSpecifyInclude, groupName here has no default and must be passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x6003000D)]
        public virtual extern void addPoints([Out, In] ref Array X, [Out, In] ref Array Y, [Out, In] ref Array Z, [In, Out] ref Array Value, [Out, In] ref bool bTreatZAsDepth, [MarshalAs(UnmanagedType.BStr), In, Out] ref string groupName);
        /// <summary>
        /// Takes a group name by ref, just as getPointGroup does, so one string variable can serve
        /// both calls.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x60030010)]
        public virtual extern bool groupExists([In, Out, MarshalAs(UnmanagedType.BStr)] ref string groupName);
        /// <summary>
        /// The group comes back as a COM interface pointer typed PointGroup.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x60030012)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PointGroup getPointGroup([In, Out, MarshalAs(UnmanagedType.BStr)] ref string groupName);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void saveProperties([MarshalAs(UnmanagedType.Interface), Out, In] ref CViewSaver CViewSaver);
        /// <summary>
        /// Mirrors saveProperties, taking the same by-ref CViewSaver.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void loadProperties([MarshalAs(UnmanagedType.Interface), Out, In] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        /// <summary>
        /// The setter takes the prefix by ref as a BSTR, matching the getter above.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);
    }

}
