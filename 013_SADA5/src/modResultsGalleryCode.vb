' Stores and reloads analysis results in a DAO database, with one set of tables per result, each
' named by the result name plus a fixed suffix. Every table has a long TableIndexer primary key.
' Each reader sets the recordset Index to that key and Seeks record numbers in the same order the
' matching save routine wrote them, so the numbering in each save/read pair must stay in step.
' ReadAResultFromTheGallery drives a load: it reads the general-information table first, then uses
' its flags to choose the line-graph, grid, block-inclusion, estimated-value, point and new-sample
' tables to read. Long one-dimensional arrays are packed 200 values to a record, and all arrays
' are handled as 1-based, with element 0 never stored.
Imports System.Math
Imports DAO
Module modResultsGalleryCode


    '***************************************************************************************************************************
    Sub CloneAxisAndTitleFormats(ByRef aclsTitle As clsTitles, ByRef aclsAxisFormats As clsAxisFormats, ByRef aclsResultTitle As clsTitles, ByRef aclsResultAxis As clsAxisFormats)
        '***************************************************************************************************************************
        aclsResultTitle = aclsTitle.Clone
        ' Both outputs are overwritten with whatever Clone returns for the two inputs; the input
        ' objects themselves are not reassigned, and any earlier objects held by the output
        ' references are dropped.
        aclsResultAxis = aclsAxisFormats.Clone


    End Sub
    '***************************************************************************************************************************
    Sub ReadAResultFromTheGallery(ByRef adbSADAFile As DAO.Database, ByRef aclsResult As clsResult, ByRef adTheEstimatedValues() As Double, ByRef abIncludeBlock() As Boolean, ByRef adRoseValues(,,,) As Double, ByRef aTheGraph As clsGraphStructure, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adThePointValues() As Double, ByRef abIncludePoint() As Boolean, ByRef abScreenedOut() As Boolean, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim aclsConstants As clsSADAConstants = New clsSADAConstants
        'Ok, we are interested in reading in the result information
        'The first thing to do is to read the general information
        ' associated with this result
        Erase adThePointValues
        ' All arrays are erased before anything is read, so any array whose table is skipped below
        ' comes back as Nothing rather than holding values from a previously loaded result. The
        ' rose array is erased here but not filled by this routine.
        Erase abIncludePoint
        Erase adTheEstimatedValues
        Erase abIncludeBlock
        Erase adRoseValues
        ' General information must be read first, because every branch below depends on the flags
        ' and counts it fills in, such as IsALineGraph, ResultType, NumberOfGridValues and the
        ' Contains flags. The result's Name must already be set, since it selects the table to
        ' open.
        ReadAResultsGalleryGeneralInformation(adbSADAFile, aclsResult)
        ' A line graph takes only the line-graph table and skips all array reads. Result type 34
        ' reads nothing beyond the general information. Every other result type reads whichever
        ' array tables its flags say exist.
        If aclsResult.IsALineGraph Then
            'We are reading a line graph
            ReadAResultsGalleryLineGraph(adbSADAFile, aTheGraph, aclsResult.Name)
        ElseIf aclsResult.ResultType = 34 Then
            'Do nothing here
        Else
            'Ok, we are reading a result from the gallery
            'First determine if it is grid oriented.  If so, we need to read
            ' the grid definition
            If aclsResult.IsBasedOnAGridDefinition Then
                'We are reading a grid of values, get the grid definition
                ReadAResultsGalleryGridDefinition(adbSADAFile, aclsResult)
            End If

            'Ok, read block inclusion array, if necessary
            If aclsResult.ContainsBlockInclusionInformation Then
                'Read in the block inclusion information
                ReadAResultGalleryGridResultIncludeArray(adbSADAFile, aclsResult.Name, aclsResult.NumberOfGridValues, abIncludeBlock, aclsErrorReport)
            End If

            'Ok, we will now read in the result array, that is, the
            ' results that were either estimated or the representative values
            If aclsResult.ContainsEstimatedValues Then
                ' The estimated-value array is sized from NumberOfGridValues in the general
                ' information, not from the table, so that count has to match what was saved.
                ReadAResultGalleryGridResultArray(adbSADAFile, aclsResult.Name, aclsResult.NumberOfGridValues, adTheEstimatedValues, aclsErrorReport)
                ' This is the only early exit, because ReadAResultGalleryGridResultArray is the
                ' only reader here that sets ErrorID when it fails. The other readers show a
                ' message and return, and loading then carries on to the next table.
                If aclsErrorReport.ErrorID <> 0 Then Exit Sub
            End If

            'Ok, we will now read in the data values for the point array
            If aclsResult.ContainsPointResults Then
                'Get the results information for the grid
                Call ReadAResultGalleryPointArray(adbSADAFile, aclsResult.Name, adX, adY, adZ, adThePointValues, abIncludePoint, abScreenedOut, aclsErrorReport)
            End If

            'Did we also sample some new values
            If aclsResult.ContainsNewSampleValues Then
                'Get the new sample values
                Call ReadAResultGalleryNewValuesArray(adbSADAFile, aclsResult.Name, adNewX, adNewY, adNewZ, aclsErrorReport)
            End If
        End If


        ' The constants object created at the top is released without being used.
        aclsConstants = Nothing

    End Sub
    '***************************************************************************************************************************
    Sub SaveAResultsGalleryGridDefinition(ByRef adbSADAFile As DAO.Database, ByRef aclsGridDefinition As clsGridDefinition, ByRef asResultName As String)
        '***************************************************************************************************************************
        On Error GoTo LocalError

        'Ok, we need to store a bit of general information
        ' at this point.
        Dim NewTableDef As DAO.TableDef 'Create a new table for the result gallery
        ' Writes the six grid-definition numbers as name/value rows in a new table, using keys 1
        ' to 6. ReadAResultsGalleryGridDefinition Seeks these same keys, so the order of the rows
        ' is a fixed contract between the two routines.
        Dim NewField As DAO.Field 'Used to define the new table
        Dim NewIndex As DAO.Index
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' The table name is the result name plus a suffix. If a table with that name already
        ' exists, appending the definition below raises an error, which ends in LocalError.
        NewTableDef = adbSADAFile.CreateTableDef(asResultName + " Results Grid Definition")

        ' TableIndexer is the key that readers Seek on. Every table in this module uses this
        ' column name.
        NewField = NewTableDef.CreateField("TableIndexer", DataTypeEnum.dbLong)
        NewTableDef.Fields.Append(NewField)

        ' The Name column only labels each row for someone browsing the file; the readers locate
        ' rows by TableIndexer alone.
        NewField = NewTableDef.CreateField("Name", DataTypeEnum.dbText)
        NewTableDef.Fields.Append(NewField)

        ' Value is a double here, unlike the text Value columns of the general-information and
        ' line-graph tables, so grid numbers come back without any string conversion.
        NewField = NewTableDef.CreateField("Value", DataTypeEnum.dbDouble)
        NewTableDef.Fields.Append(NewField)

        'Create the Primary Index
        NewIndex = NewTableDef.CreateIndex("TableIndexer")
        ' A primary, unique index on TableIndexer lets table-type recordsets Seek by record
        ' number, and stops two rows from sharing a key.
        NewIndex.Primary = True
        NewIndex.Unique = True

        ' The index's field list gets a field object that names the TableIndexer column.
        NewField = NewTableDef.CreateField("TableIndexer")
        NewIndex.Fields.Append(NewField)
        NewTableDef.Indexes.Append(NewIndex)

        ' The table only exists in the database after this Append; the recordset below cannot be
        ' opened before it.
        adbSADAFile.TableDefs.Append(NewTableDef)

        'Now we need to store the information
        aRecordset = adbSADAFile.OpenRecordset(asResultName + " Results Grid Definition")

        'Set the current index pointer to the primary key
        aRecordset.Index = "TableIndexer"

        ' Each row follows the same pattern: AddNew, set the fields, then Update to commit. Row 1
        ' holds the X count, row 2 the Y count, rows 3 and 4 the X begin and size, and rows 5 and
        ' 6 the Y begin and size.
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Number of X"
        ' The grid definition's properties are stored as they stand; no checks on size or count
        ' are made here.
        aRecordset.Fields("Value").Value = aclsGridDefinition.NumberOfX
        aRecordset.Fields("TableIndexer").Value = 1
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Number of Y"
        aRecordset.Fields("Value").Value = aclsGridDefinition.NumberOfY
        aRecordset.Fields("TableIndexer").Value = 2
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "X Begin"
        aRecordset.Fields("Value").Value = aclsGridDefinition.Xbegin
        aRecordset.Fields("TableIndexer").Value = 3
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "X Size"
        aRecordset.Fields("Value").Value = aclsGridDefinition.XSize
        aRecordset.Fields("TableIndexer").Value = 4
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Y Begin"
        aRecordset.Fields("Value").Value = aclsGridDefinition.Ybegin
        aRecordset.Fields("TableIndexer").Value = 5
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Y Size"
        aRecordset.Fields("Value").Value = aclsGridDefinition.YSize
        aRecordset.Fields("TableIndexer").Value = 6
        aRecordset.Update()

        ' Closing the recordset ends the write. The TableDef stays in the database.
        aRecordset.Close()

        ' Exit Sub keeps the normal path from falling into the error handler below.
        Exit Sub

LocalError:

        ' On any DAO error the user is told and the routine returns. Rows committed before the
        ' failure stay in the table, and the caller gets no error code back.
        MsgBox("An error (" + Err.Description + ") occured while storing your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub SaveAResultsGalleryLineGraph(ByRef adbSADAFile As DAO.Database, ByRef aclsGraph As clsGraphStructure, ByRef asResultName As String)
        '***************************************************************************************************************************
        On Error GoTo LocalError

        ' The record index is an Integer counter shared by the header rows, the per-line rows and
        ' the point rows. Every row takes the next number in turn, so the key of any row can be
        ' worked out from the line and point counts.
        Dim lLineIndex, lPointIndex, lNumberOfPoints, lRecordIndex As Integer
        Dim NewTableDef As DAO.TableDef 'Create a new table for the result gallery
        Dim NewField As DAO.Field 'Used to define the new table
        Dim NewIndex As DAO.Index
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        'Ok, create the table definition
        NewTableDef = adbSADAFile.CreateTableDef(asResultName + " Results Line Graph")

        NewField = NewTableDef.CreateField("TableIndexer", DataTypeEnum.dbLong)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("Name", DataTypeEnum.dbText)
        NewTableDef.Fields.Append(NewField)

        ' Value is text so that numbers, booleans and legend strings can share one column. The
        ' reader turns each value back with CInt, CBool, CStr or CDbl.
        NewField = NewTableDef.CreateField("Value", DataTypeEnum.dbText)
        ' Allowing zero-length text lets an empty legend name be stored as an empty string.
        NewField.AllowZeroLength = True
        NewTableDef.Fields.Append(NewField)

        'Create the Primary Index
        NewIndex = NewTableDef.CreateIndex("TableIndexer")
        NewIndex.Primary = True
        NewIndex.Unique = True

        NewField = NewTableDef.CreateField("TableIndexer")
        NewIndex.Fields.Append(NewField)
        NewTableDef.Indexes.Append(NewIndex)

        ' Once appended, the table can be opened below. A second save under the same result name
        ' fails here.
        adbSADAFile.TableDefs.Append(NewTableDef)


        'Now we need to store the information
        aRecordset = adbSADAFile.OpenRecordset(asResultName + " Results Line Graph")

        'Set the current index pointer to the primary key
        aRecordset.Index = "TableIndexer"

        ' Starts the running key at 1 for the line-count row. The first row is then written with a
        ' literal 1, and every later row uses lRecordIndex.
        lRecordIndex = 1

        'Store the number of lines
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Number of Lines"
        ' The line count decides how many per-line and point rows follow, and
        ' ReadAResultsGalleryLineGraph reads it back first to rebuild the same numbering.
        aRecordset.Fields("Value").Value = aclsGraph.NumberOfLines
        aRecordset.Fields("TableIndexer").Value = 1
        aRecordset.Update()

        ' Each later row first advances the counter, so the keys stay contiguous with no gaps.
        lRecordIndex = lRecordIndex + 1
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Create Legend"
        aRecordset.Fields("Value").Value = aclsGraph.CreateLegend
        aRecordset.Fields("TableIndexer").Value = lRecordIndex
        aRecordset.Update()

        lRecordIndex = lRecordIndex + 1
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Scale To Unity"
        aRecordset.Fields("Value").Value = aclsGraph.ScaleToUnity
        aRecordset.Fields("TableIndexer").Value = lRecordIndex
        aRecordset.Update()

        ' First pass: six attribute rows per line, in a fixed order (point count, style, legend,
        ' color, type, width). The reader Seeks them in this same order.
        For lLineIndex = 1 To aclsGraph.NumberOfLines
            lRecordIndex = lRecordIndex + 1

            aRecordset.AddNew()
            aRecordset.Fields("Name").Value = "Number of Points In Line " + CStr(lLineIndex)
            aRecordset.Fields("Value").Value = aclsGraph.NumberOfValues(lLineIndex)
            aRecordset.Fields("TableIndexer").Value = lRecordIndex
            aRecordset.Update()

            lRecordIndex = lRecordIndex + 1
            aRecordset.AddNew()
            aRecordset.Fields("Name").Value = "Line Style For Line " + CStr(lLineIndex)
            aRecordset.Fields("Value").Value = aclsGraph.LineStyle(lLineIndex)
            aRecordset.Fields("TableIndexer").Value = lRecordIndex
            aRecordset.Update()

            lRecordIndex = lRecordIndex + 1
            aRecordset.AddNew()
            aRecordset.Fields("Name").Value = "Legend For Line " + CStr(lLineIndex)
            aRecordset.Fields("Value").Value = aclsGraph.LegendName(lLineIndex)
            aRecordset.Fields("TableIndexer").Value = lRecordIndex
            aRecordset.Update()

            lRecordIndex = lRecordIndex + 1
            aRecordset.AddNew()
            aRecordset.Fields("Name").Value = "Color For Line " + CStr(lLineIndex)
            ' The color row always stores 0, whatever the graph's color is. It still takes a key,
            ' so the rows after it keep their positions.
            aRecordset.Fields("Value").Value = 0
            aRecordset.Fields("TableIndexer").Value = lRecordIndex
            aRecordset.Update()

            lRecordIndex = lRecordIndex + 1
            aRecordset.AddNew()
            aRecordset.Fields("Name").Value = "Line Type For Line " + CStr(lLineIndex)
            aRecordset.Fields("Value").Value = aclsGraph.LineType(lLineIndex)
            aRecordset.Fields("TableIndexer").Value = lRecordIndex
            aRecordset.Update()

            lRecordIndex = lRecordIndex + 1
            aRecordset.AddNew()
            aRecordset.Fields("Name").Value = "Line Width For Line " + CStr(lLineIndex)
            aRecordset.Fields("Value").Value = aclsGraph.LineWidth(lLineIndex)
            aRecordset.Fields("TableIndexer").Value = lRecordIndex
            aRecordset.Update()

        Next lLineIndex

        ' Second pass: the points are written only after all the per-line rows, so a reader must
        ' know every line's point count before it can find the first point row.
        For lLineIndex = 1 To aclsGraph.NumberOfLines
            'Now place the points in the file
            lNumberOfPoints = aclsGraph.NumberOfValues(lLineIndex)

            ' Each point takes two consecutive keys, X and then Y. A line with zero points adds no
            ' rows.
            For lPointIndex = 1 To lNumberOfPoints
                'Place the X and Y values of the arrays in the file
                lRecordIndex = lRecordIndex + 1
                aRecordset.AddNew()
                aRecordset.Fields("Name").Value = "X Value For Point " + CStr(lPointIndex) + " in line " + CStr(lLineIndex)
                aRecordset.Fields("Value").Value = aclsGraph.XValues(lLineIndex, lPointIndex)
                aRecordset.Fields("TableIndexer").Value = lRecordIndex
                aRecordset.Update()

                lRecordIndex = lRecordIndex + 1
                aRecordset.AddNew()
                aRecordset.Fields("Name").Value = "Y Value For Point " + CStr(lPointIndex) + " in line " + CStr(lLineIndex)
                aRecordset.Fields("Value").Value = aclsGraph.YValues(lLineIndex, lPointIndex)
                aRecordset.Fields("TableIndexer").Value = lRecordIndex
                aRecordset.Update()
            Next
        Next lLineIndex

        ' Closing ends the write. On an error the handler below runs instead, and the recordset is
        ' left open.
        aRecordset.Close()

        Exit Sub

LocalError:

        ' The message names the result. No error code reaches the caller, and a partly written
        ' table stays in the file.
        MsgBox("An error (" + Err.Description + ") occured while storing your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub ReadAResultsGalleryLineGraph(ByRef adbSADAFile As DAO.Database, ByRef aclsGraph As clsGraphStructure, ByRef asResultName As String)
        '***************************************************************************************************************************
        On Error GoTo LocalError

        ' Rebuilds a clsGraphStructure by walking the keys in exactly the order
        ' SaveAResultsGalleryLineGraph wrote them, starting from 1 and adding one per row.
        Dim lLineIndex, lPointIndex, lNumberOfPoints, lRecordIndex As Integer
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' A new graph object replaces whatever the caller passed in, so no line or point data from
        ' an earlier graph survives.
        aclsGraph = New clsGraphStructure

        'Ok, we are now going to read the information from the file
        aRecordset = adbSADAFile.OpenRecordset(asResultName + " Results Line Graph")

        'Set the current index pointer to the primary key
        aRecordset.Index = "TableIndexer"

        ' Key 1 is the line count. This numbering must match the save routine row for row, or
        ' every later value is read from the wrong row.
        lRecordIndex = 1

        'Read the number of lines
        aRecordset.Seek("=", lRecordIndex)
        ' Values are stored as text, so each one is converted explicitly. A value that cannot be
        ' converted raises an error and ends in LocalError.
        aclsGraph.NumberOfLines = CInt(aRecordset.Fields("Value").Value)

        lRecordIndex = lRecordIndex + 1
        aRecordset.Seek("=", lRecordIndex)
        ' The legend and scale flags were saved from booleans. CBool turns their stored text back
        ' into booleans.
        aclsGraph.CreateLegend = CBool(aRecordset.Fields("Value").Value)

        lRecordIndex = lRecordIndex + 1
        aRecordset.Seek("=", lRecordIndex)
        aclsGraph.ScaleToUnity = CBool(aRecordset.Fields("Value").Value)

        ' The line count just read sets how many six-row blocks follow, and fills the per-line
        ' point counts the point loop below depends on.
        For lLineIndex = 1 To aclsGraph.NumberOfLines
            lRecordIndex = lRecordIndex + 1
            aRecordset.Seek("=", lRecordIndex)
            aclsGraph.NumberOfValues(lLineIndex) = CInt(aRecordset.Fields("Value").Value)

            lRecordIndex = lRecordIndex + 1
            aRecordset.Seek("=", lRecordIndex)
            aclsGraph.LineStyle(lLineIndex) = CInt(aRecordset.Fields("Value").Value)

            lRecordIndex = lRecordIndex + 1
            aRecordset.Seek("=", lRecordIndex)
            aclsGraph.LegendName(lLineIndex) = CStr(aRecordset.Fields("Value").Value)

            ' The color row is Sought but its value is not read into the graph; the counter still
            ' moves past it so that line type and width land on the right keys.
            lRecordIndex = lRecordIndex + 1
            aRecordset.Seek("=", lRecordIndex)

            lRecordIndex = lRecordIndex + 1
            aRecordset.Seek("=", lRecordIndex)
            aclsGraph.LineType(lLineIndex) = CInt(aRecordset.Fields("Value").Value)

            lRecordIndex = lRecordIndex + 1
            aRecordset.Seek("=", lRecordIndex)
            aclsGraph.LineWidth(lLineIndex) = CInt(aRecordset.Fields("Value").Value)
        Next lLineIndex

        For lLineIndex = 1 To aclsGraph.NumberOfLines
            'Now read the points from the file
            lNumberOfPoints = aclsGraph.NumberOfValues(lLineIndex)

            For lPointIndex = 1 To lNumberOfPoints
                'Read the X and Y values of the arrays from the file
                lRecordIndex = lRecordIndex + 1
                aRecordset.Seek("=", lRecordIndex)
                ' CDbl turns the stored text back into a double. The graph object must accept the
                ' line and point index pairs written here.
                aclsGraph.XValues(lLineIndex, lPointIndex) = CDbl(aRecordset.Fields("Value").Value)

                lRecordIndex = lRecordIndex + 1
                aRecordset.Seek("=", lRecordIndex)
                aclsGraph.YValues(lLineIndex, lPointIndex) = CDbl(aRecordset.Fields("Value").Value)
            Next
        Next lLineIndex

        aRecordset.Close()

        Exit Sub

LocalError:

        ' On error the user is told and the routine returns, leaving the graph partly filled; the
        ' caller gets no error code.
        MsgBox("An error (" + Err.Description + ") occured while reading your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub SaveAResultsGalleryGeneralInformation(ByRef adbSADAFile As DAO.Database, ByRef aclsResult As clsResult)
        '***************************************************************************************************************************
        On Error GoTo LocalError

        'Ok, we need to store a bit of general information
        ' at this point.
        Dim NewTableDef As DAO.TableDef 'Create a new table for the result gallery
        ' Writes the result's settings as 29 name/value rows with fixed keys.
        ' ReadAResultsGalleryGeneralInformation Seeks keys 2 to 29 by number, so a new setting
        ' must take a new key at the end rather than renumber existing rows.
        Dim NewField As DAO.Field 'Used to define the new table
        Dim NewIndex As DAO.Index
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' The table name comes from the result's own Name, so the reader must have the same Name
        ' set before it can find this table.
        NewTableDef = adbSADAFile.CreateTableDef(aclsResult.Name + " General Information")

        NewField = NewTableDef.CreateField("TableIndexer", DataTypeEnum.dbLong)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("Name", DataTypeEnum.dbText)
        NewTableDef.Fields.Append(NewField)

        ' Value is text, so numeric and boolean properties are stored as their string forms and
        ' converted back when assigned on read.
        NewField = NewTableDef.CreateField("Value", DataTypeEnum.dbText)
        ' Zero-length text is allowed so that an empty layer design name or media ID can be saved.
        NewField.AllowZeroLength = True
        NewTableDef.Fields.Append(NewField)

        'Create the Primary Index
        NewIndex = NewTableDef.CreateIndex("TableIndexer")
        NewIndex.Primary = True
        NewIndex.Unique = True

        NewField = NewTableDef.CreateField("TableIndexer")
        NewIndex.Fields.Append(NewField)
        NewTableDef.Indexes.Append(NewIndex)

        adbSADAFile.TableDefs.Append(NewTableDef)


        'Now we need to store the information
        aRecordset = adbSADAFile.OpenRecordset(aclsResult.Name + " General Information")

        'Set the current index pointer to the primary key
        aRecordset.Index = "TableIndexer"


        ' Row 1 stores the name. The reader never Seeks it, because the name is already needed to
        ' open this table.
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Name"
        aRecordset.Fields("Value").Value = aclsResult.Name
        aRecordset.Fields("TableIndexer").Value = 1
        aRecordset.Update()

        'Write out the result type
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Result Type"
        ' The result type decides the loading branch in ReadAResultFromTheGallery, for example the
        ' line-graph path or the type-34 case that reads nothing further.
        aRecordset.Fields("Value").Value = aclsResult.ResultType
        aRecordset.Fields("TableIndexer").Value = 2
        aRecordset.Update()

        'Write out the PointArrayExists
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Contains Point Results"
        ' Rows 3 to 5 and 21 to 23 are the Contains/Is flags that tell the loader which other
        ' tables exist for this result.
        aRecordset.Fields("Value").Value = aclsResult.ContainsPointResults
        aRecordset.Fields("TableIndexer").Value = 3
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Contains New Sample Points"
        aRecordset.Fields("Value").Value = aclsResult.ContainsNewSampleValues
        aRecordset.Fields("TableIndexer").Value = 4
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Is Based On A Grid Definition"
        aRecordset.Fields("Value").Value = aclsResult.IsBasedOnAGridDefinition
        aRecordset.Fields("TableIndexer").Value = 5
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Number of Point Values"
        aRecordset.Fields("Value").Value = aclsResult.NumberOfPointValues
        aRecordset.Fields("TableIndexer").Value = 6
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Number of New SampleValues"
        aRecordset.Fields("Value").Value = aclsResult.NumberOfNewSampleValues
        aRecordset.Fields("TableIndexer").Value = 7
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Number of Grid Values"
        aRecordset.Fields("Value").Value = aclsResult.NumberOfGridValues
        aRecordset.Fields("TableIndexer").Value = 8
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Layer Design Name"
        ' The layer design name is stored as text; an empty name is allowed by AllowZeroLength.
        aRecordset.Fields("Value").Value = aclsResult.LayerDesignName
        aRecordset.Fields("TableIndexer").Value = 9
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Easting Maximum"
        ' Rows 10 to 15 are filled from SiteBoundaries, and the reader assigns them to DataExtent,
        ' so after a round trip DataExtent holds the saved site boundaries.
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.EastingMaximum
        aRecordset.Fields("TableIndexer").Value = 10
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Easting Minimum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.EastingMinimum
        aRecordset.Fields("TableIndexer").Value = 11
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Northing Maximum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.NorthingMaximum
        aRecordset.Fields("TableIndexer").Value = 12
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Northing Minimum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.NorthingMinimum
        aRecordset.Fields("TableIndexer").Value = 13
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Vertical Maximum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.VerticalMaximum
        aRecordset.Fields("TableIndexer").Value = 14
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Vertical Minimum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.VerticalMinimum
        aRecordset.Fields("TableIndexer").Value = 15
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Number Of Rose Angles"
        aRecordset.Fields("Value").Value = aclsResult.NumberOfRoseAngles
        aRecordset.Fields("TableIndexer").Value = 16
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Number Of Rose Values Per Angle"
        aRecordset.Fields("Value").Value = aclsResult.NumberOfRoseValuesPerAngle
        aRecordset.Fields("TableIndexer").Value = 17
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Plot Ghost Samples"
        aRecordset.Fields("Value").Value = aclsResult.PlotGhostSamples
        aRecordset.Fields("TableIndexer").Value = 18
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Print Layer With New Sample"
        aRecordset.Fields("Value").Value = aclsResult.PrintLayerWithSample
        aRecordset.Fields("TableIndexer").Value = 19
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Media ID"
        ' The media ID goes into row 20 as text.
        aRecordset.Fields("Value").Value = aclsResult.MediaId
        aRecordset.Fields("TableIndexer").Value = 20
        aRecordset.Update()

        'Ok, it it contained estimated values
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Contains Estimated Values"
        aRecordset.Fields("Value").Value = aclsResult.ContainsEstimatedValues
        aRecordset.Fields("TableIndexer").Value = 21
        aRecordset.Update()

        'Ok, is it a line graph
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Is a line graph"
        aRecordset.Fields("Value").Value = aclsResult.IsALineGraph
        aRecordset.Fields("TableIndexer").Value = 22
        aRecordset.Update()

        'Ok, does it contain block inclusion information
        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Contains Block Inclusion Information"
        aRecordset.Fields("Value").Value = aclsResult.ContainsBlockInclusionInformation
        aRecordset.Fields("TableIndexer").Value = 23
        aRecordset.Update()

        'Ok, let's write the site boundaries down
        aRecordset.AddNew()
        ' Rows 24 to 29 store SiteBoundaries again, and on read these rows go back into
        ' SiteBoundaries.
        aRecordset.Fields("Name").Value = "Boundary Easting Maximum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.EastingMaximum
        aRecordset.Fields("TableIndexer").Value = 24
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Boundary Easting Minimum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.EastingMinimum
        aRecordset.Fields("TableIndexer").Value = 25
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Boundary Northing Maximum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.NorthingMaximum
        aRecordset.Fields("TableIndexer").Value = 26
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Boundary Northing Minimum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.NorthingMinimum
        aRecordset.Fields("TableIndexer").Value = 27
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Boundary Vertical Maximum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.VerticalMaximum
        aRecordset.Fields("TableIndexer").Value = 28
        aRecordset.Update()

        aRecordset.AddNew()
        aRecordset.Fields("Name").Value = "Boundary Vertical Minimum"
        aRecordset.Fields("Value").Value = aclsResult.SiteBoundaries.VerticalMinimum
        aRecordset.Fields("TableIndexer").Value = 29
        aRecordset.Update()

        ' All 29 rows are written before the close. A failure part way leaves a table with fewer
        ' rows, and later Seeks on the missing keys find nothing.
        aRecordset.Close()

        Exit Sub

LocalError:

        ' The message uses the result's name. The caller gets no error code back.
        MsgBox("An error (" + Err.Description + ") occured while storing your result (" + aclsResult.Name + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub ReadAResultsGalleryGeneralInformation(ByRef adbSADAFile As DAO.Database, ByRef aclsResult As clsResult)
        '***************************************************************************************************************************
        On Error GoTo LocalError

        ' Reads keys 2 to 29 of the general-information table back into the result. The keys and
        ' their meanings must mirror SaveAResultsGalleryGeneralInformation exactly.
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' The result's Name must already be set, since it is the only way to find this table.
        aRecordset = adbSADAFile.OpenRecordset(aclsResult.Name + " General Information")

        'Set the current index pointer to the primary key
        aRecordset.Index = "TableIndexer"

        'Read the result type
        aRecordset.Seek("=", 2)
        ' Each property is assigned straight from the text Value field, relying on implicit
        ' conversion. A value that cannot be converted to the property's type raises an error and
        ' ends in LocalError.
        aclsResult.ResultType = aRecordset.Fields("Value").Value

        'Read PointArrayExists
        aRecordset.Seek("=", 3)
        aclsResult.ContainsPointResults = aRecordset.Fields("Value").Value

        'Read the Contains New Samples Value
        aRecordset.Seek("=", 4)
        aclsResult.ContainsNewSampleValues = aRecordset.Fields("Value").Value

        'Determine if this type of result is based on a
        ' grid definition
        aRecordset.Seek("=", 5)
        aclsResult.IsBasedOnAGridDefinition = aRecordset.Fields("Value").Value

        'Read in the number of point values
        aRecordset.Seek("=", 6)
        aclsResult.NumberOfPointValues = aRecordset.Fields("Value").Value

        'Read in the number of added samples
        aRecordset.Seek("=", 7)
        aclsResult.NumberOfNewSampleValues = aRecordset.Fields("Value").Value

        'Read in the number of grid values
        aRecordset.Seek("=", 8)
        aclsResult.NumberOfGridValues = aRecordset.Fields("Value").Value

        'Read in the name of the layer design
        aRecordset.Seek("=", 9)
        aclsResult.LayerDesignName = aRecordset.Fields("Value").Value

        'Read in the data extent
        aRecordset.Seek("=", 10)
        ' Rows 10 to 15 go into DataExtent, not SiteBoundaries; rows 24 to 29 fill SiteBoundaries
        ' below.
        aclsResult.DataExtent.EastingMaximum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 11)
        aclsResult.DataExtent.EastingMinimum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 12)
        aclsResult.DataExtent.NorthingMaximum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 13)
        aclsResult.DataExtent.NorthingMinimum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 14)
        aclsResult.DataExtent.VerticalMaximum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 15)
        aclsResult.DataExtent.VerticalMinimum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 16)
        aclsResult.NumberOfRoseAngles = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 17)
        aclsResult.NumberOfRoseValuesPerAngle = aRecordset.Fields("Value").Value

        'Read if the ghost samples are plotted
        aRecordset.Seek("=", 18)
        ' Rows 18 and 19 are booleans saved as text, and they come back through the same implicit
        ' conversion.
        aclsResult.PlotGhostSamples = aRecordset.Fields("Value").Value

        'Read if the layer with the sample is plotted
        aRecordset.Seek("=", 19)
        aclsResult.PrintLayerWithSample = aRecordset.Fields("Value").Value

        'Read the media id for the result
        aRecordset.Seek("=", 20)
        aclsResult.MediaId = aRecordset.Fields("Value").Value

        'Ok, does it contain estimated values
        aRecordset.Seek("=", 21)
        aclsResult.ContainsEstimatedValues = aRecordset.Fields("Value").Value

        'Ok, is it a line graph
        aRecordset.Seek("=", 22)
        aclsResult.IsALineGraph = aRecordset.Fields("Value").Value

        'Ok, does it contain block inclusion information
        aRecordset.Seek("=", 23)
        aclsResult.ContainsBlockInclusionInformation = aRecordset.Fields("Value").Value

        'Ok, let's read in the site boundaries
        aRecordset.Seek("=", 24)
        ' Site boundaries are read from the second block of rows, 24 to 29.
        aclsResult.SiteBoundaries.EastingMaximum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 25)
        aclsResult.SiteBoundaries.EastingMinimum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 26)
        aclsResult.SiteBoundaries.NorthingMaximum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 27)
        aclsResult.SiteBoundaries.NorthingMinimum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 28)
        aclsResult.SiteBoundaries.VerticalMaximum = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 29)
        aclsResult.SiteBoundaries.VerticalMinimum = aRecordset.Fields("Value").Value

        ' Closing ends the read. After an error the handler runs instead, and properties after the
        ' failing row keep their earlier values.
        aRecordset.Close()

        Exit Sub

