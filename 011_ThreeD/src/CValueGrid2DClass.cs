/*
 * Wraps a single COM 2D value grid. setupGrid defines it in one call from a name, a quad count,
 * start and step for each of the two axes, a z level and a value array. The other members read or
 * change its name, z level, visibility, cutoff and transparency flag. No event source is declared,
 * so this object raises no events to managed code.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("08ED6B3E-B423-4145-8EC0-2575896C2821"), ClassInterface((short) 0)]
    public class CValueGrid2DClass : _CValueGrid2D, CValueGrid2D
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030013)]
        public virtual extern void forceUpdateOfDisplayListNextPaint();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000E)]
        public virtual extern bool getIsVisible();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000D)]
        public virtual extern double get_badValueCutoff();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000D)]
        public virtual extern void set_badValueCutoff([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000C)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_gridName();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000C)]
        public virtual extern void set_gridName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
        [SpecialName, DispId(0x68030001)]
        public virtual extern bool bTransparencyBasedOnValue
        {
            [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030001)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030001)]
            set;
        }
        /// <summary>
        /// Z is also a setupGrid argument, so it can be given at setup or changed later through
        /// set_Z.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030000)]
        public virtual extern double get_Z();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030000)]
        public virtual extern void set_Z([In, Out] ref double p0);
        /// <summary>
        /// Every argument, including the counts and the array, is passed by reference, so literals
        /// must first be stored in variables. CValueGrid2Ds.addGrid takes the same argument list.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030010)]
        public virtual extern void setupGrid([In, Out, MarshalAs(UnmanagedType.BStr)] ref string gridName, [In, Out] ref int numberQuadsXDirection, [In, Out] ref double xBegin, [In, Out] ref double x_Delta, [In, Out] ref int numberQuadsYDirection, [In, Out] ref double yBegin, [In, Out] ref double y_Delta, [In, Out] ref double Z, [In, Out] ref Array valueData_2D);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000F)]
        public virtual extern void setIsVisible([In, Out] ref bool @bool);
    }
}
