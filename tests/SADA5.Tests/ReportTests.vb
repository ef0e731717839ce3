Option Strict Off
Option Explicit On
''' <summary>
''' Reports: the Report Manager opens an existing page as the current report, and a result written
''' while the Report Viewer is hidden is added to what the report already holds.
''' </summary>
Public Class ReportTests
    Private ReadOnly msFolder As String = Path.Combine(Path.GetTempPath(), "sada5report-" & Guid.NewGuid().ToString("N"))

    ''' <summary>An earlier report page in the test folder.</summary>
    Private Function EarlierReport() As String
        Directory.CreateDirectory(msFolder)
        Dim lsReport As String = Path.Combine(msFolder, "Old.html")
        File.WriteAllText(lsReport, "<html><body><p>EARLIER RESULTS</p></body></html>")
        Return lsReport
    End Function

    ''' <summary>Reports > Report Manager: Open, the page picked in the file dialog, then OK.</summary>
    Private Shared Sub OpenWithTheReportManager(ByVal aMain As SADA5.frmTheMainForm, ByVal asReport As String)
        Dim llTicksAfterOpen As Integer = -1
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                        If lForm.Visible AndAlso lForm.GetType().Name = "DialogForm" Then
                                            ' Mono's file dialog: the file name box, then Open.
                                            lForm.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = asReport
                                            lForm.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                        ElseIf lForm.Visible AndAlso TypeOf lForm Is SADA5.frmAutoDocumentationList Then
                                            Dim lList As SADA5.frmAutoDocumentationList = CType(lForm, SADA5.frmAutoDocumentationList)
                                            ' The clicks run after this tick, so the timer is free to answer the file dialog.
                                            If llTicksAfterOpen < 0 Then
                                                llTicksAfterOpen = 0
                                                lList.BeginInvoke(New Action(AddressOf lList.cmdOpen.PerformClick))
                                            ElseIf lList.cmbxReportWizard.SelectedIndex > 0 OrElse llTicksAfterOpen > 25 Then
                                                lTimer.Stop()
                                                lList.BeginInvoke(New Action(AddressOf lList.cmbOK.PerformClick))
                                            Else
                                                llTicksAfterOpen += 1
                                            End If
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        aMain.mnuChangeReport_Click(Nothing, EventArgs.Empty)
        lTimer.Stop()
    End Sub

    <Fact>
    Public Sub TheReportManagerOpensAPageAsTheCurrentReport()
        Dim lsReport As String = EarlierReport()
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalVariables.gfrmTheMainForm.SetUpNewBlankFile(Path.Combine(msFolder, "blank.sda"))
        OpenWithTheReportManager(lMain, lsReport)
        Assert.Equal("Old.html", SADA5.modGlobalVariables.gcolHTMLReports.CurrentReportName)
        Assert.Contains("EARLIER RESULTS", File.ReadAllText(SADA5.modGlobalVariables.gcolHTMLReports.CurrentWorkingReportName))
    End Sub

    <Fact>
    Public Sub ASignTestWithTheViewerHiddenIsAddedToTheReport()
        Dim lsReport As String = EarlierReport()
        Dim lsFile As String = ImportedWorkspace(msFolder, "soil.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,100,200,10,SO", "Lead,300,440,50,SO", "Lead,550,440,100,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        OpenWithTheReportManager(lMain, lsReport)
        Assert.False(SADA5.modGlobalVariables.gfrmHTMLReport.Visible)
        ' Statistics > Statistical Tests > Sign Test, decision goal 45; a message box (no report to
        ' write into) is closed, so the test fails, not waits.
        CloseMessageBoxes(Sub() lMain.mnuSignTest_Click(Nothing, EventArgs.Empty),
                          Function(lForm)
                              If Not TypeOf lForm Is SADA5.frmUserDefinedDecisionCriteria Then Return False
                              CType(lForm, SADA5.frmUserDefinedDecisionCriteria).txtUserDefinedDecisionCriteria.Text = "45"
                              CType(lForm, SADA5.frmUserDefinedDecisionCriteria).cmdOK.PerformClick()
                              Return True
                          End Function)
        Dim lsText As String = File.ReadAllText(SADA5.modGlobalVariables.gcolHTMLReports.CurrentWorkingReportName)
        Assert.Contains("EARLIER RESULTS", lsText)
        Assert.Contains("Sign Test: Lead against User Defined = 45", lsText)
    End Sub
End Class
