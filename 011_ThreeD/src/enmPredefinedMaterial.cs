/*
 * Numbers thirty predefined materials from Brass = 1 to CyanRubber = 30. Start_UseForIndexing
 * aliases Brass, so index arithmetic starts at 1, not 0.
 */
using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	[Guid("B4224432-81DC-4C28-965C-86264661B9E3")]
	public enum enmPredefinedMaterial
	{
		enmPredefinedMaterial_Start_UseForIndexing = 1,

		enmPredefinedMaterial_Brass = 1,

		enmPredefinedMaterial_Bronze,

		enmPredefinedMaterial_PolishedBronze,

		enmPredefinedMaterial_Chrome,

		enmPredefinedMaterial_Copper,

		enmPredefinedMaterial_PolishedCopper,

		enmPredefinedMaterial_Gold,

		enmPredefinedMaterial_PolishedGold,

		enmPredefinedMaterial_Pewter,

		enmPredefinedMaterial_Silver,

		enmPredefinedMaterial_PolishedSilver,

		enmPredefinedMaterial_Emerald,

		enmPredefinedMaterial_Jade,

		enmPredefinedMaterial_Obsidian,

		enmPredefinedMaterial_Pearl,

		enmPredefinedMaterial_Ruby,

		enmPredefinedMaterial_Turquoise,

		enmPredefinedMaterial_BlackPlastic,

		enmPredefinedMaterial_BlackRubber,

		enmPredefinedMaterial_RedShinyPlastic,

		enmPredefinedMaterial_RedPlastic,

		enmPredefinedMaterial_YellowPlastic,

		enmPredefinedMaterial_GreenPlastic,

		enmPredefinedMaterial_CyanPlastic,

		enmPredefinedMaterial_WhitePlastic,

		enmPredefinedMaterial_RedRubber,

		enmPredefinedMaterial_YellowRubber,

		enmPredefinedMaterial_GreenRubber,

		enmPredefinedMaterial_WhiteRubber,

		enmPredefinedMaterial_CyanRubber,

		/// <summary>
		/// Stop_UseForIndexing is fixed at 30, which equals CyanRubber, so an inclusive loop from
		/// Start to Stop covers every material. A member added after CyanRubber would fall outside
		/// this range unless the value is raised.
		/// </summary>
		enmPredefinedMaterial_Stop_UseForIndexing = 30
	}
}
