Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module modImportData

    ''' <summary>
    ''' Native grid converter. ConvertESRIASCIIOrFloatGridsToSADAFormat passes the source path in
    ''' the second parameter and the destination path in the third, whatever their declared names
    ''' say. A return of 0 is treated as failure and any other value as success. ReadInExternalModel
    ''' chooses the type code from the extension: 0 for .txt and 1 for .hdr or .flt.
    ''' </summary>
    Private Declare Function GridConvert Lib "gridsada.dll" (ByVal FileType As Integer, ByVal TempOutFile As String, ByVal outShapeFile As String) As Integer
    ''' <summary>
    ''' Native DEM converter, called with the source path, the destination path and a progress flag.
    ''' ConvertDEMToSADAFormat passes a Boolean into the Integer flag, which Option Strict Off
    ''' allows, so True arrives as -1 and False as 0. A return of 0 is treated as failure.
    ''' </summary>
    Private Declare Function Demimport Lib "demdll.dll" (ByVal TempOutFile As String, ByVal outShapeFile As String, ByVal ShowProgress As Integer) As Integer

    ''' <summary>
    ''' Writes the DEM converted into SADA's grid format to asTemporarySADAFormatFile. A result
    ''' code of 0 (failure) raises an error.
    ''' </summary>
    Public Sub ConvertDEMToSADAFormat(ByRef asInputDEMFileWithFullPath As String, ByRef asTemporarySADAFormatFile As String, ByRef abShowDialogue As Boolean)
        ' Description: Converts your Digital Elevation Model to a file format that SADA can read.
        ' Date: Sept 16, 2002

        GotoApplicationDirectory()
        Dim lSuccess As Integer
        ' The native call runs only after GotoApplicationDirectory has set the current directory.
        ' The converted grid is written to asTemporarySADAFormatFile, which ReadInExternalModel
        ' then reads in place of the DEM.
        lSuccess = Demimport(asInputDEMFileWithFullPath, (asTemporarySADAFormatFile), abShowDialogue)
        ' There is no handler in this routine, so the raised error goes to the caller's On Error
        ' handler. In ReadInExternalModel that handler records the error in the local report and
        ' displays it. The grid converter raises the same number, vbObjectError + 1, so only the
        ' Source text tells the two apart.
        If lSuccess = 0 Then Err.Raise(vbObjectError + 1, "ConvertDEMToSADAFormat", "The DEM file could not be converted.")
    End Sub

    ''' <summary>
    ''' Same pattern as the DEM path, but through GridConvert. alFileType reaches the native routine
    ''' unchanged; ReadInExternalModel only calls this with 0 for .txt files or 1 for .hdr and .flt
    ''' files.
    ''' </summary>
    Public Sub ConvertESRIASCIIOrFloatGridsToSADAFormat(ByRef alFileType As Integer, ByRef asInputGridFileWithFullPath As String, ByRef asTemporarySADAFormatFile As String)
        ' Description: Converts your ESRI ASCII Data set  to a file format that SADA can read.
        ' Date: May 17, 2001

        GotoApplicationDirectory()
        Dim lSuccess As Integer
        ' The source grid goes in the second argument and the converted output in the third. The
        ' output is the temporary file that ReadInExternalModel later reads instead of the source.
        lSuccess = GridConvert(alFileType, asInputGridFileWithFullPath, (asTemporarySADAFormatFile))
        ' Raised to the caller's handler, as in ConvertDEMToSADAFormat: same error number,
        ' different Source.
        If lSuccess = 0 Then Err.Raise(vbObjectError + 1, "ConvertESRIASCIIOrFloatGridsToSADAFormat", "The grid file could not be converted.")
    End Sub

    ''' <summary>
    ''' Runs a full grid-model import: read and store the grid, rebuild the layer tables, register
    ''' the model as a new contaminant entry and, unless the import is silent, restart the
    ''' application. A known file name or model name skips the matching dialog. Every failure ends
    ''' at ErrorHandlerEnd, which hands a clone of the local report back through aclsErrorReport and
    ''' displays it; on success the caller's report is left untouched.
    ''' </summary>
    Public Sub ImportExternalModelDialogue(ByRef aclsStoredModelResults As clsStoredModelResults, _
                                           ByRef alVerticalChoice As Integer, _
                                           ByRef aclsSiteBoundaries As clsDataSpatialExtent, _
                                           ByRef acolLayerDesigns As colLayerDesigns, _
                                           ByRef aclsDataQueryTools As clsDataQueryTools, _
                                           ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                                           ByRef acolLegends As colLegends, _
                                           ByVal asLegendKeys(,) As String, _
                                           ByRef alNewDataSubType As Integer, _
                                           ByVal alNewMediaType As Integer, _
                                           ByRef asFileNameIfAlreadyKnown As String, _
                                           ByRef aclsErrorReport As clsErrorReport, _
                                           ByRef asNewModelNameIfAlreadyKnown As String, _
                                           ByRef abSilentImport As Boolean, _
                                           ByRef alSilentSamplingRate As Integer)
        ' Description: This process allows a user to import their own model (user methods)
        'This will include assigning new data sub types to these models. Those new data subtypes reside
        'with user estimates and user probability maps.
        ' Date: Oct 5, 2001
        '  Last Modified: Nov 13, 2002

        Dim bOK As Boolean
        Dim clsErrorReport As clsErrorReport
        ' Supplies the data subtype values that ReadInExternalModel uses to choose the file
        ' filter.
        Dim clsSADAConstants As New clsSADAConstants
        Dim lNewChemicalID As Integer

        ' Each call gets a fresh local report; the caller's report is replaced only on a failure
        ' path.
        clsErrorReport = New clsErrorReport
        On Error GoTo ErrorHandler

        ' The local report is linked to the caller's report under this routine's name before any
        ' work starts, so every exit path below has a prepared report to clone back.
        clsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "ImportExternalModelDialogue")

        UpdateSADAFile(aclsDataQueryTools.SADAFile, Nothing, 0)

        ' The new model takes the next contaminant index: with 7 contaminants it becomes 8.
        ' PrepareSADAFileForImportedModel later raises NumberOfContaminants by one and uses the
        ' new count as its slot index, so both agree on 8 as long as nothing else changes the
        ' count in between.
        lNewChemicalID = aclsDataQueryTools.NumberOfContaminants + 1
        ' The local report is passed in, so conversion, cancel and read errors come back in it.
        ' asNewModelNameIfAlreadyKnown is ByRef all the way down, so a name typed into the naming
        ' form is the name PrepareSADAFileForImportedModel receives below.
        ReadInExternalModel(aclsDataQueryTools.SADAFile, aclsStoredModelResults, lNewChemicalID, acolLayerDesigns, _
                            alVerticalChoice, clsSADAConstants, aclsDataQueryTools.ContaminantNames, _
                            aclsDataQueryTools.ContaminantIsDeleted, asNewModelNameIfAlreadyKnown, _
                            asFileNameIfAlreadyKnown, clsErrorReport, alNewDataSubType, abSilentImport, _
                            alSilentSamplingRate)

        ' Registration happens only when reading produced no error; any ErrorID other than
        ' NoErrors skips straight to ErrorHandlerEnd.
        If clsErrorReport.ErrorID = clsErrorReport.ErrorConstants.NoErrors Then
            ' The two table builders set bOK, but PrepareSADAFileForImportedModel overwrites it,
            ' so only that last result decides success.
            ConstructLayerNamesTable(aclsDataQueryTools.SADAFile, acolLayerDesigns, bOK)
            ConstructLayerDesignTables(aclsDataQueryTools.SADAFile, acolLayerDesigns, bOK)
            ' aclsDataQueryTools.MediaType is an array. Although the parameter is ByVal, elements
            ' the callee writes, such as the new entry's media type, show up in the caller's
            ' array.
            PrepareSADAFileForImportedModel(aclsStoredModelResults, aclsSiteBoundaries, aclsDataQueryTools, acolLayerDesigns, _
                                        aclsDataQueryTools.MediaType, _
                                        aclsAnalysisTypes, _
                                        alNewDataSubType, _
                                        alNewMediaType, asNewModelNameIfAlreadyKnown, _
                                        acolLegends, asLegendKeys, bOK)
            If bOK Then
                If Not abSilentImport Then
                    ' Silent imports skip the restart and return to the caller with the session as
                    ' it is.
                    RestartSADAAfterSuccessfulAdditionOfNewDataType()
                End If
            Else
                ' -1 is the generic failure code these routines use for conditions that are not
                ' runtime errors; user cancels use it too.
                clsErrorReport.ErrorID = -1
                clsErrorReport.ErrorDescription = "Error in PreparingSADAFileForImportedModel"
                GoTo ErrorHandlerEnd
            End If
        Else
            ' The error is already recorded in clsErrorReport. Jumping past ErrorHandler stops
            ' SetMyErrorProperties from replacing it.
            GoTo ErrorHandlerEnd
        End If

        ' On the success path aclsErrorReport is neither replaced nor displayed.
        Exit Sub

ErrorHandler:
        ' Reached only through On Error; it copies the runtime error, for example one from a
        ' failing table builder, into the local report.
        clsErrorReport.SetMyErrorProperties(Err())
ErrorHandlerEnd:
        ' Reached both by runtime errors and by the explicit GoTo jumps. Replacing the ByRef
        ' report with a clone is how the caller learns of the failure.
        aclsErrorReport = clsErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

    ''' <summary>
    ''' Obtains a grid file, converts it to the internal grid format when needed, gets a unique
    ''' model name and stores the grid through CaptureExternalModelAndStoreItInternally. A non-empty
    ''' asFileNameIfAlreadyKnown skips the file dialog, and a non-empty
    ''' asNewName_MightBeAlreadyKnown skips the naming form. A cancel sets ErrorID to -1 with the
    ''' text User canceled; the report is then cloned back and displayed.
    ''' </summary>
    Public Sub ReadInExternalModel(ByRef adbSADAFile As DAO.Database, _
                                   ByRef aclsStoredModelResults As clsStoredModelResults, _
                                   ByRef alNewChemicalID As Integer, _
                                   ByRef acolLayerDesigns As colLayerDesigns, _
                                   ByRef alVerticalChoice As Integer, _
                                   ByRef aclsSADAConstants As clsSADAConstants, _
                                   ByRef asExistingContaminantNames() As String, _
                                   ByRef abExistingContaminantIsReallyDeleted() As Boolean, _
                                   ByRef asNewName_MightBeAlreadyKnown As String, _
                                   ByRef asFileNameIfAlreadyKnown As String, _
                                   ByRef aclsErrorReport As clsErrorReport, _
                                   ByRef alNewDataSubType As Integer, _
                                   ByRef abSilentImport As Boolean, _
                                   ByRef alSilentSamplingRate As Integer)
        ' Description: Reads an externally created grid model and stores it in the SADA file.

        Dim bOK As Boolean
        Dim sFilter As String
        Dim sSpecifiedFileName As String
        Dim sDialog As New OpenFileDialog
        ' Collects cancels and errors from every step; it is cloned into aclsErrorReport at
        ' ErrorHandlerEnd.
        Dim clsErrorReport As New clsErrorReport
        Dim sExtension As String
        Dim lFileType As Integer
        Dim sNewTempName As String

        On Error GoTo ErrorHandler

        clsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "ReadInExternalModel")

        ' An empty known name means the user must pick the file.
        If asFileNameIfAlreadyKnown = "" Then
            With aclsSADAConstants.DataSubTypes
                ' Only the Elevation subtype offers .dem files. USER_HABITAT_ID and StoredModel
                ' offer the three grid formats, and any other subtype opens the dialog with
                ' sFilter unset.
                Select Case alNewDataSubType
                    Case .USER_HABITAT_ID, .StoredModel
                        sFilter = "SADA Standard Grid Format (*.csv)|*.csv" _
                                  & "|Float Grid (*.hdr)|*.hdr" _
                                  & "|ASCII Grid Format(*.txt)|*.txt"

                    Case .Elevation
                        sFilter = "SADA Standard Grid Format (*.csv)|*.csv" _
                                  & "|Float Grid (*.hdr)|*.hdr" _
                                  & "|ASCII Grid Format(*.txt)|*.txt" _
                                  & "|Digital Elevation Model(*.dem)|*.dem"
                End Select
            End With
            ' The default pattern is *.csv, the internal grid format that needs no conversion. bOK
            ' comes back False when the dialog closes without a file.
            Call BrowseDialogBox(aclsSADAConstants.OpenDialogueBox, "*.csv", sSpecifiedFileName, sFilter, bOK, aclsSADAConstants)

            ' A cancel is reported as an error with ID -1 so the caller stops its import chain.
            If Not bOK Then
                clsErrorReport.ErrorID = -1
                clsErrorReport.ErrorDescription = "User canceled"
                GoTo ErrorHandlerEnd
            End If
        Else
            ' A known name is used as given; its extension still decides conversion below.
            sSpecifiedFileName = asFileNameIfAlreadyKnown
        End If

        'Determine the extension of the file based upon last four characters
        sExtension = LCase(VB.Right(sSpecifiedFileName, 4))
        ' -1 matches no Case below, so any other extension, such as .csv, is read directly as an
        ' internal-format grid with no conversion.
        lFileType = -1 'Set to a illogical value

        ' The extension is lowercased first, so "GRID.TXT" yields ".txt" and is converted as
        ' type 0. ".flt" is handed to the converter as type 1, the same as
        ' ".hdr".
        If sExtension = ".hdr" Or sExtension = ".flt" Then lFileType = 1

        If sExtension = ".txt" Then lFileType = 0

        ' Extensions are compared as exactly four lowercase characters, so at most one of these
        ' three tests can match.
        If sExtension = ".dem" Then lFileType = 2

        ' Every conversion writes to this one fixed name in the application directory, replacing
        ' the previous temporary file.
        sNewTempName = SADADirectoryLocation() & "\sdatmpformat.tmp"

        ' Convert any external file that is not in the SADA S format to the SADA format standard
        Select Case lFileType
            Case 0 ' ESRI ascii grid format
                ' Conversion failures are raised, not returned, so a failure here jumps to
                ' ErrorHandler and skips everything after it.
                ConvertESRIASCIIOrFloatGridsToSADAFormat(lFileType, sSpecifiedFileName, sNewTempName)
                ' From here on the converted temporary file is read, not the user's file.
                sSpecifiedFileName = sNewTempName

            Case 1 ' ESRI float grid format
                ConvertESRIASCIIOrFloatGridsToSADAFormat(lFileType, sSpecifiedFileName, sNewTempName)
                sSpecifiedFileName = sNewTempName

            Case 2 ' DEM format
                ' The progress display is shown only for interactive imports; Not abSilentImport
                ' reaches the native routine as -1 or 0.
                ConvertDEMToSADAFormat(sSpecifiedFileName, sNewTempName, Not abSilentImport)
                sSpecifiedFileName = sNewTempName

        End Select

        ' Determine if the user specified a legit name for the new data created or imported data.
        If asNewName_MightBeAlreadyKnown = "" Then
            ' The naming form is created only when no name was supplied.
            Dim newName As New frmNewCreatedOrImportedModelName

            ' The form receives the existing names and their deleted flags to judge uniqueness. It
            ' writes the accepted name into the ByRef parameter, so the callers see it too.
            newName.ShowTheForm(asExistingContaminantNames, _
                        abExistingContaminantIsReallyDeleted, _
                        asNewName_MightBeAlreadyKnown, bOK)

            ' Cancelling the naming form stops before anything is written to the database.
            If Not bOK Then
                clsErrorReport.ErrorID = -1
                clsErrorReport.ErrorDescription = "User canceled"
                GoTo ErrorHandlerEnd
            End If
        End If

        ' End of determination of legit new contaminant name.

        ' Read the file into our model data structure
        Call CaptureExternalModelAndStoreItInternally(adbSADAFile, aclsStoredModelResults, _
                                                    alNewChemicalID, 10, sSpecifiedFileName, _
                                                    acolLayerDesigns, _
                                                    alVerticalChoice, clsErrorReport, _
                                                    asNewName_MightBeAlreadyKnown, abSilentImport, _
                                                    alSilentSamplingRate)

        ' Under Option Strict Off the integer ErrorID is tested as a Boolean, so any nonzero code,
        ' including -1, counts as a failure.
        If clsErrorReport.ErrorID Then GoTo ErrorHandlerEnd

        ' On success aclsErrorReport is left as it was.
        Exit Sub
