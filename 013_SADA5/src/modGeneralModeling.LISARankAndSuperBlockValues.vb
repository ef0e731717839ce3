' Finds new sample locations by repeatedly ranking a LISA statistic map. It also splits a grid or
' a one-dimensional simulation path into whole super blocks plus a partial remainder, and fills
' one window of a full multi-layer grid array with inverse-distance or LISA results. In
' CalculateLISARankSampleLocations each pass recomputes the LISA map from the current data, picks
' the lowest-ranked or highest-ranked qualifying node, and simulates a value there. The new points
' are added to the data, so the next pass sees them. The window routines share one index formula
' that maps a window row and column to a 1-based index in the full layer-by-row-by-column array.
' Each routine appends its name to aclsErrorReport.ErrorLocation and puts the caller's value back
' before a normal return. Failures are reported through ErrorID and ErrorDescription, which
' callers check after each call.
Option Strict Off
Option Explicit On

Imports DAO
Partial Module modGeneralModeling

''' <summary>
''' Runs one pass per requested sample, stopping early if no candidate is found or no qualifying
''' nodes remain. Outputs adNewX, adNewY and adNewZ are 1-based and hold every simulated location; a
''' pass may add more than one. alNumberofSuccessfulNewSamples counts passes, not locations.
''' </summary>
Public Sub CalculateLISARankSampleLocations(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolVariographySets As colVariographySets, ByRef abThreeDimensional As Boolean, ByRef abCore As Boolean, ByRef abMinimumSeparationCriteria As Boolean, ByRef alNumberOfData As Integer, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef abIncludePoint() As Boolean, ByRef adData() As Double, ByRef adMinimumSeparationDistance As Double, ByRef acolLayers As colLayer, ByRef abLogTransformed As Boolean, ByRef alNumberofNewSamples As Integer, ByRef alNumberofSuccessfulNewSamples As Integer, ByRef alNewSamplingChoice As Integer, ByRef aclsSampleDesignParameters As clsSampleDesignParameters, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef adLastSimulatedMap() As Double, ByRef abIncludedBlockValues() As Boolean, ByRef aStatusBar As StatusBar, ByRef alChemicalID As Integer, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgress As frmAdvancedProgress)
    'this sub find the rank sample locations for LISA given the identified LISA hot spot area or the LISA
    'conditioning model data set.  User can choose from lowest Ripley Moran, lowest Moran, or highest
    'Geary both tied to the highest absolute value of Z.

    Dim clsSADAConstants As New clsSADAConstants

    On Error GoTo ErrorHandler

    Dim lNumLayers As Integer
    Dim adLayerCoordinates() As Double
    Dim lYLocation As Integer
    Dim lXLocation As Integer

    Dim lNumYPartialBlocks As Integer

    Dim lNumberOfIncludeData As Integer
    Dim alIncludedDataLocations() As Integer
    Dim adXOfIncludeData() As Double
    Dim adYOfIncludeData() As Double
    Dim adZOfIncludeData() As Double
    Dim adDataOfIncludeData() As Double

    Dim lLayer As Integer
    Dim lSample As Integer

    Dim alArrayIndexOfOneNewSample() As Integer

    Dim lOneBasedIndexValue As Integer

    Dim alCriterionChoice() As Integer
    Dim aRankException As Boolean
    Dim bLISAException As Boolean
    Dim abQualifyingNodes() As Boolean
    Dim lNumberOfTies As Integer
    Dim lNewSampleChoice As Integer
    Dim lNumberOfLISAData As Integer

    Dim dXSize As Double
    Dim dYSize As Double
    Dim dXBegin As Double
    Dim dYBegin As Double

    Dim frmProgress As frmProgress

    Dim lNumYBlocks As Integer
    Dim lNumXBlocks As Integer
    Dim lNumLayer As Integer

    Dim lNumberOfNodes As Integer
    Dim lNumberOfQualifyingNodes As Integer
    Dim alNodeToBlockConversion() As Integer

    Dim adNewLocationX() As Double
    Dim adNewLocationY() As Double
    Dim adNewLocationZ() As Double
    Dim adNewLocationData() As Double

    Dim sOriginalErrorLocation As String

    Dim l As Integer
    Dim lNumberOfNewLocations As Integer
    Dim lNumberOfNewSamples As Integer
    Dim lOriginalLISAModelChoice As Integer

    ' Saved so the caller's error location can be restored on the normal and early-message exits.
    sOriginalErrorLocation = aclsErrorReport.ErrorLocation
    aclsErrorReport.ErrorLocation = sOriginalErrorLocation & "\" & "CalculateLISARankSampleLocations"

    Dim clsStatistics As New FSERAv5.Statistics

    ' The loop overwrites LISAModelChoice for each design. Every exit after this point, including
    ' the error handler, writes the saved value back so the caller's parameters come back
    ' unchanged.
    lOriginalLISAModelChoice = aclsGeospatialParameters.LISAModelChoice

    lNumberOfNodes = 13 'number of single methods
    alNumberofSuccessfulNewSamples = 0

    lNumLayer = aclsGeospatialParameters.Layers.Count
    lNumYBlocks = aclsGeospatialParameters.GridDefinition.NumberOfY
    lNumXBlocks = aclsGeospatialParameters.GridDefinition.NumberOfX

    ' 1-based array of each layer's vertical interpolation point; slot 0 is unused. It is passed
    ' to the tie breaker together with the grid origin and block sizes read next.
    ReDim adLayerCoordinates(lNumLayer)
    For l = 1 To lNumLayer
        adLayerCoordinates(l) = aclsGeospatialParameters.Layers.Item(l).VerticalInterpolationPoint
    Next l

    dXSize = aclsGeospatialParameters.GridDefinition.XSize
    dYSize = aclsGeospatialParameters.GridDefinition.YSize
    dXBegin = aclsGeospatialParameters.GridDefinition.Xbegin
    dYBegin = aclsGeospatialParameters.GridDefinition.Ybegin

    ' Clears the outputs so nothing from a previous call survives; they are regrown with ReDim
    ' Preserve inside the loop.
    Erase adNewX
    Erase adNewY
    Erase adNewZ
    Erase adNewLocationData

    frmProgress = New frmProgress
    ' One flag per block across all layers, indexed from 1. For example, a 10 by 20 grid with 3
    ' layers needs upper bound 600.
    ReDim abIncludedBlockValues(lNumXBlocks * lNumYBlocks * lNumLayer)
    ReDim abIncludePoint(alNumberOfData)

    ' Fills the block and point inclusion flags that every later step relies on. On failure the
    ' progress form is closed and the sub returns with ErrorID set.
    ConfigureSpatialInclusions(13, adX, adY, adZ, acolLayers, aclsGeospatialParameters.GridDefinition, abIncludedBlockValues, abIncludePoint, aclsErrorReport, aclsDataQueryTools.MediaData _
                               , 21)

    If aclsErrorReport.ErrorID <> 0 Then
        If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
        Exit Sub
    End If

    ' Produces abQualifyingNodes and their count. Candidates come from the included blocks,
    ' optionally filtered by the minimum separation distance from existing data.
    Call IdentifyQualifyingSampleNodes(aclsGeospatialParameters, abIncludedBlockValues, lNumberOfQualifyingNodes, abQualifyingNodes, abMinimumSeparationCriteria, alNumberOfData, abUseOnlySelectedDataForInterpolation, adX, adY, adZ, abIncludePoint, True, adMinimumSeparationDistance, aclsErrorReport)
    If aclsErrorReport.ErrorID <> 0 Then
        If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
        Exit Sub
    End If

    ' With no qualifying node nothing is simulated; the Else branch only shows a message.
    If lNumberOfQualifyingNodes > 0 Then
        ' Packs the included points into dense 1-based arrays. These become the conditioning set
        ' that grows by the simulated values on each pass.
        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(adData, adX, adY, adZ, abIncludePoint, adDataOfIncludeData, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, abUseOnlySelectedDataForInterpolation, lNumberOfIncludeData, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then
            If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
            Exit Sub
        End If

        If lNumberOfIncludeData = 0 Then
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            aclsErrorReport.ErrorID = -1
            If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
            Exit Sub
        End If

        lNumberOfNewSamples = 0

        ' lSample is still 0 here, so the first caption reads "Sample 0 of N" until the loop
        ' updates it.
        Call frmProgress.ShowTheForm(True, "Working on Sample " & lSample & " of " & alNumberofNewSamples, 0, alNumberofNewSamples, "Please wait...", 0, 1, "Please wait...", 0, 1, "")

        lOriginalLISAModelChoice = aclsGeospatialParameters.LISAModelChoice

        ' The LISA map is rebuilt on every pass because the conditioning set changes after each
        ' simulated sample.
        For lSample = 1 To alNumberofNewSamples

            Call frmProgress.UpdateTheForm("Working on Sample " & lSample & " of " & alNumberofNewSamples, lSample - 1, "Please wait...", 0, "Please wait...", 0, "")

            With clsSADAConstants.SamplingDesigns

                Select Case alNewSamplingChoice

                    Case clsSampleDesigns.RipleysKSampleDesign
                        ' CalculateLISAMap receives the parameters object, so the statistic choice
                        ' is set on it before the call.
                        aclsGeospatialParameters.LISAModelChoice = clsGeospatialConstants.UseRipleysK

                        Call CalculateLISAMap(adDataOfIncludeData, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, aclsGeospatialParameters, abIncludedBlockValues, adLastSimulatedMap, False, bLISAException, aclsErrorReport, frmProgress, lNumberOfLISAData, Nothing)

                        ' Ripley's K and Moran designs take the minimum over qualifying nodes.
                        ' alCriterionChoice returns the tied candidate indices from slot 1,
                        ' lNumberOfTies their count, and aRankException whether any candidate
                        ' exists.
                        Call clsStatistics.ReturnArrayMinimumValueforRipleyMoranSampleDesigns(adLastSimulatedMap, abQualifyingNodes, lNumberOfTies, alCriterionChoice, aRankException)
                    Case clsSampleDesigns.MoransISampleDesign
                        aclsGeospatialParameters.LISAModelChoice = clsGeospatialConstants.UseMoransI

                        Call CalculateLISAMap(adDataOfIncludeData, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, aclsGeospatialParameters, abIncludedBlockValues, adLastSimulatedMap, False, bLISAException, aclsErrorReport, frmProgress, lNumberOfLISAData, Nothing)

                        Call clsStatistics.ReturnArrayMinimumValueforRipleyMoranSampleDesigns(adLastSimulatedMap, abQualifyingNodes, lNumberOfTies, alCriterionChoice, aRankException)
                    Case clsSampleDesigns.GearysCSampleDesign
                        aclsGeospatialParameters.LISAModelChoice = clsGeospatialConstants.UseGearysC

                        Call CalculateLISAMap(adDataOfIncludeData, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, aclsGeospatialParameters, abIncludedBlockValues, adLastSimulatedMap, False, bLISAException, aclsErrorReport, frmProgress, lNumberOfLISAData, Nothing)

                        ' Geary design takes the maximum instead of the minimum.
                        Call clsStatistics.ReturnArrayMaximumValueforGearySampleDesigns(adLastSimulatedMap, abQualifyingNodes, lNumberOfTies, alCriterionChoice, aRankException)
                End Select

            End With

            ' A False aRankException means no qualifying node could be ranked, so the sampling
            ' stops here.
            If aRankException Then
                If lNumberOfTies > 1 Then

                    ' The seed is offset by the pass number, so each pass draws differently but
                    ' repeatably. For example, seed 100 on pass 3 uses 103.
                    Call clsStatistics.SampleDesignFindAWinner3D(aclsSampleDesignParameters.TieBreaker, alCriterionChoice, abIncludedBlockValues, lNumXBlocks, lNumYBlocks, adLayerCoordinates, dXSize, dYSize, dXBegin, dYBegin, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, aclsSampleDesignParameters.TieBreakerSeed + lSample, lNewSampleChoice)
                Else
                    ' A single candidate needs no tie break.
                    lNewSampleChoice = alCriterionChoice(1)
                End If
            Else
                ' lSample - 1 is reported because the current pass found nothing. Failing on pass
                ' 4 reports 3 samples.
                Call MsgBox("Found " & (lSample - 1) & " new samples. Could not locate any more samples.")
                aclsGeospatialParameters.LISAModelChoice = lOriginalLISAModelChoice
                aclsErrorReport.ErrorLocation = sOriginalErrorLocation

                If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
                Exit Sub
            End If

            'Call the Block definition to get the i, j, and layer location of the lNewSampleChoice
            Call CalculateRowColumnAndLayerGivenArrayIndex(lNewSampleChoice, lNumXBlocks, lNumYBlocks, lYLocation, lXLocation, lLayer)

            ' Simulates at the chosen block. It returns lNumberOfNewLocations and 1-based arrays
            ' of new coordinates and values, which the following steps append.
            Call SimulateASampleOnAGrid(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, adLastSimulatedMap, alNewSamplingChoice, aclsGeospatialParameters, acolVariographySets, abLogTransformed, abThreeDimensional, lYLocation, lXLocation, lLayer, abCore, abIncludedBlockValues, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, adDataOfIncludeData, True, False, lNumberOfNewLocations, adNewLocationX, adNewLocationY, adNewLocationZ, adNewLocationData, aclsErrorReport, alChemicalID, afrmProgress)

            ' Counts passes that produced a location, not the number of points added.
            alNumberofSuccessfulNewSamples = alNumberofSuccessfulNewSamples + 1

            ' Grows the outputs to fit every location so far. With 2 earlier points and 1 new one,
            ' the upper bound becomes 3.
            ReDim Preserve adNewX(lNumberOfNewSamples + lNumberOfNewLocations)
            ReDim Preserve adNewY(lNumberOfNewSamples + lNumberOfNewLocations)
            ReDim Preserve adNewZ(lNumberOfNewSamples + lNumberOfNewLocations)

            'Send arrays to be trimmed for the disallowed/disqualified points
            Call IdentifyNewlyDisqualifiedNodes(aclsGeospatialParameters, abQualifyingNodes, adNewLocationX, adNewLocationY, adNewLocationZ, abMinimumSeparationCriteria, adMinimumSeparationDistance, lNumberOfQualifyingNodes, aclsErrorReport)

            ' IdentifyNewlyDisqualifiedNodes has just cleared nodes too close to the new locations
            ' and lowered lNumberOfQualifyingNodes. If it reported an error, the model choice is
            ' restored and the sub returns.
            If aclsErrorReport.ErrorID <> 0 Then
                aclsGeospatialParameters.LISAModelChoice = lOriginalLISAModelChoice
                If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
                Exit Sub
            End If

            ' New points go after the existing data so the next pass's LISA map is conditioned on
            ' the simulated values too.
            ReDim Preserve adDataOfIncludeData(lNumberOfIncludeData + lNumberOfNewLocations)
            ReDim Preserve adXOfIncludeData(lNumberOfIncludeData + lNumberOfNewLocations)
            ReDim Preserve adYOfIncludeData(lNumberOfIncludeData + lNumberOfNewLocations)
            ReDim Preserve adZOfIncludeData(lNumberOfIncludeData + lNumberOfNewLocations)

            ' The old counts serve as offsets. With 50 data and 2 new locations, the copies land
            ' in slots 51 and 52.
            For l = 1 To lNumberOfNewLocations
                adDataOfIncludeData(lNumberOfIncludeData + l) = adNewLocationData(l)
                adXOfIncludeData(lNumberOfIncludeData + l) = adNewLocationX(l)
                adYOfIncludeData(lNumberOfIncludeData + l) = adNewLocationY(l)
                adZOfIncludeData(lNumberOfIncludeData + l) = adNewLocationZ(l)

                adNewX(lNumberOfNewSamples + l) = adNewLocationX(l)
                adNewY(lNumberOfNewSamples + l) = adNewLocationY(l)
                adNewZ(lNumberOfNewSamples + l) = adNewLocationZ(l)
            Next l

            ' The counters advance only after the copy, since the loop above used their old values
            ' as offsets.
            lNumberOfIncludeData = lNumberOfIncludeData + lNumberOfNewLocations
            lNumberOfNewSamples = lNumberOfNewSamples + lNumberOfNewLocations

            'Recalculate the # of points that satisfy the minimum separation distance
            If lNumberOfQualifyingNodes = 0 And lSample <> alNumberofNewSamples Then
                ' Stops early when nothing qualifies, unless this was the last requested pass, in
                ' which case the loop ends normally.
                Call MsgBox("Given the conditions of the new sampling scheme, " & "there are no more qualifying grid points available to use as new sample locations. " & "There have been " & alNumberofSuccessfulNewSamples & " sample location(s) identified.")
                aclsGeospatialParameters.LISAModelChoice = lOriginalLISAModelChoice
                aclsErrorReport.ErrorLocation = sOriginalErrorLocation

                If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
                Exit Sub
            End If

        Next lSample
    Else
        ' Reached when no node qualified before any sampling; nothing is written to the outputs.
        Call MsgBox("Given the conditions of the new sampling scheme, " & "there are no qualifying grid points available to use as new sample locations.")
        aclsGeospatialParameters.LISAModelChoice = lOriginalLISAModelChoice
        aclsErrorReport.ErrorLocation = sOriginalErrorLocation

        If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
        Exit Sub
    End If

    ' Normal completion: the form is closed and the caller's location and model choice are
    ' restored.
    Call frmProgress.UnloadTheForm()
    frmProgress = Nothing

    aclsErrorReport.ErrorLocation = sOriginalErrorLocation

    aclsGeospatialParameters.LISAModelChoice = lOriginalLISAModelChoice
    Exit Sub

' Any runtime error lands here. It closes the form, restores the model choice, and copies Err into
' the report.
ErrorHandler:
    If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
    aclsGeospatialParameters.LISAModelChoice = lOriginalLISAModelChoice

    aclsErrorReport.ErrorDescription = Err.Description
    aclsErrorReport.ErrorID = Err.Number
End Sub


''' <summary>
''' Splits a grid into whole super blocks and a remainder in each direction. For example, alNumX 23
''' with 5 blocks per super block gives 3 partial blocks and (23 - 3) / 5 = 4 super blocks. A zero
''' block size raises division by zero in Mod, which the handler turns into ErrorID.
''' </summary>
Public Sub CalculateGridSuperBlocks(ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef alBlocksPerSuperBlock As Integer, ByRef alNumXSuperBlocks As Integer, ByRef alNumYSuperBlocks As Integer, ByRef alNumXPartialBlocks As Integer, ByRef alNumYPartialBlocks As Integer, ByRef aclsErrorReport As clsErrorReport)

    'this sub breaks the grid into super blocks of the designated size (alBlocksPerSuperBlock)
    'the sub also calculates the partial edge window sizes in each direction.

    Dim lErrorNumber As Integer
    Dim sErrorDescription As String

    On Error GoTo ErrorHandler

    Dim sOriginalErrorLocation As String

    Dim lPartialX As Integer
    Dim lPartialY As Integer

    sOriginalErrorLocation = aclsErrorReport.ErrorLocation
    ' Reset so a caller that checks ErrorID afterward sees 0 on success.
    aclsErrorReport.ErrorID = 0
    aclsErrorReport.ErrorLocation = sOriginalErrorLocation & "\CalculateGridSuperBlocks"

    alNumXPartialBlocks = alNumX Mod alBlocksPerSuperBlock
    alNumYPartialBlocks = alNumY Mod alBlocksPerSuperBlock
    lPartialX = alNumX - alNumXPartialBlocks
    lPartialY = alNumY - alNumYPartialBlocks

    ' The remainder has been removed, so this division is exact. Option Strict Off lets the Double
    ' result go into the Integer.
    alNumXSuperBlocks = lPartialX / alBlocksPerSuperBlock
    alNumYSuperBlocks = lPartialY / alBlocksPerSuperBlock

    aclsErrorReport.ErrorLocation = sOriginalErrorLocation

    ' Skips the handler so a successful run leaves ErrorID at 0.
    GoTo Exit_Procedure

