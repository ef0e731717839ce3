Option Strict Off
Option Explicit On

Partial Module modGeneralModeling
#Region "Calculate Routines"
    ''' <summary>
    ''' Builds the LISA product estimate for every grid cell of every layer flagged for
    ''' interpolation. Each layer is walked in blocks of 50 by 50 cells: full blocks first, then the
    ''' ragged east column, the ragged north row band and the corner. After each block it checks for
    ''' cancellation and errors, and at the end it checks for unestimated cells. A cancel leaves
    ''' ErrorID at -1. The progress form is unloaded on every exit path shown.
    ''' </summary>
    Public Sub CalculateLISAProductMap(ByRef adConditioningDataValues() As Double, ByRef adConditioningDataEastings() As Double, ByRef adConditioningDataNorthings() As Double, ByRef adConditioningDataDepths() As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abIncludedBlocks() As Boolean, ByRef adContourValues() As Double, ByRef adLISAProductEstimates() As Double, ByRef abReportUnestimatedValues As Boolean, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, Optional ByRef afrmProgressForm As frmProgress = Nothing, Optional ByRef alNumberOfUnestimatedValues As Integer = 0, Optional ByRef aobjStatusBar As AxComctlLib.AxStatusBar = Nothing)
        'Purpose:  This subroutine controls the interpolation of raw data.

        'Variable listing
        Dim dYBlockBegin As Double 'defines the global coordinate at which the block begins (south to north)
        Dim dXBlockBegin As Double 'defines the global coordinate at which the block begins (west to east)
        Dim dTimeStart As Date     'time at which interpolation starts
        Dim lNumberOfBlocksComputed As Integer     'defines the number of blocks that have been computed
        Dim lTotalNumberOfBlocks2Compute As Integer    'defines the total number of blocks to compute
        Dim iLayer As Integer       'current layer to be processed
        Dim lPercentToLastLayer As Integer 'percentage of completion work to the last layer
        Dim iCurrentXBlock As Integer    'identifies the current supercolumn block being worked on
        Dim lBlockSize As Integer    'defines the # of grid cells per block
        Dim iCurrentYBlock As Integer    'identifies the current superrow block being worked on
        Dim iXBlockSize As Integer    'identifies the X block size for a particular x-section of the grid
        Dim iYBlockSize As Integer    'identifies the y block size for a particular y-section of the grid
        Dim iNumberOfXBlocks As Integer    'number of full blocks in the x direction
        Dim iNumberOfYBlocks As Integer    'number of full blocks in the y direction
        Dim iXRemainder As Integer    'number of grid cells left over in the x direction
        Dim iYRemainder As Integer    'number of grid cells left over in the y direction
        Dim dXGridLocation As Double    'easting of current block being worked on
        Dim dYGridLocation As Double    'northing of current block being worked on
        Dim dTimeCurrent As Date     'most current reading of the time
        Dim sPrevTask As String     'holds previous task Message
        Dim lPrevTaskProgress As Integer    'holds previous task progress
        Dim sTimeEstimate As String     'Estimated Time To Go
        Dim iLayer2Calculate As Integer    'iCounter used to calculate each layer to be interpolated
        Dim sMessage As String
        Dim sErrorLocation As String
        Dim iCountStatusBarPanels As Short
        Dim iCountLayers As Integer
        Dim dNow As Date
        Dim frmProgress As frmProgress
        Dim lNumberOfLayers As Integer

        Dim lTotalNumberOfLayers As Integer

        dTimeStart = Now
        sTimeEstimate = "Estimated Time Remaining: Calculating..."

        'See if we need to set up the progress bar
        If afrmProgressForm Is Nothing Then
            ' With no form supplied, the routine makes its own. It uses a blank parent task so the
            ' top bar stays empty.
            frmProgress = New frmProgress
            sPrevTask = ""
            lPrevTaskProgress = 0
            frmProgress.ShowTheForm(False, "", 0, 1, "Layer", 0, aclsGeospatialParameters.Layers.Count, "Percent Complete 0%", 0, 100, sTimeEstimate)
        Else
            ' The caller's parent task text and progress are kept, so every update below redraws
            ' the caller's top bar unchanged.
            frmProgress = afrmProgressForm
            sPrevTask = afrmProgressForm.lblParentTask.Text
            lPrevTaskProgress = afrmProgressForm.ParentTaskProgressBar.Value
        End If
        sErrorLocation = aclsErrorReport.ErrorLocation
        ' The error location gains a suffix while this routine runs. It is put back only on the
        ' normal finish.
        aclsErrorReport.ErrorLocation = sErrorLocation & "\InverseDistanceMethod"
        'get rid of IDF output file
        'UPGRADE_WARNING: Setting 'Err' to Nothing has been changed to a call: 'Err.Clear'. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="479198EE-D3DD-476F-B919-7C275CD99592"'
        Err.Clear()
        ' Deleting the output file must not fail when the file does not exist, so errors are
        ' ignored just for the Kill.
        On Error Resume Next
        Kill("id.out")
        If Err.Number > 0 Then
            'UPGRADE_WARNING: Setting 'Err' to Nothing has been changed to a call: 'Err.Clear'. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="479198EE-D3DD-476F-B919-7C275CD99592"'
            Err.Clear()
        End If
        If aobjStatusBar IsNot Nothing Then
            aobjStatusBar.Panels(0).Text = "Calculating . . ."
        End If
        ' From here on, any runtime error goes to ErrorHandler, which sets abOk False and fills
        ' the error report.
        On Error GoTo ErrorHandler
        'go to default application directory
        GotoApplicationDirectory()
        'redimension the result array for interpolated data, we will keep the original data
        'so we can index directly using xblocksize to get the appropriate grid center elevation

        ReDim adLISAProductEstimates((aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count))

        'calculate the block size depending on the number of x*y columns at that level of detail
        lBlockSize = 50
        ' This splits the grid into full blocks of lBlockSize cells plus leftover cells on each
        ' axis. For example, NumberOfX = 120 gives 2 full X blocks with 20 cells left over. Any
        ' error here ends the routine before any layer is processed.
        CalculateGridSuperBlocks(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, lBlockSize, iNumberOfXBlocks, iNumberOfYBlocks, iXRemainder, iYRemainder, aclsErrorReport)

        If aclsErrorReport.ErrorID <> 0 Then
            If frmProgress IsNot Nothing Then
                frmProgress.UnloadTheForm()
            End If
            Exit Sub
        End If

        'Calculate the total number of blocks
        lTotalNumberOfBlocks2Compute = (iNumberOfYBlocks * (iNumberOfXBlocks + Math.Abs(CInt((iXRemainder > 0)))) + iNumberOfXBlocks * Math.Abs(CInt((iYRemainder > 0))) + Math.Abs(CInt((iXRemainder > 0))) * Math.Abs(CInt((iYRemainder > 0))))

        'Find the total number of layers which we will need to iterate over
        For iCountLayers = 1 To aclsGeospatialParameters.Layers.Count
            ' Only layers flagged for interpolation count. The time estimate's grand total is
            ' therefore blocks per layer times this number, so skipped layers add no expected
            ' work.
            If aclsGeospatialParameters.Layers.Item(iCountLayers).Interpolate = True Then
                lTotalNumberOfLayers = lTotalNumberOfLayers + 1
            End If
        Next iCountLayers

        'Loop through all the layers
        For iCountLayers = 1 To aclsGeospatialParameters.Layers.Count

            ' The count starts at -1 and is raised before each block, so the first block reports
            ' 0% and the bar shows the blocks finished before the current one. It never reaches
            ' 100% inside the loop, and the update after the layer sets it.
            lNumberOfBlocksComputed = -1

            ' The layer bar moves for every layer, including ones that are skipped.
            frmProgress.UpdateTheForm(sPrevTask, lPrevTaskProgress, "Layer " & iCountLayers & " of " & aclsGeospatialParameters.Layers.Count, iCountLayers - 1, "Percent Complete 0%", 0, sTimeEstimate)
            'If the current layer is to be interpolated then perform the calculations
            If aclsGeospatialParameters.Layers.Item((iCountLayers)).Interpolate = True Then
                ' A cancel here only sets ErrorID to -1 and does not leave the routine. The check
                ' after the next block then exits, so one more block is computed first.
                System.Windows.Forms.Application.DoEvents()
                If frmProgress.ProcessWasCanceled = True Then
                    frmProgress.UnloadTheForm()
                    aclsErrorReport.ErrorID = -1
                End If

                ' This is set before the block calls, which receive the Layers collection.
                aclsGeospatialParameters.Layers.LayerBeingInterpolatedID = (iCountLayers)

                For iCurrentYBlock = 1 To iNumberOfYBlocks 'for all y-sections of grid
                    ' Every band in this loop is a full lBlockSize rows high. Leftover rows are
                    ' handled after the loop.
                    iYBlockSize = lBlockSize ' because we are not solving a simultaneous equation ..we dont need block sizes


                    ' A block's origin is the grid start plus whole blocks of cells times the cell
                    ' size. With Ybegin = 0, YSize = 10 and block 3, that is 0 + (2 * 50) * 10 =
                    ' 1000.
                    dYBlockBegin = aclsGeospatialParameters.GridDefinition.Ybegin + ((iCurrentYBlock - 1) * lBlockSize) * aclsGeospatialParameters.GridDefinition.YSize
                    For iCurrentXBlock = 1 To iNumberOfXBlocks 'for all x-sections of the grid
                        iXBlockSize = lBlockSize ' because we are not solving a simultaneous equation ..we dont need block sizes

                        dXBlockBegin = aclsGeospatialParameters.GridDefinition.Xbegin + ((iCurrentXBlock - 1) * lBlockSize) * aclsGeospatialParameters.GridDefinition.XSize

                        lNumberOfBlocksComputed = lNumberOfBlocksComputed + 1
                        ' The total per layer counts the full blocks, one ragged column block for
                        ' each full row band, the full blocks of the ragged row band, and one
                        ' corner block. With 3 by 2 full blocks and both remainders, that is
                        ' 3*(2+1) + 2 + 1 = 12, the same as 4 by 3. CInt(True) is -1 in Visual
                        ' Basic, hence the Math.Abs. The done count is the finished interpolated
                        ' layers times the blocks per layer, plus the blocks done in this layer.
                        sTimeEstimate = "Estimated Time Remaining: " & TimeEstimator(dTimeStart, Now, (iLayer2Calculate * (lTotalNumberOfBlocks2Compute) + lNumberOfBlocksComputed), (lTotalNumberOfBlocks2Compute * lTotalNumberOfLayers))
                        ' Format with "percent" multiplies by 100, so it is given a fraction,
                        ' while the bar value is given the fraction times 100.
                        frmProgress.UpdateTheForm(sPrevTask, lPrevTaskProgress, "Layer " & iCountLayers & " of " & aclsGeospatialParameters.Layers.Count, iCountLayers - 1, "Percent Complete " & Format((lNumberOfBlocksComputed / lTotalNumberOfBlocks2Compute), "percent"), (lNumberOfBlocksComputed / lTotalNumberOfBlocks2Compute) * 100, sTimeEstimate)
                        'UPGRADE_WARNING: Couldn't resolve default property of object aclsGeospatialParameters. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        CalculateLISAProductValues(adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, adConditioningDataValues, iXBlockSize, iYBlockSize, dXBlockBegin, dYBlockBegin, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.LISAModelChoice, aclsGeospatialParameters.LISASearchRadius, aclsGeospatialParameters.Layers, iCurrentYBlock, iCurrentXBlock, lBlockSize, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abIncludedBlocks, adContourValues, adLISAProductEstimates, aclsErrorReport, abOk)

                        System.Windows.Forms.Application.DoEvents()
                        If frmProgress.ProcessWasCanceled = True Then
                            frmProgress.UnloadTheForm()
                            aclsErrorReport.ErrorID = -1
                        End If

                        ' A cancel flagged just above also exits here, because it set ErrorID to
                        ' -1.
                        If aclsErrorReport.ErrorID <> 0 Then
                            If frmProgress IsNot Nothing Then
                                frmProgress.UnloadTheForm()
                            End If
                            Exit Sub
                        End If
                    Next iCurrentXBlock 'next x block

                    'calculate for the remainder
                    If iXRemainder > 0 Then
                        ' After the For loop ends, iCurrentXBlock holds iNumberOfXBlocks + 1, so
                        ' the call below passes the index of the column just past the full blocks.
                        iXBlockSize = iXRemainder
                        dXBlockBegin = aclsGeospatialParameters.GridDefinition.Xbegin + (iNumberOfXBlocks * lBlockSize) * aclsGeospatialParameters.GridDefinition.XSize
                        lNumberOfBlocksComputed = lNumberOfBlocksComputed + 1
                        sTimeEstimate = "Estimated Time Remaining: " & TimeEstimator(dTimeStart, Now, (iLayer2Calculate * (lTotalNumberOfBlocks2Compute) + lNumberOfBlocksComputed), (lTotalNumberOfBlocks2Compute * lTotalNumberOfLayers))
                        frmProgress.UpdateTheForm(sPrevTask, lPrevTaskProgress, "Layer " & iCountLayers & " of " & aclsGeospatialParameters.Layers.Count, iCountLayers - 1, "Percent Complete " & Format((lNumberOfBlocksComputed / lTotalNumberOfBlocks2Compute), "percent"), (lNumberOfBlocksComputed / lTotalNumberOfBlocks2Compute) * 100, sTimeEstimate)
                        'UPGRADE_WARNING: Couldn't resolve default property of object aclsGeospatialParameters. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        CalculateLISAProductValues(adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, adConditioningDataValues, iXBlockSize, iYBlockSize, dXBlockBegin, dYBlockBegin, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.LISAModelChoice, aclsGeospatialParameters.LISASearchRadius, aclsGeospatialParameters.Layers, iCurrentYBlock, iCurrentXBlock, lBlockSize, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abIncludedBlocks, adContourValues, adLISAProductEstimates, aclsErrorReport, abOk)

                        System.Windows.Forms.Application.DoEvents()
                        If frmProgress.ProcessWasCanceled = True Then
                            frmProgress.UnloadTheForm()
                            aclsErrorReport.ErrorID = -1
                        End If

                        If aclsErrorReport.ErrorID <> 0 Then
                            If frmProgress IsNot Nothing Then
                                frmProgress.UnloadTheForm()
                            End If
                            Exit Sub
                        End If
                    End If
                Next iCurrentYBlock 'next y block

                'For the remainder
                If iYRemainder > 0 Then
                    ' After the row loop ends, iCurrentYBlock holds iNumberOfYBlocks + 1, and the
                    ' block calls in this band receive that index.
                    iYBlockSize = iYRemainder 'For remainder
                    dYBlockBegin = aclsGeospatialParameters.GridDefinition.Ybegin + (iNumberOfYBlocks * lBlockSize) * aclsGeospatialParameters.GridDefinition.YSize

                    For iCurrentXBlock = 1 To iNumberOfXBlocks 'for all x-sections of grid
                        iXBlockSize = lBlockSize
                        dXBlockBegin = aclsGeospatialParameters.GridDefinition.Xbegin + ((iCurrentXBlock - 1) * lBlockSize) * aclsGeospatialParameters.GridDefinition.XSize
                        lNumberOfBlocksComputed = lNumberOfBlocksComputed + 1
                        sTimeEstimate = "Estimated Time Remaining: " & TimeEstimator(dTimeStart, Now, (iLayer2Calculate * (lTotalNumberOfBlocks2Compute) + lNumberOfBlocksComputed), (lTotalNumberOfBlocks2Compute * lTotalNumberOfLayers))
                        frmProgress.UpdateTheForm(sPrevTask, lPrevTaskProgress, "Layer " & iCountLayers & " of " & aclsGeospatialParameters.Layers.Count, iCountLayers - 1, "Percent Complete " & Format((lNumberOfBlocksComputed / lTotalNumberOfBlocks2Compute), "percent"), (lNumberOfBlocksComputed / lTotalNumberOfBlocks2Compute) * 100, sTimeEstimate)
                        'UPGRADE_WARNING: Couldn't resolve default property of object aclsGeospatialParameters. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        CalculateLISAProductValues(adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, adConditioningDataValues, iXBlockSize, iYBlockSize, dXBlockBegin, dYBlockBegin, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.LISAModelChoice, aclsGeospatialParameters.LISASearchRadius, aclsGeospatialParameters.Layers, iCurrentYBlock, iCurrentXBlock, lBlockSize, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abIncludedBlocks, adContourValues, adLISAProductEstimates, aclsErrorReport, abOk)

                        System.Windows.Forms.Application.DoEvents()
                        If frmProgress.ProcessWasCanceled = True Then
                            frmProgress.UnloadTheForm()
                            aclsErrorReport.ErrorID = -1
                        End If

                        If aclsErrorReport.ErrorID <> 0 Then
                            If frmProgress IsNot Nothing Then
                                frmProgress.UnloadTheForm()
                            End If
                            Exit Sub
                        End If
                    Next iCurrentXBlock 'next x block
                End If
                'input the remainder for x blocksize*.
                If iXRemainder > 0 And iYRemainder > 0 Then
                    ' The corner block keeps iYBlockSize = iYRemainder and dYBlockBegin from the
                    ' remainder band above. iCurrentXBlock is iNumberOfXBlocks + 1 and
                    ' iCurrentYBlock is iNumberOfYBlocks + 1 here.
                    iXBlockSize = iXRemainder
                    dXBlockBegin = aclsGeospatialParameters.GridDefinition.Xbegin + (iNumberOfXBlocks * lBlockSize) * aclsGeospatialParameters.GridDefinition.XSize
                    lNumberOfBlocksComputed = lNumberOfBlocksComputed + 1
                    sTimeEstimate = "Estimated Time Remaining: " & TimeEstimator(dTimeStart, Now, (iLayer2Calculate * (lTotalNumberOfBlocks2Compute) + lNumberOfBlocksComputed), (lTotalNumberOfBlocks2Compute * lTotalNumberOfLayers))
                    frmProgress.UpdateTheForm(sPrevTask, lPrevTaskProgress, "Layer " & iCountLayers & " of " & aclsGeospatialParameters.Layers.Count, iCountLayers - 1, "Percent Complete " & Format((lNumberOfBlocksComputed / lTotalNumberOfBlocks2Compute), "percent"), (lNumberOfBlocksComputed / lTotalNumberOfBlocks2Compute) * 100, sTimeEstimate)
                    'UPGRADE_WARNING: Couldn't resolve default property of object aclsGeospatialParameters. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    CalculateLISAProductValues(adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, adConditioningDataValues, iXBlockSize, iYBlockSize, dXBlockBegin, dYBlockBegin, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.LISAModelChoice, aclsGeospatialParameters.LISASearchRadius, aclsGeospatialParameters.Layers, iCurrentYBlock, iCurrentXBlock, lBlockSize, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abIncludedBlocks, adContourValues, adLISAProductEstimates, aclsErrorReport, abOk)

                    ' An ErrorID check follows the corner block, as after every other block.
                    System.Windows.Forms.Application.DoEvents()
                    If frmProgress.ProcessWasCanceled = True Then
                        frmProgress.UnloadTheForm()
                        aclsErrorReport.ErrorID = -1
                    End If

                    If aclsErrorReport.ErrorID <> 0 Then
                        If frmProgress IsNot Nothing Then
                            frmProgress.UnloadTheForm()
                        End If
                        Exit Sub
                    End If

                End If

                sTimeEstimate = "Estimated Time Remaining: " & TimeEstimator(dTimeStart, Now, (iLayer2Calculate * (lTotalNumberOfBlocks2Compute) + lNumberOfBlocksComputed), (lTotalNumberOfBlocks2Compute * lTotalNumberOfLayers))
                frmProgress.UpdateTheForm(sPrevTask, lPrevTaskProgress, "Layer " & iCountLayers & " of " & aclsGeospatialParameters.Layers.Count, iCountLayers - 1, "Percent Complete 100%", 100, sTimeEstimate)

                ' This is raised only for interpolated layers, so it stays in step with
                ' lTotalNumberOfLayers in the estimate's numerator.
                iLayer2Calculate = iLayer2Calculate + 1 'record that we have calculated that layer
            End If
        Next iCountLayers
        System.Windows.Forms.Application.DoEvents()
        ' This is the last cancellation check. A cancel seen here skips the unestimated-value
        ' check.
        If frmProgress.ProcessWasCanceled = True Then
            aclsErrorReport.ErrorID = -1
            frmProgress.UnloadTheForm()
            Exit Sub
        End If
        sTimeEstimate = "Estimated Time Remaining: " & TimeEstimator(dTimeStart, Now, (iLayer2Calculate * (lTotalNumberOfBlocks2Compute)), (lTotalNumberOfBlocks2Compute * lTotalNumberOfLayers))
        ' After the loop, iCountLayers - 1 equals Layers.Count, so the layer bar is shown full.
        frmProgress.UpdateTheForm(sPrevTask, lPrevTaskProgress, "Layer " & aclsGeospatialParameters.Layers.Count & " of " & aclsGeospatialParameters.Layers.Count, iCountLayers - 1, "Percent Complete 100%", 100, sTimeEstimate)
        'Exit if there was a numerical error
        If aclsErrorReport.ErrorID <> 0 Then
            If frmProgress IsNot Nothing Then
                frmProgress.UnloadTheForm()
            End If
            Exit Sub
        End If
        'Check to see if any values have not been estimated.
        If aobjStatusBar IsNot Nothing Then
            aobjStatusBar.Panels(0).Text = "Checking Unestimated Values . . ."
        End If
        CheckForUnestimatedValues(adLISAProductEstimates, abIncludedBlocks, abReportUnestimatedValues, abOk, alNumberOfUnestimatedValues)
        If aobjStatusBar IsNot Nothing Then
            aobjStatusBar.Panels(0).Text = "Calculations finished."
        End If
        abOk = True
        aclsErrorReport.ErrorLocation = sErrorLocation
        If frmProgress IsNot Nothing Then
            frmProgress.UnloadTheForm()
        End If
        Exit Sub
ErrorHandler:
        abOk = False
        If frmProgress IsNot Nothing Then
            frmProgress.UnloadTheForm()
        End If
        aclsErrorReport.ErrorID = Err.Number
        aclsErrorReport.ErrorDescription = "An error (" & Err.Description & ") occured while setting up the model. Please check that temporary files id.par and temp.dat are not in use by another application."
        Exit Sub
CalculateErrorHandler:
        abOk = False
        If frmProgress IsNot Nothing Then
            frmProgress.UnloadTheForm()
        End If
        aclsErrorReport.ErrorID = Err.Number
        If Err.Number = 62 Or Err.Number = 53 Then
            aclsErrorReport.ErrorDescription = "An unexpected error (" & Err.Description & ") occured while processing inverse distance results.  A common reason for this error is that resources have been exceeded and the interpolation scheme was unable to complete its task (check for a large SWAP file). If this is the problem, save your file, close SADA and any other applications you may have running.  Wait a few minutes, reload your file and try again."
        Else
            aclsErrorReport.ErrorDescription = "An unexpected error (" & Err.Description & ") occured while processing inverse distance results."
        End If
    End Sub

    ''' <summary>
    ''' Runs nearest-neighbour estimation for all layers in a single call, then checks for
    ''' unestimated cells and records the model in the result documentation. The progress form is
    ''' used without a null check, so a form must be supplied. This routine never unloads it.
    ''' </summary>
    Public Sub NearestNeighborMethod(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef adConditioningDataValues() As Double, ByRef adConditioningDataEastings() As Double, ByRef adConditioningDataNorthings() As Double, ByRef adConditioningDataDepths() As Double, ByRef abSetupDataFile As Boolean, ByRef abThreeDimensional As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abIncludedBlocks() As Boolean, ByRef adNearestNeighborEstimates() As Double, ByRef abReportUnestimatedValues As Boolean, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgressForm_UsesBar2and3 As frmAdvancedProgress, ByRef aclsSADAConstants As clsSADAConstants, Optional ByRef alNumberOfUnestimatedValues As Integer = 0, Optional ByRef aobjStatusBar As AxComctlLib.AxStatusBar = Nothing)
        'Purpose:  This subroutine controls the interpolation of raw data...

        'Variable listing
        Dim iCurrentYBlock, iCurrentXBlock, lTotalNumberOfBlocks2Compute As Integer
        Dim dTimeStart As Date     'time at which interpolation starts
        Dim sTimeEstimate As String     'Estimated Time To Go
        Dim lBlockSize2Compute As Integer    'defines the # of grid cells per block
        Dim lNumberOfBlocksComputed As Integer     'defines the number of blocks that have been computed
        Dim dTimeCurrent As Date     'most current reading of the time
        Dim sMessage As String
        Dim sErrorLocation As String
        Dim sPrevTask As String
        Dim dNow As Date
        Dim lPrevTaskProgress As Integer

        dTimeStart = Now
        sTimeEstimate = "Estimated Time Remaining: Calculating..."
        ' The second bar runs over 0 to Layers.Count and starts at 1.
        afrmProgressForm_UsesBar2and3.SetSecondBarInformation(True, "Layer (to do)", 0, aclsGeospatialParameters.Layers.Count, 1, False, False, False, False)

        sErrorLocation = aclsErrorReport.ErrorLocation
        ' The error location gains a suffix while this routine runs. It is put back only on the
        ' normal finish.
        aclsErrorReport.ErrorLocation = sErrorLocation & "\InverseDistanceMethod"
        'get rid of IDF output file
        'UPGRADE_WARNING: Setting 'Err' to Nothing has been changed to a call: 'Err.Clear'. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="479198EE-D3DD-476F-B919-7C275CD99592"'
        Err.Clear()
        ' Deleting the output file must not fail when the file does not exist, so errors are
        ' ignored just for the Kill.
        On Error Resume Next
        Kill("id.out")
        If Err.Number > 0 Then
            'UPGRADE_WARNING: Setting 'Err' to Nothing has been changed to a call: 'Err.Clear'. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="479198EE-D3DD-476F-B919-7C275CD99592"'
            Err.Clear()
        End If

        If aobjStatusBar IsNot Nothing Then
            aobjStatusBar.Panels(0).Text = "Calculating . . ."
        End If
        ' Any runtime error after this point goes to ErrorHandler.
        On Error GoTo ErrorHandler

        'redimension the result array for interpolated data, we will keep the original data
        'so we can index directly using xblocksize to get the appropriate grid center elevation
        ReDim adNearestNeighborEstimates((aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count))

        'do nearest neighbor with supplied nearest neighbor exaggerations
        'UPGRADE_WARNING: Couldn't resolve default property of object aclsGeospatialParameters.NearestNeighborExaggerations. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object aclsGeospatialParameters. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object aclsGeospatialParameters. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        CalculateNearestNeighborInternal(aclsGeospatialParameters.NearestNeighborExaggerations, aclsGeospatialParameters.GridDefinition, aclsGeospatialParameters.Layers, adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, adConditioningDataValues, adNearestNeighborEstimates, abIncludedBlocks, aclsErrorReport, afrmProgressForm_UsesBar2and3, aclsSADAConstants)

        System.Windows.Forms.Application.DoEvents()
        ' Cancellation is checked only once in this routine, after the whole computation. It jumps
        ' to UserCanceled, which sets ErrorID to -1 like the LISA routine's cancel.
        If afrmProgressForm_UsesBar2and3.UserCanceled Then GoTo UserCanceled

        sTimeEstimate = "Estimated Time Remaining: " & TimeEstimator(dTimeStart, Now, (iCurrentYBlock * lBlockSize2Compute), (lBlockSize2Compute * lTotalNumberOfBlocks2Compute))
        afrmProgressForm_UsesBar2and3.SetSecondBarInformation(True, "Finished.", 0, aclsGeospatialParameters.Layers.Count, aclsGeospatialParameters.Layers.Count, False, False, False, False)
        afrmProgressForm_UsesBar2and3.SetGeneralMessageInformation(False, "")

        ' An error from the computation ends the routine before the unestimated check and before
        ' the documentation is added.
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        'Check to see if any values have not been estimated.
        If aobjStatusBar IsNot Nothing Then
            aobjStatusBar.Panels(0).Text = "Checking Unestimated Values . . ."
        End If

        ' The third bar is a two-step indicator on 0 to 2. It is set to 1 before the check and 2
        ' after.
        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Searching for unestimated values...", 0, 2, 1, False, False, False, False)
        CheckForUnestimatedValues(adNearestNeighborEstimates, abIncludedBlocks, abReportUnestimatedValues, abOk, alNumberOfUnestimatedValues)
        afrmProgressForm_UsesBar2and3.SetThirdBarInformation(True, "Finished.", 0, 2, 2, False, False, False, False)

        If aobjStatusBar IsNot Nothing Then
            aobjStatusBar.Panels(0).Text = "Calculations finished."
        End If
        ' The model information is recorded only when the computation and the check both finish.
        aclsResultDocumentation.AddSpatialModelInformationForNearestNeighbor(aclsGeospatialParameters)
        abOk = True

        aclsErrorReport.ErrorLocation = sErrorLocation
        Exit Sub
ErrorHandler:
        abOk = False
        aclsErrorReport.ErrorID = Err.Number
        aclsErrorReport.ErrorDescription = "An error (" & Err.Description & ") occured while setting up the model. Please check that temporary files id.par and temp.dat are not in use by another application."
        Exit Sub
CalculateErrorHandler:
        abOk = False
        aclsErrorReport.ErrorID = Err.Number
        If Err.Number = 62 Or Err.Number = 53 Then
            aclsErrorReport.ErrorDescription = "An unexpected error (" & Err.Description & ") occured while processing inverse distance results.  A common reason for this error is that resources have been exceeded and the interpolation scheme was unable to complete its task (check for a large SWAP file). If this is the problem, save your file, close SADA and any other applications you may have running.  Wait a few minutes, reload your file and try again."
        Else
            aclsErrorReport.ErrorDescription = "An unexpected error (" & Err.Description & ") occured while processing inverse distance results."
        End If
        Exit Sub
UserCanceled:
        aclsErrorReport.ErrorDescription = "User canceled."
        aclsErrorReport.ErrorID = -1
        Exit Sub

    End Sub

#End Region

End Module
