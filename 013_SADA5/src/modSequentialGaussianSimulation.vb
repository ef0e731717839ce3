Option Strict Off
Option Explicit On 
Module modSequentialGaussianSimulation
	
	'this makes it so we can call the the sequential gaussian simulation DLL.
	Private Declare Sub sgsimdll Lib "sgsmdll.dll" ()
	
    ''' <summary>
    ''' Calls the native simulation with no arguments. sgsmdll.dll must be loadable when this runs.
    ''' </summary>
    Public Sub callsequentialgaussainsimulation()
		sgsimdll()
	End Sub
End Module
