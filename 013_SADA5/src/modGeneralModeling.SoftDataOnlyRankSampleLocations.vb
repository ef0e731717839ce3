' Picks new sampling locations one at a time on a layered grid of modeled values, where each pick
' adds only simulated soft data. Both subs load the grid definition, layers and per-node estimates
' from either a stored model result or a user-defined grid. They then flag the included blocks and
' ask IdentifyQualifyingSampleNodes which nodes may receive a sample. For each requested sample
' they rank the qualifying nodes, break ties with a seeded tie breaker, and simulate the pick with
' SimulateASampleOnAGrid. Each pick is appended to the outputs and to the running soft-data lists,
' and IdentifyNewlyDisqualifiedNodes then removes nodes before the next ranking. The first sub
' favours the highest estimate, and the second favours the estimate closest to the decision goal
' at the node's depth.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Web
Partial Module modGeneralModeling
	
	''' <summary>
	''' Chooses up to alNumberofNewSamples locations by repeatedly taking the qualifying node with
	''' the largest estimate. Results come back through adNewX, adNewY and adNewZ, which are 1-based
	''' with slot 0 unused, and through alNumberofSuccessfulNewSamples. Failures are reported in
	''' aclsErrorReport rather than raised, so callers must check ErrorID after the call.
	''' </summary>
	Public Sub CalculateEstimateRankForSoftDataOnlySampleLocations(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsStandardUserDefinedGrid As clsStandardUserGridModel, ByRef aclsSimpleSpatialModelResults As clsSimpleSpatialModelResult, ByRef abUseStoreModel As Boolean, ByRef abCore As Boolean, ByRef abMinimumSeparationCriteria As Boolean, ByRef adMinimumSeparationDistance As Double, ByRef acolLayers As colLayer, ByRef alNumberofNewSamples As Integer, ByRef alNumberofSuccessfulNewSamples As Integer, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef adTheEstimates() As Double, ByRef abIncludeBlock() As Boolean, ByRef aclsSampleDesignParameters As clsSampleDesignParameters, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef aclsErrorReport As clsErrorReport, ByRef alChemicalID As Integer, ByRef afrmProgress As frmAdvancedProgress, ByRef aclsSADAConstants As clsSADAConstants)
		
		Dim theStatistics As FSERAv5.Statistics

		Dim adTheCorrelationVariables() As Double
		Dim alNumberofVariables As Integer
		Dim adTheTemporaryXDistances() As Double
		Dim adTheTemporaryYDistances() As Double

		Dim adTheWinners() As Double
		Dim alWinningIndex As Integer
		Dim alTemporaryXIndex As Integer
		Dim alTemporaryYIndex As Integer
		Dim alTemporaryLayerIndex As Integer
		Dim adTheXDistances() As Double
		Dim adTheYDistances() As Double
		Dim adTheCorrelationParameters() As Double
		Dim abValuesAreKnown() As Boolean
		Dim aclsGeospatialParameters As New clsGeospatialParameters
		
		Dim adTheVerticalInterpolationPoints() As Double
		
		Dim lLayer As Integer
		Dim lCol As Integer
		Dim lRow As Integer
		
		Dim abLogicallyAdjacent() As Boolean
		
		Dim dThreshold As Double
		Dim afrmTheProgress As frmProgress
		
		Dim alNumberofRows As Integer
		Dim alNumberOfColumns As Integer
		Dim alNumberofLayers As Integer
		Dim alPreviousSampleNumber As Integer
		Dim alCurrentNumberofSampleLocations As Integer
		Dim alPreviousSoftCount As Integer
		Dim alTiedNodeIndex() As Integer
		Dim aclsVariogramSets As colVariographySets 'the collection of variograms
		Dim lCounter1 As Integer
		Dim lNumberOfTiedNodes As Integer
		Dim lSampleCounter As Integer
		
		
		Dim adEastings() As Double
		Dim adNorthings() As Double
		Dim lWinningLayerIndex As Integer
		Dim adLayerNumber() As Double
		Dim lCounter2 As Integer
		Dim lCounter3 As Integer
		Dim dTheHoldValue As Double
		Dim lCounter4 As Integer
		Dim lTheTieBreaker As Integer
		Dim lNumberOfUnknowns As Integer
		Dim lNumSoftDataAtNewLocs As Integer
		Dim adNewNorthings() As Double
		Dim adNewWeights() As Double
		
		Dim adNewEastings() As Double
		Dim adNewSampleX() As Double
		Dim adNewSampleY() As Double
		Dim adNewSampleZ() As Double
		Dim bTheCensoredDataFlag As Boolean
		Dim dTempValue As Double
		Dim aclsGeospatialParametersInternal As clsGeospatialParameters
		Dim vDimensionChooser As vbOpenGL.VBOpenGL
		
        On Error GoTo ErrorHandler
		
		Dim lCorrelationCounter As Integer
		Dim dCorrelationLength As Double
		Dim lMaximumNumberofSoftSamples As Integer
		Dim adTheValues() As Double
		Dim adTheData() As Double
		
		Dim alNumberOfSoftSamples As Integer
		Dim adNewValues() As Double
		Dim adNewData() As Double
		
		Dim sPreviousErrorLocation As String
				
		' Appends this routine's name to the error location path with a backslash, so a failure in
		' a helper reports the full call chain; the saved value is put back at the normal end.
		sPreviousErrorLocation = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = sPreviousErrorLocation & "\" & "CalculateEstimateRankForSoftDataOnlySampleLocations"
		
		lMaximumNumberofSoftSamples = 13
		
		' Reset before any early exit, so a caller never sees a count left over from an earlier
		' run.
		alNumberofSuccessfulNewSamples = 0
		
		' The grid, layers and estimates all come from the same source, which keeps the node count
		' of adTheEstimates equal to columns times rows times layers as used by the scan below.
		' Clone gives this routine its own array of doubles, so writes through adTheEstimates do
		' not touch the stored ModelResults.
		If abUseStoreModel = True Then
			aclsGeospatialParameters.GridDefinition = aclsSimpleSpatialModelResults.BasicParameters.GridDefinition
			aclsGeospatialParameters.Layers = aclsSimpleSpatialModelResults.BasicParameters.Layers
			adTheEstimates = aclsSimpleSpatialModelResults.ModelResults.Clone
		Else
			aclsGeospatialParameters.GridDefinition = aclsStandardUserDefinedGrid.GridDefinition
			aclsGeospatialParameters.Layers = acolLayers
			aclsStandardUserDefinedGrid.ReturnAttributeValuesForEachNode(adTheEstimates)
		End If
					
		alNumberofLayers = aclsGeospatialParameters.Layers.NumberOfLayers
		alNumberOfRows = aclsGeospatialParameters.GridDefinition.NumberOfY
		alNumberOfColumns = aclsGeospatialParameters.GridDefinition.NumberOfX
					
		' The outputs are cleared so that the ReDim Preserve calls inside the loop grow them from
		' empty.
		adNewX = Nothing
		adNewY = Nothing
		adNewZ = Nothing
		
		adTheData = Nothing
		
		theStatistics = New FSERAv5.Statistics
		
		' One vertical interpolation point per layer, stored at indexes 1 to the layer count, is
		' handed to the 3D tie breaker so it can place each layer in space.
		ReDim adTheVerticalInterpolationPoints(alNumberofLayers)
		
		For lLayer = 1 To alNumberofLayers
			adTheVerticalInterpolationPoints(lLayer) = aclsGeospatialParameters.Layers(CStr(lLayer)).VerticalInterpolationPoint
		Next lLayer
		
		
		afrmTheProgress = New frmProgress
					
		' Sized to the node count with index 0 unused, because node indexes here start at 1;
		' DetermineBlockInclusion then fills it.
		ReDim abIncludeBlock(alNumberOfColumns * alNumberOfRows * alNumberofLayers)
			
		DetermineBlockInclusion(aclsGeospatialParameters.GridDefinition, abIncludeBlock, aclsGeospatialParameters.Layers, aclsErrorReport, False)
		If aclsErrorReport.ErrorID <> 0 Then
			If Not afrmTheProgress Is Nothing Then
				afrmTheProgress.UnloadTheForm()
				afrmTheProgress = Nothing
			End If
			Exit Sub
		End If
					
		alPreviousSampleNumber = 0
		
		Dim abValuesFlagAtNewPoint() As Boolean
		Dim adNewWeightsAtSamples() As Double
		
		Dim adTheValuesAtNewLocations() As Double
		Dim lDummy As Integer
		Dim abDummy() As Boolean
		
		' abDummy is passed in unallocated and is read below as the per-node qualification flag,
		' so it must be filled by this call. lNumberOfUnknowns is likewise read as the number of
		' nodes that still qualify.
		Call IdentifyQualifyingSampleNodes(aclsGeospatialParameters, abIncludeBlock, lNumberOfUnknowns, abDummy, abMinimumSeparationCriteria, alPreviousSoftCount, bTheCensoredDataFlag, adNewEastings, adNewNorthings, adNewWeights, abValuesFlagAtNewPoint, True, adMinimumSeparationDistance, aclsErrorReport)
		If aclsErrorReport.ErrorID <> 0 Then
			If Not afrmTheProgress Is Nothing Then
				afrmTheProgress.UnloadTheForm()
				afrmTheProgress = Nothing
			End If
			'UPGRADE_WARNING: Return has been changed to Exit Sub and a warning is generated. Click for more: 'ms-help://MS.VSCC.v100/dv_commoner/local/redirect.htm?keyword="14E7A141-70CD-415C-A774-6D83C8EC9497"'
			Exit Sub
		End If
					
					'Now we have the list of unknown x, y and z values
					
		If lNumberOfUnknowns > 0 Then
			
			' Running total of points written to adNewX, adNewY and adNewZ, and the offset where
			' the next sample's points start.
			alCurrentNumberofSampleLocations = 0
			
			'Instantiate the progress form and start updating it
			afrmTheProgress.ShowTheForm(True, "Working on Sample " & lSampleCounter & " of " & alNumberofNewSamples, 0, alNumberofNewSamples, "Please wait...", 0, 1, "Please wait...", 0, 1, "")
						
			' Each pass re-ranks every node from scratch, because the previous pass may have
			' disqualified nodes and added soft data.
			For lSampleCounter = 1 To alNumberofNewSamples
				afrmTheProgress.UpdateTheForm("Working on Sample " & lSampleCounter & " of " & alNumberofNewSamples, lSampleCounter - 1, "Please wait...", 0, "Please wait...", 0, "")
								
				' Reset per sample so the best estimate found last time does not carry over.
				dThreshold = -1.0E+20
				' The node index grows with columns fastest, then rows, then layers. With 4
				' columns and 3 rows, layer 2, row 1, column 3 gets index 12 + 0 + 3 = 15, which
				' is the same layout CalculateRowColumnAndLayerGivenArrayIndex undoes later.
				lCounter1 = 0
				lNumberOfTiedNodes = 0
				For lLayer = 1 To alNumberofLayers
					For lRow = 1 To alNumberOfRows
						For lCol = 1 To alNumberOfColumns
							lCounter1 = lCounter1 + 1
							' Nodes whose estimate equals -999 or -1.0E+20 never take part in the
							' ranking.
							If adTheEstimates(lCounter1) <> -999 And adTheEstimates(lCounter1) <> -1.0E+20 Then
								If abDummy(lCounter1) = True Then
									' The outer test admits ties and the inner test tells a new
									' maximum from a tie. For estimates 5, 7, 7 on nodes 1 to 3,
									' node 1 starts the list, node 2 resets it to {2}, and node 3
									' extends it to {2, 3}.
									If dThreshold <= adTheEstimates(lCounter1) Then
										If dThreshold < adTheEstimates(lCounter1) Then
											dThreshold = adTheEstimates(lCounter1)
											lNumberOfTiedNodes = 1
											' A plain ReDim discards the older, lower ties
											' whenever a strictly larger estimate appears.
											ReDim alTiedNodeIndex(lNumberOfTiedNodes)
											alTiedNodeIndex(1) = lCounter1
										Else
											lNumberOfTiedNodes = lNumberOfTiedNodes + 1
											ReDim Preserve alTiedNodeIndex(lNumberOfTiedNodes)
											alTiedNodeIndex(lNumberOfTiedNodes) = lCounter1
										End If
									End If
								End If
							End If
						Next lCol
					Next lRow
				Next lLayer
								
				
				' Reached when no qualifying node holds a usable estimate; the loop ends and the
				' routine finishes normally with whatever was picked so far.
				If lNumberOfTiedNodes = 0 Then
					Exit For
				End If
				
				If lNumberOfTiedNodes > 1 Then 'break tie, generic tie breaker
					
					' Adding the sample counter to the configured seed gives each pick its own
					' seed, while a rerun with the same settings repeats the same choices. The
					' soft data gathered so far in adEastings, adNorthings and adTheValues is
					' passed along with the grid geometry.
					theStatistics.SampleDesignFindAWinner3D(aclsSampleDesignParameters.TieBreaker, alTiedNodeIndex, abIncludeBlock, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, adTheVerticalInterpolationPoints, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.GridDefinition.Xbegin, aclsGeospatialParameters.GridDefinition.Ybegin, adEastings, adNorthings, adTheValues, aclsSampleDesignParameters.TieBreakerSeed + lSampleCounter, alWinningIndex)
								
					
				Else
					'False alarm, the largest value does not appear more than once in the
					'array
					alWinningIndex = alTiedNodeIndex(1)
					
				End If
							
				
				' Converts the 1-based node index back into the column, row and layer that
				' SimulateASampleOnAGrid expects.
				CalculateRowColumnAndLayerGivenArrayIndex(alWinningIndex, alNumberOfColumns, alNumberOfRows, alTemporaryXIndex, alTemporaryYIndex, alTemporaryLayerIndex)
							
				' Simulates the sample at the chosen node under the EstimateRankSoftDataOnly
				' design. The only results used afterwards are lNumSoftDataAtNewLocs and the
				' adNewSampleX, adNewSampleY and adNewSampleZ arrays, indexed from 1.
				Call SimulateASampleOnAGrid(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, adTheEstimates, clsSampleDesigns.EstimateRankSoftDataOnly, aclsGeospatialParameters, aclsVariogramSets, False, True, alTemporaryXIndex, alTemporaryYIndex, alTemporaryLayerIndex, abCore, abIncludeBlock, adNewEastings, adNewNorthings, adNewWeights, adTheCorrelationParameters, False, False, lNumSoftDataAtNewLocs, adNewSampleX, adNewSampleY, adNewSampleZ, adTheData, aclsErrorReport, alChemicalID, afrmProgress)
										
				
				' Counted once per pick, whatever number of points the simulation returned.
				alNumberofSuccessfulNewSamples = alNumberofSuccessfulNewSamples + 1
				'Create a new point in space
				ReDim Preserve adNewX(alCurrentNumberofSampleLocations + lNumSoftDataAtNewLocs)
				ReDim Preserve adNewY(alCurrentNumberofSampleLocations + lNumSoftDataAtNewLocs)
				ReDim Preserve adNewZ(alCurrentNumberofSampleLocations + lNumSoftDataAtNewLocs)
							
				' Must run before the next ranking, because it updates the qualification flags in
				' abDummy and the count in lNumberOfUnknowns from the new points and the
				' minimum-separation rule.
				Call IdentifyNewlyDisqualifiedNodes(aclsGeospatialParameters, abDummy, adNewSampleX, adNewSampleY, adNewSampleZ, abMinimumSeparationCriteria, adMinimumSeparationDistance, lNumberOfUnknowns, aclsErrorReport)
				If aclsErrorReport.ErrorID <> 0 Then
					If Not afrmTheProgress Is Nothing Then
						afrmTheProgress.UnloadTheForm()
						afrmTheProgress = Nothing
					End If
					'UPGRADE_WARNING: Return has been changed to Exit Sub and a warning is generated. Click for more: 'ms-help://MS.VSCC.v100/dv_commoner/local/redirect.htm?keyword="14E7A141-70CD-415C-A774-6D83C8EC9497"'
					Exit Sub
				End If
							
							'Update the list of additional soft data
				
				ReDim Preserve adEastings(alPreviousSoftCount + lNumSoftDataAtNewLocs)
				' The running soft-data lists start from the count known after
				' IdentifyQualifyingSampleNodes and keep growing, so later tie breaks see every
				' point simulated so far.
				ReDim Preserve adNorthings(alPreviousSoftCount + lNumSoftDataAtNewLocs)
				ReDim Preserve adTheValues(alPreviousSoftCount + lNumSoftDataAtNewLocs)
				
				' Each new point is written twice: into the soft-data lists at offset
				' alPreviousSoftCount and into the output arrays at offset
				' alCurrentNumberofSampleLocations. Both offsets are advanced only after this
				' loop.
				For lCounter3 = 1 To lNumSoftDataAtNewLocs
					adEastings(alPreviousSoftCount + lCounter3) = adNewSampleX(lCounter3)
					adNorthings(alPreviousSoftCount + lCounter3) = adNewSampleY(lCounter3)
					adTheValues(alPreviousSoftCount + lCounter3) = adNewSampleZ(lCounter3)
					
					
					adNewX(alCurrentNumberofSampleLocations + lCounter3) = adNewSampleX(lCounter3)
					adNewY(alCurrentNumberofSampleLocations + lCounter3) = adNewSampleY(lCounter3)
					adNewZ(alCurrentNumberofSampleLocations + lCounter3) = adNewSampleZ(lCounter3)
				Next lCounter3
							
				alPreviousSoftCount = alPreviousSoftCount + lNumSoftDataAtNewLocs
				
				alCurrentNumberofSampleLocations = alCurrentNumberofSampleLocations + lNumSoftDataAtNewLocs
				
				' The user is told only when nodes run out before the last requested sample;
				' running out on the final pass ends silently.
				If lNumberOfUnknowns = 0 And lSampleCounter <> alNumberofNewSamples Then
					
					MsgBox("Given the conditions of the new sampling scheme, there are no more qualifying grid points available to use as new sample locations. There have been " & alNumberofSuccessfulNewSamples & " sample location(s) identified.")
					
					If Not afrmTheProgress Is Nothing Then
						afrmTheProgress.UnloadTheForm()
						afrmTheProgress = Nothing
					End If
					'UPGRADE_WARNING: Return has been changed to Exit Sub and a warning is generated. Click for more: 'ms-help://MS.VSCC.v100/dv_commoner/local/redirect.htm?keyword="14E7A141-70CD-415C-A774-6D83C8EC9497"'
					Exit Sub
				End If
							
			Next lSampleCounter
		Else
			' Reached when IdentifyQualifyingSampleNodes found no qualifying node at all, so
			' nothing is picked and alNumberofSuccessfulNewSamples stays 0.
			MsgBox("Given the conditions of the new sampling scheme, there are no qualifying grid points available to use as new sample locations.")
			
			If Not afrmTheProgress Is Nothing Then
				afrmTheProgress.UnloadTheForm()
				afrmTheProgress = Nothing
			End If
			'UPGRADE_WARNING: Return has been changed to Exit Sub and a warning is generated. Click for more: 'ms-help://MS.VSCC.v100/dv_commoner/local/redirect.htm?keyword="14E7A141-70CD-415C-A774-6D83C8EC9497"'
			Exit Sub
		End If
		
		' Normal end, reached after all requested samples or after the Exit For above.
		afrmTheProgress.UnloadTheForm()
		afrmTheProgress = Nothing
		
		aclsErrorReport.ErrorLocation = sPreviousErrorLocation

		Exit Sub
		
