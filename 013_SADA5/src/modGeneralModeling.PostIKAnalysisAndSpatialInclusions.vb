' Turns indicator kriging output into per-layer grid results, marks which sample points and grid
' blocks fall inside the spatial inclusion layers, sums point risk across contaminants at pooled
' sample locations, and classifies grid blocks into cleanup zones. PostIKAnalysis walks each
' interpolated layer tile by tile and merges one post-processed output file per tile into a single
' grid-sized array. The inclusion routines use DetermineDataInclusion for points and
' DetermineBlockInclusion for blocks. Errors pass through a clsErrorReport whose ErrorID is
' checked after each call. Grid arrays are sized NumberOfX * NumberOfY * layer count, and -1E20
' marks a missing value throughout.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic


Partial Module modGeneralModeling

#Region "3d Indicator Kriging"

    ''' <summary>
    ''' Fills adIndicatorResults for every layer flagged Interpolate. Each layer's grid is covered
    ''' in tiles: full super-block rows, each ending with a partial-width column, then one
    ''' partial-height row, then the corner tile. For each tile, CalculatePostIKValues
    ''' post-processes that tile's output file, and ReadPostIKResults writes the result into the
    ''' shared array at the tile's position. Layers not flagged Interpolate keep the zero values
    ''' left by the ReDim. Any error from either call stops the whole routine at once, so later
    ''' tiles and layers are not processed.
    ''' </summary>
    Friend Sub PostIKAnalysis(ByRef alNumberOfCutoffs As Integer, ByRef adICutoffs() As Double, ByRef adDataMin As Double, ByRef adDataMax As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef abThreeDimensional As Boolean, ByRef alIKOption As Integer, ByRef adSingleIkParameter As Double, ByRef adLayerBasedIKParameters() As Double, ByRef abUseLayerBasedIKParameters As Boolean, ByRef alNumXPartialBlocks As Integer, ByRef alNumYPartialBlocks As Integer, ByRef alNumXSuperBlocks As Integer, ByRef alNumYSuperBlocks As Integer, ByRef alBlocksPerSuperBlock As Integer, ByRef adIndicatorResults() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef asProgressMessage As String)


        Dim llIc, llYb, llXb, llNXb, llNYb, llNei, llLay As Integer
        Dim lsFileName As String
        Dim ldLocalAlpha As Double

        ' A runtime error anywhere below jumps to ErrorHandler, which copies Err into the report.
        On Error GoTo ErrorHandler

        Dim lsSavedErrorLocation As String
        ' The caller's location is saved so TidyUpAndExit can restore it. Meanwhile, errors raised
        ' below report a path ending in \PostIKAnalysis.
        lsSavedErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsSavedErrorLocation & "\PostIKAnalysis"

        '               ********************************************************
        '               **  Make up the file names for each superblock    ******
        '               **  and execute the ik3d program                  ******
        '               ********************************************************

        llNei = aclsGeospatialParameters.Layers.Count
        ' ReDim without Preserve discards any earlier contents, so the array holds only this run's
        ' results. Its size is the full grid across all layers, not the interpolated layers alone.
        ReDim adIndicatorResults(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)

        For llLay = 1 To llNei
            If abUseLayerBasedIKParameters Then
                ' With layer-based parameters, adLayerBasedIKParameters is read at the layer
                ' number, so it needs an entry for each layer from 1 to the layer count.
                ldLocalAlpha = adLayerBasedIKParameters(llLay)
            Else
                ldLocalAlpha = adSingleIkParameter
            End If
            ' Lets the UI process pending messages between layers, because one layer can involve
            ' many tile calls.
            System.Windows.Forms.Application.DoEvents()

            If aclsGeospatialParameters.Layers.Item(CStr(llLay)).Interpolate Then
                ' Records which layer is in progress on the shared layer collection before its
                ' tiles are processed.
                aclsGeospatialParameters.Layers.LayerBeingInterpolatedID = llLay
                For llYb = 1 To alNumYSuperBlocks
                    ' This is reset on every row because, after the Y loop, the value was set to
                    ' the partial-row height, and that value carries into the next layer.
                    llNYb = alBlocksPerSuperBlock
                    For llXb = 1 To alNumXSuperBlocks
                        llNXb = alBlocksPerSuperBlock
                        ' The file name is the layer number, then the Y and X tile numbers, each
                        ' after an underscore. Layer 2 with Y tile 1 and X tile 3 gives
                        ' ik3dSuperYSuperX2_1_3.out.
                        lsFileName = "ik3dSuperYSuperX" & CStr(llLay) & "_" & CStr(llYb) & "_" & CStr(llXb) & ".out"

                        ' The alpha passed is the one chosen above for this layer. Every tile of
                        ' the layer uses the same cutoffs, data range and IK option.
                        CalculatePostIKValues(alNumberOfCutoffs, adICutoffs, adDataMin, adDataMax, llNXb, llNYb, 1, abThreeDimensional, alIKOption, ldLocalAlpha, lsFileName, aclsErrorReport)
                        If aclsErrorReport.ErrorID <> 0 Then
                            Exit Sub
                        End If

                        ' The tile's column and row numbers, together with alBlocksPerSuperBlock
                        ' and the grid's X and Y counts, tell ReadPostIKResults where in
                        ' adIndicatorResults this tile's nodes belong.
                        ReadPostIKResults(llNXb, llNYb, 1, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, llXb, llYb, alBlocksPerSuperBlock, alIKOption, llLay, adIndicatorResults, aclsErrorReport)
                        If aclsErrorReport.ErrorID <> 0 Then
                            Exit Sub
                        End If
                    Next llXb
                    ' The last tile in each row is alNumXPartialBlocks wide and keeps the full
                    ' super-block height. It is processed even when that width is zero.
                    llNXb = alNumXPartialBlocks
                    ' The row number and the column number (alNumXSuperBlocks + 1) are joined with
                    ' no separator. For layer 2, row 1 and 4 super columns, this gives
                    ' ik3dSuperYPartialX2_15.out.
                    lsFileName = "ik3dSuperYPartialX" & CStr(llLay) & "_" & CStr(llYb) & CStr(alNumXSuperBlocks + 1) & ".out"
                    CalculatePostIKValues(alNumberOfCutoffs, adICutoffs, adDataMin, adDataMax, llNXb, llNYb, 1, abThreeDimensional, alIKOption, ldLocalAlpha, lsFileName, aclsErrorReport)
                    If aclsErrorReport.ErrorID <> 0 Then
                        Exit Sub
                    End If
                    ' The partial column is placed as column alNumXSuperBlocks + 1, just past the
                    ' last full super-block column.
                    ReadPostIKResults(llNXb, llNYb, 1, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, alNumXSuperBlocks + 1, llYb, alBlocksPerSuperBlock, alIKOption, llLay, adIndicatorResults, aclsErrorReport)
                    If aclsErrorReport.ErrorID <> 0 Then
                        Exit Sub
                    End If
                Next llYb

                ' After the full rows, the last row is alNumYPartialBlocks high. This value stays
                ' in place for the rest of this layer's tiles.
                llNYb = alNumYPartialBlocks
                For llXb = 1 To alNumXSuperBlocks
                    llNXb = alBlocksPerSuperBlock
                    ' This name follows the same pattern, with row alNumYSuperBlocks + 1 joined
                    ' directly to the column number. For example, layer 1 with 3 super rows and
                    ' column 2 gives ik3dPartialYSuperX1_42.out.
                    lsFileName = "ik3dPartialYSuperX" & CStr(llLay) & "_" & CStr(alNumYSuperBlocks + 1) & CStr(llXb) & ".out"
                    CalculatePostIKValues(alNumberOfCutoffs, adICutoffs, adDataMin, adDataMax, llNXb, llNYb, 1, abThreeDimensional, alIKOption, ldLocalAlpha, lsFileName, aclsErrorReport)
                    If aclsErrorReport.ErrorID <> 0 Then
                        Exit Sub
                    End If
                    ReadPostIKResults(llNXb, llNYb, 1, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, llXb, alNumYSuperBlocks + 1, alBlocksPerSuperBlock, alIKOption, llLay, adIndicatorResults, aclsErrorReport)
                    If aclsErrorReport.ErrorID <> 0 Then
                        Exit Sub
                    End If
                Next llXb
                ' The corner tile has the partial width and the partial height, and it is always
                ' the final tile of the layer.
                llNXb = alNumXPartialBlocks
                ' Both tile numbers are one past the super-block counts. For example, layer 1 with
                ' 3 super rows and 4 super columns gives ik3dPartialYPartialX1_45.out.
                lsFileName = "ik3dPartialYPartialX" & CStr(llLay) & "_" & CStr(alNumYSuperBlocks + 1) & CStr(alNumXSuperBlocks + 1) & ".out"

                CalculatePostIKValues(alNumberOfCutoffs, adICutoffs, adDataMin, adDataMax, llNXb, llNYb, 1, abThreeDimensional, alIKOption, ldLocalAlpha, lsFileName, aclsErrorReport)
                If aclsErrorReport.ErrorID <> 0 Then
                    Exit Sub
                End If
                ' The corner tile goes at column alNumXSuperBlocks + 1 and row alNumYSuperBlocks +
                ' 1, which completes the layer.
                ReadPostIKResults(llNXb, llNYb, 1, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, alNumXSuperBlocks + 1, alNumYSuperBlocks + 1, alBlocksPerSuperBlock, alIKOption, llLay, adIndicatorResults, aclsErrorReport)
                If aclsErrorReport.ErrorID <> 0 Then
                    Exit Sub
                End If
            End If
        Next llLay

' Reached only after every layer finishes without error. It restores the caller's ErrorLocation.
TidyUpAndExit:
        aclsErrorReport.ErrorLocation = lsSavedErrorLocation
        Exit Sub

' A runtime error ends here with Err's number and description in the report, and the extended
' ErrorLocation stays as it was set on entry.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
    End Sub

    ''' <summary>
    ''' Recomputes the include flags of an information set against the layers in acolLayers. For
    ''' point-type data, the sample coordinates are tested directly. For gridded results, blocks are
    ''' tested; if the result's own layer collection is structured differently from acolLayers, its
    ''' polygon levels are borrowed from acolLayers for the test and then put back. Other data types
    ''' are left untouched. Any failure is copied into aclsErrorReport and displayed.
    ''' </summary>
    Friend Sub ConfigureSpatialInclusionsForAnyInformationSet(ByRef aclsInformationSet As clsInformationSet, ByRef acolLayers As colLayer, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants)
        'This routine assumes that the Information Set is a tabular data set, a general modeling result, or translated Kriging.  It is intended
        'to be used in the remediation Design Assessment.
        Dim lclsErrorReport As New clsErrorReport
        Dim lclsGridDefinition As clsGridDefinition
        Dim larrIncludeIDs() As Boolean
        Dim llLayerLoop As Integer

        Dim lclsLayer As clsLayer
        Dim lcolLayerCollection As colLayer
        Dim lsLayerPolygonNames() As String
        Dim lcolPolyLevels As colPolygonLevels
        Dim ldValueOfDepth As Double
        Dim llLayerLoop2 As Integer

        Dim lclsPolygonLevel As clsPolygonLevel

        ' Both runtime errors and explicit jumps end at ExitError, which hands the local report
        ' back to the caller.
        On Error GoTo ExitError

        With lclsErrorReport
            ' Errors are collected in a local report tied to the caller's report. The caller's
            ' report is replaced only when something fails.
            .PrepareMeAsLocalErrorReport(aclsErrorReport, "ConfigureSpatialInclusions")
        End With

        With aclsSADAConstants.DataTypes
            Select Case aclsInformationSet.DataType
                Case .IndexPointData, .SampledConstituentData, .StandardSamplingLog
                    ' Point data is tested by easting, northing and depth, and the result is
                    ' written into the set's Include flags.
                    Call modGeneralModeling.DetermineDataInclusion(aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Include, acolLayers, mre3DInclusion.SamplingDesign, lclsErrorReport, False)
                    ' Anything other than NoErrors in the local report sends control to ExitError,
                    ' where it is shown to the user.
                    If lclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.NoErrors Then
                        'no Problem
                    Else
                        GoTo ExitError
                    End If

                Case .GriddedData
                    ' Gridded results carry their own grid and layer collection, and those, not
                    ' the caller's, define the block layout of the include array.
                    lclsGridDefinition = aclsInformationSet.GridDefinitionUsedWhenIAmAGriddedResult
                    lcolLayerCollection = aclsInformationSet.LayerCollectionUsedWhenIAmAGriddedResult
                    ' The include flags are taken out as an array, changed by
                    ' DetermineBlockInclusion, and written back at the end of this case.
                    Call aclsInformationSet.ReturnIncludeIDsAsArray(larrIncludeIDs)

                    'Added 10/23/2002 to handle cases when the incoming layerCollectionsdon't match up (e.g., if two interpolations were done that each generate the full 3D Grid)
                    If lcolLayerCollection.LayerCollectionsAreStructurallyIdentical(acolLayers) Then
                        ' When the two collections match in structure, acolLayers can be used
                        ' directly against the result's grid definition.
                        Call modGeneralModeling.DetermineBlockInclusion(lclsGridDefinition, larrIncludeIDs, acolLayers, aclsErrorReport, False)
                    Else
                        lcolPolyLevels = New colPolygonLevels
                        ' Holds each result layer's original polygon level name, indexed from 1 by
                        ' layer number. An empty string means the layer had no level.
                        ReDim lsLayerPolygonNames(lcolLayerCollection.NumberOfLayers)

                        For llLayerLoop = 1 To lcolLayerCollection.NumberOfLayers
                            ' Layers without a polygon level are recorded as empty so the restore
                            ' step sets them back to Nothing.
                            If lcolLayerCollection.Item(CStr(llLayerLoop)).PolygonLevel Is Nothing Then
                                lsLayerPolygonNames(llLayerLoop) = ""
                            Else
                                ' Layers may share one level; it is kept once.
                                If lcolPolyLevels.Item(lcolLayerCollection.Item(CStr(llLayerLoop)).PolygonLevel.Name) Is Nothing Then lcolPolyLevels.AddExistingPolygonLevel(lcolLayerCollection.Item(CStr(llLayerLoop)).PolygonLevel)
                                ' Each original level is saved in lcolPolyLevels, keyed by name,
                                ' before the layer's PolygonLevel is overwritten below.
                                lsLayerPolygonNames(llLayerLoop) = lcolLayerCollection.Item(CStr(llLayerLoop)).PolygonLevel.Name
                            End If
                            'Beware using Item(i) property, which is based on internalID, and NOT layerID
                            For llLayerLoop2 = 1 To acolLayers.NumberOfLayers
                                ' The result layer is matched to a target layer by its vertical
                                ' interpolation point.
                                ldValueOfDepth = lcolLayerCollection.Item(CStr(llLayerLoop)).VerticalInterpolationPoint
                                ' LayerWherePointIsFound returns the acolLayers layer that
                                ' contains this depth. Nothing means the depth falls in none of
                                ' them.
                                lclsLayer = acolLayers.LayerWherePointIsFound(ldValueOfDepth)
                                If lclsLayer Is Nothing Then
                                    ' A depth outside every target layer leaves the result layer
                                    ' with no polygon level for the inclusion test.
                                    lcolLayerCollection.Item(CStr(llLayerLoop)).PolygonLevel = Nothing
                                Else
                                    ' The result layer temporarily takes the polygon level of the
                                    ' target layer it falls in, so its blocks are tested against
                                    ' the target's polygons.
                                    lcolLayerCollection.Item(CStr(llLayerLoop)).PolygonLevel = lclsLayer.PolygonLevel
                                End If
                            Next llLayerLoop2
                        Next llLayerLoop

                        'Cycle through the collections to configure inclusion:
                        Call modGeneralModeling.DetermineBlockInclusion(lclsGridDefinition, larrIncludeIDs, lcolLayerCollection, aclsErrorReport, False)

                        'Reset layercollections:

                        For llLayerLoop = 1 To lcolLayerCollection.NumberOfLayers
                            ' Levels are restored by Name, so this assumes that original polygon
                            ' levels with one name are one level. An empty name means the layer had
                            ' none.
                            If lsLayerPolygonNames(llLayerLoop) = "" Then
                                ' Restores the original state of a result layer that had no
                                ' polygon level before the swap.
                                lcolLayerCollection.Item(CStr(llLayerLoop)).PolygonLevel = Nothing
                            Else
                                ' Puts back the original level object saved earlier under this
                                ' name.
                                lcolLayerCollection.Item(CStr(llLayerLoop)).PolygonLevel = lcolPolyLevels.Item(lsLayerPolygonNames(llLayerLoop))
                            End If
                        Next llLayerLoop
                    End If

                    ' Runs in both branches, so the include flags computed for the gridded result
                    ' are stored back on the information set.
                    Call aclsInformationSet.SetIncludeIDsAsArray(larrIncludeIDs)

                ' Other data types are left with their existing include flags.
                Case Else

            End Select
        End With
        Exit Sub

