Option Strict Off
Option Explicit On
''' <summary>
''' Asks for a name. ShowTheForm starts with asName in the box and hands back the text typed and
''' whether the dialog was cancelled (Cancel or the close box); asName is left as it was on cancel.
''' The callers check the name itself (valid characters, duplicates).
''' </summary>
Public Class frmNewName
    Inherits System.Windows.Forms.Form
    Private mbCanceled As Boolean

    Public Sub ShowTheForm(ByRef asName As String, ByRef abCancel As Boolean)
        txtNewName.Text = asName
        mbCanceled = True
        Me.ShowDialog()
        abCancel = mbCanceled
        If Not mbCanceled Then asName = txtNewName.Text
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If Trim(txtNewName.Text) = "" Then
            MsgBox("You must enter a name.")
            Exit Sub
        End If
        mbCanceled = False
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbCanceled = True
        Me.Hide()
    End Sub
End Class
