' Builds cost-versus-cleanup-goal curves for a remedial design. CalculateCostBenefitCurve first
' obtains block estimates and an inclusion mask, plus percentile or post-remediation arrays for
' some data types. It then hands them to ReturnSiteScaleCurve or ReturnBlockScaleCurve, depending
' on the design's decision scale. Each curve routine steps a threshold evenly across the range of
' estimates and sets it as the single decision goal on a clone of the design. A cleanup-zone
' routine then computes volumes, and the thresholds and costs are written into the original
' design's CostingInformation. The counting helpers and the curve loops treat their arrays as
' starting at index 1.
Option Strict Off
Option Explicit On

Imports System.Math

Module modCostFunctions
	
	Private Declare Sub normal Lib "normdll.dll" (ByRef Standard As Double, ByRef Result As Double)
	
	''' <summary>
	''' The sum runs from alBeginningArrayIndex through UBound, and the number of entries summed is
	''' the divisor. With a count of 0 the Double division raises no error and yields NaN.
	''' </summary>
	Function AverageOfArraySubset(ByRef adArray() As Double, ByRef alBeginningArrayIndex As Integer) As Double
		Dim average, sum As Double
		Dim LoopIndex, numberOfSamples As Integer
		numberOfSamples = UBound(adArray)
		sum = 0
		
		For LoopIndex = alBeginningArrayIndex To numberOfSamples
			sum = sum + adArray(LoopIndex)
		Next LoopIndex
		
		' Example: with UBound 5 and a start of 2, elements 2 to 5 (say 1, 2, 3 and 6) are summed,
		' and 12 is divided by 4 to give 3.
		average = sum / (numberOfSamples - alBeginningArrayIndex + 1)
		AverageOfArraySubset = average
		
	End Function
	
	''' <summary>
	''' Fills adCostIntervals with alLineResolution evenly spaced thresholds from 0 to 1. It fills
	''' adCostValues with the cost of the included blocks whose estimate exceeds each threshold.
	''' Both output arrays are reallocated, so their earlier contents are discarded and slot 0 stays
	''' 0.
	''' </summary>
	Sub CalculateBlockFrameworkCostsForBayesianUpdateMap(ByRef adTheEstimatedValues() As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abThreeDimensional As Boolean, ByRef abIncludedBlocks() As Boolean, ByRef adCostPerBlock As Double, ByRef alLineResolution As Integer, ByRef adCostIntervals() As Double, ByRef adCostValues() As Double, ByRef abOk As Boolean)
		
		Dim LoopIndex, numOverThreshold As Integer
		Dim mclsErrorReport As New clsErrorReport
		Dim proceed, BoolFieldExists As Boolean
		proceed = True
		BoolFieldExists = True
		Dim totalNumberOfBlocks As Integer
		Dim varianceArray() As Double
		Dim effectiveBlockDrop As Double
        Dim lowerLimitFraction As Double
        totalNumberOfBlocks = UBound(abIncludedBlocks)
        ReDim adCostIntervals(alLineResolution)
        ReDim adCostValues(alLineResolution)

        ' This is the spacing for thresholds running from 0 at index 1 to 1 at the last index.
        ' With a resolution of 5 it is 0.25, giving 0, 0.25, 0.5, 0.75 and 1.
        effectiveBlockDrop = 1 / (alLineResolution - 1)
        lowerLimitFraction = 0.05

        For LoopIndex = 1 To alLineResolution
            adCostIntervals(LoopIndex) = (LoopIndex - 1) * effectiveBlockDrop
            ' The default -999 sentinel applies, so blocks holding exactly -999 are never counted.
            ' At index 1 the threshold is 0, so every included block with a positive estimate
            ' counts.
            numOverThreshold = NumberOfBlocksExceedingCriteria(adTheEstimatedValues, abIncludedBlocks, adCostIntervals(LoopIndex))
            ' Cost is linear in the count: 3 blocks over the threshold at 250 per block gives 750.
            adCostValues(LoopIndex) = numOverThreshold * adCostPerBlock
        Next LoopIndex
	End Sub
	
    ''' <summary>
    ''' Drives the curve calculation for the contaminant named by the information set's ChemicalID.
    ''' The data subtype decides how estimates and the block mask are obtained. The decision scale
    ''' decides which curve routine fills the design's costing arrays. The result documentation then
    ''' records site, grid, decision and cost parameters. Failures surface through aclsErrorReport:
    ''' ErrorID becomes -1 when a curve routine returns abOk False, or the runtime error number when
    ''' the handler catches an error.
    ''' </summary>
    Sub CalculateCostBenefitCurve(ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef acolVariographySets As colVariographySets, ByRef abThreeDimensional As Boolean, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef aclsRiskParameters As clsRiskParameters, ByRef asContaminantNames() As String, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef acolLayers As colLayer, ByRef abLogTransformed() As Boolean, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgressForm As frmAdvancedProgress, ByRef aclsGeospatialParameters As clsGeospatialParameters)
		
        Dim LoopIndex, totalNumberOfSampledPoints, chemicalIndex, totalNumberOfBlocks, numberOfPoints As Integer, replaceZerosWithLowestPositiveValue As Boolean
        Dim sampleValue() As Double, sampleEasting() As Double, sampleNorthing() As Double, sampleDepth() As Double
        Dim mclsGridDefinition As clsGridDefinition
        Dim ColLayers As colLayer
        Dim proceed, includeOperation As Boolean
        Dim theOperationType As eUncertaintyBandType
        Dim estimationOption As Integer
        Dim lowerPercentile(), upperPercentile(), logNormalStandardDeviation(), simulatedValues() As Double
        Dim estimationParameter As Double
        Dim aLayerCollection As colLayer
        Dim includeID() As Boolean
        Dim calculateVariances As Boolean
        Dim rawEstimationValues() As Double
        Dim Easting() As Double
        Dim Northing() As Double
        Dim Depth() As Double
        Dim aGeospatialParameter As clsGeospatialParameters
        Dim GridResolution, atotalNumberOfPoints As Integer
        Dim varianceArray() As Double
        Dim aFilename As String
        Dim averageOption As Boolean
        Dim mclsSADAConstants As New clsSADAConstants
        Dim intRandomizerValue As Integer
        Dim cloneRemedialDesign As clsRemedialDesign
        Dim abIncludedPoints() As Boolean
        Dim asampledvalues() As Double
        Dim NumberOfRealPoints As Integer
        Dim aclsStandardSampleData As clsStandardSampleData
        Dim abIncludedBlocks() As Boolean
        Dim mclsGridDefinitionTemp As clsGridDefinition
        Dim numberofLayers As Integer
        Dim m_acolLayersTemp As colLayer
        Dim LoopIndexA As Integer
        Dim tempStringLocation As String
        Dim tempDatabase As DAO.Database
        Dim tempDataQueryTools As clsDataQueryTools
        Dim totalNumberOfLayers As Integer
        Dim blnIncludedBlocks() As Boolean
        Dim includeIDTemp() As Boolean
        Dim abNodeIsContaminated() As Boolean
        Dim abNodeMightBeContaminated() As Boolean
        Dim abNodeMightBeLessThanCriteria() As Boolean
        Dim adDistanceToPointsInOtherLayers() As Double
        Dim lastProjectLocation As String
        Dim tempIncludeIDArray() As Boolean, tempBlockInterpolateArray() As Double
        Dim tempStandardDeviationArray() As Double, tempInterpolateValue() As Double
        Dim theGridDefinitionTemp, theGridDefinitionLocal As clsGridDefinition
        Dim tempGeospatialParameters As clsGeospatialParameters
        Dim saveGridInformation As clsGridDefinition

        On Error GoTo ErrorHandler
        Dim sCloneErrorLocation As String
        ' The clone goes to PooledRiskMap and supplies the decision scale tested below. The curve
        ' routines receive the original design, whose costing arrays they fill.
        cloneRemedialDesign = aclsRemedialDesign.Clone

        '-----------------------------------------------
        'Set the error location
        '-----------------------------------------------
        sCloneErrorLocation = aclsErrorReport.ErrorLocation
        ' Errors raised while this routine runs carry a location ending in
        ' \CalculateCostBenefitCurve. The saved value is put back only on the normal exit path.
        aclsErrorReport.ErrorLocation = sCloneErrorLocation & "\CalculateCostBenefitCurve"

        'Constants for this analysis

        proceed = True
        replaceZerosWithLowestPositiveValue = True


        ' ChemicalID keys the per-contaminant geospatial collection (as a string) and the
        ' per-contaminant values of the design.
        chemicalIndex = aclsInformationSet.ChemicalID
        Dim DataSubTypes As clsDataSubTypes
        DataSubTypes = mclsSADAConstants.DataSubTypes

        'Make the kriged grid estimate (from which block values will be drawn for cost benefit curves)
        Select Case aclsInformationSet.DataSubtype
            ' Sampled data: the included points are extracted and all marked as included, and the
            ' block mask comes from sample information alone. In this branch rawEstimationValues
            ' is set only through the PooledRiskMap call.
            Case DataSubTypes.Standardsample
                aclsStandardSampleData = aclsInformationSet.StandardSampledData
                mclsGridDefinition = acolGeospatialParameters.Item(CStr(chemicalIndex)).GridDefinition
                ColLayers = acolGeospatialParameters.Item(CStr(chemicalIndex)).Layers
                ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(aclsStandardSampleData.SampledValue, aclsStandardSampleData.Easting, aclsStandardSampleData.Northing, _
                                                                    aclsStandardSampleData.Depth, aclsStandardSampleData.Include, _
                                                                    asampledvalues, Easting, Northing, Depth, abUseOnlySelectedDataForInterpolation, _
                                                                    NumberOfRealPoints, aclsErrorReport)

                ' Every extracted point from 1 to NumberOfRealPoints is marked as included; index
                ' 0 is left False.
                ReDim abIncludedPoints(NumberOfRealPoints)
                For LoopIndex = 1 To NumberOfRealPoints
                    abIncludedPoints(LoopIndex) = True
                Next LoopIndex
                ' The block count covers the grid nodes over all layers of acolLayers. The arrays
                ' below are sized to it and used from index 1.
                totalNumberOfBlocks = acolGeospatialParameters.Item(CStr(chemicalIndex)).GridDefinition.NumberOfGridNodes(acolLayers.NumberOfLayers)

                ReDim tempStandardDeviationArray(totalNumberOfBlocks)
                ReDim simulatedValues(totalNumberOfBlocks)
                ReDim varianceArray(totalNumberOfBlocks)
                ReDim abIncludedBlocks(totalNumberOfBlocks)

                'Determine block inclusions based only on sample information
                DetermineBlockInclusion(mclsGridDefinition, abIncludedBlocks, acolLayers, aclsErrorReport, False)

                PooledRiskMap(aclsResultDocumentation, aclsDataQueryTools, 12, chemicalIndex, Easting, Northing, Depth, asContaminantNames, _
                              abUseOnlySelectedDataForInterpolation, acolGeospatialParameters, acolVariographySets, _
                              aclsRiskParameters, aclsDataQueryTools.ContaminantIsIncluded, _
                              abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, rawEstimationValues, _
                              abIncludedBlocks, logNormalStandardDeviation, abIncludedPoints, NumberOfRealPoints, acolLayers, varianceArray, _
                              replaceZerosWithLowestPositiveValue, abLogTransformed, cloneRemedialDesign, aclsErrorReport, afrmProgressForm, aStatusBar, "")

                ' Leaves at once, restoring the default cursor, when PooledRiskMap has recorded an
                ' error.
                If aclsErrorReport.ErrorID <> 0 Then System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default : Exit Sub

            ' Voronoi data follows the same extraction and mask steps as sampled data, but its
            ' estimates and percentile arrays come from ProduceRawContourMap.
            Case DataSubTypes.Voronoipolygon

                aclsStandardSampleData = aclsInformationSet.StandardSampledData
                mclsGridDefinition = acolGeospatialParameters.Item(CStr(chemicalIndex)).GridDefinition
                ColLayers = acolGeospatialParameters.Item(CStr(chemicalIndex)).Layers
                ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(aclsStandardSampleData.SampledValue, aclsStandardSampleData.Easting, aclsStandardSampleData.Northing, _
                                                                    aclsStandardSampleData.Depth, aclsStandardSampleData.Include, _
                                                                    asampledvalues, Easting, Northing, Depth, abUseOnlySelectedDataForInterpolation, _
                                                                    NumberOfRealPoints, aclsErrorReport)

                ReDim abIncludedPoints(NumberOfRealPoints)
                For LoopIndex = 1 To NumberOfRealPoints
                    abIncludedPoints(LoopIndex) = True
                Next LoopIndex
                totalNumberOfBlocks = acolGeospatialParameters.Item(CStr(chemicalIndex)).GridDefinition.NumberOfGridNodes(acolLayers.NumberOfLayers)

                ReDim tempStandardDeviationArray(totalNumberOfBlocks)
                ReDim simulatedValues(totalNumberOfBlocks)
                ReDim varianceArray(totalNumberOfBlocks)
                ReDim abIncludedBlocks(totalNumberOfBlocks)

                'Determine block inclusions based only on sample information
                DetermineBlockInclusion(mclsGridDefinition, abIncludedBlocks, acolLayers, aclsErrorReport, False)

                ' Every block gets the design's post-remediation concentration for this
                ' contaminant. This array later reaches ReturnSiteScaleCurve as its
                ' post-remediation values.
                For LoopIndex = 1 To totalNumberOfBlocks
                    varianceArray(LoopIndex) = aclsRemedialDesign.PostRemediationConcentration(chemicalIndex)
                Next LoopIndex

                ' The Boolean result of comparing UncertaintyBandType with 2 is passed next to the
                ' percentile settings. upperPercentile and lowerPercentile are assigned only
                ' through this call.
                Call ProduceRawContourMap(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, _
                                          acolGeospatialParameters.Item(CStr(chemicalIndex)), asampledvalues, Easting, Northing, Depth, _
                                          acolVariographySets, abLogTransformed(chemicalIndex), abThreeDimensional, _
                                          acolGeospatialParameters.Item(CStr(chemicalIndex)).GSLIBEstimationOption, _
                                          acolGeospatialParameters.Item(CStr(chemicalIndex)).GSLIBEstimationParameter, _
                                          True, rawEstimationValues, tempStandardDeviationArray, _
                                          aclsRemedialDesign.UncertaintyBandType = 2, _
                                          aclsRemedialDesign.LowerPercentileValue, _
                                          aclsRemedialDesign.UpperPercentileValue, upperPercentile, lowerPercentile, _
                                          abIncludedBlocks, True, aclsErrorReport, chemicalIndex, _
                                          afrmProgressForm, False, Nothing, 0)

                If aclsErrorReport.ErrorID <> 0 Then Exit Sub


            ' Already gridded results take node values and inclusion flags straight from the
            ' stored model. The percentile and post-remediation arrays are not built on this path,
            ' so they stay unallocated.
            Case DataSubTypes.Raster, DataSubTypes.Grid
                ' Grid and layers are the ones stored with the gridded result, so the curve
                ' routines index nodes on that grid.
                mclsGridDefinition = aclsInformationSet.GridDefinitionUsedWhenIAmAGriddedResult
                ColLayers = aclsInformationSet.LayerCollectionUsedWhenIAmAGriddedResult
                aclsInformationSet.UserDefinedModel.ReturnAttributeValuesForEachNode(rawEstimationValues)
                aclsInformationSet.UserDefinedModel.ReturnIsIncludedValueForEachNode(abIncludedBlocks)
            Case DataSubTypes.Simpleinvdistweight
                mclsGridDefinition = aclsInformationSet.GridDefinitionUsedWhenIAmAGriddedResult
                ColLayers = aclsInformationSet.LayerCollectionUsedWhenIAmAGriddedResult
                ' Array Clone gives this routine its own copies of the stored values and mask, so
                ' later changes do not alter the spatial model's arrays.
                rawEstimationValues = aclsInformationSet.SimpleSpatialModelResult.ModelResults.Clone
                abIncludedBlocks = aclsInformationSet.SimpleSpatialModelResult.IncludeID.Clone
        End Select


        DataSubTypes = Nothing


        ' The two scale tests are independent Ifs. If the scale matches neither, no curve is built
        ' and abOk keeps the value the caller passed in.
        If cloneRemedialDesign.DecisionFrameworkScale = clsGeospatialConstants.SiteScale Then 'Site scale analysis
            ' varianceArray is passed as the post-remediation values. It is filled per block on
            ' the Voronoi path and handed to PooledRiskMap on the standard path.
            Call ReturnSiteScaleCurve(aclsRemedialDesign, chemicalIndex, mclsGridDefinition, ColLayers, rawEstimationValues, upperPercentile, lowerPercentile, abIncludedBlocks, varianceArray, abOk, afrmProgressForm, aclsGeospatialParameters, mclsSADAConstants)
        End If

        If cloneRemedialDesign.DecisionFrameworkScale = clsGeospatialConstants.BlockScale Then 'Block scale analysis
            Call ReturnBlockScaleCurve(rawEstimationValues, upperPercentile, lowerPercentile, abIncludedBlocks, aclsRemedialDesign, mclsGridDefinition, ColLayers, chemicalIndex, afrmProgressForm, abOk)
        End If


        ' Both curve routines report cancellation and failure through abOk, which is turned into
        ' ErrorID -1 here.
        If abOk = False Then
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If


        '-----------------------------------------------
        'Result Scenario Documentation
        '-----------------------------------------------
        With aclsDataQueryTools
            aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, .SADAFile)
        End With

        aGeospatialParameter = acolGeospatialParameters.Item(CStr(chemicalIndex))
        With aGeospatialParameter
            ' The grid definition is read into a local, documented, and assigned back. The
            ' property therefore holds the local's value as it stands after AddGridInformation
            ' returns.
            saveGridInformation = .GridDefinition
            aclsResultDocumentation.AddGridInformation(saveGridInformation)
            .GridDefinition = saveGridInformation
        End With

        'Parameters saved for arrays
        aclsResultDocumentation.AddRemedialDesignDecisionParameters(aclsRemedialDesign, chemicalIndex, acolLayers)

        'Add result scenario information for costs
        aclsResultDocumentation.AddCostParameters(aclsRemedialDesign, chemicalIndex)


        abOk = True
        mclsSADAConstants = Nothing

        '-----------------------------------------------
        'Set the error location
        '-----------------------------------------------
        aclsErrorReport.ErrorLocation = sCloneErrorLocation
        Exit Sub

