/*
 * Wraps a COM object holding a numeric range whose kind is chosen by currentPointRangeOption, with
 * lower, upper, at-least and at-most bounds kept as separate doubles. Callers can set bounds
 * through the five current... properties, through the _Quietly methods, or through the
 * set..._ReturnsTrueIfChanged methods that report a bool. includeValue tests a single double, and
 * updateBasedOnOtherPointRange takes another CPointRange. Every member is extern and runs inside
 * the COM object, and changes can surface through the valueChanged event. State persists through
 * saveProperties and loadProperties with a CViewSaver.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{
    [ComImport, ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("ThreeD.__CPointRange\0\0"), Guid("0FF538AD-4921-4EC9-ADFD-1373B645BA46")]
    public class CPointRangeClass : _CPointRange, CPointRange, __CPointRange_Event, _ISerializable
    {
        /// <summary>
        /// The lowercase name is what the __CPointRange source interface exposes; handlers attach
        /// through a connection point set up on first subscription.
        /// </summary>
        public virtual extern event __CPointRange_valueChangedEventHandler valueChanged;

        // Methods
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809352)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string getDescription();
        /// <summary>
        /// The value is passed by reference as an 8-byte real, so the caller must supply a variable
        /// and sees anything the COM side writes back. The bool is whatever the implementation
        /// returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809353)]
        public virtual extern bool includeValue([MarshalAs(UnmanagedType.R8), In, Out] ref double dValue);
        /// <summary>
        /// The four _Quietly setters each take one bound by ref. They are separate COM methods from
        /// the setters of the matching current... properties, and whether either path raises
        /// valueChanged is decided inside the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809354)]
        public virtual extern void setCurrentPointRangeBetween_Lower_Quietly([MarshalAs(UnmanagedType.R8), In, Out] ref double inData);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809355)]
        public virtual extern void setCurrentPointRangeBetween_Upper_Quietly([MarshalAs(UnmanagedType.R8), In, Out] ref double inData);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809356)]
        public virtual extern void setCurrentPointRangeAtLeast_Quietly([MarshalAs(UnmanagedType.R8), In, Out] ref double inData);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809357)]
        public virtual extern void setCurrentPointRangeAtMost_Quietly([MarshalAs(UnmanagedType.R8), In, Out] ref double inData);
        /// <summary>
        /// The other range crosses as an interface pointer by ref, so the COM side could hand back
        /// a different reference in the caller's variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809358)]
        public virtual extern bool updateBasedOnOtherPointRange_returnsTrueIfChanged([MarshalAs(UnmanagedType.Interface), In, Out] ref CPointRange otherPointRange);
        /// <summary>
        /// Takes no bounds at all. The bool result is produced by the COM object and is the only
        /// feedback the caller gets.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809359)]
        public virtual extern bool setPointRangeAny_ReturnsTrueIfChanged();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809360)]
        public virtual extern bool setPointRangeAtLeast_ReturnsTrueIfChanged([MarshalAs(UnmanagedType.R8), In, Out] ref double lower);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809361)]
        public virtual extern bool setPointRangeAtMost_ReturnsTrueIfChanged([MarshalAs(UnmanagedType.R8), In, Out] ref double upper);
        /// <summary>
        /// Both bounds go by ref in the order lower, then upper. Any ordering or validation between
        /// them is left to the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809362)]
        public virtual extern bool setPointRangeBetween_ReturnsTrueIfChanged([MarshalAs(UnmanagedType.R8), In, Out] ref double lower, [MarshalAs(UnmanagedType.R8), In, Out] ref double upper);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void saveProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void loadProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);

        /// <summary>
        /// The get and set of each property below share one DispId. The ids step down from
        /// 1745027076 to 1745027072 in declaration order, and late-bound callers must use these
        /// exact numbers.
        /// </summary>
        [DispId(1745027076)]
        public virtual extern double currentPointRangeBetween_Lower
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027076)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027076)]
            set;
        }
        [DispId(1745027075)]
        public virtual extern double currentPointRangeBetween_Upper
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027075)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027075)]
            set;
        }
        [DispId(1745027074)]
        public virtual extern double currentPointRangeAtLeast
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027074)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027074)]
            set;
        }
        [DispId(1745027073)]
        public virtual extern double currentPointRangeAtMost
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027073)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027073)]
            set;
        }
        /// <summary>
        /// Holds a POINT_RANGE value. The enum crosses the COM boundary as its underlying integer.
        /// </summary>
        [DispId(1745027072)]
        public virtual extern POINT_RANGE currentPointRangeOption
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027072)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027072)]
            set;
        }
        /// <summary>
        /// The prefix is exposed as explicit get_/set_ methods rather than a C# property, so
        /// callers invoke them by these names.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string  get_extraPrefixForNextSaveLoad();
        /// <summary>
        /// Passed by ref as a BSTR, so the caller's string may be replaced on return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);
    }
}
