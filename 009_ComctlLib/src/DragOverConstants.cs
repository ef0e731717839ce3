/*
 * Drag-over states numbered from zero: ccEnter 0, ccLeave 1, ccOver 2.
 */
using System;
using System.Runtime.InteropServices;
namespace ComctlLib
{
	[Guid("D8898464-742F-11CF-8AEA-00AA00C00905")]
	public enum DragOverConstants
	{
		ccEnter,
		ccLeave,
		ccOver
	}
}
