/*
 * Keeps a collection of 2D grids on the COM side, each identified by its name string. addGrid
 * builds a grid from the same arguments as CValueGrid2D.setupGrid and returns it. getGrid and
 * deleteGrid look a grid up by name, getGridNames hands the names back through an array, and
 * clearGrids takes no arguments.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("7DD29936-7C6A-4591-922F-0B2ABCED06CF"), ClassInterface((short) 0)]
    public class CValueGrid2DsClass : _CValueGrid2Ds, CValueGrid2Ds
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030006)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CValueGrid2D addGrid([In, Out, MarshalAs(UnmanagedType.BStr)] ref string gridName, [In, Out] ref int numberQuadsXDirection, [In, Out] ref double xBegin, [In, Out] ref double x_Delta, [In, Out] ref int numberQuadsYDirection, [In, Out] ref double yBegin, [In, Out] ref double y_Delta, [In, Out] ref double Z, [In, Out] ref Array valueData_2D);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030003)]
        public virtual extern void clearGrids();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030000)]
        public virtual extern void forceUpdateOfDisplayListNextPaint();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030001)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CValueGrid2D getGrid([In, Out, MarshalAs(UnmanagedType.BStr)] ref string gridName);
        /// <summary>
        /// gridNames is passed by reference, so the COM side can supply a different array in place
        /// of the one passed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030002)]
        public virtual extern void getGridNames([In, Out] ref Array gridNames);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030004)]
        public virtual extern void deleteGrid([In, Out, MarshalAs(UnmanagedType.BStr)] ref string gridName);
    }
}
