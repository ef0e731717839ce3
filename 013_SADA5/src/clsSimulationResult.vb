' Keeps one model result made of several simulations. Each simulation is held in two places: as a
' text file of grid values, named after the model result plus the simulation number and an .out
' extension, and as a binary blob in a database table named after the model result plus "
' Simulation Results", keyed by TableIndexer. Storing reads the .out files into a freshly built
' table. Retrieving extracts a blob back to its .out file on first use and then reads the values
' from that file. A per-simulation flag array, sized through the NumberOfSimulations property,
' remembers which simulations have been extracted, and AllHaveBeenExtracted bypasses those flags.
' Copying clones the in-memory settings, copies the parameters and their tables under a new name,
' then copies the simulation blobs, moving any reduced simulation count onto the copy.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports DAO
Imports System.IO
Imports stdole
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Bitmap
Imports AxMSComDlg

Public Class clsSimulationResult
    Private mclsModelResultDatabaseSupport As New clsModelResultDatabaseSupport
    Private mclsModelStorageBasicParameters As New clsModelStorageBasicParameters

    Private msModelResultTableNameSuffix As String = " Store Model Results"
    Private mlLastSimulationNumberViewedByUser As Integer
    Private mbThisSimulationWasLastSelectedByUser As Boolean

    ''' <summary>
    ''' Indexed by simulation number from 1, so element 0 is unused. It is sized only by the
    ''' NumberOfSimulations setter or by setting AllHaveBeenExtracted to True, so one of these must
    ''' run before a retrieval or bulk extraction indexes it.
    ''' </summary>
    Private mbExtractedFromDatabase() As Boolean
    ''' <summary>
    ''' When True, retrieval skips both the per-simulation flags and the extraction step and reads
    ''' straight from disk.
    ''' </summary>
    Private mbAllHaveBeenExtracted As Boolean

    ''' <summary>
    ''' Starts at 1 because every simulation loop here numbers simulations from 1.
    ''' </summary>
    Private mlCurrentSimulationNumber As Integer = 1

    Public Property NumberOfSimulations() As Integer
        Get
            NumberOfSimulations = BasicParameters.NumberOfSimulations
        End Get
        Set(ByVal Value As Integer)
            BasicParameters.NumberOfSimulations = Value
            ' ReDim without Preserve discards all extraction flags, so changing the count makes
            ' every simulation count as not yet extracted; with Value 4 the array runs from 0 to
            ' 4.
            ReDim mbExtractedFromDatabase(Value)
        End Set
    End Property

    ''' <summary>
    ''' Copies in-memory state only: the parameters through their own Clone, plus the viewing
    ''' settings. Extraction flags and AllHaveBeenExtracted are not carried over, so the copy starts
    ''' with every simulation marked as not extracted.
    ''' </summary>
    Public Function Clone() As clsSimulationResult
        Dim lclsSimulationResult As New clsSimulationResult
        lclsSimulationResult.BasicParameters = mclsModelStorageBasicParameters.Clone
        lclsSimulationResult.CurrentSimulationNumber = mlCurrentSimulationNumber
        lclsSimulationResult.LastSimulationNumberViewedByUser = mlLastSimulationNumberViewedByUser
        lclsSimulationResult.ThisSimulationWasLastSelectedByUser = mbThisSimulationWasLastSelectedByUser
        ' Must come after the parameters are assigned, because the setter writes the count into
        ' the copy's BasicParameters and sizes its flag array; done earlier, the count would land
        ' on the parameters object that the assignment above replaces.
        lclsSimulationResult.NumberOfSimulations = NumberOfSimulations
        Clone = lclsSimulationResult
    End Function

    ''' <summary>
    ''' Removes the grid, the parameter record and the layer table, then deletes each simulation's
    ''' .out file. Resume Next lets every step run even if an earlier one fails, and the function
    ''' returns True in all cases.
    ''' </summary>
    Public Function DeleteMySelfFromTheDatabase(ByRef adbDatabase As Database) As Boolean
        Dim llSimulationNumber As Integer
        Dim lclsSADAConstants As New clsSADAConstants

        On Error Resume Next
        Call BasicParameters.DeleteMyGridFromDatabase(adbDatabase)
        Call BasicParameters.DeleteMyselfFromDatabase(adbDatabase, lclsSADAConstants)
        Call BasicParameters.DeleteMyLayerTableFromDatabase(adbDatabase)
        Dim lsDirectoryLocation As String
        lsDirectoryLocation = modCommonFileFunctions.PathWithFileNameStrippedOff(modMiscellaneousCode.SADADirectoryLocation)
        ' Kill below uses bare file names, so they resolve against the directory set here, which
        ' is the folder part of the SADA location.
        ChDir(lsDirectoryLocation)
        For llSimulationNumber = 1 To BasicParameters.NumberOfSimulations
            ' For a result named Run with 3 simulations, this removes Run1.out, Run2.out and
            ' Run3.out.
            Kill(BasicParameters.ModelResultsName & CStr(llSimulationNumber) & ".out")
        Next llSimulationNumber
        DeleteMySelfFromTheDatabase = True
    End Function

    ''' <summary>
    ''' Builds a full duplicate under asNewCopyName: the in-memory clone, fresh copies of the
    ''' parameter, grid and layer tables, and a copy of the simulation results.
    ''' </summary>
    Public Function CompleteSimulationCopyIncludingDatabaseTables(ByRef adbDatabase As Database, ByRef asNewCopyName As String, ByRef alChemicalID As Integer, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsErrorReport As clsErrorReport) As clsSimulationResult
        Dim lclsSADAConstants As New clsSADAConstants
        Dim llOriginalNumberOfSimulations As Integer
        CompleteSimulationCopyIncludingDatabaseTables = Clone
        ' Replaces the cloned parameters with a copy that also duplicates their database tables
        ' under the new name.
        CompleteSimulationCopyIncludingDatabaseTables.BasicParameters = BasicParameters.CompleteCopyOfBasicParametersGridsAndLayersIncludingDatabaseTables(adbDatabase, acolLayerDesigns, asNewCopyName, alChemicalID, aclsErrorReport)
        ' Saved because copying the results may lower this object's count when some simulations
        ' fail to store.
        llOriginalNumberOfSimulations = BasicParameters.NumberOfSimulations
        With BasicParameters
            ' This runs on this instance, so the temporary-or-stored decision comes from this
            ' object's parameters. Any reduced simulation count is then moved to the returned copy
            ' and this object's count is restored.
            Call CompleteCopyOfSimulationResults(adbDatabase, .ModelResultsName, asNewCopyName, aclsErrorReport, True)
        End With
        If BasicParameters.NumberOfSimulations <> llOriginalNumberOfSimulations Then
            ' Assigned through the copy's property so that its flag array is resized to the
            ' reduced count.
            CompleteSimulationCopyIncludingDatabaseTables.NumberOfSimulations = BasicParameters.NumberOfSimulations
            BasicParameters.NumberOfSimulations = llOriginalNumberOfSimulations
        End If
        lclsSADAConstants = Nothing
    End Function

    ''' <summary>
    ''' Temporary results are read from their .out files and stored one by one into a new results
    ''' table. Stored results already have a table, which is copied whole under the new name.
    ''' asSimulationFileName names the source files or table, and asNewSimulationName names the
    ''' target.
    ''' </summary>
    Public Sub CompleteCopyOfSimulationResults(ByVal adbSADAFile As Database, ByRef asSimulationFileName As String, ByVal asNewSimulationName As String, ByRef aclsErrorReport As clsErrorReport, ByRef abShowProgress As Boolean)
        Dim llSimulationNumber As Integer
        Dim lsSimulationResultTableName As String
        Dim lsNewSimulationResultTableName As String
        Dim labOk As Boolean
        Dim lsSimulationFileName As String
        Dim llNumberOfSimulationsStored As Integer
        Dim lclsErrorReport As New clsErrorReport
        Dim lfrmModelStorageAndExtractionProgress As frmModelStorageAndExtractionProgress
        Dim lbProgressUp As Boolean

        ' Works on a clone, so the caller's report changes only at the success point or in the
        ' handler.
        lclsErrorReport = aclsErrorReport.Clone
        lclsErrorReport.ErrorLocation = lclsErrorReport.ErrorLocation & "\CompleteCopyOfSimulationResults"
        lclsErrorReport.ErrorID = 0

        'process of copy
        On Error GoTo ErrorHandler
        ' Preset so that an error raised before anything else changes the report is reported with
        ' this description and ID -1.
        lclsErrorReport.ErrorDescription = "Error getting simulation file drive path"
        lclsErrorReport.ErrorID = -1
        Dim lsSimulationDirectoryLocation As String
        lsSimulationDirectoryLocation = modMiscellaneousCode.SADADirectoryLocation
        ChDir(lsSimulationDirectoryLocation)

        ' Only temporary results need a new table; any existing table with that name is dropped
        ' first.
        If mclsModelStorageBasicParameters.IsATemporaryResult Then
            Call ConstructASimulationResultsTable(adbSADAFile, asNewSimulationName, labOk)
        Else
            labOk = True
        End If
        If labOk Then
            If mclsModelStorageBasicParameters.IsATemporaryResult Then
                If abShowProgress Then
                    lfrmModelStorageAndExtractionProgress = New frmModelStorageAndExtractionProgress
                    lfrmModelStorageAndExtractionProgress.ShowTheForm("Storing 1 of " & CStr(BasicParameters.NumberOfSimulations) & "...", 1, BasicParameters.NumberOfSimulations, "SADA is storing your simulation results. This may take a few minutes.", True)
                    lbProgressUp = True
                End If
                llNumberOfSimulationsStored = 0
                For llSimulationNumber = 1 To BasicParameters.NumberOfSimulations
                    If abShowProgress Then
                        lfrmModelStorageAndExtractionProgress.UpdateTheForm("Storing " & CStr(llSimulationNumber) & " of " & CStr(BasicParameters.NumberOfSimulations) & "...", llSimulationNumber, "SADA is storing your simulation results. This may take a few minutes.")
                    End If
                    ' The stored count doubles as the TableIndexer key and drops back after a
                    ' failed store, so the failed slot is reused and the keys stay consecutive.
                    ' With five files where the third fails, files 1, 2, 4 and 5 land under keys
                    ' 1, 2, 3 and 4, and the count becomes 4.
                    llNumberOfSimulationsStored = llNumberOfSimulationsStored + 1
                    lsSimulationFileName = lsSimulationDirectoryLocation & "\" & asSimulationFileName & llSimulationNumber & ".out"
                    Call AddASimulationFileToSADAFile(adbSADAFile, asNewSimulationName, lsSimulationFileName, llNumberOfSimulationsStored, lclsErrorReport)
                    If lclsErrorReport.ErrorID <> 0 Then
                        llNumberOfSimulationsStored = llNumberOfSimulationsStored - 1
                    End If
                Next llSimulationNumber
                If llNumberOfSimulationsStored < BasicParameters.NumberOfSimulations Then
                    MsgBox("Only " & CStr(llNumberOfSimulationsStored) & " of the " & CStr(BasicParameters.NumberOfSimulations) & " were stored due to errors in the encoding process. Only these simulations will be accessible.")
                    ' Lowers this object's count; the copying caller compares it with its saved
                    ' count and moves it onto the copy.
                    BasicParameters.NumberOfSimulations = llNumberOfSimulationsStored
                    ' A copy with no simulation stored is an error, left in the report by the last store.
                    If llNumberOfSimulationsStored = 0 Then GoTo ErrorHandler
                End If
            Else
                ' A stored result's blobs are already in the database, so the whole table is
                ' duplicated instead of the files being read.
                lsSimulationResultTableName = asSimulationFileName & " Simulation Results"
                lsNewSimulationResultTableName = asNewSimulationName & " Simulation Results"
                Call CopyTableStructureAndContentToANewTable(adbSADAFile, lsSimulationResultTableName, lsNewSimulationResultTableName, lclsErrorReport)
            End If
        Else
            ' Table creation failed; the handler hands this report back to the caller.
            lclsErrorReport.ErrorID = -1
            lclsErrorReport.ErrorDescription = Err.Description
            GoTo ErrorHandler
        End If

        ' Reaching here reports success to the caller. Raised errors, and a store that kept no
        ' simulation, go to the handler.
        aclsErrorReport.ErrorID = 0
        aclsErrorReport.ErrorDescription = CStr(0)

        ' Closes the progress form only in the case that opened it: a temporary result with
        ' progress shown.
        If (abShowProgress And mclsModelStorageBasicParameters.IsATemporaryResult) Then
            Call lfrmModelStorageAndExtractionProgress.UnloadTheForm()
            lfrmModelStorageAndExtractionProgress.Dispose()
        End If
        Exit Sub

