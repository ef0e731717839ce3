' Keeps small bookkeeping tables inside a DAO database (application version history, a hard-data
' flag, duplicate-handling options, and one table per user-defined sample design) and checks
' single cells of imported data. The Construct routines drop and rebuild a table, then add its
' first row with TableIndexer 1; the Read and Update routines Seek that same key, so the rebuild
' must come first. Sample designs are stored as a table named with the design name plus
' "sdaSampleDesign", and the name is listed in "User Defined Samples". The array readers size
' their results one larger than the row count and fill from index 1. The clsErrorReport routines
' add their name to ErrorLocation on entry and restore it only on success.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Dao
Imports System.Math
Partial Module modDatabaseOperations

    ''' <summary>
    ''' Rebuilds the Version table from nothing, so any earlier version history is lost, and leaves
    ''' one row holding asApplicationVersion with TableIndexer 1. UpdateVersionTable and
    ''' ReadVersionHistory depend on this table existing.
    ''' </summary>
    Public Sub ConstructVersionTable(ByRef adbSADAFile As Database, ByRef asApplicationVersion As String)


        ' Errors are ignored while the old table is deleted, so deleting a Version table that does
        ' not exist yet does not stop the rebuild.
        On Error Resume Next

        Dim ltdfDefinition As TableDef
        Dim lfldField As Field
        Dim lriRecordIndex As Index
        Dim lrsRead As Recordset
        Dim ltdfLinks As TableDef

        adbSADAFile.TableDefs.Delete("Version")
        adbSADAFile.TableDefs.Refresh()
        ' Clearing here means a failed delete leaves no error number behind for later code to
        ' mistake for a new failure.
        Err.Clear()
        On Error GoTo 0

        'Create the version table definition
        ltdfDefinition = adbSADAFile.CreateTableDef("Version")
        ' Fields are addressed later by position, so this append order matters: item 0 is Version
        ' and item 1 is TableIndexer.
        lfldField = ltdfDefinition.CreateField("Version", dao.DataTypeEnum.dbText)
        lfldField.AllowZeroLength = True
        ltdfDefinition.Fields.Append(lfldField)

        lfldField = ltdfDefinition.CreateField("TableIndexer", dao.DataTypeEnum.dbLong)
        ltdfDefinition.Fields.Append(lfldField)

        'Set the index.  This should be done by most efficient access.
        lriRecordIndex = ltdfDefinition.CreateIndex("TableIndexer")
        ' The primary index on TableIndexer is what later Seek calls use to find row 1 or the next
        ' version.
        lriRecordIndex.Primary = True
        lriRecordIndex.Unique = True
        lfldField = ltdfDefinition.CreateField("TableIndexer")
        lriRecordIndex.Fields.Append(lfldField)
        ltdfDefinition.Indexes.Append(lriRecordIndex)

        adbSADAFile.TableDefs.Append(ltdfDefinition)

        lrsRead = adbSADAFile.OpenRecordset("Version")
        ' Setting the index here is what allows Seek on this recordset.
        lrsRead.Index = "TableIndexer"

        lrsRead.AddNew()
        lrsRead.Fields.Item(0).Value = asApplicationVersion
        lrsRead.Fields.Item(1).Value = 1

        lrsRead.Update()
        lrsRead.Close()

    End Sub
    ''' <summary>
    ''' Rebuilds "SADA File Type" as one row with TableIndexer 1, storing the hard-data flag in the
    ''' Long "File Type" field. Because On Error Resume Next stays in force for the whole routine, a
    ''' failure in any step is skipped rather than raised.
    ''' </summary>
    Public Sub ConstructSADAFileTypeTable(ByRef adbSADAFile As Database, ByRef abSADAFileHasHardData As Boolean)


        On Error Resume Next

        Dim ltdfDefinition As TableDef
        Dim lfldField As Field
        Dim lriRecordIndex As Index
        Dim lrsRead As Recordset
        Dim ltdfLinks As TableDef


        adbSADAFile.TableDefs.Delete("SADA File Type")
        adbSADAFile.TableDefs.Refresh()

        'Create the file type table definition
        ltdfDefinition = adbSADAFile.CreateTableDef("SADA File Type")
        lfldField = ltdfDefinition.CreateField("File Type", dao.DataTypeEnum.dbLong)

        ltdfDefinition.Fields.Append(lfldField)

        lfldField = ltdfDefinition.CreateField("TableIndexer", dao.DataTypeEnum.dbLong)
        ltdfDefinition.Fields.Append(lfldField)

        'Set the index.  This should be done by most efficient access.
        lriRecordIndex = ltdfDefinition.CreateIndex("TableIndexer")
        lriRecordIndex.Primary = True
        lriRecordIndex.Unique = True
        lfldField = ltdfDefinition.CreateField("TableIndexer")
        lriRecordIndex.Fields.Append(lfldField)
        ltdfDefinition.Indexes.Append(lriRecordIndex)

        adbSADAFile.TableDefs.Append(ltdfDefinition)

        lrsRead = adbSADAFile.OpenRecordset("SADA File Type")
        lrsRead.Index = "TableIndexer"

        lrsRead.AddNew()
        ' A Boolean is stored in a Long field. On reading, a nonzero value converts back to True
        ' and zero converts back to False.
        lrsRead.Fields.Item(0).Value = abSADAFileHasHardData
        lrsRead.Fields.Item(1).Value = 1
        lrsRead.Update()
        lrsRead.Close()

    End Sub
    ''' <summary>
    ''' Returns the hard-data flag through the ByRef argument. If the table cannot be opened, the
    ''' routine creates it instead, so after this call the table exists and the flag is set.
    ''' </summary>
    Public Sub ReadSADAFileTypeTable(ByRef adbSADAFile As Database, ByRef abSADAFileHasHardData As Boolean)
        Dim lrsRead As Recordset
        On Error Resume Next


        lrsRead = adbSADAFile.OpenRecordset("SADA File Type")

        ' On this path the ByRef flag is set to True, and the new table is written with True.
        If Err.Number > 0 Then
            'The file type table does not exist.  This was probably the first version that incorporated this information.  Construct the table and assume that it exists.
            abSADAFileHasHardData = True
            ConstructSADAFileTypeTable(adbSADAFile, abSADAFileHasHardData)
        Else

            lrsRead.Index = "TableIndexer"
            ' Row 1 is the only row that ConstructSADAFileTypeTable writes.
            lrsRead.Seek("=", 1)
            abSADAFileHasHardData = lrsRead.Fields.Item(0).Value
            lrsRead.Close()

        End If

    End Sub
    ''' <summary>
    ''' Writes the flag into row 1, or creates the table with that flag if it cannot be opened.
    ''' Resume Next stays in effect, so errors during the Seek, Edit or Update are skipped.
    ''' </summary>
    Public Sub UpdateSADAFileTypeTable(ByRef adbSADAFile As Database, ByRef abSADAHasHardData As Boolean)

        Dim lrsRead As Recordset
        On Error Resume Next

        lrsRead = adbSADAFile.OpenRecordset("SADA File Type")

        If Err.Number > 0 Then
            'The file type table does not exist.  Create it.
            ConstructSADAFileTypeTable(adbSADAFile, abSADAHasHardData)


        Else
            lrsRead.Index = "TableIndexer"

            lrsRead.Seek("=", 1)
            lrsRead.Edit()
            lrsRead.Fields.Item(0).Value = abSADAHasHardData
            lrsRead.Update()
            lrsRead.Close()


        End If

    End Sub
    ''' <summary>
    ''' Stores the two duplicate options as rows 1 and 2 of "Duplicate Options", in the "Value"
    ''' field. No handler is set, so an error (for example, a missing table) propagates to the
    ''' caller and abOk stays False.
    ''' </summary>
    Public Sub UpdateDuplicatesTable(ByRef adbSADAFile As Database, ByRef aclsDuplicatesData As clsDuplicatesData, ByRef abOk As Boolean)

        Dim lrsDuplicates As Recordset

        ' abOk becomes True only after every step below has finished without raising.
        abOk = False

        lrsDuplicates = adbSADAFile.OpenRecordset("Duplicate Options")


        lrsDuplicates.Index = "TableIndexer"

        lrsDuplicates.Seek("=", 1)
        lrsDuplicates.Edit()
        lrsDuplicates.Fields.Item("Value").Value = aclsDuplicatesData.DuplicateReductionOption

        lrsDuplicates.Update()

        ' Each Seek moves to a different row, so each Edit and Update pair must finish before the
        ' next Seek.
        lrsDuplicates.Seek("=", 2)
        lrsDuplicates.Edit()
        lrsDuplicates.Fields.Item("Value").Value = aclsDuplicatesData.ValueOption
        lrsDuplicates.Update()

        lrsDuplicates.Close()

        abOk = True

    End Sub
    ''' <summary>
    ''' Mirrors UpdateDuplicatesTable: row 1 of "Duplicate Options" gives DuplicateReductionOption
    ''' and row 2 gives ValueOption.
    ''' </summary>
    Public Sub ReadDuplicatesTable(ByRef adbSADAFile As Database, ByRef aclsDuplicatesData As clsDuplicatesData, ByRef abOk As Boolean)

        Dim lrsDuplicates As Recordset

        abOk = False

        lrsDuplicates = adbSADAFile.OpenRecordset("Duplicate Options")


        lrsDuplicates.Index = "TableIndexer"
        lrsDuplicates.Seek("=", 1)
        aclsDuplicatesData.DuplicateReductionOption = lrsDuplicates.Fields.Item("Value").Value

        lrsDuplicates.Seek("=", 2)
        aclsDuplicatesData.ValueOption = lrsDuplicates.Fields.Item("Value").Value


        lrsDuplicates.Close()

        abOk = True

    End Sub

    ''' <summary>
    ''' Adds a version row only when asApplicationVersion differs from the version in the last
    ''' record. For example, if the last row is ("5.1", 3) and the argument is "5.2", the new row is
    ''' ("5.2", 4). Calling it again with "5.2" adds nothing.
    ''' </summary>
    Public Sub UpdateVersionTable(ByRef adbSADAFile As Database, ByRef asApplicationVersion As String)

        Dim lrsRecordDesings As Recordset
        Dim lstrRecordDesigns As String
        Dim lstrRecordByID As String
        Dim llIndex As Integer
        Dim lllCount As Integer
        Dim lstrSampleDesignName As String


        lrsRecordDesings = adbSADAFile.OpenRecordset("Version")
        ' The Version table needs at least one row, as ConstructVersionTable leaves it. On an
        ' empty recordset, MoveLast raises an error, and with no handler active that error reaches
        ' the caller.
        lrsRecordDesings.MoveLast()

        'If this version is already in the version table, do not add it again.

        If lrsRecordDesings.Fields.Item("Version").Value <> asApplicationVersion Then


            ' The new key is one more than the key of the last record. This keeps TableIndexer
            ' unique under the primary index, as long as that record holds the highest key.
            llIndex = lrsRecordDesings.Fields.Item("TableIndexer").Value + 1
            lrsRecordDesings.Close()

            lrsRecordDesings = adbSADAFile.OpenRecordset("Version")

            lrsRecordDesings.MoveLast()

            lrsRecordDesings.AddNew()
            lrsRecordDesings.Fields.Item(0).Value = asApplicationVersion

            lrsRecordDesings.Fields.Item(1).Value = llIndex
            lrsRecordDesings.Update()
            lrsRecordDesings.Close()
        Else
            lrsRecordDesings.Close()

        End If

    End Sub
    ''' <summary>
    ''' Returns every stored version ordered by TableIndexer. The array runs from 0 to the count,
    ''' and slot 0 is left empty. For example, three rows give indexes 0 to 3, with versions in 1 to
    ''' 3.
    ''' </summary>
    Public Sub ReadVersionHistory(ByRef adbSADAFile As Database, ByRef asVersionHistory() As String)


        Dim lstrSampleDesignAttribute As String
        Dim llIndex As Integer
        Dim lstrSQL As String
        Dim lllCount As Integer
        Dim lrsReadVersionHistory As Recordset


        lstrSQL = "SELECT * From Version ORDER BY TableIndexer;"
        lrsReadVersionHistory = adbSADAFile.OpenRecordset(lstrSQL)
        ' The count returned here only sizes the array; the loop below walks the records until
        ' EOF.
        lllCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrsReadVersionHistory)


        ReDim asVersionHistory(lllCount)

        ' This MoveFirst is not guarded by a count check, so it relies on the Version table
        ' holding at least one row.
        lrsReadVersionHistory.MoveFirst()
        llIndex = 0
        Do Until lrsReadVersionHistory.EOF = True

            llIndex = llIndex + 1
            asVersionHistory(llIndex) = lrsReadVersionHistory.Fields.Item("Version").Value
            lrsReadVersionHistory.MoveNext()

        Loop

        lrsReadVersionHistory.Close()

    End Sub
    ''' <summary>
    ''' Replaces the contents of the design table for asDesignName: any existing table with that
    ''' name is deleted, rebuilt with the same five fields, and filled with one row per sample in
    ''' acolUserSamples. It does not touch "User Defined Samples", so the name must already be
    ''' listed there (for example, by AddNewUserDefinedSampleDesign) for
    ''' ReadUserDefinedSampleDesignNames to return it.
    ''' </summary>
    Public Sub UpdateUserDefinedSampleDesign(ByRef adbSADAFile As Database, ByRef asDesignName As String, ByRef acolUserSamples As colUserSamples, ByRef aclsErrorReport As clsErrorReport)
        On Error GoTo ErrHandler
        Dim lstrLocation As String
        Dim lclsUserSample As clsUserSample
        Dim ltdfDefinition As TableDef
        Dim lfldField As Field
        Dim lriRecordIndex As Index
        Dim lrsUserSample As Recordset
        Dim ltdfLinks As TableDef

        'Assume that the sample design does not exist
        'The calling subroutine will make sure that this is the case.

        lstrLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lstrLocation & "\AddANewUserDefinedSampleDesign"

        'If the user sample design table does not exist, this method must add it.  This way the user will not need to refresh the file to access this functionality.
        On Error Resume Next
        ' Deleting first allows this routine to be called repeatedly for the same design; under
        ' Resume Next, a missing table causes no error.
        adbSADAFile.TableDefs.Delete(asDesignName & "sdaSampleDesign")

        Err.Clear()

        If Err.Number > 0 Then
            Exit Sub

        End If
        Err.Clear()

        On Error GoTo ErrHandler

        'Create the table for this study
        'It should not exist


        'Create the table definition
        ltdfDefinition = adbSADAFile.CreateTableDef(asDesignName & "sdaSampleDesign")
        ' This field layout must match what ReadUserDefinedSampleDesign reads by name: Easting,
        ' Northing, Depth and CoreID.
        lfldField = ltdfDefinition.CreateField("Easting", dao.DataTypeEnum.dbDouble)
        ltdfDefinition.Fields.Append(lfldField)

        lfldField = ltdfDefinition.CreateField("Northing", dao.DataTypeEnum.dbDouble)
        ltdfDefinition.Fields.Append(lfldField)

        lfldField = ltdfDefinition.CreateField("Depth", dao.DataTypeEnum.dbDouble)
        ltdfDefinition.Fields.Append(lfldField)

        lfldField = ltdfDefinition.CreateField("SampleID", dao.DataTypeEnum.dbText)
        ltdfDefinition.Fields.Append(lfldField)


        lfldField = ltdfDefinition.CreateField("CoreID", dao.DataTypeEnum.dbLong)
        ltdfDefinition.Fields.Append(lfldField)


        adbSADAFile.TableDefs.Append(ltdfDefinition)

        lrsUserSample = adbSADAFile.OpenRecordset(asDesignName & "sdaSampleDesign")

        ' Rows are added in collection order. SampleID gets the same literal for every row, and
        ' only the other four fields come from the sample.
        For Each lclsUserSample In acolUserSamples

            lrsUserSample.AddNew()
            lrsUserSample.Fields.Item("Easting").Value = lclsUserSample.Easting
            lrsUserSample.Fields.Item("Northing").Value = lclsUserSample.Northing
            lrsUserSample.Fields.Item("Depth").Value = lclsUserSample.Depth
            lrsUserSample.Fields.Item("SampleID").Value = "dummy"
            lrsUserSample.Fields.Item("CoreID").Value = lclsUserSample.CoreID
            lrsUserSample.Update()

        Next lclsUserSample
        lrsUserSample.Close()


        aclsErrorReport.ErrorLocation = lstrLocation

        Exit Sub
