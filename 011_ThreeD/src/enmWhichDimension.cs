/*
 * Numbers X, Y and Z as 1, 2 and 3, the same values enmDimension uses.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("3B771840-39A0-4561-A226-95996A7A3F99")]
	public enum enmWhichDimension
	{
		enmWhichDimension_X = 1,

		enmWhichDimension_Y,

		enmWhichDimension_Z
	}
}
