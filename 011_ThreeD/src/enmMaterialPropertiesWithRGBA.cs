/*
 * Numbers four material properties 0 to 3. StartIndex aliases Ambient and LastIndex aliases
 * Emission, so an inclusive loop between them covers all four.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("2157DE98-CD33-4D9B-A453-480380545123")]
	public enum enmMaterialPropertiesWithRGBA
	{
		enmMaterialPropertiesWithRGBA_StartIndex = 0,

		enmMaterialPropertiesWithRGBA_Ambient = 0,

		enmMaterialPropertiesWithRGBA_Diffuse,

		enmMaterialPropertiesWithRGBA_Specular,

		enmMaterialPropertiesWithRGBA_Emission,

		enmMaterialPropertiesWithRGBA_LastIndex = 3
	}
}
