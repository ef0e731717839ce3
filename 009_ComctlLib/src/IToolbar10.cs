/*
 * Declares the dispatch-only toolbar interface, whose properties and methods are invoked
 * late-bound through IDispatch by DispId rather than through vtable slots. Each property pairs a
 * getter and a setter under one DispId, which the runtime sends as property get and put requests.
 * DefaultMember names _ButtonHeight, the DispId 0 property, as the default member. The methods
 * repeat IToolbar's commands, except OLEDrag, under the same DispIds.
 */
namespace ComctlLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System;
    using System.Reflection;
    
    
    /// <summary>
    /// Binding is by DispId, so the order and the subset of members declared here do not have to
    /// match any vtable.
    /// </summary>
    [TypeLibType(((System.Int16)(4752)))]
    [Guid("612A8625-0FB3-11CE-8747-524153480004")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport()]
    [DefaultMember("_ButtonHeight")]
    public interface IToolbar10 {
        [DispId(2)]
        bool AllowCustomize {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(2)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(2)]
            set;
        }
        
        /// <summary>
        /// Buttons is typed object, so the caller receives a late-bound collection that it must
        /// cast or call through IDispatch.
        /// </summary>
        [DispId(3)]
        object Buttons {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(3)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(3)]
            set;
        }
        
        [DispId(-514)]
        bool Enabled {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(-514)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(-514)]
            set;
        }
        
        /// <summary>
        /// The window handle travels as a 32-bit int aliased to stdole.OLE_HANDLE, not as an
        /// IntPtr.
        /// </summary>
        [DispId(-515)]
        [ComAliasName("stdole.OLE_HANDLE")]
        int hWnd {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(-515)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(-515)]
            set;
        }
        
        /// <summary>
        /// The icon is exchanged as a stdole.IPictureDisp, the same type that
        /// IToolbar.let_MouseIcon accepts.
        /// </summary>
        [DispId(4)]
        [ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp MouseIcon {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(4)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(4)]
            set;
        }
        
        /// <summary>
        /// Typed with the MousePointerConstants enum, so values arrive as that enum rather than as
        /// a raw number.
        /// </summary>
        [DispId(1)]
        MousePointerConstants MousePointer {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            set;
        }
        
        /// <summary>
        /// DispId 0 makes _ButtonHeight the default value of the toolbar. It is a short and is
        /// separate from the float ButtonHeight property at DispId 8.
        /// </summary>
        [DispId(0)]
        short _ButtonHeight {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(0)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(0)]
            set;
        }
        
        /// <summary>
        /// Typed as IImageList10, unlike IToolbar.let_ImageList, which takes an untyped IDispatch
        /// object.
        /// </summary>
        [DispId(5)]
        IImageList10 ImageList {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(5)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(5)]
            set;
        }
        
        [DispId(6)]
        bool ShowTips {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(6)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(6)]
            set;
        }
        
        /// <summary>
        /// BorderStyle is a plain short rather than an enum.
        /// </summary>
        [DispId(-504)]
        short BorderStyle {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(-504)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(-504)]
            set;
        }
        
        [DispId(7)]
        bool Wrappable {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(7)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(7)]
            set;
        }
        
        /// <summary>
        /// ButtonHeight and ButtonWidth are floats, separate from the short default member
        /// _ButtonHeight.
        /// </summary>
        [DispId(8)]
        float ButtonHeight {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(8)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(8)]
            set;
        }
        
        [DispId(9)]
        float ButtonWidth {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(9)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(9)]
            set;
        }
        
        /// <summary>
        /// Refresh, Customize, SaveToolbar, RestoreToolbar and AboutBox carry the same DispIds as
        /// their IToolbar counterparts.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-550)]
        void Refresh();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(10)]
        void Customize();
        
        /// <summary>
        /// Key, Subkey and Value are marshaled as BSTRs, as in IToolbar.SaveToolbar.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(11)]
        void SaveToolbar([MarshalAs(UnmanagedType.BStr)] string Key, [MarshalAs(UnmanagedType.BStr)] string Subkey, [MarshalAs(UnmanagedType.BStr)] string Value);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(12)]
        void RestoreToolbar([MarshalAs(UnmanagedType.BStr)] string Key, [MarshalAs(UnmanagedType.BStr)] string Subkey, [MarshalAs(UnmanagedType.BStr)] string Value);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-552)]
        [TypeLibFunc(((System.Int16)(64)))]
        void AboutBox();
    }
}
