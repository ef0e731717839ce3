/*
 * Point group COM interface. Its CoClass attribute makes `new PointGroup()` create a
 * PointGroupClass.
 */
namespace ThreeD
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("E64D3C67-3D82-48AD-B27C-53ED8D8CF7A1"), CoClass(typeof(PointGroupClass))]
    [ComImport]
    public interface PointGroup : _PointGroup
    {
	}
}
