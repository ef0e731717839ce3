/*
 * Declares a dispatch interface for one image, pairing Index, Key and Picture properties with the
 * drawing and icon calls that IImage also declares, so calls through either interface go by the
 * same dispatch numbers.
 */
namespace ComctlLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, InterfaceType((short) 2), Guid("58DA8D95-9D6A-101B-AFC0-4210102A8DA7"), TypeLibType(4752)]
    public interface IImage10
    {
        /// <summary>
        /// Each property declares the same DispId on its getter and setter, so reads and writes
        /// share one dispatch number.
        /// </summary>
        [DispId(1)]
        short Index { [DispId(1)] get; [DispId(1)] set; }
        [DispId(2)]
        string Key { [DispId(2)] get; [DispId(2)] set; }
        [DispId(3)]
        [ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp Picture { [DispId(3)] get; [DispId(3)] set; }
        [PreserveSig, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        void Draw([ComAliasName("stdole.OLE_HANDLE")] int hDC, [MarshalAs(UnmanagedType.Struct), Optional] ref object x, [MarshalAs(UnmanagedType.Struct), Optional] ref object y, [MarshalAs(UnmanagedType.Struct), Optional] ref object Style);
        [return: MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")]
        [PreserveSig, DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        stdole.IPictureDisp ExtractIcon();
    }
}
