' Builds the DAO tables that a SADA database file needs, and fills the per-contaminant structures
' that the rest of the program reads. ConstructVariographyTables defines two tables, each keyed on
' a text "Key" field, with one field per cutoff set and direction. ConstructDataSummary creates
' and fills the "Data Summary" table. CollectDataPointers scans "Original Data" and records, for
' each contaminant, the TableIndexer values of its rows. LoadANewContaminant uses a chemical's
' type and subtype to decide whether to attach stored model results or to load its sample data
' into the information set. Contaminants are indexed from 1 throughout, and both the pointer array
' and the summary table reserve 13 slots beyond the contaminant count.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations
	
	''' <summary>
	''' Creates and appends "Variography Table" and "Variography Table Supplemental" to the given
	''' database. The first table gets 7 fixed fields plus 3 × 13 × 2 = 78 cutoff fields, 85 in all.
	''' The supplemental table gets the key plus 6 × 26 = 156 fields, 157 in all. There is no error
	''' handler, so any DAO error, such as a table name that already exists, goes to the caller.
	''' </summary>
	Public Sub ConstructVariographyTables(ByRef adbSADAFile As DAO.Database)
		
		'************************************************************
		'***
		'*** In this module:
		'***
		'***     ConstructVariographyTables()   - For a given Database,
		'***                                       Define the table definitions
		'***                                       Primary Data Object and the
		'***                                       Supplimental Data Objects
		'***
		'************************************************************
		'
		' Modified 6/17/2003
		'
		'************************************************************
		Dim lIndex1 As Integer
		Dim lIndex2 As Integer
		Dim lIndex3 As Integer
		Dim lIndex4 As Integer
		Dim lIndex5 As Integer
		Dim lIndex6 As Integer
		Dim lIndex7 As Integer
		Dim lIndex8 As Integer
		Dim lIndex9 As Integer
		Dim tdfNew As DAO.TableDef
		Dim fldLoop As DAO.Field
		Dim idxLoop As DAO.Index
		Dim lTempVariographySet As clsVariographySet '** used for getting Legend Cutoff number
		
		'*** Construct Variography Table
		
		tdfNew = adbSADAFile.CreateTableDef("Variography Table")
		
		'** We will need an object of clsVariographySet to use properties
		'** declared in that class
		lTempVariographySet = New clsVariographySet
		
		'** Set the simple fields
		fldLoop = tdfNew.CreateField("Key", DAO.DataTypeEnum.dbText)
		' A zero-length key is refused, so every stored row must carry a non-empty key for the
		' primary index.
		fldLoop.AllowZeroLength = False
		tdfNew.Fields.Append(fldLoop)
		
		'*** Start with the hardcoded fields
		
		fldLoop = tdfNew.CreateField("Primary Variable ID", DAO.DataTypeEnum.dbLong)
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("Secondary Variable ID", DAO.DataTypeEnum.dbLong)
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("Stored Result", DAO.DataTypeEnum.dbBoolean)
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("Stored Result ID", DAO.DataTypeEnum.dbText)
		' Zero-length is allowed here so that a row can be saved before any stored result has an
		' ID.
		fldLoop.AllowZeroLength = True
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("Stored Result Picture Type", DAO.DataTypeEnum.dbLong)
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("Spatial Tolerance", DAO.DataTypeEnum.dbDouble)
		tdfNew.Fields.Append(fldLoop)
		
		'*** Program needs space for 13 separate limits sets of upper and lower
		'*** Each set will be defined by a LowerLimit and UpperLimit
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				' The set number and direction are joined with no separator. Set 0, direction 1
				' gives "LagNumber_Cutoff_01", and set 12, direction 2 gives
				' "LagNumber_Cutoff_122". The names stay distinct because the direction is always
				' the single last digit.
				fldLoop = tdfNew.CreateField("LagNumber_Cutoff" & "_" & CStr(lIndex1) & CStr(lIndex2), DAO.DataTypeEnum.dbLong)
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				' Same 13 × 2 naming as the lag-number fields, but stored as Double values.
				fldLoop = tdfNew.CreateField("LagDistance_Cutoff" & "_" & CStr(lIndex1) & CStr(lIndex2), DAO.DataTypeEnum.dbDouble)
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				' A third block of 26 Double fields, using the same naming scheme.
				fldLoop = tdfNew.CreateField("LagTol_Cutoff" & "_" & CStr(lIndex1) & CStr(lIndex2), DAO.DataTypeEnum.dbDouble)
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		'*** Setup Primary Key Index
		
		idxLoop = tdfNew.CreateIndex("Key")
		idxLoop.Primary = True
		idxLoop.Unique = True
		' The field made here is not appended to the table. It only names the existing "Key"
		' column as the member of the index.
		fldLoop = tdfNew.CreateField("Key")
		idxLoop.Fields.Append(fldLoop)
		tdfNew.Indexes.Append(idxLoop)
		' The table only becomes part of the database when it is appended. Fields and index must
		' therefore all be defined before this call.
		adbSADAFile.TableDefs.Append(tdfNew)
		
		'*** Construct Variography Table - Supplemental
		
		tdfNew = adbSADAFile.CreateTableDef("Variography Table Supplemental")
		fldLoop = tdfNew.CreateField("Key", DAO.DataTypeEnum.dbText)
		fldLoop.AllowZeroLength = False
		tdfNew.Fields.Append(fldLoop)
		
		'*** Setup borders of 13 x 2 arrays (Angle1Direction1...Angle1Directionl)
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				' Unlike the first table, these names separate the set and direction explicitly,
				' e.g. "Angle_Cutoff3_Direction_2".
				fldLoop = tdfNew.CreateField("Angle_Cutoff" & CStr(lIndex1) & "_Direction_" & CStr(lIndex2), DAO.DataTypeEnum.dbDouble)
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				fldLoop = tdfNew.CreateField("Tolerance_Cutoff" & CStr(lIndex1) & "_Direction_" & CStr(lIndex2), DAO.DataTypeEnum.dbDouble)
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				fldLoop = tdfNew.CreateField("Bandwidth_Cutoff" & CStr(lIndex1) & "_Direction_" & CStr(lIndex2), DAO.DataTypeEnum.dbDouble)
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		'*** Angles in Z direction.
		'*** Angle, Tolerance and Bandwith in Z dimension
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				' The Z fields mirror the three horizontal blocks above, one field per set and
				' direction.
				fldLoop = tdfNew.CreateField("ZAngle_Cutoff" & CStr(lIndex1) & "_Direction_" & CStr(lIndex2), DAO.DataTypeEnum.dbDouble)
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				fldLoop = tdfNew.CreateField("ZTolerance_Cutoff" & CStr(lIndex1) & "_Direction_" & CStr(lIndex2), DAO.DataTypeEnum.dbDouble)
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				fldLoop = tdfNew.CreateField("ZBandwidth_Cutoff" & CStr(lIndex1) & "_Direction_" & CStr(lIndex2), DAO.DataTypeEnum.dbDouble)
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		'*** Must create a text field
		'*** for holding the final set of legend cutoffs
		'*** A final legend is not created until an automatic
		'*** variogram or a user variogram is calculated which
		'*** mean that we must have a slot for each cutoff set and direction
		
		For lIndex1 = 0 To 12
			For lIndex2 = 1 To 2
				' Text with zero-length allowed, so each of the 26 slots can exist empty until its
				' legend is filled in.
				fldLoop = tdfNew.CreateField("Legend_Cutoff" & CStr(lIndex1) & "_Direction_" & CStr(lIndex2), DAO.DataTypeEnum.dbText)
				fldLoop.AllowZeroLength = True
				tdfNew.Fields.Append(fldLoop)
			Next lIndex2
		Next lIndex1
		
		'*** Setup Primary Key Index
		
		idxLoop = tdfNew.CreateIndex("Key")
		idxLoop.Primary = True
		idxLoop.Unique = True
		' As in the first table, this only names the "Key" column for the primary index.
		fldLoop = tdfNew.CreateField("Key")
		idxLoop.Fields.Append(fldLoop)
		tdfNew.Indexes.Append(idxLoop)
		adbSADAFile.TableDefs.Append(tdfNew)
		
	End Sub
	
	''' <summary>
	''' Uses the chemical's type to decide what goes into aclsInformationSet. Type 1 attaches a
	''' model result. Types 0 and 2 load sample coordinates and values. Any other type loads nothing
	''' and only records the type fields. The ByRef outputs abThreeDimensional, alNumberOfNondetects
	''' and aclsDataExtent are only passed on to the loading calls when the type is 0 or 2.
	''' </summary>
	Public Sub LoadANewContaminant(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef abThreeDimensional As Boolean, ByRef alNumberOfNondetects As Integer, ByRef alAutoNumberDataIndex() As Integer, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet)
		
		'************************************************************
		'***
		'*** In this module:
		'***
		'***     LoadANewContaminant()
		'***
		'************************************************************
		Dim lDataSubtype, lDataType, lIndex1 As Integer
		Dim lNumberOfSamples As Integer
		Dim clsLocalInformationSet As clsInformationSet
		Dim lclsStandardSampleData As clsStandardSampleData
		Dim lclsSimpleSpatialModelResult As clsSimpleSpatialModelResult
		Dim lclsUserDefinedModels As clsUserDefinedModels
		Dim lclsSADAConstants As New clsSADAConstants
		
		'*** Establish the dimensionality of the data.
		
		abThreeDimensional = True
		
		'*** First load the types.
		
		lDataType = aclsDataQueryTools.DataTypes(alChemicalID)
		lDataSubtype = aclsDataQueryTools.DataSubTypes(alChemicalID)
		
		' Subtypes 10 and 11 are first read back from the SADA file and then attached. Subtypes 1,
		' 2 and 3 are attached as already stored, without recovery. Any other subtype of type 1
		' attaches nothing.
		If lDataType = 1 Then
			Select Case lDataSubtype
				Case 10
					With aclsStoredModelResults.SimpleSpatialModelResults(alChemicalID)
						.RecoverModelResults(aclsDataQueryTools.SADAFile)
					End With
					aclsInformationSet.SimpleSpatialModelResult = aclsStoredModelResults.SimpleSpatialModelResults(alChemicalID)
				Case 11
					With aclsStoredModelResults.ElevationModels(alChemicalID)
						.RecoverModelResults(aclsDataQueryTools.SADAFile)
					End With
					aclsInformationSet.ElevationModel = aclsStoredModelResults.ElevationModels(alChemicalID)
				Case 1, 2, 3
					aclsInformationSet.UserDefinedModel = aclsStoredModelResults.UserDefinedModels(alChemicalID)
			End Select
		End If
		
		'*** Next get the standard sample data for this contaminant.
		
		If (lDataType = 0) Or (lDataType = 2) Then
			lclsStandardSampleData = aclsInformationSet.StandardSampledData
			' The sample arrays of the information set's StandardSampledData are handed over
			' directly, so the loader fills that object in place. lNumberOfSamples comes back as
			' the count that sizes Include below.
			LoadJustTheData(aclsDataQueryTools, alChemicalID, alAutoNumberDataIndex, lclsStandardSampleData.Easting, lclsStandardSampleData.Northing, lclsStandardSampleData.Depth, lclsStandardSampleData.SampledValue, lclsStandardSampleData.Detected, lclsStandardSampleData.Label, lNumberOfSamples, abThreeDimensional, alNumberOfNondetects, "", False, False)
			' ReDim to lNumberOfSamples gives indices 0 to n, which leaves room for 1-based access
			' to the n samples.
			ReDim lclsStandardSampleData.Include(lNumberOfSamples)
			lclsStandardSampleData.NumberOfData = lNumberOfSamples
			' The True argument and the shared abThreeDimensional flag let the extent pass settle
			' the dimensionality. The result is then copied onto the sample data.
			DetermineDimensionAndExtent(lclsStandardSampleData.Easting, lclsStandardSampleData.Northing, lclsStandardSampleData.Depth, True, abThreeDimensional, aclsDataExtent)
			lclsStandardSampleData.ThreeDimensional = abThreeDimensional
			VB.Information.Err.Clear()
		End If
		
		'** Reestablish the field types.
		
		aclsInformationSet.DataSubtype = lDataSubtype
		aclsInformationSet.DataType = lDataType
		aclsInformationSet.ChemicalID = alChemicalID
		lclsSADAConstants = Nothing
		
	End Sub
	
	''' <summary>
	''' On entry alNumberOfPointers must hold, for each contaminant, at least as many rows as this
	''' scan will assign to it. It is used to size the pointer array, then reset and refilled with
	''' the real counts. The result is alContaminantPointers(c, 1..count) holding TableIndexer
	''' values. abOk is False on cancel or on any error.
	''' </summary>
	Public Sub CollectDataPointers(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef asContaminantNames() As String, ByRef alNumberOfColumns As Integer, ByRef alPrimaryDataColumn() As Integer, ByRef alMaximumNumberOfPointers As Integer, ByRef alNumberOfPointers() As Integer, ByRef alContaminantPointers(,) As Integer, ByRef aclsMediaData As clsMediaData, ByRef alMediaType() As Integer, ByRef abOk As Boolean)
		
		'************************************************************
		'***
		'*** In this module:
		'***
		'***    CollectDataPointers()
		'***
		'************************************************************
		Dim lMediaIndex As Integer
		Dim lChemicalIndex, lIndex2 As Integer
		Dim lNumberOfSamples, lNumberOfBoxes As Integer
		Dim lString As String
		Dim lCaption As String
		Dim lclsSADAConstants As New clsSADAConstants
		Dim lfrmSingleProgress As New frmSingleProgress
		Dim lrsTheResults As DAO.Recordset
		Dim lStep_Renamed, lActionInterval As Integer
		Dim lTemp As Double
		Dim lTempLimit As Double
		
		
		'** set error handler
		VB.Information.Err.Clear()
		On Error GoTo Error_Renamed
		
		lCaption = "SADA is now indexing your data set."
		lfrmSingleProgress.ShowTheForm("Indexing data values...", 0, 100, "SADA is now indexing your data set.", False)
		
		'*** Determine the largest number of pointers needed (to preset the size of the contaminant pointer variable).
		
		alMaximumNumberOfPointers = alNumberOfPointers(1)
		For lChemicalIndex = 1 To alNumberOfContaminants
			If alMaximumNumberOfPointers < alNumberOfPointers(lChemicalIndex) Then
				alMaximumNumberOfPointers = alNumberOfPointers(lChemicalIndex)
			End If
			' The counts are zeroed while being scanned because from here on they serve as running
			' fill positions.
			alNumberOfPointers(lChemicalIndex) = 0
		Next lChemicalIndex
		
		' Column 0 stays unused because each count is incremented before it is used as the column.
		' If a contaminant gets more matches than its incoming count allowed for, the store goes
		' out of range and the error handler ends the scan.
		ReDim alContaminantPointers(alNumberOfContaminants + 13, alMaximumNumberOfPointers)
		
		lrsTheResults = aWorkingBase.OpenRecordset("Original Data")
		lrsTheResults.Index = "TableIndexer"
		
		lNumberOfSamples = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrsTheResults)
		' The progress step is 5% of the row count. 1000 rows give 50. 10 rows give CInt(0.5) = 0
		' under VB's round-to-even, which is why the value passes through Max with 1 before it
		' becomes the Mod divisor below.
		lTempLimit = CInt(0.05 * lNumberOfSamples)
		lActionInterval = CInt(Max(1, lTempLimit))
		
		
		'** CAUTION Database index starts at 0 BUT OFFSET from field number is zero.
		'** so database field number n=0 has offset of 1.  Watch VB Indexing.
		
		lrsTheResults.MoveFirst()
		For lIndex2 = 1 To lNumberOfSamples
			'** Find out what contaminant it is.
			lString = CStr(lrsTheResults.Fields(alPrimaryDataColumn(0) - 1).Value)
			' The first name match wins. When a media column exists (alPrimaryDataColumn(7) is not
			' -1), a name match with the wrong media does not stop the search. A later contaminant
			' with the same name but a matching media type can still claim the row. Rows that
			' match nothing are not indexed.
			For lChemicalIndex = 1 To alNumberOfContaminants
				If (lString = asContaminantNames(lChemicalIndex)) Then
					If alPrimaryDataColumn(7) <> -1 Then
						'** Need to check Box and Media issues HERE
						If aclsMediaData.MediaString(alMediaType(lChemicalIndex)) = lrsTheResults.Fields(alPrimaryDataColumn(7) - 1).Value Then
							alNumberOfPointers(lChemicalIndex) = alNumberOfPointers(lChemicalIndex) + 1
							' The row's TableIndexer value is stored rather than its position, so
							' later code can seek the row through that index.
							alContaminantPointers(lChemicalIndex, alNumberOfPointers(lChemicalIndex)) = CInt(lrsTheResults.Fields("TableIndexer").Value)
							Exit For
						End If
					Else
						alNumberOfPointers(lChemicalIndex) = alNumberOfPointers(lChemicalIndex) + 1
						alContaminantPointers(lChemicalIndex, alNumberOfPointers(lChemicalIndex)) = CInt(lrsTheResults.Fields("TableIndexer").Value)
						Exit For
					End If
				End If
			Next lChemicalIndex
			If (lIndex2 Mod lActionInterval) = 0 Then
				lfrmSingleProgress.UpdateTheForm("Indexing data values...", CInt((CDbl(lIndex2) / CDbl(lNumberOfSamples)) * 100), lCaption)
				' DoEvents lets the progress form process a click on cancel between updates.
				' Without it, ProcessWasCanceled could not change during the loop.
				System.Windows.Forms.Application.DoEvents()
				If lfrmSingleProgress.ProcessWasCanceled Then
					' On cancel, alNumberOfPointers and alContaminantPointers are left partly
					' filled, and abOk tells the caller not to use them.
					abOk = False
					lfrmSingleProgress.Hide()
					lfrmSingleProgress.Dispose()
					lrsTheResults.Close()
					Exit Sub
				End If
			End If
			lrsTheResults.MoveNext()
		Next lIndex2
		lfrmSingleProgress.UpdateTheForm("Indexing data values (Finished).", 100, lCaption)
		abOk = True
		lfrmSingleProgress.Hide()
		lfrmSingleProgress.Dispose()
		lclsSADAConstants = Nothing
		lrsTheResults.Close()
		' Leaves before the handler label so that a normal run does not fall into the error path.
		Exit Sub
		