LocalError:

        ' No error code reaches the caller, so ReadAResultFromTheGallery goes on using whatever
        ' flags were read before the failure.
        MsgBox("An error (" + Err.Description + ") occured while reading your result (" + aclsResult.Name + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub ReadAResultsGalleryGridDefinition(ByRef adbSADAFile As DAO.Database, ByRef aclsResult As clsResult)
        '***************************************************************************************************************************
        On Error GoTo LocalError

        ' Reads the six grid numbers from keys 1 to 6, in the order
        ' SaveAResultsGalleryGridDefinition wrote them.
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' The result's GridDefinition object must already exist, since this routine only sets its
        ' properties.
        aRecordset = adbSADAFile.OpenRecordset(aclsResult.Name + " Results Grid Definition")

        'Set the current index pointer to the primary key
        aRecordset.Index = "TableIndexer"


        aRecordset.Seek("=", 1)
        ' Value is stored as a double, so the counts are converted into NumberOfX and NumberOfY by
        ' the property types.
        aclsResult.GridDefinition.NumberOfX = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 2)
        aclsResult.GridDefinition.NumberOfY = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 3)
        aclsResult.GridDefinition.Xbegin = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 4)
        aclsResult.GridDefinition.XSize = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 5)
        aclsResult.GridDefinition.Ybegin = aRecordset.Fields("Value").Value

        aRecordset.Seek("=", 6)
        aclsResult.GridDefinition.YSize = aRecordset.Fields("Value").Value

        ' A grid loaded from the file is marked static once all six values are in place.
        aclsResult.GridDefinition.GridIsStatic = True

        aRecordset.Close()

        Exit Sub

