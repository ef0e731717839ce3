' Builds and reads the DAO tables a SADA working database uses for an analysis, and scans source
' data before import. ConstructSampleDatabase copies the rows named by per-contaminant pointers
' from "Original Data" into "Selected Data", repoints those pointers at the new rows and derives
' the easting, northing and vertical extents. CreateRiskParameterSubBase copies toxicological
' profile rows from a separate chemical database into a "Chemical Parameters" table keyed by the
' profile location each registered contaminant points to. CreateAnalysisAssociationTable writes
' parallel 1-based arrays as rows numbered by TableIndexer, which ReadAnalysisIndexTable reads
' back by seeking the same numbers and SaveToHumanHealthAssociationTable overwrites in "Human
' Health Indexes". The scan and format routines count lines or records, or detect the file type,
' and most signal success through a ByRef abOk flag.
Partial Module modDatabaseOperations

#Region "Global module Declarations"
    'Description - These modules are the functions with the software that one
    '              can safely assume will remain static.

    Public Sub ConstructSampleDatabase(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminants As Integer, _
                                ByRef alNumberOfPointers() As Integer, _
                                ByRef alContaminantPointers(,) As Integer, _
                                ByRef alNumberOfColumns As Integer, _
                                ByRef asColumnNames() As String, _
                                ByRef alPrimaryDataColumn() As Integer, _
                                ByRef adEastingMin As Double, _
                                ByRef adEastingMax As Double, _
                                ByRef adNorthingMin As Double, _
                                ByRef adNorthingMax As Double, _
                                ByRef adVerticalMin As Double, _
                                ByRef adVerticalMax As Double, _
                                ByRef abThreeDimensionalFramework As Boolean, _
                                ByRef asContaminantNames() As String, _
                                ByRef asCasNumbers() As String, _
                                ByRef alBeginningChemicalId As Integer, _
                                ByRef abOk As Boolean)
        '********************************************************************************
        'Parameters: aWorkingBase - Database object that will contain the selected data
        '********************************************************************************
        Dim ldbOriginalData As DAO.Recordset
        ' Rows are found in ldbOriginalData by Seek on its TableIndexer and copied into
        ' ldbSelectedData. Contaminants 1..alNumberOfContaminants each own alNumberOfPointers(c)
        ' entries in alContaminantPointers, and on return those entries hold Selected Data row
        ' numbers instead of Original Data ones. Callers must therefore use the pointers against
        ' Selected Data afterwards. alPrimaryDataColumn maps roles to column numbers: slot 8 is
        ' converted to a date, slots 2, 3 and 4 feed the extents, and -1 in slot 4 or 7 means that
        ' column is absent.
        Dim ldbSelectedData As DAO.Recordset

        ' These two names are passed to ConstructSampleDatabaseStructure and later used both as
        ' field names in Selected Data and as entries appended to asColumnNames.
        Dim lsSelectedDataKey As String
        Dim lsSelectedDataDescriptions As String

        Dim liRecordCount As Integer
        Dim liCurrentRow As Integer
        Dim liCurrentColumn As Integer

        Dim liCurrentContaminant As Integer

        Dim liNumberOfLines As Integer
        Dim liNumberOfOriginalColumns As Integer

        Dim ldProgress As Double

        Dim lInformUserOfProgress As New clsSADAConstants
        Dim frmSingleProgress As New frmSingleProgress

        ' abOk stays False on every early exit (unmatched pointer, failed copy, cancel); with zero
        ' contaminants the copy is skipped and the method still ends with abOk True.
        abOk = False

        Cursor.Current = Cursors.WaitCursor
        ' Errors do not stop execution here; the column loop tests Err.Number itself to abandon
        ' the build.
        On Error Resume Next

        Dim lsMESSAGE As String = "SADA is now creating a resolved record set for faster access."
        Dim Constant As clsDataManagmentConstants = lInformUserOfProgress.DataManagementConstants

        If alNumberOfContaminants > 0 Then
            'We need to tell the user if we are going to scan an .MDB file, what is going on,
            'since it can be an expensive calculation;
            frmSingleProgress.ShowTheForm("Constructing fast access recordset...", 0, 100, lsMESSAGE, False)

            ' Progress step is 5% of the contaminant count, rounded by CInt and held to at least
            ' 1: 250 contaminants gives 12.5, rounded to 12, so the form updates every 12th
            ' contaminant; 10 contaminants gives 0.5, rounded to 0, raised to 1.
            ldProgress = CInt(0.05 * alNumberOfContaminants)
            liNumberOfLines = Max(1, ldProgress)

            'Call the subroutine that will make this all happen.
            ConstructSampleDatabaseStructure(aWorkingBase, alNumberOfColumns, alPrimaryDataColumn, asColumnNames, "Selected Data", lsSelectedDataDescriptions, lsSelectedDataKey)

            ' Selected Data is opened as a dynaset for AddNew, while Original Data is opened as a
            ' local table recordset so an Index can be set and Seek used.
            ldbSelectedData = aWorkingBase.OpenRecordset("Selected Data", DAO.RecordsetTypeEnum.dbOpenDynaset)

            ldbOriginalData = aWorkingBase.OpenRecordset("Original Data")
            ldbOriginalData.Index = "TableIndexer"

            'New Let's populate it
            liCurrentRow = 0

            ' Extents start at opposite sentinels of plus or minus 1e20 so the first real value
            ' replaces both; the vertical sentinels are tested after the loop to detect that no
            ' vertical value was seen.
            adEastingMax = -10 ^ 20
            adEastingMin = 10 ^ 20
            adNorthingMax = -10 ^ 20
            adNorthingMin = 10 ^ 20
            adVerticalMax = -10 ^ 20
            adVerticalMin = 10 ^ 20

            For liCurrentContaminant = 1 To alNumberOfContaminants
                For liRecordCount = 1 To alNumberOfPointers(liCurrentContaminant)
                    'Make sure you are on the right record
                    ldbOriginalData.Seek("=", alContaminantPointers(liCurrentContaminant, liRecordCount))
                    If ldbOriginalData.NoMatch Then
                        ldbSelectedData.Close()
                        ldbOriginalData.Close()
                        frmSingleProgress.Hide()
                        frmSingleProgress.Dispose()
                        Exit Sub
                    End If
                    liCurrentRow = liCurrentRow + 1
                    'Add the data to the new table
                    ldbSelectedData.AddNew()
                    ' New row numbers run on across contaminants in loop order: if contaminant 1
                    ' has 3 pointers they become rows 1 to 3, and contaminant 2's first pointer
                    ' becomes row 4.
                    ldbSelectedData.Fields("TableIndexer").Value = liCurrentRow
                    alContaminantPointers(liCurrentContaminant, liRecordCount) = liCurrentRow

                    For liCurrentColumn = 1 To alNumberOfColumns
                        On Error Resume Next
                        ' The date column is converted through its string form; a value DateTime
                        ' cannot parse sets Err and the check below abandons the build.
                        If liCurrentColumn = alPrimaryDataColumn(8) Then
                            ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value = Convert.ToDateTime(CStr(ldbOriginalData.Fields(asColumnNames(liCurrentColumn)).Value))
                        Else
                            ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value = ldbOriginalData.Fields(asColumnNames(liCurrentColumn)).Value
                        End If
                        ' Any error from either copy branch ends the method with both recordsets
                        ' closed and the progress form disposed.
                        If Err.Number <> 0 Then
                            ldbSelectedData.Close()
                            ldbOriginalData.Close()
                            frmSingleProgress.Hide()
                            frmSingleProgress.Dispose()
                            Exit Sub
                        End If
                        'Cycle through and determine the basic mins and maxs.
                        If liCurrentColumn = alPrimaryDataColumn(2) Then
                            On Error Resume Next
                            If CDbl(ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value) < adEastingMin Then
                                adEastingMin = ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value
                            End If
                        End If
                        If liCurrentColumn = alPrimaryDataColumn(3) Then
                            If CDbl(ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value) < adNorthingMin Then
                                adNorthingMin = ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value
                            End If
                        End If
                        If liCurrentColumn = alPrimaryDataColumn(4) Then
                            If CDbl(ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value) < adVerticalMin Then
                                adVerticalMin = ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value
                            End If
                        End If
                        ' Maximum checks are separate from minimum checks, so one value can set
                        ' both: a single row with easting 500 leaves min and max both at 500,
                        ' which is widened after the loop.
                        If liCurrentColumn = alPrimaryDataColumn(2) Then
                            If CDbl(ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value) > adEastingMax Then
                                adEastingMax = ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value
                            End If
                        End If
                        If liCurrentColumn = alPrimaryDataColumn(3) Then
                            If CDbl(ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value) > adNorthingMax Then
                                adNorthingMax = ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value
                            End If
                        End If
                        If liCurrentColumn = alPrimaryDataColumn(4) Then
                            If CDbl(ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value) > adVerticalMax Then
                                adVerticalMax = ldbSelectedData.Fields(asColumnNames(liCurrentColumn)).Value
                            End If
                        End If
                    Next

                    'Could not find a vertical column in the original data.
                    If alPrimaryDataColumn(4) = -1 Then
                        ' Without a vertical column every row gets 0 in the key field, which keeps
                        ' the vertical extent at its sentinels and the dataset two-dimensional.
                        ldbSelectedData.Fields(lsSelectedDataKey).Value = 0 'So, set the vertical to zero and pass on it.
                    End If

                    'Could not find a state column in the original data.
                    If alPrimaryDataColumn(7) = -1 Then
                        ' Without a state column every row gets the description "Basic".
                        ldbSelectedData.Fields(lsSelectedDataDescriptions).Value = "Basic"
                    End If

                    'Set the chemical id
                    ldbSelectedData.Fields("ChemicalId").Value = (alBeginningChemicalId + liCurrentContaminant - 1)
                    ldbSelectedData.Update()
                Next liRecordCount

                'Update the user of the task status.
                If liCurrentContaminant Mod liNumberOfLines = 0 Then
                    ' Percent done, e.g. contaminant 12 of 250 gives CInt(4.8) = 5.
                    frmSingleProgress.UpdateTheForm("Constructing fast access recordset...", CInt(liCurrentContaminant / alNumberOfContaminants * 100), lsMESSAGE)
                    System.Windows.Forms.Application.DoEvents()
                    If frmSingleProgress.ProcessWasCanceled Then
                        abOk = False
                        ldbSelectedData.Close()
                        ldbOriginalData.Close()
                        Exit Sub
                    End If
                End If
            Next liCurrentContaminant
            'Add the two columns to the column list.
            liNumberOfOriginalColumns = alNumberOfColumns

            ' The filled-in columns are appended to asColumnNames and their role slots repointed,
            ' so later code treats them as ordinary columns. With 10 columns and both missing, the
            ' count becomes 12, vertical slot 4 becomes 11 and state slot 7 becomes 12. With only
            ' the state missing, the count becomes 11 and slot 7 becomes 11.
            If alPrimaryDataColumn(4) = -1 And alPrimaryDataColumn(7) = -1 Then
                alNumberOfColumns = alNumberOfColumns + 2
                ReDim Preserve asColumnNames(alNumberOfColumns)
                asColumnNames(liNumberOfOriginalColumns + 1) = lsSelectedDataKey
                asColumnNames(liNumberOfOriginalColumns + 2) = lsSelectedDataDescriptions
                alPrimaryDataColumn(4) = liNumberOfOriginalColumns + 1
                alPrimaryDataColumn(7) = liNumberOfOriginalColumns + 2
            Else
                If alPrimaryDataColumn(4) = -1 Then
                    alNumberOfColumns = alNumberOfColumns + 1
                    ReDim Preserve asColumnNames(alNumberOfColumns)
                    asColumnNames(liNumberOfOriginalColumns + 1) = lsSelectedDataKey
                    alPrimaryDataColumn(4) = liNumberOfOriginalColumns + 1
                End If
                If alPrimaryDataColumn(7) = -1 Then
                    alNumberOfColumns = alNumberOfColumns + 1
                    ReDim Preserve asColumnNames(alNumberOfColumns)
                    asColumnNames(liNumberOfOriginalColumns + 1) = lsSelectedDataDescriptions
                    alPrimaryDataColumn(7) = liNumberOfOriginalColumns + 1
                End If
            End If

            ' Untouched sentinels mean no vertical values were read, so the vertical range
            ' collapses to 0..0 and the framework is flagged as not three-dimensional.
            If adVerticalMin = 10 ^ 20 Then adVerticalMin = 0
            If adVerticalMax = -(10 ^ 20) Then adVerticalMax = 0

            ' The framework is three-dimensional exactly when the vertical values differ.
            If adVerticalMin = adVerticalMax Then
                abThreeDimensionalFramework = False
            Else
                abThreeDimensionalFramework = True
            End If

            ' A zero-width range is widened by 0.01 on each side, so easting 500..500 becomes
            ' 499.99..500.01 and any later division by the span stays nonzero.
            If adEastingMin = adEastingMax Then
                adEastingMin -= 0.01
                adEastingMax += 0.01
            End If

            If adNorthingMin = adNorthingMax Then
                adNorthingMin -= 0.01
                adNorthingMax += 0.01
            End If

            If abThreeDimensionalFramework = True Then
                If adVerticalMin = adVerticalMax Then
                    adVerticalMin -= 0.01
                    adVerticalMax += 0.01
                End If
            End If

            frmSingleProgress.UpdateTheForm("Constructing fast access recordset (Finished).", 100, lsMESSAGE)

            frmSingleProgress.Hide()

            frmSingleProgress.Dispose()
        End If

        lInformUserOfProgress = Nothing
        ' Reached on a normal finish or when there were no contaminants; the recordsets are closed
        ' only after the flag is set.
        abOk = True

        ldbSelectedData.Close()
        ldbOriginalData.Close()

        Constant = Nothing
    End Sub

    Public Sub CreateRiskParameterSubBase(ByRef adbSADAFile As DAO.Database, _
                                          ByRef asChemicalDatabaseName As String, _
                                          ByRef alNumberOfUniqueContaminants As Integer, _
                                          ByRef abOfficiallyRegistered() As Boolean, _
                                          ByRef alRegisteredTableLocation() As Integer, _
                                          ByRef abHumanHealthAnalysisWasSetup As Boolean, _
                                          ByRef alblCreationLabel As Label, _
                                          ByRef aCreationProgressBar As AxComctlLib.AxProgressBar, _
                                          ByRef abOk As Boolean)
        ' Reads "ToxicologicalProfiles" from the chemical database named by asChemicalDatabaseName
        ' and builds "Chemical Parameters" in adbSADAFile. The new table has one text column per
        ' profile field except the last, plus a TableIndexer primary key. Only profiles referenced
        ' by registered contaminants are copied. abOk is set True at the start and is not cleared
        ' later.
        Dim liContaminant As Integer
        Dim liField As Integer
        Dim lrsParameters As DAO.Recordset
        Dim ldbChemicalDatabase As DAO.Database
        Dim lfldSource As DAO.Field
        Dim lidxIndexer As DAO.Index
        Dim lfldNew As DAO.Field
        Dim lrsToxicologicalProfiles As DAO.Recordset
        Dim ltdParameters As DAO.TableDef
        Dim lwsWorkingSpace As DAO.Workspace
        Dim lsParameterNames(18) As String
        Dim lsFieldNames(40) As String

        ' Any earlier table is dropped only when a human-health setup already existed, and a
        ' missing table is ignored. After Err.Clear, errors raise to the caller again.
        On Error Resume Next
        If abHumanHealthAnalysisWasSetup Then
            adbSADAFile.TableDefs.Delete("Chemical Parameters")
        End If
        Err.Clear()
        On Error GoTo 0

        abOk = True

        aCreationProgressBar.Max = 100
        aCreationProgressBar.Min = 0
        alblCreationLabel.Text = "Creating parameter base"
        alblCreationLabel.Refresh()

        'Build the table definition from the toxicological profiles
        lwsWorkingSpace = DAODBEngine_definst.Workspaces(0)
        ldbChemicalDatabase = lwsWorkingSpace.OpenDatabase(asChemicalDatabaseName)
        lrsToxicologicalProfiles = ldbChemicalDatabase.OpenRecordset("ToxicologicalProfiles", DAO.RecordsetTypeEnum.dbOpenDynaset)
        ltdParameters = adbSADAFile.CreateTableDef("Chemical Parameters")

        ' Every field but the last becomes a zero-length-allowed text column named by its
        ' SourceField, in the profile's order. The population loop relies on that order when it
        ' copies by position. lsFieldNames has room for 41 names.
        For liField = 0 To lrsToxicologicalProfiles.Fields.Count - 2
            lfldSource = lrsToxicologicalProfiles.Fields(liField)
            lsFieldNames(liField) = lfldSource.SourceField
            lfldNew = ltdParameters.CreateField(lsFieldNames(liField), DAO.DataTypeEnum.dbText)
            lfldNew.AllowZeroLength = True
            ltdParameters.Fields.Append(lfldNew)
            alblCreationLabel.Refresh()
        Next

        ' TableIndexer is added after the text columns, so it sits past every positionally copied
        ' field and receives the profile's location explicitly.
        lfldNew = ltdParameters.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        ltdParameters.Fields.Append(lfldNew)

        lidxIndexer = ltdParameters.CreateIndex("TableIndexer")
        lidxIndexer.Primary = True
        lidxIndexer.Unique = True
        ' The index field is created by name only, which ties the index to the TableIndexer column
        ' already appended.
        lfldNew = ltdParameters.CreateField("TableIndexer")
        lidxIndexer.Fields.Append(lfldNew)
        ltdParameters.Indexes.Append(lidxIndexer)

        ' The table must be appended to the database before it can be opened as a recordset below.
        adbSADAFile.TableDefs.Append(ltdParameters)

        'Populate the table with the registered contaminants
        lrsParameters = adbSADAFile.OpenRecordset("Chemical Parameters")
        lrsParameters.Index = "TableIndexer"

        ' The profile source is reopened without a dynaset type so it opens as a table recordset,
        ' on which Index and Seek work; the first recordset only supplied the field list.
        lrsToxicologicalProfiles.Close()
        ldbChemicalDatabase.Close()
        ldbChemicalDatabase = WorkingSpace.OpenDatabase(asChemicalDatabaseName)
        lrsToxicologicalProfiles = ldbChemicalDatabase.OpenRecordset("ToxicologicalProfiles")
        lrsToxicologicalProfiles.Index = "TableIndexer"

        For liContaminant = 1 To alNumberOfUniqueContaminants
            If abOfficiallyRegistered(liContaminant) Then
                ' Only registered contaminants are looked up, using the profile row number kept in
                ' alRegisteredTableLocation.
                lrsToxicologicalProfiles.Seek("=", alRegisteredTableLocation(liContaminant))
                ' Only registered contaminants get rows, numbered by their profile's TableIndexer
                ' (the Index the analysis' index table stores); a profile shared by two gets one row.
                lrsParameters.Seek("=", alRegisteredTableLocation(liContaminant))
                If lrsParameters.NoMatch Then
                    lrsParameters.AddNew()
                    ' Values are copied by position, field i to field i, which matches because the
                    ' columns were created in the profile's field order. Null values are skipped,
                    ' leaving the text column empty.
                    For liField = 0 To lrsToxicologicalProfiles.Fields.Count - 2
                        If Not IsDBNull(lrsToxicologicalProfiles.Fields(liField).Value) Then
                            lrsParameters.Fields(liField).Value = lrsToxicologicalProfiles.Fields(liField).Value
                        End If
                    Next
                    lrsParameters.Fields("TableIndexer").Value = alRegisteredTableLocation(liContaminant)
                    lrsParameters.Update()
                End If

                ' Progress is refreshed every third contaminant, so 9 of 12 shows 75. The label
                ' text is not rounded, so 3 of 9 shows 33.3333333333333%.
                If liContaminant Mod 3 = 0 Then
                    aCreationProgressBar.ControlDefault = liContaminant / alNumberOfUniqueContaminants * 100
                    alblCreationLabel.Text = "Populating parameter base " & liContaminant / alNumberOfUniqueContaminants * 100 & "%."
                    alblCreationLabel.Refresh()
                End If
            End If
        Next

        lrsParameters.Close()
        lrsToxicologicalProfiles.Close()
        ldbChemicalDatabase.Close()

        aCreationProgressBar.ControlDefault = 100
        alblCreationLabel.Text = "Populating parameter base 100%"
        alblCreationLabel.Refresh()
    End Sub

    Public Sub CreateAnalysisAssociationTable(ByRef adaoSADAFile As DAO.Database, _
                                              ByRef asAnalysisAssociationTableName As String, _
                                              ByRef asAssignedContaminantNames() As String, _
                                              ByRef asAssignedCasNumbers() As String, _
                                              ByRef abOfficiallyMatched() As Boolean, _
                                              ByRef alAnalysisAssociationIndex() As Integer, _
                                              ByRef alNumberOfAssociations As Integer, _
                                              ByRef abOk As Boolean)
        ' Errors are ignored throughout, so deleting a table that does not exist does not stop the
        ' rebuild.
        On Error Resume Next

        'Remove any previous version of the table
        adaoSADAFile.TableDefs.Delete(asAnalysisAssociationTableName)

        Dim liAssociation As Integer
        Dim lfldNew As DAO.Field
        Dim lidxIndexer As DAO.Index
        Dim lrsAssociations As DAO.Recordset
        ' The table schema is TableIndexer as primary key, the official-match flag, the assigned
        ' name and CAS number as zero-length-allowed text, and the numeric Index of the match.
        ' ReadAnalysisIndexTable reads these same field names.
        Dim ltdAssociations As DAO.TableDef = adaoSADAFile.CreateTableDef(asAnalysisAssociationTableName)

        lfldNew = ltdAssociations.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        ltdAssociations.Fields.Append(lfldNew)

        lfldNew = ltdAssociations.CreateField("Officially Assigned", DAO.DataTypeEnum.dbBoolean)
        ltdAssociations.Fields.Append(lfldNew)

        lfldNew = ltdAssociations.CreateField("Assigned Contaminant Names", DAO.DataTypeEnum.dbText)
        lfldNew.AllowZeroLength = True
        ltdAssociations.Fields.Append(lfldNew)

        lfldNew = ltdAssociations.CreateField("Assigned CasNumbers", DAO.DataTypeEnum.dbText)
        lfldNew.AllowZeroLength = True
        ltdAssociations.Fields.Append(lfldNew)

        lfldNew = ltdAssociations.CreateField("Index", DAO.DataTypeEnum.dbLong)
        ltdAssociations.Fields.Append(lfldNew)

        lidxIndexer = ltdAssociations.CreateIndex("TableIndexer")
        lidxIndexer.Primary = True
        lidxIndexer.Unique = True
        lfldNew = ltdAssociations.CreateField("TableIndexer")
        lidxIndexer.Fields.Append(lfldNew)
        ltdAssociations.Indexes.Append(lidxIndexer)

        adaoSADAFile.TableDefs.Append(ltdAssociations)

        'Add the associations to the table
        lrsAssociations = adaoSADAFile.OpenRecordset(asAnalysisAssociationTableName)
        lrsAssociations.Index = "TableIndexer"

        Err.Clear()
        ' Row i takes element i of each array and TableIndexer i, so the arrays are 1-based and
        ' need at least alNumberOfAssociations + 1 elements. A count of 0 leaves the table empty.
        For liAssociation = 1 To alNumberOfAssociations
            lrsAssociations.AddNew()
            lrsAssociations.Fields("TableIndexer").Value = liAssociation
            lrsAssociations.Fields("Officially Assigned").Value = abOfficiallyMatched(liAssociation)
            lrsAssociations.Fields("Assigned Contaminant Names").Value = asAssignedContaminantNames(liAssociation)
            lrsAssociations.Fields("Assigned CasNumbers").Value = asAssignedCasNumbers(liAssociation)
            lrsAssociations.Fields("Index").Value = alAnalysisAssociationIndex(liAssociation)
            lrsAssociations.Update()
        Next

        lrsAssociations.Close()
    End Sub

    Public Sub ReadAnalysisIndexTable(ByRef aDatabase As DAO.Database, _
                                      ByRef asAnalysisIndexTable As String, _
                                      ByRef asContaminantNames() As String, _
                                      ByRef asCasNumbers() As String, _
                                      ByRef abOfficiallyMatched() As Boolean, _
                                      ByRef alContaminantMatchIndices() As Integer, _
                                      ByRef abOk As Boolean)
        ' Reads rows 1..UBound(alContaminantMatchIndices) by seeking TableIndexer, so the size of
        ' that array fixes how many rows are expected. The other three arrays must be at least as
        ' large.
        On Error Resume Next

        Dim liRecordNumber As Integer
        Dim lrsAnalysisIndexes As DAO.Recordset = aDatabase.OpenRecordset(asAnalysisIndexTable)
        lrsAnalysisIndexes.Index = "TableIndexer"

        'Read the associations from the table
        Err.Clear()
        abOk = True
        For liRecordNumber = 1 To UBound(alContaminantMatchIndices)
            ' A missing row number stops the read with abOk False; the elements filled before it
            ' keep their new values and the rest are untouched.
            lrsAnalysisIndexes.Seek("=", liRecordNumber)
            If lrsAnalysisIndexes.NoMatch Then
                abOk = False
                Exit For
            End If
            ' A conversion that fails, such as a null name passed to CStr, raises an error that
            ' execution skips past; the check after the loop turns it into abOk False.
            abOfficiallyMatched(liRecordNumber) = CBool(lrsAnalysisIndexes.Fields("Officially Assigned").Value)
            asContaminantNames(liRecordNumber) = CStr(lrsAnalysisIndexes.Fields("Assigned Contaminant Names").Value)
            alContaminantMatchIndices(liRecordNumber) = CInt(lrsAnalysisIndexes.Fields("Index").Value)
            ' A null CAS number leaves that array element as it was rather than overwriting it.
            If Not IsDBNull(lrsAnalysisIndexes.Fields("Assigned CasNumbers").Value) Then
                asCasNumbers(liRecordNumber) = CStr(lrsAnalysisIndexes.Fields("Assigned CasNumbers").Value)
            End If
        Next

        ' Any error since Err.Clear marks the read as failed even if every row was found.
        If Err.Number <> 0 Then abOk = False
        lrsAnalysisIndexes.Close()
    End Sub

    Public Sub SaveToHumanHealthAssociationTable(ByRef aDatabase As DAO.Database, _
                                                 ByRef asContaminantNames() As String, _
                                                 ByRef asCasNumbers() As String, _
                                                 ByRef abOfficiallyRegistered() As Boolean, _
                                                 ByRef alHumanHealthIndex() As Integer, _
                                                 ByRef abOk As Boolean)

        '  Subroutine takes a created database object which holds a Human Health Table and then
        '  takes a lookup array to the associated table and populates the premade table with values

        On Error Resume Next

        ' Overwrites existing rows 1..UBound(alHumanHealthIndex) of the fixed table "Human Health
        ' Indexes". That table has the association layout and is seeked by TableIndexer. The
        ' method only edits and never adds rows, so the table must already hold a row for each
        ' number. abOk is not assigned here.
        Dim liRecordNumber As Integer
        Dim lrsHumanHealthIndexes As DAO.Recordset

        lrsHumanHealthIndexes = aDatabase.OpenRecordset("Human Health Indexes")
        lrsHumanHealthIndexes.Index = "TableIndexer"

        'Add the parameters to the table
        Err.Clear()
        For liRecordNumber = 1 To UBound(alHumanHealthIndex)
            lrsHumanHealthIndexes.Seek("=", liRecordNumber)
            lrsHumanHealthIndexes.Edit()
            lrsHumanHealthIndexes.Fields("Officially Assigned").Value = abOfficiallyRegistered(liRecordNumber)
            lrsHumanHealthIndexes.Fields("Assigned Contaminant Names").Value = asContaminantNames(liRecordNumber)
            lrsHumanHealthIndexes.Fields("Index").Value = alHumanHealthIndex(liRecordNumber)
            lrsHumanHealthIndexes.Fields("Assigned CasNumbers").Value = asCasNumbers(liRecordNumber)
            lrsHumanHealthIndexes.Update()
        Next

        lrsHumanHealthIndexes.Close()
    End Sub

    Public Sub ScanCommaDelimitedFile(ByRef asDataFile As String, ByRef alNumberOfLines As Integer, ByRef abOk As Boolean)
        ' Counts the lines of a text file through file number 1, showing a progress form measured
        ' in bytes. abOk becomes True only after the file is closed normally.
        Dim lsCurrentLine As String
        Dim lsNewLine As String
        Dim lbFileIsAlreadyOpen As Boolean
        Dim frmSingleProgress As New frmSingleProgress

        lbFileIsAlreadyOpen = False

        abOk = False

        On Error GoTo Error_Trap

        Dim liFileLength As Long = FileLen(asDataFile)

        frmSingleProgress.ShowTheForm("Scanning data file....", 0, liFileLength, "", True)

        FileOpen(1, asDataFile, OpenMode.Input)

        ' The count starts at 1 for the line read before the loop. An empty file makes that first
        ' LineInput fail, which goes to the trap with abOk False.
        alNumberOfLines = 1
        lsCurrentLine = LineInput(1)

        Do While Not EOF(1)
            alNumberOfLines = alNumberOfLines + 1
            lsNewLine = LineInput(1)
            ' Seek gives the position of the next byte to be read, so the bar moves only when that
            ' position lands exactly on a multiple of 5000 within the file length.
            If Seek(1) <= liFileLength And Seek(1) Mod 5000 = 0 Then
                frmSingleProgress.UpdateTheForm("Scanning data file....", Seek(1), "")
            End If
        Loop

        FileClose(1)

        frmSingleProgress.UpdateTheForm("Scanning data file (finished).", liFileLength, "")

        frmSingleProgress.Hide()

        frmSingleProgress.Dispose()

        abOk = True

        Exit Sub

