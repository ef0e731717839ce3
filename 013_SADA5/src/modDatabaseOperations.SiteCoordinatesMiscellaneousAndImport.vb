Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Module modDatabaseOperations
    ''' <summary>
    ''' Writes the four site extents into rows 1 to 4 of "Site Coordinates": easting minimum,
    ''' easting maximum, northing minimum, northing maximum. ReadSiteCoordinatesTable reads the same
    ''' row numbers, so both must change together. There is no error handler, so any failure reaches
    ''' the caller with abOk still False.
    ''' </summary>
    Public Sub UpdateSiteCoordinatesTable(ByRef aWorkingBase As DAO.Database, ByRef adEastingMinimum As Double, ByRef adEastingMaximum As Double, ByRef adNorthingMinimum As Double, ByRef adNorthingMaximum As Double, ByRef abOk As Boolean)

        Dim lRow As Integer
        Dim lField As DAO.Field
        Dim lIndex As DAO.Index
        Dim lTableDef As DAO.TableDef

        abOk = False

        Dim lSiteCoordinatesTable As DAO.Recordset
        ' Seek only works on a table-type recordset with an index set, so the table must be a
        ' local table with an index named "TableIndexer".
        lSiteCoordinatesTable = aWorkingBase.OpenRecordset("Site Coordinates")
        lSiteCoordinatesTable.Index = "TableIndexer"

        'Set the easting minimum in row 1:
        lSiteCoordinatesTable.Seek("=", 1)
        ' Seek does not raise an error when the key is missing; it sets NoMatch and leaves no
        ' current record, so this Edit fails if row 1 is absent.
        lSiteCoordinatesTable.Edit()
        lSiteCoordinatesTable.Fields.Item("Value").Value = adEastingMinimum
        lSiteCoordinatesTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        'Set the easting maximum in row 2:
        lSiteCoordinatesTable.Seek("=", 2)
        lSiteCoordinatesTable.Edit()
        lSiteCoordinatesTable.Fields.Item("Value").Value = adEastingMaximum
        lSiteCoordinatesTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        'Set the northing minimum in row 3:
        lSiteCoordinatesTable.Seek("=", 3)
        lSiteCoordinatesTable.Edit()
        lSiteCoordinatesTable.Fields.Item("Value").Value = adNorthingMinimum
        lSiteCoordinatesTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        'Set the northing maximum in row 4:
        lSiteCoordinatesTable.Seek("=", 4)
        lSiteCoordinatesTable.Edit()
        lSiteCoordinatesTable.Fields.Item("Value").Value = adNorthingMaximum
        lSiteCoordinatesTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)
        lSiteCoordinatesTable.Close()

        ' This is reached only after all four rows are updated. A failure part way leaves the
        ' earlier rows already changed.
        abOk = True

    End Sub

    ''' <summary>
    ''' Reads the four extents back from rows 1 to 4 in the order UpdateSiteCoordinatesTable writes
    ''' them. Any error reaches the caller with abOk still False.
    ''' </summary>
    Public Sub ReadSiteCoordinatesTable(ByRef aWorkingBase As DAO.Database, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef abOk As Boolean)

        Dim lRow As Integer
        Dim lField As DAO.Field
        Dim lIndex As DAO.Index
        Dim lTableDef As DAO.TableDef

        abOk = False

        Dim lSiteCoordinatesTable As DAO.Recordset
        lSiteCoordinatesTable = aWorkingBase.OpenRecordset("Site Coordinates")
        lSiteCoordinatesTable.Index = "TableIndexer"

        'Get the easting minimum in row 1:
        lSiteCoordinatesTable.Seek("=", 1)
        ' CDbl raises an error on a Null value, so each of the four rows must hold a number.
        aclsDataExtent.EastingMinimum = CDbl(lSiteCoordinatesTable.Fields.Item("Value").Value)

        'Get the easting maximum in row 2:
        lSiteCoordinatesTable.Seek("=", 2)
        aclsDataExtent.EastingMaximum = CDbl(lSiteCoordinatesTable.Fields.Item("Value").Value)

        'Get the northing minimum in row 3:
        lSiteCoordinatesTable.Seek("=", 3)
        aclsDataExtent.NorthingMinimum = CDbl(lSiteCoordinatesTable.Fields.Item("Value").Value)

        'Get the northing maximum in row 4:
        lSiteCoordinatesTable.Seek("=", 4)
        aclsDataExtent.NorthingMaximum = CDbl(lSiteCoordinatesTable.Fields.Item("Value").Value)

        lSiteCoordinatesTable.Close()

        abOk = True

    End Sub

    ''' <summary>
    ''' Creates the "Miscellaneous" settings table and fills rows 1 to 28 with defaults. Other code
    ''' finds a setting by its TableIndexer number, so an existing number must keep its meaning, and
    ''' a new setting needs a new number.
    ''' </summary>
    Public Sub ConstructMiscellaneous(ByRef aWorkingBase As DAO.Database)

        'This table holds random information about which we need to keep track.
        '21-Apr-97
        Dim lConstants As New clsSADAConstants
        Dim lRow As Integer
        Dim lField As DAO.Field
        Dim lIndex As DAO.Index
        Dim lTableDef As DAO.TableDef

        ' No table is deleted first, so this fails if "Miscellaneous" already exists. With no
        ' handler, the error reaches the caller.
        lTableDef = aWorkingBase.CreateTableDef("Miscellaneous")

        lField = lTableDef.CreateField("Description", DAO.DataTypeEnum.dbText)
        ' Lets an empty string be stored instead of forcing Null.
        lField.AllowZeroLength = True
        lTableDef.Fields.Append(lField)

        ' Value is a text field, so the numbers and Booleans written below are stored as text and
        ' must be converted when read back.
        lField = lTableDef.CreateField("Value", DAO.DataTypeEnum.dbText)
        lField.AllowZeroLength = True
        lTableDef.Fields.Append(lField)

        ' A primary, unique index on TableIndexer lets readers Seek a setting by its number and
        ' rejects a duplicate number.
        lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        lIndex = lTableDef.CreateIndex("TableIndexer")
        lIndex.Primary = True
        lIndex.Unique = True

        ' The index takes its own Field object that names the column; the field already appended
        ' to the table is not reused here.
        lField = lTableDef.CreateField("TableIndexer")
        lIndex.Fields.Append(lField)

        lTableDef.Indexes.Append(lIndex)

        aWorkingBase.TableDefs.Append(lTableDef)

        Dim lMiscTable As DAO.Recordset
        lMiscTable = aWorkingBase.OpenRecordset("Miscellaneous")
        lMiscTable.Index = "TableIndexer"

        '1  First we need to reserve the first row. This is to be the seed for future primary
        '   index columns:
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 1
        lMiscTable.Fields.Item("Value").Value = 1
        lMiscTable.Fields.Item("Description").Value = "Empty Slot"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '2  Write the default value for the number of contaminants:
        lMiscTable.AddNew()
        ' Value is left unset, so row 2 holds Null until something writes a count.
        lMiscTable.Fields.Item("TableIndexer").Value = 2
        lMiscTable.Fields.Item("Description").Value = "Number Of Contaminants"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '3  Write the default value for the number of separate graphs per page:
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 3
        lMiscTable.Fields.Item("Value").Value = 2
        lMiscTable.Fields.Item("Description").Value = "PaperStyle"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '4 Write the default value for the number of new samples to be generated:
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 4
        lMiscTable.Fields.Item("Value").Value = 3
        lMiscTable.Fields.Item("Description").Value = "Number Of New Samples"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '5 Say we are not simulation sampling
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 5
        lMiscTable.Fields.Item("Value").Value = 0
        lMiscTable.Fields.Item("Description").Value = "Simulated Sampling"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '6 Say we are not using an initial sample design
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 6
        lMiscTable.Fields.Item("Value").Value = -1
        lMiscTable.Fields.Item("Description").Value = "Initial Sample Design"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '7 Say we want to use data which we have not selected:
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 7
        lMiscTable.Fields.Item("Value").Value = 0
        lMiscTable.Fields.Item("Description").Value = "Use Only Selected Data For Interpolation"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '8 Say we do not calculate remedial overburden by default:
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 8
        lMiscTable.Fields.Item("Value").Value = 0
        lMiscTable.Fields.Item("Description").Value = "Calculate Remedial Overburden"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '9 We no longer use the 5th percentile algorithm automatically.  When false it takes the percentile everywhere:
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 9
        lMiscTable.Fields.Item("Value").Value = 0
        lMiscTable.Fields.Item("Description").Value = "Use kriging percentile everywhere"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '10 Bench angle for overburden figure:
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 10
        lMiscTable.Fields.Item("Value").Value = 0
        lMiscTable.Fields.Item("Description").Value = "Benching Angle"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '11 Are we showing a map:
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 11
        lMiscTable.Fields.Item("Value").Value = False
        lMiscTable.Fields.Item("Description").Value = "Showing GIS"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '12 Are we showing a picture when it is zoomed (from SADA 4.2):
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 12
        lMiscTable.Fields.Item("Value").Value = False
        lMiscTable.Fields.Item("Description").Value = "Picture Is Zoomed"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '13  We used to set the values for the screenwidth and screen height for maps
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 13
        lMiscTable.Fields.Item("Value").Value = -999
        lMiscTable.Fields.Item("Description").Value = "Map Screen Width"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        lMiscTable.AddNew()
        lMiscTable.Fields.Item("TableIndexer").Value = 14
        lMiscTable.Fields.Item("Value").Value = -999
        lMiscTable.Fields.Item("Description").Value = "Map Screen Height"
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '15  16 17 18   For zooming and unzooming our maps (from SADA 4.1)
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Zoom Scale Left"
        lMiscTable.Fields.Item("Value").Value = 0
        lMiscTable.Fields.Item("TableIndexer").Value = 15
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Zoom Scale Top"
        lMiscTable.Fields.Item("TableIndexer").Value = 16
        lMiscTable.Fields.Item("Value").Value = 0
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Zoom Scale Height"
        lMiscTable.Fields.Item("TableIndexer").Value = 17
        lMiscTable.Fields.Item("Value").Value = 0
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Zoom Scale Width"
        lMiscTable.Fields.Item("TableIndexer").Value = 18
        lMiscTable.Fields.Item("Value").Value = 0
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '19 20  Hold the form position for restoration of the map (from SADA 4.1):
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Map Form Left"
        lMiscTable.Fields.Item("TableIndexer").Value = 19
        lMiscTable.Fields.Item("Value").Value = -999
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Map Form Top"
        lMiscTable.Fields.Item("TableIndexer").Value = 20
        lMiscTable.Fields.Item("Value").Value = -999
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '21  holds true or false as to whether we draw axes around the boxes to show where we have
        'no boxes:
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Show Axes With GIS"
        lMiscTable.Fields.Item("TableIndexer").Value = 21
        lMiscTable.Fields.Item("Value").Value = False
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '22  Holds the state of the TwoDViewer.  1 for open.  0 for closed.
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "TwoD Viewer State"
        lMiscTable.Fields.Item("TableIndexer").Value = 22
        lMiscTable.Fields.Item("Value").Value = 1
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '23 tells if there is elevation data
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Elevation Data Is Available"
        lMiscTable.Fields.Item("TableIndexer").Value = 23
        lMiscTable.Fields.Item("Value").Value = False
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '24 says if the elevation data from the current point is currently active
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Elevation Data Is Active"
        lMiscTable.Fields.Item("TableIndexer").Value = 24
        lMiscTable.Fields.Item("Value").Value = False
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '25 default vertical choice is depth (1) as opposed to elevation (2)
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Vertical Choice"
        lMiscTable.Fields.Item("TableIndexer").Value = 25
        lMiscTable.Fields.Item("Value").Value = 1
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '26 Is the value of the vertical interval of the looping window
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Vertical Averaging Window Size"
        lMiscTable.Fields.Item("TableIndexer").Value = 26
        lMiscTable.Fields.Item("Value").Value = 10
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '27 The value by which the window slides up or down for the next iteration
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Vertical Averaging Interval Size"
        lMiscTable.Fields.Item("TableIndexer").Value = 27
        lMiscTable.Fields.Item("Value").Value = 10
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

        '28 The value by which the samples can differ and still be considered the same
        lMiscTable.AddNew()
        lMiscTable.Fields.Item("Description").Value = "Horizontal Averaging Tolerance"
        lMiscTable.Fields.Item("TableIndexer").Value = 28
        lMiscTable.Fields.Item("Value").Value = 10
        lMiscTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)


        lMiscTable.Close()
        lConstants = Nothing

    End Sub

    ''' <summary>
    ''' Drops and rebuilds "Primary Columns" from aclsDataQueryTools.PrimaryDataColumn, one row per
    ''' key column, with TableIndexer 1 to 9.
    ''' </summary>
    Public Sub ConstructPrimaryColumnTable(ByRef aclsDataQueryTools As clsDataQueryTools)

        Dim lRow As Integer
        Dim lConstants As New clsSADAConstants
        Dim lField As DAO.Field
        Dim lIndex As DAO.Index
        Dim lTableDef As DAO.TableDef


        'This table holds information about which columns in the data table are primary.
        'The reason we need a primary column in any table is to facilitate lookup of
        'data entries.  The [rimary index is visable to the user, it is the value upon
        'which the table can be sorted.  A primary column is a hidden column that holds
        'an open ended integer which is incremented for each new record.  It is used as
        'a source of unique identifiers for elements in the table.
        'We will use a look up table to house information that we would otherwise add to
        'the sample table which would lead to file bloat. (16-May-97)
        'This code destroys an existing table so it should be used with care.
        'NB this table is unaudited.

        Dim lComponentName(8) As String


        ' From here to the end, any failing statement is skipped and the next one runs, so a
        ' partial or empty table can result without any error being reported.
        On Error Resume Next

        ' Removes the old table so CreateTableDef below does not fail on an existing name. The
        ' error raised when no table exists is cleared on the next line.
        aclsDataQueryTools.SADAFile.TableDefs.Delete("Primary Columns")
        Err.Clear()

        lComponentName(0) = "Name"
        lComponentName(1) = "CAS"
        lComponentName(2) = "Easting"
        lComponentName(3) = "Northing"
        lComponentName(4) = "Depth"
        lComponentName(5) = "Value"
        lComponentName(6) = "Detect"
        lComponentName(7) = "Media"
        lComponentName(8) = "Time"

        Dim lPrimaryColumnTable As DAO.Recordset

        lTableDef = aclsDataQueryTools.SADAFile.CreateTableDef("Primary Columns")

        lField = lTableDef.CreateField("Primary Column ID", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("Description", DAO.DataTypeEnum.dbText)
        lTableDef.Fields.Append(lField)

        lField = lTableDef.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
        lTableDef.Fields.Append(lField)

        lIndex = lTableDef.CreateIndex("TableIndexer")
        lIndex.Primary = True
        lIndex.Unique = True

        lField = lTableDef.CreateField("TableIndexer")
        lIndex.Fields.Append(lField)

        lTableDef.Indexes.Append(lIndex)

        aclsDataQueryTools.SADAFile.TableDefs.Append(lTableDef)

        lPrimaryColumnTable = aclsDataQueryTools.SADAFile.OpenRecordset("Primary Columns")
        lPrimaryColumnTable.Index = "TableIndexer"

        ' PrimaryDataColumn must hold indexes 0 to 8. Row lRow + 1 stores entry lRow; for example,
        ' entry 2 ("Easting") goes to TableIndexer 3.
        For lRow = 0 To 8
            lPrimaryColumnTable.AddNew()
            lPrimaryColumnTable.Fields.Item("Primary Column ID").Value = aclsDataQueryTools.PrimaryDataColumn(lRow)
            lPrimaryColumnTable.Fields.Item("Description").Value = lComponentName(lRow)
            lPrimaryColumnTable.Fields.Item("TableIndexer").Value = lRow + 1
            lPrimaryColumnTable.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)
        Next lRow
        lPrimaryColumnTable.Close()
        lPrimaryColumnTable = Nothing
        lConstants = Nothing

    End Sub

    ''' <summary>
    ''' Loads PrimaryDataColumn(0 to 8) from "Primary Columns" rows 1 to 9, mirroring
    ''' ConstructPrimaryColumnTable.
    ''' </summary>
    Public Sub ReadPrimaryColumnTable(ByRef aclsDataQueryTools As clsDataQueryTools)

        Dim lRow As Integer
        Dim lConstants As New clsSADAConstants

        ' Errors are ignored. If the table or a row is missing, the failing assignment is skipped
        ' and that PrimaryDataColumn entry keeps its previous value.
        On Error Resume Next

        Err.Clear()

        Dim lPrimaryColumnTable As DAO.Recordset
        lPrimaryColumnTable = aclsDataQueryTools.SADAFile.OpenRecordset("Primary Columns")
        lPrimaryColumnTable.Index = "TableIndexer"

        For lRow = 0 To 8
            lPrimaryColumnTable.Seek("=", lRow + 1)
            ' Field 0 is "Primary Column ID" because it was the first field appended when the
            ' table was created.
            aclsDataQueryTools.PrimaryDataColumn(lRow) = CInt(lPrimaryColumnTable.Fields.Item(0).Value)
        Next lRow

        lPrimaryColumnTable.Close()

    End Sub

    ''' <summary>
    ''' Copies an Access table or a comma-delimited file into a new table named
    ''' asNewTableNameForImportData, replacing any table of that name. abOk is True on success and
    ''' False on cancel or error.
    ''' </summary>
    Public Sub ImportExternalInformationIntoARecordset(ByRef aWorkingBase As DAO.Database, ByRef asDataFile As String, ByRef asImportTable As String, ByRef alNumberOfColumns As Integer, ByRef asColumnNames() As String, ByRef alFileType As Integer, ByRef abOk As Boolean, ByRef asNewTableNameForImportData As String, ByRef alSamplingRate As Integer, ByRef abSilentImport As Boolean)
        'This procedure takes an external data file (either .DBF or .DB) and converts it into the
        'current SADA database.  In the process it strips out all unused columns and maps between
        'used columns and existing fields.

        'If the import fails for some unknown reason, this procedure sets abOk to false.

        Dim lConstants As New clsSADAConstants
        Dim lForwardCounter As Integer
        Dim lDataFile As DAO.Database
        Dim lLineCounter As Integer
        Dim lFilePointer As Integer
        Dim lFileLength As Integer
        Dim lDummySplash As frmSingleProgress
        Dim lDummyLine As String
        Dim lString As String
        Dim lCurrent As DAO.Recordset
        Dim lProgressMessage As String
        Dim lDAOWorkSpace As DAO.Workspace
        Dim lFilesOpen() As Integer
        Dim lNumberOfFilesOpen As Short
        Dim lKeepGoing As Boolean
        Dim lCount As Integer
        Dim lLineCounterDosRecord As Integer

        lDummySplash = New frmSingleProgress()
        abOk = False

        On Error Resume Next
        ' Drops the previous import table. The error raised when none exists is ignored; after the
        ' next line, errors go to the handler below.
        aWorkingBase.TableDefs.Delete(asNewTableNameForImportData)
        On Error GoTo Err_ImportExternalInformationIntoARecordset

        lProgressMessage = "SADA is now bringing your data set into the SADA file."

        ' A file type that is neither Access nor Comma imports nothing but still ends with abOk =
        ' True.
        If alFileType = lConstants.Access Then
            lDummySplash.ShowTheForm("Converting information...", 0, 100, lProgressMessage, True)

            lDAOWorkSpace = DAODBEngine_definst.Workspaces(0)
            lDataFile = lDAOWorkSpace.OpenDatabase((asDataFile))

            ' The Access path leaves row sampling to this call by passing alSamplingRate.
            ImportAccessFileIntoOriginalDatabase(lDataFile, asImportTable, aWorkingBase, asNewTableNameForImportData, alSamplingRate)

            lDataFile.Close()
        End If

        If alFileType = lConstants.Comma Then

            'Create the table:
            CreateTableStructureForImportData(aWorkingBase, asNewTableNameForImportData, asColumnNames)
            lFileLength = FileLen(asDataFile)

            ' The progress range is in bytes of the file, matched to the byte position reported by
            ' Seek below.
            lDummySplash.ShowTheForm("Scanning data file....", 0, lFileLength, lProgressMessage, False)

            lCurrent = aWorkingBase.OpenRecordset(asNewTableNameForImportData, Type:=DAO.RecordsetTypeEnum.dbOpenDynaset)

            lLineCounter = 0
            lFilePointer = FreeFile()
            FileOpen(lFilePointer, asDataFile, OpenMode.Input)
            ' Reads the first line and throws it away, so the header row is never imported.
            lString = LineInput(lFilePointer)

            lCount = 0
            Do While Not EOF(lFilePointer)
                If lCount Mod alSamplingRate = 0 Then
                    lCurrent.AddNew()
                    lLineCounter = lLineCounter + 1
                    For lForwardCounter = 1 To alNumberOfColumns
                        ' Input reads one comma-delimited field at a time, not one line, so every
                        ' row must have exactly alNumberOfColumns fields. Too few fields on the
                        ' last row runs past end of file and raises error 62.
                        Input(lFilePointer, lString)
                        ' Fields are set by position, so the file's column order must match the
                        ' order of the first alNumberOfColumns fields in the new table.
                        lCurrent.Fields.Item(lForwardCounter - 1).Value = lString
                    Next lForwardCounter
                    lCurrent.Fields.Item("TableIndexer").Value = lLineCounter
                    lCurrent.Update(Type:=DAO.UpdateTypeEnum.dbUpdateRegular, Force:=False)

                    ' Seek gives the byte position of the next read. The form is updated and
                    ' cancel is checked only when that position is an exact multiple of 1000, so
                    ' both happen at irregular intervals.
                    If Seek(lFilePointer) Mod 1000 = 0 Then
                        lDummySplash.UpdateTheForm("Converting information...", Seek(lFilePointer), lProgressMessage)
                        ' Lets the progress form process a click on its cancel button before it is
                        ' checked.
                        System.Windows.Forms.Application.DoEvents()
                        ' Rows added before the cancel stay in the new table.
                        If lDummySplash.ProcessWasCanceled Then
                            lCurrent.Close()
                            FileClose(lFilePointer)
                            abOk = False
                            lDummySplash.Hide()
                            lDummySplash.Dispose()
                            Exit Sub
                        End If
                    End If

                Else
                    lDummyLine = LineInput(lFilePointer)
                End If

                lCount = lCount + 1

            Loop
            ' Fills the bar to the full file length, because the last position seen above was
            ' probably not a multiple of 1000.
            lDummySplash.UpdateTheForm("Converting information (Finished).", lFileLength, lProgressMessage)


            FileClose(lFilePointer)

            lCurrent.Close()
        End If

        abOk = True

        lDummySplash.Hide()
        lDummySplash.Dispose()
        Exit Sub