ErrorHandler:
        ' lbProgressUp avoids closing a form that was never created, which happens when the
        ' failure comes before the store loop.
        If (abShowProgress And lbProgressUp) Then
            Call lfrmModelStorageAndExtractionProgress.UnloadTheForm()
            lfrmModelStorageAndExtractionProgress.Dispose()
        End If
        ' Replaces the caller's report with the local one, which carries the extended error
        ' location.
        aclsErrorReport = lclsErrorReport.Clone
        If lclsErrorReport.ShowErrorMessagingInThisSubroutine Then
            MsgBox("An error has occurd (" & lclsErrorReport.ErrorDescription & ").")
        End If
    End Sub

    ''' <summary>
    ''' Creates an empty results table named after the simulation plus " Simulation Results". It has
    ''' a long binary Model File column for the blob and a long TableIndexer column that serves as
    ''' its unique primary key. abOk is True only after the table is appended.
    ''' </summary>
    Public Sub ConstructASimulationResultsTable(ByRef adbDATAbase As Database, ByRef asSimulationName As String, ByRef abOk As Boolean)
        Dim ladbField As DAO.Field
        Dim ladbIndex As DAO.Index
        Dim ladbTable As DAO.TableDef
        Dim lsTableName As String
        Dim lsNewFieldName As String

        abOk = False
        'process of constructing the table in the database
        On Error Resume Next

        lsTableName = asSimulationName & " Simulation Results"
        ' Resume Next lets this drop fail silently when no table of that name exists, so the table
        ' is always rebuilt empty.
        adbDATAbase.TableDefs.Delete(lsTableName)

        On Error GoTo ErrorHandler

        ladbTable = adbDATAbase.CreateTableDef(lsTableName)
        With ladbTable
            ladbField = .CreateField("Model File", DAO.DataTypeEnum.dbLongBinary)
            .Fields.Append(ladbField)
            ladbField = .CreateField("TableIndexer", DAO.DataTypeEnum.dbLong)
            .Fields.Append(ladbField)
            ladbIndex = .CreateIndex("TableIndexer")
            ladbIndex.Primary = True
            ladbIndex.Unique = True
            lsNewFieldName = "TableIndexer"
            ladbField = .CreateField(lsNewFieldName)
            ladbIndex.Fields.Append(ladbField)
            .Indexes.Append(ladbIndex)
        End With
        ' Appending commits the definition; any failure up to this point leaves abOk False through
        ' the handler.
        adbDATAbase.TableDefs.Append(ladbTable)

        abOk = True
        Exit Sub

ErrorHandler:
        ' abOk stays False when creating or appending the table fails.
    End Sub

    ''' <summary>
    ''' Stores one simulation file into the results table under the key alSimulationNumber, reading
    ''' the file by relative name from the application directory. On success the caller's report is
    ''' left as it was.
    ''' </summary>
    Public Sub StoreSimulationFilesInSADAFileAsBinarys(ByRef adbSADAFile As Database, ByRef alSimulationNumber As Integer, ByRef asSimulationFileName As String, ByRef asSimulationName As String, ByRef aclsErrorReport As clsErrorReport)
        Dim lclsTELVIMEXUtils As New TELVIMEXUtils
        Dim lclsErrorReport As New clsErrorReport

        lclsErrorReport = aclsErrorReport.Clone
        lclsErrorReport.ErrorID = 0
        lclsErrorReport.ErrorLocation = lclsErrorReport.ErrorLocation & "\StoreSimulationFilesInSADAFileAsBinarys"

        'goto the directory where everything is
        Call modMiscellaneousCode.GotoApplicationDirectory()

        'process of storing the file
        On Error GoTo ErrorHandler

        ' For a file base name Run and simulation 2, the file read is Run2.out.
        Call AddASimulationFileToSADAFile(adbSADAFile, asSimulationName, asSimulationFileName & CStr(alSimulationNumber) & ".out", alSimulationNumber, lclsErrorReport)
        ' A failure reported through the report falls through into the handler below, just as a
        ' raised error does.
        If lclsErrorReport.ErrorID = 0 Then
            Exit Sub
        End If
