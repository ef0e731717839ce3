''' <summary>
''' Sets up, registers and removes analysis types in a SADA file's DAO database, and refreshes the
''' main form after such a change. MARSSIM setup reads radionuclide names from a separate MARSSIM
''' database. It then has the user pair each locked sample design with a different contaminant of
''' one media type through a matchup form, and writes the index table, the design table and the
''' analysis type table. Custom setup passes the matching to an FSERAv5 component and registers
''' results only if that component reports success. Deletion drops an analysis's tables, removes or
''' un-flags its AnalysisTypeTable row, and renumbers TableIndexer; the refresh routine then
''' rebuilds combo boxes, menus and graphics from the global query tools and analysis types.
''' </summary>
Module modAnalysisFunctions

    ''' <summary>
    ''' Fills asContaminantNames with every Radionuclide value of the MARSSIM table, starting at
    ''' index 1 so slot 0 stays empty. abOk turns True only after both the recordset and the
    ''' database have been closed; any failure shows one message and leaves abOk False.
    ''' </summary>
    Public Sub RetrieveContaminantNamesFromMARSSIMDatabase(ByRef asMARSSIMDatabaseName As String, ByRef asContaminantNames() As String, ByRef abOk As Boolean)
        abOk = False
        Dim lNames As Integer
        Dim lCounter As Integer
        Dim sCriteria As String
        Dim q As DAO.Database
        Dim rs As DAO.Recordset
        Dim lRecordCount As Integer

        sCriteria = "Select Radionuclide from MARSSIM"
        ' The handler is armed before the database is opened, so a bad path or format goes to
        ' errhandler; the Nothing checks there cover a failure that happens before rs or q was
        ' assigned.
        On Error GoTo errhandler
        q = WorkingSpace.OpenDatabase(asMARSSIMDatabaseName)
        rs = q.OpenRecordset(sCriteria)

        lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rs)
        ' Sized to the record count so entries 1..count fit: with three records the array gets
        ' indexes 0..3 and the loop fills 1, 2 and 3.
        ReDim asContaminantNames(lRecordCount)
        lNames = 0
        ' On an empty table DAO raises an error at MoveFirst, which lands in the handler, so an
        ' empty MARSSIM table is reported as a setup error with abOk False.
        rs.MoveFirst()
        Do While Not rs.EOF
            lNames = lNames + 1
            asContaminantNames(lNames) = rs.Fields("Radionuclide").Value
            rs.MoveNext()
        Loop
        rs.Close()
        q.Close()
        abOk = True
        Exit Sub
errhandler:
        MsgBox("An error occured " & Err.Description & " while setting up the MARSSIM analysis. Please check your MARSSIM database location and format. If you think the database may have been corrupted you can download a fresh version from the SADA website.")
        If Not rs Is Nothing Then rs.Close()
        If Not q Is Nothing Then q.Close()
    End Sub


    ''' <summary>
    ''' Runs the custom-analysis setup of the FSERAv5 component against the current SADA file, then
    ''' registers results for the new analysis. The caller's name and CAS field indexes go in as
    ''' inputs and are replaced by the component's returned indexes only when abOk comes back True;
    ''' on failure they keep their old values and nothing is registered.
    ''' </summary>
    Public Sub SetupACustomAnalysis(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asNameOfTableToMatchContaminantsWith As String, ByRef alNamesFieldIndex As Integer, _
                                    ByRef alCasNumberFieldIndex As Integer, ByRef asNewCustomAnalysisName As String, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                    ByRef abOk As Boolean)

        Dim lCounter As Integer
        Dim lNamesFieldIndex As Integer
        Dim lCasNumberFieldIndex As Integer
        Dim bContaminantIDIsValid As Boolean
        Dim rs As DAO.Recordset
        Dim sCriteria As String
        Dim lRecordCounter As Integer
        Dim bContaminantIsValid() As Boolean
        Dim lNameIndex As Integer
        Dim sName As String
        Dim sNameOfFieldToMatchContaminantsWith As String
        Dim lNameIDIndex As Integer
        Dim lFoundContaminantTableIndex As Integer
        Dim lContaminantIndexForReordering() As Integer
        Dim bPartialMatches() As Boolean
        Dim lCounterINEW As Integer
        Dim sContaminantNames() As String
        Dim sCasNumbers() As String
        Dim sDefaultName As String
        Dim sASCIIValue As String
        Dim SetupCustomAnalysis As FSERAv5.SetupCustomAnalysis

        '   Setup the array of good contaminants
        ReDim bContaminantIsValid(aclsDataQueryTools.NumberOfContaminants)
        ' Entries run 1..NumberOfContaminants and slot 0 stays False; a contaminant flagged as
        ' deleted is passed to the component as False.
        For lCounter = 1 To aclsDataQueryTools.NumberOfContaminants
            bContaminantIsValid(lCounter) = Not aclsDataQueryTools.ContaminantIsDeleted(lCounter)
        Next lCounter

        SetupCustomAnalysis = New FSERAv5.SetupCustomAnalysisClass()
        With SetupCustomAnalysis
            ' The component returns its field indexes into local variables, so the caller's
            ' indexes stay untouched until success is known.
            .SetupACustomAnalysis(aclsDataQueryTools.SADAFile, asNameOfTableToMatchContaminantsWith, alNamesFieldIndex, alCasNumberFieldIndex, asNewCustomAnalysisName, _
                                    lNamesFieldIndex, lCasNumberFieldIndex, bContaminantIsValid, abOk)

        End With
        If abOk Then
            Call RegisterAllResultsForAnAnalysisType(aclsDataQueryTools.SADAFile, asNewCustomAnalysisName, aclsDataQueryTools.MediaType, abContaminantIsRegisteredForCurrentAnalysis)
            alNamesFieldIndex = lNamesFieldIndex
            alCasNumberFieldIndex = lCasNumberFieldIndex
        End If

    End Sub

    ''' <summary>
    ''' Lets the user match each locked MARSSIM sample design to one contaminant of a fixed media
    ''' type. The work is done on a clone of the design collection, so a cancel from the form leaves
    ''' the caller's collection and output arrays as they were. Only the first
    ''' UBound(asContaminantNames) - 13 contaminants take part, and the output arrays are 1-based
    ''' with that size. When at least one contaminant is matched, analysis type 5 is flagged as set
    ''' up and its tables are written.
    ''' </summary>
    Public Sub SetupAMARSSIMDataAnalysis(ByRef adbSADAFile As DAO.Database, ByRef asContaminantNames() As String, ByRef asCasNumbers() As String, _
                                            ByRef alMediaType() As Integer, ByRef acolMARSSIMSampleDesigns As colMARSSIMSampleDesigns, _
                                            ByRef abContaminantIsRegisteredForMARSSIMAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, _
                                            ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef abOk As Boolean)

        Dim lCounter As Integer
        Dim bContaminantIsChosenForMARSSIM() As Boolean
        Dim bAddCodeFound As Boolean, bCancel As Boolean
        Dim sComments As String
        Dim clsMARSSIMSampleDesign As clsMARSSIMSampleDesign
        Dim clsConstants As New clsSADAConstants
        Dim colNewMARSSIMSampleDesigns As colMARSSIMSampleDesigns
        Dim frmChooseMARSSIMAnalysisFile As frmChooseMARSSIMDataAnalysisFile
        Dim frmMARSSIMDataAnalysisMatchup As frmMARSSIMDataAnalysisMatchup
        Dim lContaminantsIndexedToAnalysis() As Integer
        Dim lMatchedCounter As Integer
        Dim lContaminantIndex As Integer
        Dim lRecordCount As Integer
        Dim lNumberOfContaminantsOfCurrentMediaType As Integer
        Dim sNamesOfContaminantsOfCurrentMediaType() As String
        Dim sFormOutput As String
        Dim lFormMatch As Integer
        Dim lCounterAa As Integer
        Dim sCheckSpecificFieldInOrderToMatchContaminants As String
        Dim lFieldNameIndex As Integer
        Dim sFieldNameForMatch As String
        Dim lCasIndex As Integer
        Dim lContaminantIndexes() As Integer
        Dim bDisplayCasWarning As Boolean
        Dim sCasNumber As String
        Dim bMultipleMatchFound As Boolean
        Dim bUserCancelled As Boolean
        Dim lMediaType As Integer
        Dim sNamesOfContaminantsOfCurrentMediaTypeZ() As String
        Dim bWarningWasGivenNotEnoughContaminants As Boolean
        Dim lContaminantsIndexedToAnalysisZ() As Integer
        ' The media type whose contaminants are offered. The extract call builds a list, read here
        ' from index 1, of their names and of their positions in the full contaminant list.
        Dim lLastUsedMediaType As Integer = 2
        Dim lNumberOfRegisteredContaminantsForMARSSIMAnalysis As Integer
        Dim sAnalysisTableName As String
        Dim Index As Integer
        Dim colNewMARSSIMSampleDesigns2 As colMARSSIMSampleDesigns


        'Choose up to SomeNumberOfContaminants Contaminants
        'that you want to run the MARSSIM analysis on

        Call ExtractContaminantsOfMediaTypeFromCompleteList(UBound(asContaminantNames) - 13, asContaminantNames, alMediaType, lLastUsedMediaType, _
                                                            sNamesOfContaminantsOfCurrentMediaType, lContaminantIndexes, lNumberOfContaminantsOfCurrentMediaType)


        ' The comparison counts all designs, locked or not, so the warning can appear even when
        ' fewer designs are locked. Answering No returns with abOk unchanged and nothing written.
        If lNumberOfContaminantsOfCurrentMediaType < acolMARSSIMSampleDesigns.Count Then
            Index = MsgBox("You have more locked designs than you have soil contaminants. You won't be able to match every lock design during setup. Do you wish to continue?", MsgBoxStyle.YesNo)
            If Index = vbNo Then Exit Sub
        End If

        ' Both arrays are indexed by position in the full contaminant list. A True entry marks a
        ' contaminant already taken by an earlier design in this run.
        ReDim bContaminantIsChosenForMARSSIM(UBound(asContaminantNames) - 13)
        ReDim lContaminantsIndexedToAnalysis(UBound(asContaminantNames) - 13)


        'Do The Radionuclides
        'This should be best done by doing the table first and then indexing off of it.
        'Do this using the contaminants that represent the soil data type the CER Analysis Is setup to incorporate
        colNewMARSSIMSampleDesigns2 = acolMARSSIMSampleDesigns.Clone

        ' Unlocked designs pass through unchanged. Each locked design is offered only contaminants
        ' not yet chosen, so no contaminant is assigned to two designs.
        For Each clsMARSSIMSampleDesign In colNewMARSSIMSampleDesigns2

            If clsMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
                ' The Z lists are rebuilt for every locked design. ReDim Preserve grows them one
                ' slot at a time from 1, so a shorter list for a later design cuts off whatever
                ' was left over from the previous one.
                lMatchedCounter = 0
                For lCounter = 1 To lNumberOfContaminantsOfCurrentMediaType

                    'Add a way to ignore contaminants that have already been selected
                    If bContaminantIsChosenForMARSSIM(lContaminantIndexes(lCounter)) = False Then
                        lMatchedCounter = lMatchedCounter + 1
                        ReDim Preserve sNamesOfContaminantsOfCurrentMediaTypeZ(lMatchedCounter), lContaminantsIndexedToAnalysisZ(lMatchedCounter)
                        sNamesOfContaminantsOfCurrentMediaTypeZ(lMatchedCounter) = sNamesOfContaminantsOfCurrentMediaType(lCounter)
                        lContaminantsIndexedToAnalysisZ(lMatchedCounter) = lContaminantIndexes(lCounter)

                    End If

                Next lCounter

                If lMatchedCounter > 0 Then

                    frmMARSSIMDataAnalysisMatchup = New frmMARSSIMDataAnalysisMatchup
                    ' lFormMatch is a 1-based position in the Z list, not a contaminant index. For
                    ' example, with contaminants 4, 7 and 9 available, picking 7 for the first
                    ' design leaves 4 and 9 for the next; a pick of position 2 there maps through
                    ' lContaminantsIndexedToAnalysisZ to contaminant 9.
                    Call frmMARSSIMDataAnalysisMatchup.ShowTheForm(clsMARSSIMSampleDesign.Name, sNamesOfContaminantsOfCurrentMediaTypeZ, lFormMatch, abOk, bWarningWasGivenNotEnoughContaminants)

                    If abOk Then
                        ' If the form reports too few contaminants, the design stays unmatched,
                        ' but its lock reminder is still cleared.
                        If bWarningWasGivenNotEnoughContaminants = False Then
                            lContaminantIndex = lContaminantsIndexedToAnalysisZ(lFormMatch)
                            ' A chosen contaminant's analysis index is its own position, so
                            ' alAnalysisIndexes later maps each matched contaminant to itself and
                            ' holds 0 for all others.
                            bContaminantIsChosenForMARSSIM(lContaminantIndex) = True
                            lContaminantsIndexedToAnalysis(lContaminantIndex) = lContaminantIndex

                            clsMARSSIMSampleDesign.ChemicalID = lContaminantIndex
                            clsMARSSIMSampleDesign.RemindUserMARSSIMDesignWasLocked = False
                        Else
                            clsMARSSIMSampleDesign.RemindUserMARSSIMDesignWasLocked = False
                        End If
                    Else

                        ' A False abOk from the form ends setup at once. The caller sees no
                        ' partial changes because only the clone was edited and the output arrays
                        ' have not yet been resized.
                        frmMARSSIMDataAnalysisMatchup = Nothing
                        abOk = False
                        Exit Sub
                    End If
                    frmMARSSIMDataAnalysisMatchup = Nothing

                Else
                    ' No unchosen contaminants remain for this design, so only its reminder is
                    ' cleared and its ChemicalID stays as it was.
                    clsMARSSIMSampleDesign.RemindUserMARSSIMDesignWasLocked = False
                End If
            End If

        Next

        ReDim abContaminantIsRegisteredForMARSSIMAnalysis(UBound(asContaminantNames) - 13)
        ReDim alAnalysisIndexes(UBound(asContaminantNames) - 13)
        ' The clone replaces the caller's collection whether or not any match was made, so cleared
        ' reminders and new ChemicalIDs reach the caller even when setup reports no matches.
        acolMARSSIMSampleDesigns = colNewMARSSIMSampleDesigns2.Clone
        lNumberOfRegisteredContaminantsForMARSSIMAnalysis = 0
        ' Copies the choices into the outputs and counts them; that count decides whether anything
        ' is written to the file.
        For lCounter = 1 To UBound(asContaminantNames) - 13
            abContaminantIsRegisteredForMARSSIMAnalysis(lCounter) = bContaminantIsChosenForMARSSIM(lCounter)
            alAnalysisIndexes(lCounter) = lContaminantsIndexedToAnalysis(lCounter)

            If abContaminantIsRegisteredForMARSSIMAnalysis(lCounter) Then lNumberOfRegisteredContaminantsForMARSSIMAnalysis = lNumberOfRegisteredContaminantsForMARSSIMAnalysis + 1

        Next lCounter


        If lNumberOfRegisteredContaminantsForMARSSIMAnalysis > 0 Then
            'Set the MARSSIM analysis as setup in the AnalysisTypeTable
            aclsAnalysisTypes.Setup(5) = True
            ' The association table name is analysis type 5's name with " Indexes" appended, and
            ' it covers the same shortened contaminant range. Each call that takes abOk overwrites
            ' it, so the value returned is the one left by ConstructAnalysisTypeTable.
            Call CreateAnalysisAssociationTable(adbSADAFile, aclsAnalysisTypes.Name(5) & " Indexes", asContaminantNames, asCasNumbers, _
                                                abContaminantIsRegisteredForMARSSIMAnalysis, _
                                                alAnalysisIndexes, UBound(asContaminantNames) - 13, abOk)
            ' The designs' matches (ChemicalID) are stored with them, for the library to find a
            ' contaminant's design.
            Call ConstructMARSSIMDesignNamesTable(adbSADAFile, acolMARSSIMSampleDesigns, abOk, clsConstants.DataManagementConstants.TableNameForLockedMARSSIMParameters)

            ' Registration is given the full media type array, not only the media type that was
            ' offered for matching.
            Call RegisterAllResultsForAnAnalysisType(adbSADAFile, aclsAnalysisTypes.Name(5), alMediaType, abContaminantIsRegisteredForMARSSIMAnalysis)

            Call ConstructAnalysisTypeTable(adbSADAFile, aclsAnalysisTypes, abOk)

            abOk = abOk
        Else
            MsgBox("No contaminants were matched. Marssim analysis was not setup.")
            abOk = False

        End If

    End Sub


    ''' <summary>
    ''' Reloads analysis types from the SADA file into the globals, rebuilds the main form's analyte
    ''' and label combo boxes, then refreshes the menus, the toolbar and the graphics view. It has
    ''' to run after AnalysisTypeTable changes so that the combo boxes reflect the new set of
    ''' analyses.
    ''' </summary>
    Public Sub SetupTheCodeAfterAnAnalysisHasBeenAdded()

        Dim abCasRegExExists() As Object
        Dim bAddCodeFound As Boolean
        Dim clsConstants As New clsSADAConstants
        Dim sOldMediaType As String

        Call ReadAnalysisTypeTable(gclsDataQueryTools.SADAFile, gclsAnalysisTypes, bAddCodeFound)

        ReDim abCasRegExExists(gclsAnalysisTypes.Number)

        Call FillInTheAnalyteCombobox(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), gclsDataQueryTools.ContaminantIsIncluded, _
                                      gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.MediaData, gclsDataQueryTools.ContaminantNames, glTableIndexersCorrespondingToAlphabetizedNames, _
                                      gfrmTheMainForm.AnalyteComboBox, True, True, gclsAnalysisTypes, gclsSelectionState)

        ' Requires the rebuilt analyte combo box to hold at least one item, since index 0 is
        ' selected unconditionally.
        gfrmTheMainForm.AnalyteComboBox.SelectedIndex = 0

        ' The previous label text is kept to decide which label to select once the box has been
        ' refilled.
        sOldMediaType = gfrmTheMainForm.LabelCombo.Text
        Call gfrmTheMainForm.FillInTheLabelComboBox(gbSADAFileHasHardData, gclsDataQueryTools.SADAFile, gfrmTheMainForm.LabelCombo, ChemicalID, _
                                                    gclsDataQueryTools.DataTypes(ChemicalID), clsConstants)

        If gfrmTheMainForm.LabelCombo.Items.Count > 0 Then
            ' glLabelFieldId is 1-based. After a "(None)" label the last item is chosen: with
            ' three items the id becomes 3 and SelectedIndex becomes 2. Otherwise the earlier id
            ' is kept and must still lie between 1 and the new item count.
            If sOldMediaType = "(None)" Then
                glLabelFieldId = gfrmTheMainForm.LabelCombo.Items.Count
            End If
            gfrmTheMainForm.LabelCombo.SelectedIndex = glLabelFieldId - 1
        Else
            ' An empty label list is recorded as id 0, and no selection is made.
            glLabelFieldId = 0
        End If

        gbReDrawTrueThreeD = False

        Call gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
        Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, _
                                gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, _
                                gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

    End Sub


    ''' <summary>
    ''' Removes an analysis from the SADA file in three steps: its own tables, then its
    ''' AnalysisTypeTable row, then a renumbering of TableIndexer. The human-health and ecological
    ''' risk analyses keep their row, with Setup set to False; every other analysis loses its row.
    ''' </summary>
    Public Sub DeleteAnAnalysis(ByRef adbSADAFile As DAO.Database, ByRef alSelectedAnalysis As Integer, ByRef asAnalysisName As String)

        Dim lCounter As Integer
        Dim lRecordCount As Integer
        Dim bOkWithoutRecompile As Boolean
        Dim lResponse As Integer
        Dim lAnalysisIndex As Integer
        Dim bDeleteResult As Boolean
        Dim lIndex As Integer
        Dim iErr As Integer
        Dim sICAcronym As String
        Dim Rs As DAO.Recordset
        Dim sCriteria As String
        Dim clsConstants As New clsSADAConstants
        Dim lHhraRecord As Integer
        Dim lEcoRecord As Integer
        Dim lRecords As Integer
        Dim sCaptionOfQuestion As String
        Dim sNameOfAnalysis() As String
        Dim i As Integer
        Dim j As Integer
        Dim sStartOfNameOfTableHoldingIrms As String
        Dim lNumberOfAnalyses As Integer
        Dim sTableName As String
        Dim sNameOfTableHoldingTherads As String
        Dim HH As Object
        Dim bStatusOk As Boolean
        Dim lNumberOfIrms As Integer
        Dim lSelectedTablesOfAnalysisType() As Integer
        Dim lEcoSetup As FSERAv5.EcologicalRiskSetup
        Dim sCount As String
        Dim DeleteAnalysis As FSERAv5.DeleteAnalysis
        'Delete the corresponding entry in the analysis
        'indexer file

        On Error Resume Next
        'Find Out what Analysis you are deleting
        If alSelectedAnalysis = clsAnalysisTypeConstants.General Then
        ElseIf alSelectedAnalysis = gntHHRA_ME_ANALYSIS_INDEX Then

            ' With Resume Next in force, deleting a table that does not exist fails silently and
            ' the next step still runs.
            adbSADAFile.TableDefs.Delete("Chemical Parameters")
            adbSADAFile.TableDefs.Delete("Human Health Indexes")

        ElseIf alSelectedAnalysis = gntCER_ANALYSIS_INDEX Then

            ' The FSERAv5 component removes the ecological setup before the index table is
            ' dropped; Refresh then updates the TableDefs collection.
            lEcoSetup = New FSERAv5.EcologicalRiskSetup()
            With lEcoSetup
                .DeleteEcoSetup(adbSADAFile, True)
            End With

            adbSADAFile.TableDefs.Delete("Ecological Indexes")
            adbSADAFile.TableDefs.Refresh()
        End If


        ' Every analysis except the two risk analyses, General included, is removed by name
        ' through the component. A False status stops the routine before AnalysisTypeTable is
        ' touched.
        If Not (alSelectedAnalysis = gntCER_ANALYSIS_INDEX Or alSelectedAnalysis = gntHHRA_ME_ANALYSIS_INDEX) Then
            '///////////////////////////////////////////////////////////////////
            DeleteAnalysis = New FSERAv5.DeleteAnalysisClass()

            With DeleteAnalysis
                .Delete(adbSADAFile, asAnalysisName, bStatusOk)
            End With

            If bStatusOk = False Then
                MsgBox("Removal of analysis interrupted.")
                Exit Sub
            End If
        End If
        '///////////////////////////////////////////////////////////////////

        Rs = adbSADAFile.OpenRecordset("AnalysisTypeTable")
        ' Seek needs a table-type recordset with the TableIndexer index set; it positions on the
        ' row whose indexer equals the selected analysis.
        Rs.Index = "TableIndexer"
        Rs.Seek("=", alSelectedAnalysis)
        If alSelectedAnalysis = gntHHRA_ME_ANALYSIS_INDEX Or alSelectedAnalysis = gntCER_ANALYSIS_INDEX Then
            Rs.Edit()
            Rs.Fields("Setup").Value = False
            Rs.Update()
        Else
            Rs.Delete()
        End If
        Rs.Close()
        Rs = Nothing


        ' Renumbers the remaining rows so TableIndexer runs from 1 to N without gaps, keeping
        ' their order. Walking back from the last row, it assigns N, then N-1, down to 1. Deleting
        ' indexer 3 from 1, 2, 3, 4, 5 leaves 1, 2, 4, 5, which become 1, 2, 3, 4.
        sCriteria = "Select * from AnalysisTypeTable ORDER BY TableIndexer"
        Rs = adbSADAFile.OpenRecordset(sCriteria)
        lRecordCount = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(Rs)
        Rs.MoveLast()

        For i = 0 To lRecordCount - 1
            Rs.Edit()
            Rs.Fields("TableIndexer").Value = lRecordCount - i
            Rs.Update()
            Rs.MovePrevious()
        Next

        Rs.Close()

    End Sub

    Public Sub ResetCustomAnalysis(ByRef adbSADAFile As DAO.Database, ByRef asOriginalNamesTable As String, ByRef alOriginalNamesIndex As Integer, _
                                   ByRef alOriginalCASIndex As Integer, ByRef asCustomAnalysisName As String, ByRef alCustomNameIndex As Integer, _
                                   ByRef alCustomCASIndex As Integer, ByRef abOk As Boolean)

        Dim lCounter As Integer
        Dim lNamesFieldIndex As Integer
        Dim lCasNumberFieldIndex As Integer
        Dim bContaminantIDIsValid As Boolean
        Dim rs As DAO.Recordset
        Dim sCriteria As String
        Dim lRecordCounter As Integer
        Dim bContaminantIsValid() As Boolean
        Dim lNameIndex As Integer
        Dim sName As String
        Dim sNameOfFieldToMatchContaminantsWith As String
        Dim lNameIDIndex As Integer
        Dim lFoundContaminantTableIndex As Integer
        Dim lContaminantIndexForReordering() As Integer
        Dim bPartialMatches() As Boolean
        Dim lCounterINEW As Integer
        Dim sContaminantNames() As String
        Dim sCasNumbers() As String
        Dim sDefaultName As String
        Dim sASCIIValue As String
        Dim SetupCustomAnalysis As FSERAv5.SetupCustomAnalysis

        SetupCustomAnalysis = New FSERAv5.SetupCustomAnalysisClass()

        SetupCustomAnalysis = Nothing

    End Sub

End Module
