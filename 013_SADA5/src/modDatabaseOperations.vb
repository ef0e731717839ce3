' Validates user-entered data set names, writes and reads small Access tables through DAO, merges
' imported sample rows with existing ones, checks how import columns were matched to existing
' ones, and builds default layer collections. The HTML report table is created by
' ConstructHTMLReportTable, filled by UpdateHTMLReportTable and read back by ReadHTMLReportTable,
' which rebuilds the table when it cannot be opened. Most array parameters are treated as 1-based:
' loops run from 1 to UBound, so element 0 is never read. The import-checking routines return
' through alActionId, where 0 means carry on, 1 means go back to column matching and 2 means stop
' the import.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports DAO
Imports Microsoft.Office.Interop
Imports FSERAv5


Partial Module modDatabaseOperations
	
	Dim mclsSADAConstants As New clsSADAConstants
	'
	'This part of the module will have the high-level routines to perform specific tasks.  I.E calculating exceedence statistics
	'
	
	Public Sub CheckDataSetName(ByRef asProposedName As String, ByRef asErrorMessage As String, ByRef abReportErrorToUserInThisRoutine As Boolean, ByRef abCompareToExistingNames As Boolean, ByRef asExistingNames() As String, ByRef abIsDeleted() As Boolean, ByRef abOk As Boolean)
		'
		'Purpose:  Make sure the data modification table name is ok.
		abOk = True
		' The checks run in a fixed order (empty, length, characters, duplicates) and the first
		' failure ends the routine. On every path, abOk and asErrorMessage are reset before any
		' test, so stale values from the caller never leak out.
		asErrorMessage = ""
		If asProposedName = "" Then
			asErrorMessage = "You must enter a valid name."
			If abReportErrorToUserInThisRoutine Then
				MsgBox(asErrorMessage)
			End If
			abOk = False
			Exit Sub
		End If
		' A name of exactly 25 characters passes; 26 fails.
		If VB.Len(asProposedName) > 25 Then
			asErrorMessage = "Name cannot exceed 25 characters."
			If abReportErrorToUserInThisRoutine Then
				MsgBox(asErrorMessage)
			End If
			abOk = False
			Exit Sub
		End If
		If Not StringFragmentCanBeValidAsPartOfAnAccessTableName(asProposedName) Then
			asErrorMessage = "Name contains illegal characters such a period, exclamation point, accent grave(" & Chr(96) & "), brackets, quotation, or leading spaces."
			If abReportErrorToUserInThisRoutine Then
				MsgBox(asErrorMessage)
			End If
			abOk = False
			Exit Sub
		End If
		' From here on, any runtime error in the duplicate search is skipped, so abOk stays True
		' unless a duplicate is actually confirmed.
		On Error Resume Next
		Dim liAnswer As Integer
		Dim liIndex As Integer
		If abCompareToExistingNames Then
			For liIndex = 1 To asExistingNames.GetUpperBound(0)
				' abIsDeleted runs parallel to asExistingNames by index, so names whose entry is
				' flagged as deleted are free to reuse.
				If Not abIsDeleted(liIndex) Then
					If asExistingNames(liIndex) = asProposedName Then
						If abReportErrorToUserInThisRoutine Then
							' When the user answers Yes, the Exit For below leaves abOk True and
							' asErrorMessage empty, so the duplicate is accepted.
							liAnswer = MsgBox("You already have one data type with this name. Are you sure you want to proceed?", MsgBoxStyle.YesNo)
							If liAnswer = MsgBoxResult.No Then
								abOk = False
								Exit Sub
							End If
						Else
							' Without user interaction a duplicate is always a failure, and the
							' caller gets the message text to show in its own way.
							asErrorMessage = "You already have one data set with this name."
							abOk = False
							Exit Sub
						End If
						Exit For
					End If
				End If
			Next liIndex
		End If
	End Sub
	Public Sub AddFontInformationToStandardDescriptionAndValueTable(ByRef arsTable As DAO.Recordset, ByRef alTableIndexerToBeginWith As Integer, ByRef aclsFont As clsFont, ByRef alTableIndexerIFinishedWith As Integer)
		'
		'Purpose:  Since all the font information for axis, labels, and axis numbers is the same this utility was made to
		'           simplify entering these values into a table.
		
		Dim liTableIndex As Integer
		' Writes five rows (style, name, size, underline, strikeout) with consecutive TableIndexer
		' values starting at the given number.
		liTableIndex = alTableIndexerToBeginWith
		arsTable.AddNew()
		arsTable.Fields("TableIndexer").Value = liTableIndex
		arsTable.Fields("Value").Value = aclsFont.Style
		arsTable.Fields("Description").Value = "Font Style"
		arsTable.Update( , False)
		liTableIndex = liTableIndex + 1
		'
		arsTable.AddNew()
		arsTable.Fields("TableIndexer").Value = liTableIndex
		arsTable.Fields("Value").Value = aclsFont.Name
		arsTable.Fields("Description").Value = "Font Name"
		arsTable.Update( , False)
		liTableIndex = liTableIndex + 1
		'
		arsTable.AddNew()
		arsTable.Fields("TableIndexer").Value = liTableIndex
		arsTable.Fields("Value").Value = aclsFont.Size
		arsTable.Fields("Description").Value = "Font Size"
		arsTable.Update( , False)
		liTableIndex = liTableIndex + 1
		'
		arsTable.AddNew()
		arsTable.Fields("TableIndexer").Value = liTableIndex
		arsTable.Fields("Value").Value = aclsFont.Underline
		arsTable.Fields("Description").Value = "Font Underline"
		arsTable.Update( , False)
		liTableIndex = liTableIndex + 1
		'
		arsTable.AddNew()
		arsTable.Fields("TableIndexer").Value = liTableIndex
		arsTable.Fields("Value").Value = aclsFont.StrikeOut
		arsTable.Fields("Description").Value = "Font Strikeout"
		arsTable.Update( , False)
		
		' This returns the last indexer that was written, not the next free one. Starting at 10
		' writes rows 10 to 14 and returns 14, so a caller chaining several fonts must add 1
		' before the next call.
		alTableIndexerIFinishedWith = liTableIndex
		
	End Sub
	
	Public Sub AddMARSSIMTablesToDatabase(ByRef adbSADAFile As DAO.Database, ByRef adbNRCDatabase As DAO.Database)
		'
		Dim larsTargetTable As DAO.Recordset
		Dim lobjMARSSIM As New MARSSIM
		'
		lobjMARSSIM.AddMARSSIMTableToAccessDatabase(adbNRCDatabase, adbSADAFile)
		lobjMARSSIM = Nothing
	End Sub
	
	Public Sub ConstructHTMLReportTable(ByRef adbSADA As DAO.Database)
		Dim lsNewTables As DAO.TableDef
		Dim lsNewField As DAO.Field
		Dim lsNewKey As DAO.Index
		'
		On Error Resume Next
		' Any existing HTMLReports table is dropped and the error from dropping a missing one is
		' cleared. Normal error handling then resumes, so a failure while building the new table
		' reaches the caller.
		adbSADA.TableDefs.Delete("HTMLReports")
		Err.Clear()
		On Error GoTo 0
		
		lsNewTables = adbSADA.CreateTableDef("HTMLReports")
		'
		' Special
		lsNewField = lsNewTables.CreateField("TableIndexer", DataTypeEnum.dbLong)
		'num 4
		lsNewTables.Fields.Append(lsNewField)
		' The primary index is created here but is only given its field and attached at the end,
		' after all columns exist.
		lsNewKey = lsNewTables.CreateIndex("TableIndexer")
		'
		lsNewKey.Primary = True
		lsNewKey.Unique = True
		'
		lsNewField = lsNewTables.CreateField("ReportNames", DataTypeEnum.dbText)
		'Number 10
		lsNewTables.Fields.Append(lsNewField)
		
		lsNewField = lsNewTables.CreateField("ReportDirectories", DataTypeEnum.dbText)
		'Number 10
		lsNewTables.Fields.Append(lsNewField)
		
		lsNewField = lsNewTables.CreateField("NumberOfJPGs", DataTypeEnum.dbLong)
		'num 4
		lsNewTables.Fields.Append(lsNewField)
		
		lsNewField = lsNewTables.CreateField("Active", DataTypeEnum.dbBoolean)
		lsNewTables.Fields.Append(lsNewField)
		
		' CreateField here builds a field object for the index definition only; it refers to the
		' TableIndexer column already appended above.
		lsNewField = lsNewTables.CreateField("TableIndexer")
		lsNewKey.Fields.Append(lsNewField)
		lsNewTables.Indexes.Append(lsNewKey)
		
		' Nothing is stored in the database until this append, so the table definition must be
		' complete before this point.
		adbSADA.TableDefs.Append(lsNewTables)
		
		lsNewTables = Nothing
		lsNewKey = Nothing
		lsNewField = Nothing
	End Sub
	''' <summary>
	''' Labels shorter than 100 characters are returned unchanged. A 99-character label is kept, and
	''' a 100-character one becomes the placeholder text.
	''' </summary>
	Public Function ConstructLabel(ByRef asLabel As String) As String
		'
		If VB.Len(asLabel) < 100 Then
			ConstructLabel = asLabel
		Else
			ConstructLabel = "(Too long to plot)"
		End If
	End Function
	Public Sub UpdateHTMLReportTable(ByRef adbSADA As DAO.Database, ByRef acolHTMLReports As colHTMLReports)
		' Purpose:  This routine takes the information from the colHTMLReports collection object
		'           and updates the contents of the database.
		On Error GoTo UpdateError
		Dim lclsHTMLReport As clsHTMLReport
		Dim larsRecordset As DAO.Recordset
		' Rows are appended to whatever is already in the table; nothing is cleared here.
		larsRecordset = adbSADA.OpenRecordset("HTMLReports")
		larsRecordset.Index = "TableIndexer"
		'
		For Each lclsHTMLReport In acolHTMLReports
			larsRecordset.AddNew()
			' The new indexer is one more than the current row count. With 3 rows the next gets 4,
			' so this relies on the existing indexers running 1 to N. A clash with the primary key
			' lands in the error handler.
			larsRecordset.Fields("TableIndexer").Value = larsRecordset.RecordCount + 1
			larsRecordset.Fields("ReportNames").Value = lclsHTMLReport.ReportName
			larsRecordset.Fields("ReportDirectories").Value = lclsHTMLReport.ReportDirectory
			larsRecordset.Fields("NumberofJPGs").Value = lclsHTMLReport.NumberOfJPG
			larsRecordset.Fields("Active").Value = lclsHTMLReport.Active
			larsRecordset.Update( , False)
		Next lclsHTMLReport
		larsRecordset.Close()
		Exit Sub
