Option Strict Off
Option Explicit On
''' <summary>
''' Tells the user that the directory of a file name was not found (CheckFile shows it with
''' ShowDialog when the file cannot be opened).
''' </summary>
Public Class frmNoDirectory
    Inherits System.Windows.Forms.Form

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Hide()
    End Sub
End Class
