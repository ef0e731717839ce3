/*
 * Exposes three COM classes to managed code: a named point with X, Y, Z coordinates and a value, a
 * set of clipping planes with per-plane coefficients, enable flags and side choice, and an
 * elevation grid built from a two-dimensional data array. Each class carries ComImport and a Guid,
 * so constructing one activates the matching COM object. Every extern member marked InternalCall
 * is forwarded to that object by the runtime, and no state is kept on the managed side. Every
 * explicitly declared parameter is passed by ref with In and Out, so the COM object can write back
 * into the caller's variable.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBOpenGL;

    /// <summary>
    /// FCanCreate marks this class as creatable. ClassInterfaceType.None means no extra class
    /// interface is generated, so its members are reached through _CDataPoint or CDataPoint.
    /// </summary>
    [ComImport, Guid("B22D6DB1-4343-469F-B288-CC48DB097C25"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class CDataPointClass : _CDataPoint, CDataPoint
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030004), SpecialName]
        public virtual extern double get_X();
        /// <summary>
        /// The getter and setter share DispId 0x68030004, which is how COM treats them as one
        /// property X; Y, Z, dValue and pointName follow the same pairing.
        /// </summary>
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_X([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003), SpecialName]
        public virtual extern double get_Y();
        [DispId(0x68030003), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_Y([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030002)]
        public virtual extern double get_Z();
        [DispId(0x68030002), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_Z([In, Out] ref double p0);
        [DispId(0x68030001), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double get_dValue();
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030001)]
        public virtual extern void set_dValue([In, Out] ref double p0);
        /// <summary>
        /// The return value arrives as a COM BSTR and is converted to a managed string.
        /// </summary>
        [DispId(0x68030000), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_pointName();
        [DispId(0x68030000), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_pointName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
        /// <summary>
        /// Unlike the accessors above, this has no SpecialName and no setter partner, so it is a
        /// plain COM method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030009)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getString();
    }
    /// <summary>
    /// ComSourceInterfaces names __CClippingPlaneInfo as the outgoing interface, which is what lets
    /// ValuesChanged handlers attach to events raised by the COM object.
    /// </summary>
    [ComImport, Guid("8AF18DBD-5AB7-487C-A7A8-BEB3D77D1AE1"), ComSourceInterfaces("ThreeD.__CClippingPlaneInfo\0\0"), ClassInterface(ClassInterfaceType.None)]
    public class CClippingPlaneInfoClass : _CClippingPlaneInfo, CClippingPlaneInfo, __CClippingPlaneInfo_Event, _ISerializable
    {
        /// <summary>
        /// Adding or removing a handler is forwarded to the COM event source declared on the class
        /// rather than stored in a managed delegate field.
        /// </summary>
        public virtual extern event __CClippingPlaneInfo_ValuesChangedEventHandler ValuesChanged;

        /// <summary>
        /// Setter and getter share DispId 0x68030001, so together they form one property indexed by
        /// the plane argument; the setter takes the plane first and the new side second.
        /// </summary>
        [SpecialName, DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_whichSideToClip([In, Out] ref CLIP_PLANES whichPlane, [In, Out] ref CLIP_WHICH_SIDE p1);
        [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern CLIP_WHICH_SIDE whichSideToClip([In, Out] ref CLIP_PLANES whichPlane);
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object setClipPlaneEnabled([In, Out] ref CLIP_PLANES whichPlane, [In, Out] ref bool @bool);
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool clipPlaneEnabled([In, Out] ref CLIP_PLANES whichPlane);
        /// <summary>
        /// Sets all four coefficients of one plane in a single call; the setters and getters below
        /// read or write one coefficient at a time for the same plane.
        /// </summary>
        [DispId(0x60030006), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setPlane([In, Out] ref CLIP_PLANES whichPlane, [In, Out] ref double a, [In, Out] ref double b, [In, Out] ref double c, [In, Out] ref double d);
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setPlane_a([In, Out] ref CLIP_PLANES whichPlane, [In, Out] ref double a);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030008)]
        public virtual extern double getPlane_a([In, Out] ref CLIP_PLANES whichPlane);
        [DispId(0x60030009), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setPlane_b([In, Out] ref CLIP_PLANES whichPlane, [In, Out] ref double b);
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double getPlane_b([In, Out] ref CLIP_PLANES whichPlane);
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setPlane_c([In, Out] ref CLIP_PLANES whichPlane, [In, Out] ref double c);
        [DispId(0x6003000c), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double getPlane_c([In, Out] ref CLIP_PLANES whichPlane);
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setPlane_d([In, Out] ref CLIP_PLANES whichPlane, [In, Out] ref double d);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000e)]
        public virtual extern double getPlane_d([In, Out] ref CLIP_PLANES whichPlane);
        [DispId(0x60030010), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void spitOutOpengl_Start();
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void spitOutOpengl_Stop();
        /// <summary>
        /// Unlike the members above, these carry no DispId. The CViewSaver argument is marshalled
        /// as a COM interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void saveProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void loadProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        /// <summary>
        /// The getter and its setter form one string property, exchanged as a BSTR in both
        /// directions.
        /// </summary>
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_extraPrefixForNextSaveLoad([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
    }

    /// <summary>
    /// Unlike CDataPointClass, this class declares no TypeLibType flags and no event source.
    /// </summary>
    [ComImport, Guid("671661D0-B49B-4A53-A3CB-FD4B4FE59E63"), ClassInterface(ClassInterfaceType.None)]
    public class CElevationGridClass : _CElevationGrid, CElevationGrid
    {
        [DispId(0x6003000c), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool getIsVisible();
        [DispId(0x6003000d), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setIsVisible([In, Out] ref bool @bool);
        /// <summary>
        /// Declared as a C# property with extern accessors, in contrast to the get_/set_ method
        /// pairs used elsewhere in this file. Both accessors map to the same DispId.
        /// </summary>
        [DispId(0x6803000b), SpecialName]
        public virtual extern string gridName
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000b), SpecialName]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6803000b), SpecialName]
            set;
        }
        [DispId(0x68030002), SpecialName]
        public virtual extern int theColor
        {
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002), SpecialName]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002), SpecialName]
            set;
        }
        [DispId(0x68030001), SpecialName]
        public virtual extern double transparency
        {
            [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
            get;
            [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
            set;
        }
        /// <summary>
        /// Every argument, including the grid name and the colour, goes by ref. The elevation data
        /// is passed as a System.Array, which the runtime marshals as a SAFEARRAY.
        /// </summary>
        [DispId(0x6003000e), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void setupGrid([In, Out, MarshalAs(UnmanagedType.BStr)] ref string gridName, [In, Out] ref int numberXValues, [In, Out] ref double xBegin, [In, Out] ref double x_Delta, [In, Out] ref int numberYValues, [In, Out] ref double yBegin, [In, Out] ref double y_Delta, [In, Out] ref Array elevationData_2D, [In, Out] ref int theColor);
        [DispId(0x60030010), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void forceUpdateOfDisplayListNextPaint();
        /// <summary>
        /// The getter and setter share DispId 0x68030000, making them one double property on the
        /// COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030000), SpecialName]
        public virtual extern double get_badElevationCutoff();
        [SpecialName, DispId(0x68030000), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_badElevationCutoff([In, Out] ref double p0);
    }
}
