Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modGeneralModeling
	
    ''' <summary>
    ''' Sets the band code from percentile results: 1 remediate, 3 leave, 4 or 5 for the two
    ''' uncertainty bands. When no test matches, the value passed in is kept.
    ''' </summary>
    Public Sub AssignRemedialClassificationForPercentileBanding(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef adThreshold As Double, ByRef adCenterPercentileResult As Double, ByRef adLowerPercentileResult As Double, ByRef adUpperPercentileResult As Double, ByRef adRemedialClassification As Double, ByRef aclsSADAConstants As clsSADAConstants)
        'This function is used to assign the remedial classification for each block if
        ' value-based cleanup zones were selected.  Cleanup zones with upper bound remediated,
        ' lower bound remediated, upper bound
        ' included, and lower bound included are calculated in this module.
        'This function handles the situation in which the cleanup zones were based on percentiles.

        If adLowerPercentileResult > adThreshold Then adRemedialClassification = 1

        ' If both this test and the one above hold, the one below them wins, because each later
        ' assignment overwrites.
        If adThreshold > adUpperPercentileResult Then adRemedialClassification = 3

        ' A threshold equal to the lower result falls in band 5, and one equal to the center
        ' result falls in band 4.
        If adThreshold >= adLowerPercentileResult And adThreshold < adCenterPercentileResult Then adRemedialClassification = 5

        ' A threshold equal to the upper result gives 4, not 3.
        If adThreshold >= adCenterPercentileResult And adThreshold <= adUpperPercentileResult Then adRemedialClassification = 4

    End Sub

    Public Sub AssignRemedialClassificationForValueBanding(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alChemicalID As Integer, ByRef adThreshold As Double, ByRef adInterpolationResult As Double, ByRef adRemedialClassification As Double, ByRef aclsSADAConstants As clsSADAConstants)
        Dim ldTempLower As Double
        Dim ldTempUpper As Double

        'This function is used to assign the remedial classification for each block if
        ' value-based cleanup zones were selected.  Cleanup zones with upper bound remediated,
        ' lower bound remediated, upper bound
        ' included, and lower bound included are calculated in this module.
        'This function handles the situation in which the cleanup zones were based on value ranges.

        ldTempLower = adThreshold - aclsRemedialDesign.LowerRemedialValue(alChemicalID)
        ' With threshold 10, lower 2 and upper 3: below 8 gives 3, above 13 gives 1, 8 up to (not
        ' including) 10 gives 4, and 10 to 13 gives 5.
        ldTempUpper = adThreshold + aclsRemedialDesign.UpperRemedialValue(alChemicalID)
        ' These tests do not overlap, so order does not matter. A NaN result matches none of them
        ' and leaves the classification unchanged.
        If adInterpolationResult < ldTempLower Then adRemedialClassification = 3
        If adInterpolationResult > ldTempUpper Then adRemedialClassification = 1
        If adInterpolationResult >= ldTempLower And adInterpolationResult < adThreshold Then adRemedialClassification = 4
        If adInterpolationResult >= adThreshold And adInterpolationResult <= ldTempUpper Then adRemedialClassification = 5

    End Sub

    Public Sub AssignRemedialClassificationForNoValueBanding(ByRef adThreshold As Double, ByRef adInterpolationResult As Double, ByRef adRemedialClassification As Double, ByRef aclsSADAConstants As clsSADAConstants)

        'This function is used to assign the remedial classification for each block if
        ' a decision goal was selected and no cleanup zones were chosen.  Cleanup zones with upper bound remediated,
        ' lower bound remediated, upper bound
        ' included, and lower bound included are determined in this step.
        'This function handles the situation in which the cleanup zones were not used and/or there were no
        ' value-based cleanup zones.

        If adInterpolationResult > adThreshold Then
            ' 1 means remediate and 3 means leave. An estimate equal to the threshold is left.
            adRemedialClassification = 1
        Else
            adRemedialClassification = 3
        End If

    End Sub

    ''' <summary>
    ''' Builds the cleanup map for one chemical. With band type 2 it runs the design three times, on
    ''' the estimates and on the lower and upper percentiles, and merges the results.
    ''' </summary>
    Public Sub DetermineSiteScaleCleanupZones(ByRef acolLayers As colLayer, ByRef alNumberOfGridPoints As Integer, ByRef abIncludeKrig() As Boolean, ByRef adKrigEstimate() As Double, ByRef adLowerPercentileResults() As Double, ByRef adUpperPercentileResults() As Double, ByRef adTheEstimatedValues() As Double, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adPostRemediationBlockValues() As Double, ByRef abReportLayerMixing As Boolean, ByRef abLayerMixingWasReported As Boolean, ByRef abOk As Boolean, ByRef alChemicalID As Integer, ByRef abReportFailureToMeetCriteria As Boolean, ByRef abShowSortingProgressForm As Boolean)

        Dim liBlockLoop As Integer
        Dim liSingleArrayBlockLocationID As Integer
        Dim clsSADAConstants As New clsSADAConstants
        Dim ldTempCenterContaminationRank As Double
        Dim ldTempSiteAverage As Double
        Dim ldKrigEstimate As Double

        abOk = True

        Dim ldClassificationArray() As Double 'The location of each block in the vector/array
        Dim ldClassificationArray2() As Double 'The location of each block in the vector/array
        Dim ldUpperPercentileClassificationArray() As Double 'The location of each block in the vector/array
        Dim ldLowerPercentileClassificationArray() As Double 'The location of each block in the vector/array
        Dim ldPercentileArray() As Double
        Dim ldDecisionGoalArray() As Double
        Dim ldCenterContaminationRank As Double
        Dim ldTempDecisionGoal As Double
        Dim ldTempPercentile As Double
        Dim datBlockLocation As DateTime

        Dim ldSortedInterpolationArray() As Double
        Dim ldSortedPostRemediationValueArray() As Double
        Dim ldSortedZindicesArray() As Double
        Dim liBlockCount As Integer
        Dim liNumberOfKrigBlocks As Integer
        Dim liIDArray() As Integer
        Dim liInListLoop As Integer 'The sorted position of the current spatial block in the list being sorted
        Dim liSortedValuesLoop As Integer 'The loop through spaces in the sorted list
        Dim alTheRemedialMap() As Integer

        ReDim alTheRemedialMap(alNumberOfGridPoints)
        ReDim adTheEstimatedValues(alNumberOfGridPoints)

        liNumberOfKrigBlocks = UBound(adKrigEstimate)
        liBlockCount = 0
        'Set up arrays to hold values that will be sorted during the loop of layers that
        ' contributes to site scale cleanup zones.

        Call LoopOverSiteScaleCleanupLayers(aclsRemedialDesign, acolLayers, abIncludeKrig, adKrigEstimate, ldClassificationArray, aclsGeospatialParameters, adPostRemediationBlockValues, clsSADAConstants, abOk, alChemicalID, abReportFailureToMeetCriteria, abShowSortingProgressForm)

        If Not abOk Then Exit Sub

        'Create arrays to hold percentile results for both the lower and upper bound
        If aclsRemedialDesign.UncertaintyBandType = clsGeospatialConstants.Remedial_PercentileBands Then

            'Calculate lower percentile cleanup zones
            Call LoopOverSiteScaleCleanupLayers(aclsRemedialDesign, acolLayers, abIncludeKrig, adLowerPercentileResults, ldLowerPercentileClassificationArray, aclsGeospatialParameters, adPostRemediationBlockValues, clsSADAConstants, abOk, alChemicalID, abReportFailureToMeetCriteria, abShowSortingProgressForm)
            If Not abOk Then Exit Sub

            'Calculate upper percentile cleanup zones
            Call LoopOverSiteScaleCleanupLayers(aclsRemedialDesign, acolLayers, abIncludeKrig, adUpperPercentileResults, ldUpperPercentileClassificationArray, aclsGeospatialParameters, adPostRemediationBlockValues, clsSADAConstants, abOk, alChemicalID, abReportFailureToMeetCriteria, abShowSortingProgressForm)
            If Not abOk Then Exit Sub

            ' In the percentile case the map is resized to the kriging array's upper bound,
            ' replacing the grid-point sizing above.
            ReDim adTheEstimatedValues(liNumberOfKrigBlocks)

            With clsSADAConstants.GeospatialConstants
                For liBlockLoop = 1 To liNumberOfKrigBlocks
                    ' A block is cleaned up outright (1) when even its lower-bound map remediates
                    ' it. Otherwise the band is 5 if the estimate alone remediates it, 4 if only
                    ' the upper bound does, and 3 if none do.
                    If ldLowerPercentileClassificationArray(liBlockLoop) = 1 Then 'If the lower bound was 100% remediated, then the estimate should be 100% remediated
                        adTheEstimatedValues(liBlockLoop) = 1

                    Else
                        If ldClassificationArray(liBlockLoop) = 1 Then
                            adTheEstimatedValues(liBlockLoop) = 5
                        Else
                            If ldUpperPercentileClassificationArray(liBlockLoop) = 1 Then 'If only the upper bound was remediated
                                adTheEstimatedValues(liBlockLoop) = 4
                            Else
                                adTheEstimatedValues(liBlockLoop) = 3
                            End If
                        End If
                    End If
                Next
            End With
        Else
            ' Array assignment copies only the reference, so from here both names point at the
            ' same map.
            adTheEstimatedValues = ldClassificationArray
        End If

        If aclsRemedialDesign.CalculateOverBurden Then
            Call CalculateOverBurden(aclsGeospatialParameters.GridDefinition, aclsGeospatialParameters.Layers, aclsRemedialDesign, abIncludeKrig, adTheEstimatedValues, abOk)
        End If

        ' Overburden is applied to the map before the volumes are derived from it.
        Call DetermineRemedialVolumes(aclsRemedialDesign, adTheEstimatedValues, aclsGeospatialParameters.GridDefinition, aclsGeospatialParameters.Layers, abReportLayerMixing, abLayerMixingWasReported)

        clsSADAConstants = Nothing

    End Sub
    ''' <summary>
    ''' Runs the site-scale design either layer by layer with depth-dependent goals, or once over
    ''' all layers with a single goal. Band type 1 turns on the value intervals.
    ''' </summary>
    Public Sub LoopOverSiteScaleCleanupLayers(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef acolLayers As colLayer, ByRef abIncludeBlock() As Boolean, ByRef adInterpolatedValues() As Double, ByRef adTheRemedialMap() As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adPostRemediationBlockValues() As Double, ByRef aclsSADAConstatns As clsSADAConstants, ByRef abOk As Boolean, ByRef alChemicalID As Integer, ByRef abReportFailureToMeetCriteria As Boolean, ByRef abShowSortingProgressForm As Boolean)
        Dim liVolumeCount As Integer
        Dim liLayerCount As Integer
        Dim llRowCount As Integer
        Dim llNumberOfGridPoints As Integer
        Dim liLayerIDsOfQualifyingLayers() As Integer
        Dim ldAverageX As Double
        Dim ldAverageY As Double
        Dim lbConsiderValueIntervals As Boolean
        Dim ldDecisionGoal As Double

        With aclsGeospatialParameters.GridDefinition
            llNumberOfGridPoints = .NumberOfGridNodes(acolLayers.NumberOfLayers)
        End With

        ' The map covers every grid node of every layer, so the per-layer calls can share it.
        ReDim adTheRemedialMap(llNumberOfGridPoints)

        If aclsRemedialDesign.UseDepthVariableThresholds Then
            ' Only index 1 is used. GetUpperBound(0) is then 1, so each call designs exactly one
            ' layer against that layer's own decision goal.
            ReDim liLayerIDsOfQualifyingLayers(1)
            For liLayerCount = 1 To acolLayers.Count
                If acolLayers(CStr(liLayerCount)).Interpolate Then
                    liLayerIDsOfQualifyingLayers(1) = liLayerCount
                    ' Every call writes into the same map, and each call touches only the blocks
                    ' of its own layer.
                    Call DetermineSiteScaleCleanupZonesForSubsetOfLayers(acolLayers, abIncludeBlock, adInterpolatedValues, adTheRemedialMap, aclsRemedialDesign.TheDecisionGoal(CInt(acolLayers(CStr(liLayerCount)).VerticalInterpolationPoint), aclsGeospatialParameters.GridDefinition, acolLayers, aclsSADAConstatns.MissingCalculatedValue), aclsGeospatialParameters, adPostRemediationBlockValues, abOk, liLayerIDsOfQualifyingLayers, aclsRemedialDesign.UncertaintyBandType = clsGeospatialConstants.Remedial_ConcentrationBands, aclsRemedialDesign.LowerRemedialValue(alChemicalID), aclsRemedialDesign.UpperRemedialValue(alChemicalID), abReportFailureToMeetCriteria, abShowSortingProgressForm)
                End If
            Next
        Else
            ReDim liLayerIDsOfQualifyingLayers(acolLayers.Count)
            For liLayerCount = 1 To acolLayers.Count
                liLayerIDsOfQualifyingLayers(liLayerCount) = liLayerCount
            Next
            ' All layers are listed here. The counting passes in the callee skip those whose
            ' Interpolate is False.
            Call DetermineSiteScaleCleanupZonesForSubsetOfLayers(acolLayers, abIncludeBlock, adInterpolatedValues, adTheRemedialMap, aclsRemedialDesign.TheSingleDecisionGoal, aclsGeospatialParameters, adPostRemediationBlockValues, abOk, liLayerIDsOfQualifyingLayers, aclsRemedialDesign.UncertaintyBandType = clsGeospatialConstants.Remedial_ConcentrationBands, aclsRemedialDesign.LowerRemedialValue(alChemicalID), aclsRemedialDesign.UpperRemedialValue(alChemicalID), abReportFailureToMeetCriteria, abShowSortingProgressForm)
        End If
    End Sub
    ''' <summary>
    ''' Ranks the qualifying blocks of the listed layers and marks blocks for cleanup until the
    ''' thickness-weighted site average reaches the decision goal.
    ''' </summary>
    Public Sub DetermineSiteScaleCleanupZonesForSubsetOfLayers(ByRef acolLayers As colLayer, ByRef abIncludeKrig() As Boolean, ByRef adKrigEstimate() As Double, ByRef adTheEstimatedValues() As Double, ByRef adTheDecisionGoalForTheseLayers As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adPostRemediationBlockValues() As Double, ByRef abOk As Boolean, ByRef alLayersToIncludeInDesign() As Integer, ByRef abConsiderValueIntervals As Boolean, ByRef adLowerValueParameter As Double, ByRef adUpperValueParameter As Double, ByRef abReportFailureToMeetCriteria As Boolean, ByRef abShowSortingProgressForm As Boolean)
        'This subroutine determines the locations of the three cleanup zones using the decision goal
        ' value that is calculated.  This is done for the site scale cleanup zones to account for the
        ' decrease in area/volume of contaminatino with successive layers.  Site scale cleanup zones are
        ' those that account for the three-dimensional aspects of contamination.
        Dim datBlockLocation As Date

        Dim lbReverseSort As Boolean
        Dim ldCumulativeVolume As Double
        Dim ldCumulativeAverage As Double
        Dim ldTempDecisionGoal As Double
        Dim ldLowestDecisionGoal As Double
        Dim liBlockLoop As Integer
        Dim liLayerLoop As Integer
        Dim liLayerCount As Integer
        Dim liRowLoop As Integer
        Dim liColumnLoop As Integer
        Dim liSortLoop As Integer
        Dim liBlockLocation As Integer
        Dim liSingleArrayBlockLocationID As Integer
        Dim liBlockCount As Integer
        Dim liInBlockCount As Integer
        Dim liValuesLoop As Integer
        Dim clsSADAConstants As New clsSADAConstants

        Dim ldSortedInterpolationArray() As Double 'The average concentration in each block in the vector/array
        Dim ldSortedPostRemediationArray() As Double
        Dim ldBlockVolumeTempArray() As Double
        Dim ldInterpolationTempArray() As Double
        Dim ldPostRemediationTempArray() As Double
        Dim liIDArray() As Integer
        Dim ldBlockVolumeArray() As Double

        Dim ldTempVolume As Double
        Dim liIDLoop As Integer
        Dim ldTempRunningVolume() As Double
        Dim ldTempRunningVolume2() As Double
        Dim ldTempRunningVolume3() As Double
        Dim liSortedID() As Integer
        Dim ldTotalVolumeToTest As Double

        Dim liNumberOfEstimatedBlocks As Integer 'The number of blocks that were estimated (blocks outside the boundary are not included in this)
        Dim liInListLoop As Integer 'The sorted position of the current spatial block in the list being sorted
        Dim liSortedValuesLoop As Integer 'The loop through spaces in the sorted list

        abOk = True
        If alLayersToIncludeInDesign Is Nothing Then
            abOk = False
            Exit Sub
        End If
        Dim liArraySize As Integer
        Dim liCount As Integer
        Dim liNumberOfKrigBlocks As Integer
        Dim liBlocksPerLayer As Integer
        ' liSortedID gets room for every node of every listed layer, which is at least the number
        ' of blocks that qualify.
        liArraySize = (alLayersToIncludeInDesign.GetUpperBound(0) * aclsGeospatialParameters.GridDefinition.NumberOfGridNodes())
        ReDim liSortedID(liArraySize)
        liNumberOfKrigBlocks = UBound(adKrigEstimate)
        liBlockCount = 0
        For liLayerCount = 1 To alLayersToIncludeInDesign.GetUpperBound(0)
            If acolLayers(CStr(alLayersToIncludeInDesign(liLayerCount))).Interpolate Then
                For liRowLoop = 1 To aclsGeospatialParameters.GridDefinition.NumberOfY
                    For liColumnLoop = 1 To aclsGeospatialParameters.GridDefinition.NumberOfX
                        liSingleArrayBlockLocationID = aclsGeospatialParameters.GridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(alLayersToIncludeInDesign(liLayerCount), liRowLoop, liColumnLoop)
                        ' -1.0E+20 marks a block with no estimate. Such blocks are left out of the
                        ' count and the ranking.
                        If abIncludeKrig(liSingleArrayBlockLocationID) And adKrigEstimate(liSingleArrayBlockLocationID) <> -1.0E+20 Then
                            liBlockCount = liBlockCount + 1
                        End If
                    Next
                Next
            End If
        Next

        ' Nothing is ranked or written when no block qualifies, and abOk stays True.
        If liBlockCount > 0 Then
            ReDim liIDArray(liBlockCount)
            liBlockCount = 0
            For liLayerCount = 1 To alLayersToIncludeInDesign.GetUpperBound(0)
                If acolLayers(CStr(alLayersToIncludeInDesign(liLayerCount))).Interpolate Then
                    For liRowLoop = 1 To aclsGeospatialParameters.GridDefinition.NumberOfY
                        For liColumnLoop = 1 To aclsGeospatialParameters.GridDefinition.NumberOfX
                            liSingleArrayBlockLocationID = aclsGeospatialParameters.GridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(alLayersToIncludeInDesign(liLayerCount), liRowLoop, liColumnLoop)
                            If abIncludeKrig(liSingleArrayBlockLocationID) And adKrigEstimate(liSingleArrayBlockLocationID) <> -1.0E+20 Then
                                liBlockCount = liBlockCount + 1
                                liIDArray(liBlockCount) = liSingleArrayBlockLocationID
                            End If
                        Next
                    Next
                End If
            Next

            ReDim ldSortedInterpolationArray(liBlockCount)
            ReDim ldSortedPostRemediationArray(liBlockCount)
            ReDim ldBlockVolumeArray(liBlockCount)
            liBlockCount = 0
            liInBlockCount = 0
            ' This pass must visit blocks in the same order and with the same filter as the pass
            ' that filled liIDArray. Otherwise position i of the value arrays and of liIDArray
            ' would describe different blocks.
            For liLayerCount = 1 To alLayersToIncludeInDesign.GetUpperBound(0)
                For liRowLoop = 1 To aclsGeospatialParameters.GridDefinition.NumberOfY
                    For liColumnLoop = 1 To aclsGeospatialParameters.GridDefinition.NumberOfX
                        liSingleArrayBlockLocationID = aclsGeospatialParameters.GridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(alLayersToIncludeInDesign(liLayerCount), liRowLoop, liColumnLoop)
                        If acolLayers(CStr(alLayersToIncludeInDesign(liLayerCount))).Interpolate And abIncludeKrig(liSingleArrayBlockLocationID) And adKrigEstimate(liSingleArrayBlockLocationID) <> -1.0E+20 Then
                            liBlockCount = liBlockCount + 1
                            ldSortedInterpolationArray(liBlockCount) = adKrigEstimate(liSingleArrayBlockLocationID)
                            ldSortedPostRemediationArray(liBlockCount) = adPostRemediationBlockValues(liSingleArrayBlockLocationID)
                            ldBlockVolumeArray(liBlockCount) = acolLayers(CStr(liLayerCount)).ZThickness
                            ' A layer thickness of 0 counts as 1, so a flat layer still carries
                            ' weight and the total volume below is not zero.
                            If acolLayers(CStr(liLayerCount)).ZThickness = 0 Then ldBlockVolumeArray(liBlockCount) = 1
                        End If
                    Next
                Next
            Next

            lbReverseSort = False
            ' The sorted copies go to the Temp arrays. liSortedID(k) is used as the pre-sort
            ' position of the k-th entry, so liIDArray(liSortedID(k)) is that entry's grid index.
            Call SortThreeSingleArraysByFirstArray(ldSortedInterpolationArray, ldSortedPostRemediationArray, ldBlockVolumeArray, lbReverseSort, ldInterpolationTempArray, ldPostRemediationTempArray, ldBlockVolumeTempArray, liSortedID, abOk, abShowSortingProgressForm)

            If Not abOk Then Exit Sub

            ' Every included block in these layers is first set to 3 (leave), and a missing
            ' estimate is kept as -1.0E+20. This covers blocks the ranking loop never reaches
            ' after an early exit.
            For liLayerCount = 1 To alLayersToIncludeInDesign.GetUpperBound(0)
                For liRowLoop = 1 To aclsGeospatialParameters.GridDefinition.NumberOfY
                    For liColumnLoop = 1 To aclsGeospatialParameters.GridDefinition.NumberOfX
                        liSingleArrayBlockLocationID = aclsGeospatialParameters.GridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(alLayersToIncludeInDesign(liLayerCount), liRowLoop, liColumnLoop)
                        If abIncludeKrig(liSingleArrayBlockLocationID) Then
                            adTheEstimatedValues(liSingleArrayBlockLocationID) = 3
                            If adKrigEstimate(liSingleArrayBlockLocationID) = -1.0E+20 Then
                                adTheEstimatedValues(liSingleArrayBlockLocationID) = -1.0E+20
                            End If
                        End If
                    Next
                Next
            Next

            ldTotalVolumeToTest = 0
            For liIDLoop = 1 To liBlockCount
                ldTotalVolumeToTest = ldTotalVolumeToTest + ldBlockVolumeTempArray(liIDLoop) * aclsGeospatialParameters.GridDefinition.XSize * aclsGeospatialParameters.GridDefinition.YSize
            Next liIDLoop

            ' Position k in the sorted list stands for "every block before k is cleaned up, k and
            ' later are not": blocks 1 to k-1 count at their post-remediation value and blocks k
            ' to N at their estimate. Each block is judged by the site average before it is itself
            ' removed.
            For liInListLoop = 1 To liBlockCount
                ldTempVolume = 0
                For liValuesLoop = 1 To liInListLoop - 1
                    ldTempVolume = ldTempVolume + ldPostRemediationTempArray(liValuesLoop) * ldBlockVolumeTempArray(liValuesLoop)
                Next liValuesLoop
                For liValuesLoop = liInListLoop To liBlockCount
                    ldTempVolume = ldTempVolume + ldInterpolationTempArray(liValuesLoop) * ldBlockVolumeTempArray(liValuesLoop)
                Next liValuesLoop
                ldTempVolume = ldTempVolume * aclsGeospatialParameters.GridDefinition.XSize * aclsGeospatialParameters.GridDefinition.YSize
                ' The XSize * YSize factor is on both the top and the bottom, so this is the
                ' thickness-weighted site average. Example with thicknesses 1 and 2, estimates 10
                ' and 4, and a post value of 0: at k = 1 the average is (10 + 8) / 3 = 6; at k = 2
                ' it is (0 + 8) / 3 = 2.67.
                ldTempDecisionGoal = ldTempVolume / ldTotalVolumeToTest
                If liInListLoop = 1 Then
                    ldLowestDecisionGoal = ldTempDecisionGoal
                Else
                    ' Swapping in post-remediation values should lower the average. Once it rises
                    ' above the lowest average seen, no further block helps. The loop stops there:
                    ' unreached blocks keep the 3 set above and abOk stays True.
                    If ldTempDecisionGoal > ldLowestDecisionGoal Then
                        If abReportFailureToMeetCriteria Then
                            VB.MsgBox("It is not possible to achieve the decision goal given the post remediation value. The lowest site average possible is " & ldLowestDecisionGoal & ". Result shows area to remediate to achieve this value.")
                        End If
                        Exit Sub
                    End If
                    ldLowestDecisionGoal = ldTempDecisionGoal
                End If

                ' With goal 10, lower 2 and upper 3: an average of 7 gives 3, 9 gives 4, 12 gives
                ' 5 and 14 gives 1. Each boundary value belongs to the lower band.
                If abConsiderValueIntervals Then
                    If ldTempDecisionGoal <= adTheDecisionGoalForTheseLayers - adLowerValueParameter Then
                        adTheEstimatedValues(liIDArray(liSortedID(liInListLoop))) = 3
                    Else
                        If ldTempDecisionGoal <= adTheDecisionGoalForTheseLayers Then
                            adTheEstimatedValues(liIDArray(liSortedID(liInListLoop))) = 4
                        ElseIf ldTempDecisionGoal <= adTheDecisionGoalForTheseLayers + adUpperValueParameter Then
                            adTheEstimatedValues(liIDArray(liSortedID(liInListLoop))) = 5
                        Else
                            adTheEstimatedValues(liIDArray(liSortedID(liInListLoop))) = 1
                        End If
                    End If
                Else
                    ' An average exactly equal to the goal leaves the block unremediated (3).
                    If ldTempDecisionGoal > adTheDecisionGoalForTheseLayers Then
                        adTheEstimatedValues(liIDArray(liSortedID(liInListLoop))) = 1
                    Else
                        adTheEstimatedValues(liIDArray(liSortedID(liInListLoop))) = 3
                    End If
                End If
            Next liInListLoop

        End If
        clsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Builds the site average after each step of the ranked cleanup, together with a cumulative
    ''' volume, for every qualifying block in all layers.
    ''' </summary>
    Public Sub DetermineSiteScaleArrayAverages(ByRef acolLayers As colLayer, ByRef aclsGridDefinition As clsGridDefinition, ByRef abIncludeKrig() As Boolean, ByRef adKrigEstimate() As Double, ByRef adSiteScaleAverages() As Double, ByRef adSiteScaleVolumes() As Double, ByRef adPostRemediationBlockValues() As Double, ByRef abOk As Boolean)
        'This subroutine determines the locations of the three cleanup zones using the decision goal
        ' value that is calculated.  This is done for the site scale cleanup zones to account for the
        ' decrease in area/volume of contaminatino with successive layers.  Site scale cleanup zones are
        ' those that account for the three-dimensional aspects of contamination.

        Dim datBlockLocation As Date

        Dim lbReverseSort As Boolean
        Dim ldCumulativeVolume As Double
        Dim ldTempRunningDecisionGoal() As Double
        Dim ldCumulativeAverage As Double
        Dim ldTempDecisionGoal As Double
        Dim ldTempTotalDecisionGoal As Double
        Dim liBlockLoop As Integer
        Dim liLayerLoop As Integer
        Dim liRowLoop As Integer
        Dim liColumnLoop As Integer
        Dim liSortLoop As Integer
        Dim liBlockLocation As Integer
        Dim liBlockCount As Integer
        Dim liInBlockCount As Integer
        Dim liLoop As Integer
        Dim liValuesLoop As Integer
        Dim clsSADAConstants As New clsSADAConstants

        Dim ldBlockVolumeTempArray() As Double
        Dim ldInterpolationTempArray() As Double


        Dim ldPostRemediationTempArray() As Double
        Dim ldSortedInterpolationArray() As Double
        Dim ldSortedPostRemediationArray() As Double

        Dim liIDArray() As Integer
        Dim ldBlockVolumeArray() As Double

        Dim ldTempVolume As Double
        Dim liIDLoop As Integer
        Dim ldTempRunningVolume() As Double
        Dim ldTotalVolumeToTest As Double
        Dim liSortedID() As Integer

        Dim liNumberOfEstimatedBlocks As Integer 'The number of blocks that were estimated (blocks outside the boundary are not included in this)
        Dim liInListLoop As Integer 'The sorted position of the current spatial block in the list being sorted
        Dim liSortedValuesLoop As Integer 'The loop through spaces in the sorted list

        Dim liArraySize As Integer
        Dim liCount As Integer
        Dim liNumberOfKrigBlocks As Integer
        Dim liBlocksPerLayer As Integer

        Dim ldTempRunningVolume2() As Double
        abOk = True
        ' Blocks are addressed 1 to X * Y * layers, so abIncludeKrig, adKrigEstimate and
        ' adPostRemediationBlockValues must reach at least that index.
        liArraySize = aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY * acolLayers.NumberOfLayers
        ReDim liSortedID(liArraySize)
        ' If no block qualifies, this zero-filled array is what the caller gets back, and
        ' adSiteScaleVolumes is left as passed in.
        ReDim adSiteScaleAverages(liArraySize)
        liBlockCount = 0
        For liLoop = 1 To liArraySize
            If abIncludeKrig(liLoop) And adKrigEstimate(liLoop) <> -1.0E+20 Then
                liBlockCount = liBlockCount + 1
            End If
        Next
        If liBlockCount > 0 Then
            ReDim liIDArray(liBlockCount)
            liBlockCount = 0
            For liLoop = 1 To liArraySize
                If abIncludeKrig(liLoop) And adKrigEstimate(liLoop) <> -1.0E+20 Then
                    liBlockCount = liBlockCount + 1
                    liIDArray(liBlockCount) = liLoop
                End If
            Next

            ReDim ldSortedInterpolationArray(liBlockCount)
            ReDim ldSortedPostRemediationArray(liBlockCount)
            ReDim ldBlockVolumeArray(liBlockCount)
            liBlockCount = 0
            liInBlockCount = 0
            ' liInBlockCount steps through 1 to liArraySize in the same sequence as the scan that
            ' filled liIDArray, so positions line up.
            For liLayerLoop = 1 To acolLayers.NumberOfLayers
                For liColumnLoop = 1 To aclsGridDefinition.NumberOfX
                    For liRowLoop = 1 To aclsGridDefinition.NumberOfY
                        liInBlockCount = liInBlockCount + 1
                        If abIncludeKrig(liInBlockCount) And adKrigEstimate(liInBlockCount) <> -1.0E+20 Then
                            liBlockCount = liBlockCount + 1
                            ldSortedInterpolationArray(liBlockCount) = adKrigEstimate(liInBlockCount)
                            ldSortedPostRemediationArray(liBlockCount) = adPostRemediationBlockValues(liInBlockCount)
                            If acolLayers(CStr(liLayerLoop)).ZThickness = 0 Then
                                ldBlockVolumeArray(liBlockCount) = 1
                            Else
                                ldBlockVolumeArray(liBlockCount) = acolLayers(CStr(liLayerLoop)).ZThickness
                            End If
                        End If
                    Next liRowLoop
                Next liColumnLoop
            Next liLayerLoop

            lbReverseSort = False
            Call SortThreeSingleArraysByFirstArray(ldSortedInterpolationArray, ldSortedPostRemediationArray, ldBlockVolumeArray, lbReverseSort, ldInterpolationTempArray, ldPostRemediationTempArray, ldBlockVolumeTempArray, liSortedID, abOk, False)

            If Not abOk Then Exit Sub

            ldTotalVolumeToTest = 0

            For liIDLoop = 1 To liBlockCount
                ldTotalVolumeToTest = ldTotalVolumeToTest + ldBlockVolumeTempArray(liIDLoop) * aclsGridDefinition.XSize * aclsGridDefinition.YSize
            Next liIDLoop

            ' One extra slot holds the case where every block has been replaced by its
            ' post-remediation value.
            ReDim adSiteScaleAverages(liBlockCount + 1)
            ReDim adSiteScaleVolumes(liBlockCount + 1)
            For liInListLoop = 1 To liBlockCount + 1
                ldTempDecisionGoal = 0

                For liValuesLoop = 1 To liInListLoop - 1
                    ldTempDecisionGoal = ldTempDecisionGoal + ldPostRemediationTempArray(liValuesLoop) * ldBlockVolumeTempArray(liValuesLoop)
                Next liValuesLoop
                For liValuesLoop = liInListLoop To liBlockCount
                    ldTempDecisionGoal = ldTempDecisionGoal + ldInterpolationTempArray(liValuesLoop) * ldBlockVolumeTempArray(liValuesLoop)
                Next liValuesLoop
                adSiteScaleAverages(liInListLoop) = ldTempDecisionGoal / ldTotalVolumeToTest

                ' ldTempDecisionGoal carries no XSize * YSize but the total does, so multiplying
                ' here restores the volume-weighted average.
                adSiteScaleAverages(liInListLoop) = adSiteScaleAverages(liInListLoop) * aclsGridDefinition.XSize * aclsGridDefinition.YSize
                If liInListLoop < liBlockCount + 1 Then
                    ' When the average falls below the post-remediation value at the same sorted
                    ' position, it is raised to that value and the volume does not grow for this step.
                    If adSiteScaleAverages(liInListLoop) < ldPostRemediationTempArray(liInListLoop) Then
                        adSiteScaleAverages(liInListLoop) = ldPostRemediationTempArray(liInListLoop)
                        If liInListLoop = 1 Then
                            adSiteScaleVolumes(liInListLoop) = 0
                        Else
                            adSiteScaleVolumes(liInListLoop) = adSiteScaleVolumes(liInListLoop - 1)
                        End If
                    Else
                        If liInListLoop = 1 Then
                            adSiteScaleVolumes(liInListLoop) = 0
                        Else
                            adSiteScaleVolumes(liInListLoop) = adSiteScaleVolumes(liInListLoop - 1) + ldBlockVolumeTempArray(liInListLoop - 1) * aclsGridDefinition.XSize * aclsGridDefinition.YSize
                        End If
                    End If
                Else
                    ' The all-replaced entry records the total volume.
                    adSiteScaleVolumes(liInListLoop) = ldTotalVolumeToTest
                End If

            Next liInListLoop
            ' Trimming back to N drops the all-replaced entry computed above.
            ReDim Preserve adSiteScaleAverages(liBlockCount)
            ReDim Preserve adSiteScaleVolumes(liBlockCount)
        End If

    End Sub

    Public Sub CalculateSubGridParameters(ByRef aclsFullGridGeospatialParameters As clsGeospatialParameters, ByRef adXmin As Double, ByRef adXmax As Double, ByRef adYmin As Double, ByRef adYmax As Double, ByRef adZmin As Double, ByRef adZmax As Double, ByRef alXRowStart As Integer, ByRef alYRowStart As Integer, ByRef alXRowEnd As Integer, ByRef alYRowEnd As Integer, ByRef aclsSubGridGeospatialParameters As clsGeospatialParameters, ByRef abGoAhead As Boolean)
        'This subroutine calculates the starting and ending grid locations
        ' for the two- and three-dimensional plots.

        Dim liCount As Integer

        Call Err.Clear()

        'Set to false until the calculation has succeeded.
        abGoAhead = False
        On Error GoTo ErrorHandler
        'Determine the X location for the given xmin and xmax data
        For liCount = 1 To aclsFullGridGeospatialParameters.GridDefinition.NumberOfX
            ' A cell covers [Xbegin + (i - 1) * XSize, Xbegin + i * XSize]. Scanning upward, a
            ' minimum on a shared edge picks the lower cell. Example: Xbegin 0, XSize 10, xmin 20
            ' gives cell 2.
            If adXmin >= aclsFullGridGeospatialParameters.GridDefinition.Xbegin + (liCount - 1) * aclsFullGridGeospatialParameters.GridDefinition.XSize And adXmin <= aclsFullGridGeospatialParameters.GridDefinition.Xbegin + liCount * aclsFullGridGeospatialParameters.GridDefinition.XSize Then
                alXRowStart = liCount
                Exit For
            End If
        Next liCount
        ' Scanning downward, a maximum on a shared edge picks the upper cell, so xmax 20 in the
        ' example gives cell 3.
        For liCount = aclsFullGridGeospatialParameters.GridDefinition.NumberOfX To 1 Step -1
            If adXmax >= aclsFullGridGeospatialParameters.GridDefinition.Xbegin + (liCount - 1) * aclsFullGridGeospatialParameters.GridDefinition.XSize And adXmax <= aclsFullGridGeospatialParameters.GridDefinition.Xbegin + liCount * aclsFullGridGeospatialParameters.GridDefinition.XSize Then
                alXRowEnd = liCount
                Exit For
            End If
        Next liCount
        ' A bound outside the grid matches no cell, and the start or end keeps the value passed
        ' in.
        aclsSubGridGeospatialParameters.GridDefinition.Xbegin = aclsFullGridGeospatialParameters.GridDefinition.Xbegin + (alXRowStart - 1) * aclsFullGridGeospatialParameters.GridDefinition.XSize
        ' Example: start 2 and end 5 give 4 cells beginning at Xbegin + 10.
        aclsSubGridGeospatialParameters.GridDefinition.NumberOfX = alXRowEnd - alXRowStart + 1
        aclsSubGridGeospatialParameters.GridDefinition.XSize = aclsFullGridGeospatialParameters.GridDefinition.XSize

        'Determine the Y location for the given ymin and ymax data
        For liCount = 1 To aclsFullGridGeospatialParameters.GridDefinition.NumberOfY
            If adYmin >= aclsFullGridGeospatialParameters.GridDefinition.Ybegin + (liCount - 1) * aclsFullGridGeospatialParameters.GridDefinition.YSize And adYmin <= aclsFullGridGeospatialParameters.GridDefinition.Ybegin + liCount * aclsFullGridGeospatialParameters.GridDefinition.YSize Then
                alYRowStart = liCount
                Exit For
            End If
        Next liCount
        For liCount = aclsFullGridGeospatialParameters.GridDefinition.NumberOfY To 1 Step -1
            If adYmax >= aclsFullGridGeospatialParameters.GridDefinition.Ybegin + (liCount - 1) * aclsFullGridGeospatialParameters.GridDefinition.YSize And adYmax <= aclsFullGridGeospatialParameters.GridDefinition.Ybegin + liCount * aclsFullGridGeospatialParameters.GridDefinition.YSize Then
                alYRowEnd = liCount
                Exit For
            End If
        Next liCount
        aclsSubGridGeospatialParameters.GridDefinition.Ybegin = aclsFullGridGeospatialParameters.GridDefinition.Ybegin + (alYRowStart - 1) * aclsFullGridGeospatialParameters.GridDefinition.YSize
        aclsSubGridGeospatialParameters.GridDefinition.NumberOfY = alYRowEnd - alYRowStart + 1
        aclsSubGridGeospatialParameters.GridDefinition.YSize = aclsFullGridGeospatialParameters.GridDefinition.YSize

        'Set layers equal to the whole layer res file for the temporary (subset) geospatial parameters
        ' that we will be working with.
        aclsSubGridGeospatialParameters.Layers = aclsFullGridGeospatialParameters.Layers

        'Set to true if we got this far (getting this far implies success)
        abGoAhead = True

        Exit Sub

