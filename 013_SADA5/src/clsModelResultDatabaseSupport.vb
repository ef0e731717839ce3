' Reads and writes tables in a DAO database: grid definitions keyed by grid name, model-result
' parameter rows keyed by Chemical ID, and simulation-result parameter rows keyed by Model Results
' Name. The store routines open their table and build it when opening fails. They then Seek on the
' key index and choose Edit for an existing row or AddNew for a new one, so each key holds one
' row. Most routines that take a clsErrorReport clone it, add their own name to ErrorLocation and
' clear the ID and description. On failure they copy Err into the clone and hand it back to the
' caller, showing a message box only when the report allows it. Result values pass through a text
' file named tempmodel.out: StoreModelResultsNew writes it and loads it into the Result field, and
' RecoverModelResultsNew extracts it again and reads the values back in order.
Option Strict Off
Option Explicit On
''' <summary>
''' Has no fields, so every method works only on the database and objects passed to it, and calls
''' can come in any order.
''' </summary>
Public Class clsModelResultDatabaseSupport
    ''' <summary>
    ''' Removes the Stored Model Results row whose Chemical ID matches the parameters' ChemicalId.
    ''' If the table can't be opened, or no row matches, it returns and the database is unchanged.
    ''' </summary>
    Public Sub DeleteMyResultsFromStoredResultsTable(ByRef adbSADAFile As DAO.Database, ByRef aclsModelStorageBasicParameters As clsModelStorageBasicParameters)

        On Error GoTo L0
        ' This Resume Next replaces the handler set on the line above, so a failed open only sets
        ' Err, which the check below reads.
        On Error Resume Next
        Dim adoResults As DAO.Recordset

        adoResults = adbSADAFile.OpenRecordset("Stored Model Results")

        If Err.Number > 0 Then Exit Sub
        ' The handler goes back to L0 so that a failing Seek or Delete closes the recordset
        ' instead of carrying on.
        On Error GoTo L0
        ' Seek only works on a table-type recordset after Index names one of the table's indexes.
        adoResults.Index = "Chemical ID"
        adoResults.Seek("=", aclsModelStorageBasicParameters.ChemicalId)
        If (adoResults.NoMatch) Then
            adoResults.Close()
            Exit Sub
        End If
        adoResults.Delete()
        adoResults.Close()
        Exit Sub
