' Opens, reads, saves and reloads a SADA file, a DAO database whose tables hold the program's
' global state, and sizes the global per-contaminant arrays that state lives in. OpenTheWorkspace
' copies the chosen file to an interim working copy, opens that copy through WorkingSpace,
' upgrades older build schemas, then calls ReadASADAFile, which loads the tables into globals in a
' fixed order and calls SetGlobalArraySizes partway through. SaveTheWorkspace reverses the path:
' UpdateSADAFile writes the globals into the interim copy, which is compacted and copied over the
' user's file. Per-contaminant arrays run from 1 to NumberOfContaminants + 13, with the entries
' above NumberOfContaminants belonging to media; adding a contaminant regrows them through
' RedimPreserveGlobalArraySizes.
Option Strict Off
Option Explicit On
Module modGlobalizedRoutines
	
	
	
	''' <summary>
	''' Reloads the current file into the globals without filling the forms. The interim path and
	''' the user's file name are captured before SADAReboot and written back after it, so the reload
	''' reopens the same working copy and keeps the same title.
	''' </summary>
	Public Sub RestartSADA_ButDoNotIntializeInterface()
		
		Dim lbFileExists As Boolean
		
		Dim lsTheIterimFileName As String
        Dim lsTheSADAFileName As String
		
        ' The Name of an open DAO database is the path it was opened from, so this is the interim
        ' working copy's path.
        lsTheIterimFileName = gclsDataQueryTools.SADAFile.Name
		lsTheSADAFileName = TheSADAFileName
		' The working database is closed before the reboot and is reopened below from the saved
		' path.
		gclsDataQueryTools.SADAFile.Close()
		
		' The flag is cleared only for the length of the reboot and is set back to True straight
		' after.
		gbKillTemporarySADAFile = False
		SADAReboot()
		gbKillTemporarySADAFile = True
		
		gsIterimSadaFileName = lsTheIterimFileName
		TheSADAFileName = lsTheSADAFileName
        ' WorkingSpace must already hold the workspace that OpenTheWorkspace set up; this call
        ' reuses it.
        gclsDataQueryTools.SADAFile = WorkingSpace.OpenDatabase(gsIterimSadaFileName)
		
		' Refills every global from the reopened file. The success flag it returns is not checked
		' here, and no form setup follows in this routine.
		ReadASADAFile(lbFileExists)
		
	End Sub
	
	''' <summary>
	''' Full reload after an import has added a first data type: reread the file, rebuild the
	''' interface, and then reset the main window caption to the user's file name.
	''' </summary>
	Public Sub RestartSADAAfterSuccessfulAdditionOfNewDataType()
		
		RestartSADA_ButDoNotIntializeInterface()
		
		' InitialSetup is already True while SetUpSADAAfterOpeningASADAFile picks the opening
		' media and contaminant. That routine also sets it True and then False around the
		' interface fill, and the line after the call leaves it False again.
		gclsSelectionState.InitialSetup = True
		SetUpSADAAfterOpeningASADAFile()
		gclsSelectionState.InitialSetup = False
		gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"
		
	End Sub
	
	''' <summary>
	''' Imports data into the open file. The current in-memory state is written to the file first.
	''' The import path depends on whether the file already has hard data. When the file gains hard
	''' data for the first time in an interactive import, the whole file is reloaded. The silent
	''' arguments pass straight through to the import routines.
	''' </summary>
	Public Sub ImportDataDialog(ByRef abSilentImport As Boolean, ByRef asSilentImportSourceFile As String, ByRef alSilentPrimaryDataColumns() As Integer, ByRef alSilentSamplingRate As String, ByRef asSilentImportTableName As String)
		
		Dim lbFirstTimeAddingHardData As Boolean
		
		Dim lsNewDataTypeName As String
		Dim lsNewSubTypeName As String
		Dim lsImportTableName As String
		Dim liNewContaminantCount As Integer
		Dim liContaminantCount As Integer
		Dim liMediaCount As Integer
		Dim liTempIndex As Integer
		Dim lbAtLeastOneDataSetImported As Boolean
		Dim liReturnInfo As Integer
		Dim iAttempts As Integer
		
		Dim lbWorkingWellIsNarrow As Boolean
		
		Dim lclsMediaTypes As clsMediaTypes
		Dim lclsAnalysisTypes As clsAnalysisTypes
		Dim lclsStoredModelResults As clsStoredModelResults
		
		Dim lsFileAndPath As String
		
        With gclsDataQueryTools
            ' Writes every global into the working database before either import routine works on
            ' it. An error raised inside UpdateSADAFile passes on to this routine's caller,
            ' because no handler is set here.
            Call UpdateSADAFile(.SADAFile)
            If gbSADAFileHasHardData Then
                Call ImportDataOverExistingData(gclsDataQueryTools, gclsAnalysisTypes, gcolLayerDesigns, _
                                glVerticalChoice, gcolLegends, _
                                gsLegendKey, lbFirstTimeAddingHardData, abSilentImport, _
                                asSilentImportTableName)
            Else
                ' The contaminant count goes through a local and is written back after the import,
                ' so NumberOfContaminants ends up holding the count the import leaves.
                liContaminantCount = .NumberOfContaminants
                Call ImportDataIntoSADAFileWithNoHardData(gclsDataQueryTools, _
                                   liContaminantCount, _
                                   gclsAnalysisTypes, gcolLayerDesigns, glVerticalChoice, _
                                   gclsDataQueryTools.DataTypes, gcolLegends, gsLegendKey, _
                                   lbFirstTimeAddingHardData, abSilentImport, asSilentImportSourceFile, _
                                   alSilentPrimaryDataColumns, alSilentSamplingRate, _
                                   asSilentImportTableName)
                .NumberOfContaminants = liContaminantCount
                
            End If
        End With
        ' Both conditions must hold: the import has set the first-time flag, and the call is not
        ' silent. A silent import never triggers the reload here, even when it adds hard data for
        ' the first time.
        If lbFirstTimeAddingHardData And abSilentImport = False Then

            Call RestartSADAAfterSuccessfulAdditionOfNewDataType()

        End If

    End Sub
	
	''' <summary>
	''' Opens a SADA file. The steps run in a set order: clear temp files and reboot, copy the file
	''' to the interim path and open the copy, read the version and upgrade older builds, read all
	''' tables, optionally fill the interface, then record the file in the INI list of previous
	''' workspaces. A failure that reaches OpenError reboots and shows the open-file dialog again.
	''' </summary>
	Public Sub OpenTheWorkspace(ByRef asSADAFileName As String, ByRef abInitializeSADAInterface As Boolean)
		
		Dim lbFileExists As Boolean
		
		Dim lsTheSADAFileName As String
        Dim lsSQL As String
		
		Dim liVersionNumber As Integer
		Dim liBuildNumber As Integer
		Dim liFileNameNumber As Integer
		
		Dim lclsSADAConstants As clsSADAConstants
		Dim lcolGISInternals As colGISInternals
		Dim lclsErrorReport As clsErrorReport
		
		lclsSADAConstants = New clsSADAConstants
		lcolGISInternals = New colGISInternals
		lclsErrorReport = New clsErrorReport
		
		lclsErrorReport.ErrorLocation = "OpenTheWorkspace"
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
        ' The temp files are removed and the globals rebooted before anything of the new file is
        ' read.
        On Error GoTo OpenError
        lsTheSADAFileName = asSADAFileName
        Call DeleteAllTempFilesInTheApplicationDirectory()
        Call SADAReboot()

		' Removes the last 3D view file so that none from an earlier session is present when this
		' file opens.
		If System.IO.File.Exists(lclsSADAConstants.GraphicalConstants.LastThreeDViewFile) Then
			
			System.IO.File.Delete(lclsSADAConstants.GraphicalConstants.LastThreeDViewFile)
			
		End If
		
		' TheSADAFileName keeps the user's file, while gsIterimSadaFileName names the copy that is
		' actually opened and edited.
		TheSADAFileName = lsTheSADAFileName
		
		gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = gsTheLoadingMessage

        gfrmTheMainForm.StatusBar1.Refresh()
		
		'We're to enable the program to run multiple iterations of SADA by first making
		'a copy of the SADA file and using the copy as the active file.  This enables
		'the user to run the same file in multiple SADA sessions.
        On Error Resume Next
        ' Removes any leftover interim copy. Resume Next makes a missing file harmless. Once the
        ' handler is restored, a failed copy goes to OpenError.
        Kill(gsIterimSadaFileName)
        Err.Clear()
        On Error GoTo OpenError
        FileCopy(TheSADAFileName, gsIterimSadaFileName)

        ' The first workspace of the DAO engine serves as WorkingSpace for the rest of the
        ' session. SaveTheWorkspace fetches it again after it closes it.
        WorkingSpace = DAODBEngine_definst.Workspaces.Item(0)
        gclsDataQueryTools.SADAFile = WorkingSpace.OpenDatabase(gsIterimSadaFileName)

        ' Resume Next is in force for the version read and again from the table read until after
        ' the interface is set up: a failing read goes on to the next statement instead of
        ' reaching OpenError, while a failing upgrade step reaches OpenError.
        On Error Resume Next
        Err.Clear()
        ' Rows are ordered by TableIndexer, and MoveLast lands on the last row in that order. Its
        ' first field holds the version string, which DetermineVersionNumber splits into file,
        ' version and build numbers. If the table cannot be opened, the file number is forced to
        ' 1, so the file is refused as too old.
        lsSQL = "Select * from [Version] order by [TableIndexer]"
        WorkingTable = gclsDataQueryTools.SADAFile.OpenRecordset(lsSQL)
        If Err.Number > 0 Then
            liFileNameNumber = 1
        Else
            WorkingTable.MoveLast()
            WorkingTable.Index = "TableIndexer"
            gsSADAFileVersion = WorkingTable.Fields(0).Value
            WorkingTable.Close()
            Call DetermineVersionNumber(gsSADAFileVersion, liFileNameNumber, liVersionNumber, liBuildNumber)
        End If
        On Error GoTo OpenError

		' File numbers above 5 are refused as newer and those below 5 as older. In both cases the
		' globals are rebooted and the routine returns.
		If liFileNameNumber > 5 Then
            MsgBox("You are attempting to open a newer version (" & CStr(liFileNameNumber) & "." & CStr(liVersionNumber) & ") SADA file " & _
              "with an older version (5.0) of SADA. This is not permitted. Please visit the " & _
              "SADA website (http://www.sada-software.example/) to obtain a free SADA upgrade.")

            Call SADAReboot()
			Exit Sub
		ElseIf liFileNameNumber < 5 Then
			'Not a recognized, supported, SADA file version and format
            MsgBox("Unfortunately, SADA Version 5 does not provide backwards compatability to previous versions. " & _
              "SADA 4 and SADA 3 are both still freely available on the SADA download page. Otherwise, you'll need " & _
              "to set up a new SADA file to work with your data. We apologize for any inconvenience this might create.")

            Call SADAReboot()
			Exit Sub
		ElseIf liVersionNumber = 0 Then
            If liBuildNumber < 2953 Then
                Call UpgradeDataSummaryTableToIncludeWarnUserFields(gclsDataQueryTools.SADAFile)
            End If
            If liBuildNumber < 2977 Then
                Call UpgradeDataSummaryTableForPooledDataInformation(gclsDataQueryTools.SADAFile, lclsSADAConstants)
            End If
            If liBuildNumber <= 2991 Then
                Call UpgradeGeospatialTableToIncludeOverburdenUnitCost(gclsDataQueryTools.SADAFile, lclsSADAConstants)
            End If
            If liBuildNumber <= 2994 Then
                Call UpgradeGeosptialTableToIncludeUncertaintyRangeParameters(gclsDataQueryTools.SADAFile, lclsSADAConstants)
            End If
            If liBuildNumber <= 3001 Then
                Call UpgradeDataSummaryTableToIncludeContaminantDeletedColumn(gclsDataQueryTools.SADAFile)
            End If
            If liBuildNumber <= 3008 Then
                Call UpgradeEngineeringAnnotationsToIncludeStyleField(gclsDataQueryTools.SADAFile)
            End If
            If liBuildNumber <= 3009 Then
                Call UpgradeEngineeringAnnotationsIIToIncludeAnnotationOptionField(gclsDataQueryTools.SADAFile, lclsSADAConstants)
            End If
            If liBuildNumber <= 3010 Then
                Dim testme As New clsEngineeringAnnotations
                Call UpgradeEngineeringAnnotationsToChangeValueToTypeMemo(gclsDataQueryTools.SADAFile, lclsSADAConstants, testme)
            End If
            If liBuildNumber <= 3011 Then
                Call UpdateSelectedDataSetForChemicalIDDefaultValue(gclsDataQueryTools.SADAFile)
            End If
            ' For builds below 3013, the GIS table is rebuilt from scratch. The rebuilt table
            ' holds only a new collection containing the SADA result entry, which is why the
            ' message warns that added layers are lost.
            If liBuildNumber < 3013 Then
                MsgBox("Your earlier beta version is being updated to incorporate new GIS upgrade. This will " & _
                     "result in the loss of any GIS layers you've added. Simply re-add them when your file comes up.")
                Call ConstructGISTable(gclsDataQueryTools.SADAFile, lbFileExists)
                Call AddTheSADAResultToANewlyCreatedGISInternalsCollection(lcolGISInternals)
                Call UpdateGISTable(gclsDataQueryTools.SADAFile, lcolGISInternals, lbFileExists)
            End If
            If liBuildNumber < 3018 Then
                Call UpgradeGISTableToIncludePhotoTransparencyField(gclsDataQueryTools.SADAFile, lclsSADAConstants)
            End If
            If liBuildNumber < 6000 Then
                Call UpgradeLayerDesignTableToIncludeEditable_PartialEditable(gclsDataQueryTools.SADAFile)
            End If
		End If
        ' Resume Next covers the table read and the interface setup. An error left unhandled
        ' inside either call resumes at the next statement here instead of reaching OpenError.
        On Error Resume Next
		
        gfrmStepsWindow.LoadProgressBar.Visible = False
		gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Loading . . . Updating."

        gfrmTheMainForm.StatusBar1.Refresh()

        Call ReadASADAFile(lbFileExists)
		' When ReadASADAFile reports failure, the routine returns before setting the caption or
		' the workspace list.
		If Not lbFileExists Then
			
			Exit Sub
			
		End If
		
		' With the flag False the globals are loaded but the forms are left as they were.
		' RestartSADA_ButDoNotIntializeInterface relies on the same split.
		If abInitializeSADAInterface Then
            Call SetUpSADAAfterOpeningASADAFile()
		End If

        On Error GoTo OpenError
        gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"

        ' The INI database's list of previous workspaces is written and then read back, so the
        ' list shown next includes this file.
        Call SetPreviousWorkspaceNames(gdbSADAINIFile)
        Call GetPreviousWorkspaceNames(gdbSADAINIFile)

        Cursor.Current = System.Windows.Forms.Cursors.Default
        With gfrmTheMainForm
            .StatusBar1.Panels.Item(0).Text = "Finished"
        End With
        lclsSADAConstants = Nothing
        Exit Sub

' Every failure that reaches this label ends the same way: the error text is shown, the globals
' are rebooted, and the Open Workspace menu handler runs so the user can choose another file.
OpenError:
        lclsSADAConstants = Nothing
        MsgBox("There has been an error opening file " & TheSADAFileName & "(" & Err.Description & ").")

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SADAReboot()
		
        gfrmTheMainForm.OpenWorkspaceMenu_Click(gfrmTheMainForm.OpenWorkspaceMenu, New System.EventArgs())
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
		
	End Sub
	
	''' <summary>
	''' Loads every table of the open working database into the globals. abOk is True only when the
	''' routine reaches its end. Readers run in a fixed order because later ones depend on earlier
	''' results, for example the array sizes that follow ReadMiscellaneous. lbRoseTest is handed to
	''' many readers, and each test of it reads whatever the call just before left there.
	''' </summary>
	Public Sub ReadASADAFile(ByRef abOk As Boolean)
		Dim lclsSADAConstants As clsSADAConstants
        Dim storedSampleDesigns As colStoredSampleDesigns
		Dim lclsErrorReport As clsErrorReport
        Dim llDataStartIndex As Integer
        Dim i As Integer
        Dim ldDuplicatesFlag As Double
        Dim lbModelingUsesAnisotropy As Boolean
        Dim lclsGeospatialParameters As clsGeospatialParameters
		Dim ldEffectiveGridArea As Double '^ Calculated grip area for when the user specified grid area is too small.
        Dim lclsMARSSIMSampleDesign As clsMARSSIMSampleDesign
        Dim laiNameStorageTypes() As Integer
        Dim lclsSignTestParameters As clsSignTestParameters
        Dim lclsWilcoxonRankSumParameters As clsWilcoxonRankSumParameters
        Dim lclsQuantileTestParameters As clsQuantileTestParameters
        Dim liNumberOfGridPoints As Integer
        Dim lsNewSignTestName As String
        Dim lclsTheMainSampleDesign As clsMARSSIMSampleDesign
        Dim lsMinimumEndingDate As String
        Dim lsMaximumStartingDate As String
        Dim lsMinimumStartingDate As String
        Dim lsMaximumEndingDate As String
        Dim lclsSadaTable As clsSADATable
        Dim lclsDuplicatesData As clsDuplicatesData
        Dim llMediaCount As Integer
        Dim llTempMediaType As Integer
        Dim lsSQL As String
        Dim llContaminantCount As Integer
        Dim lclsMediaData As clsMediaData

        Dim lclsAnalysisTypes As clsAnalysisTypes
        Dim liTemp As Integer
        Dim lsTempName As String
        Dim llIndex As Integer

        Dim lclsMARSSIMSampleDesignData As clsMARSSIMSampleDesign
        Dim lclsQueryParameters As clsQueryParameters
        Dim laTempAnalysisIndexes() As Integer

        Dim llTempIndex1 As Integer
        Dim llTempIndex2 As Integer
        Dim lsFileAndPath As String
        Dim lasNonIncludedContaminants As Integer

        ' Set False first so that every early exit reports failure.
        abOk = False
        lclsSADAConstants = New clsSADAConstants
		lclsErrorReport = New clsErrorReport
		
        ' The stored sample design collection is rebuilt directly from its table before any other
        ' table is read.
        storedSampleDesigns = gclsNewSampleDesignParameters.StoredSampleDesigns
        storedSampleDesigns.BuildCollectionDirectlyFromTable(gclsDataQueryTools.SADAFile, lclsErrorReport)

        With gclsEngineeringAnnotations
            Call .ReadEngineeringAnnotationsII(gclsDataQueryTools.SADAFile)
        End With

        'Table has to be read prior to reading the continuous to category conversion charts
        'because the zebra type is stored in this table.
        Call ReadTableForStoringChemicalIndependentRemedialParameters(gclsDataQueryTools.SADAFile, _
             gclsRemedialDesign, lclsSADAConstants)
        Dim lbRoseTest As Boolean
        Call ReadRoseParameters(gcolRoseParameters, gclsDataQueryTools.SADAFile, lbRoseTest)

        Call ReadEmptyExtentTable(gclsDataQueryTools.SADAFile, gclsUserDefinedSiteBoundaries)

        'Has to be read before gclsDisplayAxes is projected
        gclsColorPreferencesForVariousItems.ReadColorPreferencesFromDatabase(gclsDataQueryTools.SADAFile)

        ' The active site boundaries take the user-defined boundaries just read from the
        ' empty-extent table.
        gclsSiteBoundaries = gclsUserDefinedSiteBoundaries

        gclsEngineeringAnnotations.ReadEngineeringAnnotations(gclsDataQueryTools.SADAFile)

        Call ReadWilcoxonRankSumParametersTable(gclsDataQueryTools.SADAFile, _
                 gclsWilcoxonRankSumTestParameters, lbRoseTest)
        Call ReadSignTestParametersTable(gclsDataQueryTools.SADAFile, _
                 gclsSignTestParameters, lbRoseTest)
        Call ReadQuantileParametersTable(gclsDataQueryTools.SADAFile, _
                 gclsQuantileTestParameters, lbRoseTest)

        Call ReadContinuousToCategoryConversionCharts(gclsDataQueryTools.SADAFile, gcolContinuousToCategory, lbRoseTest)

        ' The same readers as above, now filling the sample-design copies of the parameters; the
        ' quantile parameters are read only once. A file saved while the rank-sum copy shared the
        ' sign test's table has no rank-sum table of its own, and keeps the default parameters.
        On Error Resume Next
        Call ReadWilcoxonRankSumParametersTable(gclsDataQueryTools.SADAFile, _
                gclsNewSampleDesignParameters.WilcoxonRankSumParameters, lbRoseTest)
        Err.Clear()
        On Error GoTo 0
        Call ReadSignTestParametersTable(gclsDataQueryTools.SADAFile, _
                 gclsNewSampleDesignParameters.SignTestParameters, lbRoseTest)
        Call ReadPolygonLevelsTable(gclsDataQueryTools.SADAFile, gcolPolygonLevels, liTemp)

        Call ReadLayerDesignTables(gclsDataQueryTools.SADAFile, gcolLayerDesigns, gclsSiteBoundaries, gcolPolygonLevels, lbRoseTest, lsTempName)
        Call ReadLockedMARSSIMDesignNamesTable(gclsDataQueryTools.SADAFile, gcolPolygonLevels, gcolLayerDesigns, gclsNewSampleDesignParameters.MARSSIMSampleDesigns, lbRoseTest, lclsSADAConstants.DataManagementConstants.TableNameForLockedMARSSIMParameters)

        ' The quick-check design is read through a one-item collection keyed by its name, using
        ' the quick-check table name. The result is then cloned back into the global.
        ' UpdateSADAFile saves it the same way.
        Dim lcolTempMARSSIMSampleDesigns As New colMARSSIMSampleDesigns
        Dim lclsTempMarssim As New clsMARSSIMSampleDesign
        lclsTempMarssim.Name = gclsMARSSIMQuickCheckData.Name
        lcolTempMARSSIMSampleDesigns.Add(lclsTempMarssim)


        Call ReadLockedMARSSIMDesignNamesTable(gclsDataQueryTools.SADAFile, gcolPolygonLevels, gcolLayerDesigns, lcolTempMARSSIMSampleDesigns, lbRoseTest, lclsSADAConstants.DataManagementConstants.TableNameForMARSSIMQuickCheckParameters)
        lcolTempMARSSIMSampleDesigns.Item(gclsMARSSIMQuickCheckData.Name).Clone(gclsMARSSIMQuickCheckData, gclsMARSSIMQuickCheckData.Name)

        Call ReadResultGalleryTable(gclsDataQueryTools.SADAFile, gcolResults, lbRoseTest)
        Call ReadSampleDesignTable(gclsDataQueryTools.SADAFile, gclsNewSampleDesignParameters, lbRoseTest)
        ' One reader serves both grid definitions, told apart only by the table name passed in.
        Call ReadGridDefinitionTable(gclsDataQueryTools.SADAFile, "Grid Definition", gclsEditableGridDefinition, lbRoseTest)
        Call ReadGridDefinitionTable(gclsDataQueryTools.SADAFile, "Sample Grid Definition", gclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign, lbRoseTest)
        'Retrieve the file type:
        'Only SADA files with hard data have an analysis table.
        'So we'll first go look for that to set the variable gbSADAFileHasHardData:
        Call ReadSADAFileTypeTable(gclsDataQueryTools.SADAFile, gbSADAFileHasHardData)

        Call LoadThreeDimensionalEllipgridParameters(gclsDataQueryTools.SADAFile, gclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters, lbRoseTest)

        'Bread and butter of checking for hard data:
        Call ReadTwoDEllipgridTable(gclsDataQueryTools.SADAFile, gclsNewSampleDesignParameters.TwoDimensionalEllipgridParameters, lbRoseTest)
        ' abOk from this read decides whether loading continues. If the analysis type table fails,
        ' the routine returns with abOk False.
        Call ReadAnalysisTypeTable(gclsDataQueryTools.SADAFile, gclsAnalysisTypes, abOk)

        If Not abOk Then

            Exit Sub

        End If
        ReDim laiNameStorageTypes(gclsAnalysisTypes.Number)

        ' The offset handed to the title and axis readers is the analysis type count minus 5. For
        ' example, 8 analysis types give 3.
        llTempIndex1 = gclsAnalysisTypes.Number - 5
        Call ReadCollectionOfTitlesVersion5(gclsDataQueryTools.SADAFile, gcolTitleFormats, gcolResults, llTempIndex1, gbSADAFileHasHardData)
        Call ReadCollectionOfAxisFormatsVersion5(gclsDataQueryTools.SADAFile, gcolAxisFormats, llTempIndex1, gcolResults)
        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Loading . . . HTML Reports."

        gfrmTheMainForm.StatusBar1.Refresh()
        Err.Clear()
        Call ReadHTMLReportTable(gclsDataQueryTools.SADAFile, gcolHTMLReports)
        ' Stored reports are opened only when there are any. If the open step leaves lbRoseTest
        ' False, the collection is replaced by an empty one, so no report is kept.
        If gcolHTMLReports.Count() > 0 Then
            Call OpenALLReports(gcolHTMLReports, lbRoseTest)
            If Not lbRoseTest Then
                gcolHTMLReports = New colHTMLReports
            End If
        End If
		
        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Loading . . . Judgemental Sample Designs"

        gfrmTheMainForm.StatusBar1.Refresh()
        Call ReadUserDefinedSampleDesignNames(gclsDataQueryTools.SADAFile, _
         gclsNewSampleDesignParameters.JudgmentalDesignNames, lclsErrorReport)
        ' A non-zero ErrorID from the judgmental design read sends control to HandleErrors, which
        ' reports failure through abOk.
        If lclsErrorReport.ErrorID <> 0 Then
            GoTo HandleErrors
        End If

        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Loading . . . Miscellaneous Information."
        gfrmTheMainForm.StatusBar1.Refresh()
        ' A failure reading number formats is ignored. From here on, any error goes to
        ' HandleErrors.
        On Error Resume Next
        Call ReadNumberFormatTable(gclsDataQueryTools.SADAFile, gsFormatStatisticalNumbers)
        Err.Clear()
        On Error GoTo HandleErrors
        Call ReadMediaAvailableTable(gclsDataQueryTools.SADAFile, gclsDataQueryTools.MediaData)

        '''' Default default is now to always start up with sampling media.
        'First media typed
        For llTempMediaType = 1 To clsMediaTypes.NumberOfMediaTypes
            ' The first media type, counting from 1, that the file marks as available becomes the
            ' current media. If none is available, MediaId keeps its previous value.
            If gclsDataQueryTools.MediaData.MediaIsAvailable(llTempMediaType) Then
                gclsDataQueryTools.MediaData.MediaId = llTempMediaType
                Exit For
            End If
        Next llTempMediaType
        Call ReadMiscellaneous(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfContaminants, _
            glVerticalChoice, gclsPictureProperties.PaperStyle, gclsNewSampleDesignParameters.NumberOfNewSamples, _
            gclsNewSampleDesignParameters.SimulatedSampling, gclsNewSampleDesignParameters.InitialSampleDesign, _
            gbUseOnlySelectedDataForInterpolation, gclsRemedialDesign.CalculateOverBurden, _
            gcolGeospatialParameters, gclsRemedialDesign.BenchingAngle, _
             gclsPictureProperties, gclsDataQueryTools, gclsCoreHoleInformation, gcolLayerDesigns, lclsSADAConstants)

        ' SetGlobalArraySizes uses ReDim without Preserve, so it runs after ReadMiscellaneous has
        ' received the contaminant count and before the readers below fill the arrays. Run later,
        ' it would erase what they read.
        Call SetGlobalArraySizes(lclsSADAConstants)
		
        With gfrmTheMainForm.StatusBar1
            .Panels.Item(0).Text = "Loading . . . GIS Information."

            .Refresh()
        End With
        Call ReadGISTable(gclsDataQueryTools.SADAFile, gcolGISInternals, lbRoseTest)
        ' TranslateAllLayers runs only when the GIS read leaves lbRoseTest True. A file with no
        ' GIS layers has both GIS display options switched off.
        If lbRoseTest Then
            gcolGISInternals.TranslateAllLayers()       '' Convert legacy format to innate (and better) format.
        End If
        If gcolGISInternals.Count = 0 Then
            gclsPictureProperties.ShowingGIS = False
            gclsPictureProperties.ShowSpatialAxesWithGIS = False
        End If

        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Loading . . . Legend Definitions."
        gfrmTheMainForm.StatusBar1.Refresh()
        ' The legend keys are first expanded to the current contaminant count and then read, so
        ' every contaminant has a key slot before the table is applied.
        Call ExpandLegendKeysToIncludeNewContaminants(gsLegendKey, gclsDataQueryTools.NumberOfContaminants, lclsSADAConstants)
        Call ReadLegendKeys(gclsDataQueryTools.SADAFile, gsLegendKey)
        Call ReadExpandedLegendCollection(gclsDataQueryTools.SADAFile, gcolLegends) ' The SADA table that 
        'produced this table was named "Legend Collection."

        With gfrmTheMainForm.StatusBar1
            .Panels.Item(0).Text = "Loading . . . Environment Settings Information."
            .Refresh()
        End With
        Call ReadEnvironmentSettingsTable(gclsDataQueryTools.SADAFile, gclsPictureProperties, _
                gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis, gclsRiskParameters)

        gbThreeDimensionalFramework = True

        Dim liStepThroughStepper As Integer

        'Correlation Parameters construction:
        gcolVariographySets = New colVariographySets

        'Geostatistical Parameters Inititiation
        For liStepThroughStepper = 1 To gclsDataQueryTools.NumberOfContaminants + 13

            ' Creates one default geospatial parameter set per index, 1 to NumberOfContaminants +
            ' 13, keyed by the index as a string. With 20 contaminants the keys are "1" to "33".
            ' LoadAllGeospatialParameters then fills them and sets abOk, which is checked after
            ' the background match read.
            lclsGeospatialParameters = New clsGeospatialParameters

            Call gcolGeospatialParameters.Add(CStr(liStepThroughStepper), lclsGeospatialParameters)

        Next liStepThroughStepper

        Call LoadAllGeospatialParameters(gclsDataQueryTools.SADAFile, _
         gclsDataQueryTools.NumberOfContaminants + 13, gcolGeospatialParameters, gclsRemedialDesign, _
             gdEcologicalDoseCriteria, abOk)

        ' Before SetQueryParametersSpatialExtent is called, the old bounds are set to plus and
        ' minus 1.0E+20, far outside any real coordinate.
        gclsDataQueryTools.QueryParameters.OldMaximumEndingX = 1.0E+20
        gclsDataQueryTools.QueryParameters.OldMaximumEndingY = 1.0E+20
        gclsDataQueryTools.QueryParameters.OldMaximumEndingZ = 1.0E+20

        gclsDataQueryTools.QueryParameters.OldMinimumStartingX = -1.0E+20
        gclsDataQueryTools.QueryParameters.OldMinimumStartingY = -1.0E+20
        gclsDataQueryTools.QueryParameters.OldMinimumStartingZ = -1.0E+20

        Call SetQueryParametersSpatialExtent(gclsDataQueryTools.QueryParameters)

        'Contaminant Names construction:
        ReDim gclsDataQueryTools.CASNumbers(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim glAnalysisIndexes(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim glBackGroundMatch(gclsDataQueryTools.NumberOfContaminants)

        Call ReadBackgroundMatchTable(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfContaminants, glBackGroundMatch, lbRoseTest)

        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Loading . . . Data Summaries."
        gfrmTheMainForm.StatusBar1.Refresh()

        If Not abOk Then
            GoTo HandleErrors
        End If

        ReDim glAnalysisIndexes(gclsDataQueryTools.NumberOfContaminants + 13)

        'Read in Dataquerytools
        Call ReadDataSummary(gclsDataQueryTools)

        For i = 1 To gclsDataQueryTools.NumberOfContaminants + 13

            ' Indexes above the contaminant count are media entries, named "All" followed by the
            ' media entry. With 20 contaminants, index 21 takes MediaData(1) and index 33 takes
            ' MediaData(13).
            If i > gclsDataQueryTools.NumberOfContaminants Then

                gclsDataQueryTools.ContaminantNames(i) = "All" & _
                    gclsDataQueryTools.MediaData(i - gclsDataQueryTools.NumberOfContaminants)

            End If

            ' Groups contaminants by media, relying on NumberOfMediaContaminants starting at zero
            ' after SetGlobalArraySizes. Example: three contaminants with media 1, 2, 1 give row 1
            ' = 1, 3 and row 2 = 2, with counts 2 and 1.
            If i <= gclsDataQueryTools.NumberOfContaminants Then

                gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaType(i)) = gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaType(i)) + 1
                gclsDataQueryTools.MediaTypeContaminantArray(gclsDataQueryTools.MediaType(i), gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaType(i))) = i

            End If

        Next i


        gfrmStepsWindow.LoadProgressBar.Value = 20

        For llIndex = 1 To clsMediaTypes.NumberOfMediaTypes

            ' After each media's own contaminants, the next slot gets that media's entry index.
            ' Continuing the example with 3 contaminants, row 1 slot 3 gets 4 and row 2 slot 2
            ' gets 5.
            gclsDataQueryTools.MediaTypeContaminantArray(llIndex, gclsDataQueryTools.NumberOfMediaContaminants(llIndex) + 1) = gclsDataQueryTools.NumberOfContaminants + llIndex

        Next llIndex

        For llIndex = 1 To clsMediaTypes.NumberOfMediaTypes

            gclsDataQueryTools.NumberOfIncludedContaminants(llIndex) = 0

            ' Counts included contaminants per media over the real contaminant slots only. The
            ' appended media entry is not counted.
            For liTemp = 1 To gclsDataQueryTools.NumberOfMediaContaminants(llIndex)

                If gclsDataQueryTools.ContaminantIsIncluded(gclsDataQueryTools.MediaTypeContaminantArray(llIndex, liTemp)) Then

                    gclsDataQueryTools.NumberOfIncludedContaminants(llIndex) = gclsDataQueryTools.NumberOfIncludedContaminants(llIndex) + 1

                End If

            Next liTemp

        Next llIndex

        ReDim laTempAnalysisIndexes(gclsDataQueryTools.NumberOfContaminants)


        gclsStoredModelResults.ReadStoredModelResultTable(gclsDataQueryTools.SADAFile, gcolLayerDesigns, _
            gclsDataQueryTools.DataSubTypes, gclsDataQueryTools.NumberOfContaminants)

        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Loading . . . Correlation Parameters."

        gfrmTheMainForm.StatusBar1.Refresh()
        Call ReadInCorrelationModelingAndVariographySets(gclsDataQueryTools.SADAFile, gcolVariographySets)

        On Error GoTo HandleErrors
        ' Sets the include flags for the selected analysis, then writes them back to the file's
        ' table of currently selected contaminants.
        Call SetContaminantIsIncludedArray(gclsDataQueryTools.SADAFile, _
         gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis, gclsAnalysisTypes.SelectedAnalysis, _
           gbContaminantIsRegisteredForCurrentAnalysis, gclsDataQueryTools.ContaminantMayBeIncluded, _
           gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.ContaminantIsDeleted, _
           lasNonIncludedContaminants)

        Call UpdateContaminantsCurrentlySelectedTable(gclsDataQueryTools.SADAFile, _
         gclsDataQueryTools.ContaminantIsIncluded)

        If gbSADAFileHasHardData Then

            Call ReadPrimaryColumnTable(gclsDataQueryTools)

            WorkingTable = gclsDataQueryTools.SADAFile.OpenRecordset("Selected Data")
            WorkingTable.Index = "TableIndexer"

            ' The last three fields of Selected Data are not import columns. A table with 10
            ' fields gives 7 import columns, and the names of fields 0 to 6 go to ColumnNames 1 to
            ' 7.
            gclsDataQueryTools.TotalNumberOfImportcolumns = WorkingTable.Fields.Count - 3

            For llTempIndex1 = 0 To gclsDataQueryTools.TotalNumberOfImportcolumns - 1

                gclsDataQueryTools.ColumnNames(llTempIndex1 + 1) = WorkingTable.Fields(llTempIndex1).Name

            Next llTempIndex1

            WorkingTable.Close()

            Call ReadDuplicatesTable(gclsDataQueryTools.SADAFile, gclsDataQueryTools.DuplicatesData, lbRoseTest)

            ' A primary data column of -1 means no column is mapped, so the date and detect
            ' options are available only when those columns exist.
            gclsDataQueryTools.DuplicatesData.DateOptionIsAvailable = gclsDataQueryTools.PrimaryDataColumn(SPATIAL_PRIMARY_DATA_COLUMNS.Date) <> -1
            gclsDataQueryTools.DuplicatesData.DetectOptionIsAvailable = gclsDataQueryTools.PrimaryDataColumn(SPATIAL_PRIMARY_DATA_COLUMNS.Detect) <> -1

            If gclsDataQueryTools.PrimaryDataColumn(SPATIAL_PRIMARY_DATA_COLUMNS.Date) <> -1 Then

                ' The date reads run only when a date column is mapped, matching the tables
                ' UpdateSADAFile writes. The query range starts at the minimum ending date and
                ' ends at the maximum starting date.
                Call ReadTimeIntervalTable(gclsDataQueryTools.SADAFile, gsMinimumStartingDate, gsMaximumEndingDate, lsMinimumEndingDate, lsMaximumStartingDate, lbRoseTest)
                gclsDataQueryTools.QueryParameters.StartingDate = lsMinimumEndingDate
                gclsDataQueryTools.QueryParameters.EndingDate = lsMaximumStartingDate

                Call ReadRecentDateQueryTable(gclsDataQueryTools.SADAFile, gsRecentDataQueries, abOk)
                If Not abOk Then
                    GoTo HandleErrors
                End If

            End If
        End If

        ' Only a run that reaches this line reports success.
        abOk = True
        gfrmStepsWindow.LoadProgressBar.Value = 100

        Exit Sub

