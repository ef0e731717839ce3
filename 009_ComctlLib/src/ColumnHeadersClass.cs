/*
 * Wraps a COM column-header collection through extern InternalCall methods that the runtime routes
 * by DispId. Headers are created with Add, fetched with get_Item, removed singly or all at once,
 * and enumerated. There is no set_Item, so an existing header cannot be replaced through this
 * class.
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
	[Guid("0713E8C6-850A-101B-AFC0-4210102A8DA7")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class ColumnHeadersClass : IColumnHeaders, ColumnHeaders
	{
		/// <summary>
		/// The DispIds here are Add 2, Clear 3, Item 4 and Remove 5. They differ from the buttons
		/// collection, so ids cannot be copied between the two classes.
		/// </summary>
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern ColumnHeader Add([In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Index, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Key, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Text, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Width, [In][Optional][MarshalAs(UnmanagedType.Struct)] ref object Alignment);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern void Clear();

		/// <summary>
		/// Index is a by-ref VARIANT, so any type can be passed. What the COM side accepts is not
		/// fixed here.
		/// </summary>
		[DispId(4)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern ColumnHeader get_Item([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(5)]
		public virtual extern void Remove([In][MarshalAs(UnmanagedType.Struct)] ref object Index);

		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
}