L0:
        adoResults.Close()

    End Sub
    ''' <summary>
    ''' Inserts or overwrites the row for asGridName with the six grid values. When the table can't
    ''' be opened it is rebuilt and reopened. The rebuild drops any existing table of that name
    ''' first.
    ''' </summary>
    Public Sub StoreAGridDefinitionInAStandardGridTableFormat(ByRef adbDatabase As DAO.Database, ByRef aclsGridDefinition As clsGridDefinition, ByRef asTableName As String, ByRef asGridName As String, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo L0
        Dim lrs As DAO.Recordset, lfld As DAO.Field
        Dim lErrorRep As clsErrorReport

        ' Working on a clone leaves the caller's report as it was unless L0 runs. For example, a
        ' location of Main becomes Main\StoreAGridDefinitionInAStandardGridTableFormat in the copy
        ' handed back.
        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "StoreAGridDefinitionInAStandardGridTableFormat"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0
        On Error Resume Next
        lrs = adbDatabase.OpenRecordset(asTableName)
        If (Err.Number > 0) Then
            ' The builder receives the caller's own report, not lErrorRep, so any failure it
            ' records is written there directly.
            Call ConstructStandardGridStorageTable(adbDatabase, asTableName, aclsErrorReport)
            ' This line still runs under Resume Next. If this second open fails too, the error
            ' comes out at the first use of lrs below, once the handler points at L0 again.
            lrs = adbDatabase.OpenRecordset(asTableName)
        End If

        On Error GoTo L0
        lrs.Index = "Grid Name"
        ' A match means the grid already has a row, which is edited in place. With no match AddNew
        ' adds one, and the table's unique primary index on Grid Name keeps names from repeating.
        lrs.Seek("=", asGridName)
        If (lrs.NoMatch) Then
            lrs.AddNew()
        Else
            lrs.Edit()
        End If

        ' The schema makes Grid Name required and bars zero-length text, so an empty asGridName
        ' makes Update fail and jump to L0.
        lrs.Fields("Grid Name").Value = asGridName
        lrs.Fields("X Begin").Value = aclsGridDefinition.Xbegin
        lrs.Fields("Y Begin").Value = aclsGridDefinition.Ybegin
        lrs.Fields("X Size").Value = aclsGridDefinition.XSize
        lrs.Fields("Y Size").Value = aclsGridDefinition.YSize
        lrs.Fields("X Number").Value = aclsGridDefinition.NumberOfX
        lrs.Fields("Y Number").Value = aclsGridDefinition.NumberOfY
        ' Nothing from the AddNew or Edit buffer reaches the table until this Update. Closing the
        ' recordset without it discards the changes.
        lrs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        lrs.Close()

        Exit Sub

L0:

        ' The flag decides only whether the user sees a box. The description and number are
        ' recorded in the returned report either way.
        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()

    End Sub
    ''' <summary>
    ''' Deletes the row named asGridName. A missing table or a missing row leaves everything
    ''' unchanged and reports nothing.
    ''' </summary>
    Public Sub DeleteAGridDefinitionInAStandardGridTableFormat(ByRef adbDatabase As DAO.Database, ByRef asTableName As String, ByRef asGridName As String)

        On Error GoTo L0
        Dim lrs As DAO.Recordset

        On Error Resume Next
        lrs = adbDatabase.OpenRecordset(asTableName)
        If (Err.Number > 0) Then Exit Sub

        On Error GoTo L0
        lrs.Index = "Grid Name"
        lrs.Seek("=", asGridName)

        If (lrs.NoMatch) Then
            lrs.Close()
            Exit Sub
        End If

        lrs.Delete()
        lrs.Close()

        Exit Sub

L0:
        lrs.Close()

    End Sub
    ''' <summary>
    ''' Drops the table named by adding " Layer Design" to the given name; for example, Site targets
    ''' "Site Layer Design". A missing table raises an error that Resume Next ignores.
    ''' </summary>
    Public Sub DeleteALayerTableFromDatabase(ByRef adbDatabase As DAO.Database, ByRef asLayerTableName As String)

        On Error Resume Next
        Call adbDatabase.TableDefs.Delete(asLayerTableName & " Layer Design")

    End Sub
    ''' <summary>
    ''' Loads the row named asGridName into a new clsGridDefinition. With no matching row the caller
    ''' gets a freshly constructed object holding its default values.
    ''' </summary>
    Public Sub RecallAGridDefinitionFromAStandardGridTableFormat(ByRef adbDatabase As DAO.Database, ByRef aclsGridDefinition As clsGridDefinition, ByRef asTableName As String, ByRef asGridName As String, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo L0
        Dim lrs As DAO.Recordset, lfld As DAO.Field
        Dim lErrorRep As clsErrorReport

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "RecallAGridDefinitionFromAStandardGridTableFormat"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0

        ' The parameter is ByRef, so the caller's object is replaced here even when no row
        ' matches. None of the passed-in values survive.
        aclsGridDefinition = New clsGridDefinition

        ' Here nothing rebuilds a missing table: the open fails and control goes straight to L0.
        lrs = adbDatabase.OpenRecordset(asTableName)

        lrs.Index = "Grid Name"
        lrs.Seek("=", asGridName)

        If (Not (lrs.NoMatch)) Then

            aclsGridDefinition.Xbegin = lrs.Fields("X Begin").Value
            aclsGridDefinition.Ybegin = lrs.Fields("Y Begin").Value
            aclsGridDefinition.XSize = lrs.Fields("X Size").Value
            aclsGridDefinition.YSize = lrs.Fields("Y Size").Value
            ' The counts are stored in Double columns. CInt rounds half to even, so 12.0 gives 12,
            ' 2.5 gives 2 and 3.5 gives 4.
            aclsGridDefinition.NumberOfX = CInt(CDbl(lrs.Fields("X Number").Value))
            aclsGridDefinition.NumberOfY = CInt(CDbl(lrs.Fields("Y Number").Value))

        End If
        lrs.Close()

        Exit Sub

L0:

        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()

    End Sub
    ''' <summary>
    ''' Drops any table with this name and recreates it with six Double columns and a required text
    ''' Grid Name that is the unique primary index. Every step runs under Resume Next, so a failing
    ''' step is passed over and the remaining ones still run.
    ''' </summary>
    Private Sub ConstructStandardGridStorageTable(ByRef adbDatabase As DAO.Database, ByRef asGridTableName As String, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo L0
        Dim lTableDef As DAO.TableDef, lfld As DAO.Field, lind As DAO.Index
        Dim lErrorRep As clsErrorReport

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "ConstructStandardGridStorageTable"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0

        On Error Resume Next
        ' Removing the old table first lets the Append below succeed when a table of that name
        ' already exists. The error raised when none exists is ignored.
        adbDatabase.TableDefs.Delete((asGridTableName))

        lTableDef = adbDatabase.CreateTableDef(asGridTableName)

        lfld = lTableDef.CreateField("X Begin", DAO.DataTypeEnum.dbDouble)
        Call lTableDef.Fields.Append(lfld)
        lfld = lTableDef.CreateField("Y Begin", DAO.DataTypeEnum.dbDouble)
        Call lTableDef.Fields.Append(lfld)
        lfld = lTableDef.CreateField("X Size", DAO.DataTypeEnum.dbDouble)
        Call lTableDef.Fields.Append(lfld)
        lfld = lTableDef.CreateField("Y Size", DAO.DataTypeEnum.dbDouble)
        Call lTableDef.Fields.Append(lfld)
        lfld = lTableDef.CreateField("X Number", DAO.DataTypeEnum.dbDouble)
        Call lTableDef.Fields.Append(lfld)
        lfld = lTableDef.CreateField("Y Number", DAO.DataTypeEnum.dbDouble)
        Call lTableDef.Fields.Append(lfld)
        lfld = lTableDef.CreateField("Grid Name", DAO.DataTypeEnum.dbText)
        lfld.AllowZeroLength = False
        lfld.Required = True
        lTableDef.Fields.Append((lfld))
        lind = lTableDef.CreateIndex("Grid Name")
        lind.Primary = True
        lind.Unique = True
        ' A field created on the index only names the column the index covers. It adds no second
        ' column to the table.
        lfld = lTableDef.CreateField("Grid Name")
        lind.Fields.Append(lfld)
        lTableDef.Indexes.Append((lind))

        ' Appending the TableDef is what creates the table in the database. Until then the fields
        ' and index exist only in memory.
        adbDatabase.TableDefs.Append((lTableDef))

        Exit Sub

L0:

        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()

    End Sub

    ''' <summary>
    ''' Creates Stored Model Basic Parameters with Chemical ID (Long) as the unique primary index.
    ''' No existing table is dropped first, so if the table already exists the Append fails and the
    ''' error is recorded at L0.
    ''' </summary>
    Public Sub ConstructStoredModelResultsBasicParametersTable(ByRef aWorkingBase As DAO.Database, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo L0
        Dim lTableDef As DAO.TableDef, lfld As DAO.Field, lind As DAO.Index
        Dim lErrorRep As clsErrorReport

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "ConstructStoredModelResultsBasicParametersTable"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0

        lTableDef = aWorkingBase.CreateTableDef("Stored Model Basic Parameters")

        lfld = lTableDef.CreateField("Is A Temporary Result", DAO.DataTypeEnum.dbBoolean)
        Call lTableDef.Fields.Append(lfld)

        lfld = lTableDef.CreateField("Data Subtype", DAO.DataTypeEnum.dbDouble)
        Call lTableDef.Fields.Append(lfld)

        ' AllowZeroLength False rejects an empty string, but Required is not set, so a Null name
        ' is still accepted.
        lfld = lTableDef.CreateField("Layer Name", DAO.DataTypeEnum.dbText)
        lfld.AllowZeroLength = False
        lTableDef.Fields.Append((lfld))

        lfld = lTableDef.CreateField("Model Results Name", DAO.DataTypeEnum.dbText)
        lfld.AllowZeroLength = False
        lTableDef.Fields.Append((lfld))


        lfld = lTableDef.CreateField("Number of Simulations", DAO.DataTypeEnum.dbDouble)
        Call lTableDef.Fields.Append(lfld)

        lfld = lTableDef.CreateField("Currently Selected", DAO.DataTypeEnum.dbBoolean)
        Call lTableDef.Fields.Append(lfld)

        lfld = lTableDef.CreateField("Chemical ID", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append((lfld))

        lind = lTableDef.CreateIndex("Chemical ID")
        lind.Primary = True
        lind.Unique = True
        lfld = lTableDef.CreateField("Chemical ID")
        lind.Fields.Append(lfld)
        lTableDef.Indexes.Append((lind))

        aWorkingBase.TableDefs.Append((lTableDef))

        Exit Sub

L0:

        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()

    End Sub
    ''' <summary>
    ''' Creates Stored Simulation Basic Parameters keyed by Model Results Name instead of Chemical
    ''' ID. The table has no Data Subtype column, so the reader sets that value itself.
    ''' </summary>
    Public Sub ConstructStoredSimulationResultsBasicParametersTable(ByRef aWorkingBase As DAO.Database, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo L0
        Dim lTableDef As DAO.TableDef, lfld As DAO.Field, lind As DAO.Index
        Dim lErrorRep As clsErrorReport

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "ConstructStoredSimulationResultsBasicParametersTable"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0

        lTableDef = aWorkingBase.CreateTableDef("Stored Simulation Basic Parameters")

        lfld = lTableDef.CreateField("Is A Temporary Result", DAO.DataTypeEnum.dbBoolean)
        Call lTableDef.Fields.Append(lfld)

        lfld = lTableDef.CreateField("Layer Name", DAO.DataTypeEnum.dbText)
        lfld.AllowZeroLength = False
        Call lTableDef.Fields.Append(lfld)

        lfld = lTableDef.CreateField("Model Results Name", DAO.DataTypeEnum.dbText)
        lfld.AllowZeroLength = False
        Call lTableDef.Fields.Append(lfld)

        lfld = lTableDef.CreateField("Number of Simulations", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append((lfld))

        lfld = lTableDef.CreateField("Currently Selected", DAO.DataTypeEnum.dbBoolean)
        lTableDef.Fields.Append((lfld))

        lfld = lTableDef.CreateField("Chemical ID", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append((lfld))

        ' Because this is a unique primary index, two simulations can't share a name, while
        ' Chemical ID values may repeat.
        lind = lTableDef.CreateIndex("Model Results Name")
        lind.Primary = True
        lind.Unique = True
        lfld = lTableDef.CreateField("Model Results Name")
        lind.Fields.Append(lfld)
        lTableDef.Indexes.Append((lind))

        Call aWorkingBase.TableDefs.Append((lTableDef))

        Exit Sub

L0:

        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()

    End Sub
    ''' <summary>
    ''' Drops the named table. Any error, such as the table not existing, is ignored.
    ''' </summary>
    Public Sub DeleteModelResultsTable(ByRef aWorkingBase As DAO.Database, ByRef asTableName As String)

        On Error Resume Next
        aWorkingBase.TableDefs.Delete((asTableName))

    End Sub
    ''' <summary>
    ''' Removes the model parameters row whose Chemical ID index matches the parameters' ChemicalId.
    ''' A missing table or row makes it return quietly, like the other deletes.
    ''' </summary>
    Public Sub DeleteModelResultsFromABasicParametersTable(ByRef aWorkingBase As DAO.Database, ByRef aclsModelStorageBasicParameters As clsModelStorageBasicParameters)

        On Error GoTo L0
        On Error Resume Next
        Dim lrs As DAO.Recordset
        lrs = aWorkingBase.OpenRecordset("Stored Model Basic Parameters")

        If Err.Number > 0 Then Exit Sub
        On Error GoTo L0
        lrs.Index = "Chemical ID"
        lrs.Seek("=", aclsModelStorageBasicParameters.ChemicalId)
        If (lrs.NoMatch) Then
            lrs.Close()
            Exit Sub
        End If
        lrs.Delete()
        lrs.Close()
        Exit Sub

L0:
        lrs.Close()

    End Sub
    ''' <summary>
    ''' Finds the row through SQL instead of Seek. Single quotes in the name are doubled, so a name
    ''' like Pond's Edge is sent as 'Pond''s Edge'.
    ''' </summary>
    Public Sub DeleteSimulationResultsFromABasicParametersTable(ByRef aWorkingBase As DAO.Database, ByRef aclsModelStorageBasicParameters As clsModelStorageBasicParameters)

        On Error GoTo L0
        On Error Resume Next
        Dim lsql As String
        Dim lrs As DAO.Recordset
        lsql = "Select * from [Stored Simulation Basic Parameters]" & _
        " where [Model Results Name] = '" & Replace(aclsModelStorageBasicParameters.ModelResultsName, "'", "''") & "';"

        lrs = aWorkingBase.OpenRecordset(lsql)

        If Err.Number > 0 Then Exit Sub
        On Error GoTo L0

        ' A freshly opened dynaset reports a RecordCount above zero whenever any row matched. Only
        ' the first row is deleted, and the unique name index allows no more than one.
        If (lrs.RecordCount > 0) Then
            lrs.MoveFirst()
            lrs.Delete()
            lrs.Close()
        Else
            lrs.Close()
            Exit Sub
        End If

        Exit Sub

L0:
        lrs.Close()

    End Sub
    ''' <summary>
    ''' Inserts or overwrites the Stored Model Basic Parameters row for ChemicalId, building the
    ''' table the first time.
    ''' </summary>
    Public Sub StoreModelResultsInBasicParametersTable(ByRef aWorkingBase As DAO.Database, ByRef aclsModelStorageBasicParameters As clsModelStorageBasicParameters, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo L0
        Dim lrs As DAO.Recordset, lfld As DAO.Field
        Dim lErrorRep As clsErrorReport

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "StoreModelResultsInBasicParametersTable"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0

        On Error Resume Next
        lrs = aWorkingBase.OpenRecordset("Stored Model Basic Parameters")
        If (Err.Number > 0) Then
            On Error Resume Next
            ' Here lErrorRep is passed, so a build failure shows up in ErrorID and is handed back
            ' before any Seek is tried on a table that doesn't exist.
            Call ConstructStoredModelResultsBasicParametersTable(aWorkingBase, lErrorRep)
            If (lErrorRep.ErrorID <> 0) Then
                aclsErrorReport = lErrorRep.Clone()
                Exit Sub
            End If
            lrs = aWorkingBase.OpenRecordset("Stored Model Basic Parameters")
        End If

        On Error GoTo L0
        lrs.Index = "Chemical ID"
        lrs.Seek("=", aclsModelStorageBasicParameters.ChemicalId)

        If (lrs.NoMatch) Then
            lrs.AddNew()
            ' The key is set straight after AddNew and written again below, so both branches end
            ' with the same field values.
            lrs.Fields("Chemical ID").Value = aclsModelStorageBasicParameters.ChemicalId
        Else
            lrs.Edit()
        End If

        lrs.Fields("Is A Temporary Result").Value = aclsModelStorageBasicParameters.IsATemporaryResult
        lrs.Fields("Data Subtype").Value = aclsModelStorageBasicParameters.DataSubType
        lrs.Fields("Model Results Name").Value = aclsModelStorageBasicParameters.ModelResultsName
        lrs.Fields("Layer Name").Value = aclsModelStorageBasicParameters.LayerName
        lrs.Fields("Chemical ID").Value = aclsModelStorageBasicParameters.ChemicalId
        ' The Currently Selected column holds CurrentElevationChoice. Number of Simulations is not
        ' set by this routine.
        lrs.Fields("Currently Selected").Value = aclsModelStorageBasicParameters.CurrentElevationChoice
        lrs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        lrs.Close()
        Exit Sub
L0:
        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()


    End Sub
    ''' <summary>
    ''' Inserts or overwrites the Stored Simulation Basic Parameters row for ModelResultsName,
    ''' building the table the first time.
    ''' </summary>
    Public Sub StoreSimulationResultsInBasicParametersTable(ByRef aWorkingBase As DAO.Database, ByRef aclsModelStorageBasicParameters As clsModelStorageBasicParameters, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo L0
        Dim lrs As DAO.Recordset, lfld As DAO.Field
        Dim lErrorRep As clsErrorReport

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "StoreSimulationResultsInBasicParametersTable"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0

        On Error Resume Next
        lrs = aWorkingBase.OpenRecordset("Stored Simulation Basic Parameters")
        If (Err.Number > 0) Then
            On Error Resume Next
            Call ConstructStoredSimulationResultsBasicParametersTable(aWorkingBase, lErrorRep)
            If (lErrorRep.ErrorID <> 0) Then
                aclsErrorReport = lErrorRep.Clone()
                Exit Sub
            End If
            lrs = aWorkingBase.OpenRecordset("Stored Simulation Basic Parameters")
        End If

        On Error GoTo L0
        lrs.Index = "Model Results Name"
        lrs.Seek("=", aclsModelStorageBasicParameters.ModelResultsName)

        If (lrs.NoMatch) Then
            lrs.AddNew()
            lrs.Fields("Model Results Name").Value = aclsModelStorageBasicParameters.ModelResultsName
        Else
            lrs.Edit()
        End If

        lrs.Fields("Is A Temporary Result").Value = aclsModelStorageBasicParameters.IsATemporaryResult
        lrs.Fields("Model Results Name").Value = aclsModelStorageBasicParameters.ModelResultsName
        lrs.Fields("Layer Name").Value = aclsModelStorageBasicParameters.LayerName
        lrs.Fields("Chemical ID").Value = aclsModelStorageBasicParameters.ChemicalId
        lrs.Fields("Currently Selected").Value = aclsModelStorageBasicParameters.CurrentElevationChoice
        ' Jet field names are not case-sensitive, so this name reaches the column created as
        ' "Number of Simulations".
        lrs.Fields("Number Of Simulations").Value = aclsModelStorageBasicParameters.NumberOfSimulations
        lrs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        lrs.Close()
        Exit Sub
L0:
        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()

    End Sub
    ''' <summary>
    ''' Fills the supplied object from the model row for alChemicalID. A failed open or index goes
    ''' into the report with no message box. With no match it returns ErrorID -1 and "This model
    ''' result was not found." In both cases the object is left untouched.
    ''' </summary>
    Public Sub ReadModelResultsInBasicParametersTable(ByRef aWorkingBase As DAO.Database, ByRef aclsModelStorageBasicParameters As clsModelStorageBasicParameters, ByRef alChemicalID As Integer, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo L0
        Dim lrs As DAO.Recordset, lfld As DAO.Field
        Dim lErrorRep As clsErrorReport

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "ReadModelResultsInBasicParametersTable"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0

        On Error Resume Next
        lrs = aWorkingBase.OpenRecordset("Stored Model Basic Parameters")
        ' Setting Index before the Err check lets one test cover both a failed open and a missing
        ' index.
        lrs.Index = "Chemical ID"
        If (Err.Number > 0) Then
            lErrorRep.ErrorID = Err.Number
            lErrorRep.ErrorDescription = Err.Description
            aclsErrorReport = lErrorRep.Clone()
            Exit Sub
        End If

        ' Resume Next from above is still active, so a failing Seek or field read below is passed
        ' over and the following lines still run.
        lrs.Seek("=", alChemicalID)
        If (lrs.NoMatch) Then
            lrs.Close()
            lErrorRep.ErrorID = -1
            lErrorRep.ErrorDescription = "This model result was not found."
            aclsErrorReport = lErrorRep.Clone()
            Exit Sub
        End If
        aclsModelStorageBasicParameters.IsATemporaryResult = lrs.Fields("Is A Temporary Result").Value
        aclsModelStorageBasicParameters.DataSubType = lrs.Fields("Data Subtype").Value
        aclsModelStorageBasicParameters.ModelResultsName = lrs.Fields("Model Results Name").Value
        aclsModelStorageBasicParameters.LayerName = lrs.Fields("Layer Name").Value
        aclsModelStorageBasicParameters.ChemicalId = lrs.Fields("Chemical ID").Value
        aclsModelStorageBasicParameters.CurrentElevationChoice = lrs.Fields("Currently Selected").Value
        lrs.Close()
        Exit Sub
L0:
        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()


    End Sub
    ''' <summary>
    ''' Collects every Model Results Name into asModelNames starting at index 1, leaving index 0
    ''' unused. For three rows the array runs 0 to 3 with the names in 1 to 3. An empty table leaves
    ''' asModelNames as Nothing.
    ''' </summary>
    Public Sub ReadTheListOfSimulationResultsFromABasicParametersTable(ByRef aWorkingBase As DAO.Database, ByRef asModelNames() As String, ByRef aclsErrorReport As clsErrorReport)

        Dim lclsDataSubTypes As New clsDataSubTypes
        On Error GoTo L0
        Dim lrs As DAO.Recordset, lfld As DAO.Field
        Dim lErrorRep As clsErrorReport

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "ReadSimulationResultsInBasicParametersTable"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0
        On Error Resume Next
        Dim lsSQL As String
        lsSQL = "Select * from [Stored Simulation Basic Parameters]"
        lrs = aWorkingBase.OpenRecordset(lsSQL)
        If (Err.Number > 0) Then
            lErrorRep.ErrorID = Err.Number
            lErrorRep.ErrorDescription = Err.Description
            aclsErrorReport = lErrorRep.Clone()
            Exit Sub
        End If

        Dim liLast As Integer
        asModelNames = Nothing
        liLast = 0
        ' ReDim Preserve grows the array by one slot per row while keeping the names already read.
        If (lrs.RecordCount > 0) Then
            lrs.MoveFirst()
            ' Resume Next is still active during this loop, so a row whose name can't be read is
            ' passed over.
            Do While Not lrs.EOF
                liLast = liLast + 1
                ReDim Preserve asModelNames(liLast)
                asModelNames(liLast) = lrs.Fields("Model Results Name").Value
                lrs.MoveNext()
            Loop
        End If
        lrs.Close()
        Exit Sub

L0:
        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while scanning stored simulations. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()

    End Sub
    ''' <summary>
    ''' Fetches one simulation row by name through SQL, doubling quotes. DataSubType is always set
    ''' to GeospatialSimulation because the table has no column for it.
    ''' </summary>
    Public Sub ReadSimulationResultsInBasicParametersTable(ByRef aWorkingBase As DAO.Database, ByRef aclsModelStorageBasicParameters As clsModelStorageBasicParameters, ByRef asModelName As String, ByRef aclsErrorReport As clsErrorReport)


        Dim lclsDataSubTypes As New clsDataSubTypes
        On Error GoTo L0
        Dim lrs As DAO.Recordset, lfld As DAO.Field
        Dim lErrorRep As clsErrorReport

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "ReadSimulationResultsInBasicParametersTable"
        lErrorRep.ErrorDescription = ""
        lErrorRep.ErrorID = 0
        On Error Resume Next
        Dim lsSQL As String
        lsSQL = "Select * from [Stored Simulation Basic Parameters]" & _
                " where [Model Results Name] = '" & Replace(asModelName, "'", "''") & "';"
        lrs = aWorkingBase.OpenRecordset(lsSQL)
        If (Err.Number > 0) Then
            lErrorRep.ErrorID = Err.Number
            lErrorRep.ErrorDescription = Err.Description
            aclsErrorReport = lErrorRep.Clone()
            Exit Sub
        End If
        ' With no row it returns ErrorID -1. Otherwise only the first row is read, and the unique
        ' name index allows no more than one.
        If (lrs.RecordCount = 0) Then
            lrs.Close()
            lErrorRep.ErrorID = -1
            lErrorRep.ErrorDescription = "This model result was not found."
            aclsErrorReport = lErrorRep.Clone()
            Exit Sub
        End If
        aclsModelStorageBasicParameters.DataSubType = clsDataSubTypes.GeospatialSimulation
        aclsModelStorageBasicParameters.IsATemporaryResult = lrs.Fields("Is A Temporary Result").Value
        aclsModelStorageBasicParameters.ModelResultsName = lrs.Fields("Model Results Name").Value
        aclsModelStorageBasicParameters.LayerName = lrs.Fields("Layer Name").Value
        aclsModelStorageBasicParameters.ChemicalId = lrs.Fields("Chemical ID").Value

        aclsModelStorageBasicParameters.CurrentElevationChoice = lrs.Fields("Currently Selected").Value
        aclsModelStorageBasicParameters.NumberOfSimulations = lrs.Fields("Number of Simulations").Value
        lrs.Close()
        Exit Sub

L0:
        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()

    End Sub
    ''' <summary>
    ''' Writes adResults(1) through adResults(UBound) one per line to tempmodel.out while a progress
    ''' form is shown. It then loads that file into the Result field of the Stored Model Results row
    ''' for alChemicalID. Element 0 is never written.
    ''' </summary>
    Public Sub StoreModelResultsNew(ByRef adbDatabase As DAO.Database, ByRef alChemicalID As Integer, ByRef adResults() As Double, ByRef aclsErrorReport As clsErrorReport)

        On Error GoTo L0
        Dim lErrorRep As clsErrorReport
        Dim lInterval As Integer
        Dim lAnswer As Boolean
        Dim lrs As DAO.Recordset
        Dim l As Integer
        Dim tempgrid As Integer

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "StoreModelResults"
        lErrorRep.ErrorID = 0
        lErrorRep.ErrorDescription = ""

        ' Resume Next around UBound means an unallocated array doesn't stop the routine. MaxRow
        ' then stays 0 and the loop writes nothing.
        On Error Resume Next

        Dim MaxRow As Integer, MaxBLOBRowSize As Integer
        MaxRow = UBound(adResults)
        ' This spaces about 40 progress updates. For 1000 values the interval is 25, so the form
        ' refreshes at 25, 50, …, 1000. With fewer than 40 values Fix gives 0, which is raised to
        ' 1, so every row updates and Mod never divides by zero.
        MaxBLOBRowSize = Fix(MaxRow / 40)
        If MaxBLOBRowSize < 1 Then MaxBLOBRowSize = 1
        On Error GoTo L0
        Dim iresp As Integer
        Dim frmSingle As frmSingleProgress
        frmSingle = New frmSingleProgress()
        frmSingle.ShowTheForm("Storing results into SADA file....", 0, MaxRow, "", True)
        tempgrid = FreeFile()
        ' The relative path puts the file in the process's current directory.
        ' RecoverModelResultsNew changes to the SADA directory before reading the same name.
        FileOpen(tempgrid, "tempmodel.out", OpenMode.Output)

        For l = 1 To MaxRow
            If l Mod MaxBLOBRowSize = 0 Then
                frmSingle.UpdateTheForm("Storing results into SADA file....", l, "")
                frmSingle.Refresh()
            End If
            PrintLine(tempgrid, adResults(l))
        Next l

        FileClose(tempgrid)
        frmSingle.Hide()

        lrs = adbDatabase.OpenRecordset("Stored Model Results")
        lrs.Index = "Chemical ID"
        ' The recordset is passed already indexed on Chemical ID, along with the key column and
        ' value. The caller's aclsErrorReport is passed rather than lErrorRep, so the helper's
        ' outcome lands there.
        Call UpdateFileToBlobFieldInDatabase("tempmodel.out", lrs, "Result", "Chemical ID", alChemicalID, aclsErrorReport)
        lrs.Close()

        Exit Sub
L0:

        If (lErrorRep.ShowErrorMessagingInThisSubroutine) Then
            MsgBox("An error (" & Err.Description & ") occured while storing your result. Process terminated.")
        End If
        lErrorRep.ErrorDescription = Err.Description
        lErrorRep.ErrorID = Err.Number

        aclsErrorReport = lErrorRep.Clone()

    End Sub
    ''' <summary>
    ''' Extracts the Result field for alChemicalID into tempModel.out in the SADA directory, then
    ''' reads alNumberOfResults values into adResults(1..n) and sets each abInclude entry True. Both
    ''' arrays are re-dimensioned, so their old contents are lost and index 0 keeps its default.
    ''' </summary>
    Public Sub RecoverModelResultsNew(ByRef adbDatabase As DAO.Database, ByRef alNumberOfResults As Integer, ByRef adResults() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef alChemicalID As Integer, ByRef abInclude() As Boolean)

        On Error GoTo L0
        Dim lErrorRep As clsErrorReport
        Dim lsIterationBinaryName As String
        Dim lInterval As Integer
        Dim lAnswer As Boolean
        Dim i As Integer, tempgrid As Integer
        Dim lsModelResultsTableName As String
        Dim lsDirectory As String
        Dim liResults As Integer, liGrids As Integer
        Dim lError As Boolean

        lErrorRep = aclsErrorReport.Clone()
        lErrorRep.ErrorLocation = lErrorRep.ErrorLocation & "\" & "RecoverModelResultsNew"
        lErrorRep.ErrorID = 0
        lErrorRep.ErrorDescription = ""

        lsModelResultsTableName = "Stored Model Results"

        lsDirectory = PathWithFileNameStrippedOff(SADADirectoryLocation())
        ' Changing directory makes the relative "tempmodel.out" opened below the same file the
        ' extract writes to as lsDirectory & "tempModel.out", since Windows file names ignore
        ' case.
        ChDir(lsDirectory)
        Call ExtractBlobDirectlyToTextFile(adbDatabase, lsModelResultsTableName, "Result", "Chemical ID", alChemicalID, lsDirectory & "tempModel.out", lError)
        ' The flag is read as success when True. False routes to L0 with number -1 and the
        ' extraction message.
        If Not (lError) Then
            Err.Number = -1
            Err.Description = "Error extracting model out of SADA file."
            GoTo L0
        End If

        ReDim adResults(alNumberOfResults)
        ReDim abInclude(alNumberOfResults)
        tempgrid = FreeFile()
        FileOpen(tempgrid, "tempmodel.out", OpenMode.Input)
        For i = 1 To alNumberOfResults
            ' Each Input call reads the next delimited value. A file holding fewer than
            ' alNumberOfResults values raises an end-of-file error, which goes to L0.
            Input(tempgrid, adResults(i))
            abInclude(i) = True
        Next i
        FileClose(tempgrid)

        Exit Sub
L0:

        ' In this routine the failure is displayed and also copied to aclsErrorReport.
        lErrorRep.ErrorID = Err.Number
        lErrorRep.ErrorDescription = Err.Description
        ' The handle number stays 0 until FreeFile runs, so a failure before that skips FileClose.
        If (tempgrid <> 0) Then FileClose(tempgrid)
        lErrorRep.DisplayErrorMessage()
        aclsErrorReport = lErrorRep.Clone()

    End Sub
    ''' <summary>
    ''' Builds the simulation results collection from the database, then sorts contaminant positions
    ''' 1 to alNumberOfContaminants by subtype. StoredModel positions go to the simple spatial
    ''' results and Elevation positions to the elevation models. Geobayesian, StandardEstimates,
    ''' StandardProbability and HabitatQuality positions go to the user-defined models, together
    ''' with their subtypes. There is no error handler in this routine.
    ''' </summary>
    Public Sub ReadStoredModelResultTable( _
        ByVal adbSADAFile As DAO.Database, _
        ByRef acolLayerDesigns As colLayerDesigns, _
        ByRef alDataSubTypes() As Integer, _
        ByRef alNumberOfContaminants As Integer, _
        ByRef acolSimulationResults As colSimulationResults, _
        ByRef acolSimpleSpatialModelResults As colSimpleSpatialModelResults, _
        ByRef acolElevationModels As colElevationModels, _
        ByRef acolUserDefinedModels As colUserDefinedModels)


        Dim l As Integer
        Dim lclsSADAConstants As New clsSADAConstants
        Call acolSimulationResults.BuildCollectionOfSimulationResults(adbSADAFile, acolLayerDesigns)

        Dim liLast As Integer
        Dim aiIDs() As Integer
        Dim aiSub(), aiSub2() As Integer

        liLast = 0
        ' Erase resets aiIDs to Nothing before each group, so each builder sees only its own
        ' positions. For example, if positions 2 and 4 are StoredModel, aiIDs holds 2 and 4 in
        ' slots 1 and 2 and liLast is 2.
        Erase aiIDs
        For l = 1 To alNumberOfContaminants
            If alDataSubTypes(l) = clsDataSubTypes.StoredModel Then
                liLast = liLast + 1
                ReDim Preserve aiIDs(liLast)
                aiIDs(liLast) = l
            End If
        Next l

        ' A builder is called only when its group has at least one position, so it never receives
        ' an empty list.
        If (liLast > 0) Then
            Call acolSimpleSpatialModelResults.BuildCollectionOfSimpleSpatialModelResults(adbSADAFile, aiIDs, acolLayerDesigns)
        End If

        liLast = 0
        Erase aiIDs
        For l = 1 To alNumberOfContaminants
            If alDataSubTypes(l) = clsDataSubTypes.Elevation Then
                liLast = liLast + 1
                ReDim Preserve aiIDs(liLast)
                aiIDs(liLast) = l
            End If
        Next l

        If (liLast > 0) Then
            ' Elevation models are loaded through the same build method name as simple spatial
            ' results, each with its own position list.
            Call acolElevationModels.BuildCollectionOfSimpleSpatialModelResults(adbSADAFile, aiIDs, acolLayerDesigns)
        End If

        liLast = 0
        Erase aiIDs
        For l = 1 To alNumberOfContaminants
            If (alDataSubTypes(l) = clsDataSubTypes.Geobayesian Or _
            alDataSubTypes(l) = clsDataSubTypes.StandardEstimates Or _
            alDataSubTypes(l) = clsDataSubTypes.StandardProbability Or _
            alDataSubTypes(l) = clsDataSubTypes.HabitatQuality) Then
                liLast = liLast + 1
                ReDim Preserve aiIDs(liLast)
                ' aiSub2 is filled only in this last pass and kept parallel to aiIDs, so aiSub2(k)
                ' is the subtype of position aiIDs(k).
                ReDim Preserve aiSub2(liLast)
                aiIDs(liLast) = l
                aiSub2(liLast) = alDataSubTypes(l)
            End If
        Next l

        If (liLast > 0) Then
            Call acolUserDefinedModels.BuildCollectionOfUserDefinedModels(adbSADAFile, aiIDs, acolLayerDesigns, aiSub2)
        End If
        lclsSADAConstants = Nothing
    End Sub

End Class
