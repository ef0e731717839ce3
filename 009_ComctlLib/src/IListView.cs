/*
 * Declares a dual COM list-view control interface that .NET callers use to set the drop highlight,
 * image lists, mouse icon and selected item, to find or hit-test items, and to start label editing
 * or an OLE drag. The property puts appear as let_ methods marked SpecialName rather than as
 * properties, so C# calls them directly, for example view.let_SelectedItem(ref item). Most calls
 * turn a failing HRESULT into an exception; Refresh and AboutBox preserve their signatures and
 * discard it.
 */
using System;

namespace ComctlLib
{
    /// <summary>
    /// Wraps the ComctlLib.IListView COM_interface type library interface.
    /// </summary>
    /// <remarks>
    /// INTER_FACE: {F4D83600-895E-11D0-B0A6-000000000000}
    /// </remarks>
    [System.Runtime.InteropServices.GuidAttribute("F4D83600-895E-11D0-B0A6-000000000000")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4304)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IListView
    {
        /// <summary>
        /// The item goes in as a ref VARIANT marked In, so the caller stores it in an object
        /// variable and passes that variable by reference; the value is not copied back.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void let_DropHighlight([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object ppIListItem);
        /// <summary>
        /// The image list is marshaled as IDispatch, so the argument must expose IDispatch, either
        /// as a COM object or as a managed object reached through a COM callable wrapper.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void let_Icons([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object ppIcons);
        /// <summary>
        /// The mouse icon is passed as a stdole.IPictureDisp interface pointer; ComAliasName only
        /// records the type-library name.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void let_MouseIcon([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);
        /// <summary>
        /// SelectedItem follows the same In-only ref VARIANT convention as DropHighlight.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void let_SelectedItem([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object ppListItem);
        /// <summary>
        /// SmallIcons, like Icons, takes an IDispatch-marshaled object by value.
        /// </summary>
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void let_SmallIcons([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object ppImageList);
        /// <summary>
        /// sz travels as a BSTR, and the three optional ref VARIANTs are In only; omitted options
        /// are sent as Missing.Value, so FindItem("abc") passes just the search string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        ListItem FindItem([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sz, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Where, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object fPartial);
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        ListItem GetFirstVisible();
        /// <summary>
        /// x and y are passed by value as floats, and the result comes back as a ListItem interface
        /// pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        ListItem HitTest([System.Runtime.InteropServices.InAttribute()] float x, [System.Runtime.InteropServices.InAttribute()] float y);
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void StartLabelEdit();
        /// <summary>
        /// OLEDrag uses DispId 1552 and a normal signature, so a failing HRESULT is thrown.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1552)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OLEDrag();
        /// <summary>
        /// DispId -550 is the standard DISPID_REFRESH. Because the method is void and preserves its
        /// signature, the native result code is discarded, and a failing Refresh returns without an
        /// error.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-550)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Refresh();
        /// <summary>
        /// DispId -552 is the standard DISPID_ABOUTBOX. Like Refresh, this method preserves its
        /// signature and discards any failure code.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AboutBox();
    }
}
