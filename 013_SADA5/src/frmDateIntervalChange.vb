' A modal dialog lets the user edit a start and end date, showing the allowed range as text only.
' ShowDateChangeForm fills the fields, blocks in ShowDialog, then returns the edited dates through
' its ByRef arguments, with abOk reporting whether they were accepted. OK and Cancel only hide the
' form, and Closing turns a close into a hide until UnloadDateChangeForm sets mbAllowUnload.
Option Strict Off
Option Explicit On

Friend Class frmDateIntervalChange
	Inherits System.Windows.Forms.Form
	
	
	Private mbCanceled As Boolean
	Private mbAllowUnload As Boolean
	
	Private Const mclHelpContextID As Integer = 1024
	
    Public Sub ShowDateChangeForm(ByRef asMinimumDate As String, ByRef asMaximumDate As String, ByRef asCurrentStartingDate As String, ByRef asCurrentEndingDate As String, ByRef abOk As Boolean)
		
		Label1.Text = "Dates range from " & asMinimumDate & " to " & asMaximumDate & "."
		txtFrom.Text = asCurrentStartingDate
		txtTo.Text = asCurrentEndingDate
		
		' Starting as canceled means any dismissal other than a valid OK returns abOk False.
		mbCanceled = True
		Me.ShowDialog()
		
		If mbCanceled Then
			abOk = False
		Else
			' These texts were rewritten by Command1_Click, so the caller receives them in
			' DateValue's format.
			asCurrentStartingDate = txtFrom.Text
			asCurrentEndingDate = txtTo.Text
			abOk = True
		End If
		
	End Sub
	
	Public Sub UnloadDateChangeForm()
		
		mbAllowUnload = True
		Me.Close()
		
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		Call modHelpManagement.ShowHelpFile(Me, cmdHelp.Tag)
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim strFrom As String
        Dim strTo As String
		
		strFrom = txtFrom.Text
		strTo = txtTo.Text
		
        ' Both texts must parse; the range bounds are not checked.
        If IsDate(strFrom) And IsDate(strTo) Then
			mbCanceled = False
			' A From later than To is swapped, so the returned pair is always ascending.
			If DateValue(strFrom) > DateValue(strTo) Then
                txtFrom.Text = CStr(DateValue(strTo))
                txtTo.Text = CStr(DateValue(strFrom))
            Else
                txtFrom.Text = CStr(DateValue(strFrom))
                txtTo.Text = CStr(DateValue(strTo))
            End If

            ' Hiding ends ShowDialog while keeping the instance for reuse.
            Me.Hide()
        Else
            mbCanceled = True
            MsgBox("You must enter valid dates such as (mm/dd/yy).")
        End If
	End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		
        mbCanceled = True
        Me.Hide()
	End Sub
	
	Private Sub frmDateIntervalChange_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
	End Sub
	
	Private Sub frmDateIntervalChange_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
	End Sub
	
	Private Sub frmDateIntervalChange_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Without the flag, a close is cancelled and the form is hidden instead.
		If mbAllowUnload Then
			e.Cancel = False
		Else
			e.Cancel = True
			Me.Hide()
		End If
	End Sub
End Class
