' Chooses new sampling locations around the remedial boundary of a contaminant map. It first
' builds the map with DevelopRemedialMap or DevelopSoftRemedialMap, depending on
' NewSampleDesignID, and then collects the included existing samples as 1-based coordinate and
' value arrays. IdentifyQualifyingSampleNodes flags the grid blocks that may take a sample, and a
' per-block marker array seeds passes from included, qualifying blocks whose final map value is 1
' or 5. Each pass of the outer loop marks a new ring of unmarked blocks around the current
' frontier, and the inner loop picks winners from that ring one at a time. Each winner is run
' through SimulateASampleOnAGrid, and its points are appended to the output arrays and to the
' conditioning data. IdentifyNewlyDisqualifiedNodes then clears the flags that those points rule
' out, and every exit path unloads the progress form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Drawing
Imports VB6 = Microsoft.VisualBasic.Compatibility

Partial Module modGeneralModeling

    ''' <summary>
    ''' Results are left in aclsSampleDesignParameters: NewSampleEasting, NewSampleNorthing and
    ''' NewSampleDepth hold every point returned for the chosen blocks, and
    ''' NumberOfSuccessfulNewSamples counts the chosen blocks. Runtime errors are not raised to the
    ''' caller; the handler at the end stores their number and description in aclsErrorReport, so
    ''' callers must check ErrorID.
    ''' </summary>
    Public Sub CalculateAOCBoundaryDesign(ByRef aclsInformationSet As clsInformationSet, _
                                          ByRef aclsResultDocumentation As clsResultDocumentation, _
                                          ByRef aclsStoredModelResults As clsStoredModelResults, _
                                          ByRef aclsDataQueryTools As clsDataQueryTools, _
                                          ByRef acolGeospatialParameters As colGeospatialParameters, _
                                          ByRef acolVariographySets As colVariographySets, _
                                          ByRef alChemicalID As Integer, _
                                          ByRef abThreeDimensional As Boolean, _
                                          ByRef abUseOnlySelectedDataForInterpolation As Boolean, _
                                          ByRef acolLayers As colLayer, _
                                          ByRef aclsRemedialDesign As clsRemedialDesign, _
                                          ByRef abLogTransformed() As Boolean, _
                                          ByRef aclsSampleDesignParameters As clsSampleDesignParameters, _
                                          ByRef aStatusBar As System.Windows.Forms.StatusBar, _
                                          ByRef aclsErrorReport As clsErrorReport, _
                                          ByRef afrmProgress As frmAdvancedProgress, _
                                          ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                                          ByRef asContaminantNames() As String, _
                                          ByRef aclsRiskParameters As clsRiskParameters, _
                                          ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, _
                                          ByRef alAnalysisIndexes() As Integer, _
                                          ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                          ByRef aclsColorPreferencesForVariousItems As clsColorPreferencesForVariousItems)


        ' Despite its name, this receives a block ID, meaning an index into the single-array grid,
        ' either from SampleDesignFindAWinner3D or from the one-element candidate list, before
        ' being split into row, column and layer.
        Dim lAdditionalSampleLayer As Integer
        ' Scratch list used to rebuild the candidate list after each pick, keeping only blocks
        ' whose abOKEastingSouthing flag is still set.
        Dim alPotentialSampleNodes() As Integer
        Dim bIncludeForVariogram() As Boolean
        ' Per-block qualification flag indexed by block ID. IdentifyQualifyingSampleNodes fills
        ' it, IdentifyNewlyDisqualifiedNodes clears entries as new points are added, and both the
        ' candidate filter and the end-of-pass availability check read it.
        Dim abOKEastingSouthing() As Boolean
        Dim adblReturnedEastings() As Double
        Dim adblReturnedNorthings() As Double
        Dim adblReturnedDepths() As Double
        ' Conditioning data indexed from 1 (index 0 unused). It starts with the included observed
        ' samples and grows by every simulated point, so later simulations treat earlier picks as
        ' data.
        Dim adblEastingInDataUnits() As Double
        Dim adblNorthingInDataUnits() As Double
        Dim adblDepthInDataUnits() As Double
        Dim adblObservedSampleValue() As Double
        ' Outputs of SimulateASampleOnAGrid for one chosen block: 1-based coordinates, with the
        ' matching estimates in adblEstimatedContaminantValue and the count in
        ' lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion.
        Dim adblEastingsToEvaluateInUnitsZone() As Double
        Dim adblNorthingsToEvaluateInUnitsZone() As Double
        Dim adblVerticalDepth() As Double
        Dim adblEstimatedContaminantValue() As Double
        ' Work buffer handed to SimulateASampleOnAGrid, sized like the map result arrays below.
        Dim adblKrigingVariance() As Double
        Dim DefinitionOfSADAConstant As New clsSADAConstants
        Dim bReturnRealDepths(0 To 1) As Boolean
        Dim ll As Integer
        Dim alZValue() As Double
        Dim frmProgressZ As frmProgress
        ' Candidate block IDs for the current ring, stored from index 1 with index 0 unused; its
        ' length tracks lNumberOfCondensedNodes.
        Dim alListOfShortest() As Integer
        ' Marker per block ID: -1 means the block is excluded or not qualifying, 0 means not yet
        ' reached, and k means the block joined the frontier in pass k. Seeds start at 1, and pass
        ' k writes k+1 only over zeros, so a mark is never overwritten once set.
        Dim aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion() As Integer
        ' Receives the eight same-layer neighbour IDs in slots 1 to 8; slot 0 is not used.
        Dim alDirectionToCheck(8) As Integer

        On Error GoTo ErrorHandler
        Dim sOldErrorLocationString As String
        Dim lReturnProgramSpecificDiscreteConstants As Integer
        Dim objGeospatialParameters As clsGeospatialParameters
        Dim lNumberOfLayers As Integer
        Dim lNumberOfRows As Integer
        Dim lNumberOfColumns As Integer
        Dim lNumberOfExistingSampleNodes As Integer
        Dim lNumberOfPotentialSampleNodes As Integer
        Dim lOriginalNumberOfExistingSampleNodes As Integer
        Dim lNewSampleCounter As Integer
        Dim lCurrentLayer As Integer
        Dim lCurrentRow As Integer
        Dim lCurrentColumn As Integer
        Dim lCurrentBlockID As Integer
        Dim lBlockIDInSingleArray As Integer
        Dim lWhileConditionEstablishmentCounter As Integer
        Dim lTotalNumberOfGridNodes As Integer
        Dim lShortestBlockID As Integer
        Dim lShortestBlockIDBelow As Integer
        Dim lNumberOfCondensedNodes As Integer
        Dim lNumberOfRandomElementsIncrementer As Integer
        Dim lRow As Integer
        Dim lColumn As Integer
        Dim lLayer As Integer
        ' Number of points SimulateASampleOnAGrid returned for the current pick. One pick can
        ' yield several points, so this drives every append below.
        Dim lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion As Integer
        ' Running count of points already written to the NewSample arrays. It is the offset for
        ' the next write and differs from NumberOfSuccessfulNewSamples, which counts picks.
        Dim lNumberOfNewSamplesAlreadyTaken As Integer

        ' The previous location is kept so it can be put back on the normal exit, after this
        ' routine's segment has been appended for error reports.
        sOldErrorLocationString = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sOldErrorLocationString & "\" & "CalculateUncertaintyRankSampleLocations"

        lReturnProgramSpecificDiscreteConstants = 13

        ' The collection is keyed by the chemical ID as a string, and the grid dimensions and
        ' layer count below come from this entry.
        objGeospatialParameters = acolGeospatialParameters(CStr(alChemicalID))

        'Initialize a few variables.
        aclsSampleDesignParameters.NumberOfSuccessfulNewSamples = 0
        ' These dimensions size the flat block arrays. Block IDs run from 1 to columns × rows ×
        ' layers.
        lNumberOfLayers = objGeospatialParameters.Layers.Count
        lNumberOfRows = objGeospatialParameters.GridDefinition.NumberOfY
        lNumberOfColumns = objGeospatialParameters.GridDefinition.NumberOfX

        'Clear these values because we haven't selected them yet.
        aclsSampleDesignParameters.NewSampleEasting = Nothing
        ' Clearing to Nothing lets the ReDim Preserve calls in the sampling loop grow these arrays
        ' from empty. ReDim Preserve on a Nothing array simply allocates one.
        aclsSampleDesignParameters.NewSampleNorthing = Nothing
        aclsSampleDesignParameters.NewSampleDepth = Nothing

        ' Used only to pick one winner among several candidates in the same ring.
        Dim objStatistics As New FSERAv5.Statistics

        'Store the vertical interpolation points
        ReDim alZValue(lNumberOfLayers)
        ' Vertical interpolation points indexed by layer number from 1 (index 0 unused). They are
        ' read from acolLayers keyed by the layer number as a string and later passed to
        ' SampleDesignFindAWinner3D.
        For ll = 1 To lNumberOfLayers
            alZValue(ll) = acolLayers(CStr(ll)).VerticalInterpolationPoint
        Next ll

        ' Upper bound is columns × rows × layers so that 1-based block IDs fit; for example, a 10
        ' × 8 × 3 grid gives 0 to 240, with index 0 unused.
        ReDim adblKrigingVariance(0 To lNumberOfColumns * lNumberOfRows * lNumberOfLayers)
        ReDim aclsResultDocumentation.MapResult.FinalMapValues(0 To lNumberOfColumns * lNumberOfRows * lNumberOfLayers)
        ReDim aclsResultDocumentation.MapResult.RawEstimatedValues(0 To lNumberOfColumns * lNumberOfRows * lNumberOfLayers)
        ReDim aclsResultDocumentation.MapResult.RawKrigingVariance(0 To lNumberOfColumns * lNumberOfRows * lNumberOfLayers)


        ' The form is created before any early exit so that every exit path below can unload it.
        frmProgressZ = New frmProgress

        'Call the chosen function to create a map based on what the user selected as their master map.
        Select Case aclsSampleDesignParameters.NewSampleDesignID
            ' The later steps read MapResult.IncludeBlock and FinalMapValues, so the map has to be
            ' built here before any seeding; any other design ID skips both calls.
            Case clsSampleDesigns.AOCBoundaryDesign, clsSampleDesigns.SimpleAOCBoundaryDesign
                DevelopRemedialMap(aclsStoredModelResults, aclsDataQueryTools, aclsAnalysisTypes, asContaminantNames, aclsRiskParameters, aclsEcologicalRiskParameters, _
                                   alChemicalID, aclsRemedialDesign, abThreeDimensional, _
                                   alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, _
                                   abUseOnlySelectedDataForInterpolation, _
                                   acolLayers, _
                                   abLogTransformed, acolVariographySets, acolGeospatialParameters, aStatusBar, _
                                   aclsSampleDesignParameters.CurrentMARSSIMSampleDesign, _
                                   aclsErrorReport, afrmProgress, aclsInformationSet, _
                                   aclsResultDocumentation, aclsColorPreferencesForVariousItems)
            Case clsSampleDesigns.AOCBoundaryDesignSoftDataOnly
                DevelopSoftRemedialMap(aclsDataQueryTools, aclsRemedialDesign, aStatusBar, True, _
                                       aclsSampleDesignParameters.CurrentMARSSIMSampleDesign, aclsErrorReport, _
                                       aclsInformationSet, aclsResultDocumentation, aclsColorPreferencesForVariousItems)
        End Select

        'An error has occur so abort saving the output.
        If aclsErrorReport.ErrorID <> 0 Then
            'Release all resources.
            If Not frmProgressZ Is Nothing Then
                ' A failed map build leaves nothing to seed from, so the routine unloads the form
                ' and returns with the error already in aclsErrorReport.
                frmProgressZ.UnloadTheForm()
            End If

            ' ErrorLocation still carries this routine's segment on this path; it is only restored
            ' on the normal exit.
            Exit Sub
        End If

        Select Case aclsSampleDesignParameters.NewSampleDesignID
            Case clsSampleDesigns.AOCBoundaryDesignSoftDataOnly
                ' The soft-data-only design has no existing samples. The arrays are still
                ' allocated as 0 to 0 so they exist when passed on, but they hold no data.
                lNumberOfExistingSampleNodes = 0

                ReDim adblEastingInDataUnits(0 To lNumberOfExistingSampleNodes)
                ReDim adblNorthingInDataUnits(0 To lNumberOfExistingSampleNodes)
                ReDim adblDepthInDataUnits(0 To lNumberOfExistingSampleNodes)
                ReDim adblObservedSampleValue(0 To lNumberOfExistingSampleNodes)
            'Take the sampled data that lies on the map.
            Case clsSampleDesigns.AOCBoundaryDesign, clsSampleDesigns.SimpleAOCBoundaryDesign

                With mclsSADAConstants.GeospatialConstants

                    Select Case aclsInformationSet.DataType
                        Case clsDataTypes.GriddedData
                            ' Gridded input has no point samples, so this takes the same empty
                            ' setup as the soft-data case.
                            lNumberOfExistingSampleNodes = 0

                            ReDim adblEastingInDataUnits(0 To lNumberOfExistingSampleNodes)
                            ReDim adblNorthingInDataUnits(0 To lNumberOfExistingSampleNodes)
                            ReDim adblDepthInDataUnits(0 To lNumberOfExistingSampleNodes)
                            ReDim adblObservedSampleValue(0 To lNumberOfExistingSampleNodes)
                        Case clsDataTypes.SampledData, clsDataTypes.PooledSampleData
                            ' The samples' include flags come from the layers: the map above set none.
                            Call ConfigureSpatialInclusionsForAnyInformationSet(aclsInformationSet, acolLayers, aclsErrorReport, mclsSADAConstants)
                            aclsInformationSet.ReturnCoordinatesAsArrays(adblReturnedEastings, adblReturnedNorthings, adblReturnedDepths)
                            aclsInformationSet.ReturnValuesAsArray(adblObservedSampleValue)
                            'Define how many existing sample nodes we have to evaluate. 
                            lNumberOfExistingSampleNodes = 0
                            With aclsInformationSet.StandardSampledData
                                ' Only samples with Include set are kept, renumbered from 1. The
                                ' first ReDim Preserve to bound 1 truncates the full array filled
                                ' by ReturnValuesAsArray, so afterwards adblObservedSampleValue
                                ' lines up one-to-one with the coordinate arrays. For example, if
                                ' samples 2 and 5 of 6 are included, they become entries 1 and 2.
                                For ll = 1 To .NumberOfData
                                    'Include this sample for further evaluation
                                    If .Include(ll) = True Then
                                        ' The count doubles as the new upper bound, so each array
                                        ' grows by exactly one slot per included sample.
                                        lNumberOfExistingSampleNodes = lNumberOfExistingSampleNodes + 1
                                        'Redim the arrays
                                        ReDim Preserve adblEastingInDataUnits(lNumberOfExistingSampleNodes)
                                        ReDim Preserve adblNorthingInDataUnits(lNumberOfExistingSampleNodes)
                                        ReDim Preserve adblDepthInDataUnits(lNumberOfExistingSampleNodes)
                                        ReDim Preserve adblObservedSampleValue(lNumberOfExistingSampleNodes)

                                        'Grab the info for these points.
                                        adblEastingInDataUnits(lNumberOfExistingSampleNodes) = .Easting(ll)
                                        ' Coordinates are taken in data units straight from
                                        ' StandardSampledData.
                                        adblNorthingInDataUnits(lNumberOfExistingSampleNodes) = .Northing(ll)
                                        adblDepthInDataUnits(lNumberOfExistingSampleNodes) = .Depth(ll)
                                        adblObservedSampleValue(lNumberOfExistingSampleNodes) = .SampledValue(ll)
                                    End If
                                Next ll
                            End With
                    End Select

                    'Remember which samples to include in the analysis.
                    '-------------------------------------------------------------------------------------------------------------------------------
                    ReDim bIncludeForVariogram(0 To lNumberOfExistingSampleNodes)

                    ' With Option Strict Off, the integer 1 converts to True, so every kept sample
                    ' is marked for variogram use.
                    For ll = 1 To lNumberOfExistingSampleNodes
                        bIncludeForVariogram(ll) = 1
                    Next ll

                End With

        End Select

        'Identify the nodes that qualify as potential sampling stations, i.e., those nodes inside the AOC (or DU) that are not sampled
        'and meet separation criteria with other samples.  This function is not restricted to condensing samples along one plane in the 3D
        'case---it will condense along both X and Y axes simultaneously.
        '---------------------------------------------------------------
        IdentifyQualifyingSampleNodes(objGeospatialParameters, aclsResultDocumentation.MapResult.IncludeBlock, _
                                      lNumberOfPotentialSampleNodes, abOKEastingSouthing, _
                                      aclsSampleDesignParameters.UseMinimumSeparationCriteria, _
                                      lNumberOfExistingSampleNodes, _
                                      abUseOnlySelectedDataForInterpolation, _
                                      adblEastingInDataUnits, adblNorthingInDataUnits, adblDepthInDataUnits, bIncludeForVariogram, _
                                      True, _
                                      aclsSampleDesignParameters.MinimumSeparationDistance, aclsErrorReport)

        'An error has occurred so abort.
        If aclsErrorReport.ErrorID <> 0 Then
            If Not frmProgressZ Is Nothing Then
                frmProgressZ.UnloadTheForm()
            End If

            Exit Sub
        End If

        ' IdentifyQualifyingSampleNodes above returned the count of qualifying blocks and filled
        ' abOKEastingSouthing. A count of zero goes to the Else branch, which reports that nothing
        ' qualifies and exits without choosing any location.
        If lNumberOfPotentialSampleNodes > 0 Then
            'Remember how many existing samples there were.
            lOriginalNumberOfExistingSampleNodes = lNumberOfExistingSampleNodes

            'Show the progress form
            frmProgressZ.ShowTheForm(True, "Working on Sample " & lNewSampleCounter & " of " & _
                aclsSampleDesignParameters.NumberOfNewSamples, 0, _
                aclsSampleDesignParameters.NumberOfNewSamples, "Please wait...", 0, 1, _
                "Please wait...", 0, 1, "")

            'Mark the qualifying nodes at which the condensation starts.
            '-------------------------------------------------------------------------------------------------------------------
            With objGeospatialParameters.GridDefinition
                ' Sized to the total number of grid nodes, so every block ID has a slot. A fresh
                ' ReDim leaves all entries at 0, meaning not reached.
                ReDim aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(.NumberOfGridNodes(acolLayers.NumberOfLayers))

                ' Classifies each block once before the passes start: seeds get 1, excluded or
                ' non-qualifying blocks get -1, and the rest stay 0.
                For lCurrentBlockID = 1 To .NumberOfGridNodes(acolLayers.NumberOfLayers)
                    'Determine if this is the first qualifying node that we are going to cycle through for this layer.
                    'If it is mark it.
                    If aclsResultDocumentation.MapResult.IncludeBlock(lCurrentBlockID) = True And _
                       abOKEastingSouthing(lCurrentBlockID) = True Then
                        ' Only map values 1 and 5 seed the passes. Included, qualifying blocks
                        ' with any other value stay 0 and can only be reached by ring growth.
                        If aclsResultDocumentation.MapResult.FinalMapValues(lCurrentBlockID) = 1 Or _
                           aclsResultDocumentation.MapResult.FinalMapValues(lCurrentBlockID) = 5 Then
                            aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(lCurrentBlockID) = 1
                        End If
                    Else
                        ' Because every later mark is written only over 0, a -1 block is never
                        ' pulled into any ring.
                        aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(lCurrentBlockID) = -1
                    End If
                Next lCurrentBlockID
            End With

            ' Reset here as well, so the loop condition and the progress text start from zero
            ' picks.
            aclsSampleDesignParameters.NumberOfSuccessfulNewSamples = 0
            ' Pass number k. It starts at 0 and is incremented at the top of each pass, so the
            ' first pass works from the seeds marked 1.
            lWhileConditionEstablishmentCounter = 0

            ' Upper bound for the block-ID scans in the passes and the availability checks.
            lTotalNumberOfGridNodes = objGeospatialParameters.GridDefinition.NumberOfGridNodes(acolLayers.NumberOfLayers)

            lNewSampleCounter = 0

            ' Each pass grows the rings by one step and then spends picks on the new ring. The
            ' loop ends normally once the target count is met; otherwise the check at the end of
            ' the pass exits the routine.
            While aclsSampleDesignParameters.NumberOfSuccessfulNewSamples < aclsSampleDesignParameters.NumberOfNewSamples

                ' Shows the pick about to be made. The bar value is the number already made.
                lNewSampleCounter = aclsSampleDesignParameters.NumberOfSuccessfulNewSamples + 1

                'Show the progress form
                frmProgressZ.UpdateTheForm("Working on Sample " & lNewSampleCounter & " of " & _
                    aclsSampleDesignParameters.NumberOfNewSamples, lNewSampleCounter - 1, "Please wait...", _
                    0, "Please wait...", 0, "")

                ' After this increment, blocks marked with the new k form the frontier and this
                ' pass writes k+1. For example, in pass 1 a seed's unmarked neighbours become 2,
                ' and those 2s are the candidates picked from in this same pass.
                lWhileConditionEstablishmentCounter = lWhileConditionEstablishmentCounter + 1
                With objGeospatialParameters.GridDefinition
                    For lCurrentLayer = 1 To acolLayers.NumberOfLayers
                        For lCurrentRow = 1 To .NumberOfY
                            For lCurrentColumn = 1 To .NumberOfX
                                ' Converts the layer, row and column of the scan into the block ID
                                ' used by all flat arrays.
                                lBlockIDInSingleArray = .BlockLocationInSingleArrayGivenRowAndColumnID _
                                                        (lCurrentLayer, lCurrentRow, lCurrentColumn)
                                'Determine if this is the first qualifying node that we are going to cycle through for this layer.
                                If aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(lBlockIDInSingleArray) = _
                                lWhileConditionEstablishmentCounter Then
                                    'Mark all nodes around this one
                                    '-------------------------------------------------------------------------------------------
                                    .DetermineIDsForAllNodesAroundMeOnSameLayer(lCurrentColumn, lCurrentRow, lCurrentLayer, _
                                            acolLayers.NumberOfLayers, 1, _
                                            alDirectionToCheck(1), alDirectionToCheck(2), alDirectionToCheck(3), _
                                            alDirectionToCheck(4), alDirectionToCheck(5), alDirectionToCheck(6), _
                                            alDirectionToCheck(7), alDirectionToCheck(8))
                                    ' Each unmarked neighbour of a frontier block joins the next
                                    ' ring. Neighbours already carrying a pass number or -1 keep
                                    ' their value, so rings never move back inward.
                                    For ll = 1 To 8
                                        If aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(alDirectionToCheck(ll)) = 0 Then
                                            aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion( _
                                            alDirectionToCheck(ll)) = lWhileConditionEstablishmentCounter + 1
                                        End If
                                    Next ll


                                    'Mark the one node above the first one
                                    '--------------------------------------------------------------------------------------------
                                    'First, find the closest node that qualifies as a sample above the first sample node.
                                    .DetermineIDForClosestFriendAboveMe _
                                            (lCurrentColumn, lCurrentRow, lCurrentLayer, 1, lShortestBlockID)

                                    'Make sure the nodes around the sample above this bottom sample that qualified as
                                    'nodes that can be used for sampling but did not make it due to not adequately 
                                    'satisfying the information constraints are condensed---in other words---they are marked
                                    'as one of the next sample nodes already.
                                    '------------------------------------------------------------------------------------------
                                    If aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(lShortestBlockID) = 0 Then
                                        ' The block returned by DetermineIDForClosestFriendAboveMe
                                        ' joins the next ring only if it is still unmarked. Its
                                        ' same-layer neighbours are then marked as well, so the
                                        ' ring thickens vertically as well as sideways.
                                        aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(lShortestBlockID) = _
                                                        lWhileConditionEstablishmentCounter + 1

                                        ' The neighbours are taken around the current row and
                                        ' column on layer lCurrentLayer − 1, not around the
                                        ' returned block's own position.
                                        .DetermineIDsForAllNodesAroundMeOnSameLayer(lCurrentColumn, _
                                                                                    lCurrentRow, _
                                                                                    lCurrentLayer - 1, _
                                                                                    acolLayers.NumberOfLayers, 1, _
                                                                                    alDirectionToCheck(1), _
                                                                                    alDirectionToCheck(2), _
                                                                                    alDirectionToCheck(3), _
                                                                                    alDirectionToCheck(4), _
                                                                                    alDirectionToCheck(5), _
                                                                                    alDirectionToCheck(6), _
                                                                                    alDirectionToCheck(7), _
                                                                                    alDirectionToCheck(8))
                                        ' Same rule as for the frontier's own neighbours: only
                                        ' zeros are promoted to k+1.
                                        For ll = 1 To 8
                                            If aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion( _
                                            alDirectionToCheck(ll)) = 0 Then
                                                aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(alDirectionToCheck(ll)) = _
                                                        lWhileConditionEstablishmentCounter + 1
                                            End If
                                        Next ll
                                    End If


                                    'Mark the node closest DOWN for the bottom sample we are currently working up.
                                    '--------------------------------------------------------------------------------------------
                                    .DetermineIDForClosestFriendBelowMe _
                                            (lCurrentColumn, lCurrentRow, lCurrentLayer, _
                                            1, acolLayers.NumberOfLayers, lShortestBlockIDBelow)

                                    ' Mirrors the step above for the block returned by
                                    ' DetermineIDForClosestFriendBelowMe, with its neighbours
                                    ' taken on layer lCurrentLayer + 1.
                                    If aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(lShortestBlockIDBelow) = 0 Then
                                        aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(lShortestBlockIDBelow) = _
                                                        lWhileConditionEstablishmentCounter + 1

                                        .DetermineIDsForAllNodesAroundMeOnSameLayer(lCurrentColumn, _
                                                                                    lCurrentRow, _
                                                                                    lCurrentLayer + 1, _
                                                                                    acolLayers.NumberOfLayers, 1, _
                                                                                    alDirectionToCheck(1), _
                                                                                    alDirectionToCheck(2), _
                                                                                    alDirectionToCheck(3), _
                                                                                    alDirectionToCheck(4), _
                                                                                    alDirectionToCheck(5), _
                                                                                    alDirectionToCheck(6), _
                                                                                    alDirectionToCheck(7), _
                                                                                    alDirectionToCheck(8))
                                        ' Same rule: only zeros are promoted to k+1.
                                        For ll = 1 To 8
                                            If aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(alDirectionToCheck(ll)) = _
                                                0 Then
                                                aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion( _
                                                alDirectionToCheck(ll)) = lWhileConditionEstablishmentCounter + 1
                                            End If
                                        Next ll
                                    End If
                                End If
                            Next lCurrentColumn
                        Next lCurrentRow
                    Next lCurrentLayer
                End With

                'Now that we know which nodes are condensed and which nodes are not, identify the qualifying nodes that remain.
                '---------------------------------------------------------------------------------------------------------
                'Determine how many sample nodes were condensed into the block for the current pass---we are starting
                'from the bottom up and working our way up.
                '----------------------------------------------------------------------------------------------------------
                lNumberOfCondensedNodes = 0
                ' The first scan only counts the new ring's blocks so that the candidate list can
                ' be allocated at its exact size before it is filled.
                For lCurrentBlockID = 1 To lTotalNumberOfGridNodes
                    If aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(lCurrentBlockID) = _
                        lWhileConditionEstablishmentCounter + 1 Then
                        lNumberOfCondensedNodes = lNumberOfCondensedNodes + 1
                    End If
                Next lCurrentBlockID

                'Redimension the integer array into which we will place the values, and then fill the array.
                '-------------------------------------------------------------------------------------------------------------
                ReDim alListOfShortest(0 To lNumberOfCondensedNodes)

                ' Fills the list from index 1 in block-ID order. If this pass marked nothing, the
                ' list is 0 to 0 and the inner loop below does not run.
                lNumberOfRandomElementsIncrementer = 0
                For lCurrentBlockID = 1 To lTotalNumberOfGridNodes
                    If aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(lCurrentBlockID) = _
                        lWhileConditionEstablishmentCounter + 1 Then
                        lNumberOfRandomElementsIncrementer = lNumberOfRandomElementsIncrementer + 1
                        ' Each block marked k+1 becomes a candidate; blocks whose qualification
                        ' was cleared by earlier picks are removed only by the filter after each
                        ' pick.
                        alListOfShortest(lNumberOfRandomElementsIncrementer) = lCurrentBlockID
                    End If
                Next lCurrentBlockID

                'Condense the samples for the current layer to only one and do this for each layer of condensed nodes until 
                'all nodes have been effectively condensed or until all of the samples we require for this random sampling
                'design have been identified.---meaning work from the bottom up and condense at each level if necessary.
                '-------------------------------------------------------------------------------------------------------------------
                While lNumberOfCondensedNodes > 0 And _
                  aclsSampleDesignParameters.NumberOfSuccessfulNewSamples < aclsSampleDesignParameters.NumberOfNewSamples

                    ' Progress numbering within the ring: one more than the picks made so far.
                    lNewSampleCounter = aclsSampleDesignParameters.NumberOfSuccessfulNewSamples + 1

                    ' With two or more candidates, SampleDesignFindAWinner3D chooses the block.
                    ' Adding the pick number to TieBreakerSeed gives each pick a different seed
                    ' for the same TieBreaker setting.
                    If lNumberOfCondensedNodes > 1 Then

                        ' The winner is returned through lAdditionalSampleLayer as a block ID
                        ' taken from alListOfShortest.
                        objStatistics.SampleDesignFindAWinner3D(aclsSampleDesignParameters.TieBreaker, alListOfShortest, _
                                        aclsResultDocumentation.MapResult.IncludeBlock, _
                                        objGeospatialParameters.GridDefinition.NumberOfX, _
                                        objGeospatialParameters.GridDefinition.NumberOfY, _
                                        alZValue, _
                                        objGeospatialParameters.GridDefinition.XSize, _
                                        objGeospatialParameters.GridDefinition.YSize, _
                                        objGeospatialParameters.GridDefinition.Xbegin, _
                                        objGeospatialParameters.GridDefinition.Ybegin, _
                                        adblEastingInDataUnits, adblNorthingInDataUnits, adblDepthInDataUnits, _
                                        aclsSampleDesignParameters.TieBreakerSeed + lNewSampleCounter, _
                                        lAdditionalSampleLayer)

                    Else
                        ' With exactly one candidate, no selection is needed and it is taken
                        ' directly. The block ID is then split into row, column and layer, and the
                        ' block is simulated to produce the points it adds.
                        lAdditionalSampleLayer = alListOfShortest(1)
                    End If

                    'Now that we have chosen the sample to take, grab the row, column and layer of the newly
                    'identified sampling station.
                    '------------------------------------------------------------------------------------------------------
                    CalculateRowColumnAndLayerGivenArrayIndex(lAdditionalSampleLayer, lNumberOfColumns, lNumberOfRows, _
                                       lRow, lColumn, lLayer)

                    'Simulate the sample already taken to see how this sample affects the variance for the entire area.
                    '----------------------------------------------------------------------------------------------------
                    SimulateASampleOnAGrid(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, _
                            adblKrigingVariance, 3, _
                            objGeospatialParameters, _
                            acolVariographySets, abLogTransformed(alChemicalID), _
                            abThreeDimensional, lRow, lColumn, lLayer, _
                            aclsSampleDesignParameters.CoreSample, _
                    aclsResultDocumentation.MapResult.IncludeBlock, _
                            adblEastingInDataUnits, adblNorthingInDataUnits, adblDepthInDataUnits, _
                            adblObservedSampleValue, False, _
                            False, _
                            lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion, _
                            adblEastingsToEvaluateInUnitsZone, adblNorthingsToEvaluateInUnitsZone, _
                            adblVerticalDepth, adblEstimatedContaminantValue, _
                            aclsErrorReport, alChemicalID, afrmProgress)

                    'Increment the number of successful unique samples by 1.
                    '------------------------------------------------------------------------------------------------------
                    aclsSampleDesignParameters.NumberOfSuccessfulNewSamples = aclsSampleDesignParameters.NumberOfSuccessfulNewSamples + 1

                    'Increment the easting and northing arrays by the number of samples.
                    '--------------------------------------------------------------
                    ReDim Preserve aclsSampleDesignParameters.NewSampleEasting(0 To lNumberOfNewSamplesAlreadyTaken + lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion)
                    ' All three output arrays grow so that positions
                    ' lNumberOfNewSamplesAlreadyTaken + 1 onward can hold every point the
                    ' simulation returned. For example, 4 points already taken and 2 returned
                    ' gives 0 to 6, and Preserve keeps earlier picks. The pick count above rises
                    ' by one however many points there are.
                    ReDim Preserve aclsSampleDesignParameters.NewSampleNorthing(0 To lNumberOfNewSamplesAlreadyTaken + lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion)
                    ReDim Preserve aclsSampleDesignParameters.NewSampleDepth(0 To lNumberOfNewSamplesAlreadyTaken + lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion)

                    'Qualifying samples can disqualify others.  Therefore, make sure that we go through the analysis and disqualify other
                    'samples as a result.
                    '--------------------------------------------------------------------------------------------------------------------
                    IdentifyNewlyDisqualifiedNodes(objGeospatialParameters, abOKEastingSouthing, _
                                                   adblEastingsToEvaluateInUnitsZone, _
                                                   adblNorthingsToEvaluateInUnitsZone, _
                                                   adblVerticalDepth, _
                                                   aclsSampleDesignParameters.UseMinimumSeparationCriteria, _
                                                   aclsSampleDesignParameters.MinimumSeparationDistance, _
                                                   lNumberOfPotentialSampleNodes, aclsErrorReport)

                    'An error has occur so abort saving the output.
                    If aclsErrorReport.ErrorID <> 0 Then
                        'Release all resources.
                        If Not frmProgressZ Is Nothing Then
                            ' If disqualification fails, the routine exits with the error set. The
                            ' output arrays keep the size just given but no coordinates for this
                            ' pick.
                            frmProgressZ.UnloadTheForm()
                        End If

                        ' The picks made before this one remain in aclsSampleDesignParameters.
                        Exit Sub
                    End If

                    ' Copies the returned points into the output arrays at offsets after the
                    ' points already taken.
                    For ll = 1 To lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion
                        aclsSampleDesignParameters.NewSampleEasting(lNumberOfNewSamplesAlreadyTaken + ll) = _
                            adblEastingsToEvaluateInUnitsZone(ll)
                        aclsSampleDesignParameters.NewSampleNorthing(lNumberOfNewSamplesAlreadyTaken + ll) = _
                            adblNorthingsToEvaluateInUnitsZone(ll)
                        aclsSampleDesignParameters.NewSampleDepth(lNumberOfNewSamplesAlreadyTaken + ll) = _
                            adblVerticalDepth(ll)
                    Next ll

                    'Now that a new sample has been added, add it to the list of sample locations and covnsider it as if
                    'it were an observed data point (in accordance with what we do for performing sequantial gaussian 
                    'conditional simulation.  We need to append it onto the end of the array.
                    '------------------------------------------------------------------------------------------------------------------
                    ReDim Preserve adblObservedSampleValue(0 To lNumberOfExistingSampleNodes + lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion)
                    ReDim Preserve adblEastingInDataUnits(0 To lNumberOfExistingSampleNodes + lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion)
                    ReDim Preserve adblNorthingInDataUnits(0 To lNumberOfExistingSampleNodes + lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion)
                    ReDim Preserve adblDepthInDataUnits(0 To lNumberOfExistingSampleNodes + lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion)

                    For ll = 1 To lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion
                        ' The estimate from the simulation stands in as the observed value for the
                        ' new point.
                        adblObservedSampleValue(lNumberOfExistingSampleNodes + ll) = _
                                adblEstimatedContaminantValue(ll)
                        adblEastingInDataUnits(lNumberOfExistingSampleNodes + ll) = _
                                adblEastingsToEvaluateInUnitsZone(ll)
                        adblNorthingInDataUnits(lNumberOfExistingSampleNodes + ll) = _
                                adblNorthingsToEvaluateInUnitsZone(ll)
                        adblDepthInDataUnits(lNumberOfExistingSampleNodes + ll) = _
                                adblVerticalDepth(ll)

                        aclsSampleDesignParameters.NewSampleEasting(lNumberOfNewSamplesAlreadyTaken + ll) = _
                            adblEastingsToEvaluateInUnitsZone(ll)
                        aclsSampleDesignParameters.NewSampleNorthing(lNumberOfNewSamplesAlreadyTaken + ll) = _
                            adblNorthingsToEvaluateInUnitsZone(ll)
                        aclsSampleDesignParameters.NewSampleDepth(lNumberOfNewSamplesAlreadyTaken + ll) = _
                            adblVerticalDepth(ll)

                    Next ll

                    'Increment the total number of candidate samples by the number of new samples
                    lNumberOfExistingSampleNodes = lNumberOfExistingSampleNodes + lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion
                    'Increment the total number of new samples by the number of new samples
                    lNumberOfNewSamplesAlreadyTaken = lNumberOfNewSamplesAlreadyTaken + lNumberOfPotentialNewSampleNodesIncludingTheDistanceCriterion

                    'Resize the list of sample nodes to have only those that passed through the testing phases successfully.
                    '--------------------------------------------------------------------------------------------------------------------------
                    ReDim alPotentialSampleNodes(0 To lNumberOfCondensedNodes)

                    ' After the new points clear some qualification flags, the ring's candidate
                    ' list is rebuilt with only the blocks still flagged.
                    lNumberOfRandomElementsIncrementer = 0
                    For ll = 1 To lNumberOfCondensedNodes
                        If abOKEastingSouthing(alListOfShortest(ll)) = True Then
                            lNumberOfRandomElementsIncrementer = lNumberOfRandomElementsIncrementer + 1
                            alPotentialSampleNodes(lNumberOfRandomElementsIncrementer) = alListOfShortest(ll)
                        End If
                    Next ll
                    ' Shrinks the list to the surviving count. If none survive, it becomes 0 to 0
                    ' and the inner loop ends.
                    ReDim Preserve alPotentialSampleNodes(0 To lNumberOfRandomElementsIncrementer)
                    Erase alListOfShortest
                    ' Array assignment shares the same array object. The ReDim at the next pick
                    ' gives alPotentialSampleNodes a fresh array, so the list being read is not
                    ' overwritten.
                    alListOfShortest = alPotentialSampleNodes

                    ' The inner loop continues on this ring until it is empty or the target count
                    ' is reached.
                    lNumberOfCondensedNodes = lNumberOfRandomElementsIncrementer
                End While

                'Determine if we have enough nodes left to sample.  If the answer is yes, then continue.  If the answer is no
                'then notify the user of this problem.  Stop if the number of sampling locations is 0.
                Dim bSamplesAvailable As Boolean

                ' First check: does any block in the whole grid still qualify after this pass's
                ' picks?
                bSamplesAvailable = False

                ' The check stops at the first qualifying block found.
                For ll = 1 To lTotalNumberOfGridNodes
                    If abOKEastingSouthing(ll) = True Then
                        bSamplesAvailable = True
                        Exit For
                    End If
                Next ll

                ' The next pass can only reach further nodes if this pass marked a new ring.
                If bSamplesAvailable Then
                    ' Second check: only blocks marked k+1 can become the frontier of the next
                    ' pass, so without them no further ring can form even if qualifying blocks
                    ' exist elsewhere.
                    bSamplesAvailable = False
                    For ll = 1 To lTotalNumberOfGridNodes
                        ' Any block marked k+1 is enough, even one already dropped from the
                        ' candidate list, because disqualified blocks keep their mark and rings
                        ' still spread through them.
                        If aiLayerAtFirstSampleNodeViolatingSampleSpacingCriterion(ll) = _
                            lWhileConditionEstablishmentCounter + 1 Then
                            bSamplesAvailable = True
                            Exit For
                        End If
                    Next ll
                End If


                ' Gives up when no node qualifies or the rings can grow no further, and the target count is still unmet. The
                ' message reports how many locations were found before stopping.
                If (bSamplesAvailable = False) And _
                   (aclsSampleDesignParameters.NumberOfSuccessfulNewSamples <> aclsSampleDesignParameters.NumberOfNewSamples) Then
                    ' Locations already written to aclsSampleDesignParameters stay there; the
                    ' message reports how many picks were made.
                    MsgBox("Given the conditions of the new sampling scheme, there are no more" & _
                           " qualifying grid points available to use as new sample locations. " & _
                           "There have been " & aclsSampleDesignParameters.NumberOfSuccessfulNewSamples & " sample location(s) identified.")

                    'Release all resources.
                    If Not frmProgressZ Is Nothing Then
                        frmProgressZ.UnloadTheForm()
                    End If

                    ' This exit leaves NumberOfSuccessfulNewSamples below NumberOfNewSamples,
                    ' which callers can use to detect a partial design.
                    Exit Sub
                End If
            End While
        Else
            ' Reached when IdentifyQualifyingSampleNodes found no qualifying block at all, so no
            ' pass is run and NumberOfSuccessfulNewSamples stays 0.
            MsgBox("Given the conditions of the new sampling scheme, there are no qualifying grid points available to use as new sample locations.")

            'Release all resources.
            If Not frmProgressZ Is Nothing Then
                frmProgressZ.UnloadTheForm()
            End If

            Exit Sub
        End If

        'Replace the current error location string with the old one.
        '---------------------------------------------------------------
        aclsErrorReport.ErrorLocation = sOldErrorLocationString

        ' Normal completion: the target count was reached, the error location has been restored,
        ' and the form created at the start is released.
        frmProgressZ.UnloadTheForm()
        Exit Sub

' Any runtime error in the body lands here. The form is unloaded if it exists, and the error is
' recorded instead of raised.
ErrorHandler:
        If Not frmProgressZ Is Nothing Then
            frmProgressZ.UnloadTheForm()
        End If

        ' Callers detect failure through a nonzero ErrorID; the description is kept alongside it.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
    End Sub

End Module
