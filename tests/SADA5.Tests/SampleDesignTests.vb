Option Strict Off
Option Explicit On
''' <summary>
''' Develop sample design: the Area of Concern Boundary design places its new samples on the edge
''' of the area whose nearest-neighbour map exceeds the decision goal.
''' </summary>
Public Class SampleDesignTests
    ''' <summary>
    ''' The Area of Concern Boundary design as the program runs it: Lead = 10 + easting on 6 x 5
    ''' locations, a row at each depth given ("" for none, else the depth and its comma), mapped on
    ''' 16 x 16 blocks of 5 from (10, 10) with the scheme and layers aSetUp chooses. The decision goal
    ''' is asked for; 60 is typed and OK pressed once the dialog is up. The error report comes back.
    ''' </summary>
    Private Function DesignAreaOfConcernBoundary(ByVal asHeader As String, ByVal asDepths() As String, ByVal alSamples As Integer, ByVal abCore As Boolean, ByVal aSetUp As Action(Of SADA5.clsGeospatialParameters)) As SADA5.clsErrorReport
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5design-" & Guid.NewGuid().ToString("N"))
        Dim lRows As New List(Of String) From {asHeader}
        For Each liX As Integer In New Integer() {10, 26, 42, 58, 74, 90}
            For Each liY As Integer In New Integer() {10, 30, 50, 70, 90}
                For Each lsDepth As String In asDepths
                    lRows.Add("Lead," & liX & "," & liY & "," & lsDepth & (10 + liX) & ",SO")
                Next
            Next
        Next
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", lRows)
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)

        Dim lParameters As SADA5.clsGeospatialParameters = SADA5.modGlobalVariables.gcolGeospatialParameters.Item(CStr(SADA5.modGlobalVariables.ChemicalID))
        aSetUp(lParameters)
        With lParameters.GridDefinition
            .Xbegin = 10 : .Ybegin = 10 : .XSize = 5 : .YSize = 5
            .NumberOfX = 16 : .NumberOfY = 16
        End With
        With SADA5.modGlobalVariables.gclsNewSampleDesignParameters
            .NewSampleDesignID = SADA5.clsSampleDesigns.AOCBoundaryDesign
            .NumberOfNewSamples = alSamples
            .TieBreaker = SADA5.clsSampleDesigns.BreakTieWithAdaptiveFill
            .CoreSample = abCore
        End With
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms
                                        If TypeOf lForm Is SADA5.frmUserDefinedDecisionCriteria AndAlso lForm.Visible Then
                                            lTimer.Stop()
                                            CType(lForm, SADA5.frmUserDefinedDecisionCriteria).txtUserDefinedDecisionCriteria.Text = "60"
                                            CType(lForm, SADA5.frmUserDefinedDecisionCriteria).cmdOK.PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        Dim lErrorReport As New SADA5.clsErrorReport
        With SADA5.modGlobalVariables.gclsNewSampleDesignParameters
            SADA5.modGeneralModeling.DevelopNewSampleMap(SADA5.modGlobalVariables.gclsStoredModelResults, SADA5.modGlobalVariables.gclsDataQueryTools, SADA5.modGlobalVariables.gbSADAFileHasHardData, SADA5.modGlobalVariables.gclsNewSampleDesignParameters, SADA5.modGlobalVariables.gcolGeospatialParameters, SADA5.modGlobalVariables.gclsRiskParameters, SADA5.modGlobalVariables.gcolVariographySets, SADA5.modGlobalVariables.gclsRemedialDesign, SADA5.modGlobalVariables.ChemicalID, SADA5.modGlobalVariables.gclsSiteBoundaries, False, False, SADA5.modGlobalVariables.gbContaminantIsRegisteredForCurrentAnalysis, SADA5.modGlobalVariables.glAnalysisIndexes, SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers, SADA5.modGlobalVariables.gclsDataQueryTools.ContaminantNames, SADA5.modGlobalVariables.gclsDataQueryTools.LogTransformed,
                .NumberOfSuccessfulNewSamples, .NewSampleEasting, .NewSampleNorthing, .NewSampleDepth, .CoreID, SADA5.modGlobalVariables.gclsAnalysisTypes, SADA5.modGlobalVariables.gclsEcologicalRiskParameters,
                lMain.StatusBar1, .CurrentMARSSIMSampleDesign, lErrorReport, SADA5.modGlobalVariables.gcolHTMLReports.CurrentHtmlReport(), New SADA5.frmAdvancedProgress, New SADA5.clsSADAConstants, False, SADA5.modGlobalVariables.gcolInformationSets.PrimaryInformationSet, SADA5.modGlobalVariables.gcolResultDocuments.Item("13"), SADA5.modGlobalVariables.gclsColorPreferencesForVariousItems)
        End With
        lTimer.Stop()
        Return lErrorReport
    End Function

    <Fact>
    Public Sub AreaOfConcernBoundarySamplesLieOnThePlantedBoundary()
        ' Lead = 10 + easting on 6 x 5 locations: above the goal 60 east of x = 50.
        Dim lErrorReport As SADA5.clsErrorReport = DesignAreaOfConcernBoundary("Name,Easting,Northing,Value,Media", New String() {""}, 5, False, Sub(p) p.ChosenInterpolationScheme = SADA5.clsGeospatialConstants.NearestNeighbor)
        With SADA5.modGlobalVariables.gclsNewSampleDesignParameters
            Assert.Equal(0, lErrorReport.ErrorID)
            Assert.Equal(5, .NumberOfSuccessfulNewSamples)
            ' Blocks of 5 from x = 10: the last block west of the edge is centred at 47.5, the
            ' first east of it (52.5) is nearest to a sample above 60.
            For liSample As Integer = 1 To 5
                Assert.Equal(47.5, .NewSampleEasting(liSample), 6)
            Next
            Assert.True(.NewSampleNorthing.Skip(1).Distinct().Count() = 5, "two samples share a place")
        End With
    End Sub

    <Fact>
    Public Sub AnAreaOfConcernBoundaryCoreOnANaturalNeighbourMapTakesEachLayer()
        ' The boundary design above on two layers (Lead = 10 + easting at depths 5 and 15) mapped by
        ' natural neighbour, scheme 5, which is not estimated again: one core, a location per layer.
        Dim lLayers As SADA5.colLayer = Nothing
        Dim lErrorReport As SADA5.clsErrorReport = DesignAreaOfConcernBoundary("Name,Easting,Northing,Depth,Value,Media", New String() {"5,", "15,"}, 1, True,
            Sub(p)
                lLayers = SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers
                lLayers.Create(New Double() {0, 0, 10}, New Double() {0, 10, 20}, New SADA5.clsPolygonLevel(2) {}, New Boolean() {False, True, True}, 1)
                p.Layers = lLayers
                p.ChosenInterpolationScheme = SADA5.clsGeospatialConstants.NaturalNeighbor
            End Sub)
        With SADA5.modGlobalVariables.gclsNewSampleDesignParameters
            Assert.True(lErrorReport.ErrorID = 0, lErrorReport.ErrorDescription)
            Assert.Equal(1, .NumberOfSuccessfulNewSamples)
            Assert.Equal(New Double() {0, lLayers.Item("1").VerticalInterpolationPoint, lLayers.Item("2").VerticalInterpolationPoint}, .NewSampleDepth)
        End With
    End Sub

    <Fact>
    Public Sub AdaptiveFillPlacesItsSampleInTheOnlyInterpolatedLayer()
        ' Two layers, the upper one not interpolated: the new sample must lie in the lower one.
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5design-" & Guid.NewGuid().ToString("N"))
        Dim lRows As New List(Of String) From {"Name,Easting,Northing,Value,Media"}
        For Each liX As Integer In New Integer() {10, 26, 42, 58, 74, 90}
            For Each liY As Integer In New Integer() {10, 30, 50, 70, 90}
                lRows.Add("Lead," & liX & "," & liY & "," & (10 + liX) & ",SO")
            Next
        Next
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", lRows)
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)

        Dim lLayers As SADA5.colLayer = SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers
        lLayers.Create(New Double() {0, 0, 10}, New Double() {0, 10, 20}, New SADA5.clsPolygonLevel(2) {}, New Boolean() {False, False, True}, 1)
        With SADA5.modGlobalVariables.gcolGeospatialParameters.Item(CStr(SADA5.modGlobalVariables.ChemicalID))
            .Layers = lLayers
            .GridDefinition.Xbegin = 10 : .GridDefinition.Ybegin = 10 : .GridDefinition.XSize = 5 : .GridDefinition.YSize = 5
            .GridDefinition.NumberOfX = 16 : .GridDefinition.NumberOfY = 16
        End With
        With SADA5.modGlobalVariables.gclsNewSampleDesignParameters
            .NewSampleDesignID = SADA5.clsSampleDesigns.AdaptiveFill
            .NumberOfNewSamples = 1
            .TieBreaker = SADA5.clsSampleDesigns.BreakTieWithAdaptiveFill
            .CoreSample = False
            .UseMinimumSeparationCriteria = False
        End With
        Dim lErrorReport As New SADA5.clsErrorReport
        With SADA5.modGlobalVariables.gclsNewSampleDesignParameters
            SADA5.modGeneralModeling.DevelopNewSampleMap(SADA5.modGlobalVariables.gclsStoredModelResults, SADA5.modGlobalVariables.gclsDataQueryTools, SADA5.modGlobalVariables.gbSADAFileHasHardData, SADA5.modGlobalVariables.gclsNewSampleDesignParameters, SADA5.modGlobalVariables.gcolGeospatialParameters, SADA5.modGlobalVariables.gclsRiskParameters, SADA5.modGlobalVariables.gcolVariographySets, SADA5.modGlobalVariables.gclsRemedialDesign, SADA5.modGlobalVariables.ChemicalID, SADA5.modGlobalVariables.gclsSiteBoundaries, False, False, SADA5.modGlobalVariables.gbContaminantIsRegisteredForCurrentAnalysis, SADA5.modGlobalVariables.glAnalysisIndexes, lLayers, SADA5.modGlobalVariables.gclsDataQueryTools.ContaminantNames, SADA5.modGlobalVariables.gclsDataQueryTools.LogTransformed,
                .NumberOfSuccessfulNewSamples, .NewSampleEasting, .NewSampleNorthing, .NewSampleDepth, .CoreID, SADA5.modGlobalVariables.gclsAnalysisTypes, SADA5.modGlobalVariables.gclsEcologicalRiskParameters,
                lMain.StatusBar1, .CurrentMARSSIMSampleDesign, lErrorReport, SADA5.modGlobalVariables.gcolHTMLReports.CurrentHtmlReport(), New SADA5.frmAdvancedProgress, New SADA5.clsSADAConstants, False, SADA5.modGlobalVariables.gcolInformationSets.PrimaryInformationSet, SADA5.modGlobalVariables.gcolResultDocuments.Item("13"), SADA5.modGlobalVariables.gclsColorPreferencesForVariousItems)
            Assert.Equal(0, lErrorReport.ErrorID)
            Assert.Equal(1, .NumberOfSuccessfulNewSamples)
            Assert.Equal(lLayers.Item("2").VerticalInterpolationPoint, .NewSampleDepth(1), 6)
        End With
    End Sub

    <Theory>
    <InlineData(SADA5.clsSampleDesigns.HotSpotSearchWithUnknownHotSpot)>
    <InlineData(SADA5.clsSampleDesigns.HotSpotSearchCalculateProbability)>
    Public Sub TheHotSpotDesignReportListsTheGridsYLength(ByVal alDesign As Integer)
        ' A hot spot search on a given 20 by 10 grid: the report lists the grid's own Y length.
        Dim lParameters As New SADA5.clsSampleDesignParameters
        lParameters.NewSampleDesignID = alDesign
        lParameters.TwoDimensionalEllipgridParameters.XLength = 20
        lParameters.TwoDimensionalEllipgridParameters.YLength = 10
        Dim lDocumentation As New SADA5.clsResultDocumentation("", "")
        lDocumentation.AddSamplingDesignParameters(lParameters)
        Assert.Contains("<td>Y Length</td>" & ChrW(13) & "<td>10</td>", lDocumentation.SampleDesign)
    End Sub

    <Fact>
    Public Sub ASampleSixFromTheCentreOfA10By10By5EllipsoidIsMostlyHit()
        ' The 3D hot spot search about the origin: the sample is outside only when the short axis
        ' turns to within |cos| 0.77 of it, about 16 runs in 100.
        Dim lLayers As New SADA5.colLayer
        Dim lLayer As New SADA5.clsLayer
        lLayer.ZOrder = 1 : lLayer.ZMinimum = -10 : lLayer.ZMaximum = 10 : lLayer.Interpolate = True
        lLayers.AddExistingLayer(lLayer)
        Dim ldProbability, ldAverage As Double
        SADA5.modGeneralModeling.Simulate3DEllipses(New Double() {0, 0}, New Double() {0, 0}, New Double() {0, 6}, 400, 10, 10, 5, 0, 0, 0, 0, 0, 0, ldProbability, ldAverage, lLayers, 0)
        Assert.InRange(ldProbability, 0.7, 1.0)
    End Sub

    <Fact>
    Public Sub ALayerWithThicknessReportsItsTotalsAsVolumes()
        ' One layer 2 thick over a 10 by 5 site.
        Dim lLayers As New SADA5.colLayer
        lLayers.Create(New Double() {0, 0}, New Double() {0, 2}, New SADA5.clsPolygonLevel(1) {}, New Boolean() {False, False}, 1)
        lLayers.SiteBoundary.EastingMaximum = 10 : lLayers.SiteBoundary.NorthingMaximum = 5
        Dim ldIncluded(), ldExcluded(), ldTotal() As Double
        Dim ldTotalExcluded, ldSite, ldTotalIncluded As Double
        Dim lbBoth, lbArea, lbVolume As Boolean
        SADA5.modGeneralModeling.GenerateAreaAndVolumeEstimatesForAllPolygonsAndLayers(lLayers, ldIncluded, ldExcluded, ldTotal, ldTotalExcluded, ldSite, ldTotalIncluded, lbBoth, lbArea, lbVolume, 0.001)
        Assert.True(lbVolume)
        Assert.Equal(100.0, ldSite)
    End Sub

    <Fact>
    Public Sub TwoNewSamplesNearOneNodeLowerTheQualifyingCountOnce()
        ' Nodes centred at x = 5, 15 and 25; new samples at x = 4 and 6 are within 3 of the first.
        Dim lParameters As New SADA5.clsGeospatialParameters
        With lParameters.GridDefinition
            .NumberOfX = 3 : .NumberOfY = 1 : .Xbegin = 0 : .Ybegin = 0 : .XSize = 10 : .YSize = 10
        End With
        Dim lLayer As New SADA5.clsLayer
        lLayer.ZOrder = 1 : lLayer.ZMaximum = 10
        lParameters.Layers.AddExistingLayer(lLayer)
        Dim lbQualified() As Boolean = {False, True, True, True}
        Dim liCount As Integer = 3
        SADA5.modGeneralModeling.IdentifyNewlyDisqualifiedNodes(lParameters, lbQualified, New Double() {0, 4, 6}, New Double() {0, 5, 5}, New Double() {0, 5, 5}, True, 3, liCount, New SADA5.clsErrorReport)
        Assert.Equal(2, liCount)
        Assert.Equal(New Boolean() {False, False, True, True}, lbQualified)
    End Sub

    <Fact>
    Public Sub DrawingFiveNodesFromTwoDrawsBothAndEnds()
        ' Two nodes with estimates and five asked for: both are drawn, then the draw stops.
        Dim lParameters As New SADA5.clsGeospatialParameters
        With lParameters.GridDefinition
            .NumberOfX = 2 : .NumberOfY = 1 : .Xbegin = 0 : .Ybegin = 0 : .XSize = 10 : .YSize = 10
        End With
        Dim lLayer As New SADA5.clsLayer
        lLayer.ZOrder = 1 : lLayer.ZMaximum = 10
        lParameters.Layers.AddExistingLayer(lLayer)
        Dim ldX(0), ldY(0), ldZ(0), ldV(0) As Double
        Dim lDraw As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() SADA5.modGeneralModeling.RandomlyDrawNodesFromAGrid(5, New Double() {0, 7, 9}, New Boolean() {False, True, True}, lParameters, ldX, ldY, ldZ, ldV, New SADA5.clsErrorReport))
        Assert.True(lDraw.Wait(20000), "the draw does not end")
        Assert.Equal(New Double() {0, 7, 9}, ldV.OrderBy(Function(d) d).ToArray())
    End Sub

    <Fact>
    Public Sub TheEllipticalGridCheckPassesAYLengthAndARatioBesideASquareGrid()
        ' A square grid, a Y length of 5 and a ratio of .5: the check passes, reading the grid
        ' type by its place in the list, not the word Square as a number, and the ratio as 0.5.
        With SADA5.frmStepSampleDesign.DefInstance
            .cmbxGridType.Items.AddRange(New Object() {"Square", "Triangle", "Rectangle"})
            .cmbxGridType.SelectedIndex = 0
            .txtbxYLength.Text = "5"
            .txtbxRatio.Text = ".5"
        End With
        Dim lbProceed As Boolean = True
        Assert.Equal("", CloseMessageBoxes(Sub() SADA5.modTwoDEllipGridFunctions.CheckForm(lbProceed)))
        Assert.True(lbProceed)
    End Sub

    <Fact>
    Public Sub ABlankHotSpotShapeLeavesTheHotSpotUndefined()
        ' A randomly placed hot spot of area 100 whose shape box is left blank.
        Dim lGrid As New SADA5.clsElipGrid
        With SADA5.frmStepSampleDesign.DefInstance
            .rbtnRandom.Checked = True
            .rbtnShapeArea.Checked = True
            .txtbxHotSpotArea.Text = "100"
            .txtbxHotSpotShape.Text = ""
            .HalfwayLoadTwoDEllipgridParameters(lGrid, -999)
        End With
        Assert.False(lGrid.HotSpotDef)
    End Sub

    <Fact>
    Public Sub EachNonDetectDesignInTheListRunsTheDesignItNames()
        ' Non-detect data are offered Judgmental and the simple Area of Concern Boundary.
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5design-" & Guid.NewGuid().ToString("N"))
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,10,10,20,SO", "Lead,90,90,100,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        Dim lStep As SADA5.frmStepSampleDesign = SADA5.modGlobalVariables.gclsStepForms.ChooseSampleDesign
        lStep.PopulateSampleDesignComboBox(False, SADA5.modGlobalVariables.glComboIndexToSampleDesignIDMapping, SADA5.clsSADAConstants.NONDETECT, 0, 0, 1, New SADA5.clsSADAConstants)
        Assert.Equal(SADA5.clsSampleDesigns.SimpleAOCBoundaryDesign, SADA5.modGlobalVariables.glComboIndexToSampleDesignIDMapping(lStep.cmbSampleDesigns.Items.IndexOf("Area of Concern Boundary (simple)")))
    End Sub
End Class
