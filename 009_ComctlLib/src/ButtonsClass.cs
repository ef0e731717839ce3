/*
 * Wraps a COM buttons collection. Every method is extern with InternalCall and has no managed
 * body, so the runtime forwards each call to the COM object by its DispId. Items are read and
 * replaced through get_Item and set_Item, created by Add, and dropped by Remove or Clear.
 * GetEnumerator walks the collection. The DispIds match those declared on IButtons.
 */
using ComctlLib;
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace ComctlLib
{
	[StructLayout(LayoutKind.Sequential, Size = 1)]
	[TypeLibType((short)2)]
	[Guid("0713E452-850A-101B-AFC0-4210102A8DA7")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class ButtonsClass : IButtons, Buttons
	{
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern Button get_Item([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		/// <summary>
		/// set_Item shares DispId 2 with get_Item, so the two are the put and get sides of one Item
		/// property. The replacement button is passed as an interface pointer.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void set_Item([In][MarshalAs(UnmanagedType.Struct)] ref object Index, [In][MarshalAs(UnmanagedType.Interface)] Button ppButton);

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Remove([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		public virtual extern void Clear();

		/// <summary>
		/// Each Add argument is an optional by-ref VARIANT, and callers may leave any of them out.
		/// The created Button comes back as an interface.
		/// </summary>
		[DispId(5)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern Button Add([In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Index, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Key, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Caption, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Style, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Image);

		/// <summary>
		/// The custom marshaler turns the COM enumerator into an IEnumerator, which foreach over
		/// this class then uses.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		[TypeLibFunc((short)64)]
		[DispId(-4)]
		public virtual extern IEnumerator GetEnumerator();
	}
}
