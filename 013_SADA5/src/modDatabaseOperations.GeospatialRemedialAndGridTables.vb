' Creates and maintains three tables in a DAO working database: a wide "Geospatial Parameters"
' table, a "Remedial Parameters" name/value table and a grid definition table whose name the
' caller chooses. Each Construct routine builds a TableDef in memory, appends its fields and a
' primary TableIndexer index, and persists it with TableDefs.Append; two of them then seed rows
' with fixed TableIndexer keys. The Save, Read and Update routines open table-type recordsets and
' Seek on those same keys, so the matching Construct routine must have run on that table first.
' Row keys are the shared contract: remedial key 1 holds the depth-decision flag, and grid keys 1
' to 6 hold XBegin, YBegin, XSize, YSize, Number Of X and Number Of Y.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Module modDatabaseOperations
	
	''' <summary>
	''' Defines the schema only and writes no rows. abOk is cleared first and set True only after
	''' the table is appended, and there is no error handler, so any DAO failure (for example, a
	''' table with this name already exists) propagates to the caller with abOk still False.
	''' </summary>
	Public Sub ConstructGeospatialParametersTable(ByRef aWorkingBase As DAO.Database, ByRef abOk As Boolean, Optional ByRef aCreationLabel As System.Windows.Forms.Label = Nothing, Optional ByRef aCreationProgressBar As AxComctlLib.AxProgressBar = Nothing)
		
		Dim luCount As Integer
		Dim lTableDef As DAO.TableDef
		Dim lField As DAO.Field
		Dim lIndex As DAO.Index
		Dim luCounter As Integer
		Dim luIndexer As Integer
		Dim lRecordset As DAO.Recordset
		
		abOk = False
		
		' The bar is reset to the 0 to 100 range here and later jumps straight to 100; no
		' intermediate progress is reported while the fields are built.
		If Not aCreationProgressBar Is Nothing Then
			aCreationProgressBar.Max = 100
			aCreationProgressBar.Min = 0
			aCreationProgressBar.Value = 0
		End If
		
		If Not aCreationLabel Is Nothing Then
			aCreationLabel.Text = "Constructing Analysis Table 0%"
			aCreationLabel.Refresh()
		End If
		
		' CreateTableDef only builds the definition in memory; nothing exists in the database
		' until TableDefs.Append at the end, so a failure before then leaves no partial table.
		lTableDef = aWorkingBase.CreateTableDef("Geospatial Parameters")
		
		'All integer items must be Longs because of the limitations of DAO in Access 95
		lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		' The index object is created now but is added to the table's Indexes only after every
		' field has been appended.
		lIndex = lTableDef.CreateIndex("TableIndexer")
		lIndex.Primary = True
		lIndex.Unique = True
		
		' Within an index, CreateField only names the column it covers, so no type is given; the
		' name must match the TableIndexer field appended above exactly, or appending the index
		' fails.
		lField = lTableDef.CreateField("TableIndexer")
		lIndex.Fields.Append(lField)
		
		lField = lTableDef.CreateField("InterpolationMethod", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Radius", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("MinimumConditioningDataToUseInInterpolation", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("MaximumConditioningDataToUseInInterpolation", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Octant", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("HorizontalNeighborhoodSearchAngle", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("VerticalNeighborhoodSearchAngle", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("NeighborhoodSearchRotationAngle", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("NorthSouthSearchRadius", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("VerticalSearchRadius", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("InverseDistancePower", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Cutoff", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("UncertaintyBandType", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("LowerPercentile", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("UpperPercentile", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("LowerRemedialCutoffValue", DAO.DataTypeEnum.dbDouble) 'The Double data type is automatically correct for Access Jet Version 3 (the default)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("UpperRemedialCutoffValue", DAO.DataTypeEnum.dbDouble) 'The Double data type is automatically correct for Access Jet Version 3 (the default)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("CostPerBlock", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("PostRemediationConcentrations", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("EcologicalDoseCriteria", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("LISASearchRadius", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("LISAModelChoice", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Density", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Estimation Option", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Estimation Percentile", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Number Of Simulations", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Lower Tail Simulation Option", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Lower Tail Simulation Parameter", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Middle Simulation Option", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Middle Simulation Parameter", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Upper Tail Simulation Option", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Upper Tail Simulation Parameter", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Minimum Data Value Simulation Option", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Minimum Data Value Simulation Value", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Maximum Data Value Simulation Option", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Maximum Data Value Simulation Value", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Number Of Simulated Nodes To Use", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Stored Simple Model ChemicalID", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		' AllowZeroLength lets an empty string be stored in this text column; without it, writing
		' "" would be rejected.
		lField = lTableDef.CreateField("Stored Simple Model Name", DAO.DataTypeEnum.dbText)
		lField.AllowZeroLength = True
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Stored Simulation Result", DAO.DataTypeEnum.dbText)
		lField.AllowZeroLength = True
		lTableDef.Fields.Append(lField)
		
		' This count sits next to the text column "CoAnalyte ID List", which holds the IDs
		' themselves as a single string.
		lField = lTableDef.CreateField("Number Of CoAnalytes", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("CoAnalyte ID List", DAO.DataTypeEnum.dbText)
		lField.AllowZeroLength = True
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Spatial Tolerance For Covariates", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Maximum Contiguous Region", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Lowest Permitted Simulation Value", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Highest Permitted Simulation Value", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Minimum Number Of Helper Data", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Maximum Number Of Helper Data", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Markov-Bayes Cutoff Value", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Nearest Neighbor X Exaggeration", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Nearest Neighbor Y Exaggeration", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Nearest Neighbor Z Exaggeration", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Cokriging Model Option", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Cokriging Data Transform", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Intrinsic Variable", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("OverBurdenCostPerBlock", DAO.DataTypeEnum.dbDouble) 'The Double data type is automatically correct for Access Jet Version 3 (the default)
		lTableDef.Fields.Append(lField)
		
		' The index is appended after all fields because the column it references must already be
		' in the Fields collection.
		lTableDef.Indexes.Append(lIndex)
		
		' Appending the TableDef persists the table; calling this routine again on the same
		' database fails here because the name is already taken.
		aWorkingBase.TableDefs.Append(lTableDef)
		
		If Not aCreationProgressBar Is Nothing Then
			aCreationProgressBar.Value = 100
		End If
		
		If Not aCreationLabel Is Nothing Then
			aCreationLabel.Text = "Constructing analysis tables  100%"
			aCreationLabel.Refresh()
		End If
		
		abOk = True
		
	End Sub
	
	''' <summary>
	''' Creates a name/value table in which Value is text, so differently typed settings can share
	''' one column, then seeds a single row at TableIndexer 1 for the depth decision flag. The Save
	''' and Read routines below Seek on that key, so this must run before either of them.
	''' </summary>
	Public Sub ConstructTableForStoringChemicalIndependentRemedialParameters(ByRef aWorkingBase As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)
		
		Dim luCount As Integer
		Dim lTableDef As DAO.TableDef
		Dim lField As DAO.Field
		Dim lIndex As DAO.Index
		Dim lRecordset As DAO.Recordset
		
		lTableDef = aWorkingBase.CreateTableDef("Remedial Parameters")
		
		lField = lTableDef.CreateField("Description", DAO.DataTypeEnum.dbText)
		lField.AllowZeroLength = True
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Value", DAO.DataTypeEnum.dbText)
		lField.AllowZeroLength = True
		lTableDef.Fields.Append(lField)
		
		lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lIndex = lTableDef.CreateIndex("TableIndexer")
		lIndex.Primary = True
		lIndex.Unique = True
		
		lField = lTableDef.CreateField("TableIndexer")
		lIndex.Fields.Append(lField)
		lTableDef.Indexes.Append(lIndex)
		
		aWorkingBase.TableDefs.Append(lTableDef)
		
		' Opening a local table by name gives a table-type recordset, the only kind that accepts
		' Index and Seek.
		lRecordset = aWorkingBase.OpenRecordset("Remedial Parameters")
		lRecordset.Index = "TableIndexer"
		
		lRecordset.AddNew()
		lRecordset.Fields("TableIndexer").Value = 1
		' The numeric 0 is stored as the text "0" in this text column; the Read routine later
		' turns it back into False through CBool.
		lRecordset.Fields("Value").Value = 0
		lRecordset.Fields("Description").Value = "Depth Variable Criteria"
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.Close()
		
	End Sub
	
	''' <summary>
	''' Overwrites the Value of the row at key 1 with the remedial design's depth flag. If that row
	''' is missing, Seek sets NoMatch and leaves no current record, so the Edit call raises an
	''' error.
	''' </summary>
	Public Sub SaveTableForStoringChemicalIndependentRemedialParameters(ByRef aWorkingBase As DAO.Database, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsSADAConstants As clsSADAConstants)
		
		Dim luCount As Integer
		Dim lTableDef As DAO.TableDef
		Dim lField As DAO.Field
		Dim lIndex As DAO.Index
		Dim lRecordset As DAO.Recordset
		
		lRecordset = aWorkingBase.OpenRecordset("Remedial Parameters")
		lRecordset.Index = "TableIndexer"
		' Seek works only because Index was set on the line above; key 1 is the single row seeded
		' by the Construct routine.
		lRecordset.Seek("=", 1)
		lRecordset.Edit()
		lRecordset.Fields("Value").Value = aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		lRecordset.Close()
		
	End Sub
	
	''' <summary>
	''' Reads the text stored at key 1 and converts it with CBool, so the seeded "0" becomes False.
	''' A value that CBool cannot convert raises an error rather than falling back to a default.
	''' </summary>
	Public Sub ReadTableForStoringChemicalIndependentRemedialParameters(ByRef aWorkingBase As DAO.Database, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsSADAConstants As clsSADAConstants)
		
		Dim luCount As Integer
		Dim lTableDef As DAO.TableDef
		Dim lField As DAO.Field
		Dim lIndex As DAO.Index
		Dim lRecordset As DAO.Recordset
		
		lRecordset = aWorkingBase.OpenRecordset("Remedial Parameters")
		lRecordset.Index = "TableIndexer"
		lRecordset.Seek("=", 1)
		' Seek is not followed by a NoMatch check, so this line depends on row 1 existing.
		aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = CBool(lRecordset.Fields("Value").Value)
		lRecordset.Close()
		
	End Sub
	
	''' <summary>
	''' Uses the same build, index and append sequence as the geospatial table, but under a
	''' caller-supplied name so that more than one grid table can exist. It then seeds six
	''' name/value rows, all set to -999, for UpdateGridDefinitionTable to overwrite.
	''' </summary>
	Public Sub ConstructGridDefinitionTable(ByRef aWorkingBase As DAO.Database, ByRef asGridTableName As String, ByRef abOk As Boolean, Optional ByRef aCreationLabel As System.Windows.Forms.Label = Nothing, Optional ByRef aCreationProgressBar As AxComctlLib.AxProgressBar = Nothing)
		
		Dim luCount As Integer
		Dim lTableDef As DAO.TableDef
		Dim lField As DAO.Field
		Dim lIndex As DAO.Index
		Dim luCounter As Integer
		Dim luIndexer As Integer
		Dim lRecordset As DAO.Recordset
		
		abOk = False
		
		If Not aCreationProgressBar Is Nothing Then
			aCreationProgressBar.Max = 100
			aCreationProgressBar.Min = 0
			aCreationProgressBar.Value = 0
		End If
		
		If Not aCreationLabel Is Nothing Then
			aCreationLabel.Text = "Constructing Grid Definition Table 0%"
			aCreationLabel.Refresh()
		End If
		
		lTableDef = aWorkingBase.CreateTableDef(asGridTableName)
		
		'All integer items must be Longs because of the limitations of DAO in Access 95
		lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong) 'Must be Long (Int) for Access 1995
		lTableDef.Fields.Append(lField)
		
		lIndex = lTableDef.CreateIndex("TableIndexer")
		lIndex.Primary = True
		lIndex.Unique = True
		
		' As in the geospatial table, this nameless-type field only points the index at the
		' TableIndexer column.
		lField = lTableDef.CreateField("TableIndexer")
		lIndex.Fields.Append(lField)
		
		lField = lTableDef.CreateField("Name", DAO.DataTypeEnum.dbText)
		lTableDef.Fields.Append(lField)
		
		' A single Double column holds both coordinates and counts, so Number Of X and Number Of Y
		' are read back as Doubles.
		lField = lTableDef.CreateField("Value", DAO.DataTypeEnum.dbDouble)
		lTableDef.Fields.Append(lField)
		
		lTableDef.Indexes.Append(lIndex)
		
		aWorkingBase.TableDefs.Append(lTableDef)
		
		' The recordset is reopened by name after the append; opening it before the TableDef is
		' appended would fail because the table would not exist yet.
		lRecordset = aWorkingBase.OpenRecordset(asGridTableName)
		lRecordset.Index = "TableIndexer"
		
		' The keys given below must stay in this order (XBegin=1, YBegin=2, XSize=3, YSize=4,
		' Number Of X=5, Number Of Y=6), because the update routine locates each value by key
		' alone and never reads the Name column.
		lRecordset.AddNew()
		lRecordset.Fields("Name").Value = "XBegin"
		' Every seeded row gets the same value, -999, and keeps it until UpdateGridDefinitionTable
		' writes real values.
		lRecordset.Fields("Value").Value = -999
		lRecordset.Fields("TableIndexer").Value = 1
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.AddNew()
		lRecordset.Fields("Name").Value = "YBegin"
		lRecordset.Fields("Value").Value = -999
		lRecordset.Fields("TableIndexer").Value = 2
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.AddNew()
		lRecordset.Fields("Name").Value = "XSize"
		lRecordset.Fields("Value").Value = -999
		lRecordset.Fields("TableIndexer").Value = 3
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.AddNew()
		lRecordset.Fields("Name").Value = "YSize"
		lRecordset.Fields("Value").Value = -999
		lRecordset.Fields("TableIndexer").Value = 4
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.AddNew()
		lRecordset.Fields("Name").Value = "Number Of X"
		lRecordset.Fields("Value").Value = -999
		lRecordset.Fields("TableIndexer").Value = 5
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.AddNew()
		lRecordset.Fields("Name").Value = "Number Of Y"
		lRecordset.Fields("Value").Value = -999
		lRecordset.Fields("TableIndexer").Value = 6
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		' The recordset is closed before the progress bar and label show completion, so the caller
		' sees 100% only after all six rows are committed.
		lRecordset.Close()
		
		If Not aCreationProgressBar Is Nothing Then
			aCreationProgressBar.Value = 100
		End If
		
		If Not aCreationLabel Is Nothing Then
			aCreationLabel.Text = "Constructing grid definition table 100%"
			aCreationLabel.Refresh()
		End If
		
		abOk = True
		
	End Sub
	
	''' <summary>
	''' Writes the six grid properties into the rows seeded by ConstructGridDefinitionTable,
	''' matching them by TableIndexer key only; the Name column is neither read nor changed. With a
	''' table built by that routine, the properties map in order: Xbegin to key 1, Ybegin to 2,
	''' XSize to 3, YSize to 4, NumberOfX to 5 and NumberOfY to 6.
	''' </summary>
	Public Sub UpdateGridDefinitionTable(ByRef aWorkingBase As DAO.Database, ByRef asGridTableName As String, ByRef aclsGridDefinition As clsGridDefinition, ByRef abOk As Boolean)
		
		Dim luCount As Integer
		Dim lTableDef As DAO.TableDef
		Dim lField As DAO.Field
		Dim lIndex As DAO.Index
		Dim luCounter As Integer
		Dim luIndexer As Integer
		Dim lRecordset As DAO.Recordset
		
		lRecordset = aWorkingBase.OpenRecordset(asGridTableName)
		lRecordset.Index = "TableIndexer"
		
		' Each Seek moves the current record, so every Edit must be finished with Update before
		' the next Seek; moving to another record with an edit still pending discards it.
		lRecordset.Seek("=", 1)
		lRecordset.Edit()
		lRecordset.Fields("Value").Value = aclsGridDefinition.Xbegin
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.Seek("=", 2)
		lRecordset.Edit()
		lRecordset.Fields("Value").Value = aclsGridDefinition.Ybegin
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.Seek("=", 3)
		lRecordset.Edit()
		lRecordset.Fields("Value").Value = aclsGridDefinition.XSize
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.Seek("=", 4)
		lRecordset.Edit()
		lRecordset.Fields("Value").Value = aclsGridDefinition.YSize
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.Seek("=", 5)
		lRecordset.Edit()
		' The grid counts are stored in the Double Value column, so an integer count such as 50 is
		' saved as 50.0.
		lRecordset.Fields("Value").Value = aclsGridDefinition.NumberOfX
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		
		lRecordset.Seek("=", 6)
		lRecordset.Edit()
		lRecordset.Fields("Value").Value = aclsGridDefinition.NumberOfY
		lRecordset.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
		lRecordset.Close()
		
		' abOk is set only on this line and never cleared at the start, so if an exception is
		' raised earlier it keeps whatever value the caller passed in.
		abOk = True
		
	End Sub
	
End Module
