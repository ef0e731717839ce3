/*
 * Chooses between Lines (0) and Polygons (1), the value type passed to the text class's
 * display-list method.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("D0D8DC0B-C7DE-4544-AD5F-C419ECF903AD")]
	public enum enmLinesofPolygonsfor3DFont
	{
		enmLinesofPolygonsfor3DFont_Lines = 0,

		enmLinesofPolygonsfor3DFont_Polygons
	}
}
