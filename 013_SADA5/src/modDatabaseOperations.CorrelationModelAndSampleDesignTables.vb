' Builds and fills tables in a DAO working database. One routine creates a correlation-modeling
' table with three fixed columns and a repeated block of per-index columns. Another creates the
' "Sample Designs" table, keyed by TableIndexer, and seeds settings rows 1 to 18. A third seeks
' those rows and overwrites their Value from a clsSampleDesignParameters object, so the table must
' be built before it is updated. ConstructScenarioBase opens a separate scenario database and
' passes it, with the working database, to LoadExternalScenarioParameters. Nothing here catches
' errors: DAO failures reach the caller, and abOk stays False when a sample-design routine stops
' early.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports DAO.DataTypeEnum
Partial Module modDatabaseOperations
	''' <summary>
	''' Builds the whole table definition in memory: fields, then the primary index. It is appended
	''' to the database only at the end, so a failure before that point leaves no partial table in
	''' TableDefs.
	''' </summary>
	Public Sub ConstructCorrelationModelTables(ByRef adbSADAFile As DAO.Database)
		
		Dim tdfNew As DAO.TableDef
		Dim fldNew As DAO.Field
		Dim idxNew As DAO.Index
		Dim lStructureIndex As Integer
		Dim lPermutationIndex As Integer
		Dim count As Integer
		Dim count2 As Short
		
		' Resets only the legacy Err object. Exceptions raised by the DAO calls below are not
		' affected and still propagate.
		Err.Clear()

		tdfNew = adbSADAFile.CreateTableDef("Correlation Modeling Table")
		fldNew = tdfNew.CreateField("Key", dbText)
		' With AllowZeroLength off and the primary index below, every row needs a non-empty Key
		' that no other row uses.
		fldNew.AllowZeroLength = False
		tdfNew.Fields.Append((fldNew))
		
		fldNew = tdfNew.CreateField("Primary Variable ID", dbLong)
		tdfNew.Fields.Append((fldNew))
		
		fldNew = tdfNew.CreateField("Secondary Variable ID", dbLong)
		tdfNew.Fields.Append((fldNew))
		
		' Adds one block of 18 columns for each count from 0 to cFOURTEEN - 2, naming each column
		' with its index. For example, a bound giving counts 0 and 1 yields "Nugget 0" and "Nugget
		' 1", plus 36 block columns beside the three fixed ones. Raising the bound adds 18 columns
		' per step, which pushes the table toward Jet's per-table field limit.
		For count = 0 To cFOURTEEN - 2
			fldNew = tdfNew.CreateField("Cutoff Key " & CStr(count), dbText)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("Nugget " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("First Major Range " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("Second Major Range " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("First Minor Range " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("Second Minor Range " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("First Horizontal Angle " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("Second Horizontal Angle " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("First Vertical Angle " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("Second Vertical Angle " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("First Rotation " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("Second Rotation " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))

            ' The two Structure columns are Long, unlike the Double columns around them, so they
            ' hold only whole numbers.
            fldNew = tdfNew.CreateField("First Structure " & CStr(count), dbLong)
            tdfNew.Fields.Append((fldNew))

            fldNew = tdfNew.CreateField("Second Structure " & CStr(count), dbLong)
            tdfNew.Fields.Append((fldNew))


			fldNew = tdfNew.CreateField("First Contribution " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))
			
			fldNew = tdfNew.CreateField("Second Contribution " & CStr(count), dbDouble)
			tdfNew.Fields.Append((fldNew))

            fldNew = tdfNew.CreateField("First Z Range " & CStr(count), dbDouble)
            tdfNew.Fields.Append((fldNew))

            fldNew = tdfNew.CreateField("Second Z Range " & CStr(count), dbDouble)
            tdfNew.Fields.Append((fldNew))


		Next 
		
		' The field created here only names the column the index covers. It is not appended to the
		' table again; DAO matches it to the existing "Key" column by name.
		idxNew = tdfNew.CreateIndex("Key")
		idxNew.Primary = True
		idxNew.Unique = True
		fldNew = tdfNew.CreateField("Key")
		idxNew.Fields.Append(fldNew)
		
		tdfNew.Indexes.Append(idxNew)
		
		' Appending writes the table into the database. DAO raises an error if a table with this
		' name already exists, so this routine expects a database that lacks it.
		adbSADAFile.TableDefs.Append(tdfNew)
		
	End Sub
	
	''' <summary>
	''' Opens the named scenario database and loads its parameters into adbSADAFile.
	''' </summary>
	Public Sub ConstructScenarioBase(ByRef asScenarioDatabaseName As String, ByRef adbSADAFile As DAO.Database, ByRef lvarCreationForm As System.Windows.Forms.Form, ByRef lvarCreationLabel As System.Windows.Forms.Label, ByRef lvarCreationProgressBar As AxComctlLib.AxProgressBar)
		
		Dim adbScenario As DAO.Database
		
		' The shared flag is set before OpenDatabase is called, so it is True even if opening the
		' scenario file then fails.
		gbGoAhead = True
		
		'Open handle to scenario database
		'-------------------------------------------------------------------------
		adbScenario = DAODBEngine_definst.Workspaces(0).OpenDatabase(asScenarioDatabaseName)
		
		' Load up all parameters needed to generate simulated data
		'----------------------------------------------------------------------------------------------------------------------
		Try
			' Receives both handles: the scenario database just opened and the caller's working
			' database.
			LoadExternalScenarioParameters(adbScenario, adbSADAFile)
		
		
		Finally
			' The scenario database is closed once the load ends, whether or not it succeeds, and it
			' is not used again in this routine.
			adbScenario.Close()
		End Try
		
	End Sub
	
	''' <summary>
	''' Creates "Sample Designs" as numbered settings rows: TableIndexer is the key, Description is
	''' a label and Value is a Double. abOk turns True only after all 18 rows are written and the
	''' recordset is closed.
	''' </summary>
	Sub ConstructSampleDesignTable(ByRef aWorkingBase As DAO.Database, ByRef abOk As Boolean)
		Dim aclsSADAConstants As clsSADAConstants
        aclsSADAConstants = New clsSADAConstants
		abOk = False
		
		Dim ascTemp As String
		Dim TableDef As DAO.TableDef
		Dim fldNew As DAO.Field
		Dim idxNew As DAO.Index
		Dim asSampleDesignTable As String
		Dim rstSampleDesign As DAO.Recordset
		Dim field As DAO.Field
		
		TableDef = aWorkingBase.CreateTableDef("Sample Designs")
		fldNew = TableDef.CreateField("TableIndexer", dbLong)
		TableDef.Fields.Append((fldNew))
		
		fldNew = TableDef.CreateField("Description", dbText)
		' Description accepts an empty string, unlike Key in the correlation table.
		fldNew.AllowZeroLength = True
		TableDef.Fields.Append((fldNew))
		
		fldNew = TableDef.CreateField("Value", dbDouble)
		TableDef.Fields.Append((fldNew))
		
		idxNew = TableDef.CreateIndex("TableIndexer")
		idxNew.Primary = True
		idxNew.Unique = True
		fldNew = TableDef.CreateField("TableIndexer")
		idxNew.Fields.Append(fldNew)
		
		
		TableDef.Indexes.Append(idxNew)
		
		' The table must exist in TableDefs before OpenRecordset below can open it by name.
		aWorkingBase.TableDefs.Append(TableDef)
		
		' For a local table, OpenRecordset defaults to a table-type recordset. That type is the
		' one that allows Index to be set and Seek to be used.
		rstSampleDesign = aWorkingBase.OpenRecordset("Sample Designs")
		rstSampleDesign.Index = "TableIndexer"
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 1
		field = rstSampleDesign.Fields("Description")
		field.Value = "Sample Design ID"
		field = rstSampleDesign.Fields("Value")
		field.Value = 1
		' Each Update commits the row started by AddNew. Because the primary index is unique,
		' adding a second row with the same TableIndexer would fail at Update.
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 2
		field = rstSampleDesign.Fields("Description")
		field.Value = "Number Of Samples"
		field = rstSampleDesign.Fields("Value")
		field.Value = 0
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 3
		field = rstSampleDesign.Fields("Description")
		' Rows 3 to 5 are all labelled "Empty Slot" but seeded with 10, -1 and 0.95.
		' UpdateSampleDesignTable writes 0 into all three.
		field.Value = "Empty Slot"
		field = rstSampleDesign.Fields("Value")
		field.Value = 10
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 4
		field = rstSampleDesign.Fields("Description")
		field.Value = "Empty Slot"
		field = rstSampleDesign.Fields("Value")
		field.Value = -1
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 5
		field = rstSampleDesign.Fields("Description")
		field.Value = "Empty Slot"
		field = rstSampleDesign.Fields("Value")
		field.Value = 0.95
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		' Flags are stored in the Double Value column as numbers: 0 here, and -1 (VB True) in row
		' 14.
		field.Value = 6 'use separation distance
		field = rstSampleDesign.Fields("Description")
		field.Value = "Use Separation Distance"
		field = rstSampleDesign.Fields("Value")
		field.Value = 0 'false
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 7 'separation distance
		field = rstSampleDesign.Fields("Description")
		field.Value = "Separation Distance"
		field = rstSampleDesign.Fields("Value")
		field.Value = -999
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		' Rows 8 to 12 hold the radial-design settings. UpdateSampleDesignTable fills them from
		' the RadialSampleDesign member of its parameter object.
		field.Value = 8 'Radial Sample Design Type
		field = rstSampleDesign.Fields("Description")
		field.Value = "Radial Design Type"
		field = rstSampleDesign.Fields("Value")
		field.Value = 1
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 9 'Radial Design User Defined Type
		field = rstSampleDesign.Fields("Description")
		field.Value = "Radial Design User Defined Type"
		field = rstSampleDesign.Fields("Value")
		field.Value = 1
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 10 'Radial Design Number Of Samples
		field = rstSampleDesign.Fields("Description")
		field.Value = "Radial Design Number Of Samples"
		field = rstSampleDesign.Fields("Value")
		field.Value = -999
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 11 'Radial Design Separation Distance
		field = rstSampleDesign.Fields("Description")
		field.Value = "Radial Design Separation Distance"
		field = rstSampleDesign.Fields("Value")
		field.Value = -999
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 12 'Radial Design User Defined Angle
		field = rstSampleDesign.Fields("Description")
		field.Value = "Radial Design User Defined Angle"
		field = rstSampleDesign.Fields("Value")
		field.Value = -999
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 13 'Simple Grid Style
		field = rstSampleDesign.Fields("Description")
		field.Value = "Simple Grid Style"
		field = rstSampleDesign.Fields("Value")
		field.Value = 1
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 14 'Show Samples On All Layers
		field = rstSampleDesign.Fields("Description")
		field.Value = "Show Samples In Other Layers"
		field = rstSampleDesign.Fields("Value")
		field.Value = -1
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 15 'Tie breaker option
		field = rstSampleDesign.Fields("Description")
		field.Value = "Tie breaker option"
		field = rstSampleDesign.Fields("Value")
		field.Value = 1
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		' Rows 16 and 17 share the description "Tie breaker seed". On update, row 16 takes
		' TieBreakerSeed and row 17 takes RandomSeed.
		field.Value = 16 'Tie breaker seed
		field = rstSampleDesign.Fields("Description")
		field.Value = "Tie breaker seed"
		field = rstSampleDesign.Fields("Value")
		field.Value = -999
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 17 'Tie breaker seed
		field = rstSampleDesign.Fields("Description")
		field.Value = "Tie breaker seed"
		field = rstSampleDesign.Fields("Value")
		field.Value = -999
		rstSampleDesign.Update()
		
		rstSampleDesign.AddNew()
		field = rstSampleDesign.Fields("TableIndexer")
		field.Value = 18
		field = rstSampleDesign.Fields("Description")
		field.Value = "Unaligned Grid Subcell constraing"
		field = rstSampleDesign.Fields("Value")
        ' Row 18 starts at 50. It is the only row UpdateSampleDesignTable will create when it is
        ' missing.
        field.Value = 50
		rstSampleDesign.Update()
		
		rstSampleDesign.Close()
		
		abOk = True
		aclsSADAConstants = Nothing
	End Sub

	''' <summary>
	''' Copies the fields of aclsNewSampleDesign into rows 1 to 18 by key. Rows 1 to 17 must already
	''' exist, since each is edited straight after its Seek with no NoMatch check; only row 18 is
	''' added when absent.
	''' </summary>
	Sub UpdateSampleDesignTable(ByRef aWorkingBase As DAO.Database, ByRef aclsNewSampleDesign As clsSampleDesignParameters, ByRef abOk As Boolean)
		abOk = False
		
		Dim asTemp As String
		Dim TableDef As DAO.TableDef
		Dim fldNew As DAO.Field
		Dim idxNew As DAO.Index
		Dim asSampleDesignTable As String
		Dim rstSampleDesign As DAO.Recordset
		Dim field As DAO.Field
		
		rstSampleDesign = aWorkingBase.OpenRecordset("Sample Designs")
		' Seek works only on a table-type recordset with Index set. Here that is the primary index
		' on TableIndexer, so each Seek("=", n) finds the row whose TableIndexer equals n.
		rstSampleDesign.Index = "TableIndexer"
		
		rstSampleDesign.Seek("=", 1)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.NewSampleDesignID
		rstSampleDesign.Update()
		
		rstSampleDesign.Seek("=", 2)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.NumberOfNewSamples
		rstSampleDesign.Update()
		
		' Rows 3 to 5 are reset to 0 whatever their seeded or earlier values, and nothing from the
		' parameter object goes into them.
		rstSampleDesign.Seek("=", 3)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = 0
		rstSampleDesign.Update()
		
		rstSampleDesign.Seek("=", 4)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = 0
		rstSampleDesign.Update()
		
		rstSampleDesign.Seek("=", 5)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = 0
		rstSampleDesign.Update()
		
		rstSampleDesign.Seek("=", 6)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.UseMinimumSeparationCriteria
		rstSampleDesign.Update()
		
		rstSampleDesign.Seek("=", 7)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.MinimumSeparationDistance
		rstSampleDesign.Update()
        ' Rows 8 to 12 read from aclsNewSampleDesign.RadialSampleDesign, so that member must be
        ' set before this call.
        rstSampleDesign.Seek("=", 8)
        rstSampleDesign.Edit()
        field = rstSampleDesign.Fields("Value")
        field.Value = aclsNewSampleDesign.RadialSampleDesign.RadialType
        rstSampleDesign.Update()
		rstSampleDesign.Seek("=", 9)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.RadialSampleDesign.UserType
		rstSampleDesign.Update()
		rstSampleDesign.Seek("=", 10)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.RadialSampleDesign.NumberOfSamples
		rstSampleDesign.Update()
		rstSampleDesign.Seek("=", 11)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.RadialSampleDesign.Distance
		rstSampleDesign.Update()
		rstSampleDesign.Seek("=", 12)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.RadialSampleDesign.UserDefinedRadialAngle
		rstSampleDesign.Update()
		rstSampleDesign.Seek("=", 13)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.SimpleGridStyle
		rstSampleDesign.Update()
		
		rstSampleDesign.Seek("=", 14)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.ShowSamplesOnOtherLayers
		rstSampleDesign.Update()
		
		rstSampleDesign.Seek("=", 15)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.TieBreaker
		rstSampleDesign.Update()
		
		rstSampleDesign.Seek("=", 16)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.TieBreakerSeed
		rstSampleDesign.Update()
		
		' Row 17 takes RandomSeed, not a tie-breaker value, even though its stored description
		' says "Tie breaker seed".
		rstSampleDesign.Seek("=", 17)
		rstSampleDesign.Edit()
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.RandomSeed
		rstSampleDesign.Update()
		
		rstSampleDesign.Seek("=", 18)
		' NoMatch is True when no row has TableIndexer 18, as in a table made without that row.
		' The AddNew branch sets the key to 18; the Edit branch keeps the existing row. Value is
		' written after the If, so both paths store the percentage, and the single Update commits
		' whichever of AddNew or Edit was started.
		If rstSampleDesign.NoMatch Then
			rstSampleDesign.AddNew()
			field = rstSampleDesign.Fields("TableIndexer")
			field.Value = 18
		Else
			rstSampleDesign.Edit()
		End If
		field = rstSampleDesign.Fields("Value")
		field.Value = aclsNewSampleDesign.UnAlignmentConstraintPercentage
		rstSampleDesign.Update()
		
		rstSampleDesign.Close()
		' Reached only if every Seek, Edit and Update above succeeded; otherwise abOk keeps the
		' False set at entry.
		abOk = True
		
	End Sub
	
End Module
