/*
 * Exposes only enumeration of a COM controls collection. GetEnumerator has no managed body; the
 * runtime forwards it to the COM object, and the custom marshaler converts the returned COM
 * enumerator into an IEnumerator that foreach can use.
 */
using ComctlLib;
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace ComctlLib
{
	[ClassInterface(ClassInterfaceType.None)]
	[StructLayout(LayoutKind.Sequential, Size = 1)]
	[TypeLibType((short)2)]
	[Guid("01D1F0A0-DE88-11CF-89B6-00AA00688B10")]
	[ComImport]
	public class ControlsClass : IControls, Controls
	{
		[TypeLibFunc((short)64)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		[DispId(-4)]
		public virtual extern IEnumerator GetEnumerator();
	}
}
