Option Strict Off
Option Explicit On
Imports DAO

Partial Module modDatabaseOperations
	
	
	
	''' <summary>
	''' Fills asLabel from index 1, with index 0 unused. A chemical ID above NumberOfContaminants
	''' merges rows by exact location. Otherwise duplicate IDs are resolved into extra slots after
	''' the unique rows.
	''' </summary>
	Public Sub QueryTheDataForLabelsOnly(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef asLabel() As String, ByRef aclsSADAConstants As clsSADAConstants, Optional ByRef asMessage As String = "", Optional ByRef abAllowCancel As Boolean = False, Optional ByRef abProcessWasCanceled As Boolean = False)
		
		Dim clsSADAConstants As New clsSADAConstants
		Dim clsConstants As clsDataManagmentConstants
		
		clsConstants = clsSADAConstants.DataManagementConstants
		
		Dim lNondetectsOption As Integer
		With aclsDataQueryTools
			lNondetectsOption = NonDetectsOption(.SADAFile)
		End With
		
		Dim sLabelField, sLabelFieldSQL, sWHERE, sSQL, sDistinctSQL As String
		Dim lTempNumberOfData, lCurrentNumberOfData, lLocalDupsNumberOfData As Integer
		Dim dX, dY As Double
		Dim i, J As Integer
		Dim rsData, rsDuplicateData As Recordset
		Dim strLabel As String
		Dim strFirstLocationLabel As String
		Dim dLOCAL_X(), dLOCAL_Y(), dLOCAL_Z(), dLOCAL_V() As Double
		Dim abDetected() As Boolean
		Dim aAuto(), aFLAGS_SELECTED_DATA(), alLocalDupsIDs() As Integer
		Dim alDuplicateMethodID As Integer
		Dim afrmCreationProgress As frmCreationProgress
		Dim lHigh As Integer
		Dim lNumberOfIterations As Integer
		Dim lDupsIndex As Integer
		
		
		
		
		' "(None)" and "Plotted Value" count as having no label column, the same as an empty name.
		If (aclsDataQueryTools.QueryParameters.LabelField = "") Or (aclsDataQueryTools.QueryParameters.LabelField = "(None)") Or (aclsDataQueryTools.QueryParameters.LabelField = "Plotted Value") Then
			sLabelField = ""
		Else
			sLabelField = aclsDataQueryTools.QueryParameters.LabelField
		End If
		
		Call ConstructWHEREClauseForDataQuery(aclsDataQueryTools, alChemicalID, sWHERE)
		
		'First get the data points' location and the label value
		rsData = aclsDataQueryTools.SADAFile.OpenRecordset("Selected Data")
		If sLabelField <> "" Then
			' The field name is taken from the opened table, so the SQL uses the name as the table
			' stores it.
			sLabelFieldSQL = ", [Selected Data].[" & rsData.Fields(sLabelField).Name & "]"
		Else
			sLabelFieldSQL = ""
		End If
		rsData.Close()
		
		'Start pulling the data. Note that while the data has more field names than the x, y
		'and z, we need to query ALL of the fields to ensure that all of the Data selected
		'from the original Selected Data Table are grabbed. If we do not, then we will
		'end up selecting duplicate data when the locations are the same, but the input
		'form data might be different--this screws up our 3D contouring code
		If alChemicalID > aclsDataQueryTools.NumberOfContaminants Then
			'HAVE TO USE BOTH DISTINCT AND ORDER BY SINCE BOTH HAVE TO BE IN
			'THE SELECT LIST
			sDistinctSQL = "Select Distinct [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)) & "], " & "[Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)) & "], " & "[Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)) & "]"
			sSQL = "Select [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)) & "], " & "[Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)) & "], " & "[Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)) & "]" & sLabelFieldSQL
			sDistinctSQL = sDistinctSQL & " From " & sWHERE
			sSQL = sSQL & " From " & sWHERE & " ORDER BY [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)) & "], " & "[Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)) & "], " & "[Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)) & "]"
			' The distinct count sizes the arrays, and the merge loop fills one slot per unique
			' location, so J never passes it. Example: rows (1,1,0), (1,1,0), (2,1,0) give a count
			' of 2, and J ends at 2.
			rsData = aclsDataQueryTools.SADAFile.OpenRecordset(sDistinctSQL)
			lCurrentNumberOfData = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rsData)
			If lCurrentNumberOfData > 0 Then
				ReDim aFLAGS_SELECTED_DATA(lCurrentNumberOfData)
				ReDim aAuto(lCurrentNumberOfData)
				ReDim dLOCAL_X(lCurrentNumberOfData)
				ReDim dLOCAL_Y(lCurrentNumberOfData)
				ReDim dLOCAL_V(lCurrentNumberOfData)
				ReDim abDetected(lCurrentNumberOfData)
				ReDim asLabel(lCurrentNumberOfData)
				ReDim dLOCAL_Z(lCurrentNumberOfData)
			Else
				' No distinct locations: the output arrays are emptied and the sub returns before
				' any array is indexed.
				If aFLAGS_SELECTED_DATA IsNot Nothing Then Array.Clear(aFLAGS_SELECTED_DATA, 0, aFLAGS_SELECTED_DATA.Length)
				If aAuto IsNot Nothing Then Array.Clear(aAuto, 0, aAuto.Length)
				dLOCAL_X = Nothing
				dLOCAL_Y = Nothing
				dLOCAL_V = Nothing
				abDetected = Nothing
				dLOCAL_Z = Nothing
				asLabel = Nothing
				Exit Sub
			End If
			
			
			
			rsData.Close()
			
			'now grab all of the data ignoring the duplicates for now
			rsData = aclsDataQueryTools.SADAFile.OpenRecordset(sSQL)
			lNumberOfIterations = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rsData)
			rsData.MoveFirst()
			J = 1
			dLOCAL_X(1) = rsData.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2))).Value
			dLOCAL_Y(1) = rsData.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3))).Value
			dLOCAL_Z(1) = rsData.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4))).Value
			If sLabelFieldSQL <> "" Then
				If Not IsDBNull(rsData.Fields(sLabelField).Value) Then
					asLabel(1) = rsData.Fields(sLabelField).Value
				Else
					asLabel(1) = ""
				End If
				strFirstLocationLabel = asLabel(1)
			End If
			rsData.MoveNext()
			For i = 2 To lNumberOfIterations
				dX = rsData.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2))).Value
				dY = rsData.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3))).Value
				Dim dZ As Double = rsData.Fields(aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4))).Value
				' Equal locations are only merged when they sit on adjacent rows, which the ORDER
				' BY on X, Y, Z guarantees. The match is exact Double equality, so any difference
				' at all starts a new slot.
				If (dX <> dLOCAL_X(J)) Or (dY <> dLOCAL_Y(J)) Or (dZ <> dLOCAL_Z(J)) Then
					J = J + 1
					dLOCAL_X(J) = dX
					dLOCAL_Y(J) = dY
					dLOCAL_Z(J) = dZ
					If sLabelFieldSQL <> "" Then
						If Not IsDBNull(rsData.Fields(sLabelField).Value) Then
							asLabel(J) = rsData.Fields(sLabelField).Value
						Else
							asLabel(J) = ""
						End If
						strFirstLocationLabel = asLabel(J)
					End If
				Else
					If sLabelFieldSQL <> "" Then
						If Not IsDBNull(rsData.Fields(sLabelField).Value) Then
							strLabel = rsData.Fields(sLabelField).Value
						Else
							strLabel = ""
						End If
						' Once two labels at a location differ, both the slot and
						' strFirstLocationLabel take the marker value. Every later label then
						' differs from the marker and writes it again, so the location keeps the
						' marker.
						If strLabel <> strFirstLocationLabel Then
							'UPGRADE_WARNING: Couldn't resolve default property of object aclsSADAConstants.DataManagementConstants.ValueToUseWhenMetaDataForDupsAreNotSame. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							asLabel(J) = aclsSADAConstants.DataManagementConstants.ValueToUseWhenMetaDataForDupsAreNotSame
							'UPGRADE_WARNING: Couldn't resolve default property of object aclsSADAConstants.DataManagementConstants.ValueToUseWhenMetaDataForDupsAreNotSame. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							strFirstLocationLabel = aclsSADAConstants.DataManagementConstants.ValueToUseWhenMetaDataForDupsAreNotSame
						End If
					End If
				End If
				rsData.MoveNext()
			Next i
			rsData.Close()
			
		Else
			sSQL = "Select * from [Selected Data] " & sWHERE & " Order by [Selected Data].TableIndexer"
			'IF THERE ARE MULTIPLE DATUMS FOR THE SAME LOCATION
			'AND IF DUPLICATE RESOLVEMENT IS TAKEN INTO ACCOUNT
			'THEN THIS CODE will take one of the following factions:
			'1. The duplicate values are maxed, unflagged values are used
			'   The actual value used to for duplicate values is set in this procedure
			'2. The minimum value for the set is resolved for duplicate value locales.
			'   the first value is used in this case
			'(If the data are all uncensored, and the stock max and min yeild the same value)
			'As usual, this code will set the auto value to 0 for the duplicate data points.
			
			'InputForm is Ignored for now
			'First check for duplicates
			Err.Clear()
			rsData = aclsDataQueryTools.SADAFile.OpenRecordset(sSQL)
			lCurrentNumberOfData = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rsData)
			' This recordset is opened only to count rows. The data itself is read by the later
			' queries.
			rsData.Close()
			If lCurrentNumberOfData > 0 Then 'There are data
				
				'First re-open the data table and set the duplicate flags, and determine how many data there are.
				'The duplicates code determines the number of data that will be made after the
				'duplicate resolvement code is performed on the data set
				Call DetermineDuplicateIDs(aclsDataQueryTools.SADAFile, sWHERE, alLocalDupsIDs)
				'HERE WE READ IN WHICH DUPLICATES TO IGNORE
				lCurrentNumberOfData = 0
				lLocalDupsNumberOfData = UBound(alLocalDupsIDs)
				
				'What is required here is the unique locations data values are needed. Once they are
				'found the duplicate resolvement method is set by the user. The value of the data is
				'only used if a max or min is used. The statistical values for these data are just
				'left as zero or nonsense.
				sSQL = "Select * from [Selected Data] " & sWHERE & " AND DuplicateID = 0"
				rsData = aclsDataQueryTools.SADAFile.OpenRecordset(sSQL)
				lTempNumberOfData = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rsData)
				
				'This should set the number of data to the correct value
				'The number of data should be last duplicate data ID minus 1
				'(i.e. the number of data that define the duplicate locals plus
				'the number of nonduplicate locals
				If lTempNumberOfData > 0 Then
					' With unique rows present, one is subtracted from the duplicate-ID bound;
					' with none, it is not. Example: 10 unique rows and a bound of 4 give 13
					' slots.
					lCurrentNumberOfData = lTempNumberOfData + lLocalDupsNumberOfData - 1
				Else
					lCurrentNumberOfData = lTempNumberOfData + lLocalDupsNumberOfData
				End If
				aclsDataQueryTools.DuplicatesData.NumberOfData = lCurrentNumberOfData
				
				ReDim dLOCAL_X(lCurrentNumberOfData)
				ReDim dLOCAL_Y(lCurrentNumberOfData)
				ReDim abDetected(lCurrentNumberOfData)
				ReDim aAuto(lCurrentNumberOfData)
				ReDim dLOCAL_V(lCurrentNumberOfData)
				ReDim asLabel(lCurrentNumberOfData)
				ReDim dLOCAL_Z(lCurrentNumberOfData)
				If lTempNumberOfData > 0 Then 'There are data
					'The non duplicate values are at the top of the array
					rsData.MoveFirst()
					For i = 1 To lTempNumberOfData
						
						aAuto(i) = rsData.Fields("TableIndexer").Value
						' Fields is indexed from zero here, so PrimaryDataColumn holds 1-based
						' column positions. Lines that read by name go through ColumnNames
						' instead.
						dLOCAL_X(i) = rsData.Fields(aclsDataQueryTools.PrimaryDataColumn(2) - 1).Value
						dLOCAL_Y(i) = rsData.Fields(aclsDataQueryTools.PrimaryDataColumn(3) - 1).Value
						dLOCAL_Z(i) = rsData.Fields(aclsDataQueryTools.PrimaryDataColumn(4) - 1).Value
						' A column index of -1 means there is no detection column, and every row
						' then counts as detected.
						If aclsDataQueryTools.PrimaryDataColumn(6) <> -1 Then
							' A nonzero stored flag becomes True and zero becomes False.
							abDetected(i) = CBool(CShort(rsData.Fields(aclsDataQueryTools.PrimaryDataColumn(6) - 1).Value))
							If Not abDetected(i) Then
								'For detects found that have output values lower than there MDLs then use this value
								If lNondetectsOption = 0 Then
									dLOCAL_V(i) = 0
								End If
								If lNondetectsOption = 1 Then
									dLOCAL_V(i) = dLOCAL_V(i) / 2
								End If
							End If
						Else
							abDetected(i) = True
						End If
						If sLabelField <> "" Then
							If Not IsDBNull(rsData.Fields(sLabelField).Value) Then
								asLabel(i) = rsData.Fields(sLabelField).Value
							Else
								asLabel(i) = ""
							End If
						End If
						rsData.MoveNext()
						
						' Slots for non-duplicate points are marked with duplicate ID 0 and
						' resolvement ID 0.
						aclsDataQueryTools.DuplicatesData.DuplicateID(i) = 0
						aclsDataQueryTools.DuplicatesData.DuplicateResolvementID(i) = 0
					Next i
				End If
				
				rsData.Close()
				lHigh = lTempNumberOfData
				
				' lDupsIndex walks alLocalDupsIDs from 1, one step for each pass of i.
				lDupsIndex = 0 'first index should have the next empty value after the top of the auto array has been
				'loaded with the primary data
				
				
				'"Now query the duplicate data if any"
				'THIS CODE WILL RUN THROUGH AND COLLECT THE MAX MIN STATS INSIDE THE LOOP
				Dim afrmLocalProgress As New frmSingleProgress
				
				' The progress form is shown only above the constant's threshold, and it is
				' unloaded under the same test at the end.
				If lLocalDupsNumberOfData > aclsSADAConstants.DataManagementConstants.MinimumNumberOfDuplicateIdsToShowProgressForm Then
					afrmLocalProgress.ShowTheForm("Resolving duplicate values...", 0, lLocalDupsNumberOfData, asMessage, Not abAllowCancel)
					afrmLocalProgress.Text = "Resolving Duplicates"
				End If
				
				'the duplicate computation will begin at the first enpty value after the
				For i = lTempNumberOfData + 1 To lTempNumberOfData + lLocalDupsNumberOfData
					' The form is refreshed on every fifth duplicate ID to keep the number of
					' repaints down.
					If (i - lTempNumberOfData) Mod 5 = 0 Then
						afrmLocalProgress.UpdateTheForm("Resolving duplicate values...", i - lTempNumberOfData, asMessage)
					End If
					
					' DoEvents runs only when cancel is allowed, so the progress form can register
					' the click. A cancel leaves the arrays filled only up to lHigh.
					If abAllowCancel Then
						System.Windows.Forms.Application.DoEvents()
						If afrmLocalProgress.ProcessWasCanceled Then
							abProcessWasCanceled = True
							afrmLocalProgress.UnloadTheForm()
							Exit Sub 'not really much to dim here
						End If
					End If
					'Search for the next duplicate value
					lDupsIndex = lDupsIndex + 1
					
					'This is the procedure that collets the local dup defining statistics
					If alLocalDupsIDs(lDupsIndex) <> 0 Then
						lHigh = lHigh + 1
						Call DetermineDuplicateDataToUse(aclsDataQueryTools, sWHERE, aclsDataQueryTools.DuplicatesData.DuplicateReductionOption, alLocalDupsIDs(lDupsIndex), alDuplicateMethodID, rsData)
						Call CalculateValueToUseForDuplicates(aclsDataQueryTools, rsData, aclsDataQueryTools.DuplicatesData.ValueOption, lNondetectsOption, sLabelField, dLOCAL_X(lHigh), dLOCAL_Y(lHigh), dLOCAL_Z(lHigh), dLOCAL_V(lHigh), asLabel(lHigh), abDetected(lHigh), aclsSADAConstants)
						' A merged point has no single source row, so 0 is stored instead of a
						' TableIndexer. Non-duplicate slots hold their real TableIndexer.
						aAuto(lHigh) = 0
						aclsDataQueryTools.DuplicatesData.DuplicateID(lHigh) = alLocalDupsIDs(lDupsIndex)
						aclsDataQueryTools.DuplicatesData.DuplicateResolvementID(lHigh) = alDuplicateMethodID
						
						'Now close this recordset
						rsData.Close()
					End If
				Next i
				If lLocalDupsNumberOfData > aclsSADAConstants.DataManagementConstants.MinimumNumberOfDuplicateIdsToShowProgressForm Then afrmLocalProgress.UnloadTheForm()
			Else 'THERE ARE NO DATA
				' The user is told there is no data, and the output arrays are emptied so the
				' caller gets nothing to draw.
				MsgBox("No data was found for the given contaminant under the current data query choices.")
				'Empty the set arrays, so the user will get the hint
				If aFLAGS_SELECTED_DATA IsNot Nothing Then Array.Clear(aFLAGS_SELECTED_DATA, 0, aFLAGS_SELECTED_DATA.Length)
				If aAuto IsNot Nothing Then Array.Clear(aAuto, 0, aAuto.Length)
				dLOCAL_X = Nothing
				dLOCAL_Y = Nothing
				dLOCAL_V = Nothing
				abDetected = Nothing
				dLOCAL_Z = Nothing
				asLabel = Nothing
			End If
		End If
		
		'UPGRADE_NOTE: Object clsConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		clsConstants = Nothing
		
	End Sub
	
	''' <summary>
	''' Returns an open recordset in arsQuery for the caller to read and close. Aggregate IDs sort
	''' by the first primary column; otherwise the sort is spatial only when requested.
	''' </summary>
	Public Sub QueryAllFields(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef arsQuery As Recordset, ByRef abOrderSpatially As Boolean)
		Dim clsSADAConstants As New clsSADAConstants
		Dim sCurrentQuery, sWHERE, strXField, strYField, strZField As String
		Dim sOrder As String
		
		Call ConstructWHEREClauseForDataQuery(aclsDataQueryTools, alChemicalID, sWHERE)
		
		With aclsDataQueryTools
			If alChemicalID > .NumberOfContaminants Then
				sCurrentQuery = "Select * from [Selected Data] "
				sCurrentQuery = sCurrentQuery & sWHERE & " ORDER BY [Selected Data].[" & aclsDataQueryTools.ColumnNames(.PrimaryDataColumn(0)) & "];"
				arsQuery = .SADAFile.OpenRecordset(sCurrentQuery)
			Else
				If abOrderSpatially = True Then
					strXField = aclsDataQueryTools.ColumnNames(.PrimaryDataColumn(2))
					strYField = aclsDataQueryTools.ColumnNames(.PrimaryDataColumn(3))
					strZField = aclsDataQueryTools.ColumnNames(.PrimaryDataColumn(4))
					sOrder = " ORDER BY [Selected Data].[" & strXField & "], " & "[Selected Data].[" & strYField & "], " & "[Selected Data].[" & strZField & "];"
				Else
					sOrder = ";"
				End If
				sCurrentQuery = "Select * from [Selected Data] " & sWHERE & sOrder
				arsQuery = .SADAFile.OpenRecordset(sCurrentQuery)
			End If
			
		End With
		
		'UPGRADE_NOTE: Object clsSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		clsSADAConstants = Nothing
	End Sub
	
	'Get all the fields from the data set (regardless of how many there are) for only this data
	Public Sub QueryAllFieldsForASingleDataPoint(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef alAutoNumberIndex As Integer, ByRef arsQuery As Recordset)
		
		Dim sSQL, sWHERE As String
		
		Call ConstructWHEREClauseForDataQuery(aclsDataQueryTools, alChemicalID, sWHERE)
		
		' The index is an Integer, so CStr adds only digits to the SQL text.
		sSQL = "Select * from [Selected Data] " & sWHERE & " AND TableIndexer = " & CStr(alAutoNumberIndex)
		arsQuery = aclsDataQueryTools.SADAFile.OpenRecordset(sSQL)
	End Sub
	
	
	''' <summary>
	''' Loads the points for one contaminant, then marks in abIncludeID each point whose location is
	''' also in the pooled arrays.
	''' </summary>
	Public Sub ProcessTheNextData(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef alNumberOfPointers As Integer, ByRef alAutoNumberDataIndex() As Integer, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adV() As Double, ByRef abDetected() As Boolean, ByRef abIncludeID() As Boolean, ByRef abThreeDimensional As Boolean, ByRef alLocalNumberOfNondetects As Integer, ByRef adLocalStatisticalResults() As Double, ByRef adPooledX() As Double, ByRef adPooledY() As Double, ByRef adPooledZ() As Double, Optional ByRef asMessage As String = "", Optional ByRef abAllowCancel As Boolean = False, Optional ByRef abProcessWasCanceled As Boolean = False)
		
		'The problem with this loop is that when more than one data point happens
		'per location, the locations that are private to one array, and commone to
		'another must be resolved...only the commone locaiton are contained in the
		'arrays....not the private locations....that is why the code looks so convoluted
		
		'This procedures locations are relavent to the locations in the data array
		
		Dim i, J, lPartNumberOfData As Integer, sDummy() As String
		
		
		Call LoadJustTheData(aclsDataQueryTools, alChemicalID, alAutoNumberDataIndex, adX, adY, adZ, adV, abDetected, sDummy, alNumberOfPointers, abThreeDimensional, alLocalNumberOfNondetects, asMessage, abAllowCancel, abProcessWasCanceled)
		' A cancel ends the sub only when cancelling was allowed, and the include flags are then
		' left untouched.
		If abAllowCancel And abProcessWasCanceled Then Exit Sub
		
		'  save to the current location array with the local dup statistics
		On Error Resume Next 'This will handle the no pooled data problem
		Err.Clear()
		lPartNumberOfData = UBound(adPooledX)
		If Err.Number > 0 Then
			lPartNumberOfData = 0
			Err.Clear()
		End If
		On Error GoTo 0
		
		'Dim yes/no variable.
		ReDim abIncludeID(alNumberOfPointers)
		
		If lPartNumberOfData > 0 Then
			
			For i = 1 To alNumberOfPointers
				For J = 1 To lPartNumberOfData
					' A point is flagged when its X, Y and Z exactly equal any pooled location.
					' The search stops at the first match.
					If (adX(i) = adPooledX(J)) And (adY(i) = adPooledY(J)) And (adZ(i) = adPooledZ(J)) Then
						abIncludeID(i) = True
						Exit For
					End If
				Next J
			Next i
		End If
		
		Exit Sub
	End Sub
End Module
