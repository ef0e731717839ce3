Option Strict Off
Option Explicit On
''' <summary>
''' "Update my probability map": Markov-Bayes updates a user probability map with the samples of
''' the helper chosen for it, as indicators of the helper's cutoff.
''' </summary>
Public Class ProbabilityUpdateTests
    <Fact>
    Public Sub MarkovBayesMovesAProbabilityMapTowardTheHelpersIndicators()
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5update-" & Guid.NewGuid().ToString("N"))
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,15,55,25,SO", "Lead,35,45,45,SO", "Lead,65,55,75,SO", "Lead,85,45,95,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)

        ' A probability map of 10 x 10 blocks of 10 at the prior 0.5, as Data > Create Probability Map makes it.
        Dim lGrid As New SADA5.clsGridDefinition
        With lGrid
            .NumberOfX = 10 : .NumberOfY = 10 : .Xbegin = 0 : .Ybegin = 0 : .XSize = 10 : .YSize = 10
        End With
        Dim lPrior As New SADA5.clsInformationSet
        lPrior.DataType = SADA5.clsDataTypes.GriddedData : lPrior.DataSubtype = SADA5.clsDataSubTypes.StandardProbability
        lPrior.UserDefinedModel = New SADA5.clsStandardUserGridModel
        lPrior.UserDefinedModel.ConstructADefaultInformationSet(SADA5.clsDataSubTypes.StandardProbability, "Prior", lGrid, SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign, True, 2, False)
        ' Lead (1) is the helper, with the indicator cutoff 60 and no correlation model.
        Dim lParameters As New SADA5.clsGeospatialParameters
        lParameters.ChosenInterpolationScheme = SADA5.clsGeospatialConstants.MarkovBayes
        lParameters.SearchRadiusAlongMajorAxis = 200
        lParameters.NumberOfCoAnalytes = 1
        lParameters.CoAnalyteList(1) = 1
        Dim lSets As New SADA5.colVariographySets
        Dim lCutoff As New SADA5.clsVariographyCutoff
        lCutoff.Cutoff = 60
        lSets.Item(1, 1).AddIndicatorCutoff(lCutoff)

        Dim lErrorReport As New SADA5.clsErrorReport
        Dim lResult As New SADA5.clsResultDocumentation("", "")
        SADA5.modGeneralModeling.DevelopUpdatedPriorInformationMap(SADA5.modGlobalVariables.gclsDataQueryTools, lPrior, False, False, SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers, lParameters, lSets, lErrorReport, 2, New SADA5.frmAdvancedProgress, New SADA5.clsSADAConstants, lResult)
        Assert.Equal(0, lErrorReport.ErrorID)
        ' Each sample's block: a weak prior (weight 0.01) and one indicator give (0.005 + I) / 1.01.
        With lResult.MapResult
            Assert.Equal(0.005 / 1.01, .FinalMapValues(52), 6)
            Assert.Equal(0.005 / 1.01, .FinalMapValues(44), 6)
            Assert.Equal(1.005 / 1.01, .FinalMapValues(57), 6)
            Assert.Equal(1.005 / 1.01, .FinalMapValues(49), 6)
            Assert.Equal(0.5, .FinalMapValues(1), 6)
        End With
    End Sub
End Class
