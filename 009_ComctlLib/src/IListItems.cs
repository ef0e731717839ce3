/*
 * Declares the dual collection interface through which .NET code adds, looks up, removes and
 * clears items of a COM list control, and walks them with foreach. Add, get_Item and Remove
 * identify an item by a VARIANT argument, so any value that has a VARIANT form can be passed. The
 * runtime forwards each call to the COM object behind the interface, and failing HRESULTs surface
 * as exceptions.
 */
using System;

namespace ComctlLib
{
    /// <summary>
    /// Wraps the ComctlLib.IListItems COM_interface type library interface.
    /// </summary>
    /// <remarks>
    /// INTER_FACE: {F4D83601-895E-11D0-B0A6-000000000000}
    ///  Dual interface
    /// </remarks>
    [System.Runtime.InteropServices.GuidAttribute("F4D83601-895E-11D0-B0A6-000000000000")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4304)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IListItems : System.Collections.IEnumerable
    {
        /// <summary>
        /// All five arguments are optional ref VARIANTs marked In. From C# they may be omitted, and
        /// then System.Reflection.Missing.Value is passed, which reaches COM as a VARIANT meaning
        /// the parameter was not supplied; for example Add(Text: "a") fills only Text. Because of
        /// In, nothing the callee writes to these arguments is copied back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        ListItem Add([System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Key, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Text, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Icon, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object SmallIcon);
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Clear();
        /// <summary>
        /// get_Item is a plain method marked SpecialName rather than an indexer, so C# calls it
        /// directly as get_Item(ref index).
        /// </summary>
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        ListItem get_Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// Remove takes the item's identifier as an In-only ref VARIANT, following the same
        /// convention as get_Item.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Remove([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        #region IEnumerable Members

        /// <summary>
        /// DispId -4 is DISPID_NEWENUM. The custom marshaler wraps the IEnumVARIANT that the object
        /// returns in a .NET IEnumerator, so foreach yields each element as an object. The new
        /// modifier hides IEnumerable.GetEnumerator so that this marshaled declaration is the one
        /// the interface exposes.
        /// </summary>
        [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        new System.Collections.IEnumerator GetEnumerator();
        #endregion IEnumerable Members
    }
}