' Errors raised after the handler is set land here. ErrorLocation keeps the suffix added on entry,
' and the description and number go to the report for the caller to inspect.
ErrHandler:

        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

    End Sub

    ''' <summary>
    ''' Loads one design table into four parallel arrays indexed from 1 to alNumberOfSamples,
    ''' leaving slot 0 empty. For example, a table with two rows gives arrays 0 to 2 and
    ''' alNumberOfSamples 2. Any earlier contents of the arrays are discarded by the ReDim.
    ''' </summary>
    Public Sub ReadUserDefinedSampleDesign(ByRef adbSADAFile As Database, ByRef asDesignName As String, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alCoreID() As Integer, ByRef alNumberOfSamples As Integer, ByRef aclsErrorReport As clsErrorReport)
        On Error GoTo ErrHandler
        Dim llNumberOfSamplesInSampleDesign As Integer
        Dim lclsUserSample As clsUserSample
        Dim lstrLocation As String
        Dim lrsUserSample As Recordset

        lstrLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lstrLocation & "\ReadUserDefinedSampleDesign"

        lrsUserSample = adbSADAFile.OpenRecordset(asDesignName & "sdaSampleDesign")

        alNumberOfSamples = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrsUserSample)

        ' All four arrays are resized together so that one index refers to the same sample in each
        ' of them.
        ReDim adNewX(alNumberOfSamples), adNewY(alNumberOfSamples), adNewZ(alNumberOfSamples), alCoreID(alNumberOfSamples)

        ' The count guard skips MoveFirst when the table is empty. The arrays then hold only slot
        ' 0, and alNumberOfSamples is 0.
        If alNumberOfSamples > 0 Then
            lrsUserSample.MoveFirst()
            llNumberOfSamplesInSampleDesign = 0
            Do Until lrsUserSample.EOF = True
                llNumberOfSamplesInSampleDesign = llNumberOfSamplesInSampleDesign + 1
                lclsUserSample = New clsUserSample

                adNewX(llNumberOfSamplesInSampleDesign) = lrsUserSample.Fields.Item("Easting").Value
                adNewY(llNumberOfSamplesInSampleDesign) = lrsUserSample.Fields.Item("Northing").Value
                adNewZ(llNumberOfSamplesInSampleDesign) = lrsUserSample.Fields.Item("Depth").Value
                alCoreID(llNumberOfSamplesInSampleDesign) = lrsUserSample.Fields.Item("CoreID").Value
                lrsUserSample.MoveNext()

            Loop
        End If

        lrsUserSample.Close()

        aclsErrorReport.ErrorLocation = lstrLocation

        Exit Sub
ErrHandler:

        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        ' On the error path the recordset is closed if it was opened. This does not happen in the
        ' other routines' handlers.
        If Not lrsUserSample Is Nothing Then lrsUserSample.Close()

    End Sub
    ''' <summary>
    ''' Creates an empty design table for asDesignName and then adds the name to "User Defined
    ''' Samples". Because the name row is written only after the table has been appended, a failure
    ''' in creating the table (for example, because it already exists) goes to the handler before
    ''' the name is added.
    ''' </summary>
    Public Sub AddNewUserDefinedSampleDesign(ByRef adbSADAFile As Database, ByRef asDesignName As String, ByRef aclsErrorReport As clsErrorReport)
        On Error GoTo ErrHandler

        Dim lstrLocation As String
        Dim ltdfDefinition As TableDef
        Dim lfldField As Field
        Dim lriRecordIndex As Index
        Dim lrsUserSample As Recordset
        Dim ltdfLinks As TableDef


        'Assume that the sample design does not exist
        'The calling subroutine will make sure that this is the case

        lstrLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lstrLocation & "\AddANewUserDefinedSampleDesign"

        'Create the table for this study
        'It should not exist


        'Create the table definition
        ltdfDefinition = adbSADAFile.CreateTableDef(asDesignName & "sdaSampleDesign")
        lfldField = ltdfDefinition.CreateField("Easting", dao.DataTypeEnum.dbDouble)
        ltdfDefinition.Fields.Append(lfldField)

        lfldField = ltdfDefinition.CreateField("Northing", dao.DataTypeEnum.dbDouble)
        ltdfDefinition.Fields.Append(lfldField)


        lfldField = ltdfDefinition.CreateField("Depth", dao.DataTypeEnum.dbDouble)
        ltdfDefinition.Fields.Append(lfldField)


        lfldField = ltdfDefinition.CreateField("SampleID", dao.DataTypeEnum.dbText)
        ltdfDefinition.Fields.Append(lfldField)


        lfldField = ltdfDefinition.CreateField("CoreID", dao.DataTypeEnum.dbLong)
        ltdfDefinition.Fields.Append(lfldField)

        adbSADAFile.TableDefs.Append(ltdfDefinition)

        ' "User Defined Samples" is the list of designs that ReadUserDefinedSampleDesignNames
        ' returns. The Name field is the only one set on the new row.
        lrsUserSample = adbSADAFile.OpenRecordset("User Defined Samples")

        lrsUserSample.AddNew()
        lrsUserSample.Fields.Item("Name").Value = asDesignName
        lrsUserSample.Update()
        lrsUserSample.Close()


        aclsErrorReport.ErrorLocation = lstrLocation

        Exit Sub
ErrHandler:

        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

    End Sub

    ''' <summary>
    ''' Returns the names listed in "User Defined Samples" in a 1-based array sized to the count.
    ''' Slot 0 is unused, and with no rows the array holds only slot 0.
    ''' </summary>
    Public Sub ReadUserDefinedSampleDesignNames(ByRef adbSADAFile As Database, ByRef asDesignNames() As String, ByRef aclsErrorReport As clsErrorReport)
        On Error GoTo ErrHandler

        Dim lstrSampleDesignAttribute As String
        Dim llCount As Integer
        Dim llIndex As Integer
        Dim lstrLocation As String
        Dim lrsUserSample As Recordset

        lstrLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lstrLocation & "\ReadUserDefinedSampleDesignNames"

        lrsUserSample = adbSADAFile.OpenRecordset("User Defined Samples")

        llCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrsUserSample)

        ReDim asDesignNames(llCount)

        ' MoveFirst runs only when there are rows. With none, EOF is already True, so the loop
        ' below does not run.
        If llCount > 0 Then lrsUserSample.MoveFirst()

        llIndex = 0

        Do Until lrsUserSample.EOF = True

            llIndex = llIndex + 1

            asDesignNames(llIndex) = lrsUserSample.Fields.Item("Name").Value

            lrsUserSample.MoveNext()

        Loop

        lrsUserSample.Close()

        aclsErrorReport.ErrorLocation = lstrLocation

        Exit Sub
ErrHandler:

        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number


    End Sub

    ''' <summary>
    ''' Checks one imported cell according to the role of its column. alPrimaryDataColumn holds a
    ''' column id for each role: 8 for date, 0 for contaminant, 2 to 4 for Easting, Northing and
    ''' Depth, 5 for measurement, 6 for detection qualifier and 7 for media. On failure the routine
    ''' sets abOk to False, sets asErrorMessage and alErrorID, and shows the message unless
    ''' abSuppressErrorMessage is True.
    ''' </summary>
    Public Sub CheckImportEntries(ByRef asDataEntry As String, ByRef alColumnId As Integer, ByRef alPrimaryDataColumn() As Integer, ByRef asColumnNames() As String, ByRef abSuppressErrorMessage As Boolean, ByRef asErrorMessage As String, ByRef alErrorID As Integer, ByRef abOk As Boolean, ByRef aclsDataManagementConstants As clsDataManagmentConstants)
        'Check for all kinds of errors.

        Dim lstrMessage As String

        alErrorID = 0

        lstrMessage = "If you have checked the entry and it is valid, check your entire file in a simple text editor to make sure that there are no double quotations ("""") or quotations within a field value (A ""field"" value.)  These are read as delimiters.  Also see Data Requirements in Help."

        ' The defaults describe a valid cell, so a column id that matches no role returns abOk
        ' True and alErrorID 0.
        asErrorMessage = "Cell is ok."
        abOk = True
        ' Select Case tests the roles in the order written and uses only the first match. If two
        ' roles share a column id, the date check wins over the others, and so on down the list.
        Select Case alColumnId
            Case alPrimaryDataColumn(8)
                'Which should be the date column

                If asDataEntry = "" Then
                    'This could be for any type of file

                    abOk = False

                    asErrorMessage = "Date value is empty."
                    If abSuppressErrorMessage = False Then MsgBox(asErrorMessage)

                    alErrorID = 8
                End If

                ' This check runs only if the empty check passed, so an empty date produces a
                ' single message with alErrorID 8.
                If abOk = True Then
                    If IsDate(asDataEntry) = False Then
                        abOk = False
                        asErrorMessage = "Invalid Date Entry"
                        If abSuppressErrorMessage = False Then MsgBox(asErrorMessage)

                        alErrorID = 8
                    End If
                End If


            Case alPrimaryDataColumn(0)
                'Contaminate column

                If asDataEntry = "" Then
                    'This could be for any type of file
                    abOk = False

                    asErrorMessage = "Contaminant name is empty."
                    If abSuppressErrorMessage = False Then MsgBox(asErrorMessage)

                    alErrorID = 1
                End If

            ' The coordinate and measurement cases use one pattern: an empty or non-numeric entry
            ' sets abOk to False, and a single message then covers both causes.
            Case alPrimaryDataColumn(2)
                'Easting column

                If asDataEntry <> "" Then
                    If IsNumeric(asDataEntry) = False Then

                        abOk = False
                    End If
                Else
                    abOk = False
                End If
                If abOk = False Then

                    asErrorMessage = "Easting coordinates has a non numerical or empty value."
                    If abSuppressErrorMessage = False Then MsgBox(asErrorMessage)

                    alErrorID = 2

                End If

            Case alPrimaryDataColumn(3)

                'Northing column

                If asDataEntry <> "" Then
                    If IsNumeric(asDataEntry) = False Then
                        abOk = False
                    End If
                Else
                    abOk = False
                End If
                If abOk = False Then
                    asErrorMessage = "Northing coordinates has a non numerical or empty value."
                    If abSuppressErrorMessage = False Then MsgBox(asErrorMessage)

                    alErrorID = 3

                End If

            Case alPrimaryDataColumn(4)
                'Depth column

                If asDataEntry <> "" Then
                    If IsNumeric(asDataEntry) = False Then
                        abOk = False
                    End If
                Else
                    abOk = False
                End If

                If abOk = False Then
                    asErrorMessage = "Depth coordinates has a non numerical or empty value at line."
                    If abSuppressErrorMessage = False Then MsgBox(asErrorMessage)

                    alErrorID = 4
                End If


            Case alPrimaryDataColumn(5)
                'Measurement column

                If asDataEntry <> "" Then
                    If IsNumeric(asDataEntry) = False Then
                        abOk = False

                    End If
                Else
                    abOk = False
                End If
                If abOk = False Then
                    asErrorMessage = "Numerical values are expected for contaminate measurements.  If a sample is a nondetect enter the detection limit (or 1/2) and use the non detect qualifier column to denote this as  nondetect."
                    If abSuppressErrorMessage = False Then MsgBox(asErrorMessage)

                    alErrorID = 5

                End If

            Case alPrimaryDataColumn(6)
                'Detection qualifier column

                If asDataEntry <> "" Then
                    If IsNumeric(asDataEntry) = False Then
                        abOk = False
                    Else
                        ' A numeric entry must equal exactly 0 or 1. For example, "0.5" and "2"
                        ' are numeric but fail, giving alErrorID 6.
                        If CDbl(asDataEntry) <> 0 And CDbl(asDataEntry) <> 1 Then abOk = False
                    End If
                Else
                    abOk = False
                End If

                If abOk = False Then
                    asErrorMessage = "Values of 0 (non-detect) and 1 (detect)are expected for detection qualifiers."
                    If abSuppressErrorMessage = False Then MsgBox(asErrorMessage)

                    alErrorID = 6
                End If

            Case alPrimaryDataColumn(7)
                'Media qualifier column

                If asDataEntry <> "" Then
                    ' The entry must equal one of the eight listed codes. Any other value,
                    ' including an empty one, gives alErrorID 7.
                    If asDataEntry <> "Background" And asDataEntry <> "Basic" And asDataEntry <> "AIR" And asDataEntry <> "SO" And asDataEntry <> "SW" And asDataEntry <> "SD" And asDataEntry <> "GW" And asDataEntry <> "BIO" Then
                        abOk = False
                    End If
                Else
                    abOk = False
                End If

                If abOk = False Then
                    asErrorMessage = "Valid media qualifiers are: Basic - Basic, Background - Background, SO - Soil, SD - Sediment, SW - Surface Water, GW - Groundwater, BIO - Biota, AIR - Air"
                    If abSuppressErrorMessage = False Then MsgBox(asErrorMessage)

                    alErrorID = 7
                End If

            ' Columns outside the primary roles are accepted unchecked, so they keep abOk True.
            Case Else
                'We mostly have a user specifed column.  The values are interpreted by the user.

        End Select

    End Sub

End Module
