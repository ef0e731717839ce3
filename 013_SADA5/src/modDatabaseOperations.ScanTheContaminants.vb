Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modDatabaseOperations


    ''' <summary>
    ''' New contaminants are appended after the alNumberOfContaminants entries already in the
    ''' arrays, and a repeat adds to that entry's pointer count. The count is not reset. abOk ends
    ''' True only when at least one contaminant is listed.
    ''' </summary>
    Sub ScanTheContaminants(ByRef aWorkingBase As DAO.Database, ByRef aclsMediaData As clsMediaData, ByRef alMediaType() As Integer, ByRef alNumberOfColumns As Integer, ByRef alPrimaryDataColumn() As Integer, ByRef alNumberOfContaminants As Integer, ByRef asContaminantNames() As String, ByRef alNumberOfPointers() As Integer, ByRef asCasNumbers() As String, ByRef abLogTransformed() As Boolean, ByRef alDataType() As Integer, ByRef alDataSubType() As Integer, ByRef abWarnUsersAboutDepth() As Boolean, ByRef abWarnUsersAboutExtent() As Boolean, ByRef abOk As Boolean, ByRef abContaminantIsDeleted() As Boolean, ByRef abContaminantMayBeIncluded() As Boolean, ByRef abSilentImport As Boolean)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' This subroutine enters in all of the contaminant names that are
        ' contained in the databasel.  This previously determined number
        ' of column that have been located.
        ' The new list of Contaminant names will be compared to the old
        ' Contaminant names to determine if any contaminant name
        ' has been added or removed.
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim lResponse, lLooper, lIndividualContaminantLooper, lNumberOfRows As Integer
        Dim ldGreekTau As Double
        Dim ldTwelvePercentOfTheTotalRecords As Double
        Dim lHowOften As Integer
        Dim alSadaSpaceSeparatedResults() As Boolean
        Dim lNumberOfCasNumbers As Integer
        Dim lNumberOfMediaTypes As Integer
        Dim lDataTypeLooper As Integer
        Dim sCasNumber As String
        Dim lPointLooper As Integer
        Dim sProgressBarName As String
        Dim lNumberOfDatainEachColumn(3) As Integer
        Dim sMessage As String
        Dim oOpenedRecordSet As DAO.Recordset
        Dim sQuery As String
        Dim sColumnName As String
        Dim sMedia As String
        Dim sContaminantName As String
        Dim sSql As String
        Dim sFieldName As String

        Dim sFieldStartList() As String
        Dim bAllContaminantsAreDeleted As Boolean
        Dim lIndividualContaminantLooper2 As Integer
        Dim lMediaLooper As Integer
        Dim lResponse2 As Integer
        Dim lLooper2 As Integer

        '''''''''''''''''''''''''''''''''''''''''''''''
        ' This subroutine is used to retrieve the contaminant
        ' names from the clean working database.
        ' If these names have not previously been 
        ' entered they are entered into the contaminant
        ' time.
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim clsSADAConstantsLocal As New clsSADAConstants
        Dim frmProgress As New frmSingleProgress
        abOk = False
        With clsSADAConstantsLocal.DataManagementConstants

            sProgressBarName = "SADA is now building a list of your contaminants."
            bAllContaminantsAreDeleted = False
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            frmProgress.ShowTheForm("Scanning contaminants....", 0, 100, sProgressBarName, False)

            ' Determine the field name using the fields index.
            oOpenedRecordSet = aWorkingBase.OpenRecordset("Original Data")
            ' alPrimaryDataColumn holds 1-based column positions, or -1 when a column was not
            ' defined. The minus 1 converts to the zero-based DAO Fields collection. Entry 0 is
            ' the name column, 1 the CAS column and 7 the media column.
            sFieldName = oOpenedRecordSet.Fields.Item(alPrimaryDataColumn(0) - 1).Name
            oOpenedRecordSet.Close()
            ' Now Initialiaze a query that will find all of the occurances where an apostrophe or a single
            ' quote sign is found in the data.
            sFieldStartList = New String() {"SELECT [", sFieldName, "] From [Original Data] " & "WHERE ((([Original Data].[", sFieldName, "]) Like ", """", "*'*", """", "));"}
            ' The pattern "*'*" is wrapped in double quotes so the single quote it searches for
            ' does not end the SQL string.
            sQuery = System.String.Concat(sFieldStartList)
            oOpenedRecordSet = aWorkingBase.OpenRecordset((sQuery))
            lResponse = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(oOpenedRecordSet)

            ' If one or more names are found to have single quote marks.
            If lResponse > 0 Then
                ' Give the user a message concerning the single quote marks.
                If abSilentImport = False Then
                    MsgBox("At least one name was found with single quotes. These single quotes were deleted from " & "the name.")
                End If
                oOpenedRecordSet.MoveFirst()
                While oOpenedRecordSet.EOF <> True
                    oOpenedRecordSet.Edit()
                    ' Only rows matching the Like pattern are returned, so the value here is never
                    ' null.
                    oOpenedRecordSet.Fields.Item(sFieldName).Value = PhraseWithOutSingleQuotes(CStr(oOpenedRecordSet.Fields.Item(sFieldName).Value))

                    oOpenedRecordSet.Update()
                    oOpenedRecordSet.MoveNext()
                End While


            End If

            oOpenedRecordSet.Close()

            oOpenedRecordSet = aWorkingBase.OpenRecordset("Original Data")
            ' Setting Index requires the table-type recordset that opening a local table by name
            ' gives. It makes the scan run in TableIndexer order.
            oOpenedRecordSet.Index = "TableIndexer"
            ' MoveLast then MoveFirst leaves the pointer on the first record before the scan.
            oOpenedRecordSet.MoveLast()
            oOpenedRecordSet.MoveFirst()
            lResponse = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(oOpenedRecordSet)


            ' Calculate the greek tau.
            ldGreekTau = 1 ' Tau is the variable used to reduce the "hits".
            ' The higher this number is the higher the hits.
            ldTwelvePercentOfTheTotalRecords = CInt(0.05 * lResponse)
            lHowOften = Max(ldGreekTau, ldTwelvePercentOfTheTotalRecords)
            ' Loop through all of the records counting the numbers of rows each
            ' Contaminant is found in.
            ' If the column has not been defined then move on.
            If alPrimaryDataColumn(7) <> -1 Then
                ' The media field was defined therefore the user does not 
                ' have to load in the media type.
                For lLooper = 1 To lResponse
                    ' Get the CAS number,contaminant name and the media type
                    ' from the original data table.
                    If alPrimaryDataColumn(1) <> -1 Then
                        ' A null CAS value is stored as an empty string.
                        If IsDBNull(oOpenedRecordSet.Fields.Item(alPrimaryDataColumn(1) - 1).Value) <> True Then
                            sCasNumber = oOpenedRecordSet.Fields.Item(alPrimaryDataColumn(1) - 1).Value
                        Else
                            sCasNumber = ""
                        End If
                    Else
                        sCasNumber = ""
                    End If
                    sColumnName = oOpenedRecordSet.Fields.Item(alPrimaryDataColumn(0) - 1).Value

                    sMedia = oOpenedRecordSet.Fields.Item(alPrimaryDataColumn(7) - 1).Value
                    ' abOk is reused here as the per-record "new contaminant" flag; its final
                    ' value is set at the end.
                    abOk = True
                    ' Loop through all of the names in the list boxes and see if the contaminant name is present.
                    ' If it is then indicate that it is in fact part of the list.
                    For lIndividualContaminantLooper = 1 To alNumberOfContaminants
                        If sColumnName = asContaminantNames(lIndividualContaminantLooper) Then
                            If sMedia = aclsMediaData.MediaString(alMediaType(lIndividualContaminantLooper)) Then
                                alNumberOfPointers(lIndividualContaminantLooper) = alNumberOfPointers(lIndividualContaminantLooper) + 1
                                ' It has already been added to the list.  Don't add it in again.
                                abOk = False
                                Exit For
                            End If
                        End If
                    Next lIndividualContaminantLooper

                    If abOk = True Then
                        ' The contaminant has only been encountered once so add it to the
                        ' list of contaminant names.
                        alNumberOfContaminants = alNumberOfContaminants + 1
                        ' Arrays are kept 13 slots beyond the count so the pooled "All" entries
                        ' appended at the end always fit. Entries are 1-based; slot 0 is not
                        ' filled here.
                        ReDim Preserve asContaminantNames(alNumberOfContaminants + 13)
                        ReDim Preserve alMediaType(alNumberOfContaminants + 13)
                        ReDim Preserve alNumberOfPointers(alNumberOfContaminants + 13)
                        ReDim Preserve abLogTransformed(alNumberOfContaminants + 13)
                        ReDim Preserve asCasNumbers(alNumberOfContaminants + 13)
                        ReDim Preserve alDataType(alNumberOfContaminants + 13)
                        ReDim Preserve alDataSubType(alNumberOfContaminants + 13)
                        ReDim Preserve abWarnUsersAboutDepth(alNumberOfContaminants + 13)
                        ReDim Preserve abWarnUsersAboutExtent(alNumberOfContaminants + 13)
                        ReDim Preserve abContaminantMayBeIncluded(alNumberOfContaminants + 13)
                        ReDim Preserve abContaminantIsDeleted(alNumberOfContaminants + 13)
                        ' Set the contaminant name.
                        asContaminantNames(alNumberOfContaminants) = sColumnName
                        ' Set the Cas number.
                        asCasNumbers(alNumberOfContaminants) = sCasNumber
                        ' Set the data types and sub types.
                        ' We can assume that they are going to be continuous single as normal for now.
                        alDataType(alNumberOfContaminants) = 0
                        ' Imported contaminants start as type 0, subtype 6 in both branches.
                        ' Pooled entries use 2 and 4, so keep the branches consistent when
                        ' changing either.
                        alDataSubType(alNumberOfContaminants) = 6
                        abWarnUsersAboutDepth(alNumberOfContaminants) = True
                        abWarnUsersAboutExtent(alNumberOfContaminants) = True
                        abContaminantIsDeleted(alNumberOfContaminants) = False
                        abContaminantMayBeIncluded(alNumberOfContaminants) = True
                        ' Determine which media type is indicated.
                        For lMediaLooper = 1 To 13
                            If sMedia = aclsMediaData.MediaString(lMediaLooper) Then
                                alMediaType(alNumberOfContaminants) = lMediaLooper
                                Exit For
                            End If
                        Next lMediaLooper
                        ' Increase the pointer counter of the contaminant by one.
                        alNumberOfPointers(alNumberOfContaminants) = 1
                    End If

                    If lLooper Mod lHowOften = 0 Then
                        frmProgress.UpdateTheForm("Scanning the contaminants...", (lLooper / lResponse) * 100, sProgressBarName)
                        ' Check for user cancellation.
                        System.Windows.Forms.Application.DoEvents()
                        If frmProgress.ProcessWasCanceled = True Then
                            oOpenedRecordSet.Close()
                            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                            abOk = False
                            ' After a cancel, the entries added so far stay in the arrays without
                            ' pooled entries. abOk False tells the caller the list is incomplete.
                            frmProgress.Hide()
                            frmProgress.Dispose()
                            Exit Sub
                        End If

                    End If

                    oOpenedRecordSet.MoveNext()

                Next lLooper
            End If
            ' The media field was not defined therefore the user has to load in the media type for
            ' each of the contaminant values they define.
            If alPrimaryDataColumn(7) = -1 Then
                ' Every contaminant in this branch is given media 9, so that medium is flagged
                ' available.
                aclsMediaData.MediaIsAvailable(9) = True
                For lLooper = 1 To lResponse
                    ' Get the CAS number and contaminant name from the original data table.
                    If alPrimaryDataColumn(1) <> -1 Then
                        If IsDBNull(oOpenedRecordSet.Fields.Item(alPrimaryDataColumn(1) - 1).Value) <> True Then
                            sCasNumber = oOpenedRecordSet.Fields.Item(alPrimaryDataColumn(1) - 1).Value
                        Else
                            sCasNumber = ""
                        End If
                    Else
                        sCasNumber = ""
                    End If

                    ' Get the column name.
                    sColumnName = oOpenedRecordSet.Fields.Item(alPrimaryDataColumn(0) - 1).Value

                    abOk = True
                    For lIndividualContaminantLooper = 1 To alNumberOfContaminants
                        ' Without a media column, entries are matched on name alone. The CAS
                        ' number of later rows is ignored.
                        If sColumnName = asContaminantNames(lIndividualContaminantLooper) Then ' Cas Number And just want to add another pointer.
                            ' Increase the pointer counter of the contaminant by one.
                            alNumberOfPointers(lIndividualContaminantLooper) = alNumberOfPointers(lIndividualContaminantLooper) + 1
                            ' It has already been added to the list.  Don't add it in again.
                            abOk = False
                            Exit For
                        End If
                    Next lIndividualContaminantLooper
                    If abOk = True Then
                        ' The contaminant has only been encountered once so add it to the
                        ' list of contaminant names.
                        alNumberOfContaminants = alNumberOfContaminants + 1
                        ReDim Preserve asContaminantNames(alNumberOfContaminants + 13)
                        ReDim Preserve alMediaType(alNumberOfContaminants + 13)
                        ReDim Preserve alNumberOfPointers(alNumberOfContaminants + 13)
                        ReDim Preserve abLogTransformed(alNumberOfContaminants + 13)
                        ReDim Preserve asCasNumbers(alNumberOfContaminants + 13)
                        ReDim Preserve alDataType(alNumberOfContaminants + 13)
                        ReDim Preserve alDataSubType(alNumberOfContaminants + 13)
                        ReDim Preserve abWarnUsersAboutDepth(alNumberOfContaminants + 13)
                        ReDim Preserve abWarnUsersAboutExtent(alNumberOfContaminants + 13)
                        ReDim Preserve abContaminantMayBeIncluded(alNumberOfContaminants + 13)
                        ReDim Preserve abContaminantIsDeleted(alNumberOfContaminants + 13)
                        ' Indicate that this contaminant is a potential candidate(from the main menu) to be deleted.
                        abWarnUsersAboutDepth(alNumberOfContaminants) = True
                        abWarnUsersAboutExtent(alNumberOfContaminants) = True
                        ' Set the data types and sub types.
                        ' We can assume that they are going to be Interval data as normal for now.
                        alDataType(alNumberOfContaminants) = 0
                        alDataSubType(alNumberOfContaminants) = 6

                        ' Set the contaminant name.
                        asContaminantNames(alNumberOfContaminants) = sColumnName
                        ' Set the Cas number.
                        asCasNumbers(alNumberOfContaminants) = sCasNumber
                        ' Dimension the media type(in this case we are using TCDDMED variable of the media types.
                        alMediaType(alNumberOfContaminants) = 9
                        ' Increase the pointer counter of the contaminant by one.
                        alNumberOfPointers(alNumberOfContaminants) = 1
                        ' Deletion, inclusion and mediatype variables.
                        abContaminantMayBeIncluded(alNumberOfContaminants) = True
                        abContaminantIsDeleted(alNumberOfContaminants) = False

                    End If

                    ' Report the status
                    ' If this loop is a multiple of the greek tau then update the progress bar.
                    If lLooper Mod lHowOften = 0 Then
                        frmProgress.UpdateTheForm("Scanning the contaminants...", (lLooper / lResponse) * 100, "")
                        ' Check for user cancellation.
                        System.Windows.Forms.Application.DoEvents()
                        If frmProgress.ProcessWasCanceled = True Then
                            oOpenedRecordSet.Close()
                            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                            abOk = False
                            frmProgress.Hide()
                            frmProgress.Dispose()
                            Exit Sub
                        End If
                    End If
                    ' Tell the database to walk to the next record.
                    oOpenedRecordSet.MoveNext()


                Next lLooper


            End If  ' The media field was not defined therefore the user has to 
            ' load in the media type

            AddPooledNamesToContaminantList(asContaminantNames, asCasNumbers, alNumberOfContaminants, aclsMediaData, alMediaType, alDataType, alDataSubType, abWarnUsersAboutDepth, abWarnUsersAboutExtent, abContaminantMayBeIncluded, abContaminantIsDeleted)
            ' Sized to the real contaminant count, which excludes the pooled entries.
            ReDim alSadaSpaceSeparatedResults(alNumberOfContaminants)
            ' Set the contaminant values to "True". This indicates
            ' that Sada will enter these contaminants into its
            ' list of contaminants that are going to be used in the analysis.
            For lIndividualContaminantLooper = 1 To alNumberOfContaminants
                alSadaSpaceSeparatedResults(lIndividualContaminantLooper) = True
            Next lIndividualContaminantLooper

            ' Move the mouse pointer back to it normal state.
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            frmProgress.UpdateTheForm("Scanning the contaminants (finished)", 100, sProgressBarName)

            oOpenedRecordSet.Close()
            frmProgress.Hide()
            frmProgress.Dispose()

            ' Pooled entries are not counted, so a database with no rows gives False even though
            ' the "All" names were added.
            abOk = (alNumberOfContaminants > 0)
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        End With
        clsSADAConstantsLocal = Nothing

    End Sub

    ''' <summary>
    ''' The 13 pooled "All" entries are written at positions alNumberOfContaminants + 1 to + 13, but
    ''' the count itself is not raised. The pooled entries therefore sit past the counter, and a
    ''' later call with the same count overwrites them in place.
    ''' </summary>
    Sub AddPooledNamesToContaminantList(ByRef asContaminantNames() As String, ByRef asCasNumbers() As String, ByRef alNumberOfContaminants As Integer, ByRef aclsMediaData As clsMediaData, ByRef alMediaID() As Integer, ByRef alDataType() As Integer, ByRef alDataSubType() As Integer, ByRef abWarnUsersAboutDepth() As Boolean, ByRef abWarnUsersAboutExtent() As Boolean, ByRef abContaminantMayBeIncluded() As Boolean, ByRef abContaminantIsDeleted() As Boolean)

        Dim lAllLooper As Integer
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' This subroutine adds on the pooled contaminant
        ' names "All xxxx" to the end of the list of 
        ' contaminant names
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim clsMediaTypesLocal As New clsMediaTypes
        Dim clsDataTypesLocal As New clsDataTypes
        Dim clsDataSubTypesLocal As New clsDataSubTypes

        ReDim Preserve asContaminantNames(alNumberOfContaminants + 13)
        ReDim Preserve alDataType(alNumberOfContaminants + 13)
        ReDim Preserve alDataSubType(alNumberOfContaminants + 13)
        ReDim Preserve abWarnUsersAboutDepth(alNumberOfContaminants + 13)
        ReDim Preserve abWarnUsersAboutExtent(alNumberOfContaminants + 13)
        ReDim Preserve asCasNumbers(alNumberOfContaminants + 13)
        ' alNumberOfPointers and abLogTransformed are not resized here. They rely on the caller
        ' having already sized them to count + 13.
        ReDim Preserve alMediaID(alNumberOfContaminants + 13)
        ReDim Preserve abContaminantMayBeIncluded(alNumberOfContaminants + 13)
        ReDim Preserve abContaminantIsDeleted(alNumberOfContaminants + 13)

        ' 13 is the list of media types. 
        For lAllLooper = 1 To 13
            ' "All" is joined to the media text with no separator added.
            asContaminantNames(alNumberOfContaminants + lAllLooper) = "All" & aclsMediaData(lAllLooper)
            asCasNumbers(alNumberOfContaminants + lAllLooper) = ""
            ' Pooled entries get media 0 rather than one of the media 1 to 13.
            alMediaID(alNumberOfContaminants + lAllLooper) = 0
            alDataType(alNumberOfContaminants + lAllLooper) = 2
            alDataSubType(alNumberOfContaminants + lAllLooper) = 4
            abWarnUsersAboutDepth(alNumberOfContaminants + lAllLooper) = True
            abWarnUsersAboutExtent(alNumberOfContaminants + lAllLooper) = True
            abContaminantIsDeleted(alNumberOfContaminants + lAllLooper) = False
            abContaminantMayBeIncluded(alNumberOfContaminants + lAllLooper) = True

        Next lAllLooper

    End Sub

    Sub LoadExternalScenarioParameters(ByRef aScenarioDataBase As DAO.Database, ByRef aSadaDatabase As DAO.Database)

        Dim lSadaParameterLooper As Integer
        Dim lNumberOfSadaParameters As Integer
        Dim lScenarioLooper As Integer
        Dim sTableNames() As String
        ' Since Sada has no idea how many records are in all of the scenario specific tables grab them all
        ' And dump them into the sada database.
        lNumberOfSadaParameters = aScenarioDataBase.TableDefs.Count - 1
        ReDim sTableNames(lNumberOfSadaParameters)
        ' Get the names of the SADA parameters.
        For lSadaParameterLooper = 0 To lNumberOfSadaParameters
            sTableNames(lSadaParameterLooper) = aScenarioDataBase.TableDefs.Item(lSadaParameterLooper).Name
        Next lSadaParameterLooper

        ' Dump all of the sada parameters in the temporary scenario sada database
        ' to the saper database.
        For lScenarioLooper = 0 To lNumberOfSadaParameters
            ' Each target table of the same name is deleted and rebuilt, so its previous contents
            ' are replaced.
            CopyTableIndexedByTableIndexerFromOneDatabaseToAnother(aScenarioDataBase, sTableNames(lScenarioLooper), aSadaDatabase, "")
        Next lScenarioLooper


    End Sub

    Sub CopyTableIndexedByTableIndexerFromOneDatabaseToAnother(ByRef aSourceDatabase As DAO.Database, ByRef asSourceTableName As String, ByRef aTargetDataBase As DAO.Database, Optional ByRef asCopyAsName As String = "")

        ' This sub will copy a database table, sorted by tableindexer from one 
        ' working DAO database,to a target database.

        Dim lFieldLooper As Integer
        Dim lRecordLooper As Integer
        Dim lNumberOfRecords As Integer
        Dim oSourceRecordSet As DAO.Recordset
        Dim oTargetTableDef As DAO.TableDef
        Dim oTargetRecordSet As DAO.Recordset
        Dim oTargetField As DAO.Field
        Dim oSourceIndex As DAO.Index
        Dim oTargetIndex As DAO.Index
        Dim sCopyAsName As String

        ' An empty copy name means the table keeps its source name.
        If asCopyAsName = "" Then
            sCopyAsName = asSourceTableName
        Else
            sCopyAsName = asCopyAsName
        End If

        ' if the asSourceTableName is a system table, exit the 
        ' subroutine.
        If Left(asSourceTableName, 4) <> "MSys" Then ' *** NOTE *** could use database properties here.

            ' Delete the copy target table just in case it is present
            On Error Resume Next
            aTargetDataBase.TableDefs.Delete(sCopyAsName)
            aTargetDataBase.TableDefs.Refresh()

            oTargetTableDef = aTargetDataBase.CreateTableDef(sCopyAsName)


            For lFieldLooper = 0 To aSourceDatabase.TableDefs(asSourceTableName).Fields.Count - 1
                ' Create a temporary field, set the name and type, then append the field to target table
                oTargetField = oTargetTableDef.CreateField(aSourceDatabase.TableDefs(asSourceTableName).Fields(lFieldLooper).Name, DAO.DataTypeEnum.dbText)
                oTargetField.AllowZeroLength = True
                oTargetTableDef.Fields.Append(oTargetField)

            Next lFieldLooper


            ' Set the primary index
            For lFieldLooper = 0 To aSourceDatabase.TableDefs(asSourceTableName).Indexes.Count - 1
                ' Create a temporary index, set the name, primiary status, and field name,
                ' then append the index to the target table index collection
                oSourceIndex = aSourceDatabase.TableDefs(asSourceTableName).Indexes(lFieldLooper)
                oTargetIndex = oTargetTableDef.CreateIndex(oSourceIndex.Name)
                oTargetIndex.Primary = oSourceIndex.Primary
                oTargetIndex.Unique = oSourceIndex.Unique
                oTargetIndex.IgnoreNulls = oSourceIndex.IgnoreNulls
                oTargetIndex.Fields = oSourceIndex.Fields
                oTargetIndex.CreateField(oSourceIndex.Fields)
                oTargetTableDef.Indexes.Append(oTargetIndex)
            Next lFieldLooper

            On Error Resume Next
            aTargetDataBase.TableDefs.Append(oTargetTableDef)
            On Error GoTo 0

            oTargetRecordSet = aTargetDataBase.OpenRecordset(sCopyAsName)
            oSourceRecordSet = aSourceDatabase.OpenRecordset(asSourceTableName)
            ' Seek works only on a table-type recordset with an index chosen, so the source table
            ' must carry an index named TableIndexer.
            oSourceRecordSet.Index = "TableIndexer"
            lNumberOfRecords = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(oSourceRecordSet)

            ' Tell the user that the records could not be counted
            If lNumberOfRecords = -1 Then
                MsgBox("Error copying the table from " & oSourceRecordSet.Name & " to " & oTargetRecordSet.Name & ".")
            End If
            ' Walk through the recordset and copy one row at a time
            For lRecordLooper = 1 To lNumberOfRecords
                ' Each source row is found by seeking the values 1 to N on TableIndexer, where N
                ' is the record count. Rows are copied only when TableIndexer holds the
                ' consecutive numbers 1 to N. With values 1, 2 and 4 in three rows, the seek for 3
                ' finds nothing and the row keyed 4 is never copied.
                oSourceRecordSet.Seek("=", lRecordLooper)
                ' append a record to the target database
                If oSourceRecordSet.NoMatch = False Then
                    oTargetRecordSet.AddNew()
                    ' Set the values for each field in the new record
                    ' copying from the source recordset
                    For lFieldLooper = 0 To aSourceDatabase.TableDefs(asSourceTableName).Fields.Count - 1

                        ' Only set the value if it isn't set to null
                        ' It would have to be a calculated field
                        If IsDBNull(oSourceRecordSet.Fields.Item(lFieldLooper).Value) = False Then
                            ' Target fields are matched to source fields by position. This holds
                            ' only because the fields were created above in the source order. Null
                            ' source values are left unset, so the target field stays null.
                            oTargetRecordSet.Fields.Item(lFieldLooper).Value = oSourceRecordSet.Fields.Item(lFieldLooper).Value
                        End If
                    Next lFieldLooper
                    oTargetRecordSet.Update(1, False)
                End If
                oSourceRecordSet.MoveNext()
            Next lRecordLooper
            oSourceRecordSet.Close()
            oTargetRecordSet.Close()
        End If
    End Sub
End Module
