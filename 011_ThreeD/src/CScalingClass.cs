/*
 * Wraps a creatable COM scaling object. It exposes one CValueandDiff per axis through get-only X,
 * Y and Z properties, and a CurrentMaximumScaleDimension query returning a double. Changes are
 * reported through ValuesChanged, and state persists via saveProperties and loadProperties with a
 * CViewSaver.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{
    [ComImport, ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("ThreeD.__CScaling\0\0")]
    [Guid("39DEB28B-123B-4BDD-AAB7-49C1E960EA83")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class CScalingClass : _CScaling, CScaling, __CScaling_Event, _ISerializable
    {
        /// <summary>
        /// Raised via the __CScaling source interface once a handler is attached and the connection
        /// point is wired.
        /// </summary>
        public virtual extern event __CScaling_ValuesChangedEventHandler ValuesChanged;

        // Methods
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809350)]
        public virtual extern double CurrentMaximumScaleDimension();
        /// <summary>
        /// The CViewSaver goes by ref as an interface, so the caller's reference can come back
        /// changed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void saveProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void loadProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);

        // Properties
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string  get_extraPrefixForNextSaveLoad();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);

        /// <summary>
        /// Get-only, so the axis objects can't be replaced from managed code; callers only get the
        /// reference the COM object hands back.
        /// </summary>
        [DispId(0x68030100)]
        public virtual extern CValueandDiff X { get; }

        [DispId(0x68030101)]
        public virtual extern CValueandDiff Y { get; }

        [DispId(0x68030102)]
        public virtual extern CValueandDiff Z { get; }
    }
}
