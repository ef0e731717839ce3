Option Strict Off
Option Explicit On
''' <summary>
''' The human health analysis: Setup > Human Health Risk links soil contaminants to toxicological
''' profiles, and the risk model's PRGs follow the standard soil equations.
''' </summary>
Public Class HumanHealthTests
    Private ReadOnly msFolder As String = Path.Combine(Path.GetTempPath(), "sada5health-" & Guid.NewGuid().ToString("N"))

    ''' <summary>A workspace of arsenic, benzo(a)pyrene and lead in soil with their CAS numbers,
    ''' imported from the command line (dfe), opened, and set up for human health with lead
    ''' linked to no profile.</summary>
    Private Function SetUpHumanHealth() As SADA5.frmTheMainForm
        Dim lsFile As String = ImportedWorkspace(msFolder, "soil.sda", New String() {"Name,CAS,Easting,Northing,Value,Media", "Arsenic,7440-38-2,0,0,2,SO", "Arsenic,7440-38-2,100,100,12,SO", "Benzo(a)pyrene,50-32-8,0,0,0.1,SO", "Benzo(a)pyrene,50-32-8,100,100,0.5,SO", "Lead,7439-92-1,0,0,50,SO", "Lead,7439-92-1,100,100,750,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        ' The wizard preselects each profile by CAS number; lead is set to "(none)" and OK pressed.
        Dim lbLinked As Boolean
        Dim lTimer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                                        If lForm.Text = "Human Health Risk Setup" AndAlso lForm.Visible Then
                                            lTimer.Stop()
                                            Dim lBoxes As List(Of System.Windows.Forms.ComboBox) = AllControls(lForm).OfType(Of System.Windows.Forms.ComboBox)().ToList()
                                            Assert.Equal("Lead and Compounds (7439-92-1)", lBoxes(2).Text)
                                            lBoxes(2).SelectedIndex = 0
                                            lbLinked = True
                                            lForm.DialogResult = System.Windows.Forms.DialogResult.OK
                                            Exit For
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        lMain.mnuHumanHealthRiskSetup_Click(Nothing, EventArgs.Empty)
        lTimer.Stop()
        Assert.True(lbLinked, "the risk wizard was not shown")
        Return lMain
    End Function

    <Fact>
    Public Sub SetupLinksTheContaminantsToTheirProfilesInTheWorkspace()
        SetUpHumanHealth()
        Assert.True(SADA5.modGlobalVariables.gclsAnalysisTypes.Setup(SADA5.clsAnalysisTypeConstants.HumanHealth))
        Assert.Equal(SADA5.clsAnalysisTypeConstants.HumanHealth, SADA5.modGlobalVariables.gclsAnalysisTypes.SelectedAnalysis)
        ' The index each contaminant stores is the row of its profile in Chemical Parameters.
        Dim lrs As DAO.Recordset = SADA5.modGlobalVariables.gclsDataQueryTools.SADAFile.OpenRecordset("Select [Human Health Indexes].TableIndexer, [Officially Assigned], [Index], CHEMICAL, SFO from [Human Health Indexes] LEFT JOIN [Chemical Parameters] ON [Human Health Indexes].[Index] = [Chemical Parameters].TableIndexer ORDER BY [Human Health Indexes].TableIndexer")
        Dim lsRows As New List(Of String)
        Do While Not lrs.EOF
            lsRows.Add(String.Join("|", CBool(lrs.Fields("Officially Assigned").Value), lrs.Fields("Index").Value, lrs.Fields("CHEMICAL").Value, lrs.Fields("SFO").Value))
            lrs.MoveNext()
        Loop
        lrs.Close()
        Assert.Equal(New String() {"True|1|Arsenic, Inorganic|1.5", "True|2|Benzo[a]pyrene|1", "False|0||"}, lsRows.ToArray())
    End Sub

    <Fact>
    Public Sub ThePRGFollowsTheSoilEquationsTheTargetAndThePathways()
        SetUpHumanHealth()
        Dim lRisk As New SADA5.clsRiskParameters With {.ScenarioId = 1, .PathwayId = 1, .CarcId = 1, .RadId = 2}
        Dim lModel As FSERAv5.HumanHealthModel = Nothing
        Dim PRG = Function() As Double
                      With SADA5.modGlobalVariables.gclsDataQueryTools
                          Return SADA5.modRiskFunctions.SinglePRG(lModel, .SADAFile, 1, .NumberOfContaminants, .MediaData, .NumberOfMediaContaminants(.MediaData.MediaId), .MediaTypeContaminantArray, SADA5.modGlobalVariables.glAnalysisIndexes, SADA5.modGlobalVariables.gbContaminantIsRegisteredForCurrentAnalysis, .ContaminantIsIncluded, lRisk)
                      End With
                  End Function
        ' Arsenic, residential soil ingestion: TR x 70 x 365 / (SFO x 1E-06 x (350 x 6 x 200 / 15 + 350 x 20 x 100 / 80))
        ' = 1E-06 x 25550 / (1.5E-06 x 36750) = 0.463492 mg/kg; a 10 times higher target gives a 10 times higher PRG.
        Assert.Equal(0.463492, PRG(), 5)
        lRisk.TargetRisk = 0.00001
        Assert.Equal(4.63492, PRG(), 4)
        ' All pathways (ingestion, inhalation, dermal): 1/PRG = 1/0.463492 + 1/887.586 + 1/5.49161.
        lRisk.TargetRisk = 0.000001
        lRisk.PathwayId = 9
        lRisk.NumberOfComponentPathways = 3
        lRisk.ComponentPathways = New Integer() {0, 1, 2, 3, 0}
        Assert.Equal(0.427212, PRG(), 5)
        ' The child's noncarcinogenic ingestion PRG: THQ x 6 x 365 x 15 / (350 x 6 x 200 x 1E-06 / 3E-04) = 23.4643 mg/kg.
        lRisk.PathwayId = 1
        lRisk.CarcId = 2
        Assert.Equal(23.4643, PRG(), 3)
        ' A food-chain pathway cannot be had from the tables: 0, the program's "no PRG".
        lRisk.PathwayId = 5
        Assert.Equal(0.0, PRG())
    End Sub

    <Fact>
    Public Sub ThePooledCarcinogenicPointRiskLeavesOutAContaminantWithNoSlopeFactor()
        ' Cadmium's profile has an inhalation unit risk but no oral slope factor: by ingestion it adds no cancer risk.
        Dim lsFile As String = ImportedWorkspace(msFolder, "pooled.sda", New String() {"Name,CAS,Easting,Northing,Value,Media", "Arsenic,7440-38-2,0,0,2,SO", "Arsenic,7440-38-2,100,100,12,SO", "Benzo(a)pyrene,50-32-8,0,0,0.1,SO", "Benzo(a)pyrene,50-32-8,100,100,0.5,SO", "Cadmium,7440-43-9,0,0,5,SO", "Cadmium,7440-43-9,100,100,50,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        ' The setup wizard (profiles preselected by CAS number) and the scenario dialog are answered OK.
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms
                                        If (lForm.Text = "Human Health Risk Setup" Or lForm.Text = "Human Health Scenario") AndAlso lForm.Visible Then lForm.DialogResult = DialogResult.OK : Exit For
                                    Next
                                End Sub
        lTimer.Start()
        lMain.mnuHumanHealthRiskSetup_Click(Nothing, EventArgs.Empty)
        Dim lDocumentation As New SADA5.clsResultDocumentation("", "")
        Dim lbOk As Boolean
        With SADA5.modGlobalVariables.gclsDataQueryTools
            lMain.SwitchToNewContaminantInformation(SADA5.modGlobalVariables.ChemicalID, .NumberOfContaminants + 1, True, False, lbOk)
            ' Residential / Ingestion / Carcinogenic / Nonradionuclide.
            With SADA5.modGlobalVariables.gclsRiskParameters
                .ScenarioId = 1 : .PathwayId = 1 : .CarcId = 1 : .RadId = 2
            End With
            SADA5.modGeneralModeling.DevelopTotalPointRiskMap(SADA5.modGlobalVariables.gclsDataQueryTools, SADA5.modGlobalVariables.ChemicalID, .ContaminantNames, SADA5.modGlobalVariables.gclsAnalysisTypes, .NumberOfMediaContaminants(.MediaData.MediaId), .LogTransformed, .MediaTypeContaminantArray,
                SADA5.modGlobalVariables.glAnalysisIndexes, .ContaminantIsIncluded, SADA5.modGlobalVariables.gbContaminantIsRegisteredForCurrentAnalysis, False, SADA5.modGlobalVariables.gclsRiskParameters, "Pooled Data", SADA5.modGlobalVariables.gclsEcologicalRiskParameters,
                SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers, SADA5.modGlobalVariables.gcolGeospatialParameters, lbOk, New SADA5.clsErrorReport, SADA5.modGlobalVariables.gcolInformationSets.PrimaryInformationSet, lDocumentation)
        End With
        lTimer.Stop()
        Assert.True(lbOk)
        ' Each location's risk is As/0.463492 + BaP/0.695238 (x 1E-06), the program's own ingestion PRGs.
        Assert.Equal(New Boolean() {False, True, True}, lDocumentation.MapResult.IncludePoint)
        Assert.Equal(2 / 0.463492 + 0.1 / 0.695238, lDocumentation.MapResult.PointValues(1) * 1000000.0, 4)
        Assert.Equal(12 / 0.463492 + 0.5 / 0.695238, lDocumentation.MapResult.PointValues(2) * 1000000.0, 4)
    End Sub
End Class
