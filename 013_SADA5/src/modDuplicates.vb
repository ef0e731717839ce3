' Gives every sample that shares the same x, y and depth as another a common nonzero DuplicateID
' in a DAO recordset, then later resolves each tagged group into one location, value and label.
' The per-contaminant drivers fetch each contaminant's samples with QueryAllFields and hand them
' to the sorted single-pass tagger; the search-based tagger does the same job with FindFirst and
' FindNext. DetermineDuplicateIDs lists the group IDs in Selected Data,
' DetermineDuplicateDataToUse opens one group's rows under a reduction option, and
' CalculateValueToUseForDuplicates turns those rows into one result. A DuplicateID of 0 means the
' sample has no duplicate.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports SADA5.clsDataQueryTools
Module modDuplicates
	
	
	
	
	''' <summary>
	''' Clears every DuplicateID, then for each record not yet tagged searches forward for records
	''' at identical coordinates and gives the whole group the outer loop position i as its ID. Each
	''' search scans the recordset, so the work grows with the square of the record count. abOk
	''' becomes True only if the procedure runs to its end.
	''' </summary>
	Public Sub IdentifyAndAssignDuplicateTagsInSampleRecordset(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef arsSamples As DAO.Recordset, ByRef abDuplicatesExist As Boolean, ByRef abOk As Boolean)
		
		Dim clsSADAConstants As New clsSADAConstants
		With clsSADAConstants.DataManagementConstants
			
			Const lProgressThreshhold As Integer = 1000
			Dim frmProgress As frmCreationProgress
			Dim dOriginalX As Double
			Dim dOriginalY As Double
			Dim dOriginalDepth As Double
			Dim bNeedToDoAnotherLoop As Boolean
			Dim lOriginalID As Integer
			Dim bDuplicateHasBeenFound As Boolean
			Dim sCriteria As String
			Dim lRecordCount As Integer
			abOk = False
			lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(arsSamples)
			abDuplicatesExist = False
			If lRecordCount > 0 Then
				Dim vSampleRecordIDArray() As Integer
				Dim i As Integer
				' TableIndexer values are stored from index 1 so the array position matches the
				' counter i that later becomes the group ID; index 0 is unused.
				ReDim vSampleRecordIDArray(lRecordCount)
				arsSamples.MoveFirst()
				For i = 1 To lRecordCount
					vSampleRecordIDArray(i) = arsSamples.Fields.Item("TableIndexer").Value
					arsSamples.Edit()
					arsSamples.Fields.Item("DuplicateID").Value = 0
					arsSamples.Update(1, False)
					arsSamples.MoveNext()
				Next i
				
				' Moving to the last record before returning makes DAO populate the whole
				' recordset before the searches start.
				arsSamples.MoveLast(0)
				arsSamples.MoveFirst()
				
				' The progress form is only created above 1000 records, so every later use of
				' frmProgress sits behind the same test.
				If lRecordCount > lProgressThreshhold Then
					frmProgress = New frmCreationProgress
					frmProgress.CreationLabel.Text = "Searching for duplicates..."
					frmProgress.CreationProgressBar.Min = 0
					frmProgress.CreationProgressBar.Max = lRecordCount
					frmProgress.Show()
				End If
				For i = 1 To lRecordCount
					If i Mod 100 = 0 Then
						If lRecordCount > lProgressThreshhold Then
							frmProgress.CreationProgressBar.Value = i
							frmProgress.Refresh()
							System.Windows.Forms.Application.DoEvents()
						End If
					End If
					bDuplicateHasBeenFound = False
					sCriteria = "TableIndexer = " & CStr(vSampleRecordIDArray(i))
					' From here to the end of the procedure, any runtime error is raised to the
					' caller and abOk stays False.
					On Error GoTo 0
					arsSamples.FindFirst(sCriteria)
					' A nonzero tag means an earlier record's forward search already claimed this
					' one. Any matching record before this one would have reached it with FindNext
					' first, so skipping tagged records loses no group.
					If arsSamples.Fields.Item("DuplicateID").Value = 0 Then
						
						' DAO numbers Fields from zero while PrimaryDataColumn also indexes
						' ColumnNames, hence the minus one; entries 2, 3 and 4 give the x, y and
						' depth columns.
						dOriginalX = arsSamples.Fields.Item(aclsDataQueryTools.PrimaryDataColumn(2) - 1).Value
						dOriginalY = arsSamples.Fields.Item(aclsDataQueryTools.PrimaryDataColumn(3) - 1).Value
						dOriginalDepth = arsSamples.Fields.Item(aclsDataQueryTools.PrimaryDataColumn(4) - 1).Value
						' Requires exact equality on all three coordinates and excludes the record
						' itself; with x 100.5, y 200, depth 3 and indexer 7 the text is ([x
						' column] = 100.5) AND ([y column] = 200) AND ([depth column] = 3) AND
						' (TableIndexer <> 7).
						sCriteria = "([" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)) & "] = " & CStr(dOriginalX) & ") AND ([" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)) & "] = " & CStr(dOriginalY) & ") AND ([" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)) & "] = " & CStr(dOriginalDepth) & ") AND (TableIndexer <> " & CStr(vSampleRecordIDArray(i)) & ")"
						
						bNeedToDoAnotherLoop = True
						Do While bNeedToDoAnotherLoop
							' Each successful FindNext leaves the pointer on the match, so the
							' next call continues after it until NoMatch ends the loop.
							arsSamples.FindNext(sCriteria)
							If arsSamples.NoMatch = False Then
								bDuplicateHasBeenFound = True
								arsSamples.Edit()
								arsSamples.Fields.Item("DuplicateID").Value = i
								arsSamples.Update(1, False)
							Else
								bNeedToDoAnotherLoop = False
							End If
						Loop 
						If bDuplicateHasBeenFound Then
							abDuplicatesExist = True
							' The searches moved the pointer away, so the original record is found
							' again and gets the same ID as its duplicates; a record with no
							' duplicates keeps 0.
							sCriteria = "TableIndexer = " & CStr(vSampleRecordIDArray(i))
							arsSamples.FindFirst(sCriteria)
							arsSamples.Edit()
							arsSamples.Fields.Item("DuplicateID").Value = i
							arsSamples.Update(1, False)
						End If
					End If
				Next i
				
				If lRecordCount > lProgressThreshhold Then
					frmProgress.Close()
				End If
			End If
			
			abOk = True
		End With
		clsSADAConstants = Nothing
	End Sub
	
	
	
	
	
	''' <summary>
	''' Expects rows ordered by x, y and depth, so duplicates sit next to each other and one pass is
	''' enough. Each outer step takes the current record as a group head, and the inner loop tags
	''' the following records while all three coordinates match. Here i counts heads, not records,
	''' and is the ID written to the group. Heads are tagged after the pass from the saved A and B
	''' lists, because the pointer has already moved past them.
	''' </summary>
	Public Sub IdentifyAndAssignDuplicateTagsInSampleRecordsetAlternate(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef arsSamples_SortedByX_Y_Z As DAO.Recordset, ByRef abDuplicatesExist As Boolean, ByRef abOk As Boolean)
		
		Dim clsSADAConstants As New clsSADAConstants
		With clsSADAConstants.DataManagementConstants
			
			Const lProgressThreshhold As Integer = 1000
			Dim frmProgress As frmCreationProgress
			Dim dOriginalX As Double
			Dim dOriginalY As Double
			Dim dOriginalDepth As Double
			Dim bNeedToDoAnotherLoop As Boolean
			Dim lOriginalID As Integer
			Dim bDuplicateHasBeenFound As Boolean
			Dim bNeedToGetNextRecord As Boolean
			Dim lRecordCount As Integer
			Dim alSamplesWithDuplicatesA() As Integer
			Dim alSamplesWithDuplicatesB() As Integer
			Dim lOriginalRecord As Integer
			Dim lNumberOfRecordsWithDuplicates As Integer
			Dim alSamplesWithSameYZValues() As Integer
			Dim sCriteria As String
			Dim i As Integer
			Dim k As Integer
			abOk = False
			lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(arsSamples_SortedByX_Y_Z)
			abDuplicatesExist = False
			' Both lists are filled from index 1 with at most one entry per record, so sizing them
			' by the record count leaves room for every head.
			ReDim alSamplesWithDuplicatesA(lRecordCount)
			ReDim alSamplesWithDuplicatesB(lRecordCount)
			lNumberOfRecordsWithDuplicates = 0
			If lRecordCount > 0 Then
				ReDim alSamplesWithSameYZValues(lRecordCount)
				arsSamples_SortedByX_Y_Z.MoveFirst()
				For i = 1 To lRecordCount
					arsSamples_SortedByX_Y_Z.Edit()
					arsSamples_SortedByX_Y_Z.Fields.Item("DuplicateID").Value = 0
					arsSamples_SortedByX_Y_Z.Update(1, False)
					arsSamples_SortedByX_Y_Z.MoveNext()
				Next i
				
				arsSamples_SortedByX_Y_Z.MoveLast(0)
				arsSamples_SortedByX_Y_Z.MoveFirst()
				
				If lRecordCount > lProgressThreshhold Then
					frmProgress = New frmCreationProgress
					frmProgress.CreationLabel.Text = "Searching for duplicates..."
					frmProgress.CreationProgressBar.Min = 0
					frmProgress.CreationProgressBar.Max = lRecordCount
					frmProgress.Show()
				End If
				i = 0
				k = 1
				' The outer loop never calls MoveNext itself: the inner loop stops on the first
				' record that differs, or on EOF, and that record becomes the next head.
				Do While arsSamples_SortedByX_Y_Z.EOF = False
					i = i + 1
					bDuplicateHasBeenFound = False
					' The test uses the head counter i while the bar shows k, the number of
					' records moved past, so updates come every 200 groups rather than every 200
					' records.
					If i Mod 200 = 0 Then
						If lRecordCount > lProgressThreshhold Then
							frmProgress.CreationProgressBar.Value = k
							frmProgress.Refresh()
							System.Windows.Forms.Application.DoEvents()
						End If
					End If
					dOriginalX = arsSamples_SortedByX_Y_Z.Fields.Item(aclsDataQueryTools.PrimaryDataColumn(2) - 1).Value
					dOriginalY = arsSamples_SortedByX_Y_Z.Fields.Item(aclsDataQueryTools.PrimaryDataColumn(3) - 1).Value
					dOriginalDepth = arsSamples_SortedByX_Y_Z.Fields.Item(aclsDataQueryTools.PrimaryDataColumn(4) - 1).Value
					lOriginalID = arsSamples_SortedByX_Y_Z.Fields.Item("TableIndexer").Value
					
					bNeedToGetNextRecord = True
					bDuplicateHasBeenFound = False
					' Example: rows (1,1,0), (1,1,0), (1,1,0), (2,5,0) with the first as head i =
					' 1 tag the second and third rows with 1, store the head's indexer and 1 in
					' the lists once, then stop on (2,5,0), which becomes head 2.
					Do While bNeedToGetNextRecord And (arsSamples_SortedByX_Y_Z.EOF = False)
						arsSamples_SortedByX_Y_Z.MoveNext()
						k = k + 1
						bNeedToGetNextRecord = False
						If arsSamples_SortedByX_Y_Z.EOF = False Then
							If dOriginalX = arsSamples_SortedByX_Y_Z.Fields.Item(aclsDataQueryTools.PrimaryDataColumn(2) - 1).Value Then
								If dOriginalY = arsSamples_SortedByX_Y_Z.Fields.Item(aclsDataQueryTools.PrimaryDataColumn(3) - 1).Value Then
									If dOriginalDepth = arsSamples_SortedByX_Y_Z.Fields.Item(aclsDataQueryTools.PrimaryDataColumn(4) - 1).Value Then
										abDuplicatesExist = True
										bNeedToGetNextRecord = True
										arsSamples_SortedByX_Y_Z.Edit()
										arsSamples_SortedByX_Y_Z.Fields.Item("DuplicateID").Value = i
										arsSamples_SortedByX_Y_Z.Update(1, False)
										If bDuplicateHasBeenFound = False Then
											lNumberOfRecordsWithDuplicates = lNumberOfRecordsWithDuplicates + 1
											alSamplesWithDuplicatesA(lNumberOfRecordsWithDuplicates) = lOriginalID
											alSamplesWithDuplicatesB(lNumberOfRecordsWithDuplicates) = i
											bDuplicateHasBeenFound = True
										End If
									End If
								End If
							End If
						End If
					Loop 
				Loop 
				
				arsSamples_SortedByX_Y_Z.MoveFirst()
				
				' FindFirst locates each head by its TableIndexer and writes its group ID, so
				' heads and their followers end with the same tag.
				For i = 1 To lNumberOfRecordsWithDuplicates
					sCriteria = "TableIndexer = " & CStr(alSamplesWithDuplicatesA(i))
					arsSamples_SortedByX_Y_Z.FindFirst(sCriteria)
					If arsSamples_SortedByX_Y_Z.NoMatch = False Then
						arsSamples_SortedByX_Y_Z.Edit()
						arsSamples_SortedByX_Y_Z.Fields.Item("DuplicateID").Value = alSamplesWithDuplicatesB(i)
						arsSamples_SortedByX_Y_Z.Update(1, False)
					End If
				Next i
			End If
			
			If lRecordCount > lProgressThreshhold Then
				frmProgress.Close()
			End If
			
			abOk = True
		End With
		clsSADAConstants = Nothing
	End Sub
	
	
	
	
	''' <summary>
	''' Runs the sorted tagger over contaminants 1 to NumberOfContaminants, records for each whether
	''' duplicates were found, and shows a running count. abOk stays False when the user cancels or
	''' declines to continue.
	''' </summary>
	Public Sub IdentifyAndTagDuplicateSamplesForEachContaminant(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abContaminantHasDuplicates() As Boolean, ByRef abPermitCancel As Boolean, ByRef alDataType() As Integer, ByRef abOk As Boolean, ByRef abSilentImport As Boolean)
		
		Dim lLoop As Integer
		Dim bContaminantHasDuplicates As Boolean
		Dim bOk As Boolean
		Dim clsSADAConstants As New clsSADAConstants
		abOk = False
		Dim frmProgress As New frmSingleProgress
		Dim lNumberLookedAt As Integer
		Dim sFuture As String
		Dim sOperationEndsString As String
		Dim sCaption As String
		Dim sStatusString As String
		Dim lNumberContaminantsWithDuplicates As Integer
		Dim lNumberOfContaminantsToBeExamined As Integer
		Dim rsSamples As DAO.Recordset
		Dim clsDataQueryTools As clsDataQueryTools
		Dim lRet As Integer
		lNumberContaminantsWithDuplicates = 0
		lNumberOfContaminantsToBeExamined = modCommonMinAndMax.Max(1, CInt(0.05 * aclsDataQueryTools.NumberOfContaminants))
		' Sized so the flag for contaminant n sits at index n; index 0 is unused.
		ReDim abContaminantHasDuplicates(aclsDataQueryTools.NumberOfContaminants)
		sCaption = CStr(0) & " contaminants of " & CStr(aclsDataQueryTools.NumberOfContaminants) & " found with duplicates."
		lNumberLookedAt = 0
		sStatusString = "SADA is now searching for duplicate values (same x,y,z). Later you will be presented with rules for resolving duplicate values."
		frmProgress.ShowTheForm(sCaption, 0, aclsDataQueryTools.NumberOfContaminants, sStatusString, Not abPermitCancel)
		frmProgress.Text = "Duplicates"
		For lLoop = 1 To aclsDataQueryTools.NumberOfContaminants
			QueryAllFields(aclsDataQueryTools, lLoop, rsSamples, True)
			
			IdentifyAndAssignDuplicateTagsInSampleRecordsetAlternate(aclsDataQueryTools, rsSamples, bContaminantHasDuplicates, bOk)
			abContaminantHasDuplicates(lLoop) = bContaminantHasDuplicates
			If bContaminantHasDuplicates Then
				lNumberContaminantsWithDuplicates = lNumberContaminantsWithDuplicates + 1
			End If
			sCaption = CStr(lNumberContaminantsWithDuplicates) & " contaminants of " & CStr(aclsDataQueryTools.NumberOfContaminants) & " found with duplicates."
			frmProgress.UpdateTheForm(sCaption, lLoop, sStatusString)
			' DoEvents lets a Cancel click reach the form; cancelling closes it and returns with
			' abOk still False.
			If abPermitCancel Then
				System.Windows.Forms.Application.DoEvents()
				If frmProgress.ProcessWasCanceled Then
					frmProgress.UnloadTheForm()
					Exit Sub
				End If
			End If
		Next lLoop
		
		' The And is bitwise: Not abSilentImport is -1 when not silent and 0 when silent, so with
		' 3 contaminants flagged, 3 And -1 is 3 and the prompt shows, while 3 And 0 is 0 and it is
		' skipped. A count of zero never prompts.
		If lNumberContaminantsWithDuplicates And Not abSilentImport Then
			lRet = VB.MsgBox("Your data set has duplicate values (same x,y,z location for a given contaminant). For samples taken at the same location over time, this is normal. Also many environmental data sets will have normally have duplicate values. But if this is not what you expected, you should cancel now. Would you like to continue?", MsgBoxStyle.YesNo)
			If lRet = MsgBoxResult.No Then
				abOk = False
				frmProgress.UnloadTheForm()
				Exit Sub
			End If
		End If
		frmProgress.UnloadTheForm()
		
		abOk = True
		
	End Sub
	
	
	''' <summary>
	''' Tags only the contaminants listed from index 1 of alContaminantsToBeTagged, and the returned
	''' flags line up with positions in that list, not with contaminant numbers. Queries run through
	''' a clone given new clsQueryParameters, so that assignment is made on the clone rather than on
	''' aclsDataQueryTools.
	''' </summary>
	Public Sub IdentifyAndTagDuplicateSamplesForASetOfContaminants(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alContaminantsToBeTagged() As Integer, ByRef abContaminantHasDuplicates() As Boolean)
		
		Dim lLoop As Integer
		Dim bContaminantHasDuplicates As Boolean
		Dim bOk As Boolean
		Dim clsDataQueryTools As clsDataQueryTools
		clsDataQueryTools = aclsDataQueryTools.Clone
		clsDataQueryTools.QueryParameters = New clsQueryParameters
		Dim lNumberOfContaminantsToBeExamined As Integer
		Dim rsSamples As DAO.Recordset
		Dim sStatusString As String
		sStatusString = ""
		' UBound raises on an array that was never dimensioned; that case is treated as an empty
		' list and the loop does nothing.
		On Error Resume Next
		lNumberOfContaminantsToBeExamined = UBound(alContaminantsToBeTagged)
		If Err.Number > 0 Then
			lNumberOfContaminantsToBeExamined = 0
		End If
		Err.Clear()
		On Error GoTo 0
		ReDim abContaminantHasDuplicates(lNumberOfContaminantsToBeExamined)
		For lLoop = 1 To lNumberOfContaminantsToBeExamined
			QueryAllFields(clsDataQueryTools, alContaminantsToBeTagged(lLoop), rsSamples, True)
			IdentifyAndAssignDuplicateTagsInSampleRecordsetAlternate(clsDataQueryTools, rsSamples, bContaminantHasDuplicates, bOk)
			abContaminantHasDuplicates(lLoop) = bContaminantHasDuplicates
		Next lLoop
		clsDataQueryTools = Nothing
		
	End Sub
	
	
	
	
	''' <summary>
	''' asWhereClause is appended as it stands, so it must be empty or a complete WHERE clause. The
	''' distinct IDs are stored from index 1 up to the count, and if any matching rows are untagged,
	''' 0 is among them.
	''' </summary>
	Public Sub DetermineDuplicateIDs(ByRef adbSADAFile As DAO.Database, ByRef asWhereClause As String, ByRef alDuplicateIDs() As Integer)
		
		Dim rs As DAO.Recordset
		Dim sSql As String
		Dim i As Integer
		Dim lCount As Integer
		lCount = 0
		sSql = "Select Distinct DuplicateID from [Selected Data] " & asWhereClause
		rs = adbSADAFile.OpenRecordset(sSql)
		lCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rs)
		ReDim alDuplicateIDs(lCount)
		If lCount > 0 Then rs.MoveFirst()
		Do While Not rs.EOF
			i = i + 1
			alDuplicateIDs(i) = rs.Fields.Item("DuplicateID").Value
			rs.MoveNext()
		Loop 
		rs.Close()
		rs = Nothing
	End Sub
	
	
	
	''' <summary>
	''' Reduces one group of duplicate rows to a single point: coordinates and the starting label
	''' come from the first row, non-detect values are adjusted, then alValueOption combines the
	''' values, 0 giving the maximum, 1 the mean and 2 the minimum. Any other option leaves
	''' adResolvedValue and abDetected as they were. The recordset needs at least one row, since
	''' MoveFirst runs before anything is checked.
	''' </summary>
	Public Sub CalculateValueToUseForDuplicates(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef arsDataUsedInFinalResolution As DAO.Recordset, ByRef alValueOption As Integer, ByRef alNonDetectOption As Integer, ByRef asLabelField As String, ByRef adResolvedEasting As Double, ByRef adResolvedNorthing As Double, ByRef adResolvedDepth As Double, ByRef adResolvedValue As Double, ByRef asResolvedLabel As String, ByRef abDetected As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
		
		Dim bLabelIsEmpty As Boolean
		Dim bDataTypeCodeExists As Boolean
		Dim sMDLDataTypeName As String
		Dim sLabelFieldName As String
		Dim clsSADAConstants As New clsSADAConstants
		With clsSADAConstants.DataManagementConstants
			' A PrimaryDataColumn entry of -1 marks a data set without a detection column, and
			' then every value counts as detected.
			bDataTypeCodeExists = Not (aclsDataQueryTools.PrimaryDataColumn(6) = -1)
			' (None) and Plotted Value name no field, so they produce no label.
			If asLabelField <> "" And asLabelField <> "(None)" And asLabelField <> "Plotted Value" Then
				sLabelFieldName = asLabelField
			Else
				sLabelFieldName = ""
			End If
			arsDataUsedInFinalResolution.MoveFirst()
			adResolvedEasting = arsDataUsedInFinalResolution.Fields.Item(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2))).Value
			adResolvedNorthing = arsDataUsedInFinalResolution.Fields.Item(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3))).Value
			adResolvedDepth = arsDataUsedInFinalResolution.Fields.Item(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4))).Value
			If sLabelFieldName <> "" AndAlso Not IsDBNull(arsDataUsedInFinalResolution.Fields.Item(sLabelFieldName).Value) Then
				If Len(arsDataUsedInFinalResolution.Fields.Item(sLabelFieldName).Value) < 100 Then
					asResolvedLabel = arsDataUsedInFinalResolution.Fields.Item(sLabelFieldName).Value
				Else
					asResolvedLabel = "(Too long to plot)"
				End If
			Else
				asResolvedLabel = ""
			End If
			Dim dValue(), dTotalForMean As Double
			Dim bDetect() As Boolean
			Dim lRecordCount As Integer
			' The count helper leaves the pointer on the first record, so the loop below starts at
			' the first row and fills indexes 1 to the count.
			lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(arsDataUsedInFinalResolution)
			ReDim dValue(lRecordCount)
			ReDim bDetect(lRecordCount)
			Dim sTemp As String
			Dim i As Integer
			i = 0
			Do While Not arsDataUsedInFinalResolution.EOF
				i = i + 1
				dValue(i) = arsDataUsedInFinalResolution.Fields.Item(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(5))).Value
				If sLabelFieldName <> "" Then
					If Not IsDbNull(arsDataUsedInFinalResolution.Fields.Item(sLabelFieldName).Value) Then
						If Len(arsDataUsedInFinalResolution.Fields.Item(sLabelFieldName).Value) < 100 Then
							sTemp = arsDataUsedInFinalResolution.Fields.Item(sLabelFieldName).Value
						Else
							sTemp = "(Too long to plot)"
						End If
					Else
						sTemp = ""
					End If
					' Any row whose label differs from the first row's switches the label to the
					' mismatched-metadata marker, and later rows keep it.
					If sTemp <> asResolvedLabel Then
						asResolvedLabel = aclsSADAConstants.DataManagementConstants.ValueToUseWhenMetaDataForDupsAreNotSame
					End If
				End If
				
				If bDataTypeCodeExists Then
					' A detection code that converts to 0 is a non-detect. Option 0 replaces its
					' value with 0, option 1 halves it, so a non-detect of 4 becomes 2, and any
					' other option keeps it.
					bDetect(i) = Not (CDbl(arsDataUsedInFinalResolution.Fields.Item(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(6))).Value) = 0)
					If bDetect(i) = False Then
						If alNonDetectOption = 0 Then
							dValue(i) = 0
						End If
						If alNonDetectOption = 1 Then
							dValue(i) = dValue(i) / 2
						End If
					End If
				Else
					bDetect(i) = True
				End If
				arsDataUsedInFinalResolution.MoveNext()
			Loop 
			
			
			If alValueOption = 0 Then
				Call MaximumDataValueWithDetectionIDReturned(dValue, bDetect, adResolvedValue, abDetected)
			End If
			
			If alValueOption = 2 Then
				Call MinimumDataValueWithDetectionIDReturned(dValue, bDetect, adResolvedValue, abDetected)
			End If
			
			If alValueOption = 1 Then
				Call MeanWithDetectionIDReturned(dValue, bDetect, adResolvedValue, abDetected)
			End If
			
		End With
		clsSADAConstants = Nothing
	End Sub
	
	
	
	''' <summary>
	''' Builds the query for one duplicate group under alReductionOption and opens it into
	''' arsDataUsedInFinalResolution. Options fall back when their rows are missing: 2 (detected
	''' rows at the latest detected date) falls to 3 (all rows at the latest date), 3 falls to 0
	''' when every date is null, 1 (detected rows only) falls to 0 when none are detected, and 0
	''' takes the whole group. alFinalResolutionOption returns the option used, and the blocks must
	''' keep this order for each fallback to be picked up.
	''' </summary>
	Public Sub DetermineDuplicateDataToUse(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asWhereClause As String, ByRef alReductionOption As Integer, ByRef alDuplicateID As Integer, ByRef alFinalResolutionOption As Integer, ByRef arsDataUsedInFinalResolution As DAO.Recordset)
		
		Dim clsSADAConstants As New clsSADAConstants
		With clsSADAConstants.DataManagementConstants
			
			Dim rs As DAO.Recordset
			Dim sWhereClause As String
			Dim lRecordCount As Integer
			alFinalResolutionOption = alReductionOption
			
			If alFinalResolutionOption = 2 Then
				Dim sLastDate As String
				' Detected rows are those whose detection column equals the text '1'. Max returns
				' one row even when nothing matches, so the null test below is what usually moves
				' the option to 3.
				sWhereClause = "SELECT Max([Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(8)) & "]) AS MaxOfDate FROM [Selected Data] " & asWhereClause & " AND DuplicateID = " & CStr(alDuplicateID) & " AND [" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(6)) & "] = " & "'1'"
				rs = aclsDataQueryTools.SADAFile.OpenRecordset(sWhereClause)
				lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rs)
				If lRecordCount = 0 Then
					alFinalResolutionOption = 3 'NO DETECTIONS SO USE EVERYTHING
				Else
					rs.MoveFirst()
					If IsDBNull(rs.Fields.Item("MaxofDate").Value) Then
						alFinalResolutionOption = 3
					Else
						sLastDate = rs.Fields.Item("MaxOfDate").Value
						' The latest date goes between # signs, the date literal form of Access
						' SQL.
						sWhereClause = "SELECT * FROM [Selected Data] " & asWhereClause & " AND DuplicateID = " & CStr(alDuplicateID) & " AND [" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(8)) & "] = #" & sLastDate & "# AND [" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(6)) & "] = " & "'1'"
					End If
				End If
				rs.Close()
			End If
			
			If alFinalResolutionOption = 3 Then
				Dim sLastDate As String
				sWhereClause = "SELECT Max([Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(8)) & "]) AS MaxOfDate FROM [Selected Data] " & asWhereClause & " AND DuplicateID = " & CStr(alDuplicateID)
				rs = aclsDataQueryTools.SADAFile.OpenRecordset(sWhereClause)
				rs.MoveFirst()
				If IsDBNull(rs.Fields.Item("MaxOfDate").Value) Then
					alFinalResolutionOption = 0
				Else
					sLastDate = rs.Fields.Item("MaxOfDate").Value
				End If
				rs.Close()
				' Checked again because a null latest date has just switched the option to 0.
				If alFinalResolutionOption = 3 Then
					sWhereClause = "SELECT * FROM [Selected Data] " & asWhereClause & " AND DuplicateID = " & CStr(alDuplicateID) & " AND [" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(8)) & "] = #" & sLastDate & "#"
				End If
			End If
			
			If alFinalResolutionOption = 1 Then
				sWhereClause = "SELECT * FROM [Selected Data] " & asWhereClause & " AND DuplicateID = " & CStr(alDuplicateID) & " AND [" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(6)) & "] = " & "'1'"
				' Opened only to count detected rows and closed at once; the rows actually used
				' are opened at the end.
				rs = aclsDataQueryTools.SADAFile.OpenRecordset(sWhereClause)
				lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rs)
				rs.Close()
				If lRecordCount = 0 Then
					alFinalResolutionOption = 0
				End If
			End If
			
			If alFinalResolutionOption = 0 Then
				sWhereClause = "SELECT * FROM [Selected Data] " & asWhereClause & " AND DuplicateID = " & CStr(alDuplicateID)
			End If
			
			' For options 0 to 3, one of the blocks above has left a complete SELECT in
			' sWhereClause; the opened recordset is left open for the caller.
			arsDataUsedInFinalResolution = aclsDataQueryTools.SADAFile.OpenRecordset(sWhereClause)
			
		End With
		clsSADAConstants = Nothing
	End Sub
End Module
