/*
 * Declares another COM-imported interface with no managed body, forwarding each call to an
 * external COM object. Beside string, int and bool get_/set_ pairs it carries a DAO.Recordset
 * property and one parameterless method, ShowRelinkOptions. Several member names repeat those of
 * _SingleMatch, but their DispIds differ, so late-bound calls cannot treat the two interfaces as
 * interchangeable.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace FSERAv5
{
    /// <summary>
    /// Member order here fixes the vtable layout, so members must stay in this order to match the
    /// native interface.
    /// </summary>
    [ComImport]
    [Guid("D8110583-6584-4309-AA1D-42ACFDCFB400")]
    [TypeLibType(4304)]
    public interface _SingleToxicologicalRelink
    {
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030009)]
        bool get_ReplacementWasSelected();

        /// <summary>
        /// Passed by reference in both directions, so the caller's variable may be overwritten by
        /// the callee.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030009)]
        void set_ReplacementWasSelected([In, Out] ref bool value);

        /// <summary>
        /// Takes and returns nothing; a failing HRESULT from the COM side is raised as a
        /// COMException.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000A)]
        void ShowRelinkOptions();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030008)]
        int get_IndexInUserToxicologicalRecordset();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030008)]
        void set_IndexInUserToxicologicalRecordset([In, Out] ref int value);

        /// <summary>
        /// The recordset crosses as a COM interface pointer and arrives as a runtime callable
        /// wrapper around the native object, not a managed copy of its data.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030007)]
        [return: MarshalAs(UnmanagedType.Interface)]
        DAO.Recordset get_UserToxicologicalRecordset();

        /// <summary>
        /// Because the reference is [In, Out], the caller's variable may point to a different
        /// recordset after the call returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030007)]
        void set_UserToxicologicalRecordset([In, Out, MarshalAs(UnmanagedType.Interface)] ref DAO.Recordset value);

        /// <summary>
        /// BSTR results are converted to managed strings; the native buffer is released by the
        /// marshaler.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030006)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ReplacementName();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030006)]
        void set_ReplacementName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030005)]
        int get_ReplacementIndex();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030005)]
        void set_ReplacementIndex([In, Out] ref int value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030004)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ReplacementCasNumber();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030004)]
        void set_ReplacementCasNumber([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030003)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ChemicalName();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030003)]
        void set_ChemicalName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030002)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_CasNumber();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030002)]
        void set_CasNumber([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030001)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ToxicologicalRecordSetName();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030001)]
        void set_ToxicologicalRecordSetName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030000)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ToxicologicalDatabaseName();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030000)]
        void set_ToxicologicalDatabaseName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);
    }
}
