/*
 * Named error numbers. Every member has an explicit value, so the listed order, which is unsorted,
 * never changes any number.
 */
using System;
using System.Runtime.InteropServices;
namespace ComctlLib
{
	[Guid("D3E46EA0-BD9B-11CF-8E5E-00A0C90F26F8")]
	public enum ErrorConstants
	{
		ccInvalidProcedureCall = 5,
		ccOutOfMemory = 7,
		ccTypeMismatch = 13,
		ccObjectVariableNotSet = 91,
		ccInvalidPropertyValue = 380,
		ccSetNotSupportedAtRuntime = 382,
		ccSetNotSupported = 383,
		ccSetNotPermitted = 387,
		ccGetNotSupported = 394,
		ccInvalidPicture = 481,
		/// <summary>
		/// ccInvalidObjectUse is 425 yet follows ccInvalidPicture at 481, so look values up by
		/// name, not position.
		/// </summary>
		ccInvalidObjectUse = 425,
		ccWrongClipboardFormat = 461,
		ccDataObjectLocked = 672,
		ccExpectedAnArgument = 673,
		ccRecursiveOleDrag = 674,
		ccFormatNotByteArray = 675,
		ccDataNotSetForFormat = 676,
		/// <summary>
		/// From here the values sit in a 35600–35700 band. ccCol1MustBeLeftAligned at 35604 appears
		/// well after its numeric neighbours.
		/// </summary>
		ccIndexOutOfBounds = 35600,
		ccElemNotFound = 35601,
		ccNonUniqueKey = 35602,
		ccInvalidKey = 35603,
		ccElemNotPartOfCollection = 35605,
		ccCollectionChangedDuringEnum = 35606,
		ccWouldIntroduceCycle = 35614,
		ccMissingRequiredArg = 35607,
		ccBadObjectReference = 35610,
		ccCircularReference = 35700,
		ccCol1MustBeLeftAligned = 35604,
		ccReadOnlyIfHasImages = 35611,
		ccImageListMustBeInitialized = 35613,
		ccNotSameSize = 35615,
		ccImageListLocked = 35617,
		[TypeLibVar((short)64)]
		ccOverlayParamTooLarge = 35618,
		ccMaxPanelsExceeded = 35616,
		ccMaxButtonsExceeded = 35619,
		ccInvalidSafeModeProcCall = 680
	}
}