' Any failure is reported to the user and the recordset is closed; the caller gets no error flag.
UpdateError: 
		MsgBox("Error Updating the HTML Reports List. Error: " & Err.Description)
		If Not larsRecordset Is Nothing Then larsRecordset.Close()
	End Sub
	Public Sub ReadHTMLReportTable(ByRef adbSADAFile As DAO.Database, ByRef acolHTMLReports As colHTMLReports)
		' Purpose: Read the contents of the HTML Reports Table
		On Error GoTo ReadError
		Dim larsRecordset As DAO.Recordset
		Dim lclsHTMLReport As clsHTMLReport
		Dim liRecordCount As Integer
		Dim lsMessage As String
		' liIndex starts at -1 and is set to 0 only after the table opens. The handler uses this
		' to tell a failed open from a failed read.
		Dim liIndex As Integer = -1
		
		larsRecordset = adbSADAFile.OpenRecordset("HTMLReports")
		liRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(larsRecordset)
		liIndex = 0
		If liRecordCount > 0 Then
			larsRecordset.Index = "TableIndexer"
			' Each report is found by seeking its indexer value, so records come back in indexer
			' order, assuming indexers 1 to N as UpdateHTMLReportTable writes them.
			For liIndex = 1 To liRecordCount
				lclsHTMLReport = New clsHTMLReport
				larsRecordset.Seek("=", liIndex)
				lclsHTMLReport.ReportName = larsRecordset.Fields("ReportNames").Value
				lclsHTMLReport.ReportDirectory = larsRecordset.Fields("ReportDirectories").Value
				lclsHTMLReport.NumberOfJPG = larsRecordset.Fields("NumberOfJPGs").Value
				lclsHTMLReport.Active = larsRecordset.Fields("Active").Value
				'add the HTML report to the collection
				acolHTMLReports.Add(lclsHTMLReport)
			Next liIndex
		End If
		larsRecordset.Close()
		Exit Sub
