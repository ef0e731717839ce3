Imports Microsoft.VisualBasic.Compatibility
Friend Class frmProgress
	Inherits System.Windows.Forms.Form

	'local variables to hold control values
	Private mbAllowUnload As Boolean
	Public ProcessWasCanceled As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set parent MDI form
        Me.MdiParent = gfrmTheMainForm

    End Sub

	Public Sub ShowTheForm(ByRef abShowParentTask As Boolean, ByRef asParentTaskCaption As String, ByRef alMinimumParentTaskValue As Integer, ByRef alMaximumParentTaskValue As Integer, ByRef asMainTaskCaption As String, ByRef alMinimumMainTaskValue As Integer, ByRef alMaximumMainTaskValue As Integer, ByRef asSubTaskCaption As String, ByRef alMinimumSubtaskValue As Integer, ByRef alMaximumSubtaskValue As Integer, ByRef asGeneralMessage As String)
		' Any failing step, such as a bar rejecting a minimum above its maximum, is skipped and
		' the rest of the layout and setup still runs.
		On Error Resume Next

		Dim lLabelShift As Double, lBarShift As Double

		' With the designer client height of 225, the bar gap is 11.25 and the label gap 22.5,
		' rounded when assigned to Top.
		lBarShift = 0.05 * Me.ClientRectangle.Height
		lLabelShift = 0.1 * Me.ClientRectangle.Height

		If abShowParentTask Then
			lblParentTask.Top = lLabelShift
			ParentTaskProgressBar.Top = lblParentTask.Top + lblParentTask.Height + lBarShift
			lblMainTask.Top = ParentTaskProgressBar.Top + ParentTaskProgressBar.Height + lBarShift
			MainTaskProgressBar.Top = lblMainTask.Top + lblMainTask.Height + lBarShift
			lblSubtask.Top = MainTaskProgressBar.Top + MainTaskProgressBar.Height + lBarShift
			SubTaskProgressBar.Top = lblSubtask.Top + lblSubtask.Height + lBarShift
			lblParentTask.Visible = True
			ParentTaskProgressBar.Visible = True
			lblMainTask.Visible = True
			MainTaskProgressBar.Visible = True
			lblSubtask.Visible = True
			SubTaskProgressBar.Visible = True
		Else
			lblMainTask.Top = lLabelShift
			MainTaskProgressBar.Top = lblMainTask.Top + lblMainTask.Height + lBarShift
			lblSubtask.Top = MainTaskProgressBar.Top + MainTaskProgressBar.Height + lBarShift
			SubTaskProgressBar.Top = lblSubtask.Top + lblSubtask.Height + lBarShift
			lblParentTask.Visible = False
			ParentTaskProgressBar.Visible = False
			lblMainTask.Visible = True
			MainTaskProgressBar.Visible = True
			lblSubtask.Visible = True
			SubTaskProgressBar.Visible = True
		End If
		cmdCancel.Top = SubTaskProgressBar.Top + SubTaskProgressBar.Height + lBarShift
		' The message shares the Cancel button's row.
		lblGeneralMessage.Top = cmdCancel.Top

		lblParentTask.Text = asParentTaskCaption
		lblMainTask.Text = asMainTaskCaption
		lblSubtask.Text = asSubTaskCaption
		ParentTaskProgressBar.Min = alMinimumParentTaskValue
		ParentTaskProgressBar.Max = alMaximumParentTaskValue

		MainTaskProgressBar.Min = alMinimumMainTaskValue
		MainTaskProgressBar.Max = alMaximumMainTaskValue
		MainTaskProgressBar.Value = alMinimumMainTaskValue
		SubTaskProgressBar.Min = alMinimumSubtaskValue
		SubTaskProgressBar.Max = alMaximumSubtaskValue
		SubTaskProgressBar.Value = alMinimumSubtaskValue
		lblGeneralMessage.Text = asGeneralMessage
        ' Clears any cancel left over from an earlier run of this form.
        ProcessWasCanceled = False
        Me.Show()
        Me.Refresh()

    End Sub

	Public Sub UnloadTheForm()
		''Unloads the progress form and makes sure the unload/cancel routine is not run
		mbAllowUnload = True
		' The flag must be set before Close, or the Closing handler cancels the close. It is never
		' reset, so any later close is also allowed.
		Me.Close()
	End Sub

	Public Sub UpdateTheForm(ByRef asParentCaption As String, ByRef alParentTaskValue As Integer, ByRef asMainTaskCaption As String, ByRef alMainTaskValue As Integer, ByRef asSubTaskCaption As String, ByRef alSubTaskValue As Integer, ByRef asGeneralMessage As String)
        'This subroutine updates the captions, values and general message
        'of the progress form based on input from the parameters and the
        'progress bars.
        'It also checks to be sure the value is within the bounds of the max
        'and min for the progress bar.

        lblParentTask.Text = asParentCaption
        'make sure the value is within the bounds of the max and min
        'though it is a low bar if the value isn't within the max/min
        If alParentTaskValue <= ParentTaskProgressBar.Max And alParentTaskValue >= ParentTaskProgressBar.Min Then
            ParentTaskProgressBar.Value = alParentTaskValue
        End If

        lblMainTask.Text = asMainTaskCaption
        lblSubtask.Text = asSubTaskCaption
        If alMainTaskValue <= MainTaskProgressBar.Max And alMainTaskValue >= MainTaskProgressBar.Min Then
            MainTaskProgressBar.Value = alMainTaskValue
        End If
        If alSubTaskValue <= SubTaskProgressBar.Max And alSubTaskValue >= SubTaskProgressBar.Min Then
            SubTaskProgressBar.Value = alSubTaskValue
        End If

        lblGeneralMessage.Text = asGeneralMessage
        ' Repaints now instead of waiting for the next paint message.
        Refresh()

    End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Dim lCancelResponse As Integer
        lCancelResponse = MsgBox("Are you sure you want to cancel?", MsgBoxStyle.YesNo)
        If lCancelResponse = MsgBoxResult.Yes Then
            ' Cancelling only sets this flag and leaves the window open. The caller has to poll
            ' ProcessWasCanceled, stop its work and then call UnloadTheForm.
            ProcessWasCanceled = True
        End If

    End Sub

    Private Sub frmProgress_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub frmProgress_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
    End Sub

	Private Sub frmProgress_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'This section unloads the progress form to prevent the user
        'from using the close x or alt-F4 key combo

        'If the allow unload boolean is set, exit
        'otherwise, cancel the unload
        If Not mbAllowUnload Then
            ' Every close attempt, including the title-bar X and Alt-F4, is cancelled until
            ' UnloadTheForm sets mbAllowUnload, so only the calling process can close the window.
            e.Cancel = True
        End If

    End Sub
End Class
