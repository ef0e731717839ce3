/*
 * Dual, dispatchable COM interface for the point group collection. Its CoClass attribute makes
 * `new PointGroups()` create a PointGroupsClass.
 */
namespace ThreeD
{
    using Microsoft.Win32;
    using System;
    using System.Runtime.InteropServices;

    [Guid("D1A683C5-1369-4720-9A88-F731383D9DBE"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), CoClass(typeof(PointGroupsClass))]
    [ComImport]
    public interface PointGroups : _PointGroups
    {
	}
}
