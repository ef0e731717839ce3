' Fills graph and map picture structures with extents, scaling, titles, legends and data before
' they are drawn. For graphs, DetermineGraphPlotMinAndPlotMax scans the line values for the axis
' ranges, and SetTheGraphScaling copies the default scaling into the structure. Both map setups
' follow the same order: copy picture properties and site boundary onto the map, set the legend,
' look up the axis and title formats, set titles and plot extents, then scale the picture by one
' of three paths. The grid map setup then also loads the sample points and grid blocks, derives
' the plotted value range and gives it to the legend. Both map setups finish by copying axis
' formats and titles back into the picture properties and filling the engineering annotations.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports DAO
Partial Module modGraphicFunctionsLibrary
	
	''' <summary>
	''' Asks for the default scaling with manual scaling switched off, then stores the four results
	''' on the graph structure.
	''' </summary>
	Public Sub SetTheGraphScaling(ByRef aclsGraphStructure As clsGraphStructure, ByRef alPictureContent As Integer)
		Dim bManuallyScalingRequested As Boolean = False
		Dim lNewHeight, lNewWidth, ltop, lleft As Double
		' Outputs come back in the order width, height, left, top, which differs from the order of
		' the assignments below.
		DetermineDefaultPictureScalingForGeneralPlots(aclsGraphStructure, bManuallyScalingRequested, lNewWidth, lNewHeight, lleft, ltop)
		
		aclsGraphStructure.ScaleHeight = lNewHeight
		aclsGraphStructure.ScaleWidth = lNewWidth
		aclsGraphStructure.Scaletop = ltop
		aclsGraphStructure.ScaleLeft = lleft
	End Sub
	
	''' <summary>
	''' Finds the X and Y range over every valid point of every line and stores it as the horizontal
	''' and vertical plot limits.
	''' </summary>
	Public Sub DetermineGraphPlotMinAndPlotMax(ByRef aclsGraphStructure As clsGraphStructure, ByRef alPictureContent As Integer)
		Dim lLine, lN As Integer
		Dim lSADAConstants As clsSADAConstants
		Dim lMaxX, lMaxY, lMinX, lMinY As Double
		
		' Starting each minimum at Double.MaxValue and each maximum at -Double.MaxValue lets the
		' first valid point set both. If no point qualifies, they stay that way; they differ, so
		' the padding below is not applied.
		lMinX = System.Double.MaxValue
		lMaxX = -System.Double.MaxValue
		
		lMinY = System.Double.MaxValue
		lMaxY = -System.Double.MaxValue
		
		For lLine = 1 To aclsGraphStructure.NumberOfLines
			For lN = 1 To aclsGraphStructure.NumberOfValues(lLine)
				' -Double.MaxValue marks a missing value; a point is skipped if either coordinate
				' carries it.
				If aclsGraphStructure.XValues(lLine, lN) <> -System.Double.MaxValue Then
					If aclsGraphStructure.YValues(lLine, lN) <> -System.Double.MaxValue Then
						lMinX = Min(lMinX, aclsGraphStructure.XValues(lLine, lN))
						lMaxX = Max(lMaxX, aclsGraphStructure.XValues(lLine, lN))
						
						lMinY = Min(lMinY, aclsGraphStructure.YValues(lLine, lN))
						lMaxY = Max(lMaxY, aclsGraphStructure.YValues(lLine, lN))
					End If
				End If
			Next lN
		Next lLine
		
		' A zero-width range is widened by 0.01 on each side. For example, if every X is 5, the
		' limits become 4.99 and 5.01.
		If lMinX = lMaxX Then
			lMaxX = lMaxX + 0.01
			lMinX = lMinX - 0.01
		End If
		
		If lMinY = lMaxY Then
			lMaxY = lMaxY + 0.01
			lMinY = lMinY - 0.01
		End If
		
		lSADAConstants = New clsSADAConstants
		
		' Histograms anchor the vertical axis at zero. This runs after the padding, so it replaces
		' any padded minimum.
		If IsAHistogramPlot(alPictureContent) Then
			lMinY = 0
		End If
		
		' For this plot type both axes start at zero, whatever minimums the scan found.
		If alPictureContent = clsPictureTypes.OrdinaryCorrelationPlot Then 'This refers to a qq-plot
			lMinY = 0
			lMinX = 0
		End If
		
		aclsGraphStructure.VerticalPlotMinimum = lMinY
		aclsGraphStructure.HorizontalPlotMinimum = lMinX
		
		aclsGraphStructure.VerticalPlotMaximum = lMaxY
		aclsGraphStructure.HorizontalPlotMaximum = lMaxX
		
	End Sub
	
	Public Sub SetupThePictureStructureForResultsMaps(ByRef abSADAFileHasHardData As Boolean, ByRef adbSADAFile As DAO.Database, ByRef aTheMap As clsMapStructure, ByRef alChemicalID As Integer, ByRef alNumberOfContaminants As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef alNewSamplingChoice As Integer, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsResult As clsResult, ByRef asImportColumnNames() As String, ByRef alPrimaryDataColumn() As Integer, ByRef aclsMediaData As clsMediaData, ByRef alAutoNumberDataIndex() As Integer, ByRef alNumberOfData As Integer, ByRef abScreenToolOn As Boolean, ByRef abScreenedOut() As Boolean, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef adThePointValues() As Double, ByRef abIncludeID() As Boolean, ByRef adTheEstimatedValues() As Double, ByRef abIncludeBlock() As Boolean, ByRef acolLayers As colLayer, ByRef abThreeDimensionalFramework As Boolean, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef alTotalNumberOfImportColumns As Integer, ByRef abThreeDimensional As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double)
	End Sub
	
	''' <summary>
	''' Prepares a map that shows no data. The site boundary gives the extents, a "Default Color"
	''' legend is scaled from 0 to 1, and titles are built without a contaminant name, CAS number or
	''' real media data.
	''' </summary>
	Public Sub SetupThePictureStructureForEmptyMaps(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef acolLayers As colLayer, ByRef asLayerDesignCaption As String, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef acolLegends As colLegends)
		Dim lMediaData As clsMediaData
		
		' A fresh media data object is passed to SetTheTitleInformation because this map has no
		' data of its own.
		lMediaData = New clsMediaData
		
		With aTheMap
			.StatusPanelIndex = 2
			.PaperStyle = aclsPictureProperties.PaperStyle
			
			.IsZoomed = aclsPictureProperties.ThePictureIsZoomed
			
			.PictureContent = alPictureContent
			.SiteBoundary = aclsSiteBoundaries
			
			.EastingMaximum = aclsSiteBoundaries.EastingMaximum
			.EastingMinimum = aclsSiteBoundaries.EastingMinimum
			
			.NorthingMaximum = aclsSiteBoundaries.NorthingMaximum
			.NorthingMinimum = aclsSiteBoundaries.NorthingMinimum
			.ShowingGIS = aclsPictureProperties.ShowingGIS
			' The legend uses a fixed key and a fixed 0 to 1 scale because there are no data
			' values to span.
			SetTheLegend(aTheMap, acolLegends, "Default Color", .PictureBox, True)
			SetScalingForLegend(aTheMap.Legend, 0, 1)
			
			DeterminePlotMinMaxForDataViews(aTheMap, aclsPictureProperties, aclsSiteBoundaries)
			' Axis and title formats are looked up by the picture content type, so each content
			' type keeps its own formatting.
			aTheMap.AxisFormat = acolAxisFormats.Item(alPictureContent)
			aTheMap.TitleInformation = acolTitleFormats.Item(alPictureContent)
			
			SetTheTitleInformation(aclsResultDocumentation, alPictureContent, alPictureContent, "", "", lMediaData, acolLayers, acolTitleFormats, aTheMap, False, aclsAnalysisTypes)
			
			' There are three scaling paths. A zoomed map takes its scaling from the picture
			' properties. An unzoomed map with GIS shown and spatial axes hidden is scaled to the
			' site boundary. Any other map is scaled iteratively. Only the first two paths call
			' DetermineAxisAndTitlePositionSettings here.
			If aTheMap.IsZoomed = True Then
				Dim lScaleWidth, ltop, lHeight, lleft As Double
				' Outputs arrive as width, height, left, top, but SetThePictureScaling takes
				' width, top, height, left; swapping them would distort the picture.
				DeterminePictureScalingForZoomedMaps(aclsPictureProperties, lScaleWidth, lHeight, lleft, ltop)
				SetThePictureScaling(aTheMap, aclsPictureProperties, lScaleWidth, ltop, lHeight, lleft, aTheMap.TheForm)

				Call DetermineAxisAndTitlePositionSettings(aTheMap)
			End If


			If aTheMap.IsZoomed = False Then
				' With And, both flags are always evaluated, and the GIS path needs ShowingGIS
				' true and ShowSpatialAxesWithGIS false.
				If aclsPictureProperties.ShowingGIS = True And aclsPictureProperties.ShowSpatialAxesWithGIS = False Then 'Use GIS boundaries, assumes that lowleft is 0,0
					Dim lEastingMinimum, lNorthingMinimum, lEastingMaximum, lNorthingMaximum As Double
					lEastingMinimum = aclsSiteBoundaries.EastingMinimum
					lNorthingMinimum = aclsSiteBoundaries.NorthingMinimum
					
					lEastingMaximum = aclsSiteBoundaries.EastingMaximum
					lNorthingMaximum = aclsSiteBoundaries.NorthingMaximum
					
					Dim lHeight, lleft, ltop, lWidth As Double
					DetermineGISPictureScaling(aTheMap.PictureBox, lEastingMinimum, lEastingMaximum, lNorthingMinimum, lNorthingMaximum, lHeight, lleft, ltop, lWidth)
					SetThePictureScaling(aTheMap, aclsPictureProperties, lWidth, ltop, lHeight, lleft, aTheMap.TheForm)
					
					Call DetermineAxisAndTitlePositionSettings(aTheMap)
				Else 'Not showing GIS and not zoomed, size of plot and border widths vary with media type
					Call IterativeScalingConsideringTitlesAndSpatialExtentsForSpatialPlots(aTheMap)
				End If
			End If
			
			.RadiusMultiplier = aclsPictureProperties.DataPlotCircleRadius
			' Empty maps always draw circles, unlike the grid map, which reads this choice from
			' the picture properties.
			.PlotDataAsCircles_BlocksIfFalse = True
			' The layer range comes from the Z limits of the current layer.
			aTheMap.LayerMaximum = acolLayers.CurrentLayer.ZMaximum
			aTheMap.LayerMinimum = acolLayers.CurrentLayer.ZMinimum

			aTheMap.StatusBarMessage = ""

		End With
		
		' Reads the axis number formats and titles from TheMap and stores them as the current
		' values in the picture properties.
		aclsPictureProperties.CurrentXAxisNumberFormat = TheMap.XAxisNumberFormat
		aclsPictureProperties.CurrentYAxisNumberFormat = TheMap.YAxisNumberFormat
		
		aclsPictureProperties.CurrentYAxisTitle = TheMap.YAxisTitle
		aclsPictureProperties.CurrentXAxisTitle = TheMap.XAxisTitle

        aTheMap.EngineeringAnnotations.Name.Value = aclsResultDocumentation.DataName
        aTheMap.EngineeringAnnotations.Title.Value = aclsResultDocumentation.PictureTitle
        ' The integer picture content is assigned to a text value; Option Strict Off allows this
        ' implicit conversion.
        aTheMap.EngineeringAnnotations.PictureTypeText.Value = alPictureContent


	End Sub
	
	''' <summary>
	''' Prepares a grid (model) map. It uses the caller's legend key, and the site boundary's
	''' vertical range as well. When a chemical is chosen, titles are built from the primary data
	''' column names. The extents include the grid definition. Point data and grid blocks are
	''' loaded, and the legend is scaled to the range of the plotted values.
	''' </summary>
	Public Sub SetupThePictureStructureForGridMap(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef alNumberOfData As Integer, ByRef abScreenedOut() As Boolean, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef adThePointValues() As Double, ByRef abIncludeID() As Boolean, ByRef abIncludeBlock() As Boolean, ByRef acolLayers As colLayer, ByRef asLayerDesignCaption As String, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef asLabel() As String)
		' Created only to be passed to LegendShouldBeShown, and released at the end.
		Dim lSADAConstants As clsSADAConstants = New clsSADAConstants

        With aTheMap
			.StatusPanelIndex = 2
			.PaperStyle = aclsPictureProperties.PaperStyle
			
			.IsZoomed = aclsPictureProperties.ThePictureIsZoomed
			
			.PictureContent = alPictureContent
			.SiteBoundary = aclsSiteBoundaries
			
			.EastingMaximum = aclsSiteBoundaries.EastingMaximum
			.EastingMinimum = aclsSiteBoundaries.EastingMinimum
			
			.NorthingMaximum = aclsSiteBoundaries.NorthingMaximum
			.NorthingMinimum = aclsSiteBoundaries.NorthingMinimum
			
			.VerticalMinimum = aclsSiteBoundaries.VerticalMinimum
			.VerticalMaximum = aclsSiteBoundaries.VerticalMaximum
            .ShowingGIS = aclsPictureProperties.ShowingGIS
            SetTheLegend(aTheMap, acolLegends, asLegendKey, .PictureBox, True)

            aTheMap.AxisFormat = acolAxisFormats.Item(alPictureContent)
            aTheMap.TitleInformation = acolTitleFormats.Item(alPictureContent)

            ' A positive chemical ID adds the names of primary data columns 2, 3 and 4 as trailing
            ' title arguments. Otherwise the optional arguments keep their defaults.
            If alChemicalID > 0 Then
                SetTheTitleInformation(aclsResultDocumentation, alPictureContent, alPictureContent, asContaminantName, asCasNumber, aclsDataQueryTools.MediaData, acolLayers, acolTitleFormats, aTheMap, False, aclsAnalysisTypes, , , , , , , , , aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)), aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)), aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)))
            Else 'Random data plot
                SetTheTitleInformation(aclsResultDocumentation, alPictureContent, alPictureContent, asContaminantName, asCasNumber, aclsDataQueryTools.MediaData, acolLayers, acolTitleFormats, aTheMap, False, aclsAnalysisTypes)
            End If

            ' Model-view extents combine the site boundaries, the data extent and the grid
            ' definition, and are set before any of the scaling paths below.
            DeterminePlotMinMaxForModelViews(aTheMap, aclsPictureProperties, aclsSiteBoundaries, aclsDataExtent, aclsGeospatialParameters.GridDefinition)


			If aTheMap.IsZoomed = True Then
				Dim lScaleWidth, ltop, lHeight, lleft As Double
				DeterminePictureScalingForZoomedMaps(aclsPictureProperties, lScaleWidth, lHeight, lleft, ltop)
				SetThePictureScaling(aTheMap, aclsPictureProperties, lScaleWidth, ltop, lHeight, lleft, aTheMap.TheForm)

				Call DetermineAxisAndTitlePositionSettings(aTheMap)
			End If
			
			If aTheMap.IsZoomed = False Then
				If aclsPictureProperties.ShowingGIS = True And aclsPictureProperties.ShowSpatialAxesWithGIS = False Then 'Use GIS boundaries, assumes that lowleft is 0,0
					Dim lEastingMinimum, lNorthingMinimum, lEastingMaximum, lNorthingMaximum As Double
					lEastingMinimum = aclsSiteBoundaries.EastingMinimum
					lNorthingMinimum = aclsSiteBoundaries.NorthingMinimum
					
					lEastingMaximum = aclsSiteBoundaries.EastingMaximum
					lNorthingMaximum = aclsSiteBoundaries.NorthingMaximum
					
					Dim lHeight, lleft, ltop, lWidth As Double
					
					DetermineGISPictureScaling(aTheMap.PictureBox, lEastingMinimum, lEastingMaximum, lNorthingMinimum, lNorthingMaximum, lHeight, lleft, ltop, lWidth)
					SetThePictureScaling(aTheMap, aclsPictureProperties, lWidth, ltop, lHeight, lleft, aTheMap.TheForm)
					
					Call DetermineAxisAndTitlePositionSettings(aTheMap)
				Else 'Not showing GIS and not zoomed, size of plot and border widths vary with media type
					' On this path the extents are widened to cover both the site boundary and the
					' grid. For example, easting 100–500 with grid X from 50 to 450 gives a
					' horizontal range of 50–500.
					aTheMap.HorizontalPlotMinimum = Min(aTheMap.EastingMinimum, aclsGeospatialParameters.GridDefinition.Xbegin)
					aTheMap.HorizontalPlotMaximum = Max(aTheMap.EastingMaximum, aclsGeospatialParameters.GridDefinition.XEnd)
					aTheMap.VerticalPlotMinimum = Min(aTheMap.NorthingMinimum, aclsGeospatialParameters.GridDefinition.Ybegin)
					aTheMap.VerticalPlotMaximum = Max(aTheMap.NorthingMaximum, aclsGeospatialParameters.GridDefinition.YEnd)
					
					Call IterativeScalingConsideringTitlesAndSpatialExtentsForSpatialPlots(aTheMap)
				End If
			End If
			
            .RadiusMultiplier = aclsPictureProperties.DataPlotCircleRadius
            ' Whether points are drawn as circles or as blocks, and the block sizes, all come from
            ' the picture properties.
            .PlotDataAsCircles_BlocksIfFalse = aclsPictureProperties.PlotDataAsCircles_BlocksIfFalse
            .DataBlockXSize = aclsPictureProperties.DataBlockXSize
            .DataBlockYSize = aclsPictureProperties.DataBlockYSize
            aTheMap.LayerMaximum = acolLayers.CurrentLayer.ZMaximum
            aTheMap.LayerMinimum = acolLayers.CurrentLayer.ZMinimum
            ' Loads the sample points first, then builds the grid blocks for the current layer's Z
            ' order, using the block include flags.
            SetTheDataStructure(alPictureContent, aclsDataQueryTools, aTheMap, alLabelFieldID, alNumberOfData, abThreeDimensional, adX, adY, adZ, adThePointValues, abIncludeID, asLabel, alChemicalID, abScreenedOut, aclsPictureProperties.DrawVerticalSamplesInOrder)
            SetTheBlockStructureForGridView(aTheMap, aclsGeospatialParameters, aclsPictureProperties, acolLayers.CurrentLayerZOrder, abIncludeBlock)
            aTheMap.StatusBarMessage = ""
            ' Runs after points and blocks are loaded and before the legend copies the map's
            ' DataPlotMinimum and DataPlotMaximum.
            DetermineRangeOfPlottedValuesForDataAndGridViews(aTheMap, adThePointValues)
            .Legend.DataPlotMaximum = .DataPlotMaximum
            .Legend.DataPlotMinimum = .DataPlotMinimum

            .Legend.LegendFont = aTheMap.AxisFormat.LegendAxisFont
            ' The legend shows only if LegendShouldBeShown allows it. That check uses the data
            ' type indexed by the chemical ID, the picture content and the two-dimensional viewer
            ' state.
            .ShowLegendIfAppropriate = LegendShouldBeShown(aclsDataQueryTools.DataTypes(alChemicalID), alPictureContent, _
                                                           lSADAConstants, aclsPictureProperties.TwoDimensionalViewerState, _
                                                           alChemicalID)
            ' The legend is scaled to the same data range copied above, not to the fixed 0 to 1
            ' used for empty maps.
            SetScalingForLegend(aTheMap.Legend, aTheMap.DataPlotMinimum, aTheMap.DataPlotMaximum)
        End With

        aclsPictureProperties.CurrentXAxisNumberFormat = TheMap.XAxisNumberFormat
		aclsPictureProperties.CurrentYAxisNumberFormat = TheMap.YAxisNumberFormat
		
		aclsPictureProperties.CurrentYAxisTitle = TheMap.YAxisTitle
		aclsPictureProperties.CurrentXAxisTitle = TheMap.XAxisTitle
		
		
		' The Z axis title is built from the concentration-based Z title format only for
		' three-dimensional views. Otherwise it is cleared so an earlier title does not remain in
		' the shared picture properties.
		If abThreeDimensional = True Then
			aclsPictureProperties.CurrentZAxisTitle = ResultingTitle(acolTitleFormats.Item(alPictureContent).ZTitle.ConcentrationBased, 7, alPictureContent, False)
		Else
			aclsPictureProperties.CurrentZAxisTitle = ""
		End If

        ' The engineering annotations take the data name and picture title from the result
        ' documentation, and the picture content as the type text.
        aTheMap.EngineeringAnnotations.Name.Value = aclsResultDocumentation.DataName
        aTheMap.EngineeringAnnotations.Title.Value = aclsResultDocumentation.PictureTitle
        aTheMap.EngineeringAnnotations.PictureTypeText.Value = alPictureContent

        lSADAConstants = Nothing

    End Sub
	
End Module
