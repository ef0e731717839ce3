' Runs the ecological risk routines against real workspaces that are built in temporary folders,
' reading each result from the shared globals in modGlobalVariables. Most tests create a main
' form, open or create a workspace, and then call the module routines directly. The routines
' report through message boxes, which CloseMessageBoxes dismisses while returning their text, so
' an empty string means no box appeared. Modal dialogs are answered by a Timer that polls
' Application.OpenForms. The point risk test first runs the area of concern test and then relies
' on the workspace and globals that test leaves behind.
Option Strict Off
Option Explicit On
''' <summary>
''' The risk analyses: Setup, Ecological Risk registers a workspace's soil contaminants; the
''' ecological daily dose, benchmark ratios and benchmark decision value.
''' </summary>
Public Class RiskTests
    ''' <summary>
    ''' A fresh folder name is made per instance, and xUnit builds a new instance for each test, so
    ''' each test's soil.sda gets its own folder.
    ''' </summary>
    Private ReadOnly msFolder As String = Path.Combine(Path.GetTempPath(), "sada5risk-" & Guid.NewGuid().ToString("N"))

    ''' <summary>A workspace holding soil data of lead and zinc, imported from the command line (dfe).</summary>
    Private Function SoilWorkspace() As String
        ' Lead and zinc share the same three locations, so registration should yield exactly two
        ' contaminants in soil.
        Return ImportedWorkspace(msFolder, "soil.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,137,582,339.13,SO", "Lead,782,64,102.77,SO", "Lead,420,300,55,SO", "Zinc,137,582,12,SO", "Zinc,782,64,40,SO", "Zinc,420,300,7.5,SO"})
    End Function

    <Fact>
    Public Sub EcologicalSetupRegistersTheSoilContaminants()
        Dim lsFile As String = SoilWorkspace()
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        ' A refusal comes as a message box: it is closed and its text kept, so the test fails, not waits.
        Assert.Equal("", CloseMessageBoxes(Sub() lMain.mnuEcologicalRiskSetup_Click(Nothing, EventArgs.Empty)))
        ' Setup must report true for the ecological type after the menu click, or later dose and
        ' ratio routines have no registered analysis to use.
        Assert.True(SADA5.modGlobalVariables.gclsAnalysisTypes.Setup(SADA5.clsAnalysisTypeConstants.Ecological))
        Assert.Contains("Ecological", lMain.cmbAnalysisType.Items.Cast(Of String)())
        ' DAO reports RecordCount only for the records visited so far, so MoveLast is needed
        ' before the count of two can be trusted.
        Dim lrs As DAO.Recordset = SADA5.modGlobalVariables.gclsDataQueryTools.SADAFile.OpenRecordset("Select * from [Ecological Indexes] where [Officially Assigned] <> 0")
        lrs.MoveLast()
        Assert.Equal(2, lrs.RecordCount)
        lrs.Close()
    End Sub

    <Fact>
    Public Sub TheDailyDoseFollowsTheReceptorsBodyWeight()
        ' A blank workspace with no imported samples is used, so the dose call has to supply the
        ' terrestrial tables itself.
        Dim lsFile As String = Path.Combine(Path.GetTempPath(), "sada5dose-" & Guid.NewGuid().ToString("N") & ".sda")
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalVariables.gfrmTheMainForm.SetUpNewBlankFile(lsFile)
        Dim ldb As DAO.Database = SADA5.modGlobalVariables.gclsDataQueryTools.SADAFile
        Dim lMedia As New SADA5.clsMediaData With {.MediaId = SADA5.clsMediaTypes.Soil}
        Dim lParameters As New SADA5.clsEcologicalRiskParameters With {.CommonSpeciesName = "Short-tailed shrew"}
        Dim ldDoses() As Double = Nothing
        Dim lbOk As Boolean
        ' The new workspace has no terrestrial tables: checking the ecological version copies them in.
        Assert.Equal("Check Ecological Version", CloseMessageBoxes(Sub() SADA5.modEcoRisk.ConvertPointValuesToEcologicalDose(New Double() {0, 100, -1.0E+20}, ldb, lMedia, "Lead", ldDoses, False, lParameters, lbOk)))
        Assert.True(lbOk)
        ' Earthworms hold 0.804125 x 100^0.807 = 33.0613 mg/kg of lead; the shrew eats 0.003135 kg of
        ' them and 0.00009405 kg of soil a day and weighs 0.015 kg.
        Assert.Equal(7.53687, ldDoses(1), 4)
        ' The -1E+20 value comes back unchanged instead of being turned into a dose.
        Assert.Equal(-1.0E+20, ldDoses(2))
        Assert.Equal("Invertebrates, Soil", lParameters.PathwayNamesSelected)

        Dim lrs As DAO.Recordset = ldb.OpenRecordset("Eco Receptors")
        ' The loop has no end-of-file test, so the shrew's row must exist in Eco Receptors for it
        ' to stop.
        Do While lrs.Fields("Receptor").Value <> "Short-tailed shrew"
            lrs.MoveNext()
        Loop
        lrs.Edit()
        lrs.Fields("Body Weight (kg)").Value = 0.03
        lrs.Update()
        lrs.Close()
        ' The tables were copied in by the first call, so this second call must raise no message
        ' box.
        Assert.Equal("", CloseMessageBoxes(Sub() SADA5.modEcoRisk.ConvertPointValuesToEcologicalDose(New Double() {0, 100}, ldb, lMedia, "Lead", ldDoses, False, lParameters, lbOk)))
        ' Body weight is the divisor: doubling it from 0.015 to 0.03 kg halves 7.53687 to about
        ' 3.76844.
        Assert.Equal(7.53687 / 2, ldDoses(1), 4)
    End Sub

    <Fact>
    Public Sub ADoseBasedAreaOfConcernTakesTheTypedCriterionAndScreensTheDoses()
        ' Arsenic 4 at easting 0 and 24 at easting 10: the centres of a 2 x 2 grid of 10-unit blocks.
        Dim lsFile As String = ImportedWorkspace(msFolder, "arsenic.sda", New String() {"Name,Easting,Northing,Value,Media", "Arsenic,0,0,4,SO", "Arsenic,10,0,24,SO", "Arsenic,0,10,4,SO", "Arsenic,10,10,24,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        ' The message text from setup is ignored here; only the registration it leaves behind
        ' matters.
        CloseMessageBoxes(Sub() lMain.mnuEcologicalRiskSetup_Click(Nothing, EventArgs.Empty))
        SADA5.modGlobalVariables.gclsAnalysisTypes.SelectedAnalysis = SADA5.clsAnalysisTypeConstants.Ecological
        SADA5.modGlobalVariables.gclsEcologicalRiskParameters.CommonSpeciesName = "Short-tailed shrew"
        With SADA5.modGlobalVariables.gclsDataQueryTools
            ' This index keys both gdEcologicalDoseCriteria and, as a string,
            ' gcolGeospatialParameters, so both must use the same contaminant order.
            Dim lArsenic As Integer = Array.IndexOf(.ContaminantNames, "Arsenic")
            ' Step 34: based on dose, 0.4 typed; the workspace is not saved.
            With SADA5.modGlobalVariables.gclsStepForms.SetEcologicalFramework
                .optEcoDecisionDoseBased.Checked = True
                .txtDoseCriteria.Text = "0.4"
                ' The typed 0.4 is read from the form here; the test then expects it as the single
                ' decision goal, not a stored criterion.
                .HalfwayLoadParameters(SADA5.modGlobalVariables.gclsEcologicalRiskParameters, SADA5.modGlobalVariables.gdEcologicalDoseCriteria(lArsenic), New SADA5.clsSADAConstants)
            End With
            With SADA5.modGlobalVariables.gcolGeospatialParameters(CStr(lArsenic))
                .ChosenInterpolationScheme = SADA5.clsGeospatialConstants.NearestNeighbor
                ' Blocks run from -5 to 5 and from 5 to 15 on each axis, so their centres at 0 and
                ' 10 fall exactly on the samples, and nearest neighbour copies each sample's
                ' value.
                .GridDefinition.NumberOfX = 2 : .GridDefinition.NumberOfY = 2 : .GridDefinition.Xbegin = -5 : .GridDefinition.Ybegin = -5 : .GridDefinition.XSize = 10 : .GridDefinition.YSize = 10
                .Layers = SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers
            End With
            ' At block scale the screen is applied to each of the four blocks, which gives four
            ' map values after the unused slot 0.
            SADA5.modGlobalVariables.gclsRemedialDesign.DecisionFrameworkScale = SADA5.clsGeospatialConstants.BlockScale
            Dim lErrorReport As New SADA5.clsErrorReport
            Dim lDocumentation As New SADA5.clsResultDocumentation("", "")
            CloseMessageBoxes(Sub() SADA5.modGeneralModeling.DevelopRemedialMap(SADA5.modGlobalVariables.gclsStoredModelResults, SADA5.modGlobalVariables.gclsDataQueryTools, SADA5.modGlobalVariables.gclsAnalysisTypes, .ContaminantNames,
                SADA5.modGlobalVariables.gclsRiskParameters, SADA5.modGlobalVariables.gclsEcologicalRiskParameters, lArsenic, SADA5.modGlobalVariables.gclsRemedialDesign, False, SADA5.modGlobalVariables.glAnalysisIndexes, SADA5.modGlobalVariables.gbContaminantIsRegisteredForCurrentAnalysis,
                False, SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers, .LogTransformed, SADA5.modGlobalVariables.gcolVariographySets, SADA5.modGlobalVariables.gcolGeospatialParameters, lMain.StatusBar1, SADA5.modGlobalVariables.gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign,
                lErrorReport, New SADA5.frmAdvancedProgress, SADA5.modGlobalVariables.gcolInformationSets.PrimaryInformationSet, lDocumentation, SADA5.modGlobalVariables.gclsColorPreferencesForVariousItems))
            Assert.Equal(0, lErrorReport.ErrorID)
            Assert.Equal(0.4, SADA5.modGlobalVariables.gclsRemedialDesign.TheSingleDecisionGoal)
            ' The shrew's doses: 0.159377 mg/kg/day at 4 mg/kg, 0.626299 at 24: only the eastern blocks exceed 0.4.
            Assert.Equal(New Double() {0, 3, 1, 3, 1}, lDocumentation.MapResult.FinalMapValues)
        End With
    End Sub

    <Fact>
    Public Sub ThePointRiskMapAfterAnAreaOfConcernMapIncludesTheSamples()
        ' The area of concern map leaves the samples' include flags off (its picture includes no points).
        ADoseBasedAreaOfConcernTakesTheTypedCriterionAndScreensTheDoses()
        SADA5.modGlobalVariables.gclsEcologicalRiskParameters.BenchmarkChoice = "Region 5 ESL"
        Dim lDocumentation As New SADA5.clsResultDocumentation("", "")
        Dim lbOk As Boolean
        ' The ratio map asks for the benchmark: Region 5 ESL is preselected and OK pressed.
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms
                                        If lForm.Text = "Benchmark Type" AndAlso lForm.Visible Then
                                            lForm.DialogResult = DialogResult.OK
                                            Exit For
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        With SADA5.modGlobalVariables.gclsDataQueryTools
            SADA5.modGeneralModeling.DevelopTotalPointRiskMap(SADA5.modGlobalVariables.gclsDataQueryTools, Array.IndexOf(.ContaminantNames, "Arsenic"), .ContaminantNames, SADA5.modGlobalVariables.gclsAnalysisTypes, .NumberOfMediaContaminants(.MediaData.MediaId), .LogTransformed, .MediaTypeContaminantArray,
                SADA5.modGlobalVariables.glAnalysisIndexes, .ContaminantIsIncluded, SADA5.modGlobalVariables.gbContaminantIsRegisteredForCurrentAnalysis, False, SADA5.modGlobalVariables.gclsRiskParameters, "Arsenic", SADA5.modGlobalVariables.gclsEcologicalRiskParameters,
                SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers, SADA5.modGlobalVariables.gcolGeospatialParameters, lbOk, New SADA5.clsErrorReport, SADA5.modGlobalVariables.gcolInformationSets.PrimaryInformationSet, lDocumentation)
        End With
        ' Stopping the timer keeps it from answering dialogs in later tests.
        lTimer.Stop()
        Assert.True(lbOk)
        ' The four samples are in the site, at their ratios to arsenic's 5.7 mg/kg.
        Assert.Equal(New Boolean() {False, True, True, True, True}, lDocumentation.MapResult.IncludePoint)
        ' The second sample, arsenic 24 at easting 10, maps to 24 / 5.7 ≈ 4.210526.
        Assert.Equal(24 / 5.7, lDocumentation.MapResult.PointValues(2), 6)
    End Sub

    <Fact>
    Public Sub TheBenchmarkRatiosAreTheConcentrationsOverTheBenchmark()
        Dim lMain As New SADA5.frmTheMainForm
        Dim lMedia As New SADA5.clsMediaData With {.MediaId = SADA5.clsMediaTypes.Soil}
        Dim lParameters As New SADA5.clsEcologicalRiskParameters With {.BenchmarkChoice = "Eco-SSL Avian"}
        Dim lDocumentation As New SADA5.clsResultDocumentation(Path.GetTempPath(), Path.GetTempPath())
        Dim ldRatios() As Double = Nothing
        Dim lbOk As Boolean
        ' No workspace database is passed; the avian benchmark still resolves. Each ratio is the
        ' value over 11: 55 becomes 5 and 110 becomes 10, while 0 and -1E+20 are kept.
        SADA5.modEcoRisk.ConvertPointValuesToEcologicalRatios(New Double() {0, 55, 110, -1.0E+20}, Nothing, lMedia, "Lead", lParameters, ldRatios, False, lbOk, lDocumentation)
        Assert.True(lbOk)
        ' The avian Eco-SSL of lead is 11 mg/kg.
        Assert.Equal(New Double() {0, 5, 10, -1.0E+20}, ldRatios)
        ' The chosen benchmark and its value are written into the documentation for the report.
        Assert.Equal("Benchmark = Eco-SSL Avian, Value = 11", lDocumentation.DecisionCriteria)
        ' Zinc has no benchmark here: the user is told, and no ratio map can be drawn.
        Assert.Equal("Benchmark Value", CloseMessageBoxes(Sub() SADA5.modEcoRisk.ConvertPointValuesToEcologicalRatios(New Double() {0, 55}, Nothing, lMedia, "Zinc", lParameters, ldRatios, False, lbOk, lDocumentation)))
        ' Without a benchmark the routine shows the "Benchmark Value" box and clears lbOk, so
        ' callers must check lbOk before using the ratios.
        Assert.False(lbOk)
    End Sub

    <Fact>
    Public Sub ABenchmarkScreenTakesTheContaminantsBenchmark()
        Dim lMain As New SADA5.frmTheMainForm
        Dim lMedia As New SADA5.clsMediaData With {.MediaId = SADA5.clsMediaTypes.Soil}
        Dim lParameters As New SADA5.clsEcologicalRiskParameters With {.BenchmarkChoice = "Region 5 ESL"}
        Dim lsName As String = ""
        Dim ldValue As Double
        Dim lbOk As Boolean
        ' The call again has no database; the decision goal returned is the Region 5 ESL for
        ' arsenic, the same 5.7 used to divide in the point risk test.
        SADA5.modEcoRisk.RetrieveEcologicalDecisionGoal(Nothing, lMedia, "Arsenic", lParameters, lsName, ldValue, lbOk, New SADA5.clsSADAConstants)
        Assert.True(lbOk)
        Assert.Equal(5.7, ldValue)
    End Sub
End Class
