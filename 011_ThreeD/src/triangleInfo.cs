/*
 * Holds three 32-bit ints, i, j and shiftFlag, in sequential layout with 4-byte packing for
 * passing across COM.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("50F14CBE-447E-4503-AB70-28B43FDC287D")]
	[StructLayout(LayoutKind.Sequential, Pack=4)]
	public struct triangleInfo
	{
		public int i;

		public int j;

		public int shiftFlag;
	}
}
