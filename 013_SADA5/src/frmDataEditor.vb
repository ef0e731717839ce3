''' <summary>
''' Shows a DAO recordset in a grid so the user can view and correct it, then writes the rows back
''' as a new table. ShowEditor copies the recordset into the grid, can validate every cell against
''' per-column requirements, and then shows the form modally. Command1 closes the form only when a
''' full recheck finds no errors, and Command2 closes it as a cancel. Each cell keeps its error text
''' in its Tag and shows red when it has one, and the mouse-move label and the next-red-cell search
''' read these back. Data rows in the grid's Array start at 0, CellAt rows for the same data are one
''' higher, and the field-name arrays start at 1.
''' </summary>
Friend Class frmDataEditor
	Inherits System.Windows.Forms.Form

	Const mclHelpContextID As Integer = 1020

    Dim mbCTRLIsPressed As Boolean
    Dim mbPopulatingComboBox As Boolean
    Dim mbReversingComboBoxSelection As Boolean
    Dim mbSuppressEdit As Boolean
    Dim mProgressBar As AxComctlLib.AxProgressBar
    Dim mlblUpdateLabel As System.Windows.Forms.Label
    Dim mbJustSettingCheckBox As Boolean
    Dim mbErrorsExist As Boolean
    ''' <summary>
    ''' Stays True unless Command1 accepts the data, so ShowEditor treats any other way of leaving
    ''' the dialog as a cancel.
    ''' </summary>
    Dim mbEditingWasCanceled As Boolean
    Dim mbUnloadDataEditor As Boolean
    Dim mlNumberOfDataImportColumns As Integer
    ''' <summary>
    ''' Requirements keyed by the 1-based column number as a string; CheckAllGridValues and
    ''' Grid_AfterEdit both look them up this way.
    ''' </summary>
    Dim mcolDataRequirements As colDataRequirements
    Dim mlOldListIndex As Integer
    Dim mdbSADAFile As DAO.Database
    Dim mbUserIsAddingNewData As Boolean
    Dim mbAllowCellControl As Boolean
    Dim mlRowOfError As Integer
    Dim mlColumnOfError As Integer
    Dim mclsSADAConstants As New clsSADAConstants

    ''' <summary>
    ''' Only stores the control; nothing in this form reads it back.
    ''' </summary>
    Public WriteOnly Property ProgressBar() As AxComctlLib.AxProgressBar
        Set(ByVal Value As AxComctlLib.AxProgressBar)
            mProgressBar = Value
        End Set
    End Property


    Public WriteOnly Property UpdateLabel() As System.Windows.Forms.Label
        Set(ByVal Value As System.Windows.Forms.Label)
            mlblUpdateLabel = Value
        End Set
    End Property


    Public Sub RemoveLastRowIfItsBlank()

        Dim lColumn As Integer

        For lColumn = 0 To Grid.DataColCount - 1
            ' One non-empty cell in the last data row keeps the row, so only a fully blank
            ' trailing row is removed.
            If Grid.Array.Value(Grid.DataRowCount - 1, lColumn) <> "" Then
                Exit Sub
            End If
        Next

        'Delete last row
        Grid.Row = Grid.DataRowCount
        ' Grid.Row is set to DataRowCount, which is the CellAt row of the last data row because
        ' cell rows sit one above data rows; for example, 5 data rows put the last one at cell row
        ' 5.
        Grid.Delete()

    End Sub


    Public Sub UnloadDataEditor()
        ' Sets the flag before closing so the close path can tell a programmatic unload from the
        ' user closing the window.
        mbUnloadDataEditor = True
        Me.Close()
    End Sub

    Public Sub ChangeCellColor(ByRef abErrorColor As Boolean, ByRef alRowID As Integer, ByRef alColumnId As Integer, ByRef aGrid As AxBeeGrid10.AxSGGrid)
        'Set the background color of the label to red if the argument is True, set it white if the argument is false
        If abErrorColor Then
            ' Red needs a solid background style. Clearing only sets the color back to white and
            ' leaves the style as it is.
            aGrid.CellAt(alRowID, alColumnId).Style.BkgStyle = BeeGrid10.sgCellBkgStyle.sgCellBkgSolid
            aGrid.CellAt(alRowID, alColumnId).Style.BackColor = RGB(255, 0, 0)
        Else
            aGrid.CellAt(alRowID, alColumnId).Style.BackColor = RGB(255, 255, 255)
        End If

    End Sub


    Public Sub ErrorMessageLabelControl(ByRef alRowID As Integer, ByRef alColumnId As Integer, ByRef aGrid As AxBeeGrid10.AxSGGrid, ByRef alblErrorLabel As System.Windows.Forms.Label)
        'Sets the error label on the form
        If alRowID > 0 And alColumnId > 0 Then
            alblErrorLabel.Text = aGrid.CellAt(alRowID, alColumnId).Tag
        End If

    End Sub


    Public Sub ShowEditor(ByRef arsTable As DAO.Recordset, ByRef adbSADAFile As DAO.Database, ByRef abCheckEntriesUponFirstLoad As Boolean, ByRef acolDataRequirements As colDataRequirements, ByRef arsEditedTable As DAO.Recordset, ByRef abOk As Boolean, ByRef asCaption As String, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asFieldDescription() As String)

        Dim lFieldCounter As Integer

        ' Set to cancelled before the dialog opens, so only Command1 can turn this into an
        ' accepted edit.
        mbEditingWasCanceled = True
        ' Errors are skipped from here to the end of the method. The Err.Clear before the fill
        ' makes Err.Number reflect only the fill and the reopen.
        On Error Resume Next

        mlRowOfError = 0
        mlColumnOfError = 0

        abOk = False
        mcolDataRequirements = acolDataRequirements

        Dim lNumberOfFields As Integer
        Dim lFieldNames() As String
        Dim lFieldTypes() As Integer

        lNumberOfFields = arsTable.Fields.Count

        ' ReDim to the field count gives indexes 0 to n. Slot 0 is left empty and fields go in 1
        ' to n, which matches the lFieldCounter + 1 lookup in AddGridResultsToRecordSet.
        ReDim lFieldNames(lNumberOfFields)
        ReDim lFieldTypes(lNumberOfFields)
        For lFieldCounter = 0 To arsTable.Fields.Count - 1
            lFieldNames(lFieldCounter + 1) = arsTable.Fields.Item(lFieldCounter).Name
            lFieldTypes(lFieldCounter + 1) = arsTable.Fields.Item(lFieldCounter).Type
        Next lFieldCounter

        PopulateGridWithRecordsForAChemicalID(arsTable, Grid, aclsDataQueryTools, mclsSADAConstants, asFieldDescription)

        mbJustSettingCheckBox = True

        mbJustSettingCheckBox = False

        'Check the data values for errors
        If abCheckEntriesUponFirstLoad Then
            Dim lbValuesHaveErrors As Boolean
            CheckAllGridValues(Grid, acolDataRequirements, lbValuesHaveErrors)
            If lbValuesHaveErrors Then
                MsgBox("Errors exist (see red cells).")
            Else
                MsgBox("No errors exist.")
            End If
        End If

        Command1.Enabled = Not mbErrorsExist

        Me.Text = asCaption
        ' Blocks until Command1 or Command2 hides the form or it is closed. Only then is the grid
        ' read back.
        Me.ShowDialog(gfrmTheMainForm)

        Dim sTempTableName As String
        If Not mbEditingWasCanceled Then
            'Create a temp table that will hold the edit results
            sTempTableName = "DataBeingEdited_Temp"
            ConstructDatabaseStructureGivenFieldNamesAndTypes(adbSADAFile, lFieldNames, lFieldTypes, "", sTempTableName)
            ' The build leaves its own skipped errors (no old table to drop), so only the fill is checked.
            Err.Clear()
            AddGridResultsToRecordSet(adbSADAFile, lFieldNames, sTempTableName, Grid)
            ' On success the caller gets a recordset over the new temp table, not the original
            ' one.
            arsEditedTable = adbSADAFile.OpenRecordset(sTempTableName)
            If Err.Number = 0 Then
                abOk = True
            Else
                arsEditedTable = Nothing
            End If
        Else
            arsEditedTable = Nothing
        End If

        ' Clears the form's own reference; the caller still owns adbSADAFile.
        mdbSADAFile = Nothing

    End Sub

    Public Sub AddGridResultsToRecordSet(ByRef adbSADAFile As DAO.Database, ByRef asFieldNames() As String, ByRef asTableName As String, ByRef aGrid As AxBeeGrid10.AxSGGrid)

        Dim lFieldCounter As Integer
        Dim lRowCounter As Integer

        Dim lrsRecordSet As DAO.Recordset

        ' The table must already exist with every name in asFieldNames. Grid column c fills field
        ' asFieldNames(c + 1).
        lrsRecordSet = adbSADAFile.OpenRecordset(asTableName)

        Try
        ' Adds one record for every data row, blank rows included. The Finally closes the
        ' recordset even if an assignment or Update throws.
        For lRowCounter = 0 To aGrid.DataRowCount - 1
            lrsRecordSet.AddNew()
            For lFieldCounter = 0 To aGrid.DataColCount - 1
                lrsRecordSet.Fields(asFieldNames(lFieldCounter + 1)).Value = aGrid.Array.Value(lRowCounter, lFieldCounter)
            Next lFieldCounter
            lrsRecordSet.Update(, False)
        Next lRowCounter

        Finally
            lrsRecordSet.Close()
        End Try

    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Dim TagString As String
        With cmdHelp
            ' The help tag goes in as a string and whatever ShowHelpFile leaves in it is written
            ' back to the button.
            TagString = CStr(.Tag)
            ShowHelpFile(Me, TagString)
            .Tag = TagString
        End With

    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click

        Dim lbErrorsExist As Boolean

        ' Rechecks every cell rather than trusting earlier results, because cells may have been
        ' edited since the last check.
        CheckAllGridValues(Grid, mcolDataRequirements, lbErrorsExist)
        If Not lbErrorsExist Then
            mbEditingWasCanceled = False
            ' Hide rather than Close ends ShowDialog and leaves the grid intact for ShowEditor to
            ' read.
            Me.Hide()
        Else
            MsgBox("Errors still exist in your data set (see red cells).")
        End If

    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click

        mbEditingWasCanceled = True
        Me.Hide()

    End Sub


    Private Sub PopulateGridWithRecordsForAChemicalID(ByRef aTable As DAO.Recordset, ByRef aGrid As AxBeeGrid10.AxSGGrid, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsSADAConstants As clsSADAConstants, ByRef asFieldDescription() As String)
        'asFieldDescription is the mapping between EPA field names and SADA field names

        Dim lColumn As Integer

        ' A separate progress window is opened and closed for each load.
        Dim frmTempSingleProgress As New frmSingleProgress


        frmTempSingleProgress.ShowTheForm("0%", 0, 100, "Loading data values into spreadsheet ... ", True)

        Err.Clear()
        On Error Resume Next

        Dim lRecordCount As Integer
        Dim lNumberOfTableColumns As Integer
        Dim lNumberOfRowsToTransferToGrid As Integer
        Dim lTotalMunberOfCellsToTransferToGrid As Integer
        Dim lLastUpdatedPercentage As Integer
        Dim lModDisplaysAt As Integer
        Dim lGridRowCounter As Integer

        ' The helper's record count sizes the grid and the progress steps, and it leaves the
        ' pointer at the first record.
        lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(aTable)

        lNumberOfTableColumns = aTable.Fields.Count

        lNumberOfRowsToTransferToGrid = lRecordCount
        lTotalMunberOfCellsToTransferToGrid = lNumberOfRowsToTransferToGrid * lNumberOfTableColumns
        ' Progress updates about every 5% of rows. For 200 rows this is 10; for 10 rows CInt(0.5)
        ' rounds to 0, and Max lifts it to 1 so Mod never divides by zero.
        lModDisplaysAt = Max(1, CInt(0.05 * lNumberOfRowsToTransferToGrid))

        'Clear the grid of any old stuff
        aGrid.DataRowCount = 0
        aGrid.DataColCount = 0
        'Set the size of the grid equal to the number of records by the number of columns
        aGrid.DataRowCount = Max(1, lNumberOfRowsToTransferToGrid)     'Make sure at least 1 row exists
        aGrid.DataColCount = Max(1, lNumberOfTableColumns)           'Make sure at least 1 column exists

        ' Column lColumn takes its caption from field lColumn - 1 and its description from
        ' asFieldDescription(lColumn), which is 1-based like ShowEditor's name arrays.
        For lColumn = 1 To lNumberOfTableColumns
            If asFieldDescription(lColumn) <> "" Then
                aGrid.Columns(lColumn).Caption = aTable.Fields.Item(lColumn - 1).Name & "(= SADA " & asFieldDescription(lColumn) & ")"
            Else
                aGrid.Columns(lColumn).Caption = aTable.Fields.Item(lColumn - 1).Name
            End If
        Next lColumn

        'Set the record position back to the beginning
        aTable.MoveFirst()

        lGridRowCounter = 0
        lLastUpdatedPercentage = 0

        ' Errors during the copy loop now propagate instead of being skipped.
        On Error GoTo 0

        'Loop through records, adding each value in the record to the grid
        Do While Not aTable.EOF

            For lColumn = 1 To lNumberOfTableColumns
                ' Null fields become empty strings so every cell holds text the validators can
                ' test.
                If IsDBNull(aTable.Fields.Item(lColumn - 1).Value) Then
                    aGrid.Array.Value(lGridRowCounter, lColumn - 1) = ""
                Else
                    aGrid.Array.Value(lGridRowCounter, lColumn - 1) = aTable.Fields.Item(lColumn - 1).Value
                End If
                ' Clears any old error text; CellAt is one row below the Array row for the same
                ' data.
                aGrid.CellAt(lGridRowCounter + 1, lColumn - 1).Tag = ""
            Next lColumn

            lGridRowCounter = lGridRowCounter + 1

            If lGridRowCounter Mod lModDisplaysAt = 0 Then
                ' Format "###" drops the decimals; for example, row 10 of 200 shows "5%".
                frmTempSingleProgress.UpdateTheForm(Format((lGridRowCounter / lNumberOfRowsToTransferToGrid) * 100, "###") & "%", (lGridRowCounter / lNumberOfRowsToTransferToGrid) * 100, "Loading data values into spreadsheet ... ")
            End If

            aTable.MoveNext()

        Loop

        ' aTable is ByRef, so this also clears the caller's variable, and through ShowEditor's
        ' ByRef arsTable, its caller's too.
        aTable = Nothing

        frmTempSingleProgress.UpdateTheForm("100%", 100, "Loading data values into spreadsheet ... Done")
        frmTempSingleProgress.UnloadTheForm()


    End Sub

    ''' <summary>
    ''' Stores a message only for a nonzero error ID, growing the message array when the ID is past
    ''' its end. The pointer array is indexed column first, and a zero ID there marks the cell as
    ''' clear.
    ''' </summary>
    Public Sub SetTheErrorArrays(ByRef alErrorPointerArray(,) As Integer, ByRef alErrorID As Integer, ByRef alRowID As Integer, ByRef alColumnId As Integer, ByRef asErrorMessages() As String, ByRef asErrorMessage As String)
        'Sets the error messages used on the form

        On Error Resume Next

        If alErrorID <> 0 Then
            If alErrorID > UBound(asErrorMessages) Then
                ReDim Preserve asErrorMessages(alErrorID)
            End If
            asErrorMessages(alErrorID) = asErrorMessage
        End If

        ' With Resume Next active, an out-of-range row or column skips this store silently.
        alErrorPointerArray(alColumnId, alRowID) = alErrorID

    End Sub

    Public Sub CheckAllGridValues(ByRef aGrid As AxBeeGrid10.AxSGGrid, ByVal acolDataRequirements As colDataRequirements, ByRef abErrorsExist As Boolean)
        'Checks all cells in the grid and sets the color if there is a problem cell

        Dim frmTempSingleProgress As New frmSingleProgress

        Dim lColumnCounter As Integer
        Dim lRowCounter As Integer
        Dim lTotalCounter As Integer
        Dim lDataValueRequirements As clsDataRequirementsClass
        Dim sError As String

        abErrorsExist = False

        ' The progress maximum is rows × columns. Updates come every 500 cells, so grids under 500
        ' cells show no movement.
        frmTempSingleProgress.ShowTheForm("Checking values...", 0, aGrid.DataRowCount * aGrid.DataColCount, "", True)
        For lColumnCounter = 0 To aGrid.DataColCount - 1
            ' Scans column by column, fetching each column's requirement once. Data column 0 uses
            ' key "1".
            lDataValueRequirements = acolDataRequirements.Item(CStr(lColumnCounter + 1))
            For lRowCounter = 0 To aGrid.DataRowCount - 1
                lTotalCounter = lTotalCounter + 1
                If lTotalCounter Mod 500 = 0 Then
                    frmTempSingleProgress.UpdateTheForm("Checking values...", lTotalCounter, "")
                End If
                CheckGridValue(aGrid, lRowCounter, lColumnCounter, lDataValueRequirements, sError)
                ' Any single failing cell sets the flag. Every cell is still checked so all of
                ' them get colored.
                If sError <> "" Then abErrorsExist = True
            Next lRowCounter
        Next lColumnCounter

        frmTempSingleProgress.UnloadTheForm()

    End Sub

    Public Sub CheckGridValue(ByRef aGrid As AxBeeGrid10.AxSGGrid, ByRef alDataRowId As Integer, ByRef alDataColumnId As Integer, ByRef aclsDataRequirement As clsDataRequirementsClass, ByRef asError As String)

        'Sets error values if data requirements not met
        asError = ""    'Initialize to success

        'Get value to be checked by checking empty string

        If Not aclsDataRequirement Is Nothing Then
            ' A missing value is checked as the empty string, so empty-value rules still apply.
            If aGrid.Array.Value(alDataRowId, alDataColumnId) Is Nothing Then
                aclsDataRequirement.ValuePassesRequirements("", asError)
            Else
                'Check value and get value to be preserved in the grid and error string if any
                aclsDataRequirement.ValuePassesRequirements(aGrid.Array.Value(alDataRowId, alDataColumnId), asError)
            End If
        End If

        mbSuppressEdit = True
        ' The error text goes in the Tag, where the mouse-move label and cmdGotoNextRed read it.
        aGrid.CellAt(alDataRowId + 1, alDataColumnId).Tag = asError
        'Show error color if errors exist
        ChangeCellColor(asError <> "", alDataRowId + 1, alDataColumnId, aGrid)
        mbSuppressEdit = False

    End Sub


    Private Sub Grid_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxBeeGrid10.DIsgGridEvents_MouseDownEvent) Handles Grid.MouseDownEvent

        ' Moves the current cell to the cell under the pointer whenever HitTest reports a hit.
        If CInt(Grid.HitTest(eventArgs.x, eventArgs.y)) Then
            Grid.Row = Grid.MouseRow
            Grid.Col = Grid.MouseCol
        End If

    End Sub

    Private Sub Grid_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxBeeGrid10.DIsgGridEvents_MouseMoveEvent) Handles Grid.MouseMoveEvent
        Dim cellValue As Object
        If CInt(Grid.HitTest(eventArgs.x, eventArgs.y)) Then
            cellValue = Grid.CellAt(Grid.MouseRow, Grid.MouseCol).Tag
            ' An empty Tag means the last check passed or the cell was never checked.
            If cellValue = "" Then
                Label1.Text = "Cell value is ok."
            Else
                Label1.Text = "Error in cell: " & Grid.CellAt(Grid.MouseRow, Grid.MouseCol).Tag
            End If
        End If

    End Sub

    Public Sub CellWhereMouseClickHappened(ByRef adX As Double, ByRef adY As Double, ByRef aGrid As AxBeeGrid10.AxSGGrid, ByRef alRowID As Integer, ByRef alColumnId As Integer)
        alRowID = -1
        alColumnId = -1

        Dim aColumn As BeeGrid10.SGColumn
        Dim aRow As BeeGrid10.SGRow

        ' Row and column bounds are inclusive, so a point on a shared edge goes to the first match
        ' in collection order. If nothing is hit, both outputs stay -1.
        For Each aRow In aGrid.Rows
            If adY >= aRow.Top And adY <= aRow.Bottom Then

                For Each aColumn In aGrid.Columns
                    If adX >= aColumn.Left And adX <= aColumn.Right Then
                        alRowID = aRow.Position
                        alColumnId = aColumn.Position
                        Exit For
                    End If
                Next aColumn
            End If
            If alColumnId > -1 And alRowID > -1 Then
                Exit For
            End If
        Next aRow
    End Sub


    Private Sub cmdCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCheck.Click
        Dim lbErrorsExist As Boolean
        CheckAllGridValues(Grid, mcolDataRequirements, lbErrorsExist)
        If lbErrorsExist Then
            MsgBox("Errors exist (see red cells).")
        Else
            MsgBox("No errors exist.")
        End If
        ' Repaints so the recolored cells show.
        Grid.Refresh()
    End Sub

    Private Sub Grid_AfterEdit(ByVal sender As System.Object, ByVal e As AxBeeGrid10.DIsgGridEvents_AfterEditEvent) Handles Grid.AfterEdit
        Dim sError As String
        ' Grid.Col is the data column, as in CheckAllGridValues the requirements are keyed from 1.
        CheckGridValue(Grid, Grid.Row - 1, Grid.Col, mcolDataRequirements.Item(CStr(Grid.Col + 1)), sError)
    End Sub

    Private Sub cmdGotoNextRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGotoNextRed.Click
        Dim lNewCol As Integer
        Dim lNewRow As Integer

        ' On the first pass the column starts past the last column, so the current row is skipped
        ' and the search begins on the next row.
        lNewCol = Grid.ColCount

        Do
            For lNewRow = Grid.Row To Grid.RowCount - 1
                For lNewCol = lNewCol To Grid.ColCount - 1
                    If Grid.CellAt(lNewRow, lNewCol).Tag <> "" Then
                        Grid.Row = lNewRow
                        Grid.Col = lNewCol
                        Exit Sub
                    End If
                Next lNewCol
                ' Every later row is scanned from column 0.
                lNewCol = 0
            Next lNewRow

            If MsgBox("Reached end of data set and found no more red cells. Start at the top of the grid?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Grid.Col = 0
                ' After a wrap, lNewCol is already 0, so row 1 is scanned in full. If no red cells
                ' remain, the question repeats until the user answers No.
                Grid.Row = 1
            Else
                Exit Do
            End If
        Loop

    End Sub
End Class
