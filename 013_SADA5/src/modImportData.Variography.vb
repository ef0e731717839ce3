Option Strict Off
Option Explicit On
Partial Module modImportData

    ''' <summary>
    ''' Reads back the lag file that ExportVariographyLagResults writes: the direction index, then
    ''' for the major direction (index 0 or 2) and the minor direction (index 1 or 2) the lag count
    ''' followed by one line per lag of lag distance, lag value, pairs, raw distance sum, raw
    ''' semivariogram sum and raw pairs.
    ''' </summary>
    Public Sub ImportVariographyLagResults(ByRef asFileNameWithCompletePath As String, _
                                           ByRef aclsVariographyCutoff As clsVariographyCutoff, _
                                           ByRef aclsSADAConstants As clsSADAConstants, _
                                           ByRef aclsErrorReport As clsErrorReport)
        Dim lFileHandle As Integer
        Dim lDirectionIndex As Integer

        Dim clsErrorReport As New clsErrorReport
        On Error GoTo ErrorHandler
        clsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "ImportVariographyLagResults")

        lFileHandle = FreeFile()

        FileOpen(lFileHandle, asFileNameWithCompletePath, OpenMode.Input)

        ' From here, errors close the file before the report is returned.
        On Error GoTo ErrorHandlerClose
        Input(lFileHandle, lDirectionIndex)
        aclsVariographyCutoff.DirectionIndex = lDirectionIndex

        If lDirectionIndex = 0 Or lDirectionIndex = 2 Then
            ImportLagsOfOneDirection(lFileHandle, aclsVariographyCutoff.Major)
        End If
        If lDirectionIndex = 1 Or lDirectionIndex = 2 Then
            ImportLagsOfOneDirection(lFileHandle, aclsVariographyCutoff.Minor)
        End If

        FileClose(lFileHandle)
        Exit Sub

ErrorHandlerClose:
        FileClose(lFileHandle)
ErrorHandler:
        clsErrorReport.ErrorID = Err.Number
        clsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport = clsErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

    ''' <summary>
    ''' One direction block of the lag file. The lag arrays are sized to the count read, so NumOfLags
    ''' gives that count afterwards.
    ''' </summary>
    Private Sub ImportLagsOfOneDirection(ByVal alFileHandle As Integer, ByRef aclsVariographyDirection As clsVariographyDirection)
        Dim lNumberOfLags As Integer
        Dim lLag As Integer
        Dim ldLag, ldLagValue, ldRawSumOfDistances, ldRawSemivariogramValue As Double
        Dim lPairs, lRawPairs As Integer

        Input(alFileHandle, lNumberOfLags)
        aclsVariographyDirection.SetRawAndFinalArrayBounds(lNumberOfLags)
        For lLag = 1 To lNumberOfLags
            Input(alFileHandle, ldLag)
            Input(alFileHandle, ldLagValue)
            Input(alFileHandle, lPairs)
            Input(alFileHandle, ldRawSumOfDistances)
            Input(alFileHandle, ldRawSemivariogramValue)
            Input(alFileHandle, lRawPairs)
            With aclsVariographyDirection
                .Lags(lLag) = ldLag
                .LagValues(lLag) = ldLagValue
                .NumberOfPairs(lLag) = lPairs
                .RawSumOfActualLagDistances(lLag) = ldRawSumOfDistances
                .RawSemiVariogramValues(lLag) = ldRawSemivariogramValue
                .RawNumberOfPairs(lLag) = lRawPairs
            End With
        Next lLag
    End Sub

End Module