ExitError:

        ' A runtime error copies Err into the local report. On an explicit jump, Err.Number is 0
        ' and the local report already holds the failure.
        If Err.Number <> 0 Then
            lclsErrorReport.ErrorDescription = Err.Description
            lclsErrorReport.ErrorID = Err.Number
        End If
        ' The caller's report is replaced by a copy of the local one, and the error is shown to
        ' the user right here.
        aclsErrorReport = lclsErrorReport.Clone
        aclsErrorReport.DisplayErrorMessage()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Rebuilds abIncludedBlocks and abIncludedPoints for a picture type. Point-based pictures get
    ''' point inclusion. Any picture that IsBasedOnAGridDefinition accepts also gets block
    ''' inclusion. TranslatedRiskFromBoth gets point inclusion only when the primary set's
    ''' geobayesian model has a supporting chemical. Arrays not computed stay all False.
    ''' </summary>
    Friend Sub ConfigureSpatialInclusions(ByRef alPictureContent As Integer, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef acolLayers As colLayer, ByRef aclsGridDefinition As clsGridDefinition, ByRef abIncludedBlocks() As Boolean, ByRef abIncludedPoints() As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsMediaData As clsMediaData, ByRef alNewSampleDesignChoice As Integer)
        'This routine assumes that the Information Set is a tabular data set, a general modeling result, or translated Kriging.  It is intended
        'to be used in the remediation Design Assessment.

        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsPictureTypes As clsPictureTypes
        Dim llNumberOfData As Integer

        'Set variable values:
        On Error Resume Next
        ' UBound raises an error on an array that was never allocated. Under Resume Next, that
        ' case is treated as zero points.
        llNumberOfData = UBound(adX)
        If Err.Number > 0 Then
            llNumberOfData = 0
        End If
        ' From here on, runtime errors go to ErrorHandler, which records them in the caller's
        ' report.
        On Error GoTo ErrorHandler

        Dim lsSaveErrorLocation As String
        lsSaveErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsSaveErrorLocation & "\" & "ConfigureSpatialInclusions"

        ' ReDim without Preserve sets every flag to False. A block stays excluded unless
        ' DetermineBlockInclusion runs and includes it.
        ReDim abIncludedBlocks(aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY * acolLayers.Count)

        ' The points array has the same upper bound as adX. When there are no points, it holds a
        ' single False element.
        ReDim abIncludedPoints(llNumberOfData)

        With lclsSADAConstants.PictureTypes
            Select Case alPictureContent
                ' These picture types show sample points, so only point inclusion is computed
                ' here. Their blocks can still be handled by the grid check below.
                Case .Synchronized3DDriller, .Synchronized2DDriller _
                    , .PointMapScaledPoints, .ConcentrationVsDepthPlot, .TranslatedProbabilityOfConcentrationLevel _
                    , .Synchronized3DDriller_RiskModeling, .TranslatedPTOI, .TranslatedRiskAtAPoint_Both _
                    , .TwoDProbabilityDistributionChart, .ThreeDProbabilityDistributionChart, .Synchronized3DDrillerProbability _
                    , .CFCM, .SingleAreaTranslatedRemedialObjectives, .TranslatedRemedialObjective, .TranslatedQualityOfRemedialDesign _
                    , .GridOnGridCrossSection, .VariableGridOnGridCrossSection, .DrillerPlot, .DataCoverageAtAPoint _
                    , .BoundariesAtAPoint, .ProcessesTranslatedMaps, .EBDCrossSection, .EBDLayerView _
                    , .Translated2Roc, .TranslatedMultiPointRiskModels, .TranslatedBufferZone, .TranslatedBufferZoneWithResidualRisk

                    'points only
                    If llNumberOfData > 0 Then
                        ' The inclusion test is chosen by the media ID. Points are tested in 3D
                        ' against acolLayers.
                        Call DetermineDataInclusion(adX, adY, adZ, abIncludedPoints, acolLayers, aclsMediaData.MediaId, aclsErrorReport, False)
                        ' Comparing with False works as a test against 0, because False converts
                        ' to 0. Any nonzero ErrorID returns at once.
                        If aclsErrorReport.ErrorID <> False Then
                            Exit Sub
                        End If
                    End If

                ' The picture types from here to the end of the Select need no point inclusion.
                ' Whether they need block inclusion is decided by the grid check below.
                Case .ModeledCVsD

                Case .TranslatedSingleRocChart

                Case .TranslatedSingleCFCM

                Case .TwoDSPDEShadePlot

                Case .ThreeDSPDEShadePlot

                Case .Synchronized2D3DSPDEShadePlots

                Case .Synchronized2D3DSPDEShadePlotsWithTranslatedChart

                Case .Synchronized3DVisualizer

            End Select

            ' Block inclusion depends on the picture type, the sample design choice and the media.
            ' It runs in addition to any point inclusion above.
            If IsBasedOnAGridDefinition(alPictureContent, alNewSampleDesignChoice, aclsMediaData.MediaId) Then
                Call DetermineBlockInclusion(aclsGridDefinition, abIncludedBlocks, acolLayers, aclsErrorReport, False)
                If aclsErrorReport.ErrorID <> False Then Exit Sub
            End If
            ' This picture type shows points only when the primary information set's geobayesian
            ' model names a supporting chemical with an ID above 0.
            If alPictureContent = .TranslatedRiskFromBoth Then
                ' Reads the global information sets, so the primary information set must already
                ' be loaded.
                With gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel
                    If .SupportingChemicalID > 0 Then
                        If llNumberOfData > 0 Then
                            Call DetermineDataInclusion(adX, adY, adZ, abIncludedPoints, acolLayers, aclsMediaData.MediaId, aclsErrorReport, False)
                            If aclsErrorReport.ErrorID <> False Then
                                Exit Sub
                            End If
                        End If
                    End If
                End With
            End If
        End With
