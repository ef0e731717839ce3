' Builds a workspace of arsenic, lead and benzo(a)pyrene samples plus a csv of screening and
' action levels, then drives Setup > Custom through its wizard pages by pressing each page's
' accept button. The first test checks that the new analysis name reaches the analysis box and the
' analysis types, and reads the workspace's index table to see which csv row each contaminant was
' matched to. The second test reruns that setup, reuses the main form held in mMain, and builds a
' sum-of-fractions map over pooled data with the screening level chosen from a list.
Option Strict Off
Option Explicit On
''' <summary>
''' Setup > Custom: a custom analysis made from a csv of screening values.
''' </summary>
Public Class CustomAnalysisTests
    ''' <summary>
    ''' Set by the setup test and reused by the sum-of-fractions test, which calls that setup first
    ''' so the form exists before its combo boxes are set.
    ''' </summary>
    Private mMain As SADA5.frmTheMainForm

    <Fact>
    Public Sub CustomSetupMatchesTheContaminantsToTheValues()
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5custom-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lsFolder)
        Dim lsValues As String = Path.Combine(lsFolder, "levels.csv")
        ' Arsenic's row is named differently from the samples' "Arsenic", so its match to row 3
        ' rests on the CAS number 7440-38-2; the first line is the header whose columns the wizard
        ' offers.
        File.WriteAllLines(lsValues, New String() {"Chemical,CAS No,Screening Level,Action Level", "Lead,7439-92-1,400,1200", "Mercury,7439-97-6,23,46", "Arsenic (inorganic),7440-38-2,10,20"})
        ' Each contaminant is sampled at the same two points, (0,0) and (100,50), so the later map
        ' has two point values; benzo(a)pyrene has no row in the levels file.
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", New String() {"Name,CAS,Easting,Northing,Value,Media", "Arsenic,7440-38-2,0,0,2,SO", "Arsenic,7440-38-2,100,50,12,SO", _
                                                 "Lead,7439-92-1,0,0,50,SO", "Lead,7439-92-1,100,50,800,SO", "Benzo(a)pyrene,50-32-8,0,0,0.1,SO", "Benzo(a)pyrene,50-32-8,100,50,0.6,SO"})
        mMain = New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)

        ' The wizard's pages are answered as a user would: the name and the file, then the columns and
        ' the matches it proposes. A message box (a refusal) is closed and its title kept.
        Assert.Equal("", CloseMessageBoxes(Sub() mMain.mnuCustomAnalysis_Click(Nothing, EventArgs.Empty),
                                           Function(lForm)
                                               ' Returning False leaves the form to
                                               ' CloseMessageBoxes, whose returned titles must stay
                                               ' empty, so any refusal fails the test.
                                               If Not lForm.Text.StartsWith("Custom Analysis:") Then Return False
                                               ' Only the page whose title ends in "Values" takes
                                               ' input, the analysis name in its first text box and
                                               ' the csv path in its second; the other pages keep
                                               ' what the wizard proposes.
                                               If lForm.Text.EndsWith("Values") Then
                                                   Dim lBoxes As TextBox() = AllControls(lForm).OfType(Of TextBox)().ToArray()
                                                   lBoxes(0).Text = "Screening Levels"
                                                   lBoxes(1).Text = lsValues
                                               End If
                                               ' Each page is advanced through its AcceptButton, as
                                               ' pressing Enter would.
                                               CType(lForm.AcceptButton, Button).PerformClick()
                                               Return True
                                           End Function))
        Assert.Contains("Screening Levels", mMain.cmbAnalysisType.Items.Cast(Of String)())
        ' The new custom analysis is registered at index 6 of the analysis types.
        Assert.Equal("Screening Levels", SADA5.modGlobalVariables.gclsAnalysisTypes.Name(6))
        ' Arsenic is matched by its CAS number to row 3, Lead to row 1; Benzo(a)pyrene has no row.
        Dim lrs As DAO.Recordset = SADA5.modGlobalVariables.gclsDataQueryTools.SADAFile.OpenRecordset("Select * from [Screening Levels Indexes] order by [Assigned Contaminant Names]")
        Dim lsRows As New List(Of String)
        Do While Not lrs.EOF
            ' Each row is read as name, officially-assigned flag and csv row index; the unmatched
            ' benzo(a)pyrene shows False and index 0.
            lsRows.Add(lrs.Fields("Assigned Contaminant Names").Value & " " & CBool(lrs.Fields("Officially Assigned").Value) & " " & lrs.Fields("Index").Value)
            lrs.MoveNext()
        Loop
        lrs.Close()
        Assert.Equal(New String() {"Arsenic True 3", "Benzo(a)pyrene False 0", "Lead True 1"}, lsRows.ToArray())
        ' TableIndexer 3 is the arsenic row, whose Screening Level column held 10.
        lrs = SADA5.modGlobalVariables.gclsDataQueryTools.SADAFile.OpenRecordset("Select [Screening Level] from [Screening Levels] where TableIndexer = 3")
        Assert.Equal(10.0, CDbl(lrs.Fields(0).Value))
        lrs.Close()
    End Sub

    <Fact>
    Public Sub TheSumOfFractionsDividesEachContaminantByItsCustomCriterion()
        ' Reruns the setup so this test gets its own workspace, custom analysis and mMain.
        CustomSetupMatchesTheContaminantsToTheValues()
        ' The analysis, Pooled Data, and Screening Level chosen from the criteria list; message boxes are closed.
        Dim lErrorReport As New SADA5.clsErrorReport
        Dim lDocumentation As New SADA5.clsResultDocumentation("", "")
        CloseMessageBoxes(Sub()
                              mMain.cmbAnalysisType.SelectedItem = "Screening Levels"
                              mMain.AnalyteComboBox.SelectedItem = "Pooled Data"
                              With SADA5.modGlobalVariables.gclsDataQueryTools
                                  ' ChemicalID is read only after Pooled Data is selected, so it
                                  ' holds the pooled entry's index, used both for its geospatial
                                  ' parameters and its name.
                                  Dim lPooled As Integer = SADA5.modGlobalVariables.ChemicalID
                                  SADA5.modGeneralModeling.DevelopSumOfFractionsMap(lPooled, False, SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers, .ContaminantNames, SADA5.modGlobalVariables.gcolGeospatialParameters(CStr(lPooled)), SADA5.modGlobalVariables.gclsRemedialDesign,
                                      SADA5.modGlobalVariables.gclsEcologicalRiskParameters, SADA5.modGlobalVariables.gclsAnalysisTypes, SADA5.modGlobalVariables.gclsRiskParameters, .MediaData, .NumberOfMediaContaminants(.MediaData.MediaId), .MediaTypeContaminantArray, SADA5.modGlobalVariables.glAnalysisIndexes,
                                      SADA5.modGlobalVariables.gbContaminantIsRegisteredForCurrentAnalysis, .ContaminantIsIncluded, .ContaminantNames(lPooled), SADA5.modGlobalVariables.gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, lErrorReport, New SADA5.clsSADAConstants,
                                      SADA5.modGlobalVariables.gclsDataQueryTools, SADA5.modGlobalVariables.gcolInformationSets.PrimaryInformationSet, lDocumentation)
                              End With
                          End Sub,
                          Function(lForm)
                              ' Only the criteria list is answered; choosing "Screening Level"
                              ' makes each contaminant be divided by that column instead of the
                              ' action level.
                              If Not TypeOf lForm Is SADA5.frmChooseAnythingFromAList Then Return False
                              CType(lForm, SADA5.frmChooseAnythingFromAList).lstCustomOptions.SelectedItem = "Screening Level"
                              CType(lForm, SADA5.frmChooseAnythingFromAList).cmdOK.PerformClick()
                              Return True
                          End Function)
        ' Arsenic over 10 plus lead over 400: 2/10 + 50/400 at (0,0), 12/10 + 800/400 at (100,50).
        Assert.Equal(New Double() {0.325, 3.2}, lDocumentation.MapResult.PointValues.Skip(1).Select(Function(d) Math.Round(d, 9)).ToArray())
    End Sub
End Class