' On any error, abOk stays False and the form and file are released; a failing close is ignored.
Error_Trap:
        On Error Resume Next
        frmSingleProgress.Hide()
        frmSingleProgress.Dispose()
        FileClose(1)
    End Sub

    Public Sub ScanAccessImportTable(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asDatabase As String, ByRef asImportTableName As String, ByRef alNumberOfLines As Integer, ByRef abOk As Boolean)
        ' Opens the named table in the given Access database and returns its record count in
        ' alNumberOfLines. It also stores the field count as TotalNumberOfImportcolumns on the
        ' passed query tools. No error handler is set, so a failure to open raises to the caller.
        ' Reaching the end sets abOk True.
        Dim liFileLength As Integer
        Dim liCurrentColumn As Integer
        Dim lbFileIsAlreadyOpen As Boolean

        lbFileIsAlreadyOpen = False

        Err.Clear()

        Dim ldbImportDatabase As DAO.Database
        Dim liCurrentRow As Integer
        Dim lsCurrentLine As String
        Dim lsCurrentField As String
        Dim larrForcedFields() As String
        Dim lrsImportRecordset As DAO.Recordset

        'Open the database.
        Dim lwsWorkingSpace As DAO.Workspace = DAODBEngine_definst.Workspaces(0)
        ldbImportDatabase = lwsWorkingSpace.OpenDatabase(asDatabase)
        lrsImportRecordset = ldbImportDatabase.OpenRecordset(asImportTableName)
        'Ensure we are pointing at the correct record
        lrsImportRecordset.MoveLast()
        alNumberOfLines = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrsImportRecordset)

        aclsDataQueryTools.TotalNumberOfImportcolumns = lrsImportRecordset.Fields.Count

        abOk = (Err.Number = 0)

        lrsImportRecordset.Close()
        ldbImportDatabase.Close()

        abOk = True
    End Sub

    Public Sub CheckDataFileFormat(ByRef asDataFile As String, ByRef alFileType As Integer, ByRef abOk As Boolean)
        ' abOk becomes True only if DetermineImportFileType returns without raising an error, and
        ' that call sets alFileType. Any error shows a message box and leaves abOk False.
        abOk = False

        On Error GoTo Error_Trap

        Call DetermineImportFileType(asDataFile, alFileType)

        abOk = True

        Exit Sub

Error_Trap:
        MsgBox("An error occured while opening the source file or the source file is not in the required format.")
    End Sub
#End Region
End Module
