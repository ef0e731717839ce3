/*
 * Declares two clipping enums and a COM-imported class. The class's extern methods have no C#
 * bodies, so the runtime forwards each call to the COM object. The object manages named elevation
 * grids: addGrid takes a name, x and y counts, starts and deltas, a 2D elevation array and a
 * colour, and returns a CElevationGrid interface.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{
    #region ENUM

    [Guid("0CDE167D-F14F-4FF5-8E8D-A40ED72BC783")]
    public enum CLIP_WHICH_SIDE
    {
        /// <summary>
        /// The two sides are opposite signs rather than 0 and 1.
        /// </summary>
        LowerSide = -1,
        UpperSide = 1,
    }

    [Guid("516CDB37-1B14-4483-8506-0DDDD10753E1")]
    public enum CLIP_PLANES
    {
        CLIP_PLANE_X = 0,
        CLIP_PLANE_Y = 1,
        CLIP_PLANE_Z = 2,
        CLIP_PLANE3 = 3,
        CLIP_PLANE4 = 4,
        CLIP_PLANE5 = 5,
        // The program's other names for the x, y and z planes.
        X_AXISMIN = CLIP_PLANE_X,
        Y_AXISMIN = CLIP_PLANE_Y,
        Z_AXISMIN = CLIP_PLANE_Z,
        T3D_xMin = CLIP_PLANE_X,
        T3D_yMin = CLIP_PLANE_Y,
        T3D_zMin = CLIP_PLANE_Z,
        /// <summary>
        /// Because several names share each value, turning 0 back into text gives one of them, not
        /// necessarily CLIPPLANE_XY.
        /// </summary>
        CLIPPLANE_XY = CLIP_PLANE_X,
        CLIPPLANE_XZ = CLIP_PLANE_Y,
        CLIPPLANE_YZ = CLIP_PLANE_Z,
    }
    #endregion ENUM

    /// <summary>
    /// ClassInterfaceType.None generates no class interface, so callers use _CElevationGrids or
    /// CElevationGrids.
    /// </summary>
    [Guid("934E5772-EB58-442E-BB29-151853720694")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class CElevationGridsClass : _CElevationGrids, CElevationGrids
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809344)]
        public virtual extern void forceUpdateOfDisplayListNextPaint();

        /// <summary>
        /// gridName travels as a BSTR both ways, so any change the COM side makes is copied back
        /// into the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809345)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object getGrid([In, Out, MarshalAs(UnmanagedType.BStr)] ref string gridName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809346)]
        public virtual extern void getGridNames([In, Out] ref Array gridNames);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809347)]
        public virtual extern void clearGrids();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809348)]
        public virtual extern void deleteGrid([In, Out, MarshalAs(UnmanagedType.BStr)] ref string gridName);

        /// <summary>
        /// Every argument is passed by ref, so counts, deltas and colour must first be stored in
        /// variables.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809350)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CElevationGrid addGrid([In, Out, MarshalAs(UnmanagedType.BStr)] ref string gridName, [In, Out] ref int numberXValues, [In, Out] ref double xBegin, [In, Out] ref double x_Delta, [In, Out] ref int numberYValues, [In, Out] ref double yBegin, [In, Out] ref double y_Delta, [In, Out] ref Array elevationData_2D, [In, Out] ref int theColor);
    }
}
