' Saves and loads project data held in a DAO database. ReadGISTable turns each row of "GIS Table"
' into a layer object, copies every layer that is not a SADA result out to a temporary file, and
' adds the layers that succeed to a new collection. ReadASingleCoreHoleScanFile reads a text file
' of depth and gamma pairs into two parallel arrays. For each of the three test-parameter objects,
' a Construct method drops and rebuilds a four-row table keyed by TableIndexer 1 to 4. The
' matching Read method seeks those same keys, so a table has to be built before it can be read
' back.
Partial Module modDatabaseOperations
    Public Sub ReadGISTable(ByRef aWorkingBase As DAO.Database,
                            ByRef acolGISInternals As colGISInternals,
                            ByRef abOk As Boolean)

        Dim lLayerIndex As Integer
        Dim blResetGisIndexes As Boolean
        Dim bOk As Boolean
        Dim lGISInternalIndex As Integer
        Dim clsGISInternal As New clsGISInternal
        Err.Clear()

        ' Both outputs are reset first, so a caller gets an empty collection and False if an error
        ' escapes the Try below. The Try has no Catch, so any error still reaches the caller.
        abOk = False
        acolGISInternals = New colGISInternals

        Dim wrkSource As DAO.Recordset
        Dim fldASourceSADAFileField As DAO.Field
        Dim idxTableIndexer As DAO.Index
        Dim lTableIndexer As Integer
        Dim lIndex As Integer
        Dim sExtension As String
        Dim sFileName As String
        ' The Index and Seek features used below need a table-type recordset, which is what
        ' opening a local table by name returns.
        wrkSource = aWorkingBase.OpenRecordset("GIS Table")
        Try
        ' Setting the index makes the walk visit the rows in TableIndexer order.
        wrkSource.Index = "TableIndexer"
        lLayerIndex = 0
        ' An empty table is skipped here because MoveFirst on a recordset with no rows raises an
        ' error.
        If wrkSource.RecordCount > 0 Then
            wrkSource.MoveFirst()
            Do While wrkSource.EOF = False
                ' Each row gets a new instance so that every collection entry is a separate
                ' object. Reusing one instance would leave all entries pointing at the last row.
                clsGISInternal = New clsGISInternal
                clsGISInternal.GISLayerType = wrkSource.Fields("GISLayerType").Value
                sFileName = wrkSource.Fields("FileName").Value
                ' GetExtension keeps the dot, and Right drops it. For example, "roads.shp" gives
                ' ".shp" and then "shp". A name with no extension gives "", and the temporary name
                ' then ends in a bare dot.
                sExtension = System.IO.Path.GetExtension(sFileName)
                If sExtension <> "" Then
                    sExtension = Right(sExtension, sExtension.Length - 1)
                End If
                clsGISInternal.MyIndexInSADAFileTable = wrkSource.Fields("TableIndexer").Value
                ' The extracted copy goes in the SADA directory under a temporary name but keeps
                ' the stored file's extension, so the layer keeps its file type.
                clsGISInternal.MyTemporaryFileName = System.IO.Path.Combine(modMiscellaneousCode.SADADirectoryLocation, modMiscellaneousCode.AValidTempFileNameWithoutExtension & "." & sExtension)

                clsGISInternal.FileName = sFileName
                clsGISInternal.MaximumExtent.X = wrkSource.Fields("MaximumExtentX").Value
                clsGISInternal.GISLayerType = wrkSource.Fields("GISLayerType").Value
                clsGISInternal.MaximumExtent.Y = wrkSource.Fields("MaximumExtentY").Value
                clsGISInternal.MinimumExtent.X = wrkSource.Fields("MinimumExtentX").Value
                clsGISInternal.MinimumExtent.Y = wrkSource.Fields("MinimumExtentY").Value
                ' The stored check-box position becomes Index, and Index is also the key used when
                ' the layer is added to the collection.
                clsGISInternal.Index = wrkSource.Fields("CheckBoxIndex").Value
                clsGISInternal.DrawWidth = wrkSource.Fields("DrawWidth").Value
                ' The colour columns hold packed ARGB integers, which FromArgb unpacks into alpha,
                ' red, green and blue.
                clsGISInternal.LayerColor = System.Drawing.Color.FromArgb(wrkSource.Fields("LayerColor").Value)
                clsGISInternal.ShowLayer = wrkSource.Fields("ShowLayer").Value
                clsGISInternal.Selected = wrkSource.Fields("Selected").Value
                clsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.X = wrkSource.Fields("UpperLeftX").Value
                clsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.Y = wrkSource.Fields("UpperLeftY").Value
                clsGISInternal.OrthoQuadData.Dimension.X = wrkSource.Fields("DimensionX").Value
                clsGISInternal.OrthoQuadData.Dimension.Y = wrkSource.Fields("DimensionY").Value
                clsGISInternal.OrthoQuadData.PinColor = System.Drawing.Color.FromArgb(wrkSource.Fields("PinColor").Value)
                clsGISInternal.OrthoQuadData.PinDownLocation.X = wrkSource.Fields("PinDownX").Value
                clsGISInternal.OrthoQuadData.PinDownLocation.Y = wrkSource.Fields("PinDownY").Value
                clsGISInternal.OrthoQuadData.Rotation = wrkSource.Fields("Rotation").Value
                clsGISInternal.OrthoQuadData.ShowPin = wrkSource.Fields("ShowPin").Value
                clsGISInternal.OrthoQuadData.RawTransparency = wrkSource.Fields("PhotoTransparency").Value


                ' Rows of the SADA result type have no embedded file to extract, so they count as
                ' successful without touching the disk.
                If clsGISInternal.GISLayerType <> clsGISInternal.SADAResult Then
                    clsGISInternal.ExtractGISLayerToTempFileRightOutOfGISTable(wrkSource,
                                    clsGISInternal.MyTemporaryFileName, bOk)
                Else
                    bOk = True
                End If

                ' A layer whose extraction failed is left out with a message, and the loop goes on
                ' to the next row instead of stopping.
                If bOk = True Then
                    acolGISInternals.Add(clsGISInternal, clsGISInternal.Index)
                Else
                    'Need to alert the user that the image will not appear.
                    MsgBox("An error occured extracting the layer from your file. The GIS layer will not be included for now. Try re-adding your layer to correct the problem.")
                End If
                wrkSource.MoveNext()
            Loop
        End If
        Finally
            ' The recordset is closed whether the loop ends normally or a field read throws.
            wrkSource.Close()
        End Try

        ' When this flag is set, the layers are renumbered 1, 2, 3 and so on in collection order,
        ' which closes any gaps left by skipped layers.
        If blResetGisIndexes = True Then
            lGISInternalIndex = 1
            For Each clsGISInternal In acolGISInternals
                clsGISInternal.Index = lGISInternalIndex
                lGISInternalIndex = lGISInternalIndex + 1
            Next clsGISInternal
        End If

        ' True means the table was read, even if some layers were skipped above.
        abOk = True
    End Sub

    ''' <summary>
    ''' On return both arrays are indexed from 1 up to the number of pairs read. Element 0 is never
    ''' written here.
    ''' </summary>
    Public Sub ReadASingleCoreHoleScanFile(ByRef asFileName As String, ByRef adDepth() As Double,
                                ByRef adGammaCountsPerSecond() As Double)
        Dim iFile As Integer
        Dim lIndex As Integer
        Dim gdate As String
        Dim sTitle As String
        ' If the file is missing, only a message is shown and both arrays are left as they were.
        If System.IO.File.Exists(asFileName) Then
            iFile = FreeFile()
            FileOpen(iFile, asFileName, OpenMode.Input)
            Try
            ' The first two items in the file are a date and a title. They are read only to move
            ' past them.
            Input(iFile, gdate)
            Input(iFile, sTitle)

            ' lIndex starts at 0 and goes up before each pair is stored. After three pairs both
            ' arrays have an upper bound of 3.
            Do Until EOF(iFile)
                lIndex = lIndex + 1
                ' Both arrays grow by one element per pair, so they always have the same upper
                ' bound. Each ReDim Preserve copies the whole array.
                ReDim Preserve adDepth(lIndex)
                ReDim Preserve adGammaCountsPerSecond(lIndex)
                Input(iFile, adDepth(lIndex))
                Input(iFile, adGammaCountsPerSecond(lIndex))
            Loop
            Finally
                ' The file number is released even if an Input call raises an error partway
                ' through.
                FileClose(iFile)
            End Try
        Else
            MsgBox("File doesn't exist.")
        End If
    End Sub

    Public Sub ConstructWilcoxonRankSumParametersTable(ByRef aWorkingBase As DAO.Database,
                ByRef aclsWilcoxonRankSumParameters As clsWilcoxonRankSumParameters, ByRef abOk As Boolean)

        ' Dropping the old table first lets the table be rebuilt from scratch; the error raised
        ' when no such table exists is ignored. Any later error leaves abOk False.
        On Error Resume Next
        aWorkingBase.TableDefs.Delete(aclsWilcoxonRankSumParameters.TableName)
        On Error GoTo ConstructFailed

        ' abOk is cleared only after the drop attempt, so from here on any failure jumps to
        ' ConstructFailed and reports False.
        abOk = False

        Dim fldQsourceSADAFileField As DAO.Field
        Dim idxTableIndexer As DAO.Index
        Dim rsReadTo As DAO.Recordset


        Dim tdfNew As DAO.TableDef
        tdfNew = aWorkingBase.CreateTableDef(aclsWilcoxonRankSumParameters.TableName)
        'Fields added to the table:
        With tdfNew
            ' The text columns accept empty strings, so an empty value can be stored without an
            ' error.
            fldQsourceSADAFileField = tdfNew.CreateField("Description", DAO.DataTypeEnum.dbText)
            fldQsourceSADAFileField.AllowZeroLength = True
            tdfNew.Fields.Append(fldQsourceSADAFileField)

            ' Values are stored as text. Numbers are turned into strings when written, and
            ' ReadWilcoxonRankSumParametersTable parses them back with CDbl.
            fldQsourceSADAFileField = tdfNew.CreateField("Value", DAO.DataTypeEnum.dbText)
            fldQsourceSADAFileField.AllowZeroLength = True
            tdfNew.Fields.Append(fldQsourceSADAFileField)

            ' TableIndexer is a Long column that identifies each parameter row.
            fldQsourceSADAFileField = tdfNew.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
            tdfNew.Fields.Append(fldQsourceSADAFileField)


            'Primary key on TableIndexer
            idxTableIndexer = tdfNew.CreateIndex("TableIndexer")
            ' Both readers set Index to this index's name and then Seek on it, so the name
            ' "TableIndexer" has to stay the same here and in those readers.
            idxTableIndexer.Primary = True
            idxTableIndexer.Unique = True
            ' A field created only by name just refers to the existing TableIndexer column, making
            ' it the index key.
            fldQsourceSADAFileField = tdfNew.CreateField("TableIndexer")
            idxTableIndexer.Fields.Append(fldQsourceSADAFileField)
            tdfNew.Indexes.Append(idxTableIndexer)

            ' Nothing exists in the database until this Append. An error before this point leaves
            ' no table at all.
            aWorkingBase.TableDefs.Append(tdfNew)
        End With

        'Open up the recordset we just made to put variables in it.
        rsReadTo = aWorkingBase.OpenRecordset(aclsWilcoxonRankSumParameters.TableName)
        ' The table was just appended with one primary index, so this sets the recordset to that
        ' index.
        rsReadTo.Index = "TableIndexer"

        ' The four rows get the fixed keys Alpha 1, Beta 2, LBGR 3 and Standard Deviation 4. The
        ' Read methods depend on exactly this mapping.
        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "Alpha"
        rsReadTo.Fields("Value").Value = aclsWilcoxonRankSumParameters.alpha
        rsReadTo.Fields("TableIndexer").Value = 1
        rsReadTo.Update()

        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "Beta"
        rsReadTo.Fields("Value").Value = aclsWilcoxonRankSumParameters.beta
        rsReadTo.Fields("TableIndexer").Value = 2
        rsReadTo.Update()

        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "LBGR"
        rsReadTo.Fields("Value").Value = aclsWilcoxonRankSumParameters.LBGR
        rsReadTo.Fields("TableIndexer").Value = 3
        rsReadTo.Update()

        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "Standard Deviation"
        rsReadTo.Fields("Value").Value = aclsWilcoxonRankSumParameters.StandardDeviation
        rsReadTo.Fields("TableIndexer").Value = 4
        rsReadTo.Update()

        ' The recordset is closed only on the success path. An error jumps past this line.
        rsReadTo.Close()

        abOk = True
        Exit Sub
