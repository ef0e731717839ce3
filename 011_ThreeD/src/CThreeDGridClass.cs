/*
 * Exposes a COM-registered 3D grid object to managed code. Every member is extern and handed by
 * the runtime to the COM object, so no logic runs here and each result comes from the COM side.
 * Most arguments are passed by reference, so the COM code may write back into the caller's
 * variables. Property-style values appear as get_/set_ method pairs that share one dispatch ID.
 * The six events are delivered through the source interface named in the class attributes.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Creating this class with new makes the runtime instantiate the COM class registered under
    /// this GUID. ClassInterface value 0 means no class interface is generated, so callers reach
    /// the object through the listed interfaces. The source-interface string is a null-separated
    /// list ended by a double null, and it names __CThreeDGrid as the event interface.
    /// </summary>
    [ComImport, Guid("34B82012-5C59-459F-8894-EE26FAFD2A7A"), ClassInterface((short) 0), ComSourceInterfaces("ThreeD.__CThreeDGrid\0\0")]
    public class CThreeDGridClass : _CThreeDGrid, CThreeDGrid, __CThreeDGrid_Event, _ISerializable
    {
        /// <summary>
        /// Subscribing to any of these events makes the runtime connect a sink to the COM object's
        /// event source. The handler delegate types, defined elsewhere, fix what each event
        /// carries.
        /// </summary>
        public virtual extern event __CThreeDGrid_DoneRenderingEventHandler DoneRendering;
        public virtual extern event __CThreeDGrid_AnnounceRenderingMessageEventHandler AnnounceRenderingMessage;
        public virtual extern event __CThreeDGrid_AnnounceMessageEventHandler AnnounceMessage;
        public virtual extern event __CThreeDGrid_SomethingModifiedEventHandler SomethingModified;
        public virtual extern event __CThreeDGrid_AllNumberValuesSetToAtLeastTwoEventHandler AllNumberValuesSetToAtLeastTwo;
        public virtual extern event __CThreeDGrid_NumberValuesSetToLessThanTwoEventHandler NumberValuesSetToLessThanTwo;

        /// <summary>
        /// Message is passed by reference as a BSTR, so the COM side may replace the caller's
        /// string; read the variable again after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300F8)]
        public virtual extern void callBackForSee3DCore([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Message);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030106)]
        public virtual extern boxCutProps getBoxProps();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300DA)]
        public virtual extern bool getBInterpretedPositiveZasNegativeZDuringSetup();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300F2)]
        public virtual extern bool getbAllElevationShiftsAreZero();
        /// <summary>
        /// Both arguments are passed by reference, so pass variables rather than literals; the
        /// volume comes back as the return value. getBlockVolumeBetween follows the same shape with
        /// a lower and an upper bound and one inclusive flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300DE)]
        public virtual extern double getBlockVolumeAbove([In, Out] ref double Value, [In, Out] ref bool inclusive);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300DF)]
        public virtual extern double getBlockVolumeBelow([In, Out] ref double Value, [In, Out] ref bool inclusive);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300E0)]
        public virtual extern double getBlockVolumeBetween([In, Out] ref double lowerValue, [In, Out] ref double upperValue, [In, Out] ref bool inclusive);
        /// <summary>
        /// Takes the same threshold and inclusive flag as getBlockVolumeBelow, plus an array passed
        /// by reference that the COM side may read or replace.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300E2)]
        public virtual extern double getBlockVolumeBelow_internal([In, Out] ref double Value, [In, Out] ref bool inclusive, [In, Out] ref Array valueArray_1D);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300E5)]
        public virtual extern bool getUseTexture();
        /// <summary>
        /// loadProperties and saveProperties both take the CViewSaver by reference and, unlike most
        /// members, carry no DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void loadProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300DD)]
        public virtual extern double getTotalGridVolume();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300E4)]
        public virtual extern void setUseTexture([In, Out] ref bool in_bUseTexture);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300E9)]
        public virtual extern void setUpGLListForUnitCube();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300D4)]
        public virtual extern void setAllowCutsWithElevation([In, Out] ref bool inData);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void saveProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        /// <summary>
        /// The get_ and set_ extraPrefixForNextSaveLoad methods together form one BSTR-valued
        /// property, and the setter takes its string by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_extraPrefixForNextSaveLoad([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300D5)]
        public virtual extern bool getAllowCutsWithElevation();
        /// <summary>
        /// The getter and setter share DispId 0x680300CC, and that shared ID is what ties them to
        /// one COM property. currentShellMode, See3D and the three volume scale factors follow the
        /// same pattern.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300CC)]
        public virtual extern double get_badPointCutoff();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300CC)]
        public virtual extern void set_badPointCutoff([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300D2)]
        public virtual extern enmShellMode get_currentShellMode();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300D2)]
        public virtual extern void set_currentShellMode([In, Out] ref enmShellMode p0);
        /// <summary>
        /// See3D crosses as a COM interface pointer, so the setter hands the COM object a reference
        /// to an existing See3D object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300A7)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern See3D get_See3D();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300A7)]
        public virtual extern void set_See3D([In, Out, MarshalAs(UnmanagedType.Interface)] ref See3D p0);

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300FE)]
        public virtual extern double getMaximumBoxCutLength([In, Out] ref enmDimension whichDim);
        /// <summary>
        /// Unlike the get_/set_ pairs, these two flags are real C# properties and take normal
        /// property syntax; both accessors carry the property's DispId.
        /// </summary>
        [SpecialName, DispId(0x680300CF)]
        public virtual extern bool useBoxChairCut
        {
            [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300CF)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300CF)]
            set;
        }
        [SpecialName, DispId(0x680300D0)]
        public virtual extern bool useBoxCutWithIsosurfaceShells
        {
            [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300D0)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300D0)]
            set;
        }
        /// <summary>
        /// getBoxProps returns the same boxCutProps type, so settings read through it can be edited
        /// and passed back here by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030105)]
        public virtual extern void setBoxChairProps([In, Out] ref boxCutProps cBoxProps);
        /// <summary>
        /// There is one scale factor per axis, each exposed as a get_/set_ pair with its own
        /// DispId, and each setter takes its value by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300CB)]
        public virtual extern double get_xScaleForVolume();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300CB)]
        public virtual extern void set_xScaleForVolume([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300CA)]
        public virtual extern double get_yScaleForVolume();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300CA)]
        public virtual extern void set_yScaleForVolume([In, Out] ref double p0);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300C9)]
        public virtual extern double get_zScaleForVolume();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x680300C9)]
        public virtual extern void set_zScaleForVolume([In, Out] ref double p0);
        /// <summary>
        /// The method returns nothing, so any z values can come back only through the by-reference
        /// array.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x600300D9)]
        public virtual extern void getZValues([In, Out] ref Array inArrayForZValues);

        /// <summary>
        /// The extents and hinge bounds that follow have only getters, so this class can query them
        /// but cannot set them.
        /// </summary>
        [DispId(0x68030100)]
        public virtual extern double xMin { get; }

        [DispId(0x68030101)]
        public virtual extern double yMin { get; }

        [DispId(0x68030102)]
        public virtual extern double zMin { get; }

        [DispId(0x68030103)]
        public virtual extern double xWidth { get; }

        [DispId(0x68030104)]
        public virtual extern double yWidth { get; }

        [DispId(0x68030105)]
        public virtual extern double zWidth { get; }

        [DispId(0x68030106)]
        public virtual extern double minimumXHingeValue { get; }

        [DispId(0x68030107)]
        public virtual extern double maximumXHingeValue { get; }

        [DispId(0x68030108)]
        public virtual extern double minimumYHingeValue { get; }

        [DispId(0x68030109)]
        public virtual extern double maximumYHingeValue { get; }

        [DispId(0x6803010a)]
        public virtual extern double minimumZHingeValue { get; }

        [DispId(0x6803010b)]
        public virtual extern double maximumZHingeValue { get; }
    }
}
