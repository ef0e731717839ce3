using System;
using System.Runtime.InteropServices;
namespace ThreeD
{
	/// <summary>
	/// The value is 0 for a single shell and 1 for multiple shells.
	/// </summary>
	[Guid("E91209FE-A934-4C6E-986A-83048078EA6A")]
	public enum enmShellMode
	{
		enmShellMode_SingleShell,

		enmShellMode_MultipleShells
	}
}
