' Shows a modeless progress window with a subtask caption, a progress bar and a general message. A
' long-running caller fills it in with ShowTheForm, advances it with UpdateTheForm and removes it
' with UnloadTheForm. The window refuses to close until UnloadTheForm sets mbAllowUnload, and its
' Cancel button only raises ProcessWasCanceled, which the caller has to poll to stop its work.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmModelStorageAndExtractionProgress
	Inherits System.Windows.Forms.Form
	
	Private mbAllowUnload As Boolean
	''' <summary>
	''' Set by the Cancel button after confirmation; nothing here stops the work, so the caller must
	''' check it between steps.
	''' </summary>
	Public ProcessWasCanceled As Boolean
	
	Private mbDisableCancel As Boolean
	
	Public Sub ShowTheForm(ByRef asSubTaskCaption As String, ByRef alMinimumSubtaskValue As Integer, ByRef alMaximumSubtaskValue As Integer, ByRef asGeneralMessage As String, ByRef abDisableCancel As Boolean)
        On Error Resume Next

        If abDisableCancel Then
            cmdCancel.Enabled = False
        End If

        Dim dWidth As Double
        Dim dHeight As Double
        dWidth = 0.05 * PixelsToTwipsY(Me.ClientRectangle.Height)
        dHeight = 0.1 * PixelsToTwipsY(Me.ClientRectangle.Height)


        lblSubtask.Text = asSubTaskCaption
        Me.SubTaskProgressBar.Min = alMinimumSubtaskValue
        Me.SubTaskProgressBar.Max = alMaximumSubtaskValue
        Me.SubTaskProgressBar.Value = alMinimumSubtaskValue

        lblGeneralMessage.Text = asGeneralMessage

        ' Reset on every show so a reused form does not report an earlier cancel.
        ProcessWasCanceled = False

        Me.Show()

        ' Refresh repaints at once so the captions appear before control returns to the caller.
        Me.Refresh()
	End Sub
	
	Public Sub UnloadTheForm()
		mbAllowUnload = True
		Me.Close()
	End Sub
	
	Public Sub UpdateTheForm(ByRef asSubTaskCaption As String, ByRef alSubTaskValue As Integer, ByRef asGeneralMessage As String)
		
		lblSubtask.Text = asSubTaskCaption
		
		' Values outside Min to Max are skipped and the bar keeps its last position, while both
		' labels still update.
		If alSubTaskValue <= SubTaskProgressBar.Max And alSubTaskValue >= SubTaskProgressBar.Min Then
			SubTaskProgressBar.Value = alSubTaskValue
		End If
		
		lblGeneralMessage.Text = asGeneralMessage
		
		Me.Refresh()
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Dim nResponse As Integer
		
		nResponse = MsgBox("Are you sure you want to cancel?", MsgBoxStyle.YesNo)
		If nResponse = MsgBoxResult.Yes Then
			ProcessWasCanceled = True
		End If
		
	End Sub
	
	Private Sub frmModelStorageAndExtractionProgress_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
	End Sub
	
	Private Sub frmModelStorageAndExtractionProgress_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
	End Sub
	
	Private Sub frmModelStorageAndExtractionProgress_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim Cancel As Boolean = eventArgs.Cancel
		' Blocks every close, including the user's, until UnloadTheForm has set mbAllowUnload.
		If Not mbAllowUnload Then
			Cancel = True
		End If
		eventArgs.Cancel = Cancel
	End Sub
End Class
