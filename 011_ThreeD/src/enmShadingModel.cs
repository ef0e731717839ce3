/*
 * Gives the two shading models the fixed values 7424 and 7425 rather than 0 and 1, so they are not
 * usable as array indexes.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("38D4EE74-6A78-4582-9249-3E369D39F9DC")]
	public enum enmShadingModel
	{
		enmShadingModel_Flat = 7424,

		enmShadingModel_Smooth = 7425
	}
}
