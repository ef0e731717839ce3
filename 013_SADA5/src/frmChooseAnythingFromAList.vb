' Shows a modal list of strings and returns the one picked. ShowTheForm fills the list and waits
' on ShowDialog, the two buttons set mbOk and hide the form, and the result is then read back.
Option Strict Off
Option Explicit On

Public Class frmChooseAnythingFromAList

	Private mbOk As Boolean

	Public Sub ShowTheForm(ByRef asCaption As String, ByRef asThingsToChooseFrom() As String, ByRef asSelectedItem As String, ByRef abOk As Boolean)
		Dim liIndex As Integer

		' Starts at index 1, so element 0 is never offered. An empty array has upper bound -1 and
		' adds nothing.
		For liIndex = 1 To asThingsToChooseFrom.GetUpperBound(0)
			lstCustomOptions.Items.Add(asThingsToChooseFrom(liIndex))
		Next

		mbOk = False

		ShowDialog()
		If mbOk Then
			asSelectedItem = CStr(lstCustomOptions.SelectedItem)
			abOk = True
		Else
			abOk = False
		End If

	End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

		' OK is refused with no selection, so SelectedItem read after ShowDialog is never Nothing.
		If lstCustomOptions.SelectedIndex = -1 Then
			MsgBox("You must make a selection from the available options.")
			mbOk = False
			Exit Sub
		End If

		mbOk = True
		Me.Hide()

	End Sub
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		mbOk = False
		Me.Hide()
	End Sub
End Class
