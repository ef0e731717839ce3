Option Strict Off
Option Explicit On
Partial Module modEcoRisk

    ''' <summary>
    ''' Converts concentrations (index 1 up) into ecological doses for the species and pathways of
    ''' aclsEcologicalRiskParameters. The dose model is the ecological risk library's, and its
    ''' interface here offers no dose member (only the benchmark screening that
    ''' ConvertPointValuesToEcologicalRatios uses), so no dose can be computed: every dose is the
    ''' missing-data marker -1.0E+20 and abOk comes back False, which the callers report as an
    ''' unavailable ecological benchmark.
    ''' </summary>
    Public Sub ConvertPointValuesToEcologicalDose(ByRef adPointValues() As Double, ByRef adbSADAFile As DAO.Database, ByRef aclsMediaData As clsMediaData, ByRef asContaminantName As String, ByRef adEcologicalDoses() As Double, ByRef abAllowDoseChoice As Boolean, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef abOk As Boolean)

        Dim i As Integer

        abOk = False
        If adPointValues Is Nothing Then Exit Sub
        ReDim adEcologicalDoses(UBound(adPointValues))
        For i = 1 To UBound(adPointValues)
            adEcologicalDoses(i) = -1.0E+20
        Next i

    End Sub

End Module