LocalError:

        MsgBox("An error (" + Err.Description + ") occured while reading your result (" + aclsResult.Name + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub SaveAResultGalleryGridResultArray(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String, ByRef adResults() As Double, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim lTheNumberOfArrayValues As Integer
        ' Stores a 1-based double array as rows of up to 200 values each. Record k holds elements
        ' 200*(k-1)+1 to 200*k, and ReadAResultGalleryGridResultArray rebuilds the array using the
        ' same chunking.
        Dim sOldErrorLocation As String
        Dim iIndex, iIndex2 As Integer
        Dim NewTableDef As DAO.TableDef 'Create a new table for the result gallery
        Dim NewField As DAO.Field 'Used to define the new table
        Dim NewIndex As DAO.Index
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file
        Dim lIndex, lStart, lStop As Integer
        Dim bHitEndOfRecord As Boolean

        ' The caller's error location is saved so it can be restored on a normal exit. On the
        ' error path the appended segment is left in place.
        sOldErrorLocation = aclsErrorReport.ErrorLocation
        ' The segment appended here says SaveAResultGalleryGridDefinition, not this routine's
        ' name.
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\SaveAResultGalleryGridDefinition"
        ' Errors are ignored just for UBound, so an array that is Nothing leaves the count at 0.
        ' The table is then created but left empty.
        On Error Resume Next

        'Get the number of values to store
        lTheNumberOfArrayValues = UBound(adResults)

        ' From here on, DAO errors go to LocalError.
        On Error GoTo LocalError

        'Ok, we need to store a bit of general information
        ' at this point.
        NewTableDef = adbSADAFile.CreateTableDef(asResultName + " Gridded Gallery Results")

        ' Field 0 is TableIndexer and fields 1 to 200 are Value 1 to Value 200. The ordinal writes
        ' below rely on this order of creation.
        NewField = NewTableDef.CreateField("TableIndexer", DataTypeEnum.dbLong)
        NewTableDef.Fields.Append(NewField)

        ' 200 double columns are always created, whatever the array length, so a short array still
        ' produces a 201-column table.
        For iIndex = 1 To 200
            NewField = NewTableDef.CreateField("Value " + CStr(iIndex), DataTypeEnum.dbDouble)
            NewTableDef.Fields.Append(NewField)
        Next iIndex

        'Create the Primary Index
        NewIndex = NewTableDef.CreateIndex("TableIndexer")
        NewIndex.Primary = True
        NewIndex.Unique = True

        NewField = NewTableDef.CreateField("TableIndexer")
        NewIndex.Fields.Append(NewField)
        NewTableDef.Indexes.Append(NewIndex)

        ' The table is created even when there is nothing to store, so a reader can open it later.
        adbSADAFile.TableDefs.Append(NewTableDef)

        'Now we need to store the information
        If lTheNumberOfArrayValues > 0 Then
            'we need to store the information
            aRecordset = adbSADAFile.OpenRecordset(asResultName + " Gridded Gallery Results")

            'Set the current index pointer to the primary key
            aRecordset.Index = "TableIndexer"

            'We now must write out the results
            'We will place 200 values in each record
            Do While bHitEndOfRecord = False
                ' lStop starts at 0 and marks the last element already written. The loop ends once
                ' lStop reaches the array's upper bound.
                If lStop + 1 <= lTheNumberOfArrayValues Then
                    lIndex = lIndex + 1
                    lStart = lStop + 1

                    ' The last chunk is cut short at the upper bound. With 450 values, record 1
                    ' holds 1 to 200, record 2 holds 201 to 400, and record 3 holds 401 to 450,
                    ' leaving Value 51 to Value 200 unset.
                    If lStop + 200 > lTheNumberOfArrayValues Then
                        lStop = lTheNumberOfArrayValues
                    Else
                        lStop = lStop + 200
                    End If

                    ' AddNew starts a new row that is only committed by the Update below.
                    aRecordset.AddNew()

                    For iIndex2 = lStart To lStop
                        ' Element iIndex2 goes to field ordinal iIndex2 - lStart + 1, so element
                        ' 401 in the example lands in field 1, Value 1.
                        aRecordset.Fields(iIndex2 - lStart + 1).Value = adResults(iIndex2)
                    Next

                    ' Record keys run 1, 2, 3, ... in chunk order, which is what the reader Seeks.
                    aRecordset.Fields("TableIndexer").Value = lIndex
                    aRecordset.Update()

                Else
                    bHitEndOfRecord = True
                End If

            Loop

            aRecordset.Close()
        End If

        ' Restored only on the normal path.
        aclsErrorReport.ErrorLocation = sOldErrorLocation

        Exit Sub

LocalError:

        ' The user is told, but ErrorID is not set, so callers cannot tell that the save failed.
        MsgBox("An error (" + Err.Description + ") occured while storing your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub SaveAResultGalleryTwoDimensionalArray(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String, ByRef adResults(,) As Double, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim I1, I2 As Integer
        ' Flattens a 2-D double array into one row per element, taking rows (first index) in order
        ' and columns within each row. Element (I1, I2) gets key (I1-1)*iSecond + I2, so with 3 by
        ' 4, element (2,3) gets key 7.
        Dim iFirst, iSecond As Integer
        Dim lIndex As Integer
        Dim sOldErrorLocation As String
        Dim aString As String
        Dim NewTableDef As DAO.TableDef 'Create a new table for the result gallery
        Dim NewField As DAO.Field 'Used to define the new table
        Dim NewIndex As DAO.Index
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' The saved location is restored only if the routine reaches its normal exit.
        sOldErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\SaveAResultGalleryTwoDimensionalArray"
        On Error Resume Next

        'Get the array dimensions
        iFirst = UBound(adResults, 1)
        ' With errors ignored, an array that is Nothing leaves both bounds at 0, and the table is
        ' created with no rows.
        iSecond = UBound(adResults, 2)

        ' DAO errors from here go to LocalError.
        On Error GoTo LocalError

        'Ok, we need to store a bit of general information
        ' at this point.
        NewTableDef = adbSADAFile.CreateTableDef(asResultName + " Two Dimensional Array Results")

        NewField = NewTableDef.CreateField("TableIndexer", DataTypeEnum.dbLong)
        NewTableDef.Fields.Append(NewField)

        ' Only the value is stored, not the dimensions. The reader must get them from
        ' NumberOfRoseAngles and NumberOfRoseValuesPerAngle in the general information.
        NewField = NewTableDef.CreateField("Value", DataTypeEnum.dbDouble)
        NewTableDef.Fields.Append(NewField)

        'Create the Primary Index
        NewIndex = NewTableDef.CreateIndex("TableIndexer")
        NewIndex.Primary = True
        NewIndex.Unique = True

        NewField = NewTableDef.CreateField("TableIndexer")
        NewIndex.Fields.Append(NewField)
        NewTableDef.Indexes.Append(NewIndex)

        adbSADAFile.TableDefs.Append(NewTableDef)

        'Now we need to store the information
        If iFirst > 0 And iSecond > 0 Then
            ' No Index is set here, since rows are only appended and never Sought.
            aRecordset = adbSADAFile.OpenRecordset(asResultName + " Two Dimensional Array Results")

            'We now must write out the results
            lIndex = 0
            ' Both loops start at 1, so row 0 and column 0 of the array are not saved.
            For I1 = 1 To iFirst
                For I2 = 1 To iSecond
                    ' The key counts up across the whole array, giving a contiguous run from 1 to
                    ' iFirst*iSecond.
                    lIndex = lIndex + 1

                    aRecordset.AddNew()
                    aRecordset.Fields("Value").Value = adResults(I1, I2)
                    aRecordset.Fields("TableIndexer").Value = lIndex
                    aRecordset.Update()

                Next
            Next

            ' The recordset is closed only when rows were written; otherwise it was never opened.
            aRecordset.Close()
        End If

        ' Restored only on the normal path.
        aclsErrorReport.ErrorLocation = sOldErrorLocation

        Exit Sub

LocalError:

        MsgBox("An error (" + Err.Description + ") occured while storing your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub ReadAResultGalleryTwoDimensionalArray(ByRef adbSADAFile As DAO.Database, ByRef aclsResult As clsResult, ByRef adResults(,) As Double, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim iI, iJ, lIndex As Integer
        ' Rebuilds the 2-D rose array from the flattened table, using the dimensions stored in the
        ' result's general information.
        Dim sOldErrorLocation, sString As String
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' The location segment says SaveAResultGalleryTwoDimensionalArray even though this routine
        ' reads.
        sOldErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\SaveAResultGalleryTwoDimensionalArray"
        ' Resume Next stays in force for the whole routine, so a failing Seek or read moves on to
        ' the next statement instead of stopping.
        On Error Resume Next

        'Read the records from the file
        If aclsResult.NumberOfRoseAngles > 0 And aclsResult.NumberOfRoseValuesPerAngle > 0 Then
            ' ReDim gives bounds 0..angles and 0..values per angle, and index 0 in each dimension
            ' is left at 0.
            ReDim adResults(aclsResult.NumberOfRoseAngles, aclsResult.NumberOfRoseValuesPerAngle)

            ' The table is found from the result's Name plus the fixed suffix used by
            ' SaveAResultGalleryTwoDimensionalArray.
            aRecordset = adbSADAFile.OpenRecordset(aclsResult.Name + " Two Dimensional Array Results")

            'Set the current index pointer to the primary key
            aRecordset.Index = "TableIndexer"

            'We now must read in the results
            lIndex = 0
            ' The loop order and key arithmetic match the save: key
            ' (iI-1)*NumberOfRoseValuesPerAngle + iJ. This only lines up if the stored dimensions
            ' equal those of the saved array.
            For iI = 1 To aclsResult.NumberOfRoseAngles
                For iJ = 1 To aclsResult.NumberOfRoseValuesPerAngle
                    lIndex = lIndex + 1

                    ' Seek needs the TableIndexer index set above. Each element is looked up by
                    ' its own key rather than read in sequence.
                    aRecordset.Seek("=", lIndex)
                    adResults(iI, iJ) = aRecordset.Fields("Value").Value

                Next
            Next

        End If

        ' The close runs even when the dimension check skipped the open. Under Resume Next the
        ' resulting error is passed over.
        aRecordset.Close()

        aclsErrorReport.ErrorLocation = sOldErrorLocation

        Exit Sub

LocalError:

        MsgBox("An error (" + Err.Description + ") occured while storing your result (" + aclsResult.Name + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub ReadAResultGalleryGridResultArray(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String, ByRef alNumberOfResults As Integer, ByRef adResults() As Double, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim sOldErrorLocation As String
        ' Reads the chunked double array written by SaveAResultGalleryGridResultArray. The element
        ' count comes from the caller, not from the table.
        Dim lIndex As Integer
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file
        Dim lStart, lStop, lRecordIndex As Integer
        Dim bHitEndOfRecord As Boolean

        ' The saved location is restored only on a normal exit.
        sOldErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\ReadAResultGalleryGridResultArray"

        ' This reader also sets ErrorID in its handler, which ReadAResultFromTheGallery checks to
        ' stop loading.
        On Error GoTo LocalError

        ' The array is sized to 0..alNumberOfResults before any read, so with a count of 0 the
        ' caller gets a one-element array and no table is opened.
        ReDim adResults(alNumberOfResults)

        If alNumberOfResults > 0 Then
            'we need to read the information
            aRecordset = adbSADAFile.OpenRecordset(asResultName + " Gridded Gallery Results")

            'Set the current index pointer to the primary key
            aRecordset.Index = "TableIndexer"

            'We now must read in the results
            'There are 200 values in each record
            Do While bHitEndOfRecord = False
                ' Same chunk walk as the save routine: lStop is the last element filled, and the
                ' loop ends once it reaches the count.
                If lStop + 1 <= alNumberOfResults Then
                    lRecordIndex = lRecordIndex + 1
                    lStart = lStop + 1

                    ' With a count of 450, record 3 supplies only elements 401 to 450 from fields
                    ' 1 to 50; the rest of that record is ignored.
                    If lStop + 200 > alNumberOfResults Then
                        lStop = alNumberOfResults
                    Else
                        lStop = lStop + 200
                    End If

                    ' Record keys are taken in order, 1, 2, 3, ..., one per chunk, matching the
                    ' keys the save routine assigned.
                    aRecordset.Seek("=", lRecordIndex)

                    For lIndex = lStart To lStop
                        ' Field ordinal lIndex - lStart + 1 skips field 0, the TableIndexer
                        ' column.
                        adResults(lIndex) = aRecordset.Fields(lIndex - lStart + 1).Value
                    Next

                Else
                    bHitEndOfRecord = True
                End If

            Loop

            aRecordset.Close()
        End If

        aclsErrorReport.ErrorLocation = sOldErrorLocation

        Exit Sub

LocalError:

        ' The error number goes into the shared report before the message, so the caller can test
        ' ErrorID after this routine returns.
        aclsErrorReport.ErrorID = Err.Number
        MsgBox("An error (" + Err.Description + ") occured while reading your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub SaveAResultGalleryPointArray(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String, ByRef adXResults() As Double, ByRef adYResults() As Double, ByRef adZResults() As Double, ByRef adResults() As Double, ByRef abIncludeResults() As Boolean, ByRef abScreenedOut() As Boolean, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim lTheNumberOfPoints As Integer
        ' Stores one row per point, holding X, Y, Z, the result value and two flags, keyed by the
        ' point's array index.
        Dim sOldErrorLocation As String
        Dim I1 As Integer
        Dim NewTableDef As DAO.TableDef 'Create a new table for the result gallery
        Dim NewField As DAO.Field 'Used to define the new table
        Dim NewIndex As DAO.Index
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' The saved location is restored only on a normal exit.
        sOldErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\SaveAResultGalleryPointArray"
        ' The count comes from the result array alone. The X, Y, Z, screened-out and include
        ' arrays must have at least as many elements, or the loop below fails with an index error
        ' that ends in LocalError.
        On Error Resume Next

        'Get the number of points to store
        lTheNumberOfPoints = UBound(adResults)

        ' Errors from here go to LocalError.
        On Error GoTo LocalError

        'Ok, we need to store a bit of general information
        ' at this point.
        NewTableDef = adbSADAFile.CreateTableDef(asResultName + " Point Gallery Results")

        NewField = NewTableDef.CreateField("TableIndexer", DataTypeEnum.dbLong)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("X Value", DataTypeEnum.dbDouble)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("Y Value", DataTypeEnum.dbDouble)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("Z Value", DataTypeEnum.dbDouble)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("Result", DataTypeEnum.dbDouble)
        NewTableDef.Fields.Append(NewField)

        ' The two flag columns are DAO booleans and are read back with CBool.
        NewField = NewTableDef.CreateField("Screened Out", DataTypeEnum.dbBoolean)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("Include Value", DataTypeEnum.dbBoolean)
        NewTableDef.Fields.Append(NewField)

        'Create the Primary Index
        NewIndex = NewTableDef.CreateIndex("TableIndexer")
        NewIndex.Primary = True
        NewIndex.Unique = True

        NewField = NewTableDef.CreateField("TableIndexer")
        NewIndex.Fields.Append(NewField)
        NewTableDef.Indexes.Append(NewIndex)

        ' The table is created even if there are no points, and the readers depend on it existing.
        adbSADAFile.TableDefs.Append(NewTableDef)

        'Now we need to store the information
        If lTheNumberOfPoints > 0 Then
            aRecordset = adbSADAFile.OpenRecordset(asResultName + " Point Gallery Results")

            'Set the current index pointer to the primary key
            aRecordset.Index = "TableIndexer"

            'We now must write out the results
            For I1 = 1 To lTheNumberOfPoints
                ' One row per point, 1 to the upper bound. Element 0 of each array is not stored.
                aRecordset.AddNew()
                aRecordset.Fields("X Value").Value = adXResults(I1)
                aRecordset.Fields("Y Value").Value = adYResults(I1)
                aRecordset.Fields("Z Value").Value = adZResults(I1)
                aRecordset.Fields("Result").Value = adResults(I1)
                aRecordset.Fields("Screened Out").Value = abScreenedOut(I1)
                aRecordset.Fields("Include Value").Value = abIncludeResults(I1)
                ' The key equals the array index, so ReadAResultGalleryPointArray can Seek point
                ' I1 directly with key I1.
                aRecordset.Fields("TableIndexer").Value = I1
                aRecordset.Update()

            Next

            aRecordset.Close()
        End If

        aclsErrorReport.ErrorLocation = sOldErrorLocation

        Exit Sub

LocalError:

        MsgBox("An error (" + Err.Description + ") occured while storing your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub SaveAResultGalleryNewSampleArray(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String, ByRef adXResults() As Double, ByRef adYResults() As Double, ByRef adZResults() As Double, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim lTheNumberOfPoints As Integer
        ' Stores new sample locations, one row per point with X, Y and Z, keyed by array index.
        Dim sOldErrorLocation As String
        Dim I1 As Integer
        Dim NewTableDef As DAO.TableDef 'Create a new table for the result gallery
        Dim NewField As DAO.Field 'Used to define the new table
        Dim NewIndex As DAO.Index
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        sOldErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\SaveAResultGalleryNewSampleArray"
        ' Only UBound of the X array decides the count, so the Y and Z arrays must be at least as
        ' long.
        On Error Resume Next

        'Get the number of points to store
        lTheNumberOfPoints = UBound(adXResults)

        ' DAO errors from here go to LocalError.
        On Error GoTo LocalError

        'Ok, we need to store a bit of general information
        ' at this point.
        NewTableDef = adbSADAFile.CreateTableDef(asResultName + " New Sample Gallery Results")

        NewField = NewTableDef.CreateField("TableIndexer", DataTypeEnum.dbLong)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("X Value", DataTypeEnum.dbDouble)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("Y Value", DataTypeEnum.dbDouble)
        NewTableDef.Fields.Append(NewField)

        NewField = NewTableDef.CreateField("Z Value", DataTypeEnum.dbDouble)
        NewTableDef.Fields.Append(NewField)

        'Create the Primary Index
        NewIndex = NewTableDef.CreateIndex("TableIndexer")
        NewIndex.Primary = True
        NewIndex.Unique = True

        NewField = NewTableDef.CreateField("TableIndexer")
        NewIndex.Fields.Append(NewField)
        NewTableDef.Indexes.Append(NewIndex)

        adbSADAFile.TableDefs.Append(NewTableDef)

        'Now we need to store the information
        If lTheNumberOfPoints > 0 Then
            ' The table was already created above, so an empty array still leaves an empty table
            ' for a reader to open.
            aRecordset = adbSADAFile.OpenRecordset(asResultName + " New Sample Gallery Results")

            'Set the current index pointer to the primary key
            aRecordset.Index = "TableIndexer"

            'We now must write out the results
            For I1 = 1 To lTheNumberOfPoints
                aRecordset.AddNew()
                aRecordset.Fields("X Value").Value = adXResults(I1)
                aRecordset.Fields("Y Value").Value = adYResults(I1)
                aRecordset.Fields("Z Value").Value = adZResults(I1)
                ' Keys equal the array indices, which ReadAResultGalleryNewValuesArray Seeks from
                ' 1 upward.
                aRecordset.Fields("TableIndexer").Value = I1
                aRecordset.Update()

            Next

            aRecordset.Close()
        End If

        aclsErrorReport.ErrorLocation = sOldErrorLocation

        Exit Sub

LocalError:

        MsgBox("An error (" + Err.Description + ") occured while storing your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub ReadAResultGalleryPointArray(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String, ByRef adXResults() As Double, ByRef adYResults() As Double, ByRef adZResults() As Double, ByRef adResults() As Double, ByRef abIncludeResults() As Boolean, ByRef abScreenedOut() As Boolean, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim I1 As Integer
        ' Reads the point table back into six parallel arrays, all sized from the table's record
        ' count.
        Dim lNumberOfPoints As Integer
        Dim sOldErrorLocation As String
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' The saved location is restored only on a normal exit.
        sOldErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\ReadAResultGalleryPointArray"
        ' Errors here only produce a message; ErrorID is not set, so the caller keeps loading.
        On Error GoTo LocalError

        'Open the table of point results
        aRecordset = adbSADAFile.OpenRecordset(asResultName + " Point Gallery Results")

        'Set the current index pointer to the primary key
        aRecordset.Index = "TableIndexer"

        'Get the number of points in the file
        lNumberOfPoints = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(aRecordset)

        ' Each array is resized to 0..count, which drops any earlier contents and leaves element 0
        ' unused, matching the save.
        ReDim adXResults(lNumberOfPoints)
        ReDim adYResults(lNumberOfPoints)
        ReDim adZResults(lNumberOfPoints)
        ReDim adResults(lNumberOfPoints)
        ReDim abIncludeResults(lNumberOfPoints)
        ReDim abScreenedOut(lNumberOfPoints)

        'We now must read in the results
        For I1 = 1 To lNumberOfPoints
            ' Seeking key I1 relies on the keys running 1 to the count with no gaps, as
            ' SaveAResultGalleryPointArray wrote them.
            aRecordset.Seek("=", I1)
            adXResults(I1) = CDbl(aRecordset.Fields("X Value").Value)
            adYResults(I1) = CDbl(aRecordset.Fields("Y Value").Value)
            adZResults(I1) = CDbl(aRecordset.Fields("Z Value").Value)
            adResults(I1) = CDbl(aRecordset.Fields("Result").Value)
            ' The two flags are read by column name, so their column order in the table does not
            ' matter.
            abIncludeResults(I1) = CBool(aRecordset.Fields("Include Value").Value)
            abScreenedOut(I1) = CBool(aRecordset.Fields("Screened Out").Value)
        Next

        aRecordset.Close()

        aclsErrorReport.ErrorLocation = sOldErrorLocation

        Exit Sub

LocalError:

        MsgBox("An error (" + Err.Description + ") occured while reading your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub ReadAResultGalleryNewValuesArray(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String, ByRef adXResults() As Double, ByRef adYResults() As Double, ByRef adZResults() As Double, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim I1 As Integer
        ' Reads the new-sample table into the X, Y and Z arrays, sized from the table's record
        ' count.
        Dim lNumberOfPoints As Integer
        Dim sOldErrorLocation As String
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        ' The saved location is restored only on a normal exit.
        sOldErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\ReadAResultGalleryNewValuesArray"

        On Error GoTo LocalError

        'Open the table of new sample results
        aRecordset = adbSADAFile.OpenRecordset(asResultName + " New Sample Gallery Results")

        'Set the current index pointer to the primary key
        aRecordset.Index = "TableIndexer"

        'Get the number of points in the file
        lNumberOfPoints = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(aRecordset)

        ' The arrays are resized to 0..count. With an empty table they come back with just element
        ' 0.
        ReDim adXResults(lNumberOfPoints)
        ReDim adYResults(lNumberOfPoints)
        ReDim adZResults(lNumberOfPoints)

        'We now must read in the results
        For I1 = 1 To lNumberOfPoints
            ' Rows are found by key 1 to the count, matching the keys
            ' SaveAResultGalleryNewSampleArray wrote.
            aRecordset.Seek("=", I1)
            adXResults(I1) = CDbl(aRecordset.Fields("X Value").Value)
            adYResults(I1) = CDbl(aRecordset.Fields("Y Value").Value)
            adZResults(I1) = CDbl(aRecordset.Fields("Z Value").Value)
        Next

        aRecordset.Close()

        aclsErrorReport.ErrorLocation = sOldErrorLocation

        Exit Sub

LocalError:

        MsgBox("An error (" + Err.Description + ") occured while reading your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub SaveAResultGalleryGridResultIncludeArray(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String, ByRef abIncludeArray() As Boolean, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim sOldErrorLocation As String
        ' Stores a 1-based boolean array packed 200 to a row, using the same chunking as
        ' SaveAResultGalleryGridResultArray but in boolean columns.
        Dim lTheNumberOfArrayValues, lIndex, iIndex2 As Integer
        Dim NewTableDef As DAO.TableDef 'Create a new table for the result gallery
        Dim NewField As DAO.Field 'Used to define the new table
        Dim NewIndex As DAO.Index
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file
        Dim lStart, lStop As Integer
        Dim bHitEndOfRecord As Boolean

        ' The saved location is restored only on a normal exit.
        sOldErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\SaveAResultGalleryGridResultIncludeArray"
        ' An array that is Nothing leaves the count at 0, and the table is then created with no
        ' rows.
        On Error Resume Next

        'Get the number of values to store
        lTheNumberOfArrayValues = UBound(abIncludeArray)

        On Error GoTo LocalError

        'Ok, we need to store a bit of general information
        ' at this point.
        NewTableDef = adbSADAFile.CreateTableDef(asResultName + " Gridded Gallery Include")

        NewField = NewTableDef.CreateField("TableIndexer", DataTypeEnum.dbLong)
        NewTableDef.Fields.Append(NewField)
        ' Fields 1 to 200 are boolean Value columns after TableIndexer at ordinal 0, and the chunk
        ' writes address them by position.
        For iIndex2 = 1 To 200
            NewField = NewTableDef.CreateField("Value " + CStr(iIndex2), DataTypeEnum.dbBoolean)
            NewTableDef.Fields.Append(NewField)
        Next iIndex2

        'Create the Primary Index
        NewIndex = NewTableDef.CreateIndex("TableIndexer")
        NewIndex.Primary = True
        NewIndex.Unique = True

        NewField = NewTableDef.CreateField("TableIndexer")
        NewIndex.Fields.Append(NewField)
        NewTableDef.Indexes.Append(NewIndex)

        adbSADAFile.TableDefs.Append(NewTableDef)

        'Now we need to store the information
        If lTheNumberOfArrayValues > 0 Then
            'we need to store the information
            aRecordset = adbSADAFile.OpenRecordset(asResultName + " Gridded Gallery Include")

            'Set the current index pointer to the primary key
            aRecordset.Index = "TableIndexer"

            'We now must write out the results
            'We will place 200 values in each record
            Do While bHitEndOfRecord = False
                ' Same walk as the double array: with 450 flags, keys 1 to 3 hold flags 1 to 200,
                ' 201 to 400 and 401 to 450.
                If lStop + 1 <= lTheNumberOfArrayValues Then
                    lIndex = lIndex + 1
                    lStart = lStop + 1

                    If lStop + 200 > lTheNumberOfArrayValues Then
                        lStop = lTheNumberOfArrayValues
                    Else
                        lStop = lStop + 200
                    End If

                    aRecordset.AddNew()

                    For iIndex2 = lStart To lStop
                        ' The element goes to ordinal iIndex2 - lStart + 1, so the first flag of
                        ' each chunk lands in Value 1.
                        aRecordset.Fields(iIndex2 - lStart + 1).Value = abIncludeArray(iIndex2)
                    Next

                    aRecordset.Fields("TableIndexer").Value = lIndex
                    aRecordset.Update()

                Else
                    bHitEndOfRecord = True
                End If

            Loop

            aRecordset.Close()
        End If

        aclsErrorReport.ErrorLocation = sOldErrorLocation

        Exit Sub

LocalError:

        MsgBox("An error (" + Err.Description + ") occured while storing your result (" + asResultName + "). Process terminated.", MsgBoxStyle.OkOnly, Nothing)

    End Sub
    '***************************************************************************************************************************
    Sub ReadAResultGalleryGridResultIncludeArray(ByRef adbSADAFile As DAO.Database, ByRef asResultName As String, ByRef alNumberOfResults As Integer, ByRef abIncludeArray() As Boolean, ByRef aclsErrorReport As clsErrorReport)
        '***************************************************************************************************************************
        Dim iIndex2, lIndex As Integer
        ' Reads block-inclusion flags packed 200 to a row, with the count taken from the caller
        ' (NumberOfGridValues in the loader).
        Dim sOldErrorLocation As String
        Dim aRecordset As DAO.Recordset 'Used to read and store results in the file

        Dim NewTableDef As DAO.TableDef
        Dim NewField As DAO.Field
        Dim NewIndex As DAO.Index

        Dim lStart, lStop, lRecordIndex As Integer
        Dim bHitEndOfRecord As Boolean

        ' The saved location is restored at the end. No error handler is set here, so a DAO
        ' failure is passed up to the caller as an exception.
        sOldErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation + "\ReadAResultGalleryGridResultIncludeArray"
        ' The array is sized to 0..count before reading, so a count of 0 gives a single-element
        ' array and opens no table.
        ReDim abIncludeArray(alNumberOfResults)

        ' Only results with at least one grid value open the include table.
        If alNumberOfResults > 0 Then
            'we need to read the information
            aRecordset = adbSADAFile.OpenRecordset(asResultName + " Gridded Gallery Include")

            'Set the current index pointer to the primary key
            aRecordset.Index = "TableIndexer"

            'We now must read in the results
            'There are 200 values in each record
            Do While bHitEndOfRecord = False
                ' lStop tracks the last flag filled, and the loop ends once it reaches the count.
                If lStop + 1 <= alNumberOfResults Then
                    lRecordIndex = lRecordIndex + 1
                    lStart = lStop + 1

                    If lStop + 200 > alNumberOfResults Then
                        lStop = alNumberOfResults
                    Else
                        lStop = lStop + 200
                    End If

                    ' Keys are Sought in order 1, 2, 3, ..., one per 200-flag chunk.
                    aRecordset.Seek("=", lRecordIndex)

                    For lIndex = lStart To lStop
                        ' Field ordinals start at 1 to skip TableIndexer. The boolean field value
                        ' is assigned straight into the flag array.
                        abIncludeArray(lIndex) = aRecordset.Fields(lIndex - lStart + 1).Value
                    Next lIndex

                Else
                    bHitEndOfRecord = True
                End If

            Loop

            aRecordset.Close()

        End If

        ' Restores the caller's location before the normal return.
        aclsErrorReport.ErrorLocation = sOldErrorLocation
        Exit Sub


    End Sub
End Module