' The normal exit restores the caller's ErrorLocation.
TidyUpAndExit:

        aclsErrorReport.ErrorLocation = lsSaveErrorLocation
        lclsSADAConstants = Nothing
        Exit Sub
' After a runtime error, the report keeps Err's number and description and the extended
' ErrorLocation.
ErrorHandler:
        lclsSADAConstants = Nothing
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number


    End Sub

    ''' <summary>
    ''' Same as the other overload, with three differences: SpatialVariationRiskModeling also gets
    ''' point inclusion, the progress flag is passed to both inclusion routines, and the point flags
    ''' are also copied into abIncludedPoints_ResultMap. That array is not resized here, so the
    ''' caller must have allocated it with at least UBound(adX) + 1 elements.
    ''' </summary>
    Friend Sub ConfigureSpatialInclusions(ByRef alPictureContent As Integer, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef acolLayers As colLayer, ByRef aclsGridDefinition As clsGridDefinition, ByRef abIncludedBlocks() As Boolean, ByRef abIncludedPoints() As Boolean, ByRef abIncludedPoints_ResultMap() As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsMediaData As clsMediaData, ByRef alNewSampleDesignChoice As Integer, Optional ByRef abSingleShowProgress As Boolean = False)
        'This routine assumes that the Information Set is a tabular data set, a general modeling result, or translated Kriging.  It is intended
        'to be used in the remediation Design Assessment.

        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsPictureTypes As clsPictureTypes
        Dim llNumberOfData As Integer

        'Set variable values:
        On Error Resume Next
        ' An unallocated adX raises an error here, and that case is treated as having no points.
        llNumberOfData = UBound(adX)
        If Err.Number > 0 Then
            llNumberOfData = 0
        End If
        On Error GoTo ErrorHandler

        Dim lsSaveErrorLocation As String
        lsSaveErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsSaveErrorLocation & "\" & "ConfigureSpatialInclusions"

        ' Both include arrays are reset to all False before any test runs.
        ReDim abIncludedBlocks(aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY * acolLayers.Count)

        ReDim abIncludedPoints(llNumberOfData)

        With lclsSADAConstants.PictureTypes
            Select Case alPictureContent
                Case .Synchronized3DDriller, .Synchronized2DDriller _
                    , .PointMapScaledPoints, .ConcentrationVsDepthPlot, .TranslatedProbabilityOfConcentrationLevel _
                    , .Synchronized3DDriller_RiskModeling, .TranslatedPTOI, .TranslatedRiskAtAPoint_Both _
                    , .TwoDProbabilityDistributionChart, .ThreeDProbabilityDistributionChart, .Synchronized3DDrillerProbability _
                    , .CFCM, .SingleAreaTranslatedRemedialObjectives, .TranslatedRemedialObjective, .TranslatedQualityOfRemedialDesign _
                    , .GridOnGridCrossSection, .VariableGridOnGridCrossSection, .DrillerPlot, .DataCoverageAtAPoint _
                    , .BoundariesAtAPoint, .ProcessesTranslatedMaps, .EBDCrossSection, .EBDLayerView _
                    , .Translated2Roc, .TranslatedMultiPointRiskModels, .TranslatedBufferZone, .TranslatedBufferZoneWithResidualRisk _
                    , .SpatialVariationRiskModeling

                    'points only
                    If llNumberOfData > 0 Then
                        ' abSingleShowProgress is passed through, so the inclusion routine can
                        ' report progress.
                        Call DetermineDataInclusion(adX, adY, adZ, abIncludedPoints, acolLayers, aclsMediaData.MediaId, aclsErrorReport, abSingleShowProgress)
                        If aclsErrorReport.ErrorID <> False Then
                            Exit Sub
                        End If
                        ' Copies UBound + 1 elements, starting at index 0. Array.Copy throws if
                        ' abIncludedPoints_ResultMap is shorter or is Nothing, and that error is
                        ' caught by ErrorHandler.
                        Call System.Array.Copy(abIncludedPoints, abIncludedPoints_ResultMap, abIncludedPoints.GetLength(0))

                    End If

                Case .ModeledCVsD

                Case .TranslatedSingleRocChart

                Case .TranslatedSingleCFCM

                Case .TwoDSPDEShadePlot

                Case .ThreeDSPDEShadePlot

                Case .Synchronized2D3DSPDEShadePlots

                Case .Synchronized2D3DSPDEShadePlotsWithTranslatedChart

                Case .Synchronized3DVisualizer

            End Select

            If IsBasedOnAGridDefinition(alPictureContent, alNewSampleDesignChoice, aclsMediaData.MediaId) Then
                ' The same block test as in the other overload, with progress reporting passed
                ' through.
                Call DetermineBlockInclusion(aclsGridDefinition, abIncludedBlocks, acolLayers, aclsErrorReport, abSingleShowProgress)
                If aclsErrorReport.ErrorID <> False Then Exit Sub
            End If
            If alPictureContent = .TranslatedRiskFromBoth Then
                With gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel
                    If .SupportingChemicalID > 0 Then
                        If llNumberOfData > 0 Then
                            Call DetermineDataInclusion(adX, adY, adZ, abIncludedPoints, acolLayers, aclsMediaData.MediaId, aclsErrorReport, abSingleShowProgress)

                            ' The result-map copy here is made before the error check, so it
                            ' happens even when the inclusion call reported an error.
                            Call System.Array.Copy(abIncludedPoints, abIncludedPoints_ResultMap, abIncludedPoints.GetLength(0))
                            If aclsErrorReport.ErrorID <> False Then
                                Exit Sub
                            End If

                        End If
                    End If
                End With
            End If
        End With
