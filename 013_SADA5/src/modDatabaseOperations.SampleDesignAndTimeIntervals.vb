' Reads and writes small DAO tables in a working database that hold a saved sample design and a
' set of date bounds, and scans the "Selected Data" table for the range of dates and coordinates
' it covers. The parameter tables are keyed by an indexed "TableIndexer" column and read with
' Seek, so each row is fetched by its key rather than by its position. ConstructTimeIntervalTable
' has to run before the edit and read routines, because they expect the "Time Intervals" table and
' its four labelled rows to exist. Results return through ByRef arguments, and abOk turns True
' only after a routine's last step completes.
Option Strict Off
Option Explicit On

Imports SADA5.modGeneralModeling

Partial Module modDatabaseOperations

#Region "Modularized Code"

#Region "Read Sample Design Table"

   ''' <summary>
   ''' Copies sample design parameters from the "Sample Designs" table into aclsNewSampleDesign,
   ''' positioning on each numeric TableIndexer key with Seek and taking that row's "Value" field.
   ''' Keys 3 to 5 are not read here. With Option Strict Off, each Value is converted to the
   ''' property's type at run time.
   ''' </summary>
   Public Sub ReadSampleDesignTable(ByRef aWorkingBase As DAO.Database, ByRef aclsNewSampleDesign As clsSampleDesignParameters, ByRef abOk As Boolean)

      Dim rsTimeIntervals As DAO.Recordset

      ' abOk is cleared first, so a caller that handles an exception thrown further down still
      ' sees False.
      abOk = False

      rsTimeIntervals = aWorkingBase.OpenRecordset("Sample Designs", , , )
      ' Seek works only on a table-type recordset whose Index has been set, so this must come
      ' before any Seek.
      rsTimeIntervals.Index = "TableIndexer"

      rsTimeIntervals.Seek("=", 1)
      aclsNewSampleDesign.NewSampleDesignID = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 2)
      aclsNewSampleDesign.NumberOfNewSamples = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 6)
      aclsNewSampleDesign.UseMinimumSeparationCriteria = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 7)
      aclsNewSampleDesign.MinimumSeparationDistance = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 8)
      aclsNewSampleDesign.RadialSampleDesign.RadialType = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 9)
      aclsNewSampleDesign.RadialSampleDesign.UserType = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 10)
      aclsNewSampleDesign.RadialSampleDesign.NumberOfSamples = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 11)
      aclsNewSampleDesign.RadialSampleDesign.Distance = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 12)
      aclsNewSampleDesign.RadialSampleDesign.UserDefinedRadialAngle = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 13)
      aclsNewSampleDesign.SimpleGridStyle = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 14)
      aclsNewSampleDesign.ShowSamplesOnOtherLayers = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 15)
      aclsNewSampleDesign.TieBreaker = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 16)
      aclsNewSampleDesign.TieBreakerSeed = rsTimeIntervals.Fields("Value").Value

      rsTimeIntervals.Seek("=", 17)
      aclsNewSampleDesign.RandomSeed = rsTimeIntervals.Fields("Value").Value

      ' Old .sadx files do not contain the unaligned sample constraint; if they do, it is read in.
      rsTimeIntervals.Seek("=", 18)
      If rsTimeIntervals.NoMatch Then
         aclsNewSampleDesign.UnAlignmentConstraintPercentage = 50.0  ' if not in the sadx file, then assume default value of 50 %
      Else
         aclsNewSampleDesign.UnAlignmentConstraintPercentage = rsTimeIntervals.Fields("Value").Value
      End If

      rsTimeIntervals.Close()
      abOk = True
   End Sub