ErrorHandler:
    aclsErrorReport.ErrorDescription = Err.Description
    aclsErrorReport.ErrorID = Err.Number
Exit_Procedure:
End Sub


''' <summary>
''' One-dimensional form of the same split. For example, 1000 nodes with 64 per super block leaves
''' 40 partial nodes and 960 / 64 = 15 super blocks.
''' </summary>
Public Sub CalculateSimulationSuperBlocks(ByRef alNumberOfNodes As Integer, ByRef alNodesPerSuperBlock As Integer, ByRef alNumberOfSuperBlocks As Integer, ByRef alNumberOfPartialNodes As Integer, ByRef aclsErrorReport As clsErrorReport)

    'this sub breaks the 1D simulation path into super blocks.  The number of nodes per super block is tuned
    'the sub also calculates the partial edge window in the 1D path location.

    Dim lNodesInSuperBlocks As Integer
    Dim lErrorNumber As Integer
    Dim sErrorDescription As String

    On Error GoTo ErrorHandler

    Dim sOriginalErrorLocation As String

    sOriginalErrorLocation = aclsErrorReport.ErrorLocation
    ' Cleared so success is visible to the caller as ErrorID 0.
    aclsErrorReport.ErrorID = 0
    aclsErrorReport.ErrorLocation = sOriginalErrorLocation & "\CalculateSimulationSuperBlocks"

    alNumberOfPartialNodes = alNumberOfNodes Mod alNodesPerSuperBlock
    lNodesInSuperBlocks = alNumberOfNodes - alNumberOfPartialNodes

    ' Exact division because the partial nodes were subtracted first.
    alNumberOfSuperBlocks = lNodesInSuperBlocks / alNodesPerSuperBlock

    aclsErrorReport.ErrorLocation = sOriginalErrorLocation

    GoTo Exit_Procedure

