namespace ThreeD
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Hidden, restricted dual interface; the DispIds below are its dispatch contract, so
    /// renumbering them breaks late-bound callers.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FRestricted | TypeLibTypeFlags.FHidden)]
    [Guid("3070FA43-EA5C-413E-8D13-241C8B840BA5")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface _ISerializable
    {
        [DispId(0x60030001)]
        void saveProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);

        [DispId(0x60030002)]
        void loadProperties([MarshalAs(UnmanagedType.Interface), In, Out] ref CViewSaver CViewSaver);

        /// <summary>
        /// The getter and setter share one DispId because together they form a single COM property;
        /// they must stay paired.
        /// </summary>
        [DispId(0x68030000), TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_extraPrefixForNextSaveLoad();

        [DispId(0x68030000), TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        void set_extraPrefixForNextSaveLoad([MarshalAs(UnmanagedType.BStr), In, Out] ref string p0);
    }

}
