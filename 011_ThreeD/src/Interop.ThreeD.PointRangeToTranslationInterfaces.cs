/*
 * Declares managed views of COM interfaces so that .NET code can call an external 3D component's
 * objects for point ranges, rotation, scaling, shell options, a grid and translation. No logic
 * runs in C#: each interface is marked ComImport with a fixed GUID, and the runtime forwards every
 * member call to the underlying COM object. Members carry DispIds for late-bound calls. Several
 * get_/set_ method pairs share one DispId because they are the two accessors of a single COM
 * property, exposed as separate methods. Most parameters are [In, Out] by reference, so callers
 * must pass variables and re-read them after the call.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The GUID is the interface identifier requested from the COM object when a reference is cast
    /// to this type, and a mismatch makes that cast fail at run time. With no InterfaceType
    /// attribute the interface is treated as dual, so calls also go through vtable slots taken from
    /// declaration order. Members, including each property's accessors, must therefore keep their
    /// order here in every interface.
    /// </summary>
    [ComImport, Guid("ACD76CC0-97E6-461E-A516-1C837B83E9C5"), TypeLibType((short) 0x10d0)]
    public interface _CPointRange
    {
        /// <summary>
        /// The BSTR returned by the COM side is converted to a managed string by the marshaler, so
        /// callers receive an ordinary string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030008)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string getDescription();
        /// <summary>
        /// dValue travels both ways by reference, so a literal cannot be passed. Store the value in
        /// a local first, and treat the local as possibly rewritten once the call returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030009)]
        bool includeValue([In, Out] ref double dValue);
        /// <summary>
        /// The getter and setter share this DispId as the get and put halves of one COM property.
        /// The *_Quietly methods below carry their own DispIds, so they are separate COM methods
        /// rather than aliases of these setters.
        /// </summary>
        [DispId(0x68030004)]
        double currentPointRangeBetween_Lower
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        /// <summary>
        /// Each *_Quietly method takes its argument by reference like the other setters. Because
        /// they are distinct COM members, switching a caller between the property setter and these
        /// methods changes which COM entry point runs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000a)]
        void setCurrentPointRangeBetween_Lower_Quietly([In, Out] ref double inData);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000b)]
        void setCurrentPointRangeBetween_Upper_Quietly([In, Out] ref double inData);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000c)]
        void setCurrentPointRangeAtLeast_Quietly([In, Out] ref double inData);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000d)]
        void setCurrentPointRangeAtMost_Quietly([In, Out] ref double inData);
        [DispId(0x68030003)]
        double currentPointRangeBetween_Upper
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        [DispId(0x68030002)]
        double currentPointRangeAtLeast
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        [DispId(0x68030001)]
        double currentPointRangeAtMost
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        /// <summary>
        /// POINT_RANGE is passed by value through the property accessors. Unlike the ref-parameter
        /// methods, this leaves no caller variable to be rewritten.
        /// </summary>
        [DispId(0x68030000)]
        POINT_RANGE currentPointRangeOption
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        /// <summary>
        /// otherPointRange is marshaled as a COM interface pointer in both directions. After the
        /// call the caller's variable may hold whatever interface the COM side writes back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000e)]
        bool updateBasedOnOtherPointRange_returnsTrueIfChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref CPointRange otherPointRange);
        /// <summary>
        /// There is no PreserveSig, so a failing HRESULT from any of these calls is raised as an
        /// exception rather than showing up as a false return value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000f)]
        bool setPointRangeAny_ReturnsTrueIfChanged();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030010)]
        bool setPointRangeAtLeast_ReturnsTrueIfChanged([In, Out] ref double lower);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030011)]
        bool setPointRangeAtMost_ReturnsTrueIfChanged([In, Out] ref double upper);
        /// <summary>
        /// Both bounds are in/out references, so each must be its own assignable variable, and
        /// either may come back changed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030012)]
        bool setPointRangeBetween_ReturnsTrueIfChanged([In, Out] ref double lower, [In, Out] ref double upper);
    }

    /// <summary>
    /// The increment and decrement members take no arguments, so whatever change they make to the
    /// angles is decided entirely on the COM side. The *Delta_Degrees getters and setters are the
    /// members here that read or write a per-axis value besides the angles themselves.
    /// </summary>
    [ComImport, TypeLibType((short) 0x10d0), Guid("3283D925-1606-4BD3-8B08-1A472CB6103A")]
    public interface _CRotation
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030009)]
        double getXAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000a)]
        void incrementXAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000b)]
        void decrementXAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000c)]
        void incrementYAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000d)]
        void decrementYAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000e)]
        void incrementZAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003000f)]
        void decrementZAngle_Degrees();
        /// <summary>
        /// The angle setters pass their value by reference like every setter in this file, so a
        /// constant must first be copied into a local.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030010)]
        void setXAngle_Degrees([In, Out] ref double dValue);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030011)]
        double getXangleDelta_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030012)]
        void setXangleDelta_Degrees([In, Out] ref double dValue);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030013)]
        double getYAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030014)]
        void setYAngle_Degrees([In, Out] ref double dValue);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030015)]
        double getYAngleDelta_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030016)]
        void setYAngleDelta_Degrees([In, Out] ref double dValue);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030017)]
        double getZAngle_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030018)]
        void setZAngle_Degrees([In, Out] ref double dValue);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030019)]
        double getZAngleDelta_Degrees();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x6003001a)]
        void setZAngleDelta_Degrees([In, Out] ref double dValue);
        /// <summary>
        /// The roll, pitch and heading members also take no arguments and return nothing. Callers
        /// that need the resulting angles have to read them back through the get*Angle_Degrees
        /// methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030020)]
        void incrementRoll();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030021)]
        void decrementRoll();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030022)]
        void incrementPitch();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030023)]
        void decrementPitch();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030024)]
        void incrementHeading();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030025)]
        void decrementHeading();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030026)]
        void resetQuaternionToDefault();
    }

    /// <summary>
    /// These members carry no InternalCall attribute, but as members of a ComImport interface they
    /// are still dispatched to the COM object.
    /// </summary>
    [ComImport, TypeLibType((short) 0x10d0), Guid("19CD0692-7782-4DC0-A2F9-9854D22EBE4C")]
    public interface _CScaling
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030006)]
        double CurrentMaximumScaleDimension();
        /// <summary>
        /// X, Y and Z have getters only, so callers cannot replace the returned CValueandDiff
        /// objects through this interface.
        /// </summary>
        [DispId(0x68030100)]
        CValueandDiff X { get; }
        [DispId(0x68030101)]
        CValueandDiff Y { get; }
        [DispId(0x68030102)]
        CValueandDiff Z { get; }
    }

    [ComImport, Guid("74CF427C-928C-4185-B7D8-B3AF68440C15"), TypeLibType((short) 0x10d0)]
    public interface _CShellOptions
    {
        /// <summary>
        /// The setter is declared before the getter and both use the same DispId. Swapping them
        /// would move their vtable slots and send calls to the wrong accessor.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x68030002)]
        void set_bLoadJustNumberShellsNextLoad([In, Out] ref bool p0);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x68030002)]
        bool get_bLoadJustNumberShellsNextLoad();
        /// <summary>
        /// otherShellOptions goes as an interface pointer in both directions, so the caller's
        /// variable may be rebound by the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030006)]
        bool equals([In, Out, MarshalAs(UnmanagedType.Interface)] ref CShellOptions otherShellOptions);
        /// <summary>
        /// Unlike the get_/set_ pair above, minValue, maxValue and numberShells are declared as C#
        /// properties, each with one DispId covering both accessors.
        /// </summary>
        [DispId(0x68030100)]
        double minValue { get; set; }
        [DispId(0x68030101)]
        double maxValue { get; set; }
        [DispId(0x68030102)]
        int numberShells { get; set; }
    }

    [ComImport, TypeLibType((short) 0x10d0), Guid("7F10E2C7-E25B-4926-A06C-4BB216370182")]
    public interface _CThreeDGrid
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300d4)]
        void setAllowCutsWithElevation([In, Out] ref bool inData);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300d5)]
        bool getAllowCutsWithElevation();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300d2)]
        ThreeD.enmShellMode get_currentShellMode();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300d2)]
        void set_currentShellMode([In, Out] ref ThreeD.enmShellMode p0);
        [DispId(0x680300d0)]
        bool useBoxCutWithIsosurfaceShells
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        [DispId(0x680300cf)]
        bool useBoxChairCut
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
        /// <summary>
        /// The Array is marshaled as a SAFEARRAY in both directions. Read the variable after the
        /// call instead of relying on a copy taken before it, since the COM side may fill or
        /// replace the array.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300d9)]
        void getZValues([In, Out] ref Array inArrayForZValues);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300cc)]
        double get_badPointCutoff();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300cc)]
        void set_badPointCutoff([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300cb)]
        double get_xScaleForVolume();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300cb)]
        void set_xScaleForVolume([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300ca)]
        double get_yScaleForVolume();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300ca)]
        void set_yScaleForVolume([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300c9)]
        double get_zScaleForVolume();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300c9)]
        void set_zScaleForVolume([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300da)]
        bool getBInterpretedPositiveZasNegativeZDuringSetup();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300dd)]
        double getTotalGridVolume();
        /// <summary>
        /// Value and inclusive are both by-reference arguments, so each call needs assignable
        /// locals even though the computed volume comes back as the return value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300de)]
        double getBlockVolumeAbove([In, Out] ref double Value, [In, Out] ref bool inclusive);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300df)]
        double getBlockVolumeBelow([In, Out] ref double Value, [In, Out] ref bool inclusive);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300e0)]
        double getBlockVolumeBetween([In, Out] ref double lowerValue, [In, Out] ref double upperValue, [In, Out] ref bool inclusive);
        /// <summary>
        /// This variant adds a by-reference one-dimensional array that is marshaled both ways
        /// alongside the threshold and inclusive flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300e2)]
        double getBlockVolumeBelow_internal([In, Out] ref double Value, [In, Out] ref bool inclusive, [In, Out] ref Array valueArray_1D);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300e4)]
        void setUseTexture([In, Out] ref bool in_bUseTexture);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300e5)]
        bool getUseTexture();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300e9)]
        void setUpGLListForUnitCube();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300f2)]
        bool getbAllElevationShiftsAreZero();
        /// <summary>
        /// The See3D property is split into a setter and a getter that share this DispId. The
        /// setter passes its argument as an interface pointer by reference, so the caller's
        /// variable may be rebound.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300a7)]
        void set_See3D([In, Out, MarshalAs(UnmanagedType.Interface)] ref ThreeD.See3D p0);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x680300a7)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ThreeD.See3D get_See3D();
        /// <summary>
        /// Message is sent as a BSTR and converted back into a managed string on return. The
        /// caller's variable may therefore refer to a different string afterwards.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300f8)]
        void callBackForSee3DCore([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Message);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x600300fe)]
        double getMaximumBoxCutLength([In, Out] ref ThreeD.enmDimension whichDim);
        /// <summary>
        /// The box properties go in by reference, so any changes the COM side makes are copied back
        /// into the caller's variable. getBoxProps returns its result by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030105)]
        void setBoxChairProps([In, Out] ref ThreeD.boxCutProps cBoxProps);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030106)]
        ThreeD.boxCutProps getBoxProps();
        /// <summary>
        /// The extents and hinge limits are read-only here and have no matching setters anywhere in
        /// this interface.
        /// </summary>
        [DispId(0x68030100)]
        double xMin { get; }
        [DispId(0x68030101)]
        double yMin { get; }
        [DispId(0x68030102)]
        double zMin { get; }
        [DispId(0x68030103)]
        double xWidth { get; }
        [DispId(0x68030104)]
        double yWidth { get; }
        [DispId(0x68030105)]
        double zWidth { get; }
        [DispId(0x68030106)]
        double minimumXHingeValue { get; }
        [DispId(0x68030107)]
        double maximumXHingeValue { get; }
        [DispId(0x68030108)]
        double minimumYHingeValue { get; }
        [DispId(0x68030109)]
        double maximumYHingeValue { get; }
        [DispId(0x6803010a)]
        double minimumZHingeValue { get; }
        [DispId(0x6803010b)]
        double maximumZHingeValue { get; }
    }

    /// <summary>
    /// X, Y and Z use the same DispIds as the read-only X, Y and Z in _CScaling. Here, though, they
    /// form the whole interface, with nothing like CurrentMaximumScaleDimension.
    /// </summary>
    [ComImport, Guid("1825BD66-F8EC-4909-A1D4-E95220EEB183"), TypeLibType((short) 0x10d0)]
    public interface _CTranslation
    {
        [DispId(0x68030100)]
        CValueandDiff X { get; }
        [DispId(0x68030101)]
        CValueandDiff Y { get; }
        [DispId(0x68030102)]
        CValueandDiff Z { get; }
    }
}
