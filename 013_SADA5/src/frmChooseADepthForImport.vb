' Form that asks for a depth to import. Its button handler warns when the text box is empty or
' non-numeric and takes no action when the value is valid. The help button opens help using the
' button's Tag.
Partial Friend Class frmChooseADepthForImport
	Inherits System.Windows.Forms.Form

	'--------------------------------------------------------------
	'- VB Help file definitions
	'--------------------------------------------------------------
	Private Const mclHelpContextID As Integer = 1006

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
		Call ShowHelpFile(Me, cmdStepHelp.Tag)
	End Sub

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		' Emptiness is tested first because IsNumeric also fails on an empty string, so this order
		' picks the more specific message.
		If Text1.Text = "" Then
			Call MsgBox("You must enter a valid depth value.")
		ElseIf IsNumeric(Text1.Text) = False Then
			Call MsgBox("You must enter a numerical depth value.")
		Else
		End If

	End Sub

	Private Sub frmChooseADepthForImport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

	End Sub
End Class
