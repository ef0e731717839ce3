/*
 * Wraps a COM list of file names. Add inserts a name marshaled as a BSTR, Remove drops an entry,
 * Clear empties the list, and GetEnumerator walks it through the custom marshaler. No method has a
 * managed body.
 */
using ComctlLib;
using ComCtl2;
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace ComctlLib
{
	[Guid("2334D2B4-713E-11CF-8AE5-00AA00C00905")]
	[TypeLibType((short)2)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class DataObjectFilesClass : IVBDataObjectFiles, DataObjectFiles
	{
		/// <summary>
		/// vIndex is an optional VARIANT and may be omitted. The file name itself is always
		/// required.
		/// </summary>
		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Add([In][MarshalAs(UnmanagedType.BStr)] string bstrFilename, [In][Optional][MarshalAs(UnmanagedType.Struct)] object vIndex);

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Clear();

		/// <summary>
		/// Here the index is passed by value, while the buttons and column-header collections take
		/// it by ref.
		/// </summary>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Remove([In][MarshalAs(UnmanagedType.Struct)] object vIndex);

		[TypeLibFunc((short)64)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
}
