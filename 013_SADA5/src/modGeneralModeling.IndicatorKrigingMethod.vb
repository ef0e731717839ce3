' Runs indicator kriging over a grid in tiles and turns the tile results into block estimates,
' reporting progress and errors through the objects it is handed. The steps run in order: record
' the run settings, build the cutoff CDF, optionally write the temporary data file, and split the
' grid into tiles. Then, for each layer marked for interpolation, each tile is kriged to its own
' output file. Last, the results are post-processed, with optional lower and upper percentile
' runs, and checked for unestimated blocks. Failures and cancellation come back through
' aclsErrorReport.ErrorID rather than as exceptions.
Option Strict Off
Option Explicit On

Partial Module modGeneralModeling

    ''' <summary>
    ''' Outputs come back through ByRef arguments. The tile counts and alBlocksPerSuperBlock are
    ''' overwritten here, and adIndicatorKrigingResults and the two percentile arrays are filled by
    ''' PostIKAnalysis. alNumberOfUnestimatedValues is filled by CheckForUnestimatedValues. A caller
    ''' must test aclsErrorReport.ErrorID afterwards, where -1 means the user cancelled and any
    ''' other nonzero value means a failure.
    ''' </summary>
    Friend Sub IndicatorKrigingMethod(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef adConditioningDataValues() As Double, ByRef adConditioningDataEastings() As Double, ByRef adConditioningDataNorthings() As Double, ByRef adConditioningDataDepths() As Double, ByRef abSetupDataFile As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abIncludedBlocks() As Boolean, ByRef aclsVariographySet As clsVariographySet, ByRef abThreeDimensional As Boolean, ByRef alIKOption As Integer, ByRef adSingleIkParameter As Double, ByRef abUseLayerBasedIKParameters As Boolean, ByRef alBlocksPerSuperBlock As Integer, ByRef alNumXPartialBlocks As Integer, ByRef alNumYPartialBlocks As Integer, ByRef alNumXSuperBlocks As Integer, ByRef alNumYSuperBlocks As Integer, ByRef adIndicatorKrigingResults() As Double, ByRef abReportUnestimatedValues As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgressForm_UsesBar2and3 As frmAdvancedProgress, ByRef abConsiderUncertaintyRanges As Boolean, ByRef adLowerPercentileParameter As Double, ByRef adUpperPercentileParameter As Double, ByRef adLowerPercentileValues() As Double, ByRef adUpperPercentileValues() As Double, Optional ByRef alNumberOfUnestimatedValues As Integer = 0, Optional ByRef adLayerBasedIKParameters() As Double = Nothing)

        Dim bMissingValueWarning As Boolean
        Dim adLocalCDFValues() As Double
        Dim adCutOffs() As Double
        Dim dYbegin As Double
        Dim lLayersCompleted As Integer
        Dim lLayersToInterpolate As Integer
        Dim alNumYBlocks As Integer
        Dim lLayerCounter As Integer
        Dim dDataMax As Double
        Dim dDataMin As Double
        Dim dXbegin As Double
        Dim alNumXBlocks As Integer
        Dim lBlockCounter As Integer
        Dim lXorder As Integer
        Dim lYorder As Integer
        Dim lTotalNumberOfSuperBlocks As Integer
        Dim sOutputFileName As String
        Dim sNextMessage As String
        Dim sTimeEstimateMessage As String

        ' Variables added for Progress Form
        Dim dtStartingTime As Date

        ' The start time is the base for every later TimeEstimator call, so it is taken before any
        ' work begins.
        dtStartingTime = Now
        sTimeEstimateMessage = "Estimated Time Remaining: Calculating..."

        ' Configure second progress bar to show layer progress
        afrmProgressForm_UsesBar2and3.SetSecondBarInformation(True, "Layer (to do)", 0, aclsGeospatialParameters.Layers.Count, 1, False, False, False, False)

        ' Any error left over from earlier code is cleared, so the handlers below only report what
        ' happens in this routine.
        Err.Clear()

        On Error GoTo ErrorHandler

        ' The caller's error location is kept in sNextMessage so the normal exit at the end can
        ' put it back after this routine appended its own name.
        sNextMessage = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sNextMessage & "\" & "IndicatorKrigingMethod"

        'these commands take the user to where the temp file is to be setup
        GotoApplicationDirectory()

        ' The search neighbourhood and the variography settings go into the result documentation
        ' before any kriging runs, so they are recorded even if a later step fails.
        aclsResultDocumentation.AddPrimarySearchNeighborHoodInformation(aclsGeospatialParameters)

        aclsResultDocumentation.AddFullIndicatorTransformVariographyParameters(aclsVariographySet)
        aclsResultDocumentation.AddFullIndicatorTransformCorrelationModelingParameters(aclsVariographySet)

        ' The same cutoff array is used to build the CDF here and is passed again to every
        ' PostIKAnalysis call, so all of them work from one set of cutoffs.
        aclsVariographySet.ReturnArrayOfCutoffValues(adCutOffs)

        ' GlobalCDF fills adLocalCDFValues from the cutoffs and the conditioning values. That one
        ' array is then passed to every tile's CalculateIndicatorKrigingValues call, for every
        ' layer.
        Call GlobalCDF(aclsVariographySet.IndicatorTransformCount(), adCutOffs, adConditioningDataValues, adLocalCDFValues, True)

        ' When abSetupDataFile is False, the temporary data file is not written here.
        If abSetupDataFile Then
            Call SetupTheTemporaryDataFile(adConditioningDataValues, adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, False, abThreeDimensional, aclsGeospatialParameters.ChosenInterpolationScheme, aclsErrorReport)

            ' On failure the routine returns at once and leaves the error in the report for the
            ' caller.
            If aclsErrorReport.ErrorID <> 0 Then
                Exit Sub
            End If
        End If

        ' The tile size is fixed at 50 blocks a side and written back to the caller through the
        ' ByRef argument. The same value reaches CalculateGridSuperBlocks, every tile call and
        ' PostIKAnalysis, so all of them work from one tiling.
        alBlocksPerSuperBlock = 50

        Call CalculateGridSuperBlocks(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, alBlocksPerSuperBlock, alNumXSuperBlocks, alNumYSuperBlocks, alNumXPartialBlocks, alNumYPartialBlocks, aclsErrorReport)

        lTotalNumberOfSuperBlocks = CalculateTotalNumberOfSuperBlocks(alNumYSuperBlocks, alNumXSuperBlocks, alNumXPartialBlocks, alNumYPartialBlocks)

        ' Configure third progress bar to show super block totals
        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, lTotalNumberOfSuperBlocks, 1, False, False, False, False)

        ' Any error from CalculateGridSuperBlocks is checked only after the third bar has been set
        ' up, and then the routine stops before any kriging.
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' Only layers marked Interpolate are counted, so the time estimate's total is tiles times
        ' interpolated layers. For example, 6 tiles and 2 such layers give a total of 12.
        For lLayerCounter = 1 To aclsGeospatialParameters.Layers.Count
            If aclsGeospatialParameters.Layers(lLayerCounter).Interpolate = True Then
                lLayersToInterpolate = lLayersToInterpolate + 1
            End If
        Next

        For lLayerCounter = 1 To aclsGeospatialParameters.Layers.Count

            ' The counter starts at -1 for each layer so that the first tile reports 0 finished.
            ' For example, on the second interpolated layer, fourth tile, progress is 1*6+3 = 9 of
            ' 12.
            lBlockCounter = -1

            ' Reconfigure second progress bar to show block progress
            afrmProgressForm_UsesBar2and3.SetSecondBarInformation(True, "Layer " & lLayerCounter & " of " & aclsGeospatialParameters.Layers.Count, 0, aclsGeospatialParameters.Layers.Count, lLayerCounter, False, False, False, False)

            ' Layers not marked Interpolate are skipped entirely and do not add to
            ' lLayersCompleted.
            If aclsGeospatialParameters.Layers(lLayerCounter).Interpolate = True Then

                'this tells us which layer to interpolate
                aclsGeospatialParameters.Layers.LayerBeingInterpolatedID = lLayerCounter

                'krige each slide separately
                System.Windows.Forms.Application.DoEvents()
                ' DoEvents lets the progress form handle a cancel click before the check reads
                ' UserCanceled.
                If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo CancelExit

                ' Tiles run row by row. Each full row covers its full X tiles, then its partial X
                ' tile at the right edge. After all rows come the partial Y row and then the
                ' corner tile.
                For lYorder = 1 To alNumYSuperBlocks

                    alNumYBlocks = alBlocksPerSuperBlock
                    ' A tile's origin is the grid origin plus the blocks in the tiles before it.
                    ' For example, with Ybegin 0, YSize 10 and row 3, the result is 0 + (2*50)*10
                    ' = 1000.
                    dYbegin = aclsGeospatialParameters.GridDefinition.Ybegin + (((lYorder - 1) * alBlocksPerSuperBlock) * aclsGeospatialParameters.GridDefinition.YSize)

                    For lXorder = 1 To alNumXSuperBlocks

                        alNumXBlocks = alBlocksPerSuperBlock
                        ' For example, with Xbegin 1000, XSize 10 and lXorder 3, dXbegin is 1000 +
                        ' (2*50)*10 = 2000.
                        dXbegin = aclsGeospatialParameters.GridDefinition.Xbegin + (((lXorder - 1) * alBlocksPerSuperBlock) * aclsGeospatialParameters.GridDefinition.XSize)

                        ' The name carries the layer, then the Y and X tile numbers. For example,
                        ' layer 2, Y tile 1 and X tile 3 give "ik3dSuperYSuperX2_1_3.out".
                        sOutputFileName = "ik3dSuperYSuperX" & lLayerCounter & "_" & lYorder & "_" & lXorder & ".out"

                        ' Each tile adds one to the counter. The counter feeds both the third bar
                        ' and the finished-work count passed to TimeEstimator.
                        lBlockCounter = lBlockCounter + 1

                        sTimeEstimateMessage = "Estimated Time Remaining: " & TimeEstimator(dtStartingTime, Now, (lLayersCompleted * lTotalNumberOfSuperBlocks) + lBlockCounter, (lTotalNumberOfSuperBlocks * lLayersToInterpolate))

                        ' Reconfigure third progress bar to super block specific information
                        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, lTotalNumberOfSuperBlocks, lBlockCounter, False, False, False, False)

                        afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, sTimeEstimateMessage)

                        ' Each tile is kriged with its own size, origin and indices, and its
                        ' results go to sOutputFileName.
                        Call CalculateIndicatorKrigingValues(aclsGeospatialParameters, aclsVariographySet, abThreeDimensional, adLocalCDFValues, alNumXBlocks, alNumYBlocks, dXbegin, dYbegin, lYorder, lXorder, alBlocksPerSuperBlock, alNumXPartialBlocks, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, sOutputFileName, aclsErrorReport)

                        System.Windows.Forms.Application.DoEvents()
                        If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo CancelExit

                        'check for errors returned
                        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

                    Next lXorder

                    ' A leftover strip narrower than a full tile is handled once per row, as a
                    ' tile of alNumXPartialBlocks columns.
                    If alNumXPartialBlocks > 0 Then

                        alNumXBlocks = alNumXPartialBlocks
                        ' The partial strip begins right after the last full tile. For example,
                        ' with 2 full tiles, Xbegin 0 and XSize 10, it starts at 2*50*10 = 1000.
                        dXbegin = aclsGeospatialParameters.GridDefinition.Xbegin + ((alNumXSuperBlocks * alBlocksPerSuperBlock) * aclsGeospatialParameters.GridDefinition.XSize)

                        ' In VB, + binds tighter than &, so the sum is computed before it is
                        ' joined to the text. For layer 1, row 2 and 2 full X tiles, the name is
                        ' "ik3dSuperYPartialX1_23.out".
                        sOutputFileName = "ik3dSuperYPartialX" & lLayerCounter & "_" & lYorder & alNumXSuperBlocks + 1 & ".out"

                        lBlockCounter = lBlockCounter + 1

                        sTimeEstimateMessage = "Estimated Time Remaining: " & TimeEstimator(dtStartingTime, Now, (lLayersCompleted * lTotalNumberOfSuperBlocks) + lBlockCounter, (lTotalNumberOfSuperBlocks * lLayersToInterpolate))

                        ' Reconfigure third progress bar to super block specific information
                        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, lTotalNumberOfSuperBlocks, lBlockCounter, False, False, False, False)

                        afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, sTimeEstimateMessage)

                        ' The partial tile is passed the X index alNumXSuperBlocks + 1, one past
                        ' the last full tile.
                        Call CalculateIndicatorKrigingValues(aclsGeospatialParameters, aclsVariographySet, abThreeDimensional, adLocalCDFValues, alNumXBlocks, alNumYBlocks, dXbegin, dYbegin, lYorder, alNumXSuperBlocks + 1, alBlocksPerSuperBlock, alNumXPartialBlocks, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, sOutputFileName, aclsErrorReport)

                        System.Windows.Forms.Application.DoEvents()
                        If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo CancelExit

                        'check for errors returned
                        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

                    End If

                Next lYorder

                If alNumYPartialBlocks > 0 Then

                    ' alNumYBlocks and dYbegin set here are left unchanged for the corner tile
                    ' below, so this block must run before the corner block.
                    alNumYBlocks = alNumYPartialBlocks
                    dYbegin = aclsGeospatialParameters.GridDefinition.Ybegin + ((alNumYSuperBlocks * alBlocksPerSuperBlock) * aclsGeospatialParameters.GridDefinition.YSize)

                    For lXorder = 1 To alNumXSuperBlocks

                        alNumXBlocks = alBlocksPerSuperBlock
                        dXbegin = aclsGeospatialParameters.GridDefinition.Xbegin + (((lXorder - 1) * alBlocksPerSuperBlock) * aclsGeospatialParameters.GridDefinition.XSize)

                        ' As at the partial X name, the sum is evaluated first. For layer 1, 2
                        ' full rows and lXorder 1, the name is "ik3dPartialYSuperX1_31.out".
                        sOutputFileName = "ik3dPartialYSuperX" & lLayerCounter & "_" & alNumYSuperBlocks + 1 & lXorder & ".out"

                        lBlockCounter = lBlockCounter + 1

                        sTimeEstimateMessage = "Estimated Time Remaining: " & TimeEstimator(dtStartingTime, Now, (lLayersCompleted * lTotalNumberOfSuperBlocks) + lBlockCounter, (lTotalNumberOfSuperBlocks * lLayersToInterpolate))

                        ' Reconfigure third progress bar to super block specific information
                        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, lTotalNumberOfSuperBlocks, lBlockCounter, False, False, False, False)

                        afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, sTimeEstimateMessage)

                        Call CalculateIndicatorKrigingValues(aclsGeospatialParameters, aclsVariographySet, abThreeDimensional, adLocalCDFValues, alNumXBlocks, alNumYBlocks, dXbegin, dYbegin, alNumYSuperBlocks + 1, lXorder, alBlocksPerSuperBlock, alNumXPartialBlocks, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, sOutputFileName, aclsErrorReport)

                        System.Windows.Forms.Application.DoEvents()
                        If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo CancelExit

                        'check for errors returned
                        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

                    Next lXorder

                End If

                ' The corner tile exists only when there are leftover columns and rows. It takes
                ' its width from here and its height and Y origin from the partial Y block above.
                If alNumXPartialBlocks > 0 And alNumYPartialBlocks > 0 Then

                    alNumXBlocks = alNumXPartialBlocks
                    dXbegin = aclsGeospatialParameters.GridDefinition.Xbegin + ((alNumXSuperBlocks * alBlocksPerSuperBlock) * aclsGeospatialParameters.GridDefinition.XSize)

                    sOutputFileName = "ik3dPartialYPartialX" & lLayerCounter & "_" & alNumYSuperBlocks + 1 & alNumXSuperBlocks + 1 & ".out"

                    lBlockCounter = lBlockCounter + 1

                    sTimeEstimateMessage = "Estimated Time Remaining: " & TimeEstimator(dtStartingTime, Now, (lLayersCompleted * lTotalNumberOfSuperBlocks) + lBlockCounter, (lTotalNumberOfSuperBlocks * lLayersToInterpolate))

                    ' Reconfigure third progress bar to super block specific information
                    afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Calculating...", 0, lTotalNumberOfSuperBlocks, lBlockCounter, False, False, False, False)

                    afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, sTimeEstimateMessage)

                    Call CalculateIndicatorKrigingValues(aclsGeospatialParameters, aclsVariographySet, abThreeDimensional, adLocalCDFValues, alNumXBlocks, alNumYBlocks, dXbegin, dYbegin, alNumYSuperBlocks + 1, alNumXSuperBlocks + 1, alBlocksPerSuperBlock, alNumXPartialBlocks, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, sOutputFileName, aclsErrorReport)

                    System.Windows.Forms.Application.DoEvents()
                    If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo CancelExit

                End If

                ' After a layer's last tile, the estimate is refreshed from the tiles counted so
                ' far, and only then is the layer marked complete.
                sTimeEstimateMessage = "Estimated Time Remaining: " & TimeEstimator(dtStartingTime, Now, (lLayersCompleted * lTotalNumberOfSuperBlocks) + lBlockCounter, (lTotalNumberOfSuperBlocks * lLayersToInterpolate))

                afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(True, sTimeEstimateMessage)

                lLayersCompleted = lLayersCompleted + 1
            End If
        Next lLayerCounter

        System.Windows.Forms.Application.DoEvents()
        If afrmProgressForm_UsesBar2and3.UserCanceled = True Then GoTo CancelExit

        sTimeEstimateMessage = "Estimated Time Remaining: " & TimeEstimator(dtStartingTime, Now, (lLayersCompleted * lTotalNumberOfSuperBlocks), (lTotalNumberOfSuperBlocks * lLayersToInterpolate))

        ' Reconfigure second progress bar to show completion
        afrmProgressForm_UsesBar2and3.SetSecondBarInformation(True, "Finished.", 0, aclsGeospatialParameters.Layers.Count, aclsGeospatialParameters.Layers.Count, False, False, False, False)

        ' The general message line is hidden once all layers are done.
        Call afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(False, "")

        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' The data minimum and maximum are passed to every PostIKAnalysis call.
        dDataMin = Minimum(adConditioningDataValues)
        dDataMax = CDbl(Maximum(adConditioningDataValues))

        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Postprocessing IK values", 0, 3, 1, False, False, False, False)

        ' The main post-processing uses the caller's IK option and parameter and fills
        ' adIndicatorKrigingResults.
        PostIKAnalysis(aclsVariographySet.IndicatorTransformCount(), adCutOffs, dDataMin, dDataMax, aclsGeospatialParameters, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abThreeDimensional, alIKOption, adSingleIkParameter, adLayerBasedIKParameters, abUseLayerBasedIKParameters, alNumXPartialBlocks, alNumYPartialBlocks, alNumXSuperBlocks, alNumYSuperBlocks, alBlocksPerSuperBlock, adIndicatorKrigingResults, aclsErrorReport, "")

        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' The bound runs always pass option 3 and move the single parameter down by the lower
        ' percentile and up by the upper one. For example, 0.5 with 0.1 and 0.2 gives 0.4 and 0.7.
        If abConsiderUncertaintyRanges = True Then
            afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Postprocessing IK values", 0, 3, 1, False, False, False, False)

            PostIKAnalysis(aclsVariographySet.IndicatorTransformCount(), adCutOffs, dDataMin, dDataMax, aclsGeospatialParameters, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abThreeDimensional, 3, adSingleIkParameter - adLowerPercentileParameter, adLayerBasedIKParameters, abUseLayerBasedIKParameters, alNumXPartialBlocks, alNumYPartialBlocks, alNumXSuperBlocks, alNumYSuperBlocks, alBlocksPerSuperBlock, adLowerPercentileValues, aclsErrorReport, "")

            If aclsErrorReport.ErrorID <> 0 Then Exit Sub

            afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Postprocessing IK values", 0, 3, 1, False, False, False, False)

            PostIKAnalysis(aclsVariographySet.IndicatorTransformCount(), adCutOffs, dDataMin, dDataMax, aclsGeospatialParameters, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abThreeDimensional, 3, adSingleIkParameter + adUpperPercentileParameter, adLayerBasedIKParameters, abUseLayerBasedIKParameters, alNumXPartialBlocks, alNumYPartialBlocks, alNumXSuperBlocks, alNumYSuperBlocks, alBlocksPerSuperBlock, adUpperPercentileValues, aclsErrorReport, "")

            If aclsErrorReport.ErrorID <> 0 Then Exit Sub
        End If

        ' From here on, errors go to the second handler, so failures while checking results get a
        ' message different from setup failures.
        On Error GoTo ErrorHandler2

        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Checking for missing values", 0, 3, 2, False, False, False, False)

        ' The kriging results are checked against abIncludedBlocks, and the count comes back
        ' through the optional ByRef argument.
        Call CheckForUnestimatedValues(adIndicatorKrigingResults, abIncludedBlocks, abReportUnestimatedValues, bMissingValueWarning, alNumberOfUnestimatedValues)

        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Finished", 0, 3, 3, False, False, False, False)

        aclsResultDocumentation.AddSpatialModelInformationForIndicatorKriging(aclsGeospatialParameters)

        ' Putting back the caller's location happens only on this normal exit path.
        aclsErrorReport.ErrorLocation = sNextMessage
        Exit Sub

ErrorHandler:

        ' Any error from the setup, kriging or post-processing steps ends here, and the message
        ' points the user at the temporary files.
        aclsErrorReport.ErrorID = Err.Number
        aclsErrorReport.ErrorDescription = "An error (" & Err.Description & ") occured while setting up the model. Please check that temporary files ik3d.par and temp.dat are not in use by another application."
        Exit Sub

ErrorHandler2:
        aclsErrorReport.ErrorID = Err.Number
        ' The location gets the name of the check step added, so reports from this handler point
        ' past the kriging itself.
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation & "\" & "CheckForUnestimatedValues"
        aclsErrorReport.ErrorDescription = "An unexpected error (" & Err.Description & ") occured while processing kriging results."
        Exit Sub

CancelExit:
        aclsErrorReport.ErrorDescription = "User canceled."
        ' Cancellation is reported as ErrorID -1, which callers can tell apart from real error
        ' numbers.
        aclsErrorReport.ErrorID = -1
        Exit Sub
    End Sub

End Module