' The sub-grid may already hold partly updated X or Y settings when this runs.
ErrorHandler: 
        'Tell the user what the error is
        VB.MsgBox("An error occured while calculating the grid specifications.  This may have occured due to a block size that was too large or too small.  Adjust the block size and try again.")
        'Set to false to imply that we did not get to the end of this function without an error
        abGoAhead = False
        'Set locations to zero to imply error.
        alXRowStart = 0
        alXRowEnd = 0
        alYRowStart = 0
        alYRowEnd = 0
    End Sub

    ''' <summary>
    ''' Splits asFilename into a directory and a name, stores the directory in DirectoryName, then
    ''' tries to open the name. abOk is True only when the open succeeds.
    ''' </summary>
    Public Sub CheckFile(ByRef asFilename As String, ByRef abOk As Boolean)
        'This function checks to see if a directory exists.  If the directory exists,
        ' then the function stores the directory name for later use as the default
        ' directory.
        Dim liLength As Short
        Dim liCounter As Integer
        Dim lsFilename As String
        Dim frmdirectory As frmNoDirectory

        abOk = False 'Set abOk to false in case an error occurs

        'Find the length of the directory (path) and store it in liLength
        liLength = Len(asFilename)

        'Loop backwards through the directory name until a "\" is encountered
        ' Anything right of that character is the file name.
        For liCounter = liLength To 1 Step -1
            ' Scanning right to left, lsFilename grows until the last backslash. Example:
            ' "C:\data\out.txt" gives "out.txt" and the directory "C:\data\".
            If Mid(asFilename, liCounter, 1) <> "\" Then
                lsFilename = Mid(asFilename, liCounter, liLength - liCounter + 1)
            Else
                Exit For
            End If
        Next liCounter

        ' If there is no filename entered then liFileNameLength will be zero
        Dim liFileNameLength As Short
        liFileNameLength = Len(lsFilename)
        ' A name ending in a backslash leaves lsFilename empty and is rejected.
        If liFileNameLength = 0 Then
            VB.MsgBox("That is not a valid filename.")
            Exit Sub
        End If

        'If the file name length is the same as the total filename length, then there
        ' is no directory (path).
        If liLength = liFileNameLength Then
            'Set the default directory to the current directory
            DirectoryName = VB.CurDir
        Else
            'Grab everything (the length of the current string minus the length of the 
            ' filename) to the left and make this the directory name.
            DirectoryName = VB.Left(asFilename, liLength - liFileNameLength)
            'If the first character is a "\" then, add the current direcotyr to the left
            ' so that SADA will understand the whole path name.
            If VB.Left(DirectoryName, 1) = "\" Then
                ' Example: a current directory of "C:\work" and "\out\" give "C:\work\out\".
                DirectoryName = VB.CurDir & DirectoryName

            End If
            lsFilename = DirectoryName & lsFilename
        End If

        Call Err.Clear()
        On Error GoTo ErrorHandler
        'Attempt to open the file to see if the directory exists.
        Call Err.Clear()
        ' This replaces the handler set just above, so a failure to open or close goes to
        ' RefineError.
        On Error GoTo RefineError

        ' Append mode creates the file if it does not exist and keeps any existing content. File
        ' number 1 must not already be open.
        FileOpen(1, lsFilename, OpenMode.Append)
        FileClose(1)
        abOk = True

        Exit Sub