' An error after the table is appended can leave it in the database with only some of its four
' rows.
ConstructFailed:
        abOk = False

    End Sub

    Public Sub ConstructSignTestParametersTable(ByRef aWorkingBase As DAO.Database,
            ByRef aclsSignTestParameters As clsSignTestParameters, ByRef abOk As Boolean)

        ' Same drop-and-rebuild as the Wilcoxon table, using the sign-test object's own table
        ' name. The error from dropping a table that does not exist is ignored.
        On Error Resume Next
        aWorkingBase.TableDefs.Delete(aclsSignTestParameters.TableName)
        On Error GoTo ConstructFailed

        abOk = False

        Dim fldQsourceSADAFileField As DAO.Field
        Dim idxTableIndexer As DAO.Index
        Dim rsReadTo As DAO.Recordset


        Dim tdfNew As DAO.TableDef
        tdfNew = aWorkingBase.CreateTableDef(aclsSignTestParameters.TableName)
        'Fields added to the table:
        With tdfNew
            fldQsourceSADAFileField = tdfNew.CreateField("Description", DAO.DataTypeEnum.dbText)
            fldQsourceSADAFileField.AllowZeroLength = True
            tdfNew.Fields.Append(fldQsourceSADAFileField)

            fldQsourceSADAFileField = tdfNew.CreateField("Value", DAO.DataTypeEnum.dbText)
            fldQsourceSADAFileField.AllowZeroLength = True
            tdfNew.Fields.Append(fldQsourceSADAFileField)

            fldQsourceSADAFileField = tdfNew.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
            tdfNew.Fields.Append(fldQsourceSADAFileField)


            'Primary key on TableIndexer
            idxTableIndexer = tdfNew.CreateIndex("TableIndexer")
            idxTableIndexer.Primary = True
            idxTableIndexer.Unique = True
            fldQsourceSADAFileField = tdfNew.CreateField("TableIndexer")
            idxTableIndexer.Fields.Append(fldQsourceSADAFileField)
            tdfNew.Indexes.Append(idxTableIndexer)

            aWorkingBase.TableDefs.Append(tdfNew)
        End With

        'Open up the recordset we just made to put variables in it.
        rsReadTo = aWorkingBase.OpenRecordset(aclsSignTestParameters.TableName)
        rsReadTo.Index = "TableIndexer"

        ' The sign-test parameters use the same key layout, 1 to 4, that
        ' ReadSignTestParametersTable seeks.
        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "Alpha"
        rsReadTo.Fields("Value").Value = aclsSignTestParameters.alpha
        rsReadTo.Fields("TableIndexer").Value = 1
        rsReadTo.Update()

        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "Beta"
        rsReadTo.Fields("Value").Value = aclsSignTestParameters.beta
        rsReadTo.Fields("TableIndexer").Value = 2
        rsReadTo.Update()

        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "LBGR"
        rsReadTo.Fields("Value").Value = aclsSignTestParameters.LBGR
        rsReadTo.Fields("TableIndexer").Value = 3
        rsReadTo.Update()

        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "Standard Deviation"
        rsReadTo.Fields("Value").Value = aclsSignTestParameters.StandardDeviation
        rsReadTo.Fields("TableIndexer").Value = 4
        rsReadTo.Update()

        rsReadTo.Close()

        abOk = True
        Exit Sub
