Option Strict Off
Option Explicit On

Partial Friend Class frmTheMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first half of New: offers to save the open workspace and clears its report and the
    ''' working files of its simulation results. False when the user cancels; True at once when no
    ''' workspace is open.
    ''' </summary>
    Private Function TheOpenWorkspaceWasPutAway() As Boolean
        If Not gclsDataQueryTools Is Nothing AndAlso Not gclsDataQueryTools.SADAFile Is Nothing Then
            Select Case MsgBox("Would you like to save the changes you made to " & TheSADAFileName & "?", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    SaveTheWorkspace()
                Case MsgBoxResult.Cancel
                    Return False
            End Select
            Call CheckSaveReport()
            gclsStoredModelResults.SimulationResults.CleanUpTheWorkingDirectoryForSimulationResults()
        End If
        Return True
    End Function

    ''' <summary>
    ''' File, Open (and the toolbar's Open): a workspace file is chosen, the open one is put away
    ''' and the chosen one is opened. Cancelling the dialog or the save question changes nothing.
    ''' </summary>
    Public Sub OpenWorkspaceMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpenWorkspaceMenu.Click
        Dim lblnOk As Boolean
        Dim lstrSADAFileName As String
        Dim lstrFilter As String = "SADA File (*.sda)|*.sda"

        Call GotoUsersDirectory()
        Call BrowseDialogBox(mclsSADAConstants.OpenDialogueBox, "*.sda", lstrSADAFileName, lstrFilter, lblnOk, mclsSADAConstants)
        If lblnOk = False Then Exit Sub
        If Not TheOpenWorkspaceWasPutAway() Then Exit Sub

        Call OpenTheWorkspace(lstrSADAFileName, True)
    End Sub

    ''' <summary>
    ''' File, one of the recently used workspaces: the item's text is the file opened.
    ''' </summary>
    Public Sub mnuPreviousWorkspaceNames_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreviousWorkspaceNames.Click
        Dim Index As Short = mnuPreviousWorkspaceNames.GetIndex(eventSender)
        Dim lstrSADAFileName As String = mnuPreviousWorkspaceNames(Index).Text

        If Not TheOpenWorkspaceWasPutAway() Then Exit Sub

        Call OpenTheWorkspace(lstrSADAFileName, True)
    End Sub

    ''' <summary>
    ''' File, Close: the open workspace is put away and the program starts afresh with none.
    ''' </summary>
    Public Sub CloseMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseMenu.Click
        If Not TheOpenWorkspaceWasPutAway() Then Exit Sub
        SADAReboot()
        Me.CloseMenu.Enabled = False
    End Sub

    ''' <summary>
    ''' File, Exit, and closing the main window: the open workspace is put away, the temporary files
    ''' are deleted and the program ends. From the menu, Cancel on the save question keeps it running.
    ''' </summary>
    Public Sub ExitMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExitMenu.Click
        If Not TheOpenWorkspaceWasPutAway() Then Exit Sub
        Call DeleteAllTempFilesInTheApplicationDirectory()
        mbExitMenuClicked = True
        End
    End Sub

    ''' <summary>
    ''' Setup, Human Health Risk: the risk library's wizard gets the data set's names and CAS numbers
    ''' and links each contaminant it recognises to a toxicological profile (a pointer of 0 leaves it
    ''' unlinked). The links become the analysis' index table and analysis 2 is selected.
    ''' </summary>
    Public Sub mnuHumanHealthRiskSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHumanHealthRiskSetup.Click
        Dim bSelectDataOkay As Boolean
        Dim lCounter As Integer
        Dim asDataHeadings() As String
        Dim asCASNumbers() As String
        Dim alMyAnalysisIndexes() As Integer
        Dim abContaminantIsRegistered() As Boolean
        Dim loHumanHealthRiskSetup As FSERAv5.HumanHealthRiskSetup

        If gclsDataQueryTools.MediaData.MediaAreAvailableForHumanHealth = False Then
            MsgBox("A human health analysis can only be setup if you have one of the following media types: Soil, SurfaceWater, Sediment or GroundWater. Your current SADA file has none of these data types available.")
            Exit Sub
        End If
        ' Sized to the contaminants and the 13 pooled entries; the arrays are read from General Indexes.
        ReDim asDataHeadings(gclsDataQueryTools.NumberOfContaminants + 13)
        SetNamesAndCasNumbersForSelectedAnalysis(gclsDataQueryTools.SADAFile, "General Indexes", asDataHeadings, asCASNumbers, abContaminantIsRegistered, alMyAnalysisIndexes, bSelectDataOkay)

        loHumanHealthRiskSetup = New FSERAv5.HumanHealthRiskSetup
        With loHumanHealthRiskSetup
            .set_InstallationPath(SADADirectoryLocation())
            .set_ChemicalDatabaseName(gsChemicalDatabaseName)
            .set_ScenarioDatabaseName(gsScenarioDatabaseName)
            .set_RiskHasBeenPreviouslySetup(gbAnalysiswasSetup(clsAnalysisTypeConstants.HumanHealth))
            For lCounter = 1 To gclsDataQueryTools.NumberOfContaminants
                .set_SetOfContaminantNames(lCounter, asDataHeadings(lCounter))
                .set_SetOfCasNumbers(lCounter, asCASNumbers(lCounter))
            Next lCounter
            .ShowRiskWizard()
            bSelectDataOkay = False
            For lCounter = 1 To gclsDataQueryTools.NumberOfContaminants
                alMyAnalysisIndexes(lCounter) = .get_SubsetRecordsetPointers(lCounter)
                abContaminantIsRegistered(lCounter) = (alMyAnalysisIndexes(lCounter) > 0)
                If abContaminantIsRegistered(lCounter) Then
                    asDataHeadings(lCounter) = .get_ResultantContaminantNames(lCounter)
                    asCASNumbers(lCounter) = .get_ResultantCasNumbers(lCounter)
                    bSelectDataOkay = True
                End If
            Next lCounter
        End With

        If bSelectDataOkay = True Then
            Call CreateAnalysisAssociationTable(gclsDataQueryTools.SADAFile, gclsAnalysisTypes.Name(clsAnalysisTypeConstants.HumanHealth) & " Indexes", asDataHeadings, asCASNumbers, abContaminantIsRegistered, alMyAnalysisIndexes, gclsDataQueryTools.NumberOfContaminants, bSelectDataOkay)
            ' The linked profiles become the workspace's Chemical Parameters, which the risk readers query.
            Call BuildTheChemicalParameters(abContaminantIsRegistered, alMyAnalysisIndexes)
            gclsAnalysisTypes.Setup(clsAnalysisTypeConstants.HumanHealth) = True
            gbAnalysiswasSetup(clsAnalysisTypeConstants.HumanHealth) = True
            Call ConstructAnalysisTypeTable(gclsDataQueryTools.SADAFile, gclsAnalysisTypes, bSelectDataOkay)
            gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth
            gclsSelectionState.AnalysisType = clsAnalysisTypeConstants.HumanHealth
            FillInTheAnalysisTypeComboBox(gclsAnalysisTypes, gclsDataQueryTools.MediaData, gclsSelectionState)
        End If
        mbEnableTheAddToReportButton = mbEnableTheAddToReportButton And Not (AChangeInRiskWouldAffectAutoDocumentation(glPictureContent, gbAnalysisBasedDecisionFramework, gclsAnalysisTypes.SelectedAnalysis))
        ControlMenuAndToolBarPropertiesOfMainForm()

        gfrmStepsWindow.AStepHasBeenClicked(1)
    End Sub

    ''' <summary>
    ''' Copies the toxicological profiles the registered contaminants are linked to (by profile
    ''' TableIndexer) from the profile database into the workspace's Chemical Parameters.
    ''' </summary>
    Private Sub BuildTheChemicalParameters(ByRef abRegistered() As Boolean, ByRef alProfileIndexes() As Integer)
        Dim lbOk As Boolean
        Dim lfrmProgress As New frmCreationProgress
        lfrmProgress.Show()
        Call CreateRiskParameterSubBase(gclsDataQueryTools.SADAFile, gsChemicalDatabaseName, gclsDataQueryTools.NumberOfContaminants, abRegistered, alProfileIndexes, True, lfrmProgress.CreationLabel, lfrmProgress.CreationProgressBar, lbOk)
        lfrmProgress.Close()
    End Sub

    ''' <summary>
    ''' Human health, Rematch A Contaminant: a contaminant is chosen and the risk library offers the
    ''' toxicological profiles it can be linked with. A chosen profile gives the contaminant its name,
    ''' CAS number and index, registers it and is written to the analysis' index table.
    ''' </summary>
    Public Sub ToxicologicalLinkMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToxicologicalLinkMenu.Click
        Dim lbSuccessful As Boolean
        Dim lTheChosenContaminant As Integer
        Dim lfrmShowAllContaminants As frmShowAllContaminants = New frmShowAllContaminants
        Dim loSingleToxicologicalRelink As FSERAv5.SingleToxicologicalRelink = New FSERAv5.SingleToxicologicalRelink

        Call lfrmShowAllContaminants.ShowTheForm(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfContaminants, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.MediaTypeContaminantArray, _
                                                    gclsDataQueryTools.ContaminantMayBeIncluded, gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes, gclsDataQueryTools.MediaType, gclsDataQueryTools.NumberOfMediaContaminants, _
                                                    gclsDataQueryTools.MediaData, ChemicalID, lbSuccessful, lTheChosenContaminant)
        Call lfrmShowAllContaminants.UnloadTheForm()
        If lbSuccessful = False Then Exit Sub

        With loSingleToxicologicalRelink
            .set_ToxicologicalDatabaseName(gsChemicalDatabaseName)
            .set_ChemicalName(gclsDataQueryTools.ContaminantNames(lTheChosenContaminant))
            .set_CasNumber(gclsDataQueryTools.CASNumbers(lTheChosenContaminant))
            .ShowRelinkOptions()
            If .get_ReplacementWasSelected() = False Then Exit Sub
            gclsDataQueryTools.ContaminantNames(lTheChosenContaminant) = .get_ReplacementName()
            gclsDataQueryTools.CASNumbers(lTheChosenContaminant) = .get_ReplacementCasNumber()
            glAnalysisIndexes(lTheChosenContaminant) = .get_ReplacementIndex()
        End With
        gbContaminantIsRegisteredForCurrentAnalysis(lTheChosenContaminant) = True
        Call SaveToHumanHealthAssociationTable(gclsDataQueryTools.SADAFile, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.CASNumbers, gbContaminantIsRegisteredForCurrentAnalysis, glAnalysisIndexes, lbSuccessful)
        Call BuildTheChemicalParameters(gbContaminantIsRegisteredForCurrentAnalysis, glAnalysisIndexes)

        gclsDataQueryTools.ContaminantIsIncluded(lTheChosenContaminant) = gbContaminantIsRegisteredForCurrentAnalysis(lTheChosenContaminant) And gclsDataQueryTools.ContaminantMayBeIncluded(lTheChosenContaminant)
        Call FillInTheAnalyteCombobox(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), _
              gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.MediaTypeContaminantArray, _
              gclsDataQueryTools.MediaData, gclsDataQueryTools.ContaminantNames, glTableIndexersCorrespondingToAlphabetizedNames, gfrmTheMainForm.AnalyteComboBox, _
              True, True, gclsAnalysisTypes, gclsSelectionState)
        gfrmTheMainForm.AnalyteComboBox.SelectedIndex = 0
        Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                                gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

        Me.mbEnableTheAddToReportButton = Me.mbEnableTheAddToReportButton And (Not AChangeInRiskWouldAffectAutoDocumentation(glPictureContent, True, 2))
        ControlMenuAndToolBarPropertiesOfMainForm()
    End Sub

    ''' <summary>
    ''' Ecological, Benchmark Ratios: the same representative concentrations and data arrays as the
    ''' benchmark screen, handed to the library's ratio view, which writes into the working report.
    ''' </summary>
    Public Sub mnuCalculateRatios_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculateRatios.Click
        Dim lcounter As Integer
        Dim RepresentativeConcentrations() As Double
        Dim lLevel() As Integer
        Dim ValidData As Boolean
        Dim LocalEasting() As Double
        Dim LocalNorthing() As Double
        Dim LocalDepth() As Double
        Dim LocalEasting2() As Double
        Dim LocalNorthing2() As Double
        Dim LocalDepth2() As Double
        Dim Measurements() As Double
        Dim Measurements2() As Double
        Dim Detected() As Boolean
        Dim NumberOfData As Integer
        Dim NumberOfData2 As Integer
        Dim BenchmarkRatiosOutput As FSERAv5.EcoBenchmarkScreening
        Dim NumberOfContaminants As Integer
        Dim ContaminantNames() As String
        Dim ContaminantNamesForDll() As String
        Dim ContaminantNamesForDll2() As String
        Dim DetectedFlags() As Integer
        Dim DetectedFlags2() As Integer
        Dim statisticValue As Double
        Dim thecriticalvalue(24) As Double

        BenchmarkRatiosOutput = New FSERAv5.EcoBenchmarkScreening

        With gcolInformationSets.PrimaryInformationSet.StandardSampledData
            If ChemicalID > gclsDataQueryTools.NumberOfContaminants Then
                ' The pooled selection: every contaminant registered for the current analysis.
                Dim IncludedChemicalIDs() As Integer
                Dim IncludeChemical() As Boolean

                DetermineChemicalIdsAvailableForUseInCurrentAnalysis(gclsDataQueryTools, glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, IncludedChemicalIDs)
                Err.Clear()
                On Error Resume Next
                NumberOfContaminants = UBound(IncludedChemicalIDs)
                If Err.Number > 0 Then Exit Sub
                On Error GoTo 0

                ReDim IncludeChemical(NumberOfContaminants)
                ReDim ContaminantNames(NumberOfContaminants)
                For lcounter = 1 To NumberOfContaminants
                    IncludeChemical(lcounter) = gclsDataQueryTools.LogTransformed(IncludedChemicalIDs(lcounter))
                    ContaminantNames(lcounter) = gclsDataQueryTools.ContaminantNames(IncludedChemicalIDs(lcounter))
                Next lcounter

                DeterminePooledDataRepresentativeConcentrationsAndPlaceThemInAnArray(gclsDataQueryTools, .NumberOfData, .Include, .Easting, .Northing, .Depth, gbThreeDimensional, IncludedChemicalIDs, IncludeChemical, RepresentativeConcentrations, gclsAnalysisTypes.ScreeningStatistic(gclsAnalysisTypes.SelectedAnalysis), gclsDataQueryTools.ContaminantNames, ValidData)
                If Not (ValidData) Then Exit Sub
                BuildDataArraysForMultipleContaminantsForTomsDlls(gclsDataQueryTools, .NumberOfData, .Include, gclsDataQueryTools.ContaminantNames, .Easting, .Northing, .Depth, .SampledValue, IncludedChemicalIDs, gclsDataQueryTools.ContaminantIsIncluded, ContaminantNamesForDll, lLevel, Measurements2, DetectedFlags, LocalEasting2, LocalNorthing2, LocalDepth2, ValidData)
                If Not (ValidData) Then Exit Sub

                If NumberOfContaminants > 0 Then
                    gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
                    BenchmarkRatiosOutput.ShowBenchmarkRatios(gclsDataQueryTools.MediaData.MediaId, ContaminantNames, RepresentativeConcentrations, lLevel, ContaminantNamesForDll, Measurements2, DetectedFlags, gclsDataQueryTools.SADAFile, gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName)
                    gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
                End If

            ElseIf gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) Then
                ' A single contaminant with its own data, in slot 1.
                NumberOfContaminants = 1
                ReDim ContaminantNames(NumberOfContaminants)
                ReDim RepresentativeConcentrations(NumberOfContaminants)

                If ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID) Then
                    Call DetermineRepresentativeConcentrationBasedOnContouredResults(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, statisticValue, 6)
                    RepresentativeConcentrations(1) = statisticValue
                Else
                    Call LoadLocalDataArray(.NumberOfData, .Easting, .Northing, .Depth, .SampledValue, .Detected, .Include, LocalEasting, LocalNorthing, LocalDepth, Measurements, NumberOfData, Detected, NumberOfData2)
                    Call CalculateStatistics(ChemicalID, gclsDataQueryTools.NumberOfContaminants, thecriticalvalue, LocalEasting, LocalNorthing, LocalDepth, Measurements, Detected, gbThreeDimensional, gclsDataQueryTools.LogTransformed(ChemicalID))
                    RepresentativeConcentrations(1) = RepresentativeConcentration(gclsDataQueryTools.LogTransformed(ChemicalID), thecriticalvalue, gclsAnalysisTypes.ScreeningStatistic(gclsAnalysisTypes.SelectedAnalysis))
                    Call BuildDataArrayForOneContaminantForTomsDll(.Easting, .Northing, .Depth, .SampledValue, .Include, .Detected, gclsDataQueryTools.ContaminantNames(ChemicalID), ContaminantNamesForDll2, lLevel, LocalEasting2, LocalNorthing2, LocalDepth2, Measurements, DetectedFlags2, ValidData)
                    If Not (ValidData) Then Exit Sub
                End If
                ContaminantNames(1) = gclsDataQueryTools.ContaminantNames(ChemicalID)

                gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
                BenchmarkRatiosOutput.ShowBenchmarkRatios(gclsDataQueryTools.MediaData.MediaId, ContaminantNames, RepresentativeConcentrations, lLevel, ContaminantNamesForDll2, Measurements, DetectedFlags2, gclsDataQueryTools.SADAFile, gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName)
                gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Ecological, Show Daily Exposure Dose: the dose at each sample point, the point dose map.
    ''' </summary>
    Public Sub mnuShowDailyExposureDose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowDailyExposureDose.Click
        Dim lclsErrorReport As clsErrorReport

        Call InitiateMajorMappingFunctions(mclsSADAConstants.PictureTypes.PointDoseMap, lclsErrorReport, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
        gfrmStepsWindow.SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)
    End Sub

    ''' <summary>
    ''' Setup, Custom: the library's wizard builds a custom analysis from a table of values matched
    ''' with the data set's names, after which the program reloads its analyses.
    ''' </summary>
    Public Sub mnuCustomAnalysis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCustomAnalysis.Click
        Dim succeeded As Boolean
        Dim NamesRecordset As DAO.Recordset
        Dim ContaminantNamesFieldLocation As Integer
        Dim CASNumbersFieldLocation As Integer
        Dim NewCustomAnalysisName As String

        NamesRecordset = gclsDataQueryTools.SADAFile.OpenRecordset(gclsAnalysisTypes.Name(clsAnalysisTypeConstants.General) & " Indexes")
        ContaminantNamesFieldLocation = FieldLocationGivenFieldName(NamesRecordset, "Assigned Contaminant Names")
        CASNumbersFieldLocation = FieldLocationGivenFieldName(NamesRecordset, "Assigned CasNumbers")
        NamesRecordset.Close()

        Call SetupACustomAnalysis(gclsDataQueryTools, gclsAnalysisTypes.Name(clsAnalysisTypeConstants.General) & " Indexes", ContaminantNamesFieldLocation, CASNumbersFieldLocation, NewCustomAnalysisName, gbContaminantIsRegisteredForCurrentAnalysis, succeeded)
        If succeeded Then
            Call SetupTheCodeAfterAnAnalysisHasBeenAdded()
            FillInTheAnalysisTypeComboBox(gclsAnalysisTypes, gclsDataQueryTools.MediaData, gclsSelectionState)
        Else
            Call CustomAnalysisWasCanceled()
        End If
    End Sub

    ''' <summary>
    ''' Statistics, Wilcoxon Rank Sum Test: two contaminants' data are chosen and compared; the test
    ''' writes into the current report.
    ''' </summary>
    Public Sub mnuWilcoxonRankSumTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWilcoxonRankSumTest.Click
        gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

        Call PerformWilcoxonRankSumTest(gclsDataQueryTools, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools.LogTransformed, gcolLegends, gsLegendKey(mclsSADAConstants.PictureTypes.DataPlot, ChemicalID), _
                                        gcolAxisFormats, gcolTitleFormats, gclsPictureProperties, gclsAnalysisTypes, gbUseColocatedDataOnly, gcolHTMLReports.CurrentHTMLReport(), gcolGISInternals)

        Call gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
    End Sub

End Class
