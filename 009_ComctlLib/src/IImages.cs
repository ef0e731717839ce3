/*
 * Declares the COM collection of list images, which adds, clears, indexes, removes and enumerates
 * ListImage objects, with DispIds matching IImages10.
 */
namespace ComctlLib
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, TypeLibType(4304), Guid("8556BCD0-E01E-11CF-8E74-00A0C90F26F8")]
    public interface IImages : IEnumerable
    {
        /// <summary>
        /// All three arguments are optional VARIANTs passed by reference; any that are left out can
        /// be sent as Type.Missing.
        /// </summary>
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ListImage Add([In, Optional, MarshalAs(UnmanagedType.Struct)] ref object Index, [MarshalAs(UnmanagedType.Struct), Optional, In] ref object Key, [MarshalAs(UnmanagedType.Struct), Optional, In] ref object Picture);
        [DispId(3)]
        void Clear();
        /// <summary>
        /// Item is split into get and set methods that share DispId 4, because the property takes a
        /// VARIANT index and C# has no named parameterized properties.
        /// </summary>
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ListImage get_Item([MarshalAs(UnmanagedType.Struct), In] ref object Index);
        [DispId(4)]
        void set_Item([MarshalAs(UnmanagedType.Struct), In] ref object Index, [In, MarshalAs(UnmanagedType.Interface)] ListImage Item);
        [DispId(5)]
        void Remove([MarshalAs(UnmanagedType.Struct), In] ref object Index);
        [DispId(-4), TypeLibFunc(0x40)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }
}
