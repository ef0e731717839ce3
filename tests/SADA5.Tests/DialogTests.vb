Option Strict Off
Option Explicit On

''' <summary>
''' Modal dialogs that end with Me.Hide(): the program's windows can be used again afterwards.
''' </summary>
Public Class DialogTests
    <Fact>
    Public Sub TheMainAndStepsWindowsAreEnabledAfterADialogEndedByHide()
        Dim lsFile As String = Path.Combine(Path.GetTempPath(), "sada5dialog-" & Guid.NewGuid().ToString("N") & ".sda")
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalVariables.gfrmTheMainForm.SetUpNewBlankFile(lsFile)
        lMain.Show()
        SADA5.modGlobalVariables.gfrmStepsWindow.Show()
        Application.DoEvents()
        Assert.True(SADA5.modGlobalVariables.gfrmStepsWindow.Enabled)
        Dim lCancelled As Boolean
        ' Graphics > Set radius > Data plot circles: its dialog ends with Me.Hide() on Cancel, which
        ' is pressed once the dialog is up.
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms
                                        If TypeOf lForm Is SADA5.frmDataPlotRadius AndAlso lForm.Visible Then
                                            lTimer.Stop()
                                            lCancelled = True
                                            CType(lForm, SADA5.frmDataPlotRadius).cmdCancel.PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        lMain.mnuSetDataPlotCircleRadius.PerformClick()
        Assert.True(lCancelled, "the dialog was not shown")
        Assert.True(lMain.Enabled, "main window disabled")
        Assert.True(SADA5.modGlobalVariables.gfrmStepsWindow.Enabled, "steps window disabled")
    End Sub

    <Fact>
    Public Sub EcologicalSetupSelectsTheEcologicalAnalysis()
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5dialog-" & Guid.NewGuid().ToString("N"))
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,137,582,339.13,SO", "Lead,782,64,102.77,SO", "Lead,420,300,55,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        ' Setup > Ecological Risk: the analysis it sets up is the one the analysis box then shows.
        lMain.mnuEcologicalRiskSetup_Click(Nothing, EventArgs.Empty)
        Assert.Equal("Ecological", lMain.cmbAnalysisType.Text)
        Assert.Equal(SADA5.clsAnalysisTypeConstants.Ecological, SADA5.modGlobalVariables.gclsAnalysisTypes.SelectedAnalysis)
    End Sub
End Class
