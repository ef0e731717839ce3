' Holds routines for sample-design and data work, all 1-based with slot 0 unused: standardising a
' series, copying values from a nearby sampled set into one row of a 2D array, placing new samples
' by ranking interpolated estimates, and joining several contaminants' samples into one set of
' arrays. The routines do not call one another. In the standardiser and the merge, a local
' clsErrorReport is built from the caller's, filled on failure, cloned back into aclsErrorReport
' and displayed. The sample design instead writes straight into aclsErrorReport and chains
' ConfigureSpatialInclusions, IdentifyQualifyingSampleNodes,
' ProduceArrayOfIncludedPointsFromCompleteSetOfPoints and ProduceRawContourMap, then runs its
' placement loop, stopping at the first call that sets a nonzero ErrorID.
Option Strict Off
Option Explicit On
Partial Module modGeneralModeling

    ''' <summary>
    ''' Standardises adRawData (1-based) into adTransformedData: each value minus the mean, divided by
    ''' the standard deviation, both taken over the values that are not adMissingValue. Missing values
    ''' stay missing. A data set with no spread cannot be standardised and is reported as an error.
    ''' </summary>
    Public Sub ConvertToDataSetWithZeroMeanAndUnitVariance(ByRef adMissingValue As Double, ByRef adRawData() As Double, ByRef adTransformedData() As Double, ByRef aclsErrorReport As clsErrorReport)
        ' The local report takes its context from aclsErrorReport; on the success path it is never
        ' copied back, so aclsErrorReport is left as it came in.
        Dim lclsLocalErrorReport As New clsErrorReport
        Dim liIndex As Integer
        Dim liUpperBound As Integer
        Dim liCount As Integer
        Dim ldSum As Double
        Dim ldSumOfSquares As Double
        Dim ldMean As Double
        Dim ldStandardDeviation As Double

        On Error GoTo ErrorHandler
        lclsLocalErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "ConvertToDataSetWithZeroMeanAndUnitVariance")

        ' Slot 0 is never read, and ReDim fills adTransformedData with zeros, so its slot 0 stays
        ' 0 and any early exit leaves the whole output at zeros.
        liUpperBound = adRawData.GetUpperBound(0)
        ReDim adTransformedData(liUpperBound)

        ' The first pass counts and sums only the values that differ from adMissingValue by exact
        ' equality, so a value that is merely close to the marker counts as real data.
        For liIndex = 1 To liUpperBound
            If adRawData(liIndex) <> adMissingValue Then
                liCount = liCount + 1
                ldSum = ldSum + adRawData(liIndex)
            End If
        Next liIndex
        ' A count of zero happens when every value is missing or the array has only slot 0;
        ' stopping here avoids dividing by zero on the next line.
        If liCount = 0 Then
            lclsLocalErrorReport.ErrorID = lclsLocalErrorReport.ErrorConstants.GeneralError
            lclsLocalErrorReport.ErrorDescription = "There are no values to standardize."
            ' ErrorID is already set, so the handler keeps this message and does not overwrite it
            ' with the Err values.
            GoTo ErrorHandler
        End If
        ' Example: values 2, 4, missing, 6 give count 3, sum 12 and mean 4.
        ldMean = ldSum / liCount

        ' The variance divides by the number of values, so the result has a variance of exactly 1.
        For liIndex = 1 To liUpperBound
            If adRawData(liIndex) <> adMissingValue Then
                ldSumOfSquares = ldSumOfSquares + (adRawData(liIndex) - ldMean) ^ 2
            End If
        Next liIndex
        ' Continuing the example: squared deviations 4 + 0 + 4 = 8, divided by 3 is about 2.667,
        ' so the standard deviation is about 1.633.
        ldStandardDeviation = System.Math.Sqrt(ldSumOfSquares / liCount)
        ' This is an exact comparison with zero; a single non-missing value also gives zero and is
        ' rejected.
        If ldStandardDeviation = 0 Then
            lclsLocalErrorReport.ErrorID = lclsLocalErrorReport.ErrorConstants.GeneralError
            lclsLocalErrorReport.ErrorDescription = "All values are equal, so they cannot be scaled to unit variance."
            GoTo ErrorHandler
        End If

        For liIndex = 1 To liUpperBound
            If adRawData(liIndex) <> adMissingValue Then
                ' In the example the outputs are about -1.225, 0 and 1.225, with the missing slot
                ' kept as the marker.
                adTransformedData(liIndex) = (adRawData(liIndex) - ldMean) / ldStandardDeviation
            Else
                ' The marker is copied through unchanged, so later code can still find gaps by the
                ' same value.
                adTransformedData(liIndex) = adMissingValue
            End If
        Next liIndex
        ' On success the handler is skipped, and aclsErrorReport is not touched.
        Exit Sub

ErrorHandler:
        ' A NoErrors ID here means a runtime error jumped in, so Err supplies the ID and text;
        ' otherwise the message set above is kept.
        If lclsLocalErrorReport.ErrorID = lclsLocalErrorReport.ErrorConstants.NoErrors Then
            lclsLocalErrorReport.ErrorID = Err.Number
            lclsLocalErrorReport.ErrorDescription = Err.Description
        End If
        ' The clone replaces the caller's report object, and DisplayErrorMessage is then called on
        ' it.
        aclsErrorReport = lclsLocalErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

    ''' <summary>
    ''' The sampled-data counterpart of MergeXYZLocationsWithGriddedDataSetNodeLocations: for each
    ''' merge point (1-based adMergeX/Y/Z) the included sample of the second data set nearest to it,
    ''' within adSpatialTolerance, gives the value placed in row alIndexToPlaceValuesIn of
    ''' adAnalyteAndCoAnalyteData. With abAverageAllValuesWithinTolerance the values of all included
    ''' samples within the tolerance are averaged instead. Points with no sample that close keep
    ''' their value.
    ''' </summary>
    Public Sub MergeSampledDataSetsTogether(ByRef adMergeX() As Double, ByRef adMergeY() As Double, ByRef adMergeZ() As Double, ByRef adAnalyteAndCoAnalyteData(,) As Double, ByRef adSecondX() As Double, ByRef adSecondY() As Double, ByRef adSecondZ() As Double, ByRef adSecondValues() As Double, ByRef abSecondInclude() As Boolean, ByRef alIndexToPlaceValuesIn As Integer, ByRef adSpatialTolerance As Double, ByRef aclsErrorReport As clsErrorReport, ByRef abAverageAllValuesWithinTolerance As Boolean, ByRef afrmAdvancedProgressForm_UsesFourthBar As frmAdvancedProgress, Optional ByRef abShowSkip As Boolean = False, Optional ByRef abShowGoodEnough As Boolean = False)

        ' Sample indexes the merge points; the nearest-sample search state below is reset for each
        ' one.
        Dim Sample As Integer
        Dim lSecond As Integer
        Dim lUpperBound As Integer
        Dim lSecondUpperBound As Integer
        Dim lNearest As Integer
        Dim lNumberWithinTolerance As Integer
        Dim dDistance As Double
        Dim dNearestDistance As Double
        Dim dSumWithinTolerance As Double
        ' This local variable has the class's name, so the ErrorConstants used in the handler are
        ' read through this instance.
        Dim clsErrorReport As New clsErrorReport
        On Error GoTo MergeSampledDataSetsTogether_ErrorHandler

        clsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "MergeSampledDataSetsTogether")

        ' Index 0 of every merge and second-set array is skipped; adSecondY, adSecondZ,
        ' adSecondValues and abSecondInclude must reach lSecondUpperBound.
        lUpperBound = adMergeX.GetUpperBound(0)
        lSecondUpperBound = adSecondX.GetUpperBound(0)
        ' The fourth bar runs from 0 to the number of merge points and starts at 0.
        afrmAdvancedProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Merging with samples...", 0, lUpperBound, 0, abShowSkip, abShowGoodEnough, False, False)
        For Sample = 1 To lUpperBound
            ' Progress and cancel checks run every 500 points, as in the gridded merge.
            If (Sample Mod 500) = 0 Then
                ' For example, with 1200 points the bar moves at 500 and 1000 only, then jumps to
                ' Finished.
                afrmAdvancedProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Merging with samples...", 0, lUpperBound, Sample, abShowSkip, abShowGoodEnough, False, False)
                ' DoEvents lets the progress form handle a cancel click before UserCanceled is
                ' read.
                Application.DoEvents()
                If afrmAdvancedProgressForm_UsesFourthBar.UserCanceled Then
                    ' Setting ErrorID before the jump makes the handler keep the cancel message.
                    clsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                    clsErrorReport.ErrorDescription = "User canceled."
                    GoTo MergeSampledDataSetsTogether_ErrorHandler
                End If
            End If

            ' The starting distance of 1.0E+20 is far larger than any real separation, so the
            ' first in-tolerance sample becomes the nearest.
            lNearest = 0
            dNearestDistance = 1.0E+20
            lNumberWithinTolerance = 0
            dSumWithinTolerance = 0
            For lSecond = 1 To lSecondUpperBound
                If abSecondInclude(lSecond) Then
                    dDistance = System.Math.Sqrt((adSecondX(lSecond) - adMergeX(Sample)) ^ 2 + (adSecondY(lSecond) - adMergeY(Sample)) ^ 2 + (adSecondZ(lSecond) - adMergeZ(Sample)) ^ 2)
                    ' The tolerance is inclusive, so a sample exactly at the tolerance counts; a
                    ' negative tolerance matches nothing.
                    If dDistance <= adSpatialTolerance Then
                        lNumberWithinTolerance = lNumberWithinTolerance + 1
                        dSumWithinTolerance = dSumWithinTolerance + adSecondValues(lSecond)
                        ' The comparison is strict, so among samples at the same distance the one
                        ' with the lowest index wins.
                        If dDistance < dNearestDistance Then
                            dNearestDistance = dDistance
                            lNearest = lSecond
                        End If
                    End If
                End If
            Next lSecond

            ' Example: with tolerance 5, samples at distances 3 (value 10) and 4 (value 20) give
            ' 10 by nearest and 15 by averaging; with neither in range, the row keeps its earlier
            ' value.
            If lNumberWithinTolerance > 0 Then
                If abAverageAllValuesWithinTolerance Then
                    ' The 2D array is indexed by row first and merge point second.
                    adAnalyteAndCoAnalyteData(alIndexToPlaceValuesIn, Sample) = dSumWithinTolerance / lNumberWithinTolerance
                Else
                    adAnalyteAndCoAnalyteData(alIndexToPlaceValuesIn, Sample) = adSecondValues(lNearest)
                End If
            End If
        Next Sample
        ' The bar is set to 1 of 1 with the skip buttons hidden once all points are done.
        afrmAdvancedProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Finished.", 0, 1, 1, False, False, False, False)

        Exit Sub

MergeSampledDataSetsTogether_ErrorHandler:
        ' Same handling as in the standardiser: runtime errors supply Err, and the cancel message
        ' is kept.
        If clsErrorReport.ErrorID = clsErrorReport.ErrorConstants.NoErrors Then
            clsErrorReport.ErrorID = Err.Number
            clsErrorReport.ErrorDescription = Err.Description
        End If
        aclsErrorReport = clsErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

    ''' <summary>
    ''' The estimate-rank sample design (design 14): the contaminant's data are interpolated once
    ''' with its geospatial parameters, and new samples go, one at a time, to the qualifying grid node
    ''' with the highest estimate (ties broken by the design's tie breaker). Nodes too close to a
    ''' placed sample stop qualifying. Results go to adNewX/adNewY/adNewZ (1-based) and
    ''' alNumberofSuccessfulNewSamples; the estimate map and its included blocks to adTheEstimates
    ''' and abIncludeBlock, and the sample values to adPointValues.
    ''' </summary>
    Public Sub CalculateSimpleEstimateRankSampleLocations(ByRef aclsResultDocumentation As clsResultDocumentation, _
                                                          ByRef aclsStoredModelResults As clsStoredModelResults, _
                                                          ByRef aclsDataQueryTools As clsDataQueryTools, _
                                                          ByRef acolGeospatialParameters As colGeospatialParameters, _
                                                          ByRef aclsRiskParameters As clsRiskParameters, _
                                                          ByRef acolVariographySets As colVariographySets, _
                                                          ByRef alChemicalID As Integer, _
                                                          ByRef aclsRemedialDesign As clsRemedialDesign, _
                                                          ByRef alNumberOfMediaContaminants As Integer, _
                                                          ByRef alMediaTypeContaminantArray(,) As Integer, _
                                                          ByRef abThreeDimensional As Boolean, _
                                                          ByRef abCore As Boolean, _
                                                          ByRef abMinimumSeparationCriteria As Boolean, _
                                                          ByRef abContaminantIsIncluded() As Boolean, _
                                                          ByRef alNumberOfData As Integer, _
                                                          ByRef abUseOnlySelectedDataForInterpolation As Boolean, _
                                                          ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                                          ByRef alAnalysisIndexes() As Integer, _
                                                          ByRef adX() As Double, _
                                                          ByRef adY() As Double, _
                                                          ByRef adZ() As Double, _
                                                          ByRef abIncludePoint() As Boolean, _
                                                          ByRef adData() As Double, _
                                                          ByRef asLabels() As String, _
                                                          ByRef adMinimumSeparationDistance As Double, _
                                                          ByRef asContaminantNames() As String, _
                                                          ByRef acolLayers As colLayer, _
                                                          ByRef abLogTransformed() As Boolean, _
                                                          ByRef alNumberofNewSamples As Integer, _
                                                          ByRef alNumberofSuccessfulNewSamples As Integer, _
                                                          ByRef adNewX() As Double, _
                                                          ByRef adNewY() As Double, _
                                                          ByRef adNewZ() As Double, _
                                                          ByRef adTheEstimates() As Double, _
                                                          ByRef abIncludeBlock() As Boolean, _
                                                          ByRef adPointValues() As Double, _
                                                          ByRef aclsSampleDesignParameters As clsSampleDesignParameters, _
                                                          ByRef aclsStandardUserDefinedGrid As clsStandardUserGridModel, _
                                                          ByRef aStatusBar As System.Windows.Forms.StatusBar, _
                                                          ByRef aclsErrorReport As clsErrorReport, _
                                                          ByRef afrmProgress As frmAdvancedProgress)

        Dim aclsGeospatialParameters As clsGeospatialParameters
        Dim lcolSavedLayers As colLayer
        Dim clsStatistics As FSERAv5.Statistics
        Dim frmProgress As frmProgress
        Dim sOriginalErrorLocation As String

        Dim lNumXBlocks As Integer
        Dim lNumYBlocks As Integer
        Dim lNumLayer As Integer
        Dim adLayerCoordinates() As Double
        Dim l As Integer
        Dim lNode As Integer

        Dim abQualifyingNodes() As Boolean
        Dim lNumberOfQualifyingNodes As Integer
        Dim lNumberOfIncludeData As Integer
        Dim adXOfIncludeData() As Double
        Dim adYOfIncludeData() As Double
        Dim adZOfIncludeData() As Double
        Dim adDataOfIncludeData() As Double
        Dim adRawKrigingVariance() As Double
        Dim adWeightList() As Double
        Dim adNeighborList() As Double
        Dim bLogTransformed As Boolean

        Dim lSample As Integer
        Dim dHighestEstimate As Double
        Dim alTiedNodeIndex() As Integer
        Dim lNumberOfTies As Integer
        Dim lNewSampleChoice As Integer
        Dim lXLocation As Integer
        Dim lYLocation As Integer
        Dim lLayer As Integer
        Dim lNumberOfNewLocations As Integer
        Dim lNumberOfNewSamples As Integer
        Dim adNewLocationX() As Double
        Dim adNewLocationY() As Double
        Dim adNewLocationZ() As Double
        Dim adNewLocationData() As Double

        On Error GoTo ErrorHandler

        ' The routine name is appended with a backslash; the plain location is put back only after
        ' the loop runs to its end, so early exits and errors leave the longer path.
        sOriginalErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sOriginalErrorLocation & "\" & "CalculateSimpleEstimateRankSampleLocations"

        ' The parameters are looked up by the chemical ID turned into a string key.
        aclsGeospatialParameters = acolGeospatialParameters.Item(CStr(alChemicalID))
        ' The map is made on the layers in use; the contaminant's own layers are put back at the end.
        lcolSavedLayers = aclsGeospatialParameters.Layers
        ' This swaps layers on the shared parameter object; CleanUp and ErrorHandler both put the
        ' saved layers back, so any new exit must pass through one of them.
        aclsGeospatialParameters.Layers = acolLayers
        ' abLogTransformed is indexed by chemical ID, not by position.
        bLogTransformed = abLogTransformed(alChemicalID)

        ' The outputs are cleared first, so a run that places nothing returns a zero count and
        ' erased coordinate arrays.
        alNumberofSuccessfulNewSamples = 0
        Erase adNewX
        Erase adNewY
        Erase adNewZ

        lNumLayer = aclsGeospatialParameters.Layers.Count
        lNumYBlocks = aclsGeospatialParameters.GridDefinition.NumberOfY
        lNumXBlocks = aclsGeospatialParameters.GridDefinition.NumberOfX

        ' These layer heights are used only by the tie breaker below.
        ReDim adLayerCoordinates(lNumLayer)
        For l = 1 To lNumLayer
            adLayerCoordinates(l) = aclsGeospatialParameters.Layers.Item(l).VerticalInterpolationPoint
        Next l

        frmProgress = New frmProgress

        ' Nodes are numbered linearly from 1 over X by Y by layers; for example, a grid of 10 by 8
        ' with 2 layers has nodes 1 to 160. Early exits before the map leave adTheEstimates at
        ' zeros.
        ReDim abIncludeBlock(lNumXBlocks * lNumYBlocks * lNumLayer)
        ReDim adTheEstimates(lNumXBlocks * lNumYBlocks * lNumLayer)
        ReDim adRawKrigingVariance(lNumXBlocks * lNumYBlocks * lNumLayer)

        ' This fills abIncludeBlock and abIncludePoint; a nonzero ErrorID afterwards means
        ' failure.
        ConfigureSpatialInclusions(13, adX, adY, adZ, acolLayers, aclsGeospatialParameters.GridDefinition, abIncludeBlock, abIncludePoint, aclsErrorReport, aclsDataQueryTools.MediaData, 14)
        If aclsErrorReport.ErrorID <> 0 Then GoTo CleanUp

        ' This fills abQualifyingNodes and its count, taking the included blocks and the
        ' separation rule into account.
        Call IdentifyQualifyingSampleNodes(aclsGeospatialParameters, abIncludeBlock, lNumberOfQualifyingNodes, abQualifyingNodes, abMinimumSeparationCriteria, alNumberOfData, abUseOnlySelectedDataForInterpolation, adX, adY, adZ, abIncludePoint, True, adMinimumSeparationDistance, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then GoTo CleanUp

        ' The sample values are what the design map shows at the sample points.
        ReDim adPointValues(alNumberOfData)
        ' All values are copied, including points that are not included, and this happens before
        ' the qualifying check, so adPointValues is filled even when no node qualifies.
        For l = 1 To alNumberOfData
            adPointValues(l) = adData(l)
        Next l

        If lNumberOfQualifyingNodes = 0 Then
            MsgBox("Given the conditions of the new sampling scheme, there are no qualifying grid points available to use as new sample locations.")
            ' Only a message is shown here; ErrorID stays as it was, so callers see no error and a
            ' count of zero.
            GoTo CleanUp
        End If

        ' The included points are packed into fresh 1-based arrays that feed both the map and the
        ' tie breaker.
        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(adData, adX, adY, adZ, abIncludePoint, adDataOfIncludeData, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, abUseOnlySelectedDataForInterpolation, lNumberOfIncludeData, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then GoTo CleanUp
        If lNumberOfIncludeData = 0 Then
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            ' -1 marks this as a routine-specific error rather than a runtime error number.
            aclsErrorReport.ErrorID = -1
            GoTo CleanUp
        End If

        ' The estimates are made once; the ranking below works on this one map.
        ProduceRawContourMap(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, aclsGeospatialParameters, _
                             adDataOfIncludeData, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, acolVariographySets, bLogTransformed, abThreeDimensional, _
                             aclsGeospatialParameters.GSLIBEstimationOption, aclsGeospatialParameters.GSLIBEstimationParameter, True, adTheEstimates, _
                             adRawKrigingVariance, False, 0, 0, adWeightList, adNeighborList, _
                             abIncludeBlock, True, aclsErrorReport, alChemicalID, afrmProgress, _
                             False, Nothing, 0)
        ' The map fills adTheEstimates for every included block; adRawKrigingVariance,
        ' adWeightList and adNeighborList are not read again in this routine.
        If aclsErrorReport.ErrorID <> 0 Then GoTo CleanUp

        ' The statistics object is used only to break ties.
        clsStatistics = New FSERAv5.Statistics
        lNumberOfNewSamples = 0

        Call frmProgress.ShowTheForm(True, "Working on Sample 1 of " & alNumberofNewSamples, 0, alNumberofNewSamples, "Please wait...", 0, 1, "Please wait...", 0, 1, "")

        For lSample = 1 To alNumberofNewSamples

            ' The bar shows completed picks, so it reads lSample - 1 while the current sample is
            ' being placed.
            Call frmProgress.UpdateTheForm("Working on Sample " & lSample & " of " & alNumberofNewSamples, lSample - 1, "Please wait...", 0, "Please wait...", 0, "")

            ' Every qualifying node holding the highest estimate is kept as a candidate. Unestimated
            ' nodes (-999 or -1.0E+20) are never ranked.
            dHighestEstimate = -1.0E+20
            lNumberOfTies = 0
            ' Node 0 is skipped; the upper bound equals the node count sized above.
            For lNode = 1 To UBound(adTheEstimates)
                If abQualifyingNodes(lNode) And adTheEstimates(lNode) <> -999 And adTheEstimates(lNode) <> -1.0E+20 Then
                    ' A higher value restarts the tie list, and an exactly equal one extends it.
                    ' Example: qualifying estimates 5, 7, 7 and 3 give a highest value of 7, with
                    ' nodes 2 and 3 tied.
                    If adTheEstimates(lNode) > dHighestEstimate Then
                        dHighestEstimate = adTheEstimates(lNode)
                        lNumberOfTies = 1
                        ReDim alTiedNodeIndex(lNumberOfTies)
                        alTiedNodeIndex(1) = lNode
                    ElseIf adTheEstimates(lNode) = dHighestEstimate Then
                        lNumberOfTies = lNumberOfTies + 1
                        ReDim Preserve alTiedNodeIndex(lNumberOfTies)
                        alTiedNodeIndex(lNumberOfTies) = lNode
                    End If
                End If
            Next lNode

            ' With no ties, no qualifying node has an estimate; lSample - 1 then equals the
            ' successful count reported so far.
            If lNumberOfTies = 0 Then
                Call MsgBox("Found " & (lSample - 1) & " new samples. Could not locate any more samples.")
                GoTo CleanUp
            End If

            If lNumberOfTies > 1 Then
                ' The seed is offset by the pass number, so each pass breaks its ties differently.
                Call clsStatistics.SampleDesignFindAWinner3D(aclsSampleDesignParameters.TieBreaker, alTiedNodeIndex, abIncludeBlock, lNumXBlocks, lNumYBlocks, adLayerCoordinates, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, aclsGeospatialParameters.GridDefinition.Xbegin, aclsGeospatialParameters.GridDefinition.Ybegin, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, aclsSampleDesignParameters.TieBreakerSeed + lSample, lNewSampleChoice)
            Else
                ' With a single candidate no random draw is made, so the seed matters only when
                ' there are ties.
                lNewSampleChoice = alTiedNodeIndex(1)
            End If

            ' The linear index is split into column, row and layer, the form
            ' SimulateASampleOnAGrid takes.
            Call CalculateRowColumnAndLayerGivenArrayIndex(lNewSampleChoice, lNumXBlocks, lNumYBlocks, lXLocation, lYLocation, lLayer)

            ' A core sample yields one location per layer; all of them are kept.
            Call SimulateASampleOnAGrid(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, adTheEstimates, clsSampleDesigns.SimpleEstimateRank, aclsGeospatialParameters, acolVariographySets, bLogTransformed, abThreeDimensional, lXLocation, lYLocation, lLayer, abCore, abIncludeBlock, adXOfIncludeData, adYOfIncludeData, adZOfIncludeData, adDataOfIncludeData, True, False, lNumberOfNewLocations, adNewLocationX, adNewLocationY, adNewLocationZ, adNewLocationData, aclsErrorReport, alChemicalID, afrmProgress)
            ' The simulation returns lNumberOfNewLocations coordinates in adNewLocationX/Y/Z,
            ' which are copied out below.
            If aclsErrorReport.ErrorID <> 0 Then GoTo CleanUp

            ' This counts picks, not locations: if each pick returns 4 locations, 3 picks give a
            ' count of 3 but an adNewX upper bound of 12.
            alNumberofSuccessfulNewSamples = alNumberofSuccessfulNewSamples + 1

            ' The arrays were erased at the start; ReDim Preserve on an empty array creates it, so
            ' the first pass needs no special case.
            ReDim Preserve adNewX(lNumberOfNewSamples + lNumberOfNewLocations)
            ReDim Preserve adNewY(lNumberOfNewSamples + lNumberOfNewLocations)
            ReDim Preserve adNewZ(lNumberOfNewSamples + lNumberOfNewLocations)
            For l = 1 To lNumberOfNewLocations
                adNewX(lNumberOfNewSamples + l) = adNewLocationX(l)
                adNewY(lNumberOfNewSamples + l) = adNewLocationY(l)
                adNewZ(lNumberOfNewSamples + l) = adNewLocationZ(l)
            Next l
            ' The running total is the offset where the next pick's locations begin.
            lNumberOfNewSamples = lNumberOfNewSamples + lNumberOfNewLocations

            ' The chosen node and its neighbours within the separation distance stop qualifying.
            Call IdentifyNewlyDisqualifiedNodes(aclsGeospatialParameters, abQualifyingNodes, adNewLocationX, adNewLocationY, adNewLocationZ, abMinimumSeparationCriteria, adMinimumSeparationDistance, lNumberOfQualifyingNodes, aclsErrorReport)
            ' Both the qualifying flags and their count are updated in place, so the next pass
            ' ranks only the nodes that are still allowed.
            If aclsErrorReport.ErrorID <> 0 Then GoTo CleanUp

            ' On the last pass the loop ends normally, so running out of nodes then shows no
            ' message.
            If lNumberOfQualifyingNodes = 0 And lSample <> alNumberofNewSamples Then
                MsgBox("Given the conditions of the new sampling scheme, there are no more qualifying grid points available to use as new sample locations. There have been " & alNumberofSuccessfulNewSamples & " sample location(s) identified.")
                GoTo CleanUp
            End If
        Next lSample

        aclsErrorReport.ErrorLocation = sOriginalErrorLocation

CleanUp:
        ' CleanUp serves success and every early exit; frmProgress already exists on every path
        ' that jumps here.
        If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
        ' The contaminant's own layers are put back on the shared parameter object.
        aclsGeospatialParameters.Layers = lcolSavedLayers
        Exit Sub

ErrorHandler:
        ' Unlike the other routines, this handler only records Err in aclsErrorReport and shows
        ' nothing.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        If Not frmProgress Is Nothing Then frmProgress.UnloadTheForm()
        ' The check covers an error raised before the parameter lookup, when there are no layers
        ' to put back.
        If Not aclsGeospatialParameters Is Nothing Then aclsGeospatialParameters.Layers = lcolSavedLayers
    End Sub

    ''' <summary>
    ''' The pooled counterpart of BuildDataArrayForOneContaminantForTomsDll: for each contaminant of
    ''' alChemicalIds (1-based) that is included, its samples at the included pooled locations are
    ''' appended to adDataValues, alDetected (-1 detect, 0 non-detect) and the coordinate arrays, with
    ''' its name in asContaminantNamesToUse and the 1-based position of its first value in
    ''' alContaminantStartLocations. abOk is False when no value was found.
    ''' </summary>
    Public Sub BuildDataArraysForMultipleContaminantsForTomsDlls(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alNumberOfPooledData As Integer, ByRef abPooledInclude() As Boolean, ByRef asContaminantNames() As String, ByRef adPooledX() As Double, ByRef adPooledY() As Double, ByRef adPooledZ() As Double, ByRef adPooledValues() As Double, ByRef alChemicalIds() As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef asContaminantNamesToUse() As String, ByRef alContaminantStartLocations() As Integer, ByRef adDataValues() As Double, ByRef alDetected() As Integer, ByRef adCompleteXSet() As Double, ByRef adCompleteYSet() As Double, ByRef adCompleteZSet() As Double, ByRef abOk As Boolean)
        Dim adIncludedX() As Double
        Dim adIncludedY() As Double
        Dim adIncludedZ() As Double
        Dim lNumberOfIncluded As Integer
        Dim lIndex As Integer
        Dim lContaminant As Integer
        Dim lNumberOfContaminants As Integer
        Dim lNumberOfNames As Integer
        Dim lNumberOfValues As Integer
        Dim lChemicalID As Integer
        Dim lNumberOfPointers As Integer
        Dim alAutoNumberDataIndex() As Integer
        Dim adX() As Double
        Dim adY() As Double
        Dim adZ() As Double
        Dim adV() As Double
        Dim abDetected() As Boolean
        Dim abIncludeID() As Boolean
        Dim lNumberOfNondetects As Integer
        Dim adStatisticalResults(24) As Double
        Dim adLocalX() As Double
        Dim adLocalY() As Double
        Dim adLocalZ() As Double
        Dim adLocalData() As Double
        Dim abLocalDetected() As Boolean
        Dim lNumberOfLocalData As Integer

        ' abOk stays False on every early return.
        abOk = False
        ' With no ID array the routine returns at once, and all outputs keep their incoming
        ' contents.
        If alChemicalIds Is Nothing Then Exit Sub
        lNumberOfContaminants = UBound(alChemicalIds)

        ' The included pooled locations pick each contaminant's samples below.
        ReDim adIncludedX(alNumberOfPooledData)
        ReDim adIncludedY(alNumberOfPooledData)
        ReDim adIncludedZ(alNumberOfPooledData)
        ' The included pooled coordinates are packed into 1-based arrays, in their original order.
        For lIndex = 1 To alNumberOfPooledData
            If abPooledInclude(lIndex) Then
                lNumberOfIncluded = lNumberOfIncluded + 1
                adIncludedX(lNumberOfIncluded) = adPooledX(lIndex)
                adIncludedY(lNumberOfIncluded) = adPooledY(lIndex)
                adIncludedZ(lNumberOfIncluded) = adPooledZ(lIndex)
            End If
        Next lIndex
        ' The arrays are trimmed to the included count; with nothing included, only slot 0
        ' remains.
        ReDim Preserve adIncludedX(lNumberOfIncluded)
        ReDim Preserve adIncludedY(lNumberOfIncluded)
        ReDim Preserve adIncludedZ(lNumberOfIncluded)

        ' Names and start positions stay Nothing until a contaminant gives data; the value and
        ' coordinate arrays start with only slot 0.
        asContaminantNamesToUse = Nothing
        alContaminantStartLocations = Nothing
        ReDim adDataValues(0)
        ReDim alDetected(0)
        ReDim adCompleteXSet(0)
        ReDim adCompleteYSet(0)
        ReDim adCompleteZSet(0)

        ' alChemicalIds gives the order; abContaminantIsIncluded and asContaminantNames are
        ' indexed by the ID itself.
        For lContaminant = 1 To lNumberOfContaminants
            lChemicalID = alChemicalIds(lContaminant)
            If abContaminantIsIncluded(lChemicalID) Then
                ' The packed pooled coordinates go in to choose this contaminant's samples; the
                ' module flag gbThreeDimensional and the 25-slot statistics array are passed
                ' through.
                Call ProcessTheNextData(aclsDataQueryTools, lChemicalID, lNumberOfPointers, alAutoNumberDataIndex, adX, adY, adZ, adV, abDetected, abIncludeID, gbThreeDimensional, lNumberOfNondetects, adStatisticalResults, adIncludedX, adIncludedY, adIncludedZ)
                ' The selected samples are copied into the local arrays along with their count and
                ' detect flags.
                Call LoadLocalDataArray(lNumberOfPointers, adX, adY, adZ, adV, abDetected, abIncludeID, adLocalX, adLocalY, adLocalZ, adLocalData, lNumberOfLocalData, abLocalDetected, lNumberOfNondetects)
                ' A contaminant without values adds no name, so names and start positions list
                ' only the contaminants that contributed.
                If lNumberOfLocalData > 0 Then
                    lNumberOfNames = lNumberOfNames + 1
                    ReDim Preserve asContaminantNamesToUse(lNumberOfNames)
                    ReDim Preserve alContaminantStartLocations(lNumberOfNames)
                    asContaminantNamesToUse(lNumberOfNames) = asContaminantNames(lChemicalID)
                    ' Example: a first contaminant with 5 values starts at 1 and fills 1 to 5; a
                    ' second with 3 starts at 6 and fills 6 to 8.
                    alContaminantStartLocations(lNumberOfNames) = lNumberOfValues + 1

                    ' All five arrays grow together, so each index refers to the same sample in
                    ' every one of them.
                    ReDim Preserve adDataValues(lNumberOfValues + lNumberOfLocalData)
                    ReDim Preserve alDetected(lNumberOfValues + lNumberOfLocalData)
                    ReDim Preserve adCompleteXSet(lNumberOfValues + lNumberOfLocalData)
                    ReDim Preserve adCompleteYSet(lNumberOfValues + lNumberOfLocalData)
                    ReDim Preserve adCompleteZSet(lNumberOfValues + lNumberOfLocalData)
                    For lIndex = 1 To lNumberOfLocalData
                        adDataValues(lNumberOfValues + lIndex) = adLocalData(lIndex)
                        ' CInt of True is -1, as the single-contaminant builder stores detects.
                        alDetected(lNumberOfValues + lIndex) = CInt(abLocalDetected(lIndex))
                        adCompleteXSet(lNumberOfValues + lIndex) = adLocalX(lIndex)
                        adCompleteYSet(lNumberOfValues + lIndex) = adLocalY(lIndex)
                        adCompleteZSet(lNumberOfValues + lIndex) = adLocalZ(lIndex)
                    Next lIndex
                    ' The running total becomes the next start position minus one.
                    lNumberOfValues = lNumberOfValues + lNumberOfLocalData
                End If
            End If
        Next lContaminant

        ' Only a message is shown here; the arrays keep just slot 0, and abOk stays False.
        If lNumberOfValues = 0 Then
            MsgBox("No data are currently selected.")
        Else
            abOk = True
        End If
    End Sub

End Module
