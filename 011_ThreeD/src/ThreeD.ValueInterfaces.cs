/*
 * Declares three COM interfaces that managed code uses to drive native objects: a number paired
 * with a step size, a collection of named 2D value grids, and a single grid. Each method marked
 * InternalCall has no managed body; calls go through the runtime to the COM object. The
 * collection's addGrid and getGrid hand back grid objects, whose settings are then read and
 * changed through the single-grid interface. Most parameters are passed by ref with In and Out, so
 * the native side can write back into the caller's variables.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{
    /// <summary>
    /// DefaultMember makes Value the member that late-bound callers reach without naming one.
    /// </summary>
    [Guid("B2033A93-3736-40E8-8559-2CD5A6AF21C5"), DefaultMember("Value")]
    [TypeLibType(4304)]
    [ComImport]
    public interface _CValueandDiff
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809346)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CValueandDiff Clone();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809349)]
        void IncrementByDelta();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809350)]
        void DecrementByDelta();
        /// <summary>
        /// For a ComImport interface, member order fixes the vtable slots, so reordering or
        /// inserting members here shifts every later call.
        /// </summary>
        [DispId(0x68030100)]
        double Value { get; set; }
        [DispId(0x68030101)]
        double delta { get; set; }
    }

    [Guid("5793F000-2005-4A17-A264-8C98D04A816C")]
    [TypeLibType(4304)]
    [ComImport]
    public interface _CValueGrid2Ds
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809344)]
        void forceUpdateOfDisplayListNextPaint();
        /// <summary>
        /// The name is passed by ref as a BSTR, so the caller's string variable may be replaced on
        /// return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809345)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CValueGrid2D getGrid(
            [MarshalAs(UnmanagedType.BStr), In, Out] ref string gridName);
        /// <summary>
        /// The caller passes an Array variable by ref; an Array with no MarshalAs is marshalled as
        /// a SAFEARRAY, and the result comes back in that variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809346)]
        void getGridNames(
            [In, Out] ref Array gridNames);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809347)]
        void clearGrids();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809348)]
        void deleteGrid(
            [MarshalAs(UnmanagedType.BStr), In, Out] ref string gridName);
        /// <summary>
        /// Same parameter list as setupGrid on a single grid, but this call also returns the new
        /// grid as an interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809350)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CValueGrid2D addGrid(
            [MarshalAs(UnmanagedType.BStr), In, Out] ref string gridName, 
            [In, Out] ref int numberQuadsXDirection, 
            [In, Out] ref double xBegin, 
            [In, Out] ref double x_Delta, 
            [In, Out] ref int numberQuadsYDirection, 
            [In, Out] ref double yBegin, 
            [In, Out] ref double y_Delta, 
            [In, Out] ref double Z,
            [In, Out] ref Array valueData_2D);
    }

    [Guid("D0C12300-8FD7-4341-A761-2EE78B0428C9")]
    [TypeLibType(4304)]
    [ComImport]
    public interface _CValueGrid2D
    {
        /// <summary>
        /// The get_/set_ pairs are property accessors written as methods; a getter and its setter
        /// share one DispId, and the setter takes its value by ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027085)]
        [SpecialName]
        double get_badValueCutoff();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027085)]
        [SpecialName]
        void set_badValueCutoff(
            [In, Out] ref double p0);
        /// <summary>
        /// Unlike the accessor pairs, visibility uses two plain methods, each with its own DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809358)]
        bool getIsVisible();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809359)]
        void setIsVisible(
            [In, Out] ref bool @bool);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027084)]
        [SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_gridName();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027084)]
        [SpecialName]
        void set_gridName(
            [MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);
        /// <summary>
        /// Declared as a C# property, yet the accessors still carry the same InternalCall and
        /// SpecialName attributes as the hand-written pairs.
        /// </summary>
        [DispId(1745027073)]
        bool bTransparencyBasedOnValue
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [SpecialName]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [SpecialName]
            set;
        }
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027072)]
        [SpecialName]
        double get_Z();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1745027072)]
        [SpecialName]
        void set_Z(
            [In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809360)]
        void setupGrid(
            [MarshalAs(UnmanagedType.BStr), In, Out] ref string gridName, 
            [In, Out] ref int numberQuadsXDirection, 
            [In, Out] ref double xBegin, 
            [In, Out] ref double x_Delta, 
            [In, Out] ref int numberQuadsYDirection, 
            [In, Out] ref double yBegin, 
            [In, Out] ref double y_Delta, 
            [In, Out] ref double Z, 
            [In, Out] ref Array valueData_2D);
        /// <summary>
        /// The collection declares a method of the same name under a different DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809363)]
        void forceUpdateOfDisplayListNextPaint();
    }
}
