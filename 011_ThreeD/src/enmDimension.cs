/*
 * Numbers the three axes 1 to 3, so zero is not a member of this enum.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("87FA8EC9-37B1-4411-8C65-3D89FFA16D34")]
	public enum enmDimension
	{
		X_dim = 1,

		Y_dim,

		Z_dim
	}
}
