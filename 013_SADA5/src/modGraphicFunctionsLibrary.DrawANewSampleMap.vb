' Builds and draws this module's map and graph pictures: cross-validation maps, grid block maps,
' new-sample-location maps, histograms and CDF line graphs, along with result-graph setup and
' x-axis tick labels. Each map routine first calls one of the SetupThePictureStructure routines,
' which fill the shared clsMapStructure using the MapResult arrays in aclsResultDocumentation. It
' then hands that map to a short-lived clsSpatialMapper, or to the 3D viewer, to draw. Each graph
' routine picks a value array and an include array from MapResult according to the picture type
' and builds the graph data. It then runs the title, plot min/max, x tick label and scaling steps
' in that order, copies the resulting axis formats and titles into aclsPictureProperties, and
' draws.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modGraphicFunctionsLibrary

    ''' <summary>
    ''' Draws a map of the sample data using the data-view setup, then draws it with the 3D viewer
    ''' or with the 2D spatial mapper.
    ''' </summary>
    Public Sub DrawACrossValidationPlot(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef alNumberOfData As Integer, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adScreeningValue As Double, ByRef abViewThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)

        Dim lStatisticsID As Integer
        Dim sTransformCaption As String
        Dim dTransformedNumber As Double
        Dim iUnits As Integer
        Dim bIncludeAuxillaryLayer As Boolean
        Dim lSampleDesignNumber As Integer
        Dim clsSpatialMapper As clsSpatialMapper
        Dim clsRiskParameters As New clsRiskParameters
        Dim clsEcologicalRiskParameters As New clsEcologicalRiskParameters

        Err.Clear()

        ' Gets fresh local risk and ecological risk parameter objects rather than the caller's, so
        ' anything the setup writes to them stays inside this routine. The transform caption,
        ' transformed number and units locals are passed ByRef and are not read again here.
        SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, _
                                             clsRiskParameters, clsEcologicalRiskParameters, _
                                             sTransformCaption, dTransformedNumber, iUnits, _
                                             aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, _
                                             alNumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria,
                                             aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, _
                                             aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, _
                                             acolAxisFormats, acolTitleFormats, 0, aclsAnalysisTypes, alLabelFieldID, _
                                             abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, _
                                             aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, adScreeningValue, 0, aclsGeospatialParameters)

        ' Set after the setup call, so whatever the setup stored in this flag is overridden and
        ' the points are drawn with their values, not as bare locations.
        aTheMap.DataArePlottedWithLocationOnly = False

        ' The 3D viewer is used only when a 3D view is requested and true 3D drawing is not
        ' suppressed; every other combination falls through to the 2D mapper.
        If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then
            Dim theGeospatialParameters As New clsGeospatialParameters
            ' Builds a one-cell grid that covers the data extent exactly. For example, eastings
            ' 100 to 400 and northings 50 to 250 give Xbegin 100, Ybegin 50, XSize 300, YSize 200,
            ' and NumberOfX = NumberOfY = 1.
            theGeospatialParameters.GridDefinition.Xbegin = aclsDataExtent.EastingMinimum
            theGeospatialParameters.GridDefinition.Ybegin = aclsDataExtent.NorthingMinimum
            theGeospatialParameters.GridDefinition.XSize = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
            theGeospatialParameters.GridDefinition.YSize = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
            theGeospatialParameters.GridDefinition.NumberOfX = 1
            theGeospatialParameters.GridDefinition.NumberOfY = 1

            Dim dEstimate(1) As Double

            Dim bBlockNumbers(1) As Boolean
            bBlockNumbers(1) = False
            ' The legend and engineering annotations are drawn before the 3D viewer is called. The
            ' annotation call is also given whether the 2D viewer should be shown.
            aTheMap.Legend.DrawLegend()
            aTheMap.EngineeringAnnotations.DrawEngineeringAnnotations(aTheMap.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)
            ' Hands the one-cell grid, the point values and include flags, the coordinates, the
            ' stored elevation models and the site boundaries to the 3D viewer. False is passed as
            ' its third argument.
            Call UseTheThreeDViewer(alPictureContent, aTheMap, False, theGeospatialParameters, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)
        Else
            ' A new mapper is made for each call and released right after drawing, so no mapper
            ' state carries over between pictures.
            clsSpatialMapper = New clsSpatialMapper
            clsSpatialMapper.DrawTheData(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)
            clsSpatialMapper = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Draws a map of grid blocks only, with no symbols for the sampled points. It fills the map
    ''' through the grid-map setup and then draws the blocks.
    ''' </summary>
    Public Sub DrawAGridMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)

        Dim sTransformCaption As String
        Dim dTransformedNumber As Double
        Dim lunits As Integer
        Dim bIncludeAuxillaryLayer As Boolean
        Dim lSampleDesignNumber As Integer
        Dim clsSpatialMapper As New clsSpatialMapper

        Err.Clear()

        'just draws a grid map with no symbolic-interpolated differences

        SetupThePictureStructureForGridMap(aclsResultDocumentation, aclsDataQueryTools, aTheMap, alPictureContent, alChemicalID, asContaminantName, asCasNumber, aclsSiteBoundaries, aclsDataExtent, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, aclsGeospatialParameters, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, aclsResultDocumentation.MapResult.IncludeBlock, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label)

        ' Uses DrawTheBlocks, not the DrawTheData call used for point maps, on the current layer's
        ' polygon level.
        clsSpatialMapper.DrawTheBlocks(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)

        clsSpatialMapper = Nothing


    End Sub

    ''' <summary>
    ''' Draws a map of proposed new sample locations over a base map. The base map's setup depends
    ''' on the media type, the analysis type and whether the picture holds estimated values. The new
    ''' sample coordinates are then loaded into the map and the sample locations are drawn.
    ''' </summary>
    Public Sub DrawANewSampleMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abSADAFileHasHardData As Boolean, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsNewSampleParameters As clsSampleDesignParameters, ByRef alChemicalID As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef asLayerDesignCaption As String, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)
        Dim lUnits As Integer
        Dim bIncludeData As Boolean
        Dim sTransformCaption As String
        Dim dTransformedNumber As Double
        Dim lChemicalNumber As Integer
        Dim lDataTypeID As Integer
        Dim bAuxillaryLayerDisplayed As Boolean
        Dim lSampleDesignNumber As Integer
        Dim clsSADAConstants As New clsSADAConstants
        Dim clsSpatialMapper As New clsSpatialMapper

        Err.Clear()


        ' The chosen design ID is stored on the map before any setup runs.
        aTheMap.NewSamplingChoice = aclsNewSampleParameters.NewSampleDesignID

        ' User-defined model media always use the modeled-map setup, whatever analysis is
        ' selected.
        If aclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel Then 'soil problem
            Call SetupThePictureStructureForModeledMaps(aclsResultDocumentation, aclsDataQueryTools, abSADAFileHasHardData, aTheMap, alPictureContent, alChemicalID, asContaminantName, asCasNumber, aclsNewSampleParameters.NewSampleDesignID, aclsRiskParameters, aclsEcologicalRiskParameters, aclsRemedialDesign, alEcologicalDecisionBasis, aclsSiteBoundaries, aclsDataExtent, aclsInformationSet.StandardSampledData.NumberOfData, aclsPictureProperties, aclsGeospatialParameters, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.FinalMapValues, aclsResultDocumentation.MapResult.IncludeBlock, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet)
        Else

            ' For MARSSIM data analysis, the combo setup also receives the new sample coordinates
            ' and the current MARSSIM sample design.
            If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis Then
                Call SetupThePictureStructureForMARSSIMDATAComboViews(aclsResultDocumentation, aclsDataQueryTools, aclsNewSampleParameters.CurrentMARSSIMSampleDesign, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRiskParameters, aclsRemedialDesign.SelectedCriteriaFieldName, aclsRemedialDesign.SelectedCriteriaValue, aclsRemedialDesign.DecisionFrameworkScale, aTheMap, alPictureContent, alChemicalID, aclsDataExtent, aclsSiteBoundaries, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, alEcologicalDecisionBasis, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, aclsNewSampleParameters.NewSampleEasting, aclsNewSampleParameters.NewSampleNorthing, aclsNewSampleParameters.NewSampleDepth, dTransformedNumber, aclsNewSampleParameters.NewSampleDesignID, aclsGeospatialParameters)
            Else
                ' Otherwise, pictures that contain estimated values get the modeled-map setup,
                ' which uses the final map values and block include flags. All other pictures get
                ' the data-view setup, which uses point values and point include flags.
                If ContainsEstimatedValues(alPictureContent, aclsDataQueryTools.MediaData.MediaId, aclsNewSampleParameters.NewSampleDesignID) Then
                    Call SetupThePictureStructureForModeledMaps(aclsResultDocumentation, aclsDataQueryTools, abSADAFileHasHardData, aTheMap, alPictureContent, alChemicalID, asContaminantName, asCasNumber, aclsNewSampleParameters.NewSampleDesignID, aclsRiskParameters, aclsEcologicalRiskParameters, aclsRemedialDesign, alEcologicalDecisionBasis, aclsSiteBoundaries, aclsDataExtent, aclsInformationSet.StandardSampledData.NumberOfData, aclsPictureProperties, aclsGeospatialParameters, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.FinalMapValues, aclsResultDocumentation.MapResult.IncludeBlock, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet)
                Else
                    Call SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRiskParameters, aclsRemedialDesign.SelectedCriteriaFieldName, aclsRemedialDesign.SelectedCriteriaValue, aclsRemedialDesign.DecisionFrameworkScale, aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, alEcologicalDecisionBasis, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, dTransformedNumber, aclsNewSampleParameters.NewSampleDesignID, Nothing)
                    aTheMap.DataArePlottedWithLocationOnly = (aclsDataQueryTools.DataTypes(alChemicalID) = clsDataTypes.PooledSampleData) And ((lDataTypeID = 3) Or (lDataTypeID = 14) Or (lDataTypeID = 15))
                End If
            End If
        End If


        ' From here to the end of the routine, errors do not stop execution. UBound on an
        ' unallocated coordinate array raises an error, and the check below turns that into 0.
        On Error Resume Next
        ' lChemicalNumber holds the upper bound of the new easting array, not a count. An array
        ' indexed 0 to 4 gives 4.
        lChemicalNumber = UBound(aclsNewSampleParameters.NewSampleEasting)
        ' Only positive error numbers are treated as a failed UBound. The error is then cleared so
        ' it cannot affect later checks of Err.
        If Err.Number > 0 Then
            lChemicalNumber = 0
            Err.Clear()
        End If

        ' Under MARSSIM analysis the locations are always drawn as the MARSSIM grid sample design,
        ' whatever design ID is stored. Otherwise the stored design ID is used.
        If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis Then
            lSampleDesignNumber = clsSampleDesigns.MarssimGridSampleDesign
        Else
            lSampleDesignNumber = aclsNewSampleParameters.NewSampleDesignID
        End If

        ' None of the three hot-spot search designs ever shows the samples on other layers. Every
        ' other design follows the user's ShowSamplesOnOtherLayers setting.
        If (aclsNewSampleParameters.NewSampleDesignID = clsSampleDesigns.HotSpotSearchCalculateProbability) Or (aclsNewSampleParameters.NewSampleDesignID = clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef) Or (aclsNewSampleParameters.NewSampleDesignID = clsSampleDesigns.HotSpotSearchWithUnknownHotSpot) Then
            bAuxillaryLayerDisplayed = False
        Else
            bAuxillaryLayerDisplayed = aclsNewSampleParameters.ShowSamplesOnOtherLayers
        End If

        ' Loads the new sample coordinates into the map together with the upper bound, the
        ' print-layer setting, the auxiliary-layer flag and the design number. The literal 0 is
        ' passed in the eighth position.
        SetTheNewDataStructure(aTheMap, lChemicalNumber, abThreeDimensional, aclsPictureProperties, aclsNewSampleParameters.NewSampleEasting, aclsNewSampleParameters.NewSampleNorthing, aclsNewSampleParameters.NewSampleDepth, 0, aclsNewSampleParameters.PrintLayerWithNewSampleLocation, bAuxillaryLayerDisplayed, lSampleDesignNumber)
        ' The new sample results are attached only after the new data structure has been set up.
        aTheMap.NewSampleResultData = aclsResultDocumentation.MapResult.NewSampleResults

        ' ContainsEstimatedValues is evaluated again with the same arguments as in the branch
        ' above. This tells the mapper whether the base picture holds estimates, including the
        ' user-defined model case, where the test above was skipped.
        clsSpatialMapper.DrawSampleLocations(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties, ContainsEstimatedValues(alPictureContent, aclsDataQueryTools.MediaData.MediaId, aclsNewSampleParameters.NewSampleDesignID))

        ' Releases the mapper and the constants object made at the top of the routine.
        clsSpatialMapper = Nothing
        clsSADAConstants = Nothing


    End Sub

    ''' <summary>
    ''' Draws a histogram of either modeled block values or raw point values, chosen by the picture
    ''' type. The bin arrays and increment count are handed to the builder ByRef.
    ''' </summary>
    Public Sub DrawAHistogramPlot(ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef acolCurrentLayers As colLayer, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsPictureProperties As clsPictureProperties, ByRef adHisto() As Double, ByRef alFreq() As Integer, ByRef alNumberOfIncrements As Integer, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsSADAConstants As clsSADAConstants)
        Dim bScreen As Boolean
        Dim clsSADAConstants As New clsSADAConstants

        Dim dTheData() As Double
        Dim bIncludeData() As Boolean
        Dim clsGeneralGrapher As clsGeneralGrapher

        Dim lLayerForSetup As Integer


        ' Only these two picture types assign data. For any other value, both arrays are still
        ' unassigned when they are passed to the builder.
        Select Case alPictureContent
            Case clsPictureTypes.HistogramOfModelResults 'plot of map data
                dTheData = aclsResultDocumentation.MapResult.FinalMapValues
                bIncludeData = aclsResultDocumentation.MapResult.IncludeBlock
            Case clsPictureTypes.HistogramPlot 'plot of raw data
                dTheData = aclsResultDocumentation.MapResult.PointValues
                bIncludeData = aclsResultDocumentation.MapResult.IncludePoint
        End Select

        clsGeneralGrapher = New clsGeneralGrapher

        Dim lSGU As Integer

        ' The third argument is True only when the picture type equals CrossValidationMap.
        ' adHisto, alFreq and alNumberOfIncrements are the caller's ByRef arrays and count, passed
        ' straight through.
        Call BuildTheHistogramGraph(dTheData, bIncludeData, (alPictureContent = clsPictureTypes.CrossValidationMap), adHisto, alFreq, alNumberOfIncrements, aTheGraph)

        ' Title and axis formats are looked up in their collections by the picture-type number.
        aTheGraph.TitleInformation = acolTitleFormats.Item(alPictureContent)
        aTheGraph.AxisFormat = acolAxisFormats.Item(alPictureContent)

        ' The picture type serves both as the string key and as the numeric content. The unused
        ' trailing arguments are filled with 0, Nothing and "".
        Call SetTheTitleGraphInformation(CStr(alPictureContent), alPictureContent, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aTheGraph, acolTitleFormats, aclsAnalysisTypes, 0, Nothing, Nothing, Nothing, 0, "", 0, 0, "")
        ' Plot minimum and maximum must be set before the tick labels. With True,
        ' SetGraphXTickLabels computes each label from HorizontalPlotMinimum and
        ' HorizontalPlotMaximum.
        Call DetermineGraphPlotMinAndPlotMax(aTheGraph, alPictureContent)
        Call SetGraphXTickLabels(aTheGraph, True, Nothing)
        Call SetTheGraphScaling(aTheGraph, alPictureContent)

        ' Copies the graph's final formats and axis titles back to the picture properties. The Z
        ' title is cleared because this is a 2D graph.
        aTheGraph.PaperStyle = aclsPictureProperties.PaperStyle
        aTheGraph.PictureContent = alPictureContent
        aclsPictureProperties.CurrentXAxisNumberFormat = aTheGraph.XAxisNumberFormat
        aclsPictureProperties.CurrentYAxisNumberFormat = aTheGraph.YAxisNumberFormat
        aclsPictureProperties.CurrentZAxisTitle = ""
        aclsPictureProperties.CurrentYAxisTitle = aTheGraph.YAxisTitle
        aclsPictureProperties.CurrentXAxisTitle = aTheGraph.XAxisTitle
        ' Drawing comes last, after every property above has been set on the graph.
        clsGeneralGrapher.DrawHistogram(aTheGraph)

        clsGeneralGrapher = Nothing
        clsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Draws a cumulative distribution line graph of raw point values or modeled block values.
    ''' adCDFValue and adCDFFreq are passed ByRef to the builder.
    ''' </summary>
    Public Sub DrawACDFPicture(ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef acolCurrentLayers As colLayer, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsPictureProperties As clsPictureProperties, ByRef adCDFValue() As Double, ByRef adCDFFreq() As Double, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsSADAConstants As clsSADAConstants)
        Dim lSGU As Integer, bScreen As Boolean

        Dim dTheData() As Double
        Dim bIncludeData() As Boolean
        Dim clsGeneralGrapher As clsGeneralGrapher
        Dim lLayerForSetup As Integer

        clsGeneralGrapher = New clsGeneralGrapher

        ' As in the histogram routine, any picture type other than these two leaves the data and
        ' include arrays unassigned.
        Select Case alPictureContent
            Case clsPictureTypes.CDFPictureForData 'plot of raw data
                dTheData = aclsResultDocumentation.MapResult.PointValues
                bIncludeData = aclsResultDocumentation.MapResult.IncludePoint
            Case clsPictureTypes.CDFPictureForModeledValues 'plot of map data
                dTheData = aclsResultDocumentation.MapResult.FinalMapValues
                bIncludeData = aclsResultDocumentation.MapResult.IncludeBlock
        End Select

        ' The builder is given the selected values, the include flags, the caller's CDF arrays and
        ' the graph.
        Call BuildTheCDFPicture(dTheData, bIncludeData, adCDFValue, adCDFFreq, aTheGraph)

        aTheGraph.TitleInformation = acolTitleFormats.Item(alPictureContent)
        aTheGraph.AxisFormat = acolAxisFormats.Item(alPictureContent)
        ' Only the line at index 1 is widened, to 2.
        aTheGraph.LineWidth(1) = 2 'make the lines thicker

        ' lLayerForSetup is never assigned in this routine, so the layer argument is always 0, as
        ' in the histogram call.
        Call SetTheTitleGraphInformation(CStr(alPictureContent), alPictureContent, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aTheGraph, acolTitleFormats, aclsAnalysisTypes, lLayerForSetup, Nothing, Nothing, Nothing, 0, "", 0, 0, "")
        Call DetermineGraphPlotMinAndPlotMax(aTheGraph, alPictureContent)


        ' Fixes the vertical range to 0 to 1 after DetermineGraphPlotMinAndPlotMax, overriding
        ' whatever vertical range that call produced.
        aTheGraph.VerticalPlotMaximum = 1
        aTheGraph.VerticalPlotMinimum = 0

        ' Tick labels are built after the min/max step, so the numeric x labels use the horizontal
        ' range just determined.
        Call SetGraphXTickLabels(aTheGraph, True, Nothing)

        Call SetTheGraphScaling(aTheGraph, alPictureContent)

        aTheGraph.PaperStyle = aclsPictureProperties.PaperStyle
        aTheGraph.PictureContent = alPictureContent
        aclsPictureProperties.CurrentXAxisNumberFormat = aTheGraph.XAxisNumberFormat
        aclsPictureProperties.CurrentYAxisNumberFormat = aTheGraph.YAxisNumberFormat
        aclsPictureProperties.CurrentZAxisTitle = ""
        aclsPictureProperties.CurrentYAxisTitle = aTheGraph.YAxisTitle
        aclsPictureProperties.CurrentXAxisTitle = aTheGraph.XAxisTitle

        clsGeneralGrapher.DrawLineGraph(aTheGraph)

        clsGeneralGrapher = Nothing
    End Sub

    ''' <summary>
    ''' Prepares a graph for a named result without drawing it. Title and axis formats are keyed by
    ''' the result's name. The plot range, tick labels, scaling and picture content are keyed by the
    ''' result's ResultType.
    ''' </summary>
    Public Sub SetupThePictureStructureForResultGraphPlots(ByRef aclsResult As clsResult, ByRef aclsMediaData As clsMediaData, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsPictureProperties As clsPictureProperties, ByRef abUserNumericalRangeOfX As Boolean, ByRef asPredeterminedXTickLabels() As String)
        Dim clsGeneralGrapher As clsGeneralGrapher
        Dim clsSADAConstants As New clsSADAConstants

        'used to setup pictures that occur related to the wrq, ground water modeling results.
        'this just involves a label change on the 2d graph.

        clsGeneralGrapher = New clsGeneralGrapher
        aTheGraph.TitleInformation = acolTitleFormats.Item(aclsResult.Name)
        aTheGraph.AxisFormat = acolAxisFormats.Item(aclsResult.Name)
        ' The numeric content passed to the title routine is the fixed value 41, not the result
        ' type. The result name is also used as the displayed name.
        Call SetTheTitleGraphInformation(CStr(aclsResult.Name), 41, aclsResult.Name, "", aclsMediaData, Nothing, aTheGraph, acolTitleFormats, aclsAnalysisTypes, 0, Nothing, Nothing, Nothing, 0, "", 0, 0, "")
        Call DetermineGraphPlotMinAndPlotMax(aTheGraph, aclsResult.ResultType)
        ' The caller chooses between evenly spaced numeric labels and its own label array. When
        ' False is passed, the label array must be allocated.
        Call SetGraphXTickLabels(aTheGraph, abUserNumericalRangeOfX, asPredeterminedXTickLabels)
        Call SetTheGraphScaling(aTheGraph, aclsResult.ResultType)

        aTheGraph.PaperStyle = aclsPictureProperties.PaperStyle
        ' PictureContent on the graph is the result type, which matches the key used for scaling
        ' above.
        aTheGraph.PictureContent = aclsResult.ResultType
        aclsPictureProperties.CurrentXAxisNumberFormat = aTheGraph.XAxisNumberFormat
        aclsPictureProperties.CurrentYAxisNumberFormat = aTheGraph.YAxisNumberFormat
        aclsPictureProperties.CurrentZAxisTitle = ""
        aclsPictureProperties.CurrentYAxisTitle = aTheGraph.YAxisTitle
        aclsPictureProperties.CurrentXAxisTitle = aTheGraph.XAxisTitle
        clsSADAConstants = Nothing


    End Sub

    ''' <summary>
    ''' Fills the graph's x tick labels in one of two ways. It either spaces numeric labels evenly
    ''' over the horizontal plot range, or copies a given label array.
    ''' </summary>
    Public Sub SetGraphXTickLabels(ByRef ThePicture As clsGraphStructure, ByRef abUserNumericalRangeOfX As Boolean, ByRef asPredeterminedXTickLabels() As String)
        Dim clsAxisTileMethods As New clsGeneralAxisAndTileCalculationTools
        Dim lCnt As Integer, dNextValue As Double, sCurrentTickLabel As String


        ' In numeric mode, NumberOfTickMarks counts intervals, so six labels (indexes 0 through 5)
        ' are written.
        If abUserNumericalRangeOfX Then
            'set the number of tick marks
            ThePicture.NumberOfTickMarks = 5
            'set the default labels to the xy
            For lCnt = 0 To ThePicture.NumberOfTickMarks
                ' Each label value is the minimum plus lCnt steps of one fifth of the range. With
                ' a minimum of 0 and a maximum of 100, the labels are 0, 20, 40, 60, 80 and 100.
                dNextValue = ((ThePicture.HorizontalPlotMaximum - ThePicture.HorizontalPlotMinimum) / ThePicture.NumberOfTickMarks) * lCnt + ThePicture.HorizontalPlotMinimum
                ' Each value is formatted with the graph's x-axis number format, so the format
                ' must already be set.
                sCurrentTickLabel = clsAxisTileMethods.TickFormatter(dNextValue, ThePicture.XAxisNumberFormat)
                ThePicture.XTickMarkLabels(lCnt) = sCurrentTickLabel
            Next
        Else
            ' In this mode, NumberOfTickMarks counts labels rather than intervals. An array
            ' indexed 0 to 3 gives 4 tick marks with labels 0 to 3. GetUpperBound fails if the
            ' array is Nothing.
            ThePicture.NumberOfTickMarks = asPredeterminedXTickLabels.GetUpperBound(0) + 1
            For lCnt = 0 To ThePicture.NumberOfTickMarks - 1
                ThePicture.XTickMarkLabels(lCnt) = asPredeterminedXTickLabels(lCnt)
            Next

        End If

    End Sub

End Module
