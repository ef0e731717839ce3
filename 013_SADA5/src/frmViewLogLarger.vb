''' <summary>
''' Loads the named file into the viewer control and shows it modally over the owner form.
''' </summary>
Public Class frmViewLogLarger

    Public Sub ShowTheForm(ByRef asFileName As String, ByRef afrmOwnerForm As Form)
        ' Any error from loading or refreshing is skipped, so the dialog still opens.
        On Error Resume Next

        ReportViewer.Load(asFileName)

        'Show the form
        Me.ReportViewer.Refresh()
        Me.ShowDialog(afrmOwnerForm)

    End Sub

End Class
