Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module modGeneralModeling
    ''' <summary>
    ''' Fills adLISAEstimates for every layer by walking the grid in blocks of up to 50 by 50 cells
    ''' and calling CalculateLISAValues once per block. aclsErrorReport.ErrorID ends as 0 on
    ''' success, -1 on cancel, or Err.Number after a runtime error.
    ''' </summary>
    Public Sub CalculateLISAMap(ByRef adConditioningDataValues() As Double, ByRef adConditioningDataEastings() As Double, ByRef adConditioningDataNorthings() As Double, ByRef adConditioningDataDepths() As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abIncludedBlocks() As Boolean, ByRef adLISAEstimates() As Double, ByRef abReportUnestimatedValues As Boolean, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, Optional ByRef afrmProgressForm As frmProgress = Nothing, Optional ByRef alNumberOfUnestimatedValues As Integer = 0, Optional ByRef aobjStatusBar As AxComctlLib.AxStatusBar = Nothing)

        Dim lLayerEastingIndex As Integer
        Dim lNumberOfEstimatesInSearchNeighborhood As Integer
        Dim dEastingOfNeighborhood As Double
        Dim dNorthingOfNeighborhood As Double
        Dim lZIndex As Integer
        Dim lMaximumNumberOfPoints As Integer

        Dim frmProgressTemp As frmProgress
        Dim sPreviousTask As String
        Dim lOriginalProgress As Integer
        Dim sSaveLocation As String
        Dim lYIndex As Integer
        Dim sTimeRemaining As String
        Dim lCounter As Integer
        Dim lNumberOfInterpolatedLayers As Integer
        Dim dtStartTime As Date
        Dim lNumberOfCellsToSkip As Integer
        Dim lNumberOfBlocksInEastWestDirection As Integer
        Dim lNumberOfBlocksInNorthSouthDirection As Integer
        Dim lNumberOfRemainderBlocksInEastWestDirection As Integer
        Dim lNumberOfRemainderBlocksInNorthSouthDirection As Integer
        Dim lNumberOfEstimates As Integer
        Dim lTotalNumberOfCells As Integer

        dtStartTime = Now
        ' Reset so the nonzero checks below only see errors and cancels from this run.
        aclsErrorReport.ErrorID = 0
        sTimeRemaining = "Estimated Time Remaining: Calculating..."

        ' Without a form from the caller, one is created here and unloaded at the end. With a
        ' caller's form, its parent task text and progress are kept and passed back on every
        ' update.
        If afrmProgressForm Is Nothing Then
            frmProgressTemp = New frmProgress
            sPreviousTask = ""
            lOriginalProgress = 0
            frmProgressTemp.ShowTheForm(False, "", 0, 1, "Layer", 0, aclsGeospatialParameters.Layers.Count, "Percent Complete 0%", 0, 100, sTimeRemaining)
        Else
            frmProgressTemp = afrmProgressForm
            sPreviousTask = afrmProgressForm.lblParentTask.Text
            lOriginalProgress = afrmProgressForm.ParentTaskProgressBar.Value
        End If

        ' Saved so the appended location can be restored on the success path.
        sSaveLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation & "\InverseDistanceMethod"

        Err.Clear()

        On Error Resume Next

        ' Kill raises an error when id.out does not exist. Resume Next lets that pass, so this
        ' must stay before On Error GoTo LISAError.
        Kill("id.out")

        If Err.Number > 0 Then
            Err.Clear()
        End If

        If Not (aobjStatusBar Is Nothing) Then
            aobjStatusBar.Panels(0).Text = "Calculating . . ."
        End If

        ' From here, runtime errors jump to LISAError, which sets abOk to False and stores
        ' Err.Number as ErrorID.
        On Error GoTo LISAError

        ' Set Current Directory to the location of the 
        ' Interpolator.par file
        GotoApplicationDirectory()

        ' ReDim discards any earlier contents. VB bounds are upper limits, so the array holds
        ' NumberOfX*NumberOfY*Layers.Count + 1 elements. Example: 100 x 80 x 3 gives indices 0 to
        ' 24000.
        ReDim adLISAEstimates(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)

        ' Set number of X cells to go in each job if set to 100, you
        ' get 10000 jobs with the UPLOAD system it should be more than
        ' enough to fix this, but to be safe you can up this number
        ' by as much as you want. THIS VALUE MUST BE LESS THAN 32767
        ' as that is the MAXIMUM value for the integer variable "cells"
        lNumberOfCellsToSkip = 50

        ' Calculate the number of superblocks (subgrids), the number of regular superblocks
        ' to run (i.e. those that are square and the same size as cells), and the number of
        ' odd shaped superblocks in the into which the grid is broken before passing out to the 
        ' interpolator(s)   
        CalculateGridSuperBlocks(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, lNumberOfCellsToSkip, lNumberOfBlocksInEastWestDirection, lNumberOfBlocksInNorthSouthDirection, lNumberOfRemainderBlocksInEastWestDirection, lNumberOfRemainderBlocksInNorthSouthDirection, aclsErrorReport)

        ' CalculateGridSuperBlocks reports failure only through ErrorID.
        If aclsErrorReport.ErrorID <> 0 Then

            If Not frmProgressTemp Is Nothing Then
                frmProgressTemp.UnloadTheForm()
            End If

            Exit Sub

        End If

        ' Number of CalculateLISAValues calls per interpolated layer: full rows times (full
        ' columns plus one remainder column), plus one remainder row of full columns, plus the
        ' corner. CInt(True) is -1 in VB, hence Math.Abs. Example: 2 full rows, 3 full columns and
        ' both remainders give 2*4 + 3 + 1 = 12.
        lMaximumNumberOfPoints = ((lNumberOfBlocksInNorthSouthDirection * (lNumberOfBlocksInEastWestDirection + Math.Abs(CInt(CBool(lNumberOfRemainderBlocksInEastWestDirection > 0))))) + ((lNumberOfBlocksInEastWestDirection) * Math.Abs(CInt(CBool(lNumberOfRemainderBlocksInNorthSouthDirection > 0))))) + (Math.Abs(CInt(CBool(lNumberOfRemainderBlocksInEastWestDirection > 0))) * Math.Abs(CInt(CBool(lNumberOfRemainderBlocksInNorthSouthDirection > 0))))

        ' Interpolated layers set the total work for the time estimate.
        For lCounter = 1 To aclsGeospatialParameters.Layers.Count

            If aclsGeospatialParameters.Layers.Item(lCounter).Interpolate Then

                lNumberOfInterpolatedLayers = lNumberOfInterpolatedLayers + 1

            End If

        Next lCounter

        ' Do for every layer in layers
        For lCounter = 1 To aclsGeospatialParameters.Layers.Count

            ' This counter shows how many points have been run
            ' total
            lZIndex = -1
            ' Shown for every layer, including those that are not interpolated.
            frmProgressTemp.UpdateTheForm(sPreviousTask, lOriginalProgress, "Layer " & CStr(lCounter) & " of " & aclsGeospatialParameters.Layers.Count, lCounter - 1, "Percent Complete 0%", 0, sTimeRemaining)

            If aclsGeospatialParameters.Layers.Item(lCounter).Interpolate Then

                ' DoEvents lets the progress form handle a Cancel click. The flag is only polled
                ' between blocks, so a cancel takes effect after the current block.
                System.Windows.Forms.Application.DoEvents()
                If frmProgressTemp.ProcessWasCanceled Then
                    frmProgressTemp.UnloadTheForm()
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If

                ' Set the Interpolated Layer ID
                aclsGeospatialParameters.Layers.LayerBeingInterpolatedID = lCounter

                ' Based on the variables called below, this code could be rewrtiten in a VB
                ' loop for grids with square cells.  If this were done, however, one would
                ' have to take into account the overlap of superblocks.  In this version
                ' the code is cleaner and there is likely less worry about accidentally
                ' screwing up the grid pattern.

                ' The case where the number of superblocks in the Y column is all full size

                ' This loop covers every super block EXCEPT those in the last of the superblocks -
                ' that is to say it does not include EITHER the left over row of blocks across the top
                ' of the grid or the left over blocks at the far right of the grid
                '-------------------------------------------------------------------------------------
                For lYIndex = 1 To lNumberOfBlocksInNorthSouthDirection Step 1

                    ' lNumberOfEstimates is the north-south cell count of the block row, and the
                    ' neighborhood count is the east-west cell count. Full blocks use 50 for both;
                    ' remainder blocks use the remainder counts in their place.
                    lNumberOfEstimates = lNumberOfCellsToSkip
                    ' Northing of the first row of this block row. Example: Ybegin 1000, YSize 10,
                    ' row 3 gives 1000 + 2*50*10 = 2000.
                    dNorthingOfNeighborhood = aclsGeospatialParameters.GridDefinition.Ybegin + (lYIndex - 1) * lNumberOfCellsToSkip * aclsGeospatialParameters.GridDefinition.YSize

                    For lLayerEastingIndex = 1 To lNumberOfBlocksInEastWestDirection Step 1

                        lNumberOfEstimatesInSearchNeighborhood = lNumberOfCellsToSkip
                        dEastingOfNeighborhood = aclsGeospatialParameters.GridDefinition.Xbegin + (lLayerEastingIndex - 1) * lNumberOfCellsToSkip * aclsGeospatialParameters.GridDefinition.XSize
                        lZIndex = lZIndex + 1
                        ' Work done is finished layers times blocks per layer plus blocks done in
                        ' this layer; the total is blocks per layer times interpolated layers.
                        ' Example: 12 blocks, 3 interpolated layers, block 5 of layer 2 gives 17
                        ' of 36.
                        sTimeRemaining = "Estimated Time Remaining: " & TimeEstimator(dtStartTime, Now, lTotalNumberOfCells * lMaximumNumberOfPoints + lZIndex, lMaximumNumberOfPoints * lNumberOfInterpolatedLayers)
                        ' lZIndex starts at -1 and is raised before each block, so the first block
                        ' shows 0% and the last shows (blocks - 1) / blocks. The "percent" format
                        ' multiplies by 100 itself.
                        frmProgressTemp.UpdateTheForm(sPreviousTask, lOriginalProgress, "Layer " & CStr(lCounter) & " of " & aclsGeospatialParameters.Layers.Count, lCounter - 1, "Percent Complete " & Format(lZIndex / lMaximumNumberOfPoints, "percent"), CInt(lZIndex / lMaximumNumberOfPoints * 100), sTimeRemaining)

                        Call CalculateLISAValues(adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, adConditioningDataValues, lNumberOfEstimatesInSearchNeighborhood, lNumberOfEstimates, dEastingOfNeighborhood, dNorthingOfNeighborhood, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.LISAModelChoice, aclsGeospatialParameters.LISASearchRadius, aclsGeospatialParameters.Layers, 1, lYIndex, lLayerEastingIndex, lNumberOfCellsToSkip, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abIncludedBlocks, adLISAEstimates, aclsErrorReport, abOk)

                        System.Windows.Forms.Application.DoEvents()
                        If frmProgressTemp.ProcessWasCanceled Then
                            frmProgressTemp.UnloadTheForm()
                            aclsErrorReport.ErrorID = -1
                        End If

                        If aclsErrorReport.ErrorID <> 0 Then

                            If Not frmProgressTemp Is Nothing Then
                                frmProgressTemp.UnloadTheForm()
                            End If

                            Exit Sub

                        End If

                    Next lLayerEastingIndex

                    ' Finish up the rest of the cells in the bottom left corner of the superblock
                    ' for this row of blocks
                    '----------------------------------------------------------------------------------
                    If lNumberOfRemainderBlocksInEastWestDirection > 0 Then

                        lNumberOfEstimatesInSearchNeighborhood = lNumberOfRemainderBlocksInEastWestDirection
                        ' After the inner For loop finishes, lLayerEastingIndex holds the full
                        ' column count plus one, so this remainder block is passed as column index
                        ' lNumberOfBlocksInEastWestDirection + 1.
                        dEastingOfNeighborhood = aclsGeospatialParameters.GridDefinition.Xbegin + lNumberOfBlocksInEastWestDirection * lNumberOfCellsToSkip * aclsGeospatialParameters.GridDefinition.XSize
                        lZIndex = lZIndex + 1
                        sTimeRemaining = "Estimated Time Remaining: " & TimeEstimator(dtStartTime, Now, lTotalNumberOfCells * lMaximumNumberOfPoints + lZIndex, lMaximumNumberOfPoints * lNumberOfInterpolatedLayers)
                        frmProgressTemp.UpdateTheForm(sPreviousTask, lOriginalProgress, "Layer " & CStr(lCounter) & " of " & aclsGeospatialParameters.Layers.Count, lCounter - 1, "Percent Complete " & Format(lZIndex / lMaximumNumberOfPoints, "percent"), CInt(lZIndex / lMaximumNumberOfPoints * 100), sTimeRemaining)

                        Call CalculateLISAValues(adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, adConditioningDataValues, lNumberOfEstimatesInSearchNeighborhood, lNumberOfEstimates, dEastingOfNeighborhood, dNorthingOfNeighborhood, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.LISAModelChoice, aclsGeospatialParameters.LISASearchRadius, aclsGeospatialParameters.Layers, 1, lYIndex, lLayerEastingIndex, lNumberOfCellsToSkip, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abIncludedBlocks, adLISAEstimates, aclsErrorReport, abOk)

                        System.Windows.Forms.Application.DoEvents()
                        If frmProgressTemp.ProcessWasCanceled Then
                            frmProgressTemp.UnloadTheForm()
                            aclsErrorReport.ErrorID = -1
                        End If

                        If aclsErrorReport.ErrorID <> 0 Then

                            If Not frmProgressTemp Is Nothing Then
                                frmProgressTemp.UnloadTheForm()
                            End If

                            Exit Sub

                        End If


                    End If

                Next lYIndex

                ' At the end of the above loop, there will usually be some incomplete row of blocks
                ' across the top of the grid
                ' This code covers ONLY the part of the last row of blocks that lies across the top of the grid
                '-----------------------------------------------------------------------------------------------

                If lNumberOfRemainderBlocksInNorthSouthDirection > 0 Then

                    lNumberOfEstimates = lNumberOfRemainderBlocksInNorthSouthDirection
                    dNorthingOfNeighborhood = aclsGeospatialParameters.GridDefinition.Ybegin + lNumberOfBlocksInNorthSouthDirection * lNumberOfCellsToSkip * aclsGeospatialParameters.GridDefinition.YSize

                    For lLayerEastingIndex = 1 To lNumberOfBlocksInEastWestDirection Step 1

                        lNumberOfEstimatesInSearchNeighborhood = lNumberOfCellsToSkip
                        dEastingOfNeighborhood = aclsGeospatialParameters.GridDefinition.Xbegin + (lLayerEastingIndex - 1) * lNumberOfCellsToSkip * aclsGeospatialParameters.GridDefinition.XSize
                        lZIndex = lZIndex + 1
                        sTimeRemaining = "Estimated Time Remaining: " & TimeEstimator(dtStartTime, Now, lTotalNumberOfCells * lMaximumNumberOfPoints + lZIndex, lMaximumNumberOfPoints * lNumberOfInterpolatedLayers)
                        frmProgressTemp.UpdateTheForm(sPreviousTask, lOriginalProgress, "Layer " & CStr(lCounter) & " of " & aclsGeospatialParameters.Layers.Count, lCounter - 1, "Percent Complete " & Format(lZIndex / lMaximumNumberOfPoints, "percent"), CInt(lZIndex / lMaximumNumberOfPoints * 100), sTimeRemaining)

                        ' lYIndex still holds lNumberOfBlocksInNorthSouthDirection + 1 after the
                        ' row loop ended, so these blocks are passed as the row past the last full
                        ' row.
                        Call CalculateLISAValues(adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, adConditioningDataValues, lNumberOfEstimatesInSearchNeighborhood, lNumberOfEstimates, dEastingOfNeighborhood, dNorthingOfNeighborhood, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.LISAModelChoice, aclsGeospatialParameters.LISASearchRadius, aclsGeospatialParameters.Layers, 1, lYIndex, lLayerEastingIndex, lNumberOfCellsToSkip, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abIncludedBlocks, adLISAEstimates, aclsErrorReport, abOk)

                        System.Windows.Forms.Application.DoEvents()
                        If frmProgressTemp.ProcessWasCanceled Then
                            frmProgressTemp.UnloadTheForm()
                            aclsErrorReport.ErrorID = -1
                        End If

                        If aclsErrorReport.ErrorID <> 0 Then

                            If Not frmProgressTemp Is Nothing Then
                                frmProgressTemp.UnloadTheForm()
                            End If

                            Exit Sub

                        End If

                    Next lLayerEastingIndex

                End If


                ' This code covers any small area left over in the upper right of the grid
                ' This is an area not covered by the LISA call because it is not
                ' a superblock. So it must be done separately

                '-------------------------------------------------------------------------
                If lNumberOfRemainderBlocksInEastWestDirection > 0 And lNumberOfRemainderBlocksInNorthSouthDirection > 0 Then

                    lNumberOfEstimatesInSearchNeighborhood = lNumberOfRemainderBlocksInEastWestDirection
                    dEastingOfNeighborhood = aclsGeospatialParameters.GridDefinition.Xbegin + lNumberOfBlocksInEastWestDirection * lNumberOfCellsToSkip * aclsGeospatialParameters.GridDefinition.XSize
                    lZIndex = lZIndex + 1
                    sTimeRemaining = "Estimated Time Remaining: " & TimeEstimator(dtStartTime, Now, lTotalNumberOfCells * lMaximumNumberOfPoints + lZIndex, lMaximumNumberOfPoints * lNumberOfInterpolatedLayers)
                    frmProgressTemp.UpdateTheForm(sPreviousTask, lOriginalProgress, "Layer " & CStr(lCounter) & " of " & aclsGeospatialParameters.Layers.Count, lCounter - 1, "Percent Complete " & Format(lZIndex / lMaximumNumberOfPoints, "percent"), CInt(lZIndex / lMaximumNumberOfPoints * 100), sTimeRemaining)

                    ' Both block indices are one past their full counts here. lNumberOfEstimates
                    ' still holds the remainder row count set above, which always applies because
                    ' this branch needs both remainders.
                    Call CalculateLISAValues(adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, adConditioningDataValues, lNumberOfEstimatesInSearchNeighborhood, lNumberOfEstimates, dEastingOfNeighborhood, dNorthingOfNeighborhood, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.LISAModelChoice, aclsGeospatialParameters.LISASearchRadius, aclsGeospatialParameters.Layers, 1, lYIndex, lLayerEastingIndex, lNumberOfCellsToSkip, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abIncludedBlocks, adLISAEstimates, aclsErrorReport, abOk)

                    System.Windows.Forms.Application.DoEvents()
                    If frmProgressTemp.ProcessWasCanceled Then
                        frmProgressTemp.UnloadTheForm()
                        aclsErrorReport.ErrorID = -1
                    End If

                    If aclsErrorReport.ErrorID <> 0 Then

                        If Not frmProgressTemp Is Nothing Then
                            frmProgressTemp.UnloadTheForm()
                        End If

                        Exit Sub

                    End If

                End If

                sTimeRemaining = "Estimated Time Remaining: " & TimeEstimator(dtStartTime, Now, lTotalNumberOfCells * lMaximumNumberOfPoints + lZIndex, lMaximumNumberOfPoints * lNumberOfInterpolatedLayers)
                frmProgressTemp.UpdateTheForm(sPreviousTask, lOriginalProgress, "Layer " & CStr(lCounter) & " of " & aclsGeospatialParameters.Layers.Count, lCounter - 1, "Percent Complete 100%", 100, sTimeRemaining)

                ' Despite its name, this counts finished interpolated layers. It feeds the time
                ' estimate, so skipped layers must not add to it.
                lTotalNumberOfCells = lTotalNumberOfCells + 1

            End If

        Next lCounter

        ' All done, so do the work.
        System.Windows.Forms.Application.DoEvents()
        If frmProgressTemp.ProcessWasCanceled Then
            aclsErrorReport.ErrorID = -1
            frmProgressTemp.UnloadTheForm()

            Exit Sub
        End If

        sTimeRemaining = "Estimated Time Remaining: " & TimeEstimator(dtStartTime, Now, lTotalNumberOfCells * lMaximumNumberOfPoints, lMaximumNumberOfPoints * lNumberOfInterpolatedLayers)
        ' lCounter is Layers.Count + 1 once the layer loop ends, so lCounter - 1 fills the layer
        ' bar.
        frmProgressTemp.UpdateTheForm(sPreviousTask, lOriginalProgress, "Layer " & aclsGeospatialParameters.Layers.Count & " of " & aclsGeospatialParameters.Layers.Count, lCounter - 1, "Percent Complete 100%", 100, sTimeRemaining)

        ' A nonzero ErrorID here stops the unestimated-value pass.
        If aclsErrorReport.ErrorID <> 0 Then

            If Not frmProgressTemp Is Nothing Then
                frmProgressTemp.UnloadTheForm()
            End If

            Exit Sub

        End If

        If Not (aobjStatusBar Is Nothing) Then
            aobjStatusBar.Panels(0).Text = "Checking Unestimated Values . . ."
        End If

        ' Reads abIncludedBlocks and returns the count of cells without an estimate in
        ' alNumberOfUnestimatedValues.
        Call CheckForUnestimatedValues(adLISAEstimates, abIncludedBlocks, abReportUnestimatedValues, abOk, alNumberOfUnestimatedValues)

        If Not (aobjStatusBar Is Nothing) Then
            aobjStatusBar.Panels(0).Text = "Calculations finished."
        End If

        ' abOk is True on return from this path whatever CalculateLISAValues or
        ' CheckForUnestimatedValues stored in it.
        abOk = True

        aclsErrorReport.ErrorLocation = sSaveLocation
        ' A form supplied by the caller is left open for the caller to reuse.
        If afrmProgressForm Is Nothing Then

            frmProgressTemp.UnloadTheForm()

        End If

        Exit Sub

LISAError:

        abOk = False

        If Not frmProgressTemp Is Nothing Then
            frmProgressTemp.UnloadTheForm()
        End If

        aclsErrorReport.ErrorID = Err.Number
        aclsErrorReport.ErrorDescription = "An error (" & Err.Description & ") occured while setting up the model. Please check that temporary files id.par and temp.dat are not in use by another application."
        Exit Sub

    End Sub


End Module
