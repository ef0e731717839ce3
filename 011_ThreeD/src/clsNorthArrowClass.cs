/*
 * Declares a COM-imported wrapper class whose extern members all forward to the COM object.
 * Besides setValues, which takes four doubles, it implements _ISerializable through saveProperties
 * and loadProperties, both taking a CViewSaver, and through the extraPrefixForNextSaveLoad
 * accessor pair. The propertyValueChanged event arrives through the source interface named in the
 * attributes.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[TypeLibType((short) 2)]
	[Guid("71B4D06B-0BCB-4625-B715-C897E2E4164A")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComSourceInterfacesAttribute("ThreeD.__clsNorthArrow\0\0")]
	[ComImport()]
	public class clsNorthArrowClass : _clsNorthArrow, clsNorthArrow, __clsNorthArrow_Event, _ISerializable
	{
		public virtual extern event __clsNorthArrow_propertyValueChangedEventHandler propertyValueChanged;

		/// <summary>
		/// All four doubles are passed by reference, so callers need variables, not literals.
		/// </summary>
		[DispId(1610809351)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void setValues([In, Out] ref double newXLocation, [In, Out] ref double newYStart, [In, Out] ref double newZLocation, [In, Out] ref double newLength);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void saveProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void loadProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

		/// <summary>
		/// The prefix is exposed as raw SpecialName accessors rather than a C# property, and it
		/// crosses as a BSTR in both directions.
		/// </summary>
		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_extraPrefixForNextSaveLoad();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[SpecialName]
		public virtual extern void set_extraPrefixForNextSaveLoad([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
	}
}
