Option Strict Off
Option Explicit On
''' <summary>
''' Calculate cost vs cleanup (General analysis, sampled data, block scale): the cost map routine
''' estimates the contaminant on the grid and prices the blocks above each cleanup goal. At site
''' scale the blocks are cleaned highest first while the site average falls; on a stored model the
''' goals span the model's own blocks.
''' </summary>
Public Class CostCurveTests
    <Fact>
    Public Sub TheCostCurvePricesTheBlocksAboveEachGoal()
        ' Lead 1, 2, 3 and 4 at the centres of a 2 x 2 grid of 10-unit blocks.
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5cost-" & Guid.NewGuid().ToString("N"))
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,0,0,1,SO", "Lead,10,0,2,SO", "Lead,0,10,3,SO", "Lead,10,10,4,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)

        With SADA5.modGlobalVariables.gclsDataQueryTools
            Dim lLead As Integer = Array.IndexOf(.ContaminantNames, "Lead")
            ' Nearest neighbour on the 2 x 2 grid; block scale; 10 a unit of contaminated media.
            With SADA5.modGlobalVariables.gcolGeospatialParameters(CStr(lLead))
                .ChosenInterpolationScheme = SADA5.clsGeospatialConstants.NearestNeighbor
                .GridDefinition.NumberOfX = 2 : .GridDefinition.NumberOfY = 2 : .GridDefinition.Xbegin = -5 : .GridDefinition.Ybegin = -5 : .GridDefinition.XSize = 10 : .GridDefinition.YSize = 10
                .Layers = SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers
            End With
            With SADA5.modGlobalVariables.gclsRemedialDesign
                .DecisionFrameworkScale = SADA5.clsGeospatialConstants.BlockScale
                .CostingInformation.CostLineResolution = 5
                ReDim .CostingInformation.CostPerContaminatedUnit(lLead) : ReDim .CostingInformation.CostPerOverBurdenUnit(lLead)
                .CostingInformation.CostPerContaminatedUnit(lLead) = 10 : .CostingInformation.CostPerOverBurdenUnit(lLead) = 2
            End With
            Dim lInclude(4) As Boolean
            Dim lErrorReport As New SADA5.clsErrorReport
            Dim lbOk As Boolean
            SADA5.modGeneralModeling.DevelopCostEffectivenessMap(SADA5.modGlobalVariables.gclsStoredModelResults, SADA5.modGlobalVariables.gclsDataQueryTools, SADA5.modGlobalVariables.gclsAnalysisTypes, SADA5.modGlobalVariables.gclsRiskParameters, SADA5.modGlobalVariables.gclsRemedialDesign, SADA5.modGlobalVariables.gclsEcologicalRiskParameters, .NumberOfMediaContaminants(.MediaData.MediaId),
                .MediaTypeContaminantArray, SADA5.modGlobalVariables.glAnalysisIndexes, SADA5.modGlobalVariables.gbContaminantIsRegisteredForCurrentAnalysis, .NumberOfContaminants, lLead, "Lead", False, SADA5.modGlobalVariables.gcolGeospatialParameters, lInclude,
                SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers, False, SADA5.modGlobalVariables.gcolVariographySets, .LogTransformed, .ContaminantNames, .ContaminantIsIncluded, lMain.StatusBar1, lbOk,
                SADA5.modGlobalVariables.gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, lErrorReport, New SADA5.frmAdvancedProgress, SADA5.modGlobalVariables.gcolInformationSets.PrimaryInformationSet, New SADA5.clsResultDocumentation("", ""))
            Assert.Equal(0, lErrorReport.ErrorID)
            Assert.True(lbOk)
        End With
        ' Goals from just under the lowest estimate (0.99) to the highest (4) in four steps; each
        ' block above a goal costs 10 x 100.
        With SADA5.modGlobalVariables.gclsRemedialDesign.CostingInformation
            Assert.Equal(0.99, .CostIntervals(1), 9)
            Assert.Equal(4.0, .CostIntervals(5), 9)
            Assert.Equal(4000.0, .TotalCost(1), 6)
            Assert.Equal(2000.0, .TotalCost(3), 6)
            Assert.Equal(0.0, .TotalCost(5), 6)
        End With
    End Sub

    <Fact>
    Public Sub TheSiteScaleCleanupStopsOnceTheSiteAverageRisesAgain()
        ' Four 10-unit blocks of 10, 8, 3 and 1, each cleaned to 4, goal 3.1: the site average falls
        ' from 5.5 to 4 and 3 as the 10, 8 and 3 are judged; cleaning the 3 as well would raise it to
        ' 3.25, so the 1 is left, though 3.25 is still below the first 5.5.
        Dim lParameters As New SADA5.clsGeospatialParameters
        With lParameters.GridDefinition
            .NumberOfX = 4 : .NumberOfY = 1 : .XSize = 10 : .YSize = 10
        End With
        lParameters.Layers.AddExistingLayer(New SADA5.clsLayer With {.ZOrder = 1, .ZMaximum = 1, .Interpolate = True})
        Dim ldMap(4) As Double
        Dim lbOk As Boolean
        SADA5.modGeneralModeling.DetermineSiteScaleCleanupZonesForSubsetOfLayers(lParameters.Layers, New Boolean() {False, True, True, True, True}, New Double() {0, 10, 8, 3, 1}, ldMap, 3.1, lParameters, New Double() {0, 4, 4, 4, 4}, lbOk, New Integer() {0, 1}, False, 0, 0, False, False)
        Assert.True(lbOk)
        Assert.Equal(New Double() {0, 1, 1, 3, 3}, ldMap)
    End Sub

    <Fact>
    Public Sub TheSiteScaleCostGoalsRunToTheAverageOfTheLastCleanupStep()
        ' Three 10 x 10 x 1 blocks estimated 9, 1 and 5, cleaned to 1, 0 and 2. Cleaned highest first
        ' (9, 5, 1) the site average is 15 / 3 = 5, then (1 + 5 + 1) / 3 = 7/3 with the 9 cleaned,
        ' then (1 + 2 + 1) / 3 = 4/3 with the 5 cleaned too; none is below the cleaned value of the
        ' block ranked at that step (1, 2, 0), so the goals run from 4/3 to 5. Held against the third
        ' block on the grid (cleaned to 2) instead, the last average would be raised to 2.
        Dim lParameters As New SADA5.clsGeospatialParameters
        With lParameters.GridDefinition
            .NumberOfX = 3 : .NumberOfY = 1 : .XSize = 10 : .YSize = 10
        End With
        lParameters.Layers.AddExistingLayer(New SADA5.clsLayer With {.ZOrder = 1, .ZMaximum = 1, .Interpolate = True})
        Dim lDesign As New SADA5.clsRemedialDesign
        With lDesign
            .CostingInformation.CostLineResolution = 2
            ReDim .LowerRemedialValue(1) : ReDim .UpperRemedialValue(1) : ReDim .CostingInformation.CostPerContaminatedUnit(1) : ReDim .CostingInformation.CostPerOverBurdenUnit(1)
        End With
        Dim lbOk As Boolean
        SADA5.modCostFunctions.ReturnSiteScaleCurve(lDesign, 1, lParameters.GridDefinition, lParameters.Layers, New Double() {0, 9, 1, 5}, Nothing, Nothing, New Boolean() {False, True, True, True}, New Double() {0, 1, 0, 2}, lbOk, New SADA5.frmAdvancedProgress, lParameters, New SADA5.clsSADAConstants)
        Assert.True(lbOk)
        Assert.Equal(4 / 3, lDesign.CostingInformation.CostIntervals(1), 9)
        Assert.Equal(5.0, lDesign.CostingInformation.CostIntervals(2), 9)
    End Sub

    <Fact>
    Public Sub TheCostIntervalsOfAStoredModelSpanTheModelsOwnLayers()
        ' A stored model of two layers of 2 x 1 blocks holding 5, 6, 1 and 9; the site has one layer.
        Dim lSet As New SADA5.clsInformationSet With {.DataSubtype = SADA5.clsDataSubTypes.StoredModel}
        With lSet.SimpleSpatialModelResult
            .ModelResults = New Double() {0, 5, 6, 1, 9}
            With .BasicParameters.GridDefinition
                .NumberOfX = 2 : .NumberOfY = 1 : .Xbegin = 0 : .Ybegin = 0 : .XSize = 10 : .YSize = 10
            End With
            .BasicParameters.Layers.Create(New Double() {0, 0, 1}, New Double() {0, 1, 2}, New SADA5.clsPolygonLevel(2) {}, New Boolean() {False, True, True}, 1)
            .BasicParameters.Layers.SiteBoundary.EastingMaximum = 20 : .BasicParameters.Layers.SiteBoundary.NorthingMaximum = 10
        End With
        Dim lSite As New SADA5.colLayer
        lSite.Create(New Double() {0, 0}, New Double() {0, 2}, New SADA5.clsPolygonLevel(1) {}, New Boolean() {False, True}, 1)
        Dim lDesign As New SADA5.clsRemedialDesign
        lDesign.CostingInformation.CostLineResolution = 5
        Dim lErrorReport As New SADA5.clsErrorReport
        SADA5.modGeneralModeling.DevelopSoftCostMap(New SADA5.clsDataQueryTools, lDesign, lSite, Nothing, lErrorReport, lSet, New SADA5.clsResultDocumentation("", ""))
        Assert.Equal(0, lErrorReport.ErrorID)
        ' From the model's lowest block, 1, to its highest, 9, in four steps.
        Assert.Equal(New Double() {0, 1, 3, 5, 7, 9}, lDesign.CostingInformation.CostIntervals)
    End Sub
End Class
