/*
 * Exposes a COM control's dispatch interface to .NET code so it can load, navigate, scroll, read
 * images and form inputs, print and copy. The interface is IDispatch-only, so each call is routed
 * by its DispId through IDispatch rather than by vtable slot. Member order here doesn't matter,
 * but every DispId must match the control's own. String parameters and results are marshaled as
 * BSTRs.
 */
namespace WebClientCtrl
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this Guid binds the interface to an existing COM definition, so a cast to it
    /// succeeds only on objects that expose that interface.
    /// </summary>
    [ComImport]
    [Guid("767DF3A1-7801-11CF-A8A0-444553540000")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _DWebClient
    {
        #region _DWebClient Members

        [DispId(75)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_Link([In] short nIndex);
        /// <summary>
        /// The negative DispIds -551, -550 and -552 are the standard OLE ones for DoClick, Refresh
        /// and AboutBox.
        /// </summary>
        [DispId(-551)]
        void DoClick();
        [DispId(-550)]
        void Refresh();
        [DispId(62)]
        short Load([In][MarshalAs(UnmanagedType.BStr)] string Resource);
        [DispId(63)]
        short Reload();
        [DispId(64)]
        short Unload();
        [DispId(65)]
        void Cancel();
        [DispId(66)]
        short Search([In][MarshalAs(UnmanagedType.BStr)] string Keyword);
        [DispId(67)]
        short LoadNext();
        [DispId(68)]
        short LoadPrevious();
        [DispId(69)]
        void Reset();
        [DispId(70)]
        void LineUp();
        [DispId(71)]
        void LineDown();
        [DispId(72)]
        void PageUp();
        [DispId(73)]
        void PageDown();
        [DispId(76)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_Image([In] short Index);
        [DispId(77)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ImageFile([In] short Index);
        [DispId(78)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ImageTitle([In] short Index);
        [DispId(79)]
        short get_FontScale([In] short FontSize);
        /// <summary>
        /// The getter and setter share DispId 79, as do 84 and 88: the first argument is the
        /// property index and p1 carries the value to assign.
        /// </summary>
        [DispId(79)]
        void set_FontScale([In] short FontSize, [In] short p1);
        [DispId(84)]
        bool get_InputChecked([In] short Index);
        [DispId(84)]
        void set_InputChecked([In] short Index, [In] bool p1);
        [DispId(85)]
        int get_InputHwnd([In] short Index);
        [DispId(86)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_InputName([In] short Index);
        [DispId(87)]
        short get_InputType([In] short Index);
        [DispId(88)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_InputValue([In] short Index);
        [DispId(88)]
        void set_InputValue([In] short Index, [In][MarshalAs(UnmanagedType.BStr)] string p1);
        [DispId(90)]
        short PrintPage();
        [DispId(91)]
        short CopyText();
        [DispId(-552)]
        void AboutBox();

        #endregion
    }
}