ReadError: 
		' An index of 0 or more means the table opened and reading failed, so the user is told. At
		' -1 the open itself failed, so a fresh empty table is built and the collection gets
		' nothing added.
		If liIndex >= 0 Then
			MsgBox("Error Reading the HTMLReports.  Error: " & Err.Description)
			larsRecordset.Close()
		Else
			ConstructHTMLReportTable(adbSADAFile)
		End If
	End Sub
	Public Sub AddATextFieldToATable(ByRef asColumnNames() As String, ByRef aTableDef As TableDef, ByRef asSuggestedFieldName As String)
		
		Dim larsDeletedContaminants As DAO.Recordset
		Dim lclsContaminant As clsContaminant
		Dim liIndex As Integer
		Dim lbOk As Boolean
		Dim lField As Field
		Dim liNumber As Integer
		Dim lsFieldName As String
		
		Dim lsSqlString As String
		Dim liNumberOfOldFields As Integer
		
		' asColumnNames is scanned from 1 to its upper bound, so entry 0 is ignored.
		liNumberOfOldFields = UBound(asColumnNames)
		lsFieldName = asSuggestedFieldName
		lbOk = False
		liNumber = 0
		' The bare suggested name is never used; a counter from 1 is appended until no existing
		' column has that name. Suggesting "Note" when "Note1" and "Note2" exist gives "Note3".
		Do While Not (lbOk)
			liNumber = liNumber + 1
			lsFieldName = asSuggestedFieldName & CStr(liNumber)
			lbOk = True
			For liIndex = 1 To liNumberOfOldFields
				If asColumnNames(liIndex) = lsFieldName Then
					lbOk = False
					Exit For
				End If
			Next liIndex
		Loop 
		' The field is added to the TableDef object only; it reaches the database only when the
		' caller appends or already holds that TableDef there.
		lField = aTableDef.CreateField(lsFieldName, DataTypeEnum.dbText)
		lField.AllowZeroLength = True
		aTableDef.Fields.Append(lField)
		' The chosen name is returned through the suggestion argument. asColumnNames is not
		' updated, so a second call with the same list would pick the same name.
		asSuggestedFieldName = lsFieldName
		
	End Sub
	
	Public Sub AddADoubleFieldToATable(ByRef asColumnNames() As String, ByRef aTableDef As TableDef, ByRef asSuggestedFieldName As String)
		
		Dim larsDeletedContaminants As DAO.Recordset
		Dim lclsContaminant As clsContaminant
		Dim liIndex As Integer
		Dim lbOk As Boolean
		Dim lField As Field
		Dim liNumber As Integer
		Dim lsFieldName As String
		
		Dim lsSqlString As String
		Dim liNumberOfOldFields As Integer
		
		' Same unique-name search as AddATextFieldToATable, but the new column is a Double and no
		' zero-length setting applies.
		liNumberOfOldFields = UBound(asColumnNames)
		lsFieldName = asSuggestedFieldName
		lbOk = False
		liNumber = 0
		Do While Not (lbOk)
			liNumber = liNumber + 1
			lsFieldName = asSuggestedFieldName & CStr(liNumber)
			lbOk = True
			For liIndex = 1 To liNumberOfOldFields
				If asColumnNames(liIndex) = lsFieldName Then
					lbOk = False
					Exit For
				End If
			Next liIndex
		Loop 
		lField = aTableDef.CreateField(lsFieldName, DataTypeEnum.dbDouble)
		aTableDef.Fields.Append(lField)
		asSuggestedFieldName = lsFieldName
		
	End Sub
	
	Public Sub AppendNewDataToSampleDataBase(ByRef adbSADAFile As DAO.Database, ByRef asExistingColumnNames() As String, ByRef asImportColumnNames() As String, ByRef alImportColumnToExistingColumnMatchingIds() As Integer, ByRef alExistingPrimaryDataColumns() As Integer, ByRef alContaminantMatchingIDs() As Integer, ByRef abExistingContaminantIsIncluded() As Boolean, ByRef alNumberOfImportPointers() As Integer, ByRef alImportContaminantPointers(,) As Integer, ByRef alNumberOfExistingContaminantsNotCountingPooledData As Integer, ByRef alFinalNumberOfContaminantsAfterImport As Integer, ByRef asFullSetOfColumnNames() As String, ByRef abOk As Boolean)
		
		Dim lsTempSelectedData As String
		Dim lbFound As Boolean
		Dim liNumberOfOldFields As Integer
		Dim liNumberOfNewFields As Integer
		Dim liNumberOfOldContaminants As Integer
		Dim liNumberOfNewContaminants As Integer
		Dim liTotalFields As Integer
		Dim lsSorcrCondition As String
		Dim lbHasExtraAdditionFields As Boolean
		Dim liIndex As Integer
		Dim liOtherIndex As Integer
		Dim lsSqlString As String
		Dim liAnswer As Integer
		Dim larsOriginalData As DAO.Recordset
		Dim larsImportData As DAO.Recordset
		Dim larsNewData As DAO.Recordset
		Dim lsSourceField As String
		Dim lsTargetField As String
		Dim lsIDNo As String
		Dim lsTempUniqueID As String
		Dim lbGoOn As Boolean
		Dim liLoop As Integer
		Dim liNumberOfNewContaminantsNotInAlreadyExistingList As Integer
		Dim liNumberOfPointers As Integer
		Dim larsTemp As DAO.Recordset
		Dim liNumeric As Integer
		Dim liLongIndex As Integer
		Dim liFieldType As Integer
		Dim liSourceIndex As Integer
		Dim liOtherSourceIndex As Integer
		Dim lsOtherSourceID As String
		Dim lsSourceID As String
		Dim lsFinalStringToAppendToSelectStatement As String
		Dim lsDeleteString As String
		Dim lsWriteString As String
		Dim liTargetIndex As Integer
		Dim liNewID As Integer
		Dim alFinalContaminantIds() As Integer
		'
		lsTempSelectedData = "Temporary Selected Data"
		abOk = False
		' Until the temporary table has been deleted, every error is passed over silently. This is
		' what lets the delete of a temporary table that does not exist yet go through.
		On Error Resume Next
		'This routine will perform the reverse of the OpenFileToSeeIfWeAlreadyHaveContaminantColumn routine.  it will
		'take the newly added data from the other file and construct a sql string to append the data
		liNumberOfNewFields = UBound(asImportColumnNames)
		liNumberOfOldFields = UBound(asExistingColumnNames)
		' The full column list is the existing names in their original positions, followed by each
		' import column that was not matched to an existing one (matching id 0).
		ReDim asFullSetOfColumnNames(liNumberOfOldFields)
		liTotalFields = liNumberOfOldFields
		For liIndex = 1 To liNumberOfOldFields
			asFullSetOfColumnNames(liIndex) = asExistingColumnNames(liIndex)
		Next liIndex
		For liIndex = 1 To liNumberOfNewFields
			If alImportColumnToExistingColumnMatchingIds(liIndex) = 0 Then
				liTotalFields = liTotalFields + 1
				ReDim Preserve asFullSetOfColumnNames(liTotalFields)
				asFullSetOfColumnNames(liTotalFields) = asImportColumnNames(liIndex)
			End If
		Next liIndex
		'
		adbSADAFile.TableDefs.Delete(lsTempSelectedData)
		Err.Clear()
		' From here on, any failure jumps to AppendError, which leaves abOk False.
		On Error GoTo AppendError
		
		Call ConstructSampleDatabaseStructure(adbSADAFile, liTotalFields, alExistingPrimaryDataColumns, asFullSetOfColumnNames, lsTempSelectedData, "", "")
		'This routine checks to see if the table already exists and deletes it.  Then it creates the
		' table basically by copying the select data table.  The new table is just structured to hold
		'selected data
		lsSqlString = "Insert into [" & lsTempSelectedData & "] Select * from [Selected Data]"
		'Now copy the original data over
		adbSADAFile.Execute(lsSqlString)
		'
		liNumberOfNewContaminants = UBound(alContaminantMatchingIDs)
		ReDim alFinalContaminantIds(liNumberOfNewContaminants)
		liNumberOfNewContaminantsNotInAlreadyExistingList = 0
		' Imported contaminants that matched an existing one keep that id. Unmatched ones get new
		' ids after the existing count. With 10 existing and matching ids (0, 4, 0), the final ids
		' are (11, 4, 12) and the final count is 12.
		For liIndex = 1 To liNumberOfNewContaminants
			If alContaminantMatchingIDs(liIndex) = 0 Then
				liNumberOfNewContaminantsNotInAlreadyExistingList = liNumberOfNewContaminantsNotInAlreadyExistingList + 1
				alFinalContaminantIds(liIndex) = alNumberOfExistingContaminantsNotCountingPooledData + liNumberOfNewContaminantsNotInAlreadyExistingList
			Else
				alFinalContaminantIds(liIndex) = alContaminantMatchingIDs(liIndex)
			End If
		Next liIndex
		alFinalNumberOfContaminantsAfterImport = alNumberOfExistingContaminantsNotCountingPooledData + liNumberOfNewContaminantsNotInAlreadyExistingList
		'
		larsOriginalData = adbSADAFile.OpenRecordset("Original Data")
		larsOriginalData.Index = "TableIndexer"
		larsNewData = adbSADAFile.OpenRecordset(lsTempSelectedData)
		' For each imported contaminant, every pointer is a TableIndexer value of a row in
		' Original Data. That row is found by seeking and copied into a new row of the temporary
		' table.
		For liIndex = 1 To liNumberOfNewContaminants
			For liOtherIndex = 1 To alNumberOfImportPointers(liIndex)
				larsOriginalData.Seek("=", alImportContaminantPointers(liIndex, liOtherIndex))
				larsNewData.AddNew()
				For liSourceIndex = 1 To liNumberOfNewFields
					' An unmatched import column is written to its own new column of the same
					' name. A matched one is written to the existing column its matching id points
					' to.
					If alImportColumnToExistingColumnMatchingIds(liSourceIndex) = 0 Then
						larsNewData.Fields(asImportColumnNames(liSourceIndex)).Value = larsOriginalData.Fields(asImportColumnNames(liSourceIndex)).Value
					Else
						larsNewData.Fields(asExistingColumnNames(alImportColumnToExistingColumnMatchingIds(liSourceIndex))).Value = larsOriginalData.Fields(asImportColumnNames(liSourceIndex)).Value
					End If
				Next liSourceIndex
				' Every appended row is tagged with the contaminant's final id and a DuplicateID
				' of 0.
				larsNewData.Fields("ChemicalID").Value = alFinalContaminantIds(liIndex)
				larsNewData.Fields("DuplicateID").Value = 0
				larsNewData.Update( , False)
			Next liOtherIndex
		Next liIndex
		' The temporary table is left in the database with the merged rows for the caller to use.
		larsNewData.Close()
		larsOriginalData.Close()
		abOk = True
		Exit Sub
