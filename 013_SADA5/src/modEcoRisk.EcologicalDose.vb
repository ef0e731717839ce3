Option Strict Off
Option Explicit On
Partial Module modEcoRisk

    ''' <summary>
    ''' Converts concentrations (index 1 up) into ecological doses for the species, sex/age and
    ''' pathways of aclsEcologicalRiskParameters. A food-chain dose needs the receptor's exposure
    ''' parameters (body weight, food, water and soil ingestion rates, diet) and the contaminant's
    ''' uptake factors into the food items. Neither the workspace nor the program holds any of them:
    ''' they are the risk library's terrestrial exposure and contaminant parameter tables, which this
    ''' build does not have, and the library's interface here offers no dose member. So no dose is
    ''' computed: the user is told why, every dose is the missing-data marker -1.0E+20 and abOk comes
    ''' back False, which the callers take as an unavailable ecological decision value.
    ''' </summary>
    Public Sub ConvertPointValuesToEcologicalDose(ByRef adPointValues() As Double, ByRef adbSADAFile As DAO.Database, ByRef aclsMediaData As clsMediaData, ByRef asContaminantName As String, ByRef adEcologicalDoses() As Double, ByRef abAllowDoseChoice As Boolean, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef abOk As Boolean)

        Dim i As Integer

        abOk = False
        If adPointValues Is Nothing Then Exit Sub
        ReDim adEcologicalDoses(UBound(adPointValues))
        For i = 1 To UBound(adPointValues)
            adEcologicalDoses(i) = -1.0E+20
        Next i
        MsgBox("No ecological dose can be calculated for " & asContaminantName & ": the dose model needs the receptor's exposure parameters (body weight, food, water and soil ingestion rates, diet) and the contaminant's uptake factors, which are the risk library's terrestrial parameter tables. They are not part of this build and the workspace holds none.")

    End Sub

End Module