ErrorHandler:
        ' Runtime errors land here, including those raised by the converter wrappers.
        clsErrorReport.SetMyErrorProperties(Err())
ErrorHandlerEnd:
        ' The clone is handed back and then displayed. ImportExternalModelDialogue tests this
        ' report's ErrorID to decide whether to continue.
        aclsErrorReport = clsErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

    ''' <summary>
    ''' Reads a grid file that is already in the internal format into a grid definition and a value
    ''' array. It then saves the grid through UserRequestedToSaveModelResults under
    ''' asModelResultName, with the given contaminant ID and data subtype. Errors from either step
    ''' are displayed here, and the report is cloned back to the caller.
    ''' </summary>
    Public Sub CaptureExternalModelAndStoreItInternally(ByRef adbSADAFile As DAO.Database, _
                                                        ByRef aclsStoredModelResults As clsStoredModelResults, _
                                                        ByRef alChemicalId As Integer, _
                                                        ByRef alDataSubType As Integer, _
                                                        ByRef asExternalModelFileNameWithFullPath As String, _
                                                        ByRef acolLayerDesigns As colLayerDesigns, _
                                                        ByRef alVerticalOrientation As Integer, _
                                                        ByRef aclsErrorReport As clsErrorReport, _
                                                        ByRef asModelResultName As String, _
                                                        ByRef abSilentImport As Boolean, _
                                                        ByRef alSilentSamplingRate As Integer)
        ' Description: This process takes a model that was created externally to SADA to be used
        '   in conjunction with SADA.

        Dim clsGridDefinition As clsGridDefinition
        ' Filled by ReadExternalModelFile and handed unchanged to the save step, like
        ' clsGridDefinition and asProData.
        Dim adModelResults() As Double
        Dim asProData As String
        Dim clsSADAConstants As New clsSADAConstants

        On Error GoTo ErrorHandler
        Dim clsErrorReport As New clsErrorReport

        clsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "CaptureExternalModelAndStoreItInternally")

        ' The reader works on the global gclsStoredModelResults.SimpleSpatialModelResults, while
        ' the save below goes through aclsStoredModelResults.
        ReadExternalModelFile(asExternalModelFileNameWithFullPath, clsGridDefinition, acolLayerDesigns, adModelResults, _
                               alVerticalOrientation, asModelResultName, gclsStoredModelResults.SimpleSpatialModelResults, _
                               clsErrorReport, asProData, abSilentImport, alSilentSamplingRate)

        ' Saving runs only when reading reported NoErrors.
        If clsErrorReport.ErrorID = clsErrorReport.ErrorConstants.NoErrors Then
            ' False and asProData go to the save routine as its last two arguments. A save error
            ' jumps to ErrorHandlerEnd with the report already filled.
            UserRequestedToSaveModelResults(asModelResultName, adbSADAFile, clsGridDefinition, acolLayerDesigns _
                                            , adModelResults, alChemicalId, aclsStoredModelResults, alDataSubType _
                                            , clsErrorReport, False, asProData)
            If clsErrorReport.ErrorID <> clsErrorReport.ErrorConstants.NoErrors Then GoTo ErrorHandlerEnd
        Else
            GoTo ErrorHandlerEnd
        End If

        ' Releases the constants object; the error path does the same before recording the error.
        clsSADAConstants = Nothing

        Exit Sub

ErrorHandler:
        clsSADAConstants = Nothing
        clsErrorReport.SetMyErrorProperties(Err())
