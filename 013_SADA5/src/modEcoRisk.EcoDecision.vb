Option Strict Off
Option Explicit On
Partial Module modEcoRisk

    ''' <summary>
    ''' The ecological decision value of one contaminant. A dose-based framework (DecisionBasis 2)
    ''' takes the contaminant's dose criterion as the Ecological Framework step keeps it, in
    ''' gdEcologicalDoseCriteria (by chemical ID). A benchmark-based framework asks
    ''' the ecological benchmark screening for the contaminant's benchmark in the medium, letting the
    ''' user choose the benchmark type when none is chosen yet. abOk is False when no value can be
    ''' had or the user canceled; the result is then -100000.
    ''' </summary>
    Function GetECORiskDecisionFromTableGivenID(ByRef aadoWorkspace As DAO.Database, _
            ByVal alMediaIndex As Integer, _
            ByVal alChemicalIndex As Integer, _
            ByVal asContaminantName As String, _
            ByRef aclsEcoRiskParameters As clsEcologicalRiskParameters, _
            ByVal asSpeciesName As String, _
            ByRef abOk As Boolean, _
            ByRef aclsSADAConstants As clsSADAConstants) As Double

        Dim lIndex As Integer
        Dim ldValue As Double
        Dim lBenchmarkScreening As FSERAv5.EcoBenchmarkScreening
        Dim lsBenchmarkType As String
        Dim lbCanceled As Boolean
        Dim lbExists As Boolean
        Dim lbQueryForBenchmarkType As Boolean
        Dim lbShowMessages As Boolean

        abOk = False
        GetECORiskDecisionFromTableGivenID = -100000.0R
        On Error GoTo ErrorHandler

        If aclsEcoRiskParameters.DecisionBasis = 2 Then
            ' Without an ID the contaminant is found by its name.
            If alChemicalIndex <= 0 Then
                For lIndex = 1 To gclsDataQueryTools.NumberOfContaminants
                    If gclsDataQueryTools.ContaminantNames(lIndex) = asContaminantName Then
                        alChemicalIndex = lIndex
                        Exit For
                    End If
                Next lIndex
            End If
            If alChemicalIndex <= 0 Then Exit Function

            ldValue = gdEcologicalDoseCriteria(alChemicalIndex)
            ' A criterion still holding the missing-value marker was never entered.
            If ldValue <> aclsSADAConstants.MissingParameterValue And ldValue > 0 Then
                aclsEcoRiskParameters.DoseCriteria = ldValue
                GetECORiskDecisionFromTableGivenID = ldValue
                abOk = True
            End If
            If Not abOk Then MsgBox("No ecological dose criterion has been entered for " & asContaminantName & IIf(asSpeciesName = "", "", " (" & asSpeciesName & ")") & ".")
        Else
            lsBenchmarkType = aclsEcoRiskParameters.BenchmarkChoice
            lbQueryForBenchmarkType = (lsBenchmarkType = "")
            lbShowMessages = True
            lBenchmarkScreening = New FSERAv5.EcoBenchmarkScreening
            lBenchmarkScreening.SADARetrieveBenchmarkValue(aadoWorkspace, alMediaIndex, asContaminantName, lsBenchmarkType, ldValue, lbCanceled, lbExists, lbQueryForBenchmarkType, lbShowMessages)
            lBenchmarkScreening = Nothing
            If lbExists And Not lbCanceled Then
                aclsEcoRiskParameters.BenchmarkChoice = lsBenchmarkType
                aclsEcoRiskParameters.BenchmarkValue = ldValue
                GetECORiskDecisionFromTableGivenID = ldValue
                abOk = True
            End If
        End If
        Exit Function

ErrorHandler:
        MsgBox("An error (" & Err.Description & ") occured while retrieving the ecological decision value.")
        abOk = False
    End Function

End Module
