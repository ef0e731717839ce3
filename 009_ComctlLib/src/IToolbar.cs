/*
 * Declares a vtable-bound COM toolbar interface that offers write-only image properties and
 * command methods to refresh, customize, save, restore, start a drag and show the about box.
 */
namespace ComctlLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>IToolbar Interface</summary>
    [TypeLibType(((System.Int16)(4304)))]
    [Guid("E6E17E8C-DF38-11CF-8E74-00A0C90F26F8")]
    [ComImport()]
    public interface IToolbar {
        /// <summary>
        /// The let_ prefix marks a by-value property put. Only the setter is declared here, so
        /// MouseIcon cannot be read through this interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(4)]
        void let_MouseIcon([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);
        
        /// <summary>
        /// The image list is passed as a late-bound IDispatch object rather than as a typed
        /// interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(5)]
        void let_ImageList([In] [MarshalAs(UnmanagedType.IDispatch)] object ppImageList);
        
        /// <summary>
        /// PreserveSig is not set, so a failing HRESULT from any method here is thrown as an
        /// exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-550)]
        void Refresh();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(10)]
        void Customize();
        
        /// <summary>
        /// All three strings are marshaled as BSTRs; RestoreToolbar takes the same three arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(11)]
        void SaveToolbar([In] [MarshalAs(UnmanagedType.BStr)] string Key, [In] [MarshalAs(UnmanagedType.BStr)] string Subkey, [In] [MarshalAs(UnmanagedType.BStr)] string Value);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(12)]
        void RestoreToolbar([In] [MarshalAs(UnmanagedType.BStr)] string Key, [In] [MarshalAs(UnmanagedType.BStr)] string Subkey, [In] [MarshalAs(UnmanagedType.BStr)] string Value);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1552)]
        void OLEDrag();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-552)]
        [TypeLibFunc(((System.Int16)(64)))]
        void AboutBox();
    }
}
