' Copies tables and summary data among DAO databases and pools sample locations for a media type.
' The import rebuilds a source table in the target with every field as text plus a generated
' TableIndexer key, keeping one record in each alSamplingRate. A table is detected by opening it
' and checking for error 3078. Pooling walks each included contaminant of one media and keeps the
' first record found at each distinct X/Y (or X/Y/Z) location. The resulting pointer count lands
' in a per-media slot that follows the per-chemical slots. The summary routines write each
' chemical's media type into the Data Summary table. They seek it by its TableIndexer key, so that
' table must hold one row keyed by each chemical number.
Option Strict Off
Option Explicit On
Imports stdole
Imports System.IO
Partial Module modDatabaseOperations

    Public Sub ImportAccessFileIntoOriginalDatabase(ByRef aSourceDatabase As DAO.Database, ByRef asSourceTableName As String, ByRef aTargetDataBase As DAO.Database, ByRef aTargetTableName As String, ByRef alSamplingRate As Integer)

        Dim lFieldCounter As Integer, lValueFieldCounter As Integer
        Dim Index As DAO.Index
        Dim RecordCount As Integer
        Dim TargetField As DAO.Field
        Dim TargetTable As DAO.TableDef
        Dim lKeyField As Integer
        Dim frmProgress As New frmSingleProgress
        Dim lRecordCounter As Integer
        Dim SourceIndex As DAO.Index
        Dim SourceRecordset As DAO.Recordset
        Dim TargetIndex As DAO.Index
        Dim TargetRecordset As DAO.Recordset

        Err.Clear()

        ' Make sure that the program is not set to import any query...
        If Not Left(asSourceTableName, 4) = "MSys" Then

            ' Error trapping stays suppressed for the rest of the routine, so a missing target
            ' table, or any later failing step, does not stop the import.
            On Error Resume Next

            ' Physically delete the file in question should it already exist within the target data base.
            aTargetDataBase.TableDefs.Delete(aTargetTableName)
            aTargetDataBase.TableDefs.Refresh()

            ' Define the table that represents the access file. Create the table in the target dataspace by copying the table
            ' from the source data base. Then append the data.
            TargetTable = aTargetDataBase.CreateTableDef(aTargetTableName)

            ' Attempt to add a TableIndexer to the table if this functionality needs to be preserved for continuity
            ' purposes.

            ' Add the fields
            For lFieldCounter = 0 To aSourceDatabase.TableDefs.Item(asSourceTableName).Fields.Count - 1
                ' TableIndexer and sadaCasNumbers are left out. Every other field becomes a
                ' zero-length-allowed text field, whatever its source type.
                If Not aSourceDatabase.TableDefs.Item(asSourceTableName).Fields.Item(lFieldCounter).Name = "TableIndexer" And Not aSourceDatabase.TableDefs.Item(asSourceTableName).Fields.Item(lFieldCounter).Name = "sadaCasNumbers" Then
                    TargetField = TargetTable.CreateField(aSourceDatabase.TableDefs.Item(asSourceTableName).Fields.Item(lFieldCounter).Name, DAO.DataTypeEnum.dbText)
                    TargetField.AllowZeroLength = True
                    TargetTable.Fields.Append(TargetField)
                End If
            Next lFieldCounter


            ' Make sure the tableindexer is added for continuity purposes
            TargetField = TargetTable.CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
            ' The key is appended after all copied fields, so the target's field order is the
            ' source order minus the two excluded fields, then TableIndexer.
            TargetField.Attributes = DAO.FieldAttributeEnum.dbAutoIncrField
            TargetTable.Fields.Append(TargetField)

            ' Add the primary index for this table
            Index = TargetTable.CreateIndex("TableIndexer")
            ' Primary and unique index on the generated key, so imported rows are addressable by
            ' TableIndexer like the other working tables.
            Index.Primary = True
            Index.Unique = True
            TargetField = TargetTable.CreateField("TableIndexer")
            Index.Fields.Append(TargetField)
            TargetTable.Indexes.Append(Index)

            Err.Clear()

            ' Add the indices for this table
            On Error Resume Next
            For lFieldCounter = 0 To aSourceDatabase.TableDefs.Item(asSourceTableName).Indexes.Count - 1
                SourceIndex = aSourceDatabase.TableDefs.Item(asSourceTableName).Indexes.Item(lFieldCounter)
                ' Source indexes other than TableIndexer are recreated by name with the same
                ' uniqueness and null handling. Failures here are absorbed by the error trapping
                ' above.
                If SourceIndex.Name <> "TableIndexer" Then

                    TargetIndex = TargetTable.CreateIndex(SourceIndex.Name)
                    TargetIndex.Unique = SourceIndex.Unique
                    TargetIndex.IgnoreNulls = SourceIndex.IgnoreNulls
                    TargetIndex.Fields = SourceIndex.Fields
                    TargetIndex.CreateField(SourceIndex.Fields)
                    TargetTable.Indexes.Append(TargetIndex)
                Else
                    MsgBox("Eliminating index TableIndexer from import process.")
                End If
            Next lFieldCounter

            On Error Resume Next
            aTargetDataBase.TableDefs.Append(TargetTable)

            On Error Resume Next
            TargetRecordset = aTargetDataBase.OpenRecordset(aTargetTableName)

            SourceRecordset = aSourceDatabase.OpenRecordset(asSourceTableName)


            SourceRecordset.MoveFirst()
            RecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(SourceRecordset)
            lKeyField = 1
            lRecordCounter = 0
            frmProgress.ShowTheForm("Importing from database...", 0, RecordCount, "", True)
            Do Until SourceRecordset.EOF

                ' lRecordCounter counts every source record from 0, so the first record is always
                ' kept. A rate of 3 keeps records 0, 3, 6 and so on, and a rate of 1 keeps them
                ' all.
                If lRecordCounter Mod alSamplingRate = 0 Then
                    TargetRecordset.AddNew()
                    ' Make sure to preserve the primary key throughout this process.
                    lValueFieldCounter = -1
                    For lFieldCounter = 0 To SourceRecordset.Fields.Count - 1
                        If SourceRecordset.Fields.Item(lFieldCounter).Name <> "TableIndexer" And SourceRecordset.Fields.Item(lFieldCounter).Name <> "sadaCasNumbers" Then
                            lValueFieldCounter = lValueFieldCounter + 1
                            If Not IsDBNull(SourceRecordset.Fields.Item(lFieldCounter).Value) Then TargetRecordset.Fields(lValueFieldCounter).Value = SourceRecordset.Fields.Item(lFieldCounter).Value
                        End If
                    Next lFieldCounter

                    ' Kept rows get consecutive keys 1, 2, 3 and so on, regardless of how many
                    ' source records were skipped between them.
                    TargetRecordset.Fields("TableIndexer").Value = lKeyField
                    lKeyField = lKeyField + 1
                    ' Runs only for kept records, so the counter must be a multiple of both the
                    ' sampling rate and 2000. With a rate of 3, updates appear at 0, 6000, 12000
                    ' and so on.
                    If lRecordCounter Mod 2000 = 0 Then frmProgress.UpdateTheForm("Importing from database...", lRecordCounter, "")
                    TargetRecordset.Update(1, 0)
                End If
                lRecordCounter = lRecordCounter + 1
                SourceRecordset.MoveNext()
            Loop
            TargetRecordset.Close()
            SourceRecordset.Close()
            frmProgress.UpdateTheForm("Importing from database (Finished).", RecordCount, "")
            frmProgress.Hide()
            frmProgress.Dispose()

        End If

    End Sub

    Public Function TableAlreadyExistsInDatabase(ByRef adaoDatabase As DAO.Database, ByRef asTableName As String) As Boolean

        Dim Recordset As DAO.Recordset

        Err.Clear()
        On Error Resume Next
        Recordset = adaoDatabase.OpenRecordset(asTableName)
        ' Error 3078 is the Jet "cannot find the input table or query" error. Any other error, or
        ' none, is treated as the table existing.
        If Err.Number = 3078 Then
            TableAlreadyExistsInDatabase = False
            Exit Function
        Else
            TableAlreadyExistsInDatabase = True
            If Not Recordset Is Nothing Then Recordset.Close()
        End If
    End Function
    Public Sub UpdateNumberOfPooledDataPointers(ByRef alMediaId As Integer, ByRef arsDataSummaryRecordSet As DAO.Recordset, ByRef asPooledContaminantName As String, ByRef alNumberOfPooledDataPointersForThisMedia As Short, ByRef alNumberOfContaminants As Integer)

        Dim lCounter As Integer
        ' Advance to the first contaminant associated with the new "All Contaminants" media type
        ' and create this information
        arsDataSummaryRecordSet.Seek("=", alNumberOfContaminants + alMediaId)
        arsDataSummaryRecordSet.Edit()
        arsDataSummaryRecordSet.Fields.Item("Name").Value = asPooledContaminantName
        arsDataSummaryRecordSet.Fields.Item("NumberofPointers").Value = alNumberOfPooledDataPointersForThisMedia
        arsDataSummaryRecordSet.Update(1, 0)

    End Sub

    Public Sub PoolDataLocations(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alPooledDataPointers() As Integer, ByRef alNumberOfPointers() As Integer, ByRef alPrimaryDataColumn() As Integer, ByRef abThreeDimensionalFramework As Boolean, ByRef alMediaType() As Integer, ByRef aclsMediaData As clsMediaData, ByRef alMaximumNumberOfPointers As Integer, ByRef abOk As Boolean, Optional ByRef alblUpdateLabel As System.Windows.Forms.Label = Nothing, Optional ByRef aProgressBar As AxComctlLib.AxProgressBar = Nothing)


        Dim RecordSet1 As DAO.Recordset
        Dim lChemicalCounter As Integer, lRecordCounter As Integer
        Dim lCounter As Integer
        Dim sCurrentChemicalPoolMediaSql As String
        Dim lLimitCounter As Integer
        Dim dXValues() As Double
        Dim dYValues() As Double
        Dim dZValues() As Double
        Dim dCurrentX As Double
        Dim bPoolTheData As Boolean
        Dim dCurrentY As Double
        Dim dCurrentZ As Double
        Dim clsLocalSADAConstants As New clsSADAConstants

        ' Reset first so a media type with no matching included chemical reports zero pooled
        ' points.
        alNumberOfPointers(alNumberOfContaminants + aclsMediaData.MediaId) = 0

        ' Find the individual primary data columns and store them in a variable for the remainder of this event
        ' for simplicity
        Dim lDataCount As Integer
        lDataCount = 0
        ReDim dXValues(1)
        ReDim dYValues(1)
        ReDim dZValues(1)

        lDataCount = 0

        ' Add up the total number of rows
        ReDim alPooledDataPointers(alMaximumNumberOfPointers)
        ' Begin cycling through the data
        If Not aProgressBar Is Nothing Then
            aProgressBar.Min = 0
            aProgressBar.Max = 100
        End If

        ' lDataCount and the coordinate lists are shared across all chemicals, so a location
        ' already taken from an earlier chemical is not added again. If chemical 1 has rows at
        ' (1,1) and (2,2) and chemical 2 has rows at (2,2) and (3,3), three pointers result: both
        ' rows of chemical 1 and the (3,3) row of chemical 2.
        For lChemicalCounter = 1 To alNumberOfContaminants
            If Not alblUpdateLabel Is Nothing Then
                ' Show the interpolation process for each layer.
                alblUpdateLabel.Text = "Pooling Data: Examining " & CStr(lChemicalCounter) & " of " & alNumberOfContaminants & "."
                alblUpdateLabel.Refresh()
            End If

            ' Begin cycling through the chemicals
            ' If the media type is available for pooling and the chemical is included, pool it.
            If alMediaType(lChemicalCounter) = aclsMediaData.MediaId And abContaminantIsIncluded(lChemicalCounter) Then

                sCurrentChemicalPoolMediaSql = "Select * from [Selected Data] where [Selected Data].ChemicalId = " & CStr(lChemicalCounter) & " Order by [Selected Data].TableIndexer;"
                RecordSet1 = aWorkingBase.OpenRecordset(sCurrentChemicalPoolMediaSql)

                ' The per-chemical pointer count is overwritten with the number of Selected Data
                ' rows for that chemical.
                alNumberOfPointers(lChemicalCounter) = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(RecordSet1)

                RecordSet1.MoveFirst()

                For lCounter = 1 To alNumberOfPointers(lChemicalCounter)
                    If Not aProgressBar Is Nothing Then
                        ' Progress is a percentage within the current chemical, refreshed every
                        ' 100 rows, so the bar restarts for each chemical.
                        If lCounter Mod 100 = 0 Then aProgressBar.Value = lCounter / alNumberOfPointers(lChemicalCounter) * 100
                    End If
                    ' The primary column numbers are 1-based, hence the -1 for the 0-based field
                    ' index. Slots 2, 3 and 4 hold the X, Y and Z columns.
                    dCurrentX = RecordSet1.Fields.Item(alPrimaryDataColumn(2) - 1).Value
                    dCurrentY = RecordSet1.Fields.Item(alPrimaryDataColumn(3) - 1).Value
                    If abThreeDimensionalFramework = True Then
                        dCurrentZ = RecordSet1.Fields.Item(alPrimaryDataColumn(4) - 1).Value
                    End If
                    bPoolTheData = True
                    ' A linear scan with exact equality over every location pooled so far. In 2-D
                    ' mode Z is ignored and dZValues stays at its initial size.
                    For lLimitCounter = 1 To lDataCount
                        If abThreeDimensionalFramework = True Then
                            If dCurrentX = dXValues(lLimitCounter) And dCurrentY = dYValues(lLimitCounter) And dCurrentZ = dZValues(lLimitCounter) Then
                                bPoolTheData = False
                                Exit For
                            End If
                        Else
                            If dCurrentX = dXValues(lLimitCounter) And dCurrentY = dYValues(lLimitCounter) Then
                                bPoolTheData = False
                                Exit For
                            End If
                        End If
                    Next lLimitCounter
                    If bPoolTheData = True Then
                        lDataCount = lDataCount + 1
                        If lDataCount > alMaximumNumberOfPointers Then
                            ' Because the maximum is passed by reference, the caller sees the
                            ' enlarged bound.
                            alMaximumNumberOfPointers = lDataCount
                            ReDim Preserve alPooledDataPointers(alMaximumNumberOfPointers)
                        End If


                        ' The stored pointer is the row's TableIndexer, so pooled points can be
                        ' looked up again in Selected Data.
                        alPooledDataPointers(lDataCount) = RecordSet1.Fields.Item("TableIndexer").Value
                        ReDim Preserve dXValues(lDataCount)
                        ReDim Preserve dYValues(lDataCount)
                        If abThreeDimensionalFramework = True Then
                            ReDim Preserve dZValues(lDataCount)
                        End If
                        dXValues(lDataCount) = dCurrentX
                        dYValues(lDataCount) = dCurrentY
                        If abThreeDimensionalFramework = True Then
                            dZValues(lDataCount) = dCurrentZ
                        End If
                    End If
                    RecordSet1.MoveNext()
                Next lCounter
                RecordSet1.Close()

                ' Rewritten after each matching chemical, so the slot ends with the running total
                ' of distinct locations across all of them.
                alNumberOfPointers(alNumberOfContaminants + aclsMediaData.MediaId) = lDataCount
                abOk = True

            End If

        Next lChemicalCounter

        If Not alblUpdateLabel Is Nothing Then
            alblUpdateLabel.Text = "Finished."
            alblUpdateLabel.Refresh()
        End If
        If Not aProgressBar Is Nothing Then aProgressBar.Value = 100

        clsLocalSADAConstants = Nothing

    End Sub

    Public Sub FinalizeMediaAvailabilityAndUpdateSummaryTable(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef aclsMediaData As clsMediaData, ByRef alMediaType() As Integer, ByRef aCreationLabel As System.Windows.Forms.Label, ByRef aCreationProgressBar As AxComctlLib.AxProgressBar, ByRef abOk As Boolean)

        Dim Recordset2 As DAO.Recordset
        Dim lChemicalCounter As Integer

        ' Cleared first so abOk stays False if any step below raises before the end.
        abOk = False
        ' Determine the different media types available
        DetermineMediaAvailability(alMediaType, aclsMediaData)

        ' Set up the Data Summary.
        Recordset2 = aWorkingBase.OpenRecordset("Data Summary")
        ' Seek needs this index, and the loop assumes the Data Summary row for chemical n has
        ' TableIndexer n.
        Recordset2.Index = "TableIndexer"

        ' Now, deal with adding the chemical and its associated media type to the summary data table.
        For lChemicalCounter = 1 To alNumberOfContaminants
            Recordset2.Seek("=", lChemicalCounter)
            Recordset2.Edit()
            Recordset2.Fields.Item("MediaType").Value = alMediaType(lChemicalCounter)
            Recordset2.Update(1, 0)

            ' The bar is scaled against the count plus 13, so it stops short of 100. With 7
            ' chemicals it ends at 7/20, or 35 percent, while the label below reaches 100 percent.
            aCreationProgressBar.Value = lChemicalCounter / (alNumberOfContaminants + 13) * 100
            ' The "###" format drops decimals, so with 3 chemicals the first pass shows "33%".
            aCreationLabel.Text = "Completing summary tables  " & Format(lChemicalCounter / alNumberOfContaminants * 100, "###") & "%"
            aCreationLabel.Refresh()

        Next lChemicalCounter
        Recordset2.Close()

        ' End updating the Data Summary table
        abOk = True

    End Sub
    Public Sub DetermineMediaAvailabilityAndUpdateSummaryTable(ByRef aWorkingBase As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef aclsMediaData As clsMediaData, ByRef alMediaType() As Integer, ByRef aCreationLabel As System.Windows.Forms.Label, ByRef aCreationProgressBar As AxComctlLib.AxProgressBar, ByRef abOk As Boolean)

        Dim Recordset2 As DAO.Recordset
        Dim lChemicalCounter As Integer
        Dim clsMediaTypes As New clsMediaTypes

        ' Same steps and results as FinalizeMediaAvailabilityAndUpdateSummaryTable: abOk is
        ' cleared, media availability is determined, and each chemical's media type is written to
        ' Data Summary.
        abOk = False
        ' Determine the different media types available
        DetermineMediaAvailability(alMediaType, aclsMediaData)

        ' Set up the Data Summary.
        Recordset2 = aWorkingBase.OpenRecordset("Data Summary")
        Recordset2.Index = "TableIndexer"

        ' Now, deal with adding the chemical and its associated media type to the summary data table.
        With clsMediaTypes
            ' Each chemical's row is found by key and updated in place. The progress bar uses the
            ' same count-plus-13 scale, so it also ends short of 100.
            For lChemicalCounter = 1 To alNumberOfContaminants
                Recordset2.Seek("=", lChemicalCounter)
                Recordset2.Edit()
                Recordset2.Fields.Item("MediaType").Value = alMediaType(lChemicalCounter)
                Recordset2.Update(1, 0)

                aCreationProgressBar.Value = lChemicalCounter / (alNumberOfContaminants + 13) * 100
                aCreationLabel.Text = "Completing summary tables  " & Format(lChemicalCounter / alNumberOfContaminants * 100, "###") & "%"
                aCreationLabel.Refresh()

            Next lChemicalCounter
        End With
        Recordset2.Close()

        ' End updating the Data Summary table
        abOk = True
    End Sub

End Module
