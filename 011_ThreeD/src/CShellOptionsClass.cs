/*
 * Wraps a creatable COM object holding shell settings: a double minimum and maximum, an int shell
 * count, and a flag read and written through explicit get_/set_ methods. Unlike the other classes
 * in this group it declares no event source, so it raises no events. equals compares against
 * another CShellOptions inside the COM object. Persistence goes through saveProperties and
 * loadProperties with a CViewSaver.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ThreeD
{
    [Guid("BEFFAEF6-5376-42EA-9A01-E8E5757F4DE6"), ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class CShellOptionsClass : _CShellOptions, CShellOptions, _ISerializable
    {
        // Methods
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610809350)]
        public virtual extern bool equals([MarshalAs(UnmanagedType.Interface), In, Out] ref CShellOptions otherShellOptions);
        /// <summary>
        /// The saver crosses as an interface pointer by ref, so the COM side may swap the caller's
        /// reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void saveProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void loadProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);

        // Properties
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027074)]
        public virtual extern void set_bLoadJustNumberShellsNextLoad([In, Out] ref bool p0);
        /// <summary>
        /// Both accessors carry DispId 1745027074, forming one COM property written as a method
        /// pair. The setter takes the flag by ref and marshals it as a COM VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1745027074)]
        public virtual extern bool get_bLoadJustNumberShellsNextLoad();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string  get_extraPrefixForNextSaveLoad();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_extraPrefixForNextSaveLoad([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);

        /// <summary>
        /// Plain double properties read and written straight through to the COM object. No relation
        /// between minValue and maxValue is enforced here.
        /// </summary>
        [DispId(0x68030100)]
        public virtual extern double minValue { get; set; }

        [DispId(0x68030101)]
        public virtual extern double maxValue { get; set; }

        /// <summary>
        /// A 32-bit int on both sides of the boundary.
        /// </summary>
        [DispId(0x68030102)]
        public virtual extern int numberShells { get; set; }
    }
}
