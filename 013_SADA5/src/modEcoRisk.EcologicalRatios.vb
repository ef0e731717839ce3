' Converts measured point values into ecological ratios against a benchmark looked up by media and
' contaminant, and builds de-duplicated parallel string arrays. The ratio routine hands the
' database, media id, contaminant and current benchmark settings to an external screening call. It
' writes the benchmark actually used back to the risk parameters and the result documentation,
' then carries the -1.0E+20 sentinel over from points to ratios.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modEcoRisk

    ''' <summary>
    ''' Keeps the first occurrence of each primary value with its paired secondary value, using
    ''' indices from 1. Example: primary {A,B,A} with secondary {x,y,z} gives {A,B} and {x,y}. With
    ''' no items, the output arrays are left as passed.
    ''' </summary>
    Public Sub EliminateDuplicateArrayItems(ByRef asPrimaryArray() As String, ByRef asSecondaryArray() As String, ByRef asNewPrimaryArray() As String, ByRef asNewSecondaryArray() As String)

        Dim i As Integer
        Dim j As Integer
        Dim bFound As Boolean
        Dim iCount As Integer
        Dim iUpper As Integer
        Dim sPrimary As String
        Dim sSecondary As String

        iUpper = UBound(asPrimaryArray, 1)
        iCount = 0
        For i = 1 To iUpper
            sPrimary = asPrimaryArray(i)
            sSecondary = asSecondaryArray(i)
            bFound = False
            ' Only the iCount slots filled so far are searched, so the lookup is linear per item.
            For j = 1 To iCount
                If sPrimary = asNewPrimaryArray(j) Then
                    bFound = True
                    Exit For
                End If
            Next
            If Not bFound Then
                iCount = iCount + 1
                ReDim Preserve asNewPrimaryArray(iCount)
                ReDim Preserve asNewSecondaryArray(iCount)
                asNewPrimaryArray(iCount) = sPrimary
                asNewSecondaryArray(iCount) = sSecondary
            End If
        Next

    End Sub

    Public Sub ConvertPointValuesToEcologicalRatios(ByRef adPointValues() As Double, ByRef adbSADAFile As DAO.Database, ByRef aclsMediaData As clsMediaData, ByRef asContaminantName As String, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef adEcologicalRatios() As Double, ByRef abAllowRatioChoice As Boolean, ByRef abOk As Boolean, ByRef aclsResultDocumentation As clsResultDocumentation)

        Dim i As Integer
        Dim j As Integer
        Dim clsEcoB As New FSERAv5.EcoBenchmarkScreening
        Dim bOk, bValueDefault As Boolean
        Dim sBenchmarkChoice As String
        Dim dBenchmarkValue As Double

        abOk = False

        sBenchmarkChoice = "" 'this will be in the Media Chemical table, selector LVR, MLR, UCL2
        sBenchmarkChoice = aclsEcologicalRiskParameters.BenchmarkChoice
        dBenchmarkValue = aclsEcologicalRiskParameters.BenchmarkValue
        j = aclsMediaData.MediaId

        ' The call may change sBenchmarkChoice and dBenchmarkValue, so they are copied back
        ' afterwards.
        clsEcoB.SADARetrieveBenchmarkRatios(adbSADAFile, j, asContaminantName, sBenchmarkChoice, dBenchmarkValue, bValueDefault, bOk, adPointValues, adEcologicalRatios, abAllowRatioChoice)
        aclsResultDocumentation.DecisionCriteria = "Benchmark = " & sBenchmarkChoice & ", Value = " & dBenchmarkValue
        aclsEcologicalRiskParameters.BenchmarkChoice = sBenchmarkChoice
        aclsEcologicalRiskParameters.BenchmarkValue = dBenchmarkValue

        If bOk Then

            ' Loop through the data points and set the result array's flags
            On Error Resume Next
            ' Points holding the -1.0E+20 sentinel get the same sentinel as their ratio, whatever
            ' the screening call computed.
            For i = 1 To UBound(adPointValues)
                If adPointValues(i) = -1.0E+20 Then       ' code for this is -1.0E+20
                    adEcologicalRatios(i) = -1.0E+20
                End If
            Next

            ' abOk becomes True only when retrieval succeeded and bValueDefault is False; every
            ' other path leaves it False.
            If bValueDefault Then
            Else
                If Not bOk Then
                Else
                    abOk = True
                    Exit Sub
                End If
            End If
        End If

        Exit Sub

Err_Ratio_Calc:
        MsgBox("An error occured (" & VB.Err.Description & ") while calculating ecological ratios. Terminating.")

    End Sub
End Module