AppendError: 
		abOk = False
		' On failure, only the recordsets are closed. A partly filled temporary table may remain.
		If Not larsNewData Is Nothing Then larsNewData.Close()
		If Not larsOriginalData Is Nothing Then larsOriginalData.Close()
		
	End Sub
	
	Public Sub CalculateDefaultValuesForASingleVariographyParameterSet(ByRef aclsVariographyCutoff As clsVariographyCutoff)
		
		Dim lLong_Renamed As Integer
		' Every numeric lag, angle, tolerance and bandwidth setting for both the major and minor
		' directions gets the same value of -999. The parameterized flags are cleared and the
		' captions emptied.
		lLong_Renamed = -999
		With aclsVariographyCutoff
			.Major.LagNumber = lLong_Renamed
			.Minor.LagNumber = lLong_Renamed
			.Major.LagLength = lLong_Renamed
			.Minor.LagLength = lLong_Renamed
			.Major.LagTolerance = lLong_Renamed
			.Minor.LagTolerance = lLong_Renamed
			.Major.Parameterized = False
			.Minor.Parameterized = False
			.Major.HorizontalAngle = lLong_Renamed
			.Minor.HorizontalAngle = lLong_Renamed
			.Major.HorizontalAngleTolerance = lLong_Renamed
			.Minor.HorizontalAngleTolerance = lLong_Renamed
			.Major.HorizontalBandwidth = lLong_Renamed
			.Minor.HorizontalBandwidth = lLong_Renamed
			.Major.ZAngle = lLong_Renamed
			.Minor.ZAngle = lLong_Renamed
			.Major.ZAngleTolerance = lLong_Renamed
			.Minor.ZAngleTolerance = lLong_Renamed
			.Major.ZBandwidth = lLong_Renamed
			.Minor.ZBandwidth = lLong_Renamed
			.Major.Caption = ""
			.Minor.Caption = ""
		End With
	End Sub
	Public Sub CheckNewImportColumnNames(ByRef asOldNames() As String, ByRef asNewNames() As String, ByRef alColumnMatchingIds() As Integer, ByRef alActionId As Integer)
		'
		'Purpose:  Check and see if any new names match old column names.  If they do, they may be trying
		'           to pass off an old column as a new one.
		Dim lclsDataManagementConstants As New clsDataManagmentConstants
		Dim liAnswer As Integer
		Dim liIndex As Integer
		Dim liOtherIndex As Integer
		Dim lbFound As Boolean
		Dim liNumberOfOldFields As Integer
		Dim liNumberOfNewFields As Integer
		Dim liCount As Integer
		Dim lsTemp() As String
		Dim lsPriorNames() As String
		Dim lsCurrentNames() As String
		Dim liNumberOfStringFields As Integer
		Dim liStringIndex As Integer
		
		' 0 is returned when no problem is found.
		alActionId = 0
		liNumberOfOldFields = UBound(asOldNames)
		liNumberOfNewFields = UBound(asNewNames)
		liCount = 0
		' alColumnMatchingIds is indexed by old column and holds the new column matched to it. A
		' new column that no old column points to is collected as unmatched.
		For liIndex = 1 To liNumberOfNewFields
			lbFound = False
			For liOtherIndex = 1 To liNumberOfOldFields
				If alColumnMatchingIds(liOtherIndex) = liIndex Then
					lbFound = True
					Exit For
				End If
			Next liOtherIndex
			If Not lbFound Then
				liCount = liCount + 1
				ReDim Preserve lsTemp(liCount)
				lsTemp(liCount) = asNewNames(liIndex)
			End If
		Next liIndex
		' Each unmatched new name is compared exactly with every old name. The first clash prompts
		' the user and ends the routine, so later clashes are not reported in the same call. For
		' example, an unmatched new column "Lead" with an old column "Lead" triggers the prompt.
		If liCount > 0 Then
			For liIndex = 1 To liCount
				For liOtherIndex = 1 To liNumberOfOldFields
					If lsTemp(liIndex) = asOldNames(liOtherIndex) Then
						liAnswer = MsgBox("The new import column " & lsTemp(liIndex) & " wasn't matched to any old import fields, yet a field by that exact name was found in the old import fields. " & "SADA cannot import a field with the same name unless it is matched to an older field name. You can either terminated the import process or return to the column matching window. " & "Would you like to return to the column matching window?", MsgBoxStyle.YesNo)
						If liAnswer = MsgBoxResult.Yes Then
							alActionId = 1
						Else
							alActionId = 2
						End If
						Exit Sub
					End If
				Next liOtherIndex
			Next liIndex
		End If
		
	End Sub
	Public Sub CompareAndResolvePrimaryColumnFields(ByRef alOldPrimaryDataColumn() As Integer, ByRef asOldNames() As String, ByRef alNewPrimaryDataColumns() As Integer, ByRef alDetectChoiceID As Integer, ByRef abMediaAction As Boolean, ByRef alActionId As Integer)
		
		Dim lclsSADAConstants As New clsSADAConstants
		Dim lclsDataManagementConstants As clsDataManagmentConstants
		Dim lfrmChoices As frmChoicesForDetectFieldDiscrepencies
		Dim liAnswer As Integer
		Dim lsInstructions As String
		Dim lrsTemp As DAO.Recordset
		Dim lsSqlString As String
		Dim liIndex As Integer
		'
		'Purpose:  Deal with instances in which the user:
		'           1.  didn't match the new primary column selection to their old spots.
		'           2.  matched the new selection to something for which they previously
		'                hadn't imported
		alActionId = 0
		lclsDataManagementConstants = lclsSADAConstants.DataManagementConstants
		' Easting, northing, depth, sample value, name and date are required. Yes returns 1 to go
		' back to matching, No returns 2 to stop.
		If alOldPrimaryDataColumn(2) <> -1 Then
			If alNewPrimaryDataColumns(2) = -1 Then
				liAnswer = MsgBox("You did not match your old easting column (" & asOldNames(alOldPrimaryDataColumn(2)) & ") to a new import column. The import cannot continue without this matching. Do you wish to return to column matching?", MsgBoxStyle.YesNo)
				If liAnswer = MsgBoxResult.Yes Then
					alActionId = 1
					Exit Sub
				ElseIf liAnswer = MsgBoxResult.No Then 
					alActionId = 2
					Exit Sub
				End If
			End If
		End If
		'
		If alOldPrimaryDataColumn(3) <> -1 Then
			If alNewPrimaryDataColumns(3) = -1 Then
				liAnswer = MsgBox("You did not match your old northing column (" & asOldNames(alOldPrimaryDataColumn(3)) & ") to a new import column. The import cannot continue without this matching. Do you wish to return to column matching?", MsgBoxStyle.YesNo)
				If liAnswer = MsgBoxResult.Yes Then
					alActionId = 1
					Exit Sub
				ElseIf liAnswer = MsgBoxResult.No Then 
					alActionId = 2
					Exit Sub
				End If
			End If
		End If
		'
		If alOldPrimaryDataColumn(4) <> -1 Then
			If alNewPrimaryDataColumns(4) = -1 Then
				liAnswer = MsgBox("You did not match your old depth column (" & asOldNames(alOldPrimaryDataColumn(4)) & ") to a new import column. The import cannot continue without this matching. Do you wish to return to column matching?", MsgBoxStyle.YesNo)
				If liAnswer = MsgBoxResult.Yes Then
					alActionId = 1
					Exit Sub
				ElseIf liAnswer = MsgBoxResult.No Then 
					alActionId = 2
					Exit Sub
				End If
			End If
		End If
		If alOldPrimaryDataColumn(5) <> -1 Then
			If alNewPrimaryDataColumns(5) = -1 Then
				liAnswer = MsgBox("You did not match your old sample value column (" & asOldNames(alOldPrimaryDataColumn(5)) & ") to a new import column. The import cannot continue without this matching. Do you wish to return to column matching?", MsgBoxStyle.YesNo)
				If liAnswer = MsgBoxResult.Yes Then
					alActionId = 1
					Exit Sub
				ElseIf liAnswer = MsgBoxResult.No Then 
					alActionId = 2
					Exit Sub
				End If
			End If
		End If
		If alOldPrimaryDataColumn(0) <> -1 Then
			If alNewPrimaryDataColumns(0) = -1 Then
				liAnswer = MsgBox("You did not match your old name column (" & asOldNames(alOldPrimaryDataColumn(0)) & ") to a new import column. The import cannot continue without this matching. Do you wish to return to column matching?", MsgBoxStyle.YesNo)
				If liAnswer = MsgBoxResult.Yes Then
					alActionId = 1
					Exit Sub
				ElseIf liAnswer = MsgBoxResult.No Then 
					alActionId = 2
					Exit Sub
				End If
			End If
		End If
		' Not applies to the first comparison only, so this reads as "old date column exists and
		' no new one was chosen".
		If Not alOldPrimaryDataColumn(8) = -1 And alNewPrimaryDataColumns(8) = -1 Then
			liAnswer = MsgBox("You did not match your old date column (" & asOldNames(alOldPrimaryDataColumn(8)) & ") to any new import colums. SADA cannot continue with the import process without date information. Would you like to return to column matching to select a date column?", MsgBoxStyle.YesNo)
			If liAnswer = MsgBoxResult.Yes Then
				alActionId = 1
				Exit Sub
			ElseIf liAnswer = MsgBoxResult.No Then
				alActionId = 2
				Exit Sub
			End If
		End If
		If alOldPrimaryDataColumn(1) <> -1 Then
			If alNewPrimaryDataColumns(1) = -1 Then
				' CAS is optional. Yes returns to matching and Cancel stops, while No leaves
				' alActionId at 0 and the import carries on without a CAS column.
				liAnswer = MsgBox("You did not match your old CAS number column (" & asOldNames(alOldPrimaryDataColumn(1)) & ") to a new import column. The import can continue by assigning a CAS of zero, but as SADA compares incoming contaminants to existing contaminants, it can only rely on the names themselves which can often have alternate spellings for the same contaminant. It is advisable to return to the column matching window and select a CAS Number column. Do you wish to return to column matching?", MsgBoxStyle.YesNoCancel)
				If liAnswer = MsgBoxResult.Yes Then
					alActionId = 1
					Exit Sub
				ElseIf liAnswer = MsgBoxResult.Cancel Then 
					alActionId = 2
					Exit Sub
				End If
			End If
		End If
		If Not alOldPrimaryDataColumn(6) = -1 And alNewPrimaryDataColumns(6) = -1 Then
			lfrmChoices = New frmChoicesForDetectFieldDiscrepencies
			lsInstructions = "You did not match your old detection field (" & asOldNames(alOldPrimaryDataColumn(6)) & ") to a new import column. Since new data must have a detection column, please choose one of the following options."
			' The form sets alDetectChoiceID. Choice 4 returns to matching and choice 1 stops. Any
			' other choice continues with alActionId 0 and leaves the chosen option in
			' alDetectChoiceID for the caller to act on.
			lfrmChoices.ShowTheForm(lsInstructions, alDetectChoiceID)
			If alDetectChoiceID = 4 Then
				alActionId = 1
				Exit Sub
			ElseIf alDetectChoiceID = 1 Then 
				alActionId = 2
				Exit Sub
			End If
		End If
		If Not alOldPrimaryDataColumn(7) = -1 And alNewPrimaryDataColumns(7) = -1 Then
			liAnswer = MsgBox("You did not match your old media column (" & asOldNames(alOldPrimaryDataColumn(7)) & ") to any new import columns. SADA can continue but will assign a media type of BASIC to all sample values. You must either terminated the process or return to column matching. Would you like to return to column matching?", MsgBoxStyle.YesNoCancel)
			' No continues the import and raises abMediaAction. This routine only ever sets that
			' flag to True, so the caller must start it at False.
			If liAnswer = MsgBoxResult.No Then
				alActionId = 0
				abMediaAction = True
			End If
			If liAnswer = MsgBoxResult.Yes Then
				alActionId = 1
				Exit Sub
			ElseIf liAnswer = MsgBoxResult.Cancel Then 
				alActionId = 2
				Exit Sub
			End If
		End If
		'
		lclsDataManagementConstants = Nothing
		lclsSADAConstants = Nothing
	End Sub
	
	Public Sub ConstructDefaultLayerCollection(ByRef acolLayers As colLayer, ByRef adZMinimum As Double, ByRef adZMaximum As Double, ByRef alNumberOfLayers As Integer, ByRef alVerticalOrientation As Integer)
		Dim liLayerIndex As Integer
		Dim lclsLayer As clsLayer
		Dim lclsSADAConstants As New clsSADAConstants
		Dim ldRange As Double
		Dim ldLayerRange As Double
		'
		acolLayers = New colLayer
		' The range is widened by 10 percent and split into N layers. For example, with Z from 0
		' to 100 and 5 layers, each layer is 22 thick and the last one spans 88 to 110.
		ldRange = System.Math.Abs(adZMaximum - adZMinimum) * 1.1
		'This is to pad the bottom by one tenth of the range
		If alNumberOfLayers > 1 Then
			' With one layer, that single layer spans the whole padded range. With zero or
			' fewer layers, the loop below adds nothing and the collection is empty.
			ldLayerRange = ldRange / alNumberOfLayers
		Else
			ldLayerRange = ldRange
		End If
		'
		For liLayerIndex = 1 To alNumberOfLayers
			lclsLayer = New clsLayer
			lclsLayer.ZMinimum = adZMinimum + (liLayerIndex - 1) * ldLayerRange
			lclsLayer.ZMaximum = adZMinimum + liLayerIndex * ldLayerRange
			' Orientation 1 numbers layers from the lowest Z upward, while orientation 2 reverses
			' this. With 5 layers under orientation 2, layer 1 gets ZOrder 5. Any other
			' orientation leaves ZOrder unset.
			If alVerticalOrientation = 1 Then
				lclsLayer.ZOrder = liLayerIndex
			End If
			If alVerticalOrientation = 2 Then
				lclsLayer.ZOrder = alNumberOfLayers - liLayerIndex + 1
			End If
			lclsLayer.Interpolate = True
			lclsLayer.PolygonLevel = Nothing
			' The collection passed in was replaced at the start, so any earlier layers are
			' discarded.
			acolLayers.AddExistingLayer(lclsLayer)
		Next liLayerIndex
		lclsSADAConstants = Nothing
	End Sub
	
	Public Sub ConstructSurfaceOnlyLayerCollection(ByRef acolLayers As colLayer)
		'
		' Purpose: To create a super simple layer collection for surface data
		Dim lclsLayer As clsLayer
		'
		acolLayers = New colLayer
		'
		lclsLayer = New clsLayer
		' Surface data gets one layer of zero thickness at Z 0, ordered first and interpolated,
		' which replaces any collection passed in.
		lclsLayer.ZMinimum = 0.0#
		lclsLayer.ZMaximum = 0.0#
		lclsLayer.ZOrder = 1
		lclsLayer.Interpolate = True
		lclsLayer.PolygonLevel = Nothing
		acolLayers.AddExistingLayer(lclsLayer)
		
	End Sub
	
End Module
