' Fills one flat array with inverse-distance estimates for every grid block of each layer marked
' for interpolation. The grid is split into 50 by 50 superblocks. Per layer, the full superblocks
' are walked row by row, with a narrower right-edge superblock closing each row. Then come the
' shorter top-edge superblocks and the top-right corner. Each superblock goes to
' CalculateInverseDistanceValues with its origin coordinates, its 1-based superblock indices and
' its block counts. Between calls the message loop is pumped, cancel and the shared error report
' are checked, and the progress bars and time estimate are refreshed. After all layers,
' unestimated values are checked and the result documentation is extended.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module modGeneralModeling
#Region "Moving Average Interpolation Functions"


    Public Sub InverseDistanceMethod(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef adConditioningDataValues() As Double, ByRef adConditioningDataEastings() As Double, ByRef adConditioningDataNorthings() As Double, ByRef adConditioningDataDepths() As Double, ByRef abSetupDataFile As Boolean, ByRef abThreeDimensional As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abIncludedBlocks() As Boolean, ByRef adInverseDistanceEstimates() As Double, ByRef abReportUnestimatedValues As Boolean, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgressForm_UsesBar2and3 As frmAdvancedProgress, Optional ByRef alNumberOfUnestimatedValues As Integer = 0, Optional ByRef aobjStatusBar As AxComctlLib.AxStatusBar = Nothing)
        'This subroutine is responsible for ensuring that the correct series of events happen in order to calculate the values for each of the blocks of the grid.  If the grid is large (more than 50 by 50), the grid is broken up into superblocks of 50 by 50 and the calculations are done on a superblock by superblock basis.
        'This improves speed because all the data values are not re-read for each block, but only for each super block (in the worst case, per Y-row).

        'If timing the process:
        Dim ldtCurrentTime As Date
        ' The start time is captured once, so every TimeEstimator call measures elapsed time from
        ' entry into this routine.
        Dim ldtStartTime As Date = Now
        Dim lsTimeElapsed As String

        Dim llLayerCounter As Integer
        Dim llNumberOfLayersInterpolated As Integer

        Dim lsTimeMessage As String

        Dim llExpectedNumber As Integer

        Dim llNumberOfBlocks As Integer

        Dim llSuperBlockSize As Integer

        Dim llRemainingBlocksInXDirection As Integer
        Dim llRemainingBlocksInYDirection As Integer

        Dim llTotalDataFileNeeded As Integer

        Dim llNumberOfLayersNeedingInterpolation As Integer 'Counter
        Dim llNumberOfSuperBlocksInGrid As Integer
        Dim llCurrentNodeYValue As Integer
        Dim llNumberOfSuperBlocksInYDirection As Integer
        Dim llNumberOfSuperBlocksInXDirection As Integer

        Dim liNumberOfSuperBlocksInYDirection As Integer
        Dim liNumberOfSuperblocksInXDirection As Integer
        Dim dblXLoc As Double
        Dim dblYLoc As Double

        Dim lsSaveErrorLocation As String

        ' The second bar counts layers; it is reset here to zero of Layers.Count before any work
        ' starts.
        afrmProgressForm_UsesBar2and3.SetSecondBarInformation(True, "Layer (to do)", 0, aclsGeospatialParameters.Layers.Count, 1, False, False, False, False)

        ' The caller's error location is kept so it can be put back at the end; meanwhile this
        ' routine's name is appended, giving a nested path such as "Caller\InverseDistanceMethod".
        lsSaveErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsSaveErrorLocation & "\" & "InverseDistanceMethod"

        'Get rid of old files if they exist.
        Err.Clear()
        ' Kill raises an error when id.out does not exist; Resume Next lets that pass, and the
        ' error is cleared so it cannot be mistaken for a later failure.
        On Error Resume Next 'If they don't exist just keep on going.

        Kill("id.out")
        If Err.Number > 0 Then
            Err.Clear()
        End If

        ' The status bar is optional; when it is Nothing, no status text is written anywhere in
        ' this routine.
        If Not aobjStatusBar Is Nothing Then
            aobjStatusBar.Panels(0).Text = "Calculating . . ."
        End If

        ' From here on, any runtime error jumps to ErrorHandler, which sets abOk to False and
        ' fills the error report.
        On Error GoTo ErrorHandler

        GotoApplicationDirectory()

        aclsResultDocumentation.AddPrimarySearchNeighborHoodInformation(aclsGeospatialParameters)

        ' When abSetupDataFile is False this step is skipped, and the conditioning arrays are not
        ' used by any other call in this routine.
        If abSetupDataFile = True Then
            SetupTheTemporaryDataFile(adConditioningDataValues, adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, False, abThreeDimensional, aclsGeospatialParameters.ChosenInterpolationScheme, aclsErrorReport)
            If aclsErrorReport.ErrorID <> 0 Then Exit Sub
        End If

        'Some parameter control.
        llTotalDataFileNeeded = aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count
        ' ReDim discards earlier contents and uses llTotalDataFileNeeded as the upper bound, so
        ' indices run from 0 to the total; for a 120 by 80 grid with 3 layers that is 0 to 28800.
        ReDim adInverseDistanceEstimates(llTotalDataFileNeeded)

        'Superblock size.
        'The normal superblock size is 50 by 50.  For syncronization reasons we keep it at 50.
        llSuperBlockSize = 50

        ' Returns by reference the count of full superblocks in each direction and the leftover
        ' block counts that become the right-edge and top-edge superblocks.
        Call CalculateGridSuperBlocks(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, llSuperBlockSize, llNumberOfSuperBlocksInXDirection, llNumberOfSuperBlocksInYDirection, llRemainingBlocksInXDirection, llRemainingBlocksInYDirection, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' This total is the maximum of the third bar and, times the layers needing interpolation,
        ' the work total given to TimeEstimator.
        llNumberOfSuperBlocksInGrid = CalculateTotalNumberOfSuperBlocks(llNumberOfSuperBlocksInYDirection, llNumberOfSuperBlocksInXDirection, llRemainingBlocksInXDirection, llRemainingBlocksInYDirection)

        'Initialize the third progress bar.
        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, llNumberOfSuperBlocksInGrid, 1, False, False, False, False)

        ' A counting pass is needed first so the time estimate knows the whole workload from the
        ' first superblock onward.
        For llLayerCounter = 1 To aclsGeospatialParameters.Layers.Count
            ' Layers are keyed by the layer number as a string, "1" through Layers.Count.
            If aclsGeospatialParameters.Layers.Item(CStr(llLayerCounter)).Interpolate = True Then
                llNumberOfLayersNeedingInterpolation = llNumberOfLayersNeedingInterpolation + 1
            End If
        Next

        'Do for each layer that needs to be interpolated.
        For llLayerCounter = 1 To aclsGeospatialParameters.Layers.Count

            ' Reset to -1 per layer so the first increment yields 0; it counts superblocks started
            ' in the current layer.
            llExpectedNumber = -1

            afrmProgressForm_UsesBar2and3.SetSecondBarInformation(True, "Layer " & llLayerCounter & " of " & aclsGeospatialParameters.Layers.Count, 0, aclsGeospatialParameters.Layers.Count, llLayerCounter, False, False, False, False)

            If aclsGeospatialParameters.Layers.Item(CStr(llLayerCounter)).Interpolate = True Then

                'Enable the ability to cancel.
                System.Windows.Forms.Application.DoEvents()
                ' This only flags the error report; the loop keeps going until the cancel test
                ' after the next superblock call jumps to ERROR_Canceled.
                If afrmProgressForm_UsesBar2and3.UserCanceled = True Then aclsErrorReport.ErrorID = -1

                ' The current layer is recorded on the parameters object that is handed to every
                ' CalculateInverseDistanceValues call below.
                aclsGeospatialParameters.Layers.LayerBeingInterpolatedID = llLayerCounter

                'Full superblocks, starting from the grid origin.
                For liNumberOfSuperBlocksInYDirection = 1 To llNumberOfSuperBlocksInYDirection
                    ' Rows in this superblock: always 50 for full rows, replaced by the leftover
                    ' row count for the top strip.
                    llCurrentNodeYValue = llSuperBlockSize
                    ' Y origin of this superblock row; with Ybegin 0 and YSize 10, row index 2
                    ' starts at 0 + 1*50*10 = 500.
                    dblYLoc = (aclsGeospatialParameters.GridDefinition.Ybegin + ((liNumberOfSuperBlocksInYDirection - 1) * llSuperBlockSize * aclsGeospatialParameters.GridDefinition.YSize))

                    For liNumberOfSuperblocksInXDirection = 1 To llNumberOfSuperBlocksInXDirection
                        ' Columns in this superblock: 50 here, the leftover count for the right
                        ' edge.
                        llNumberOfBlocks = llSuperBlockSize
                        dblXLoc = (aclsGeospatialParameters.GridDefinition.Xbegin + ((liNumberOfSuperblocksInXDirection - 1) * llSuperBlockSize * aclsGeospatialParameters.GridDefinition.XSize))
                        llExpectedNumber = llExpectedNumber + 1

                        lsTimeMessage = "Estimated Time Remaining: "
                        ldtCurrentTime = Now()
                        ' Progress is layers already finished times superblocks per layer, plus
                        ' superblocks done in this layer; on the second of 2 layers with 6
                        ' superblocks each, at llExpectedNumber 2, that is 1*6+2 = 8 of 12.
                        lsTimeElapsed = TimeEstimator(ldtStartTime, ldtCurrentTime, llNumberOfLayersInterpolated * llNumberOfSuperBlocksInGrid + llExpectedNumber, (llNumberOfSuperBlocksInGrid * llNumberOfLayersNeedingInterpolation))

                        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, llNumberOfSuperBlocksInGrid, llExpectedNumber, False, False, False, False)

                        'UPdate message.
                        afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, lsTimeMessage & lsTimeElapsed)

                        ' Superblock indices are 1-based, and the grid dimensions are passed as
                        ' well for placing results into the flat array.
                        Call CalculateInverseDistanceValues(abThreeDimensional, llNumberOfBlocks, llCurrentNodeYValue, dblXLoc, dblYLoc, aclsGeospatialParameters, liNumberOfSuperBlocksInYDirection, liNumberOfSuperblocksInXDirection, llSuperBlockSize, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, adInverseDistanceEstimates, aclsErrorReport)

                        System.Windows.Forms.Application.DoEvents()
                        ' Cancel is tested before ErrorID, so a cancel ends with "User canceled."
                        ' rather than a silent exit.
                        If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo ERROR_Canceled
                        If aclsErrorReport.ErrorID <> 0 Then
                            Exit Sub
                        End If

                    Next

                    ' Leftover columns form a narrower superblock at the end of the same
                    ' superblock row, with X index one past the full ones.
                    If llRemainingBlocksInXDirection > 0 Then
                        'Superblocks on right side.

                        llNumberOfBlocks = llRemainingBlocksInXDirection

                        ' X origin just past all full superblocks; with 2 full superblocks, Xbegin
                        ' 0 and XSize 10 it is 2*50*10 = 1000.
                        dblXLoc = (aclsGeospatialParameters.GridDefinition.Xbegin + ((llNumberOfSuperBlocksInXDirection) * llSuperBlockSize * aclsGeospatialParameters.GridDefinition.XSize))

                        llExpectedNumber = llExpectedNumber + 1

                        lsTimeMessage = "Estimated Time Remaining: "
                        ldtCurrentTime = Now()
                        lsTimeElapsed = TimeEstimator(ldtStartTime, ldtCurrentTime, llNumberOfLayersInterpolated * llNumberOfSuperBlocksInGrid + llExpectedNumber, (llNumberOfSuperBlocksInGrid * llNumberOfLayersNeedingInterpolation))

                        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, llNumberOfSuperBlocksInGrid, llExpectedNumber, False, False, False, False)

                        'UPdate message.
                        afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, lsTimeMessage & lsTimeElapsed)

                        Call CalculateInverseDistanceValues(abThreeDimensional, llNumberOfBlocks, llCurrentNodeYValue, dblXLoc, dblYLoc, aclsGeospatialParameters, liNumberOfSuperBlocksInYDirection, llNumberOfSuperBlocksInXDirection + 1, llSuperBlockSize, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, adInverseDistanceEstimates, aclsErrorReport)

                        System.Windows.Forms.Application.DoEvents()
                        If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo ERROR_Canceled
                        If aclsErrorReport.ErrorID <> 0 Then
                            Exit Sub
                        End If
                    End If
                Next

                ' Leftover rows form a shorter strip above the last full row; its superblocks use
                ' Y index full count + 1.
                If llRemainingBlocksInYDirection > 0 Then
                    'Superblock on top edde of the grid (except corner superblocks).
                    llCurrentNodeYValue = llRemainingBlocksInYDirection
                    ' Y origin just past all full superblock rows, computed the same way as the X
                    ' origin of the right edge.
                    dblYLoc = (aclsGeospatialParameters.GridDefinition.Ybegin + (((llNumberOfSuperBlocksInYDirection))) * llSuperBlockSize * aclsGeospatialParameters.GridDefinition.YSize)

                    For liNumberOfSuperblocksInXDirection = 1 To llNumberOfSuperBlocksInXDirection
                        llNumberOfBlocks = llSuperBlockSize

                        dblXLoc = (aclsGeospatialParameters.GridDefinition.Xbegin + ((liNumberOfSuperblocksInXDirection - 1) * llSuperBlockSize * aclsGeospatialParameters.GridDefinition.XSize))

                        llExpectedNumber = llExpectedNumber + 1

                        lsTimeMessage = "Estimated Time Remaining: "
                        ldtCurrentTime = Now()
                        lsTimeElapsed = TimeEstimator(ldtStartTime, ldtCurrentTime, llNumberOfLayersInterpolated * llNumberOfSuperBlocksInGrid + llExpectedNumber, (llNumberOfSuperBlocksInGrid * llNumberOfLayersNeedingInterpolation))

                        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, llNumberOfSuperBlocksInGrid, llExpectedNumber, False, False, False, False)

                        'UPdate message.
                        afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, lsTimeMessage & lsTimeElapsed)

                        Call CalculateInverseDistanceValues(abThreeDimensional, llNumberOfBlocks, llCurrentNodeYValue, dblXLoc, dblYLoc, aclsGeospatialParameters, llNumberOfSuperBlocksInYDirection + 1, liNumberOfSuperblocksInXDirection, llSuperBlockSize, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, adInverseDistanceEstimates, aclsErrorReport)

                        System.Windows.Forms.Application.DoEvents()
                        If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo ERROR_Canceled
                        If aclsErrorReport.ErrorID <> 0 Then
                            Exit Sub
                        End If
                    Next
                End If

                'Superblock on the extreme top right.
                If llRemainingBlocksInXDirection > 0 And llRemainingBlocksInYDirection > 0 Then

                    ' Rows are not set here: llCurrentNodeYValue still holds the leftover row
                    ' count from the top strip, which ran because this branch also needs leftover
                    ' rows.
                    llNumberOfBlocks = llRemainingBlocksInXDirection

                    dblXLoc = (aclsGeospatialParameters.GridDefinition.Xbegin + ((llNumberOfSuperBlocksInXDirection) * llSuperBlockSize * aclsGeospatialParameters.GridDefinition.XSize))

                    llExpectedNumber = llExpectedNumber + 1

                    lsTimeMessage = "Estimated Time Remaining: "
                    ldtCurrentTime = Now()
                    lsTimeElapsed = TimeEstimator(ldtStartTime, ldtCurrentTime, llNumberOfLayersInterpolated * llNumberOfSuperBlocksInGrid + llExpectedNumber, (llNumberOfSuperBlocksInGrid * llNumberOfLayersNeedingInterpolation))

                    afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, llNumberOfSuperBlocksInGrid, llExpectedNumber, False, False, False, False)

                    'UPdate message.
                    afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, lsTimeMessage & lsTimeElapsed)

                    Call CalculateInverseDistanceValues(abThreeDimensional, llNumberOfBlocks, llCurrentNodeYValue, dblXLoc, dblYLoc, aclsGeospatialParameters, llNumberOfSuperBlocksInYDirection + 1, llNumberOfSuperBlocksInXDirection + 1, llSuperBlockSize, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, adInverseDistanceEstimates, aclsErrorReport)

                    System.Windows.Forms.Application.DoEvents()
                    ' Cancel is tested before ErrorID, as for the other superblocks.
                    If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo ERROR_Canceled
                    If aclsErrorReport.ErrorID <> 0 Then
                        Exit Sub
                    End If
                End If

                ' End-of-layer refresh; llNumberOfLayersInterpolated is increased only after it,
                ' so this estimate still uses this layer's superblock count.
                lsTimeMessage = "Estimated Time Remaining: "
                ldtCurrentTime = Now()
                lsTimeElapsed = TimeEstimator(ldtStartTime, ldtCurrentTime, llNumberOfLayersInterpolated * llNumberOfSuperBlocksInGrid + llExpectedNumber, (llNumberOfSuperBlocksInGrid * llNumberOfLayersNeedingInterpolation))

                afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, llNumberOfSuperBlocksInGrid, llExpectedNumber, False, False, False, False)

                'UPdate message.
                afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, lsTimeMessage & lsTimeElapsed)

                ' Only interpolated layers advance this counter, which matches the layer count in
                ' the TimeEstimator total.
                llNumberOfLayersInterpolated = llNumberOfLayersInterpolated + 1
            End If

        Next 'llLayerCounter

        ' This catches a cancel pressed after the last superblock of the last layer.
        System.Windows.Forms.Application.DoEvents()
        If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo ERROR_Canceled

        lsTimeMessage = "Estimated Time Remaining: "
        ldtCurrentTime = Now()
        lsTimeElapsed = TimeEstimator(ldtStartTime, ldtCurrentTime, llNumberOfLayersInterpolated * llNumberOfSuperBlocksInGrid, (llNumberOfSuperBlocksInGrid * llNumberOfLayersNeedingInterpolation))

        ' The second bar is set to full, whichever layers were interpolated.
        afrmProgressForm_UsesBar2and3.SetSecondBarInformation(True, "Finished.", 0, aclsGeospatialParameters.Layers.Count, aclsGeospatialParameters.Layers.Count, False, False, False, False)

        afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(False, "")

        ' A nonzero ErrorID here skips the unestimated-value check, the documentation and the
        ' success flag.
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If

        If Not aobjStatusBar Is Nothing Then
            aobjStatusBar.Panels(0).Text = "Checking Unestimated Values . . ."
        End If

        ' The third bar is reused as a two-step bar: step 1 before the check, step 2 after it.
        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Checking for unestimated values...", 0, 2, 1, False, False, False, False)

        ' The included-block mask and the report flag are passed on; the count of unestimated
        ' values returns through alNumberOfUnestimatedValues.
        CheckForUnestimatedValues(adInverseDistanceEstimates, abIncludedBlocks, abReportUnestimatedValues, abOk, alNumberOfUnestimatedValues)

        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Finished.", 0, 2, 2, False, False, False, False)

        If Not aobjStatusBar Is Nothing Then
            aobjStatusBar.Panels(0).Text = "Calculations finished."
        End If

        aclsResultDocumentation.AddSpatialModelInformationForInverseDistance(aclsGeospatialParameters)

        ' abOk is set True only after every layer and the unestimated check have finished.
        abOk = True


        ' The caller's error location is put back before the normal exit.
        aclsErrorReport.ErrorLocation = lsSaveErrorLocation

        Exit Sub

ErrorHandler:

        abOk = False
        aclsErrorReport.ErrorID = Err.Number
        aclsErrorReport.ErrorDescription = "An error (" & Err.Description & ") occured while setting up the model. Please check that temporary files id.par and temp.dat are not in use by another application."

        Exit Sub
ERROR_Canceled:
        aclsErrorReport.ErrorDescription = "User canceled."
        aclsErrorReport.ErrorID = -1

    End Sub

#End Region
End Module
