' Modal dialog that edits the target health index and target risk of a clsRiskParameters object.
' ShowTheForm copies the current values into the text boxes and shows the form. It writes them
' back only when the OK handler has validated the entries and set mbOK. Cancel hides the form with
' mbOK False, which leaves the parameters unchanged.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmTargetRisk
	Inherits System.Windows.Forms.Form
	
	Private Const mclHelpContextID As Integer = 0
	Private mbOK As Boolean
	
	Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
		' The help topic is taken from the button's Tag.
		ShowHelpFile(Me, cmdStepHelp.Tag)
	End Sub

	Public Sub ShowTheForm(ByRef aclsRiskParameters As clsRiskParameters, ByRef abOk As Boolean)
        abOk = False
		mbOK = False
		txtTargetHealthIndex.Text = CStr(aclsRiskParameters.TargetIndex)
		txtTargetRisk.Text = CStr(aclsRiskParameters.TargetRisk)
		' ShowDialog returns once either button hides the form.
		Me.ShowDialog()
		abOk = mbOK
		If mbOK Then
            ' These conversions run only after Command1_Click has confirmed that both entries are
            ' numeric.
            aclsRiskParameters.TargetIndex = CDbl(txtTargetHealthIndex.Text)
            aclsRiskParameters.TargetRisk = CDbl(txtTargetRisk.Text)
		End If
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim lCounter As Integer
		Dim bvalid As Boolean
		
		bvalid = True
		
        ' An entry that is empty or not numeric is invalid.
        If (txtTargetHealthIndex.Text = "") Then
            bvalid = False
        Else
            If (Not IsNumeric(txtTargetHealthIndex.Text)) Then
                bvalid = False
            End If
        End If

        If (txtTargetRisk.Text = "") Then
            bvalid = False
        Else
            If (Not IsNumeric(txtTargetRisk.Text)) Then
                bvalid = False
            End If
        End If
		
		If bvalid Then
			' The index must be strictly positive, and the risk must lie in [0,1]. For example, a
			' risk of 0 passes but 1.5 fails.
			If (CDbl(txtTargetHealthIndex.Text) <= 0) Or (CDbl(txtTargetRisk.Text) < 0) Or CDbl(txtTargetRisk.Text) > 1 Then
				bValid = False
			End If
		End If
		
		If bvalid Then
            mbOK = True
            Me.Hide()
        Else
            ' The form stays open so the user can correct the entries.
            MsgBox("Invalid entry.  The target index must be greater than zero and the target risk must be in the range [0,1]")
        End If
	End Sub
	Private Sub frmTargetRisk_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
	End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mbOK = False
        Me.Hide()
    End Sub
End Class
