' Saves and restores one ellipse-grid parameter set as a DAO table of text name/value rows keyed
' by a long TableIndexer primary index. The writer gives each property a fixed position from 1 to
' 21, and the reader seeks those same positions and converts the text back. The same
' index-and-Seek pattern updates or inserts alpha/beta/color rows, and sets up a Site Coordinates
' table with 13 keyed placeholder rows. Each routine sets abOk to False first and to True only
' after its recordset is closed, so a routine that stops on an error leaves abOk False.
' ReadTwoDEllipgridTable needs the table written by ConstructTwoDEllipgridTable to exist in the
' same database.
Option Strict Off
Option Explicit On

Imports DAO
Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations
	
	
	''' <summary>
	''' Rebuilds the table on every call by dropping it, recreating the schema and then writing 21
	''' rows. Because Value is a text column and Option Strict is Off, each property is turned into
	''' text implicitly on assignment.
	''' </summary>
	Public Sub ConstructTwoDEllipgridTable(ByRef aWorkingBase As DAO.Database, ByRef aclsElipGrid As clsElipGrid, ByRef abOk As Boolean)
		
		Dim myTableDef As DAO.TableDef
		Dim myField As DAO.Field
		Dim myIndex As DAO.Index
		Dim myRecordset As DAO.Recordset
		
		
		
		abOk = False
		
		' Delete fails when the table does not yet exist, and this lets the rebuild carry on. Error
		' handling is restored right after the delete, so a failure in any later step is raised
		' with abOk still False.
		On Error Resume Next
		
		aWorkingBase.TableDefs.Delete("Two Dimensional Elipgrid Parameters")
		On Error GoTo 0
		' Refreshing makes the TableDefs collection reflect the delete, so appending a new table
		' with the same name does not collide with the old entry.
		aWorkingBase.TableDefs.Refresh()
		
		myTableDef = aWorkingBase.CreateTableDef("Two Dimensional Elipgrid Parameters")
		
		myField = myTableDef.CreateField("Description", DAO.DataTypeEnum.dbText)
		myTableDef.Fields.Append(myField)
		
		myField = myTableDef.CreateField("Value", DAO.DataTypeEnum.dbText)
		myTableDef.Fields.Append(myField)
		
		myField = myTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
		myTableDef.Fields.Append(myField)
		
		' A primary, unique index on TableIndexer allows each position only once and is what lets
		' Seek find a row by its number.
		myIndex = myTableDef.CreateIndex("TableIndexer")
		myIndex.Primary = True
		myIndex.Unique = True
		
		' This field object only names the column the index covers. It is appended to the index,
		' not to the table.
		myField = myTableDef.CreateField("TableIndexer")
		myIndex.Fields.Append(myField)
		
		myTableDef.Indexes.Append(myIndex)
		aWorkingBase.TableDefs.Append(myTableDef)
		
		
		' Opening a local table by name gives a table-type recordset, which is required for
		' setting Index and calling Seek.
		myRecordset = aWorkingBase.OpenRecordset("Two Dimensional Elipgrid Parameters")
		myRecordset.Index = "TableIndexer"
		
		
		' Each row stores a label, the property value and a position number. The position numbers
		' must match the Seek numbers in ReadTwoDEllipgridTable. A new property needs both a new
		' number here, such as 22, and a matching Seek there.
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Analysis Cost"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.AnalysisCost
		myRecordset.Fields.Item("TableIndexer").Value = 1
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Angle"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.UserSpecifiedAngle
		myRecordset.Fields.Item("TableIndexer").Value = 2
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Axis Length"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.AxisLength
		myRecordset.Fields.Item("TableIndexer").Value = 3
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Budget"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.Budget
		myRecordset.Fields.Item("TableIndexer").Value = 4
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Collection Cost"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.CollectionCost
		myRecordset.Fields.Item("TableIndexer").Value = 5
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Cost"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.Cost
		myRecordset.Fields.Item("TableIndexer").Value = 6
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Grid Definition"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.GridDef
		myRecordset.Fields.Item("TableIndexer").Value = 7
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Grid Type"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.GridType
		myRecordset.Fields.Item("TableIndexer").Value = 8
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Hot Spot Area"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.HotSpotArea
		myRecordset.Fields.Item("TableIndexer").Value = 9
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Hot Spot Def"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.HotSpotDef
		myRecordset.Fields.Item("TableIndexer").Value = 10
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Probability"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.Probability
		myRecordset.Fields.Item("TableIndexer").Value = 11
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Probability Goal"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.ProbabilityGoal
		myRecordset.Fields.Item("TableIndexer").Value = 12
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Ratio"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.Ratio
		myRecordset.Fields.Item("TableIndexer").Value = 13
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Shape"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.Shape
		myRecordset.Fields.Item("TableIndexer").Value = 14
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Units Area"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.UnitsArea
		myRecordset.Fields.Item("TableIndexer").Value = 15
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Units Axis"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.UnitsAxis
		myRecordset.Fields.Item("TableIndexer").Value = 16
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Units XY"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.UnitsXY
		myRecordset.Fields.Item("TableIndexer").Value = 17
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Validation Cost"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.ValidationCost
		myRecordset.Fields.Item("TableIndexer").Value = 18
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "X Length"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.XLength
		myRecordset.Fields.Item("TableIndexer").Value = 19
		myRecordset.Update()
		
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Y Length"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.YLength
		myRecordset.Fields.Item("TableIndexer").Value = 20
		myRecordset.Update()
		
		' This is the last position, 21, and the reader also fetches it last with CBool.
		myRecordset.AddNew()
		myRecordset.Fields.Item("Description").Value = "Randomly Located"
		myRecordset.Fields.Item("Value").Value = aclsElipGrid.EllipseIsRandomlyLocated
		myRecordset.Fields.Item("TableIndexer").Value = 21
		myRecordset.Update()
		
		' abOk is set only after the close, so a failure on any row leaves it False.
		myRecordset.Close()
		abOk = True
		
	End Sub
	
	''' <summary>
	''' Each parameter is fetched by seeking its position on the primary index and converting the
	''' stored text to the type this routine uses for that row. Changing how a property is typed
	''' means changing both the writer and the matching conversion here.
	''' </summary>
	Public Sub ReadTwoDEllipgridTable(ByRef aWorkingBase As DAO.Database, ByRef aclsElipGrid As clsElipGrid, ByRef abOk As Boolean)
		
		Dim myRecordset As DAO.Recordset
		
		abOk = False
		
		myRecordset = aWorkingBase.OpenRecordset("Two Dimensional Elipgrid Parameters")
		myRecordset.Index = "TableIndexer"
		
		
		' The routine does not check NoMatch after each Seek, so it relies on all 21 positions
		' being present.
		myRecordset.Seek("=", 1)
		aclsElipGrid.AnalysisCost = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 2)
		aclsElipGrid.UserSpecifiedAngle = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 3)
		aclsElipGrid.AxisLength = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 4)
		aclsElipGrid.Budget = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 5)
		aclsElipGrid.CollectionCost = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 6)
		' Positions 6, 7, 10, 12 and 21 are read with CBool, so their text must convert to a
		' Boolean, such as "True", "False" or a number.
		aclsElipGrid.Cost = CBool(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 7)
		aclsElipGrid.GridDef = CBool(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 8)
		aclsElipGrid.GridType = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 9)
		aclsElipGrid.HotSpotArea = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 10)
		aclsElipGrid.HotSpotDef = CBool(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 11)
		aclsElipGrid.Probability = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 12)
		aclsElipGrid.ProbabilityGoal = CBool(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 13)
		aclsElipGrid.Ratio = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 14)
		aclsElipGrid.Shape = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 15)
		' Positions 15 to 17 go through CInt, which rounds numeric text to a whole number. For
		' example, "2.6" becomes 3.
		aclsElipGrid.UnitsArea = CInt(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 16)
		aclsElipGrid.UnitsAxis = CInt(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 17)
		aclsElipGrid.UnitsXY = CInt(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 18)
		aclsElipGrid.ValidationCost = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 19)
		aclsElipGrid.XLength = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 20)
		aclsElipGrid.YLength = CDbl(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Seek("=", 21)
		aclsElipGrid.EllipseIsRandomlyLocated = CBool(myRecordset.Fields.Item("Value").Value)
		
		myRecordset.Close()
		abOk = True
		
	End Sub
	
	''' <summary>
	''' Upserts rows 1 to NumberOfValues of the table named by asName followed by "
	''' AlphaBetaIndexValues". For example, asName "Soil" opens "Soil AlphaBetaIndexValues". That
	''' table must already exist with a TableIndexer index. Rows numbered above NumberOfValues are
	''' neither changed nor removed. If NumberOfValues is zero or less, the loop does not run and
	''' abOk still becomes True.
	''' </summary>
	Public Sub UpdateProfessionalJudgmentAlphaBetaIndexValues(ByRef aWorkingBase As DAO.Database, ByRef asName As String, ByRef aclsAlphaAndBetaData As clsAlphaBetaData, ByRef abOk As Boolean)
		
		Dim j As Integer
		Dim myRecordset As DAO.Recordset
		
		abOk = False
		
		myRecordset = aWorkingBase.OpenRecordset(asName & " AlphaBetaIndexValues")
		
		myRecordset.Index = "TableIndexer"
		
		For j = 1 To aclsAlphaAndBetaData.NumberOfValues
			myRecordset.Seek("=", j)
			' When Seek finds no row for j, a new record is started. Otherwise the found record is
			' opened for editing, so calling this routine again overwrites rows instead of
			' duplicating them.
			If myRecordset.NoMatch Then
				myRecordset.AddNew()
				' The key is set only on insert, because an edited record already carries its
				' position.
				myRecordset.Fields.Item("TableIndexer").Value = j
			Else
				myRecordset.Edit()
			End If
			' The alpha value comes from the object's default indexed member, while beta and color
			' are read through named members at the same index j.
			myRecordset.Fields.Item("Alpha").Value = aclsAlphaAndBetaData(j)
			myRecordset.Fields.Item("Beta").Value = aclsAlphaAndBetaData.beta(j)
			myRecordset.Fields.Item("Color").Value = aclsAlphaAndBetaData.color(j)
			myRecordset.Update()
		Next j
		
		myRecordset.Close()
		abOk = True
		
	End Sub
	
	''' <summary>
	''' Creates the Site Coordinates table without deleting any existing one first, so an existing
	''' table of that name makes the append raise an error and leaves abOk False.
	''' </summary>
	Public Sub ConstructEmptySADAFileSiteCoordinates(ByRef aWorkingBase As DAO.Database, ByRef abOk As Boolean)
		
		Dim j As Integer
		Dim aclsMediaTypes As New clsMediaTypes
		Dim myTableDef As DAO.TableDef
		Dim myField As DAO.Field
		Dim myIndex As DAO.Index
		Dim myRecordset As DAO.Recordset
		
		abOk = False
		
		myTableDef = aWorkingBase.CreateTableDef("Site Coordinates")
		
		myField = myTableDef.CreateField("Value", DAO.DataTypeEnum.dbText)
		' Allowing zero-length text lets later code store an empty string in Value as well as
		' leave it Null.
		myField.AllowZeroLength = True
		myTableDef.Fields.Append(myField)
		
		myField = myTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
		myTableDef.Fields.Append(myField)
		
		myIndex = myTableDef.CreateIndex("TableIndexer")
		myIndex.Primary = True
		myIndex.Unique = True
		
		myField = myTableDef.CreateField("TableIndexer")
		myIndex.Fields.Append(myField)
		
		myTableDef.Indexes.Append(myIndex)
		aWorkingBase.TableDefs.Append(myTableDef)
		
		' The recordset is opened explicitly as table-type, matching how the other routines use
		' Index and Seek.
		myRecordset = aWorkingBase.OpenRecordset("Site Coordinates", DAO.RecordsetTypeEnum.dbOpenTable)
		
		' Thirteen rows are created with only their key set and Value left empty, so each position
		' from 1 to 13 already exists for a Seek followed by Edit.
		For j = 1 To 13
			myRecordset.AddNew()
			myRecordset.Fields.Item("TableIndexer").Value = j
			myRecordset.Update()
		Next j
		
		' abOk becomes True only once all 13 rows are written and the recordset is closed.
		myRecordset.Close()
		abOk = True
		
	End Sub
End Module
