Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modGraphicFunctionsLibrary
    ''' <summary>
    ''' Lays out the legend bands as fractions of the picture box size. Top is the height and bottom
    ''' is 0, so fractions count upward from the bottom. The data range arguments are only read
    ''' here.
    ''' </summary>
    Public Sub SetScalingForLegend(ByRef aclsLegend As clsLegend, ByRef adDataPlotMinimum As Double, ByRef adDataPlotMaximum As Double)
        '--------------------------------------------------------------------------------------------
        ' procedure to set the legend scaling
        '--------------------------------------------------------------------------------------------
        Dim ldLegendHeight As Double
        Dim ldLegendWidth As Double
        Dim lDataPlotMaximum As Double
        Dim lDataPlotMinimum As Double
        Dim lclsSADAConstants As clsSADAConstants
        Dim llegendCanvas_Renamed As System.Drawing.Graphics

        lclsSADAConstants = New clsSADAConstants
        llegendCanvas_Renamed = aclsLegend.LegendCanvas
        ldLegendHeight = aclsLegend.LegendPictureBox.Height
        ldLegendWidth = aclsLegend.LegendPictureBox.Width
        With aclsLegend.LegendPositionData
            .LegendPictureLeft = 0.0#
            .LegendPictureRight = ldLegendWidth
            .LegendPictureTop = ldLegendHeight
            .LegendPictureBottom = 0.0#
            ' The colour bar spans 5% to 25% of the width. Tick labels start at 30% so they clear
            ' the bar.
            .LegendBorderLeft = 0.05 * ldLegendWidth
            .LegendBorderRight = 0.25 * ldLegendWidth
            .LegendFixedUpperLimitTop = 0.9 * ldLegendHeight
            .LegendFixedUpperLimitBottom = 0.9 * ldLegendHeight
            ' By default the gradient fills 10% to 90% of the height, and both fixed-limit bands
            ' have zero height.
            .LegendGradientTop = 0.9 * ldLegendHeight
            .LegendGradientBottom = 0.1 * ldLegendHeight
            .LegendFixedLowerLimitTop = 0.1 * ldLegendHeight
            .LegendFixedLowerLimitBottom = 0.1 * ldLegendHeight
        End With
        If aclsLegend.FixedContinuousLegend Or aclsLegend.Style = 2 Then
            Dim ldLegendMaximum As Double
            Dim ldLegendMinimum As Double
            If aclsLegend.FixedContinuousLegend Then
                ldLegendMinimum = aclsLegend.FixedContinuousLegendMinimum
                ldLegendMaximum = aclsLegend.FixedContinuousLegendMaximum
            Else
                ' Category thresholds are read from index 1 to NumberOfCategories, so the first
                ' and last thresholds bound the legend.
                ldLegendMinimum = aclsLegend.CategoryThreshold(1)
                ldLegendMaximum = aclsLegend.CategoryThreshold(aclsLegend.NumberOfCategories)
            End If
            ' The plot range is widened to include the fixed legend limits, so it can only exceed
            ' them on the data side. Example: limits 1 to 100 and data 0.5 to 250 give a range of
            ' 0.5 to 250, which opens both the upper and the lower overflow bands below.
            lDataPlotMinimum = Min(adDataPlotMinimum, ldLegendMinimum)
            lDataPlotMaximum = Max(adDataPlotMaximum, ldLegendMaximum)
            ' The upper overflow band appears only when the data maximum is above the legend
            ' maximum. At a height of 200 the band runs from 160 to 180, and the gradient then
            ' starts at 156, leaving a 2% gap.
            If lDataPlotMaximum > ldLegendMaximum Then
                With aclsLegend.LegendPositionData
                    .LegendFixedUpperLimitTop = 0.9 * ldLegendHeight
                    .LegendFixedUpperLimitBottom = 0.8 * ldLegendHeight
                    .LegendGradientTop = 0.78 * ldLegendHeight
                End With
            Else
                With aclsLegend.LegendPositionData
                    .LegendFixedUpperLimitTop = 0.9 * ldLegendHeight
                    .LegendFixedUpperLimitBottom = 0.9 * ldLegendHeight
                    .LegendGradientTop = 0.9 * ldLegendHeight
                End With
            End If
            ' The lower overflow band mirrors the upper one. At a height of 200 it runs from 20 to
            ' 40, and the gradient ends at 44.
            If lDataPlotMinimum < ldLegendMinimum Then
                With aclsLegend.LegendPositionData
                    .LegendGradientBottom = 0.22 * ldLegendHeight
                    .LegendFixedLowerLimitTop = 0.2 * ldLegendHeight
                    .LegendFixedLowerLimitBottom = 0.1 * ldLegendHeight
                End With
            Else
                With aclsLegend.LegendPositionData
                    .LegendGradientBottom = 0.1 * ldLegendHeight
                    .LegendFixedLowerLimitTop = 0.1 * ldLegendHeight
                    .LegendFixedLowerLimitBottom = 0.1 * ldLegendHeight
                End With
            End If
        End If
        aclsLegend.LegendPositionData.LegendTickLabelLeft = 0.3 * ldLegendWidth
        lclsSADAConstants = Nothing
    End Sub

    Public Sub SetTheLegend(ByRef TheMap As clsMapStructure, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef apbxColorPicturebox As System.Windows.Forms.PictureBox, ByRef abDrawLegendTicks As Boolean)
        '--------------------------------------------------------

        Dim Legend As clsLegend
        With TheMap
            'setting a pointer to the legend class

            For Each Legend In acolLegends
                ' The first legend whose key matches wins.
                If Legend.Key = asLegendKey Then
                    .Legend = Legend
                    Exit For
                End If
            Next Legend

            'if nothing in the legend collection matches, use the default instance of the faux legend object
            If .Legend Is Nothing Then .Legend = acolLegends.Item("Default Color")
            .Legend.DrawLegendTickMarks = abDrawLegendTicks
            ' The legend takes the map's bitmap, canvas and picture box, so legend drawing goes to
            ' the map's legend surface.
            .Legend.LegendBitmap = TheMap.LegendBitmap
            .Legend.LegendCanvas = TheMap.LegendGraphicsCanvas
            .Legend.LegendPictureBox = TheMap.ColorLegendPictureBox
        End With
    End Sub
    Public Sub SetTheLegendForGraphStructures(ByRef aclsGraphStructure As clsGraphStructure, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef abDrawLegendTickMarks As Boolean)
        '---------------------------------------------------------------------------------------------
        Dim Legend As clsLegend
        With aclsGraphStructure
            'setting a pointer to the legend class
            For Each Legend In acolLegends
                If Legend.Key = asLegendKey Then
                    .Legend = Legend
                    Exit For
                End If
            Next Legend

            'if nothing in the legend collection matches, use the default instance of the faux legend object
            If .Legend Is Nothing Then .Legend = acolLegends.Item("Default Color")
            ' The tick flag is stored on the graph structure first and then copied to the legend,
            ' so the two always agree after this call.
            .DrawLegendTickMarks = abDrawLegendTickMarks
            .Legend.DrawLegendTickMarks = .DrawLegendTickMarks
            .Legend.LegendBitmap = .LegendBitmap
            .Legend.LegendCanvas = .LegendCanvas
            .Legend.LegendPictureBox = .LegendPictureBox
        End With
    End Sub

    ''' <summary>
    ''' Fills aTheMap with everything needed to draw a modelled result: legend, plot extents,
    ''' titles, scaling, data points, blocks, status text and cleanup totals. SetScalingForLegend
    ''' runs last because it needs the final plotted range.
    ''' </summary>
    Public Sub SetupThePictureStructureForModeledMaps(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abSADAFileHasHardData As Boolean, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef alNewSamplingChoice As Integer, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef alNumberOfData As Integer, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef adThePointValues() As Double, ByRef adTheEstimatedValues() As Double, ByRef abIncludeBlock() As Boolean, ByRef acolLayers As colLayer, ByRef asLayerDesignCaption As String, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef aclsInformationSet As clsInformationSet)
        Dim lclsSADAConstants As clsSADAConstants
        Dim lclsDataset As clsStandardSampleData

        lclsSADAConstants = New clsSADAConstants

        ' When no sample data are loaded, an empty dataset stands in, so the data setup below
        ' still has an object to read from.
        If Not aclsInformationSet.StandardSampledData Is Nothing Then
            lclsDataset = aclsInformationSet.StandardSampledData
        Else
            lclsDataset = New clsStandardSampleData

        End If

        '--------------------------------------------------------------------------------------
        Dim lTheMap As clsMapStructure

        Dim lclsLegend As clsLegend
        Dim lLowerY As Double
        Dim lUpperX As Double
        Dim lUpperY As Double
        Dim lLowerX As Double
        Dim lScaledUpperX As Double
        Dim lScaledUpperY As Double
        Dim lScaledLowerX As Double
        Dim lclsPrecision As clsPrecision
        Dim lclsPictureProperties As clsPictureProperties
        Dim lclsLayers As colLayer
        Dim ldFactor As Double
        Dim lvForm As Object
        Dim lbConstantFractionVerticalAxis As Boolean
        Dim lsContaminantName As String
        Dim lsMediaName As String
        Dim lsConstituentName As String
        Dim lsUnits As String
        Dim lsConstituentShortName As String
        Dim lsSelectedCriteriaFieldName As String
        Dim llNewSamplingChoice As Integer
        Dim lclsRemedialDesign As clsRemedialDesign
        Dim ldSelectedCriteriaValue As Double
        Dim lclsRemedialDesign2 As clsRemedialDesign
        Dim lsInsituName As String
        Dim lclsRemedialDesign3 As clsRemedialDesign
        Dim lclsMediaData As clsMediaData
        Dim lclsDataQueryTools As clsDataQueryTools
        Dim lclsGridDefinition As clsGridDefinition 'for error protection use
        Dim lsRiskContaminantName As String
        Dim lPictureBox As System.Windows.Forms.PictureBox 'for error protection use 
        '--------------------------------------------------------------------------------------
        With aTheMap
            'the general structure
            .GridDefinition = aclsGeospatialParameters.GridDefinition
            .CurrentLayerID = acolLayers.CurrentLayer.ZOrder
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
            '---set up the legend 
            '--------------------------------------------------------------------------------------
            'legend setting...sets the legend properties in the main
            SetTheLegend(aTheMap, acolLegends, asLegendKey, .PictureBox, True)
            'obtaining the site maximums and minimums for the plot--ideally these should
            'be estimated from the data or assigned uses clsgeospatialparamters object
            DeterminePlotMinMaxForModelViews(aTheMap, aclsPictureProperties, aclsSiteBoundaries, aclsDataExtent, aclsGeospatialParameters.GridDefinition)
            .RadiusMultiplier = aclsPictureProperties.DataPlotCircleRadius
            .PlotDataAsCircles_BlocksIfFalse = True
            .DataBlockXSize = aclsPictureProperties.DataBlockXSize
            .DataBlockYSize = aclsPictureProperties.DataBlockYSize
            '------------------------------------------------------------------------------------
            'set up the layers info for the base map
            'For probabilitymaps and classification maps and posterior probability maps, the layer must be changed
            aTheMap.LayerMaximum = acolLayers.CurrentLayer.ZMaximum
            aTheMap.LayerMinimum = acolLayers.CurrentLayer.ZMinimum
            'set up the axis formats
            aTheMap.AxisFormat = acolAxisFormats(CStr(alPictureContent))
            aTheMap.TitleInformation = acolTitleFormats(CStr(alPictureContent))

            'set up the title info and legend title info
            If aclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel Or aclsDataQueryTools.MediaData.MediaId = clsMediaTypes.Elevation Or aclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ImportedModel Then
                ' On Error Resume Next covers only the title setup below for media 8, 12 and 13.
                ' Error handling is reset once that title setup is done.
                On Error Resume Next

                'eliminate a problem with setting the title info when there
                'is no soil, ground water, sediment or surface water data and the map is a terrain, air or water.
                If abSADAFileHasHardData Then
                    'get the names and descriptions from the column header
                    '------------------------------------------
                    ' HARDDATA
                    '------------------------------------------
                    lclsMediaData = aclsDataQueryTools.MediaData
                    ' The remedial design values go into locals that SetTheTitleInformation can
                    ' change. They are written back afterwards, so whatever the call sets ends up
                    ' on the remedial design and on the media data.
                    lsSelectedCriteriaFieldName = aclsRemedialDesign.SelectedCriteriaFieldName
                    ldSelectedCriteriaValue = aclsRemedialDesign.SelectedCriteriaValue
                    llNewSamplingChoice = aclsRemedialDesign.DecisionFrameworkScale

                    ' Column names at primary data columns 2, 3 and 4 supply the three name
                    ' arguments, and the last one is left blank.
                    SetTheTitleInformation(aclsResultDocumentation, CStr(alPictureContent), alPictureContent, asContaminantName, asCasNumber, lclsMediaData, acolLayers, acolTitleFormats, aTheMap, False, aclsAnalysisTypes, alNewSamplingChoice, aclsGeospatialParameters, aclsRiskParameters, aclsEcologicalRiskParameters, alEcologicalDecisionBasis, lsSelectedCriteriaFieldName, ldSelectedCriteriaValue, llNewSamplingChoice, aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)), aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)), aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)), "")
                    aclsRemedialDesign.DecisionFrameworkScale = llNewSamplingChoice
                    aclsRemedialDesign.SelectedCriteriaValue = ldSelectedCriteriaValue
                    aclsRemedialDesign.SelectedCriteriaFieldName = lsSelectedCriteriaFieldName
                    aclsDataQueryTools.MediaData = lclsMediaData
                Else

                    '------------------------------------------
                    ' SADA NO HARDDATA
                    ' 
                    '------------------------------------------
                    lclsMediaData = aclsDataQueryTools.MediaData
                    lsSelectedCriteriaFieldName = aclsRemedialDesign.SelectedCriteriaFieldName
                    ldSelectedCriteriaValue = aclsRemedialDesign.SelectedCriteriaValue
                    llNewSamplingChoice = aclsRemedialDesign.DecisionFrameworkScale
                    ' Without hard data there are no column headers, so all name arguments are
                    ' passed as empty strings.
                    lsMediaName = ""
                    lsInsituName = ""
                    lsContaminantName = ""
                    lsRiskContaminantName = ""
                    SetTheTitleInformation(aclsResultDocumentation, CStr(alPictureContent), alPictureContent, asContaminantName, asCasNumber, lclsMediaData, acolLayers, acolTitleFormats, aTheMap, False, aclsAnalysisTypes, alNewSamplingChoice, aclsGeospatialParameters, aclsRiskParameters, aclsEcologicalRiskParameters, alEcologicalDecisionBasis, lsSelectedCriteriaFieldName, ldSelectedCriteriaValue, llNewSamplingChoice, lsMediaName, lsInsituName, lsContaminantName, lsRiskContaminantName)
                    aclsRemedialDesign.DecisionFrameworkScale = llNewSamplingChoice
                    aclsRemedialDesign.SelectedCriteriaValue = ldSelectedCriteriaValue
                    aclsRemedialDesign.SelectedCriteriaFieldName = lsSelectedCriteriaFieldName
                    aclsDataQueryTools.MediaData = lclsMediaData
                End If
                On Error GoTo 0
            Else

                '------------------------------------------------
                SetTheTitleInformation(aclsResultDocumentation, CStr(alPictureContent), alPictureContent, asContaminantName, asCasNumber, aclsDataQueryTools.MediaData, acolLayers, acolTitleFormats, aTheMap, False, aclsAnalysisTypes, alNewSamplingChoice, aclsGeospatialParameters, aclsRiskParameters, aclsEcologicalRiskParameters, alEcologicalDecisionBasis, aclsRemedialDesign.SelectedCriteriaFieldName, aclsRemedialDesign.SelectedCriteriaValue, aclsRemedialDesign.DecisionFrameworkScale, aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)), aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)), aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)), "")
            End If

            '---End of setting header info
            '---End set up general .Picture Box properties
            '----------------------------------------------------------------------------------------------
            'sets the data block metrics
            'have to reset this in the gis case--scaling in a GIS is more complex because pictureboxes can
            'overlap scale bars and so on, on the display view

            If aTheMap.IsZoomed Then
                ' A zoomed map takes its scaling from the zoom settings in the picture properties,
                ' not from the site boundary.
                DeterminePictureScalingForZoomedMaps(aclsPictureProperties, lScaledUpperX, lScaledUpperY, ldFactor, lScaledLowerX)
                SetThePictureScaling(aTheMap, aclsPictureProperties, lScaledUpperX, lScaledLowerX, lScaledUpperY, ldFactor, aTheMap.TheForm)
                DetermineAxisAndTitlePositionSettings(aTheMap)
            End If
            If Not aTheMap.IsZoomed Then
                '-----------------------------------------------------------------------------------------
                '   this section will be unneeded once all compuitations are done by centralized GeostatFunctions
                'compute the map scaling
                'the picture metrics should be computed for the site boundary or the requested maximum minimum---no exceptions
                aTheMap.HorizontalPlotMinimum = aclsSiteBoundaries.EastingMinimum
                aTheMap.HorizontalPlotMaximum = aclsSiteBoundaries.EastingMaximum
                aTheMap.VerticalPlotMinimum = aclsSiteBoundaries.NorthingMinimum
                aTheMap.VerticalPlotMaximum = aclsSiteBoundaries.NorthingMaximum
                '-----------------------------------------------------------------------------------------
                If aclsPictureProperties.ShowingGIS And (Not aclsPictureProperties.ShowSpatialAxesWithGIS) Then
                    ' GIS scaling without spatial axes uses only the site boundary, so grid cells
                    ' outside it fall outside the picture.
                    lLowerX = aclsSiteBoundaries.EastingMinimum
                    lLowerY = aclsSiteBoundaries.NorthingMinimum
                    lUpperX = aclsSiteBoundaries.EastingMaximum
                    lUpperY = aclsSiteBoundaries.NorthingMaximum
                    lPictureBox = aTheMap.PictureBox
                    DetermineGISPictureScaling(lPictureBox, lLowerX, lUpperX, lLowerY, lUpperY, lScaledUpperY, ldFactor, lScaledLowerX, lScaledUpperX)

                    SetThePictureScaling(aTheMap, aclsPictureProperties, lScaledUpperX, lScaledLowerX, lScaledUpperY, ldFactor, aTheMap.TheForm)
                    DetermineAxisAndTitlePositionSettings(aTheMap)
                Else
                    '-----------------------------------------------------------------------------------------
                    '   this section will be unneeded once all compuitations are done by centralized GeostatFunctions
                    'compute the map scaling
                    'the picture metrics should be computed on the requested site boundary or the requested maximum minimum---no exceptions
                    aTheMap.HorizontalPlotMinimum = Min(aTheMap.EastingMinimum, aclsGeospatialParameters.GridDefinition.Xbegin)
                    aTheMap.HorizontalPlotMaximum = Max(aTheMap.EastingMaximum, aclsGeospatialParameters.GridDefinition.XEnd)
                    aTheMap.VerticalPlotMinimum = Min(aTheMap.NorthingMinimum, aclsGeospatialParameters.GridDefinition.Ybegin)
                    aTheMap.VerticalPlotMaximum = Max((aTheMap.NorthingMaximum), aclsGeospatialParameters.GridDefinition.YEnd)
                    ' Extents must be final before this call, because it fits titles and axes
                    ' around them.
                    IterativeScalingConsideringTitlesAndSpatialExtentsForSpatialPlots(aTheMap)

                End If
            End If


            'code for setting up the scaling for zoomed maps.
            '-------------------------------------------------------------------------------------------------
            'setting up the data structure
            'for items not appearing in the methods section of the title string, the title layer string is to be
            'entered directly from the data definition tool or the project definition tool edit subs
            '-----------------------------------------------------------------------------------------------------------------
            'obtains the max and min for all elevations----maybe needs to be standard deviations on the average
            'to eliminate a single data point
            'only get the data range when data points can be plotted for the graphics type that is used
            If MapHasDataPlottedInIt(alPictureContent, alNewSamplingChoice, abSADAFileHasHardData, alChemicalID, aclsInformationSet) Then
                ' Point data are loaded only for picture types that show points, and they come
                ' from the sample dataset chosen above.
                SetTheDataStructure(alPictureContent, aclsDataQueryTools, aTheMap, alLabelFieldID, alNumberOfData, abThreeDimensional, lclsDataset.Easting, lclsDataset.Northing, lclsDataset.Depth, adThePointValues, lclsDataset.Include, lclsDataset.Label, alChemicalID, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties.DrawVerticalSamplesInOrder)
            End If
            'setting up the block structure for spatial maps
            If alPictureContent <> clsPictureTypes.GridMap Then
                'If a data set probability map, then the grid need not be set
                'since the map is drawn in the lab where only one grid point is present
                SetTheBlockStructureForModeledResults(aTheMap, aclsGeospatialParameters.GridDefinition, aclsGeospatialParameters.Layers, aclsPictureProperties, acolLayers.CurrentLayerZOrder, abIncludeBlock, adTheEstimatedValues)

            End If
            'status line stuff
            aTheMap.StatusBarMessage = ""
            'decide whether to plot data with the location only.
            If alPictureContent = clsPictureTypes.LISAMap Then
                'only plot the locations of points.
                aTheMap.DataArePlottedWithLocationOnly = True
            Else
                'plot the normal data.
                aTheMap.DataArePlottedWithLocationOnly = False
            End If
            'setting the status bar display information
            If alPictureContent = clsPictureTypes.RemedialMap Or alPictureContent = clsPictureTypes.ProbabilityMap Then
                ' Picture contents 9 and 10 show the cleanup goal in the status bar. All other
                ' types leave it empty.
                aTheMap.StatusBarMessage = "Cleanup Goal: " & aclsRemedialDesign.DecisionGoalDescription
            End If

            ' This sets DataPlotMinimum and DataPlotMaximum on the map. The legend copies and the
            ' legend scaling below depend on it running first.
            DetermineRangeOfPlottedValuesForModeledMaps(aTheMap, alPictureContent, adThePointValues, adTheEstimatedValues, abSADAFileHasHardData, aclsDataQueryTools.MediaData.MediaId, alNewSamplingChoice, aclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel And alPictureContent = clsPictureTypes.NewSampleMap, alChemicalID, aclsInformationSet)
            'graph generalities
            .Legend.DataPlotMaximum = .DataPlotMaximum
            .Legend.DataPlotMinimum = .DataPlotMinimum
            ' Whether the legend shows depends on the data type of the current chemical, the
            ' picture type and the 2D viewer state.
            .ShowLegendIfAppropriate = LegendShouldBeShown(aclsDataQueryTools.DataTypes(alChemicalID), alPictureContent, lclsSADAConstants, aclsPictureProperties.TwoDimensionalViewerState, alChemicalID)
            'setting the number of blocks to clean and the total volume of material to remove
            'and the total contaminated mass to be removed.
            .NumberOfBlocksToClean = aclsRemedialDesign.TotalNumberOfBlocksToRemove()
            ' These totals are read from the remedial design as it stands after the title setup
            ' above.
            .VolumeToClean = aclsRemedialDesign.TotalVolumeToRemove()
            .MassToClean = aclsRemedialDesign.TotalContaminantedMassToRemove()
            'setting the font for the legend axis on the legend info due to demo limitations
            .Legend.LegendFont = aTheMap.AxisFormat.LegendAxisFont
            'setting the scaling for the map legend
            'these guys are pointers to the same object
            'the legend ticks thing is set in the project definition subs or the options menu or in the Property Browser
            SetScalingForLegend(aTheMap.Legend, aTheMap.DataPlotMinimum, aTheMap.DataPlotMaximum)
        End With
        '-----------------------------------------------------------------------------------------------------------------
        'setting the font for the legend axis for output
        'sets the axis info for data that is comming from Demeted files.
        With aclsPictureProperties
            .CurrentXAxisNumberFormat = TheMap.XAxisNumberFormat
            .CurrentYAxisNumberFormat = TheMap.YAxisNumberFormat
            .CurrentYAxisTitle = TheMap.YAxisTitle
            .CurrentXAxisTitle = TheMap.XAxisTitle
            ' In 3D the current Z axis title is left unchanged. Only 2D clears it.
            If abThreeDimensional Then
            Else
                .CurrentZAxisTitle = ""
            End If
        End With
        'sets the annotations
        aTheMap.EngineeringAnnotations.Name.Value = aclsResultDocumentation.DataName
        aTheMap.EngineeringAnnotations.Title.Value = aclsResultDocumentation.PictureTitle

        'sets up text indicating a picture type selection.
        aTheMap.EngineeringAnnotations.PictureTypeText.Value = CStr(alPictureContent)
        '--------------------------------------------------------------------------------

        '-----------------------------------------------------------------------------------------
        lclsSADAConstants = Nothing
        '------------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Draws the current stored simulation. The result is loaded into FinalMapValues first, because
    ''' the setup call reads that array as the estimated block values.
    ''' </summary>
    Public Sub DrawASimulationMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef abViewThreeDimensional As Boolean, ByRef aclsSimulationResult As clsSimulationResult, ByRef aclsErrorReport As clsErrorReport, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef acolCurrentLayers As colLayer, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)
        '-------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------
        Dim llNewSamplingChoice As Integer
        Dim lclsRemedialDesign As clsRemedialDesign
        Dim lclsEcologicalRiskParameters As clsEcologicalRiskParameters
        Dim lclsRiskParameters As clsRiskParameters
        Dim llNumberOfData As Integer
        Dim llNumberOfLayers As Integer
        Dim lclsSpatialMapper As clsSpatialMapper
        Dim lclsLayer As clsLayer
        Dim lclsPolygonLevel As clsPolygonLevel
        Dim lcolElevationContours As colElevationModels


        ' New risk, ecological and remedial objects are passed to the setup, so titles and cleanup
        ' totals come from these fresh instances, not from any current design.
        lclsRiskParameters = New clsRiskParameters
        lclsEcologicalRiskParameters = New clsEcologicalRiskParameters
        lclsRemedialDesign = New clsRemedialDesign

        '--------------------------------------------------------------
        lclsSpatialMapper = New clsSpatialMapper
        '-----------------------------------------------------------------------------------------
        'setting up the map components---------------------------------------------------
        '-------------------------------------------------------------------------------------------
        'common to both a block, point and three dimensional type map
        'setting up the picture structure including the legend and all annotations and properties
        '------------------------------------------------------------------------------------------
        'that are common.
        '---------------------------------------------
        With aclsSimulationResult
            ' The load must come before the setup call, or the map would be built from the
            ' previous contents of FinalMapValues.
            .RetrieveASimulationResult(aclsDataQueryTools.SADAFile, aclsSimulationResult.CurrentSimulationNumber, aclsResultDocumentation.MapResult.FinalMapValues, aclsErrorReport)
        End With
        ' The file is treated as having hard data, so titles use the column headers and point data
        ' are set up whenever the picture type allows it.
        SetupThePictureStructureForModeledMaps(aclsResultDocumentation, aclsDataQueryTools, True, aTheMap, alPictureContent, alChemicalID, asContaminantName, asCasNumber, llNewSamplingChoice, lclsRiskParameters, lclsEcologicalRiskParameters, lclsRemedialDesign, llNumberOfData, aclsSiteBoundaries, aclsDataExtent, aclsInformationSet.StandardSampledData.NumberOfData, aclsPictureProperties, aclsGeospatialParameters, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.FinalMapValues, aclsResultDocumentation.MapResult.IncludeBlock, acolCurrentLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet)
        '------------------------------------------------------
        'setting up the more specific annotations that reflect the data and grid properties and setting the dimensionality of
        'arrays after the set up of either two d or three d maps.

        If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then
            'making the 2D view invisible.
            gfrmGraphicsViewer.pnlSimulationViews.Visible = False

            'invoking the three d drawing tool
            'setting the legend
            aTheMap.Legend.DrawLegend()
            'drawing the annotations
            aTheMap.EngineeringAnnotations.DrawEngineeringAnnotations(aTheMap.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)
            ' In the true 3D path the 2D panel is hidden, and the legend and annotations are drawn
            ' before the 3D viewer is invoked.
            UseTheThreeDViewer(alPictureContent, aTheMap, True, aclsGeospatialParameters, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)
        Else
            'invoking the spatial data drawing tool
            With acolLayers.CurrentLayer
                ' The 2D map is drawn with the polygon level of the current layer, and the
                ' simulation panel is shown afterwards.
                lclsSpatialMapper.DrawTheMap(aTheMap, .PolygonLevel, aclsPictureProperties)
            End With
            'made the output picture visible
            gfrmGraphicsViewer.pnlSimulationViews.Visible = True
            ' A border change makes the viewer's window anew, its picture box on top of the panel.
            gfrmGraphicsViewer.GraphicsPicturebox.SendToBack()
        End If
        '-----------------------------------------------------
        '-----------------------------------------------------
        lclsSpatialMapper = Nothing

    End Sub
End Module
