/*
 * Numbers the X, Y and Z planes 0 to 2, the reverse of enmPlane, where Z is 0 and X is 2.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("BDEE49BD-6A42-42DD-9A4A-CFD2135A42CE")]
	public enum enmWhichTypeOfPlane
	{
		enmWhichTypeOfPlane_X_plane = 0,

		enmWhichTypeOfPlane_Y_plane,

		enmWhichTypeOfPlane_Z_plane
	}
}
