/*
 * Declares a managed wrapper for a COM class: none of its members has a body, so the runtime
 * forwards each call to the registered COM object identified by the Guid. Almost every argument is
 * passed by reference, so the COM side may change a value and the caller sees the change
 * afterwards. Handlers attached to ImageTextureChanged are delivered through the COM source
 * interface named in the attributes.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace ThreeD
{
	/// <summary>
	/// ClassInterfaceType.None means no automatic class interface is generated. Members are reached
	/// through the interfaces listed on the class, and ComImport marks the type as defined by the
	/// COM type library.
	/// </summary>
	[ClassInterfaceAttribute(ClassInterfaceType.None)]
	[ComSourceInterfacesAttribute("ThreeD.__clsImageTextureSee3D\0\0")]
	[Guid("8BC67008-7E4D-473A-83A2-0AE026F31C15")]
	[ComImport()]
	public class clsImageTextureSee3DClass : _clsImageTextureSee3D, clsImageTextureSee3D, __clsImageTextureSee3D_Event
	{
		/// <summary>
		/// Subscribing attaches the handler through the connection point of the source interface
		/// named above. The delegate type fixes the event's arguments.
		/// </summary>
		public virtual extern event __clsImageTextureSee3D_ImageTextureChangedEventHandler ImageTextureChanged;

		[DispId(1610809361)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void SetBitmapArrayFromCurrentContainer();
		/// <summary>
		/// HowToPaste is optional: when the caller omits it, 8448 is supplied. Because it is passed
		/// by reference, the callee may overwrite the caller's variable.
		/// </summary>
		[DispId(1610809362)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void WriteOpenGLToSetUpTexture([In, Out, Optional, DefaultParameterValue(8448)] ref int HowToPaste);
		/// <summary>
		/// All thirteen arguments are by reference, so each needs a variable. The twelve
		/// coordinates form four x, y, z triples, and dAlpha_For_Transparency defaults to 1 when
		/// omitted. ComAliasName only tags the doubles as VBOpenGL.GLdouble in the type library;
		/// they still marshal as double.
		/// </summary>
		[DispId(1610809363)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void spitOutOpenGLToDrawWholeImageOnQuad_WithGlBegin([In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double x_1, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double y_1, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double z_1, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double x_2, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double y_2, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double z_2, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double x_3, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double y_3, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double z_3, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double x_4, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double y_4, [In, Out, ComAliasName("VBOpenGL.GLdouble")] ref double z_4, [In, Out, Optional, DefaultParameterValue(1d), ComAliasName("VBOpenGL.GLdouble")] ref double dAlpha_For_Transparency);
		[DispId(1610809364)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void WriteOpenGLTextureCoordinates_UpperLeftCorner();
		[DispId(1610809365)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void WriteOpenGLTextureCoordinates_UpperRightCorner();
		[DispId(1610809366)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void WriteOpenGLTextureCoordinates_BottomRightCorner();
		[DispId(1610809367)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void WriteOpenGLTextureCoordinates_BottomLeftCorner();
		/// <summary>
		/// X and Y go in and come back by reference, so the callee may alter the caller's values.
		/// </summary>
		[DispId(1610809368)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void WriteOpenGLTextureCoordinates_X_Y_0_1([In, Out] ref double X, [In, Out] ref double Y);
		/// <summary>
		/// bDoNotWorryAboutPowerOfTwoStuff defaults to false when omitted.
		/// </summary>
		[DispId(1610809369)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void WriteOpenGLTextureCoordinates_X_Y([In, Out] ref double X, [In, Out] ref double Y, [In, Out, Optional, DefaultParameterValue(false)] ref bool bDoNotWorryAboutPowerOfTwoStuff);
		/// <summary>
		/// Both vectors cross as COM SAFEARRAYs typed only as System.Array, and passing them by ref
		/// lets the callee replace either array.
		/// </summary>
		[DispId(1610809370)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void setUpAutoGenerateTexCoordinates([In, Out] ref System.Array s_vec, [In, Out] ref System.Array t_vec);
		[DispId(1610809371)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void WriteOpenGLTextureCoordinatesModulo4([In, Out] ref int lWhichCorner);
		/// <summary>
		/// get_objContainer and set_objContainer share DispId 1745027072, so late-bound callers see
		/// one objContainer property. The value crosses as an IDispatch pointer, so it must be a
		/// COM-visible object.
		/// </summary>
		[DispId(1745027072)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		[SpecialName]
		public virtual extern object get_objContainer();
		[DispId(1745027072)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[SpecialName]
		public virtual extern void set_objContainer([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object p0);

		/// <summary>
		/// sFilename and sPath are plain properties with extern accessors and consecutive DispIds.
		/// </summary>
		[DispId(0x68030100)]
		public virtual extern string sFilename { get; set; }

		[DispId(0x68030101)]
		public virtual extern string sPath { get; set; }
	}
}