Err_ImportExternalInformationIntoARecordset:

        abOk = False

        lDummySplash.Hide()
        lDummySplash.Dispose()

        ' Error 3125 is the database engine's invalid-name error, typically raised here by a
        ' header name used as a field name.
        If Err.Number = 3125 Then
            MsgBox("Error number 3125:  One of the field names (can't identify from here) is invalid.  Field names must be less than 40 characters, must begin with a letter, and may not include punctuation or spaces.")
            On Error Resume Next
            lCurrent.Close()
            lDataFile.Close()
            FileClose(lFilePointer)
            Exit Sub
        End If

        If Err.Number = 62 Then
            MsgBox("There has been an input past end of file error. " & "This usually means that in one of the rows in your data set, there " & "where either too few or too many columns.  For example, you had 7 header " & "columns at the start but in one of the rows you had only six columns instead of 7.  " & "This problem needs to be fixed outside of SADA.")
            On Error Resume Next
            lCurrent.Close()
            lDataFile.Close()
            FileClose(lFilePointer)
            Exit Sub
        End If


        ' lCurrent may be Nothing, or the file may not be open, for example on the Access path;
        ' this keeps those errors from re-entering the handler.
        Dim lErrorDescription As String = Err.Description
        On Error Resume Next
        lCurrent.Close()
        lDataFile.Close()
        FileClose(lFilePointer)

        MsgBox("An error (" & lErrorDescription & ") has occured in importing the data.")
        Exit Sub

    End Sub


End Module