#End Region
#Region "Time intervals"

   ''' <summary>
   ''' Rebuilds "Time Intervals" from scratch as a two-column text table, then writes four rows: the
   ''' date string goes in Intervals and a fixed label goes in TableIndexer. These labels are the
   ''' exact keys that EditTimeIntervalTableForMinAndMaxDates and ReadTimeIntervalTable pass to
   ''' Seek, so a renamed label must be renamed in all three routines.
   ''' </summary>
   Public Sub ConstructTimeIntervalTable(ByRef aWorkingBase As DAO.Database, _
                                         ByRef asMinimumStartingDate As String, _
                                         ByRef asMaximumEndingDate As String, _
                                         ByRef asCurrentStartingDate As String, _
                                         ByRef asCurrentEndingDate As String, ByRef abOk As Boolean)

      Dim fld As DAO.Field  ' local field identifier for creating data in the results table
      Dim idx1 As DAO.Index  ' Construct index for relational database
      Dim rsTimeIntervals As DAO.Recordset  ' Create local workspace for processing table
      Dim tdfTimeIntervals As DAO.TableDef  ' create spot to put the new results table

      ' Deleting fails when the table does not exist yet, so the error is cleared. Normal error
      ' handling is restored after the delete.
      On Error Resume Next
      aWorkingBase.TableDefs.Delete("Time Intervals")
      Err.Clear()
      On Error GoTo 0

      abOk = False

      tdfTimeIntervals = aWorkingBase.CreateTableDef("Time Intervals")
      fld = tdfTimeIntervals.CreateField("Intervals", DAO.DataTypeEnum.dbText) ' 10 - text
      ' Zero-length text is allowed, so an empty date string can be stored without an error.
      fld.AllowZeroLength = True
      tdfTimeIntervals.Fields.Append(fld)

      fld = tdfTimeIntervals.CreateField("TableIndexer", DAO.DataTypeEnum.dbText)
      tdfTimeIntervals.Fields.Append(fld)

      ' Create a unique, primary index on this table

      idx1 = tdfTimeIntervals.CreateIndex("TableIndexer")
      ' A primary, unique index on TableIndexer lets each label occur only once and gives Seek an
      ' index to search by label.
      idx1.Primary = True
      idx1.Unique = True
      ' This index field is created by name only and refers to the TableIndexer column already
      ' appended above.
      fld = tdfTimeIntervals.CreateField("TableIndexer")
      idx1.Fields.Append(fld)
      tdfTimeIntervals.Indexes.Append(idx1)

      ' Now add the table to the collection of tables.
      aWorkingBase.TableDefs.Append(tdfTimeIntervals)

      ' The table has to be appended to TableDefs before it can be opened as a recordset.
      rsTimeIntervals = aWorkingBase.OpenRecordset("Time Intervals", , , )

      rsTimeIntervals.Index = "TableIndexer"

      ' now add the dates to the table.
      rsTimeIntervals.AddNew()
      rsTimeIntervals.Fields("Intervals").Value = asMinimumStartingDate
      rsTimeIntervals.Fields("TableIndexer").Value = "Minimum Starting Date"
      ' Each AddNew row is only saved by Update; moving off the row or closing the recordset first
      ' would discard it.
      rsTimeIntervals.Update(, False)

      rsTimeIntervals.AddNew()
      rsTimeIntervals.Fields("Intervals").Value = asMaximumEndingDate
      rsTimeIntervals.Fields("TableIndexer").Value = "Maximum Ending Date"
      rsTimeIntervals.Update(, False)

      rsTimeIntervals.AddNew()
      rsTimeIntervals.Fields("Intervals").Value = asCurrentStartingDate
      rsTimeIntervals.Fields("TableIndexer").Value = "Current Starting Date"
      rsTimeIntervals.Update(, False)

      rsTimeIntervals.AddNew()
      rsTimeIntervals.Fields("Intervals").Value = asCurrentEndingDate
      rsTimeIntervals.Fields("TableIndexer").Value = "Current Ending Date"
      rsTimeIntervals.Update(, False)

      rsTimeIntervals.Close()

      abOk = True
   End Sub  ' create time interval

   ''' <summary>
   ''' Overwrites only the minimum starting and maximum ending rows and leaves the two current-date
   ''' rows unchanged. It relies on ConstructTimeIntervalTable having created the table and those
   ''' labels. abOk is not cleared first here, so it keeps whatever value the caller passed in until
   ''' the routine completes.
   ''' </summary>
   Public Sub EditTimeIntervalTableForMinAndMaxDates(ByRef aWorkingBase As DAO.Database, _
                                                     ByRef asMinimumStartingDate As String, _
                                                     ByRef asMaximumEndingDate As String, ByRef abOk As Boolean)

      Dim rsTimeIntervals As DAO.Recordset

      rsTimeIntervals = aWorkingBase.OpenRecordset("Time Intervals", , , )
      rsTimeIntervals.Index = "TableIndexer"

      rsTimeIntervals.Seek("=", "Minimum Starting Date")
      ' Seek positions the recordset on the labelled row, and Edit followed by Update writes the
      ' new value into that same row.
      rsTimeIntervals.Edit()
      rsTimeIntervals.Fields("Intervals").Value = asMinimumStartingDate
      rsTimeIntervals.Update(, False)

      rsTimeIntervals.Seek("=", "Maximum Ending Date")
      rsTimeIntervals.Edit()
      rsTimeIntervals.Fields("Intervals").Value = asMaximumEndingDate
      rsTimeIntervals.Update(, False)

      rsTimeIntervals.Close()
      abOk = True
   End Sub

   ''' <summary>
   ''' Returns all four stored date strings by seeking each label in turn. The labels must match the
   ''' ones written by ConstructTimeIntervalTable.
   ''' </summary>
   Public Sub ReadTimeIntervalTable(ByRef aWorkingBase As DAO.Database _
                                         , ByRef asMinimumStartingDate As String _
                                         , ByRef asMaximumEndingDate As String _
                                         , ByRef asCurrentStartingDate As String _
                                         , ByRef asCurrentEndingDate As String _
                                         , ByRef abOk As Boolean)

      Dim rsTimeIntervals As DAO.Recordset  ' Create local workspace for processing table

      abOk = False

      rsTimeIntervals = aWorkingBase.OpenRecordset("Time Intervals", , , )
      rsTimeIntervals.Index = "TableIndexer"
      rsTimeIntervals.Seek("=", "Minimum Starting Date")
      asMinimumStartingDate = rsTimeIntervals.Fields("Intervals").Value
      rsTimeIntervals.Seek("=", "Maximum Ending Date")
      asMaximumEndingDate = rsTimeIntervals.Fields("Intervals").Value

      rsTimeIntervals.Seek("=", "Current Starting Date")
      asCurrentStartingDate = rsTimeIntervals.Fields("Intervals").Value

      rsTimeIntervals.Seek("=", "Current Ending Date")
      asCurrentEndingDate = rsTimeIntervals.Fields("Intervals").Value

      rsTimeIntervals.Close()
      abOk = True
   End Sub  ' read time interval