' Any runtime error lands here. The progress form is closed and the error number and text are
' copied into aclsErrorReport, so the caller sees the failure through ErrorID.
ErrorHandler: 
		
		If Not afrmTheProgress Is Nothing Then
			afrmTheProgress.UnloadTheForm()
			afrmTheProgress = Nothing
		End If
		
		
		aclsErrorReport.ErrorDescription = Err.Description
		aclsErrorReport.ErrorID = Err.Number
	End Sub
		
	''' <summary>
	''' Chooses new locations by closeness of the estimate to the decision goal at each node, but
	''' first returns without sampling when the remedial map shows no cell equal to 1. The outputs,
	''' the error reporting and the growth of the soft data follow the same pattern as
	''' CalculateEstimateRankForSoftDataOnlySampleLocations.
	''' </summary>
	Public Sub CalculateUncertaintyRankForSoftDataOnlySampleLocations(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsStandardUserDefinedGrid As clsStandardUserGridModel, ByRef abCore As Boolean, ByRef abMinimumSeparationCriteria As Boolean, ByRef adMinimumSeparationDistance As Double, ByRef acolLayers As colLayer, ByRef alNumberofNewSamples As Integer, ByRef alNumberofSuccessfulNewSamples As Integer, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef adTheRemedialMap() As Double, ByRef abIncludeBlock() As Boolean, ByRef aclsSampleDesignParameters As clsSampleDesignParameters, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef aclsErrorReport As clsErrorReport, ByRef alChemicalID As Integer, ByRef afrmProgress As frmAdvancedProgress, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsSimpleSpatialModelResults As clsSimpleSpatialModelResult, ByRef abUseStoreModel As Boolean)
		
		Dim theStatistics As FSERAv5.Statistics

		Dim adTheUncertaintyValues() As Double
		Dim adTheCorrelationVariables() As Double
		Dim alNumberofVariables As Integer
		Dim adTheTemporaryXDistances() As Double
		Dim adTheTemporaryYDistances() As Double
		Dim adTheTrueValues() As Double
		Dim adTheWinners() As Double
		Dim alWinningIndex As Integer
		Dim alTemporaryXIndex As Integer
		Dim alTemporaryYIndex As Integer
		Dim alTemporaryLayerIndex As Integer
		Dim adTheXDistances() As Double
		Dim adTheYDistances() As Double
		Dim adTheCorrelationParameters() As Double
		Dim abValuesAreKnown() As Boolean
		Dim aclsGeospatialParameters As New clsGeospatialParameters
		Dim aclsMediaData As New clsMediaData
		Dim aclsAnalysisTypes As New clsAnalysisTypes
		
		Dim adTheEstimates() As Double
		Dim adTheVerticalInterpolationPoints() As Double
		Dim abCensor() As Boolean
		Dim lLayer As Integer
		Dim lCol As Integer
		Dim lRow As Integer
		Dim adCorrelationLimits() As Double
		Dim fXDist As Double
		Dim fYDist As Double
		Dim fZDist As Double
		Dim abLogicallyAdjacent() As Boolean
		Dim afrmTheProgress As frmProgress
		
		Dim alNumberofRows As Integer
		Dim alNumberOfColumns As Integer
		Dim alNumberofLayers As Integer
		Dim alPreviousSampleNumber As Integer
		Dim alCurrentNumberofSampleLocations As Integer
		Dim alPreviousSoftCount As Integer
		Dim lMaximumNumberofSoftSamples As Integer
		Dim alTiedNodeIndex() As Integer
		Dim aclsVariogramSets As colVariographySets 'the collection of variograms
		Dim lCounter1 As Integer
		Dim lNumberOfTiedNodes As Integer
		Dim lSampleCounter As Integer
		Dim dDistances() As Double
		
		Dim adEastings() As Double
		Dim adNorthings() As Double
		Dim adTheValues() As Double
		Dim lWinningLayerIndex As Integer
		Dim adLayerNumber() As Double
		Dim lCounter2 As Integer
		Dim lCounter3 As Integer
		Dim dTheHoldValue As Double
		Dim lCounter4 As Integer
		Dim lTheTieBreaker As Integer
		Dim lNumberOfUnknowns As Integer
		Dim lNumSoftDataAtNewLocs As Integer
		Dim adNewNorthings() As Double
		Dim adNewWeights() As Double
		
		Dim adNewEastings() As Double
		Dim adNewSampleX() As Double
		Dim adNewSampleY() As Double
		Dim adNewSampleZ() As Double
		Dim bTheCensoredDataFlag As Boolean
		Dim dTempValue As Double
		Dim dPotentialRemedialLaborators() As Double
		Dim dPotentialRemedialWastes() As Double
		Dim adLaboratoryMeasured() As Double
		Dim dCorrectPredictions() As Double
		Dim dThinnedOutSampleLocations() As Double
		Dim bRemediationIsWarranted As Boolean
		Dim dDifference As Double
		Dim dDifference1 As Double
		
		Dim dTheTrialValue As Double
        'UPGRADE_NOTE: X was upgraded to X_Renamed. Click for more: 'ms-help://MS.VSCC.v100/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim X_Renamed As Double
		Dim aclsGeospatialParametersInternal As clsGeospatialParameters
		Dim vDimensionChooser As vbOpenGL.VBOpenGL
		
        On Error GoTo ErrorHandler
		
		Dim sPreviousErrorLocation As String
		
		sPreviousErrorLocation = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = sPreviousErrorLocation & "\" & "CalculateEstimateRankForSoftDataOnlySampleLocations"
		
		lMaximumNumberofSoftSamples = 13
		
		aclsMediaData = New clsMediaData
		' The choice of source matches the estimate-rank routine, and the media id records which
		' kind of model supplied the estimates.
		If abUseStoreModel = True Then
			aclsGeospatialParameters.GridDefinition = aclsSimpleSpatialModelResults.BasicParameters.GridDefinition
			aclsGeospatialParameters.Layers = aclsSimpleSpatialModelResults.BasicParameters.Layers
			adTheEstimates = aclsSimpleSpatialModelResults.ModelResults.Clone
			aclsMediaData.MediaId = clsMediaTypes.ImportedModel
		Else
			aclsGeospatialParameters.GridDefinition = aclsStandardUserDefinedGrid.GridDefinition
			aclsGeospatialParameters.Layers = acolLayers
			aclsStandardUserDefinedGrid.ReturnAttributeValuesForEachNode(adTheEstimates)
			aclsMediaData.MediaId = clsMediaTypes.UserDefinedModel
		End If


		alNumberofSuccessfulNewSamples = 0
					
		alNumberofLayers = aclsGeospatialParameters.Layers.NumberOfLayers
		alNumberOfRows = aclsGeospatialParameters.GridDefinition.NumberOfY
		alNumberOfColumns = aclsGeospatialParameters.GridDefinition.NumberOfX
		
		adNewX = Nothing
		adNewY = Nothing
		adNewZ = Nothing
		
		adTheTrueValues = Nothing
		
		theStatistics = New FSERAv5.Statistics
		
		' Here the per-layer interpolation points and the block inclusion are taken from
		' acolLayers in both branches, not from aclsGeospatialParameters.Layers.
		ReDim adTheVerticalInterpolationPoints(alNumberofLayers)
		
		For lLayer = 1 To alNumberofLayers
			adTheVerticalInterpolationPoints(lLayer) = acolLayers(CStr(lLayer)).VerticalInterpolationPoint
		Next lLayer
		
		
		afrmTheProgress = New frmProgress
					
		ReDim abIncludeBlock(alNumberOfColumns * alNumberOfRows * alNumberofLayers)
		
		DetermineBlockInclusion(aclsGeospatialParameters.GridDefinition, abIncludeBlock, acolLayers, aclsErrorReport, False)
		If aclsErrorReport.ErrorID <> 0 Then
			Exit Sub
		End If
		
		alPreviousSampleNumber = 0
		
		Dim abValuesFlagAtNewPoint() As Boolean
		Dim adNewWeightsAtSamples() As Double
		
		Dim adTheValuesAtNewLocations() As Double
		Dim lDummy As Integer
		Dim abDummy() As Boolean
		
		' Fills abDummy with the per-node qualification flags and lNumberOfUnknowns with their
		' count, as in the estimate-rank routine.
		Call IdentifyQualifyingSampleNodes(aclsGeospatialParameters, abIncludeBlock, lNumberOfUnknowns, abDummy, abMinimumSeparationCriteria, alPreviousSoftCount, bTheCensoredDataFlag, adNewEastings, adNewNorthings, adNewWeights, abValuesFlagAtNewPoint, True, adMinimumSeparationDistance, aclsErrorReport)
		If aclsErrorReport.ErrorID <> 0 Then
			If Not afrmTheProgress Is Nothing Then
				afrmTheProgress.UnloadTheForm()
				afrmTheProgress = Nothing
			End If
			'UPGRADE_WARNING: Return has been changed to Exit Sub and a warning is generated. Click for more: 'ms-help://MS.VSCC.v100/dv_commoner/local/redirect.htm?keyword="14E7A141-70CD-415C-A774-6D83C8EC9497"'
			Exit Sub
		End If
					
					'Now we have the list of unknown x, y and z values
		
					DetermineBlockScaleCleanupZones(alChemicalID, aclsGeospatialParameters.GridDefinition, aclsGeospatialParameters.Layers, abIncludeBlock, adTheEstimates, aclsRemedialDesign, adTheRemedialMap, adLaboratoryMeasured, dCorrectPredictions, True, True, False)
					
					' DetermineBlockScaleCleanupZones, called just above, fills adTheRemedialMap
					' from the estimates and the remedial design. This flag stays True only when
					' no cell from index 1 to the upper bound equals 1. In that case the user is
					' told no sampling is needed and the routine exits with GeneralError and "No
					' sampling required."
					bRemediationIsWarranted = True
					Dim cLimitIndex As Integer
					For cLimitIndex = 1 To adTheRemedialMap.GetUpperBound(0)
						If adTheRemedialMap(cLimitIndex) = 1 Then
							bRemediationIsWarranted = False
							Exit For
						End If
					Next cLimitIndex
					If bRemediationIsWarranted = True Then
						MsgBox("There is no area of concern given the current decision criteria." & " No sampling would be required in this case.")
						aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
						aclsErrorReport.ErrorDescription = "No sampling required."
						If Not afrmTheProgress Is Nothing Then
							afrmTheProgress.UnloadTheForm()
							afrmTheProgress = Nothing
						End If
						Exit Sub
					End If
					
		If lNumberOfUnknowns > 0 Then
			
			alCurrentNumberofSampleLocations = 0
			
			'Instantiate the progress form and start updating it
			afrmTheProgress.ShowTheForm(True, "Working on Sample " & lSampleCounter & " of " & alNumberofNewSamples, 0, alNumberofNewSamples, "Please wait...", 0, 1, "Please wait...", 0, 1, "")
						
			For lSampleCounter = 1 To alNumberofNewSamples
				afrmTheProgress.UpdateTheForm("Working on Sample " & lSampleCounter & " of " & alNumberofNewSamples, lSampleCounter - 1, "Please wait...", 0, "Please wait...", 0, "")
								
				dTheHoldValue = -1.0E+20
				lCounter1 = 0
				' Holds the smallest distance from the goal found so far in this pass. The first
				' qualifying node always replaces it, because any real distance is below 1.0E+20.
				dTempValue = 1.0E+20
				For lLayer = 1 To alNumberofLayers
					For lRow = 1 To alNumberOfRows
						For lCol = 1 To alNumberOfColumns
							lCounter1 = lCounter1 + 1
							' Unlike the estimate-rank scan, every qualifying node is ranked here,
							' with no check on the estimate's value.
							If abDummy(lCounter1) = True Then
								' The node's depth is looked up from its array index and the
								' layers; MissingCalculatedValue is handed over for nodes whose
								' depth cannot be worked out.
								dTheTrialValue = aclsGeospatialParameters.GridDefinition.ZValueGivenArrayLocation(lCounter1, acolLayers, aclsSADAConstants.MissingCalculatedValue)
								' The decision goal can depend on depth, so each node is compared
								' with the goal at its own depth.
								X_Renamed = aclsRemedialDesign.TheDecisionGoal(dTheTrialValue, acolLayers)
								' Smaller distance ranks higher. With a goal of 10, estimates of 8
								' and 11.5 give distances of 2 and 1.5, so the 11.5 node wins;
								' equal distances are collected as ties.
								dDifference = Abs(X_Renamed - adTheEstimates(lCounter1))
								If dDifference <= dTempValue Then
									If dDifference < dTempValue Then
										dTempValue = dDifference
										lNumberOfTiedNodes = 1
										ReDim alTiedNodeIndex(lNumberOfTiedNodes)
										alTiedNodeIndex(1) = lCounter1
									Else
										lNumberOfTiedNodes = lNumberOfTiedNodes + 1
										ReDim Preserve alTiedNodeIndex(lNumberOfTiedNodes)
										alTiedNodeIndex(lNumberOfTiedNodes) = lCounter1
									End If
								End If
							End If
						Next lCol
					Next lRow
				Next lLayer
								
				
				' The tie breaker is seeded from TieBreakerSeed plus the sample number, as in the
				' estimate-rank routine.
				If lNumberOfTiedNodes > 1 Then 'break tie, generic tie breaker
					
					theStatistics.SampleDesignFindAWinner3D(aclsSampleDesignParameters.TieBreaker, alTiedNodeIndex, abIncludeBlock, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, adTheVerticalInterpolationPoints, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.GridDefinition.Xbegin, aclsGeospatialParameters.GridDefinition.Ybegin, adEastings, adNorthings, adTheValues, aclsSampleDesignParameters.TieBreakerSeed + lSampleCounter, alWinningIndex)
								
					
				Else
					alWinningIndex = alTiedNodeIndex(1)
					
				End If
								
				
				CalculateRowColumnAndLayerGivenArrayIndex(alWinningIndex, alNumberOfColumns, alNumberOfRows, alTemporaryXIndex, alTemporaryYIndex, alTemporaryLayerIndex)
				
				' Called with the same EstimateRankSoftDataOnly design constant as the
				' estimate-rank routine, and adTheTrueValues, cleared above, is passed in the data
				' position.
				Call SimulateASampleOnAGrid(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, adTheEstimates, clsSampleDesigns.EstimateRankSoftDataOnly, aclsGeospatialParameters, aclsVariogramSets, False, True, alTemporaryXIndex, alTemporaryYIndex, alTemporaryLayerIndex, abCore, abIncludeBlock, adNewEastings, adNewNorthings, adNewWeights, adTheCorrelationParameters, False, False, lNumSoftDataAtNewLocs, adNewSampleX, adNewSampleY, adNewSampleZ, adTheTrueValues, aclsErrorReport, alChemicalID, afrmProgress)
										
				
				alNumberofSuccessfulNewSamples = alNumberofSuccessfulNewSamples + 1
				'Create a new point in space
				ReDim Preserve adNewX(alCurrentNumberofSampleLocations + lNumSoftDataAtNewLocs)
				ReDim Preserve adNewY(alCurrentNumberofSampleLocations + lNumSoftDataAtNewLocs)
				ReDim Preserve adNewZ(alCurrentNumberofSampleLocations + lNumSoftDataAtNewLocs)
							
				' Updates abDummy and lNumberOfUnknowns from the new points before the next pass
				' re-ranks the nodes.
				Call IdentifyNewlyDisqualifiedNodes(aclsGeospatialParameters, abDummy, adNewSampleX, adNewSampleY, adNewSampleZ, abMinimumSeparationCriteria, adMinimumSeparationDistance, lNumberOfUnknowns, aclsErrorReport)
				If aclsErrorReport.ErrorID <> 0 Then
					If Not afrmTheProgress Is Nothing Then
						afrmTheProgress.UnloadTheForm()
						afrmTheProgress = Nothing
					End If
					'UPGRADE_WARNING: Return has been changed to Exit Sub and a warning is generated. Click for more: 'ms-help://MS.VSCC.v100/dv_commoner/local/redirect.htm?keyword="14E7A141-70CD-415C-A774-6D83C8EC9497"'
					Exit Sub
				End If
							'Update the list of additional soft data
				
				ReDim Preserve adEastings(alPreviousSoftCount + lNumSoftDataAtNewLocs)
				ReDim Preserve adNorthings(alPreviousSoftCount + lNumSoftDataAtNewLocs)
				ReDim Preserve adTheValues(alPreviousSoftCount + lNumSoftDataAtNewLocs)
				
				' Each new point is copied into the running soft-data lists and into the outputs,
				' and both offsets are advanced only after the loop.
				For lCounter3 = 1 To lNumSoftDataAtNewLocs
					adEastings(alPreviousSoftCount + lCounter3) = adNewSampleX(lCounter3)
					adNorthings(alPreviousSoftCount + lCounter3) = adNewSampleY(lCounter3)
					adTheValues(alPreviousSoftCount + lCounter3) = adNewSampleZ(lCounter3)
					
					
					adNewX(alCurrentNumberofSampleLocations + lCounter3) = adNewSampleX(lCounter3)
					adNewY(alCurrentNumberofSampleLocations + lCounter3) = adNewSampleY(lCounter3)
					adNewZ(alCurrentNumberofSampleLocations + lCounter3) = adNewSampleZ(lCounter3)
				Next lCounter3
							
				alPreviousSoftCount = alPreviousSoftCount + lNumSoftDataAtNewLocs
				
				alCurrentNumberofSampleLocations = alCurrentNumberofSampleLocations + lNumSoftDataAtNewLocs
				
				' As in the estimate-rank routine, running out of nodes is reported only when it
				' happens before the final requested sample.
				If lNumberOfUnknowns = 0 And lSampleCounter <> alNumberofNewSamples Then
					
					MsgBox("Given the conditions of the new sampling scheme, there are no more qualifying grid points available to use as new sample locations. There have been " & alNumberofSuccessfulNewSamples & " sample location(s) identified.")
					
					If Not afrmTheProgress Is Nothing Then
						afrmTheProgress.UnloadTheForm()
						afrmTheProgress = Nothing
					End If
					'UPGRADE_WARNING: Return has been changed to Exit Sub and a warning is generated. Click for more: 'ms-help://MS.VSCC.v100/dv_commoner/local/redirect.htm?keyword="14E7A141-70CD-415C-A774-6D83C8EC9497"'
					Exit Sub
				End If
							
			Next lSampleCounter
		Else
			MsgBox("Given the conditions of the new sampling scheme, there are no qualifying grid points available to use as new sample locations.")
			
			If Not afrmTheProgress Is Nothing Then
				afrmTheProgress.UnloadTheForm()
				afrmTheProgress = Nothing
			End If
			'UPGRADE_WARNING: Return has been changed to Exit Sub and a warning is generated. Click for more: 'ms-help://MS.VSCC.v100/dv_commoner/local/redirect.htm?keyword="14E7A141-70CD-415C-A774-6D83C8EC9497"'
			Exit Sub
		End If
		
		' Normal end: the progress form is closed and the caller's error location is restored.
		afrmTheProgress.UnloadTheForm()
		afrmTheProgress = Nothing
		
		aclsErrorReport.ErrorLocation = sPreviousErrorLocation
		
		Exit Sub
		
' Runtime errors are turned into ErrorID and ErrorDescription on aclsErrorReport after the
' progress form is closed.
ErrorHandler: 
		
		If Not afrmTheProgress Is Nothing Then
			afrmTheProgress.UnloadTheForm()
			afrmTheProgress = Nothing
		End If
		
		
		aclsErrorReport.ErrorDescription = Err.Description
		aclsErrorReport.ErrorID = Err.Number
	End Sub
End Module
