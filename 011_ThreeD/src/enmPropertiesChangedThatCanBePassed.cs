/*
 * Names 28 kinds of property change, numbered 0 to 27 in declaration order, so that a single value
 * can say which setting changed.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("D70BF45E-D278-44BE-BE3B-A1307BF7B363")]
	public enum enmPropertiesChangedThatCanBePassed
	{
		enmPropertiesChangedThatCanBePassed_bTransparencyDependsonValue,

		enmPropertiesChangedThatCanBePassed_bDrawGISMapWhenMoving,

		enmPropertiesChangedThatCanBePassed_bDrawCubesWhenMoving,

		enmPropertiesChangedThatCanBePassed_Alpha_for_Transparency,

		enmPropertiesChangedThatCanBePassed_DrawingNumbersOptionsChanged,

		enmPropertiesChangedThatCanBePassed_NorthArrowOptionsChanged,

		enmPropertiesChangedThatCanBePassed_OrientationOfObject_ValuesChanged,

		enmPropertiesChangedThatCanBePassed_Perspective_ValuesChanged,

		enmPropertiesChangedThatCanBePassed_Rotation_ValuesChanged,

		enmPropertiesChangedThatCanBePassed_Scaling_ValuesChanged,

		enmPropertiesChangedThatCanBePassed_Translation_ValuesChanged,

		enmPropertiesChangedThatCanBePassed_bAutoUpdateZFar,

		enmPropertiesChangedThatCanBePassed_bDrawIsoSurface,

		enmPropertiesChangedThatCanBePassed_bCullFace,

		enmPropertiesChangedThatCanBePassed_dLevelToHitIfDrawingIsoSurface,

		/// <summary>
		/// The three ShellOptions members take 16, 17 and 18, directly after shellModeChange at 15.
		/// </summary>
		enmPropertiesChangedThatCanBePassed_shellModeChange,

		enmPropertiesChangedThatCanBePassed_ShellOptions_MultipleShells,

		enmPropertiesChangedThatCanBePassed_ShellOptions_BorderShellLevels,

		enmPropertiesChangedThatCanBePassed_ShellOptions_SingleIsosurfaceBoundary,

		enmPropertiesChangedThatCanBePassed_bBackgroundColorChange,

		enmPropertiesChangedThatCanBePassed_LightingProperty,

		enmPropertiesChangedThatCanBePassed_NumberTimesTextureHeightFitsinBoundingCube,

		enmPropertiesChangedThatCanBePassed_NumberTimesTextureWidthFitsinBoundingCube,

		enmPropertiesChangedThatCanBePassed_WhichPlaneToPasteTextureOn,

		enmPropertiesChangedThatCanBePassed_bNumberTimesMirrorsReflect_IfUsingMirrorsChange,

		enmPropertiesChangedThatCanBePassed_bShowMirrors,

		enmPropertiesChangedThatCanBePassed_ClippingPlaneProperties,

		/// <summary>
		/// PointRange is the last member, at 27. Because values follow declaration order, inserting
		/// or reordering members shifts the numbers that any COM client relies on.
		/// </summary>
		enmPropertiesChangedThatCanBePassed_PointRange
	}
}
