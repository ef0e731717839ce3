Option Strict Off
Option Explicit On
''' <summary>
''' What the tests share: a workspace of data imported from the command line as an import
''' descriptor does it (dfe), the controls of a dialog the tests answer, and message boxes closed
''' while an action runs.
''' </summary>
Friend Module TestWorkspaces
    ''' <summary>Writes the data lines (a heading, then rows) beside the workspace, imports them into
    ''' the new workspace <paramref name="asWorkspaceName"/> of the folder with the program (dfe, each
    ''' column of the heading named in the descriptor in its own order) and returns its path.</summary>
    Friend Function ImportedWorkspace(ByVal asFolder As String, ByVal asWorkspaceName As String, ByVal asDataLines As IEnumerable(Of String), Optional ByVal asDataSet As String = "Soil") As String
        Directory.CreateDirectory(asFolder)
        Dim lsFile As String = Path.Combine(asFolder, asWorkspaceName)
        Dim lsData As String = Path.ChangeExtension(lsFile, ".csv")
        File.WriteAllLines(lsData, asDataLines)
        Dim lsDescriptor As String = Path.Combine(asFolder, "import.sdx")
        Dim lsColumns As String() = asDataLines.First().Split(","c)
        File.WriteAllLines(lsDescriptor, New String() {lsFile, lsData, "na", "0", "6", asDataSet, "0", "New"}.Concat(lsColumns.Select(Function(c, i) c & "," & (i + 1))))
        Dim lStart As New ProcessStartInfo("mono", """" & GetType(SADA5.frmTheMainForm).Assembly.Location & """ """ & lsDescriptor & " dfe""")
        lStart.UseShellExecute = False
        Using lProcess As Process = Process.Start(lStart)
            Assert.True(lProcess.WaitForExit(240000), "the program did not end after dfe")
        End Using
        Return lsFile
    End Function

    ''' <summary>The controls of a form or control, each followed by its own, in order.</summary>
    Friend Function AllControls(ByVal aParent As Control) As IEnumerable(Of Control)
        Return aParent.Controls.Cast(Of Control)().SelectMany(Function(c) (New Control() {c}).Concat(AllControls(c)))
    End Function

    ''' <summary>Runs an action, closing each message box it shows: their titles, joined. Each other
    ''' visible form is handed to <paramref name="aAnswer"/>, which says whether it answered it.</summary>
    Friend Function CloseMessageBoxes(ByVal aAction As Action, Optional ByVal aAnswer As Func(Of Form, Boolean) = Nothing) As String
        Dim lsTitles As String = ""
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms
                                        If lForm.GetType().Name.Contains("MessageBox") Then
                                            lsTitles &= lForm.Text
                                            lForm.Close()
                                            Exit For
                                        ElseIf aAnswer IsNot Nothing AndAlso lForm.Visible AndAlso aAnswer(lForm) Then
                                            Exit For
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        aAction()
        lTimer.Stop()
        Return lsTitles
    End Function
End Module
