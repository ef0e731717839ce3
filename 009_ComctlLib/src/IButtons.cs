/*
 * Collection interface for buttons. It extends IEnumerable, so an instance works in foreach. Item
 * is a get/put pair on DispId 2 that takes the index as a by-ref VARIANT, while Add, Remove and
 * Clear change the contents. ButtonsClass implements this interface with identical DispIds.
 */
using ComctlLib;
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace ComctlLib
{
	[Guid("7791BA40-E020-11CF-8E74-00A0C90F26F8")]
	[TypeLibType(4288)]
	[ComImport]
	public interface IButtons : IEnumerable
	{
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		Button get_Item([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		/// <summary>
		/// Both Item accessors use DispId 2. A put here replaces the button at Index rather than
		/// inserting one.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void set_Item([In][MarshalAs(UnmanagedType.Struct)] ref object Index, [In][MarshalAs(UnmanagedType.Interface)] Button ppButton);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		void Remove([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Clear();

		/// <summary>
		/// All five Add arguments are optional by-ref VARIANTs, and the new Button is returned as
		/// an interface.
		/// </summary>
		[DispId(5)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		Button Add([In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Index, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Key, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Caption, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Style, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Image);

		/// <summary>
		/// The new modifier hides IEnumerable.GetEnumerator, so this declaration, converted by the
		/// custom marshaler, is the one COM callers reach.
		/// </summary>
		[TypeLibFunc((short)64)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();
	}
}
