' Turns computed results into pictures and prepares structures for drawing them. The rose,
' cost-benefit and ellipse routines each fill a graph structure or bitmap. The two data-plot
' routines fill a map structure and then hand it to either the 3D viewer or clsSpatialMapper. Each
' graph routine first looks up title and axis formats by a string key, then builds titles, then
' fixes plot limits and scaling, and only then calls the drawing class, because the drawing step
' reads what the earlier steps wrote. Two small helpers extend a 1-based ascending array at either
' end, and one seeds a GIS internals collection with a single result entry.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Object
Imports VB6 = Microsoft.VisualBasic.Compatibility

Partial Module modGraphicFunctionsLibrary
	
	''' <summary>
	''' Interpolates the rose values for the current Z angle, then copies the result grid into
	''' aTheGraph with one line per row and one value per column. The vertical range comes from
	''' aclsRoseParameters and is widened to include zero, the legend is scaled to that same range,
	''' and clsGeneralGrapher draws the rose. abOk is passed by reference to both the interpolation
	''' and the final draw call.
	''' </summary>
	Public Sub DrawARoseDiagram(ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef adRoseValues(,,,) As Double, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef acolCurrentLayers As colLayer, ByRef aclsErrorReport As clsErrorReport, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByVal asLegendKey As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alCurrentZAngleIndex As Integer, ByRef abOk As Boolean, ByRef aclsRoseParameters As clsRoseParameters)

        '*************************************************************************************************************************************************************
        '*****  DrawARoseDiagram uses the user specified coherency options and current lag distance azimuth combinations to create a coherency rose plot
        '*****  The number of lag distances is stored in the x set the coherency values, coherency is the first index of the y and z arrays, and the azimuths
        '*****  for the coherency (rose) plot are stored in the second index of the y and z arrays.
        '*************************************************************************************************************************************************************

        Dim lI As Integer
        Dim lJ As Integer
        Dim lN As Integer
        Dim lC As Integer
        Dim lL As Integer
        Dim dXValue As Double
        Dim adSemivariogramValues(,) As Double
        Dim adGraphicMatrix(,,) As Double
        Dim adAzimuthArray() As Double
        Dim adLagArray() As Double
        Dim dLargestLag As Double
        Dim lnumber_of_angles As Integer
        Dim aclsGraph As clsGeneralGrapher
        Dim aclsSADAConstants As clsSADAConstants
        Dim dMissingCalculatedValue As Double
        Dim lNumLags As Integer
        Dim theForm As frmMap
        ' Starts at zero and is handed by reference to SetTheTitleGraphInformation in the argument
        ' slot where the cost-benefit plot passes its decision basis.
        Dim lBandWithText As Integer = 0


        aclsSADAConstants = New clsSADAConstants
        aclsGraph = New clsGeneralGrapher

        dMissingCalculatedValue = aclsSADAConstants.MissingCalculatedValue

        ' Linearly interpolate the coherency values to the user specified azimuths and lag distances
        Call LinearInterpolationOfLagValues(alCurrentZAngleIndex, adRoseValues, adSemivariogramValues, adAzimuthArray, abOk, aclsErrorReport, aclsSADAConstants, aclsRoseParameters.MaximumLagDistanceCalculated)

        ' Title and axis formats are both looked up with the same string key, so the two
        ' collections must hold entries under that key.
        aTheGraph.TitleInformation = acolTitleFormats(CStr(34))
        aTheGraph.AxisFormat = acolAxisFormats(CStr(34))

        ' Rows and columns are read from 1 up to GetUpperBound, so element 0 of each dimension is
        ' never plotted. For example, an interpolated array dimensioned (3, 8) gives 3 lines of 8
        ' values each.
        aTheGraph.NumberOfLines = adSemivariogramValues.GetUpperBound(0) '  Number of lags

        lN = adSemivariogramValues.GetUpperBound(1)  '  Number of angles

        For lI = 1 To aTheGraph.NumberOfLines Step 1

            ' Every line gets the same value count, because the interpolated grid is rectangular.
            aTheGraph.NumberOfValues(lI) = lN

        Next lI

        ' Takes element 1 of the azimuth array produced by the interpolation; element 0 is
        ' skipped, as in the other 1-based loops here.
        aTheGraph.RoseBandMultiplierForText = adAzimuthArray(1)

        For lI = 1 To aTheGraph.NumberOfLines Step 1
            For lJ = 1 To lN Step 1

                ' X holds the column position 1..lN rather than an azimuth value. This is why the
                ' horizontal range below is set to 0..lN. Y holds the interpolated value for that
                ' row and column.
                aTheGraph.XValues(lI, lJ) = lJ
                aTheGraph.YValues(lI, lJ) = adSemivariogramValues(lI, lJ)


            Next lJ
        Next lI

        ' The risk, geospatial and criteria arguments are passed as Nothing, 0 or empty, because
        ' the rose title uses only the contaminant, media, layer and analysis information.
        Call SetTheTitleGraphInformation(CStr(clsPictureTypes.RoseVariographyDiagram), clsPictureTypes.RoseVariographyDiagram, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aTheGraph, acolTitleFormats, aclsAnalysisTypes, lBandWithText, Nothing, Nothing, Nothing, 0, "", 0, 0, "")

        ' The four plot limits it produces are replaced on the lines below. The rose range
        ' therefore follows the calculated minimum and maximum stored in aclsRoseParameters.
        Call DetermineGraphPlotMinAndPlotMax(aTheGraph, clsPictureTypes.RoseVariographyDiagram)

        aTheGraph.VerticalPlotMinimum = aclsRoseParameters.MinimumCalculatedSemivariogramValue
        aTheGraph.VerticalPlotMaximum = aclsRoseParameters.MaximumCalculatedSemivariogramValue
        aTheGraph.HorizontalPlotMinimum = 0
        aTheGraph.HorizontalPlotMaximum = lN


        ' Pulls a positive minimum down to zero, while a negative minimum is kept. For example, a
        ' calculated range of 0.2..1.5 is plotted as 0..1.5, and a range of -0.3..1.5 stays as it
        ' is.
        If aTheGraph.VerticalPlotMinimum > 0 Then aTheGraph.VerticalPlotMinimum = 0



        ' The legend is attached first. Its data range is then copied from the final vertical
        ' limits, so legend colours and the plot cover the same span. SetScalingForLegend runs
        ' last, after the minimum and maximum are settled.
        Call SetTheLegendForGraphStructures(aTheGraph, acolLegends, asLegendKey, True)
        aTheGraph.Legend.DataPlotMaximum = aTheGraph.VerticalPlotMaximum
        aTheGraph.Legend.DataPlotMinimum = aTheGraph.VerticalPlotMinimum
        aTheGraph.Legend.DrawLegendTickMarks = True
        aTheGraph.Legend.LegendFont = aTheGraph.AxisFormat.LegendAxisFont
        With aTheGraph
            Call SetScalingForLegend(.Legend, .VerticalPlotMinimum, .VerticalPlotMaximum)
        End With

        ' Paper style and picture content must be on the structure before DrawRoseDiagram, which
        ' receives only aTheGraph plus the error report and flag.
        aTheGraph.PaperStyle = aclsPictureProperties.PaperStyle
        aTheGraph.PictureContent = clsPictureTypes.RoseVariographyDiagram

        ' Any error found while drawing is reported through aclsErrorReport and abOk, which the
        ' caller passed by reference.
        aclsGraph.DrawRoseDiagram(aTheGraph, aclsErrorReport, abOk)
        aclsGraph = Nothing

        aclsSADAConstants = Nothing

    End Sub


    ''' <summary>
    ''' Has an empty body; calling it changes nothing.
    ''' </summary>
    Public Sub ClearANullPicture(ByRef afrmMap As frmMap)


    End Sub

    ''' <summary>
    ''' Works on a 1-based ascending array and inserts adSmallestValue at index 1 only when it is
    ''' strictly below the current first element. For example, {_,2,5,9} with 1 becomes {_,1,2,5,9},
    ''' while a value of 2 or more leaves the array unchanged, so no equal value is ever duplicated.
    ''' The array must already have an element at index 1.
    ''' </summary>
    Public Sub ExpandOrderedArrayToSmallestValue(ByRef adArray() As Double, ByRef adSmallestValue As Double)

        '*********************************************************************************************
        '*****  ExpandOrderedArrayToSmallestValue will expand the array if the array's smallest
        '*****  current value is larger than the smallest value
        '*********************************************************************************************

        Dim lUBound As Integer
        Dim lI As Integer

        lUBound = UBound(adArray)

        If adArray(1) > adSmallestValue Then

            lUBound = lUBound + 1
            ReDim Preserve adArray(lUBound)
            ' The copy runs from the top down so that each element moves up before its slot is
            ' overwritten. Copying upward would spread adArray(1) into every slot.
            For lI = lUBound To 2 Step -1
                adArray(lI) = adArray(lI - 1)
            Next lI
            adArray(1) = adSmallestValue

        End If


    End Sub 'ExpandOrderedArrayToSmallestValue
    ''' <summary>
    ''' Appends adLargestValue as a new last element only when it is strictly above the current last
    ''' element of the ascending array. For example, {_,2,5,9} with 12 becomes {_,2,5,9,12}, while 9
    ''' or less leaves the array unchanged.
    ''' </summary>
    Public Sub ExpandOrderedArrayToLargestValue(ByRef adArray() As Double, ByRef adLargestValue As Double)

        '*********************************************************************************************
        '*****  ExpandOrderedArrayToLargestValue will expand the array if the array's largest
        '*****  current value is smaller than the largest value
        '*********************************************************************************************

        Dim lUBound As Integer

        lUBound = UBound(adArray)

        If adArray(lUBound) < adLargestValue Then

            lUBound = lUBound + 1
            ReDim Preserve adArray(lUBound)
            adArray(lUBound) = adLargestValue

        End If


    End Sub 'ExpandOrderedArrayToLargestValue



    ''' <summary>
    ''' Builds the cost graph from the remedial design and colour preferences, then applies titles,
    ''' plot limits, unit scaling, tick labels and axis scaling for alPictureContent. It copies the
    ''' resulting number formats and axis titles into aclsPictureProperties and then draws a line
    ''' graph. Unlike the rose routine, it keeps the limits chosen by
    ''' DetermineGraphPlotMinAndPlotMax.
    ''' </summary>
    Public Sub DrawACostBenefitPlot(ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef acolCurrentLayers As colLayer, ByRef aTheGraph As clsGraphStructure, ByRef acolTitleFormats As colTitles, ByRef acolAxisFormats As colAxisFormats, ByRef aclsAnalysisType As clsAnalysisTypes, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef alDecisionFrameworkScale As Integer, ByRef asSelectedCriteriaFieldName As String, ByRef adSelectedCriteriaValue As Double, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsColorPreferencesForVariousItems As clsColorPreferencesForVariousItems)


        Dim lJ As Integer
        Dim lI As Integer
        Dim aclsGraph As clsGeneralGrapher
        Dim lDecisionFrameworkAndAlternative As Integer
        Dim asXAxisStringTickLabels() As String
        Dim bSuppressXAxisUnits As Boolean
        Dim dSmallestDataValue As Double
        Dim sUnits As String
        aclsGraph = New clsGeneralGrapher

        ' Shows the 2D viewer and blanks the last status bar panel before the new graph is drawn.
        gfrmGraphicsViewer.pbxTwoDViewer.Visible = True

        gfrmTheMainForm.StatusBar1.Panels(gfrmTheMainForm.StatusBar1.Panels.Count - 1).Text = ""

        Call BuildTheCostGraph(aTheGraph, aclsRemedialDesign, aclsPictureProperties, aclsColorPreferencesForVariousItems)

        aTheGraph.TitleInformation = acolTitleFormats(CStr(alPictureContent))
        aTheGraph.AxisFormat = acolAxisFormats(CStr(alPictureContent))

        ' The ecological decision basis goes in the same argument slot where the rose routine
        ' passes lBandWithText.
        Call SetTheTitleGraphInformation(CStr(alPictureContent), alPictureContent, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aTheGraph, acolTitleFormats, aclsAnalysisType, aclsEcologicalRiskParameters.DecisionBasis, aclsGeospatialParameters, aclsRiskParameters, aclsEcologicalRiskParameters, alDecisionFrameworkScale, asSelectedCriteriaFieldName, adSelectedCriteriaValue, 0, "")
        Call DetermineGraphPlotMinAndPlotMax(aTheGraph, alPictureContent)

        ' ScaleToUnity is set before SetGraphXTickLabels and SetTheGraphScaling run, so both of
        ' those calls see it.
        aTheGraph.ScaleToUnity = True
        Call SetGraphXTickLabels(aTheGraph, True, asXAxisStringTickLabels)

        Call SetTheGraphScaling(aTheGraph, alPictureContent)

        aTheGraph.PaperStyle = aclsPictureProperties.PaperStyle
        aTheGraph.PictureContent = alPictureContent

        ' Copied after SetTheGraphScaling, so the picture properties hold the final formats and
        ' titles. The Z axis title is emptied.
        aclsPictureProperties.CurrentXAxisNumberFormat = aTheGraph.XAxisNumberFormat
        aclsPictureProperties.CurrentYAxisNumberFormat = aTheGraph.YAxisNumberFormat
        aclsPictureProperties.CurrentZAxisTitle = ""
        aclsPictureProperties.CurrentYAxisTitle = aTheGraph.YAxisTitle
        aclsPictureProperties.CurrentXAxisTitle = aTheGraph.XAxisTitle


        aclsGraph.DrawLineGraph(aTheGraph)
        aclsGraph = Nothing

    End Sub


    ''' <summary>
    ''' Draws a filled ellipse centred in a bitmap sized to the picture box and replaces the box
    ''' image with it. The major axis is 90% of the bitmap's smaller side, and the minor axis is
    ''' that length times the ratio. The ellipse is rotated so its major axis points along a compass
    ''' bearing measured clockwise from north. Optional black axes pass through the centre, parallel
    ''' to the bitmap edges.
    ''' </summary>
    Public Sub DrawAnEllipseOnAPictureBox(ByRef apbxThePicturebox As System.Windows.Forms.PictureBox, ByRef adRatioOfMinorEllipseRadiusToMajorEllipseRadius As Double, ByRef adAngleOfRotationInDegreesFromDueNorth As Double, ByRef aARGBNumberForEllipseColor As Integer, ByRef aclsErrorReport As clsErrorReport, ByRef abDrawAxes As Boolean)


        '********************************************************************************************
        '*****  DrawAnEllipseOnAPictureBox will draw an ellipse with a major axis of the specified
        '*****  length at the specified angle on the specified picture box
        '*****  Note that it is assumed that the major axis lies along the x axis and the minor
        '*****  axis along the y axis
        '********************************************************************************************

        Dim aclsErrorsToTrap As clsErrorReport
        Dim abrush As System.Drawing.SolidBrush
        Dim apenForAxisDrawing As System.Drawing.Pen
        Dim abmpThree As System.Drawing.Bitmap
        Dim agraThree As System.Drawing.Graphics
        Dim alDiameter As Integer


        aclsErrorsToTrap = New clsErrorReport
        ' aclsErrorsToTrap is a separate local report; it replaces the caller's report only in the
        ' error handler.
        aclsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "DrawAnEllipseOnAPictureBox")

        On Error GoTo ERROR_HANDLER

        abrush = New System.Drawing.SolidBrush(Color.FromArgb(aARGBNumberForEllipseColor))
        apenForAxisDrawing = New System.Drawing.Pen(Color.Black)

        Call AllocateBitmapNew(abmpThree, apbxThePicturebox, True)
        ' A zero-size bitmap or a ratio outside (0, 1] ends the routine after freeing the brush
        ' and pen; the picture box Image is not assigned on these paths.
        If (abmpThree.Width = 0) Or (abmpThree.Height = 0) Then

            abrush.Dispose()
            apenForAxisDrawing.Dispose()
            Exit Sub

        End If

        If (adRatioOfMinorEllipseRadiusToMajorEllipseRadius > 1) Or (adRatioOfMinorEllipseRadiusToMajorEllipseRadius <= 0) Then

            abrush.Dispose()
            apenForAxisDrawing.Dispose()
            Exit Sub

        End If

        ' Converting the Double to Integer rounds it. A 400 by 300 bitmap gives 270, and a smaller
        ' side of 301 gives 270.9, which rounds to 271.
        alDiameter = Min(abmpThree.Width, abmpThree.Height) * 0.9  '  90% of the smallest dimension

        agraThree = Graphics.FromImage(abmpThree)

        agraThree.Clear(Color.White)
        ' The origin moves to the bitmap centre before the rotation, so the ellipse turns about
        ' the centre rather than the top-left corner.
        agraThree.TranslateTransform(abmpThree.Width / 2, abmpThree.Height / 2)
        ' The major axis starts along +x, which points east. A bearing of 0 rotates it by -90
        ' degrees so it points up (north), 90 leaves it east, and 45 gives -45 degrees, pointing
        ' to the upper right.
        agraThree.RotateTransform(-(90 - adAngleOfRotationInDegreesFromDueNorth))
        ' The rectangle is centred on the origin. With a diameter of 270 and a ratio of 0.5, it
        ' spans -135..135 across and -67.5..67.5 down, giving a 270 by 135 ellipse.
        agraThree.FillEllipse(abrush, CSng(-alDiameter / 2), CSng(-(alDiameter * adRatioOfMinorEllipseRadiusToMajorEllipseRadius) / 2), alDiameter, CSng(alDiameter * adRatioOfMinorEllipseRadiusToMajorEllipseRadius))

        If abDrawAxes Then

            ' The rotation is undone first and then the translation, which returns the transform
            ' to identity. The axes are then drawn in plain bitmap coordinates, unrotated.
            agraThree.RotateTransform(90 - adAngleOfRotationInDegreesFromDueNorth)
            agraThree.TranslateTransform(-abmpThree.Width / 2, -abmpThree.Height / 2)

            agraThree.DrawLine(apenForAxisDrawing, CSng(abmpThree.Width / 2), 0, CSng(abmpThree.Width / 2), abmpThree.Height)
            agraThree.DrawLine(apenForAxisDrawing, 0, CSng(abmpThree.Height / 2), abmpThree.Width, CSng(abmpThree.Height / 2))

        End If

        agraThree.Dispose()
        abrush.Dispose()
        apenForAxisDrawing.Dispose()

        ' The bitmap is assigned only after its Graphics object has been disposed, so drawing is
        ' finished before the box shows it.
        apbxThePicturebox.Image = abmpThree

        Exit Sub

ERROR_HANDLER:

        ' Records the error, disposes whichever drawing objects exist, and hands the caller a
        ' clone of the local report; the picture box is not updated on this path.
        aclsErrorsToTrap.SetMyErrorProperties(Err)
        If Not agraThree Is Nothing Then agraThree.Dispose()
        If Not abrush Is Nothing Then abrush.Dispose()
        If Not apenForAxisDrawing Is Nothing Then apenForAxisDrawing.Dispose()
        aclsErrorReport = aclsErrorsToTrap.Clone

        Exit Sub


    End Sub


    ''' <summary>
    ''' SetupThePictureStructureForDataViews fills the map structure, title, value range and point
    ''' arrays from the stored sample data. If the map has a form, the data are then drawn either in
    ''' the 3D viewer or by clsSpatialMapper on the current layer's polygon level. When TheForm is
    ''' Nothing, only the setup is done.
    ''' </summary>
    Public Sub DrawADataPlot(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adScreeningValue As Double, ByRef abViewThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)

        Dim aclsSADAConstants As clsSADAConstants
        Dim aclsRiskParameters As clsRiskParameters
        Dim aclsEcologicalRiskParameters As clsEcologicalRiskParameters
        Dim alDecisionFramework As Integer
        Dim asTitle As String
        Dim adMin As Double
        Dim adMax As Double
        Dim adRange As Double
        Dim abSpecifyUnitsForThisContaminant As Boolean
        Dim dAppropriateMultiplierToUnitStandardization As Double
        Dim dSmallestDataValue As Double
        Dim aclsSpatialMapper As clsSpatialMapper
        Dim aclsGeospatialParameters As clsGeospatialParameters
        Dim abGridVariableDoesContainValues() As Boolean
        Dim adGridVariable() As Double
        Dim lDummy As Integer = 0
        Dim aLayer As clsLayer
        Dim aPolygonLayer As clsPolygonLevel
        Dim aDB As DAO.Database
        Dim atheDataQueryTools As clsDataQueryTools
        Dim aclsElevationModels As colElevationModels
        Dim abMakingAllGridCells As Boolean
        Dim aclsGeospatialParameters2 As clsGeospatialParameters
        Dim lLayer As Integer

        aclsSADAConstants = New clsSADAConstants
        aclsRiskParameters = New clsRiskParameters
        aclsEcologicalRiskParameters = New clsEcologicalRiskParameters

        Err.Clear()

        Call SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRiskParameters, asTitle, adMin, adMax, aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, lDummy, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, adScreeningValue, lLayer, aclsGeospatialParameters2)

        ' True exactly when the data type recorded for this chemical is pooled sample data; any
        ' other type is plotted with values.
        aTheMap.DataArePlottedWithLocationOnly = aclsDataQueryTools.DataTypes(alChemicalID) = clsDataTypes.PooledSampleData

        If Not aTheMap.TheForm Is Nothing Then

            If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then

                aclsGeospatialParameters = New clsGeospatialParameters

                If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then

                    ' Builds a one-cell grid covering the data's bounding box. For example,
                    ' eastings 100..400 and northings 50..250 give an origin of (100, 50), a size
                    ' of 300 by 200, and 1 by 1 cells.
                    aclsGeospatialParameters.GridDefinition.Xbegin = aclsDataExtent.EastingMinimum
                    aclsGeospatialParameters.GridDefinition.Ybegin = aclsDataExtent.NorthingMinimum
                    aclsGeospatialParameters.GridDefinition.XSize = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
                    aclsGeospatialParameters.GridDefinition.YSize = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
                    aclsGeospatialParameters.GridDefinition.NumberOfX = 1
                    aclsGeospatialParameters.GridDefinition.NumberOfY = 1

                    ReDim adGridVariable(1)
                    ReDim abGridVariableDoesContainValues(1)

                    abGridVariableDoesContainValues(1) = False
                    ' The legend and engineering annotations are drawn on the map before the 3D
                    ' viewer call.
                    aTheMap.Legend.DrawLegend()
                    aTheMap.EngineeringAnnotations.DrawEngineeringAnnotations(aTheMap.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)


                    ' Sends the sample point values, include flags, coordinates and depths, the
                    ' stored elevation models and the site boundaries to the 3D viewer.
                    Call UseTheThreeDViewer(alPictureContent, aTheMap, False, aclsGeospatialParameters, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)

                End If

            Else

                aclsSpatialMapper = New clsSpatialMapper

                ' The 2D path draws onto the polygon level of the collection's current layer, so a
                ' current layer must be set.
                aclsSpatialMapper.DrawTheData(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)

                aclsSpatialMapper = Nothing

            End If

        End If

    End Sub
    ''' <summary>
    ''' Creates one visible, translated SADA result entry with draw width 1 and index 1, and adds it
    ''' to the collection with 1 as the second argument of Add.
    ''' </summary>
    Public Sub AddTheSADAResultToANewlyCreatedGISInternalsCollection(ByRef acolGISInternals As colGISInternals)

        Dim aGISInternal As clsGISInternal

        aGISInternal = New clsGISInternal

        aGISInternal.GISLayerType = aGISInternal.SADAResult
        aGISInternal.FileName = "\SADA Result"
        aGISInternal.ShowLayer = True
        aGISInternal.Translated = True
        aGISInternal.DrawWidth = 1
        aGISInternal.Index = 1

        acolGISInternals.Add(aGISInternal, 1)

    End Sub
    ''' <summary>
    ''' Follows the same 3D-or-2D path as DrawADataPlot, but reads coordinates from the
    ''' aclsStandardSampledData argument. It passes 0 for the label field and the ByRef layer-design
    ''' slot. The smallest-data-value local goes where DrawADataPlot passes the screening value.
    ''' Labels are switched off and values are always plotted.
    ''' </summary>
    Public Sub DrawASmoothedDataPlot(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef abThreeDimensional As Boolean, ByRef abViewThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef aclsStandardSampledData As clsStandardSampleData, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)

        Dim aclsSADAConstants As clsSADAConstants
        Dim aclsRiskParameters As clsRiskParameters
        Dim aclsEcologicalRiskParameters As clsEcologicalRiskParameters
        Dim alDecisionFramework As Integer
        Dim asTitle As String
        Dim dMaximumRadiusOfNeighbors As Double
        Dim lNumberOfAngularCategories As Integer
        Dim lMinimumNumberOfDataForValidEstimate As Integer
        Dim adMin As Double
        Dim adMax As Double
        Dim adRange As Double
        Dim abSpecifyUnitsForThisContaminant As Boolean
        Dim dAppropriateMultiplierToUnitStandardization As Double
        Dim dSmallestDataValue As Double
        Dim aclsSpatialMapper As clsSpatialMapper
        Dim aclsGeospatialParameters As clsGeospatialParameters
        Dim abGridVariableDoesContainValues() As Boolean
        Dim adGridVariable() As Double
        Dim aLayer As clsLayer
        Dim aPolygonLayer As clsPolygonLevel
        Dim aDB As DAO.Database
        Dim atheDataQueryTools As clsDataQueryTools
        Dim aclsElevationModels As colElevationModels
        Dim abMakingAllGridCells As Boolean
        Dim aclsGeospatialParameters2 As clsGeospatialParameters
        Dim lDummy As Integer = 0
        Dim lLayer As Integer


        aclsRiskParameters = New clsRiskParameters
        aclsEcologicalRiskParameters = New clsEcologicalRiskParameters

        Err.Clear()

        Call SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRiskParameters, asTitle, adMin, adMax, aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, aclsStandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, 0, aclsAnalysisTypes, 0, abThreeDimensional, aclsStandardSampledData.Easting, aclsStandardSampledData.Northing, aclsStandardSampledData.Depth, aclsStandardSampledData.Label, dSmallestDataValue, lLayer, aclsGeospatialParameters2)

        ' Set after the setup call, so these two values are the ones in force when the map is
        ' drawn.
        aTheMap.DataArePlottedWithLocationOnly = False
        aTheMap.ShowLabels = False

        If Not aTheMap.TheForm Is Nothing Then

            If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then

                aclsGeospatialParameters = New clsGeospatialParameters

                If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then

                    aclsGeospatialParameters.GridDefinition.Xbegin = aclsDataExtent.EastingMinimum
                    aclsGeospatialParameters.GridDefinition.Ybegin = aclsDataExtent.NorthingMinimum
                    aclsGeospatialParameters.GridDefinition.XSize = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
                    ' As in DrawADataPlot, this gives a single grid cell spanning the data extent,
                    ' so the 3D viewer gets the bounding box of the data.
                    aclsGeospatialParameters.GridDefinition.YSize = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
                    aclsGeospatialParameters.GridDefinition.NumberOfX = 1
                    aclsGeospatialParameters.GridDefinition.NumberOfY = 1

                    ReDim adGridVariable(1)
                    ReDim abGridVariableDoesContainValues(1)

                    abGridVariableDoesContainValues(1) = False
                    aTheMap.Legend.DrawLegend()
                    aTheMap.EngineeringAnnotations.DrawEngineeringAnnotations(aTheMap.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)


                    Call UseTheThreeDViewer(alPictureContent, aTheMap, False, aclsGeospatialParameters, aclsResultDocumentation.MapResult.PointValues, aclsStandardSampledData.Include, aclsStandardSampledData.Easting, aclsStandardSampledData.Northing, aclsStandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)

                End If

            Else

                aclsSpatialMapper = New clsSpatialMapper

                ' The map is drawn on the polygon level of the current layer;
                ' acolLayers.CurrentLayer must exist at this point.
                aclsSpatialMapper.DrawTheData(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)

                aclsSpatialMapper = Nothing

            End If

        End If

    End Sub

End Module
