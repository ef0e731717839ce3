/*
 * Dispatch interface for one button. Each property is a get/set pair sharing one DispId, so
 * late-bound callers reach both accessors through that id. String setters are marshaled as BSTR.
 * Position and size use floats, Value and Style use enums, and Image is an untyped VARIANT.
 */
using ComctlLib;
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace ComctlLib
{
	[TypeLibType(4752)]
	[Guid("0713E953-850A-101B-AFC0-4210102A8DA7")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport]
	public interface IButton
	{
		/// <summary>
		/// Caption's setter marks the BSTR without [In], as ToolTipText does. Tag, Key and
		/// Description add [In]; all of them still pass a BSTR.
		/// </summary>
		[DispId(2)]
		string Caption
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(2)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(2)]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		[DispId(1)]
		string Tag
		{
			[DispId(1)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(1)]
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			set;
		}

		[DispId(3)]
		bool Enabled
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(3)]
			get;
			[DispId(3)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			set;
		}

		/// <summary>
		/// Index is a 16-bit short, so it holds only -32768 to 32767. It is settable like every
		/// other property here.
		/// </summary>
		[DispId(4)]
		short Index
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(4)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(4)]
			set;
		}

		/// <summary>
		/// Key is a plain string here, while the collections take their lookup argument as an
		/// untyped VARIANT.
		/// </summary>
		[DispId(5)]
		string Key
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(5)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			[DispId(5)]
			set;
		}

		[DispId(6)]
		string ToolTipText
		{
			[DispId(6)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(6)]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		[DispId(7)]
		bool Visible
		{
			[DispId(7)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(7)]
			set;
		}

		/// <summary>
		/// Width, Height, Top and Left are single-precision floats. This interface does not fix
		/// their units.
		/// </summary>
		[DispId(8)]
		float Width
		{
			[DispId(8)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[DispId(8)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			set;
		}

		[DispId(9)]
		float Height
		{
			[DispId(9)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[DispId(9)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			set;
		}

		[DispId(10)]
		float Top
		{
			[DispId(10)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(10)]
			set;
		}

		[DispId(11)]
		float Left
		{
			[DispId(11)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[DispId(11)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			set;
		}

		/// <summary>
		/// Value and Style are enum-typed, so callers pass ValueConstants and ButtonStyleConstants
		/// members. They marshal as their underlying integers.
		/// </summary>
		[DispId(12)]
		ValueConstants Value
		{
			[DispId(12)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(12)]
			set;
		}

		[DispId(13)]
		ButtonStyleConstants Style
		{
			[DispId(13)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(13)]
			set;
		}

		[DispId(14)]
		string Description
		{
			[MethodImpl(MethodImplOptions.InternalCall)]
			[DispId(14)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[param: MarshalAs(UnmanagedType.BStr)]
			[param: In]
			[DispId(14)]
			set;
		}

		/// <summary>
		/// Image is a VARIANT, so any type can be assigned. Which values the COM object accepts is
		/// not constrained by this declaration.
		/// </summary>
		[DispId(15)]
		object Image
		{
			[DispId(15)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall)]
			[param: MarshalAs(UnmanagedType.Struct)]
			[param: In]
			[DispId(15)]
			set;
		}

		/// <summary>
		/// MixedState is a separate bool, independent of Value in this declaration.
		/// </summary>
		[DispId(16)]
		bool MixedState
		{
			[DispId(16)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
			[DispId(16)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			set;
		}
	}
}
