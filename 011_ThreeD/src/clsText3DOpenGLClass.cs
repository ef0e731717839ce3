/*
 * Declares a COM-imported wrapper class whose extern members forward to the COM object, with no
 * managed logic of its own. It offers three methods that take a string by reference and return a
 * double, a DrawString method, and a pair that records and queries int hDC values. A further
 * method takes an hDC, a base number and an enmLinesofPolygonsfor3DFont value and returns a bool.
 * It also has a dFontScaleFactor property and implements _ISerializable through saveProperties,
 * loadProperties and the extraPrefixForNextSaveLoad accessors.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("002FF2F8-100D-4614-BFB0-AABD6D8FB7DC")]
	[ComImport()]
	public class clsText3DOpenGLClass : _clsText3DOpenGL, clsText3DOpenGL, _ISerializable
	{
		[DispId(1610809353)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void forceUpdateOfDisplayListsNextCall();
		/// <summary>
		/// Unlike the other members, this property puts the InternalCall attribute on each accessor
		/// separately; both accessors share DispId 1745027077.
		/// </summary>
		[DispId(1745027077)]
		public virtual extern double dFontScaleFactor
		{
		    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		    get;
		    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		    set;
		}
		/// <summary>
		/// The string crosses as a BSTR by reference, so the callee may replace the caller's
		/// string.
		/// </summary>
		[DispId(1610809354)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern double HeightofSmallestBoxContainingCharacter([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strchar);
		[DispId(1610809355)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern double WidthofString([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strString);
		[DispId(1610809356)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern double WidthofSmallestBoxContainingCharacter([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strchar);
		[DispId(1610809357)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DrawString([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strStringtoDraw);
		/// <summary>
		/// hDC is declared as a 32-bit int here and in bHasCreatedListForThisDC, so both calls take
		/// the same handle type.
		/// </summary>
		[DispId(1610809358)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void addhDCToListForWhichCreated([In, Out] ref int hDC);
		[DispId(1610809359)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool bHasCreatedListForThisDC([In, Out] ref int hDC);
		/// <summary>
		/// The two trailing floats are optional but, unlike the optional parameters in the other
		/// wrappers, carry no DefaultParameterValue. All five arguments are by reference.
		/// </summary>
		[DispId(1610809360)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool createDisplayListforUsetoDraw3DFonts([In, Out] ref int hDC_DeviceContextforFont, [In, Out] ref int BaseNumberforList, [In, Out] ref enmLinesofPolygonsfor3DFont enmLinesorPolygons, [In, Out, Optional, ComAliasName("VBOpenGL.GLfloat")] ref float MaximalChordalDeviationfromTrueOutlines, [In, Out, Optional, ComAliasName("VBOpenGL.GLfloat")] ref float ExtrusionValueintheNegativeZDirection);

		/// <summary>
		/// saveProperties and loadProperties have no DispId and take the CViewSaver as a COM
		/// interface pointer by reference.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void saveProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void loadProperties([In, Out, MarshalAs(UnmanagedType.Interface)] ref CViewSaver CViewSaver);

		[SpecialName]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string get_extraPrefixForNextSaveLoad();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[SpecialName]
		public virtual extern void set_extraPrefixForNextSaveLoad([In, Out, MarshalAs(UnmanagedType.BStr)] ref string p0);
	}
}
