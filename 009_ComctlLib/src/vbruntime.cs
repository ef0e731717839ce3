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
		// Methods
		[MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1)]
		public virtual extern void let_DropHighlight([In, MarshalAs(UnmanagedType.Struct)] ref object ppNode);

		[DispId(3), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void let_ImageList([In, MarshalAs(UnmanagedType.IDispatch)] object ppImageList);

		[DispId(8), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);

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

		[DispId(15), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int GetVisibleCount();

		[DispId(16), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void StartLabelEdit();

		[DispId(-550), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Refresh();

		/// <summary>
		/// Hidden in the type library, so object browsers do not list it.
		/// </summary>
		[DispId(-552), MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void AboutBox();

		[MethodImpl(MethodImplOptions.InternalCall), DispId(1552)]
		public virtual extern void OLEDrag();
	}

	[Guid("51CF6F40-8F8E-11CE-9576-0020AF039CA3")]
	public enum ValueConstants
	{
		// Fields
		tbrUnpressed = 0,
		tbrPressed = 1
	}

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
