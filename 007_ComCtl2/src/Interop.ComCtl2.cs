namespace ComCtl2
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Collections;
    using System.Reflection;
    using stdole;

    [Guid("D8898463-742F-11CF-8AEA-00AA00C00905")]
    public enum OLEDropEffectConstants
    {
        /// <summary>
        /// These values are bit flags; combine them with bitwise OR rather than treating them as
        /// exclusive choices.
        /// </summary>
        cc2OLEDropEffectNone = 0,
        cc2OLEDropEffectCopy = 1,
        cc2OLEDropEffectMove = 2,
        /// <summary>
        /// Scroll is the sign bit (0x80000000), so it is written as the most negative int and can
        /// be OR-ed with Copy or Move in one effect value.
        /// </summary>
        cc2OLEDropEffectScroll = -2147483648
    }

    [Guid("D8898461-742F-11CF-8AEA-00AA00C00905")]
    public enum OLEDropConstants
    {
        cc2OLEDropNone,
        cc2OLEDropManual
    }

    [Guid("C848E2D1-7161-11CF-955E-0020AFC28C3B")]
    public enum OrientationConstants
    {
        cc2OrientationVertical,
        cc2OrientationHorizontal
    }

    [ComImport, Guid("2334D2B3-713E-11CF-8AE5-00AA00C00905"), TypeLibType((short) 4304)]
    public interface IVBDataObjectFiles : IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        void Add([MarshalAs(UnmanagedType.BStr), In] string bstrFilename, [Optional, MarshalAs(UnmanagedType.Struct), In] object vIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        void Clear();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        void Remove([MarshalAs(UnmanagedType.Struct), In] object vIndex);
        /// <summary>
        /// DispId -4 is the COM enumerator slot; the custom marshaler wraps the returned
        /// IEnumVARIANT so foreach works on the file list.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(0x40)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    [ComImport, Guid("2334D2B1-713E-11CF-8AE5-00AA00C00905"), TypeLibType((short) 4304)]
    public interface IVBDataObject
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        void Clear();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetData([In] short sFormat);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        bool GetFormat([In] short sFormat);
        /// <summary>
        /// Both arguments are optional VARIANTs, so either may be omitted and interop supplies a
        /// missing value in its place.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        void SetData([Optional, MarshalAs(UnmanagedType.Struct), In] object vValue, [Optional, MarshalAs(UnmanagedType.Struct), In] object vFormat);
    }

    [ComImport, Guid("026371C0-1B7C-11CF-9D53-00AA003C9CB6"), TypeLibType((short) 38), ClassInterface((short) 0), DefaultMember("Value"), ComSourceInterfaces("ComCtl2.DUpDownEvents\0\0")]
    public class UpDownClass : IUpDown, UpDown, DUpDownEvents_Event
    {
        /// <summary>
        /// let_ is the COM property-put-by-value accessor; the buddy is passed as a VARIANT holding
        /// the companion control.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(4)]
        public virtual extern void let_BuddyControl([MarshalAs(UnmanagedType.Struct), In] object pvarBuddyCtl);
        /// <summary>
        /// PreserveSig keeps the raw COM return, so a failure HRESULT here is not turned into a
        /// managed exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(0x40), DispId(-552)]
        public virtual extern void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1552)]
        public virtual extern void OLEDrag();
    }

    [Guid("1B8385E0-1B7D-11CF-9D53-00AA003C9CB6"), TypeLibType((short) 4304), ComImport]
    public interface IAnimation
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        void Close();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        void Open([MarshalAs(UnmanagedType.BStr), In] string bstrFilename);
        /// <summary>
        /// Each Play argument is an optional VARIANT; any of them may be omitted and interop passes
        /// a missing value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        void Play([MarshalAs(UnmanagedType.Struct), Optional, In] object varRepeatCount, [MarshalAs(UnmanagedType.Struct), Optional, In] object varStartFrame, [MarshalAs(UnmanagedType.Struct), Optional, In] object varEndFrame);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        void Stop();
        [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(0x40)]
        void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1552)]
        void OLEDrag();
    }

    [Guid("FF3626A0-1B7B-11CF-9D53-00AA003C9CB6"), TypeLibType((short) 4304), ComImport, DefaultMember("Value")]
    public interface IUpDown
    {
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(4)]
        void let_BuddyControl([MarshalAs(UnmanagedType.Struct), In] object pvarBuddyCtl);
        [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(0x40)]
        void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1552)]
        void OLEDrag();
    }
}
