/*
 * Wraps a creatable COM rotation object. It exposes X, Y and Z angles in degrees, each with a get
 * and set, plus separate delta values with their own get and set. Parameterless increment and
 * decrement calls act per axis and also for roll, pitch and heading. resetQuaternionToDefault
 * returns the object to its default orientation state. Every member is extern and forwarded by the
 * runtime, and the COM side reports changes through ValuesChanged. Persistence goes through
 * saveProperties and loadProperties with a CViewSaver.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{
    [ComImport, ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("ThreeD.__CRotation\0\0"), Guid("35D84616-A318-4685-81D7-B11A161190E2")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class CRotationClass : _CRotation, CRotation, __CRotation_Event, _ISerializable
    {
        /// <summary>
        /// Delivered through the __CRotation source interface; subscribing wires a connection point
        /// to the COM object.
        /// </summary>
        public virtual extern event __CRotation_ValuesChangedEventHandler ValuesChanged;

        // Methods
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809353)]
        public virtual extern double getXAngle_Degrees();
        /// <summary>
        /// The increment and decrement calls take no argument, so any step they apply is held by
        /// the COM object. The *Delta_Degrees setters are the only members here that pass such a
        /// value in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809354)]
        public virtual extern void incrementXAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809355)]
        public virtual extern void decrementXAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809356)]
        public virtual extern void incrementYAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809357)]
        public virtual extern void decrementYAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809358)]
        public virtual extern void incrementZAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809359)]
        public virtual extern void decrementZAngle_Degrees();
        /// <summary>
        /// The angle goes by ref as an 8-byte real, so a literal can't be passed and the variable
        /// may hold a different value afterwards.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809360)]
        public virtual extern void setXAngle_Degrees([MarshalAs(UnmanagedType.R8), In, Out] ref double dValue);
        /// <summary>
        /// The lowercase "angle" in this name differs from the Y and Z versions. Callers binding by
        /// name must match it exactly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809361)]
        public virtual extern double getXangleDelta_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809362)]
        public virtual extern void setXangleDelta_Degrees([MarshalAs(UnmanagedType.R8), In, Out] ref double dValue);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809363)]
        public virtual extern double getYAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809364)]
        public virtual extern void setYAngle_Degrees([MarshalAs(UnmanagedType.R8), In, Out] ref double dValue);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809365)]
        public virtual extern double getYAngleDelta_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809366)]
        public virtual extern void setYAngleDelta_Degrees([MarshalAs(UnmanagedType.R8), In, Out] ref double dValue);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809367)]
        public virtual extern double getZAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809368)]
        public virtual extern void setZAngle_Degrees([MarshalAs(UnmanagedType.R8), In, Out] ref double dValue);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809369)]
        public virtual extern double getZAngleDelta_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809370)]
        public virtual extern void setZAngleDelta_Degrees([MarshalAs(UnmanagedType.R8), In, Out] ref double dValue);
        /// <summary>
        /// Roll, pitch and heading have only increment and decrement members here; no getter or
        /// setter for them is declared on this class.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809376)]
        public virtual extern void incrementRoll();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809377)]
        public virtual extern void decrementRoll();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809378)]
        public virtual extern void incrementPitch();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809379)]
        public virtual extern void decrementPitch();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809380)]
        public virtual extern void incrementHeading();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809381)]
        public virtual extern void decrementHeading();
        /// <summary>
        /// Takes no arguments. What counts as the default is fixed inside the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809382)]
        public virtual extern void resetQuaternionToDefault();
        /// <summary>
        /// Receives the CViewSaver by ref as an interface pointer, so the COM side may replace the
        /// caller's reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void saveProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void loadProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);

        // Properties
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string  get_extraPrefixForNextSaveLoad();
        /// <summary>
        /// Passed by ref as a BSTR, so the string variable may be changed on return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);
    }
}
