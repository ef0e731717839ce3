/*
 * Lists three planes as Z = 0, Y = 1 and X = 2, the reverse of axis order.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("6577A0BD-69F1-4184-AA4A-3C16A1AB7EE6")]
	public enum enmPlane
	{
		enmPasteTexture_ZPlane,

		enmPasteTexture_YPlane,

		enmPasteTexture_XPlane
	}
}
