Option Strict Off
Option Explicit On
Friend Class frmPageSetup
	Inherits System.Windows.Forms.Form
    '
    ' Name:         Page Setup
    ' Date:         October 25, 1996
    ' Description:  This form lets the user select a printer and orientation. The user gets to this form from
    '               the Core menu item Page Setup, activated from individual form menu. Properties and methods
    '               are exposed to the user programmatically.
	
	Private Const mclHelpContextID As Integer = 0
	
	Private mbCancel As Boolean
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	
	Private Sub cmbCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCancel.Click
		' Hide rather than Close keeps this instance alive, so the selected printer and
		' orientation stay readable by the caller after the dialog is dismissed.
		Me.Hide()
	End Sub
	
	
	Private Sub cmbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOK.Click
		On Error Resume Next
		mbCancel = False
	End Sub
	
	Public Function ShowForm() As Boolean
		
		
	End Function
End Class
