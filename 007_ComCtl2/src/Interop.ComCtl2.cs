/*
 * Declares the .NET view of a COM up-down control and its related types. Every member is extern
 * and forwards by dispatch ID to the native object. UpDownClass is the creatable class, and UpDown
 * is the interface clients type against; it maps back to UpDownClass through CoClass. IUpDown
 * fixes the shared property and method layout. Drag data travels as IVBDataObject or its
 * DataObject alias, and the control reports user actions by calling DUpDownEvents on connected
 * sinks. The enums supply the integer values the control accepts and returns.
 */
namespace ComCtl2
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Collections;
    using System.Reflection;
    using stdole;

    /// <summary>
    /// These values combine as bit flags in the Effect and AllowedEffects arguments of the drag
    /// events. Scroll is the high bit, so Copy plus Scroll is 1 | 0x80000000, which reads as a
    /// negative int. Test combined values by masking bits, because an equality check against one
    /// member fails once Scroll is set.
    /// </summary>
    [Guid("D8898463-742F-11CF-8AEA-00AA00C00905")]
    public enum OLEDropEffectConstants
    {
        cc2OLEDropEffectNone = 0,
        cc2OLEDropEffectCopy = 1,
        cc2OLEDropEffectMove = 2,
        /// <summary>
        /// This is int.MinValue because bit 31 alone has no positive int form. If the enum's
        /// underlying type changed to an unsigned type, this literal would no longer fit.
        /// </summary>
        cc2OLEDropEffectScroll = -2147483648
    }

    /// <summary>
    /// These members take the implicit values 0 and 1 from their order, and that is the number sent
    /// through OLEDropMode. Reordering them changes what the control receives.
    /// </summary>
    [Guid("D8898461-742F-11CF-8AEA-00AA00C00905")]
    public enum OLEDropConstants
    {
        cc2OLEDropNone,
        cc2OLEDropManual
    }

    /// <summary>
    /// Vertical is 0 and Horizontal is 1 only because of declaration order, and these are the raw
    /// ints passed to the control's Orientation property.
    /// </summary>
    [Guid("C848E2D1-7161-11CF-955E-0020AFC28C3B")]
    public enum OrientationConstants
    {
        cc2OrientationVertical,
        cc2OrientationHorizontal
    }

    /// <summary>
    /// This is a collection of file names held by a drag data object. Inheriting IEnumerable lets
    /// foreach walk it through the GetEnumerator declared below.
    /// </summary>
    [ComImport, Guid("2334D2B3-713E-11CF-8AE5-00AA00C00905"), TypeLibType((short) 4304)]
    public interface IVBDataObjectFiles : IEnumerable
    {
        /// <summary>
        /// The file name crosses as a BSTR and vIndex as a VARIANT. vIndex is marked optional, so
        /// the COM call may omit it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        void Add([MarshalAs(UnmanagedType.BStr), In] string bstrFilename, [Optional, MarshalAs(UnmanagedType.Struct), In] object vIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        void Clear();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        void Remove([MarshalAs(UnmanagedType.Struct), In] object vIndex);
        /// <summary>
        /// DispId -4 is the standard new-enum ID. The custom marshaler wraps the returned
        /// IEnumVARIANT as an IEnumerator, and new hides the inherited IEnumerable.GetEnumerator
        /// behind this marshalled version.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(0x40)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// This is the payload of a drag. Event handlers receive it by reference and read or fill it by
    /// a short clipboard format code.
    /// </summary>
    [ComImport, Guid("2334D2B1-713E-11CF-8AE5-00AA00C00905"), TypeLibType((short) 4304)]
    public interface IVBDataObject
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        void Clear();
        /// <summary>
        /// The item comes back as a VARIANT, so the caller must cast it to the type expected for
        /// that format. GetFormat reports whether a format is present.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetData([In] short sFormat);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        bool GetFormat([In] short sFormat);
        /// <summary>
        /// Both arguments are optional VARIANTs, so a call may pass a value without a format or a
        /// format without a value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        void SetData([Optional, MarshalAs(UnmanagedType.Struct), In] object vValue, [Optional, MarshalAs(UnmanagedType.Struct), In] object vFormat);
    }

    /// <summary>
    /// ClassInterface None generates no extra class interface, so members are reached through
    /// IUpDown. TypeLibType 38 marks this as a creatable, licensed control. ComSourceInterfaces
    /// names DUpDownEvents as the outgoing interface, and the double null ends that list.
    /// </summary>
    [ComImport, Guid("026371C0-1B7C-11CF-9D53-00AA003C9CB6"), TypeLibType((short) 38), ClassInterface((short) 0), DefaultMember("Value"), ComSourceInterfaces("ComCtl2.DUpDownEvents\0\0")]
    public class UpDownClass : IUpDown, UpDown, DUpDownEvents_Event
    {
        /// <summary>
        /// DispId 0 makes this the default member, matching DefaultMember("Value"). A late-bound
        /// read of the object with no property name therefore yields Value.
        /// </summary>
        [DispId(0)]
        public virtual extern int Value { [MethodImpl(MethodImplOptions.InternalCall), DispId(0)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0)] set; }
        [DispId(1)]
        public virtual extern short Acceleration { [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] set; }
        [DispId(2)]
        public virtual extern AlignmentConstants Alignment { [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] set; }
        [DispId(3)]
        public virtual extern bool AutoBuddy { [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] set; }
        [DispId(4)]
        public virtual extern object BuddyControl { [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] [return: MarshalAs(UnmanagedType.Struct)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] [param: MarshalAs(UnmanagedType.Struct)] set; }
        [DispId(5)]
        public virtual extern int Increment { [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] set; }
        [DispId(6)]
        public virtual extern int Max { [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] set; }
        [DispId(7)]
        public virtual extern int Min { [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] set; }
        [DispId(8)]
        public virtual extern OrientationConstants Orientation { [MethodImpl(MethodImplOptions.InternalCall), DispId(8)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(8)] set; }
        [DispId(9)]
        public virtual extern bool SyncBuddy { [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] set; }
        [DispId(10)]
        public virtual extern bool Wrap { [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] set; }
        [DispId(11)]
        public virtual extern object BuddyProperty { [MethodImpl(MethodImplOptions.InternalCall), DispId(11)] [return: MarshalAs(UnmanagedType.Struct)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(11)] [param: MarshalAs(UnmanagedType.Struct)] set; }
        /// <summary>
        /// Enabled and hWnd use standard negative dispatch IDs that containers recognize by number.
        /// hWnd is read-only and arrives as a 32-bit OLE_HANDLE in an int.
        /// </summary>
        [DispId(-514)]
        public virtual extern bool Enabled { [MethodImpl(MethodImplOptions.InternalCall), DispId(-514)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(-514)] set; }
        [DispId(-515), ComAliasName("stdole.OLE_HANDLE")]
        public virtual extern int hWnd { [MethodImpl(MethodImplOptions.InternalCall), DispId(-515)] get; }
        /// <summary>
        /// Each interface has its own ID space, so IDs may repeat across interfaces. Here 1551 is
        /// OLEDropMode, while in DUpDownEvents it is OLEGiveFeedback.
        /// </summary>
        [DispId(1551)]
        public virtual extern OLEDropConstants OLEDropMode { [MethodImpl(MethodImplOptions.InternalCall), DispId(1551)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1551)] set; }
        /// <summary>
        /// This shares DispId 4 with BuddyControl and is a second assignment form of that property.
        /// SpecialName keeps it out of ordinary member lists.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(4)]
        public virtual extern void let_BuddyControl([MarshalAs(UnmanagedType.Struct), In] object pvarBuddyCtl);
        /// <summary>
        /// PreserveSig stops a failing HRESULT from being turned into an exception. TypeLibFunc
        /// 0x40 hides the method from type browsers.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(0x40), DispId(-552)]
        public virtual extern void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1552)]
        public virtual extern void OLEDrag();
    }

    /// <summary>
    /// This is a dual interface for an animation control, and no class for it is declared here.
    /// Play takes three optional VARIANTs, so the repeat count and the start and end frames can
    /// each be left out.
    /// </summary>
    [Guid("1B8385E0-1B7D-11CF-9D53-00AA003C9CB6"), TypeLibType((short) 4304), ComImport]
    public interface IAnimation
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        void Close();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        void Open([MarshalAs(UnmanagedType.BStr), In] string bstrFilename);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        void Play([MarshalAs(UnmanagedType.Struct), Optional, In] object varRepeatCount, [MarshalAs(UnmanagedType.Struct), Optional, In] object varStartFrame, [MarshalAs(UnmanagedType.Struct), Optional, In] object varEndFrame);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        void Stop();
        [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(0x40)]
        void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1552)]
        void OLEDrag();
    }

    /// <summary>
    /// Member order sets the vtable slots of this dual interface, so reordering breaks early-bound
    /// calls made through it. UpDownClass repeats the same members with the same DispIds.
    /// </summary>
    [Guid("FF3626A0-1B7B-11CF-9D53-00AA003C9CB6"), TypeLibType((short) 4304), ComImport, DefaultMember("Value")]
    public interface IUpDown
    {
        [DispId(0)]
        int Value { [MethodImpl(MethodImplOptions.InternalCall), DispId(0)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0)] set; }
        [DispId(1)]
        short Acceleration { [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] set; }
        [DispId(2)]
        AlignmentConstants Alignment { [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] set; }
        [DispId(3)]
        bool AutoBuddy { [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] set; }
        [DispId(4)]
        object BuddyControl { [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] [return: MarshalAs(UnmanagedType.Struct)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] [param: MarshalAs(UnmanagedType.Struct)] set; }
        [DispId(5)]
        int Increment { [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] set; }
        [DispId(6)]
        int Max { [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] set; }
        [DispId(7)]
        int Min { [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] set; }
        [DispId(8)]
        OrientationConstants Orientation { [MethodImpl(MethodImplOptions.InternalCall), DispId(8)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(8)] set; }
        [DispId(9)]
        bool SyncBuddy { [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] set; }
        [DispId(10)]
        bool Wrap { [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] set; }
        [DispId(11)]
        object BuddyProperty { [MethodImpl(MethodImplOptions.InternalCall), DispId(11)] [return: MarshalAs(UnmanagedType.Struct)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(11)] [param: MarshalAs(UnmanagedType.Struct)] set; }
        [DispId(-514)]
        bool Enabled { [MethodImpl(MethodImplOptions.InternalCall), DispId(-514)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(-514)] set; }
        [DispId(-515), ComAliasName("stdole.OLE_HANDLE")]
        int hWnd { [MethodImpl(MethodImplOptions.InternalCall), DispId(-515)] get; }
        [DispId(1551)]
        OLEDropConstants OLEDropMode { [MethodImpl(MethodImplOptions.InternalCall), DispId(1551)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1551)] set; }
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(4)]
        void let_BuddyControl([MarshalAs(UnmanagedType.Struct), In] object pvarBuddyCtl);
        [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(0x40)]
        void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1552)]
        void OLEDrag();
    }

    /// <summary>
    /// The control receives Left as 0 and Right as 1, the values taken from member order.
    /// </summary>
    public enum AlignmentConstants
    {
        cc2AlignmentLeft,
        cc2AlignmentRight
    }

    /// <summary>
    /// This carries the same GUID as IVBDataObject, so a DataObject reference is that interface
    /// under the name the drag events use.
    /// </summary>
    [ComImport, Guid("2334D2B1-713E-11CF-8AE5-00AA00C00905")]
    public interface DataObject : IVBDataObject
    {
    }

    /// <summary>
    /// CoClass lets new UpDown() compile and create an UpDownClass. The GUID equals IUpDown's, so
    /// casting between the two queries the same COM interface.
    /// </summary>
    [ComImport, Guid("FF3626A0-1B7B-11CF-9D53-00AA003C9CB6"), CoClass(typeof(UpDownClass))]
    public interface UpDown : IUpDown, DUpDownEvents_Event
    {
    }

    /// <summary>
    /// The up-down control's source interface: the control calls these on each connected sink.
    /// </summary>
    [InterfaceType((short) 2)]
    public interface DUpDownEvents
    {
        void Change();
        void UpClick();
        void DownClick();
        /// <summary>
        /// The mouse events use the standard reserved IDs. Button and Shift arrive as shorts, and x
        /// and y are pixel ints, unlike the float coordinates of the drag events.
        /// </summary>
        [DispId(-605)]
        void MouseDown(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [DispId(-606)]
        void MouseMove(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        [DispId(-607)]
        void MouseUp(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        /// <summary>
        /// Every parameter of the drag events is [In, Out] by ref, so a handler can overwrite it
        /// and the new value flows back to the control. For example, AllowedEffects can be narrowed
        /// from Copy|Move (3) to Copy (1).
        /// </summary>
        [DispId(1550)]
        void OLEStartDrag([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int AllowedEffects);
        [DispId(1551)]
        void OLEGiveFeedback([In, Out] ref int Effect, [In, Out] ref bool DefaultCursors);
        [DispId(1552)]
        void OLESetData([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref short DataFormat);
        /// <summary>
        /// Effect here and in the other drag events holds OLEDropEffectConstants bits in an int.
        /// Cast it and mask it rather than comparing whole values.
        /// </summary>
        [DispId(1553)]
        void OLECompleteDrag([In, Out] ref int Effect);
        /// <summary>
        /// In the drag events x and y are floats, while the mouse events give pixel ints. Convert
        /// one form to the other before comparing positions across the two kinds of event.
        /// </summary>
        [DispId(1554)]
        void OLEDragOver([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y, [In, Out] ref short State);
        [DispId(1555)]
        void OLEDragDrop([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);
    }

    /// <summary>
    /// The control's events reach .NET through the AxUpDown wrapper's sink on DUpDownEvents; no
    /// code subscribes through this interface, so it declares no events.
    /// </summary>
    [ComVisible(false)]
    public interface DUpDownEvents_Event
    {
    }
}
