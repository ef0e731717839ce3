/*
 * Declares the managed view of a single item in a COM list control, so .NET code can read and
 * change the item's text, key, icons, tag, position, size, state and sub-item strings, get a drag
 * image, or scroll it into view. The runtime implements every member. Casting a COM object wrapper
 * to this interface makes a QueryInterface call with the Guid above, and each call is then
 * forwarded to that object. Strings cross as BSTRs and object-typed values cross as VARIANTs. With
 * no InterfaceType attribute the interface is dual, so member order fixes the vtable slots and the
 * DispIds name members for late-bound calls; neither may change. A failing HRESULT from any member
 * is thrown as an exception.
 */
using System;

namespace ComctlLib
{
    /// <summary>
    /// Wraps the ComctlLib.IListItem11 COM_interface type library interface.
    /// </summary>
    /// <remarks>
    /// INTER_FACE: {BF877892-E026-11CF-8E74-00A0C90F26F8}
    /// </remarks>
    [System.Runtime.InteropServices.GuidAttribute("BF877892-E026-11CF-8E74-00A0C90F26F8")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4816)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IListItem11
    {
        #region IListItem Properties
        /// <summary>
        /// DispId 0 is the standard DISPID_VALUE, so a late-bound caller that uses the item as a
        /// plain value, without naming a property, reaches this Default string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        string Default
        {
            // Each accessor repeats its property's DispId because a dispatch call picks the getter
            // or setter by invoke kind (property get or put), not by a separate number; the
            // accessors must keep the property's value.
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            // The setter is marked In only, so the BSTR built from the assigned string travels to
            // the object and nothing is copied back; a null string is passed as a null BSTR.
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// Text has DispId 10, which is out of numeric order between 0 and 1. In a dual interface
        /// the vtable slot comes from this declaration position, not from the DispId, so both the
        /// position and the number must stay exactly as they are.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        string Text
        {
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(10)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// Ghosted is a bool, which COM interop passes as VARIANT_BOOL by default: true arrives on
        /// the native side as -1 and false as 0.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        bool Ghosted
        {
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// Height, Left, Top and Width are single-precision floats passed by value; the
        /// declarations fix only their type, not a unit.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        float Height
        {
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// UnmanagedType.Struct marshals this object as a VARIANT, so any value with a VARIANT form
        /// can be passed. The getter returns the stored VARIANT converted to the matching .NET
        /// type, for example VT_I4 as int and VT_BSTR as string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        object Icon
        {
            [System.Runtime.InteropServices.DispIdAttribute(3)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(3)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// Index is a 32-bit int here, while the SubItems indexer below takes a 16-bit short.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        int Index
        {
            [System.Runtime.InteropServices.DispIdAttribute(4)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(4)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        string Key
        {
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        float Left
        {
            [System.Runtime.InteropServices.DispIdAttribute(6)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(6)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        bool Selected
        {
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// SmallIcon uses the same VARIANT marshaling as Icon but its own DispId 8, so the two
        /// values are read and written independently.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        object SmallIcon
        {
            [System.Runtime.InteropServices.DispIdAttribute(8)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(8)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// Tag is a VARIANT slot; a managed object assigned here that is not a primitive or string
        /// goes to COM through a COM callable wrapper.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        object Tag
        {
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        float Top
        {
            [System.Runtime.InteropServices.DispIdAttribute(11)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(11)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        float Width
        {
            [System.Runtime.InteropServices.DispIdAttribute(12)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(12)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// IndexerName makes the compiler emit this indexer as get_SubItems and set_SubItems. C#
        /// reaches it as item[i], while other languages see a SubItems property that takes a short,
        /// which limits the index to -32768 through 32767.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("SubItems")]
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        string this[
        [System.Runtime.InteropServices.In()] short Index]
        {
            // The returned BSTR is converted to a .NET string, and the marshaler frees the native
            // BSTR afterwards.
            [System.Runtime.InteropServices.DispIdAttribute(13)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            // Both the index and the assigned string flow into the object only; the string goes as
            // a BSTR, as it does in the other setters.
            [System.Runtime.InteropServices.DispIdAttribute(13)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        #endregion IListItem Properties
        /// <summary>
        /// CreateDragImage returns a stdole.IPictureDisp interface pointer wrapped by the runtime.
        /// ComAliasName only records the type-library name of that type for tools and does not
        /// change marshaling.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IPictureDisp")]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        stdole.IPictureDisp CreateDragImage();
        /// <summary>
        /// EnsureVisible takes no arguments; its bool result comes back through the COM return slot
        /// as VARIANT_BOOL, and a failing HRESULT is thrown.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool EnsureVisible();
    }
}
