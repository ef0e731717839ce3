/*
 * Declares managed wrappers that let .NET code create and drive a set of COM controls and
 * collections, plus the integer constants those controls take. Each class is marked ComImport with
 * a fixed Guid, so constructing one asks COM for that class, and every extern InternalCall member
 * is routed by the runtime to the matching COM method rather than to a C# body. The control
 * classes also name an event source interface, through which the COM object raises events back to
 * managed handlers. The collection classes hand back items as interface references and expose
 * enumeration so that foreach works over them. The enums carry no logic; their numeric values are
 * what crosses to the COM side.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ComctlLib
{
	/// <summary>
	/// The ComSourceInterfaces string is a NUL-separated list ended by a double NUL, naming the
	/// interface whose events the runtime hooks up when a handler is attached. The Guid must match
	/// the registered class exactly, or creating the object fails. The flags mark the class as
	/// creatable, licensed and a control.
	/// </summary>
	[ComSourceInterfaces("ComctlLib.IProgressBarEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[DefaultMember("ControlDefault")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
	[Guid("0713E8D2-850A-101B-AFC0-4210102A8DA7")]
	[ComImport]
	public class ProgressBarClass : IProgressBar, ProgressBar, IProgressBarEvents_Event
	{
		/// <summary>
		/// The let_ prefix is the by-value property put, which the type library keeps apart from
		/// the put-by-reference form of the same property. The picture is passed as an interface
		/// pointer.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		public virtual extern void let_MouseIcon([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppPictureDisp);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1552)]
		public virtual extern void OLEDrag();

		/// <summary>
		/// Dispatch id -552 is the standard COM id for an About box; the hidden flag keeps it out
		/// of normal browsing in tools that read the type library.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-552)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void AboutBox();
	}
	/// <summary>
	/// DefaultMember names _Value, so late-bound calls that give no member name resolve to that
	/// member on this class.
	/// </summary>
	[ComSourceInterfaces("ComctlLib.ISliderEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[DefaultMember("_Value")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
	[Guid("373FF7F0-EB8B-11CD-8820-08002B2F4F5A")]
	[ComImport]
	public class SliderClass : ISlider, Slider, ISliderEvents_Event
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(12)]
		public virtual extern void let_MouseIcon([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);

		/// <summary>
		/// With PreserveSig on a void method, a failing HRESULT from the control is not turned into
		/// an exception, so the caller sees no error from Refresh. The DispId -550 is the standard
		/// refresh id.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(-550)]
		public virtual extern void Refresh();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(14)]
		public virtual extern void ClearSel();

		/// <summary>
		/// Dispatch id -551 is the standard click-simulation id. Like the methods around it here,
		/// it uses PreserveSig, so errors are not raised.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(-551)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void DoClick();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1552)]
		public virtual extern void OLEDrag();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(-552)]
		public virtual extern void AboutBox();
	}
	/// <summary>
	/// Unlike ProgressBarClass and SliderClass, no DefaultMember attribute is set here. Its
	/// Panels-related members are reached through the inherited interfaces rather than declared in
	/// this class.
	/// </summary>
	[ComSourceInterfaces("ComctlLib.IStatusBarEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
	[Guid("6B7E638F-850A-101B-AFC0-4210102A8DA7")]
	[ComImport]
	public class StatusBarClass : IStatusBar, StatusBar, IStatusBarEvents_Event
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(5)]
		public virtual extern void let_MouseIcon([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-550)]
		public virtual extern void Refresh();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1552)]
		public virtual extern void OLEDrag();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-552)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void AboutBox();
	}
	/// <summary>
	/// The tab strip wrapper adds setters for an image list and a selected item on top of the
	/// members shared with the other controls.
	/// </summary>
	[ComSourceInterfaces("ComctlLib.ITabStripEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
	[Guid("9ED94440-E5E8-101B-B9B5-444553540000")]
	[ComImport]
	public class TabStripClass : ITabStrip, TabStrip, ITabStripEvents_Event
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(5)]
		public virtual extern void let_MouseIcon([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);

		/// <summary>
		/// The image list is marshaled as an IDispatch pointer, so any object passed must be usable
		/// through late-bound dispatch on the COM side.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(13)]
		public virtual extern void let_ImageList([In][MarshalAs(UnmanagedType.IDispatch)] object ppImageList);

		/// <summary>
		/// The selected item is passed as a VARIANT by reference; the runtime converts the managed
		/// object into a VARIANT for the call and back afterward.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(15)]
		public virtual extern void let_SelectedItem([In][MarshalAs(UnmanagedType.Struct)] ref object ppSelectedItem);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-550)]
		public virtual extern void Refresh();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1552)]
		public virtual extern void OLEDrag();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(-552)]
		public virtual extern void AboutBox();
	}
	/// <summary>
	/// Toolbar adds Customize and a save/restore pair to the members shared with the other
	/// controls.
	/// </summary>
	[ComSourceInterfaces("ComctlLib.IToolbarEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
	[Guid("612A8624-0FB3-11CE-8747-524153480004")]
	[ComImport]
	public class ToolbarClass : IToolbar, Toolbar, IToolbarEvents_Event
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		public virtual extern void let_MouseIcon([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(5)]
		public virtual extern void let_ImageList([In][MarshalAs(UnmanagedType.IDispatch)] object ppImageList);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-550)]
		public virtual extern void Refresh();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(10)]
		public virtual extern void Customize();

		/// <summary>
		/// All three arguments go across as BSTRs. RestoreToolbar takes the same three-string
		/// shape, so a maintainer should keep their order identical when calling the pair.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(11)]
		public virtual extern void SaveToolbar([In][MarshalAs(UnmanagedType.BStr)] string Key, [In][MarshalAs(UnmanagedType.BStr)] string Subkey, [In][MarshalAs(UnmanagedType.BStr)] string Value);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(12)]
		public virtual extern void RestoreToolbar([In][MarshalAs(UnmanagedType.BStr)] string Key, [In][MarshalAs(UnmanagedType.BStr)] string Subkey, [In][MarshalAs(UnmanagedType.BStr)] string Value);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1552)]
		public virtual extern void OLEDrag();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(-552)]
		public virtual extern void AboutBox();
	}
	/// <summary>
	/// The Tabs collection is creatable and enumerable. Its item access uses a VARIANT index, so
	/// either a number or a string can be passed, and the control decides how to read it.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("0713E432-850A-101B-AFC0-4210102A8DA7")]
	[ComImport]
	public class TabsClass : ITabs, Tabs, IEnumerable
	{
		/// <summary>
		/// Both get_Item and set_Item carry DispId 2; they are the get and put halves of one COM
		/// property, split into two methods because the property takes an index argument.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Tab get_Item([In][MarshalAs(UnmanagedType.Struct)] ref object pvIndex);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(2)]
		public virtual extern void set_Item([In][MarshalAs(UnmanagedType.Struct)] ref object pvIndex, [In][MarshalAs(UnmanagedType.Interface)] Tab ppTab);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern void Remove([In][MarshalAs(UnmanagedType.Struct)] ref object pvIndex);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		public virtual extern void Clear();

		/// <summary>
		/// All four arguments are optional by-ref VARIANTs. C# lets a caller omit them for a COM
		/// import, and the runtime then sends them as missing values.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(5)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Tab Add([In][Optional][MarshalAs(UnmanagedType.Struct)] ref object pvIndex, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object pvKey, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object pvCaption, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object pvImage);

		/// <summary>
		/// Dispatch id -4 is the standard new-enumerator id. The custom marshaler wraps the
		/// IEnumVARIANT that COM returns as a .NET IEnumerator, which is what lets foreach walk the
		/// collection.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-4)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	/// <summary>
	/// A single panel object whose default member is _ObjectDefault. Its Text property and picture
	/// setter are declared directly here.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[DefaultMember("_ObjectDefault")]
	[Guid("0713E89F-850A-101B-AFC0-4210102A8DA7")]
	[ComImport]
	public class PanelClass : IPanel, Panel
	{
		/// <summary>
		/// The get and set accessors share DispId 11 and marshal the string as a BSTR in both
		/// directions.
		/// </summary>
		[DispId(11)]
		public virtual extern string Text { [MethodImpl(MethodImplOptions.InternalCall), DispId(11)][return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(11)][param: MarshalAs(UnmanagedType.BStr)] set; }

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(9)]
		public virtual extern void let_Picture([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppPicture);
	}
	/// <summary>
	/// The Panels collection offers two ways to reach an item: an indexer on DispId 0 and
	/// get_Item/set_Item on DispId 4. Both take a VARIANT index.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("0713E89E-850A-101B-AFC0-4210102A8DA7")]
	[ComImport]
	public class PanelsClass : IPanels, Panels, IEnumerable
	{
		/// <summary>
		/// IndexerName makes the C# indexer appear as ControlDefault, and DispId 0 makes it the COM
		/// default value. In C#, panels[x] therefore calls the control's default member.
		/// </summary>
		[IndexerName("ControlDefault")]
		[DispId(0)]
		public virtual extern Panel this[[MarshalAs(UnmanagedType.Struct)] object Index] { [MethodImpl(MethodImplOptions.InternalCall), DispId(0)][return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(0)][param: MarshalAs(UnmanagedType.Interface)] set; }

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Panel Add([In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Index, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Key, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Text, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Style, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Picture);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern void Clear();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Panel get_Item([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		public virtual extern void set_Item([In][MarshalAs(UnmanagedType.Struct)] ref object Index, [In][MarshalAs(UnmanagedType.Interface)] Panel ppPanel);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(5)]
		public virtual extern void Remove([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(-4)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	/// <summary>
	/// The Nodes collection follows the same shape as Panels: Add, Clear, an indexed Item pair on
	/// one DispId, Remove, and enumeration through DispId -4.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("0713E8C0-850A-101B-AFC0-4210102A8DA7")]
	[ComImport]
	public class NodesClass : INodes, Nodes, IEnumerable
	{
		/// <summary>
		/// Six optional VARIANT arguments. When a caller leaves any of them out, that argument is
		/// sent to the control as missing.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Node Add([In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Relative, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Relationship, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Key, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Text, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Image, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object SelectedImage);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern void Clear();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Node get_Item([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		public virtual extern void set_Item([In][MarshalAs(UnmanagedType.Struct)] ref object Index, [In][MarshalAs(UnmanagedType.Interface)] Node ppNode);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(5)]
		public virtual extern void Remove([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-4)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	/// <summary>
	/// The enum values below start at zero and rise by one in declaration order unless set
	/// explicitly. Reordering or inserting members changes the integers sent to the control.
	/// </summary>
	[Guid("5E1ED933-3480-11CF-8AA8-00AA00C00905")]
	public enum PanelAlignmentConstants
	{
		sbrLeft,
		sbrCenter,
		sbrRight
	}
	[Guid("5E1ED934-3480-11CF-8AA8-00AA00C00905")]
	public enum PanelAutoSizeConstants
	{
		sbrNoAutoSize,
		sbrSpring,
		sbrContents
	}
	[Guid("5E1ED935-3480-11CF-8AA8-00AA00C00905")]
	public enum PanelBevelConstants
	{
		sbrNoBevel,
		sbrInset,
		sbrRaised
	}
	[Guid("5E1ED936-3480-11CF-8AA8-00AA00C00905")]
	public enum PanelStyleConstants
	{
		sbrText,
		sbrCaps,
		sbrNum,
		sbrIns,
		sbrScrl,
		sbrTime,
		sbrDate,
		sbrKana
	}
	[Guid("5E1ED932-3480-11CF-8AA8-00AA00C00905")]
	public enum SbarStyleConstants
	{
		sbrNormal,
		sbrSimple
	}
	[Guid("D8898460-742F-11CF-8AEA-00AA00C00905")]
	public enum OLEDragConstants
	{
		ccOLEDragManual,
		ccOLEDragAutomatic
	}
	[Guid("D8898461-742F-11CF-8AEA-00AA00C00905")]
	public enum OLEDropConstants
	{
		ccOLEDropNone,
		ccOLEDropManual
	}
	[Guid("D8898463-742F-11CF-8AEA-00AA00C00905")]
	public enum OLEDropEffectConstants
	{
		ccOLEDropEffectNone,
		ccOLEDropEffectCopy,
		ccOLEDropEffectMove,
		/// <summary>
		/// This value sets only the top bit, as an int it is int.MinValue, so it does not overlap
		/// Copy (1) or Move (2). For example, Copy combined with it by OR gives 0x80000001.
		/// </summary>
		ccOLEDropEffectScroll = unchecked((int)0x80000000)
	}
	[Guid("5E1ED938-3480-11CF-8AA8-00AA00C00905")]
	public enum OrientationConstants
	{
		sldHorizontal,
		sldVertical
	}
	[Guid("6D378F5C-30AD-11CE-8748-524153480004")]
	public enum TabStyleConstants
	{
		tabTabs,
		tabButtons
	}
	[Guid("6D378F5B-30AD-11CE-8748-524153480004")]
	public enum TabWidthStyleConstants
	{
		tabJustified,
		tabNonJustified,
		tabFixed
	}
	[Guid("5E1ED939-3480-11CF-8AA8-00AA00C00905")]
	public enum TickStyleConstants
	{
		sldBottomRight,
		sldTopLeft,
		sldBoth,
		sldNoTicks
	}
	[Guid("005F1C41-5270-11CF-8ACF-00AA00C00905")]
	public enum TreeLineStyleConstants
	{
		tvwTreeLines,
		tvwRootLines
	}
	/// <summary>
	/// The values run tvwFirst = 0 through tvwChild = 4.
	/// </summary>
	[Guid("005F1C43-5270-11CF-8ACF-00AA00C00905")]
	public enum TreeRelationshipConstants
	{
		tvwFirst,
		tvwLast,
		tvwNext,
		tvwPrevious,
		tvwChild
	}
	/// <summary>
	/// The values line up bit by bit: Picture adds 1, PlusMinus adds 2 and Treelines adds 4. For
	/// example, tvwTreelinesPlusMinusPictureText is 4 + 2 + 1 = 7, and tvwTreelinesPictureText is 4
	/// + 1 = 5.
	/// </summary>
	[Guid("005F1C42-5270-11CF-8ACF-00AA00C00905")]
	public enum TreeStyleConstants
	{
		tvwTextOnly,
		tvwPictureText,
		tvwPlusMinusText,
		tvwPlusPictureText,
		tvwTreelinesText,
		tvwTreelinesPictureText,
		tvwTreelinesPlusMinusText,
		tvwTreelinesPlusMinusPictureText
	}
}
