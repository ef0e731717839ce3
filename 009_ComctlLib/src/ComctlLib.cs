/*
 * Declares COM interop contracts for a slider control and for a progress bar's event source, with
 * no managed bodies. Every interface member is marked InternalCall, so the runtime forwards each
 * call to the underlying COM object. ISlider and ISlider10 are called on a control instance, and
 * IProgressBarEvents is the interface the control calls back on. The delegates after it copy those
 * event signatures one for one, so managed handlers can be written against them. By-reference
 * parameters in the drag events carry values both ways between the control and the handler.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ComctlLib
{
	/// <summary>
	/// No InterfaceType is given, so the runtime treats this as a dual interface. Calls can bind
	/// through the vtable, where slot order follows declaration order, so reordering or inserting
	/// members here would send calls to the wrong native methods. The GUID is what QueryInterface
	/// uses when an object is cast to this type.
	/// </summary>
	[ComImport, TypeLibType(4304), Guid("E6E17E86-DF38-11CF-8E74-00A0C90F26F8"), DefaultMember("_Value")]
	public interface ISlider
	{
		/// <summary>
		/// This call lacks PreserveSig, so a failing HRESULT from the control is raised as a
		/// managed exception. The picture is passed in only, as an interface pointer. It shares
		/// DispId 12 with ISlider10.MouseIcon.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
		void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);

		/// <summary>
		/// PreserveSig with a void return means any failure code from this call is not checked or
		/// surfaced to the caller.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-550)]
		void Refresh();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(14)]
		void ClearSel();

		/// <summary>
		/// TypeLibFunc(64) marks the function as hidden in type-library browsers. It does not block
		/// callers.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-551), TypeLibFunc(64)]
		void DoClick();

		/// <summary>
		/// Unlike its PreserveSig neighbours, a failure here throws.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(1552)]
		void OLEDrag();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-552), TypeLibFunc(64)]
		void AboutBox();
	}

	/// <summary>
	/// InterfaceType(2) makes this dispatch-only, so every call goes through IDispatch by DispId.
	/// Declaration order does not matter here, but each DispId must match the control's own.
	/// </summary>
	[ComImport, TypeLibType(4624), Guid("373FF7F1-EB8B-11CD-8820-08002B2F4F5A"), DefaultMember("_Value"), InterfaceType(2)]
	public interface ISlider10
	{
		/// <summary>
		/// Each getter and setter reuses the property's DispId. The dispatch call kind (get or put)
		/// tells them apart.
		/// </summary>
		[DispId(1)]
		int LargeChange
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
			set;
		}

		[DispId(2)]
		int SmallChange
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
			set;
		}

		[DispId(3)]
		int Max
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
			set;
		}

		[DispId(4)]
		int Min
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
			set;
		}

		[DispId(5)]
		OrientationConstants Orientation
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
			set;
		}

		[DispId(6)]
		bool SelectRange
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
			set;
		}

		[DispId(7)]
		int SelStart
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
			set;
		}

		[DispId(8)]
		int SelLength
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
			set;
		}

		[DispId(9)]
		TickStyleConstants TickStyle
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
			set;
		}

		[DispId(10)]
		int TickFrequency
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
			set;
		}

		/// <summary>
		/// Value uses DispId 11, while _Value below holds DispId 0 and is named by DefaultMember. A
		/// late-bound call that names no member therefore reaches _Value, not this property.
		/// </summary>
		[DispId(11)]
		int Value
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
			set;
		}

		[DispId(12)]
		[ComAliasName("stdole.IPictureDisp")]
		stdole.IPictureDisp MouseIcon
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
			set;
		}

		[DispId(13)]
		MousePointerConstants MousePointer
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
			set;
		}

		[DispId(-514)]
		bool Enabled
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(-514)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(-514)]
			set;
		}

		/// <summary>
		/// The window handle crosses the boundary as a 32-bit int under the OLE_HANDLE alias.
		/// </summary>
		[DispId(-515)]
		[ComAliasName("stdole.OLE_HANDLE")]
		int hWnd
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(-515)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(-515)]
			set;
		}

		[DispId(-504)]
		short BorderStyle
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(-504)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(-504)]
			set;
		}

		[DispId(0)]
		int _Value
		{
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall), DispId(0)]
			set;
		}

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-550)]
		void Refresh();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(14)]
		void ClearSel();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-551)]
		void DoClick();

		/// <summary>
		/// The tick count is taken straight from the method's return value.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(15)]
		int GetNumTicks();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-552), TypeLibFunc(64)]
		void AboutBox();
	}

	/// <summary>
	/// Dispatch-only callback interface: the control invokes these methods on a sink object by
	/// DispId, so a sink's DispIds must match these exactly.
	/// </summary>
	[ComImport, TypeLibType(4224), Guid("0713E8D1-850A-101B-AFC0-4210102A8DA7"), InterfaceType(2)]
	public interface IProgressBarEvents
	{
		/// <summary>
		/// Button and Shift arrive as shorts, and x and y are integer pixel positions per their OLE
		/// aliases.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-605)]
		void MouseDown(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-606)]
		void MouseMove(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-607)]
		void MouseUp(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-600)]
		void Click();

		/// <summary>
		/// Data and AllowedEffects are in/out. A handler can replace the data object or change the
		/// allowed effects, and the control sees the new values after the call returns.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1550)]
		void OLEStartDrag([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int AllowedEffects);

		/// <summary>
		/// Effect and DefaultCursors are in/out, so a handler can overwrite either before
		/// returning.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1551)]
		void OLEGiveFeedback([In, Out] ref int Effect, [In, Out] ref bool DefaultCursors);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1552)]
		void OLESetData([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref short DataFormat);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1553)]
		void OLECompleteDrag([In, Out] ref int Effect);

		/// <summary>
		/// Drag coordinates are floats here, unlike the integer pixels in the mouse events, and
		/// State is passed by reference along with the rest.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1554)]
		void OLEDragOver([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y, [In, Out] ref short State);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1555)]
		void OLEDragDrop([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);
	}

	/// <summary>
	/// ComVisible(false) keeps these delegates out of COM's view. Each one repeats an event's
	/// parameters exactly, including the by-ref ones, so a handler bound to it can write back
	/// through them.
	/// </summary>
	[ComVisible(false)]
	public delegate void IProgressBarEvents_ClickEventHandler();

	[ComVisible(false)]
	public delegate void IProgressBarEvents_MouseDownEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

	[ComVisible(false)]
	public delegate void IProgressBarEvents_MouseMoveEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

	[ComVisible(false)]
	public delegate void IProgressBarEvents_MouseUpEventHandler(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

	[ComVisible(false)]
	public delegate void IProgressBarEvents_OLECompleteDragEventHandler([In, Out] ref int Effect);

	[ComVisible(false)]
	public delegate void IProgressBarEvents_OLEDragDropEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y);

	[ComVisible(false)]
	public delegate void IProgressBarEvents_OLEDragOverEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int Effect, [In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float x, [In, Out] ref float y, [In, Out] ref short State);

	[ComVisible(false)]
	public delegate void IProgressBarEvents_OLEGiveFeedbackEventHandler([In, Out] ref int Effect, [In, Out] ref bool DefaultCursors);

	[ComVisible(false)]
	public delegate void IProgressBarEvents_OLESetDataEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref short DataFormat);

	/// <summary>
	/// Mirrors OLEStartDrag. Both parameters are passed by reference, so a handler's changes reach
	/// the event's caller.
	/// </summary>
	[ComVisible(false)]
	public delegate void IProgressBarEvents_OLEStartDragEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref DataObject Data, [In, Out] ref int AllowedEffects);
}
