' Reads source-file column headings and queries the project's "Selected Data" table into parallel
' one-based arrays (index 0 unused) of X, Y, Z, value, detected flag, label and table index for
' one chemical ID. LoadImportColumnNames reads a comma-delimited text file or a DAO database table
' before import. QueryTheData builds its SQL from the WHERE clause made by
' ConstructWHEREClauseForDataQuery. For regular chemicals it merges duplicate groups through
' DetermineDuplicateIDs, DetermineDuplicateDataToUse and CalculateValueToUseForDuplicates, writing
' matching entries into aclsDataQueryTools.DuplicatesData. LoadJustTheData calls QueryTheData and
' classifies the points as three-dimensional or not, and
' QueryForDistinctMetaDataValuesForGivenChemicalID lists one field's distinct values under the
' same WHERE clause.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations

	''' <summary>
	''' Fills asColumnNames from index 1 with a source file's column headings, sets
	''' alNumberOfColumns, and reports success through abOk. Only file type 3 (comma-delimited text
	''' with the headings on the first line) and file type 1 (a table or query inside a DAO
	''' database) are read. For any other type, the count stays as passed in and the names are only
	''' resized.
	''' </summary>
	Public Sub LoadImportColumnNames(ByRef asDataFile As String, ByRef alFileType As Integer, ByRef asImportTableName As String, ByRef alNumberOfColumns As Integer, ByRef asColumnNames() As String, ByRef abOk As Boolean)
		
		Dim lCol As Integer
		Dim lCharIndex As Integer
		Dim sStringOfColumnNames As String
        Dim bInQuotedString As Boolean
        Dim dcDatabase As DAO.Database
        Dim drDataRecordSet As DAO.Recordset
        Dim lColumnIndex As Integer
		Dim dwWorkspace As DAO.Workspace
		
		' abOk starts False so that every early exit, including the column-limit exit below,
		' reports failure.
		abOk = False
		
		On Error GoTo LoadImportColumnNames_Error
		
		' This first pass over the text file only counts columns. The file is closed and later
		' reopened, so the Input calls start again at the first line.
		If alFileType = 3 Then
			
			FileOpen(1, asDataFile, OpenMode.Input)
			sStringOfColumnNames = LineInput(1)
			
			bInQuotedString = False
			alNumberOfColumns = 0
			' Commas inside double quotes are not separators, and each quote toggles the in-quote
			' flag. Example: a,"b,c",d has three commas, one of them quoted, so the count reaches
			' 2 and the +1 below gives 3 columns.
			For lCharIndex = 1 To Len(sStringOfColumnNames)
				If Mid(sStringOfColumnNames, lCharIndex, 1) = "," Then
					If bInQuotedString = False Then
						alNumberOfColumns = alNumberOfColumns + 1
					End If
				End If
				If Mid(sStringOfColumnNames, lCharIndex, 1) = """" Then
					If bInQuotedString = True Then
						bInQuotedString = False
					Else
						bInQuotedString = True
					End If
				End If
			Next lCharIndex
			
			' N unquoted separators mean N+1 columns, so even an empty first line yields one
			' column.
			alNumberOfColumns = alNumberOfColumns + 1
			
			FileClose(1)
		End If
		
		If alFileType = 1 Then
			
			' For a database source, the column count is the number of fields in the named table
			' or query, opened through the default workspace.
			dwWorkspace = DAODBEngine_definst.Workspaces(0)
			dcDatabase = dwWorkspace.OpenDatabase(asDataFile)
			drDataRecordSet = dcDatabase.OpenRecordset(asImportTableName)
			alNumberOfColumns = drDataRecordSet.Fields.Count
			drDataRecordSet.Close()
			dcDatabase.Close()
			
		End If

        If alNumberOfColumns > 250 Then
            'array has constant upper bound...
            MsgBox("You cannot have more than 250 columns of data in your source data file.")
            abOk = False
            Exit Sub
        End If
		
		'reset on the bounds of the original data array...
		ReDim Preserve asColumnNames(alNumberOfColumns)
		
		If alFileType = 3 Then
			
			' Reopening puts the reader back at the header line. Each Input call reads one
			' comma-delimited field and strips surrounding quotes, so the first alNumberOfColumns
			' fields are the headings.
			FileOpen(1, asDataFile, OpenMode.Input)
			
            For lCol = 1 To alNumberOfColumns
                Input(1, asColumnNames(lCol))
            Next lCol

            FileClose(1)

        End If

        If alFileType = 1 Then

            dwWorkspace = DAODBEngine_definst.Workspaces(0)
            dcDatabase = dwWorkspace.OpenDatabase(asDataFile)
            drDataRecordSet = dcDatabase.OpenRecordset(asImportTableName)

            ' The DAO Fields collection is zero-based while the output array is one-based, hence
            ' the -1 offset.
            For lColumnIndex = 1 To alNumberOfColumns
                asColumnNames(lColumnIndex) = drDataRecordSet.Fields(lColumnIndex - 1).Name
            Next

            dcDatabase.Close()

        End If

        abOk = True
		
		Exit Sub
' Any runtime error in the routine lands here. For the text case, fixed file number 1 is closed so
' it is free again.
LoadImportColumnNames_Error: 
		abOk = False
		If alFileType = 3 Then FileClose(1)
		MsgBox("An error has occured while accessing the source file (" & Err.Description & ").")
		
	End Sub
	
	''' <summary>
	''' Runs QueryTheData with a fresh constants object, then decides from the bounding box of the
	''' returned points whether they span three dimensions. abThreeDimensional is written only when
	''' at least one point comes back; otherwise it keeps the caller's value.
	''' </summary>
	Public Sub LoadJustTheData(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef alAutoNumberDataIndex() As Integer, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adV() As Double, ByRef abDetected() As Boolean, ByRef asLabel() As String, ByRef alNumberOfPointers As Integer, ByRef abThreeDimensional As Boolean, ByRef alLocalNumberOfNondetects As Integer, Optional ByRef asMessage As String = "", Optional ByRef abAllowCancel As Boolean = False, Optional ByRef abProcessWasCanceled As Boolean = False)
		
		Dim aobjY() As Object
		Dim aobjX() As Object
		Dim aobjText() As Object
		Dim lCol As Integer
		Dim lPointer As Integer
		Dim adTempData(24) As Double
		Dim TheConstantsObject As New clsSADAConstants
		Dim bGotTheData As Boolean
		Dim lActualNumberOfData As Integer
		Dim lNumberOfNonzeroDimensions As Integer
		
		QueryTheData(aclsDataQueryTools, alChemicalID, alAutoNumberDataIndex, adX, adY, adZ, adV, abDetected, asLabel, alNumberOfPointers, TheConstantsObject, asMessage, abAllowCancel, abProcessWasCanceled)
		
		' A cancel during duplicate resolution leaves the arrays only partly filled, so the extent
		' check below is skipped.
		If abAllowCancel And abProcessWasCanceled Then Exit Sub
		
		ReDim aobjY(alNumberOfPointers)
		ReDim aobjText(alNumberOfPointers)
		ReDim aobjX(alNumberOfPointers)
		
		With TheConstantsObject.StatisticalConstants
			
			' Slots 7 to 12 of adTempData hold min X, max X, min Y, max Y, min Z and max Z. They
			' are seeded from point 1 so the running Min/Max comparisons start from real data.
			If alNumberOfPointers > 0 Then
				adTempData(7) = adX(1)
				adTempData(8) = adX(1)
				adTempData(9) = adY(1)
				adTempData(10) = adY(1)
				adTempData(11) = adZ(1)
				adTempData(12) = adZ(1)
				
				For lPointer = 1 To alNumberOfPointers
                    adTempData(7) = modCommonMinAndMax.Min(adX(lPointer), adTempData(7))
                    adTempData(8) = modCommonMinAndMax.Max(adX(lPointer), adTempData(8))
                    adTempData(9) = modCommonMinAndMax.Min(adY(lPointer), adTempData(9))
                    adTempData(10) = modCommonMinAndMax.Max(adY(lPointer), adTempData(10))
                    adTempData(11) = modCommonMinAndMax.Min(adZ(lPointer), adTempData(11))
                    adTempData(12) = modCommonMinAndMax.Max(adZ(lPointer), adTempData(12))
                Next lPointer
                ' Every axis whose minimum equals its maximum is flat and lowers the count.
                ' Example: points (0,0,5) and (1,2,5) have equal Z extremes, so the count falls to
                ' 2 and abThreeDimensional becomes False.
                lNumberOfNonzeroDimensions = 3
                If adTempData(7) = adTempData(8) Then lNumberOfNonzeroDimensions = lNumberOfNonzeroDimensions - 1
                If adTempData(9) = adTempData(10) Then lNumberOfNonzeroDimensions = lNumberOfNonzeroDimensions - 1
                If adTempData(11) = adTempData(12) Then lNumberOfNonzeroDimensions = lNumberOfNonzeroDimensions - 1
                If lNumberOfNonzeroDimensions = 3 Then
                    abThreeDimensional = True
                Else
                    abThreeDimensional = False
                End If
            End If
        End With

        TheConstantsObject = Nothing
    End Sub

    ''' <summary>
    ''' Fills one-based arrays for a chemical ID and returns their size in alNumberOfData. An ID
    ''' above NumberOfContaminants is a meta-data scan, giving one point per distinct X/Y/Z
    ''' location. Any other ID gives every unique record plus one resolved record per duplicate
    ''' group.
    ''' </summary>
    Public Sub QueryTheData(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef alAutoNumberDataIndex() As Integer, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adV() As Double, ByRef abDetected() As Boolean, ByRef asLabel() As String, ByRef alNumberOfData As Integer, ByRef aclsSADAConstants As clsSADAConstants, Optional ByRef asMessage As String = "", Optional ByRef abAllowCancel As Boolean = False, Optional ByRef abProcessWasCanceled As Boolean = False)

        Dim lIndex As Integer
        Dim TheConstantsObject As New clsSADAConstants
        Dim DRecordsets As DAO.Recordset
        Dim dXCurrent As Double
        Dim dYCurrent As Double
        Dim dZCurrent As Double
        Dim obj As clsDataManagmentConstants
        Dim lLocalNondetectOption As Integer
        Dim sCurrentLabel As String
        Dim sLastLabel As String
        Dim sCurrentMetaData As String
        Dim alDuplicateIDs() As Integer
        Dim alTheTableIndexers() As Integer
        Dim lNumberOfDuplicateIDs As Integer
        Dim lNumberOfData As Integer

        Dim adTempData(24) As Double

        Dim SQLString As String
        Dim SQLStringSelectClause As String
        Dim SQLStringLabelPart As String
        Dim sTempString As String

        Dim SQLWhereClauseString As String
        Dim IDRecordSets As DAO.Recordset

        Dim lWhereClauseID As Integer
        Dim frmProgress As frmCreationProgress
        Dim lRecordOffset As Integer
        Dim bLetUserCancel As Boolean
        Dim lNumberOfIDs As Integer
        Dim lNumberOfUniqueRecords As Integer
        Dim frmSingle As frmSingleProgress
        Dim alDuplicateIDIndices As Integer

        obj = TheConstantsObject.DataManagementConstants

        ' This option decides below how a non-detect's value is treated: option 0 sets it to zero,
        ' option 1 halves it, and any other value keeps it unchanged.
        lLocalNondetectOption = NonDetectsOption(aclsDataQueryTools.SADAFile)

        ' These three label choices all mean no label column, so the labels are left empty.
        If aclsDataQueryTools.QueryParameters.LabelField = "" Or aclsDataQueryTools.QueryParameters.LabelField = "(None)" Or aclsDataQueryTools.QueryParameters.LabelField = "Plotted Value" Then
            SQLStringLabelPart = ""
        Else
            SQLStringLabelPart = aclsDataQueryTools.QueryParameters.LabelField
        End If

        ConstructWHEREClauseForDataQuery(aclsDataQueryTools, alChemicalID, SQLWhereClauseString)

        ' The table is opened only so the label field can be resolved through Fields(...).Name,
        ' which puts the field's stored name into the bracketed SELECT column. This routine has no
        ' error handler, so an unknown label field raises an error to the caller.
        IDRecordSets = aclsDataQueryTools.SADAFile.OpenRecordset("Selected Data")

        If SQLStringLabelPart <> "" Then
            SQLStringSelectClause = ", [Selected Data].[" & IDRecordSets.Fields(SQLStringLabelPart).Name & "]"
        Else
            SQLStringSelectClause = ""
        End If

        IDRecordSets.Close()

        If alChemicalID > aclsDataQueryTools.NumberOfContaminants Then

            'This is a Meta-data scan so we can't treat duplicates as regular data
            'In this case we can only plot unique records

            'count the number of unique records

            sTempString = "Select Distinct [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)) & "], [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)) & "], [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)) & "]"

            ' The DISTINCT query above sizes the arrays to the number of distinct locations. This
            ' second query returns every matching row ordered by X, Y and Z, so all rows for one
            ' location sit next to each other and can be merged in a single pass.
            SQLString = "Select [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)) & "], [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)) & "], [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)) & "]" & SQLStringSelectClause

            sTempString = sTempString & " From " & SQLWhereClauseString

            SQLString = SQLString & " From " & SQLWhereClauseString & " ORDER BY [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)) & "], [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)) & "], [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)) & "]"

            DRecordsets = aclsDataQueryTools.SADAFile.OpenRecordset(sTempString)

            alNumberOfData = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(DRecordsets)

            If alNumberOfData > 0 Then
                'Must set this up to be the number of Data...
                ReDim alAutoNumberDataIndex(alNumberOfData)
                ReDim adX(alNumberOfData)
                ReDim adY(alNumberOfData)
                ReDim adV(alNumberOfData)
                ReDim abDetected(alNumberOfData)
                ReDim asLabel(alNumberOfData)
                ReDim adZ(alNumberOfData)
            Else
                ' With no distinct locations, all seven output arrays are erased rather than left
                ' with stale contents, and the routine returns at once.
                Erase alAutoNumberDataIndex
                Erase adX
                Erase adY
                Erase adV
                Erase abDetected
                Erase adZ
                Erase asLabel
                DRecordsets.Close()
                Exit Sub
            End If

            DRecordsets.Close()

            DRecordsets = aclsDataQueryTools.SADAFile.OpenRecordset(SQLString)

            ' This count covers every matching row, not just distinct ones, so the loop below
            ' visits all the rows.
            lNumberOfUniqueRecords = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(DRecordsets)

            DRecordsets.MoveFirst()

            ' The first row always starts point 1. Each later row is compared only with the last
            ' stored point, which is enough because of the ORDER BY.
            lNumberOfData = 1
            adX(lNumberOfData) = DRecordsets.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2))).Value
            adY(lNumberOfData) = DRecordsets.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3))).Value
            adZ(lNumberOfData) = DRecordsets.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4))).Value

            ' Labels follow one rule throughout: a null becomes an empty string, and any value of
            ' 100 or more characters is replaced by "(Too long to plot)".
            If SQLStringLabelPart <> "" Then
                If IsDBNull(DRecordsets.Fields(SQLStringLabelPart).Value) = False Then
                    If Len(DRecordsets.Fields(SQLStringLabelPart).Value) < 100 Then
                        asLabel(lNumberOfData) = DRecordsets.Fields(SQLStringLabelPart).Value
                    Else
                        asLabel(lNumberOfData) = "(Too long to plot)"
                    End If
                Else
                    asLabel(lNumberOfData) = ""
                End If
                sLastLabel = asLabel(lNumberOfData)
            End If

            DRecordsets.MoveNext()

            For lIndex = 2 To lNumberOfUniqueRecords

                dXCurrent = DRecordsets.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2))).Value
                dYCurrent = DRecordsets.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3))).Value
                dZCurrent = DRecordsets.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4))).Value

                ' A change in any coordinate starts a new point. Example: rows (1,1,0), (1,1,0)
                ' and (2,3,0) give two points, and the second row only feeds the label check.
                If dXCurrent <> adX(lNumberOfData) Or dYCurrent <> adY(lNumberOfData) Or dZCurrent <> adZ(lNumberOfData) Then
                    'we have a new unique data set

                    lNumberOfData = lNumberOfData + 1
                    adX(lNumberOfData) = dXCurrent
                    adY(lNumberOfData) = dYCurrent
                    adZ(lNumberOfData) = dZCurrent

                    If SQLStringLabelPart <> "" Then
                        If IsDBNull(DRecordsets.Fields(SQLStringLabelPart).Value) = False Then
                            If Len(DRecordsets.Fields(SQLStringLabelPart).Value) < 100 Then
                                asLabel(lNumberOfData) = DRecordsets.Fields(SQLStringLabelPart).Value
                            Else
                                asLabel(lNumberOfData) = "(Too long to plot)"
                            End If
                        Else
                            asLabel(lNumberOfData) = ""
                        End If
                        sLastLabel = asLabel(lNumberOfData)
                    End If

                Else
                    'we have a duplicated unique record
                    If SQLStringLabelPart <> "" Then
                        If IsDBNull(DRecordsets.Fields(SQLStringLabelPart).Value) = False Then
                            If Len(DRecordsets.Fields(SQLStringLabelPart).Value) < 100 Then
                                sCurrentLabel = DRecordsets.Fields(SQLStringLabelPart).Value
                            Else
                                sCurrentLabel = "(Too long to plot)"
                            End If
                        Else
                            sCurrentLabel = ""
                        End If

                        ' When rows sharing a location carry different labels, the point's label
                        ' becomes the configured mismatch value. sLastLabel takes the same value,
                        ' so a later differing row leaves it in place.
                        If sCurrentLabel <> sLastLabel Then
                            asLabel(lNumberOfData) = aclsSADAConstants.DataManagementConstants.ValueToUseWhenMetaDataForDupsAreNotSame
                            sLastLabel = aclsSADAConstants.DataManagementConstants.ValueToUseWhenMetaDataForDupsAreNotSame
                        End If
                    End If
                End If

                DRecordsets.MoveNext()

            Next lIndex

            ' Only coordinates and labels are read in this branch, so adV, abDetected and
            ' alAutoNumberDataIndex keep the 0 and False defaults from ReDim.
            DRecordsets.Close()

        Else
            'we have a regular chemical being scanned
            SQLString = "Select * from [Selected Data] " & SQLWhereClauseString & " Order by [Selected Data].TableIndexer"

            Err.Clear()

            DRecordsets = aclsDataQueryTools.SADAFile.OpenRecordset(SQLString)

            alNumberOfData = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(DRecordsets)

            DRecordsets.Close()

            If alNumberOfData > 0 Then

                'clear out the old
                DetermineDuplicateIDs(aclsDataQueryTools.SADAFile, SQLWhereClauseString, alDuplicateIDs)

                alNumberOfData = 0

                lNumberOfDuplicateIDs = UBound(alDuplicateIDs)

                SQLString = "Select * from [Selected Data] " & SQLWhereClauseString & " AND DuplicateID = 0"
                DRecordsets = aclsDataQueryTools.SADAFile.OpenRecordset(SQLString)

                lNumberOfUniqueRecords = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(DRecordsets)

                If lNumberOfUniqueRecords > 0 Then
                    ' With unique records present, the array size is their count plus the upper
                    ' bound minus one; otherwise it is the plain sum. Example: 10 unique records
                    ' and an upper bound of 4 give 13 slots, and resolved groups are written from
                    ' slot 11 on, one per nonzero entry.
                    alNumberOfData = lNumberOfUniqueRecords + lNumberOfDuplicateIDs - 1
                Else
                    alNumberOfData = lNumberOfUniqueRecords + lNumberOfDuplicateIDs
                End If

                ' Setting DuplicatesData.NumberOfData here keeps its DuplicateID and
                ' DuplicateResolvementID entries aligned by index with the output arrays.
                aclsDataQueryTools.DuplicatesData.NumberOfData = alNumberOfData

                ReDim adX(alNumberOfData)
                ReDim adY(alNumberOfData)
                ReDim abDetected(alNumberOfData)
                ReDim alAutoNumberDataIndex(alNumberOfData)
                ReDim adV(alNumberOfData)
                ReDim asLabel(alNumberOfData)
                ReDim adZ(alNumberOfData)

                If lNumberOfUniqueRecords > 0 Then 'at least keep the unique records...
                    DRecordsets.MoveFirst()
                    For lIndex = 1 To lNumberOfUniqueRecords
                        alAutoNumberDataIndex(lIndex) = DRecordsets.Fields("TableIndexer").Value
                        ' Fields are addressed by position. PrimaryDataColumn holds one-based
                        ' column numbers, so 1 is subtracted; entries 2 to 5 give X, Y, Z and the
                        ' value, and entry 6 gives the detected column, with -1 meaning there is
                        ' none.
                        adX(lIndex) = DRecordsets.Fields(aclsDataQueryTools.PrimaryDataColumn(2) - 1).Value
                        adY(lIndex) = DRecordsets.Fields(aclsDataQueryTools.PrimaryDataColumn(3) - 1).Value
                        adZ(lIndex) = DRecordsets.Fields(aclsDataQueryTools.PrimaryDataColumn(4) - 1).Value
                        adV(lIndex) = DRecordsets.Fields(aclsDataQueryTools.PrimaryDataColumn(5) - 1).Value
                        If aclsDataQueryTools.PrimaryDataColumn(6) <> -1 Then
                            ' A stored true of -1 becomes 1 after negation and so CBool gives
                            ' True, while 0 stays False. A non-detect's value is then adjusted by
                            ' the non-detect option.
                            abDetected(lIndex) = CBool(-CDbl(DRecordsets.Fields(aclsDataQueryTools.PrimaryDataColumn(6) - 1).Value))
                            If abDetected(lIndex) = False Then
                                If lLocalNondetectOption = 0 Then
                                    adV(lIndex) = 0
                                End If
                                If lLocalNondetectOption = 1 Then
                                    adV(lIndex) = adV(lIndex) / 2
                                End If
                            End If
                        Else
                            ' Without a detected column, every record counts as detected.
                            abDetected(lIndex) = True
                        End If

                        If SQLStringLabelPart <> "" Then
                            If IsDBNull(DRecordsets.Fields(SQLStringLabelPart).Value) = False Then
                                If Len(DRecordsets.Fields(SQLStringLabelPart).Value) < 100 Then
                                    asLabel(lIndex) = DRecordsets.Fields(SQLStringLabelPart).Value
                                Else
                                    asLabel(lIndex) = "(Too long to plot)"
                                End If
                            Else
                                asLabel(lIndex) = ""
                            End If
                        End If

                        DRecordsets.MoveNext()
                        ' Unique records get 0 in both duplicate bookkeeping arrays at the same
                        ' index they hold in the output arrays.
                        aclsDataQueryTools.DuplicatesData.DuplicateID(lIndex) = 0
                        aclsDataQueryTools.DuplicatesData.DuplicateResolvementID(lIndex) = 0
                    Next lIndex
                End If
                DRecordsets.Close()

                ' Resolved duplicate groups are appended after the unique records, so the write
                ' position starts just past them.
                lRecordOffset = lNumberOfUniqueRecords

                lWhereClauseID = 0

                frmSingle = New frmSingleProgress

                ' The progress form is always created but is shown only when the number of
                ' duplicate IDs exceeds the configured threshold. Updates are sent to it on every
                ' fifth ID either way.
                If lNumberOfDuplicateIDs > aclsSADAConstants.DataManagementConstants.MinimumNumberOfDuplicateIdsToShowProgressForm Then
                    frmSingle.ShowTheForm("Resolving duplicate values...", 0, lNumberOfDuplicateIDs, asMessage, Not abAllowCancel)
                    frmSingle.Text = "Resolving Duplicates"
                End If

                For lIndex = lNumberOfUniqueRecords + 1 To lNumberOfUniqueRecords + lNumberOfDuplicateIDs

                    If (lIndex - lNumberOfUniqueRecords) Mod 5 = 0 Then
                        frmSingle.UpdateTheForm("Resolving duplicate values...", lIndex - lNumberOfUniqueRecords, asMessage)
                    End If

                    ' DoEvents lets the form's cancel button be processed. On cancel, the routine
                    ' exits at once with the arrays only partly filled and abProcessWasCanceled
                    ' set for the caller.
                    If abAllowCancel = True Then
                        System.Windows.Forms.Application.DoEvents()
                        If frmSingle.ProcessWasCanceled Then
                            abProcessWasCanceled = True
                            frmSingle.Close()
                            Exit Sub
                        End If
                    End If

                    lWhereClauseID = lWhereClauseID + 1

                    ' Zero entries in alDuplicateIDs are skipped without taking an array slot.
                    If alDuplicateIDs(lWhereClauseID) <> 0 Then
                        lRecordOffset = lRecordOffset + 1

                        ' DetermineDuplicateDataToUse supplies the group's recordset and a
                        ' resolution index under the reduction option.
                        ' CalculateValueToUseForDuplicates then writes the merged coordinates,
                        ' value, label and detected flag straight into the current slot, and the
                        ' recordset is closed below.
                        DetermineDuplicateDataToUse(aclsDataQueryTools, SQLWhereClauseString, aclsDataQueryTools.DuplicatesData.DuplicateReductionOption, alDuplicateIDs(lWhereClauseID), alDuplicateIDIndices, DRecordsets)
                        CalculateValueToUseForDuplicates(aclsDataQueryTools, DRecordsets, aclsDataQueryTools.DuplicatesData.ValueOption, lLocalNondetectOption, SQLStringLabelPart, adX(lRecordOffset), adY(lRecordOffset), adZ(lRecordOffset), adV(lRecordOffset), asLabel(lRecordOffset), abDetected(lRecordOffset), aclsSADAConstants)

                        ' A table index of 0 marks the slot as a resolved group rather than a
                        ' single stored row. The group's ID and resolution index are kept in
                        ' DuplicatesData at the same position.
                        alAutoNumberDataIndex(lRecordOffset) = 0

                        aclsDataQueryTools.DuplicatesData.DuplicateID(lRecordOffset) = alDuplicateIDs(lWhereClauseID)
                        aclsDataQueryTools.DuplicatesData.DuplicateResolvementID(lRecordOffset) = alDuplicateIDIndices
                        DRecordsets.Close()

                    End If

                Next lIndex

                frmSingle.Hide()

            Else
                ' With no matching rows, the numeric and flag arrays are reset to a single unused
                ' slot 0 after the message.
                MsgBox("No data was found for the given contaminant under the current data query choices.")
                ReDim alAutoNumberDataIndex(0)
                ReDim adX(0)
                ReDim adY(0)
                ReDim adV(0)
                ReDim abDetected(0)
                ReDim adZ(0)
            End If
        End If

        obj = Nothing
        TheConstantsObject = Nothing

    End Sub

    ''' <summary>
    ''' Returns in asUniqueLabels, from index 1, the distinct values of one field among the rows the
    ''' current query selects for a chemical ID, sorted by that field. Nulls come back as empty
    ''' strings.
    ''' </summary>
    Public Sub QueryForDistinctMetaDataValuesForGivenChemicalID(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asFieldName As String, ByRef alChemicalID As Integer, ByRef asUniqueLabels() As String, ByRef aclsSADAConstants As clsSADAConstants)

        Dim lNumberOfUniqueLabels As Integer
        Dim lIndex As Integer
        Dim lCount As Integer
        Dim lLocalNondetectOption As Integer
        Dim sTempString As String
        Dim sWhereClause As String
        Dim SQLString As String
        Dim DRecordsets As DAO.Recordset
        Dim sMetaField As String

        ' With errors ignored, a failed OpenRecordset leaves DRecordsets as Nothing, which the
        ' check below turns into an early exit. The array is erased first, so a failure, an empty
        ' field name or no rows all leave it erased.
        On Error Resume Next

        lLocalNondetectOption = NonDetectsOption(aclsDataQueryTools.SADAFile)

        ConstructWHEREClauseForDataQuery(aclsDataQueryTools, alChemicalID, sWhereClause)

        Erase asUniqueLabels

        If asFieldName <> "" Then
            sMetaField = "[Selected Data].[" & asFieldName & "]"
        Else
            Exit Sub
        End If

        sTempString = "Select distinct " & sMetaField

        SQLString = sTempString & " From [Selected Data] " & sWhereClause & " ORDER BY " & sMetaField
        DRecordsets = aclsDataQueryTools.SADAFile.OpenRecordset(SQLString)

        If DRecordsets Is Nothing Then Exit Sub

        ' RecordCount is used only to test for any rows. The exact count comes from walking to
        ' EOF, because a DAO RecordCount can reflect only the rows accessed so far.
        If DRecordsets.RecordCount > 0 Then

            'count the number of unique meta data labels
            DRecordsets.MoveFirst()

            Do Until DRecordsets.EOF

                lNumberOfUniqueLabels = lNumberOfUniqueLabels + 1

                DRecordsets.MoveNext()

            Loop

            ReDim asUniqueLabels(lNumberOfUniqueLabels)

            DRecordsets.MoveFirst()

            lIndex = 0

            Do Until DRecordsets.EOF
                lIndex = lIndex + 1
                ' The value is read by plain field name, which matches the bracketed column
                ' selected above.
                If Not IsDBNull(DRecordsets.Fields(asFieldName).Value) Then
                    asUniqueLabels(lIndex) = DRecordsets.Fields(asFieldName).Value
                Else
                    asUniqueLabels(lIndex) = ""
                End If

                DRecordsets.MoveNext()

            Loop

            DRecordsets.Close()

        End If

    End Sub
End Module
