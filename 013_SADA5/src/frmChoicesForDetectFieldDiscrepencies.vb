' Shows a modal dialog with a message from the caller, then reports which of four option buttons
' the user picked as a choice code from 1 to 4. ShowTheForm blocks until OK hides the form, and
' only then reads the options. The help button opens help using the button's Tag.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmChoicesForDetectFieldDiscrepencies
	Inherits System.Windows.Forms.Form

	'--------------------------------------------------------------
	'- VB Help file definitions
	'--------------------------------------------------------------
	Private Const mclHelpContextID As Integer = 1006

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Public Sub ShowTheForm(ByRef asLabelCaption As String, ByRef alChoiceID As Integer)

		lblMessage.Text = asLabelCaption
		' Modal with the main form as owner, so execution pauses here until cmdOK hides the form.
		Call VB6.ShowForm(Me, VB6.FormShowConstants.Modal, gfrmTheMainForm)

		' If no option is checked, alChoiceID keeps the caller's value; a later check would
		' overwrite an earlier one.
		If optStopProcess.Checked = True Then
			alChoiceID = 1
		End If

		If optPopulateWithDetects.Checked = True Then
			alChoiceID = 2
		End If

		If optPopulateWithNonDetects.Checked = True Then
			alChoiceID = 3
		End If

		If optReturn.Checked = True Then
			alChoiceID = 4
		End If

	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

		' Hiding rather than closing ends the modal wait in ShowTheForm, which then reads the
		' option buttons.
		Me.Hide()

	End Sub

	Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
		Call ShowHelpFile(Me, cmdStepHelp.Tag)
	End Sub

	Private Sub frmChoicesForDetectFieldDiscrepencies_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

	End Sub
End Class
