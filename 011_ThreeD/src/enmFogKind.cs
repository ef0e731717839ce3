/*
 * Lists three fog kinds with the values 0, 1 and 2 in declaration order.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("2C02720C-2163-4EB4-952D-DCDF5120B487")]
	public enum enmFogKind
	{
		enmFogKind_Linear,

		enmFogKind_ExponentialDropOff,

		enmFogKind_ExponentialSquaredDropOff
	}
}
