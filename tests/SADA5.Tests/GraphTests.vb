Option Strict Off
Option Explicit On
''' <summary>
''' The map viewer's graphs: Statistics > Show Histogram on a workspace of known values, imported
''' from the command line (dfe), and the vertical profiles shown beside the map.
''' </summary>
Public Class GraphTests
    Private ReadOnly msFolder As String = Path.Combine(Path.GetTempPath(), "sada5graph-" & Guid.NewGuid().ToString("N"))

    ''' <summary>Whether a pixel within one of the graph point (x, y) is dark in the drawn picture.</summary>
    Private Shared Function DarkAt(ByVal aGraph As SADA5.clsGraphStructure, ByVal ax As Double, ByVal ay As Double) As Boolean
        Dim lPoint() As PointF = {New PointF(CSng(ax), CSng(ay))}
        aGraph.MatrixUsedToFlipAndScaleGraphicsCanvas.TransformPoints(lPoint)
        For lX As Integer = CInt(lPoint(0).X) - 1 To CInt(lPoint(0).X) + 1
            For lY As Integer = CInt(lPoint(0).Y) - 1 To CInt(lPoint(0).Y) + 1
                Dim lColor As Color = aGraph.PictureBoxBitmap.GetPixel(lX, lY)
                If CInt(lColor.R) + lColor.G + lColor.B < 300 Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub HistogramBarsHoldTheirIntervalsAndTicksStandAtTheirValues()
        ' Nine values over 0..9, three of them tied at the maximum: ten bins start 1 apart, so the
        ' nine intervals [0,1) .. [8,9] hold 1, 2, 3, 0, 0, 0, 0, 0 and 3 values, and the tenth bin,
        ' which starts at the maximum, none.
        Dim lsFile As String = ImportedWorkspace(msFolder, "lead.sda", New String() {"Name,Easting,Northing,Value", "Lead,10,10,0", "Lead,20,10,1", "Lead,30,10,1.5", "Lead,10,20,2", "Lead,20,20,2.5", "Lead,30,20,2.9", "Lead,10,30,9", "Lead,20,30,9", "Lead,30,30,9"}, "Lead")
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        lMain.ShowHistogramMenu_Click(Nothing, EventArgs.Empty)

        Dim lGraph As SADA5.clsGraphStructure = SADA5.modGlobalVariables.TheGraph
        Dim lCounts(9) As Integer
        For i As Integer = 1 To 10
            lCounts(i - 1) = CInt(lGraph.YValues(1, i))
        Next
        Assert.Equal(New Integer() {1, 2, 3, 0, 0, 0, 0, 0, 3, 0}, lCounts)

        ' Tick i of n stands i/n of the way from the plot origin to the axis end: the x ticks below
        ' the x axis, the y ticks left of the y axis.
        With lGraph
            For i As Integer = 0 To .NumberOfTickMarks
                Assert.True(DarkAt(lGraph, .PlotOriginInGraphicsCoordinates.X + (.MaximumXInGraphicsCoordinates - .PlotOriginInGraphicsCoordinates.X) * i / .NumberOfTickMarks, .XAxisTickStartVerticalPosition - .XAxisTickMarkSize / 4), "x tick " & i)
                Assert.True(DarkAt(lGraph, .PlotOriginInGraphicsCoordinates.X - .YAxisTickMarkSize / 4, .PlotOriginInGraphicsCoordinates.Y + (.MaximumYInGraphicsCoordinates - .PlotOriginInGraphicsCoordinates.Y) * i / .NumberOfTickMarks), "y tick " & i)
            Next
        End With
    End Sub

    <Fact>
    Public Sub TheMapKeepsItsCoordinatesAfterTheVerticalProfiles()
        ' Two boreholes: Show All Vertical Profiles (picture 53) over the data plot, its modal form
        ' closed; a point of the map viewer then reads the same map coordinates as before.
        Dim lsFile As String = ImportedWorkspace(msFolder, "bores.sda", New String() {"Name,Easting,Northing,Depth,Value", "Lead,0,0,0,1", "Lead,0,0,3,2", "Lead,100,100,0,3", "Lead,100,100,3,4"}, "Lead")
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        lMain.InitiateMajorMappingFunctions(SADA5.clsPictureTypes.DataPlot, Nothing, SADA5.modGlobalVariables.gcolResultDocuments.TemporaryLogFile, SADA5.modGlobalVariables.glPreviousPictureContent)
        Dim lBox As PictureBox = SADA5.modGlobalVariables.gfrmGraphicsViewer.GraphicsPicturebox
        Dim lScreen As Point = lBox.PointToScreen(New Point(lBox.Width \ 2, lBox.Height \ 2))
        Dim lBefore, lAfter As PointF
        SADA5.modGlobalVariables.TheMap.ConvertScreenXYCoordinatesToMapCoordinates(lScreen, lBefore)
        Assert.InRange(lBefore.X, 1.0F, 99.0F)

        Dim lTimer As New Timer With {.Interval = 500}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms
                                        If TypeOf lForm Is SADA5.frmAuxiliaryGraphics Then lForm.Close() : Exit For
                                    Next
                                End Sub
        lTimer.Start()
        lMain.InitiateMajorMappingFunctions(SADA5.clsPictureTypes.MultipleVerticalProfilePlot, Nothing, SADA5.modGlobalVariables.gcolResultDocuments.TemporaryLogFile, SADA5.modGlobalVariables.glPreviousPictureContent)
        lTimer.Stop()
        SADA5.modGlobalVariables.TheMap.ConvertScreenXYCoordinatesToMapCoordinates(lScreen, lAfter)
        Assert.Equal(lBefore, lAfter)
    End Sub

    <Fact>
    Public Sub AProfilePrintsItsGraphBesideItsLegendAsDrawn()
        ' Show All Vertical Profiles, the profile window's Print button, OK once the dialog is
        ' drawn: the page holds the window's graph with its legend on its right, pixel for pixel,
        ' nothing of the dialog over them. The picture is handed on before the printer is asked,
        ' which a machine with no printer refuses.
        Dim lsFile As String = ImportedWorkspace(msFolder, "print.sda", New String() {"Name,Easting,Northing,Depth,Value", "Lead,0,0,0,1", "Lead,0,0,3,2", "Lead,100,100,0,3", "Lead,100,100,3,4"}, "Lead")
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        lMain.InitiateMajorMappingFunctions(SADA5.clsPictureTypes.DataPlot, Nothing, SADA5.modGlobalVariables.gcolResultDocuments.TemporaryLogFile, SADA5.modGlobalVariables.glPreviousPictureContent)
        Dim lProfiles As SADA5.frmAuxiliaryGraphics = Nothing
        CloseMessageBoxes(Sub() lMain.InitiateMajorMappingFunctions(SADA5.clsPictureTypes.MultipleVerticalProfilePlot, Nothing, SADA5.modGlobalVariables.gcolResultDocuments.TemporaryLogFile, SADA5.modGlobalVariables.glPreviousPictureContent),
                          Function(lForm)
                              If Not TypeOf lForm Is SADA5.frmAuxiliaryGraphics Then Return False
                              lProfiles = CType(lForm, SADA5.frmAuxiliaryGraphics)
                              CloseMessageBoxes(Sub()
                                                    Try
                                                        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lProfiles.ToolBar1, New Object() {New ToolBarButtonClickEventArgs(lProfiles.btnPrint)})
                                                    Catch ex As TargetInvocationException When TypeOf ex.InnerException Is System.Drawing.Printing.InvalidPrinterException
                                                    End Try
                                                End Sub,
                                                Function(lDialog)
                                                    If lDialog.Text <> "Print" Then Return False
                                                    lDialog.Refresh()
                                                    lDialog.AcceptButton.PerformClick()
                                                    Return True
                                                End Function)
                              lProfiles.Close()
                              Return True
                          End Function)

        Dim lPage As Bitmap = CType(GetType(SADA5.modPrint).GetField("mCurrentBitMapPage", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Bitmap)
        Dim lGraph As Bitmap = lProfiles.mTwoDViewerBitmap
        Assert.Equal(lGraph.Width + lProfiles.mLegendBitmap.Width, lPage.Width)
        For lY As Integer = 0 To lPage.Height - 1
            For lX As Integer = 0 To lPage.Width - 1
                Dim lDrawn As Color = If(lX < lGraph.Width, lGraph.GetPixel(lX, lY), lProfiles.mLegendBitmap.GetPixel(lX - lGraph.Width, lY))
                If lPage.GetPixel(lX, lY).ToArgb() <> lDrawn.ToArgb() Then Assert.True(False, "pixel " & lX & "," & lY)
            Next
        Next
    End Sub

    <Fact>
    Public Sub YAxisLabelsTurnedEitherWayByTheSameAngleTakeTheSameRoom()
        ' The histogram's y tick labels turned by 45 and by -45 degrees have the same footprint, so
        ' they stand as far left of the y ticks either way.
        Dim lsFile As String = ImportedWorkspace(msFolder, "turned.sda", New String() {"Name,Easting,Northing,Value", "Lead,10,10,0", "Lead,20,10,1", "Lead,30,10,1.5", "Lead,10,20,2", "Lead,20,20,2.5", "Lead,30,20,2.9", "Lead,10,30,9", "Lead,20,30,9", "Lead,30,30,9"}, "Lead")
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        Dim ldRoom(1) As Double
        For i As Integer = 0 To 1
            lMain.ShowHistogramMenu_Click(Nothing, EventArgs.Empty)
            SADA5.modGlobalVariables.gcolAxisFormats.Item(CStr(SADA5.modGlobalVariables.glPictureContent)).YAxisLabelRotation = If(i = 0, 45.0, -45.0)
            lMain.ShowHistogramMenu_Click(Nothing, EventArgs.Empty)
            lMain.ShowHistogramMenu_Click(Nothing, EventArgs.Empty)
            With SADA5.modGlobalVariables.TheGraph
                ldRoom(i) = .YAxisTickStartHorizontalPosition - .YAxisLabelsHorizontalPosition
            End With
            lMain.ShowHistogramMenu_Click(Nothing, EventArgs.Empty)
        Next
        Assert.Equal(ldRoom(0), ldRoom(1), 6)
    End Sub

    <Fact>
    Public Sub TheCoAnalytePlotPairsTheHelpersSamplesWithTheSamplesAtTheSamePlaces()
        ' Lead and Zinc sampled at the same three places, Zinc = 2 Lead + 1: the co-analyte plot
        ' (picture 47) merges Zinc's samples onto Lead's, three pairs on a straight line.
        Dim lsFile As String = ImportedWorkspace(msFolder, "pairs.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,0,0,1,SO", "Lead,10,0,2,SO", "Lead,0,10,4,SO", "Zinc,0,0,3,SO", "Zinc,10,0,5,SO", "Zinc,0,10,9,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        Dim lLead As Integer = Array.IndexOf(SADA5.modGlobalVariables.gclsDataQueryTools.ContaminantNames, "Lead")
        Dim lPrimary As New SADA5.clsInformationSet
        SADA5.modDatabaseOperations.LoadANewContaminant(SADA5.modGlobalVariables.gclsDataQueryTools, lLead, False, 0, Nothing, New SADA5.clsDataSpatialExtent, SADA5.modGlobalVariables.gclsStoredModelResults, lPrimary)
        Dim lParameters As New SADA5.clsGeospatialParameters
        lParameters.CoAnalyteUnderAssessment = Array.IndexOf(SADA5.modGlobalVariables.gclsDataQueryTools.ContaminantNames, "Zinc")
        lParameters.SpatialToleranceForCovariates = 0.5
        Dim lPairs(,) As Double = Nothing
        Dim lErrorReport As New SADA5.clsErrorReport
        SADA5.modGeneralModeling.DevelopAnalyteAndCoAnalytePlot(lLead, SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers, lPairs, SADA5.modGlobalVariables.gclsDataQueryTools, lParameters, lErrorReport, lPrimary, SADA5.modGlobalVariables.gclsStoredModelResults, New SADA5.frmAdvancedProgress, New SADA5.clsResultDocumentation("", ""))
        Assert.Equal(0, lErrorReport.ErrorID)
        For i As Integer = 1 To 3
            Assert.Equal(2 * lPairs(1, i) + 1, lPairs(2, i))
        Next
        Assert.Equal(3, lParameters.BivariateAssessment.NumberOfRealDataPairsForCoAnalyteUnderAssessment)
        Assert.Equal(1.0, lParameters.BivariateAssessment.PearsonR, 6)
    End Sub

    <Fact>
    Public Sub AVerticalPictureBoxValueTurnsBackOverTheVerticalRange()
        ' Under scale to unity the vertical range 0 to 20 lies on the locations 40 to 340, the
        ' horizontal range 100 to 200: location 115 turns back to 5, below 40 to 0.
        Dim lGraph As New SADA5.clsGraphStructure
        With lGraph
            .VerticalPlotMinimum = 0 : .VerticalPlotMaximum = 20
            .HorizontalPlotMinimum = 100 : .HorizontalPlotMaximum = 200
            .YLocationOfMinimumYValue = 40 : .YLocationOfMaximumYValue = 340
            .ScaleToUnity = True
            Assert.Equal(5.0, .BackTransformYUnderScaleToUnity(115.0), 6)
            Assert.Equal(0.0, .BackTransformYUnderScaleToUnity(10.0))
        End With
    End Sub

    <Fact>
    Public Sub ARealPointGoesToTheScreenWhereTheMouseReadsItBack()
        ' A 400 pixel high box, the plot 0 to 10 across 50 to 450 and 0 to 30 up 40 to 340: real
        ' (5, 20) stands at graph (250, 240), 160 pixels below the box's top, and reads back.
        Dim lBox As New PictureBox With {.Size = New Size(500, 400)}
        Dim lGraph As New SADA5.clsGraphStructure With {.PictureBox = lBox, .HorizontalPlotMaximum = 10, .YAxisHorizontalPosition = 50, .MaximumXInGraphicsCoordinates = 450, .VerticalPlotMaximum = 30, .XAxisVerticalPosition = 40, .MaximumYInGraphicsCoordinates = 340}
        Dim lScreen As Point
        Dim lBack As PointF
        lGraph.TranslateRealWorldCoordinatesIntoScreenCoordinates(New PointF(5, 20), lScreen)
        Assert.Equal(lBox.PointToScreen(New Point(250, 160)), lScreen)
        lGraph.TranslateScreenCoordinatesIntoRealWorldCoordinates(lScreen, lBack)
        Assert.Equal(New PointF(5, 20), lBack)
    End Sub

    <Fact>
    Public Sub AFixedGraphLegendLabelsItsTooHighBoxWithThePlotMaximum()
        ' A legend fixed at 0 to 5 on a plot that runs to 10, then to 20: the too-high box is
        ' labelled 10, then 20, so the two legends differ.
        Dim lDrawn(1) As Bitmap
        For i As Integer = 0 To 1
            lDrawn(i) = New Bitmap(100, 200)
            Dim lLegend As New SADA5.clsLegend With {.LegendPictureBox = New PictureBox With {.Size = New Size(100, 200)}, .LegendCanvas = Graphics.FromImage(lDrawn(i)), .FixedContinuousLegend = True, .FixedContinuousLegendMaximum = 5}
            With lLegend.LegendPositionData
                .LegendBorderLeft = 5 : .LegendBorderRight = 30 : .LegendGradientBottom = 10 : .LegendGradientTop = 130
                .LegendTickLabelLeft = 40 : .LegendFixedUpperLimitBottom = 130 : .LegendFixedUpperLimitTop = 170
            End With
            Dim lGraph As New SADA5.clsGraphStructure With {.Legend = lLegend, .LegendCanvas = lLegend.LegendCanvas, .AxisFormat = New SADA5.clsAxisFormats, .DrawLegendTickMarks = True, .VerticalPlotMaximum = 10 * (i + 1)}
            lGraph.AxisFormat.CreateLegendAxisFontByPropertyValues("Arial", 10, 0)
            lGraph.MatrixUsedToFlipAndScaleLegendGraphicsCanvas = New Drawing2D.Matrix(1, 0, 0, -1, 0, 200)
            lLegend.DrawLegendForGraphStructures(lGraph)
        Next
        Dim lbSame As Boolean = True
        For lY As Integer = 0 To 199
            For lX As Integer = 0 To 99
                If lDrawn(0).GetPixel(lX, lY) <> lDrawn(1).GetPixel(lX, lY) Then lbSame = False
            Next
        Next
        Assert.False(lbSame)
    End Sub

    <Fact>
    Public Sub AScenarioInATitleWithNoRiskParametersIsLeftEmpty()
        ' A main title "Risk |Scenario|" on a graph drawn without a human health scenario reads
        ' "Risk ", as the other risk tokens do.
        Assert.Equal("Risk ", SADA5.modGraphicFunctionsLibrary.ResultingTitle("Risk |Scenario|", 6, SADA5.clsPictureTypes.HistogramPlot, False))
    End Sub
End Class
