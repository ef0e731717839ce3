Option Strict Off
Option Explicit On
''' <summary>
''' Data into a workspace that holds data: Data > Import Sampled Data appends a second data set, and
''' reads the next file chosen after an empty one; Data > Data Set Management > Edit sampled data
''' table marks a bad value in its own cell and writes the edited rows back; the data viewer showing
''' errors marks a bad value. The dialogs are answered by a timer, as a user would.
''' </summary>
Public Class DataIntoWorkspaceTests
    Private ReadOnly msFolder As String = Path.Combine(Path.GetTempPath(), "sada5data-" & Guid.NewGuid().ToString("N"))

    Private Const Header As String = "Name,Easting,Northing,Depth,Value,Detect,Media,Date"

    ''' <summary>A workspace holding lead 10, 20 and 30, imported from the command line (dfe), opened.</summary>
    Private Function LeadWorkspace() As SADA5.frmTheMainForm
        Dim lsFile As String = ImportedWorkspace(msFolder, "site.sda", New String() {Header, "Lead,100,500,0,10,1,SO,1/15/2020", "Lead,700,60,0,20,1,SO,1/15/2020", "Lead,400,300,0,30,1,SO,1/15/2020"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        Return lMain
    End Function

    ''' <summary>The values of one data set in Selected Data, in the order they were stored.</summary>
    Private Shared Function SelectedValues(ByVal asName As String) As String()
        Dim lValues As New List(Of String)
        Dim lrs As DAO.Recordset = SADA5.modGlobalVariables.gclsDataQueryTools.SADAFile.OpenRecordset("Select * from [Selected Data] where Name = '" & asName & "' order by TableIndexer")
        Do While Not lrs.EOF
            lValues.Add(CStr(lrs.Fields("Value").Value))
            lrs.MoveNext()
        Loop
        lrs.Close()
        Return lValues.ToArray()
    End Function

    <Fact>
    Public Sub ImportingIntoAWorkspaceWithDataAppendsTheNewDataSet()
        Dim lMain As SADA5.frmTheMainForm = LeadWorkspace()
        Dim lsZinc As String = Path.Combine(msFolder, "zinc.csv")
        File.WriteAllLines(lsZinc, New String() {Header, "Zinc,100,500,0,7,1,SO,1/15/2020", "Zinc,700,60,0,8,1,SO,1/15/2020"})
        ' The file is chosen, the matched columns accepted, the data view and the data set matching
        ' closed; any message box fails the test.
        Dim lsMessage As String = ""
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If Not lForm.Visible Then Continue For
                                        If lForm.GetType().Name = "DialogForm" Then
                                            lForm.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).ElementAt(1).Text = lsZinc
                                            lForm.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                        ElseIf TypeOf lForm Is SADA5.frmFieldMatching Then
                                            With CType(lForm, SADA5.frmFieldMatching)
                                                If .cmdAcceptAll.Enabled Then .cmdAcceptAll.PerformClick() Else .cmdDone.PerformClick()
                                            End With
                                        ElseIf TypeOf lForm Is SADA5.frmDataViewer2 Then
                                            CType(lForm, SADA5.frmDataViewer2).cmdOK.PerformClick()
                                        ElseIf TypeOf lForm Is SADA5.frmContaminantMatch Then
                                            CType(lForm, SADA5.frmContaminantMatch)._Command1_2.PerformClick()
                                        ElseIf lForm.GetType().Name.Contains("MessageBox") Then
                                            lsMessage &= "a message box "
                                            lForm.Close()
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        Try
            lMain.mnuImportSampleData.PerformClick()
        Finally
            lTimer.Stop()
        End Try
        Assert.Equal("", lsMessage)
        Assert.Equal(New String() {"10", "20", "30"}, SelectedValues("Lead"))
        Assert.Equal(New String() {"7", "8"}, SelectedValues("Zinc"))
    End Sub

    <Fact>
    Public Sub EditedSampledDataAreMarkedInTheirOwnCellAndWrittenBack()
        Dim lMain As SADA5.frmTheMainForm = LeadWorkspace()
        ' In the editor the first value becomes "xyz" and OK is pressed: the check refuses it and marks
        ' that cell; then it becomes 999 and OK writes the table back.
        Dim liStage As Integer
        Dim lbMarkedInItsOwnCell As Boolean
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If Not lForm.Visible Then Continue For
                                        If lForm.GetType().Name.Contains("MessageBox") And liStage = 1 Then
                                            lForm.Close()
                                            liStage = 2
                                        ElseIf TypeOf lForm Is SADA5.frmDataEditor And (liStage = 0 Or liStage = 2) Then
                                            Dim lEditor As SADA5.frmDataEditor = CType(lForm, SADA5.frmDataEditor)
                                            Dim liColumn As Integer = Enumerable.Range(1, lEditor.Grid.DataColCount).First(Function(i) lEditor.Grid.Columns(i).Caption.StartsWith("Value")) - 1
                                            If liStage = 2 Then lbMarkedInItsOwnCell = CStr(lEditor.Grid.CellAt(1, liColumn).Tag) <> "" And CStr(lEditor.Grid.CellAt(1, liColumn - 1).Tag) = ""
                                            lEditor.Grid.Array.Value(0, liColumn) = If(liStage = 0, "xyz", "999")
                                            liStage += 1
                                            lEditor.BeginInvoke(New MethodInvoker(AddressOf lEditor.Command1.PerformClick))
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        Try
            lMain.mnuEditData_Click(Nothing, EventArgs.Empty)
        Finally
            lTimer.Stop()
        End Try
        Assert.Equal(3, liStage)
        Assert.True(lbMarkedInItsOwnCell, "the bad value was not marked in its own cell")
        Assert.Equal(New String() {"999", "20", "30"}, SelectedValues("Lead"))
    End Sub

    <Fact>
    Public Sub ABadValueInTheLastColumnOfTheEditorIsRefused()
        Dim lMain As SADA5.frmTheMainForm = LeadWorkspace()
        ' The last column's first cell becomes "xyz" and OK is pressed: the check refuses it and marks
        ' that cell; then it gets its old text back and OK writes the table back.
        Dim liStage As Integer
        Dim lsOldText As String = ""
        Dim lbMarked As Boolean
        Dim lTimer As New Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If Not lForm.Visible Then Continue For
                                        If lForm.GetType().Name.Contains("MessageBox") And liStage = 1 Then
                                            lForm.Close()
                                            liStage = 2
                                        ElseIf TypeOf lForm Is SADA5.frmDataEditor And (liStage = 0 Or liStage = 2) Then
                                            Dim lEditor As SADA5.frmDataEditor = CType(lForm, SADA5.frmDataEditor)
                                            Dim liColumn As Integer = lEditor.Grid.DataColCount - 1
                                            If liStage = 0 Then lsOldText = CStr(lEditor.Grid.Array.Value(0, liColumn))
                                            If liStage = 2 Then lbMarked = CStr(lEditor.Grid.CellAt(1, liColumn).Tag) <> ""
                                            lEditor.Grid.Array.Value(0, liColumn) = If(liStage = 0, "xyz", lsOldText)
                                            liStage += 1
                                            lEditor.BeginInvoke(New MethodInvoker(AddressOf lEditor.Command1.PerformClick))
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        Try
            lMain.mnuEditData_Click(Nothing, EventArgs.Empty)
        Finally
            lTimer.Stop()
        End Try
        Assert.Equal(3, liStage)
        Assert.True(lbMarked, "the bad value in the last column was not marked")
        Assert.Equal(New String() {"10", "20", "30"}, SelectedValues("Lead"))
    End Sub

    <Fact>
    Public Sub TheDataViewerShowingErrorsMarksABadValueInItsOwnCell()
        ' Name and Value (the measurement column) of two samples, the first value "xyz".
        Directory.CreateDirectory(msFolder)
        Dim lDatabase As DAO.Database = New DAO.DBEngine().Workspaces(0).CreateDatabase(Path.Combine(msFolder, "view.sda"), "")
        lDatabase.Execute("Create Table Samples (Name Text, Value Text)")
        lDatabase.Execute("Insert Into Samples Values ('Lead', 'xyz'), ('Lead', '20')")
        Dim lTools As New SADA5.clsDataQueryTools With {.ColumnNames = New String() {"", "Name", "Value"}}
        lTools.PrimaryDataColumn(0) = 1 : lTools.PrimaryDataColumn(5) = 2
        Dim lViewer As New SADA5.frmDataViewer2
        lViewer.ManuallyFillInTheGridWithTheRecordSet(lTools, lDatabase.OpenRecordset("Samples"), lViewer.Grid, 1000, True, New SADA5.clsSADAConstants().DataManagementConstants)
        Assert.Equal({"Cell is ok.", "Value is not numeric.", "Cell is ok."}, {CStr(lViewer.Grid.CellAt(1, 0).Tag), CStr(lViewer.Grid.CellAt(1, 1).Tag), CStr(lViewer.Grid.CellAt(2, 1).Tag)})
    End Sub

    <Fact>
    Public Sub AnEmptyImportFileLeavesTheNextFileReadable()
        ' An empty file has no header line; the next file chosen, with the eight columns, is read.
        Directory.CreateDirectory(msFolder)
        Dim lsEmpty As String = Path.Combine(msFolder, "empty.csv")
        Dim lsLead As String = Path.Combine(msFolder, "lead.csv")
        File.WriteAllText(lsEmpty, "")
        File.WriteAllLines(lsLead, New String() {Header, "Lead,100,500,0,10,1,SO,1/15/2020"})
        Dim lFileType As Integer, lsTable As String = "", lbOk As Boolean, lNumberOfColumns As Integer
        Dim lsNames(0) As String
        CloseMessageBoxes(Sub() SADA5.modImportData.AnalyzeDataFileUserHasSelected(lsEmpty, lFileType, lsTable, lbOk, New SADA5.clsSADAConstants, lNumberOfColumns, lsNames, True, ""))
        Assert.False(lbOk)
        Dim lsMessage As String = CloseMessageBoxes(Sub() SADA5.modImportData.AnalyzeDataFileUserHasSelected(lsLead, lFileType, lsTable, lbOk, New SADA5.clsSADAConstants, lNumberOfColumns, lsNames, True, ""))
        Assert.True(lbOk, lsMessage)
        Assert.Equal(8, lNumberOfColumns)
    End Sub
End Class
