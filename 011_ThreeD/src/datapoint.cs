/*
 * Defines a struct with sequential layout and 4-byte packing that carries X, Y, Z coordinates, a
 * Name marshaled as a BSTR, a value and several integer fields across COM.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("B137280B-ADC6-4F44-AE49-185FF9E8FCE4")]
	[StructLayout(LayoutKind.Sequential, Pack=4)]
	public struct dataPoint
	{
		public double X;

		public double Y;

		public double Z;

		[MarshalAs(UnmanagedType.BStr)]
		public string Name;

		public double valueAtPoint;

		/// <summary>
		/// The short fields are 16-bit and the int is 32-bit; reordering any field changes the
		/// unmanaged layout.
		/// </summary>
		public short gluIntForSelection;

		public int indexInArray;

		public double borelineZTop;

		public short useMyBorelineZTop;
	}
}
