' Prepares map structures for the point-data views and decides whether their color legend is
' shown. SetupThePictureStructureForDataViews copies the site limits and picture settings into the
' map. It then sets the legend, axis and title formats and the titles, and derives the plot
' extent. Next it runs one of three scaling paths, loads the points of the current layer with
' their plotted range, and scales the legend to that range. The MARSSIM entry widens a boundary
' extent with the new sample locations and hands it to the same setup. Iterative scaling needs the
' plot extent already set, and the data-view setup provides it before scaling.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modGraphicFunctionsLibrary

    ''' <summary>
    ''' Prepares a map of sample points (data, screening, ratio, risk and dose point maps): legend,
    ''' titles, plot extent (the site boundary), scaling, the points of the current layer, the
    ''' plotted range and the legend scale. The risk, ecological and criteria arguments only feed
    ''' the titles.
    ''' </summary>
    Public Sub SetupThePictureStructureForDataViews(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef asSelectedCriteriaFieldName As String, ByRef adSelectedCriteriaValue As Double, ByRef alDecisionFrameworkScale As Integer, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef alNumberOfData As Integer, ByRef abScreenedOut() As Boolean, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef adThePointValues() As Double, ByRef abIncludeID() As Boolean, ByRef acolLayers As colLayer, ByRef asLayerDesignCaption As String, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef asLabel() As String, ByRef adScreeningValue As Double, ByRef alNewSamplingChoice As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters)

        ' Used only as an argument to LegendShouldBeShown near the end, and released on the last
        ' line.
        Dim lSADAConstants As clsSADAConstants = New clsSADAConstants
        ' The three column names stay empty unless a chemical is selected and import columns
        ' exist, so SetTheTitleInformation then receives empty strings for the axis titles.
        Dim lsEastingColumnName As String = ""
        Dim lsNorthingColumnName As String = ""
        Dim lsDepthColumnName As String = ""

        With aTheMap
            .StatusPanelIndex = 2
            .PaperStyle = aclsPictureProperties.PaperStyle
            .IsZoomed = aclsPictureProperties.ThePictureIsZoomed
            .PictureContent = alPictureContent
            ' In the MARSSIM path aclsSiteBoundaries is the widened extent, so these limits and
            ' every later use of the site boundary include the new sample locations.
            .SiteBoundary = aclsSiteBoundaries
            .EastingMaximum = aclsSiteBoundaries.EastingMaximum
            .EastingMinimum = aclsSiteBoundaries.EastingMinimum
            .NorthingMaximum = aclsSiteBoundaries.NorthingMaximum
            .NorthingMinimum = aclsSiteBoundaries.NorthingMinimum
            .VerticalMinimum = aclsSiteBoundaries.VerticalMinimum
            .VerticalMaximum = aclsSiteBoundaries.VerticalMaximum
            .ShowingGIS = aclsPictureProperties.ShowingGIS
            ' Without geospatial parameters, GridDefinition keeps whatever the map already held.
            If Not aclsGeospatialParameters Is Nothing Then .GridDefinition = aclsGeospatialParameters.GridDefinition
            ' The legend is only attached here; its range and scaling are set at the end, once the
            ' plotted values are known.
            SetTheLegend(aTheMap, acolLegends, asLegendKey, .PictureBox, True)

            ' Both format collections are keyed by the picture content code converted to a string.
            .AxisFormat = acolAxisFormats.Item(CStr(alPictureContent))
            .TitleInformation = acolTitleFormats.Item(CStr(alPictureContent))

            ' The axis titles name the coordinate columns when the file holds data columns.
            If alChemicalID > 0 And aclsDataQueryTools.TotalNumberOfImportcolumns > 0 Then
                ' Positions 2, 3 and 4 of PrimaryDataColumn are read as the easting, northing and
                ' depth columns, and their entries index ColumnNames.
                lsEastingColumnName = aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2))
                lsNorthingColumnName = aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3))
                lsDepthColumnName = aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4))
            End If
            ' Titles must exist before any scaling path runs, because each path places axes and
            ' titles, and the iterative path sizes the plot around them.
            SetTheTitleInformation(aclsResultDocumentation, CStr(alPictureContent), alPictureContent, asContaminantName, asCasNumber, aclsDataQueryTools.MediaData, acolLayers, acolTitleFormats, aTheMap, False, aclsAnalysisTypes, alNewSamplingChoice, aclsGeospatialParameters, aclsRiskParameters, aclsEcologicalRiskParameters, alEcologicalDecisionBasis, asSelectedCriteriaFieldName, adSelectedCriteriaValue, alDecisionFrameworkScale, lsEastingColumnName, lsNorthingColumnName, lsDepthColumnName)

            ' This sets the horizontal and vertical plot extents that the iterative scaling path
            ' requires.
            DeterminePlotMinMaxForDataViews(aTheMap, aclsPictureProperties, aclsSiteBoundaries)

            ' Zoomed maps take their scale from the stored zoom settings. Otherwise GIS maps
            ' without spatial axes fit the site boundary to the picture box, and all other maps
            ' use iterative scaling. Each path ends with axes and titles positioned for the chosen
            ' scale.
            If aTheMap.IsZoomed = True Then
                Dim lScaleWidth, ltop, lHeight, lleft As Double
                DeterminePictureScalingForZoomedMaps(aclsPictureProperties, lScaleWidth, lHeight, lleft, ltop)
                SetThePictureScaling(aTheMap, aclsPictureProperties, lScaleWidth, ltop, lHeight, lleft, aTheMap.TheForm)
                Call DetermineAxisAndTitlePositionSettings(aTheMap)
            Else
                ' The GIS path scales from the raw site-boundary limits rather than from the plot
                ' extents derived just above.
                If aclsPictureProperties.ShowingGIS = True And aclsPictureProperties.ShowSpatialAxesWithGIS = False Then
                    Dim lEastingMinimum, lNorthingMinimum, lEastingMaximum, lNorthingMaximum As Double
                    Dim lGISHeight, lGISLeft, lGISTop, lGISWidth As Double
                    lEastingMinimum = aclsSiteBoundaries.EastingMinimum
                    lNorthingMinimum = aclsSiteBoundaries.NorthingMinimum
                    lEastingMaximum = aclsSiteBoundaries.EastingMaximum
                    lNorthingMaximum = aclsSiteBoundaries.NorthingMaximum
                    DetermineGISPictureScaling(aTheMap.PictureBox, lEastingMinimum, lEastingMaximum, lNorthingMinimum, lNorthingMaximum, lGISHeight, lGISLeft, lGISTop, lGISWidth)
                    SetThePictureScaling(aTheMap, aclsPictureProperties, lGISWidth, lGISTop, lGISHeight, lGISLeft, aTheMap.TheForm)
                    Call DetermineAxisAndTitlePositionSettings(aTheMap)
                Else
                    Call IterativeScalingConsideringTitlesAndSpatialExtentsForSpatialPlots(aTheMap)
                End If
            End If

            ' Circle radius, the circle-or-block choice and block sizes are copied as they stand
            ' and are used only when the points are drawn.
            .RadiusMultiplier = aclsPictureProperties.DataPlotCircleRadius
            .PlotDataAsCircles_BlocksIfFalse = aclsPictureProperties.PlotDataAsCircles_BlocksIfFalse
            .DataBlockXSize = aclsPictureProperties.DataBlockXSize
            .DataBlockYSize = aclsPictureProperties.DataBlockYSize
            ' The layer limits select the points of the current layer, so they are set first.
            .LayerMaximum = acolLayers.CurrentLayer.ZMaximum
            .LayerMinimum = acolLayers.CurrentLayer.ZMinimum
            .NewSamplingChoice = alNewSamplingChoice

            If Not adThePointValues Is Nothing Then
                ' The count is capped at the upper bound of the value array. For example, 50 data
                ' with values dimensioned to 40 passes 40, so no value past the array end is read.
                SetTheDataStructure(alPictureContent, aclsDataQueryTools, aTheMap, alLabelFieldID, Min(alNumberOfData, UBound(adThePointValues)), abThreeDimensional, adX, adY, adZ, adThePointValues, abIncludeID, asLabel, alChemicalID, abScreenedOut, aclsPictureProperties.DrawVerticalSamplesInOrder)
                ' The plotted range is taken from the point values after the data structure is
                ' filled, and the legend copies it below.
                DetermineRangeOfPlottedValuesForDataAndGridViews(aTheMap, adThePointValues)
            Else
                ' With no point values, the range is set to 0 to 1 so that the legend below is
                ' scaled over a nonzero width.
                .NumberOfData = 0
                .DataPlotMinimum = 0
                .DataPlotMaximum = 1
            End If

            ' Screening pictures report the value the points were screened against.
            If (alPictureContent = clsPictureTypes.ScreenByAnalysis Or alPictureContent = clsPictureTypes.ScreenByConcentration) And adScreeningValue <> 0 Then
                .StatusBarMessage = "Screening Value: " & CStr(adScreeningValue)
            Else
                .StatusBarMessage = ""
            End If

            ' Both branches above set DataPlotMinimum and DataPlotMaximum, so the legend always
            ' receives a range here.
            .Legend.DataPlotMaximum = .DataPlotMaximum
            .Legend.DataPlotMinimum = .DataPlotMinimum
            .Legend.LegendFont = .AxisFormat.LegendAxisFont
            ' LegendShouldBeShown returns False whenever alChemicalID is zero or less.
            .ShowLegendIfAppropriate = LegendShouldBeShown(aclsDataQueryTools.DataTypes(alChemicalID), alPictureContent, lSADAConstants, aclsPictureProperties.TwoDimensionalViewerState, alChemicalID)
            SetScalingForLegend(.Legend, .DataPlotMinimum, .DataPlotMaximum)
        End With

        ' The axis number formats and titles are read back only now, after titles and scaling have
        ' been set, so the picture properties hold what is actually drawn.
        aclsPictureProperties.CurrentXAxisNumberFormat = aTheMap.XAxisNumberFormat
        aclsPictureProperties.CurrentYAxisNumberFormat = aTheMap.YAxisNumberFormat
        aclsPictureProperties.CurrentYAxisTitle = aTheMap.YAxisTitle
        aclsPictureProperties.CurrentXAxisTitle = aTheMap.XAxisTitle
        ' For 2-D pictures the Z title is cleared, so no Z title from an earlier 3-D picture
        ' remains in the properties.
        If abThreeDimensional = True Then
            aclsPictureProperties.CurrentZAxisTitle = ResultingTitle(acolTitleFormats.Item(CStr(alPictureContent)).ZTitle.ConcentrationBased, 7, alPictureContent, False)
        Else
            aclsPictureProperties.CurrentZAxisTitle = ""
        End If

        ' The engineering layout annotations take the result documentation's name and title, plus
        ' the picture content code as text.
        aTheMap.EngineeringAnnotations.Name.Value = aclsResultDocumentation.DataName
        aTheMap.EngineeringAnnotations.Title.Value = aclsResultDocumentation.PictureTitle
        aTheMap.EngineeringAnnotations.PictureTypeText.Value = CStr(alPictureContent)

        lSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' The data view of a MARSSIM design: the plot extent is the design's survey unit boundary,
    ''' widened to take in the design's new sample locations (adNewX, adNewY, from index 1); the
    ''' rest is the data view setup.
    ''' </summary>
    Public Sub SetupThePictureStructureForMARSSIMDATAComboViews(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef asSelectedCriteriaFieldName As String, ByRef adSelectedCriteriaValue As Double, ByRef alDecisionFrameworkScale As Integer, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef alNumberOfData As Integer, ByRef abScreenedOut() As Boolean, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef adThePointValues() As Double, ByRef abIncludeID() As Boolean, ByRef acolLayers As colLayer, ByRef asLayerDesignCaption As String, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef asLabel() As String, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef adScreeningValue As Double, ByRef alNewSamplingChoice As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters)

        ' The extent is widened on the object returned by Clone, not directly on the design's
        ' boundary or on aclsSiteBoundaries.
        Dim lclsExtent As clsDataSpatialExtent
        Dim llIndex As Integer

        ' AndAlso skips reading SiteBoundaries when there is no design. Without a design or its
        ' boundary, the caller's site boundaries are used.
        If Not aclsMARSSIMSampleDesign Is Nothing AndAlso Not aclsMARSSIMSampleDesign.SiteBoundaries Is Nothing Then
            lclsExtent = aclsMARSSIMSampleDesign.SiteBoundaries.Clone
        Else
            lclsExtent = aclsSiteBoundaries.Clone
        End If

        ' If either coordinate array is Nothing, the extent is passed on without widening.
        If Not (adNewX Is Nothing Or adNewY Is Nothing) Then
            ' Index 0 is skipped, and only indexes present in both arrays are used. For example,
            ' easting 0 to 100 with a new sample at x = 120 becomes 0 to 120.
            For llIndex = 1 To Min(UBound(adNewX), UBound(adNewY))
                lclsExtent.EastingMinimum = Min(lclsExtent.EastingMinimum, adNewX(llIndex))
                lclsExtent.EastingMaximum = Max(lclsExtent.EastingMaximum, adNewX(llIndex))
                lclsExtent.NorthingMinimum = Min(lclsExtent.NorthingMinimum, adNewY(llIndex))
                lclsExtent.NorthingMaximum = Max(lclsExtent.NorthingMaximum, adNewY(llIndex))
            Next llIndex
        End If

        ' The widened extent takes the place of the site boundaries, so the plot extent, the GIS
        ' scaling and SiteBoundary all include the new samples.
        Call SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRiskParameters, asSelectedCriteriaFieldName, adSelectedCriteriaValue, alDecisionFrameworkScale, aTheMap, alPictureContent, alChemicalID, lclsExtent, alNumberOfData, abScreenedOut, aclsPictureProperties, acolLegends, asLegendKey, adThePointValues, abIncludeID, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, alEcologicalDecisionBasis, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, adX, adY, adZ, asLabel, adScreeningValue, alNewSamplingChoice, aclsGeospatialParameters)

    End Sub

    ''' <summary>
    ''' Fits the plot region, its axes and its titles into the picture box. Title and label sizes
    ''' are held in map units, which depend on the scale, and the scale depends on the room they
    ''' take, so positions and scale are worked out in turn until the scale settles. The map's
    ''' horizontal and vertical plot extents must be set before.
    ''' </summary>
    Public Sub IterativeScalingConsideringTitlesAndSpatialExtentsForSpatialPlots(ByRef aTheMap As clsMapStructure)

        ' These receive the scale from each pass, and only the values from the last pass are
        ' applied after the loop.
        Dim ldWidth, ldHeight, ldLeft, ldTop As Double
        Dim ldPreviousScaling As Double
        Dim llPass As Integer

        ' When there is no picture box or canvas, or the box has no size, the map keeps its
        ' previous scaling.
        If aTheMap.PictureBox Is Nothing Or aTheMap.GraphicsCanvas Is Nothing Then Exit Sub
        If aTheMap.PictureBox.Width <= 0 Or aTheMap.PictureBox.Height <= 0 Then Exit Sub

        With aTheMap
            ' A zero extent (a single point or line of points) is opened to one unit.
            If .HorizontalPlotMaximum <= .HorizontalPlotMinimum Then
                .HorizontalPlotMinimum = .HorizontalPlotMinimum - 0.5
                .HorizontalPlotMaximum = .HorizontalPlotMinimum + 1
            End If
            If .VerticalPlotMaximum <= .VerticalPlotMinimum Then
                .VerticalPlotMinimum = .VerticalPlotMinimum - 0.5
                .VerticalPlotMaximum = .VerticalPlotMinimum + 1
            End If

            ' First guess: the plot region alone fills the box.
            .Left = .HorizontalPlotMinimum
            .Right = .HorizontalPlotMaximum
            .Top = .VerticalPlotMaximum
            .Bottom = .VerticalPlotMinimum
            ' The canvas is scaled first so that the first position pass has a scale to measure
            ' titles against.
            .SetGraphicsCanvasScalingForAbsoluteDrawing()

            ' There are at most ten passes. The loop stops once the scaling changes by no more
            ' than 0.1 percent. For example, 2.000 to 2.0015 changes by 0.0015, which is within
            ' 0.0020015, so it stops. If the scaling never settles, the tenth pass is used.
            For llPass = 1 To 10
                ldPreviousScaling = .ScalingUsedForGraphicsViewer
                Call DetermineAxisAndTitlePositionSettings(aTheMap)
                Call DetermineDefaultPictureScalingForSpatialPlots(aTheMap, True, ldWidth, ldHeight, ldLeft, ldTop)
                If System.Math.Abs(.ScalingUsedForGraphicsViewer - ldPreviousScaling) <= 0.001 * System.Math.Abs(.ScalingUsedForGraphicsViewer) Then Exit For
            Next llPass
            ' The positions are made to match the final scale.
            Call DetermineAxisAndTitlePositionSettings(aTheMap)

            ' The scale is written to the map only after positions match it, so the stored scale
            ' and the title placement agree.
            .ScaleLeft = ldLeft
            .Scaletop = ldTop
            .ScaleWidth = ldWidth
            .ScaleHeight = ldHeight
        End With

        ' The form keeps the scale for its mouse conversions, as SetThePictureScaling does.
        On Error Resume Next
        aTheMap.TheForm.PictureScaleLeft = aTheMap.ScaleLeft
        aTheMap.TheForm.PictureScaleHeight = aTheMap.ScaleHeight
        aTheMap.TheForm.PictureScaleTop = aTheMap.Scaletop
        aTheMap.TheForm.PictureScaleWidth = aTheMap.ScaleWidth

    End Sub

    ''' <summary>
    ''' The color legend (the default view's legend box, the engineering layouts' right lower box)
    ''' is shown only when a chemical's values are mapped by color: not for the empty map (11), not
    ''' for LISA maps (37), which plot locations only, and not for data plots (1) of a pooled data set
    ''' (data type 2), which plot locations only.
    ''' </summary>
    Public Function LegendShouldBeShown(ByRef alDataType As Integer, ByRef alPictureContent As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef alTwoDimensionalViewerState As Integer, ByRef alChemicalID As Integer) As Boolean

        ' Every early exit below leaves the result False.
        LegendShouldBeShown = False

        ' A legend needs a selected chemical, so zero or negative IDs never show one.
        If alChemicalID <= 0 Then Exit Function

        ' There is no Case Else, so every other picture content falls through and shows the
        ' legend.
        Select Case alPictureContent
            Case clsPictureTypes.EmptyPlotMap, clsPictureTypes.LISAMap
                Exit Function
            Case clsPictureTypes.DataPlot
                If alDataType = clsDataTypes.PooledSampleData Then Exit Function
        End Select

        LegendShouldBeShown = True

    End Function

End Module
