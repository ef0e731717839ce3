/*
 * Declares a list-item collection interface for a COM list control in which items are passed as
 * ListItem and positions or keys are passed as VARIANTs. Every member carries a DispId, the number
 * a late-bound IDispatch call uses to name it, and the getter and setter of each property share
 * one number. Every method is flagged PreserveSig, so the runtime does not turn a failing HRESULT
 * into an exception. The interface does not inherit IEnumerable, but foreach still binds to its
 * GetEnumerator method by pattern.
 */
using System;

namespace ComctlLib
{
    /// <summary>
    /// Wraps the ComctlLib.IListItems10 COM_interface type library interface.
    /// </summary>
    /// <remarks>
    /// INTER_FACE: {0713E8AE-850A-101B-AFC0-4210102A8DA7}
    /// </remarks>
    [System.Runtime.InteropServices.GuidAttribute("0713E8AE-850A-101B-AFC0-4210102A8DA7")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4752)]
    [System.Runtime.InteropServices.InterfaceType((short)2)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IListItems10
    {
        /// <summary>
        /// Count is a short, so the value it carries is limited to 32767; both accessors share
        /// DispId 1.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        short Count
        {
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        /// <summary>
        /// IndexerName gives this indexer the metadata name ControlDefault, emitted as
        /// get_ControlDefault and set_ControlDefault. DispId 0 makes it the default member that a
        /// late-bound caller reaches by indexing the collection itself.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("ControlDefault")]
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        ListItem this[[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index]
        {
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            // The setter passes the ListItem as an interface pointer, so assigning items[key] =
            // item hands the item's COM interface to the object.
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            set;
        }
        /// <summary>
        /// Unlike IListItems.Add, these optional ref VARIANTs carry no In attribute, so they are
        /// marshaled in both directions and any change the object makes to them is copied back into
        /// the caller's variables.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        ListItem Add([System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Key, [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Text, [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Icon, [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object SmallIcon);
        /// <summary>
        /// Clear returns void and preserves its signature, so any failure code from the object is
        /// dropped rather than thrown.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Clear();
        /// <summary>
        /// get_Item and set_Item share DispId 4 and form the explicit method pair behind Item; both
        /// are marked SpecialName and are called directly by name.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        ListItem get_Item([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// set_Item passes Index first and then the ListItem p1; because the method is void and
        /// preserves its signature, a failure is not reported.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialName]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void set_Item([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ListItem p1);
        /// <summary>
        /// Remove passes Index as a ref VARIANT in both directions, and like Clear it drops any
        /// failure code.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Remove([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM. The custom marshaler turns the returned IEnumVARIANT into
        /// an IEnumerator, which is what foreach uses on this interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Collections.IEnumerator GetEnumerator();
    }
}