TidyUpAndExit:

        aclsErrorReport.ErrorLocation = lsSaveErrorLocation
        lclsSADAConstants = Nothing
        Exit Sub
' Runtime errors, including a failed copy into the result map, are recorded in the caller's
' report.
ErrorHandler:
        lclsSADAConstants = Nothing
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number


    End Sub
#End Region

    ''' <summary>
    ''' Fills adTotalPointRisk with each pooled point's risk summed over the contaminants of the
    ''' current analysis. Each contaminant's samples are loaded and their single-contaminant risk is
    ''' computed. A pooled point takes the risk of the first sample at the same location (X and Y,
    ''' plus Z when lbIsQEDVersion is True). It then applies the one-hit rule when CarcId is 1 and
    ''' sets abIncludePooledPoint. abOk becomes True only if every step finishes.
    ''' </summary>
    Friend Sub CalculateTotalPointRisk(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef asContaminantNames() As String, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, ByRef alNumberOfData As Integer, ByRef abLogTransformed() As Boolean, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef adPooledX() As Double, ByRef adPooledY() As Double, ByRef adPooledZ() As Double, ByRef aclsRiskParameters As clsRiskParameters, ByRef acolLayers As colLayer, ByRef adTotalPointRisk() As Double, ByRef abIncludePooledPoint() As Boolean, ByRef abOk As Boolean)
        'This routine is called when it is requested for the pooled data to also have data from the primary
        'analyte.  This is done by:
        'First getting the Pooled Point Value risk
        'Second calculating the primary risk results at the pooled data locations
        'Third:  adding them up.
        'We will do this by calling the input at the pooled location 
        Dim lclsErrorReport As New clsErrorReport
        Dim llNumberOfPrimaryAsMediaContaminants As Integer
        Dim lbPrimaryAsCOCLogTransformStatus As Boolean
        Dim llPrimaryAsMediaCOCArrayIndexID As Integer
        Dim lclsDataSpatialExtent As New clsDataSpatialExtent
        Dim lclsAlphaBetaData As New clsAlphaBetaData
        Dim lclsStoredModelResults As clsStoredModelResults
        Dim llNumberOfTrueData As Integer
        Dim larrSubSamplingData() As Integer
        Dim lclsHumanHealthModel As New FSERAv5.HumanHealthModel
        Dim larrPrimaryAsCOC() As Integer
        Dim larrPrimaryAsMedia() As Integer
        Dim larrTestPrimaryAsMedia() As Integer
        Dim llNumberOfTestCOCs As Integer
        Dim llNumberOfTestMediaCOCs As Integer
        Dim llChemicalLoop As Integer
        Dim llLayer, llLoop1, llLoop2 As Integer
        Dim llNumberOfLayers As Integer
        Dim llNumberOfData As Integer
        Dim lbIsQEDVersion As Boolean
        Dim lbOkResults As Boolean
        Dim lsLayerName As String
        Dim ladPrimaryType(), ladPrimarySingleData() As Double
        Dim ladPrimaryX(), ladPrimaryY(), ladPrimaryZ() As Double
        Dim lbPrimaryDataDetected() As Boolean
        Dim lbPrimaryDataIncluded() As Boolean
        Dim larrMissing() As Double
        Dim larrTheSingleCOCRisk() As Double
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsInformationSet As clsInformationSet
        Dim llChemicalId As Integer
        Dim lclsChemicalParameters As clsChemicalParameters
        Dim lbIgnoreBlankLikeRecords As Boolean

        ' abOk starts False, so both the error-report exit and the runtime-error exit return
        ' False.
        abOk = False

        On Error GoTo ErrorHandler

        ' The array is indexed 1 to alNumberOfData, matching the pooled coordinate arrays.
        ReDim adTotalPointRisk(alNumberOfData)

        'Default to - * 10^20
        For llLoop1 = 1 To alNumberOfData
            ' -1E20 marks a pooled point that no primary sample has matched yet. The first match
            ' with a risk resets it to 0 before adding; a contaminant's -1E20 risk (no PRG for the
            ' route) adds nothing, so the marker is never summed into a risk.
            adTotalPointRisk(llLoop1) = -1.0E+20
        Next llLoop1

        'Read everything from here about the Primary datat set:

        With aclsRiskParameters
            ' Produces the list of contaminant IDs to total. llNumberOfTestCOCs is the count, and
            ' larrTestPrimaryAsMedia holds the IDs from index 1.
            Call BuildThePooledDataChemicalIDArrayForRisk(aclsDataQueryTools.SADAFile, aclsRiskParameters.RadId, aclsRiskParameters.CarcId, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsDataQueryTools.MediaData, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, llNumberOfTestCOCs, larrTestPrimaryAsMedia)

            With aclsDataQueryTools
                For llChemicalLoop = 1 To llNumberOfTestCOCs
                    llChemicalId = larrTestPrimaryAsMedia(llChemicalLoop)
                    'read a chemical
                    lclsInformationSet = New clsInformationSet
                    ' A new information set is created for each contaminant so no sample data
                    ' carries over between contaminants. lbIsQEDVersion is set only through this
                    ' call.
                    Call LoadANewContaminant(aclsDataQueryTools, llChemicalId, lbIsQEDVersion, llNumberOfData, larrSubSamplingData, lclsDataSpatialExtent, lclsStoredModelResults, lclsInformationSet)
                    ladPrimaryX = lclsInformationSet.StandardSampledData.Easting
                    ladPrimaryY = lclsInformationSet.StandardSampledData.Northing
                    ladPrimaryZ = lclsInformationSet.StandardSampledData.Depth
                    ladPrimarySingleData = lclsInformationSet.StandardSampledData.SampledValue
                    lbPrimaryDataDetected = lclsInformationSet.StandardSampledData.Detected
                    lbPrimaryDataIncluded = lclsInformationSet.StandardSampledData.Include
                    ' Only the first NumberOfData samples are matched, even if the arrays are
                    ' longer.
                    llNumberOfTrueData = lclsInformationSet.StandardSampledData.NumberOfData

                    ' Computes one risk per primary sample into larrTheSingleCOCRisk, indexed like
                    ' the sample arrays. A sample with no risk gets -1E20.
                    Call MultiplePointRiskModel(lclsHumanHealthModel, .SADAFile, llChemicalId, .NumberOfContaminants, .MediaData, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsRiskParameters, False, ladPrimarySingleData, larrTheSingleCOCRisk)

                    For llLoop1 = 1 To alNumberOfData 'this is the primary data loop
                        For llLoop2 = 1 To llNumberOfTrueData 'this is the secondary data loop
                            If lbIsQEDVersion Then 'if 3D locations are matched up
                                ' Coordinates must match exactly as doubles, so a pooled point
                                ' that differs from a sample by any rounding gets no contribution
                                ' from that contaminant.
                                If adPooledX(llLoop1) = ladPrimaryX(llLoop2) And adPooledY(llLoop1) = ladPrimaryY(llLoop2) And adPooledZ(llLoop1) = ladPrimaryZ(llLoop2) Then
                                    ' For example, a point still at -1E20 that matches a sample
                                    ' with risk 2E-6 becomes 0 and then 2E-6. A later
                                    ' contaminant's 3E-6 brings it to 5E-6.
                                    If adTotalPointRisk(llLoop1) = -1.0E+20 And larrTheSingleCOCRisk(llLoop2) <> -1.0E+20 Then
                                        adTotalPointRisk(llLoop1) = 0
                                    End If
                                    If larrTheSingleCOCRisk(llLoop2) <> -1.0E+20 Then adTotalPointRisk(llLoop1) = adTotalPointRisk(llLoop1) + larrTheSingleCOCRisk(llLoop2)
                                    ' Only the first matching sample counts. Later samples at the
                                    ' same location for this contaminant are ignored.
                                    Exit For 'so now to get the next points on this pass
                                End If
                            Else
                                ' Without 3D matching, depth is ignored, so samples at different
                                ' depths in one boring all match the same pooled point.
                                If adPooledX(llLoop1) = ladPrimaryX(llLoop2) And adPooledY(llLoop1) = ladPrimaryY(llLoop2) Then
                                    If adTotalPointRisk(llLoop1) = -1.0E+20 And larrTheSingleCOCRisk(llLoop2) <> -1.0E+20 Then
                                        adTotalPointRisk(llLoop1) = 0
                                    End If
                                    If larrTheSingleCOCRisk(llLoop2) <> -1.0E+20 Then adTotalPointRisk(llLoop1) = adTotalPointRisk(llLoop1) + larrTheSingleCOCRisk(llLoop2)
                                    Exit For 'so now to get the next points on this pass
                                End If
                            End If
                        Next llLoop2
                    Next llLoop1
                Next llChemicalLoop
            End With
        End With

        'Apply OneHit Rule
        If aclsRiskParameters.CarcId = 1 Then
            ' Applied to the summed totals, after every contaminant has been added.
            Call ApplyOneHitRuleToAGeneralArray(adTotalPointRisk)
        End If

        'Apply Inclusion Rules:
        Call DetermineDataInclusion(adPooledX, adPooledY, adPooledZ, abIncludePooledPoint, acolLayers, aclsDataQueryTools.MediaData.MediaId, lclsErrorReport, False)
        ' A failed inclusion test returns with abOk still False.
        If lclsErrorReport.ErrorID <> 0 Then
            GoTo CleanUpAndExit
        End If
        ' This must run after DetermineDataInclusion, which overwrites abIncludePooledPoint. A
        ' point that matched no sample with a risk for any contaminant is excluded even when it
        ' lies inside the layers.
        For llLoop1 = 1 To alNumberOfData
            If adTotalPointRisk(llLoop1) = -1.0E+20 Then
                abIncludePooledPoint(llLoop1) = False
            End If
        Next llLoop1

        abOk = True
CleanUpAndExit:
        lclsSADAConstants = Nothing

        Exit Sub
ErrorHandler:
        lclsSADAConstants = Nothing
        abOk = False

    End Sub

    ''' <summary>
    ''' Writes one classification per grid block into adTheEstimatedValues. Blocks in
    ''' non-interpolated layers get -1E20 and excluded blocks get 3. Included blocks with an
    ''' estimate are classified against the cleanup goal at their depth, using the banding chosen by
    ''' UncertaintyBandType. Overburden can then be recalculated, and remedial volumes are computed
    ''' from the final classes.
    ''' </summary>
    Friend Sub DetermineBlockScaleCleanupZones(ByRef alChemicalID As Integer, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef abIncludeKrig() As Boolean, ByRef adKrigEstimate() As Double, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef adTheEstimatedValues() As Double, ByRef adUpperPercentileValues() As Double, ByRef adLowerPercentileValues() As Double, ByRef abReportVolume As Boolean, ByRef abReportLayerMixing As Boolean, ByRef abLayerMixingWasReported As Boolean)
        'This routine calculates the classifications of estimated values based on the decision option.  It is capable of vertical mixing

        Dim llNumberOfX, llNumberOfY, llNumberOfLayers, llLayerLoop, llNumberOfEvaluations As Integer
        Dim llIndex, llYLoop, llXLoop, llSuperLayerPlusYOffset As Integer
        Dim ldGoalValue, ldCleanupGoal, ldEstimatedValue, ldUpperPercentile, ldLowerPercentile As Double
        Dim lbTempValuesAreAboveGoal() As Boolean
        Dim llNumberValuesBiggerThanGoal As Integer
        Dim ldMixedClassValue As Double
        Dim llOverBurdenLayerIndex As Integer
        Dim lbStillOverBurden As Boolean
        Dim lbPreviousLayerExistsAndHasMixedLayerClassification As Boolean
        Dim llSourceDataArrayLayerLoop As Integer
        Dim llPreviousArrayIndex As Integer
        Dim llArraySize As Integer
        Dim lclsSADAConstants As New clsSADAConstants


        llNumberOfX = aclsGridDefinition.NumberOfX
        llNumberOfY = aclsGridDefinition.NumberOfY
        llNumberOfLayers = acolLayers.Count
        ' ReDim fills the array with zeros, so an included block whose estimate is -1E20 keeps 0.
        ' The same happens when the band type matches none of the three cases.
        ReDim adTheEstimatedValues(llNumberOfX * llNumberOfY * llNumberOfLayers)

        'set all layer values to 3 or not active for remedial action

        For llLayerLoop = 1 To llNumberOfLayers
            ' llNumberOfEvaluations is set to 0 for each layer.
            llNumberOfEvaluations = 0
            For llYLoop = 1 To llNumberOfY
                For llXLoop = 1 To llNumberOfX
                    ' Block indexes are 1-based and layer-major, then Y, then X. With NumberOfX 10
                    ' and NumberOfY 5, layer 2, Y 3 and X 4 give 1*50 + 2*10 + 4 = 74.
                    llIndex = (llLayerLoop - 1) * llNumberOfX * llNumberOfY + (llYLoop - 1) * llNumberOfX + llXLoop
                    ' Interpolate is read per block but depends only on the layer, so a whole
                    ' layer is either classified or set to -1E20.
                    If acolLayers.Item(CStr(llLayerLoop)).Interpolate Then
                        If abIncludeKrig(llIndex) Then
                            If adKrigEstimate(llIndex) <> -1.0E+20 Then
                                ' The block's z value is looked up from its array position and the
                                ' layers, and the cleanup goal for that depth is taken from the
                                ' remedial design.
                                ldEstimatedValue = aclsGridDefinition.ZValueGivenArrayLocation(llIndex, acolLayers, lclsSADAConstants.MissingCalculatedValue)
                                ldCleanupGoal = aclsRemedialDesign.TheDecisionGoal(ldEstimatedValue, acolLayers)

                                'Use the percentiles??
                                Select Case aclsRemedialDesign.UncertaintyBandType
                                    Case ClassificationUncertaintyBandTypes.UseBoxCoxPercentiles
                                        ' Percentile banding uses the block's lower and upper
                                        ' percentile values at the same index, so those arrays
                                        ' must share this layout.
                                        Call AssignRemedialClassificationForPercentileBanding(aclsRemedialDesign, ldCleanupGoal, adKrigEstimate(llIndex), adLowerPercentileValues(llIndex), adUpperPercentileValues(llIndex), adTheEstimatedValues(llIndex), lclsSADAConstants)

                                    Case ClassificationUncertaintyBandTypes.UseConcentrationValues
                                        ' Value banding uses the chemical ID along with the goal
                                        ' and the estimate.
                                        Call AssignRemedialClassificationForValueBanding(aclsRemedialDesign, alChemicalID, ldCleanupGoal, adKrigEstimate(llIndex), adTheEstimatedValues(llIndex), lclsSADAConstants)
                                    Case ClassificationUncertaintyBandTypes.UseNothing
                                        ' With no band, the class depends only on the estimate
                                        ' compared with the goal.
                                        Call AssignRemedialClassificationForNoValueBanding(ldCleanupGoal, adKrigEstimate(llIndex), adTheEstimatedValues(llIndex), lclsSADAConstants)
                                End Select

                            End If
                        Else
                            ' Blocks outside the inclusion area get class 3.
                            adTheEstimatedValues(llIndex) = 3
                        End If
                    Else    'layer is master layer
                        ' Non-interpolated layers are marked with the missing value rather than a
                        ' class.
                        adTheEstimatedValues(llIndex) = -1.0E+20
                    End If
                Next llXLoop
            Next llYLoop
        Next llLayerLoop

        If aclsRemedialDesign.CalculateOverBurden Then
            ' Runs after every block has a class and before the volumes are computed, so the
            ' volumes reflect any classes it changes.
            Call CalculateOverBurden(aclsGridDefinition, acolLayers, aclsRemedialDesign, abIncludeKrig, adTheEstimatedValues, lbPreviousLayerExistsAndHasMixedLayerClassification)
        End If
        ' Volumes and the layer-mixing report are computed from the finished classification array.
        Call DetermineRemedialVolumes(aclsRemedialDesign, adTheEstimatedValues, aclsGridDefinition, acolLayers, abReportLayerMixing, abLayerMixingWasReported)


        lclsSADAConstants = Nothing
    End Sub


End Module
