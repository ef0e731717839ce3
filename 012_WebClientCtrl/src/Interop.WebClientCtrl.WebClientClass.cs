/*
 * Exposes a COM control to managed code as a class whose members have no managed bodies. Every
 * member is an extern internal call, so the runtime forwards each call to the COM object created
 * from the class GUID, and that class must be registered on the machine. Plain methods load,
 * search, scroll, print and copy. Pairs of get_ and set_ methods that share one dispatch ID form
 * indexed properties over links, images, font scale and input fields. Strings cross the boundary
 * as BSTRs, and indexes as 16-bit values.
 */
namespace WebClientCtrl {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport marks the type as implemented by COM, so the class holds no fields or constructor
    /// logic, and the Guid below is the class ID used when an instance is created with new.
    /// ComSourceInterfaces takes a null-separated list of event interfaces ending in a double null;
    /// here it names one interface, which binds managed handlers to the control's events.
    /// ClassInterfaceType.None means no class interface is generated, so callers reach the members
    /// through the implemented interfaces.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("WebClientCtrl._DWebClientEvents\0\0")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((System.Int16)(38)))]
    [System.Runtime.InteropServices.GuidAttribute("767DF3A3-7801-11CF-A8A0-444553540000")]
    public class WebClientClass : _DWebClient, WebClient, _DWebClientEvents_Event {
        
        /// <summary>
        /// OLE reserves negative dispatch IDs such as -552, -551 and -550 on this method and the
        /// next two for standard control members, so a container can invoke them without reading
        /// this control's own type library. PreserveSig with InternalCall keeps the declared
        /// signature and leaves the body to the runtime.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        public extern virtual void AboutBox();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-551)]
        public extern virtual void DoClick();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-550)]
        public extern virtual void Refresh();
        
        /// <summary>
        /// The resource is passed as a managed string and marshaled in as a temporary BSTR, which
        /// the marshaler frees after the call. The short result comes straight from the control and
        /// is returned unchanged; its meaning is defined by the control.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(62)]
        public extern virtual short Load([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.In()] string Resource);
        
        /// <summary>
        /// This returns the control's short value unchanged, as Load does. Calls are routed by
        /// dispatch ID, here 63 after Load's 62, so every ID in this class must match the
        /// registered control's type library or a call reaches the wrong member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(63)]
        public extern virtual short Reload();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(64)]
        public extern virtual short Unload();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(65)]
        public extern virtual void Cancel();
        
        /// <summary>
        /// The keyword is marshaled exactly as Load's resource is, and a null string is passed
        /// across as a null BSTR, not as an empty one.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(66)]
        public extern virtual short Search([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.In()] string Keyword);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(67)]
        public extern virtual short LoadNext();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(68)]
        public extern virtual short LoadPrevious();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(69)]
        public extern virtual void Reset();
        
        /// <summary>
        /// LineUp, LineDown, PageUp and PageDown take no arguments and are void, so unlike the load
        /// and search methods they give the caller no status value to check.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(70)]
        public extern virtual void LineUp();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(71)]
        public extern virtual void LineDown();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(72)]
        public extern virtual void PageUp();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(73)]
        public extern virtual void PageDown();
        
        /// <summary>
        /// SpecialName marks the get_ and set_ methods as property accessors. This getter takes a
        /// 16-bit index, so callers can pass only values from -32768 to 32767. The returned BSTR is
        /// converted to a managed string and freed by the marshaler.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(75)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public extern virtual string get_Link([System.Runtime.InteropServices.In()] short nIndex);
        
        /// <summary>
        /// Image, ImageFile and ImageTitle are separate indexed properties with IDs 76, 77 and 78,
        /// and each takes a short index. The class declares only getters for them, so they cannot
        /// be written through it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(76)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public extern virtual string get_Image([System.Runtime.InteropServices.In()] short Index);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(77)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public extern virtual string get_ImageFile([System.Runtime.InteropServices.In()] short Index);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(78)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public extern virtual string get_ImageTitle([System.Runtime.InteropServices.In()] short Index);
        
        /// <summary>
        /// get_FontScale and set_FontScale share dispatch ID 79, which is how COM pairs a property
        /// get with its put. The setter takes the same FontSize index first and the new value
        /// second as p1. For example, set_FontScale(2, 120) writes 120 to the slot that
        /// get_FontScale(2) reads.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(79)]
        public extern virtual short get_FontScale([System.Runtime.InteropServices.In()] short FontSize);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(79)]
        public extern virtual void set_FontScale([System.Runtime.InteropServices.In()] short FontSize, [System.Runtime.InteropServices.In()] short p1);
        
        /// <summary>
        /// InputChecked pairs this getter with the setter below under ID 84, and both are indexed
        /// by a short. The bool carries no MarshalAs, so the runtime's default bool conversion for
        /// COM calls decides how it crosses the boundary.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(84)]
        public extern virtual bool get_InputChecked([System.Runtime.InteropServices.In()] short Index);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(84)]
        public extern virtual void set_InputChecked([System.Runtime.InteropServices.In()] short Index, [System.Runtime.InteropServices.In()] bool p1);
        
        /// <summary>
        /// Unlike the short results elsewhere, this returns a 32-bit int, which is handed back
        /// exactly as the control returns it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(85)]
        public extern virtual int get_InputHwnd([System.Runtime.InteropServices.In()] short Index);
        
        /// <summary>
        /// The BSTR returned for the given index arrives as a managed string, and the marshaler
        /// frees the native copy.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(86)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public extern virtual string get_InputName([System.Runtime.InteropServices.In()] short Index);
        
        /// <summary>
        /// The short returned here is passed through unchanged, and its values are defined by the
        /// control.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(87)]
        public extern virtual short get_InputType([System.Runtime.InteropServices.In()] short Index);
        
        /// <summary>
        /// This getter shares ID 88 with set_InputValue below, so together they form a single
        /// readable and writable indexed property.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(88)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public extern virtual string get_InputValue([System.Runtime.InteropServices.In()] short Index);
        
        /// <summary>
        /// The index comes first and the new text second as p1, matching the order COM uses for an
        /// indexed property put. The text is marshaled in as a BSTR, as Load's argument is.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(88)]
        public extern virtual void set_InputValue([System.Runtime.InteropServices.In()] short Index, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.In()] string p1);
        
        /// <summary>
        /// PrintPage and CopyText take no arguments and return a short straight from the control.
        /// The caller must read that value to learn how the call went, since this class adds no
        /// handling of its own.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(90)]
        public extern virtual short PrintPage();
        
        /// <summary>
        /// The class ends with this member, and its ID 91 directly follows PrintPage's 90 in the
        /// control's dispatch table.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(91)]
        public extern virtual short CopyText();
    }
}
