' Holds the color and transparency values used to draw items such as polygons, samples, axes,
' labels and the four block classifications, and stores them in a "Color Preferences" table of a
' DAO database. The constructor gives every color definition a default.
' SaveColorPreferencesToDatabase writes the values currently in memory as fifteen rows keyed by
' TableIndexer 1 to 15. ReadColorPreferencesFromDatabase seeks those same keys to load them back,
' and first builds the table from the current values when it cannot be opened. Row 11 holds no
' color: its two numeric columns carry the two unestimated-block display flags.
' ReturnAOCBlockColorGivenAOCBlockValue turns a block classification value into one of the block
' colors for drawing.
Option Strict Off
Option Explicit On

Public Class clsColorPreferencesForVariousItems
    ''' <summary>
    ''' Each definition pairs a color with a transparency value. The save and read methods move it
    ''' through ColorRGBNumber and Transparency, while the constructor and the read fallbacks set it
    ''' through ColorValue.
    ''' </summary>
    Public VerticalProfileIDColor As SADA5.clsCompleteColorDefinition
    Public SiteBoundaryBoxColor As SADA5.clsCompleteColorDefinition
	Public AxisColor As SADA5.clsCompleteColorDefinition
	Public PolygonColor As SADA5.clsCompleteColorDefinition
	Public NewSampleColor As SADA5.clsCompleteColorDefinition
	Public ScreeningBoxes As SADA5.clsCompleteColorDefinition
	Public BlockFails As SADA5.clsCompleteColorDefinition
	Public BlockMightNotFail As SADA5.clsCompleteColorDefinition
	Public BlockMightFail As SADA5.clsCompleteColorDefinition
	Public BlockIsOverburden As SADA5.clsCompleteColorDefinition
	Public UnestimatedBlocks As SADA5.clsCompleteColorDefinition
    Public LabelColor As SADA5.clsCompleteColorDefinition
    Public PooledDataColor As SADA5.clsCompleteColorDefinition
    Public SearchLabelColor As SADA5.clsCompleteColorDefinition
    ''' <summary>
    ''' These two flags are stored together in row 11 of the table rather than in a color row of
    ''' their own, and both default to True.
    ''' </summary>
    Public ShowUnEstimatedBlocksWithAHash As Boolean
    Public ShowColorForUnestimatedBlocks As Boolean
	Private mclsGraphicalConstants As SADA5.clsGraphicalConstants
	Public ColorConverter As SADA5.clsColorConversion
	''' <summary>
	''' Supplies the geospatial constants that the block-color lookup compares against; it is
	''' created in the constructor.
	''' </summary>
	Private mclsSADAConstants As SADA5.clsSADAConstants

    ''' <summary>
    ''' Reads the constants object again on each call and returns the color of the first Case whose
    ''' constant equals the value. Because Select Case stops at the first match, if two constants
    ''' held the same number the earlier Case would win. A value equal to none of the four constants
    ''' comes back as Black.
    ''' </summary>
    Public Function ReturnAOCBlockColorGivenAOCBlockValue(ByRef adAOCBlockValue As Double) As System.Drawing.Color
        Dim theColor As System.Drawing.Color
        Dim lcAOCConstants As SADA5.clsGeospatialConstants

        lcAOCConstants = mclsSADAConstants.GeospatialConstants
        ' Select Case compares the Double exactly. 1.0 matches BlockFailsThresholdValue (1), but
        ' 1.5 or 3 falls through to Case Else.
        Select Case adAOCBlockValue
            Case lcAOCConstants.BlockFailsThresholdValue
                theColor = BlockFails.ColorValue
            Case lcAOCConstants.BlockIsOnlyPartOfOverburden
                theColor = BlockIsOverburden.ColorValue
            Case lcAOCConstants.BlockMightBeAboveThreshold
                theColor = BlockMightFail.ColorValue
            Case lcAOCConstants.BlockMightBeBelowThreshold
                theColor = BlockMightNotFail.ColorValue
            Case Else
                theColor = System.Drawing.Color.Black
        End Select
        lcAOCConstants = Nothing

        ReturnAOCBlockColorGivenAOCBlockValue = theColor
    End Function



    '******************************************************************************
    '*GIVEN A DATABSE FILE, IT SAVE THE DEFAULTED COLOR PREFERENCES TO THE DATABASE
    '******************************************************************************

    Public Sub SaveColorPreferencesToDatabase(ByRef adbSADAFile As DAO.Database, ByRef abOk As Boolean)
        ' abOk becomes True only after the last row is written and the recordset closed. Any error
        ' after the table drop is raised to the caller with abOk still False. Rows are built from
        ' the current field values, so calling this on a freshly constructed object stores the
        ' constructor defaults.
        Dim dalSADATableDef As DAO.TableDef
        Dim dalSADAFIeldDef As DAO.Field
        Dim dalSADAIndexDef As DAO.Index
        Dim darsSADARecordSet As DAO.Recordset

        abOk = False
        'temporarly turn off error trapping to remove the table if it is in the database

        On Error Resume Next
        ' Deleting a table that does not exist raises an error, and Resume Next swallows it, so a
        ' first save and a re-save both start without the table. GoTo 0 right after restores
        ' normal error raising for the rest of the method.
        adbSADAFile.TableDefs.Delete("Color Preferences")

        On Error GoTo 0
        ' Schema: Item is text, two Long columns hold the color number and transparency, and a
        ' Long TableIndexer becomes the unique primary key that the read method seeks on.
        dalSADATableDef = adbSADAFile.CreateTableDef("Color Preferences")
        dalSADAFIeldDef = dalSADATableDef.CreateField("Item", DAO.DataTypeEnum.dbText)
        dalSADAFIeldDef.AllowZeroLength = True
        dalSADATableDef.Fields.Append(dalSADAFIeldDef)

        dalSADAFIeldDef = dalSADATableDef.CreateField("RGB Color", DAO.DataTypeEnum.dbLong)
        dalSADATableDef.Fields.Append(dalSADAFIeldDef)

        dalSADAFIeldDef = dalSADATableDef.CreateField("Transparency", DAO.DataTypeEnum.dbLong)
        dalSADATableDef.Fields.Append(dalSADAFIeldDef)

        dalSADAFIeldDef = dalSADATableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        dalSADATableDef.Fields.Append(dalSADAFIeldDef)

        dalSADAIndexDef = dalSADATableDef.CreateIndex("TableIndexer")
        dalSADAIndexDef.Primary = True
        dalSADAIndexDef.Unique = True

        ' A Field named TableIndexer is appended to the index's Fields to say which column the
        ' index covers; the index must be complete before it is appended to the table.
        dalSADAFIeldDef = dalSADATableDef.CreateField("TableIndexer")

        dalSADAIndexDef.Fields.Append(dalSADAFIeldDef)
        dalSADATableDef.Indexes.Append(dalSADAIndexDef)

        ' The table is appended to TableDefs only after its fields and index are in place, and
        ' only then can a recordset be opened on it to add rows.
        adbSADAFile.TableDefs.Append(dalSADATableDef)
        darsSADARecordSet = adbSADAFile.OpenRecordset("Color Preferences")
        darsSADARecordSet.Index = "TableIndexer"
        ' Each block adds one row: a label, the color number, its transparency and a fixed
        ' TableIndexer key. The read method seeks only by key and never looks at the Item text.
        ' For that reason, writing key 6 (BlockMightNotFail) before key 5 (BlockMightFail) changes
        ' nothing when reading.
        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "Polygon Color"
        darsSADARecordSet.Fields("RGB Color").Value = PolygonColor.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = PolygonColor.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 1
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "New Sample Color"
        darsSADARecordSet.Fields("RGB Color").Value = NewSampleColor.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = NewSampleColor.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 2
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "Screen Box Color"
        darsSADARecordSet.Fields("RGB Color").Value = ScreeningBoxes.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = ScreeningBoxes.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 3
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "BlockFails"
        darsSADARecordSet.Fields("RGB Color").Value = BlockFails.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = BlockFails.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 4
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "BlockMightNotFail"
        darsSADARecordSet.Fields("RGB Color").Value = BlockMightNotFail.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = BlockMightNotFail.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 6
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "BlockMightFail"
        darsSADARecordSet.Fields("RGB Color").Value = BlockMightFail.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = BlockMightFail.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 5
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "BlockIsOverburden"
        darsSADARecordSet.Fields("RGB Color").Value = BlockIsOverburden.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = BlockIsOverburden.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 7
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "AxisColor"
        darsSADARecordSet.Fields("RGB Color").Value = AxisColor.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = AxisColor.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 8
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "SiteBoundaryColor"
        darsSADARecordSet.Fields("RGB Color").Value = SiteBoundaryBoxColor.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = SiteBoundaryBoxColor.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 9
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "UnestimatedModelColor"
        darsSADARecordSet.Fields("RGB Color").Value = UnestimatedBlocks.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = UnestimatedBlocks.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 10
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "ShowOptions"
        'NOTE: USE THE RGB FIELD TO STORE HASH OPTION AND TRANSPARENCY TO STORE COLOR
        darsSADARecordSet.Fields("RGB Color").Value = CInt(ShowUnEstimatedBlocksWithAHash)
        darsSADARecordSet.Fields("Transparency").Value = CInt(ShowColorForUnestimatedBlocks)
        darsSADARecordSet.Fields("TableIndexer").Value = 11
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "LabelColor"
        darsSADARecordSet.Fields("RGB Color").Value = LabelColor.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = LabelColor.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 12
        darsSADARecordSet.Update()


        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "VerticalProfileColor"
        darsSADARecordSet.Fields("RGB Color").Value = VerticalProfileIDColor.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = VerticalProfileIDColor.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 13
        darsSADARecordSet.Update()

        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "Pooled Data Color"
        darsSADARecordSet.Fields("RGB Color").Value = PooledDataColor.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = PooledDataColor.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 14
        darsSADARecordSet.Update()


        darsSADARecordSet.AddNew()
        darsSADARecordSet.Fields("Item").Value = "Search Label Color"
        darsSADARecordSet.Fields("RGB Color").Value = SearchLabelColor.ColorRGBNumber
        darsSADARecordSet.Fields("Transparency").Value = SearchLabelColor.Transparency
        darsSADARecordSet.Fields("TableIndexer").Value = 15
        darsSADARecordSet.Update()


        darsSADARecordSet.Close()
        abOk = True
    End Sub


    '******************************************************************************
    '*GIVEN A DATABSE FILE, IT READS IN THE USER DEFINE COLOR PREFERENCES_
    '* AND RETURNS THE OBJECT INTIATED TO THE USER'S COLOR PREFERENCE
    '******************************************************************************

    Public Sub ReadColorPreferencesFromDatabase(ByRef adbSADAFile As DAO.Database)

        ' Seeks each TableIndexer key and copies the two numeric columns into the matching
        ' definition. For keys 4 to 15 a missing row falls back to the same value the constructor
        ' assigns, so a table lacking later rows still yields a full set. Keys 1 to 3 have no
        ' NoMatch fallback and expect those rows to be present.
        Dim darsSADARecordSet As DAO.Recordset
        Dim lbOk As Boolean
        'TURN OFF ERROR TR/APPING TO CHECK IF TABLE IS IN DATABSE

        On Error Resume Next
        darsSADARecordSet = adbSADAFile.OpenRecordset("Color Preferences")
        ' In the 3011 case the table is first written from the current in-memory values and then
        ' reopened. If that save raises an error, this method's Resume Next continues after the
        ' call with lbOk still False, so the method exits without reading.
        If Err.Number = 3011 Then
            'IF TABLE NOT FOUND IN DATABASE, SAVE THE PREFRENCE FILE TO THIS DATABASE
            'BEFORE READING IT IN
            SaveColorPreferencesToDatabase(adbSADAFile, lbOk)
            If Not lbOk Then Exit Sub
            darsSADARecordSet = adbSADAFile.OpenRecordset("Color Preferences")
        End If
        ' Seek works against the current index of a table-type recordset, so the index name has to
        ' be set before the first Seek.
        darsSADARecordSet.Index = "TableIndexer"

        'polygon
        darsSADARecordSet.Seek("=", 1)
        PolygonColor.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
        PolygonColor.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)

        'NewSample
        darsSADARecordSet.Seek("=", 2)

        NewSampleColor.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
        NewSampleColor.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)

        darsSADARecordSet.Seek("=", 3)
        ScreeningBoxes.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
        ScreeningBoxes.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)

        'BlockFails
        darsSADARecordSet.Seek("=", 4)
        'if cannot find color in database file, turn to default

        If darsSADARecordSet.NoMatch Then
            ' NoMatch is True when the Seek found no row with that key. The definition then gets a
            ' fixed fallback color and transparency 255 instead of stored values.
            BlockFails.ColorValue = System.Drawing.Color.DarkGray
            BlockFails.Transparency = 255
        Else
            BlockFails.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            BlockFails.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If


        ' Key 6 belongs to BlockMightNotFail and key 5 to BlockMightFail, matching how the save
        ' method numbered them.
        darsSADARecordSet.Seek("=", 6)
        'if cannot find color in database file, turn to default
        If darsSADARecordSet.NoMatch Then
            BlockMightNotFail.ColorValue = System.Drawing.Color.DarkGreen
            BlockMightNotFail.Transparency = 255
        Else
            BlockMightNotFail.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            BlockMightNotFail.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If

        darsSADARecordSet.Seek("=", 5)
        'if cannot find color in database file, turn to default
        If darsSADARecordSet.NoMatch Then
            BlockMightFail.ColorValue = System.Drawing.Color.DarkGreen
            BlockMightFail.Transparency = 255
        Else
            BlockMightFail.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            BlockMightFail.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If


        'LIGHTGREY
        darsSADARecordSet.Seek("=", 7)
        'if cannot find color in database file, turn to default
        If darsSADARecordSet.NoMatch Then
            BlockIsOverburden.ColorValue = System.Drawing.Color.LightGray
            BlockIsOverburden.Transparency = 255
        Else
            BlockIsOverburden.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            BlockIsOverburden.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If

        'AXIS
        darsSADARecordSet.Seek("=", 8)

        If darsSADARecordSet.NoMatch Then
            AxisColor.ColorValue = System.Drawing.Color.Black
            AxisColor.Transparency = 255
        Else
            AxisColor.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            AxisColor.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If
        '**********************************************
        'ADDED MAY 2006
        darsSADARecordSet.Seek("=", 9)

        If darsSADARecordSet.NoMatch Then
            SiteBoundaryBoxColor.ColorValue = System.Drawing.Color.Brown
            SiteBoundaryBoxColor.Transparency = 255
        Else
            SiteBoundaryBoxColor.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            SiteBoundaryBoxColor.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If
        '**********************************************
        darsSADARecordSet.Seek("=", 9)

        If darsSADARecordSet.NoMatch Then
            SiteBoundaryBoxColor.ColorValue = System.Drawing.Color.Brown
            SiteBoundaryBoxColor.Transparency = 255
        Else
            SiteBoundaryBoxColor.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            SiteBoundaryBoxColor.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If
        '**********************************************

        darsSADARecordSet.Seek("=", 10)
        'if cannot find color in database file, turn to default
        If darsSADARecordSet.NoMatch Then
            ' Without row 10, unestimated blocks fall back to White, the constructor default.
            UnestimatedBlocks.ColorValue = System.Drawing.Color.White

            UnestimatedBlocks.Transparency = 255
        Else
            UnestimatedBlocks.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            UnestimatedBlocks.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If

        'NOTE: RGB IS UNESTIMATE OPTIONS; Transparent IS SHOW RGB COLOR VALUE DEPICTED UNESTIMATE BLOCKS
        darsSADARecordSet.Seek("=", 11)
        If darsSADARecordSet.NoMatch Then
            ' Without row 11, both display flags fall back to True, as in the constructor.
            ShowUnEstimatedBlocksWithAHash = True
            ShowColorForUnestimatedBlocks = True
        Else
            ' CBool maps 0 to False and any other number to True, so the -1 written by CInt(True)
            ' reads back as True.
            ShowUnEstimatedBlocksWithAHash = CBool(darsSADARecordSet.Fields("RGB Color").Value)
            ShowColorForUnestimatedBlocks = CBool(darsSADARecordSet.Fields("Transparency").Value)
        End If

        'LABEL COLOR
        darsSADARecordSet.Seek("=", 12)
        If darsSADARecordSet.NoMatch Then
            LabelColor.ColorValue = System.Drawing.Color.Black

            LabelColor.Transparency = 255
        Else
            LabelColor.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            LabelColor.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If


        darsSADARecordSet.Seek("=", 13)
        'if cannot find color in database file, turn to default
        If darsSADARecordSet.NoMatch Then
            VerticalProfileIDColor.ColorValue = System.Drawing.Color.Black
            VerticalProfileIDColor.Transparency = 255
        Else
            VerticalProfileIDColor.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            VerticalProfileIDColor.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If

        'NOTE: NEW COLOR OPTION
        darsSADARecordSet.Seek("=", 14)
        If darsSADARecordSet.NoMatch Then
            PooledDataColor.ColorValue = System.Drawing.Color.Black
            PooledDataColor.Transparency = 255
        Else
            PooledDataColor.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            PooledDataColor.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)

        End If


        ' Key 15 is the last row the save method writes; its fallback of Red matches the
        ' constructor default.
        darsSADARecordSet.Seek("=", 15)
        If darsSADARecordSet.NoMatch Then
            SearchLabelColor.ColorValue = System.Drawing.Color.Red
            SearchLabelColor.Transparency = 255
        Else
            SearchLabelColor.ColorRGBNumber = CInt(darsSADARecordSet.Fields("RGB Color").Value)
            SearchLabelColor.Transparency = CInt(darsSADARecordSet.Fields("Transparency").Value)
        End If

        darsSADARecordSet.Close()
    End Sub

    '-------------------------------------------------------------------------
    ' Assigns defaults
    '-------------------------------------------------------------------------
    Public Sub New()
        ' Every definition is created before any is given a value, because the assignments below
        ' set properties on these objects and would fail on Nothing.
        VerticalProfileIDColor = New SADA5.clsCompleteColorDefinition
        SiteBoundaryBoxColor = New SADA5.clsCompleteColorDefinition
        AxisColor = New SADA5.clsCompleteColorDefinition

		PolygonColor = New SADA5.clsCompleteColorDefinition
		NewSampleColor = New SADA5.clsCompleteColorDefinition
		ScreeningBoxes = New SADA5.clsCompleteColorDefinition
		BlockFails = New SADA5.clsCompleteColorDefinition
		BlockMightNotFail = New SADA5.clsCompleteColorDefinition
		BlockMightFail = New SADA5.clsCompleteColorDefinition
		BlockIsOverburden = New SADA5.clsCompleteColorDefinition
		'***********************
		'ADDED MAY 2006
		UnestimatedBlocks = New SADA5.clsCompleteColorDefinition
        'ADDED February 2015
        LabelColor = New SADA5.clsCompleteColorDefinition
        PooledDataColor = New SADA5.clsCompleteColorDefinition
        SearchLabelColor = New SADA5.clsCompleteColorDefinition
        '***********************
        mclsGraphicalConstants = New SADA5.clsGraphicalConstants
        ColorConverter = New SADA5.clsColorConversion
		' mclsSADAConstants must exist before ReturnAOCBlockColorGivenAOCBlockValue runs, since
		' that method reads its GeospatialConstants with no check.
		mclsSADAConstants = New SADA5.clsSADAConstants
		' Each definition gets transparency 255 and a fixed color. These are the values written to
		' a new table when the object is saved unchanged, and the read fallbacks for keys 4 to 15
		' repeat them.
		SearchLabelColor.ColorValue = System.Drawing.Color.Red
        SearchLabelColor.Transparency = 255
        PooledDataColor.ColorValue = System.Drawing.Color.Black
        PooledDataColor.Transparency = 255
        'ASSIGN POLYGON COLOR TO CORRESPOND TO COLOR CUBE, with gray not a possiblity
        PolygonColor.Transparency = 255
        PolygonColor.ColorValue = System.Drawing.Color.Black

        'ASSIGN BLOCK SEARCH COLORS TO CORRESPOND TO TYPICAL AOC COLOR SCHEME DARKEST TO LIGHTEST IS 
        'HIGH RISK-FAILS, HIGH RISK-MIGHT, LIGHT RISK, NO RISK
        BlockFails.Transparency = 255
        BlockFails.ColorValue = System.Drawing.Color.DarkGray
        BlockIsOverburden.Transparency = 255
        BlockIsOverburden.ColorValue = System.Drawing.Color.LightGray
        BlockMightFail.Transparency = 255
        BlockMightFail.ColorValue = System.Drawing.Color.DarkGreen
        BlockMightNotFail.Transparency = 255
        ' BlockMightNotFail and BlockMightFail both start as DarkGreen, so the block lookup
        ' returns the same color for those two classifications until one of them is changed.
        BlockMightNotFail.ColorValue = System.Drawing.Color.DarkGreen
        NewSampleColor.Transparency = 255
        NewSampleColor.ColorValue = System.Drawing.Color.DarkGray
        ScreeningBoxes.Transparency = 255
        'changed to black
        ScreeningBoxes.ColorValue = System.Drawing.Color.Black
        AxisColor.Transparency = 255
        AxisColor.ColorValue = System.Drawing.Color.Black
        '******************************
        'ADDED MAY 2006
        SiteBoundaryBoxColor.ColorValue = System.Drawing.Color.Brown
        SiteBoundaryBoxColor.Transparency = 255
        'EDTIED MAY 2006
        UnestimatedBlocks.ColorValue = System.Drawing.Color.White
        UnestimatedBlocks.Transparency = 255
        ' Both flags start True; saving writes each as -1 in row 11.
        ShowColorForUnestimatedBlocks = True
        ShowUnEstimatedBlocksWithAHash = True
        '******************************

        'LABEL COLOR
        LabelColor.ColorValue = System.Drawing.Color.Black
        LabelColor.Transparency = 255

        'ADDED APRIL 2006
        VerticalProfileIDColor.ColorValue = System.Drawing.Color.Black
        VerticalProfileIDColor.Transparency = 255

    End Sub
End Class
