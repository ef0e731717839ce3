' Reads settings and contaminant metadata from a DAO database into caller-supplied objects and
' arrays, builds a pooled grid of selected data, and matches a newly imported contaminant list to
' an existing one. The table readers seek integer keys on the "TableIndexer" index.
' ShowPooledInformationInAGrid reads the non-detect option first, then queries each included
' contaminant and resolves duplicates through other module routines.
' TryToMatchNewContaminantsToOldContaminants first scores every new name against the old ones with
' SmartMatchNewContaminantNamesToOldContaminantNames. It then passes those scores, split by media,
' to MatchUpContaminantSets for a final decision.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations
	
	
	''' <summary>
	''' Fills the ByRef arguments from keys 1 to 7 of "Environment Settings". If the table cannot be
	''' opened, it is first written from the values the caller passed in, so the reads that follow
	''' return those same values.
	''' </summary>
	Public Sub ReadEnvironmentSettingsTable(ByRef adbSADAFile As DAO.Database, ByRef aclsPictureProperties As clsPictureProperties, ByRef abIncludeContaminantIfRegisteredForCurrentAnalysis As Boolean, ByRef aclsRiskParameters As clsRiskParameters)
		' With errors suppressed here, a failed open does not raise; it is detected through
		' Err.Number just below.
		On Error Resume Next
		
		Dim rs As DAO.Recordset
		
		
		rs = adbSADAFile.OpenRecordset("Environment Settings")
		
		If Err.Number > 0 Then
			
			Call SaveEnvironmentSettingsTable(adbSADAFile, aclsPictureProperties, abIncludeContaminantIfRegisteredForCurrentAnalysis, aclsRiskParameters.TargetRisk, aclsRiskParameters.TargetIndex)
			
			rs = adbSADAFile.OpenRecordset("Environment Settings")
			
		End If
		
		rs.Index = "TableIndexer"
		
		' Trapping is restored before the reads. Keys 1 to 3 are read without a NoMatch test, so
		' those rows must exist or reading Value raises.
		On Error GoTo 0
		rs.Seek("=", 1)
		aclsPictureProperties.DataPlotCircleRadius = CDbl(rs.Fields("Value").Value)
		
		rs.Seek("=", 2)
		aclsRiskParameters.TargetRisk = CDbl(rs.Fields("Value").Value)
		
		rs.Seek("=", 3)
		aclsRiskParameters.TargetIndex = CDbl(rs.Fields("Value").Value)
		
		' Keys 4 to 7 may be absent, and each falls back to a default: include-if-registered True,
		' both circle radii 1, map updating False.
		rs.Seek("=", 4)
		If rs.NoMatch Then
			abIncludeContaminantIfRegisteredForCurrentAnalysis = True
		Else
			abIncludeContaminantIfRegisteredForCurrentAnalysis = CBool(rs.Fields("Value").Value)
		End If
		
		rs.Seek("=", 5)
		If rs.NoMatch Then
			aclsPictureProperties.HelperDataAnalysisCircleRadius = 1
			
		Else
			aclsPictureProperties.HelperDataAnalysisCircleRadius = CDbl(rs.Fields("Value").Value)
			
		End If
		
		rs.Seek("=", 6)
		If rs.NoMatch Then
			aclsPictureProperties.SemivariogramCircleRadius = 1
			
		Else
			aclsPictureProperties.SemivariogramCircleRadius = CDbl(rs.Fields("Value").Value)
			
		End If
		
		rs.Seek("=", 7)
		If rs.NoMatch Then
			aclsPictureProperties.UpdateMapWhenDrawingShapes = False
			
		Else
			
			aclsPictureProperties.UpdateMapWhenDrawingShapes = CBool(rs.Fields("Value").Value)
			
		End If
		
		rs.Close()
		
	End Sub
	
	''' <summary>
	''' Copies keys 1 to 24 of "Number Format Table" into elements 1 to 24 of the caller's array.
	''' Element 0 is left alone, and the array must already reach index 24. Every key must exist,
	''' because there is no NoMatch check.
	''' </summary>
	Public Sub ReadNumberFormatTable(ByRef adbSADAFile As DAO.Database, ByRef asFormatStatisticalNumbers() As String)
		
		Dim i As Integer
		Dim lRowsRequestedToBeAddedByUser As Integer
		Dim sIncludeID As String
		Dim lInputIndex As Integer
		Dim lID As Integer
		Dim lTotalContaminantNumber As Integer
		Dim lRowCount As Integer
		Dim s As String
		Dim sName As String
		Dim sColName As String
		Dim SADAConstants As New clsSADAConstants
		
		
		Dim rs As DAO.Recordset
		
		rs = adbSADAFile.OpenRecordset("Number Format Table")
		
		rs.Index = "TableIndexer"
		
		For i = 1 To 24
			rs.Seek("=", i)
			asFormatStatisticalNumbers(i) = CStr(rs.Fields("Statistical Formats").Value)
		Next i
		
		rs.Close()
		
		SADAConstants = Nothing
		
	End Sub
	
	
	''' <summary>
	''' Fills aGrid with one row per included contaminant and included location pair that has a
	''' matching record. A record whose DuplicateID is 0 is copied as is. A duplicate group becomes
	''' a blue "*****" row that shows only the name, the coordinates, the log flag and the value
	''' chosen for the group. abOk becomes True only when every contaminant has been processed, so
	''' cancelling leaves it False.
	''' </summary>
	Public Sub ShowPooledInformationInAGrid(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abThreeDimensional As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef abIncludeID() As Boolean, ByRef alChemicalIDByRow() As Integer, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef asContaminantNames() As String, ByRef aGrid As AxBeeGrid10.AxSGGrid, ByRef abOk As Boolean)
		
		
		Dim lTotalNonDuplicateCount As Integer
		Dim lGridRowCount As Integer
		Dim lColumnIndex As Integer
		Dim lContaminantIndex As Integer
		Dim lIDIndex As Integer
		Dim sFilter As String
		Dim sWhereClauseForDataQuery As String
		Dim lFinalID As Integer
		Dim lNumberOfContaminants As Integer
		Dim lNumberOfIncludedContaminants As Integer
		Dim lNumberOfIDs As Integer
		Dim lObservation As Integer
		Dim lDuplicatesCount As Integer
		Dim lSetOfDuplicatesCounter As Integer
		Dim lTotalNumberProcessed As Integer
		Dim bFirstMatchWasFoundBetweenAChemAndID As Boolean
		Dim lNonDetectsOption As Integer
		Dim iDxTotalNumberProcessed As Integer
		Dim dXSumX As Double
		Dim dN As Double
		Dim dSumX As Double
		Dim dXSumX2 As Double
		Dim sUnits As String
		Dim bLog As Boolean
		Dim iUC As Integer
		Dim TotalNumberOfColumnsMinusClassificationColumn As Integer
		Dim numID As Integer
		Dim numRows As Integer
		Dim bContinue As Boolean
		Dim sFinalFilter As String
		Dim vChemID As Object
		Dim rsSADAData As DAO.Recordset
		Dim rsFinalData As DAO.Recordset
		Dim SADAConstants As New clsSADAConstants
		Dim frmProgress As frmSingleProgress
		
		Dim iNumDecimals As Integer
		
		Dim sTemp As String
		Dim iCol As Integer
		
		Dim numReturnedRecords As Integer
		
		Dim dY As Double
		Dim dX As Double
		
		Dim iRecordCount As Integer
		Dim iReturnCode As Integer
		
		Dim iColumnIndex As Integer
		Dim datagrid_columnIndex As Integer
		Dim dblProgressionXCount As Double
		
		Dim arFieldValue() As String
		Dim sModID As String
		
		Dim dblTPL As Double
		
		Dim dblTemp As Double
		
		Dim progress_status As String
		
		abOk = False
		
		' Read once here and passed to every duplicate-value calculation below.
		lNonDetectsOption = NonDetectsOption(aclsDataQueryTools.SADAFile)
		
		' Starting at -1 makes the first matched row land at index 0 of both the grid array and
		' alChemicalIDByRow.
		lTotalNumberProcessed = -1
		' UBound is used as a count, so IDs run from 1 to UBound and element 0 is ignored. If no
		' array was passed, there are no IDs and no rows are added.
		If Not abIncludeID Is Nothing Then
			lNumberOfIDs = UBound(abIncludeID)
		Else
			lNumberOfIDs = 0
		End If
		lNumberOfContaminants = aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId)
		
		For lContaminantIndex = 1 To lNumberOfContaminants
			' abContaminantIsIncluded is indexed by the contaminant number taken from
			' MediaTypeContaminantArray, not by the position within the media.
			If abContaminantIsIncluded(aclsDataQueryTools.MediaTypeContaminantArray(aclsDataQueryTools.MediaData.MediaId, lContaminantIndex)) Then
				lNumberOfIncludedContaminants = lNumberOfIncludedContaminants + 1
			End If
		Next lContaminantIndex
		
		
		For lIDIndex = 1 To lNumberOfIDs
			If abIncludeID(lIDIndex) Then
				numRows = numRows + 1
			End If
		Next lIDIndex
		
		' This is the most rows possible, because each contaminant and ID pair adds at most one
		' row. For example, 10 included IDs and 3 included contaminants give 30, so
		' alChemicalIDByRow spans 0 to 30.
		numRows = numRows * lNumberOfIncludedContaminants
		
		ReDim alChemicalIDByRow(numRows)
		
		' Opened only to read field names: field i-1 captions grid column i. This is the same
		' offset used when values are copied.
		rsSADAData = aclsDataQueryTools.SADAFile.OpenRecordset("Selected Data")
		
		aGrid.DataColCount = aclsDataQueryTools.TotalNumberOfImportcolumns
		
		For iColumnIndex = 1 To aclsDataQueryTools.TotalNumberOfImportcolumns
			aGrid.Columns(iColumnIndex).Caption = rsSADAData.Fields(iColumnIndex - 1).Name
		Next iColumnIndex
		
		' Clears the grid, which then grows by one row per match.
		aGrid.DataRowCount = 0
		
		rsSADAData.Close()
		
		frmProgress = New frmSingleProgress
		
		frmProgress.Text = "Loading"
		
		' The progress maximum counts every contaminant of the media, including the ones that are
		' skipped.
		Call frmProgress.ShowTheForm("Loading values...", 0, lNumberOfContaminants, "", False)
		
		aGrid.DataColCount = aclsDataQueryTools.TotalNumberOfImportcolumns
		
		For iDxTotalNumberProcessed = 1 To lNumberOfContaminants
			
			Call frmProgress.UpdateTheForm("Loading values...", iDxTotalNumberProcessed, "")
			
			System.Windows.Forms.Application.DoEvents()
			
			' A cancel exits with abOk still False and leaves any rows already added in the grid.
			If frmProgress.ProcessWasCanceled Then
				
				abOk = False
				
				frmProgress.Close()
				
				Exit Sub
				
			End If
			
			lContaminantIndex = aclsDataQueryTools.MediaTypeContaminantArray(aclsDataQueryTools.MediaData.MediaId, iDxTotalNumberProcessed)
			If abContaminantIsIncluded(lContaminantIndex) Then
				
				If iDxTotalNumberProcessed Mod 5 = 0 Then Call frmProgress.UpdateTheForm("Loading values ... ", iDxTotalNumberProcessed, "")
				
				System.Windows.Forms.Application.DoEvents()
				
				If frmProgress.ProcessWasCanceled Then
					Call frmProgress.UnloadTheForm()
					Exit Sub
				End If
				
				
				' QueryAllFields supplies rsSADAData for this contaminant. It is closed at the end
				' of each contaminant's pass.
				Call QueryAllFields(aclsDataQueryTools, lContaminantIndex, rsSADAData, False)
				
				numRows = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rsSADAData)
				
				' A contaminant with no records adds no rows.
				If numRows > 0 Then
					
					bFirstMatchWasFoundBetweenAChemAndID = False
					
					For lIDIndex = 1 To lNumberOfIDs
						
						If abIncludeID(lIDIndex) Then
							
							bFirstMatchWasFoundBetweenAChemAndID = False
							
							rsSADAData.MoveFirst()
							
							If abThreeDimensional Then
								
								' Locations are matched by exact equality of the coordinate text,
								' with Z included only in three dimensions. For example, X 100.5
								' and Y 20 give "[xcol] = 100.5 AND [ycol] = 20 ", where each
								' column name comes from PrimaryDataColumn through ColumnNames.
								sFilter = "[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)) & "] = " & CStr(adX(lIDIndex)) & " AND [" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)) & "] = " & CStr(adY(lIDIndex)) & " AND [" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(4)) & "] = " & CStr(adZ(lIDIndex))
								
							Else
								
								sFilter = "[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(2)) & "] = " & CStr(adX(lIDIndex)) & " AND [" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(3)) & "] = " & CStr(adY(lIDIndex)) & " "
								
							End If
							' Only the first matching record is used. An ID with no record for
							' this contaminant adds no row.
							rsSADAData.FindFirst(sFilter)
							bFirstMatchWasFoundBetweenAChemAndID = Not rsSADAData.NoMatch
							If bFirstMatchWasFoundBetweenAChemAndID Then
								
								lTotalNumberProcessed = lTotalNumberProcessed + 1
								
								aGrid.DataRowCount = aGrid.DataRowCount + 1
								
								
								' 0 marks a single record; any other value identifies the
								' duplicate group that the record belongs to.
								lFinalID = CInt(rsSADAData.Fields("DuplicateID").Value)
								
								' Records which contaminant produced each row, so callers can map
								' rows back to contaminants.
								alChemicalIDByRow(lTotalNumberProcessed) = lContaminantIndex
								
								If lFinalID = 0 Then
									
									'Is NOT a duplicate; add to grid.
									
									For lColumnIndex = 1 To aclsDataQueryTools.TotalNumberOfImportcolumns
										
										aGrid.Array.Value(lTotalNumberProcessed, lColumnIndex - 1) = rsSADAData.Fields(lColumnIndex - 1).Value
										
									Next lColumnIndex
									
								Else
									
									' The contaminant's WHERE clause, narrowed to this
									' DuplicateID, selects every record in the group.
									' DetermineDuplicateDataToUse reduces those records according
									' to the reduction option. CalculateValueToUseForDuplicates
									' then returns the value to show in dblTemp and the log flag
									' in bLog.
									Call ConstructWHEREClauseForDataQuery(aclsDataQueryTools, lContaminantIndex, sWhereClauseForDataQuery)

                                    sWhereClauseForDataQuery = sWhereClauseForDataQuery & " AND DuplicateID = " & CStr(lFinalID)
                                    ' Stored per grid row so the row can later be tied back to its
                                    ' duplicate group.
                                    aclsDataQueryTools.DuplicatesData.DuplicateID(lTotalNumberProcessed) = lFinalID

                                    Call frmProgress.UpdateTheForm("Loading values...", iDxTotalNumberProcessed, "Resolving duplicates")

                                    Call DetermineDuplicateDataToUse(aclsDataQueryTools, sWhereClauseForDataQuery, aclsDataQueryTools.DuplicatesData.DuplicateReductionOption, lFinalID, lSetOfDuplicatesCounter, rsFinalData)

                                    Call CalculateValueToUseForDuplicates(aclsDataQueryTools, rsFinalData, aclsDataQueryTools.DuplicatesData.ValueOption, lNonDetectsOption, sModID, dY, dX, dblTPL, dblTemp, progress_status, bLog, SADAConstants)
                                    rsFinalData.Close()
									
									For lColumnIndex = 1 To aclsDataQueryTools.TotalNumberOfImportcolumns
										
										' Stars fill every column that has no single source value.
										' Note that CellAt addresses the same row one index higher
										' than Array.Value.
										aGrid.Array.Value(lTotalNumberProcessed, lColumnIndex - 1) = "*****"

                                        aGrid.CellAt(lTotalNumberProcessed + 1, lColumnIndex - 1).Style.ForeColor = System.Convert.ToUInt32(RGB(0, 0, 255))

                                    Next lColumnIndex
									
                                    ' PrimaryDataColumn holds 1-based column numbers, hence the
                                    ' -1. Entry 6 is optional, and -1 means no such column exists.
                                    ' adZ is written even in two-dimensional mode, so it needs an
                                    ' element for every ID.
                                    aGrid.Array.Value(lTotalNumberProcessed, aclsDataQueryTools.PrimaryDataColumn(0) - 1) = asContaminantNames(lContaminantIndex)
                                    aGrid.Array.Value(lTotalNumberProcessed, aclsDataQueryTools.PrimaryDataColumn(2) - 1) = adX(lIDIndex)
                                    aGrid.Array.Value(lTotalNumberProcessed, aclsDataQueryTools.PrimaryDataColumn(3) - 1) = adY(lIDIndex)
                                    If aclsDataQueryTools.PrimaryDataColumn(6) <> -1 Then aGrid.Array.Value(lTotalNumberProcessed, aclsDataQueryTools.PrimaryDataColumn(6) - 1) = bLog
                                    aGrid.Array.Value(lTotalNumberProcessed, aclsDataQueryTools.PrimaryDataColumn(4) - 1) = adZ(lIDIndex)
                                    aGrid.Array.Value(lTotalNumberProcessed, aclsDataQueryTools.PrimaryDataColumn(5) - 1) = dblTemp
								End If
							End If
						End If
					Next lIDIndex
				End If
				rsSADAData.Close()
			End If
		Next iDxTotalNumberProcessed
		
		Call frmProgress.UnloadTheForm()
		
		abOk = True
		
		SADAConstants = Nothing
		
	End Sub
	
	''' <summary>
	''' Returns key 1 of "NonDetect Option" as an integer. The row must exist, because there is no
	''' NoMatch check.
	''' </summary>
	Public Function NonDetectsOption(ByRef adbSADAFile As DAO.Database) As Integer
		
		Dim rs As DAO.Recordset
		
		rs = adbSADAFile.OpenRecordset("NonDetect Option")
		
		rs.Index = "TableIndexer"
		
		rs.Seek("=", 1)
		NonDetectsOption = CInt(rs.Fields("Value").Value)
		
		rs.Close()
		
	End Function
	
	
	''' <summary>
	''' Copies keys 1 to NumberOfContaminants + 13 of "Data Summary" into the parallel arrays of
	''' aclsDataQueryTools, which must reach that bound. Null flags default to included True,
	''' deleted False and log-transformed False. DataSubType, DataType, MediaType and both warning
	''' fields have no null guard.
	''' </summary>
	Public Sub ReadDataSummary(ByRef aclsDataQueryTools As clsDataQueryTools)
		
		Dim iLastCol As Integer
		
		Dim rs As DAO.Recordset
		
		Dim indexD As Integer
		
		rs = aclsDataQueryTools.SADAFile.OpenRecordset("Data Summary")
		
		rs.Index = "TableIndexer"
		
		For indexD = 1 To aclsDataQueryTools.NumberOfContaminants + 13
			
			rs.Seek("=", indexD)
			
			aclsDataQueryTools.ContaminantNames(indexD) = CStr(rs.Fields("Name").Value)
			
			' A CAS number is copied only when it is neither null nor empty; otherwise the array
			' element keeps whatever it held.
			If Not IsDBNull(rs.Fields("CASnumber").Value) Then
				If rs.Fields("CASNumber").Value <> "" Then aclsDataQueryTools.CASNumbers(indexD) = CStr(rs.Fields("CASNumber").Value)
			End If
			
			If Not IsDBNull(rs.Fields("ContaminantIsIncluded").Value) Then aclsDataQueryTools.ContaminantMayBeIncluded(indexD) = CBool(rs.Fields("ContaminantIsIncluded").Value) Else aclsDataQueryTools.ContaminantMayBeIncluded(indexD) = True
			
			If Not IsDBNull(rs.Fields("Deleted").Value) Then aclsDataQueryTools.ContaminantIsDeleted(indexD) = CBool(rs.Fields("Deleted").Value) Else aclsDataQueryTools.ContaminantIsDeleted(indexD) = False
			
			If Not IsDBNull(rs.Fields("Log Transformed").Value) Then aclsDataQueryTools.LogTransformed(indexD) = CBool(rs.Fields("Log Transformed").Value) Else aclsDataQueryTools.LogTransformed(indexD) = False
			
			aclsDataQueryTools.DataSubTypes(indexD) = CInt(rs.Fields("DataSubType").Value)
			
			aclsDataQueryTools.DataTypes(indexD) = CInt(rs.Fields("DataType").Value)
			
			aclsDataQueryTools.MediaType(indexD) = CInt(rs.Fields("MediaType").Value)
			
			aclsDataQueryTools.WarnUserAboutDepths(indexD) = CBool(rs.Fields("WarnUserAboutDepth").Value)
			
			aclsDataQueryTools.WarnUserAboutExtent(indexD) = CBool(rs.Fields("WarnUserAboutExtent").Value)
			
		Next indexD
		
		rs.Close()
		
	End Sub
	
	
	''' <summary>
	''' For each new contaminant, scans the old ones in the same media and stops at the first old
	''' one with an identical name. The score is 2 when both CAS numbers match or either is blank,
	''' and 1 when both are present but differ. When nothing matches, both outputs are 0. For
	''' example, new "Lead" with CAS A against old #3 "Lead" with CAS B gives result 1 and
	''' recommendation 3.
	''' </summary>
	Public Sub SmartMatchNewContaminantNamesToOldContaminantNames(ByRef asOldNames() As String, ByRef asOldCASNumbers() As String, ByRef alOldNamesMediaId() As Integer, ByRef asNewNames() As String, ByRef asNewCASNumbers() As String, ByRef alNewNamesMediaID() As Integer, ByRef alSmartMatchRecommendations() As Integer, ByRef alSmartMatchResults() As Integer)
		
		Dim iMatchIndex As Integer
		Dim iDNewContaminantIndex As Integer
		Dim iNumberOfNewcontaminants As Integer
		Dim iNumberOfOldContaminantNames As Integer
		Dim iValueForMatchIndex As Integer
		Dim iRecommendationForMatchIndex As Integer
		Dim iDOldContaminantIndex As Integer
		
        iNumberOfNewcontaminants = UBound(asNewNames)
        ' With no old list, the inner loop never runs and every new contaminant gets 0.
        If Not asOldNames Is Nothing Then iNumberOfOldContaminantNames = UBound(asOldNames)

		For iDNewContaminantIndex = 1 To iNumberOfNewcontaminants

			iValueForMatchIndex = 0
			iRecommendationForMatchIndex = 0
			
			For iDOldContaminantIndex = 1 To iNumberOfOldContaminantNames
				
				If alOldNamesMediaId(iDOldContaminantIndex) = alNewNamesMediaID(iDNewContaminantIndex) Then
					
					' When both CAS numbers are present but the names differ, neither test below
					' succeeds, so equal CAS numbers alone never count as a match.
					If asNewCASNumbers(iDNewContaminantIndex) <> "" And asOldCASNumbers(iDOldContaminantIndex) <> "" Then
						
						If asNewCASNumbers(iDNewContaminantIndex) = asOldCASNumbers(iDOldContaminantIndex) Then
							
							If asNewNames(iDNewContaminantIndex) = asOldNames(iDOldContaminantIndex) Then
								
								iValueForMatchIndex = 2
								iRecommendationForMatchIndex = iDOldContaminantIndex
								
								Exit For
								
							End If
							
						End If
						
						If asNewCASNumbers(iDNewContaminantIndex) <> asOldCASNumbers(iDOldContaminantIndex) Then
							
							If asNewNames(iDNewContaminantIndex) = asOldNames(iDOldContaminantIndex) Then
								
								iValueForMatchIndex = 1
								iRecommendationForMatchIndex = iDOldContaminantIndex
								
								Exit For
								
							End If
							
						End If
					Else
						
						If asNewNames(iDNewContaminantIndex) = asOldNames(iDOldContaminantIndex) Then
							
							iRecommendationForMatchIndex = iDOldContaminantIndex
							iValueForMatchIndex = 2
							Exit For
							
						End If
					End If
				End If
			Next iDOldContaminantIndex
			
			alSmartMatchRecommendations(iDNewContaminantIndex) = iRecommendationForMatchIndex
			alSmartMatchResults(iDNewContaminantIndex) = iValueForMatchIndex
			
		Next iDNewContaminantIndex
		
	End Sub
	
	''' <summary>
	''' Works one media (1 to 13) at a time, but only for media available in both sets. Each media's
	''' old and new contaminants are renumbered into local lists, smart-match recommendations are
	''' converted to those local numbers, and MatchUpContaminantSets decides. Its local answers are
	''' then mapped back into alNewToOldMatchIds by global new index. A failed match for any media
	''' sets abOk False and returns at once.
	''' </summary>
	Public Sub TryToMatchNewContaminantsToOldContaminants(ByRef asOldNames() As String, ByRef abOldCasNumbersAreAvailable As Boolean, ByRef asOldCASNumbers() As String, ByRef alOldMediaIds() As Integer, ByRef aclsOldMedia As clsMediaData, ByRef asNewNames() As String, ByRef abNewCASNumbersAreAvailable As Boolean, ByRef asNewCASNumbers() As String, ByRef alNewMediaIDs() As Integer, ByRef aclsNewMedia As clsMediaData, ByRef alNewToOldMatchIds() As Integer, ByRef abOk As Boolean)
		
		Dim iMatchIndex As Integer
		Dim iNewCounter As Integer
		Dim iOldCounter As Integer
		Dim abOkayToMatch As Boolean
		Dim abCoincides() As Boolean
		Dim asMediaName As String
		
        Dim iNumberOfNewRecords As Integer
        Dim iNumberOfOldRecords As Integer
        Dim iMediaIndex As Integer
        Dim iNumberOfOldMediaRecords As Integer
        Dim iNumberOfNewMediaRecords As Integer
        Dim sNewNames() As String
        Dim sNewCas() As String
        Dim alNewMatchIDs() As Integer
        Dim alFoundToOldMatchIDs() As Integer
        Dim alOldIDsByMediaID() As Integer
        Dim alNewIDsByMediaID() As Integer
        Dim sOldCAS() As String
        Dim sOldNames() As String
        Dim alOldMatch() As Integer
        Dim alNewMatch() As Integer
        Dim alOldIDs() As Integer
        Dim alNewIDs() As Integer
        Dim sProblemNewNames() As String
        Dim sProblemNewCas() As String
        Dim alProblemNewToOldMatchIds() As Integer
        Dim clsMediaTypes As New clsMediaTypes
        Dim iNMatchIndex As Integer
        Dim iOMatchIndex As Integer
        Dim sMatchCaption As String
        Dim abMatch() As Boolean
        Dim bMatchSuccess As Boolean
        Dim lCounter As Integer
        Dim iMatches As Integer
        Dim iMisses As Integer
        Dim iMediaNewToOldMatches As Integer
        Dim alOldToNewMatchIDs() As Integer
        Dim alNewPassedMediaIDs() As Integer
        Dim alOldPassedMediaIDs() As Integer
        Dim alSmartMatchRecommendations() As Integer
        Dim alSmartMatchResults() As Integer

        iNumberOfNewRecords = UBound(asNewNames)
        ' Sized to the new count, with element 0 unused, matching the 1-based loops in SmartMatch.
        ReDim alSmartMatchRecommendations(iNumberOfNewRecords)
        ReDim alSmartMatchResults(iNumberOfNewRecords)

        Call SmartMatchNewContaminantNamesToOldContaminantNames(asOldNames, asOldCASNumbers, alOldMediaIds, asNewNames, asNewCASNumbers, alNewMediaIDs, alSmartMatchRecommendations, alSmartMatchResults)

        ReDim alNewToOldMatchIds(iNumberOfNewRecords)

        If Not asOldNames Is Nothing Then iNumberOfOldRecords = UBound(asOldNames)

        ' Maps each global old index to its position within its media's list. Element 0 stays 0,
        ' so a "no match" recommendation of 0 translates to local 0.
        ReDim alOldIDsByMediaID(iNumberOfOldRecords)

        For iMediaIndex = 1 To 13
            If aclsNewMedia.MediaIsAvailable(iMediaIndex) And aclsOldMedia.MediaIsAvailable(iMediaIndex) Then

                iNumberOfNewMediaRecords = 0
                iNumberOfOldMediaRecords = 0

                ' The sProblemNew arrays receive the old contaminants of this media. alOldIDs
                ' records each one's global index.
                For iOMatchIndex = 1 To iNumberOfOldRecords
                    If alOldMediaIds(iOMatchIndex) = iMediaIndex Then

                        iNumberOfOldMediaRecords = iNumberOfOldMediaRecords + 1

                        ReDim Preserve sProblemNewNames(iNumberOfOldMediaRecords)
                        ReDim Preserve sProblemNewCas(iNumberOfOldMediaRecords)
                        ReDim Preserve alOldIDs(iNumberOfOldMediaRecords)

                        sProblemNewNames(iNumberOfOldMediaRecords) = asOldNames(iOMatchIndex)
                        sProblemNewCas(iNumberOfOldMediaRecords) = asOldCASNumbers(iOMatchIndex)
                        alOldIDs(iNumberOfOldMediaRecords) = iOMatchIndex
                        alOldIDsByMediaID(iOMatchIndex) = iNumberOfOldMediaRecords

                    End If
                Next iOMatchIndex

                For iNMatchIndex = 1 To iNumberOfNewRecords
                    If alNewMediaIDs(iNMatchIndex) = iMediaIndex Then

                        iNumberOfNewMediaRecords = iNumberOfNewMediaRecords + 1

                        ReDim Preserve sNewNames(iNumberOfNewMediaRecords)
                        ReDim Preserve sNewCas(iNumberOfNewMediaRecords)
                        ReDim Preserve alNewIDs(iNumberOfNewMediaRecords)
                        ReDim Preserve alOldMatch(iNumberOfNewMediaRecords)
                        ReDim Preserve alNewMatch(iNumberOfNewMediaRecords)

                        sNewNames(iNumberOfNewMediaRecords) = asNewNames(iNMatchIndex)
                        sNewCas(iNumberOfNewMediaRecords) = asNewCASNumbers(iNMatchIndex)
                        alNewIDs(iNumberOfNewMediaRecords) = iNMatchIndex
                        ' Converts the global recommendation to a local one. For example, if old
                        ' #7 is the second old contaminant of this media, a recommendation of 7
                        ' becomes 2.
                        alOldMatch(iNumberOfNewMediaRecords) = alOldIDsByMediaID(alSmartMatchRecommendations(iNMatchIndex))
                        alNewMatch(iNumberOfNewMediaRecords) = alSmartMatchResults(iNMatchIndex)

                    End If
                Next iNMatchIndex

                sMatchCaption = "Match New " & aclsOldMedia(iMediaIndex) & " Contaminants"

                Call MatchUpContaminantSets(sNewNames, sNewCas, sProblemNewNames, sProblemNewCas, alNewMatch, alOldMatch, abMatch, iMatches, alProblemNewToOldMatchIds, sMatchCaption, bMatchSuccess)

                If bMatchSuccess Then

                    For iNMatchIndex = 1 To iNumberOfNewMediaRecords
                        ' The returned local old position is turned back into a global old index.
                        ' Local 0 reads element 0 of alOldIDs, which is 0.
                        alNewToOldMatchIds(alNewIDs(iNMatchIndex)) = alOldIDs(alProblemNewToOldMatchIds(iNMatchIndex))
                    Next iNMatchIndex

                Else
                    abOk = False
                    Exit Sub
                End If
                ' Emptying the lists means the next media's ReDim Preserve starts fresh. Without
                ' this, a media with no records would still see the previous media's entries.
                Erase sNewNames
                Erase sNewCas
                Erase alNewIDs
                Erase sProblemNewNames
                Erase sProblemNewCas
                Erase alOldIDs

            End If
        Next iMediaIndex

    End Sub
End Module
