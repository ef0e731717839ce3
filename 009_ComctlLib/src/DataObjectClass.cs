/*
 * Wraps a COM data object keyed by short format codes. Data is stored with SetData, probed with
 * GetFormat, read with GetData, and emptied with Clear, with every call forwarded by DispId.
 */
using ComctlLib;
using ComCtl2;
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace ComctlLib
{
	[TypeLibType((short)2)]
	[Guid("2334D2B2-713E-11CF-8AE5-00AA00C00905")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class DataObjectClass : IVBDataObject, DataObject
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Clear();

		/// <summary>
		/// The result is marshaled from a VARIANT, so callers must cast the returned object.
		/// </summary>
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Struct)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern object GetData([In] short sFormat);

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern bool GetFormat([In] short sFormat);

		/// <summary>
		/// Both arguments are optional VARIANTs passed by value. vFormat is therefore boxed, unlike
		/// the short taken by GetData and GetFormat.
		/// </summary>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void SetData([In][Optional][MarshalAs(UnmanagedType.Struct)] object vValue, [In][Optional][MarshalAs(UnmanagedType.Struct)] object vFormat);
	}
}