#End Region
#Region "Spatial Descriptions"

   ''' <summary>
   ''' Finds the earliest and latest dates in the primary date column of "Selected Data" and returns
   ''' them as strings. alPrimaryDateColumn is 1-based, so 1 is subtracted for DAO's 0-based Fields
   ''' collection. The first row seeds both bounds, and then every row, the first included, is
   ''' compared again.
   ''' </summary>
   Public Sub CalculateMinimumAndMaximumDatesForAllData(ByRef adbSADAFile As DAO.Database _
                                                        , ByRef alPrimaryDateColumn As Integer _
                                                        , ByRef asMinimumDate As String _
                                                        , ByRef asMaximumDate As String)
      Dim iRowIndex As Integer
      Dim dTemp As Date
      Dim sTempDate As String
      Dim rsTable As DAO.Recordset

      rsTable = adbSADAFile.OpenRecordset("Selected Data")

      ' MoveFirst raises an error on an empty recordset, so "Selected Data" needs at least one
      ' row.
      rsTable.MoveFirst()
      asMinimumDate = CType(rsTable.Fields(alPrimaryDateColumn - 1).Value, String) ' ?? there's gotta be a more definite way to do this
      asMaximumDate = CType(rsTable.Fields(alPrimaryDateColumn - 1).Value, String)

      While Not rsTable.EOF
         sTempDate = CType(rsTable.Fields(alPrimaryDateColumn - 1).Value, String)
         iRowIndex = iRowIndex + 1
         ' The running bounds are held as strings and parsed back with DateValue on every pass.
         ' Whatever text the Date result converts to must therefore be something DateValue can
         ' read on the next row. For example, if the rows hold a middle, an early and a late date
         ' in that order, the minimum moves to the second row's date and the maximum to the
         ' third's.
         asMinimumDate = MinimumDate(DateValue(sTempDate), CType(DateValue(asMinimumDate), Date))
         asMaximumDate = MaximumDate(DateValue(sTempDate), CType(DateValue(asMaximumDate), Date))
         rsTable.MoveNext()
      End While
      rsTable.Close()
   End Sub  ' calculate minimum and maximum dates for all data
   ''' <summary>
   ''' Computes the bounding box of the data over three coordinates. Elements 2, 3 and 4 of
   ''' alPrimaryColumns hold the 1-based column numbers for easting, northing and vertical. Each
   ''' bound is seeded from the first row and then widened with Math.Max or Math.Min over every row.
   ''' For example, eastings 10, 4 and 7 give a maximum of 10 and a minimum of 4. A value that
   ''' cannot convert to Double raises an error part way through the scan.
   ''' </summary>
   Public Sub CalculateMinimumAndMaximumExtentForAllData(ByRef adbSADAFile As DAO.Database, ByRef alPrimaryColumns() As Integer, ByRef aclsDataSpatialExtent As clsDataSpatialExtent)

      Dim clsSADAConstants As clsSADAConstants = New clsSADAConstants
      Dim dTemp As Date
      Dim sTempDate As String
      Dim rsTable As DAO.Recordset
      Dim clsManagmentConstants As clsDataManagmentConstants = clsSADAConstants.DataManagementConstants

      rsTable = adbSADAFile.OpenRecordset("Selected Data")

      ' As with the date scan, the table must not be empty, or MoveFirst fails before any bound is
      ' set.
      rsTable.MoveFirst()
      aclsDataSpatialExtent.EastingMaximum = CType(rsTable.Fields(alPrimaryColumns(2) - 1).Value, Double)
      aclsDataSpatialExtent.EastingMinimum = CType(rsTable.Fields(alPrimaryColumns(2) - 1).Value, Double)
      aclsDataSpatialExtent.NorthingMaximum = CType(rsTable.Fields(alPrimaryColumns(3) - 1).Value, Double)
      aclsDataSpatialExtent.NorthingMinimum = CType(rsTable.Fields(alPrimaryColumns(3) - 1).Value, Double)
      aclsDataSpatialExtent.VerticalMaximum = CType(rsTable.Fields(alPrimaryColumns(4) - 1).Value, Double)
      aclsDataSpatialExtent.VerticalMinimum = CType(rsTable.Fields(alPrimaryColumns(4) - 1).Value, Double)

      While Not rsTable.EOF
         aclsDataSpatialExtent.EastingMaximum = Math.Max(aclsDataSpatialExtent.EastingMaximum, CType(rsTable.Fields(alPrimaryColumns(2) - 1).Value, Double))
         aclsDataSpatialExtent.EastingMinimum = Math.Min(aclsDataSpatialExtent.EastingMinimum, CType(rsTable.Fields(alPrimaryColumns(2) - 1).Value, Double))
         aclsDataSpatialExtent.NorthingMaximum = Math.Max(aclsDataSpatialExtent.NorthingMaximum, CType(rsTable.Fields(alPrimaryColumns(3) - 1).Value, Double))
         aclsDataSpatialExtent.NorthingMinimum = Math.Min(aclsDataSpatialExtent.NorthingMinimum, CType(rsTable.Fields(alPrimaryColumns(3) - 1).Value, Double))
         aclsDataSpatialExtent.VerticalMaximum = Math.Max(aclsDataSpatialExtent.VerticalMaximum, CType(rsTable.Fields(alPrimaryColumns(4) - 1).Value, Double))
         aclsDataSpatialExtent.VerticalMinimum = Math.Min(aclsDataSpatialExtent.VerticalMinimum, CType(rsTable.Fields(alPrimaryColumns(4) - 1).Value, Double))
         rsTable.MoveNext()
      End While

      rsTable.Close()
      clsManagmentConstants = Nothing
      clsSADAConstants = Nothing
   End Sub  ' calculate minimum and maximum extent for all data
   ''' <summary>
   ''' Creates an empty "Results Table" with one Double column per contaminant and a Long
   ''' TableIndexer primary key. No rows are written here. abOk stays False if the contaminant limit
   ''' is exceeded.
   ''' </summary>
   Public Sub ConstructSpatialResultsTable(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef abOk As Boolean)
      Dim iTableIndex As Integer  ' local index for identifying the table number
      Dim fld As DAO.Field  ' local field identifier for creating data in the results table
      Dim idx1 As DAO.Index  ' Construct index for relational database
      Dim tdfNewResultsTable As DAO.TableDef  ' create spot to put the new results table

      abOk = False

      ' below code removes any table that might have been left over from a prior session
      On Error Resume Next
      aWorkingBase.TableDefs.Delete("Results Table")
      ' Refreshing after the delete updates the TableDefs collection, so the removal is reflected
      ' before a table of the same name is appended below.
      aWorkingBase.TableDefs.Refresh()
      Err.Clear()
      On Error GoTo 0

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

      tdfNewResultsTable = aWorkingBase.CreateTableDef("Results Table")
      ' for each of the contaminants add a column onto the table for holding data
      If alNumberOfContaminants > 254 Then
         ' 254 contaminant columns plus TableIndexer come to 255 fields, which is Jet's per-table
         ' field limit. By this point the old table has already been deleted and the new one is
         ' never appended, so no "Results Table" exists after this exit.
         MsgBox("Too many contaminants.  A limit of 254 contaminants may be spatially estimated at once.")
         Exit Sub
      End If
      For iTableIndex = 1 To alNumberOfContaminants
         ' Each column is named by the contaminant's number as text; contaminant 3, for example,
         ' gets the column "3". With zero contaminants the loop does not run, and the table holds
         ' only TableIndexer.
         fld = tdfNewResultsTable.CreateField(CType(iTableIndex, String), DAO.DataTypeEnum.dbDouble)
         tdfNewResultsTable.Fields.Append(fld)

      Next

      ' the next column holds the locations of the x, y sample locations back into the matrix of the SADA Chart
      fld = tdfNewResultsTable.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
      tdfNewResultsTable.Fields.Append(fld)

      ' Create a unique, primary index on this table
      idx1 = tdfNewResultsTable.CreateIndex("TableIndexer")
      idx1.Primary = True
      idx1.Unique = True
      ' As in the time interval table, this index field names the existing TableIndexer column, so
      ' the key values must be unique across rows.
      fld = tdfNewResultsTable.CreateField("TableIndexer")
      idx1.Fields.Append(fld)
      tdfNewResultsTable.Indexes.Append(idx1)
      ' Now add the table to the collection of tables.
      aWorkingBase.TableDefs.Append(tdfNewResultsTable)

      abOk = True
   End Sub
#End Region

#End Region
End Module
