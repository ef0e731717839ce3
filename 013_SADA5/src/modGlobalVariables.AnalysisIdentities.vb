Option Strict Off
Option Explicit On
Partial Module modGlobalVariables

    ''' <summary>
    ''' The analyses whose contaminants frmShowAllContaminants lists by medium: human health
    ''' (surface water, soil, groundwater, sediment) and ecological (surface water, soil, sediment).
    ''' </summary>
    Public gclsGWAnalysis As New clsSADAAnalysisIdentity(clsAnalysisTypeConstants.HumanHealth)
    Public gclsSoilAnalysis As New clsSADAAnalysisIdentity(clsAnalysisTypeConstants.Ecological)

End Module

''' <summary>
''' An analysis of the workspace by its analysis type ID (clsAnalysisTypeConstants).
''' </summary>
Public Class clsSADAAnalysisIdentity
    Public ReadOnly SADA_ANALYSIS_ID As Integer

    Public Sub New(ByVal alAnalysisID As Integer)
        SADA_ANALYSIS_ID = alAnalysisID
    End Sub
End Class
