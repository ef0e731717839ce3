/*
 * Declares the managed side of a COM interface whose implementation lives outside this assembly,
 * so every call goes through the COM object that a reference is cast to. It has no managed logic:
 * it exposes get_/set_ pairs over strings, ints and bools, plus one parameterless method,
 * ShowMatchupOptions. Each getter shares its DispId with its setter, which is how late-bound COM
 * callers pair them as one named property.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace FSERAv5
{
    /// <summary>
    /// With ComImport and no InterfaceType attribute the interface is treated as dual, so
    /// early-bound calls use vtable slots in declaration order; reordering, adding or removing a
    /// member shifts every later slot and sends calls to the wrong native method.
    /// </summary>
    [ComImport]
    [TypeLibType(4304)]
    [Guid("8489C772-AE70-4F6D-9D35-94CA48E612CB")]
    public interface _SingleMatch
    {
        /// <summary>
        /// InternalCall marks a method with no managed body; the runtime forwards it to the COM
        /// object, and a failing HRESULT surfaces as a COMException.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000B)]
        bool get_ThereIsACasNumberColumn();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000B)]
        void set_ThereIsACasNumberColumn([In, Out] ref bool value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000A)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_CaptionForMatchupForm();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000A)]
        void set_CaptionForMatchupForm([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030009)]
        int get_FieldWhereMatchingCASMayBeFound();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030009)]
        void set_FieldWhereMatchingCASMayBeFound([In, Out] ref int value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030008)]
        int get_FieldWhereMatchingNameMayBeFound();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030008)]
        void set_FieldWhereMatchingNameMayBeFound([In, Out] ref int value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030007)]
        bool get_ReplacementWasSelected();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030007)]
        void set_ReplacementWasSelected([In, Out] ref bool value);

        /// <summary>
        /// The only member that is not an accessor: with no parameters and no return value, the
        /// call itself tells the caller nothing beyond whether it threw.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000C)]
        void ShowMatchupOptions();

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
        string get_SourceRecordSetName();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030001)]
        void set_SourceRecordSetName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030000)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_SourceDatabaseName();

        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030000)]
        void set_SourceDatabaseName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);
    }
}
