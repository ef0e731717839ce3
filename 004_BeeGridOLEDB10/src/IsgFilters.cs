/*
 * Declares the managed view of a dual COM collection interface for grid filters. The runtime
 * implements every member by forwarding the call to the COM object by its dispatch ID. Enumeration
 * is bridged from the COM enumerator, so callers can use foreach over the collection.
 */
namespace BeeGrid10
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("CB0EF935-3104-4A0E-A5CB-42611D29A7C1"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface IsgFilters : IEnumerable
    {
        /// <summary>
        /// Dispatch ID -4 is the standard new-enumerator ID, and flags 0x41 mark the member
        /// restricted and hidden. The custom marshaler wraps the returned IEnumVARIANT as an
        /// IEnumerator.
        /// </summary>
        [DispId(-4), TypeLibFunc(0x41), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// If the caller omits SearchFlags, sgSearchDefault is passed.
        /// </summary>
        [DispId(20), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Apply([In] sgFilterAction Action, [In] sgSearchFlag SearchFlags = sgSearchFlag.sgSearchDefault);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x15)]
        void ClearMarkers([In] sgFilterAction Action);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x16)]
        void EnableAll();
        [DispId(0x17), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DisableAll();
        /// <summary>
        /// The new filter comes back as a COM interface pointer. The two values travel as VARIANTs,
        /// and Val2 may be omitted.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x18)]
        SGFilter Add([In, MarshalAs(UnmanagedType.BStr)] string FilterName, [In, MarshalAs(UnmanagedType.BStr)] string ColKey, [In] sgOperator Op, [In, MarshalAs(UnmanagedType.Struct)] object Val1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Val2);
        /// <summary>
        /// Index is passed as a VARIANT, so the COM side receives whatever type the caller
        /// supplies.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x19)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [DispId(0x1a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void RemoveAll();
        /// <summary>
        /// The definition string is passed as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1b)]
        void SetDefinition([In, MarshalAs(UnmanagedType.BStr)] string XMLDefinition);
        /// <summary>
        /// The definition string is returned as a BSTR and converted to a managed string.
        /// </summary>
        [DispId(0x1c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetDefinition();
    }
}
