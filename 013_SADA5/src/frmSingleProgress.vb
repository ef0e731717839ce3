' Modeless progress window with one bar, two labels and an optional Cancel button. ShowTheForm
' sets the range and resets the cancel flag. UpdateTheForm advances the bar and text, and
' UnloadTheForm hides the window. Cancel only sets ProcessWasCanceled, and the window refuses to
' close until UnloadTheForm has run.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Public Class frmSingleProgress
    Inherits System.Windows.Forms.Form

    Dim mbAllowUnload As Boolean
    ''' <summary>
    ''' Set only by a confirmed Cancel and cleared by ShowTheForm. The form never stops the work
    ''' itself.
    ''' </summary>
    Public ProcessWasCanceled As Boolean

    Private mbDisableCancel As Boolean

    Public Sub ShowTheForm(ByRef asSubTaskCaption As String, ByRef alMinimumSubtaskValue As Integer, ByRef alMaximumSubtaskValue As Integer, ByRef asGeneralMessage As String, ByRef abDisableCancel As Boolean)

        ' Any error during setup is skipped, such as a value the progress bar rejects, so the form
        ' is still shown.
        On Error Resume Next

        If abDisableCancel = True Then
            cmdCancel.Visible = False
        Else
            cmdCancel.Visible = True
        End If

        lblSubtask.Text = asSubTaskCaption
        SubTaskProgressBar.Minimum = alMinimumSubtaskValue
        SubTaskProgressBar.Maximum = alMaximumSubtaskValue
        SubTaskProgressBar.Value = alMinimumSubtaskValue

        lblGeneralMessage.Text = asGeneralMessage

        ' Cleared on each show so a cancel from an earlier run does not carry over.
        ProcessWasCanceled = False

        ' Show is modeless, so the caller keeps running. Refresh paints the form at once.
        Me.Show()
        Me.Refresh()

        On Error GoTo 0

    End Sub

    Public Sub UnloadTheForm()

        ' Set before hiding so the Closing handler will allow a later close.
        mbAllowUnload = True
        Me.Hide()

    End Sub

    Public Sub UpdateTheForm(ByRef asSubTaskCaption As String, ByRef alSubTaskValue As Integer, ByRef asGeneralMessage As String)

        lblSubtask.Text = asSubTaskCaption
        ' Out-of-range values leave the bar where it was while the labels still update. With range
        ' 0 to 100, a value of 150 is ignored.
        If alSubTaskValue <= SubTaskProgressBar.Maximum And alSubTaskValue >= SubTaskProgressBar.Minimum Then
            SubTaskProgressBar.Value = alSubTaskValue
        End If

        lblGeneralMessage.Text = asGeneralMessage

        Me.Refresh()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Dim answer As Integer

        Dim Msg As String = "Are you sure you want to cancel?"
        answer = MsgBox(Msg, MsgBoxStyle.YesNo)

        ' Only Yes flags the cancel and hides the form. No leaves everything as it was.
        If answer = MsgBoxResult.Yes Then
            ProcessWasCanceled = True
            UnloadTheForm()
        End If

    End Sub

    Private Sub frmSingleProgress_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' prevent the form from actually closing unless it knows
        If mbAllowUnload = False Then
            ' Blocks closing from the title bar or system menu until UnloadTheForm has set
            ' mbAllowUnload.
            e.Cancel = True
        End If

    End Sub

End Class