ErrorHandler:
    aclsErrorReport.ErrorDescription = Err.Description
    aclsErrorReport.ErrorID = Err.Number
Exit_Procedure:
End Sub


''' <summary>
''' Writes the interpolation parameters, runs DoInvDist, then reads id.out into the alNumX by alNumY
''' window of adInverseDistanceResults. The window is placed by the super block IDs and the layer
''' being interpolated; the rest of the full array is left untouched.
''' </summary>
Public Sub CalculateInverseDistanceValues(ByRef abThreeDimensional As Boolean, ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef adXBegin As Double, ByRef adYBegin As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alYSuperBlockID As Integer, ByRef alXSuperBlockID As Integer, ByRef alNumberOfBlocksInASuperBlockInOneDirection As Integer, ByRef alTotalNumberOfXBlocks As Integer, ByRef alTotalNumberOfYBlocks As Integer, ByRef adInverseDistanceResults() As Double, ByRef aclsErrorReport As clsErrorReport)
    'this sub actually gets the id.out data back
    'this allows you to allow specific parts of the grid to be interpolated instead of the entire set at once

    Dim lErrorNumber As Integer
    Dim sErrorDescription As String

    On Error GoTo ErrorHandler

    Dim lCol As Integer
    Dim lRow As Integer

    Dim sOriginalErrorLocation As String

    Dim dXTemp As Double
    Dim dYTemp As Double
    Dim lOneBasedIndexValue As Integer

    Dim dZTemp As Double

    Dim dTempValue As Double
    Dim lNewYSuperBlockID As Integer
    Dim lNewXSuperBlockID As Integer

    sOriginalErrorLocation = aclsErrorReport.ErrorLocation
    aclsErrorReport.ErrorLocation = sOriginalErrorLocation & "\CalculateInverseDistanceValues"

    'Configure the data input file per the model run that is to 'occur with these parameters
    Call WriteInverseDistanceParametersToFile(abThreeDimensional, aclsGeospatialParameters, alNumX, alNumY, adXBegin, adYBegin, aclsErrorReport)

    ' Without the parameter file the run cannot be configured, so the sub returns with the
    ' reported error.
    If aclsErrorReport.ErrorID <> 0 Then
        Exit Sub
    End If

    ' The file read below is the one in the SADA directory named id.out.
    Call DoInvDist()

    'Read the output file for the model run.
    If alYSuperBlockID = 0 Then
        ' A super block ID of 0 is treated as 1, so a call that covers the grid without super
        ' blocks writes from the start of the layer.
        lNewYSuperBlockID = 1
    Else
        lNewYSuperBlockID = alYSuperBlockID
    End If

    If alXSuperBlockID = 0 Then
        lNewXSuperBlockID = 1
    Else
        lNewXSuperBlockID = alXSuperBlockID
    End If

    ' Fixed file number 1; the handler closes it as well if reading fails.
    FileOpen(1, SADADirectoryLocation() & "\id.out", OpenMode.Input)

    ' Worked index for a 10 by 8 grid, 4-block super blocks, layer 2, Y super block 2, X super
    ' block 3, row 1 column 1: 80 + 40 + 0 + 8 + 1 = 129. That is global row 5, column 9 of layer
    ' 2.
    For lRow = 1 To alNumY
        For lCol = 1 To alNumX

            'Set positional data for the simulation
            lOneBasedIndexValue = (aclsGeospatialParameters.Layers.LayerBeingInterpolatedID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (lNewYSuperBlockID - 1) * _
                              (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (lRow - 1) * alTotalNumberOfXBlocks + _
                              (lNewXSuperBlockID - 1) * alNumberOfBlocksInASuperBlockInOneDirection + lCol

            ' Records must arrive row by row with X fastest, matching these loops. Each record's
            ' coordinates are read and discarded; only its value is kept.
            Input(1, dXTemp)
            Input(1, dYTemp)
            Input(1, dZTemp)

            Input(1, adInverseDistanceResults(lOneBasedIndexValue))

            'Post process the inverse distance grid value per LISA protocol.
            If adInverseDistanceResults(lOneBasedIndexValue) = -999 Then
                ' A -999 read from the file is stored as -1.0E+20, so later code only sees the
                ' latter value.
                adInverseDistanceResults(lOneBasedIndexValue) = -1.0E+20
            End If
        Next lCol
    Next lRow
    ' Closed before restoring the location so the next routine can reuse file number 1.
    Call FileClose(1)

    aclsErrorReport.ErrorLocation = sOriginalErrorLocation

    GoTo Exit_Procedure

ErrorHandler:
    Call FileClose(1)
    aclsErrorReport.ErrorDescription = Err.Description
    aclsErrorReport.ErrorID = Err.Number
Exit_Procedure:
End Sub


''' <summary>
''' Gathers the window's include flags into a dense 1-based array, computes the chosen statistic,
''' then scatters the results back into adFullSetOfEstimatedValues with the same index formula. abOk
''' comes back from the statistics routine.
''' </summary>
Public Sub CalculateLISAValues(ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adData() As Double, ByRef alNumX As Integer, ByRef alNumY As Integer, _
                               ByRef adXBegin As Double, ByRef adYBegin As Double, ByRef adXSize As Double, ByRef adYSize As Double, _
                               ByRef alLISAModelChoice As Integer, ByRef adLISASearchRadius As Double, ByRef acolLayer As colLayer, ByRef alLISAMaxCorrectionFactor As Integer, _
                               ByRef alYSuperBlockID As Integer, ByRef alXSuperBlockID As Integer, ByRef alNumberOfBlocksInASuperBlockInOneDirection As Integer, ByRef alTotalNumberOfXBlocks As Integer, ByRef alTotalNumberOfYBlocks As Integer, _
                               ByRef abFullSetOfIncludeBlocks() As Boolean, ByRef adFullSetOfEstimatedValues() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef abOk As Boolean)

    'Calculates the LISA values

    Dim lCol As Integer
    Dim lRow As Integer
    Dim alCellNum() As Boolean
    Dim clsSADAConstants As New clsSADAConstants
    Dim alLayer() As Double

    Dim clsStatistics As New FSERAv5.Statistics
    Dim lGridSize As Integer
    Dim lErrorNumber As Integer
    Dim adLISAQValues() As Double

    Dim sOriginalErrorLocation As String
    Dim lNumLayers As Integer
    Dim lLayer As Integer
    Dim lCell As Integer
    Dim lArrayIndex As Integer

    Dim lNewYSuperBlockID As Integer
    Dim lNewXSuperBlockID As Integer

    ' Cleared first so the caller sees 0 unless this call fails.
    aclsErrorReport.ErrorID = 0

    On Error GoTo ErrorHandler

    sOriginalErrorLocation = aclsErrorReport.ErrorLocation
    aclsErrorReport.ErrorLocation = sOriginalErrorLocation & "\CalculateLISAValues"

    'Need to reset Find Hot Spot to this version of the grid to save correctly.
    If alYSuperBlockID = 0 Then
        ' Same zero-as-one rule as for inverse distance, so the window offsets start at the
        ' layer's first block.
        lNewYSuperBlockID = 1
    Else
        lNewYSuperBlockID = alYSuperBlockID
    End If

    If alXSuperBlockID = 0 Then
        lNewXSuperBlockID = 1
    Else
        lNewXSuperBlockID = alXSuperBlockID
    End If

    ' Number of cells in this window; the dense arrays below are 1-based with this upper bound.
    lGridSize = alNumX * alNumY

    ReDim adLISAQValues(lGridSize)
    ReDim alCellNum(lGridSize)
    lCell = 0
    ' lCell runs row by row with columns fastest, matching the order of adLISAQValues. In a 4 by 3
    ' window, row 2 column 1 is cell 5.
    For lRow = 1 To alNumY
        For lCol = 1 To alNumX
            'Get a 1D subset for LISA simulation

            'Set positional data for the simulation
            lArrayIndex = (acolLayer.LayerBeingInterpolatedID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (lNewYSuperBlockID - 1) * _
                          (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (lRow - 1) * alTotalNumberOfXBlocks + _
                          (lNewXSuperBlockID - 1) * alNumberOfBlocksInASuperBlockInOneDirection + lCol
            lCell = lCell + 1
            alCellNum(lCell) = abFullSetOfIncludeBlocks(lArrayIndex)

        Next lCol
    Next lRow

    ' If the choice matches no case, the scatter loop below writes the zeros that ReDim left in
    ' adLISAQValues.
    Select Case alLISAModelChoice
        Case clsGeospatialConstants.UseMoransI
            ReDim alLayer(1)
            alLayer(1) = acolLayer.LayerBeingInterpolated.VerticalInterpolationPoint
            Call clsStatistics.ReturnLISAMoransI3D(adX, adY, adZ, adData, alNumX, alNumY, alLayer, adXSize, adYSize, adXBegin, adYBegin, alCellNum, adLISASearchRadius, adLISAQValues, abOk)
        Case clsGeospatialConstants.UseRipleysK
            ' Ripley's K gets every layer's vertical point, the layer ID and the full inclusion
            ' array. The other two statistics get only the current layer and the window's flags.
            ReDim alLayer(acolLayer.NumberOfLayers)
            For lLayer = 1 To acolLayer.NumberOfLayers
                alLayer(lLayer) = acolLayer.Item(lLayer).VerticalInterpolationPoint
            Next lLayer
            Call clsStatistics.ReturnRipleysK3D(adX, adY, adZ, alNumX, alNumY, alLayer, acolLayer.LayerBeingInterpolatedID, adXSize, adYSize, adXBegin, adYBegin, abFullSetOfIncludeBlocks, adLISASearchRadius, adLISAQValues, abOk)

        Case clsGeospatialConstants.UseGearysC
            ReDim alLayer(1)
            alLayer(1) = acolLayer.LayerBeingInterpolated.VerticalInterpolationPoint
            Call clsStatistics.ReturnLISAGearysC3D(adX, adY, adZ, adData, alNumX, alNumY, alLayer, adXSize, adYSize, adXBegin, adYBegin, alCellNum, adLISASearchRadius, adLISAQValues, abOk)
    End Select

    ' Scatter loop: it recomputes the same index as the gather loop so each result returns to the
    ' block it came from.
    lCell = 0
    For lRow = 1 To alNumY
        For lCol = 1 To alNumX
            'Get a 1D subset for LISA simulation

            'Set positional data for the simulation
            lArrayIndex = (acolLayer.LayerBeingInterpolatedID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (lNewYSuperBlockID - 1) * _
                          (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (lRow - 1) * alTotalNumberOfXBlocks + _
                          (lNewXSuperBlockID - 1) * alNumberOfBlocksInASuperBlockInOneDirection + lCol
            lCell = lCell + 1
            'set original map values
            adFullSetOfEstimatedValues(lArrayIndex) = adLISAQValues(lCell)
        Next lCol
    Next lRow

    ' Releases the statistics object and restores the caller's location before leaving.
    clsStatistics = Nothing
    aclsErrorReport.ErrorLocation = sOriginalErrorLocation
    clsSADAConstants = Nothing

    GoTo Exit_Procedure

ErrorHandler:
    clsSADAConstants = Nothing
    aclsErrorReport.ErrorDescription = Err.Description
    aclsErrorReport.ErrorID = Err.Number
Exit_Procedure:
End Sub


End Module
