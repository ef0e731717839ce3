/*
 * Declares the COM interfaces that managed code uses to call a native 3D component. There is one
 * for a point with X, Y and Z coordinates, a value and a name, and one for a single elevation
 * grid. A third covers a collection of grids looked up by name, and a fourth holds clipping
 * settings for each plane. Each interface is ComImport and dual, so calls go through the COM
 * object's vtable, and the DispId values let IDispatch callers reach the same members. A grid is
 * built from its dimensions, start points, spacing and a 2D elevation array, passed either to the
 * collection's addGrid or to an existing grid's setupGrid.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// Member order must match the vtable order in the type library, because ComImport dual
    /// interfaces are called by slot, so moving or inserting a member sends calls to the wrong
    /// method. Each getter and setter pair shares one DispId because IDispatch tells a property get
    /// from a put by invoke kind.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("63F046E2-B608-4E30-91CE-623AC77D8241")]
    [ComImport]
    public interface _CDataPoint
    {
        [DispId(1745027076)]
        double get_X();
        [DispId(1745027076)]
        void set_X([In, Out] ref double value);
        [DispId(1745027075)]
        double get_Y();
        [DispId(1745027075)]
        void set_Y([In, Out] ref double value);
        [DispId(1745027074)]
        double get_Z();
        [DispId(1745027074)]
        void set_Z([In, Out] ref double value);
        [DispId(1745027073)]
        double get_dValue();
        [DispId(1745027073)]
        void set_dValue([In, Out] ref double value);
        [DispId(1745027072)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_pointName();
        /// <summary>
        /// The string is converted to and from a COM BSTR, and because the parameter is ref, any
        /// change the component makes is copied back to the caller.
        /// </summary>
        [DispId(1745027072)]
        void set_pointName([MarshalAs(UnmanagedType.BStr), In, Out] ref string value);
        [DispId(1610809353)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getString();
    }

    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("15440C93-3DE3-46F5-86B8-E036835C3E1A")]
    [ComImport]
    public interface _CElevationGrid
    {
        [DispId(1610809356)]
        bool getIsVisible();
        /// <summary>
        /// The @ prefix lets the parameter keep the keyword name bool.
        /// </summary>
        [DispId(1610809357)]
        void setIsVisible([In, Out] ref bool @bool);
        [DispId(1745027083)]
        string gridName
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(1745027074)]
        int theColor
        {
            get;
            set;
        }
        [DispId(1745027073)]
        double transparency
        {
            get;
            set;
        }
        /// <summary>
        /// Every argument is by reference, so callers must pass variables rather than literals. The
        /// elevation array is marshaled as a SAFEARRAY.
        /// </summary>
        [DispId(1610809358)]
        void setupGrid([MarshalAs(UnmanagedType.BStr), In, Out] ref string gridName, ref int numberXValues, ref double xBegin, ref double x_Delta, ref int numberYValues, ref double yBegin, ref double y_Delta, [In, Out] ref Array elevationData_2D, [In, Out] ref int theColor);
        [DispId(1610809360)]
        void forceUpdateOfDisplayListNextPaint();
        [DispId(1745027072)]
        double get_badElevationCutoff();
        [DispId(1745027072)]
        void set_badElevationCutoff([In, Out] ref double value);
    }

    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("E0F4621F-DB19-4A1C-9DE2-F66434C0C4E2")]
    [ComImport]
    public interface _CElevationGrids
    {
        [DispId(1610809344)]
        void forceUpdateOfDisplayListNextPaint();
        /// <summary>
        /// The grid comes back as a VARIANT unpacked into object, so callers must cast it to the
        /// interface they expect.
        /// </summary>
        [DispId(1610809345)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object getGrid([MarshalAs(UnmanagedType.BStr), In, Out] ref string gridName);
        /// <summary>
        /// The component writes through the reference, so the caller's Array variable holds the
        /// names once the call returns.
        /// </summary>
        [DispId(1610809346)]
        void getGridNames(ref Array gridNames);
        [DispId(1610809347)]
        void clearGrids();
        [DispId(1610809348)]
        void deleteGrid([MarshalAs(UnmanagedType.BStr), In, Out] ref string gridName);
        /// <summary>
        /// Unlike getGrid, this returns a typed interface pointer, so no cast is needed. Its
        /// parameters mirror those of setupGrid.
        /// </summary>
        [DispId(1610809350)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CElevationGrid addGrid([MarshalAs(UnmanagedType.BStr), In, Out] ref string gridName, ref int numberXValues, ref double xBegin, ref double x_Delta, ref int numberYValues, ref double yBegin, ref double y_Delta, [In, Out] ref Array elevationData_2D, [In, Out] ref int theColor);
    }

    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("8F3DD406-A638-41F5-964A-A638F677AA7B")]
    [ComImport]
    public interface _CClippingPlaneInfo
    {
        /// <summary>
        /// This and the next member share one DispId, acting as the put and get of a property
        /// indexed by plane.
        /// </summary>
        [DispId(1745027073)]
        void set_whichSideToClip([In, Out] ref CLIP_PLANES whichPlane, [In, Out] ref CLIP_WHICH_SIDE side);
        [DispId(1745027073)]
        CLIP_WHICH_SIDE whichSideToClip([In, Out] ref CLIP_PLANES whichPlane);

        /// <summary>
        /// Enabling returns a VARIANT whose contents this declaration leaves untyped as object.
        /// </summary>
        [DispId(1610809349)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object setClipPlaneEnabled(ref CLIP_PLANES whichPlane, ref bool @bool);
        [DispId(1610809348)]
        bool clipPlaneEnabled([In, Out] ref CLIP_PLANES whichPlane);
        /// <summary>
        /// All four coefficients are set at once here, while the setters and getters below each
        /// address one coefficient of the chosen plane.
        /// </summary>
        [DispId(1610809350)]
        void setPlane(ref CLIP_PLANES whichPlane, ref double a, ref double b, ref double c, ref double d);
        [DispId(1610809351)]
        void setPlane_a(ref CLIP_PLANES whichPlane, ref double a);
        [DispId(1610809352)]
        double getPlane_a(ref CLIP_PLANES whichPlane);
        [DispId(1610809353)]
        void setPlane_b(ref CLIP_PLANES whichPlane, ref double b);
        [DispId(1610809354)]
        double getPlane_b(ref CLIP_PLANES whichPlane);
        [DispId(1610809355)]
        void setPlane_c(ref CLIP_PLANES whichPlane, ref double c);
        [DispId(1610809356)]
        double getPlane_c(ref CLIP_PLANES whichPlane);
        [DispId(1610809357)]
        void setPlane_d(ref CLIP_PLANES whichPlane, ref double d);
        [DispId(1610809358)]
        double getPlane_d(ref CLIP_PLANES whichPlane);
        /// <summary>
        /// Neither call takes or returns anything, so its effect shows only inside the native
        /// component.
        /// </summary>
        [DispId(1610809360)]
        void spitOutOpengl_Start();
        [DispId(1610809361)]
        void spitOutOpengl_Stop();
    }
}
