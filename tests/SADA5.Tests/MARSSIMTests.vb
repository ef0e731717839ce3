Option Strict Off
Option Explicit On

''' <summary>
''' MARSSIM: the survey unit design the program asks of the risk library (CalculateMARSSIMSampleDesign),
''' and Setup > MARSSIM Data Analysis, which matches a locked design to a soil contaminant.
''' </summary>
Public Class MARSSIMTests
    Private ReadOnly msFolder As String = Path.Combine(Path.GetTempPath(), "sada5marssim-" & Guid.NewGuid().ToString("N"))

    ''' <summary>Makes the design of an 8100 m2 survey unit; the library's dialog, filled from the
    ''' design, gets the area factor table typed and OK. Returns the report it was written to.</summary>
    Private Function MakeTheDesign(ByVal aclsDesign As SADA5.clsMARSSIMSampleDesign, ByVal asAreaFactors As String) As String
        Directory.CreateDirectory(msFolder)
        Dim lMain As New SADA5.frmTheMainForm
        Dim lReport As New SADA5.clsHTMLReport With {.ReportDirectory = msFolder & Path.DirectorySeparatorChar, .ReportName = "r.htm"}
        aclsDesign.AllowUserToSpecifyArea = True
        aclsDesign.SurveyArea = 8100
        aclsDesign.DCGL = 5
        aclsDesign.LBGR = 3
        aclsDesign.Sigma = 1
        aclsDesign.alpha = 0.05
        aclsDesign.beta = 0.05
        aclsDesign.MDC = 12
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms
                                        If lForm.Text = "MARSSIM Survey Unit Design" AndAlso lForm.Visible Then
                                            lTimer.Stop()
                                            If asAreaFactors <> "" Then lForm.Controls.Find("AreaFactors", True)(0).Text = asAreaFactors
                                            lForm.AcceptButton.PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        Dim lX() As Double = Nothing, lY() As Double = Nothing, lZ() As Double = Nothing
        Dim lError As New SADA5.clsErrorReport
        SADA5.modGeneralModeling.CalculateMARSSIMSampleDesign(Nothing, Nothing, aclsDesign, Nothing, lX, lY, lZ, 0, lReport, lError, False)
        lTimer.Stop()
        Assert.Equal(0, lError.ErrorID)
        Return File.ReadAllText(lReport.WorkingReportName)
    End Function

    <Fact>
    Public Sub ClassOneSignTestDesignTakesTheMeasurementsTheScanMDCNeeds()
        ' Class 1, Sign test, triangular grid; delta / sigma = (5 - 3) / 1 = 2, alpha = beta = 0.05:
        ' N = 1.2 (1.645 + 1.645)^2 / (4 (Phi(2) - 0.5)^2) = 1.2 x 11.88, rounded up 15 (MARSSIM Table 5.5).
        ' Grid area 8100 / 15 = 540 has the area factor 1.507 (between 400 = 1.6 and 1000 = 1.2), so
        ' the scan MDC 12 is above DCGLemc 7.53: area factor 12 / 5 = 2.4 is the area 228.6 (between
        ' 100 = 3 and 400 = 1.6), n(EA) = 8100 / 228.6, rounded up 36, and L = sqrt(8100 / (0.866 x 36)).
        Dim lDesign As New SADA5.clsMARSSIMSampleDesign With {.Classification = SADA5.clsSampleDesigns.MARSSIMClassI, .StatisticalTest = 1, .GridType = SADA5.clsSampleDesigns.SimpleGridStyleTriangular}
        Dim lsReport As String = MakeTheDesign(lDesign, "1=40; 10=10; 100=3; 400=1.6; 1000=1.2; 8100=1")
        Assert.Equal(15, lDesign.OriginalNumberOfSamples)
        Assert.False(lDesign.InstrumentSensitivityPassed)
        Assert.Equal(36, lDesign.AlternativeNumberOfSamples)
        Assert.Equal(36, lDesign.NumberOfSamples)
        Assert.Equal(540, lDesign.GridArea, 6)
        Assert.Equal(228.571, lDesign.RESRADGridArea, 3)
        Assert.Equal(225, lDesign.GridAreaUsed, 6)
        ' The DCGLemc of the grid used: area factor 3 - 1.4 x 125 / 300 = 2.4167 times DCGLw.
        Assert.Equal(12.0833, lDesign.DCGLemc, 4)
        Assert.Contains("16.1188", lsReport)
    End Sub

    <Fact>
    Public Sub ClassTwoWilcoxonRankSumDesignTakesHalfOfNInTheSurveyUnit()
        ' Class 2, WRS test, square grid; delta / sigma = 2: N = 1.2 (3.29)^2 / (3 (Phi(2 / sqrt 2) -
        ' 0.5)^2) = 1.2 x 20.32, of which half, rounded up, 13, in the survey unit (MARSSIM Table
        ' 5.3); no elevated measurement comparison, and L = sqrt(8100 / 13) = 24.9615.
        Dim lDesign As New SADA5.clsMARSSIMSampleDesign With {.Classification = SADA5.clsSampleDesigns.MARSSIMClassII, .StatisticalTest = 2, .GridType = SADA5.clsSampleDesigns.SimpleGridStyleSquare}
        Dim lsReport As String = MakeTheDesign(lDesign, "")
        Assert.Equal(13, lDesign.OriginalNumberOfSamples)
        Assert.Equal(13, lDesign.NumberOfSamples)
        Assert.True(lDesign.InstrumentSensitivityPassed)
        Assert.Contains("24.9615", lsReport)
    End Sub

    ''' <summary>Opens the workspace of <paramref name="asDataLines"/>, locks the design MD1 (statistical
    ''' test <paramref name="alTest"/>) and runs Setup > MARSSIM Data Analysis: <paramref name="asContaminant"/>
    ''' is chosen for MD1 and OK pressed; the message box that follows is closed.</summary>
    Private Function SetUpTheMARSSIMAnalysis(ByVal asDataLines As String(), ByVal alTest As Integer, ByVal asContaminant As String) As SADA5.frmTheMainForm
        Dim lsFile As String = ImportedWorkspace(msFolder, "soil.sda", asDataLines)
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        ' A locked Class II design (DCGLw 60), as naming a MARSSIM design leaves it.
        Dim lDesign As New SADA5.clsMARSSIMSampleDesign With {.Name = "MD1", .Classification = SADA5.clsSampleDesigns.MARSSIMClassII, .DCGL = 60, .StatisticalTest = alTest, .SADAFile = SADA5.modGlobalVariables.gclsDataQueryTools.SADAFile, .LayerDesign = SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign}
        lDesign.LockTheDesign()
        SADA5.modGlobalVariables.gclsNewSampleDesignParameters.MARSSIMSampleDesigns.Add(lDesign)
        CloseMessageBoxes(Sub() lMain.mnuMARSSIMDataAnalysis_Click(Nothing, EventArgs.Empty),
                          Function(lForm)
                              If Not TypeOf lForm Is SADA5.frmMARSSIMDataAnalysisMatchup Then Return False
                              With CType(lForm, SADA5.frmMARSSIMDataAnalysisMatchup)
                                  .lstSoilContaminants.SelectedItem = asContaminant
                                  .cmdOK.PerformClick()
                              End With
                              Return True
                          End Function)
        Return lMain
    End Function

    <Fact>
    Public Sub MARSSIMDataAnalysisSetupMatchesTheLockedDesignToTheChosenContaminant()
        Dim lMain As SADA5.frmTheMainForm = SetUpTheMARSSIMAnalysis(New String() {"Name,Easting,Northing,Value,Media", "Cs137,10,10,3.1,SO", "Cs137,90,10,4.2,SO", "Cs137,50,90,3.7,SO", "Lead,10,10,20,SO", "Lead,90,10,100,SO", "Lead,50,90,60,SO"}, 1, "Lead")
        Dim lLead As Integer = Array.IndexOf(SADA5.modGlobalVariables.gclsDataQueryTools.ContaminantNames, "Lead")
        Assert.True(SADA5.modGlobalVariables.gclsAnalysisTypes.Setup(SADA5.clsAnalysisTypeConstants.MARSSIMDataAnalysis), "the MARSSIM analysis was not set up")
        Assert.Equal(lLead, SADA5.modGlobalVariables.gclsNewSampleDesignParameters.MARSSIMSampleDesigns.Item("MD1").ChemicalID)
        Assert.True(SADA5.modGlobalVariables.gbContaminantIsRegisteredForCurrentAnalysis(lLead))
        Assert.Equal(SADA5.clsAnalysisTypeConstants.MARSSIMDataAnalysis, SADA5.modGlobalVariables.gclsAnalysisTypes.SelectedAnalysis)
        Assert.Equal(SADA5.modGlobalVariables.gclsAnalysisTypes.Name(SADA5.clsAnalysisTypeConstants.MARSSIMDataAnalysis), lMain.cmbAnalysisType.Text)
    End Sub

    <Fact>
    Public Sub SignTestVsDecisionCriteriaUnderTheMARSSIMAnalysisTakesTheMatchedDesignsDCGLw()
        Dim lMain As SADA5.frmTheMainForm = SetUpTheMARSSIMAnalysis(New String() {"Name,Easting,Northing,Value,Media", "Lead,10,10,20,SO", "Lead,90,10,100,SO", "Lead,50,90,50,SO"}, 1, "Lead")
        ' Lead chosen under the analysis makes its design the current one; the goal's message box is closed.
        SADA5.modGlobalVariables.gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign = SADA5.modGlobalVariables.gclsNewSampleDesignParameters.MARSSIMSampleDesigns.Item("MD1")
        CloseMessageBoxes(Sub() lMain.mnuSignTest_Click(Nothing, EventArgs.Empty))
        Assert.Equal(60.0, SADA5.modGlobalVariables.gclsRemedialDesign.TheSingleDecisionGoal)
        Assert.Equal("Your DCGLw is currently 60", SADA5.modGlobalVariables.gclsRemedialDesign.DecisionGoalDescription)
    End Sub

    <Fact>
    Public Sub MARSSIMBackgroundStepOffersTheIncludedBackgroundDataSet()
        ' A WRS design matched to the survey unit's Zinc; the reference area's Zinc is a data set of
        ' the Background medium, included but matched to no design.
        SetUpTheMARSSIMAnalysis(New String() {"Name,Easting,Northing,Value,Media", "Zinc,10,10,60,SO", "Zinc,90,10,62,SO", "Zinc,50,90,58,SO", "Zinc,20,20,40,Background", "Zinc,80,20,42,Background"}, 2, "Zinc")
        Dim lsOffered As String() = Nothing
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms
                                        If TypeOf lForm Is SADA5.frmSetBackGroundData AndAlso lForm.Visible Then
                                            lTimer.Stop()
                                            lsOffered = CType(lForm, SADA5.frmSetBackGroundData).cmbBackGroundData.Items.Cast(Of String)().ToArray()
                                            CType(lForm, SADA5.frmSetBackGroundData).cmdOK.PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        SADA5.modGlobalVariables.ChemicalID = SADA5.modGlobalVariables.gclsNewSampleDesignParameters.MARSSIMSampleDesigns.Item("MD1").ChemicalID
        With SADA5.modGlobalVariables.gclsInterview
            SADA5.modGlobalVariables.gfrmStepsWindow.AStepHasBeenClicked(Enumerable.Range(1, .NumberOfSteps).First(Function(i) .StepID(i) = New SADA5.clsSADAConstants().InterviewSteps.SetBackGround))
        End With
        lTimer.Stop()
        Assert.Equal(New String() {"Zinc", "(none)"}, lsOffered)
        Assert.Equal(SADA5.modGlobalVariables.gclsDataQueryTools.MediaTypeContaminantArray(SADA5.clsMediaTypes.BackGroundMedia, 1), SADA5.modGlobalVariables.glBackGroundMatch(SADA5.modGlobalVariables.ChemicalID))
    End Sub
End Class
