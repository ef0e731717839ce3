' Chooses new sample locations one at a time on a grid, driven by a pooled multi-chemical risk
' map. It builds the grid's inclusion masks and the set of qualifying nodes, then repeats a loop.
' Each pass recomputes the risk map with PooledRiskMap, picks the available node with the highest
' mapped value, breaking ties through the statistics object, and simulates a sample there with
' SimulateASampleOnAGrid. The new locations are appended both to the growing simulated data pool
' and to the caller's adNewX/Y/Z output, and nodes too close to them are removed from
' availability. Errors travel through aclsErrorReport: each helper call is followed by an ErrorID
' check that unloads the progress form and leaves the routine, and ErrorID -1 marks a user cancel.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Module modGeneralModeling
	
    Public Sub CalculateSamplesForPooledData(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsStoredModelResults As clsStoredModelResults, ByVal aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef aclsRiskParameters As clsRiskParameters, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abThreeDimensional As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, ByRef alNumberofNewSamples As Integer, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef alNumberOfData As Integer, ByRef asContaminantNames() As String, ByRef abLogTransformed() As Boolean, ByRef acolLayers As colLayer, ByRef acolVariographySets As colVariographySets, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abCoreSample As Boolean, ByRef abMinimumSeparationCriteria As Boolean, ByRef adMinimumSeparationDistance As Double, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef alNewSamplingChoice As Integer, ByRef alNumberofSuccessfulNewSamples As Integer, ByRef aclsSampleDesignParameters As clsSampleDesignParameters, ByRef adLastSimulatedMap() As Double, ByRef abIncludeBlock() As Boolean, ByRef adPointValues() As Double, ByRef abIncludePoint() As Boolean, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgress As frmAdvancedProgress)
		
		Dim j As Integer
		Dim afVerticalInterpolationPoint() As Double
		Dim abNodeIsPreviouslyAvailable() As Boolean
		Dim alNumberOfAvailableNodes As Integer
		Dim alNumberOfQualifyingChemicals As Integer
		Dim alQualifyingChemicals() As Integer
		Dim i As Integer
		Dim alNumberOfSimulatedSamples As Integer
		Dim alNumberOfPointsSharingTheSimulatedValue As Integer
		Dim alPointsSharingTheSimulatedValue() As Integer
		Dim adLastSimulatedMaximumValue As Double
		Dim alRow As Integer
		Dim alColumn As Integer
		Dim alLayer As Integer
		Dim abIsIncludedPoint() As Boolean
		Dim lCount As Integer
		Dim alLayerIncrementer As Integer
		Dim alColumnIncrementer As Integer
        Dim aclsGeospatialParameters As clsGeospatialParameters
		Dim clsSADAConstants As New clsSADAConstants
		
		On Error GoTo ErrorHandler
		
        Dim alTotalNumberOfNewLocations As Integer
        Dim adNewSampleX() As Double
        Dim adNewSampleY() As Double
        Dim adNewSampleZ() As Double
        Dim adNewSampleValues() As Double
        Dim alNumberOfLayersSimulatedNextTo As Integer
        Dim alLayersSimulatedNextTo() As Integer
        Dim alNumberOfGridRows As Integer
        Dim alNumberOfGridColumns As Integer
        Dim alNumberOfLayersInGrid As Integer
        Dim dX0 As Double
        Dim dY0 As Double
        Dim dXsize As Double
        Dim dYsize As Double
        Dim abFirstTimeThrough As Boolean
        Dim adSimulatedX() As Double
        Dim adSimulatedY() As Double
        Dim adSimulatedZ() As Double
        Dim adSimulatedValues() As Double
        Dim alNumberOfNewLocations As Integer
        Dim alWinningPoint As Integer
        Dim dWeights() As Double
        Dim adWeights() As Double
        Dim adQualifyingChemicalValues() As Double
        Dim afrmSampleProgress As frmProgress
        ' The caller's error location is saved so it can be restored on a normal exit, while this
        ' routine's name is appended for the duration of the run.
        Dim sPreviousErrorLocation As String = aclsErrorReport.ErrorLocation

        aclsErrorReport.ErrorLocation = sPreviousErrorLocation & "\CalculateSamplesForPooledData"
		
		alNumberOfGridColumns = acolGeospatialParameters.Item(CStr(alChemicalID)).GridDefinition.NumberOfX
		alNumberOfGridRows = acolGeospatialParameters.Item(CStr(alChemicalID)).GridDefinition.NumberOfY
		alNumberOfLayersInGrid = acolGeospatialParameters.Item(CStr(alChemicalID)).Layers.NumberOfLayers
		dX0 = acolGeospatialParameters.Item(CStr(alChemicalID)).GridDefinition.Xbegin
		dY0 = acolGeospatialParameters.Item(CStr(alChemicalID)).GridDefinition.Ybegin

        ' The map holds one value per grid node, and its upper bound equals the node count, so it
        ' is used with indexes starting at 1. For example, 10 columns, 8 rows and 2 layers give
        ' indexes 1 to 160.
        ReDim adLastSimulatedMap(alNumberOfGridColumns * alNumberOfGridRows * alNumberOfLayersInGrid)
		dXsize = acolGeospatialParameters.Item(CStr(alChemicalID)).GridDefinition.XSize
        dYsize = acolGeospatialParameters.Item(CStr(alChemicalID)).GridDefinition.YSize
		
		' One weight slot per data point, with indexes starting at 1 to match the data arrays.
		ReDim dWeights(alNumberOfData)
		
		aclsGeospatialParameters = acolGeospatialParameters.Item(CStr(alChemicalID))
		
		
		'UPGRADE_NOTE: Object aclsISAAC may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Dim aclsISAAC As New FSERAv5.Statistics
		
		' Layer keys are the layer numbers as strings, so element i holds layer i's vertical
		' interpolation point. The array is only read by the tie-breaker to place nodes
		' vertically.
		ReDim afVerticalInterpolationPoint(alNumberOfLayersInGrid)
		For i = 1 To alNumberOfLayersInGrid
			afVerticalInterpolationPoint(i) = aclsGeospatialParameters.Layers.Item(CStr(i)).VerticalInterpolationPoint
		Next 


        '   Determine cells in which to simulate a sample
        '   -------------------------------------------
        afrmSampleProgress = New frmProgress
        With afrmSampleProgress
            ' The progress range runs from 0 to the requested sample count, so each pass of the
            ' sample loop advances it by one.
            .ShowTheForm(True, "Preparing sample design...", 0, alNumberofNewSamples, "Please wait", 1, 1, "Please wait", 1, 1, "")
        End With

        ' This sets the block mask abIncludeBlock and the per-point mask abIsIncludedPoint that
        ' the node selection and simulation steps below depend on.
        ConfigureSpatialInclusions(13, adX, adY, adZ, acolLayers, acolGeospatialParameters.Item(CStr(alChemicalID)).GridDefinition, abIncludeBlock, abIsIncludedPoint, aclsErrorReport, aclsDataQueryTools.MediaData, 14)
        With afrmSampleProgress
            ' The Then branch is left empty on purpose: only a nonzero ErrorID does anything, and
            ' in that case the form is closed and the routine returns without restoring
            ' ErrorLocation.
            If aclsErrorReport.ErrorID = 0 Then
            Else
                If Not (afrmSampleProgress Is Nothing) Then
                    With afrmSampleProgress
                        .UnloadTheForm()
                    End With
                End If
                Exit Sub
            End If
        End With

        ' This fills abNodeIsPreviouslyAvailable, one flag per node in the same flat order as
        ' adLastSimulatedMap, and sets alNumberOfAvailableNodes. Only nodes flagged here can ever
        ' win a sample.
        IdentifyQualifyingSampleNodes(acolGeospatialParameters.Item(CStr(alChemicalID)), abIncludeBlock, alNumberOfAvailableNodes, abNodeIsPreviouslyAvailable, abMinimumSeparationCriteria, alNumberOfData, abUseOnlySelectedDataForInterpolation, adX, adY, adZ, abIsIncludedPoint, True, adMinimumSeparationDistance, aclsErrorReport)

        With afrmSampleProgress
            If aclsErrorReport.ErrorID = 0 Then
            Else
                If Not (afrmSampleProgress Is Nothing) Then
                    With afrmSampleProgress
                        .UnloadTheForm()
                    End With
                End If
                Exit Sub
            End If
        End With

        '   Build sample design
        '   -------------------
        If alNumberOfAvailableNodes > 0 Then
            '   There are qualifying grid nodes to consider
            '   -------------------------------------------
            BuildThePooledDataChemicalIDArrayForRisk(aclsDataQueryTools.SADAFile, aclsRiskParameters.RadId, aclsRiskParameters.CarcId, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsDataQueryTools.MediaData, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, alNumberOfQualifyingChemicals, alQualifyingChemicals)
            ' Sized to the qualifying chemical count that the previous call returned, with indexes
            ' starting at 1.
            ReDim adQualifyingChemicalValues(alNumberOfQualifyingChemicals)

            '   Determine the original values at the sample locations
            '   -----------------------------------------------------
            ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(dWeights, adX, adY, adZ, abIsIncludedPoint, adSimulatedValues, adSimulatedX, adSimulatedY, adSimulatedZ, abUseOnlySelectedDataForInterpolation, alNumberOfSimulatedSamples, aclsErrorReport)


            ' Running offset into the caller's adNewX/Y/Z output. It advances only after each pass
            ' has copied its locations.
            alTotalNumberOfNewLocations = 0

            ' Each pass places at most one sample node, although a core sample can produce several
            ' locations. The loop can end early when no nodes remain available.
            For j = 1 To alNumberofNewSamples

                'update the progress screen
                With afrmSampleProgress
                    .UpdateTheForm("Sample " & j, j, "Please wait", 1, "Please wait", 1, "Sample " & j & " of " & alNumberofNewSamples)

                    ' A cancel is reported to the caller as ErrorID -1.
                    If .ProcessWasCanceled Then
                        .UnloadTheForm()
                        aclsErrorReport.ErrorID = -1
                        Exit Sub
                    End If
                End With

                ' The pooled risk map is rebuilt into adLastSimulatedMap at the start of every
                ' pass, so the winner search below always sees the current map. abFirstTimeThrough
                ' starts as False and is handed back and forth across the calls.
                Call PooledRiskMap(aclsResultDocumentation, aclsDataQueryTools, 13, alChemicalID, adX, adY, adZ, asContaminantNames, abUseOnlySelectedDataForInterpolation, acolGeospatialParameters, acolVariographySets, aclsRiskParameters, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, adLastSimulatedMap, abIncludeBlock, adPointValues, abIncludePoint, alNumberOfData, acolLayers, adWeights, abFirstTimeThrough, abLogTransformed, aclsRemedialDesign, aclsErrorReport, afrmProgress, aStatusBar, "(Sample " & j & " of " & alNumberofNewSamples & ")")
                With afrmSampleProgress
                    If aclsErrorReport.ErrorID = 0 Then
                    Else
                        If Not (afrmSampleProgress Is Nothing) Then
                            With afrmSampleProgress
                                .UnloadTheForm()
                            End With
                        End If
                        ' The cursor is reset only on this error path and on the later
                        ' PooledRiskMap error paths.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                End With
                '   finds a winner one node at a time and records it when added to the list
                '   -----------------------------------------------------------------------
                adLastSimulatedMaximumValue = -1.0E+20
                ' lCount rebuilds the flat node index with layer outermost, then row, then column,
                ' so index = (layer-1)*rows*cols + (row-1)*cols + column. With 10 columns and 8
                ' rows, layer 2, row 3, column 4 gives 80+20+4 = 104. This order must match both
                ' adLastSimulatedMap and the decoding done by
                ' CalculateRowColumnAndLayerGivenArrayIndex.
                lCount = 0

                For alLayerIncrementer = 1 To alNumberOfLayersInGrid
                    For i = 1 To alNumberOfGridRows
                        For alColumnIncrementer = 1 To alNumberOfGridColumns
                            lCount = lCount + 1
                            If abNodeIsPreviouslyAvailable(lCount) Then
                                ' If it is equivalent or higher than the last one, do something, otherwise ignor it
                                If (adLastSimulatedMaximumValue <= adLastSimulatedMap(lCount)) Then
                                    'If it is higher than the last one, then reset the node count and record it.
                                    If adLastSimulatedMaximumValue < adLastSimulatedMap(lCount) Then
                                        adLastSimulatedMaximumValue = adLastSimulatedMap(lCount)
                                        alNumberOfPointsSharingTheSimulatedValue = 1
                                        ReDim alPointsSharingTheSimulatedValue(alNumberOfPointsSharingTheSimulatedValue)
                                        alPointsSharingTheSimulatedValue(1) = lCount
                                        'Otherwise, increment the node count and record the node.
                                    Else
                                        alNumberOfPointsSharingTheSimulatedValue = alNumberOfPointsSharingTheSimulatedValue + 1
                                        ReDim Preserve alPointsSharingTheSimulatedValue(alNumberOfPointsSharingTheSimulatedValue)
                                        alPointsSharingTheSimulatedValue(alNumberOfPointsSharingTheSimulatedValue) = lCount
                                    End If
                                End If
                            End If
                        Next alColumnIncrementer
                    Next i
                Next alLayerIncrementer


                '    If the number of nodes that share the simulated value is greater than 1, then chose a winner based on
                '  the tie breaker type.

                If alNumberOfPointsSharingTheSimulatedValue > 1 Then
                    ' The seed is offset by the pass number j, so each pass gets a different but
                    ' repeatable tie-break. For example, seed 100 gives 101 on the first sample
                    ' and 102 on the second.
                    aclsISAAC.SampleDesignFindAWinner3D(aclsSampleDesignParameters.TieBreaker, alPointsSharingTheSimulatedValue, abIncludeBlock, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, afVerticalInterpolationPoint, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.GridDefinition.Xbegin, aclsGeospatialParameters.GridDefinition.Ybegin, adSimulatedX, adSimulatedY, adSimulatedZ, CDbl(aclsSampleDesignParameters.TieBreakerSeed + j), alWinningPoint)
                Else
                    ' With a single top node there is no tie to break, so that node's flat index
                    ' wins directly.
                    alWinningPoint = alPointsSharingTheSimulatedValue(1)
                End If

                ' The flat index is converted back to row, column and layer using the same column
                ' and row counts that drove the scan above. SimulateASampleOnAGrid then places the
                ' sample at that cell and returns its locations in adNewSample*.
                CalculateRowColumnAndLayerGivenArrayIndex(alWinningPoint, alNumberOfGridColumns, alNumberOfGridRows, alRow, alColumn, alLayer)


                '   Calculates one set of data nodes given one node
                '   -----------------------------------------------
                SimulateASampleOnAGrid(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, adLastSimulatedMap, 14, aclsGeospatialParameters, acolVariographySets, abLogTransformed(alChemicalID), abThreeDimensional, alRow, alColumn, alLayer, abCoreSample, abIncludeBlock, adSimulatedX, adSimulatedY, adSimulatedZ, adSimulatedValues, False, True, alNumberOfNewLocations, adNewSampleX, adNewSampleY, adNewSampleZ, adNewSampleValues, aclsErrorReport, alChemicalID, afrmProgress)
                '  Resize the coordinate and values field and add the new samples
                '   --------------------------------------------------------------
                ReDim Preserve adNewX(alTotalNumberOfNewLocations + alNumberOfNewLocations)
                ' The output arrays grow by this pass's location count, starting past the running
                ' total. With 3 locations recorded and 2 new ones, they are resized to 5 and slots
                ' 4 and 5 are filled.
                ReDim Preserve adNewY(alTotalNumberOfNewLocations + alNumberOfNewLocations)
                ReDim Preserve adNewZ(alTotalNumberOfNewLocations + alNumberOfNewLocations)

                ' The simulated pool grows the same way, so later passes of SimulateASampleOnAGrid
                ' receive the earlier new samples together with the original data.
                ReDim Preserve adSimulatedX(alNumberOfSimulatedSamples + alNumberOfNewLocations)
                ReDim Preserve adSimulatedY(alNumberOfSimulatedSamples + alNumberOfNewLocations)
                ReDim Preserve adSimulatedZ(alNumberOfSimulatedSamples + alNumberOfNewLocations)
                ReDim Preserve adSimulatedValues(alNumberOfSimulatedSamples + alNumberOfNewLocations)

                ' Both offsets (alNumberOfSimulatedSamples and alTotalNumberOfNewLocations) must
                ' still hold their old values during this copy. They are advanced only after the
                ' copy finishes.
                For i = 1 To alNumberOfNewLocations
                    adSimulatedX(alNumberOfSimulatedSamples + i) = adNewSampleX(i)
                    adSimulatedY(alNumberOfSimulatedSamples + i) = adNewSampleY(i)
                    adSimulatedZ(alNumberOfSimulatedSamples + i) = adNewSampleZ(i)
                    adSimulatedValues(alNumberOfSimulatedSamples + i) = adNewSampleValues(i)

                    adNewX(alTotalNumberOfNewLocations + i) = adNewSampleX(i)
                    adNewY(alTotalNumberOfNewLocations + i) = adNewSampleY(i)
                    adNewZ(alTotalNumberOfNewLocations + i) = adNewSampleZ(i)
                Next i


                '   Set the tables
                '   --------------

                ' Screen Nodes
                alNumberOfSimulatedSamples = alNumberOfSimulatedSamples + alNumberOfNewLocations
                ' This counter is ByRef and is never reset here, so it adds to whatever value the
                ' caller passed in. It counts sample nodes, not locations.
                alNumberOfSuccessfulNewSamples = alNumberOfSuccessfulNewSamples + 1

                ' The elements of the arrays
                alNumberOfLayersSimulatedNextTo = 0
                alNumberOfLayersSimulatedNextTo = 0
                ' If this design style requires that we look for polygons of analysis, then find all
                If abCoreSample Then
                    ' For a core sample, every interpolated layer whose polygon contains the first
                    ' new location's X and Y is recorded. Layer keys are again the layer numbers
                    ' as strings.
                    For i = 1 To acolLayers.Count
                        If acolLayers.Item(CStr(i)).Interpolate Then
                            If IsAnIncludedPointBasedOnCurrentPolygonStructures(adNewSampleX(1), adNewSampleY(1), acolLayers.Item(CStr(i)).PolygonLevel) Then
                                alNumberOfLayersSimulatedNextTo = alNumberOfLayersSimulatedNextTo + 1
                                ReDim Preserve alLayersSimulatedNextTo(alNumberOfLayersSimulatedNextTo)
                                alLayersSimulatedNextTo(alNumberOfLayersSimulatedNextTo) = i
                            End If
                        End If
                    Next i
                    'Else, just add the current layer
                Else
                    ' Without core sampling, the list holds only the layer of the winning node.
                    alNumberOfLayersSimulatedNextTo = 1
                    ReDim alLayersSimulatedNextTo(alNumberOfLayersSimulatedNextTo)
                    alLayersSimulatedNextTo(alNumberOfLayersSimulatedNextTo) = alLayer
                End If

                ' The output offset now moves past this pass's locations, ready for the next pass.
                alTotalNumberOfNewLocations = alTotalNumberOfNewLocations + alNumberOfNewLocations

                '   Eliminate the nodes that have buddies from the set of qualifying nodes
                '   ---------------------------------------------------------------------
                IdentifyNewlyDisqualifiedNodes(aclsGeospatialParameters, abNodeIsPreviouslyAvailable, adNewSampleX, adNewSampleY, adNewSampleZ, abMinimumSeparationCriteria, adMinimumSeparationDistance, alNumberOfAvailableNodes, aclsErrorReport)

                ' IdentifyNewlyDisqualifiedNodes has just cleared availability for nodes that
                ' break the separation rule against the new locations and has lowered
                ' alNumberOfAvailableNodes. An error from that call ends the run here.
                With afrmSampleProgress
                    If aclsErrorReport.ErrorID = 0 Then
                    Else
                        If Not (afrmSampleProgress Is Nothing) Then
                            With afrmSampleProgress
                                .UnloadTheForm()
                            End With
                        End If
                        Exit Sub
                    End If
                End With

                'see if we have enough qualifying points for new samples
                If alNumberOfAvailableNodes = 0 Then
                    ' The inner test repeats the outer one. In practice it runs only when nodes
                    ' run out before the last requested sample. If they run out on the last pass,
                    ' the loop simply finishes and the final map is built after it.
                    If alNumberOfAvailableNodes = 0 And j <> alNumberofNewSamples Then
                        ' The message reports how many sample nodes were placed, using the
                        ' accumulated success count.
                        MsgBox("Given the conditions of the new sampling scheme, there are no more qualifying grid points available to use as new sample locations. There have been " & alNumberOfSuccessfulNewSamples & " sample location(s) identified.")

                        'update the progress screen
                        With afrmSampleProgress
                            .UpdateTheForm("Building final prediction map...", j, "Please wait", 1, "Please wait", 1, "Sample " & j & " of " & alNumberofNewSamples)

                            If .ProcessWasCanceled Then
                                .UnloadTheForm()
                                aclsErrorReport.ErrorID = -1
                                Exit Sub
                            End If
                        End With


                        ' Rebuilds the risk map one more time before the early return, mirroring
                        ' the final map step after the loop.
                        Call PooledRiskMap(aclsResultDocumentation, aclsDataQueryTools, 13, alChemicalID, adX, adY, adZ, asContaminantNames, abUseOnlySelectedDataForInterpolation, acolGeospatialParameters, acolVariographySets, aclsRiskParameters, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, adLastSimulatedMap, abIncludeBlock, adPointValues, abIncludePoint, alNumberOfData, acolLayers, adWeights, abFirstTimeThrough, abLogTransformed, aclsRemedialDesign, aclsErrorReport, afrmProgress, aStatusBar, "(Sample " & j & " of " & alNumberofNewSamples & ")")
                        With afrmSampleProgress
                            If aclsErrorReport.ErrorID = 0 Then
                            Else
                                If Not (afrmSampleProgress Is Nothing) Then
                                    With afrmSampleProgress
                                        .UnloadTheForm()
                                    End With
                                End If
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        End With
                        If Not (afrmSampleProgress Is Nothing) Then
                            afrmSampleProgress.UnloadTheForm()
                        End If
                        ' On this early-exit path, ErrorLocation is restored here and the routine
                        ' returns before the shared cleanup at the end.
                        aclsErrorReport.ErrorLocation = sPreviousErrorLocation
                        Exit Sub
                    End If
                End If
            Next j

            With afrmSampleProgress
                ' After a completed For loop, j is one past the requested count, and that value is
                ' passed as the progress position.
                .UpdateTheForm("Building final prediction map...", j, "Please wait", 1, "Please wait", 1, "(Building final prediction map)")

                If .ProcessWasCanceled Then
                    .UnloadTheForm()
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If
            End With
            ' This final PooledRiskMap call leaves adLastSimulatedMap holding the map computed
            ' after the last sample was placed.
            Call PooledRiskMap(aclsResultDocumentation, aclsDataQueryTools, 13, alChemicalID, adX, adY, adZ, asContaminantNames, abUseOnlySelectedDataForInterpolation, acolGeospatialParameters, acolVariographySets, aclsRiskParameters, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, adLastSimulatedMap, abIncludeBlock, adPointValues, abIncludePoint, alNumberOfData, acolLayers, adWeights, abFirstTimeThrough, abLogTransformed, aclsRemedialDesign, aclsErrorReport, afrmProgress, aStatusBar, "(Building final prediction map)")
            With afrmSampleProgress
                If aclsErrorReport.ErrorID = 0 Then
                Else
                    If Not (afrmSampleProgress Is Nothing) Then
                        With afrmSampleProgress
                            .UnloadTheForm()
                        End With
                    End If
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            End With
        Else
            ' Reached when no grid node qualified at the start, so no samples are placed and the
            ' output arrays are left untouched.
            MsgBox("Given the conditions of the new sampling scheme, there are no qualifying grid points available to use as new sample locations.")
            If Not (afrmSampleProgress Is Nothing) Then
                afrmSampleProgress.UnloadTheForm()
            End If
        End If

        ' Every path that reaches this point calls UnloadTheForm here, including the
        ' no-qualifying-node branch, which has already unloaded the form once.
        afrmSampleProgress.UnloadTheForm()

        ' On a normal exit, the caller's error location comes back only after all helpers have
        ' finished.
        aclsErrorReport.ErrorLocation = sPreviousErrorLocation


        Exit Sub
' Any runtime error jumps here. The form is unloaded if it exists, and the error text and number
' are copied into the report for the caller to check.
ErrorHandler: 
        If Not (afrmSampleProgress Is Nothing) Then
            afrmSampleProgress.UnloadTheForm()
        End If

        aclsErrorReport.ErrorDescription = Err.Description
        ' ErrorLocation is not restored on this path, so it still ends with this routine's name.
        aclsErrorReport.ErrorID = Err.Number
		
    End Sub
End Module
