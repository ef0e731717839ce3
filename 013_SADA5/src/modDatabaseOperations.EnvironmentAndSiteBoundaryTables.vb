' Reads and writes small keyed tables in a DAO database: media availability, environment settings,
' the site extent, analysis types, layer designs, and an empty schema for pooled data pointers.
' Every table built here has a Long "TableIndexer" column under a primary, unique index, and each
' row is written with a fixed key. The Save and Construct subs delete any existing table of the
' same name, rebuild the definition, and then add rows. The read subs use Seek on the same keys,
' so "Site Boundary" rows 1 to 6 written by ConstructSiteBoundaryTable are what
' ReadEmptyExtentTable reads back in the same order. Option Strict Off lets field Values of Object
' type be assigned to typed properties and columns without explicit casts.
Option Strict Off
Option Explicit On

Partial Module modDatabaseOperations
    '=========================================================================
    Public Sub ReadMediaAvailableTable(ByRef aDatabase As DAO.Database, ByRef aclsMediaData As clsMediaData)
        '=========================================================================
        Dim lMediaLoop As Integer
        Dim lRecordSet As DAO.Recordset

        ' The "Available Media" table is opened by name but is not created in this module, so it
        ' must already exist with a "TableIndexer" index and a "Media Is Available" column.
        lRecordSet = aDatabase.OpenRecordset("Available Media")


        ' Seek only works on a table-type recordset that has a current Index, so this must be set
        ' before the loop.
        lRecordSet.Index = "TableIndexer"
        Err.Clear()

        ' Keys 1 to 13 are fixed. Any media number without a row reads as unavailable, so a table
        ' with only rows 1 to 10 leaves media 11 to 13 False.
        For lMediaLoop = 1 To 13
            lRecordSet.Seek("=", lMediaLoop)
            If lRecordSet.NoMatch Then
                aclsMediaData.MediaIsAvailable(lMediaLoop) = False
            Else
                aclsMediaData.MediaIsAvailable(lMediaLoop) = lRecordSet.Fields("Media Is Available").Value
            End If
        Next

        lRecordSet.Close()
    End Sub
    ''' <summary>
    ''' Each call rebuilds the whole table, so rows left over from an earlier save do not survive.
    ''' </summary>
    Public Sub SaveEnvironmentSettingsTable(ByRef aDatabase As DAO.Database, ByRef aclsPictureProperties As clsPictureProperties, ByRef abShowOnlyRegisteredContaminants As Boolean, ByRef adTargetRisk As Double, ByRef adTargetHealthIndex As Double)
        '=========================================================================
        On Error Resume Next

        ' Deleting a table that does not exist raises an error; Resume Next lets a first save
        ' continue, and Err.Clear keeps that error from being seen later.
        aDatabase.TableDefs.Delete("Environment Settings")
        Err.Clear()
        On Error GoTo 0

        Dim lTableDef As DAO.TableDef = aDatabase.CreateTableDef("Environment Settings")
        Dim lField As DAO.Field
        lField = lTableDef.CreateField("Description", DAO.DataTypeEnum.dbText)
        lTableDef.Fields.Append(lField)
        ' "Value" is a text column, so the numbers and Booleans written below are stored as their
        ' text form and come back as strings on reading.
        lField = lTableDef.CreateField("Value", DAO.DataTypeEnum.dbText)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        Dim lTableDefIndex As DAO.Index
        ' The index gets its own Field object named after the column already appended; the index
        ' must be added before the table is appended to TableDefs.
        lTableDefIndex = lTableDef.CreateIndex("TableIndexer")
        lTableDefIndex.Primary = True
        lTableDefIndex.Unique = True
        lField = lTableDef.CreateField("TableIndexer")
        lTableDefIndex.Fields.Append(lField)
        lTableDef.Indexes.Append(lTableDefIndex)
        aDatabase.TableDefs.Append(lTableDef)

        Dim lRecordSet As DAO.Recordset
        lRecordSet = aDatabase.OpenRecordset("Environment Settings")
        lRecordSet.Index = "TableIndexer"

        ' Each setting gets a fixed key from 1 to 7, and a reader must look it up by that same
        ' key. Update(1) is a regular update that commits the new row.
        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Data plot circle radius"
        lRecordSet.Fields("Value").Value = aclsPictureProperties.DataPlotCircleRadius
        lRecordSet.Fields("TableIndexer").Value = 1
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Target Risk"
        lRecordSet.Fields("Value").Value = adTargetRisk
        lRecordSet.Fields("TableIndexer").Value = 2
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Target Health Index"
        lRecordSet.Fields("Value").Value = adTargetHealthIndex
        lRecordSet.Fields("TableIndexer").Value = 3
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Show Only Registered Contaminants"
        lRecordSet.Fields("Value").Value = abShowOnlyRegisteredContaminants
        lRecordSet.Fields("TableIndexer").Value = 4
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Helper analysis circle radius"
        lRecordSet.Fields("Value").Value = aclsPictureProperties.HelperDataAnalysisCircleRadius
        lRecordSet.Fields("TableIndexer").Value = 5
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Semivariogram circle radius"
        lRecordSet.Fields("Value").Value = aclsPictureProperties.SemivariogramCircleRadius
        lRecordSet.Fields("TableIndexer").Value = 6
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Update map as you draw shapes"
        lRecordSet.Fields("Value").Value = aclsPictureProperties.UpdateMapWhenDrawingShapes
        lRecordSet.Fields("TableIndexer").Value = 7
        lRecordSet.Update(1)

        ' If any step above fails, the error leaves the sub before Close, since no handler is
        ' active after On Error GoTo 0.
        lRecordSet.Close()
    End Sub
    '=========================================================================
    Public Sub ConstructPooledDataPointerTable(ByRef adbSADAFile As DAO.Database)
        '=========================================================================
        On Error Resume Next

        adbSADAFile.TableDefs.Delete("Pooled Data Pointers")

        ' Only the column layout and key index are defined here; no rows are added, so callers
        ' fill the table later.
        Dim lDbtTableDef As DAO.TableDef = adbSADAFile.CreateTableDef("Pooled Data Pointers")
        Dim lDbfField As DAO.Field

        ' The key column plus one Long column per media name gives nine Long columns in total.
        lDbfField = lDbtTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lDbtTableDef.Fields.Append(lDbfField)

        lDbfField = lDbtTableDef.CreateField("Surfacewater", DAO.DataTypeEnum.dbLong)
        lDbtTableDef.Fields.Append(lDbfField)

        lDbfField = lDbtTableDef.CreateField("Soil", DAO.DataTypeEnum.dbLong)
        lDbtTableDef.Fields.Append(lDbfField)

        lDbfField = lDbtTableDef.CreateField("Groundwater", DAO.DataTypeEnum.dbLong)
        lDbfField.AllowZeroLength = True
        lDbtTableDef.Fields.Append(lDbfField)

        lDbfField = lDbtTableDef.CreateField("Sediment", DAO.DataTypeEnum.dbLong)
        lDbfField.AllowZeroLength = True
        lDbtTableDef.Fields.Append(lDbfField)

        lDbfField = lDbtTableDef.CreateField("Biota", DAO.DataTypeEnum.dbLong)
        lDbfField.AllowZeroLength = True
        lDbtTableDef.Fields.Append(lDbfField)

        lDbfField = lDbtTableDef.CreateField("Soft", DAO.DataTypeEnum.dbLong)
        lDbfField.AllowZeroLength = True
        lDbtTableDef.Fields.Append(lDbfField)

        lDbfField = lDbtTableDef.CreateField("Air", DAO.DataTypeEnum.dbLong)
        lDbfField.AllowZeroLength = True
        lDbtTableDef.Fields.Append(lDbfField)

        lDbfField = lDbtTableDef.CreateField("Probabilistic Judgement", DAO.DataTypeEnum.dbLong)
        lDbfField.AllowZeroLength = True
        lDbtTableDef.Fields.Append(lDbfField)


        ' The index is built the same way as in the other tables: a Field object named
        ' "TableIndexer" is appended to a primary, unique index before the table is appended.
        Dim lDbiTableDefIndex As DAO.Index
        lDbiTableDefIndex = lDbtTableDef.CreateIndex("TableIndexer")
        lDbiTableDefIndex.Primary = True
        lDbiTableDefIndex.Unique = True
        lDbfField = lDbtTableDef.CreateField("TableIndexer")
        lDbiTableDefIndex.Fields.Append(lDbfField)
        lDbtTableDef.Indexes.Append(lDbiTableDefIndex)

        adbSADAFile.TableDefs.Append(lDbtTableDef)
    End Sub
    '=========================================================================
    Public Sub ConstructSiteBoundaryTable(ByRef aDatabase As DAO.Database, ByRef aclsDataExtent As clsDataSpatialExtent)
        '=========================================================================
        On Error Resume Next
        aDatabase.TableDefs.Delete("Site Boundary")
        Err.Clear()
        On Error GoTo 0

        Dim lTableDef As DAO.TableDef = aDatabase.CreateTableDef("Site Boundary")
        Dim lField As DAO.Field
        lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("Description", DAO.DataTypeEnum.dbText)
        lTableDef.Fields.Append(lField)
        ' "Value" is a Double here, unlike the text column in Environment Settings, so extents
        ' round-trip as numbers.
        lField = lTableDef.CreateField("Value", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)

        Dim lTableDefIndex As DAO.Index
        lTableDefIndex = lTableDef.CreateIndex("TableIndexer")
        lTableDefIndex.Primary = True
        lTableDefIndex.Unique = True
        lField = lTableDef.CreateField("TableIndexer")
        lTableDefIndex.Fields.Append(lField)
        lTableDef.Indexes.Append(lTableDefIndex)
        aDatabase.TableDefs.Append(lTableDef)

        Dim lRecordSet As DAO.Recordset
        lRecordSet = aDatabase.OpenRecordset("Site Boundary")
        lRecordSet.Index = "TableIndexer"

        ' Keys 1 to 6 give easting max, easting min, northing max, northing min, vertical max and
        ' vertical min. ReadEmptyExtentTable seeks the same keys in that order, so changing a key
        ' here means changing it there too.
        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Easting Maximum"
        lRecordSet.Fields("Value").Value = aclsDataExtent.EastingMaximum
        lRecordSet.Fields("TableIndexer").Value = 1
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Easting Minimum"
        lRecordSet.Fields("Value").Value = aclsDataExtent.EastingMinimum
        lRecordSet.Fields("TableIndexer").Value = 2
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Northing Maximum"
        lRecordSet.Fields("Value").Value = aclsDataExtent.NorthingMaximum
        lRecordSet.Fields("TableIndexer").Value = 3
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Northing Minimum"
        lRecordSet.Fields("Value").Value = aclsDataExtent.NorthingMinimum
        lRecordSet.Fields("TableIndexer").Value = 4
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Vertical Maximum"
        lRecordSet.Fields("Value").Value = aclsDataExtent.VerticalMaximum
        lRecordSet.Fields("TableIndexer").Value = 5
        lRecordSet.Update(1)

        lRecordSet.AddNew()
        lRecordSet.Fields("Description").Value = "Vertical Minimum"
        lRecordSet.Fields("Value").Value = aclsDataExtent.VerticalMinimum
        lRecordSet.Fields("TableIndexer").Value = 6
        lRecordSet.Update(1)

        lRecordSet.Close()
    End Sub
    Public Sub ReadEmptyExtentTable(ByRef aDatabase As DAO.Database, ByRef aclsDataExtent As clsDataSpatialExtent)
        '=========================================================================
        On Error Resume Next
        Dim lRecordSet As DAO.Recordset
        lRecordSet = aDatabase.OpenRecordset("Site Boundary")

        ' Any error from opening the table, such as the table not existing, gives a default extent
        ' from 0 to 1 in easting and northing and 0 to 0 vertically.
        If Err.Number > 0 Then
            aclsDataExtent.EastingMaximum = 1
            aclsDataExtent.EastingMinimum = 0
            aclsDataExtent.NorthingMaximum = 1
            aclsDataExtent.NorthingMinimum = 0
            aclsDataExtent.VerticalMaximum = 0
            aclsDataExtent.VerticalMinimum = 0
        Else
            ' Each Seek moves to the row whose key matches, and the "Value" read after it belongs
            ' to that row.
            lRecordSet.Index = "TableIndexer"

            lRecordSet.Seek("=", 1)
            aclsDataExtent.EastingMaximum = lRecordSet.Fields("Value").Value

            lRecordSet.Seek("=", 2)
            aclsDataExtent.EastingMinimum = lRecordSet.Fields("Value").Value

            lRecordSet.Seek("=", 3)
            aclsDataExtent.NorthingMaximum = lRecordSet.Fields("Value").Value

            lRecordSet.Seek("=", 4)
            aclsDataExtent.NorthingMinimum = lRecordSet.Fields("Value").Value

            lRecordSet.Seek("=", 5)
            aclsDataExtent.VerticalMaximum = lRecordSet.Fields("Value").Value

            lRecordSet.Seek("=", 6)
            aclsDataExtent.VerticalMinimum = lRecordSet.Fields("Value").Value

            ' Close is inside the Else branch because the recordset was only opened there.
            lRecordSet.Close()
        End If
    End Sub
    ''' <summary>
    ''' abOk reports success to the caller: it starts False and is only set True after every row has
    ''' been written and the recordset closed.
    ''' </summary>
    Public Sub ConstructAnalysisTypeTable(ByRef aDatabase As DAO.Database, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef abOk As Boolean)
        '=========================================================================
        abOk = False
        Err.Clear()
        On Error Resume Next
        aDatabase.TableDefs.Delete("AnalysisTypeTable")
        Err.Clear()
        ' From here on, any error jumps to L0, which shows a message and returns with abOk still
        ' False.
        On Error GoTo L0

        Dim lTableDef As DAO.TableDef = aDatabase.CreateTableDef("AnalysisTypeTable")
        Dim lField As DAO.Field
        lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("AnalysisTypes", DAO.DataTypeEnum.dbText)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("Setup", DAO.DataTypeEnum.dbBoolean, 50)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("NameFieldIndex", DAO.DataTypeEnum.dbText)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("CasNumberFieldIndex", DAO.DataTypeEnum.dbText)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("Data Screening Statistic", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("Exposure Statistic", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        Dim lTableDefIndex As DAO.Index
        lTableDefIndex = lTableDef.CreateIndex("TableIndexer")
        lTableDefIndex.Primary = True
        lTableDefIndex.Unique = True
        lField = lTableDef.CreateField("TableIndexer")
        lTableDefIndex.Fields.Append(lField)
        lTableDef.Indexes.Append(lTableDefIndex)
        aDatabase.TableDefs.Append(lTableDef)

        Dim lRecordSet As DAO.Recordset
        lRecordSet = aDatabase.OpenRecordset("AnalysisTypeTable")

        lRecordSet.Index = "TableIndexer"

        Dim lIndex As Integer
        ' Rows are keyed 1 to Number in list order; when Number is 0 the table is left empty and
        ' abOk still becomes True.
        For lIndex = 1 To aclsAnalysisTypes.Number
            lRecordSet.AddNew()
            lRecordSet.Fields("AnalysisTypes").Value = aclsAnalysisTypes.Name(lIndex)
            lRecordSet.Fields("Setup").Value = aclsAnalysisTypes.Setup(lIndex)
            ' The statistics and field indexes are converted with CStr; the statistic columns are
            ' Long, so the text is turned back into a number when stored.
            lRecordSet.Fields("Data Screening Statistic").Value = CStr(aclsAnalysisTypes.ScreeningStatistic(lIndex))
            lRecordSet.Fields("Exposure Statistic").Value = CStr(aclsAnalysisTypes(lIndex))
            lRecordSet.Fields("NameFieldIndex").Value = CStr(aclsAnalysisTypes.NamesFieldIndex(lIndex))
            lRecordSet.Fields("CasNumberFieldIndex").Value = CStr(aclsAnalysisTypes.CasNumberFieldIndex(lIndex))
            lRecordSet.Fields("TableIndexer").Value = lIndex
            lRecordSet.Update(1)
        Next

        lRecordSet.Close()
        ' Reached only after a full write, so the caller can treat abOk = True as the table
        ' holding every analysis type.
        abOk = True
        Exit Sub
L0:
        ' The recordset is closed only if it was opened before the error, so an error while
        ' building the table does not try to close a recordset that was never assigned.
        If Not lRecordSet Is Nothing Then lRecordSet.Close()
        MsgBox("Error (" & Err.Description & ") creating Analysis Information. Terminating . . .")
        Exit Sub
    End Sub
    ''' <summary>
    ''' The table name comes from the caller, so the same layout can be written under several names;
    ''' any existing table with that name is replaced.
    ''' </summary>
    Public Sub ConstructLayerDesignTable(ByRef aDatabase As DAO.Database, ByRef asNameOfTable As String, ByRef aclsLayerDesign As clsLayerDesign, ByRef abOk As Boolean)
        '=========================================================================
        abOk = False
        Err.Clear()
        On Error Resume Next
        aDatabase.TableDefs.Delete(asNameOfTable)
        Err.Clear()
        ' Errors after the Delete jump to L0, which leaves abOk False.
        On Error GoTo L0

        Dim lTableDef As DAO.TableDef = aDatabase.CreateTableDef(asNameOfTable)
        Dim lField As DAO.Field
        lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("ZMin", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("ZMax", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("DecisionThreshold", DAO.DataTypeEnum.dbDouble)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("Polygon Level", DAO.DataTypeEnum.dbText)
        ' AllowZeroLength lets an empty string be stored for layers that have no polygon level.
        lField.AllowZeroLength = True
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("Interpolate", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)
        lField = lTableDef.CreateField("ZOrder", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        Dim lTableDefIndex As DAO.Index
        lTableDefIndex = lTableDef.CreateIndex("TableIndexer")
        lTableDefIndex.Primary = True
        lTableDefIndex.Unique = True
        lField = lTableDef.CreateField("TableIndexer")
        lTableDefIndex.Fields.Append(lField)
        lTableDef.Indexes.Append(lTableDefIndex)
        aDatabase.TableDefs.Append(lTableDef)

        Dim lRecordSet As DAO.Recordset
        lRecordSet = aDatabase.OpenRecordset(asNameOfTable)

        lRecordSet.Index = "TableIndexer"

        Dim lIndex As Integer
        ' Layers are looked up by the string key of the loop counter, so the collection must hold
        ' keys "1" to Count; a layer under any other key makes the lookup fail and jumps to L0.
        For lIndex = 1 To aclsLayerDesign.Layers.Count
            lRecordSet.AddNew()
            lRecordSet.Fields("ZMin").Value = aclsLayerDesign.Layers(CStr(lIndex)).ZMinimum
            lRecordSet.Fields("ZMax").Value = aclsLayerDesign.Layers(CStr(lIndex)).ZMaximum
            lRecordSet.Fields("DecisionThreshold").Value = aclsLayerDesign.Layers(CStr(lIndex)).DecisionThreshold
            ' A layer without a polygon level is stored as an empty string, not Null, and one with
            ' a level stores only its Name.
            If aclsLayerDesign.Layers(CStr(lIndex)).PolygonLevel Is Nothing Then
                lRecordSet.Fields("Polygon Level").Value = ""
            Else
                lRecordSet.Fields("Polygon Level").Value = aclsLayerDesign.Layers(CStr(lIndex)).PolygonLevel.Name
            End If
            ' CInt turns the Interpolate value into a number so it can go in the Long column.
            lRecordSet.Fields("Interpolate").Value = CInt(aclsLayerDesign.Layers(CStr(lIndex)).Interpolate)
            lRecordSet.Fields("ZOrder").Value = aclsLayerDesign.Layers(CStr(lIndex)).ZOrder
            ' The table key matches the collection key, so row 3 holds the layer stored under "3".
            lRecordSet.Fields("TableIndexer").Value = lIndex
            lRecordSet.Update(1)
        Next

        lRecordSet.Close()
        ' abOk becomes True only after every layer has been written and the recordset closed.
        abOk = True
        Exit Sub
L0:
        ' As in ConstructAnalysisTypeTable, the recordset is closed only if it was opened, then
        ' the message is shown and the sub returns with abOk False.
        If Not lRecordSet Is Nothing Then lRecordSet.Close()
        MsgBox("Error (" & Err.Description & ") creating Analysis Information. Terminating . . .")
        Exit Sub

    End Sub

End Module