' Every failure sent here shows the current error text and leaves abOk False.
HandleErrors:

        MsgBox(Err.Description)
        abOk = False

    End Sub
    ''' <summary>
    ''' Grows every per-contaminant array to the new NumberOfContaminants + 13 and keeps the
    ''' contents, moving the media entries up to the last 13 indexes. Example: going from 20 to 21
    ''' contaminants grows each array from 33 to 34; index 21, which held the entry for media 1, now
    ''' belongs to the new contaminant, and the media entries move to 22 to 34.
    ''' </summary>
    Public Sub RedimPreserveGlobalArraySizes(ByRef aclsSADAConstants As clsSADAConstants)

        Dim lclsMediaTypes As clsMediaTypes

        Dim llOldCount As Integer
        Dim llIndex As Integer

        lclsMediaTypes = aclsSADAConstants.MediaTypes
        ' The old count must be taken before ContaminantNames grows. With 20 old contaminants its
        ' upper bound is 33, so 20.
        llOldCount = UBound(gclsDataQueryTools.ContaminantNames) - 13

        ReDim Preserve gclsDataQueryTools.ContaminantNames(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim Preserve gbContaminantIsRegisteredForCurrentAnalysis(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim Preserve gclsDataQueryTools.LogTransformed(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim Preserve glAnalysisIndexes(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim Preserve gclsDataQueryTools.MediaType(gclsDataQueryTools.NumberOfContaminants + 13)
        ' ReDim Preserve can change only the last dimension, so the 13 media rows keep their size
        ' and only the column count grows. Row contents are not moved;
        ' ReconfigureAfterContaminantHasBeenAdded rewrites the media entry columns.
        ReDim Preserve gclsDataQueryTools.MediaTypeContaminantArray(13, gclsDataQueryTools.NumberOfContaminants + _
            13)

        ReDim Preserve gclsRemedialDesign.CostingInformation.CostPerContaminatedUnit(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim Preserve gclsRemedialDesign.CostingInformation.CostPerOverBurdenUnit(gclsDataQueryTools.NumberOfContaminants + 13)

        ' glBackGroundMatch grows to NumberOfContaminants only and is not part of the media move
        ' below.
        ReDim Preserve glBackGroundMatch(gclsDataQueryTools.NumberOfContaminants)
        ReDim Preserve gdEcologicalDoseCriteria(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim Preserve gclsDataQueryTools.ContaminantIsDeleted(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim Preserve gclsDataQueryTools.ContaminantIsIncluded(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim Preserve gclsDataQueryTools.ContaminantMayBeIncluded(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim Preserve gclsDataQueryTools.DataTypes(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim Preserve gclsDataQueryTools.DataSubTypes(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim Preserve gclsDataQueryTools.WarnUserAboutDepths(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim Preserve gclsDataQueryTools.WarnUserAboutExtent(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim Preserve gclsRemedialDesign.CostingInformation.CostPerContaminatedUnit(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim Preserve gclsRemedialDesign.CostingInformation.CostPerOverBurdenUnit(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim Preserve gclsRemedialDesign.UpperRemedialValue(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim Preserve gclsRemedialDesign.LowerRemedialValue(gclsDataQueryTools.NumberOfContaminants + 13)

        ' The media entries are moved to the last 13 indexes, highest first.
        For llIndex = 13 To 1 Step -1
            gclsDataQueryTools.ContaminantNames(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.ContaminantNames(llOldCount + llIndex)
            gbContaminantIsRegisteredForCurrentAnalysis(gclsDataQueryTools.NumberOfContaminants + llIndex) = gbContaminantIsRegisteredForCurrentAnalysis(llOldCount + llIndex)
            gclsDataQueryTools.LogTransformed(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.LogTransformed(llOldCount + llIndex)
            glAnalysisIndexes(gclsDataQueryTools.NumberOfContaminants + llIndex) = glAnalysisIndexes(llOldCount + llIndex)
            gclsDataQueryTools.MediaType(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.MediaType(llOldCount + llIndex)
            gclsRemedialDesign.CostingInformation.CostPerContaminatedUnit(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsRemedialDesign.CostingInformation.CostPerContaminatedUnit(llOldCount + llIndex)
            gclsRemedialDesign.CostingInformation.CostPerOverBurdenUnit(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsRemedialDesign.CostingInformation.CostPerOverBurdenUnit(llOldCount + llIndex)
            gdEcologicalDoseCriteria(gclsDataQueryTools.NumberOfContaminants + llIndex) = gdEcologicalDoseCriteria(llOldCount + llIndex)
            gclsDataQueryTools.ContaminantIsDeleted(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.ContaminantIsDeleted(llOldCount + llIndex)
            gclsDataQueryTools.ContaminantIsIncluded(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.ContaminantIsIncluded(llOldCount + llIndex)
            gclsDataQueryTools.ContaminantMayBeIncluded(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.ContaminantMayBeIncluded(llOldCount + llIndex)
            gclsDataQueryTools.DataTypes(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.DataTypes(llOldCount + llIndex)
            gclsDataQueryTools.DataSubTypes(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.DataSubTypes(llOldCount + llIndex)
            gclsDataQueryTools.WarnUserAboutDepths(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.WarnUserAboutDepths(llOldCount + llIndex)
            gclsDataQueryTools.WarnUserAboutExtent(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsDataQueryTools.WarnUserAboutExtent(llOldCount + llIndex)
            gclsRemedialDesign.UpperRemedialValue(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsRemedialDesign.UpperRemedialValue(llOldCount + llIndex)
            gclsRemedialDesign.LowerRemedialValue(gclsDataQueryTools.NumberOfContaminants + llIndex) = gclsRemedialDesign.LowerRemedialValue(llOldCount + llIndex)
        Next llIndex

        lclsMediaTypes = Nothing
    End Sub


    ''' <summary>
    ''' Sizes every global per-contaminant array, and a set of local modelling arrays, from
    ''' NumberOfContaminants. Plain ReDim clears all earlier contents, so callers run it before any
    ''' reader fills the arrays. RedimPreserveGlobalArraySizes is the growing counterpart that keeps
    ''' values.
    ''' </summary>
    Public Sub SetGlobalArraySizes(ByRef aclsSADAConstants As clsSADAConstants)

        Dim llTempIndex As Integer

        Dim ldLatLonDistanceTolerance() As Double
        Dim ldLongestArraySearchDirections() As Double
        Dim ldGeneralMinimumSeparationDistance() As Double
        Dim ldMaximumLagFactor() As Double
        Dim llShortestArraySearchDirections() As Integer
        Dim llAICModelingIndex() As Integer
        Dim ldCorrelationDistanceMean() As Double
        Dim ldCorrelationDistanceUncertaintyTolerance() As Double
        Dim llGeospatialParameterIndex() As Integer
        Dim llNumberOfLagsInUse() As Integer
        Dim llPreviousKrigingLagDistance() As Integer
        Dim llEffectiveDistanceCounter() As Integer
        Dim ldAICValue() As Double
        Dim ldPreviousArraySearchRadii() As Double
        Dim ltemppercent() As Double
        Dim ldSillAndEffectiveDistanceRatio() As Double
        Dim ldLocalDataSpacing() As Double
        Dim ldBinSize() As Double
        Dim ldReal_Parameter_Array() As Double
        Dim llSemiVariogramStructureCounter() As Integer
        Dim ldConstraintsDistance() As Double
        Dim ldConstraintsAngleRadians() As Double
        Dim llIndependentQueryPairs() As Integer
        Dim ldEffectiveDistances() As Double
        Dim llNumberOfIndependentQueryPairs() As Integer
        Dim ldNuggetValues() As Double
        Dim ldSillValues() As Double
        Dim ldEffectiveGridArea() As Double
        Dim llNumberOfModelsToEvaluateForFit() As Integer
        Dim llRecentAnalysisIterationCounter() As Integer

        Dim lbModelingUsesAnisotropyGeneral(,) As Boolean
        Dim ldMinorAxisLength(,) As Double
        Dim llMessageHyperLinkCounter(,) As Integer
        Dim ldMajorAxisLength(,) As Double

        Dim ldAnisotropyDirectionTable(,,) As Double
        Dim llNumberOfStructures(,,) As Integer
        Dim ldAnisotropyAndSphericalRatioTable(,,) As Double
        Dim lsModelTypeNames(,,) As String
        Dim ldMinorCorrelationDistance(,,) As Double
        Dim ldMajorCorrelationDistance(,,) As Double
        Dim ldSillTable(,,) As Double
        Dim ldNuggetTable(,,) As Double
        Dim ldRangeTable(,,) As Double
        Dim ldPartialSillTable(,,) As Double
        Dim ldMinorRangeTable(,,) As Double
        Dim llCorrelationDistanceIndex(,,) As Integer
        Dim ldMajorRangeTable(,,) As Double
        Dim ldMinorSillTable(,,) As Double
        Dim ldMajorSillTable(,,) As Double
        Dim ldModelFitTable(,,) As Double
        Dim ldModelWeightTable(,,) As Double
        Dim ldMinorAngleTable(,,) As Double
        Dim ldMajorAngleTable(,,) As Double

        Dim lclsSADAConstants As clsSADAConstants
        lclsSADAConstants = aclsSADAConstants
        ' The statistics arrays have a fixed size of 25 entries, 0 to 24, whatever the contaminant
        ' count.
        ReDim gsFormatStatisticalNumbers(24)
        ReDim StatisticalResults(24)


        ReDim StatisticalNames(24)
        ReDim LocalStatisticalResults(24)

        ReDim gclsDataQueryTools.ContaminantIsDeleted(gclsDataQueryTools.NumberOfContaminants + 13)
        ' Resets every media's contaminant count to zero. The grouping loop in ReadASADAFile
        ' counts up from there.
        ReDim gclsDataQueryTools.NumberOfMediaContaminants(13)
        ReDim gclsDataQueryTools.ContaminantNames(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gclsDataQueryTools.DataTypes(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gclsDataQueryTools.DataSubTypes(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gclsDataQueryTools.WarnUserAboutDepths(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gclsDataQueryTools.WarnUserAboutExtent(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gclsDataQueryTools.CASNumbers(gclsDataQueryTools.NumberOfContaminants + 13)

        ' The new CASNumbers slots from 1 upward start as Nothing and are given empty strings.
        ' Slot 0 stays Nothing.
        For llTempIndex = 1 To gclsDataQueryTools.NumberOfContaminants + 13

            If gclsDataQueryTools.CASNumbers(llTempIndex) Is Nothing Then
                gclsDataQueryTools.CASNumbers(llTempIndex) = ""
            End If

        Next llTempIndex

        ReDim gbContaminantIsRegisteredForCurrentAnalysis(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gclsDataQueryTools.LogTransformed(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldLatLonDistanceTolerance(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldLongestArraySearchDirections(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldGeneralMinimumSeparationDistance(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldMaximumLagFactor(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim llShortestArraySearchDirections(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim llAICModelingIndex(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldCorrelationDistanceMean(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldCorrelationDistanceUncertaintyTolerance(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim llGeospatialParameterIndex(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim llNumberOfLagsInUse(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim llPreviousKrigingLagDistance(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim llEffectiveDistanceCounter(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldAICValue(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldPreviousArraySearchRadii(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ltemppercent(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldSillAndEffectiveDistanceRatio(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldLocalDataSpacing(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldBinSize(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldReal_Parameter_Array(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim llSemiVariogramStructureCounter(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldConstraintsDistance(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldConstraintsAngleRadians(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim llIndependentQueryPairs(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldEffectiveDistances(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim llNumberOfIndependentQueryPairs(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldNuggetValues(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldSillValues(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim gclsDataQueryTools.MediaType(gclsDataQueryTools.NumberOfContaminants + 13)
        ' One row per media, with enough columns for every contaminant in a single media plus that
        ' media's entry, since the highest slot used is the count plus 1.
        ReDim gclsDataQueryTools.MediaTypeContaminantArray(13, gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gclsDataQueryTools.ContaminantIsIncluded(gclsDataQueryTools.NumberOfContaminants + 13)
        ' glBackGroundMatch is sized here to NumberOfContaminants + 13. ReadASADAFile later cuts
        ' it to NumberOfContaminants.
        ReDim glBackGroundMatch(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gclsDataQueryTools.ContaminantMayBeIncluded(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim ldEffectiveGridArea(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gdEcologicalDoseCriteria(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim lbModelingUsesAnisotropyGeneral(gclsDataQueryTools.NumberOfContaminants + 13, 10)
        ReDim ldAnisotropyDirectionTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim NDir(gclsDataQueryTools.NumberOfContaminants + 13, 10)
        ReDim llNumberOfStructures(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldAnisotropyAndSphericalRatioTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim lsModelTypeNames(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldMinorCorrelationDistance(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldMajorCorrelationDistance(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldSillTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldNuggetTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldRangeTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldPartialSillTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim MajorAxisWasPicked(gclsDataQueryTools.NumberOfContaminants + 13, 10)
        ReDim MinorAxisWasPicked(gclsDataQueryTools.NumberOfContaminants + 13, 10)
        ReDim ldMinorAxisLength(gclsDataQueryTools.NumberOfContaminants + 13, 10)
        ReDim llNumberOfModelsToEvaluateForFit(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim Minordirection(gclsDataQueryTools.NumberOfContaminants + 13, 10)
        ReDim MajorDirection(gclsDataQueryTools.NumberOfContaminants + 13, 10)
        ReDim ldMinorRangeTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim llCorrelationDistanceIndex(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim llMessageHyperLinkCounter(gclsDataQueryTools.NumberOfContaminants + 13, 10)
        ReDim ldMajorAxisLength(gclsDataQueryTools.NumberOfContaminants + 13, 10)
        ReDim ldMajorRangeTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldMinorSillTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldMajorSillTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim llRecentAnalysisIterationCounter(gclsDataQueryTools.NumberOfContaminants + 13 + 13)
        ReDim ldModelFitTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldModelWeightTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldMinorAngleTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim ldMajorAngleTable(gclsDataQueryTools.NumberOfContaminants + 13, 10, 2)
        ReDim gclsRemedialDesign.CostingInformation.CostPerContaminatedUnit(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim gclsRemedialDesign.CostingInformation.CostPerOverBurdenUnit(gclsDataQueryTools.NumberOfContaminants + 13)

        ReDim gclsRemedialDesign.UpperRemedialValue(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim gclsRemedialDesign.LowerRemedialValue(gclsDataQueryTools.NumberOfContaminants + 13)

        lclsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Saves the session. UpdateSADAFile writes the globals into the interim copy. The copy is then
    ''' closed, moved to a temp file, compacted back to the interim path, and copied over the user's
    ''' file. Finally the interim copy is reopened and every object holding the old database
    ''' reference is repointed.
    ''' </summary>
    Public Sub SaveTheWorkspace()

        Dim lsTempFileName As String
        Dim lsTempTableName As String
        Dim liAttempt As Integer
        Dim liNumberOfAttempts As Integer
        Dim lclsMArssimData As clsMARSSIMSampleDesign
        Dim lsTemp As String
        Dim lcolRoseParameters As colRoseParameters

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Err.Clear()

        On Error GoTo handleerror

        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Saving " & TheSADAFileName

        ' The database Name is the interim copy's path, so this variable holds a file path, not a
        ' table name.
        lsTempTableName = gclsDataQueryTools.SADAFile.Name

        Call GotoApplicationDirectory()

        gfrmTheMainForm.StatusBar1.Refresh()

        ' UpdateSADAFile raises its errors again, so a failed write reaches handleerror before the
        ' database is closed or any file is moved.
        Call UpdateSADAFile(gclsDataQueryTools.SADAFile, gfrmTheMainForm.StatusBar1, 1)

        gclsDataQueryTools.SADAFile.Close()
        gclsDataQueryTools.SADAFile = Nothing
        Err.Clear()
        On Error Resume Next

        lsTempFileName = SADADirectoryLocation() & "\" & AValidSADATempFileName()

        ' With Resume Next, deleting a temp file that is not there is harmless. Err is cleared so
        ' that the check after FileCopy sees only the copy's own error.
        WorkingSpace.Close()
        Kill(lsTempFileName)

        Err.Clear()

        FileCopy(lsTempTableName, lsTempFileName)
        ' If the copy fails, the workspace is fetched again before the jump, because it was closed
        ' above and handleerror reopens through it.
        If Err.Number > 0 Then
            WorkingSpace = DAODBEngine_definst.Workspaces.Item(0)
            GoTo handleerror
        End If
        ' DAO CompactDatabase will not write over an existing file, so the interim copy is deleted
        ' and then rebuilt at the same path from the temp copy.
        Kill(lsTempTableName)
        Err.Clear()

        ' A fresh workspace replaces the one closed above, and later opens go through it.
        WorkingSpace = DAODBEngine_definst.Workspaces.Item(0)

        DAODBEngine_definst.CompactDatabase(lsTempFileName, lsTempTableName, ";LANGID=0x0409;CP=1252;COUNTRY=0")

        If Err.Number > 0 Then
            GoTo handleerror
        End If

        ' The user's file is overwritten only after compaction has succeeded. Any error from here
        ' goes to handleerror.
        On Error GoTo handleerror
        Kill(lsTempFileName)

        FileCopy(lsTempTableName, TheSADAFileName)

        ' The compacted copy is reopened as the working database, replacing the one closed before
        ' compaction.
        gclsDataQueryTools.SADAFile = WorkingSpace.OpenDatabase(lsTempTableName)
        Call OpenSADAINIFile(gdbSADAINIFile)

        On Error Resume Next
        ' Each stored MARSSIM design held the database object closed above, so each is given the
        ' reopened one. Errors here are ignored.
        For Each lclsMArssimData In gclsNewSampleDesignParameters.MARSSIMSampleDesigns
            lclsMArssimData.SADAFile = gclsDataQueryTools.SADAFile
        Next lclsMArssimData

        On Error GoTo handleerror

        gfrmStepsWindow.LoadProgressBar.Value = 100
        gfrmStepsWindow.LoadProgressBar.Visible = False

        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = gsTheFinishedMessage

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

' Shows the error, then tries to reopen the interim copy so the session can continue. Under Resume
' Next a failure to reopen passes without a message.
handleerror:
        Cursor.Current = System.Windows.Forms.Cursors.Default

        MsgBox("Error while saving " & lsTempTableName & ".  Check that the SADA file is not open by " & _
                    "another application and try again.  The error is (" & Err.Description & ").")

        On Error Resume Next
        gclsDataQueryTools.SADAFile = WorkingSpace.OpenDatabase(lsTempTableName)

    End Sub

    ''' <summary>
    ''' Fits the globals to one more contaminant. NumberOfContaminants must already hold the new
    ''' count, because RedimPreserveGlobalArraySizes measures the old count from the array bounds.
    ''' The new contaminant's slot is set, it joins its media's row, and a geospatial set is added.
    ''' The media entry indexes and included counts are then rebuilt, and variography is reread.
    ''' </summary>
    Public Sub ReconfigureAfterContaminantHasBeenAdded(ByRef alMediaTypeForNewContaminant As Integer, ByRef alDataTypeForNewContaminant As Integer, ByRef alDataSubTypeForNewContaminant As Integer, ByRef aclsSADAConstants As clsSADAConstants)

        Dim lclsGeospatialParameters As clsGeospatialParameters
        Dim lclsMediaTypes As New clsMediaTypes
        Dim lcolVariographySets As colVariographySets
        Dim llMediaType As Integer
        Dim ltempindex2 As Integer
        Dim lbIncludeInGeneralStatistics() As Boolean

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Err.Clear()
        On Error GoTo handleerror

        Call RedimPreserveGlobalArraySizes(aclsSADAConstants)


        ' Index NumberOfContaminants is the new contaminant's slot. It may be included but starts
        ' excluded, with no background match, and takes the given media, type and subtype.
        gclsDataQueryTools.ContaminantMayBeIncluded(gclsDataQueryTools.NumberOfContaminants) = True
        gclsDataQueryTools.ContaminantIsIncluded(gclsDataQueryTools.NumberOfContaminants) = False
        glBackGroundMatch(gclsDataQueryTools.NumberOfContaminants) = 0
        gclsDataQueryTools.MediaType(gclsDataQueryTools.NumberOfContaminants) = alMediaTypeForNewContaminant
        ' Adds the new contaminant to its media's row. Example: media 2 has 4 contaminants and the
        ' new count is 21. The count becomes 5, and slot (2, 5) gets 21, replacing the media entry
        ' index that sat there.
        gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaType(gclsDataQueryTools.NumberOfContaminants)) = gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaType(gclsDataQueryTools.NumberOfContaminants)) + 1
        gclsDataQueryTools.MediaTypeContaminantArray(gclsDataQueryTools.MediaType(gclsDataQueryTools.NumberOfContaminants), gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaType(gclsDataQueryTools.NumberOfContaminants))) = gclsDataQueryTools.NumberOfContaminants
        gclsDataQueryTools.DataSubTypes(gclsDataQueryTools.NumberOfContaminants) = alDataSubTypeForNewContaminant
        gclsDataQueryTools.DataTypes(gclsDataQueryTools.NumberOfContaminants) = alDataTypeForNewContaminant
        'Geostatistical Parameters Inititiation

        lclsGeospatialParameters = New clsGeospatialParameters

        ' The existing geospatial sets keep their keys, so the added set takes the new top key.
        ' Going from 20 to 21 contaminants, keys "1" to "33" stay and "34" is added.
        Call gcolGeospatialParameters.Add(CStr(gclsDataQueryTools.NumberOfContaminants + 13), lclsGeospatialParameters)

        For llMediaType = 1 To clsMediaTypes.NumberOfMediaTypes

            ' Rewrites each media's entry index one past its contaminants, using the new count. In
            ' the example, slot (2, 6) gets 21 + 2 = 23.
            gclsDataQueryTools.MediaTypeContaminantArray(llMediaType, gclsDataQueryTools.NumberOfMediaContaminants(llMediaType) + 1) = gclsDataQueryTools.NumberOfContaminants + llMediaType

        Next llMediaType

        For llMediaType = 1 To clsMediaTypes.NumberOfMediaTypes

            ' Recounts included contaminants per media. The new contaminant adds nothing, because
            ' its include flag was set False above.
            gclsDataQueryTools.NumberOfIncludedContaminants(llMediaType) = 0

            For ltempindex2 = 1 To gclsDataQueryTools.NumberOfMediaContaminants(llMediaType)

                If gclsDataQueryTools.ContaminantIsIncluded(gclsDataQueryTools.MediaTypeContaminantArray(llMediaType, ltempindex2)) Then

                    gclsDataQueryTools.NumberOfIncludedContaminants(llMediaType) = gclsDataQueryTools.NumberOfIncludedContaminants(llMediaType) + 1

                End If

            Next ltempindex2

        Next llMediaType

        gfrmStepsWindow.LoadProgressBar.Value = 70

        'Variography parameters 

        gcolVariographySets = Nothing
        gcolVariographySets = New colVariographySets

        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Loading . . . Correlation Parameters."

        gfrmTheMainForm.StatusBar1.Refresh()
        Call ReadInCorrelationModelingAndVariographySets(gclsDataQueryTools.SADAFile, gcolVariographySets)

        Exit Sub

' On error only the cursor is reset; the caller is not told that the error happened.
handleerror:

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Prepares the interface after a file is read. It chooses the opening media and contaminant,
    ''' fills the forms with InitialSetup set, and fits the steps window. For a file with hard data
    ''' and locked MARSSIM reminders, it asks the user and may open the MARSSIM analysis.
    ''' </summary>
    Public Sub SetUpSADAAfterOpeningASADAFile()

        Dim liMediaType As Integer
        Dim lbLockedDesignsAreInEffect As Boolean
        Dim lclsMARSSIMDesignReminder As frmMARSSIMDesignReminder

        liMediaType = DetermineTheOpeningMediaType(gclsDataQueryTools.MediaData)

        gclsDataQueryTools.MediaData.MediaId = liMediaType

        ChemicalID = DetermineOpeningContaminantID(gclsDataQueryTools)

        gclsSelectionState.InitialSetup = True

        InitializeTheSADAInterface()

        ' The steps window takes the main form's client height minus ToolBar1, ToolBar2 and twice
        ' ToolBarNate. For example, 800 - 30 - 30 - 2 × 25 gives 690.
        gfrmStepsWindow.Height = gfrmTheMainForm.ClientRectangle.Height - gfrmTheMainForm.ToolBar1.Height - frmTheMainForm.DefInstance.ToolBar2.Height - (2 * gfrmTheMainForm.ToolBarNate.Height)

        gclsSelectionState.InitialSetup = False

        If gbSADAFileHasHardData Then

            If gclsNewSampleDesignParameters.MARSSIMSampleDesigns.NumberOfLockedDesignReminders > 0 Then

                lclsMARSSIMDesignReminder = New frmMARSSIMDesignReminder

                Call lclsMARSSIMDesignReminder.ShowTheForm(lbLockedDesignsAreInEffect)

                ' The MARSSIM analysis opens through its menu handler only when the reminder form
                ' reports that locked designs are in effect.
                If lbLockedDesignsAreInEffect Then

                    Call gfrmTheMainForm.mnuMARSSIMDataAnalysis_Click(gfrmTheMainForm.mnuMARSSIMDataAnalysis, New System.EventArgs())

                End If

                lclsMARSSIMDesignReminder = Nothing

            End If

        End If

    End Sub

    ''' <summary>
    ''' For a positive count, grows the name, type, subtype and CAS arrays to count + 13 while
    ''' keeping their values. CAS slots 1 to the count that are Nothing get empty strings, while
    ''' media entry slots are left as they are. The registered flags are rebuilt with only count + 1
    ''' slots, all False. A zero or negative count changes nothing.
    ''' </summary>
    Public Sub SetVariousGlobalArraySizes(ByRef alNumberOfContaminants As Integer)

        Dim llTempIndex As Integer
        Dim lclsMediaTypes As New clsMediaTypes

        If alNumberOfContaminants > 0 Then

            ReDim Preserve gclsDataQueryTools.ContaminantNames(alNumberOfContaminants + 13)
            ReDim Preserve gclsDataQueryTools.DataTypes(alNumberOfContaminants + 13)
            ReDim Preserve gclsDataQueryTools.DataSubTypes(alNumberOfContaminants + 13)
            ReDim Preserve gclsDataQueryTools.CASNumbers(alNumberOfContaminants + 13)

            For llTempIndex = 1 To alNumberOfContaminants

                If gclsDataQueryTools.CASNumbers(llTempIndex) Is Nothing Then
                    gclsDataQueryTools.CASNumbers(llTempIndex) = ""
                End If

            Next llTempIndex

            ReDim gbContaminantIsRegisteredForCurrentAnalysis(alNumberOfContaminants)

            For llTempIndex = 1 To alNumberOfContaminants

                gbContaminantIsRegisteredForCurrentAnalysis(llTempIndex) = False

            Next llTempIndex

        End If

    End Sub


    ''' <summary>
    ''' Writes every global into the given database, table by table, in a fixed order, with progress
    ''' shown on the status bar panel if one is given. The Version table gets gsApplicationVersion,
    ''' which OpenTheWorkspace later reads to choose upgrades. Hard-data tables are written only for
    ''' hard-data files.
    ''' </summary>
    Public Sub UpdateSADAFile(ByRef adbSADAFile As DAO.Database, Optional ByRef asbStatusBar As System.Windows.Forms.StatusBar = Nothing, Optional ByRef alPanelIndex As Integer = 0)

        Dim lclsErrorReport As clsErrorReport
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lsTemp As String

        Err.Clear()
        ' Resume Next here covers only the first status panel update.
        On Error Resume Next
        If asbStatusBar IsNot Nothing Then
            asbStatusBar.Panels.Item(alPanelIndex).Text = "Updating Reports . . ."
        End If

        ' From here any error jumps to EngineeringAnnotationsError: the tables after the failing
        ' one are not written, and the error is raised again to the caller after the message.
        On Error GoTo EngineeringAnnotationsError
        gclsEngineeringAnnotations.ConstructEngineeringAnnotations(adbSADAFile)
        gclsEngineeringAnnotations.UpdateEngineeringAnnotationsII(adbSADAFile)
        Call SaveTableForStoringChemicalIndependentRemedialParameters(adbSADAFile, gclsRemedialDesign, lclsSADAConstants)

        Dim lbFileExists As Boolean
        Call UpdateRoseParameters(gcolRoseParameters, adbSADAFile, lbFileExists)


        gclsColorPreferencesForVariousItems.SaveColorPreferencesToDatabase(adbSADAFile, lbFileExists)

        Call UpdateSADAFileWithVariographCollection(gclsDataQueryTools.SADAFile, _
                    gcolVariographySets)

        Call ConstructSiteBoundaryTable(adbSADAFile, gclsUserDefinedSiteBoundaries)

        ' The sign test and rank-sum tables are written twice, first from the global test
        ' parameters and then from the sample design copies. This matches the two read passes in
        ' ReadASADAFile.
        Call ConstructWilcoxonRankSumParametersTable(adbSADAFile, gclsWilcoxonRankSumTestParameters, lbFileExists)
        Call ConstructSignTestParametersTable(adbSADAFile, gclsSignTestParameters, lbFileExists)

        Call ConstructMARSSIMDesignNamesTable(adbSADAFile, gclsNewSampleDesignParameters.MARSSIMSampleDesigns, lbFileExists, lclsSADAConstants.DataManagementConstants.TableNameForLockedMARSSIMParameters)

        ' The quick-check design is saved through a one-item collection, under the quick-check
        ' table name. ReadASADAFile reads it back the same way.
        Dim lcolTempMARSSIMSampleDesigns As New colMARSSIMSampleDesigns
        lcolTempMARSSIMSampleDesigns.Add(gclsMARSSIMQuickCheckData)
        Call ConstructMARSSIMDesignNamesTable(adbSADAFile, lcolTempMARSSIMSampleDesigns, lbFileExists, lclsSADAConstants.DataManagementConstants.TableNameForMARSSIMQuickCheckParameters)

        Call ConstructWilcoxonRankSumParametersTable(adbSADAFile, gclsNewSampleDesignParameters.WilcoxonRankSumParameters, lbFileExists)
        Call ConstructSignTestParametersTable(adbSADAFile, gclsNewSampleDesignParameters.SignTestParameters, lbFileExists)
        Call ConstructQuantileTestParametersTable(adbSADAFile, gclsQuantileTestParameters, lbFileExists)

        Call UpdateSampleDesignTable(adbSADAFile, gclsNewSampleDesignParameters, lbFileExists)

        Call ConstructTwoDEllipgridTable(adbSADAFile, gclsNewSampleDesignParameters.TwoDimensionalEllipgridParameters, lbFileExists)
        Call ConstructResultGalleryTable(adbSADAFile, gcolResults, lbFileExists)

        Call UpdateThreeDimensionalEllipgridTable(adbSADAFile, gclsNewSampleDesignParameters.ThreeDimensionalEllipgridParameters, lbFileExists)
        Call ConstructLayerDesignTables(adbSADAFile, gcolLayerDesigns, lbFileExists)
        Call ConstructLayerNamesTable(adbSADAFile, gcolLayerDesigns, lbFileExists)
        Call UpdateContinuousToCategoryConversionCharts(adbSADAFile, gcolContinuousToCategory, lbFileExists)

        ' The report table is always built, but it is filled only when reports exist.
        Call ConstructHTMLReportTable(adbSADAFile)
        If gcolHTMLReports.Count > 0 Then
            Call UpdateHTMLReportTable(adbSADAFile, gcolHTMLReports)
        End If


        'Sets the default file type to be SADA files with hard data:

        'Note only SADA files with hard data have an analysis table.
        'So we'll first go look for that to define whether or not 
        'gbSadaFileHasHardData equals true before reading the rest of the files.
        Call UpdateSADAFileTypeTable(adbSADAFile, gbSADAFileHasHardData)


        If asbStatusBar IsNot Nothing Then
            asbStatusBar.Panels.Item(alPanelIndex).Text = "Updating Number Formats . . ."
        End If

        Call UpdateVersionTable(adbSADAFile, gsApplicationVersion)

        Call ConstructNumberFormatTable(adbSADAFile, gsFormatStatisticalNumbers)

        Call UpdateGridDefinitionTable(adbSADAFile, "Grid Definition", gclsEditableGridDefinition, lbFileExists)

        Call UpdateGridDefinitionTable(adbSADAFile, "Sample Grid Definition", gclsNewSampleDesignParameters.ActiveGridDefinitionForSampleDesign, lbFileExists)

        Call ConstructAnalysisTypeTable(adbSADAFile, gclsAnalysisTypes, lbFileExists)

        If asbStatusBar IsNot Nothing Then
            asbStatusBar.Panels.Item(alPanelIndex).Text = "Updating GIS . . ."
        End If

        Call UpdateGISTable(adbSADAFile, gcolGISInternals, lbFileExists)

        If asbStatusBar IsNot Nothing Then
            asbStatusBar.Panels.Item(alPanelIndex).Text = "Updating Summary . . ."
        End If

        Dim llTempIndex1 As Integer
        If gclsDataQueryTools.NumberOfContaminants = 0 Then
            llTempIndex1 = 0
        Else
            llTempIndex1 = gclsAnalysisTypes.Number - 5
        End If

        Call UpdateCollectionOfTitlesVersion5(adbSADAFile, gcolTitleFormats)
        Call UpdateCollectionOfAxisFormatsVersion5(adbSADAFile, gcolAxisFormats)

        If asbStatusBar IsNot Nothing Then
            asbStatusBar.Panels.Item(alPanelIndex).Text = "Updating Space Definitions . . ."
        End If

        Call SavePolygonLevels(adbSADAFile, gcolPolygonLevels)

        Call SaveMiscellaneous(adbSADAFile, gclsDataQueryTools.NumberOfContaminants, _
            glVerticalChoice, gclsPictureProperties.PaperStyle, _
            gclsNewSampleDesignParameters.NumberOfNewSamples, gclsNewSampleDesignParameters.SimulatedSampling, _
            gclsNewSampleDesignParameters.InitialSampleDesign, gbUseOnlySelectedDataForInterpolation, _
            gclsRemedialDesign.CalculateOverBurden, gcolGeospatialParameters.UseSamePercentileValueForAllContaminants, gclsRemedialDesign.BenchingAngle, _
             gclsPictureProperties, gclsDataQueryTools, gclsCoreHoleInformation, gcolLayerDesigns, lclsSADAConstants)

        Call SaveEnvironmentSettingsTable(adbSADAFile, gclsPictureProperties, _
                    gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis, gclsRiskParameters.TargetRisk, gclsRiskParameters.TargetIndex)


        If asbStatusBar IsNot Nothing Then
            asbStatusBar.Panels.Item(alPanelIndex).Text = "Updating Legend Parameters. . ."
        End If

        Call ConstructLegendKeysTable(adbSADAFile, gsLegendKey)

        Call ConstructLegendTable(adbSADAFile, gcolLegends)
        Call SaveDataSummary(gclsDataQueryTools, lclsSADAConstants)

        Call ConstructBackGroundMatchTable(adbSADAFile, gclsDataQueryTools.NumberOfContaminants, _
         gclsDataQueryTools.ContaminantNames, glBackGroundMatch, lbFileExists)


        If asbStatusBar IsNot Nothing Then
            asbStatusBar.Panels.Item(alPanelIndex).Text = "Updating Geospatial Parameters . . ."
        End If

        Call SaveAllGeospatialParameters(adbSADAFile, 13 + gclsDataQueryTools.NumberOfContaminants, _
                      gcolGeospatialParameters, gdEcologicalDoseCriteria, gclsRemedialDesign, lbFileExists)

        ' Duplicates, primary column and date tables are written only for files with hard data.
        ' The two date tables are written only when a date column is mapped, which mirrors the
        ' conditions on the read side.
        If gbSADAFileHasHardData Then

            Call UpdateDuplicatesTable(adbSADAFile, gclsDataQueryTools.DuplicatesData, lbFileExists)

            llTempIndex1 = gclsAnalysisTypes.Number - 5

            If gclsDataQueryTools.PrimaryDataColumn(SPATIAL_PRIMARY_DATA_COLUMNS.Date) <> -1 Then

                Call ConstructTimeIntervalTable(adbSADAFile, gsMinimumStartingDate, gsMaximumEndingDate, gclsDataQueryTools.QueryParameters.StartingDate, gclsDataQueryTools.QueryParameters.EndingDate, lbFileExists)
            End If

            Call ConstructPrimaryColumnTable(gclsDataQueryTools)

            If gclsDataQueryTools.PrimaryDataColumn(SPATIAL_PRIMARY_DATA_COLUMNS.Date) <> -1 Then

                Call CreateRecentDateQueryTable(adbSADAFile, gsRecentDataQueries, lbFileExists)

            End If
        End If

        If asbStatusBar IsNot Nothing Then
            asbStatusBar.Panels.Item(alPanelIndex).Text = "Finished."

        End If

        Exit Sub

' Shows the error and marks the status panel. The same error is then raised again, so the caller's
' handler, such as handleerror in SaveTheWorkspace, still sees it.
EngineeringAnnotationsError:

        MsgBox("An error (" & Err.Description & ") occured while updating.  " & _
                    "Terminating . . .")
        If asbStatusBar IsNot Nothing Then
            asbStatusBar.Panels.Item(alPanelIndex).Text = "Terminated."


        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Fills the main form and the steps window for the current contaminant. The
    ''' chemical-independent controls are filled first, and the selected analyte is taken back from
    ''' the combo box. The step forms and chemical-dependent controls follow. The controls are then
    ''' reset, the form switches to the contaminant, and step 1 is shown.
    ''' ControlledLoadOfSADAInterface stays set while the forms are filled.
    ''' </summary>
    Public Sub InitializeTheSADAInterface()

        Dim llTempIndex As Integer
        Dim lasNonIncludedContaminants() As String
        Dim lclsSADAConstants As clsSADAConstants
        Dim lbInitialSetup As Boolean
        Dim lclsGeospatialParameters As clsGeospatialParameters
        Dim lbLogTransformValue As Boolean
        Dim liTempMedia As Integer

        lclsSADAConstants = New clsSADAConstants

        lbInitialSetup = gclsSelectionState.InitialSetup
        gclsEventSupression.ControlledLoadOfSADAInterface = True

        ' ID 0 starts on a contour plot and a positive ID starts on a post plot. A negative ID
        ' leaves the picture type unchanged.
        If ChemicalID = 0 Then
            glPictureContent = PICTURE_TYPE.contourplot
        End If

        If ChemicalID > 0 Then
            glPictureContent = PICTURE_TYPE.postplot
        End If

        With gfrmTheMainForm
            Call .FillInTheMainFormWithChemicalIndependentParameters(gclsAnalysisTypes, gclsDataQueryTools.MediaData, _
                          gclsSelectionState, gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfMediaContaminants, _
                          gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.MediaTypeContaminantArray, _
                          gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.CASNumbers, gbContaminantIsRegisteredForCurrentAnalysis, _
                          glAnalysisIndexes, gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis, gclsDataQueryTools.ContaminantMayBeIncluded, _
                          glTableIndexersCorrespondingToAlphabetizedNames, gsInterviewStrings, glComboIndexToInterviewArray, _
                          gbSADAFileHasHardData, gclsDataQueryTools.TotalNumberOfImportcolumns, gcolHTMLReports, _
                          gclsAnalysisTypes, gclsDataQueryTools.ContaminantIsDeleted, gclsPictureProperties)
            gclsAnalysisTypes.PreviouslySelectedAnalysis = gclsAnalysisTypes.SelectedAnalysis

            ' The analyte is read back from the combo box the form fill left selected, and is
            ' mapped through the alphabetized-name table to its index. It may therefore differ
            ' from the ID chosen before.
            ChemicalID = CInt(glTableIndexersCorrespondingToAlphabetizedNames(.AnalyteComboBox.SelectedIndex))
            gclsDataQueryTools.MediaData.PreviouslySelectedMediaId = gclsDataQueryTools.MediaData.MediaId

        End With

        gclsSelectionState.Analyte = ChemicalID

        ' ID 0 gets a fresh default geospatial set. Any other ID takes the set already held in the
        ' collection.
        If ChemicalID = 0 Then

            lclsGeospatialParameters = New clsGeospatialParameters

        Else

            lclsGeospatialParameters = gcolGeospatialParameters.Item(ChemicalID)

        End If

        gfrmStepsWindow.InitializeTheStepForms(gclsStepForms, gclsDataQueryTools, gclsCrossValidationInformation, gclsRemedialDesign, _
                       gclsEcologicalRiskParameters, gclsSiteBoundaries, gcolLayerDesigns, gcolPolygonLevels, gbShowOnlyIncludedPolygons, gbUseOnlySelectedDataForInterpolation, _
                       gclsAnalysisTypes, gcolResults, gclsNewSampleDesignParameters, gclsEditableGridDefinition, gsRecentDataQueries, _
                       gcolGISInternals, gclsCanvasEvents, _
                       gclsPictureProperties, gclsSelectionState, gsLayerDesignComboBoxToClassArray, gclsStoredModelResults, lclsGeospatialParameters, gclsResult, _
                       gclsUserDefinedSiteBoundaries, gbUserDefinedSiteBoundariesAreInEffect, glCorrelationModelStructureIDIndex, ChemicalID, _
                       glCutoffCounter, gcolVariographySets, gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, glComboIndexToSampleDesignIDMapping, _
                       glComboIndexToSimulationMethodArray, gbSADAFileHasHardData, gclsDataQueryTools.LogTransformed(ChemicalID), _
                       gcolGeospatialParameters.UseSamePercentileValueForAllContaminants, gbThreeDimensional, glComboIndexToInterpolationMethodArray, gdEcologicalDoseCriteria(ChemicalID), _
                       gclsDataQueryTools.ContaminantNames, gcolHTMLReports)

        Call gfrmTheMainForm.FillInTheFormWithChemicalDependentParameters(gcolLayerDesigns, gbSADAFileHasHardData, gclsDataQueryTools.SADAFile, ChemicalID, gclsDataQueryTools.TotalNumberOfImportcolumns, gclsDataQueryTools.DataTypes(ChemicalID), lclsSADAConstants)
        gfrmGraphicsViewer.GraphicsPicturebox.Enabled = True

        gclsEventSupression.ControlledLoadOfSADAInterface = False

        If ChemicalID <= gclsDataQueryTools.NumberOfContaminants Then

            If gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth And gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) Then

            End If
        End If
        ' The order is fixed: controls are reset, the form switches to the current contaminant,
        ' step 1 is marked as clicked, and the menu and toolbar states are set last.
        Call ResetControls()
        gfrmTheMainForm.SwitchToNewContaminantInformation(ChemicalID, ChemicalID, True, False, lbLogTransformValue)
        gfrmStepsWindow.AStepHasBeenClicked(1)
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

    End Sub
End Module