' Any runtime error in this routine jumps here, and its message and number go into the error
' report. The normal-exit restore of ErrorLocation is not reached from here.
ErrorHandler:
        mclsSADAConstants = Nothing
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

    End Sub
    ''' <summary>
    ''' Counts included blocks whose value is strictly greater than adCriteria, skipping entries
    ''' equal to adUnestimatedValues. Indices run from 1 to UBound(adBlockValues), so
    ''' abIncludedBlocks must reach at least that index. Example: values 5, -999, 12 and 8 at
    ''' indices 1 to 4, all included, with a criterion of 7. The -999 entry is skipped, 5 fails, and
    ''' 12 and 8 pass, so the result is 2. A block exactly at 7 would not count.
    ''' </summary>
    Function NumberOfBlocksExceedingCriteria(ByRef adBlockValues() As Double, ByRef abIncludedBlocks() As Boolean, ByRef adCriteria As Double, Optional ByRef adUnestimatedValues As Double = -999) As Integer
        Dim LoopIndex As Integer
		Dim numOverThreshold As Integer
		Dim totalNumberOfBlocks As Integer
		
		numOverThreshold = 0
		totalNumberOfBlocks = UBound(adBlockValues)
		
		For LoopIndex = 1 To totalNumberOfBlocks
			If abIncludedBlocks(LoopIndex) Then
				If adBlockValues(LoopIndex) <> adUnestimatedValues Then
					If adBlockValues(LoopIndex) > adCriteria Then
						numOverThreshold = numOverThreshold + 1
					End If
				End If
			End If
		Next LoopIndex
		NumberOfBlocksExceedingCriteria = numOverThreshold
	End Function
	
	''' <summary>
	''' Builds a block-scale cost curve. For each of CostLineResolution evenly spaced thresholds it
	''' runs DetermineBlockScaleCleanupZones on a clone of the design and turns the resulting
	''' volumes into four cost arrays. Thresholds and costs are stored in
	''' aclsRemedialDesign.CostingInformation at indices 1 to CostLineResolution, which must already
	''' be allocated that far.
	''' </summary>
	Sub ReturnBlockScaleCurve(ByRef adTheEstimatedValues() As Double, ByRef adUpperPercentile() As Double, ByRef adLowerPercentile() As Double, ByRef abIncludedBlocks() As Boolean, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef alChemicalId As Integer, ByRef afrmProgressForm_UsesFourthBar As frmAdvancedProgress, ByRef abOk As Boolean)

        Dim LoopIndexBB, LoopIndexAA As Integer
        Dim totalNumberOfPoints, cloneBayesianInteger As Integer
        Dim includeOperation, proceed, cloneIncludeOperation, cloneAverageOption As Boolean
        Dim cloneUncertaintyBandType As eUncertaintyBandType
        Dim meanCost, cost, deviation, cloneLowerPercentileValue, cloneUpperPercentileValue, shareOfContaminatedArea As Double
        Dim cloneAveragePostRemediationConcentration As Double
        Dim averageVarianceValue As Double
        Dim costAverageClosedForm, costAverageMean, averageBayesianUpdateVarianceValue As Double
        Dim adNormal70, SalvageValueAverage As Double
        Dim VolumeNotAttributedToOverburden(), interpolateValues2(), interpolateValuesBayesianUpdate(,), permutationList() As Double
        Dim UpperPercentileTheNewEstimatedValues() As Double
        Dim LowerPercentileTheNewEstimatedValues() As Double
        Dim openFile As Boolean
        Dim VolumeOfContamination() As Double
        Dim cloneRemedialDesign As clsRemedialDesign
        Dim mclsSADAConstants As New clsSADAConstants
        Dim blockLoop As Integer
        Dim cloneDisposalValues() As Double
        Dim cloneDodValues() As Double

        cloneRemedialDesign = aclsRemedialDesign.Clone
        ' Setting abOk to False first means that a cancel exit reports failure.
        abOk = False

        Dim costA() As Double, costB() As Double
        Dim costC() As Double
        Dim tempStandardDeviationArray() As Double, tempInterpolateValue() As Double
        Dim filename, tempString As String
        Dim minCost, maxCost, tempA, tempB As Double
        Dim blockCostInterval, numberOfPoints, ii, lineResolution, layerLoop, thisprogressBarValue As Integer
        Dim array1() As Double, array2() As Double, array3() As Double
        Dim array4() As Double, array5() As Double, array6() As Double
        Dim isPreGridded As Boolean
        Dim stepCostable As Double

        ' The range of estimates over included blocks fixes the first and last threshold.
        Call DetermineMinimumAndMaximumArrayValues(adTheEstimatedValues, abIncludedBlocks, minCost, maxCost)

        With aclsRemedialDesign.CostingInformation

            lineResolution = .CostLineResolution
            ' The number of steps between thresholds is kept at 1 or more, so the step size below
            ' never divides by zero. With a resolution of 1, the only threshold is the lowered
            ' minimum.
            numberOfPoints = CInt(Max(1, .CostLineResolution - 1))

            ' Lowering the minimum puts the smallest estimate strictly above the first threshold.
            ' Example: 20 becomes 19.8, and a zero minimum becomes -1E-10. A negative minimum
            ' moves down as well: -10 becomes -10.1.
            If minCost = 0 Then
                minCost = -0.0000000001
            Else
                minCost = minCost - (0.01 * Abs(minCost))
            End If

            ' Example: with the minimum lowered to 19.8, a maximum of 100 and a resolution of 5,
            ' the step is 80.2 / 4 = 20.05. The thresholds are 19.8, 39.85, 59.9, 79.95 and 100,
            ' so the last one lands on the maximum.
            stepCostable = Abs(maxCost - minCost) / numberOfPoints

            ' Depth-variable thresholds are switched off on the clone only; the caller's design
            ' keeps its own setting.
            cloneRemedialDesign.UseDepthVariableThresholds = False

            'Figure out the number of iterations 
            'Done for cost line development
            'Set Bar Information
            afrmProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Generating cost line(s)", 0, lineResolution, 0, False, False, False, False)

            ' The loop bound is CostLineResolution, the same value used as the progress bar
            ' maximum.
            For LoopIndexBB = 1 To .CostLineResolution


                'Set Bar Information
                afrmProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Generating cost line(s)", 0, lineResolution, LoopIndexBB, False, False, False, False)

                ' DoEvents lets the progress form handle input, so a cancel click can set
                ' UserCanceled. MsgBox style 4 shows Yes and No buttons, and answering No carries
                ' on with the next threshold.
                System.Windows.Forms.Application.DoEvents()
                If afrmProgressForm_UsesFourthBar.UserCanceled Then
                    If MsgBox("Are you sure you want to cancel?", 4) = MsgBoxResult.Yes Then
                        abOk = False
                        Exit Sub
                    Else
                    End If
                End If

                ' The threshold for this step is written to the original design's costing arrays
                ' and set as the clone's decision goal.
                .CostIntervals(LoopIndexBB) = minCost + (LoopIndexBB - 1) * stepCostable
                cloneRemedialDesign.TheSingleDecisionGoal = .CostIntervals(LoopIndexBB)

                ' cloneIncludeOperation is never assigned, so it stays False and the last two
                ' arguments are True and False.
                Call DetermineBlockScaleCleanupZones(alChemicalId, aclsGridDefinition, acolLayers, abIncludedBlocks, adTheEstimatedValues, cloneRemedialDesign, _
                                                     permutationList, adUpperPercentile, adLowerPercentile, True, Not cloneIncludeOperation, cloneIncludeOperation)

                ' Volumes are read from the clone after the zone calculation. Both uncertain-band
                ' volumes are priced at the contaminated-unit rate; only overburden uses its own
                ' rate. Example: 120 failing units at 50 per unit gives 6000.
                .ContaminatedCost(LoopIndexBB) = cloneRemedialDesign.Volume_FailsCriteria * .CostPerContaminatedUnit(alChemicalId)
                .OverburdenCost(LoopIndexBB) = cloneRemedialDesign.Volume_Overburden * .CostPerOverBurdenUnit(alChemicalId)
                .MightBeCleanCost(LoopIndexBB) = cloneRemedialDesign.Volume_MightBeLessThanCriteria * .CostPerContaminatedUnit(alChemicalId)
                .MightBeContaminatedCost(LoopIndexBB) = cloneRemedialDesign.Volume_MightBeMoreThanCriteria * .CostPerContaminatedUnit(alChemicalId)

            Next LoopIndexBB

            'Set Bar Information
            afrmProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Cost lines developed.", 0, 1, 1, False, False, False, False)

            ' Reached only when every threshold has been processed without a confirmed cancel.
            abOk = True
        End With

    End Sub

    ''' <summary>
    ''' Builds a site-scale cost curve. Block values and percentiles are first corrected and turned
    ''' into site averages. The threshold range comes from the averaged array and, for the
    ''' near-threshold band type, is widened by the lower and upper averages. Each threshold is then
    ''' run through DetermineSiteScaleCleanupZones on a clone of the design. abOk is never set to
    ''' True here; it carries whatever the called routines leave in it.
    ''' </summary>
    Sub ReturnSiteScaleCurve(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alChemicalID As Integer, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef adBlockValues() As Double, ByRef adUpperPercentileValues() As Double, ByRef adLowerPercentileValues() As Double, ByRef abIncludedBlocks() As Boolean, ByRef adPostRemediationValue() As Double, ByRef abOk As Boolean, ByRef afrmProgressForm_UsesFourthBar As frmAdvancedProgress, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsSADAConstants As clsSADAConstants)

        Dim cloneRemedialDesign As New clsRemedialDesign 'the cloned remedial design (without contaminant dependency)
        Dim LoopIndex As Integer 'the loop index
        Dim errorCode As Integer
        Dim includeIDTemp() As Boolean  'the include ID for temporary purposes
        Dim featureDrawIDTemp, tempInclude() As Boolean 'the feature draw ID for temporary purposes
        Dim contaminationArray2() As Double
        Dim rValue As Double
        Dim adUpValuesAverage() As Double
        Dim adLowerValuesAverage() As Double
        Dim adValuesAverage() As Double
        Dim tempStandardDeviationArray() As Double 'the standard deviation array (temporary)
        Dim tempInterpolateValue() As Double 'the interpolated value array (temporary)
        Dim adSecondaryRemediationValue() As Double 'the array that contains the result of the second remedial scheme
        Dim CostTypeB() As Double
        Dim adAveragePostHotSpotRemediationValue() As Double, adTempAverageArray() As Double
        Dim cloneInclude() As Boolean
        Dim blockLoop As Integer
        Dim permutationList() As Double

        cloneRemedialDesign = aclsRemedialDesign.Clone
        cloneRemedialDesign.UseDepthVariableThresholds = False

        Dim minCost, maxCost, ave1, ave2, ave3, ave4, ave5, ave6, ave7, ave8, ave9 As Double
        Dim adTypeAMeanPost(), adTypeAMeanPostLower(), adTypeAMeanPostUpper() As Double
        Dim blockCostInterval, lineResolution, currentBlockIndex, layerLoop, thisprogressBarValue As Integer
        Dim includeIDPost() As Boolean
        Dim array1() As Double, array2() As Double, array3() As Double
        Dim array4() As Double, array5() As Double, array6() As Double
        Dim isPreGridded As Boolean
        Dim stepCostable As Double
        With aclsRemedialDesign.CostingInformation
            Call CorrectEstimationArraysInPreparationForSiteScaleRemediation( _
                aclsGridDefinition, acolLayers, adBlockValues, adLowerPercentileValues, adUpperPercentileValues, _
                aclsSADAConstants, aclsRemedialDesign, abOk, adValuesAverage, adLowerValuesAverage, adUpValuesAverage)
            ' Each preparation step reports through abOk, and a False result ends the routine
            ' before any costing array is written.
            If abOk = False Then Exit Sub

            lineResolution = .CostLineResolution


            DetermineSiteScaleArrayAverages(acolLayers, aclsGridDefinition, abIncludedBlocks, adValuesAverage, adTypeAMeanPost, adTempAverageArray, adPostRemediationValue, abOk)
            If abOk = False Then Exit Sub


            ' The range of the averaged values sets the first and last threshold. Unlike the
            ' block-scale curve, the minimum is not lowered.
            Call DetermineMinimumAndMaximumArrayValues(adTypeAMeanPost, minCost, maxCost)

            ' For the near-threshold band type, the lower and upper averages are computed into the
            ' same output buffer, and the range widens to cover all three. Example: a main range
            ' of 10 to 50, a lower range of 5 to 40 and an upper range of 15 to 70 give 5 to 70.
            If aclsRemedialDesign.UncertaintyBandType = eUncertaintyBandType.UsesNearThresholdRange Then
                DetermineSiteScaleArrayAverages(acolLayers, aclsGridDefinition, abIncludedBlocks, adLowerValuesAverage, adTypeAMeanPost, adTempAverageArray, adPostRemediationValue, abOk)
                If abOk = False Then Exit Sub
                ' The minimum goes into ave2 and the maximum into ave1, in the same argument order
                ' as the main range call.
                Call DetermineMinimumAndMaximumArrayValues(adTypeAMeanPost, ave2, ave1)

                DetermineSiteScaleArrayAverages(acolLayers, aclsGridDefinition, abIncludedBlocks, adUpValuesAverage, adTypeAMeanPost, adTempAverageArray, adPostRemediationValue, abOk)
                If abOk = False Then Exit Sub
                Call DetermineMinimumAndMaximumArrayValues(adTypeAMeanPost, ave4, ave3)

                minCost = Math.Min(minCost, ave2)
                minCost = Math.Min(minCost, ave4)

                maxCost = Math.Max(maxCost, ave1)
                maxCost = Math.Max(maxCost, ave3)

            End If

            ' Continuing the example, 5 to 70 with a resolution of 14 gives a step of 65 / 13 = 5,
            ' so the thresholds are 5, 10 and so on up to 70.
            stepCostable = Abs(maxCost - minCost) / (.CostLineResolution - 1)

            'Identify arrays with average remediated concentrations.
            For LoopIndex = 1 To .CostLineResolution

                Call afrmProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Generating cost line(s)", 0, lineResolution, LoopIndex, False, False, False, False)

                System.Windows.Forms.Application.DoEvents()
                If afrmProgressForm_UsesFourthBar.UserCanceled Then
                    If MsgBox("Are you sure you want to cancel?", 4) = MsgBoxResult.Yes Then
                        abOk = False
                        Exit Sub
                    Else
                    End If
                End If

                .CostIntervals(LoopIndex) = minCost + (LoopIndex - 1) * stepCostable
                cloneRemedialDesign.TheSingleDecisionGoal = .CostIntervals(LoopIndex)

                ' Zones are computed from the three averaged arrays using the clone's current goal
                ' and the per-block post-remediation values.
                Call DetermineSiteScaleCleanupZones(acolLayers, currentBlockIndex, abIncludedBlocks, adValuesAverage, adLowerValuesAverage, adUpValuesAverage, permutationList, cloneRemedialDesign, aclsGeospatialParameters, adPostRemediationValue, False, False, abOk, alChemicalID, False, False)

                ' Pricing matches the block-scale curve: uncertain-band volumes use the
                ' contaminated-unit rate and overburden uses its own rate.
                .ContaminatedCost(LoopIndex) = cloneRemedialDesign.Volume_FailsCriteria * .CostPerContaminatedUnit(alChemicalID)
                .OverburdenCost(LoopIndex) = cloneRemedialDesign.Volume_Overburden * .CostPerOverBurdenUnit(alChemicalID)
                .MightBeCleanCost(LoopIndex) = cloneRemedialDesign.Volume_MightBeLessThanCriteria * .CostPerContaminatedUnit(alChemicalID)
                .MightBeContaminatedCost(LoopIndex) = cloneRemedialDesign.Volume_MightBeMoreThanCriteria * .CostPerContaminatedUnit(alChemicalID)

            Next LoopIndex

            'Set Bar Information
            afrmProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Cost lines developed.", 0, 1, 1, False, False, False, False)

        End With
    End Sub

    ''' <summary>
    ''' Site-scale variant that samples precomputed averages instead of stepping thresholds. array1
    ''' supplies the cost intervals and array2 the volumes priced as contaminated, and only
    ''' ContaminatedCost is filled. If no included block has a value other than -1.0E+20, nothing is
    ''' written and abOk is left as passed in.
    ''' </summary>
    Sub ReturnSiteScaleCurve_Old(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alChemicalID As Integer, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef adBlockValues() As Double, ByRef adUpperPercentileValues() As Double, ByRef adLowerPercentileValues() As Double, ByRef abIncludedBlocks() As Boolean, ByRef adPostRemediationValue() As Double, ByRef abOk As Boolean, ByRef afrmProgressForm_UsesFourthBar As frmAdvancedProgress)

        Dim adTypeAMeanPost(), adTypeAMeanPostLower(), adTypeAMeanPostUpper() As Double
        Dim minCost, maxCost, ave1, ave2 As Double
        Dim LoopIndex As Integer

        Dim blockCostInterval, lineResolution, numberOfBlocks, numberBlocksLogical, blockLoop, indexOfCostLineArray As Integer
        Dim includeIDPost() As Boolean
        Dim toSaveArray() As Double
        Dim fractionOfCostLine As Double
        Dim layerLoop As Integer
        Dim thisprogressBarValue As Integer
        Dim array1(), array2(), stepCostable() As Double

        With aclsRemedialDesign.CostingInformation
            lineResolution = .CostLineResolution
            numberOfBlocks = aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY * acolLayers.NumberOfLayers

            numberBlocksLogical = 0


            For blockLoop = 1 To numberOfBlocks
                ' Blocks equal to -1.0E+20 are left out of the count, as are excluded blocks.
                If abIncludedBlocks(blockLoop) And (adBlockValues(blockLoop) <> -1.0E+20) Then numberBlocksLogical = numberBlocksLogical + 1
            Next blockLoop

            indexOfCostLineArray = lineResolution
            If numberBlocksLogical > 0 Then

                ' Averages are computed once. array1 and array2 must hold at least count + 1
                ' entries for the loops below.
                Call DetermineSiteScaleArrayAverages(acolLayers, aclsGridDefinition, abIncludedBlocks, adBlockValues, array1, array2, adPostRemediationValue, abOk)
                If abOk = False Then Exit Sub


                'For Argument's Sake array2 is used to plot the cost curve
                If (numberBlocksLogical + 1) > lineResolution Then
                    fractionOfCostLine = (numberBlocksLogical + 1) Mod lineResolution
                    blockCostInterval = ((numberBlocksLogical + 1) - fractionOfCostLine) / lineResolution

                    If fractionOfCostLine > 0 Then blockCostInterval = blockCostInterval + 1

                    indexOfCostLineArray = 0

                    For blockLoop = 1 To (numberBlocksLogical + 1) Step blockCostInterval
                        afrmProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Generating cost line(s)", 0, lineResolution, blockLoop, False, False, False, False)
                        If afrmProgressForm_UsesFourthBar.UserCanceled Then
                            If MsgBox("Are you sure you want to cancel?", 4) = MsgBoxResult.Yes Then
                                abOk = False
                                Exit Sub
                            End If
                        End If
                        indexOfCostLineArray = indexOfCostLineArray + 1
                        .CostIntervals(indexOfCostLineArray) = array1(blockLoop)
                        .ContaminatedCost(indexOfCostLineArray) = array2(blockLoop) * .CostPerContaminatedUnit(alChemicalID)
                    Next blockLoop
                Else
                    ' Otherwise the resolution is reduced to count + 1 and every entry is copied,
                    ' so the stored curve length matches the data.
                    .CostLineResolution = numberBlocksLogical + 1

                    For blockLoop = 1 To (numberBlocksLogical + 1)
                        afrmProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Generating cost line(s)", 0, lineResolution, blockLoop, False, False, False, False)
                        If afrmProgressForm_UsesFourthBar.UserCanceled Then
                            If MsgBox("Are you sure you want to cancel?", 4) = MsgBoxResult.Yes Then
                                abOk = False
                                Exit Sub
                            End If
                        End If
                        .CostIntervals(blockLoop) = array1(blockLoop)
                        .ContaminatedCost(blockLoop) = array2(blockLoop) * .CostPerContaminatedUnit(alChemicalID)
                    Next blockLoop

                End If
                afrmProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Cost lines developed.", 0, 1, 1, False, False, False, False)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Sums the elements from alStartingIndex through alEndingIndex inclusive. When the start
    ''' exceeds the end the loop does not run and 0 is returned. Example: start 2 and end 4 over the
    ''' values 3, 5 and 7 at those indices gives 15.
    ''' </summary>
    Function SumOfArray(ByRef adArray() As Double, ByRef alStartingIndex As Integer, ByRef alEndingIndex As Integer) As Double
		
		Dim LoopIndex As Integer
		Dim sum As Double
		
		sum = 0
		For LoopIndex = alStartingIndex To alEndingIndex
			sum = sum + adArray(LoopIndex)
		Next LoopIndex
		SumOfArray = sum
	End Function
End Module