ErrorHandler: 
        'Error trapping
        'Code 68 = Path was not found...
        frmdirectory = New frmNoDirectory
        frmdirectory.ShowDialog()

        Exit Sub
RefineError: 
        'Error trapping
        VB.MsgBox("Invalid file name.  Check the name and try again.")

    End Sub

    Public Sub DetermineMinimumAndMaximumArrayValues(ByRef adArrayValues() As Double, ByRef abIncludedIds() As Boolean, ByRef adMinimumValue As Double, ByRef adMaximumValue As Double)

        Dim liCount As Integer

        ' If no value qualifies, the minimum stays 1.0E+20 and the maximum -1.0E+20, so a minimum
        ' above the maximum means nothing was found.
        adMaximumValue = -CDbl(1.0E+20)
        adMinimumValue = CDbl(1.0E+20)
        For liCount = 1 To adArrayValues.GetUpperBound(0)
            ' Index 0 is skipped. abIncludedIds must reach the same upper bound as adArrayValues.
            If abIncludedIds(liCount) And adArrayValues(liCount) <> mclsSADAConstants.MissingCalculatedValue Then
                If adArrayValues(liCount) <> mclsSADAConstants.MissingParameterValue Then
                    If adMaximumValue < adArrayValues(liCount) Then adMaximumValue = adArrayValues(liCount)
                    If adMinimumValue > adArrayValues(liCount) Then adMinimumValue = adArrayValues(liCount)
                End If
            End If
        Next

    End Sub
    Public Sub DetermineMinimumAndMaximumArrayValues(ByRef adArrayValues() As Double, ByRef adMinimumValue As Double, ByRef adMaximumValue As Double)

        Dim liCount As Integer

        adMaximumValue = -CDbl(1.0E+20)
        adMinimumValue = CDbl(1.0E+20)
        For liCount = 1 To UBound(adArrayValues)
            If adArrayValues(liCount) <> mclsSADAConstants.MissingCalculatedValue Then
                If adArrayValues(liCount) <> mclsSADAConstants.MissingParameterValue Then
                    If adMaximumValue < adArrayValues(liCount) Then adMaximumValue = adArrayValues(liCount)
                    If adMinimumValue > adArrayValues(liCount) Then adMinimumValue = adArrayValues(liCount)
                End If
            End If
        Next

    End Sub

End Module
