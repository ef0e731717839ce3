' Holds one summary-type name as a public field, which the constructor fills in.
Option Strict Off
Option Explicit On
Public Class clsSummaryTypeConstants
	
    Public SimulationPostProcessingSummaries As String

    Public Sub New()
        SimulationPostProcessingSummaries = "SimulationPostProcessingSummary"
    End Sub
End Class
