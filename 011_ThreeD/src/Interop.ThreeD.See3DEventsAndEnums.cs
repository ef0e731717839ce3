/*
 * Declares COM interop types for a 3D component: an event interface whose four callbacks the COM
 * side raises by dispatch ID, and two enums whose integer values cross the COM boundary.
 */
using System;

namespace ThreeD
{
    /// <summary>
    /// The 4096 flag is TypeLibTypeFlags.FDispatchable, so callbacks arrive through IDispatch and
    /// are matched by DispId rather than member order, which is why IDs 3 and 4 can be absent.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("E1985D13-0E6D-46ED-BC9F-39CCA1F7CB1F")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)4096)]
    public interface _See3DEvents
    {

        [global::System.Runtime.InteropServices.DispIdAttribute(1)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void gotThreeDBlocks();

        [global::System.Runtime.InteropServices.DispIdAttribute(2)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void gotThreeDPoints();

        [global::System.Runtime.InteropServices.DispIdAttribute(5)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void sceneUpdating();

        /// <summary>
        /// The GIS argument is passed as a COM interface pointer, not a marshaled structure.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(6)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AddGISLayerWasAdded([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] clsGISStructurePrint clsGIS);
    }
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)2)]
    public enum MAPFILE_TYPE
    {

        /// <summary>
        /// Explicit values must equal the numbers the COM side uses.
        /// </summary>
        mPT_MINIMUM_COVERAGE = 0,

        mPT_DEPTH_ARCINFO_V7 = 1,

        mPT_DEC_DEGREES_ARCINFO = 2,

        mPT_LINES_ARCINFO_V7 = 3,

        mPT_POINTS_ARCINFO_V7 = 4,

        mPT_AUTO_GEN_DEPTH_BASED = 5,

        mPT_LINES_DXF = 6,

        mPT_LINES_KRETZ = 7,

        mPT_MAXIMUM_COVERAGE = 8,

        mPT_DRIVE_CURSOR = 9,
    }
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((short)2)]
    public enum enmShellMode
    {

        eSMNone,

        eSMShells,

        eSMBorderShells,

        eSMPancakes,

        /// <summary>
        /// Alias of eSMShells with value 1, so formatting 1 may yield either name.
        /// </summary>
        T3D_MULTI_SHELL_MODE = eSMShells,
    }
}
