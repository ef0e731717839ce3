/*
 * Wraps a COM translation object whose X, Y and Z components are each a CValueandDiff, returned by
 * read-only properties, so a component can be obtained but not replaced. ValuesChanged is
 * delivered through the __CTranslation source interface. As in the grid class, saving and loading
 * pass a CViewSaver by reference, and a BSTR prefix property sits beside them.
 */
namespace ThreeD
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, TypeLibType(2), ClassInterface((short) 0), ComSourceInterfaces("ThreeD.__CTranslation\0\0"), Guid("AA036948-4FAB-4309-A2EB-EE4B6CBF140A")]
    public class CTranslationClass : _CTranslation, CTranslation, __CTranslation_Event, _ISerializable
    {
        public virtual extern event __CTranslation_ValuesChangedEventHandler ValuesChanged;

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_extraPrefixForNextSaveLoad();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void loadProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void saveProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_extraPrefixForNextSaveLoad([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);

        [DispId(0x68030100)]
        public virtual extern CValueandDiff X { get; }

        [DispId(0x68030101)]
        public virtual extern CValueandDiff Y { get; }

        [DispId(0x68030102)]
        public virtual extern CValueandDiff Z { get; }
    }
}