ErrorHandlerEnd:
        ' This routine displays the report first and then clones it back, so the caller receives
        ' the report that was shown.
        clsErrorReport.DisplayErrorMessage()
        ' Return the error report..
        aclsErrorReport = clsErrorReport.Clone()
    End Sub

    ''' <summary>
    ''' Creates a blank user-defined grid model. It asks for a unique name, a grid definition and a
    ''' layer design, and widens the whole-data layer to that design's vertical range. It then
    ''' registers the model through PrepareSADAFileForNewUserCreatedModel and restarts on success.
    ''' abOk is True only when every step succeeded.
    ''' </summary>
    Public Sub CreateUserDefinedModelDialogue(ByRef afrmOwnerForm As Form, _
                                              ByRef alDataSubType As Integer, _
                                              ByRef asContaminantNames() As String, _
                                              ByRef alNumberOfMediaContaminants() As Integer, _
                                              ByRef alMediaTypeContaminantArray(,) As Integer, _
                                              ByRef aclsSiteBoundaries As clsDataSpatialExtent, _
                                              ByRef acolLayerDesigns As colLayerDesigns, _
                                              ByRef aclsDataQueryTools As clsDataQueryTools, _
                                              ByRef alMediaType() As Integer, _
                                              ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                                              ByRef acolLegends As colLegends, _
                                              ByVal asLegendKeys(,) As String, _
                                              ByRef abOk As Boolean)
        ' Description: This module helps create a user defined model that the user can manipulate
        '               by drilling holes or whatever the user wants to do with the information.
        ' Date: Dec 18, 2001
        'Revision:      02-Feb-2004.
        '                   A major overhaul to get closer with the new internal kriging methodology.
        '                   Now do not add more than one new model at a time.

        Dim bOk As Boolean
        Dim sGridDefinition As clsGridDefinition
        Dim clsSADAConstants As New clsSADAConstants
        Dim sNewContaminantName As String
        Dim sLayerDesignToBeUsed As String

        ' Starts False, so a cancelled dialog returns False without further work.
        abOk = False

        ' The new entry always goes under USER_DEFINED_ID; alDataSubType only selects the dialog
        ' title. The grid starts at 50 by 50 unless the user changes it.
        Call GetNewGriddedDataNameAndGridDefinition(asContaminantNames, _
                                                    alNumberOfMediaContaminants, _
                                                    alMediaTypeContaminantArray, _
                                                    aclsSiteBoundaries, _
                                                    acolLayerDesigns, _
                                                    aclsDataQueryTools, _
                                                    clsSADAConstants.USER_DEFINED_ID, _
                                                    sNewContaminantName, _
                                                    sGridDefinition, _
                                                    sLayerDesignToBeUsed, _
                                                    bOk, _
                                                    alDataSubType, _
                                                    clsSADAConstants)

        If bOk Then
            With acolLayerDesigns
                ' The whole-data layer takes its vertical minimum and maximum from the chosen
                ' layer design.
                .UpdateTheEntireDataLayer(acolLayerDesigns(sLayerDesignToBeUsed).Layers.VerticalMinimum, acolLayerDesigns(sLayerDesignToBeUsed).Layers.VerticalMaximum)
            End With

            Call UpdateSADAFile(aclsDataQueryTools.SADAFile, Nothing, 0)

            ' Add the model to the SADA file for ongoing processing
            Call PrepareSADAFileForNewUserCreatedModel(sNewContaminantName, _
                                                               sLayerDesignToBeUsed, _
                                                               sGridDefinition, _
                                                               aclsSiteBoundaries, _
                                                               aclsDataQueryTools, _
                                                               acolLayerDesigns, _
                                                               alMediaType, _
                                                               aclsAnalysisTypes, _
                                                               alDataSubType, _
                                                               acolLegends, _
                                                               asLegendKeys, _
                                                               bOk, False)

            ' The restart follows only a successful registration, and abOk mirrors that result.
            If bOk Then RestartSADAAfterSuccessfulAdditionOfNewDataType()
            abOk = bOk
        End If
    End Sub
    'End of CREATE_USER_DEFINED_MODEL_DIALOGUE.

    Public Sub DealWithErrorsInTheImportDataSet(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                                ByRef aclsSADAConstants As clsSADAConstants, _
                                                ByRef abErrorsAreCorrected As Boolean)
        ' Description: This program takes all the potiential import errors, puts them into a
        '  data viewer where the user may correct them.
        ' Date: Dec 12, 2001

        abErrorsAreCorrected = False

        ' Hands the imported Original Data table to an editor where the user can correct values.
        ' If the editor returns a table, Original Data is rebuilt from it. abErrorsAreCorrected
        ' becomes True only on that path; closing the editor without a result leaves it False and
        ' the table unchanged.
        MsgBox("Errors exist in your data set. This data set will now be loaded into " & _
                    "a data editor where you may make appropriate corrections." & _
                    " However, if there are numerous errors, you will need to close SADA and " & _
                    "fix these errors outside of the import process.")

        Dim lCounter As Integer
        Dim bColumnIsPrimaryDataColumn As Boolean
        Dim bTimeIsIncluded As Boolean

        Dim clsRequirements As colDataRequirements

        ' Builds the requirements the editor checks against and reports whether time data are part
        ' of the set.
        Call CreateADataRequirementsCollectionForCurrentDataSet(aclsDataQueryTools, _
                                                        bTimeIsIncluded, _
                                                        aclsSADAConstants, clsRequirements)

        Dim RS As DAO.Recordset

        Dim lPrimaryDataField As Integer

        ' Opened on the whole table; the editor receives this recordset together with the
        ' database.
        Dim rsDataSet As DAO.Recordset = aclsDataQueryTools.SADAFile.OpenRecordset("Original Data")

        ' Provide user names associated with the original data columns, or,
        ' no names since there are no requirements associated with these columns.
        Dim sSADAColumnNames(rsDataSet.Fields.Count) As String
        ' Columns are numbered from 1, matching the primary-column map, so element 0 of
        ' sSADAColumnNames is never filled.
        For lCounter = 1 To rsDataSet.Fields.Count
            ' Returns whether column lCounter is mapped to a primary role and, if so, which one.
            Call aclsDataQueryTools.ColumnIsAPrimaryDataColumn(lCounter, bColumnIsPrimaryDataColumn, lPrimaryDataField)
            If bColumnIsPrimaryDataColumn Then
                ' Mapped columns show the description of their primary role, so the user sees what
                ' each required column is checked for.
                sSADAColumnNames(lCounter) = aclsSADAConstants.DataManagementConstants.ReturnPrimaryDescriptionGivenPrimaryID(lPrimaryDataField)
            Else
                sSADAColumnNames(lCounter) = ""
            End If
        Next

        ' RS comes back as a recordset on the edited table, or as Nothing when the editor returns
        ' nothing.
        Call InitializeAndShowTheDataEditor( _
                                        rsDataSet, _
                                        aclsDataQueryTools.SADAFile, _
                                        bTimeIsIncluded, clsRequirements, _
                                        RS, "Data set", True, _
                                        aclsDataQueryTools, _
                                        sSADAColumnNames)

        If Not RS Is Nothing Then
            ' The name is read while RS is still open; it is closed next, and only the table name
            ' is needed for the copy.
            Dim sNewTableName As String = RS.Name
            ' Close the recordset
            RS.Close()
            ' Delete the old table
            aclsDataQueryTools.SADAFile.TableDefs.Delete("Original Data")
            ' Refresh makes the deletion visible before a table of the same name is created again.
            aclsDataQueryTools.SADAFile.TableDefs.Refresh()
            ' Create a new structure
            Call CreateTableStructureForImportData(aclsDataQueryTools.SADAFile, "Original Data", aclsDataQueryTools.ColumnNames)
            'Insert all the information from the DataSet into our freshly made table here.
            Dim sSQLStmt As String = "INSERT INTO [Original Data] SELECT * " & "From [" & sNewTableName & "];"
            ' SELECT * pairs columns by name: the editor's table must hold no column that the
            ' structure built from ColumnNames lacks.
            aclsDataQueryTools.SADAFile.Execute(sSQLStmt)
            ' Reached only after the copy ran without a runtime error.
            abErrorsAreCorrected = True
        End If
    End Sub

    ''' <summary>
    ''' First-time import of point sample data. The steps run in a fixed order: choose and analyze
    ''' the file, map the primary columns, count its lines, pick a sampling rate, load rows into
    ''' Original Data, validate them, scan contaminants, collect pointers, build the sample
    ''' database, then rebuild the time, legend, duplicate-option and layer tables. Silent imports
    ''' take the file, column map, sampling rate and table name from the parameters, and stop on any
    ''' validation error. Most failures go to ErrorHandler, which sets abOk False; database changes
    ''' already made stay in place.
    ''' </summary>
    Public Sub ImportDataIntoSADAFileWithNoHardData(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                                        ByRef alNumberOfExistingContaminants As Integer, _
                                                        ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                                                        ByRef acolLayerDesigns As colLayerDesigns, _
                                                        ByRef alVerticalOrientation As Integer, _
                                                        ByRef alOldContaminantsDataTypes() As Integer, _
                                                        ByRef acolLegends As colLegends, _
                                                        ByRef asLegendKeys(,) As String, _
                                                        ByRef abOk As Boolean, _
                                                        ByRef abSilentImport As Boolean, _
                                                        ByRef asSilentSourceFile As String, _
                                                        ByRef alSilentPrimaryDataColumns() As Integer, _
                                                        ByRef alSilentSamplingRate As Integer, _
                                                        ByRef asSilentImportTableName As String)
        ' Description: Pulls Import Data and determines if it's good enough to be used by SADA.
        '
        ' Date: Dec 12, 2001
        ' Revisions: 12-Dec-2001  Added update time line so that the start & end dates
        '                         are accurate and add in the minimum date as one of the time slider moves.

        Dim lNumberOfImportcolumnsNames As Integer   ' The number of column names in my original file
        Dim lNumberOfContaminants As Integer          ' The number of contaminants being added to our grids
        Dim lNumberOfNewSamples As Integer
        Dim lFileType As Integer
        Dim lNumberOfLines As Integer
        Dim lSamplingRate As Integer
        Dim sMyOldFile As String
        Dim sNewtable As String
        Dim bErrorsExist As Boolean
        Dim lNumberOfErrors As Integer
        Dim sDataImportErrorMessages(,) As String
        Dim lColumnCounter As Integer
        Dim bSampleLocationsOverlap() As Boolean
        Dim clsBoundaries As New clsDataSpatialExtent
        Dim lContaminantPointers(,) As Integer
        Dim sImportContaminantNames() As String
        Dim sImportContaminantCASNumbers() As String
        Dim lNonDeletedContaminantCASNumbers() As Integer
        Dim lNonDeletedContaminantMediaTypes() As Integer
        Dim lNonDeletedContaminantPositions() As Integer
        Dim lPermissiblePrimaryDataFields() As Integer
        Dim lSelectedContaminantsGridID() As Integer
        Dim lCounterForContaminantIDs As Integer
        Dim bContaminantMayBeDuplicate() As Boolean
        Dim bContaminantMayBeIncluded() As Boolean
        Dim bContaminantIsIncluded() As Boolean
        Dim bContaminantIsAvailable() As Boolean
        Dim bContaminantIsProtected() As Boolean
        Dim sMsg As String
        Dim msg As String
        Dim sImportColumnNames() As String
        Dim sTimeDataName As String
        Dim sPrimaryDataName As String
        Dim lColumnNameCounter As Integer   ' A generic counter
        Dim lColumnNumberCounter As Integer

        Dim dZMax As Double
        Dim dZMin As Double
        Dim dBottomZ As Double
        Dim dEasting As Double
        Dim dNorthing As Double
        Dim dDeltaDepth As Double
        Dim bMediaPrimaryDataFieldFound As Boolean
        Dim bSuccess As Boolean
        Dim bSamplingIsRequired As Boolean
        Dim clsQueryParameters As clsQueryParameters

        Dim asFilterValue(1) As String
        Dim clsSADAConstants As New clsSADAConstants
        Dim clsDataTypes As New clsDataTypes
        Dim clsDataSubTypes As New clsDataSubTypes
        Dim frmWeAreNowCreatingUtilitySets As New frmCreationProgress
        Dim clsMedia As New clsMediaData

        Dim frmSingleSectionFeedBack As New frmSingleProgress
        Dim frmSamplingRate As New frmModelSamplingChoice

        ' The following parameters are used to determine and, if needed, trim the amount
        ' of sample points the user tries to import to the program. This number represents
        ' the maximum amount of samples SADA can handle.
        Dim lLargestNumberOfSamplesForIndividualImportContaminant As Integer = 25000

        ' Interactive runs use the file dialog; a cancel leaves abOk False and goes to
        ' ErrorHandler.
        If Not abSilentImport Then
            msg = "Comma delimited files (*.csv)|*.csv" _
                    & "|Microsoft Access (*.mdb)|*.mdb" _
                    & "|All Files (*.*)|*.*"
            Call BrowseDialogBox(clsSADAConstants.OpenDialogueBox, _
                                "*.csv", sMyOldFile, msg, abOk, clsSADAConstants)
            If Not abOk Then GoTo ErrorHandler
        Else
            ' Silent runs use the path as given.
            sMyOldFile = asSilentSourceFile
        End If

        ' Returns the file type, the Access table name and the column names indexed 0 to
        ' lNumberOfImportcolumnsNames. abOk False stops the import.
        AnalyzeDataFileUserHasSelected(sMyOldFile, lFileType, sNewtable, abOk, _
                                        clsSADAConstants, _
                                        lNumberOfImportcolumnsNames, sImportColumnNames, abSilentImport, _
                                        asSilentImportTableName)

        If Not abOk Then GoTo ErrorHandler

        aclsDataQueryTools.TotalNumberOfImportcolumns = lNumberOfImportcolumnsNames

        ' Copies indices 0 through the count inclusive, so sImportColumnNames must have the count
        ' as its upper bound.
        For lColumnNameCounter = 0 To lNumberOfImportcolumnsNames
            aclsDataQueryTools.ColumnNames(lColumnNameCounter) = sImportColumnNames(lColumnNameCounter)
        Next

        If abSilentImport Then
            ' In silent mode the caller's map is used both for the query tools and for every later
            ' step, so it must follow the same nine-slot layout as the mapping form's result.
            aclsDataQueryTools.PrimaryDataColumn = alSilentPrimaryDataColumns
            lPermissiblePrimaryDataFields = alSilentPrimaryDataColumns

        Else

            Dim frmHelpFieldMapping As New frmColumnDefinitionsForm2

            ' The mapping form fills the nine-slot map; a cancel returns at once with abOk as the
            ' form set it.
            Call frmHelpFieldMapping.ShowTheForm(lPermissiblePrimaryDataFields, lNumberOfImportcolumnsNames, sImportColumnNames, abOk)
            If Not abOk Then
                Exit Sub
            End If
        End If

        UpdateSADAFile(aclsDataQueryTools.SADAFile, Nothing, 0)

        ' Comma delimited file just checks to be sure that first row found in file
        ' actually has values associated with it, we will not import unless a legit
        ' file is identified here.
        If lFileType = 3 Then
            ' Type 3 is read as a comma-delimited file; the scan counts the lines and checks that
            ' the first row has values.
            ScanCommaDelimitedFile(sMyOldFile, lNumberOfLines, abOk)
        End If

        If lFileType = 1 Then
            ' Type 1 is an Access table, and its scan also gives the line count. Other types are
            ' not scanned, so lNumberOfLines stays 0 and an interactive run keeps every row.
            ScanAccessImportTable(aclsDataQueryTools, sMyOldFile, sNewtable, lNumberOfLines, abOk)
        End If

        If Not abOk Then GoTo ErrorHandler

        If Not abSilentImport Then
            For lColumnCounter = 0 To 8
                ' The silent branch already assigned the whole map, so only the interactive map is
                ' copied slot by slot.
                aclsDataQueryTools.PrimaryDataColumn(lColumnCounter) = lPermissiblePrimaryDataFields(lColumnCounter)
            Next
        End If

        If abSilentImport Then
            ' Silent imports use the supplied rate and skip the size check.
            lSamplingRate = alSilentSamplingRate
        Else
            ' Files with more than 25000 lines need a rate: 60000 lines opens the form, 25000
            ' lines does not.
            If lNumberOfLines > lLargestNumberOfSamplesForIndividualImportContaminant Then
                sMsg = "This file has over " & lLargestNumberOfSamplesForIndividualImportContaminant & " points of information. Choose a sampling rate for your data from below to see how it reduces the information load."
                bSamplingIsRequired = True
                ' The form returns the chosen rate and clears bSamplingIsRequired when the user
                ' accepts one. If the flag comes back True, the import is abandoned.
                Call frmSamplingRate.ShowTheForm(lNumberOfLines, lSamplingRate, bSamplingIsRequired, sMsg)
                If bSamplingIsRequired Then
                    GoTo ErrorHandler
                End If
            Else
                ' A rate of 1 keeps every row.
                lSamplingRate = 1
            End If
        End If

        If abOk Then
            ' Loads the rows, thinned by lSamplingRate, into Original Data, using the column count
            ' stored in the query tools.
            Call ImportExternalInformationIntoARecordset(aclsDataQueryTools.SADAFile, sMyOldFile, sNewtable, aclsDataQueryTools.TotalNumberOfImportcolumns, _
                                                         sImportColumnNames, lFileType, bSuccess, "Original Data", lSamplingRate, abSilentImport)

        Else
            GoTo ErrorHandler
        End If

        ' Check to see if all hard import data is free of errors. If not, let user correct those errors
        ' in the data viewer.
        If Not bSuccess Then GoTo ErrorHandler  ' Insure import process is successful
        ' Validates every mapped primary column of every row. bSuccess False here means the check
        ' was cancelled.
        Call CheckDataValuesInATableAboutToBeImported_ErrorFlagFieldInPlace(aclsDataQueryTools, "Original Data", bErrorsExist, lNumberOfErrors, _
                        clsSADAConstants.DataManagementConstants, sDataImportErrorMessages, bSuccess)

        If Not bSuccess Then GoTo ErrorHandler

        If Not abSilentImport Then
            If bErrorsExist Then
                ' The editor may rebuild Original Data; bSuccess reports whether it did.
                Call DealWithErrorsInTheImportDataSet(aclsDataQueryTools, clsSADAConstants, bSuccess)
                ' We must have bSuccess = True for this file to be imported. If bSuccess
                ' is FALSE, let user correct the problems and reexecute file.
                If Not bSuccess Then
                    MsgBox("Errors have not been corrected. Exiting import process.")
                    GoTo ErrorHandler
                End If
            Else
                ' With no errors, the user sees a read-only snapshot limited to 1000 rows.
                sMsg = "No errors were found in your data set. Here is a snapshot of your data set (up to 1000 records)."
                Dim sSQLAllData As String = "Select * from [Original Data];"
                Dim rsAllData As DAO.Recordset
                rsAllData = aclsDataQueryTools.SADAFile.OpenRecordset(sSQLAllData)

                Dim frmDataView As New frmDataViewer2
                frmDataView.Grid.AllowEdit = False

                Call frmDataView.ShowTheForm(rsAllData, aclsDataQueryTools, 1000, sMsg, bErrorsExist, clsSADAConstants.DataManagementConstants)
                rsAllData.Close()
            End If
        Else
            If bErrorsExist Then
                ' Silent imports cannot open the editor, so any invalid value aborts the import.
                MsgBox("SADA discovered errors in your data set while silently importing the information. Please review data import requirements for SADA.")
                GoTo ErrorHandler
            End If
        End If

        If bSuccess Then
            ' Finds the contaminants in the loaded data and fills their names, CAS numbers,
            ' positions, grid IDs, media data and inclusion flags, all indexed from 1.
            Call ScanTheContaminants(aclsDataQueryTools.SADAFile, clsMedia, lSelectedContaminantsGridID, _
                            lNumberOfImportcolumnsNames, lPermissiblePrimaryDataFields, _
                            lNumberOfContaminants, sImportContaminantNames, lNonDeletedContaminantPositions, sImportContaminantCASNumbers, _
                            bContaminantMayBeDuplicate, lNonDeletedContaminantCASNumbers, lNonDeletedContaminantMediaTypes, _
                            bContaminantMayBeIncluded, bContaminantIsIncluded, bSuccess, bContaminantIsProtected, _
                            bContaminantIsAvailable, abSilentImport)
        Else
            GoTo ErrorHandler
        End If


        ' Pointer collection runs only when the scan succeeded; each later step likewise tests
        ' bSuccess from the step before it.
        If bSuccess Then
            ' Because it differs between files from contaminant to contaminant, I need to put the pointers
            ' in the master spreadsheet so that I have a cross reference.
            Call CollectDataPointers(aclsDataQueryTools.SADAFile, _
                                     lNumberOfContaminants, _
                                     sImportContaminantNames, _
                                     lNumberOfImportcolumnsNames, _
                                     lPermissiblePrimaryDataFields, _
                                     lNumberOfNewSamples, _
                                     lNonDeletedContaminantPositions, _
                                     lContaminantPointers, clsMedia, lSelectedContaminantsGridID, bSuccess)
        Else
            GoTo ErrorHandler
        End If

        ' Building the sample database needs the pointers just collected. New contaminants are
        ' numbered after the existing ones: with 0 existing, the first new one is 1. dZMin and
        ' dZMax come back from this call and set the query bounds below.
        If bSuccess Then
            ' Section here is needed to place each data column in the order that it is expected by SADA.
            Call ConstructSampleDatabase(aclsDataQueryTools.SADAFile, lNumberOfContaminants, lNonDeletedContaminantPositions, lContaminantPointers, lNumberOfImportcolumnsNames, _
                             sImportColumnNames, lPermissiblePrimaryDataFields, dEasting, dNorthing, dDeltaDepth, _
                      dBottomZ, dZMin, dZMax, bMediaPrimaryDataFieldFound, _
                      sImportContaminantNames, sImportContaminantCASNumbers, alNumberOfExistingContaminants + 1, bSuccess)
        Else
            GoTo ErrorHandler
        End If

        ' In case of failure, make it so that you know the section did not func-
        ' tion properly.
        If Not bSuccess Then GoTo ErrorHandler

        ' Copied again after ConstructSampleDatabase, which receives the map and the column names
        ' by reference, so the query tools hold whatever that call left in them.
        For lColumnNumberCounter = 0 To 8
            aclsDataQueryTools.PrimaryDataColumn(lColumnNumberCounter) = lPermissiblePrimaryDataFields(lColumnNumberCounter)
        Next

        aclsDataQueryTools.TotalNumberOfImportcolumns = lNumberOfImportcolumnsNames
        For lColumnNameCounter = 0 To lNumberOfImportcolumnsNames
            aclsDataQueryTools.ColumnNames(lColumnNameCounter) = sImportColumnNames(lColumnNameCounter)
        Next

        ' IF NECESSARY, RE-DIMENSION key SADA PARAMETERS
        aclsDataQueryTools.NumberOfContaminants = aclsDataQueryTools.NumberOfContaminants + lNumberOfContaminants

        ' Query bounds are opened up: no date filter, X and Y from -10^20 to 10^20, and Z limited
        ' to the range of the imported data. Because ^ binds tighter than unary minus, -10 ^ 20 is
        ' -(10^20).
        aclsDataQueryTools.QueryParameters.QueryByDate = False
        aclsDataQueryTools.QueryParameters.StartingDate = ""
        aclsDataQueryTools.QueryParameters.EndingDate = ""
        aclsDataQueryTools.QueryParameters.BeginningX = (-10 ^ 20)
        aclsDataQueryTools.QueryParameters.BeginningY = (-10 ^ 20)
        aclsDataQueryTools.QueryParameters.BeginningZ = dZMin
        aclsDataQueryTools.QueryParameters.EndingX = (10 ^ 20)
        aclsDataQueryTools.QueryParameters.EndingY = (10 ^ 20)
        aclsDataQueryTools.QueryParameters.EndingZ = dZMax

        ' Arrays are cut or grown to indices 0 through lNumberOfContaminants, keeping their
        ' values, before the per-contaminant defaults are set.
        ReDim Preserve sImportContaminantNames(lNumberOfContaminants)
        ReDim Preserve sImportContaminantCASNumbers(lNumberOfContaminants)
        ReDim Preserve lNonDeletedContaminantMediaTypes(lNumberOfContaminants)
        ReDim Preserve lNonDeletedContaminantCASNumbers(lNumberOfContaminants)
        ReDim Preserve bContaminantMayBeIncluded(lNumberOfContaminants)
        ReDim Preserve bContaminantIsIncluded(lNumberOfContaminants)
        ReDim Preserve bContaminantIsProtected(lNumberOfContaminants)
        ReDim Preserve bContaminantIsAvailable(lNumberOfContaminants)
        ' The data-type list grows to cover old plus new entries: with 3 existing and 2 new, it
        ' ends at index 5.
        ReDim Preserve alOldContaminantsDataTypes(alNumberOfExistingContaminants + lNumberOfContaminants)
        ' Each new contaminant gets CAS number 0 and media type 6, and is marked includable,
        ' included, unprotected and available. Its data type is copied from the CAS number just
        ' set, so it is 0. With 3 existing and 2 new, entries 4 and 5 of
        ' alOldContaminantsDataTypes are written.
        For lCounterForContaminantIDs = 1 To lNumberOfContaminants
            lNonDeletedContaminantCASNumbers(lCounterForContaminantIDs) = 0
            lNonDeletedContaminantMediaTypes(lCounterForContaminantIDs) = 6

            alOldContaminantsDataTypes(alNumberOfExistingContaminants + lCounterForContaminantIDs) = lNonDeletedContaminantCASNumbers(lCounterForContaminantIDs)

            bContaminantMayBeIncluded(lCounterForContaminantIDs) = True
            bContaminantIsIncluded(lCounterForContaminantIDs) = True
            bContaminantIsProtected(lCounterForContaminantIDs) = False
            bContaminantIsAvailable(lCounterForContaminantIDs) = True
        Next

        If bSuccess Then
            ' Duplicate tagging runs over the whole data set with the data types just extended. It
            ' can clear abOk, which is tested right after.
            Call IdentifyAndTagDuplicateSamplesForEachContaminant(aclsDataQueryTools, bSampleLocationsOverlap, True, alOldContaminantsDataTypes, abOk, abSilentImport)
        End If

        If Not abOk Then GoTo ErrorHandler
        clsQueryParameters = Nothing

        If bSuccess Then
            ' Rebuilds the table that records which columns play which primary role.
            Call ConstructPrimaryColumnTable(aclsDataQueryTools)
        End If

        ' The progress form counts 13 stages, from 0 to 12; each UpdateTheForm call below moves it
        ' one stage.
        Call frmSingleSectionFeedBack.ShowTheForm("Creating various utility sets...", 0, 12, "Almost done....", False)

        ' Housekeeping has to occur now that an addition of a variety of contaminants is completed.
        If lPermissiblePrimaryDataFields(8) <> -1 Then   ' Only try to calculate the minimum and maximum dates if the user has speci-
            'fied a date/time file.
            Call CalculateMinimumAndMaximumDatesForAllData(aclsDataQueryTools.SADAFile, lPermissiblePrimaryDataFields(8), sTimeDataName, sPrimaryDataName)
        Else
            ' Slot 8 holds the date or time column. Without one, both names stay empty and the
            ' time tables are built from them.
            sTimeDataName = ""
            sPrimaryDataName = ""
        End If

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 1, "Almost done....")
        ' The same two names serve as both the date names and the value names for the time
        ' interval table.
        Call ConstructTimeIntervalTable(aclsDataQueryTools.SADAFile, sTimeDataName, sPrimaryDataName, sTimeDataName, sPrimaryDataName, bSuccess)

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 2, "Almost done....")
        ' Create the RecentDateQueryTable and RecentValueQueryTable.
        asFilterValue(1) = sTimeDataName & " to " & sPrimaryDataName & " (All)"
        ' Only element 1 of the two-element filter is set; element 0 stays unset.
        Call CreateRecentDateQueryTable(aclsDataQueryTools.SADAFile, asFilterValue, bSuccess)

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 3, "Almost done....")
        ' Computes the spatial extent of all data from the mapped columns. clsBoundaries feeds
        ' AddNewlyImportedDataToTheSADAFile and the whole-data layer below.
        Call CalculateMinimumAndMaximumExtentForAllData(aclsDataQueryTools.SADAFile, lPermissiblePrimaryDataFields, clsBoundaries)

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 4, "Almost done....")
        ' Expand for imported legends to include the new contaminants.
        Call ExpandLegendKeysToIncludeNewContaminants(asLegendKeys, lNumberOfContaminants, clsSADAConstants)

        ' ExpandLegendKeysToIncludeNewContaminants has just opened columns for the new entries;
        ' BuildDefaultCollectionOfLegendKeys fills columns existing+1 through existing+new with
        ' defaults.
        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 5, "Almost done....")
        ' Create the new legend keys for the new contaminants.
        Call BuildDefaultCollectionOfLegendKeys(asLegendKeys, clsSADAConstants, alNumberOfExistingContaminants + 1, alNumberOfExistingContaminants + lNumberOfContaminants)

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 6, "Almost done....")
        ' Registers the new contaminants with their names, CAS numbers, grid IDs, media data,
        ' boundaries, default flags and legend keys; the result goes to abOk.
        Call AddNewlyImportedDataToTheSADAFile(sImportContaminantNames _
                                               , sImportContaminantCASNumbers, aclsDataQueryTools.SADAFile _
                                               , aclsAnalysisTypes, _
                                               alNumberOfExistingContaminants, _
                                               lSelectedContaminantsGridID, aclsDataQueryTools.MediaData, _
                                               lNumberOfImportcolumnsNames, _
                                               lPermissiblePrimaryDataFields, False, clsBoundaries, _
                                               lNonDeletedContaminantCASNumbers, lNonDeletedContaminantMediaTypes, _
                                               bContaminantMayBeIncluded, bContaminantIsIncluded, _
                                               bContaminantIsAvailable, bContaminantIsProtected, _
                                               acolLegends, asLegendKeys, abOk)

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 7, "Almost done....")
        ' This inserts duplicate records from query parameter search so that then trends
        ' and other graphs may function.
        If lPermissiblePrimaryDataFields(6) = -1 Then
            ' If no duplicates are needed, fill the Duplicate Samples table with nulls and option set to zero.
            If bSuccess Then
                ' Option 0 is used when primary slot 6 is unmapped.
                Call ConstructDuplicateOptionsTable(aclsDataQueryTools.SADAFile, 0, 0, bSuccess)
            End If
        Else
            If bSuccess Then
                ' Option 1 is used when slot 6 is mapped; both calls pass 0 as the third argument.
                Call ConstructDuplicateOptionsTable(aclsDataQueryTools.SADAFile, 1, 0, bSuccess)
            End If
        End If

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 8, "Almost done....")
        Call UpdateSADAFileTypeTable(aclsDataQueryTools.SADAFile, True)

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 9, "Almost done....")
        With acolLayerDesigns
            ' The whole-data layer takes its vertical range from the extent computed from the
            ' data.
            .UpdateTheEntireDataLayer(clsBoundaries.VerticalMinimum, clsBoundaries.VerticalMaximum)
        End With

        If Not abSilentImport Then
            ' Interactive users are asked before the view switches to the all-data layer design;
            ' silent runs switch without asking.
            If acolLayerDesigns.CurrentLayerDesignName <> clsSADAConstants.LayerConstants.AllLayerName Then
                If MsgBox("To help make sure you can see all your new data, SADA can switch to the " & clsSADAConstants.LayerConstants.AllLayerName & " for you. Would you like to switch?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    acolLayerDesigns.CurrentLayerDesignName = clsSADAConstants.LayerConstants.AllLayerName
                    acolLayerDesigns.LastViewableLayerDesignName = clsSADAConstants.LayerConstants.AllLayerName
                End If
            End If
        Else
            acolLayerDesigns.CurrentLayerDesignName = clsSADAConstants.LayerConstants.AllLayerName
            acolLayerDesigns.LastViewableLayerDesignName = clsSADAConstants.LayerConstants.AllLayerName
        End If

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 10, "")

        ' Layer tables are written after the design choice, so the saved current and last-viewable
        ' names match it. Their bSuccess results are not tested.
        Call ConstructLayerNamesTable(aclsDataQueryTools.SADAFile, acolLayerDesigns, bSuccess)
        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets...", 11, "Almost done....")
        Call ConstructLayerDesignTables(aclsDataQueryTools.SADAFile, acolLayerDesigns, bSuccess)

        Call frmSingleSectionFeedBack.UpdateTheForm("Creating various utility sets (Finished).", 12, "Almost done....")

        frmSingleSectionFeedBack.Hide()

        ' Housekeeping
        clsSADAConstants = Nothing

        ' On success abOk holds the value set by the last step that wrote it,
        ' AddNewlyImportedDataToTheSADAFile.
        Exit Sub
ErrorHandler:
        ' Failure paths jump here: abOk is set False and the cursor is reset to the default, while
        ' database changes already made are kept.
        abOk = False
        frmWeAreNowCreatingUtilitySets.Hide()

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Validates a loaded table against the import requirements. For each record and each of the
    ''' nine primary slots that is mapped, the field value is passed to the requirement object keyed
    ''' by the slot number as text; a null value is passed as an empty string. Each message is
    ''' stored at [record, field] in asErrorMessages, and alNumberOfErrors counts failures. abOk is
    ''' True only when the whole table was scanned; a cancel on the progress form returns with abOk
    ''' False.
    ''' </summary>
    Public Sub CheckDataValuesInATableAboutToBeImported_ErrorFlagFieldInPlace _
                                            (ByRef aclsDataQueryTools As clsDataQueryTools, _
                                          ByRef asTableName As String, _
                                          ByRef abErrorsExist As Boolean, _
                                           ByRef alNumberOfErrors As Integer, _
                                          ByRef aclsDataManagmentConstants As clsDataManagmentConstants, _
                                            ByRef asErrorMessages(,) As String, _
                                          ByRef abOk As Boolean)
        ' Description: Goes through the requirements checklist for all table values.
        '
        ' Inputs: asTableName  -- Name of the table being checked for errors.
        ' Outputs: abErrorsExist   -- A boolean value indicating whether errors do exist.
        '          alNumberOfErrors -- The number of values that do not meet their requirements.
        '          asErrorMessages  -- The error message for each record and column.
        '
        ' Date: July 6, 2000
        '  Last modified: July 12, 2000

        abErrorsExist = False
        alNumberOfErrors = 0
        abOk = False

        Dim lCounter As Integer
        Dim rsCurrentDataSet As DAO.Recordset
        Dim lNumberOfRecords As Integer
        Dim sErrorMessage As String
        Dim lFieldCounter As Integer

        ' Map values are 1-based column numbers while DAO fields are 0-based, hence the -1 below:
        ' a slot mapped to column 3 reads Fields(2).
        Dim alColumnOfFields() As Integer = aclsDataQueryTools.PrimaryDataColumn
        Dim lRecordCounter As Integer

        Dim sOriginalValue As String
        rsCurrentDataSet = aclsDataQueryTools.SADAFile.OpenRecordset(asTableName)

        ' Find out how many records there are.
        lNumberOfRecords = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rsCurrentDataSet)

        ' Rows are sized to the record count and filled from index 1, because lRecordCounter is
        ' raised before use. With 3 records, rows 1 to 3 are filled and row 0 stays empty.
        ReDim asErrorMessages(lNumberOfRecords, rsCurrentDataSet.Fields.Count)

        rsCurrentDataSet.MoveFirst()

        ' Prior to beginning process, give a user information on the process.
        Dim frmSingleProcess As New frmSingleProgress
        Call frmSingleProcess.ShowTheForm("Checking values...", 0, lNumberOfRecords, "Comparing required columns against data format requirements.", False)

        While Not rsCurrentDataSet.EOF  'must be not eof
            lRecordCounter = lRecordCounter + 1
            For lFieldCounter = 0 To 8  ' Screen for 9 possible data fields that we will find in the primary data columns (PDC)
                ' Only look at the ones that are of interest to us.
                If alColumnOfFields(lFieldCounter) <> -1 Then
                    ' Null values are checked as an empty string.
                    If IsDBNull(rsCurrentDataSet.Fields(alColumnOfFields(lFieldCounter) - 1).Value) Then
                        sOriginalValue = ""
                    Else
                        sOriginalValue = rsCurrentDataSet.Fields(alColumnOfFields(lFieldCounter) - 1).Value
                    End If

                    ' Check to see if the value satisfies all requirements for a given field
                    aclsDataQueryTools.DataImportRequirementsCollection(CStr(lFieldCounter)).ValuePassesRequirements(sOriginalValue, sErrorMessage)

                    ' A message is stored for every checked cell, empty when the value passed, so
                    ' only non-empty entries mark errors.
                    asErrorMessages(lRecordCounter, alColumnOfFields(lFieldCounter) - 1) = sErrorMessage
                    If sErrorMessage <> "" Then

                        ' Counts failing cells, not failing records: one record with two bad
                        ' fields adds 2.
                        alNumberOfErrors = alNumberOfErrors + 1
                        abErrorsExist = True

                    End If
                End If
            Next

            rsCurrentDataSet.MoveNext()
            lCounter = lCounter + 1

            ' Every 500 records the progress form is updated, and DoEvents lets its cancel button
            ' be handled.
            If lCounter Mod 500 = 0 Then
                Call frmSingleProcess.UpdateTheForm("Checking values...", lCounter, "Comparing required columns against data format requirements.")
                Application.DoEvents()

                If frmSingleProcess.ProcessWasCanceled Then
                    ' A cancel leaves abOk False, which callers treat as failure and stop.
                    abOk = False
                    rsCurrentDataSet.Close()
                    Exit Sub

                End If
            End If
        End While

        Call frmSingleProcess.UpdateTheForm("Checking values (Finished).", lNumberOfRecords, "Comparing required columns against data format requirements.")

        rsCurrentDataSet.Close()
        frmSingleProcess.Hide()

        abOk = True
    End Sub

    ''' <summary>
    ''' Variant of the check that marks failing records in the table itself: each failing record
    ''' gets -1 in the error flag field, which AddErrorFlagField must already have created.
    ''' asErrorMessages is indexed by slot 0 to 8 and is overwritten record by record, so it ends
    ''' with the last record's messages. With abFindOnlyOneAndQuit True, Exit For skips only the
    ''' remaining slots of that record; the scan still moves on to the next record.
    ''' </summary>
    Public Sub CheckDataValuesInATableAboutToBeImported_ErrorFlagFieldInPlace_OLD _
                                                (ByRef aclsDataQueryTools As clsDataQueryTools, _
                                          ByRef asTableName As String, _
                                          ByRef abErrorsExist As Boolean, _
                                          ByRef aclsDataManagmentConstants As clsDataManagmentConstants, _
                                          ByRef asErrorMessages() As String, _
                                          ByRef abFindOnlyOneAndQuit As Boolean, _
                                          ByRef abOk As Boolean)
        ' Description: Goes through the requirements checklist for all table values and
        '              sets the error flag field of each record that fails a requirement.
        '
        ' Inputs: asTableName  -- Name of the table being checked for errors.
        '         aclsDataManagmentConstants.ErrorFlagField is the field name for the field used to identify errors.
        ' Outputs: abErrorsExist   -- A boolean value indicating whether errors do exist.
        '
        ' Date: July 6, 2000
        '  Last modified: July 12, 2000
        abErrorsExist = False
        abOk = False

        Dim lCounter As Integer
        Dim rsCurrentDataSet As DAO.Recordset
        Dim lNumberOfRecords As Integer
        Dim sErrorMessage As String

        Dim lFieldCounter As Integer
        Dim alColumnOfFields() As Integer = aclsDataQueryTools.PrimaryDataColumn
        Dim sOriginalValue As String

        Dim frmShow As frmSingleProgress

        rsCurrentDataSet = aclsDataQueryTools.SADAFile.OpenRecordset(asTableName)

        ' Find out how many records there are.
        lNumberOfRecords = SureWayOfGettingRecordCountButTheRecordPointerIsPlacedAtTheFirstRecord(rsCurrentDataSet)
        rsCurrentDataSet.MoveFirst()

        ' Prior to beginning process, give a user information on the process.
        frmShow = New frmSingleProgress

        Call frmShow.ShowTheForm("Checking values...", 0, lNumberOfRecords, "Comparing required columns against data format requirements.", False)

        While Not rsCurrentDataSet.EOF  'must be not eof

            For lFieldCounter = 0 To 8  ' Screen for 9 possible data fields that we will find in the primary data columns (PDC)
                ' Only look at the ones that are of interest to us.
                If alColumnOfFields(lFieldCounter) <> -1 Then
                    If IsDBNull(rsCurrentDataSet.Fields(alColumnOfFields(lFieldCounter) - 1).Value) Then
                        sOriginalValue = ""
                    Else
                        sOriginalValue = rsCurrentDataSet.Fields(alColumnOfFields(lFieldCounter) - 1).Value
                    End If

                    ' Check to see if the value satisfies all requirements for a given field
                    aclsDataQueryTools.DataImportRequirementsCollection(CStr(lFieldCounter)).ValuePassesRequirements(sOriginalValue, sErrorMessage)

                    ' The caller's array needs an upper bound of at least 8.
                    asErrorMessages(lFieldCounter) = sErrorMessage
                    If sErrorMessage <> "" Then
                        abErrorsExist = True
                        ' Edit and Update write the flag into the current record before the cursor
                        ' moves on.
                        rsCurrentDataSet.Edit()
                        rsCurrentDataSet.Fields(aclsDataManagmentConstants.ErrorFlagField).Value = -1
                        rsCurrentDataSet.Update()
                        If abFindOnlyOneAndQuit Then Exit For
                    End If
                End If
            Next

            rsCurrentDataSet.MoveNext()
            lCounter = lCounter + 1

            ' Same 500-record progress and cancel check as the main variant.
            If lCounter Mod 500 = 0 Then
                Call frmShow.UpdateTheForm("Checking values...", lCounter, "Comparing required columns against data format requirements.")
                Application.DoEvents()

                If frmShow.ProcessWasCanceled Then
                    abOk = False
                    rsCurrentDataSet.Close()
                    Exit Sub

                End If
            End If
        End While


        Call frmShow.UpdateTheForm("Checking values (Finished).", lNumberOfRecords, "Comparing required columns against data format requirements.")


        rsCurrentDataSet.Close()

        frmShow.Hide()

        abOk = True
    End Sub

    ''' <summary>
    ''' Checks one value against one requirement object; abOk is True exactly when no message came
    ''' back.
    ''' </summary>
    Public Sub CheckImportEntries(ByRef aclsDataRequirements As clsDataRequirementsClass, ByRef asDataEntry As String, ByRef asErrorMessage As String, ByRef abOk As Boolean)
        ' Description: Make Sure that the information entered meets the criteria that are sought by SADA.
        ' Date: November 16, 2000
        ' Revisions: None
        Dim sTempMessage As String

        sTempMessage = "If you have checked the entry and it is valid, check your entire file in a simple text editor to make sure" & " that there are no double quotations ("""") or quotations within a field value (A ""field"" value.)  These are read as delimiters.  Also see Data Requirements in Help."
        ' Cleared first, so a requirement that leaves the message untouched counts as passing.
        asErrorMessage = ""
        abOk = True
        ' Check entry here to see if valid
        aclsDataRequirements.ValuePassesRequirements(asDataEntry, asErrorMessage)

        abOk = (asErrorMessage = "")
    End Sub

    ''' <summary>
    ''' Keeps the legend-key array in step with added contaminants. Each row is a legend slot.
    ''' Within a row, columns 1 to N hold contaminants and the last TotalLegendParameters columns
    ''' form a parameter block, so adding contaminants shifts that block right and leaves a gap,
    ''' which BuildDefaultCollectionOfLegendKeys then fills. A count of 0 leaves an existing array
    ''' untouched.
    ''' </summary>
    Public Sub ExpandLegendKeysToIncludeNewContaminants(ByRef asLegendKeys(,) As String, ByRef alNumberOfNewContaminants As Integer, ByRef aclsSADAConstants As clsSADAConstants)

        ' This code ensures we maintain the legend keys
        ' throughout the entire process as we add new data to SADA.
        Dim lMedia As Integer
        Dim lContaminant As Integer

        If asLegendKeys Is Nothing Then
            ' A missing array is created with room for the new contaminants plus the parameter
            ' block; nothing needs shifting.
            ReDim asLegendKeys(aclsSADAConstants.SADAMaxiumPossibleLegends, aclsSADAConstants.LegendParameterConstants.TotalLegendParameters + alNumberOfNewContaminants)
        Else
            If alNumberOfNewContaminants > 0 Then
                Dim lNumberOfContaminants As Integer
                ' Upper bound of the second dimension, which is the current last column.
                lNumberOfContaminants = asLegendKeys.GetUpperBound(1)
                ReDim Preserve asLegendKeys(aclsSADAConstants.SADAMaxiumPossibleLegends, lNumberOfContaminants + alNumberOfNewContaminants)
                ' Worked case: with TotalLegendParameters 5 and a last column of 8, there are 3
                ' contaminant columns, so lOldContaminantStart is 3 and the block is columns 4 to
                ' 8.
                Dim lOldContaminantStart As Integer = lNumberOfContaminants - aclsSADAConstants.LegendParameterConstants.TotalLegendParameters

                For lMedia = 1 To aclsSADAConstants.SADAMaxiumPossibleLegends
                    ' Copies from the right end backward, so no source column is overwritten
                    ' before it is read. Adding 2 to the case above moves columns 8 to 4 into 10
                    ' to 6; columns 4 and 5 keep stale copies until the caller fills them for
                    ' contaminants 4 and 5. Rows start at 1, so row 0 is not shifted.
                    For lContaminant = lNumberOfContaminants + alNumberOfNewContaminants To lOldContaminantStart + alNumberOfNewContaminants + 1 Step -1
                        asLegendKeys(lMedia, lContaminant) = asLegendKeys(lMedia, lContaminant - alNumberOfNewContaminants)
                    Next

                Next
            End If
        End If


    End Sub

    ''' <summary>
    ''' Merges a second data file into a project that already holds data. The user matches new
    ''' columns to existing ones, and missing primary roles are supplied as added columns with
    ''' default values. The file is then loaded, validated and matched against existing
    ''' contaminants, and AppendNewDataToSampleDataBase combines old and new samples. Selected Data
    ''' is rebuilt, and only unmatched contaminants are registered as new entries. Failures exit at
    ''' once, and changes already made stay in place.
    ''' </summary>
    Public Sub ImportDataOverExistingData(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                                        ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                                                        ByRef acolLayerDesigns As colLayerDesigns, _
                                                        ByRef alVerticalOrientation As Integer, _
                                                        ByRef acolLegends As colLegends, _
                                                        ByRef asLegendKeys(,) As String, _
                                                        ByRef abOk As Boolean, _
                                                        ByRef abSilentImport As Boolean, _
                                                        ByRef asSilentImportTableName As String)
        ' Description:  Allows one to import data from a database to a SADA
        '                   file in which there are already data sets.
        ' Date: Dec 12, 2001

        Dim lCounter As Integer
        Dim bSamplingIsRequired As Boolean
        Dim bOldColumnIsMatched() As Boolean
        Dim bSampleLocationsOverlap() As Boolean
        Dim bContaminantIsProtected() As Boolean
        Dim bContaminantIsAvailable() As Boolean
        Dim bErrorsExist As Boolean
        Dim bContaminantMayBeDuplicate() As Boolean
        Dim bPrimaryColumnsWereChanged As Boolean
        Dim bNewContaminantIsProtected() As Boolean
        Dim bNewContaminantIsAvailable() As Boolean
        Dim bNewContaminantMayBeIncluded() As Boolean
        Dim bNewContaminantIsIncluded() As Boolean
        Dim bOk As Boolean
        Dim bContaminantMayBeIncluded() As Boolean
        Dim bContaminantIsIncluded() As Boolean
        Dim clsBoundaries As clsDataSpatialExtent
        Dim clsNewMediaData As clsMediaData
        Dim clsQueryParameters As clsQueryParameters
        Dim frmFields As frmFieldMatching
        Dim frmDataView As frmDataViewer2

        Dim lUserChoice As Integer
        Dim lNewContaminantGridIDs() As Integer
        Dim lColumnMatch() As Integer
        Dim lContaminantPointers(,) As Integer
        Dim lNonDeletedContaminantMediaTypes() As Integer
        Dim lNonDeletedContaminantCASNumbers() As Integer
        Dim lDetectionFlagOption As Integer
        Dim lFileType As Integer
        Dim lNewNumberOfContaminants As Integer
        Dim lNumberOfSelectedDataColumns As Integer
        Dim lNewToOldColumn() As Integer
        Dim lNumberOfNewSamples As Integer
        Dim lSelectedContaminantsGridID() As Integer
        Dim lNumberOfNewContaminantsThatWillBeAdded As Integer
        Dim lNewContaminantMediaTypes() As Integer
        Dim lNewDataTypes() As Integer
        Dim lNewPrimaryDataColumns() As Integer
        Dim lMatchedContaminants() As Integer
        Dim lNumberOfOldContaminants As Integer
        Dim lNumberOfContaminants As Integer
        Dim lNumberOfErrors As Integer
        Dim lNumberOfLines As Integer
        Dim lNumberOfExistingContaminantsThatExist As Integer
        Dim lNumberOfNonDeletedContaminants As Integer
        Dim lNonDeletedContaminantPositions() As Integer
        Dim lLargestNumberOfSamplesForIndividualImportContaminant As Integer
        Dim lOldPrimaryDataColumns() As Integer
        Dim lOldNumberOfImportColumns As Integer
        Dim lSamplingRate As Integer
        Dim lNumberOfImportcolumnsNames As Integer
        Dim lExistingContaminantPositions() As Integer
        Dim rsAllData As DAO.Recordset
        Dim sNewContaminantCASNumbers() As String
        Dim sNewContaminantNames() As String
        Dim sImportContaminantCASNumbers() As String
        Dim sImportContaminantNames() As String
        Dim sDataImportErrorMessages(,) As String
        Dim sNewFieldName As String
        Dim sMyOldFile As String
        Dim sFilter As String
        Dim sNewColumnNames() As String
        Dim sNewtable As String
        Dim sMsg As String
        Dim sImportColumnNames() As String
        Dim sOldImportColumnNames() As String
        Dim asStrQuery(1) As String

        Dim frmShow As New frmCreationProgress
        Dim clsSADAConstants As New clsSADAConstants
        ' A separate query-tools object describes the incoming file and shares only the database
        ' with aclsDataQueryTools, so validation and the editor see the new file's columns and
        ' map.
        Dim clsDataQueryTools As New clsDataQueryTools
        Dim clsDataTypes As New clsDataTypes
        Dim clsDataSubTypes As New clsDataSubTypes
        Dim frmSamplingRate As New frmModelSamplingChoice

        Dim sSQLAllData As String
        Dim sSQLStmt As String
        Dim sExistingCASNumbers() As String
        Dim sExistingContaminantNames() As String
        Dim rsTempDataSet As DAO.Recordset
        Dim tdfTempTable As DAO.TableDef
        Dim bContaminantIsNew As Boolean
        Dim clsTempDataQueryTools As clsDataQueryTools
        Dim lExistingMediaTypes() As Integer
        Dim lTempPositions() As Integer

        sFilter = "Comma delimited files (*.csv)|*.csv" _
                  & "|Microsoft Access (*.mdb)|*.mdb" _
                  & "|All Files (*.*)|*.*"

        ' Identify the file that the user wants to import.
        Call BrowseDialogBox(clsSADAConstants.OpenDialogueBox, "*.csv", sMyOldFile, sFilter, abOk, clsSADAConstants)
        ' The file is always chosen through the dialog here, even when abSilentImport is set.
        If Not abOk Then
            Exit Sub
        End If

        AnalyzeDataFileUserHasSelected(sMyOldFile, lFileType, sNewtable, abOk, _
                                        clsSADAConstants, _
                                        lNumberOfImportcolumnsNames, sImportColumnNames, abSilentImport, _
                                        asSilentImportTableName)

        If Not abOk Then
            Exit Sub
        End If

        ' Collect the information on the data that already exists.
        lNumberOfOldContaminants = aclsDataQueryTools.NumberOfContaminants
        ' The existing column names and primary map are captured before anything changes, because
        ' the merge below pairs them with the new file's layout.
        aclsDataQueryTools.ReturnColumnNamesAsAnArray(sOldImportColumnNames)
        aclsDataQueryTools.ReturnPrimaryColumnIDsAsArray(lOldPrimaryDataColumns)
        ' Existing column count; the loops below over existing columns run from 1 to this value.
        lOldNumberOfImportColumns = aclsDataQueryTools.TotalNumberOfImportcolumns

        ' Match the columns of the new file against the existing columns.
        Call MatchOldNamesToNewNames(sOldImportColumnNames, sImportColumnNames, lColumnMatch, bOk)
        ' One flag per existing column, indexed from 1.
        ReDim bOldColumnIsMatched(aclsDataQueryTools.TotalNumberOfImportcolumns)

        frmFields = New frmFieldMatching
        ' Loops until the column matching is accepted. lColumnMatch is indexed by existing column
        ' and holds the matched new column, or 0 when there is no match.
        Do
            Call frmFields.ShowTheForm(sImportColumnNames, sOldImportColumnNames, lColumnMatch, bOldColumnIsMatched, abOk)
            If Not abOk Then
                Exit Sub
            End If

            ' Rebuilt on every pass, so each attempt starts from the latest matching.
            ReDim lNewPrimaryDataColumns(8)
            For lCounter = 0 To 8
                If lOldPrimaryDataColumns(lCounter) <> -1 Then
                    ' An existing primary column left unmatched is marked -1, so the new map gets
                    ' -1 for that role. For example, if old slot 4 is column 3 and lColumnMatch(3)
                    ' is 0, new slot 4 becomes -1.
                    If lColumnMatch(lOldPrimaryDataColumns(lCounter)) = 0 Then lColumnMatch(lOldPrimaryDataColumns(lCounter)) = -1
                    lNewPrimaryDataColumns(lCounter) = lColumnMatch(lOldPrimaryDataColumns(lCounter))
                Else
                    lNewPrimaryDataColumns(lCounter) = -1
                End If
            Next

            ' Compares the two maps and returns the user's choice: 1 reopens the matching form, 2
            ' abandons the import, and any other value goes on to the name check. It also gives
            ' the detection-flag option used to fill SADADetect below.
            Call CompareAndResolvePrimaryColumnFields(lOldPrimaryDataColumns, sOldImportColumnNames, lNewPrimaryDataColumns, lDetectionFlagOption, bPrimaryColumnsWereChanged, lUserChoice)

            If lUserChoice = 1 Then
                For lCounter = 1 To lOldNumberOfImportColumns
                    ' The -1 markers are turned back to 0 before the form is shown again, so they
                    ' do not look like real matches.
                    If lColumnMatch(lCounter) = -1 Then lColumnMatch(lCounter) = 0
                Next
            Else
                If lUserChoice = 2 Then
                    abOk = False
                    Exit Sub
                End If

                ' A choice of 1 from the name check also reopens the matching form; any other
                ' value leaves the loop.
                Call CheckNewImportColumnNames(sOldImportColumnNames, sImportColumnNames, lColumnMatch, lUserChoice)
                If lUserChoice <> 1 Then Exit Do

                For lCounter = 1 To lOldNumberOfImportColumns
                    If lColumnMatch(lCounter) = -1 Then lColumnMatch(lCounter) = 0
                Next
            End If
        Loop

        If lUserChoice = 2 Then
            abOk = False
            Exit Sub
        End If

        ' Only choice 0 goes on; any other value falls through to the end without importing.
        If lUserChoice = 0 Then
            clsDataQueryTools.TotalNumberOfImportcolumns = lNumberOfImportcolumnsNames
            For lCounter = 0 To lNumberOfImportcolumnsNames
                clsDataQueryTools.ColumnNames(lCounter) = sImportColumnNames(lCounter)
            Next
            For lCounter = 0 To 8
                clsDataQueryTools.PrimaryDataColumn(lCounter) = lNewPrimaryDataColumns(lCounter)
            Next
            ' Shares the database with the main query tools.
            clsDataQueryTools.SADAFile = aclsDataQueryTools.SADAFile

            Call UpdateSADAFile(aclsDataQueryTools.SADAFile, Nothing, 0)

            ' Same scans as in the first-time import: type 3 is read as a comma-delimited file and
            ' type 1 as an Access table.
            If lFileType = 3 Then ScanCommaDelimitedFile(sMyOldFile, lNumberOfLines, abOk)
            If lFileType = 1 Then ScanAccessImportTable(clsDataQueryTools, sMyOldFile, sNewtable, lNumberOfLines, abOk)
            If Not abOk Then
                Exit Sub
            End If

            ' Trim the file if it is too large.
            lLargestNumberOfSamplesForIndividualImportContaminant = 25000
            ' Same limit as in the first-time import: more than 25000 lines needs a sampling rate,
            ' and the import stops if none is accepted. This check runs for silent imports too.
            If lNumberOfLines > lLargestNumberOfSamplesForIndividualImportContaminant Then
                sMsg = "This file has over " & lLargestNumberOfSamplesForIndividualImportContaminant & " points of information. Choose a sampling rate for your data from below to see how it reduces the information load."
                bSamplingIsRequired = True
                Call frmSamplingRate.ShowTheForm(lNumberOfLines, lSamplingRate, bSamplingIsRequired, sMsg)
                If bSamplingIsRequired Then
                    abOk = False
                    Exit Sub
                End If
            Else
                lSamplingRate = 1
            End If

            If abOk Then
                ' Rows go into Temporary Original Data, so the file can be reshaped before it
                ' becomes Original Data.
                Call ImportExternalInformationIntoARecordset(clsDataQueryTools.SADAFile, sMyOldFile, sNewtable, lNumberOfImportcolumnsNames, _
                                                             sImportColumnNames, lFileType, abOk, "Temporary Original Data", lSamplingRate, abSilentImport)
            End If
            If Not abOk Then
                Exit Sub
            End If

            tdfTempTable = aclsDataQueryTools.SADAFile.TableDefs("Temporary Original Data")
            ' TableIndexer is dropped from the temporary table, index first and then the field, so
            ' SELECT * below carries no TableIndexer values into Original Data.
            tdfTempTable.Indexes.Delete("TableIndexer")
            tdfTempTable.Indexes.Refresh()
            tdfTempTable.Fields.Delete("TableIndexer")
            tdfTempTable.Fields.Refresh()

            ' Add the primary columns that the existing data has but the new data lacks.
            If lNewPrimaryDataColumns(4) = -1 Then
                ' A new file with no slot-4 column gets SADADepth, filled with 0. It becomes the
                ' last column, number N+1 (a file with 12 columns gets column 13), and is mapped
                ' to slot 4. The existing slot-4 column is matched to it so the merge pairs them.
                sNewFieldName = "SADADepth"
                Call AddATextFieldToATable(sImportColumnNames, tdfTempTable, sNewFieldName)
                lNumberOfImportcolumnsNames = lNumberOfImportcolumnsNames + 1
                ReDim Preserve sImportColumnNames(lNumberOfImportcolumnsNames)
                sImportColumnNames(lNumberOfImportcolumnsNames) = sNewFieldName
                lNewPrimaryDataColumns(4) = lNumberOfImportcolumnsNames
                rsTempDataSet = aclsDataQueryTools.SADAFile.OpenRecordset("Temporary Original Data")
                rsTempDataSet.MoveFirst()
                While Not rsTempDataSet.EOF
                    rsTempDataSet.Edit()
                    rsTempDataSet.Fields(sNewFieldName).Value = 0
                    rsTempDataSet.Update()
                    rsTempDataSet.MoveNext()
                End While
                rsTempDataSet.Close()
                lColumnMatch(lOldPrimaryDataColumns(4)) = lNumberOfImportcolumnsNames
            End If

            If lNewPrimaryDataColumns(7) = -1 Then
                ' Same pattern for slot 7, with SADAMedia filled with the text Basic. Slots 4 and
                ' 7 are added whenever the new file lacks them.
                sNewFieldName = "SADAMedia"
                Call AddATextFieldToATable(sImportColumnNames, tdfTempTable, sNewFieldName)
                lNumberOfImportcolumnsNames = lNumberOfImportcolumnsNames + 1
                ReDim Preserve sImportColumnNames(lNumberOfImportcolumnsNames)
                sImportColumnNames(lNumberOfImportcolumnsNames) = sNewFieldName
                lNewPrimaryDataColumns(7) = lNumberOfImportcolumnsNames
                rsTempDataSet = aclsDataQueryTools.SADAFile.OpenRecordset("Temporary Original Data")
                rsTempDataSet.MoveFirst()
                While Not rsTempDataSet.EOF
                    rsTempDataSet.Edit()
                    rsTempDataSet.Fields(sNewFieldName).Value = "Basic"
                    rsTempDataSet.Update()
                    rsTempDataSet.MoveNext()
                End While
                rsTempDataSet.Close()
                lColumnMatch(lOldPrimaryDataColumns(7)) = lNumberOfImportcolumnsNames
            End If

            If lNewPrimaryDataColumns(1) = -1 And Not lOldPrimaryDataColumns(1) = -1 Then
                ' SADACAS, filled with the text 0, is added for slot 1 only when the existing data
                ' has a slot-1 column.
                sNewFieldName = "SADACAS"
                Call AddATextFieldToATable(sImportColumnNames, tdfTempTable, sNewFieldName)
                lNumberOfImportcolumnsNames = lNumberOfImportcolumnsNames + 1
                ReDim Preserve sImportColumnNames(lNumberOfImportcolumnsNames)
                sImportColumnNames(lNumberOfImportcolumnsNames) = sNewFieldName
                lNewPrimaryDataColumns(1) = lNumberOfImportcolumnsNames
                rsTempDataSet = aclsDataQueryTools.SADAFile.OpenRecordset("Temporary Original Data")
                rsTempDataSet.MoveFirst()
                While Not rsTempDataSet.EOF
                    rsTempDataSet.Edit()
                    rsTempDataSet.Fields(sNewFieldName).Value = "0"
                    rsTempDataSet.Update()
                    rsTempDataSet.MoveNext()
                End While
                rsTempDataSet.Close()
                lColumnMatch(lOldPrimaryDataColumns(1)) = lNumberOfImportcolumnsNames
            End If

            If lNewPrimaryDataColumns(6) = -1 And Not lOldPrimaryDataColumns(6) = -1 Then
                ' SADADetect is added for slot 6 only when the existing data has one. The
                ' detection option decides the fill: 3 writes 0, 2 writes 1, and any other value
                ' leaves the field empty.
                sNewFieldName = "SADADetect"
                Call AddATextFieldToATable(sImportColumnNames, tdfTempTable, sNewFieldName)
                lNumberOfImportcolumnsNames = lNumberOfImportcolumnsNames + 1
                ReDim Preserve sImportColumnNames(lNumberOfImportcolumnsNames)
                sImportColumnNames(lNumberOfImportcolumnsNames) = sNewFieldName
                lNewPrimaryDataColumns(6) = lNumberOfImportcolumnsNames
                rsTempDataSet = aclsDataQueryTools.SADAFile.OpenRecordset("Temporary Original Data")
                rsTempDataSet.MoveFirst()
                While Not rsTempDataSet.EOF
                    rsTempDataSet.Edit()
                    If lDetectionFlagOption = 3 Then rsTempDataSet.Fields(sNewFieldName).Value = 0
                    If lDetectionFlagOption = 2 Then rsTempDataSet.Fields(sNewFieldName).Value = 1
                    rsTempDataSet.Update()
                    rsTempDataSet.MoveNext()
                End While
                rsTempDataSet.Close()
                lColumnMatch(lOldPrimaryDataColumns(6)) = lNumberOfImportcolumnsNames
            End If

            ' The temporary query tools are brought up to date with the added columns before the
            ' table is built from them.
            clsDataQueryTools.TotalNumberOfImportcolumns = lNumberOfImportcolumnsNames
            For lCounter = 0 To lNumberOfImportcolumnsNames
                clsDataQueryTools.ColumnNames(lCounter) = sImportColumnNames(lCounter)
            Next
            For lCounter = 0 To 8
                clsDataQueryTools.PrimaryDataColumn(lCounter) = lNewPrimaryDataColumns(lCounter)
            Next

            ' Move the temporary table into a freshly made Original Data table.
            Call CreateTableStructureForImportData(clsDataQueryTools.SADAFile, "Original Data", sImportColumnNames)
            ' SELECT * pairs columns by name; the AutoNumber TableIndexer, which the temporary
            ' table no longer has, numbers the rows.
            sSQLStmt = "Insert into [Original Data] Select * from [Temporary Original Data]"
            ' Copies the reshaped rows into the Original Data structure just created from
            ' sImportColumnNames.
            aclsDataQueryTools.SADAFile.Execute(sSQLStmt)
            ' The temporary table is dropped once its rows are copied.
            aclsDataQueryTools.SADAFile.TableDefs.Delete("Temporary Original Data")
            aclsDataQueryTools.SADAFile.TableDefs.Refresh()

            ' Check to see if all import data is free of errors. If not, let user correct those errors
            ' in the data viewer.
            Call CheckDataValuesInATableAboutToBeImported_ErrorFlagFieldInPlace(clsDataQueryTools, "Original Data", bErrorsExist, lNumberOfErrors, _
                            clsSADAConstants.DataManagementConstants, sDataImportErrorMessages, bOk)
            ' A cancelled check aborts the merge.
            If Not bOk Then
                abOk = False
                Exit Sub
            End If

            If bErrorsExist Then
                ' Uses the temporary query tools, so the editor works against the new file's
                ' column map.
                Call DealWithErrorsInTheImportDataSet(clsDataQueryTools, clsSADAConstants, bOk)
                If Not bOk Then
                    MsgBox("Errors have not been corrected. Exiting import process.")
                    abOk = False
                    Exit Sub
                End If
            Else
                sMsg = "No errors were found in your data set. Here is a snapshot of your data set (up to 1000 records)."
                sSQLAllData = "Select * from [Original Data];"
                rsAllData = clsDataQueryTools.SADAFile.OpenRecordset(sSQLAllData)
                frmDataView = New frmDataViewer2
                frmDataView.Grid.AllowEdit = False
                Call frmDataView.ShowTheForm(rsAllData, clsDataQueryTools, 1000, sMsg, bErrorsExist, clsSADAConstants.DataManagementConstants)
                rsAllData.Close()
            End If

            clsNewMediaData = New clsMediaData
            If abOk Then
                ' Scans the new rows with the new file's map and fills a media data object of its
                ' own.
                Call ScanTheContaminants(aclsDataQueryTools.SADAFile, clsNewMediaData, lSelectedContaminantsGridID, _
                                lNumberOfImportcolumnsNames, lNewPrimaryDataColumns, _
                                lNumberOfContaminants, sImportContaminantNames, lNonDeletedContaminantPositions, sImportContaminantCASNumbers, _
                                bContaminantMayBeDuplicate, lNonDeletedContaminantCASNumbers, lNonDeletedContaminantMediaTypes, _
                                bContaminantMayBeIncluded, bContaminantIsIncluded, abOk, bContaminantIsProtected, _
                                bContaminantIsAvailable, abSilentImport)
            End If
            If Not abOk Then
                Exit Sub
            End If

            ' Trimmed to indices 0 through the number of contaminants found.
            ReDim Preserve sImportContaminantNames(lNumberOfContaminants)
            ReDim Preserve sImportContaminantCASNumbers(lNumberOfContaminants)

            ' Collect the existing contaminants that are not deleted.
            lNumberOfExistingContaminantsThatExist = 0
            ' Existing contaminants that are not deleted are compacted into 1-based arrays, each
            ' remembering its original position. With 4 existing and number 2 deleted, the
            ' positions are 1, 3 and 4.
            For lCounter = 1 To aclsDataQueryTools.NumberOfContaminants
                If Not aclsDataQueryTools.ContaminantIsDeleted(lCounter) Then
                    lNumberOfNonDeletedContaminants = lNumberOfNonDeletedContaminants + 1
                    ReDim Preserve sExistingContaminantNames(lNumberOfNonDeletedContaminants)
                    ReDim Preserve sExistingCASNumbers(lNumberOfNonDeletedContaminants)
                    ReDim Preserve lExistingMediaTypes(lNumberOfNonDeletedContaminants)
                    ReDim Preserve lExistingContaminantPositions(lNumberOfNonDeletedContaminants)
                    sExistingContaminantNames(lNumberOfNonDeletedContaminants) = aclsDataQueryTools.ContaminantNames(lCounter)
                    sExistingCASNumbers(lNumberOfNonDeletedContaminants) = aclsDataQueryTools.CASNumbers(lCounter)
                    lExistingMediaTypes(lNumberOfNonDeletedContaminants) = aclsDataQueryTools.MediaType(lCounter)
                    lExistingContaminantPositions(lNumberOfNonDeletedContaminants) = lCounter
                End If
            Next

            Call DetermineMediaAvailability(lSelectedContaminantsGridID, clsNewMediaData)

            ' Match the new contaminants to the existing ones.
            If lNumberOfNonDeletedContaminants > 0 Then
                ' CAS numbers take part only if both the old and the new map have slot 1.
                ' lMatchedContaminants comes back indexed by new contaminant, holding a 1-based
                ' index into the compacted list, or 0 for no match.
                Call TryToMatchNewContaminantsToOldContaminants(sExistingContaminantNames, Not lOldPrimaryDataColumns(1) = -1, _
                                                                sExistingCASNumbers, lExistingMediaTypes, aclsDataQueryTools.MediaData, _
                                                                sImportContaminantNames, Not lNewPrimaryDataColumns(1) = -1, _
                                                                sImportContaminantCASNumbers, lSelectedContaminantsGridID, clsNewMediaData, _
                                                                lMatchedContaminants, abOk)
                If Not abOk Then
                    Exit Sub
                End If

                ' Compacted indices become original positions: in the case above, a match of 2
                ' becomes position 3. A 0 stays 0, because element 0 of
                ' lExistingContaminantPositions is never written.
                If Not lMatchedContaminants Is Nothing Then
                    ReDim lTempPositions(lMatchedContaminants.GetUpperBound(0))
                    For lCounter = 1 To lMatchedContaminants.GetUpperBound(0)
                        lTempPositions(lCounter) = lExistingContaminantPositions(lMatchedContaminants(lCounter))
                    Next
                    lMatchedContaminants = lTempPositions
                End If
            Else
                ' With no existing contaminants, every new contaminant is left unmatched with 0.
                ReDim lMatchedContaminants(lNumberOfContaminants)
            End If

            ' Collects pointers per new contaminant, using the new column map and media data.
            Call CollectDataPointers(aclsDataQueryTools.SADAFile, _
                                     lNumberOfContaminants, _
                                     sImportContaminantNames, _
                                     lNumberOfImportcolumnsNames, _
                                     lNewPrimaryDataColumns, _
                                     lNumberOfNewSamples, _
                                     lNonDeletedContaminantPositions, _
                                     lContaminantPointers, clsNewMediaData, lSelectedContaminantsGridID, abOk)
            If Not abOk Then
                Exit Sub
            End If

            ' Inverts the match into new column to existing column: lColumnMatch(2) = 5 gives
            ' lNewToOldColumn(5) = 2, and new columns without a match stay 0.
            ReDim lNewToOldColumn(lNumberOfImportcolumnsNames)
            For lCounter = 1 To lOldNumberOfImportColumns
                If lColumnMatch(lCounter) <> -1 Then lNewToOldColumn(lColumnMatch(lCounter)) = lCounter
            Next

            If abOk Then
                ' Combines old and new samples using the column inversion and the contaminant
                ' matches. It returns the merged column names and the new contaminant total.
                ' Temporary Selected Data, which is read below, must exist after this call.
                Call AppendNewDataToSampleDataBase(aclsDataQueryTools.SADAFile, sOldImportColumnNames, sImportColumnNames, lNewToOldColumn, _
                                                   lOldPrimaryDataColumns, lMatchedContaminants, aclsDataQueryTools.ContaminantIsIncluded, _
                                                   lNonDeletedContaminantPositions, lContaminantPointers, lNumberOfOldContaminants, lNewNumberOfContaminants, _
                                                   sNewColumnNames, bOk)
                If Not bOk Then
                    abOk = False
                    Exit Sub
                End If
            End If

            ' Rebuild the Selected Data table from the merged data.
            lNumberOfSelectedDataColumns = UBound(sNewColumnNames, 1)
            ' Selected Data is dropped and rebuilt with the merged names, laid out by the existing
            ' primary map.
            aclsDataQueryTools.SADAFile.TableDefs.Delete("Selected Data")
            Call ConstructSampleDatabaseStructure(aclsDataQueryTools.SADAFile, lNumberOfSelectedDataColumns, lOldPrimaryDataColumns, sNewColumnNames, "Selected Data", "", "")

            ' A medium counts as available after the merge if it was available in either the old
            ' or the new data.
            For lCounter = 1 To clsMediaTypes.NumberOfMediaTypes
                clsNewMediaData.MediaIsAvailable(lCounter) = clsNewMediaData.MediaIsAvailable(lCounter) Or aclsDataQueryTools.MediaData.MediaIsAvailable(lCounter)
            Next

            ' Fills the rebuilt table, after which the temporary table is dropped.
            sSQLStmt = "Insert into [Selected Data] Select * from [Temporary Selected Data]"
            aclsDataQueryTools.SADAFile.Execute(sSQLStmt)
            aclsDataQueryTools.SADAFile.TableDefs.Delete("Temporary Selected Data")

            ' We need to set the query parameters spatial extent for SADA to the imported point domain so
            ' SADA will be able to run surface maps on the new points.
            clsBoundaries = New clsDataSpatialExtent
            ' The extent uses the existing map, matching the layout of the rebuilt table.
            Call CalculateMinimumAndMaximumExtentForAllData(aclsDataQueryTools.SADAFile, lOldPrimaryDataColumns, clsBoundaries)

            ' Same query reset as in the first-time import, with Z taken from the merged extent.
            aclsDataQueryTools.QueryParameters.QueryByDate = False
            aclsDataQueryTools.QueryParameters.StartingDate = ""
            aclsDataQueryTools.QueryParameters.EndingDate = ""
            aclsDataQueryTools.QueryParameters.BeginningX = (-10 ^ 20)
            aclsDataQueryTools.QueryParameters.BeginningY = (-10 ^ 20)
            aclsDataQueryTools.QueryParameters.BeginningZ = clsBoundaries.VerticalMinimum
            aclsDataQueryTools.QueryParameters.EndingX = (10 ^ 20)
            aclsDataQueryTools.QueryParameters.EndingY = (10 ^ 20)
            aclsDataQueryTools.QueryParameters.EndingZ = clsBoundaries.VerticalMaximum

            ' One overlap flag per contaminant in the merged total.
            ReDim bSampleLocationsOverlap(lNewNumberOfContaminants)
            clsTempDataQueryTools = New clsDataQueryTools
            ' The shared query tools now describe the merged data: the contaminant total, column
            ' names from index 1 and the combined media data.
            aclsDataQueryTools.NumberOfContaminants = lNewNumberOfContaminants
            aclsDataQueryTools.TotalNumberOfImportcolumns = sNewColumnNames.GetUpperBound(0)
            For lCounter = 1 To sNewColumnNames.GetUpperBound(0)
                aclsDataQueryTools.ColumnNames(lCounter) = sNewColumnNames(lCounter)
            Next
            aclsDataQueryTools.MediaData = clsNewMediaData
            clsQueryParameters = Nothing

            ' Collect the contaminants that did not match an existing contaminant.
            lNumberOfNewContaminantsThatWillBeAdded = 0
            ' Unmatched contaminants are collected as new entries with data type 0, media type 6
            ' and default flags, and DataTypes grows to match. Importing 3 contaminants with
            ' matches 2, 0, 0 into 4 existing ones adds 2 entries and writes DataTypes(5) and
            ' DataTypes(6).
            For lCounter = 1 To lNumberOfContaminants
                bContaminantIsNew = False
                If lNumberOfNonDeletedContaminants = 0 Then
                    bContaminantIsNew = True
                Else
                    If lMatchedContaminants(lCounter) = 0 Then bContaminantIsNew = True
                End If

                If bContaminantIsNew Then
                    lNumberOfNewContaminantsThatWillBeAdded = lNumberOfNewContaminantsThatWillBeAdded + 1
                    ReDim Preserve sNewContaminantCASNumbers(lNumberOfNewContaminantsThatWillBeAdded)
                    ReDim Preserve sNewContaminantNames(lNumberOfNewContaminantsThatWillBeAdded)
                    ReDim Preserve lNewContaminantGridIDs(lNumberOfNewContaminantsThatWillBeAdded)
                    ReDim Preserve lNewDataTypes(lNumberOfNewContaminantsThatWillBeAdded)
                    ReDim Preserve lNewContaminantMediaTypes(lNumberOfNewContaminantsThatWillBeAdded)
                    ReDim Preserve aclsDataQueryTools.DataTypes(lNumberOfOldContaminants + lNumberOfNewContaminantsThatWillBeAdded)
                    ReDim Preserve bNewContaminantMayBeIncluded(lNumberOfNewContaminantsThatWillBeAdded)
                    ReDim Preserve bNewContaminantIsIncluded(lNumberOfNewContaminantsThatWillBeAdded)
                    ReDim Preserve bNewContaminantIsProtected(lNumberOfNewContaminantsThatWillBeAdded)
                    ReDim Preserve bNewContaminantIsAvailable(lNumberOfNewContaminantsThatWillBeAdded)
                    sNewContaminantCASNumbers(lNumberOfNewContaminantsThatWillBeAdded) = sImportContaminantCASNumbers(lCounter)
                    sNewContaminantNames(lNumberOfNewContaminantsThatWillBeAdded) = sImportContaminantNames(lCounter)
                    lNewContaminantGridIDs(lNumberOfNewContaminantsThatWillBeAdded) = lSelectedContaminantsGridID(lCounter)
                    lNewDataTypes(lNumberOfNewContaminantsThatWillBeAdded) = 0
                    lNewContaminantMediaTypes(lNumberOfNewContaminantsThatWillBeAdded) = 6
                    bNewContaminantMayBeIncluded(lNumberOfNewContaminantsThatWillBeAdded) = True
                    bNewContaminantIsIncluded(lNumberOfNewContaminantsThatWillBeAdded) = True
                    bNewContaminantIsProtected(lNumberOfNewContaminantsThatWillBeAdded) = False
                    bNewContaminantIsAvailable(lNumberOfNewContaminantsThatWillBeAdded) = True
                    aclsDataQueryTools.DataTypes(lNumberOfOldContaminants + lNumberOfNewContaminantsThatWillBeAdded) = lNewDataTypes(lNumberOfNewContaminantsThatWillBeAdded)
                End If
            Next

            ' Duplicate tagging runs over the merged data with the updated data types.
            Call IdentifyAndTagDuplicateSamplesForEachContaminant(aclsDataQueryTools, bSampleLocationsOverlap, False, aclsDataQueryTools.DataTypes, bOk, abSilentImport)

            ' Legend keys need to be set up correctly for the new contaminants.
            Call ExpandLegendKeysToIncludeNewContaminants(asLegendKeys, lNumberOfNewContaminantsThatWillBeAdded, clsSADAConstants)
            ' Legend keys are shifted, then filled for old+1 through old+added.
            Call BuildDefaultCollectionOfLegendKeys(asLegendKeys, clsSADAConstants, lNumberOfOldContaminants + 1, lNumberOfOldContaminants + lNumberOfNewContaminantsThatWillBeAdded)

            ' Only the unmatched contaminants are passed in for registration.
            Call AddNewlyImportedDataToTheSADAFile(sNewContaminantNames, _
                                               sNewContaminantCASNumbers, _
                                               aclsDataQueryTools.SADAFile, _
                                               aclsAnalysisTypes, _
                                               lNumberOfOldContaminants, _
                                               lNewContaminantGridIDs, _
                                               aclsDataQueryTools.MediaData, _
                                               lNumberOfImportcolumnsNames, _
                                               lOldPrimaryDataColumns, _
                                               False, _
                                               clsBoundaries, _
                                               lNewDataTypes, _
                                               lNewContaminantMediaTypes, _
                                               bNewContaminantMayBeIncluded, _
                                               bNewContaminantIsIncluded, _
                                               bNewContaminantIsAvailable, _
                                               bNewContaminantIsProtected, _
                                               acolLegends, _
                                               asLegendKeys, abOk)

            ' The whole-data layer spans the merged vertical range.
            Call acolLayerDesigns.UpdateTheEntireDataLayer(clsBoundaries.VerticalMinimum, clsBoundaries.VerticalMaximum)

            ' Make sure that the layer you are seeing when you add new data is the all data layer.
            If acolLayerDesigns.CurrentLayerDesignName <> clsSADAConstants.LayerConstants.AllLayerName Then
                ' This importer always asks; there is no silent branch here.
                If MsgBox("To help make sure you can see all your new data, SADA can switch to the " & clsSADAConstants.LayerConstants.AllLayerName & " for you. Would you like to switch?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    acolLayerDesigns.CurrentLayerDesignName = clsSADAConstants.LayerConstants.AllLayerName
                    acolLayerDesigns.LastViewableLayerDesignName = clsSADAConstants.LayerConstants.AllLayerName
                End If
            End If

            ' Layer tables are saved after the possible switch; their results are not tested.
            Call ConstructLayerNamesTable(aclsDataQueryTools.SADAFile, acolLayerDesigns, bOk)
            Call ConstructLayerDesignTables(aclsDataQueryTools.SADAFile, acolLayerDesigns, bOk)
        End If

        clsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Gives every record of a table an error flag of 0. The field is removed if present, added
    ''' again as a double column and then set record by record. abOK is True only when all records
    ''' were written. An empty table makes MoveFirst fail, which lands in ErrorHandler2 and returns
    ''' False.
    ''' </summary>
    Public Sub AddErrorFlagField(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                        ByRef aclsSADAConstants As clsSADAConstants, _
                                        ByRef asTableName As String, _
                                        ByRef asCurrentColumnNames() As String, _
                                        ByRef abOK As Boolean)
        ' Description: Add the Error Flag to the Specific table.
        ' Date: Dec 11, 2001
        ' Revision: 11-Dec-2001  Upon closing the recordset, it must set abOk to False.

        On Error GoTo ErrorHandler

        ' Remove the error flag if it exists first, then, add it.
        Call RemoveErrorFlagField(aclsDataQueryTools, aclsSADAConstants, _
                                  asTableName, abOK)

        ' Removal fails only when the table is missing, and then nothing is added.
        If Not abOK Then Exit Sub


        Dim tempTable As DAO.TableDef = aclsDataQueryTools.SADAFile.TableDefs(asTableName)
        Call AddADoubleFieldToATable(asCurrentColumnNames, tempTable, aclsSADAConstants.DataManagementConstants.ErrorFlagField)

        Dim rsDataSet As DAO.Recordset = aclsDataQueryTools.SADAFile.OpenRecordset(asTableName)
        ' Ensure no error code is returned after adding the error flag field
        On Error GoTo ErrorHandler2

        ' From here on, errors go to ErrorHandler2, which closes the open recordset first.
        rsDataSet.MoveFirst()
        While Not rsDataSet.EOF
            rsDataSet.Edit()
            rsDataSet.Fields(aclsSADAConstants.DataManagementConstants.ErrorFlagField).Value = 0  ' No error at this time
            rsDataSet.Update()
            rsDataSet.MoveNext()
        End While

        rsDataSet.Close()

        abOK = True


        Exit Sub

ErrorHandler:
        abOK = False
        Exit Sub

ErrorHandler2:
        rsDataSet.Close()
        abOK = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Drops the error flag field if it is there. A missing table sends the lookup to
    ''' ErrorHandlerEnd with abOK False. Once the table is found, Resume Next ignores a failed
    ''' delete, so an absent field still gives True.
    ''' </summary>
    Public Sub RemoveErrorFlagField(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                            ByRef aclsSADAConstants As clsSADAConstants, _
                                            ByRef asTableName As String, _
                                            ByRef abOK As Boolean)
        ' Description: Remove the Error Flag from the Specific table.
        ' Date: Dec 11, 2001

        abOK = False


        On Error GoTo ErrorHandlerEnd
        Dim tempTable As DAO.TableDef = aclsDataQueryTools.SADAFile.TableDefs(asTableName)

        On Error Resume Next
        tempTable.Fields.Delete(aclsSADAConstants.DataManagementConstants.ErrorFlagField)

        abOK = True

        Exit Sub
ErrorHandlerEnd:
        Exit Sub
    End Sub


    ''' <summary>
    ''' Shows the naming form, which returns the name, grid definition, layer design and cancel flag
    ''' through the ByRef parameters. The form is then unloaded and disposed, so each call starts
    ''' with a new one.
    ''' </summary>
    Public Sub GetAUserDefinedModelName(ByRef asName As String, _
                                       ByRef aclsDataExtent As clsDataSpatialExtent, _
                                       ByRef aclsGridDefinition As clsGridDefinition, _
                                       ByRef acolLayerDesigns As colLayerDesigns, _
                                       ByRef asLayerDesignToBeUsed As String, _
                                       ByRef abCanceled As Boolean, _
                                       ByRef asTitle As String)

        Dim newNameForm As New frmCreateUserDefinedModel

        newNameForm.ShowTheForm(asName, aclsGridDefinition, _
                                acolLayerDesigns, aclsDataExtent, _
                                asLayerDesignToBeUsed, abCanceled, asTitle)

        newNameForm.UnloadTheForm()

        newNameForm.Dispose()

    End Sub

    ''' <summary>
    ''' Registers a blank user-defined grid as a new contaminant entry. A copy of the chosen layer
    ''' design is stored under a timestamped name as a hidden, partially editable design, and the
    ''' layer tables are rebuilt to include it. A default model of the requested subtype is built
    ''' and listed in the models manager table. The contaminant count, media type, media
    ''' availability and query extent are updated before AddNewlyCreatedUserModelToTheSADAFile
    ''' stores the model. Object and array parameters are ByVal, but the objects and array elements
    ''' the caller holds are still changed.
    ''' </summary>
    Public Sub PrepareSADAFileForNewUserCreatedModel(ByVal asNewContaminantName As String, _
                                                                   ByVal asLayerDesignToBeUsed As String, _
                                                                   ByVal aclsGridDefinition As clsGridDefinition, _
                                                                   ByVal aclsSiteBoundaries As clsDataSpatialExtent, _
                                                                   ByVal aclsDataQueryTools As clsDataQueryTools, _
                                                                   ByVal acolLayerDesigns As colLayerDesigns, _
                                                                   ByVal alMediaType() As Integer, _
                                                                   ByVal aclsAnalysisTypes As clsAnalysisTypes, _
                                                                   ByVal alNewGriddedDataSubType As Integer, _
                                                                   ByVal acolLegends As colLegends, _
                                                                   ByVal asLegendKeys(,) As String, _
                                                                   ByRef abOk As Boolean, _
                                                                   ByVal abUseTheInformationIGot As Boolean, _
                                                                   Optional ByRef alAttributeIndexes() As Integer = Nothing, _
                                                                   Optional ByRef adAttributeValues() As Double = Nothing)
        ' Description: Prepare the SADA file for a new model to be added to the information base.
        ' Created: Jan 02, 2002
        ' Revisions: 02-Feb-2004. I am escaping the Dem model here because of the new set
        '                               of base requirements that are in place.

        Dim bTempBoolean As Boolean
        Dim clsLayerDesign As clsLayerDesign
        Dim clsSADAConstants As New clsSADAConstants

        Dim sModelName As String

        ' If a runtime error occurs, the handler is reached with abOk still False, and steps done
        ' before the error stay in place.
        abOk = False
        On Error GoTo ErrorHandler
        Dim clsStandardUserGridModel As clsStandardUserGridModel
        ' Make sure that the timestamp name is valid for a time interval.
        sModelName = "User Defined " & AValidLayerTimeStampName()

        ' Cloned so the user's design keeps its own name and settings.
        clsLayerDesign = acolLayerDesigns(asLayerDesignToBeUsed).Clone
        clsLayerDesign.Name = sModelName
        clsLayerDesign.Editable = False
        clsLayerDesign.PartiallyEditable = True
        clsLayerDesign.HideFromList = True
        clsLayerDesign.Caption = "User Defined: " & acolLayerDesigns(asLayerDesignToBeUsed).Name
        ' Added before the tables are rebuilt, so the rebuilt tables include the new design.
        acolLayerDesigns.Add(clsLayerDesign)

        clsStandardUserGridModel = New clsStandardUserGridModel
        ' Create information in the SADA file associated with a user defined model.
        ' Create the structure for a user defined model that the user can build to on the basis
        ' of drilling or other surveying work. This is compatible with the GRID structure
        ' now available to SADA.
        ' Update the user defined models manager table and information first...
        With aclsDataQueryTools
            ' Table results land in bTempBoolean and are not tested.
            Call ConstructLayerDesignTables(.SADAFile, acolLayerDesigns, bTempBoolean)
            Call ConstructLayerNamesTable(.SADAFile, acolLayerDesigns, bTempBoolean)
        End With

        With clsStandardUserGridModel
            ' The model takes index count+1, the same value NumberOfContaminants reaches at the
            ' increment below: with 5 entries the model is 6.
            .ConstructADefaultInformationSet(alNewGriddedDataSubType, _
                                            asNewContaminantName, _
                                             aclsGridDefinition, _
                                            clsLayerDesign, _
                                             abOk, _
                                             aclsDataQueryTools.NumberOfContaminants + 1, _
                                             abUseTheInformationIGot, _
                                             alAttributeIndexes, _
                                             adAttributeValues)
            .UpdateUserDefinedModelsManagerTable _
                                    (aclsDataQueryTools.SADAFile, bTempBoolean)
        End With

        ' Worked case continued: the count becomes 6, alMediaType(6) is set to USER_DEFINED_ID,
        ' and 5 is passed on as the previous count.
        aclsDataQueryTools.NumberOfContaminants = aclsDataQueryTools.NumberOfContaminants + 1

        alMediaType(aclsDataQueryTools.NumberOfContaminants) = clsSADAConstants.USER_DEFINED_ID
        aclsDataQueryTools.MediaData.MediaIsAvailable(clsSADAConstants.USER_DEFINED_ID) = True

        ' After a model or new data is added to SADA, reset the query parameters to their "no holds barred positions"
        ' Otherwise, modeling may be severely restricted on subsequent times SADA is initialized.
        With aclsDataQueryTools
            Call SetQueryParametersSpatialExtent(.QueryParameters)
        End With


        ' Add the newly created user defined model to the SADA file.
        ' Call the pathway that adds new models to the internal SADA database.
        With aclsDataQueryTools
            Call AddNewlyCreatedUserModelToTheSADAFile(clsStandardUserGridModel, _
                                         .SADAFile, _
                                         aclsAnalysisTypes, _
                                         .NumberOfContaminants - 1, _
                                         .MediaData, _
                                         alMediaType, aclsSiteBoundaries, _
                                         acolLegends, asLegendKeys, _
                                         bTempBoolean)

        End With

        abOk = True

        Exit Sub
ErrorHandler:

    End Sub

    ''' <summary>
    ''' Same registration as PrepareSADAFileForNewUserCreatedModel, but for an imported grid and
    ''' without making a layer design. The tables are rebuilt, the count goes up by one, the new
    ''' slot gets alNewMediaType and that medium is flagged available, the query extent is reset,
    ''' and AddNewlyImportedModelToTheSADAFile stores the model. abOk stays False if a runtime error
    ''' occurs on the way.
    ''' </summary>
    Public Sub PrepareSADAFileForImportedModel(ByVal aclsStoredModelResults As clsStoredModelResults, _
                                                    ByVal aclsSiteBoundaries As clsDataSpatialExtent, _
                                                    ByVal aclsDataQueryTools As clsDataQueryTools, _
                                                    ByVal acolLayerDesigns As colLayerDesigns, _
                                                    ByVal alMediaType() As Integer, _
                                                    ByVal aclsAnalysisTypes As clsAnalysisTypes, _
                                                    ByVal alNewGriddedDataSubType As Integer, _
                                                    ByVal alNewMediaType As Integer, _
                                                    ByVal asNewName As String, _
                                                    ByVal acolLegends As colLegends, _
                                                    ByVal asLegendKeys(,) As String, _
                                                    ByRef abOk As Boolean)
        ' Description: Prepare the SADA file for a new model to be added to the information base.
        ' Created: Jan 02, 2002

        Dim bTempBoolean As Boolean
        Dim clsSADAConstants As New clsSADAConstants

        abOk = False
        On Error GoTo ErrorHandler


        With aclsDataQueryTools
            Call ConstructLayerDesignTables(.SADAFile, acolLayerDesigns, bTempBoolean)
            Call ConstructLayerNamesTable(.SADAFile, acolLayerDesigns, bTempBoolean)
        End With

        ' With 7 entries before, the count becomes 8, alMediaType(8) gets alNewMediaType, and 8
        ' and 7 are passed below as the new and previous counts. This matches the ID that
        ' ImportExternalModelDialogue computed earlier.
        aclsDataQueryTools.NumberOfContaminants = aclsDataQueryTools.NumberOfContaminants + 1

        alMediaType(aclsDataQueryTools.NumberOfContaminants) = alNewMediaType
        aclsDataQueryTools.MediaData.MediaIsAvailable(alNewMediaType) = True


        ' After a model or new data is added to SADA, reset the query parameters to their "no holds barred positions"
        ' Otherwise, modeling may be severely restricted on subsequent times SADA is initialized.
        With aclsDataQueryTools
            Call SetQueryParametersSpatialExtent(.QueryParameters)
        End With


        ' Add the newly imported model to the SADA file.
        ' Call the pathway that adds new models to the internal SADA database.
        With aclsDataQueryTools
            ' Receives the new name, analysis types, site boundaries, legends, and the media type
            ' and subtype of the imported grid.
            Call AddNewlyImportedModelToTheSADAFile(aclsStoredModelResults, .SADAFile, _
                                                    .NumberOfContaminants, _
                                                    asNewName, _
                                                     aclsAnalysisTypes, _
                                                     .NumberOfContaminants - 1, .MediaData, _
                                                     alMediaType, _
                                                     aclsSiteBoundaries, acolLegends, asLegendKeys, bTempBoolean, _
                                                     alNewMediaType, alNewGriddedDataSubType)
        End With

        abOk = True

        Exit Sub
ErrorHandler:

    End Sub

    ''' <summary>
    ''' Collects the name, grid definition and layer design for a new user-defined grid. The grid
    ''' starts at 50 by 50, and the form title follows the data subtype; any other subtype leaves
    ''' the title unset. The form reopens until the name is not already used for the target media
    ''' type or the user cancels. abOk is True only when the user did not cancel.
    ''' </summary>
    Public Sub GetNewGriddedDataNameAndGridDefinition(ByRef asContaminantNames() As String, _
                                                        ByRef alNumberOfMediaContaminants() As Integer, _
                                                        ByRef alMediaTypeContaminantArray(,) As Integer, _
                                                        ByRef aclsSiteBoundaries As clsDataSpatialExtent, _
                                                        ByRef acolLayerDesigns As colLayerDesigns, _
                                                        ByRef aclsDataQueryTools As clsDataQueryTools, _
                                                        ByRef alMediaIdForNewContaminant As Integer, _
                                                        ByRef asNewContaminantName As String, _
                                                        ByRef aclsGridDefinition As clsGridDefinition, _
                                                        ByRef asLayerDesignToBeUsed As String, _
                                                        ByRef abOk As Boolean, _
                                                        ByRef alDataSubtype As Integer, _
                                                        ByRef aclsSADAConstants As clsSADAConstants)
        ' Description: Get the grid definition for the new contaminants and read it in.
        Dim bCanceled As Boolean
        Dim sTitle As String

        abOk = False


        On Error GoTo ErrorHandler

        aclsGridDefinition = New clsGridDefinition

        With aclsGridDefinition
            .NumberOfX = 50
            .NumberOfY = 50
        End With

        With aclsSADAConstants.DataSubTypes
            Select Case alDataSubtype
                Case .USER_BAYESIASN_ID
                    sTitle = "Geobayesian prior"
                Case .USER_HABITAT_ID
                    sTitle = "Habitat quality"
                Case .USER_ESTIMATES_ID
                    sTitle = "User estimates map"
                Case .USER_PROBABILITY_ID
                    sTitle = "User probability map"
            End Select
        End With

        Do
            ' The ByRef variables carry the previous entries back into the form on each pass.
            Call GetAUserDefinedModelName(asNewContaminantName, aclsSiteBoundaries, aclsGridDefinition, acolLayerDesigns, asLayerDesignToBeUsed, bCanceled, sTitle)

            If bCanceled Then Exit Do

            ' Uniqueness is judged only within alMediaIdForNewContaminant, using that media type's
            ' contaminant count, the media-to-contaminant table and the deleted flags.
            If Not ContaminantNameAlreadyExistsForThisMediaType(alMediaIdForNewContaminant, asNewContaminantName, asContaminantNames, alNumberOfMediaContaminants(alMediaIdForNewContaminant), alMediaTypeContaminantArray, aclsDataQueryTools.ContaminantIsDeleted) Then Exit Do

            ' On a duplicate name, the user is told and the loop goes back to the form.
            MsgBox("The name " & asNewContaminantName & " already exists for the data type " & aclsDataQueryTools.MediaData(alMediaIdForNewContaminant) & ".")
        Loop

        abOk = Not bCanceled

        Exit Sub
ErrorHandler:
        abOk = False
    End Sub


    Public Sub AddStandardProbabilityData(ByRef aclsSiteBoundaries As clsDataSpatialExtent, _
                                                                ByRef asContaminantNames() As String, _
                                                                ByRef alNumberOfMediaContaminants() As Integer, _
                                                                ByRef alMediaTypeContaminantArray(,) As Integer, _
                                                                ByRef aclsDataQueryTools As clsDataQueryTools, _
                                                                ByRef acolLayerDesigns As colLayerDesigns, _
                                                                ByRef alMediaType() As Integer, _
                                                                ByRef abHasUserDefinedAlphaAndBetaValues As Boolean, _
                                                                ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                                                                ByRef alSoftDataSupportIndexes() As Integer, _
                                                                ByRef abContaminantMayBeIncluded() As Boolean, _
                                                                ByRef abContaminantIsIncluded() As Boolean, _
                                                                ByRef alBackGroundMatch() As Integer, _
                                                                ByRef alDataType() As Integer, _
                                                                ByRef alDataSubType() As Integer, _
                                                                ByRef acolGeospatialParameters As colGeospatialParameters, _
                                                                ByRef alNumberOfIncludedContaminants() As Integer, _
                                                                ByRef abOk As Boolean)

        ' Description: Add Standard Probability data, Anisotropic, Gaussian, and BayesianAND MODEL under
        '              certain conditions.
        ' Date: April 11, 2002

    End Sub

    ''' <summary>
    ''' Prepares a data file for import. CheckDataFileFormat sets the file type. An Access file in
    ''' interactive mode lets the user pick a table; otherwise asSilentImportTableName is used as
    ''' given. The column names are then loaded and their headers checked, and each step runs only
    ''' if the previous one left abOk True.
    ''' </summary>
    Public Sub AnalyzeDataFileUserHasSelected(ByRef asFilename As String, _
                                        ByRef alFileType As Integer, _
                                        ByRef asImportTableName As String, _
                                        ByRef abOk As Boolean, _
                                        ByRef aclsSADAConstants As clsSADAConstants, _
                                        ByRef alTotalNumberOfImportColumns As Integer, _
                                        ByRef asImportColumnNames() As String, _
                                        ByRef abSilentImport As Boolean, _
                                        ByRef asSilentImportTableName As String)
        ' Date: Dec 12, 2001
        ' This routine initializes some needed parameters for file import.

        Call CheckDataFileFormat(asFilename, alFileType, abOk)
        If Not abOk Then Exit Sub



        If (alFileType = aclsSADAConstants.Access) And (Not abSilentImport) Then
            Call LetUserPickATableFromADatabase(asFilename, asImportTableName, abOk)
        Else
            asImportTableName = asSilentImportTableName
        End If

        If Not abOk Then Exit Sub

        Call LoadImportColumnNames(asFilename, alFileType, asImportTableName, alTotalNumberOfImportColumns, asImportColumnNames, abOk)

        ' Check to see if column names are really valid
        If abOk Then
            Call CheckImportFileHeaders(asImportColumnNames, abOk)
        End If

    End Sub

    ''' <summary>
    ''' Reads a four-dimensional array from a text file. The first four values are the upper bounds,
    ''' in the order lMaxX, lMaxY, lMinX, lMinY, and the values follow with the last index changing
    ''' fastest. A header of 1, 1, 0, 0 makes a 2 by 2 by 1 by 1 array, read in the order (0,0,0,0),
    ''' (0,1,0,0), (1,0,0,0), (1,1,0,0). Failures are recorded, cloned back and displayed.
    ''' </summary>
    Public Sub ImportRoseResults(ByRef asFileNameWithCompletePath As String, _
                                        ByRef adRoseValues(,,,) As Double, _
                                        ByRef aclsSADAConstants As clsSADAConstants, _
                                        ByRef aclsErrorReport As clsErrorReport)
        ' Description: Reads the rose values from a file into a four dimensional array.
        '
        ' Date: March 4, 1999
        Dim lMinX, lMaxX, lMinY, lMaxY As Integer
        Dim lMajorCounterI, lMajorCounterJ As Integer
        Dim lMinorCounterI, lMinorCounterJ, lFileHandle As Integer

        Dim clsErrorReport As New clsErrorReport
        On Error GoTo ErrorHandler
        clsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "ExportVariographyLagResults")

        ' FreeFile gives an unused file number for this open.
        lFileHandle = FreeFile()

        ' An open failure goes to ErrorHandler under the handler set above.
        FileOpen(lFileHandle, asFileNameWithCompletePath, OpenMode.Input)

        If Err.Number > 0 Then
            clsErrorReport.ErrorID = Err.Number
            clsErrorReport.ErrorDescription = Err.Description
        Else
            ' From here on, read errors go to ErrorHandlerClose, so the file gets closed.
            On Error GoTo ErrorHandlerClose
            ' With the lag file, we need to examine the problem in a 4 dimensional fashion.
            Input(lFileHandle, lMaxX)
            Input(lFileHandle, lMaxY)
            Input(lFileHandle, lMinX)
            Input(lFileHandle, lMinY)

            ' The header values are upper bounds, so each dimension has one more element than its
            ' header value.
            ReDim adRoseValues(lMaxX, lMaxY, lMinX, lMinY)

            For lMajorCounterI = 0 To lMaxX
                For lMajorCounterJ = 0 To lMaxY
                    For lMinorCounterI = 0 To lMinX
                        For lMinorCounterJ = 0 To lMinY
                            Input(lFileHandle, adRoseValues(lMajorCounterI, lMajorCounterJ, lMinorCounterI, lMinorCounterJ))
                        Next
                    Next
                Next
            Next

            FileClose(lFileHandle)
            ' On success both handlers are skipped, leaving aclsErrorReport untouched.
            Exit Sub
ErrorHandlerClose:
            ' After the file is closed, control falls into ErrorHandler, where the ErrorID already
            ' set keeps the error from being recorded twice.
            clsErrorReport.SetMyErrorProperties(Err())
            FileClose(lFileHandle)
        End If

ErrorHandler:
        ' Records Err only when nothing has been recorded yet.
        If clsErrorReport.ErrorID = clsErrorReport.ErrorConstants.NoErrors Then clsErrorReport.SetMyErrorProperties(Err())
        aclsErrorReport = clsErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

End Module
