' Menu handlers on the main form that set up ecological and MARSSIM analyses, open the point-data
' editor for the current contaminant, and open the annotation, statistics, hotspot, import and
' report forms. Most Popup handlers forward to the matching Click handler, so opening a menu runs
' the same action as clicking it. The handlers read and write shared global state:
' gclsDataQueryTools holds the open SADA database and column layout, and gclsAnalysisTypes with
' gclsSelectionState track the chosen analysis. Data editing runs in a fixed order:
' mnuEditData_Click checks its guards, CreateARecordSetForEditing builds the query and column
' descriptions, the editor returns the changed rows, and these are merged back before the
' contaminant is reloaded.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmTheMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refuses to start unless an ecological medium is present. It then fills names and CAS numbers
    ''' for the "General Indexes" analysis and hands them to the ecological setup routine. The
    ''' analysis is marked as set up and selected only when bSelectDataOkay is True after the setup
    ''' call.
    ''' </summary>
    Public Sub mnuEcologicalRiskSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEcologicalRiskSetup.Click
        Dim bSelectDataOkay As Boolean
        Dim clsConstants As clsSADAConstants
        Dim asDataHeadings() As String
        Dim asCASNumbers() As String
        Dim asData() As Object
        Dim alMyAnalysisIndexes() As Integer
        Dim abContaminantIsRegistered() As Boolean

        clsConstants = New clsSADAConstants
        If gclsDataQueryTools.MediaData.MediaAreAvailableForEcological = False Then
            MsgBox("An ecological analysis can only be setup if you have one of the following media types: Soil, SurfaceWater, Sediment  or Biota. Your current SADA file has none of these data types available.")
            Exit Sub
        End If
        ' The upper bound is NumberOfContaminants + 13, so with 5 contaminants each array has
        ' indexes 0 to 18 (19 slots). The four arrays must share this size because the helper
        ' fills them in parallel.
        ReDim asDataHeadings(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim asCASNumbers(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim asData(gclsDataQueryTools.NumberOfContaminants + 13)
        ReDim alMyAnalysisIndexes(gclsDataQueryTools.NumberOfContaminants + 13)
        SetNamesAndCasNumbersForSelectedAnalysis(gclsDataQueryTools.SADAFile, "General Indexes", asDataHeadings, asCASNumbers, abContaminantIsRegistered, alMyAnalysisIndexes, bSelectDataOkay)

        ' The local headings and CAS numbers are passed here, while the registration flags and
        ' analysis indexes come from the globals gbContaminantIsRegisteredForCurrentAnalysis and
        ' glAnalysisIndexes.
        SetupTheEcologicalRiskAssessment(gclsDataQueryTools.SADAFile, asDataHeadings, asCASNumbers, gbContaminantIsRegisteredForCurrentAnalysis, gclsDataQueryTools.MediaType, glAnalysisIndexes, gclsDataQueryTools.NumberOfContaminants, gclsAnalysisTypes, gbAnalysiswasSetup(clsAnalysisTypeConstants.Ecological), bSelectDataOkay)
        If bSelectDataOkay = True Then
            gclsAnalysisTypes.Setup(clsAnalysisTypeConstants.Ecological) = True
            gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological
            gclsSelectionState.AnalysisType = clsAnalysisTypeConstants.Ecological
            ' The analysis combo box is rebuilt after the selection state changes so that it shows
            ' Ecological as the current choice.
            FillInTheAnalysisTypeComboBox(gclsAnalysisTypes, gclsDataQueryTools.MediaData, gclsSelectionState)
        End If
        ' Because of the And, this line can only turn the Add To Report button off. If it was True
        ' and a risk change would affect auto documentation, it becomes False; if it was already
        ' False, it stays False.
        mbEnableTheAddToReportButton = mbEnableTheAddToReportButton And Not (AChangeInRiskWouldAffectAutoDocumentation(glPictureContent, gbAnalysisBasedDecisionFramework, gclsAnalysisTypes.SelectedAnalysis))
        ControlMenuAndToolBarPropertiesOfMainForm()

        ' Runs whether or not the setup succeeded, so the steps window always returns to step 1.
        gfrmStepsWindow.AStepHasBeenClicked(1)
    End Sub
    ''' <summary>
    ''' Opening the Edit Data menu runs the full edit action, guards included.
    ''' </summary>
    Public Sub mnuEditData_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditData.Popup
        mnuEditData_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Builds a SELECT over the import columns for one ChemicalID in [Selected Data] and returns
    ''' the open recordset. It also returns a collection of cloned column requirements keyed by
    ''' field position, plus a 1-based array of descriptions, one per selected field. abOk is True
    ''' only when the recordset opened without error.
    ''' </summary>
    Public Sub CreateARecordSetForEditing(ByRef alChemicalID As Integer, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef arsRecordSet As DAO.Recordset, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef acolDataRequirements As colDataRequirements, ByRef asFieldAssociationData() As String)
        Dim lColumnCounter As Integer
        Dim asFieldList As String
        Dim bUseThisData As Boolean
        Dim alPrimaryCodeColumns() As Integer
        Dim acol As clsDataRequirementsClass
        Dim lPrimaryID As Integer
        Dim lFieldReportIndex As Integer

        On Error GoTo ErrorHandler
        abOk = False
        ' PrimaryDataColumn maps each primary ID (0 to 8) to its import column number. Other
        ' handlers treat an entry of -1 as absent, and such an entry never matches here because
        ' the loop starts at column 1.
        alPrimaryCodeColumns = aclsDataQueryTools.PrimaryDataColumn

        asFieldList = "Select "
        With aclsSADAConstants.DataManagementConstants

            acolDataRequirements = New colDataRequirements
            lFieldReportIndex = 0

            ' Select Case takes the first matching case, so if two primary IDs point at the same
            ' column, the earlier case decides. The exclusions for IDs 1, 7 and 0 are tested
            ' first. Example: if column 1 is ID 1, column 2 is ID 2 and column 3 is ID 0, and
            ' columns 4 and 5 are not primary, then column 1 is skipped, column 2 becomes field 1
            ' with ID 2's description, column 3 is skipped, and columns 4 and 5 become fields 2
            ' and 3 with empty descriptions.
            For lColumnCounter = 1 To aclsDataQueryTools.TotalNumberOfImportcolumns
                Select Case lColumnCounter

                    ' Columns for primary IDs 1, 7 and 0 are left out of the query, so the editor
                    ' never shows them and never gets a field index for them.
                    Case alPrimaryCodeColumns(1)
                        bUseThisData = False

                    Case alPrimaryCodeColumns(7)
                        bUseThisData = False

                    Case alPrimaryCodeColumns(0)
                        bUseThisData = False

                    ' For primary IDs 4, 6, 2, 3, 8 and 5, the import requirement is cloned and
                    ' rekeyed to the running field index. The editor can then find a column's
                    ' rules by its position in the SELECT list and leave the shared import
                    ' collection unchanged.
                    Case alPrimaryCodeColumns(4)
                        acol = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(4)).Clone
                        lFieldReportIndex = (lFieldReportIndex + 1)
                        ' ReDim Preserve grows the array one slot per selected field starting at
                        ' index 1, so this routine never sets element 0.
                        ReDim Preserve asFieldAssociationData(lFieldReportIndex)
                        lPrimaryID = 4
                        asFieldAssociationData(lFieldReportIndex) = mclsSADAConstants.DataManagementConstants.ReturnPrimaryDescriptionGivenPrimaryID(lPrimaryID)
                        acol.Key = CStr(lFieldReportIndex)
                        acolDataRequirements.Add(acol, acol.Key)
                        bUseThisData = True

                    Case alPrimaryCodeColumns(6)
                        acol = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(6)).Clone
                        lFieldReportIndex = (lFieldReportIndex + 1)
                        ReDim Preserve asFieldAssociationData(lFieldReportIndex)
                        lPrimaryID = 6
                        asFieldAssociationData(lFieldReportIndex) = mclsSADAConstants.DataManagementConstants.ReturnPrimaryDescriptionGivenPrimaryID(lPrimaryID)
                        acol.Key = CStr(lFieldReportIndex)
                        acolDataRequirements.Add(acol, acol.Key)
                        bUseThisData = True

                    Case alPrimaryCodeColumns(2)
                        acol = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(2)).Clone
                        lFieldReportIndex = (lFieldReportIndex + 1)
                        ReDim Preserve asFieldAssociationData(lFieldReportIndex)
                        lPrimaryID = 2
                        asFieldAssociationData(lFieldReportIndex) = mclsSADAConstants.DataManagementConstants.ReturnPrimaryDescriptionGivenPrimaryID(lPrimaryID)
                        acol.Key = CStr(lFieldReportIndex)
                        acolDataRequirements.Add(acol, acol.Key)
                        bUseThisData = True

                    Case alPrimaryCodeColumns(3)
                        acol = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(3)).Clone
                        lFieldReportIndex = (lFieldReportIndex + 1)
                        ReDim Preserve asFieldAssociationData(lFieldReportIndex)
                        lPrimaryID = 3
                        asFieldAssociationData(lFieldReportIndex) = mclsSADAConstants.DataManagementConstants.ReturnPrimaryDescriptionGivenPrimaryID(lPrimaryID)
                        acol.Key = CStr(lFieldReportIndex)
                        acolDataRequirements.Add(acol, acol.Key)
                        bUseThisData = True

                    Case alPrimaryCodeColumns(8)
                        acol = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(8)).Clone
                        lFieldReportIndex = (lFieldReportIndex + 1)
                        ReDim Preserve asFieldAssociationData(lFieldReportIndex)
                        lPrimaryID = 8
                        asFieldAssociationData(lFieldReportIndex) = mclsSADAConstants.DataManagementConstants.ReturnPrimaryDescriptionGivenPrimaryID(lPrimaryID)
                        acol.Key = CStr(lFieldReportIndex)
                        acolDataRequirements.Add(acol, acol.Key)
                        bUseThisData = True

                    Case alPrimaryCodeColumns(5)
                        acol = aclsDataQueryTools.DataImportRequirementsCollection.Item(CStr(5)).Clone
                        lFieldReportIndex = (lFieldReportIndex + 1)
                        ReDim Preserve asFieldAssociationData(lFieldReportIndex)
                        lPrimaryID = 5
                        asFieldAssociationData(lFieldReportIndex) = mclsSADAConstants.DataManagementConstants.ReturnPrimaryDescriptionGivenPrimaryID(lPrimaryID)
                        acol.Key = CStr(lFieldReportIndex)
                        acolDataRequirements.Add(acol, acol.Key)
                        bUseThisData = True

                    ' Non-primary columns are always selected. They get an empty description and
                    ' no entry in acolDataRequirements, so the requirement keys can skip numbers.
                    Case Else
                        bUseThisData = True
                        lFieldReportIndex = (lFieldReportIndex + 1)
                        ReDim Preserve asFieldAssociationData(lFieldReportIndex)
                        asFieldAssociationData(lFieldReportIndex) = ""
                End Select
                If bUseThisData = True Then
                    asFieldList = asFieldList & "[" & aclsDataQueryTools.ColumnNames(lColumnCounter) & "], "
                End If
            Next
        End With

        ' Cleanup and remove unrequired characters.
        asFieldList = VB.Left(asFieldList, (asFieldList.Length - 2))
        ' The trailing ", " was trimmed just before this line. If no column had been selected, the
        ' trim would cut into "Select ", the open would raise an error, and the handler would
        ' return abOk False.
        asFieldList = asFieldList & " From [Selected Data] where ChemicalID = " & CStr(alChemicalID)

        ' Any error in building or opening the recordset jumps to ErrorHandler rather than
        ' propagating to the caller.
        arsRecordSet = aclsDataQueryTools.SADAFile.OpenRecordset(asFieldList)

        abOk = True
        Exit Sub

' Closes any recordset that was assigned and reports failure, so mnuEditData_Click skips the
' editor.
ErrorHandler: 'if error occured accessing or creating record set then exit function
        If Not (arsRecordSet Is Nothing) Then
            arsRecordSet.Close()
        End If
        abOk = False
    End Sub

    ''' <summary>
    ''' Edits the selected contaminant's point samples. Nothing happens when no contaminant is
    ''' selected (ChemicalID 0) or when the primary information set's DataType is not 0.
    ''' </summary>
    Public Sub mnuEditData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditData.Click
        Dim bContinue As Boolean
        Dim clsSADAConstants As clsSADAConstants = New clsSADAConstants
        Dim colDataRequirements As colDataRequirements
        Dim rsOriginalRecordSet As DAO.Recordset
        Dim rsEditedData As DAO.Recordset
        Dim asFieldAssociationData() As String

        If ChemicalID = 0 Then
            MsgBox("You currently have no sampled data values selected.")
            Exit Sub
        End If
        If gcolInformationSets.PrimaryInformationSet.DataType <> 0 Then
            MsgBox("You can use the data editor feature only for point data and only for one data set at a time. In other words, you can't edit your point sample data if you have pooled selected. In the case of user defined models, select the model of interest and select the interview View My Model to see the Edit My Model step used for editing user defined models.")
            Exit Sub
        End If


        ' bContinue gates every later step: the editor opens only if the recordset was built.
        CreateARecordSetForEditing(ChemicalID, gclsDataQueryTools, rsOriginalRecordSet, bContinue, mclsSADAConstants, colDataRequirements, asFieldAssociationData)
        If bContinue = True Then
            ' The editor may change bContinue, so the merge below runs only when the editor
            ' reports success. rsEditedData supplies the table whose name is used in the merge.
            InitializeAndShowTheDataEditor(rsOriginalRecordSet, gclsDataQueryTools.SADAFile, bContinue, colDataRequirements, rsEditedData, gclsDataQueryTools.ContaminantNameUnderGeneralAnalysis(ChemicalID), False, gclsDataQueryTools, asFieldAssociationData)
            If bContinue = True Then
                'make the changes in the database
                modDataManagerFunctions.MergeEditedDataIntoDataSet_New(gclsDataQueryTools.SADAFile, "Selected Data", rsEditedData.Name, bContinue, ChemicalID)
                modDataManagerFunctions.CorrectNewlyInsertedEditedData(gclsDataQueryTools, ChemicalID, mclsSADAConstants)
            End If
            ' Runs whenever the editor was opened, even if editing was cancelled. Passing
            ' ChemicalID as both old and new reloads the same contaminant from the database.
            SwitchToNewContaminantInformation(ChemicalID, ChemicalID, True, False, bContinue)
            gfrmStepsWindow.ReturnToBasePicture()
        End If
        ' Resets the cursor on every path that gets past the two guards.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        clsSADAConstants = Nothing
    End Sub
    ''' <summary>
    ''' Opens the HTML report form over the whole report collection. The local report variable ends
    ''' up holding the collection's current report.
    ''' </summary>
    Private Sub mnuEditReport_Click()
        Dim clsHTMLReport As clsHTMLReport


        clsHTMLReport = New clsHTMLReport
        clsHTMLReport = gcolHTMLReports.CurrentHTMLReport
        ' Shows form and controls any necessary updates.
        gfrmHTMLReport.ShowForm(gcolHTMLReports)

        clsHTMLReport = Nothing
    End Sub
    ''' <summary>
    ''' Forwards to the Click handler. No Handles clause is attached here.
    ''' </summary>
    Public Sub mnuElevationData_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mnuElevationData_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuEngineeringAnnotations_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEngineeringAnnotations.Popup
        mnuEngineeringAnnotations_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuEngineeringAnnotations_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEngineeringAnnotations.Click
        ShowAnnotationsForm()
    End Sub
    ''' <summary>
    ''' Shows the annotation editor at the current graphics viewer size. If the user confirms, the
    ''' viewer is resized to the stored annotation size.
    ''' </summary>
    Public Sub ShowAnnotationsForm()
        Dim frmEngineeringAnnotations As frmEngineeringAnnotations
        Dim bFormOk As Boolean


        frmEngineeringAnnotations = New frmEngineeringAnnotations
        frmEngineeringAnnotations.ShowTheForm(gclsEngineeringAnnotations, gclsDataQueryTools.SADAFile, bFormOk, gfrmGraphicsViewer.Width, gfrmGraphicsViewer.Height)
        frmEngineeringAnnotations = Nothing
        If bFormOk = True Then
            ' Both dimensions must differ from MissingParameterValue. If either one is missing,
            ' the viewer keeps its width and height unchanged.
            If gclsEngineeringAnnotations.ViewerHeight <> mclsSADAConstants.MissingParameterValue And gclsEngineeringAnnotations.ViewerWidth <> mclsSADAConstants.MissingParameterValue Then
                gfrmGraphicsViewer.Width = gclsEngineeringAnnotations.ViewerWidth
                gfrmGraphicsViewer.Height = gclsEngineeringAnnotations.ViewerHeight
            End If
        End If
    End Sub
    Public Sub mnuHHSetExposureStatistics_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHHSetExposureStatistics.Popup
        mnuHHSetExposureStatistics_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuHHSetExposureStatistics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHHSetExposureStatistics.Click
        Dim clsSADAConstants As clsSADAConstants
        Dim bStatisticsOK As Boolean


        clsSADAConstants = New clsSADAConstants
        ' The second argument is True only when primary column 6 is present, meaning its index is
        ' not -1.
        UseExposureStatisticsOptionsForm(gclsAnalysisTypes, (gclsDataQueryTools.PrimaryDataColumn(6) <> -1), bStatisticsOK, mclsSADAConstants)
        clsSADAConstants = Nothing
    End Sub
    Public Sub mnuHHSetScreeningStatistics_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHHSetScreeningStatistics.Popup
        mnuHHSetScreeningStatistics_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuHHSetScreeningStatistics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHHSetScreeningStatistics.Click
        Dim clsSADAConstants As clsSADAConstants
        Dim bStatisticsOK As Boolean

        clsSADAConstants = New clsSADAConstants
        ' Same presence test on primary column 6 as in the exposure statistics handler.
        UseScreeningStatisticsOptionsForm(gclsAnalysisTypes, ((gclsDataQueryTools.PrimaryDataColumn(6) <> -1)), bStatisticsOK, mclsSADAConstants)
        clsSADAConstants = Nothing
    End Sub
    Public Sub mnuHotspotSearchEfficiency_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHotspotSearchEfficiency.Popup
        mnuHotspotSearchEfficiency_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuHotspotSearchEfficiency_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHotspotSearchEfficiency.Click
        Dim frmEvaluateHotSpotSearchEfficiency As frmEvaluateHotSpotSearchEfficiency

        frmEvaluateHotSpotSearchEfficiency = New frmEvaluateHotSpotSearchEfficiency
        ' A new form instance is made on each click. It works on the global three-dimensional
        ' ellipse grid efficiency check object.
        frmEvaluateHotSpotSearchEfficiency.ShowTheForm(gclsThreeDEllipGridEfficiencyCheck)
    End Sub
    Public Sub mnuHumanHealthRiskSetup_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHumanHealthRiskSetup.Popup
        mnuHumanHealthRiskSetup_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuImportNewData_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mnuImportNewData_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Opens the import dialog with no optimisation, an empty report name and empty arguments. The
    ''' folder argument is the string form of 0 rather than an empty string, and bPrimaryIDs is
    ''' passed undimensioned.
    ''' </summary>
    Public Sub mnuImportNewData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim bPrimaryIDs() As Integer
        Dim bOptimizeDataForInformationExtraction As Boolean
        Dim sWorkingReportName As String
        Dim sWorkingReportFolder As String
        Dim sReportArguments As String

        bOptimizeDataForInformationExtraction = False
        sWorkingReportName = ""
        sWorkingReportFolder = CStr(0)
        sReportArguments = ""
        ImportDataDialog(bOptimizeDataForInformationExtraction, sWorkingReportName, bPrimaryIDs, sWorkingReportFolder, sReportArguments)
    End Sub
    Public Sub mnuLegendManager_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mnuLegendManager_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuMARSSIMDataAnalysis_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMARSSIMDataAnalysis.Popup
        mnuMARSSIMDataAnalysis_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' A formal MARSSIM analysis needs media type 2 to be available and at least one locked MARSSIM
    ''' sample design. Either guard failing ends the handler with a message.
    ''' </summary>
    Public Sub mnuMARSSIMDataAnalysis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMARSSIMDataAnalysis.Click
        Dim clsSADAConstants As clsSADAConstants
        Dim bSetupOK As Boolean

        clsSADAConstants = New clsSADAConstants
        If gclsDataQueryTools.MediaData.MediaIsAvailable(2) = False Then
            MsgBox("MARSSIM data analysis is intended only for soil data. You currently have no soil data available. Please see the help file for information on the MARSSIM process.")
            Exit Sub
        End If
        If gclsNewSampleDesignParameters.MARSSIMSampleDesigns.NumberOfLockedDesigns = (0) Then
            MsgBox("There are two ways to perform a MARSSIM analysis in SADA. This is the formal way which requires that a MARSSIM sample design first be created and stored in SADA. This is done by selecting the MARSSIM approach under the interview Develop A Sample Design. Once this is done, you can return here and setup the formal MARSSIM analysis which associates a contaminant in your data set with the sample design you generated and conducts a full and highly controlled analysis. The other way is to use the MARSSIM Quick calculation tools (See statistics menu or help file).")
            Exit Sub
        End If

        ' bSetupOK decides whether the selection changes. On failure, the current analysis and the
        ' combo box are left as they were.
        SetupAMARSSIMDataAnalysis(gclsDataQueryTools.SADAFile, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.CASNumbers, gclsDataQueryTools.MediaType, gclsNewSampleDesignParameters.MARSSIMSampleDesigns, gbContaminantIsRegisteredForCurrentAnalysis, glAnalysisIndexes, gclsAnalysisTypes, bSetupOK)
        If bSetupOK = True Then
            ' Clears the design's lock reminder flag once it has been tied to an analysis, then
            ' makes MARSSIM the selected analysis.
            gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.RemindUserMARSSIMDesignWasLocked = False
            gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis ' You jumped to the MARSSIM analysis.
            gclsSelectionState.AnalysisType = clsAnalysisTypeConstants.MARSSIMDataAnalysis
            FillInTheAnalysisTypeComboBox(gclsAnalysisTypes, gclsDataQueryTools.MediaData, gclsSelectionState)
            MsgBox("The MARSSIM data analysis was successfully setup.")
        End If
    End Sub
    Public Sub mnuPhysicalParameters_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPhysicalParameters.Popup
        mnuPhysicalParameters_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Lets an external human health component set contaminant parameters for the current
    ''' contaminant and write into the current report folder.
    ''' </summary>
    Public Sub mnuPhysicalParameters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPhysicalParameters.Click
        Dim clsHumanHealth As New FSERAv5.HumanHealth

        ' Prepares the loaded report for outside control before the external call, then updates it
        ' afterwards. This order lets the report viewer pick up what the component changed on
        ' disk.
        gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
        clsHumanHealth.SetHumanHealthContaminantParameters(gclsDataQueryTools.SADAFile, gclsDataQueryTools.ContaminantNames(ChemicalID), gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName)
        gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
        clsHumanHealth = Nothing
    End Sub

    Public Sub mnuPreviousWorkspaceNames_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreviousWorkspaceNames.Popup
        mnuPreviousWorkspaceNames_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuPrintReport_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mnuPrintReport_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' With Resume Next, any failure in showing or printing is passed over without a message.
    ''' </summary>
    Public Sub mnuPrintReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error Resume Next

        ' Checks the Show Report item and loads the viewer before printing, so the viewer holds
        ' the report when PrintReport runs.
        mnuShowReport.Checked = True
        ShowTheReportViewer()
        gfrmHTMLReport.PrintReport()
    End Sub
    ''' <summary>
    ''' Like the other Popup handlers, opening the menu runs the rematch action directly.
    ''' </summary>
    Public Sub mnuRematchThisContaminant_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRematchThisContaminant.Popup
        mnuRematchThisContaminant_Click(eventSender, eventArgs)
    End Sub
End Class
