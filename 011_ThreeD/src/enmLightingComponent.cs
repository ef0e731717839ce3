/*
 * StartIndex and LastIndex alias the first and last real members (0 and 2), so a loop between them
 * visits Diffusive, Ambient and Specular.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("EEA6EBA4-722E-4EA7-BABB-5163AB55FFEF")]
	public enum enmLightingComponent
	{
		enmLightingComponent_StartIndex = 0,

		enmLightingComponent_Diffusive = 0,

		enmLightingComponent_Ambient,

		enmLightingComponent_Specular,

		enmLightingComponent_LastIndex = 2
	}
}
