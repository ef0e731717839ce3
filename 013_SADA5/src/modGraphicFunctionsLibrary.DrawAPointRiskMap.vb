Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility
Partial Module modGraphicFunctionsLibrary

    ''' <summary>
    ''' Draws the variogram, the correlation function or both, as chosen by abTryToDrawVariography
    ''' and abTryToDrawCorrelationModel. alPictureContent selects the title and axis formats and is
    ''' stored on the graph. aTheGraph is changed in place.
    ''' </summary>
    Public Sub DrawAnOrdinaryCorrelationPlot(ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef adModelDistances() As Double, ByRef adModelValues(,) As Double, ByRef alNumberOfModelLines As Integer, ByRef abShowNumberOfPairedPoints As Boolean, ByRef abTryToDrawVariography As Boolean, ByRef abTryToDrawCorrelationModel As Boolean, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alEcologicalDecisionBasis As Integer)
        '---------------------------------------------------------------------
        'This procedure draws a multi-purpose photo.  That is, it draws
        'the variogram, correlation function, or both.
        '---------------------------------------------------------------------
        Dim lOnlyFirstCorrelationModelIsUsed As Boolean
        Dim liCounter As Integer
        Dim lsCasNumber As String
        Dim vTickLabels() As String

        ' A new grapher is made for each plot, so no grapher state carries over between calls.
        Dim lclsGeneralGrapher As New clsGeneralGrapher

        '**********************************************************************************
        '**********************************************************************************
        Call BuildCorrelationModel(aclsVariographyCutoff, alNumberOfModelLines, aTheGraph, adModelDistances, adModelValues, abShowNumberOfPairedPoints, abTryToDrawVariography, abTryToDrawCorrelationModel, lOnlyFirstCorrelationModelIsUsed)
        '**********************************************************************************
        '**********************************************************************************
        aTheGraph.OnlyFirstCorrelationModelIsUsed = lOnlyFirstCorrelationModelIsUsed
        ' The correlation model is built before this point, so OnlyFirstCorrelationModelIsUsed and
        ' the graph lines are already set when the plot minimum and maximum are found at 36. Title
        ' and axis formats are looked up with the picture content as a string key, so picture 12
        ' reads item "12" from both collections.
        aTheGraph.TitleInformation = acolTitleFormats.Item(CStr(alPictureContent))
        aTheGraph.AxisFormat = acolAxisFormats.Item(CStr(alPictureContent))
        ' Apart from the media data, analysis types and variography cutoff, every remaining slot
        ' gets Nothing, zero or an empty string.
        Call SetTheTitleGraphInformation(CStr(alPictureContent), alPictureContent, asContaminantName, asCasNumber, aclsMediaData, Nothing, aTheGraph, acolTitleFormats, aclsAnalysisTypes, alEcologicalDecisionBasis, Nothing, Nothing, Nothing, 0, "", 0.0, aclsVariographyCutoff.Cutoff, "")
        aTheGraph.PaperStyle = aclsPictureProperties.PaperStyle()
        aTheGraph.PictureContent = alPictureContent
        Call DetermineGraphPlotMinAndPlotMax(aTheGraph, alPictureContent)
        ' This is set after the plot minimum and maximum are found but before the tick labels and
        ' scaling calls, so only those last two calls run with it set.
        aTheGraph.ScaleToUnity = True ' A flag that makes the axies range from 0 to 1.
        Call SetGraphXTickLabels(aTheGraph, True, vTickLabels)
        Call SetTheGraphScaling(aTheGraph, alPictureContent)
        ' Only the correlation plot sets CircleRadius; the beta plot leaves whatever value the
        ' passed graph already had.
        aTheGraph.CircleRadius = aclsPictureProperties.SemivariogramCircleRadius
        ' The axis formats and titles are copied to the picture properties only after scaling has
        ' run, so they carry whatever the graph holds at that point.
        aclsPictureProperties.CurrentXAxisNumberFormat = aTheGraph.XAxisNumberFormat
        aclsPictureProperties.CurrentYAxisNumberFormat = aTheGraph.YAxisNumberFormat
        aclsPictureProperties.CurrentZAxisTitle = ""
        aclsPictureProperties.CurrentYAxisTitle = aTheGraph.YAxisTitle
        aclsPictureProperties.CurrentXAxisTitle = aTheGraph.XAxisTitle
        Call lclsGeneralGrapher.DrawLineGraph(aTheGraph)
        '***
        lclsGeneralGrapher = Nothing
        '********************************************************************************************
        '********************************************************************************************

    End Sub

    ''' <summary>
    ''' alPictureContent is not a parameter here; the beta plot always draws as picture content 38.
    ''' Alpha and beta are passed on unchanged to build the curve.
    ''' </summary>
    Public Sub DrawTheBetaDistributionPlot(ByRef adAlpha As Double, ByRef adBeta As Double, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsPictureProperties As clsPictureProperties)
        '--------------------------------------------------------------------------------------------------
        'Purpose: This procedure draws the beta distribution.
        'Assumptions: The alpha and beta are known
        '--------------------------------------------------------------------------------------------------
        Dim liCounter As Integer
        Dim liPictureDefinition As Integer
        'UPGRADE_NOTE: text was upgraded to text_Renamed.
        Dim text_Renamed As String
        Dim ldMean As Double
        Dim ldStandardDeviation As Double
        Dim liPictureContent As Integer
        Dim lbIntegerPossible As Boolean
        Dim dx As Double
        Dim ldPlotExpectedValue As Double
        Dim lclsAnalysisTypes As New clsAnalysisTypes
        Dim lclsGeneralGrapher As clsGeneralGrapher
        Dim ldPlotMaximum As Double
        Dim ldPlotMinimum As Double
        Dim larrXValues() As Double
        Dim larrYValues() As Double
        Dim vTickLabels() As String
        Dim lclsSADAConstants As New clsSADAConstants

        lclsGeneralGrapher = New clsGeneralGrapher

        Call DevelopBetaDistributionPlot(larrXValues, larrYValues, adAlpha, adBeta)

        aTheGraph.NumberOfLines = 1
        ' NumberOfValues is the upper bound of the X array and the loop starts at 1, so element 0
        ' is never plotted. For arrays declared 0 To 200 the graph gets 200 points, indices 1 to
        ' 200. The Y array must reach at least the same upper bound, and if the arrays come back
        ' unallocated UBound raises an error here.
        aTheGraph.NumberOfValues(1) = UBound(larrXValues)
        aTheGraph.LineType(1) = 1
        aTheGraph.LineStyle(1) = 0
        aTheGraph.LineWidth(1) = 1
        For liCounter = 1 To aTheGraph.NumberOfValues(1)
            aTheGraph.XValues(1, liCounter) = larrXValues(liCounter)
            aTheGraph.YValues(1, liCounter) = larrYValues(liCounter)
        Next liCounter

        ' The title and axis formats are looked up by the picture content as a string key.
        aTheGraph.TitleInformation = acolTitleFormats.Item(CStr(clsPictureTypes.BetaDistributionPlot))
        aTheGraph.AxisFormat = acolAxisFormats.Item(CStr(clsPictureTypes.BetaDistributionPlot))
        aTheGraph.PaperStyle = aclsPictureProperties.PaperStyle()
        aTheGraph.PictureContent = clsPictureTypes.BetaDistributionPlot
        ' A fresh clsAnalysisTypes and a zero decision basis are passed, so the beta plot titles
        ' never use the caller's analysis settings or decision basis.
        Call SetTheTitleGraphInformation(CStr(clsPictureTypes.BetaDistributionPlot), clsPictureTypes.BetaDistributionPlot, "", "", Nothing, Nothing, aTheGraph, acolTitleFormats, lclsAnalysisTypes, 0, Nothing, Nothing, Nothing, 0, "", 0.0, 0.0, "")
        Call DetermineGraphPlotMinAndPlotMax(aTheGraph, clsPictureTypes.BetaDistributionPlot)
        aTheGraph.ScaleToUnity = True    ' A flag that makes the axies range from 0 to 1.
        Call SetGraphXTickLabels(aTheGraph, True, vTickLabels)
        Call SetTheGraphScaling(aTheGraph, clsPictureTypes.BetaDistributionPlot)
        aclsPictureProperties.CurrentXAxisNumberFormat = aTheGraph.XAxisNumberFormat
        aclsPictureProperties.CurrentYAxisNumberFormat = aTheGraph.YAxisNumberFormat
        aclsPictureProperties.CurrentZAxisTitle = ""
        aclsPictureProperties.CurrentYAxisTitle = aTheGraph.YAxisTitle
        aclsPictureProperties.CurrentXAxisTitle = aTheGraph.XAxisTitle
        Call lclsGeneralGrapher.DrawLineGraph(aTheGraph)
        lclsGeneralGrapher = Nothing
        lclsSADAConstants = Nothing

    End Sub

    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawANullPicture
    '   Inputs:     afrmMap             The Map to be cleared.
    '               asMessage           Not currently used.
    '   Outputs:    None
    '   Purpose:    Placeholder for a blank picture; currently does nothing.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawANullPicture(ByRef afrmMap As frmMap, ByRef asMessage As String)
    End Sub

    ''' <summary>
    ''' Draws sampled-point risk values either in the 3D viewer or as a 2D point map. aTheMap is
    ''' passed by reference and keeps the changes made here after the call returns.
    ''' </summary>
    Public Sub DrawAPointRiskMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRisk As clsEcologicalRiskParameters, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adScreeningValue As Double, ByRef abViewThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)
        '--------------------------------------------------------------------
        'This function draws the risk map for the data points by
        'utilizing the routine that draws the normal exceendence
        'maps.  Originally this was built such that the only the
        'individual data points that exceeded the criteria were shown
        'on the plot.
        '--------------------------------------------------------------------


        Dim liCounter As Integer
        'UPGRADE_NOTE: game was upgraded to game_Renamed.
        Dim game_Renamed As Double
        Dim ldGameToTheOneHalf As Double
        Dim Dash As Integer 'Current map dash increment for plotting lines,
        'labels etc. at proper angle on map.
        Dim x As Single 'Current X map coordinate
        Dim Y As Single 'Current Y map coordinate
        Dim px As Single 'Previous X map coordinate
        Dim py As Single 'Previous Y map coordinate
        Dim llPictureDefinition As Integer
        Dim lsStartingDate As String
        Dim lsEndingDate As String
        'UPGRADE_NOTE: text was upgraded to text_Renamed.
        Dim text_Renamed As String
        '-------------------------------------------------------------------
        '   Dimension data variable to hold data retrieved from access
        '   query. Note, these values are not accumulated in the global
        '   variables since there is no kriging to perform.  The values
        '   are taken directly from the data values stored in clsStandardSampledData
        '   structure of the risk finished information set.
        '-------------------------------------------------------------------
        Dim lsMapReference As PicRefFrame

        ' Only the Err object is cleared. This routine has no On Error handler, so errors raised
        ' below still go to the caller.
        Call Err.Clear()

        Call SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRisk, text_Renamed, game_Renamed, Dash, aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, alEcologicalDecisionBasis, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, adScreeningValue, 0, Nothing)

        ' Set after the setup call, so whichever viewer draws next sees False regardless of what
        ' the setup left in this flag.
        aTheMap.DataArePlottedWithLocationOnly = False

        ' The 3D viewer is used only when 3D viewing is requested and abDontDrawTheTrueThreeD does
        ' not suppress it; every other case draws the 2D point map below. abThreeDimensional takes
        ' no part in this choice. Both operands are plain Booleans, so And evaluating both sides
        ' has no side effect.
        If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then


            ' The 3D viewer takes a grid argument even for point data, so a one-by-one grid
            ' spanning the data extent is built. For eastings 1000 to 1400 it starts at 1000 with
            ' an X size of 400. When every sample shares one easting or one northing, the matching
            ' size is zero.
            Dim lsGrid As New clsGeospatialParameters
            lsGrid.GridDefinition.Xbegin = aclsDataExtent.EastingMinimum
            lsGrid.GridDefinition.Ybegin = aclsDataExtent.NorthingMinimum
            lsGrid.GridDefinition.XSize = (aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum)
            lsGrid.GridDefinition.YSize = (aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum)
            lsGrid.GridDefinition.NumberOfX = 1
            lsGrid.GridDefinition.NumberOfY = 1
            Dim ldLevels(1) As Double
            Dim ldLevelsOn(1) As Boolean
            ldLevelsOn(1) = False ' Otherwise include in fill plot.
            ' The legend and engineering annotations are drawn before the viewer call, using the
            ' current 2D viewer state and the flag for whether the 2D viewer should be shown.
            Call aTheMap.Legend.DrawLegend()
            Call aTheMap.EngineeringAnnotations.DrawEngineeringAnnotations(aTheMap.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)
            ' False here, together with the one-cell grid, sets this call apart from the modeled
            ' map, which passes True and its real geospatial parameters. Values come from
            ' MapResult.PointValues, but the include flags are the sampled data's Include array,
            ' not the MapResult.IncludePoint array the setup call received.
            Call UseTheThreeDViewer(alPictureContent, aTheMap, False, lsGrid, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)

        Else
            '------------------------------------------------------------------------
            'Draw the point map for the risk points.                                 '
            '------------------------------------------------------------------------
            Dim lclsSpatialMapper As clsSpatialMapper
            lclsSpatialMapper = New clsSpatialMapper
            ' Point maps use DrawTheData, while the modeled map uses DrawTheMap. acolLayers must
            ' have a current layer because its polygon level is read here.
            Call lclsSpatialMapper.DrawTheData(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)
            lclsSpatialMapper = Nothing
        End If
    End Sub

    ''' <summary>
    ''' This routine has the same parameters and body as DrawAPointRiskMap. The two pictures differ
    ''' only through the values the caller passes, such as alPictureContent and the result
    ''' documentation. A change to one should be carried to the other and to DrawAPointDoseMap.
    ''' </summary>
    Public Sub DrawASumOfFractionsPlot(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRisk As clsEcologicalRiskParameters, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adScreeningValue As Double, ByRef abViewThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)
        '--------------------------------------------------------------------
        'This function draws the risk map for the data points by
        'utilizing the routine that draws the normal exceendence
        'maps.  Originally this was built such that the only the
        'individual data points that exceeded the criteria were shown
        'on the plot.
        '--------------------------------------------------------------------


        Dim liCounter As Integer
        'UPGRADE_NOTE: game was upgraded to game_Renamed.
        Dim game_Renamed As Double
        Dim ldGameToTheOneHalf As Double
        Dim Dash As Integer 'Current map dash increment for plotting lines,
        'labels etc. at proper angle on map.
        Dim x As Single 'Current X map coordinate
        Dim Y As Single 'Current Y map coordinate
        Dim px As Single 'Previous X map coordinate
        Dim py As Single 'Previous Y map coordinate
        Dim llPictureDefinition As Integer
        Dim lsStartingDate As String
        Dim lsEndingDate As String
        'UPGRADE_NOTE: text was upgraded to text_Renamed.
        Dim text_Renamed As String
        '-------------------------------------------------------------------
        '   Dimension data variable to hold data retrieved from access
        '   query. Note, these values are not accumulated in the global
        '   variables since there is no kriging to perform.  The values
        '   are taken directly from the data values stored in clsStandardSampledData
        '   structure of the risk finished information set.
        '-------------------------------------------------------------------
        Dim lsMapReference As PicRefFrame

        Call Err.Clear()

        Call SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRisk, text_Renamed, game_Renamed, Dash, aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, alEcologicalDecisionBasis, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, adScreeningValue, 0, Nothing)

        aTheMap.DataArePlottedWithLocationOnly = False

        If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then


            Dim lsGrid As New clsGeospatialParameters
            lsGrid.GridDefinition.Xbegin = aclsDataExtent.EastingMinimum
            lsGrid.GridDefinition.Ybegin = aclsDataExtent.NorthingMinimum
            lsGrid.GridDefinition.XSize = (aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum)
            lsGrid.GridDefinition.YSize = (aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum)
            lsGrid.GridDefinition.NumberOfX = 1
            lsGrid.GridDefinition.NumberOfY = 1
            Dim ldLevels(1) As Double
            Dim ldLevelsOn(1) As Boolean
            ldLevelsOn(1) = False ' Otherwise include in fill plot.
            Call aTheMap.Legend.DrawLegend()
            Call aTheMap.EngineeringAnnotations.DrawEngineeringAnnotations(aTheMap.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)
            Call UseTheThreeDViewer(alPictureContent, aTheMap, False, lsGrid, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)

        Else
            '------------------------------------------------------------------------
            'Draw the point map for the risk points.                                 '
            '------------------------------------------------------------------------
            Dim lclsSpatialMapper As clsSpatialMapper
            lclsSpatialMapper = New clsSpatialMapper
            Call lclsSpatialMapper.DrawTheData(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)
            lclsSpatialMapper = Nothing
        End If
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotG
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotG()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclMapMath
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved for map math drawing; currently does nothing.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclMapMath()
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotO
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved for future picture type.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotO()
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotP
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotP()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotS
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing --- can be custom written.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotS()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotT
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing --- can be custom written.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotT()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotU
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing --- can be custom written.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotU()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotV
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing --- can be custom written.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotV()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotW
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing --- can be custom written.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotW()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotX
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing --- can be custom written.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotX()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotY
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing --- can be custom written.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotY()
    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '   Name:       DrawgclEmptyPictureTypeSlotZ
    '   Inputs:     None
    '   Outputs:    None
    '   Purpose:    Reserved picture type slot; currently does nothing --- can be custom written.
    '--------------------------------------------------------------------------------------------------------------------------
    Public Sub DrawgclEmptyPictureTypeSlotZ()
    End Sub

    ''' <summary>
    ''' Draws the individual sampled values in the 3D viewer or as a 2D point map. It follows the
    ''' same steps as the risk maps, except that it uses a default set of risk parameters.
    ''' </summary>
    Public Sub DrawAPointDoseMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsEcologicalRisk As clsEcologicalRiskParameters, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adScreeningValue As Double, ByRef abViewThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)
        '----------------------------------------------------------------
        'This Function draws a map of the individual data values
        'without needing to incorporate a risk type analysis.
        '----------------------------------------------------------------
        Dim liCounter As Integer
        ' Created fresh on each call so the dose map never picks up risk settings left over from
        ' another picture.
        Dim lclsRiskParameters As New clsRiskParameters
        'UPGRADE_NOTE: game was upgraded to game_Renamed.
        Dim game_Renamed As Double
        Dim ldGameToTheOneHalf As Double
        Dim Dash As Integer 'Current map dash increment for plotting lines,
        'labels etc. at proper angle on map.
        Dim x As Single 'Current X map coordinate
        Dim Y As Single 'Current Y map coordinate
        Dim px As Single 'Previous X map coordinate
        Dim py As Single 'Previous Y map coordinate
        Dim llPictureDefinition As Integer
        Dim lsStartingDate As String
        Dim lsEndingDate As String
        'UPGRADE_NOTE: text was upgraded to text_Renamed.
        Dim text_Renamed As String
        '-------------------------------------------------------------------
        '   Dimension data variable to hold data retrieved from access
        '   query. Note, these values are not accumulated in the global
        '   variables since there is no kriging to perform.  The value
        '   is taken directly from the TotalRiskNormalized value of the
        '   clsStoredModelResults structure
        '-------------------------------------------------------------------

        Dim lsMapReference As PicRefFrame

        Call Err.Clear()

        ' Point dose takes no risk parameters from the caller, so the new default
        ' clsRiskParameters declared above goes where the risk maps pass the caller's object.
        Call SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, lclsRiskParameters, aclsEcologicalRisk, text_Renamed, game_Renamed, Dash, aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, alEcologicalDecisionBasis, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, adScreeningValue, 0, Nothing)
        '********************************************************************************************
        '********************************************************************************************
        aTheMap.DataArePlottedWithLocationOnly = False

        If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then


            Dim lsGrid As New clsGeospatialParameters
            lsGrid.GridDefinition.Xbegin = aclsDataExtent.EastingMinimum
            lsGrid.GridDefinition.Ybegin = aclsDataExtent.NorthingMinimum
            lsGrid.GridDefinition.XSize = (aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum)
            lsGrid.GridDefinition.YSize = (aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum)
            lsGrid.GridDefinition.NumberOfX = 1
            lsGrid.GridDefinition.NumberOfY = 1
            Dim ldLevels(1) As Double
            Dim ldLevelsOn(1) As Boolean
            ldLevelsOn(1) = False ' Otherwise include in fill plot.
            Call aTheMap.Legend.DrawLegend()
            Call aTheMap.EngineeringAnnotations.DrawEngineeringAnnotations(aTheMap.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)
            ' As in the risk maps, this viewer call gets False, the one-cell grid and the sampled
            ' data's Include flags.
            Call UseTheThreeDViewer(alPictureContent, aTheMap, False, lsGrid, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)

        Else
            '------------------------------------------------------------------------
            'Draw the point map for the point dose.                                     '
            '------------------------------------------------------------------------

            Dim lclsSpatialMapper As clsSpatialMapper
            lclsSpatialMapper = New clsSpatialMapper
            ' As in the risk maps, the current layer of acolLayers must exist for its polygon
            ' level to be read.
            Call lclsSpatialMapper.DrawTheData(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)
            lclsSpatialMapper = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Draws the modeled result. Unlike the point maps, the 3D branch hands the caller's geospatial
    ''' parameters and True to the viewer, and the 2D branch draws polygons with DrawTheMap.
    ''' aclsGeospatialParameters goes to both the setup call and the viewer.
    ''' </summary>
    Public Sub DrawASpatialModelMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abSADAFileHasHardData As Boolean, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef abViewThreeDimensional As Boolean, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters)
        '--------------------------------------------------------------------------------------------------------------------------
        '   Name:       DrawASpatialModelMap
        '   Inputs:     alPictureContent            The picture being drawn.
        '               aclsDataQueryTools       The set of database query tools
        '               aclsSiteBoundaries          Object holding the extents of the site boundaries.
        '               aclsDataExtent              Object holding the extents of the data boundaries.
        '               acolLegends              Collection holding all the legend structures/objects.
        '   Outputs:    None
        '   Purpose:    This procedure draws the modeled map, either in the three dimensional
        '               viewer or as a two dimensional map of the modeled polygons.
        '--------------------------------------------------------------------------------------------------------------------------
        Dim llMapSlot As Integer
        Dim ldThickness As Double
        Dim llColumnNumber As Integer

        '   Set up the plotting extent, etc.
        Call SetupThePictureStructureForModeledMaps(aclsResultDocumentation, aclsDataQueryTools, abSADAFileHasHardData, aTheMap, alPictureContent, alChemicalID, asContaminantName, asCasNumber, llColumnNumber, aclsRiskParameters, aclsEcologicalRiskParameters, aclsRemedialDesign, llMapSlot, aclsSiteBoundaries, aclsDataExtent, aclsInformationSet.StandardSampledData.NumberOfData, aclsPictureProperties, aclsGeospatialParameters, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.FinalMapValues, aclsResultDocumentation.MapResult.IncludeBlock, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet)

        ' Uses the same viewer choice as the point maps: 3D only when requested and not
        ' suppressed.
        If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then

            aTheMap.Legend.DrawLegend()
            Call aTheMap.EngineeringAnnotations.DrawEngineeringAnnotations(aTheMap.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)

            ' The include flags are the sampled data's Include array, and the grid is the caller's
            ' full geospatial definition rather than a one-cell grid.
            Call UseTheThreeDViewer(alPictureContent, aTheMap, True, aclsGeospatialParameters, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)

        Else
            '------------------------------------------------------------------------
            'Draw the point map for the Modeled polygons .                               '
            '------------------------------------------------------------------------
            Dim lclsSpatialMapper As clsSpatialMapper
            lclsSpatialMapper = New clsSpatialMapper
            ' The current layer of acolLayers must exist, because its polygon level sets which
            ' modeled polygons are drawn.
            Call lclsSpatialMapper.DrawTheMap(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)
            lclsSpatialMapper = Nothing
        End If

    End Sub

End Module
