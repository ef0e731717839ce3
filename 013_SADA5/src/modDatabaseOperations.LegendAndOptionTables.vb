' These procedures rebuild option and legend tables in a DAO database. Each one deletes its table
' by name, defines the fields again, opens a recordset on the new table, writes rows from an
' array, a collection, a global or a fixed value, and then closes the recordset. Every routine
' runs under On Error Resume Next, so a failing step is skipped rather than raised, and only
' ConstructUserDefinedSamples reports an outcome to the caller. Most tables get a Long
' "TableIndexer" primary key numbered from 1, which lets ConstructLegendTable reach each row by
' its number with Seek.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations

	''' <summary>
	''' Replaces "User Defined Samples" with a one-column table holding one row per design name;
	''' abOk tells the caller whether any error was recorded after the delete.
	''' </summary>
	Public Sub ConstructUserDefinedSamples(ByRef aWorkingBase As DAO.Database, ByRef asDesignNames() As String, ByRef abOk As Boolean)

		Dim tDefinition As DAO.TableDef
		Dim Field As DAO.Field
		Dim tRecordset As DAO.Recordset

		Dim lNumberOfDesigns As Integer
		Dim iCounter As Integer

		abOk = False

		' Delete raises an error when the table is absent, as in a new database, and Resume Next
		' lets the rebuild continue. Because every later error is skipped too, abOk becomes True
		' only when no error is recorded by the end.
		On Error Resume Next

		aWorkingBase.TableDefs.Delete("User Defined Samples")

		' Clears the error raised by a failed delete so that the check at the end reflects only
		' errors from the rebuild.
		Err.Clear()

		tDefinition = aWorkingBase.CreateTableDef("User Defined Samples")

		Field = tDefinition.CreateField("Name", DAO.DataTypeEnum.dbText)
		Field.AllowZeroLength = True
		tDefinition.Fields.Append(Field)
		aWorkingBase.TableDefs.Append(tDefinition)

		tRecordset = aWorkingBase.OpenRecordset("User Defined Samples")

		' The loop starts at 1, so element 0 is never stored; an array with upper bound 3 yields
		' three rows, and one with upper bound 0 yields an empty table.
		lNumberOfDesigns = UBound(asDesignNames)

		For iCounter = 1 To lNumberOfDesigns

			tRecordset.AddNew()
			tRecordset.Fields("Name").Value = asDesignNames(iCounter)
			tRecordset.Update()

		Next

		tRecordset.Close()

		If Err.Number = 0 Then
			abOk = True
		End If


	End Sub
	''' <summary>
	''' Flattens a two-dimensional key array into "Legend Keys", one row per cell, with a running
	''' row number as the primary key.
	''' </summary>
	Public Sub ConstructLegendKeysTable(ByRef aDatabase As DAO.Database, ByRef asLegendKey(,) As String)

		Dim lElementCounter As Integer
		Dim tDefinition As DAO.TableDef
		Dim Field As DAO.Field
		Dim tRecordset As DAO.Recordset
		Dim idx As DAO.Index
		Dim iMaxI, iMaxJ, lChemIDCounter, lLegendKeyCounter As Integer

		On Error Resume Next

		aDatabase.TableDefs.Delete("Legend Keys")

		Err.Clear()

		tDefinition = aDatabase.CreateTableDef("Legend Keys")

		Field = tDefinition.CreateField("Keys", DAO.DataTypeEnum.dbText)
		Field.AllowZeroLength = True
		tDefinition.Fields.Append(Field)

		Field = tDefinition.CreateField("ChemicalID", DAO.DataTypeEnum.dbLong)
		tDefinition.Fields.Append(Field)

		Field = tDefinition.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
		tDefinition.Fields.Append(Field)

		' A primary, unique index on TableIndexer makes each row number distinct and gives the
		' table an index that a recordset can select.
		idx = tDefinition.CreateIndex("TableIndexer")
		idx.Primary = True
		idx.Unique = True

		' The index takes a field object naming the column; this field is not a new column in the
		' table.
		Field = tDefinition.CreateField("TableIndexer")
		idx.Fields.Append(Field)

		tDefinition.Indexes.Append(idx)

		aDatabase.TableDefs.Append(tDefinition)

		tRecordset = aDatabase.OpenRecordset("Legend Keys")

		tRecordset.Index = "TableIndexer"

		iMaxI = asLegendKey.GetUpperBound(0)
		iMaxJ = asLegendKey.GetUpperBound(1)

		' Rows are numbered in row-major order from 1, and row 0 and column 0 are skipped. With
		' upper bounds 2 and 3, cell (1,3) gets TableIndexer 3 and cell (2,1) gets 4. ChemicalID
		' receives the second-dimension index, not the first.
		For lChemIDCounter = 1 To iMaxI
			For lLegendKeyCounter = 1 To iMaxJ
				lElementCounter = lElementCounter + 1
				tRecordset.AddNew()

				tRecordset.Fields("Keys").Value = asLegendKey(lChemIDCounter, lLegendKeyCounter)
				tRecordset.Fields("ChemicalID").Value = lLegendKeyCounter
				tRecordset.Fields("TableIndexer").Value = lElementCounter

				tRecordset.Update()
			Next
		Next

		tRecordset.Close()

	End Sub
	''' <summary>
	''' Builds a transposed table with one text column per legend, named by the legend's Key. Each
	''' row number holds one property, threshold or category value for every legend, so a legend's
	''' settings read down its column.
	''' </summary>
	Public Sub ConstructLegendTable(ByRef aDatabase As DAO.Database, ByRef acolLegends As colLegends)

		Dim lLegendCounter As Integer
		Dim clsLegend As clsLegend
		Dim tDefinition As DAO.TableDef
		Dim Field As DAO.Field
		Dim tRecordset As DAO.Recordset
		Dim iLegendKeyCounter As Integer
		Dim idx As DAO.Index
		Dim iMaxLegendCat As Integer
		Dim lNumberOfLegends As Integer

		lNumberOfLegends = acolLegends.Count

		On Error Resume Next

		' No Err.Clear follows the delete, so its error stays set until the Err.Clear after the
		' index is chosen.
		aDatabase.TableDefs.Delete("Expanded Legend Collection")

		tDefinition = aDatabase.CreateTableDef("Expanded Legend Collection")

		Field = tDefinition.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
		tDefinition.Fields.Append(Field)

		idx = tDefinition.CreateIndex("TableIndexer")
		idx.Primary = True
		idx.Unique = True

		Field = tDefinition.CreateField("TableIndexer")
		idx.Fields.Append(Field)

		tDefinition.Indexes.Append(idx)

		' Columns are appended in collection order after TableIndexer. This makes field ordinal N
		' the column of legend N, which the writes below rely on.
		For lLegendCounter = 1 To lNumberOfLegends
			Field = tDefinition.CreateField(acolLegends.Item(lLegendCounter).Key, DAO.DataTypeEnum.dbText)
			Field.AllowZeroLength = True
			tDefinition.Fields.Append(Field)
		Next

		aDatabase.TableDefs.Append(tDefinition)

		tRecordset = aDatabase.OpenRecordset("Expanded Legend Collection")

		tRecordset.Index = "TableIndexer"

		Err.Clear()

		iMaxLegendCat = 0
		' The row count comes from the global gcolLegends, not from acolLegends. The largest
		' category count found there sets how many category rows exist.
		For Each clsLegend In gcolLegends
			If clsLegend.NumberOfCategories > iMaxLegendCat Then
				iMaxLegendCat = clsLegend.NumberOfCategories
			End If
		Next clsLegend


		'this approach allows "locks" to be added within the Legend Collection/Legend
		'class infrastructure without changes here or in the user definable legend property form.
		iMaxLegendCat = 50 + (2 * iMaxLegendCat)

		' Blank rows are created first so that every later write can Seek an existing row and Edit
		' it. With a largest count of 6 there are 62 rows.
		For lLegendCounter = 1 To iMaxLegendCat
			tRecordset.AddNew()
			tRecordset.Fields("TableIndexer").Value = lLegendCounter
			tRecordset.Update()

		Next lLegendCounter


		For lLegendCounter = 1 To acolLegends.Count

			'Legend key (legend name)
			tRecordset.Seek("=", 1)
			tRecordset.Edit()
			' Fields(0) is TableIndexer, so ordinal lLegendCounter is this legend's own column.
			' Each value is written into a text column.
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).Key
			tRecordset.Update()

			'Legend style
			tRecordset.Seek("=", 2)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).Style
			tRecordset.Update()

			'Font name
			tRecordset.Seek("=", 3)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).FontName
			tRecordset.Update()

			'Font size
			tRecordset.Seek("=", 4)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).FontSize
			tRecordset.Update()

			'Number format
			tRecordset.Seek("=", 5)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).NumberFormat
			tRecordset.Update()

			'Even Spacing
			tRecordset.Seek("=", 6)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).EvenSpacing
			tRecordset.Update()

			'Legend Size
			tRecordset.Seek("=", 7)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).NumberOfCategories
			tRecordset.Update()

			'vcTop
			tRecordset.Seek("=", 8)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).VirtualCategoryTop
			tRecordset.Update()

			'vcBottom
			tRecordset.Seek("=", 9)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).VirtualCategoryBottom
			tRecordset.Update()

			'FLM
			tRecordset.Seek("=", 10)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).FixedContinuousLegend
			tRecordset.Update()

			'FLMax
			tRecordset.Seek("=", 11)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).FixedContinuousLegendMaximum
			tRecordset.Update()

			'FLMin
			tRecordset.Seek("=", 12)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).FixedContinuousLegendMinimum
			tRecordset.Update()

			'not on ONR or LD legend
			'NTHRGB
			tRecordset.Seek("=", 13)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).NumbersTooHighRGBColorNumber
			tRecordset.Update()

			'Optional for ONR legend only
			'NTLRGB
			tRecordset.Seek("=", 14)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).NumbersTooLowRGBNumber
			tRecordset.Update()

			'Editable
			tRecordset.Seek("=", 15)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).Editable
			tRecordset.Update()

			'Transparency
			tRecordset.Seek("=", 16)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).Transparency
			tRecordset.Update()

			'NumberOfLocks
			tRecordset.Seek("=", 17)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).NumberOfLocks
			tRecordset.Update()

			'value not found color (can't fit in ChemNTHR or ChemNTLR)
			tRecordset.Seek("=", 18)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).NumberNotFoundRGBColorNumber
			tRecordset.Update()

			'editing of transparency
			tRecordset.Seek("=", 19)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).TransparencyIsEditable
			tRecordset.Update()


			' Row 20 holds NumberNotFoundEditable. Rows 21 to 50 are created but receive no values
			' here.
			tRecordset.Seek("=", 20)
			tRecordset.Edit()
			tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).NumberNotFoundEditable
			tRecordset.Update()


			' Thresholds go in rows 51 to 50+n, where n is this legend's own category count.
			For iLegendKeyCounter = 1 To acolLegends.Item(lLegendCounter).NumberOfCategories
				tRecordset.Seek("=", 50 + iLegendKeyCounter)
				tRecordset.Edit()
				tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).CategoryThreshold(iLegendKeyCounter)
				tRecordset.Update()
			Next
			For iLegendKeyCounter = 1 To acolLegends.Item(lLegendCounter).NumberOfCategories
				' Category items follow the thresholds. With n = 4, thresholds fill rows 51–54 and
				' items fill rows 55–58. A legend with fewer categories than the largest leaves
				' its remaining rows blank.
				tRecordset.Seek("=", acolLegends.Item(lLegendCounter).NumberOfCategories + 50 + iLegendKeyCounter)
				tRecordset.Edit()
				tRecordset.Fields(lLegendCounter).Value = acolLegends.Item(lLegendCounter).Item(iLegendKeyCounter)
				tRecordset.Update()
			Next
		Next lLegendCounter

		tRecordset.Close()


	End Sub

	''' <summary>
	''' Writes the statistical number formats into a two-column table keyed 1 to 24.
	''' </summary>
	Public Sub ConstructNumberFormatTable(ByRef aDatabase As DAO.Database, ByRef asStatisticalNumberFormats() As String)

		Dim iFormatCounter As Integer

		Dim tDefinition As DAO.TableDef
		Dim Field As DAO.Field
		Dim tRecordset As DAO.Recordset
		Dim idx As DAO.Index
		Dim sFieldName As String
		Dim sTableName As String
		Dim aclsSADAConstants As clsSADAConstants

		aclsSADAConstants = New clsSADAConstants

		sFieldName = "Statistical Formats"
		sTableName = "Number Format Table"

		On Error Resume Next

		aDatabase.TableDefs.Delete(sTableName)

		tDefinition = aDatabase.CreateTableDef(sTableName)

		Field = tDefinition.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
		tDefinition.Fields.Append(Field)

		idx = tDefinition.CreateIndex("TableIndexer")
		idx.Primary = True
		idx.Unique = True

		Field = tDefinition.CreateField("TableIndexer")
		idx.Fields.Append(Field)

		tDefinition.Indexes.Append(idx)

		Field = tDefinition.CreateField(sFieldName, DAO.DataTypeEnum.dbText)
		Field.AllowZeroLength = True
		tDefinition.Fields.Append(Field)

		aDatabase.TableDefs.Append(tDefinition)

		tRecordset = aDatabase.OpenRecordset(sTableName)

		tRecordset.Index = "TableIndexer"

		Err.Clear()

		' Entries 1 to 24 are read from the global gsFormatStatisticalNumbers, not from the
		' asStatisticalNumberFormats parameter. The global needs an upper bound of at least 24;
		' any read past its end is skipped under Resume Next.
		For iFormatCounter = 1 To 24

			tRecordset.AddNew()
			tRecordset.Fields(sFieldName).Value = gsFormatStatisticalNumbers(iFormatCounter)
			tRecordset.Fields("TableIndexer").Value = iFormatCounter
			tRecordset.Update()

		Next iFormatCounter

		tRecordset.Close()

		aclsSADAConstants = Nothing

	End Sub
	''' <summary>
	''' Records, for each of 13 media slots, whether that medium is available and its description,
	''' keyed by slot number.
	''' </summary>
	Public Sub ConstructMediaAvailableTable(ByRef aDatabase As DAO.Database, ByRef aclsMediaData As clsMediaData)

		Dim iFormatCounter As Integer

		Dim tDefinition As DAO.TableDef
		Dim Field As DAO.Field
		Dim tRecordset As DAO.Recordset
		Dim idx As DAO.Index
		Dim aclsMediaTypes As clsMediaTypes

		On Error Resume Next

		aDatabase.TableDefs.Delete("Available Media")

		aclsMediaTypes = New clsMediaTypes

		tDefinition = aDatabase.CreateTableDef("Available Media")

		Field = tDefinition.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
		tDefinition.Fields.Append(Field)

		idx = tDefinition.CreateIndex("TableIndexer")
		idx.Primary = True
		idx.Unique = True

		Field = tDefinition.CreateField("TableIndexer")
		idx.Fields.Append(Field)

		tDefinition.Indexes.Append(idx)

		Field = tDefinition.CreateField("Media Is Available", DAO.DataTypeEnum.dbBoolean)
		Field.AllowZeroLength = True
		tDefinition.Fields.Append(Field)

		Field = tDefinition.CreateField("Media Description", DAO.DataTypeEnum.dbText)
		Field.AllowZeroLength = True
		tDefinition.Fields.Append(Field)

		aDatabase.TableDefs.Append(tDefinition)

		tRecordset = aDatabase.OpenRecordset("Available Media")

		tRecordset.Index = "TableIndexer"

		Err.Clear()

		' Slots 1 to 13 are written, each row taking its TableIndexer from the slot number.
		For iFormatCounter = 1 To 13

			tRecordset.AddNew()
			tRecordset.Fields("Media Is Available").Value = aclsMediaData.MediaIsAvailable(iFormatCounter)
			' The description comes from the default indexed member of aclsMediaData, called with
			' the same slot number.
			tRecordset.Fields("Media Description").Value = aclsMediaData(iFormatCounter)
			tRecordset.Fields("TableIndexer").Value = iFormatCounter
			tRecordset.Update()

		Next iFormatCounter

		tRecordset.Close()

	End Sub
	''' <summary>
	''' Recreates "Nondetect Option" as a single-row table and stores the value 1 under TableIndexer
	''' 1.
	''' </summary>
	Public Sub ConstructNonDetectOptionTable(ByRef aDatabase As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)

		Dim tDefinition As DAO.TableDef
		Dim Field As DAO.Field
		Dim tRecordset As DAO.Recordset
		Dim idx As DAO.Index

		On Error Resume Next

		aDatabase.TableDefs.Delete("Nondetect Option")

		tDefinition = aDatabase.CreateTableDef("Nondetect Option")

		Field = tDefinition.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
		tDefinition.Fields.Append(Field)

		idx = tDefinition.CreateIndex("TableIndexer")
		idx.Primary = True
		idx.Unique = True

		Field = tDefinition.CreateField("TableIndexer")
		idx.Fields.Append(Field)

		tDefinition.Indexes.Append(idx)

		Field = tDefinition.CreateField("Value", DAO.DataTypeEnum.dbLong)
		Field.AllowZeroLength = True
		tDefinition.Fields.Append(Field)

		aDatabase.TableDefs.Append(tDefinition)

		tRecordset = aDatabase.OpenRecordset("Nondetect Option")

		tRecordset.Index = "TableIndexer"

		Err.Clear()

		' The row is always written with Value 1; nothing in this routine reads aclsSADAConstants.
		tRecordset.AddNew()
		tRecordset.Fields("Value").Value = 1
		tRecordset.Fields("TableIndexer").Value = 1
		tRecordset.Update()

		tRecordset.Close()

	End Sub

End Module
