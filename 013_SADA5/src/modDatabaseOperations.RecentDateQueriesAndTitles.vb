' Small DAO tables in a project database are saved and restored here: the included contaminants,
' the non-detect option, recent date queries, legend keys and title formats. The remaining helpers
' work without the database: they compute spatial extents, split a version string, convert a
' numeric format and build a keyed collection of titles. Writers delete and rebuild a table whose
' primary index is a long key, then fill it with rows keyed 1, 2, 3 and so on. Readers open the
' table, set the "TableIndexer" index and Seek each key in turn. Arrays passed in are 1-based, and
' element 0 is never read or written.
Option Strict Off
Option Explicit On

Imports DAO

Partial Module modDatabaseOperations
	
	''' <summary>
	''' Rebuilds the table from the caller's flags, writing one row per array position from 1 to the
	''' upper bound, with ChemicalID set to that position.
	''' </summary>
	Public Sub UpdateContaminantsCurrentlySelectedTable(ByRef adbSADAFile As DAO.Database, ByRef abContaminantIsIncluded() As Boolean)
		
		Dim i As Integer
		Dim ltdfTableDefinition As DAO.TableDef
		Dim ldbfDatabaseField As DAO.Field
		Dim ldbiDatabaseIndex As DAO.Index
		Dim lrsRecordSet As DAO.Recordset
		Dim llNumberOfContaminants As Integer
		
		
		llNumberOfContaminants = UBound(abContaminantIsIncluded)
		
		' A missing table on the first run is not an error, because of this statement. It stays in
		' force for the whole routine, and no status is returned to the caller.
		On Error Resume Next
		
		adbSADAFile.TableDefs.Delete("Contaminants Currently Included")
		
		' Refreshing makes the collection reflect the deletion before a table with the same name
		' is appended again.
		adbSADAFile.TableDefs.Refresh()
		
		
		ltdfTableDefinition = adbSADAFile.CreateTableDef("Contaminants Currently Included")
		
		ldbfDatabaseField = ltdfTableDefinition.CreateField("Included", VariantType.Integer)
		ltdfTableDefinition.Fields.Append(ldbfDatabaseField)
		
		ldbfDatabaseField = ltdfTableDefinition.CreateField("ChemicalID", DAO.DataTypeEnum.dbLong)
		ltdfTableDefinition.Fields.Append(ldbfDatabaseField)
		
		ldbiDatabaseIndex = ltdfTableDefinition.CreateIndex("ChemicalID")
		
		ldbiDatabaseIndex.Primary = True
		ldbiDatabaseIndex.Unique = True
		' A field created by name only, and appended to the index, ties the primary key to the
		' ChemicalID column defined above.
		ldbfDatabaseField = ltdfTableDefinition.CreateField("ChemicalID")
		ldbiDatabaseIndex.Fields.Append(ldbfDatabaseField)
		
		ltdfTableDefinition.Indexes.Append(ldbiDatabaseIndex)
		
		adbSADAFile.TableDefs.Append(ltdfTableDefinition)
		
		ltdfTableDefinition = Nothing
		
		lrsRecordSet = adbSADAFile.OpenRecordset("Contaminants Currently Included")
		
		For i = 1 To llNumberOfContaminants
			lrsRecordSet.AddNew()
			' CInt of a Boolean gives -1 for True and 0 for False. So flags (unused, True, False)
			' produce the rows (-1, 1) and (0, 2).
			lrsRecordSet.Fields("Included").Value = CInt(abContaminantIsIncluded(i))
			lrsRecordSet.Fields("ChemicalID").Value = i
			lrsRecordSet.Update()
		Next i
		
		lrsRecordSet.Close()
		
		lrsRecordSet = Nothing
		
	End Sub
	
	''' <summary>
	''' Overwrites the value in the row whose key is 1. There is no error handling here, so a
	''' missing table or row raises to the caller; when Seek finds nothing, Edit has no current
	''' record.
	''' </summary>
	Public Sub UpdateNonDetectsOption(ByRef adbSADAFile As DAO.Database, ByRef alNonDetectsOption As Integer)
		Dim lrsRecordSet As DAO.Recordset
		
		lrsRecordSet = adbSADAFile.OpenRecordset("NonDetect Option")
		lrsRecordSet.Index = "TableIndexer"
		lrsRecordSet.Seek("=", 1)
		
		lrsRecordSet.Edit()
		lrsRecordSet.Fields("Value").Value = alNonDetectsOption
		lrsRecordSet.Update()
		lrsRecordSet.Close()
	End Sub
	
	''' <summary>
	''' abOk tells the caller whether the table could be created, opened and filled.
	''' </summary>
	Public Sub CreateRecentDateQueryTable(ByRef adbSADAFile As DAO.Database, ByRef asRecentDateQueries() As String, ByRef abOk As Boolean)
		
		Dim i As Integer
		Dim lnField As DAO.Field
		Dim lrsRecordSet As DAO.Recordset
		Dim ltdfTableDefinition As DAO.TableDef
		Dim lnIndex As DAO.Index
		Dim lnLBound As Integer
		Dim lnUBound As Integer
		
		On Error Resume Next
		
		
		adbSADAFile.TableDefs.Delete("Recent Date Queries")
		' Clearing here stops the expected failure to delete a table that does not exist yet from
		' turning abOk false further down.
		Err.Clear()
		
		
		ltdfTableDefinition = adbSADAFile.CreateTableDef("Recent Date Queries")
		
		lnField = ltdfTableDefinition.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
		ltdfTableDefinition.Fields.Append(lnField)
		
		lnField = ltdfTableDefinition.CreateField("Query String", DAO.DataTypeEnum.dbText)
		lnField.AllowZeroLength = True
		ltdfTableDefinition.Fields.Append(lnField)
		
		lnIndex = ltdfTableDefinition.CreateIndex("TableIndexer")
		
		lnIndex.Primary = True
		lnIndex.Unique = True
		lnField = ltdfTableDefinition.CreateField("TableIndexer")
		lnIndex.Fields.Append(lnField)
		
		ltdfTableDefinition.Indexes.Append(lnIndex)
		
		adbSADAFile.TableDefs.Append(ltdfTableDefinition)
		
		lrsRecordSet = adbSADAFile.OpenRecordset("Recent Date Queries")
		lrsRecordSet.Index = "TableIndexer"
		
		' At this point abOk reflects only the delete-free steps: building the table definition,
		' appending it and opening the recordset.
		abOk = (Err.Number = 0)
		Err.Clear()
		On Error Resume Next
		' UBound raises on an array that was never dimensioned; that case is treated as having no
		' queries. An array with upper bound 3 writes keys 1 to 3.
		lnUBound = UBound(asRecentDateQueries)
		
		If (Err.Number > 0) Then
			lnUBound = 0
			Err.Clear()
		End If
		
		For i = 1 To lnUBound
			
			lrsRecordSet.AddNew()
			
			lrsRecordSet.Fields("TableIndexer").Value = i
			lrsRecordSet.Fields("Query String").Value = asRecentDateQueries(i)
			
			lrsRecordSet.Update()
			
		Next i
		
		lrsRecordSet.Close()
		' Any failure while adding rows or closing, which Resume Next let pass, turns the result
		' false at this point.
		If (Err.Number <> 0) Then abOk = False
		
	End Sub
	
	''' <summary>
	''' Scans the coordinate arrays for their minimum and maximum and stores them in the extent
	''' object. It can also clear the caller's three-dimensional flag.
	''' </summary>
	Public Sub DetermineDimensionAndExtent(ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef abThreeDimensionalFramework As Boolean, ByRef abThreeDimensional As Boolean, ByRef aclsDataExtents As clsDataSpatialExtent)
		Dim lnUBound As Integer
		Dim i As Integer
		
		Dim ldMinX As Double
		Dim ldMaxX As Double
		Dim ldMinY As Double
		Dim ldMaxY As Double
		Dim ldMinZ As Double
		Dim ldMaxZ As Double
		
		On Error Resume Next
		
		lnUBound = UBound(adX)
		' When adX has no elements, every minimum and maximum stays 0. Otherwise adY, and adZ in a
		' 3D framework, are read at the same indices as adX.
		If (Err.Number > 0) Then
			lnUBound = 0
			Err.Clear()
		Else
			ldMinX = adX(1)
			ldMaxX = adX(1)
			ldMinY = adY(1)
			ldMaxY = adY(1)
			If (abThreeDimensionalFramework = True) Then
				ldMinZ = adZ(1)
				ldMaxZ = adZ(1)
			Else
				' Outside a 3D framework the vertical range is fixed at 0 to 0.1, so it never has
				' zero width.
				ldMinZ = 0.0
				ldMaxZ = 0.1
			End If
			For i = 2 To lnUBound
				ldMinX = Min(ldMinX, adX(i))
				ldMinY = Min(ldMinY, adY(i))
				ldMaxX = Max(ldMaxX, adX(i))
				ldMaxY = Max(ldMaxY, adY(i))
				If (abThreeDimensionalFramework = True) Then
					ldMinZ = Min(ldMinZ, adZ(i))
					ldMaxZ = Max(ldMaxZ, adZ(i))
				End If
			Next i
			
		End If
		
		If (abThreeDimensionalFramework = True) Then
			' The flag is only ever cleared, never set, so otherwise the caller's value stands. If
			' every Z equals 5, min equals max and the data is treated as two-dimensional.
			If (ldMinZ = ldMaxZ) Then abThreeDimensional = False
		Else
			abThreeDimensional = False
		End If
		
		aclsDataExtents.EastingMaximum = ldMaxX
		aclsDataExtents.EastingMinimum = ldMinX
		aclsDataExtents.NorthingMaximum = ldMaxY
		aclsDataExtents.NorthingMinimum = ldMinY
		aclsDataExtents.VerticalMaximum = ldMaxZ
		aclsDataExtents.VerticalMinimum = ldMinZ
		
	End Sub
	
	
	''' <summary>
	''' Splits the string from the right. The revision follows the last dot, the minor number lies
	''' between the last two dots, and the major number lies between the last space and the dot
	''' before the minor number. A non-numeric part makes CInt raise.
	''' </summary>
	Public Sub DetermineVersionNumber(ByRef asApplicationVersion As String, ByRef alMajorVersionNumber As Integer, ByRef alMinorVersionNumber As Integer, ByRef alRevisionNumber As Integer)
		Dim i As Integer
		Dim ii As Integer
		Dim iii As Integer
		Dim lnAppLength As Integer
		
		alMajorVersionNumber = 0
		alMinorVersionNumber = 0
		alRevisionNumber = 0
		
		lnAppLength = Len(asApplicationVersion)
		
		If (lnAppLength > 0) Then
			For i = lnAppLength To 1 Step -1
				If (Mid(asApplicationVersion, i, 1) = ".") Then
					ii = i
					' For "Version 2.3.15" the last dot is at position 12, so the revision is the
					' two characters "15". A trailing dot leaves the revision at 0.
					If (ii < lnAppLength) Then alRevisionNumber = CInt(Mid(asApplicationVersion, ii + 1, lnAppLength - ii))
					Exit For
				End If
			Next i
			' When no dot was found, ii is 0 and this loop and the next do not run, so all three
			' numbers stay 0.
			For i = ii - 1 To 1 Step -1
				If (Mid(asApplicationVersion, i, 1) = ".") Then
					iii = i
					' The slice length ii - iii includes the dot that follows. For the example
					' above, the dots at 10 and 12 give the slice "3.".
					alMinorVersionNumber = CInt(Mid(asApplicationVersion, iii + 1, ii - iii))
					Exit For
				End If
			Next i
			For i = iii - 1 To 1 Step -1
				' The major number needs a space before it; a string such as "2.3.15" leaves it at
				' 0. In the example, the space at 8 gives the slice "2.".
				If (Mid(asApplicationVersion, i, 1) = " ") Then
					alMajorVersionNumber = CInt(Mid(asApplicationVersion, i + 1, iii - i))
					Exit For
				End If
			Next i
		End If
	End Sub
	
	''' <summary>
	''' Fills a 2-D array from rows keyed in row-major order, where key = (i - 1) * upper bound of
	''' dimension 2 + ii. With bounds 3 by 4, element (2, 1) reads key 5.
	''' </summary>
	Public Sub ReadLegendKeys(ByRef adbSADAFile As DAO.Database, ByRef asLegendKey(,) As String)
		Dim i As Integer
		Dim ii As Integer
		Dim iii As Integer
		Dim lsConstants As clsSADAConstants
		Dim lnCounter, lnMaxI, lnMaxII As Integer
		Dim lrsRecordSet As DAO.Recordset
		
		lsConstants = New clsSADAConstants
		
		lnCounter = 0
		Err.Clear()
		On Error Resume Next
		lrsRecordSet = adbSADAFile.OpenRecordset("Legend Keys")
		lrsRecordSet.Index = "TableIndexer"
		
		' When the table cannot be opened, the array is left exactly as the caller passed it.
		If (Err.Number = 0) Then ' The table exists and we can import the values
			' From here on errors raise normally, so a key that is absent from the table stops the
			' read.
			On Error GoTo 0
			lnMaxI = asLegendKey.GetUpperBound(0)
			lnMaxII = asLegendKey.GetUpperBound(1)
			For i = 1 To lnMaxI
				For ii = 1 To lnMaxII
					lnCounter = lnCounter + 1
					lrsRecordSet.Seek("=", lnCounter)
					asLegendKey(i, ii) = lrsRecordSet.Fields("Keys").Value
				Next ii
			Next i
			lrsRecordSet.Close()
		End If
		
		lsConstants = Nothing
		
	End Sub
	
	''' <summary>
	''' Opening happens before error trapping is turned on, so a missing table raises to the caller.
	''' The keys are expected to run from 1 up to the record count, as CreateRecentDateQueryTable
	''' writes them.
	''' </summary>
	Public Sub ReadRecentDateQueryTable(ByRef adbSADAFile As DAO.Database, ByRef asRecentDateQueries() As String, ByRef abOk As Boolean)
		
		Dim lnLimit As Integer
		Dim lrsRecordSet As DAO.Recordset
		Dim i As Integer
		
		lrsRecordSet = adbSADAFile.OpenRecordset("Recent Date Queries")
		lrsRecordSet.Index = "TableIndexer"
		
		Err.Clear()
		On Error Resume Next
		
		lnLimit = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(lrsRecordSet)
		
		' The array is resized to the row count; element 0 stays empty and elements 1 to the count
		' are filled by key.
		ReDim asRecentDateQueries(lnLimit)
		
		For i = 1 To lnLimit
			lrsRecordSet.Seek("=", i)
			asRecentDateQueries(i) = lrsRecordSet.Fields("Query String").Value
		Next i
		
		lrsRecordSet.Close()
		
	End Sub
	
	''' <summary>
	''' Returns 0 for an empty or non-numeric string. Otherwise the value is parsed as a Double and
	''' rounded by CInt, so "2.7" gives 3 and "2.5" gives 2 under banker's rounding.
	''' </summary>
	Public Function DoubleFormatConverter(ByRef asRawFormat As String) As Integer
		Dim lnFormat As Integer
		
		lnFormat = 0
		
		If (asRawFormat <> "") Then
			If (IsNumeric(asRawFormat)) Then
				lnFormat = CInt(CDbl(asRawFormat))
			End If
		End If
		
		DoubleFormatConverter = lnFormat
		
	End Function
	
	
	
	Public Sub ConstructCollectionOfTitles(ByRef acolTitles As colTitles, ByRef acolResults As colResults)
		
		Dim lsResult As clsResult
		Dim lsTitle As clsTitles
		Dim lsConstants As clsSADAConstants
		Dim lclsPictureTypes As clsPictureTypes
		
		lsConstants = New clsSADAConstants
		
		' The caller's collection is replaced, never added to. One empty title goes in for each
		' picture type, keyed by its value as text, and the fixed keys are added before any result
		' names.
		acolTitles = New colTitles
		
		lsTitle = New clsTitles
		
		lclsPictureTypes = lsConstants.PictureTypes
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.DataPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.HistogramPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.CoreHoleScanPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.OrdinaryCorrelationPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.HistogramOfModelResults))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.GridMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.EstimationMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.ProbabilityMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.RemedialMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.CostBenefitPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.NewSampleMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.VarianceMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.ContouredRiskMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.PointRiskMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.ScreenByAnalysis))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.ScreenByConcentration))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.BayesianBasedProbabilityMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.BayesianBasedVarianceMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.NRCAlphaMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.NRCBetaMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.NRCOrdinaryKrigingProbabilityMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.NRCOrdinaryKrigingVarianceMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.NRCPseudoSampleMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.NRCPriorMuMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.NRCPriorSigmaMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.PointDoseMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.DoseMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.EmptyPlotMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.RoseVariographyDiagram))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.CrossValidationMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.LISAMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.BetaDistributionPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.SoftAreaOfConcernMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.SoftCostBenefitMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.PlotResultsGallery))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.MARSSIMDataComboPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.CDFPictureForData))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.CDFPictureForModeledValues))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.ElevationMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.GeostatisticalSimulationMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.AnalyteAndCoAnalytePlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.UserDefinedModelPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.StoredModelPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.MapMath))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.AverageOfSimulations))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.ProbabilityFromSimulations))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.VarianceFromSimulations))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.SmoothedDataPlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.MultipleVerticalProfilePlot))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.SumOfFractions))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.RatioMap))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.EmptyPictureTypeSlotT))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.EmptyPictureTypeSlotU))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.EmptyPictureTypeSlotV))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.EmptyPictureTypeSlotW))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.EmptyPictureTypeSlotX))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.EmptyPictureTypeSlotY))
		
		lsTitle = New clsTitles
		
		acolTitles.Add(lsTitle, CStr(clsPictureTypes.EmptyPictureTypeSlotZ))
		
		lclsPictureTypes = Nothing
		
		' Errors are trapped only for the result loop, so a failing Add is skipped and the
		' remaining results are still added.
		On Error Resume Next
		
		' Each result gets its own empty title, keyed by the result's Name.
		For	Each lsResult In acolResults
			lsTitle = New clsTitles
			acolTitles.Add(lsTitle, lsResult.Name)
		Next 
		
		'Purge the dimensioned variables before exiting the procedure
		lsConstants = Nothing
		
	End Sub
	
	''' <summary>
	''' Adds one row and advances the shared counter, so successive calls number their rows
	''' consecutively from the caller's starting value.
	''' </summary>
	Public Sub UpdateASingleTitleFormat(ByRef arsRecordSet As DAO.Recordset, ByRef asTitleDescription As String, ByRef asTitleFormat As String, ByRef alTableIndexer As Integer)
		
		arsRecordSet.AddNew()
		arsRecordSet.Fields("Description").Value = asTitleDescription
		arsRecordSet.Fields("Formats").Value = asTitleFormat
		arsRecordSet.Fields("TableIndexer").Value = alTableIndexer
		arsRecordSet.Update()
		alTableIndexer = alTableIndexer + 1
	End Sub
	
	
	''' <summary>
	''' Calls must follow the same order as the UpdateASingleTitleFormat calls that wrote the rows,
	''' because both advance the same counter by one. A null Formats value reads back as an empty
	''' string.
	''' </summary>
	Public Sub ReadASingleTitleFormat(ByRef arsRecordSet As DAO.Recordset, ByRef asTitleFormat As String, ByRef alTableIndexer As Integer)
		arsRecordSet.Seek("=", alTableIndexer)
		If (Not IsDBNull(arsRecordSet.Fields("Formats").Value)) Then
			asTitleFormat = arsRecordSet.Fields("Formats").Value
		Else
			asTitleFormat = ""
		End If
		alTableIndexer = alTableIndexer + 1
	End Sub
	
End Module