' Error details overwrite the report only for raised errors, so a failure reported by the store
' keeps its own description.
ErrorHandler:
        'errors are bad
        If Err.Number <> 0 Then lclsErrorReport.SetMyErrorProperties(VB.Err())
        'here we can optionally bomb the progam or display the error message an allow constant running.
        Call lclsErrorReport.DisplayErrorMessage()
        ' Hands the error back to the caller after the message has been shown.
        aclsErrorReport = lclsErrorReport.Clone
    End Sub

    Public Property CurrentSimulationNumber() As Integer
        Get
            CurrentSimulationNumber = mlCurrentSimulationNumber
        End Get
        Set(ByVal Value As Integer)
            mlCurrentSimulationNumber = Value
        End Set
    End Property

    Public Property BasicParameters() As clsModelStorageBasicParameters
        Get
            BasicParameters = mclsModelStorageBasicParameters
        End Get
        Set(ByVal Value As clsModelStorageBasicParameters)
            mclsModelStorageBasicParameters = Value
        End Set
    End Property

    Public Property ThisSimulationWasLastSelectedByUser() As Boolean
        Get
            ThisSimulationWasLastSelectedByUser = mbThisSimulationWasLastSelectedByUser
        End Get
        Set(ByVal Value As Boolean)
            mbThisSimulationWasLastSelectedByUser = Value
        End Set
    End Property

    Public Property LastSimulationNumberViewedByUser() As Integer
        Get
            LastSimulationNumberViewedByUser = mlLastSimulationNumberViewedByUser
        End Get
        Set(ByVal Value As Integer)
            mlLastSimulationNumberViewedByUser = Value
        End Set
    End Property

    ''' <summary>
    ''' Creates and stores the model's basic parameters from the grid, layers, chemical and subtype.
    ''' The temporary flag supplies one argument, and its negation is passed as the last argument.
    ''' The caller's report changes only on failure.
    ''' </summary>
    Public Sub PopulateModelResultWithBasicParameters(ByRef adbDatabase As Database, ByRef alDataSubtype As Integer, ByRef aclsGridDefinition As clsGridDefinition, ByRef asModelResultName As String, ByRef acolLayerDesigns As colLayerDesigns, ByRef alChemicalID As Integer, ByRef aclsErrorReport As clsErrorReport)
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsErrorReport As clsErrorReport

        On Error GoTo ErrorHandler

        lclsErrorReport = aclsErrorReport.Clone
        lclsErrorReport.ErrorLocation = lclsErrorReport.ErrorLocation & "\PopulateModelResultWithoutModelValues"
        lclsErrorReport.ErrorID = 0
        lclsErrorReport.ErrorDescription = ""

        'basic information storing
        Call mclsModelStorageBasicParameters.CreateAndStoreModelBasicParameters(adbDatabase, alChemicalID, alDataSubtype, _
                                                                         aclsGridDefinition, asModelResultName, acolLayerDesigns, _
                                                                         lclsErrorReport, BasicParameters.IsATemporaryResult, _
                                                                         lclsSADAConstants.LayerConstants.TemporarySimulationLayername, _
                                                                         Not BasicParameters.IsATemporaryResult)
        ' A failure reported by the callee is copied back; success leaves the caller's report
        ' untouched.
        If lclsErrorReport.ErrorID <> 0 Then
            aclsErrorReport = lclsErrorReport.Clone
            Exit Sub
        End If
        Exit Sub

ErrorHandler:
        'An error occurred
        If lclsErrorReport.ShowErrorMessagingInThisSubroutine Then
            MsgBox("An error occured (" & Err.Description & ") while processing your model results.")
        End If
        ' Raised errors are reported as ID -1 with the runtime error text.
        lclsErrorReport.ErrorDescription = Err.Description
        lclsErrorReport.ErrorID = -1
        aclsErrorReport = lclsErrorReport.Clone
    End Sub

    ''' <summary>
    ''' Extracts every simulation blob to its .out file while driving the fourth bar of the given
    ''' progress form from 1 up to the simulation count. Each outcome is recorded in the flag array,
    ''' which must already be sized to that count.
    ''' </summary>
    Public Sub ExtractAllSimulationsFromDatabaseAtOnce(ByRef adbSADAfile As Database, ByRef afrmAdvancedProgressBar_Uses4thBar As frmAdvancedProgress)
        Dim llSimulationNumber As Integer
        Dim lbAllExtracted As Boolean = True
        With afrmAdvancedProgressBar_Uses4thBar
            Call .SetFourthBarInformation(True, "Extracting 1 of " & CStr(BasicParameters.NumberOfSimulations) & "...", 0, BasicParameters.NumberOfSimulations, 1, False, False, False, False)
            For llSimulationNumber = 1 To BasicParameters.NumberOfSimulations
                Call .SetFourthBarInformation(True, "Extracting " & CStr(llSimulationNumber) & " of " & CStr(BasicParameters.NumberOfSimulations) & "...", 0, BasicParameters.NumberOfSimulations, llSimulationNumber, False, False, False, False)
                ' The flag element is passed by reference, so the extraction writes its success
                ' straight into the array.
                Call ExtractSimulationResultFromTable(adbSADAfile, BasicParameters.ModelResultsName, llSimulationNumber, mbExtractedFromDatabase(llSimulationNumber))
                If Not mbExtractedFromDatabase(llSimulationNumber) Then lbAllExtracted = False
            Next llSimulationNumber
            Call .SetFourthBarInformation(True, "Finished.", 0, BasicParameters.NumberOfSimulations, BasicParameters.NumberOfSimulations, False, False, False, False)
        End With
        ' This is set only when every single extraction succeeded. Afterwards RetrieveASimulationResult no
        ' longer tries to extract and reads whatever file is on disk.
        mbAllHaveBeenExtracted = lbAllExtracted
    End Sub

    Public Property AllHaveBeenExtracted() As Boolean
        Get
            AllHaveBeenExtracted = mbAllHaveBeenExtracted
        End Get
        Set(ByVal Value As Boolean)
            Dim llSimulationNumber As Integer
            mbAllHaveBeenExtracted = Value
            ' Setting True resizes the flags to the current count and marks each one extracted.
            ' Setting False leaves the existing flags as they are, so retrieval falls back on
            ' them.
            If mbAllHaveBeenExtracted Then
                ReDim mbExtractedFromDatabase(mclsModelStorageBasicParameters.NumberOfSimulations)
                For llSimulationNumber = 1 To mclsModelStorageBasicParameters.NumberOfSimulations
                    mbExtractedFromDatabase(llSimulationNumber) = True
                Next llSimulationNumber
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fills adSimulationValues from the simulation's .out file. The blob is extracted from the
    ''' database first unless either its flag or AllHaveBeenExtracted says the file is already on
    ''' disk. The file is opened by relative name after moving to the application directory.
    ''' </summary>
    Public Sub RetrieveASimulationResult(ByRef adbSADAFile As Database, ByRef alSimulationNumber As Integer, ByRef adSimulationValues() As Double, ByRef aclsErrorReport As clsErrorReport)
        'retrieves a simulation result from the adbSADAFile and fills in the two arrays.  This is used to display the map and to display the timeseries.
        Dim llNumOfElements As Integer
        Dim lclsErrorReport As New clsErrorReport
        Dim lsSimulationResultFile As String
        Dim llOUTFileNumber As Integer
        Dim llElementNumber As Integer

        lclsErrorReport = aclsErrorReport.Clone
        lclsErrorReport.ErrorID = 0
        lclsErrorReport.ErrorLocation = lclsErrorReport.ErrorLocation & "\RetrieveASimulationResult"
        modMiscellaneousCode.GotoApplicationDirectory()

        'process of searching the file
        On Error GoTo ErrorHandler

        llNumOfElements = BasicParameters.Layers.Count * BasicParameters.GridDefinition.NumberOfX * BasicParameters.GridDefinition.NumberOfY

        ' Rejects numbers outside 1 to NumberOfSimulations before the flag array is indexed.
        If alSimulationNumber < 1 Or alSimulationNumber > BasicParameters.NumberOfSimulations Then
            lclsErrorReport.ErrorDescription = "Invalid simulation number choice."
            lclsErrorReport.ErrorID = -1
            aclsErrorReport = lclsErrorReport.Clone
            Exit Sub
        End If

        If mbAllHaveBeenExtracted = False Then
            If mbExtractedFromDatabase(alSimulationNumber) = False Then
                With BasicParameters
                    ' Success is written into the flag, so a later call for the same simulation
                    ' reads the file without extracting it again.
                    Call ExtractSimulationResultFromTable(adbSADAFile, .ModelResultsName, alSimulationNumber, mbExtractedFromDatabase(alSimulationNumber))
                End With
            End If
        End If
        ' If extraction did not succeed, the routine returns an error without touching
        ' adSimulationValues.
        If (mbExtractedFromDatabase(alSimulationNumber) Or mbAllHaveBeenExtracted) Then

            lsSimulationResultFile = BasicParameters.ModelResultsName & CStr(alSimulationNumber) & ".out"
            'allocates the data space.
            llNumOfElements = BasicParameters.GridDefinition.NumberOfX * BasicParameters.GridDefinition.NumberOfY * BasicParameters.Layers.NumberOfLayers
            ' Values fill indexes 1 up to the element count, and index 0 stays zero. A 10 by 20
            ' grid with 3 layers gives 600 values and an upper bound of 600.
            ReDim adSimulationValues(llNumOfElements)

            'read SimulationResults from disk
            llOUTFileNumber = FreeFile()
            FileOpen(llOUTFileNumber, lsSimulationResultFile, OpenMode.Input)
            For llElementNumber = 1 To llNumOfElements
                ' Input reads one delimited value per call in file order, so the file must hold at
                ' least that many values; reading past its end raises an error.
                Input(llOUTFileNumber, adSimulationValues(llElementNumber))
            Next llElementNumber
            FileClose(llOUTFileNumber)
        Else
            lclsErrorReport.ErrorDescription = "The simulation could not be extracted from the database."
            lclsErrorReport.ErrorID = -1
            aclsErrorReport = lclsErrorReport.Clone
        End If
        Exit Sub

ErrorHandler:
        'some type of error occurred
        If lclsErrorReport.ShowErrorMessagingInThisSubroutine Then
            MsgBox("An error occured while retrieving the simulation (" & Err.Description & ").")
        End If
        ' The file number is nonzero only once FreeFile has run, so a close is attempted only
        ' after a file number was obtained.
        If llOUTFileNumber <> 0 Then FileClose(llOUTFileNumber)
        lclsErrorReport.ErrorDescription = Err.Description
        ' Unlike the other routines here, this reports the runtime error number as the ID rather
        ' than -1.
        lclsErrorReport.ErrorID = Err.Number
        aclsErrorReport = lclsErrorReport.Clone
    End Sub

    ''' <summary>
    ''' Writes the blob keyed by alSimulationNumber in the simulation's results table to a .out file
    ''' in the SADA directory, and passes back whether that succeeded.
    ''' </summary>
    Public Sub ExtractSimulationResultFromTable(ByRef adbSADAFile As Database, ByRef asSimulationName As String, ByRef alSimulationNumber As Integer, ByRef abExtractedFromDatabase As Boolean)
        Dim CarriageReturn, NewLine As Char
        Dim lbExtractedFromDatabase As Boolean
        Dim lsSimulationDirectoryLocation As String
        Dim lsSimulationFileToCreate As String

        CarriageReturn = Chr(13)
        NewLine = Chr(10)

        lsSimulationDirectoryLocation = modMiscellaneousCode.SADADirectoryLocation()
        ' Uses the same name pattern as retrieval and the store loop, built on the full SADA
        ' directory path.
        lsSimulationFileToCreate = lsSimulationDirectoryLocation & "\" & asSimulationName & CStr(alSimulationNumber) & ".out"
        Call modModelExtractionCode.ExtractBlobDirectlyToTextFile(adbSADAFile, asSimulationName & " Simulation Results", "Model File", "TableIndexer", alSimulationNumber, lsSimulationFileToCreate, lbExtractedFromDatabase)
        abExtractedFromDatabase = lbExtractedFromDatabase
    End Sub

End Class
