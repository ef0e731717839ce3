/*
 * Indexes the four colour channels red, green, blue and alpha as 0 to 3.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("5B2EB7CF-EDEB-41AD-895A-39E6AAED0491")]
	public enum enmRGBA
	{
		enmRGBA_Red_0_1 = 0,

		enmRGBA_Green_0_1,

		enmRGBA_Blue_0_1,

		enmRGBA_Alpha_0_1
	}
}
