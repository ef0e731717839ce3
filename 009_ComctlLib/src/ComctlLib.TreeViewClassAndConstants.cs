/*
 * Declares the tree view control as a COM class whose properties and methods all forward to the
 * control through its dispatch numbers, plus two small enums. Each property gives the same DispId
 * on itself and on both accessors, so a read and a write reach the same member. For DropHighlight,
 * ImageList, MouseIcon, SelectedItem and Font, a separate let_ method reuses the property's DispId
 * and assigns by value, while the property setter passes an interface reference. Standard control
 * properties use the negative stock DispIds, and the control's own members use small positive
 * numbers.
 */
namespace ComctlLib
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;

	/// <summary>
	/// Instances are created through COM with this CLSID; the type library marks the class as a
	/// licensed control, so creation needs a valid license and events arrive through
	/// ITreeViewEvents.
	/// </summary>
	[ComImport, ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl), Guid("0713E8A2-850A-101B-AFC0-4210102A8DA7"), ComSourceInterfaces(typeof(ITreeViewEvents))]
	public class TreeViewClass : ITreeView, TreeView, ITreeViewEvents_Event
	{
		/// <summary>
		/// The getter returns the highlighted node as a Node interface; let_DropHighlight shares
		/// DispId 1 but takes the node wrapped in a VARIANT passed by reference.
		/// </summary>
		[DispId(1)]
		public virtual extern Node DropHighlight { [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] [param: MarshalAs(UnmanagedType.Interface)] set; }
		[DispId(2)]
		public virtual extern bool HideSelection { [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] set; }
		/// <summary>
		/// Typed as object but marshalled as IDispatch, so any automation object can be passed
		/// here; the control, not this declaration, decides what it accepts.
		/// </summary>
		[DispId(3)]
		public virtual extern object ImageList { [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] [return: MarshalAs(UnmanagedType.IDispatch)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] [param: MarshalAs(UnmanagedType.IDispatch)] set; }
		/// <summary>
		/// A float, unlike hWnd and the other integer properties, so fractional values cross the
		/// COM boundary unchanged.
		/// </summary>
		[DispId(4)]
		public virtual extern float Indentation { [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] set; }
		[DispId(5)]
		public virtual extern LabelEditConstants LabelEdit { [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] set; }
		[DispId(6)]
		public virtual extern TreeLineStyleConstants LineStyle { [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] set; }
		[DispId(7)]
		public virtual extern MousePointerConstants MousePointer { [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] set; }
		/// <summary>
		/// DispId 8 belongs to the tree view's own interface; the same MouseIcon property is DispId
		/// 5 on the status bar, because dispatch numbers are scoped to each interface.
		/// </summary>
		[DispId(8), ComAliasName("stdole.IPictureDisp")]
		public virtual extern stdole.IPictureDisp MouseIcon { [MethodImpl(MethodImplOptions.InternalCall), DispId(8)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(8)] [param: MarshalAs(UnmanagedType.Interface)] set; }
		/// <summary>
		/// Returns the node collection; INodes gives its Add, Item, Remove and enumeration members.
		/// </summary>
		[DispId(9)]
		public virtual extern Nodes Nodes { [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] [param: MarshalAs(UnmanagedType.Interface)] set; }
		/// <summary>
		/// Marshalled as a BSTR in both directions; a null string from .NET arrives at the control
		/// as a null BSTR.
		/// </summary>
		[DispId(10)]
		public virtual extern string PathSeparator { [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] [param: MarshalAs(UnmanagedType.BStr)] set; }
		/// <summary>
		/// The getter and let_SelectedItem both use DispId 11; the let form takes a VARIANT by
		/// reference rather than a Node interface.
		/// </summary>
		[DispId(11)]
		public virtual extern Node SelectedItem { [MethodImpl(MethodImplOptions.InternalCall), DispId(11)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(11)] [param: MarshalAs(UnmanagedType.Interface)] set; }
		[DispId(12)]
		public virtual extern bool Sorted { [MethodImpl(MethodImplOptions.InternalCall), DispId(12)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(12)] set; }
		[DispId(13)]
		public virtual extern TreeStyleConstants Style { [MethodImpl(MethodImplOptions.InternalCall), DispId(13)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(13)] set; }
		/// <summary>
		/// DispIds 1550 and 1551 here are properties on the control; the event interface uses the
		/// same numbers for OLEStartDrag and OLEGiveFeedback, which is possible because events are
		/// dispatched through a separate interface.
		/// </summary>
		[DispId(1550)]
		public virtual extern OLEDragConstants OLEDragMode { [MethodImpl(MethodImplOptions.InternalCall), DispId(1550)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1550)] set; }
		[DispId(1551)]
		public virtual extern OLEDropConstants OLEDropMode { [MethodImpl(MethodImplOptions.InternalCall), DispId(1551)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1551)] set; }
		/// <summary>
		/// Negative DispIds from here on are the standard stock property numbers that containers
		/// recognise on any control.
		/// </summary>
		[DispId(-520)]
		public virtual extern AppearanceConstants Appearance { [MethodImpl(MethodImplOptions.InternalCall), DispId(-520)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(-520)] set; }
		[DispId(-504)]
		public virtual extern BorderStyleConstants BorderStyle { [MethodImpl(MethodImplOptions.InternalCall), DispId(-504)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(-504)] set; }
		[DispId(-514)]
		public virtual extern bool Enabled { [MethodImpl(MethodImplOptions.InternalCall), DispId(-514)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(-514)] set; }
		[DispId(-512), ComAliasName("stdole.IFontDisp")]
		public virtual extern stdole.IFontDisp Font { [MethodImpl(MethodImplOptions.InternalCall), DispId(-512)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(-512)] [param: MarshalAs(UnmanagedType.Interface)] set; }
		/// <summary>
		/// An OLE_HANDLE carried as a 32-bit int; it gives the control's window handle.
		/// </summary>
		[DispId(-515), ComAliasName("stdole.OLE_HANDLE")]
		public virtual extern int hWnd { [MethodImpl(MethodImplOptions.InternalCall), DispId(-515)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(-515)] set; }

		// Methods
		[MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1)]
		public virtual extern void let_DropHighlight([In, MarshalAs(UnmanagedType.Struct)] ref object ppNode);

		/// <summary>
		/// The let form of ImageList, dispatched on DispId 3 and taking the object as IDispatch by
		/// value.
		/// </summary>
		[DispId(3), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void let_ImageList([In, MarshalAs(UnmanagedType.IDispatch)] object ppImageList);

		/// <summary>
		/// The let form of MouseIcon on DispId 8, taking the picture as an IPictureDisp interface.
		/// </summary>
		[DispId(8), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);

		/// <summary>
		/// The let form of SelectedItem on DispId 11, taking the node inside a VARIANT.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(11)]
		public virtual extern void let_SelectedItem([In, MarshalAs(UnmanagedType.Struct)] ref object ppNode);

		/// <summary>
		/// DispId -512 is the standard OLE Automation font property, so hosts can set it like any
		/// control's Font.
		/// </summary>
		[DispId(-512), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);

		/// <summary>
		/// Coordinates are floats in the container's units; the result is a Node interface.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Node HitTest([In] float x, [In] float y);

		/// <summary>
		/// Returns the count as an int; without PreserveSig, a failing HRESULT from the control is
		/// raised as an exception rather than returned.
		/// </summary>
		[DispId(15), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int GetVisibleCount();

		/// <summary>
		/// Takes no arguments; the edit it starts is carried out by the control itself.
		/// </summary>
		[DispId(16), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void StartLabelEdit();

		/// <summary>
		/// DispId -550 is the stock Refresh number, the same one IStatusBar and IStatusBar10 use.
		/// </summary>
		[DispId(-550), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Refresh();

		/// <summary>
		/// Hidden in the type library, so object browsers do not list it.
		/// </summary>
		[DispId(-552), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void AboutBox();

		/// <summary>
		/// DispId 1552 is a method on the control; the OLESetData event uses the same number only
		/// inside the event interface.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(1552)]
		public virtual extern void OLEDrag();
	}

	/// <summary>
	/// A COM-visible enum with its own Guid; its integer values 0 and 1 are what crosses the
	/// boundary.
	/// </summary>
	[Guid("51CF6F40-8F8E-11CE-9576-0020AF039CA3")]
	public enum ValueConstants
	{
		// Fields
		tbrUnpressed = 0,
		tbrPressed = 1
	}

	/// <summary>
	/// Hidden in the type library along with both of its members; its values 0 and 1 equal ccFlat
	/// and cc3D in AppearanceConstants.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public enum VB4AppearanceConstants
	{
		// Fields
		[TypeLibVar(TypeLibVarFlags.FHidden)]
		vbFlat = 0,

		[TypeLibVar(TypeLibVarFlags.FHidden)]
		vb3D = 1
	}
}
