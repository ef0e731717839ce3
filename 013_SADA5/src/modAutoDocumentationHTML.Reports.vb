Option Strict Off
Option Explicit On
Partial Module modAutoDocumentationHTML

    ''' <summary>
    ''' Run when the workspace is closed: offers to save the open auto-documentation reports (their
    ''' working copies hold this session's additions), then removes the working copies.
    ''' </summary>
    Public Sub CheckSaveReport()
        Dim lbSaved As Boolean

        If gcolHTMLReports Is Nothing Then Exit Sub
        If gcolHTMLReports.Count = 0 Then Exit Sub

        If MsgBox("Would you like to save the changes made to your reports?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Call SaveAllReports(gcolHTMLReports, lbSaved)
        End If

        Call CloseTempReports(gcolHTMLReports)
    End Sub

End Module
