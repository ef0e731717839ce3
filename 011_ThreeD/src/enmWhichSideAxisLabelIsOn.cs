/*
 * Picks the left (0) or right (1) side for an axis label.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("847B0CA1-89F4-4189-8A3C-03C2DE1BBBCD")]
	public enum enmWhichSideAxisLabelIsOn
	{
		enmWhichSideAxisLabelIsOn_Left = 0,

		enmWhichSideAxisLabelIsOn_Right
	}
}
