Option Strict Off
Option Explicit On

Partial Module modRiskFunctions

    Private mhStoredRiskModel As FSERAv5.HumanHealthModel
    Private mlStoredRiskModelChemicalID As Integer
    Private mdStoredRiskModelPRG As Double

    ''' <summary>
    ''' Human health risk of each concentration in adConcentrations (from index 1) for one
    ''' contaminant, into adRisks (same bounds). Risk is proportional to concentration: the
    ''' contaminant's PRG (SinglePRG) is the concentration at the target risk (or, for
    ''' noncarcinogenic risk, the target hazard index), so a concentration C gives
    ''' target x C / PRG; carcinogenic risk then takes the one-hit rule. Missing values (-1E+20)
    ''' stay missing, as does every value when no PRG can be had. With abUseStoredModelCoefficients
    ''' the PRG found by the previous call with the same model and contaminant is used again, so a
    ''' series of calls (sample points, then grid blocks) shares one model.
    ''' </summary>
    Public Sub MultiplePointRiskModel(ByRef ahHumanHealthRiskModel As FSERAv5.HumanHealthModel, _
                                      ByRef adaoSADAFile As DAO.Database, _
                                      ByRef alChemicalID As Integer, _
                                      ByRef alNumberOfContaminants As Integer, _
                                      ByRef aclsMediaData As clsMediaData, _
                                      ByRef alNumberOfMediaContaminants As Integer, _
                                      ByRef alMediaTypeContaminantArray(,) As Integer, _
                                      ByRef alAnalysisIndexes() As Integer, _
                                      ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                      ByRef abContaminantIsIncluded() As Boolean, _
                                      ByRef aclsRiskParameters As clsRiskParameters, _
                                      ByRef abUseStoredModelCoefficients As Boolean, _
                                      ByRef adConcentrations() As Double, _
                                      ByRef adRisks() As Double)

        Dim lhLocalModel As FSERAv5.HumanHealthModel
        Dim ldPRG As Double
        Dim ldTarget As Double
        Dim llIndex As Integer
        Dim lbHavePRG As Boolean
        Const NODATA As Double = -1.0E+20

        If adConcentrations Is Nothing Then
            adRisks = Nothing
            Exit Sub
        End If
        ReDim adRisks(UBound(adConcentrations))

        ' The PRG of the previous call is used again for the same model and contaminant.
        lbHavePRG = False
        If abUseStoredModelCoefficients And Not ahHumanHealthRiskModel Is Nothing Then
            If ahHumanHealthRiskModel Is mhStoredRiskModel And alChemicalID = mlStoredRiskModelChemicalID Then
                ldPRG = mdStoredRiskModelPRG
                lbHavePRG = True
            End If
        End If

        If Not lbHavePRG Then
            On Error Resume Next
            lhLocalModel = ahHumanHealthRiskModel
            ldPRG = SinglePRG(lhLocalModel, adaoSADAFile, alChemicalID, alNumberOfContaminants, aclsMediaData, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsRiskParameters)
            lbHavePRG = (Err.Number = 0)
            Err.Clear()
            On Error GoTo 0
            If ahHumanHealthRiskModel Is Nothing Then ahHumanHealthRiskModel = lhLocalModel
            mhStoredRiskModel = ahHumanHealthRiskModel
            mlStoredRiskModelChemicalID = alChemicalID
            mdStoredRiskModelPRG = ldPRG
        End If

        If aclsRiskParameters.CarcId = 2 Then
            ldTarget = aclsRiskParameters.TargetIndex
        Else
            ldTarget = aclsRiskParameters.TargetRisk
        End If

        For llIndex = 0 To UBound(adConcentrations)
            If adConcentrations(llIndex) = NODATA Or Not lbHavePRG Or ldPRG <= 0 Then
                adRisks(llIndex) = NODATA
            Else
                adRisks(llIndex) = ldTarget * adConcentrations(llIndex) / ldPRG
                If aclsRiskParameters.CarcId = 1 Then adRisks(llIndex) = CorrectedCarcinogenicRisk(adRisks(llIndex))
            End If
        Next llIndex

    End Sub

End Module
