' Fixes the IDs of the five built-in analysis types as 1 to 5, plus a cap of 50 on custom
' analyses.
Option Strict Off
Option Explicit On
Public Class clsAnalysisTypeConstants
    Public Const NumberOfAnalysisTypes As Integer = 5
    Public Const General As Integer = 1
    Public Const HumanHealth As Integer = 2
    Public Const Ecological As Integer = 3
    Public Const NRCDCGLScreening As Integer = 4
    Public Const MARSSIMDataAnalysis As Integer = 5
    Public Const MaximumNumberOfCustomAnalysis As Integer = 50
End Class
