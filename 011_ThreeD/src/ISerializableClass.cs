/*
 * Declares a COM-imported serialization component. The ISerializable interface names
 * ISerializableClass as its coclass, so `new ISerializable()` creates an instance of that class.
 * Each extern member is forwarded by the runtime to the COM object, which saves or loads its
 * properties through a CViewSaver.
 */
namespace ThreeD
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [CoClass(typeof(ISerializableClass))]
    [Guid("F584A04E-719F-43B3-8B09-E509BD72E28F")]
    [ComImport]
    public interface ISerializable : _ISerializable
    {
    }

    /// <summary>
    /// ClassInterfaceType.None means no class interface is generated, so callers reach the object
    /// only through the interfaces it lists.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("F41A33EF-BC83-47B6-A353-C0FD0FCB5357")]
    [ComImport]
    public class ISerializableClass : ISerializable, _ISerializable
    {
        // Methods
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x60030001)]
        public virtual extern void saveProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        /// <summary>
        /// loadProperties takes the same CViewSaver argument as saveProperties, by ref, for the
        /// reverse direction.
        /// </summary>
        [DispId(0x60030002)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void loadProperties([In, MarshalAs(UnmanagedType.Interface), Out] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x68030000)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        /// <summary>
        /// The setter shares DispId 0x68030000 with the getter above, which makes the pair the get
        /// and put halves of one COM property. The value is passed by ref, so the caller must
        /// supply a string variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x68030000)]
        public virtual extern void set_extraPrefixForNextSaveLoad([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
    }

}