' Reached from any error after the drop step, so the table may be missing or only partly filled.
ConstructFailed:
        abOk = False

    End Sub

    Public Sub ConstructQuantileTestParametersTable(ByRef aWorkingBase As DAO.Database,
            ByRef aclsQuantileTestParameters As clsQuantileTestParameters, ByRef abOk As Boolean)

        ' The error from dropping a table that does not exist is ignored. Any error after the next
        ' line ends in ConstructFailed.
        On Error Resume Next
        aWorkingBase.TableDefs.Delete(aclsQuantileTestParameters.TableName)
        On Error GoTo ConstructFailed

        abOk = False

        Dim fldQsourceSADAFileField As DAO.Field
        Dim idxTableIndexer As DAO.Index
        Dim rsReadTo As DAO.Recordset


        Dim tdfNew As DAO.TableDef
        tdfNew = aWorkingBase.CreateTableDef(aclsQuantileTestParameters.TableName)
        'Fields added to the table:
        With tdfNew
            fldQsourceSADAFileField = tdfNew.CreateField("Description", DAO.DataTypeEnum.dbText)
            fldQsourceSADAFileField.AllowZeroLength = True
            tdfNew.Fields.Append(fldQsourceSADAFileField)

            fldQsourceSADAFileField = tdfNew.CreateField("Value", DAO.DataTypeEnum.dbText)
            fldQsourceSADAFileField.AllowZeroLength = True
            tdfNew.Fields.Append(fldQsourceSADAFileField)

            fldQsourceSADAFileField = tdfNew.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
            tdfNew.Fields.Append(fldQsourceSADAFileField)


            'Primary key on TableIndexer
            idxTableIndexer = tdfNew.CreateIndex("TableIndexer")
            idxTableIndexer.Primary = True
            idxTableIndexer.Unique = True
            fldQsourceSADAFileField = tdfNew.CreateField("TableIndexer")
            idxTableIndexer.Fields.Append(fldQsourceSADAFileField)
            tdfNew.Indexes.Append(idxTableIndexer)

            aWorkingBase.TableDefs.Append(tdfNew)
        End With

        'Open up the recordset we just made to put variables in it.
        rsReadTo = aWorkingBase.OpenRecordset(aclsQuantileTestParameters.TableName)
        rsReadTo.Index = "TableIndexer"

        ' Keys 1 to 4 here match what ReadQuantileParametersTable seeks for alpha, beta, LBGR and
        ' standard deviation.
        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "Alpha"
        rsReadTo.Fields("Value").Value = aclsQuantileTestParameters.alpha
        rsReadTo.Fields("TableIndexer").Value = 1
        rsReadTo.Update()

        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "Beta"
        rsReadTo.Fields("Value").Value = aclsQuantileTestParameters.beta
        rsReadTo.Fields("TableIndexer").Value = 2
        rsReadTo.Update()

        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "LBGR"
        rsReadTo.Fields("Value").Value = aclsQuantileTestParameters.LBGR
        rsReadTo.Fields("TableIndexer").Value = 3
        rsReadTo.Update()

        rsReadTo.AddNew()
        rsReadTo.Fields("Description").Value = "Standard Deviation"
        rsReadTo.Fields("Value").Value = aclsQuantileTestParameters.StandardDeviation
        rsReadTo.Fields("TableIndexer").Value = 4
        rsReadTo.Update()

        rsReadTo.Close()

        abOk = True
        Exit Sub
