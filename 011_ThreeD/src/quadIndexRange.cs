/*
 * Holds four 32-bit ints, start and stop values for i and j, in sequential layout with 4-byte
 * packing for COM.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[StructLayout(LayoutKind.Sequential, Pack=4)]
	[Guid("1AD8FADA-D1C2-4AB4-99CB-9FA419D4B75D")]
	public struct quadIndexRange
	{
		public int i_start;

		public int j_Start;

		public int i_stop;

		public int j_Stop;
	}
}
