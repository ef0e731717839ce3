' Drops, rebuilds and reads tables in a project database through DAO, and builds the layering,
' query and name-matching data that goes with them. Each Construct or Create routine first deletes
' any table of the same name under On Error Resume Next, so it works both when the table is new
' and when it is being replaced. It then defines the columns, adds a unique primary index on a key
' column, and appends the TableDef before any recordset is opened on it. ReadResultGalleryTable
' depends on the 1-to-N TableIndexer keys that ConstructResultGalleryTable writes, and seeks each
' row by those keys. ReadLayerDesignTables reads the table of design names first, then one table
' per design named after it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations


    ''' <summary>
    ''' Picks a design name not yet used in acolLayerDesigns, builds layers over the given Z range
    ''' and appends the new design. The chosen name is passed back in asNewName.
    ''' </summary>
    Public Sub CreateDefaultLayeringSchemeForNewDataExtents(ByRef acolLayerDesigns As colLayerDesigns, ByRef alVerticalOrientation As Integer, ByRef adNewZMinimum As Double, ByRef adNewZMaximum As Double, ByRef alNumberOfNewLayers As Integer, ByRef asNewName As String)

        Dim bFoundUniqueName As Boolean
        Dim clsNewLayerDesign As clsLayerDesign
        Dim colNewDefaultLayers As colLayer
        Dim dMinUseZ, dMaxUseZ As Double
        Dim lRightNumber, lLoop As Integer

        asNewName = "Default"
        bFoundUniqueName = False
        ' Each pass scans every design and ends early on a match. The loop stops only when a whole
        ' pass finds none. lRightNumber starts at 0, so if "Default" and "Default 1" are both
        ' taken, the passes try "Default", then "Default 1", and settle on "Default 2".
        Do While bFoundUniqueName = False
            bFoundUniqueName = True
            For Each clsNewLayerDesign In acolLayerDesigns
                If clsNewLayerDesign.Name = asNewName Then
                    bFoundUniqueName = False
                    Exit For
                End If
            Next clsNewLayerDesign
            If bFoundUniqueName = False Then
                lRightNumber = lRightNumber + 1
                asNewName = "Default " & lRightNumber
            End If
        Loop

        clsNewLayerDesign = New clsLayerDesign
        ' When the minimum equals the maximum, the Z range has no thickness, so exactly one layer
        ' is requested whatever alNumberOfNewLayers says.
        If adNewZMinimum = adNewZMaximum Then
            ' colNewDefaultLayers is still Nothing here. The layers the design receives below are
            ' whatever this call leaves in it.
            ConstructDefaultLayerCollection(colNewDefaultLayers, adNewZMinimum, adNewZMaximum, 1, alVerticalOrientation)
        Else
            ConstructDefaultLayerCollection(colNewDefaultLayers, adNewZMinimum, adNewZMaximum, alNumberOfNewLayers, alVerticalOrientation)
        End If
        clsNewLayerDesign.AddExistingCollectionOfLayers(colNewDefaultLayers)
        clsNewLayerDesign.Name = asNewName
        clsNewLayerDesign.Caption = asNewName
        clsNewLayerDesign.VerticalOrientation = alVerticalOrientation


        acolLayerDesigns.Add(clsNewLayerDesign)
    End Sub

    Public Sub ConstructDuplicateOptionsTable(ByRef adbSADAFile As DAO.Database, ByRef alDuplicateReductionChoice As Integer, ByRef alValueChoice As Integer, ByRef abOk As Boolean)

        Dim fCurrentField As DAO.Field
        Dim iCurrentIndex As DAO.Index
        Dim tblDuplicateOptions As DAO.TableDef
        Dim rsDuplicateOptions As DAO.Recordset

        ' A failed Delete, for example when the table does not exist yet, is skipped so the table
        ' can still be created. Every later error in this routine is skipped too.
        On Error Resume Next

        adbSADAFile.TableDefs.Delete("Duplicate Options")

        tblDuplicateOptions = adbSADAFile.CreateTableDef("Duplicate Options")

        fCurrentField = tblDuplicateOptions.CreateField("Description", dao.DataTypeEnum.dbText)
        tblDuplicateOptions.Fields.Append(fCurrentField)

        fCurrentField = tblDuplicateOptions.CreateField("Value", dao.DataTypeEnum.dbLong)
        tblDuplicateOptions.Fields.Append(fCurrentField)

        fCurrentField = tblDuplicateOptions.CreateField("TableIndexer", dao.DataTypeEnum.dbLong)
        tblDuplicateOptions.Fields.Append(fCurrentField)

        iCurrentIndex = tblDuplicateOptions.CreateIndex("TableIndexer")
        iCurrentIndex.Primary = True
        iCurrentIndex.Unique = True

        ' This Field object is only appended to the index, where its name picks out the
        ' TableIndexer column already defined. It is not added to the table's fields a second
        ' time.
        fCurrentField = tblDuplicateOptions.CreateField("TableIndexer")
        iCurrentIndex.Fields.Append(fCurrentField)
        tblDuplicateOptions.Indexes.Append(iCurrentIndex)

        ' The table has to be appended to TableDefs before OpenRecordset can find it by name.
        adbSADAFile.TableDefs.Append(tblDuplicateOptions)

        rsDuplicateOptions = adbSADAFile.OpenRecordset("Duplicate Options")
        rsDuplicateOptions.Index = "TableIndexer"

        rsDuplicateOptions.AddNew()
        rsDuplicateOptions.Fields("Description").Value = "Duplicate Reduction"
        rsDuplicateOptions.Fields("Value").Value = alDuplicateReductionChoice
        ' The keys are fixed: the duplicate reduction choice is always row 1 and the value choice
        ' is always row 2.
        rsDuplicateOptions.Fields("TableIndexer").Value = 1
        rsDuplicateOptions.Update()

        rsDuplicateOptions.AddNew()
        rsDuplicateOptions.Fields("Description").Value = "Value Option"
        rsDuplicateOptions.Fields("Value").Value = alValueChoice
        rsDuplicateOptions.Fields("TableIndexer").Value = 2
        rsDuplicateOptions.Update()

        rsDuplicateOptions.Close()

    End Sub

    ''' <summary>
    ''' Writes one gallery row per result, in the collection's For Each order. Any existing gallery
    ''' table is discarded first.
    ''' </summary>
    Public Sub ConstructResultGalleryTable(ByRef adbSADAFile As DAO.Database, ByRef acolResults As colResults, ByRef abOk As Boolean)

        Dim iResultCount As Integer
        Dim clsGalleryItem As clsResult
        Dim fCurrentField As DAO.Field
        Dim iCurrentIndex As DAO.Index
        Dim tblGallery As DAO.TableDef
        Dim rsResult As DAO.Recordset

        On Error Resume Next

        adbSADAFile.TableDefs.Delete("Result Gallery Table")

        tblGallery = adbSADAFile.CreateTableDef("Result Gallery Table")

        fCurrentField = tblGallery.CreateField("TableIndexer", dao.DataTypeEnum.dbLong)
        tblGallery.Fields.Append(fCurrentField)

        fCurrentField = tblGallery.CreateField("Name", dao.DataTypeEnum.dbText)
        tblGallery.Fields.Append(fCurrentField)

        fCurrentField = tblGallery.CreateField("ResultType", dao.DataTypeEnum.dbLong)
        tblGallery.Fields.Append(fCurrentField)

        fCurrentField = tblGallery.CreateField("Sample Design", dao.DataTypeEnum.dbLong)
        tblGallery.Fields.Append(fCurrentField)

        iCurrentIndex = tblGallery.CreateIndex("TableIndexer")
        iCurrentIndex.Primary = True
        iCurrentIndex.Unique = True

        fCurrentField = tblGallery.CreateField("TableIndexer")
        iCurrentIndex.Fields.Append(fCurrentField)
        tblGallery.Indexes.Append(iCurrentIndex)

        adbSADAFile.TableDefs.Append(tblGallery)

        ' With an empty collection the table is still created, but no recordset is opened and the
        ' table stays empty.
        If acolResults.Count > 0 Then

            rsResult = adbSADAFile.OpenRecordset("Result Gallery Table")
            rsResult.Index = "TableIndexer"

            iResultCount = 0

            For Each clsGalleryItem In acolResults
                iResultCount = iResultCount + 1
                rsResult.AddNew()
                rsResult.Fields("Name").Value = clsGalleryItem.Name
                rsResult.Fields("ResultType").Value = clsGalleryItem.ResultType
                rsResult.Fields("Sample Design").Value = clsGalleryItem.SampleDesignID
                ' Keys run 1, 2, 3… with no gaps, so three results get keys 1 to 3.
                ' ReadResultGalleryTable seeks exactly these values.
                rsResult.Fields("TableIndexer").Value = iResultCount
                rsResult.Update()
            Next clsGalleryItem

            rsResult.Close()

        End If

    End Sub

    Public Sub ReadResultGalleryTable(ByRef adbSADAFile As DAO.Database, ByRef acolResults As colResults, ByRef abOk As Boolean)

        Dim lCurrentResult As Integer
        Dim clsCurrentResult As clsResult
        Dim lResultCount As Integer
        Dim rsGallery As DAO.Recordset

        On Error Resume Next

        ' The caller's collection is replaced with a new empty one before any reading, so rows
        ' that are not read are simply absent from it.
        acolResults = New colResults

        rsGallery = adbSADAFile.OpenRecordset("Result Gallery Table")
        rsGallery.Index = "TableIndexer"

        lResultCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rsGallery)

        If lResultCount > 0 Then
            For lCurrentResult = 1 To lResultCount
                ' Seek on the TableIndexer index fetches rows by key, from 1 up to the record
                ' count. This rebuilds the order in which the results were written, not the order
                ' in which they are stored.
                rsGallery.Seek("=", lCurrentResult)
                clsCurrentResult = New clsResult
                clsCurrentResult.Name = rsGallery.Fields("Name").Value
                clsCurrentResult.ResultType = rsGallery.Fields("ResultType").Value
                clsCurrentResult.SampleDesignID = rsGallery.Fields("Sample Design").Value
                acolResults.AddExistingResult(clsCurrentResult)
            Next lCurrentResult
        End If

        rsGallery.Close()

    End Sub

    ''' <summary>
    ''' Field names and types are parallel arrays used from index 1, so element 0 of each is
    ''' ignored. alFieldTypes needs at least as many elements as asFieldNames.
    ''' </summary>
    Public Sub ConstructDatabaseStructureGivenFieldNamesAndTypes(ByRef adbSADAFile As DAO.Database, ByRef asFieldNames() As String, ByRef alFieldTypes() As Integer, ByRef asIndexFieldName As String, ByRef asTableName As String)

        Dim lCol As Integer
        Dim bIndexAdded As Boolean
        Dim clsSADAConstants As New clsSADAConstants
        Dim fCurrentField As DAO.Field
        Dim iCurrentIndex As DAO.Index
        Dim tblNewTable As DAO.TableDef
        Dim lKnownCreatedColumns As Integer

        On Error Resume Next

        adbSADAFile.TableDefs.Delete(asTableName)

        tblNewTable = adbSADAFile.CreateTableDef(asTableName)

        lKnownCreatedColumns = asFieldNames.GetUpperBound(0)

        bIndexAdded = False

        For lCol = 1 To lKnownCreatedColumns
            fCurrentField = tblNewTable.CreateField(asFieldNames(lCol), alFieldTypes(lCol))
            ' When the index field is one of the listed columns, it becomes an AutoNumber of its
            ' listed type. In that case no primary index is built; that happens below only when
            ' the name is missing from the list.
            If asFieldNames(lCol) = asIndexFieldName Then
                fCurrentField.Attributes = DAO.FieldAttributeEnum.dbAutoIncrField
                bIndexAdded = True
            End If
            ' Text and memo columns accept zero-length strings, so empty values can be stored.
            If alFieldTypes(lCol) = DAO.DataTypeEnum.dbText Or alFieldTypes(lCol) = DAO.DataTypeEnum.dbMemo Then
                fCurrentField.AllowZeroLength = True
            End If
            tblNewTable.Fields.Append(fCurrentField)
        Next lCol

        If Not bIndexAdded Then

            ' An empty index name leaves the table with no key column and no index.
            If asIndexFieldName <> vbNullString Then
                fCurrentField = tblNewTable.CreateField(asIndexFieldName, DAO.DataTypeEnum.dbLong)
                fCurrentField.Attributes = DAO.FieldAttributeEnum.dbAutoIncrField
                tblNewTable.Fields.Append(fCurrentField)
                iCurrentIndex = tblNewTable.CreateIndex(asIndexFieldName)
                iCurrentIndex.Primary = True
                iCurrentIndex.Unique = True
                fCurrentField = tblNewTable.CreateField(asIndexFieldName)
                iCurrentIndex.Fields.Append(fCurrentField)
                tblNewTable.Indexes.Append(iCurrentIndex)
            End If

        End If

        adbSADAFile.TableDefs.Append(tblNewTable)

        clsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' alPrimaryDataColumn maps slot numbers to column numbers. Slot 8 makes a column a date, slots
    ''' 2, 3 and 4 make it a double, and every other column is text. For example,
    ''' alPrimaryDataColumn(8) = 5 makes column 5 a date field.
    ''' </summary>
    Public Sub ConstructSampleDatabaseStructure(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfColumns As Integer, ByRef alPrimaryDataColumn() As Integer, ByRef asColumnNames() As String, ByRef asSampleTableName As String, Optional ByRef asAddedMediaField As String = "", Optional ByRef asAddedDepthField As String = "")
        Dim lCol As Integer
        Dim clsSADAConstants As New clsSADAConstants
        On Error Resume Next
        Dim fCurrentField As DAO.Field
        Dim iCurrentIndex As DAO.Index
        Dim lKnownCreatedColumns As Integer
        Dim sAddedFieldName As String
        Dim tblNewTable As DAO.TableDef

        adbSADAFile.TableDefs.Delete(asSampleTableName)

        tblNewTable = adbSADAFile.CreateTableDef(asSampleTableName)

        lKnownCreatedColumns = alNumberOfColumns

        For lCol = 1 To alNumberOfColumns
            ' The date test comes first, so a column named by slot 8 stays a date even if slot 2,
            ' 3 or 4 also points at it.
            If lCol = alPrimaryDataColumn(8) Then
                fCurrentField = tblNewTable.CreateField(asColumnNames(lCol), dao.DataTypeEnum.dbDate)
            Else
                If lCol = alPrimaryDataColumn(2) Or lCol = alPrimaryDataColumn(3) Or lCol = alPrimaryDataColumn(4) Then
                    fCurrentField = tblNewTable.CreateField(asColumnNames(lCol), dao.DataTypeEnum.dbDouble)
                Else
                    fCurrentField = tblNewTable.CreateField(asColumnNames(lCol), dao.DataTypeEnum.dbText)
                    fCurrentField.AllowZeroLength = True
                End If
            End If
            tblNewTable.Fields.Append(fCurrentField)
        Next lCol

        ' Both outputs are reset so the caller sees an empty string unless a column is actually
        ' added.
        asAddedDepthField = ""

        ' Slot 4 holding -1 adds a double column named SADADepth. Slot 7 holding -1 below adds a
        ' text column named SADAMedia. Each added name is reported back through its Optional
        ' argument.
        If alPrimaryDataColumn(4) = -1 Then
            sAddedFieldName = "SADADepth"
            Call AddADoubleFieldToATable(asColumnNames, tblNewTable, sAddedFieldName)
            asAddedDepthField = sAddedFieldName
        End If

        asAddedMediaField = ""

        If alPrimaryDataColumn(7) = -1 Then
            sAddedFieldName = "SADAMedia"
            Call AddATextFieldToATable(asColumnNames, tblNewTable, sAddedFieldName)
            asAddedMediaField = sAddedFieldName
        End If

        ' DuplicateID, ChemicalId and the AutoNumber TableIndexer are appended after all data and
        ' added columns.
        fCurrentField = tblNewTable.CreateField("DuplicateID", dao.DataTypeEnum.dbLong)

        tblNewTable.Fields.Append(fCurrentField)

        fCurrentField = tblNewTable.CreateField("ChemicalId", dao.DataTypeEnum.dbLong)
        ' Rows inserted without a ChemicalId get 0.
        fCurrentField.DefaultValue = 0
        tblNewTable.Fields.Append(fCurrentField)

        fCurrentField = tblNewTable.CreateField("TableIndexer", dao.DataTypeEnum.dbLong)
        fCurrentField.Attributes = DAO.FieldAttributeEnum.dbAutoIncrField
        tblNewTable.Fields.Append(fCurrentField)

        iCurrentIndex = tblNewTable.CreateIndex("TableIndexer")
        iCurrentIndex.Primary = True
        iCurrentIndex.Unique = True

        fCurrentField = tblNewTable.CreateField("TableIndexer")
        iCurrentIndex.Fields.Append(fCurrentField)
        tblNewTable.Indexes.Append(iCurrentIndex)

        adbSADAFile.TableDefs.Append(tblNewTable)

        clsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Builds one of two SQL fragments. If alChemicalID is greater than NumberOfContaminants, the
    ''' fragment covers every included contaminant for the current medium. Otherwise it covers that
    ''' single chemical. With 5 contaminants, an ID of 6 gives the join form and an ID of 3 gives
    ''' "WHERE [Selected Data].ChemicalId = 3".
    ''' </summary>
    Public Sub ConstructWHEREClauseForDataQuery(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef asWhereClause As String)

        Dim clsSADAConstants As New clsSADAConstants

        If alChemicalID > aclsDataQueryTools.NumberOfContaminants Then
            ' This form begins with the join and not with WHERE, so the two forms need different
            ' text placed before them. Included = -1 is the Access value for True.
            asWhereClause = "[Selected Data] INNER JOIN [Contaminants Currently Included] ON [Selected Data].[Chemicalid] = [Contaminants Currently Included].[ChemicalID] Where [Contaminants Currently Included].[Included] = -1"
            ' The medium text for the current MediaId is quoted in single quotes and compared
            ' against the column that PrimaryDataColumn(7) points to.
            asWhereClause = asWhereClause & " AND [Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(7)) & "] = '" & aclsDataQueryTools.MediaData.MediaString(aclsDataQueryTools.MediaData.MediaId) & "'"
            If aclsDataQueryTools.QueryParameters.QueryByDate Then
                ' The dates are wrapped in # so Access reads them as date literals. The column
                ' compared is the one PrimaryDataColumn(8) points to.
                asWhereClause = asWhereClause & " AND ([Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(8)) & "] Between #" & aclsDataQueryTools.QueryParameters.StartingDate & "# AND #" & aclsDataQueryTools.QueryParameters.EndingDate & "#)"
            End If
        Else
            If Not aclsDataQueryTools.QueryParameters.QueryByDate Then
                asWhereClause = "WHERE [Selected Data].ChemicalId = " & CStr(alChemicalID)
            Else
                asWhereClause = "WHERE [Selected Data].ChemicalId = " & alChemicalID & " AND ([Selected Data].[" & aclsDataQueryTools.ColumnNames(aclsDataQueryTools.PrimaryDataColumn(8)) & "] Between #" & aclsDataQueryTools.QueryParameters.StartingDate & "# AND #" & aclsDataQueryTools.QueryParameters.EndingDate & "#)"
            End If
        End If

        clsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Every import column is text that allows zero-length values, and an AutoNumber TableIndexer
    ''' primary key is added last. Names are used from index 1.
    ''' </summary>
    Public Sub CreateTableStructureForImportData(ByRef aWorkingBase As DAO.Database, ByRef asNewTableNameForImportData As String, ByRef asColumnNames() As String)

        Dim clsACurrentField As DAO.Field
        Dim clsCurrentIndex As DAO.Index
        Dim clsNewTable As DAO.TableDef
        Dim lColumn As Integer
        Dim lUpperLimit As Integer

        On Error Resume Next

        aWorkingBase.TableDefs.Delete(asNewTableNameForImportData)
        ' Refreshing after the delete lets TableDefs show that the table is gone before a table
        ' with the same name is appended.
        aWorkingBase.TableDefs.Refresh()

        lUpperLimit = UBound(asColumnNames)

        clsNewTable = aWorkingBase.CreateTableDef(asNewTableNameForImportData)

        For lColumn = 1 To lUpperLimit
            clsACurrentField = clsNewTable.CreateField(asColumnNames(lColumn), dao.DataTypeEnum.dbText)
            clsACurrentField.AllowZeroLength = True
            clsNewTable.Fields.Append(clsACurrentField)
        Next lColumn

        clsACurrentField = clsNewTable.CreateField("TableIndexer", dao.DataTypeEnum.dbLong)
        clsACurrentField.Attributes = DAO.FieldAttributeEnum.dbAutoIncrField
        clsNewTable.Fields.Append(clsACurrentField)
        clsCurrentIndex = clsNewTable.CreateIndex("TableIndexer")
        clsCurrentIndex.Primary = True
        clsCurrentIndex.Unique = True
        clsACurrentField = clsNewTable.CreateField("TableIndexer")
        clsCurrentIndex.Fields.Append(clsACurrentField)
        clsNewTable.Indexes.Append(clsCurrentIndex)

        aWorkingBase.TableDefs.Append(clsNewTable)

    End Sub

    ''' <summary>
    ''' Clears availability flags 1 to 13, then sets the flag for each media code found in
    ''' alMediaType, starting from element 1. Codes outside 1 to 13 are ignored. Code 10 has no
    ''' test, so flag 10 always stays False. For example, codes {2, 2, 11} set only flags 2 and 11.
    ''' </summary>
    Public Sub DetermineMediaAvailability(ByRef alMediaType() As Integer, ByRef aclsMediaData As clsMediaData)

        Dim lLoopCounter As Integer
        Dim clsMediaTypes As New clsMediaTypes
        Dim lMediaIdCount As Integer


        lMediaIdCount = UBound(alMediaType)

        For lLoopCounter = 1 To 13
            aclsMediaData.MediaIsAvailable(lLoopCounter) = False
        Next lLoopCounter

        For lLoopCounter = 1 To lMediaIdCount
            If alMediaType(lLoopCounter) = 1 Then aclsMediaData.MediaIsAvailable(1) = True
            If alMediaType(lLoopCounter) = 2 Then aclsMediaData.MediaIsAvailable(2) = True
            If alMediaType(lLoopCounter) = 4 Then aclsMediaData.MediaIsAvailable(4) = True
            If alMediaType(lLoopCounter) = 3 Then aclsMediaData.MediaIsAvailable(3) = True
            If alMediaType(lLoopCounter) = 5 Then aclsMediaData.MediaIsAvailable(5) = True
            If alMediaType(lLoopCounter) = 6 Then aclsMediaData.MediaIsAvailable(6) = True
            If alMediaType(lLoopCounter) = 7 Then aclsMediaData.MediaIsAvailable(7) = True
            If alMediaType(lLoopCounter) = 8 Then aclsMediaData.MediaIsAvailable(8) = True
            If alMediaType(lLoopCounter) = 9 Then aclsMediaData.MediaIsAvailable(9) = True
            If alMediaType(lLoopCounter) = 11 Then aclsMediaData.MediaIsAvailable(11) = True
            If alMediaType(lLoopCounter) = 12 Then aclsMediaData.MediaIsAvailable(12) = True
            If alMediaType(lLoopCounter) = 13 Then aclsMediaData.MediaIsAvailable(13) = True
        Next lLoopCounter

    End Sub

    ''' <summary>
    ''' For each old name, records the position of the first matching new name. An old name with no
    ''' match keeps 0. Old names {A, B} against new names {B, C} give matches {0, 1}.
    ''' </summary>
    Public Sub MatchOldNamesToNewNames(ByRef asOldNames() As String, ByRef asNewNames() As String, ByRef alOldToNewMatches() As Integer, ByRef abOk As Boolean)
        Dim lNewNamesArrayCount As Integer
        Dim lOldNamesArrayCount As Integer
        Dim lOldNameRecord As Integer
        Dim lNewNameRecord As Integer

        abOk = False

        On Error Resume Next

        lNewNamesArrayCount = UBound(asNewNames)
        lOldNamesArrayCount = UBound(asOldNames)

        ' Errors from UBound, such as an array that was never dimensioned, end the routine with
        ' abOk still False and the matches array unchanged.
        If Err.Number > 0 Then Exit Sub

        'rearray the array to be the same size as the old names array in case something is missing.
        ReDim alOldToNewMatches(lOldNamesArrayCount)

        For lOldNameRecord = 1 To lOldNamesArrayCount
            ' Exit For keeps the first match, so if new names repeat, the lower position wins.
            For lNewNameRecord = 1 To lNewNamesArrayCount
                If StringsAreTheSame(asOldNames(lOldNameRecord), asNewNames(lNewNameRecord)) Then
                    alOldToNewMatches(lOldNameRecord) = lNewNameRecord
                    Exit For
                End If
            Next lNewNameRecord
        Next lOldNameRecord

        abOk = True


    End Sub

    ''' <summary>
    ''' Replaces the design collection, fills it from the names table, then reads each design from
    ''' the table named "&lt;design name&gt; Layer Design". The boundary passed in is assigned to
    ''' every design's Layers.
    ''' </summary>
    Public Sub ReadLayerDesignTables(ByRef aDatabase As DAO.Database, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsSiteBoundary As clsDataSpatialExtent, ByRef acolPolygonLevels As colPolygonLevels, ByRef abOk As Boolean, ByRef asCurrentLayerName As String)

        Dim clsCurrentLayerDesign As clsLayerDesign
        Dim sTableName As String


        acolLayerDesigns = New colLayerDesigns

        'Populate the layer design collection from the table of names first
        ReadLayerNamesTable(aDatabase, acolLayerDesigns, abOk, asCurrentLayerName)

        For Each clsCurrentLayerDesign In acolLayerDesigns
            sTableName = clsCurrentLayerDesign.Name & " Layer Design"
            ReadALayerDesignTable(aDatabase, sTableName, clsCurrentLayerDesign, acolPolygonLevels, abOk)

            clsCurrentLayerDesign.Layers.SiteBoundary = aclsSiteBoundary

        Next clsCurrentLayerDesign

    End Sub

End Module
