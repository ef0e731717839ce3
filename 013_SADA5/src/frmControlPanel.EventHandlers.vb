Option Strict Off
Option Explicit On

Partial Friend Class frmControlPanel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A click on a step label shows that step; the label's key in mcolStepLabels is its position
    ''' in the interview.
    ''' </summary>
    Private Sub lblStep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblStep_1.Click, _lblStep_2.Click, _lblStep_3.Click, _lblStep_4.Click, _lblStep_5.Click, _lblStep_6.Click, _lblStep_7.Click, _lblStep_8.Click, _lblStep_9.Click, _lblStep_10.Click, _lblStep_11.Click, _lblStep_12.Click, _lblStep_13.Click, _lblStep_14.Click, _lblStep_15.Click, _lblStep_16.Click, _lblStep_17.Click, _lblStep_18.Click, _lblStep_19.Click, _lblStep_20.Click
        Dim liStep As Integer

        For liStep = 1 To mcolStepLabels.Count
            If mcolStepLabels(CStr(liStep)) Is eventSender Then
                Call AStepHasBeenClicked(liStep)
                Exit For
            End If
        Next liStep
    End Sub

    ''' <summary>
    ''' The step window beside the steps window keeps the steps window's height.
    ''' </summary>
    Private Sub frmControlPanel_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If gclsStepForms Is Nothing Then Exit Sub
        If gclsStepForms.CurrentStepForm Is Nothing Then Exit Sub
        gclsStepForms.CurrentStepForm.Height = Me.Height
    End Sub

    ''' <summary>
    ''' Copy Image: the picture on show, with its legend and annotations, goes to the clipboard.
    ''' </summary>
    Private Sub cmdCopyToClipboard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopyToClipboard.Click
        gfrmTheMainForm.CopyResultsToClipboard()
    End Sub

End Class
