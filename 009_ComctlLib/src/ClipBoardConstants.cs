/*
 * Clipboard format codes. Members with no value follow their predecessor, so ccCFBitmap is 2,
 * ccCFPalette 9 and ccCFFiles 15.
 */
using System;
using System.Runtime.InteropServices;
namespace ComctlLib
{
	[Guid("D8898462-742F-11CF-8AEA-00AA00C00905")]
	public enum ClipBoardConstants
	{
		ccCFText = 1,
		ccCFBitmap,
		ccCFMetafile = 3,
		ccCFDIB = 8,
		ccCFPalette,
		ccCFEMetafile = 14,
		ccCFFiles,
		ccCFRTF = -16639
	}
}
