Option Strict Off
Option Explicit On
''' <summary>
''' Warns that a grid is dense and asks whether to continue. abDoNotContinue comes back True when
''' the user answers No (or closes the window). When abGiveOptionToCeaseWarnings is set the user
''' may also tick "do not warn again", which clears abWarnUserAboutDenseGrid.
''' </summary>
Public Class frmWarnAboutGridDensity
    Inherits System.Windows.Forms.Form
    Private mbContinue As Boolean

    Public Sub ShowTheForm(ByRef asMessage As String, ByRef abWarnUserAboutDenseGrid As Boolean, ByRef abDoNotContinue As Boolean, ByRef abGiveOptionToCeaseWarnings As Boolean)
        lblMessage.Text = asMessage
        chkDoNotWarnAgain.Visible = abGiveOptionToCeaseWarnings
        chkDoNotWarnAgain.Checked = False
        mbContinue = False
        Me.ShowDialog()
        abDoNotContinue = Not mbContinue
        If abGiveOptionToCeaseWarnings And chkDoNotWarnAgain.Checked Then abWarnUserAboutDenseGrid = False
    End Sub

    Private Sub cmdYes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdYes.Click
        mbContinue = True
        Me.Hide()
    End Sub

    Private Sub cmdNo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNo.Click
        mbContinue = False
        Me.Hide()
    End Sub
End Class