' Leaves abOk False, so the caller can tell the quantile table was not fully built.
ConstructFailed:
        abOk = False

    End Sub

    Public Sub ReadWilcoxonRankSumParametersTable(ByRef aWorkingBase As DAO.Database,
            ByRef aclsWilcoxonRankSumParameters As clsWilcoxonRankSumParameters, ByRef abOk As Boolean)
        ' abOk stays False if opening the table, a seek or a conversion raises an error. This
        ' routine has no handler, so such an error goes to the caller.
        abOk = False

        Dim rsReadFrom As DAO.Recordset
        rsReadFrom = aWorkingBase.OpenRecordset(aclsWilcoxonRankSumParameters.TableName)
        ' Seek only works on a table-type recordset with an index set, so Index has to be set
        ' before the first Seek.
        rsReadFrom.Index = "TableIndexer"

        ' Seek "=" on the primary index moves to the row whose TableIndexer equals 1. That row is
        ' the Alpha row written by the Construct method.
        rsReadFrom.Seek("=", 1)
        ' The Value column is text, so CDbl parses the stored string back into a Double.
        aclsWilcoxonRankSumParameters.alpha = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Seek("=", 2)
        aclsWilcoxonRankSumParameters.beta = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Seek("=", 3)
        aclsWilcoxonRankSumParameters.LBGR = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Seek("=", 4)
        aclsWilcoxonRankSumParameters.StandardDeviation = CDbl(rsReadFrom.Fields("Value").Value)

        ' The recordset is released before success is reported.
        rsReadFrom.Close()

        abOk = True
    End Sub

    Public Sub ReadQuantileParametersTable(ByRef aWorkingBase As DAO.Database,
            ByRef aclsQuantileParameters As clsQuantileTestParameters, ByRef abOk As Boolean)
        ' Same key layout as the other parameter readers: 1 is alpha, 2 is beta, 3 is LBGR and 4
        ' is standard deviation.
        abOk = False

        Dim rsReadFrom As DAO.Recordset
        rsReadFrom = aWorkingBase.OpenRecordset(aclsQuantileParameters.TableName)
        rsReadFrom.Index = "TableIndexer"

        ' Seeking key 1 reads the Alpha row that ConstructQuantileTestParametersTable wrote.
        rsReadFrom.Seek("=", 1)
        aclsQuantileParameters.alpha = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Seek("=", 2)
        aclsQuantileParameters.beta = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Seek("=", 3)
        aclsQuantileParameters.LBGR = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Seek("=", 4)
        aclsQuantileParameters.StandardDeviation = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Close()

        abOk = True
    End Sub

    Public Sub ReadSignTestParametersTable(ByRef aWorkingBase As DAO.Database,
            ByRef aclsSignTestParameters As clsSignTestParameters, ByRef abOk As Boolean)
        ' Reads back the four rows that ConstructSignTestParametersTable wrote, by the same keys 1
        ' to 4.
        abOk = False

        Dim rsReadFrom As DAO.Recordset
        rsReadFrom = aWorkingBase.OpenRecordset(aclsSignTestParameters.TableName)
        rsReadFrom.Index = "TableIndexer"

        rsReadFrom.Seek("=", 1)
        aclsSignTestParameters.alpha = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Seek("=", 2)
        aclsSignTestParameters.beta = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Seek("=", 3)
        aclsSignTestParameters.LBGR = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Seek("=", 4)
        ' Key 4 holds the standard deviation as text, so CDbl raises an error if that text is not
        ' a number.
        aclsSignTestParameters.StandardDeviation = CDbl(rsReadFrom.Fields("Value").Value)

        rsReadFrom.Close()

        abOk = True
    End Sub

End Module