Error_Renamed: 
		lclsSADAConstants = Nothing
		lfrmSingleProgress.Hide()
		lfrmSingleProgress.Dispose()
		VB.Interaction.MsgBox("An error (" & Err.Description & ") occured while importing data from the external file.  Import terminating.")
		abOk = False
		' Resume Next guards the Close, since the recordset may never have been opened if the
		' error came from OpenRecordset.
		On Error Resume Next
		lrsTheResults.Close()
		
	End Sub
	
	''' <summary>
	''' Creates the "Data Summary" table in the SADA file and writes one row per index from 1 to
	''' NumberOfContaminants + 13, keyed by TableIndexer. The label and progress bar are optional
	''' and are updated only when supplied. abOk is set False first and True only at the end. The
	''' sub has no error handler, so a failure leaves abOk False and passes the error to the caller.
	''' </summary>
	Public Sub ConstructDataSummary(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abOk As Boolean, Optional ByRef aCreationLabel As System.Windows.Forms.Label = Nothing, Optional ByRef aCreationProgressBar As AxComctlLib.AxProgressBar = Nothing)
		
		'************************************************************
		'***
		'*** In this module:
		'***
		'***    ConstructDataSummary()
		'***
		'************************************************************
		Dim lChemicalIndex, lStep_Renamed As Integer
		Dim lString As String
		Dim lCollection As Collection
		Dim lclsMediaTypes As New clsMediaTypes
		Dim lrsTheSummary As DAO.Recordset
		Dim tdfNew As DAO.TableDef
		Dim fldLoop As DAO.Field
		Dim idxLoop As DAO.Index
		
		abOk = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		'*** Prepare the progress indicators.
		
		If Not (aCreationProgressBar Is Nothing) Then
			aCreationProgressBar.Min = 0
			aCreationProgressBar.Max = 100
			aCreationProgressBar.Value = 0
		End If
		If Not (aCreationLabel Is Nothing) Then
			aCreationLabel.Text = "Building data summary 0%"
			aCreationLabel.Refresh()
		End If
		
		tdfNew = aclsDataQueryTools.SADAFile.CreateTableDef("Data Summary")
		
		fldLoop = tdfNew.CreateField("Name", DAO.DataTypeEnum.dbText)
		fldLoop.AllowZeroLength = True
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("CASNumber", DAO.DataTypeEnum.dbText)
		fldLoop.AllowZeroLength = True
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("ContaminantIsIncluded", DAO.DataTypeEnum.dbText)
		fldLoop.AllowZeroLength = True
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("Deleted", DAO.DataTypeEnum.dbBoolean)
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("Log Transformed", DAO.DataTypeEnum.dbText)
		fldLoop.AllowZeroLength = True
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("MediaType", DAO.DataTypeEnum.dbText)
		fldLoop.AllowZeroLength = True
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("DataType", DAO.DataTypeEnum.dbLong)
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("DataSubType", DAO.DataTypeEnum.dbLong)
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("WarnUserAboutDepth", DAO.DataTypeEnum.dbBoolean)
		tdfNew.Fields.Append(fldLoop)
		
		fldLoop = tdfNew.CreateField("WarnUserAboutExtent", DAO.DataTypeEnum.dbBoolean)
		tdfNew.Fields.Append(fldLoop)
		
		
		' TableIndexer is both the row number written below and the primary key, so each index
		' from 1 upward must occur once.
		fldLoop = tdfNew.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
		tdfNew.Fields.Append(fldLoop)
		
		idxLoop = tdfNew.CreateIndex("TableIndexer")
		idxLoop.Primary = True
		idxLoop.Unique = True
		fldLoop = tdfNew.CreateField("TableIndexer")
		idxLoop.Fields.Append(fldLoop)
		tdfNew.Indexes.Append(idxLoop)
		aclsDataQueryTools.SADAFile.TableDefs.Append(tdfNew)
		
		lrsTheSummary = aclsDataQueryTools.SADAFile.OpenRecordset("Data Summary", DAO.RecordsetTypeEnum.dbOpenDynaset)
		
		For lChemicalIndex = 1 To aclsDataQueryTools.NumberOfContaminants + 13
			lrsTheSummary.AddNew()
			lrsTheSummary.Fields("Name").Value = aclsDataQueryTools.ContaminantNames(lChemicalIndex)
			lrsTheSummary.Fields("CASNumber").Value = aclsDataQueryTools.CASNumbers(lChemicalIndex)
			lrsTheSummary.Fields("TableIndexer").Value = lChemicalIndex
			' "Log Transformed" is a text field, so the numeric 0 is stored as text.
			lrsTheSummary.Fields("Log Transformed").Value = 0
			lrsTheSummary.Fields("MediaType").Value = aclsDataQueryTools.MediaType(lChemicalIndex)
			lrsTheSummary.Fields("DataType").Value = aclsDataQueryTools.DataTypes(lChemicalIndex)
			lrsTheSummary.Fields("DataSubType").Value = aclsDataQueryTools.DataSubTypes(lChemicalIndex)
			lrsTheSummary.Fields("Deleted").Value = aclsDataQueryTools.ContaminantIsDeleted(lChemicalIndex)
			' DAO looks up field names without regard to case, so this reaches the
			' "ContaminantIsIncluded" field defined above.
			lrsTheSummary.Fields("ContaminantisIncluded").Value = True
			
			'--The next two data subfields, WarnUserAboutDepth and WarnUserAboutExtent,
			'-- are set ONCE when the data set is created.  These values provide a
			'-- summary of the structure of the data set.  Data Design depth/lateral extent selection
			'-- is decided by the user on each variable to be modeled.
			'--
			lrsTheSummary.Fields("WarnUserAboutDepth").Value = True
			lrsTheSummary.Fields("WarnUserAboutExtent").Value = True
			
			lrsTheSummary.Update(, False)
			If Not (aCreationProgressBar Is Nothing) Then
				' The percentage is the row index over the total row count. With 7 contaminants
				' there are 20 rows, so row 5 shows 25.
				aCreationProgressBar.Value = CSng(CDbl(lChemicalIndex) / (aclsDataQueryTools.NumberOfContaminants + 13) * 100)
			End If
			If Not (aCreationLabel Is Nothing) Then
				' The "###" format rounds to a whole number. Row 1 of 3 gives 33.33, which shows
				' as "33%".
				aCreationLabel.Text = "Building data summary " & Format(CDbl(lChemicalIndex) / (aclsDataQueryTools.NumberOfContaminants + 13) * 100, "###") & "%"
				aCreationLabel.Refresh()
			End If
		Next lChemicalIndex
		' The recordset is closed before the final "Finished" state is shown, so the rows have
		' already been written when abOk becomes True.
		lrsTheSummary.Close()
		
		If Not (aCreationProgressBar Is Nothing) Then
			aCreationProgressBar.Value = 100
		End If
		If Not (aCreationLabel Is Nothing) Then
			aCreationLabel.Text = "Finished"
			aCreationLabel.Refresh()
		End If
		
		abOk = True
		
	End Sub
	
End Module
