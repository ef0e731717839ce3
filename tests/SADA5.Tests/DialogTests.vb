Option Strict Off
Option Explicit On
Imports System.Windows.Forms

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
End Class
