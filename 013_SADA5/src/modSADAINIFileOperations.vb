''' <summary>
''' Keeps the program's settings in a small Jet database file, sdafl.ini, in the SADA directory, and
''' moves them between that file, the File menu and a clsEnvironmentalPreferences object.
''' OpenSADAINIFile opens the file, and if the open fails it builds a new one through
''' CreateSADAINIFile, which lays out only the "Previous Workspaces" table. The "Environment
''' Preferences" table is built the first time ReadEnvironmentalPreferencesTable is called. Both
''' tables find their rows by seeking on the primary key TableIndexer. The recent-workspace list
''' makes a round trip through the menu: GetPreviousWorkspaceNames fills the menu from the file, and
''' SetPreviousWorkspaceNames takes the menu's entries as the old list, so the menu must be filled
''' first; it writes the new list back to the file but does not change the menu.
''' </summary>
Module modSADAINIFileOperations

    '-------------------------------------------------------------------

    Public Sub OpenSADAINIFile(ByRef adbSADAINIFile As DAO.Database)

        '---------------------------------------------------------------
        'This subroutine is used to open the SADA.INI file.  If this
        ' file cannot be located, then the file is created.
        '---------------------------------------------------------------

        On Error Resume Next

        With DAODBEngine_definst.Workspaces(0)

            ' Errors are resumed, so a failed open shows up only in Err. In that case the file is
            ' deleted and created again, which drops whatever it held, and then opened again.
            adbSADAINIFile = .OpenDatabase(SADADirectoryLocation() & "\sdafl.ini")
            If Err.Number <> 0 Then
                CreateSADAINIFile(adbSADAINIFile)
                adbSADAINIFile = .OpenDatabase(SADADirectoryLocation() & "\sdafl.ini")
            End If
        End With

    End Sub

    '-------------------------------------------------------------------

    Public Sub GetPreviousWorkspaceNames(ByRef adbSADAINIFile As DAO.Database)

        'Purpose: This code reads the previous SADA workspace names from
        ' the SADA.INI file and puts them into the File menu.
        '
        'Called by:
        '  form designer (events subroutine)
        '  frmTheMainForm.SADAoctree_Load(...)
        '  frmTheMainForm.mnuWorkspaceOpen_finished_creating_new_workspace_Click(0)
        '  frmTheMainForm.mnuOpenSavedWorkspace_Click(0)
        '  frmTheMainForm.fnCreateBRAGFLOWInputFile()
        Dim i As Integer
        Dim NumberTableRecordsToGet As Integer
        ' The file holds at most four names, in rows 2 to 5, and they are read into slots 0 to 3.
        Dim PreviousWorkspaceNames(4) As String

        NumberTableRecordsToGet = 0
        ' With errors resumed, a missing table or a failed read leaves the count at 0, and the
        ' menu code below still runs and empties the list.
        On Error Resume Next '06.19.07
        With adbSADAINIFile.OpenRecordset("Previous Workspaces")
            .Index = "TableIndexer"
            ' Row 1 stores the number of saved names in its first field, so name i is sought at
            ' key i + 1; for example, a count of 3 reads keys 2, 3 and 4 into slots 0, 1 and 2.
            .Seek("=", 1)
            NumberTableRecordsToGet = .Fields(0).Value
            If NumberTableRecordsToGet > 0 Then
                For i = 1 To NumberTableRecordsToGet
                    .Seek("=", i + 1)
                    PreviousWorkspaceNames(i - 1) = .Fields(0).Value
                Next i
            End If

            gfrmTheMainForm.Separatorbar0.Visible = False
            ' Element 0 of the menu array is never unloaded. Elements 1 and above are removed
            ' before the list is rebuilt, so reloading does not duplicate entries.
            For i = 1 To gfrmTheMainForm.mnuPreviousWorkspaceNames.Count - 1
                gfrmTheMainForm.mnuPreviousWorkspaceNames.Unload(i)
            Next i
            For i = 1 To NumberTableRecordsToGet
                gfrmTheMainForm.mnuPreviousWorkspaceNames.Load(i)
                gfrmTheMainForm.mnuPreviousWorkspaceNames(i).Text = PreviousWorkspaceNames(i - 1)
                gfrmTheMainForm.mnuPreviousWorkspaceNames(i).Visible = True
                ' The separator is shown only when at least one name is loaded.
                gfrmTheMainForm.Separatorbar0.Visible = True
            Next i

            .Close()
        End With

    End Sub


    Public Sub ReadEnvironmentalPreferencesTable(ByRef adbSADAINIFile As DAO.Database, ByRef aclsEnvironmentalPreferences As clsEnvironmentalPreferences)

        'Purpose: This code reads the "Environment Preferences" table from
        ' the SADA.INI file and puts the data into the clsEnvironmentalPreferences object
        '
        'Called by:
        '  frmEnterStartingValuesForModificationGUI.InitializeRECLAIMModValues()
        '  frmEnterStartingValuesForModificationGUI.UpdateRECLAIMModValues(0)
        '  ModForm.InitializeRECLAIMModValues(0)
        '  The program "Display_Environmental_Preferences".cmdContinue_Click(...)
        Dim arsEnvironmentPreferencesTable As DAO.Recordset

        On Error Resume Next
        arsEnvironmentPreferencesTable = adbSADAINIFile.OpenRecordset("Environment Preferences")
        ' Only error 3078 leads to building the table with placeholder rows and opening it again.
        If Err.Number = 3078 Then
            ConstructSADAEnvironmentPreferencesTable(adbSADAINIFile)
            arsEnvironmentPreferencesTable = adbSADAINIFile.OpenRecordset("Environment Preferences")
        End If

        With arsEnvironmentPreferencesTable
            .Index = "TableIndexer"
            ' Key 1 holds HideOpenWizardAtStartup and key 2 holds ShowAdvancedSimulationOptions.
            ' SaveEnvironmentalPreferencesTable writes the same keys, so the two methods must stay
            ' in step. Values are stored as text and converted when they are assigned to the
            ' properties.
            .Seek("=", 1)
            aclsEnvironmentalPreferences.HideOpenWizardAtStartup = .Fields("Value").Value

            .Seek("=", 2)
            aclsEnvironmentalPreferences.ShowAdvancedSimulationOptions = .Fields("Value").Value

            .Close()
        End With

    End Sub


    Public Sub SaveEnvironmentalPreferencesTable(ByRef adbSADAINIFile As DAO.Database, ByRef aclsEnvironmentalPreferences As clsEnvironmentalPreferences)

        'Purpose: This code saves the "Environment Preferences" table in the SADA.INI
        ' file to file from the clsEnvironmentalPreferences object
        '
        'Called by:
        '  frmEnvironmentalPreferencesGUI.cmdSave_Click(...)
        Dim arsEnvironmentPreferencesTable As DAO.Recordset

        ' Unlike the read, this method does not build a missing table. Any failure jumps to a
        ' message box that shows the error text, and the recordset is not closed on that path.
        On Error GoTo ErrorHandler1
        arsEnvironmentPreferencesTable = adbSADAINIFile.OpenRecordset("Environment Preferences")

        With arsEnvironmentPreferencesTable
            .Index = "TableIndexer"
            .Seek("=", 1)
            ' Edit and Update on the row found by Seek rewrite that row in place, saving the
            ' description along with the value.
            .Edit()
            .Fields("Description").Value = aclsEnvironmentalPreferences.HideOpenWizardAtStartupDescription
            .Fields("Value").Value = aclsEnvironmentalPreferences.HideOpenWizardAtStartup
            .Update()

            .Seek("=", 2)
            .Edit()
            .Fields("Description").Value = aclsEnvironmentalPreferences.ShowAdvancedSimulationOptionsDescription
            .Fields("Value").Value = aclsEnvironmentalPreferences.ShowAdvancedSimulationOptions
            .Update()

            .Close()
        End With

        Exit Sub

ErrorHandler1:
        MsgBox(Err.Description)

    End Sub

    '----------------------------------------------------------------------

    Public Sub SetPreviousWorkspaceNames(ByRef adbSADAINIFile As DAO.Database)

        'Purpose: This code writes the previous SADA workspace names
        ' to the SADA.INI file.
        '
        'Called by:
        '  mnuWorkspaceBuildNewOrModifyExisting_Click(0)
        '  mnuWorkspaceOpen_Click(0)
        '  frmTheMainForm.SADAoctree_Load(...)
        '  frmTheMainForm.mnuWorkspaceOpen_finished_creating_new_workspace_Click(0)
        '  frmTheMainForm.mnuOpenSavedWorkspace_Click(0)
        '  frmTheMainForm.fnCreateBRAGFLOWInputFile()
        Dim rsPreviousWorkspaceNames As DAO.Recordset
        Dim TotalCountOfPreviousWorkspaces As Integer
        Dim j As Integer
        Dim k As Integer
        Dim PreviousWorkspaceNames(4) As String
        Dim TheTempPreviousWorkspaceName As String
        Dim NewPreviousWorkspaceToBeAddedToFrontOfList As Boolean

        ' Element 0 of the menu array is not a name, so the count is one less than the array's
        ' Count. The names are copied into slots 1 onward in menu order, most recent first.
        TotalCountOfPreviousWorkspaces = gfrmTheMainForm.mnuPreviousWorkspaceNames.Count - 1

        '***** transfer these names to "PreviousWorkspaceNames" *****
        ' so they're in the right order (most recent first)
        For j = 1 To TotalCountOfPreviousWorkspaces
            PreviousWorkspaceNames(j) = gfrmTheMainForm.mnuPreviousWorkspaceNames(j).Text
        Next j

        '***** make sure to update the list of most current workspaces *****
        If TheSADAFileName <> vbNullString Then

            '*** if the new workspace is on the list, then move it ***
            ' to the front of the list
            NewPreviousWorkspaceToBeAddedToFrontOfList = False
            ' Exit For leaves j at the position of the match, and the shift below uses it.
            For j = 1 To TotalCountOfPreviousWorkspaces
                If TheSADAFileName = PreviousWorkspaceNames(j) Then
                    NewPreviousWorkspaceToBeAddedToFrontOfList = True
                    Exit For
                End If
            Next j
            If NewPreviousWorkspaceToBeAddedToFrontOfList = True Then
                ' Entries above the match move down one slot and the match goes to slot 1. For [A,
                ' B, C] with C current, j is 3, which gives [C, A, B]; the count does not change.
                For k = j - 1 To 1 Step -1
                    PreviousWorkspaceNames(k + 1) = PreviousWorkspaceNames(k)
                Next k
                PreviousWorkspaceNames(1) = TheSADAFileName
            End If

            '*** if the new workspace is not on the list, then add it to ***
            ' the front of the list
            If NewPreviousWorkspaceToBeAddedToFrontOfList = False Then
                ' A new name pushes slots 1 to 3 into slots 2 to 4, so the old fourth entry falls
                ' off, and the count grows by one.
                For k = 3 To 1 Step -1
                    PreviousWorkspaceNames(k + 1) = PreviousWorkspaceNames(k)
                Next k
                PreviousWorkspaceNames(1) = TheSADAFileName

                TotalCountOfPreviousWorkspaces = TotalCountOfPreviousWorkspaces + 1
            End If

            '***** write the updated list of previous workspaces *****
            rsPreviousWorkspaceNames = adbSADAINIFile.OpenRecordset("Previous Workspaces")
            rsPreviousWorkspaceNames.Index = "TableIndexer"
            rsPreviousWorkspaceNames.Seek("=", 1)
            rsPreviousWorkspaceNames.Edit()
            ' The stored count is capped at 4 because rows 2 to 5 are the only name rows. With
            ' four names and a new one E, the count becomes 5, but [E, A, B, C] and a count of 4
            ' are written. The count goes into field 0 of row 1, which is the WorkspaceNames text
            ' field.
            rsPreviousWorkspaceNames.Fields(0).Value = Min(TotalCountOfPreviousWorkspaces, 4)
            rsPreviousWorkspaceNames.Update()
            For j = 1 To Min(TotalCountOfPreviousWorkspaces, 4)
                rsPreviousWorkspaceNames.Seek("=", j + 1)
                rsPreviousWorkspaceNames.Edit()
                rsPreviousWorkspaceNames.Fields(0).Value = PreviousWorkspaceNames(j)
                rsPreviousWorkspaceNames.Update()
            Next j

        End If
        ' The recordset is opened only when a file name is set, so it may still be Nothing here.
        If rsPreviousWorkspaceNames IsNot Nothing Then rsPreviousWorkspaceNames.Close()

    End Sub

    '-------------------------------------------------------------------------

    Public Sub CreateSADAINIFile(ByRef adbSADAINIFile As DAO.Database)

        '---------------------------------------------------------------
        'This subroutine is used to create a new SADA.INI file
        '---------------------------------------------------------------

        With DAODBEngine_definst.Workspaces(0)

            On Error Resume Next
            ' Any existing file is deleted first so that CreateDatabase does not fail on an
            ' existing path. With errors resumed, a missing file is ignored.
            Kill(SADADirectoryLocation() & "\sdafl.ini")

            ' Creates a Jet 4.0 format database; only the workspace table is built here.
            adbSADAINIFile = .CreateDatabase(SADADirectoryLocation() & "\sdafl.ini", ";LANGID=0x0409;CP=1252;COUNTRY=0", DAO.DatabaseTypeEnum.dbVersion40)

            ConstructPreviousWorkspacesTable(adbSADAINIFile)

        End With

    End Sub

    '-----------------------------------------------------------------------------------------------------

    Public Sub ConstructPreviousWorkspacesTable(ByRef adbSADAINIFile As DAO.Database)

        Dim index As Integer
        Dim rsTempRecordset As DAO.Recordset
        Dim tblNewTable As DAO.TableDef
        Dim ndxThePrimaryKey As DAO.Index
        Dim fldNewField As DAO.Field

        On Error Resume Next
        ' Deleting first lets the table be rebuilt in a database that already has it; the error
        ' when it is absent is resumed.
        adbSADAINIFile.TableDefs.Delete("Previous Workspaces")

        tblNewTable = adbSADAINIFile.CreateTableDef("Previous Workspaces")

        With tblNewTable

            fldNewField = .CreateField("WorkspaceNames", DAO.DataTypeEnum.dbText)
            fldNewField.AllowZeroLength = True
            .Fields.Append(fldNewField)

            fldNewField = .CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
            .Fields.Append(fldNewField)
            ndxThePrimaryKey = .CreateIndex("TableIndexer")
            ndxThePrimaryKey.Primary = True
            ndxThePrimaryKey.Unique = True
            ' The index takes its own field object that names the TableIndexer column, not the
            ' column object appended above.
            fldNewField = .CreateField("TableIndexer")
            ndxThePrimaryKey.Fields.Append(fldNewField)
            .Indexes.Append(ndxThePrimaryKey)

        End With
        adbSADAINIFile.TableDefs.Append(tblNewTable)

        rsTempRecordset = adbSADAINIFile.OpenRecordset("Previous Workspaces")
        rsTempRecordset.Index = "TableIndexer"

        ' Five rows keyed 1 to 5 are created: row 1 holds the count and rows 2 to 5 hold the names
        ' that GetPreviousWorkspaceNames and SetPreviousWorkspaceNames seek.
        For index = 0 To 4
            rsTempRecordset.AddNew()
            rsTempRecordset.Fields("TableIndexer").Value = index + 1
            rsTempRecordset.Update()
        Next index
        rsTempRecordset.Seek("=", 1)
        rsTempRecordset.Edit()
        ' Field 0 is WorkspaceNames, so the count starts as 0 in that text column, and the name
        ' rows start empty.
        rsTempRecordset.Fields(0).Value = 0
        rsTempRecordset.Update()

        rsTempRecordset.Close()

    End Sub

    '-----------------------------------------------------------------------------------------------------

    Public Sub ConstructSADAEnvironmentPreferencesTable(ByRef adbSADAINIFile As DAO.Database)

        'Called by:
        '  ReadEnvironmentalPreferencesTable(...)

        Dim MaximumNumberOfEnvironmentPreferencesToSave As Integer = 1000
        Dim index As Integer
        Dim rsTempRecordset As DAO.Recordset
        Dim tblNewTable As DAO.TableDef
        Dim ndxThePrimaryKey As DAO.Index
        Dim fldNewField As DAO.Field

        On Error Resume Next
        adbSADAINIFile.TableDefs.Delete("Environment Preferences")
        ' The expected error from deleting a table that does not exist is cleared from Err before
        ' the table is built.
        Err.Clear()

        tblNewTable = adbSADAINIFile.CreateTableDef("Environment Preferences")

        With tblNewTable

            fldNewField = .CreateField("Description", DAO.DataTypeEnum.dbText)
            fldNewField.AllowZeroLength = True
            .Fields.Append(fldNewField)

            fldNewField = .CreateField("Value", DAO.DataTypeEnum.dbText)
            fldNewField.AllowZeroLength = True
            .Fields.Append(fldNewField)

            fldNewField = .CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
            .Fields.Append(fldNewField)
            ndxThePrimaryKey = .CreateIndex("TableIndexer")
            ndxThePrimaryKey.Primary = True
            ndxThePrimaryKey.Unique = True
            fldNewField = .CreateField("TableIndexer")
            ndxThePrimaryKey.Fields.Append(fldNewField)
            .Indexes.Append(ndxThePrimaryKey)

        End With
        adbSADAINIFile.TableDefs.Append(tblNewTable)

        'Update the Environment Preferences Table
        rsTempRecordset = adbSADAINIFile.OpenRecordset("Environment Preferences")
        rsTempRecordset.AddNew()
        ' Keys 1 to 1000 get placeholder rows with value 0. This way
        ' ReadEnvironmentalPreferencesTable finds keys 1 and 2, and
        ' SaveEnvironmentalPreferencesTable can Edit them instead of adding new rows.
        For index = 1 To MaximumNumberOfEnvironmentPreferencesToSave
            With rsTempRecordset
                .AddNew()
                .Fields("Description").Value = "Place Holder"
                .Fields("Value").Value = 0
                .Fields("TableIndexer").Value = index
                .Update()
            End With
        Next index
        rsTempRecordset.Close()

    End Sub

End Module
