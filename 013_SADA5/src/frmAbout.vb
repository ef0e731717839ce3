''' <summary>
''' Modal About dialog that labels itself with the running assembly's version and can open the
''' license agreements dialog modally.
''' </summary>
Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub ShowTheForm()
        lblExactVersionNumber.Text = "This version of SADA 5 is " & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString & "."
        Me.ShowDialog()
    End Sub

    Private Sub cmdLicenseAgreements_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLicenseAgreements.Click
        Dim loForm As New frmLicenseAgreements
        loForm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        loForm.Dispose()
        loForm = Nothing
    End Sub
End Class
