/*
 * Declares the dual COM interface through which .NET code drives a list view control, reaching its
 * properties and methods either through the vtable or late-bound through IDispatch by DispId.
 * Because the interface is ComImport, member order fixes the vtable slots, so reordering or
 * inserting members breaks early-bound calls. Disabling warning 1591 silences missing XML
 * documentation warnings for the undocumented members.
 */
#pragma warning disable 1591

using System.Runtime.InteropServices;

namespace ComctlLib
{
	/// <summary>
	/// IListView10 Interface
	/// </summary>
	[TypeLibType(4752)]
	[ComImport()]
	[Guid("58DA8D8B-9D6A-101B-AFC0-4210102A8DA7")]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IListView10
	{
		/// <summary>
		/// DispIds 1 to 18 are this control's own members; late-bound callers find members by these
		/// numbers, so they must stay unchanged.
		/// </summary>
		[DispId(1)]
		ComctlLib.ListArrangeConstants Arrange {get; set;}
		[DispId(2)]
		ComctlLib.ColumnHeaders ColumnHeaders {get; set;}
		[DispId(3)]
		ComctlLib.ListItem DropHighlight {get; set;}
		[DispId(4)]
		bool HideColumnHeaders {get; set;}
		[DispId(5)]
		bool HideSelection {get; set;}
		[DispId(6)]
		ComctlLib.ImageList Icons {get; set;}
		[DispId(7)]
		ComctlLib.ListItems ListItems {get; set;}
		[DispId(8)]
		ComctlLib.ListLabelEditConstants LabelEdit {get; set;}
		[DispId(9)]
		bool LabelWrap {get; set;}
		[DispId(10)]
		[System.Runtime.InteropServices.ComAliasName("stdole.IPictureDisp")]
		stdole.IPictureDisp MouseIcon {get; set;}
		[DispId(11)]
		ComctlLib.MousePointerConstants MousePointer {get; set;}
		[DispId(12)]
		bool MultiSelect {get; set;}
		[DispId(13)]
		ComctlLib.ListItem SelectedItem {get; set;}
		[DispId(14)]
		ComctlLib.ImageList SmallIcons {get; set;}
		[DispId(15)]
		bool Sorted {get; set;}
		[DispId(16)]
		short SortKey {get; set;}
		[DispId(17)]
		ComctlLib.ListSortOrderConstants SortOrder {get; set;}
		[DispId(18)]
		ComctlLib.ListViewConstants View {get; set;}
		/// <summary>
		/// Negative DispIds are the standard OLE stock-property identifiers, so containers can
		/// treat these as the usual stock properties.
		/// </summary>
		[DispId(-520)]
		ComctlLib.AppearanceConstants Appearance {get; set;}
		/// <summary>
		/// OLE_COLOR is carried as an unsigned 32-bit value, not a System.Drawing.Color, so callers
		/// convert it themselves.
		/// </summary>
		[DispId(-501)]
		[System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
		System.UInt32 BackColor {get; set;}
		[DispId(-504)]
		ComctlLib.BorderStyleConstants BorderStyle {get; set;}
		[DispId(-514)]
		bool Enabled {get; set;}
		[DispId(-512)]
		[System.Runtime.InteropServices.ComAliasName("stdole.IFontDisp")]
		stdole.IFontDisp Font {get; set;}
		[DispId(-513)]
		[System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
		System.UInt32 ForeColor {get; set;}
		/// <summary>
		/// The window handle arrives as a 32-bit integer under the OLE_HANDLE alias.
		/// </summary>
		[DispId(-515)]
		[System.Runtime.InteropServices.ComAliasName("stdole.OLE_HANDLE")]
		System.Int32 hWnd {get; set;}

		/// <summary>
		/// The optional ref parameters take Type.Missing when omitted.
		/// </summary>
		[DispId(19)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		ComctlLib.ListItem FindItem([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string sz, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]ref object Where, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]ref object Index, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]ref object fPartial);

		/// <summary>
		/// Without PreserveSig, a failing HRESULT from this call is thrown as a COMException, and
		/// the returned interface pointer becomes the method's result.
		/// </summary>
		[DispId(20)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		ComctlLib.ListItem GetFirstVisible();

		[DispId(21)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		ComctlLib.ListItem HitTest(System.Single x, System.Single y);

		/// <summary>
		/// With PreserveSig and a void return, the HRESULT of this call is dropped, so a failure
		/// raises no exception.
		/// </summary>
		[PreserveSig]
		[DispId(22)]
		void StartLabelEdit();

		[PreserveSig]
		[DispId(-550)]
		void Refresh();

		/// <summary>
		/// Like Refresh and StartLabelEdit, this call gives the caller no status back.
		/// </summary>
		[PreserveSig]
		[TypeLibFunc(64)]
		[DispId(-552)]
		void AboutBox();

	}
}
