' Menu handlers on the main form cover several jobs: the startup-wizard preference, showing or
' hiding the HTML report, running the sign test or its sample-size form, re-matching one
' contaminant to a new name and CAS number, editing the target risk, and laying out the 2D viewer.
' Each Popup handler shown just forwards to its Click handler, so opening a menu runs the same
' action as clicking it. The handlers share global state: gclsDataQueryTools arrays indexed by
' table indexer, glAnalysisIndexes and the registration flags, gcolHTMLReports, the sample design
' and remedial design objects, and the graphics viewer form. Changes are saved to the INI database
' or the SADA file, and then the analyte list, graphs and menu state are refreshed.
Option Strict Off
Option Explicit On
Imports FSERAv5

Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form

    Public Sub mnuShowOpenDialogueAtStartup_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowOpenDialogueAtStartup.Popup
        ' Forwards to the click handler, so each popup of this menu flips the check state again
        ' and saves it.
        mnuShowOpenDialogueAtStartup_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuShowOpenDialogueAtStartup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowOpenDialogueAtStartup.Click

        ' Flips the check mark by hand; the state left after this block is the one stored below.
        If mnuShowOpenDialogueAtStartup.Checked = True Then
            mnuShowOpenDialogueAtStartup.Checked = False
        Else
            mnuShowOpenDialogueAtStartup.Checked = True

        End If

        ' The preference is stored inverted: a checked item means the wizard is shown, so Hide is
        ' true only when the item is unchecked.
        gclsEnvironmentalPreferences.HideOpenWizardAtStartup = Not mnuShowOpenDialogueAtStartup.Checked

        ' Saves the preference at once, so it is kept even if the program ends before any other
        ' save.
        SaveEnvironmentalPreferencesTable(gdbSADAINIFile, gclsEnvironmentalPreferences)

    End Sub

    Public Sub mnuShowReport_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowReport.Popup
        mnuShowReport_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuShowReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowReport.Click

        ' Any error while hiding or showing the report is skipped. The check mark has still been
        ' flipped, so it can disagree with the form's real visibility.
        On Error Resume Next

        mnuShowReport.Checked = (Not mnuShowReport.Checked)

        ' Unchecked only hides the report form. Checked reloads it from the shared report
        ' collection through ShowForm.
        If mnuShowReport.Checked = False Then
            gfrmHTMLReport.Visible = False
        Else
            gfrmHTMLReport.ShowForm(gcolHTMLReports)
        End If

    End Sub

    Public Sub mnuSignTest_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSignTest.Popup
        mnuSignTest_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuSignTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSignTest.Click

        Dim lclsErrorReport As clsErrorReport

        lclsErrorReport = New clsErrorReport

        ' The report is handed over before the sign test writes into CurrentHTMLReport, and the
        ' matching update call after the test redraws it. Keep this bracket order around any code
        ' that writes to the current report.
        gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

        With gclsDataQueryTools

            ' Runs the sign test against the decision criteria using the primary information set's
            ' sampled values and include flags, together with the current MARSSIM sample design.
            Call PerformSignTestVsDecisionCritera(.SADAFile, .MediaData, gclsRemedialDesign, .ContaminantNames, .NumberOfContaminants, gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, _
                                    gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gclsRiskParameters, _
                                    gclsEcologicalRiskParameters, ChemicalID, _
                                    glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, gclsAnalysisTypes, _
                                    .NumberOfMediaContaminants, .ContaminantIsIncluded, .MediaTypeContaminantArray, _
                                    gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolHTMLReports.CurrentHTMLReport(), lclsErrorReport)

        End With

        Call gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)

    End Sub

    Public Sub mnuSignTestNumberOfSamples_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSignTestNumberOfSamples.Popup
        mnuSignTestNumberOfSamples_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuSignTestNumberOfSamples_Click(ByVal eventSender As System. _
                                                                    Object, ByVal eventArgs As System.EventArgs) Handles mnuSignTestNumberOfSamples.Click
        Dim lbContinueActioninModule, lbOrigVal As Boolean
        Dim lclsErrorData As clsErrorReport
        Dim TheResultLocation As String

        ' The result documentation is built from the SADA directory and the risk model directory,
        ' and RetrieveDecisionCriteria then fills it in.
        TheResultLocation = SADADirectoryLocation()

        Dim lclsResultDocumentation As clsResultDocumentation = New clsResultDocumentation(TheResultLocation, DirectoryLocationWhereRiskModelsAreFound)
        Dim lclsDecisionCriteria As colLayer

        lclsErrorData = New clsErrorReport

        lclsErrorData.ErrorLocation = "mnuSignTestNumberofSamples_click"
        Dim ldlpha_risk As Double
        Dim lBeta As Double
        Dim lStandardDeviation As Double
        Dim lLBGR As Double
        Dim lSampleSize As Double
        Dim lAnalyte As String
        Dim lNumberOfSamples As Integer
        Dim lMakeDecisionsByDepthIfAppropriate As Boolean

        ' The current sign test parameters are copied into locals and passed to the sample-size
        ' form. They are written back only when the form says to continue, so a cancel leaves the
        ' stored values unchanged.
        ldlpha_risk = gclsNewSampleDesignParameters.SignTestParameters.alpha
        lBeta = gclsNewSampleDesignParameters.SignTestParameters.beta
        lStandardDeviation = gclsNewSampleDesignParameters.SignTestParameters.StandardDeviation
        lLBGR = gclsNewSampleDesignParameters.SignTestParameters.LBGR


        ' With no selected chemical (ChemicalID 0), or with a file that has no hard data, the
        ' analyte is blank and the sample count is zero. Otherwise the name comes from
        ' ContaminantNames and the count from NumberOfMediaContaminants for the current media.
        If ChemicalID = 0 Or _
            (ChemicalID <> 0 And gbSADAFileHasHardData = False) Then
            lAnalyte = ""
            lNumberOfSamples = 0
        Else
            lAnalyte = gclsDataQueryTools.ContaminantNames(ChemicalID)
            lNumberOfSamples = gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId)
        End If

        ' Depth-based decisions are saved and switched off only for the criteria lookup below,
        ' then restored straight after it.
        lMakeDecisionsByDepthIfAppropriate = gclsRemedialDesign.MakeDecisionsByDepthIfAppropriate
        gclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = False
        lclsDecisionCriteria = New colLayer
        lbOrigVal = True

        With gclsDataQueryTools

            Call RetrieveDecisionCriteria(.SADAFile, gclsRiskParameters, ChemicalID, lNumberOfSamples, gclsDataQueryTools.MediaTypeContaminantArray, _
                                            gclsDataQueryTools.MediaData, gclsRemedialDesign, .NumberOfContaminants, .ContaminantIsIncluded, _
                                            gbContaminantIsRegisteredForCurrentAnalysis, glAnalysisIndexes, .ContaminantNames, _
                                            gclsAnalysisTypes, gclsEcologicalRiskParameters, lclsErrorData, _
                                            gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, lbOrigVal, lclsDecisionCriteria, lclsResultDocumentation)
        End With

        ' Restores the caller's depth setting, so the rest of the program sees it unchanged.
        gclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = lMakeDecisionsByDepthIfAppropriate


        ' A nonzero ErrorID from the criteria lookup stops here with a message, and the
        ' sample-size form is never shown.
        If lclsErrorData.ErrorID <> 0 Then
            MsgBox("Process canceled.")
        Else
            Dim lclsStatisticsObject As FSERAv5.Statistics

            lclsStatisticsObject = New FSERAv5.StatisticsClass

            ' A blank analyte, from the no-chemical or no-hard-data case above, is shown to the
            ' form as "Default".
            If lAnalyte = "" Then lAnalyte = "Default"


            ' The report collection is created if it is missing, because the form call reads its
            ' CurrentReportDirectory and CurrentWorkingReportName.
            If gcolHTMLReports Is Nothing Then gcolHTMLReports = New colHTMLReports
            ' Passes the single decision goal, the selected analysis name and index, and the
            ' number of new samples. It also passes Not gbSADAFileHasHardData, and receives
            ' lbContinueActioninModule, which decides whether the parameters are kept.
            lclsStatisticsObject.ReturnSignTestSampleSizeForm(gclsDataQueryTools.SADAFile, ldlpha_risk, lBeta, lAnalyte, gclsRemedialDesign.TheSingleDecisionGoal, gclsAnalysisTypes.Name(gclsAnalysisTypes.SelectedAnalysis), _
                                                               lStandardDeviation, lLBGR, lSampleSize, _
                                                               Not gbSADAFileHasHardData, gclsAnalysisTypes.SelectedAnalysis, gclsNewSampleDesignParameters.NumberOfNewSamples, gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName, lbContinueActioninModule)


            lclsStatisticsObject = Nothing

            ' Only when the form reports continue are alpha, beta, standard deviation and LBGR
            ' copied back into the shared sign test parameters.
            If lbContinueActioninModule = True Then

                gclsNewSampleDesignParameters.SignTestParameters.alpha = ldlpha_risk

                gclsNewSampleDesignParameters.SignTestParameters.beta = lBeta
                gclsNewSampleDesignParameters.SignTestParameters.StandardDeviation = lStandardDeviation
                gclsNewSampleDesignParameters.SignTestParameters.LBGR = lLBGR

            End If
        End If

    End Sub

    Public Sub mnuSingleContaminantRematch_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSingleContaminantRematch.Popup
        mnuSingleContaminantRematch_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuSingleContaminantRematch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSingleContaminantRematch.Click
        Dim liIndex As Integer
        Dim lbIncludeFlag, lblocalbSuccessful, lbRematchSuccessful As Boolean
        Dim lclsSADAConstants As clsSADAConstants = New clsSADAConstants
        Dim lclsEcologicalRiskSetup As FSERAv5.EcologicalRiskSetup = New FSERAv5.EcologicalRiskSetup
        Dim lfrmShowAllContaminants As frmShowAllContaminants = New frmShowAllContaminants
        Dim lTheTableIndexerInTheSampleDesignView As Integer
        Dim lTheAnalysisIndex As Integer
        Dim lstrCurrentContaminantName, lstrNewCASNumber, lstrOriginalContaminantName As String
        Dim lTheEcologicalIndexDynaset As DAO.Recordset

        ' The contaminant picker returns a success flag and the table indexer of the chosen
        ' contaminant. The form is unloaded straight away, and only those two outputs are used
        ' after this.
        With lfrmShowAllContaminants
            Call lfrmShowAllContaminants.ShowTheForm(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfContaminants, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.MediaTypeContaminantArray, _
                                                        gclsDataQueryTools.ContaminantMayBeIncluded, gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes, gclsDataQueryTools.MediaType, gclsDataQueryTools.NumberOfMediaContaminants, _
                                                        gclsDataQueryTools.MediaData, ChemicalID, lblocalbSuccessful, lTheTableIndexerInTheSampleDesignView)
            Call lfrmShowAllContaminants.UnloadTheForm()
        End With

        If lblocalbSuccessful = True Then

            With lclsEcologicalRiskSetup
                ' Re-matches the chosen contaminant's name and CAS number. It returns whether the
                ' rematch worked, plus the new name and CAS number that are spread to the arrays
                ' and table below.
                Call .SingleContaminantRematch(gclsDataQueryTools.SADAFile, _
                                                   gclsDataQueryTools.ContaminantNames(lTheTableIndexerInTheSampleDesignView), _
                                                   gclsDataQueryTools.CASNumbers(lTheTableIndexerInTheSampleDesignView), lbRematchSuccessful, lstrCurrentContaminantName, lstrNewCASNumber)

            End With

            If lbRematchSuccessful = True Then
                ' The Ecological Indexes table is opened on its TableIndexer index so that each
                ' Seek below finds the row for a table indexer.
                lTheEcologicalIndexDynaset = gclsDataQueryTools.SADAFile.OpenRecordset("Ecological Indexes")
                lTheEcologicalIndexDynaset.Index = "TableIndexer"
                ' There are two cases. A registered contaminant is spread to every contaminant
                ' that shares its analysis index. An unregistered one is spread to every
                ' unregistered contaminant with the same name.
                If gbContaminantIsRegisteredForCurrentAnalysis(lTheTableIndexerInTheSampleDesignView) = True Then  'We replace the contaminant names

                    ' The analysis index is saved before the loop because the loop overwrites
                    ' glAnalysisIndexes. For example, if indexers 3 and 5 both hold 3 and 5 was
                    ' chosen, both rows are renamed, row 3 keeps index 3 and row 5 becomes 5.
                    lTheAnalysisIndex = glAnalysisIndexes(lTheTableIndexerInTheSampleDesignView)
                    For liIndex = 1 To gclsDataQueryTools.NumberOfContaminants
                        If glAnalysisIndexes(liIndex) = lTheAnalysisIndex Then  'Stands that the contaminant is currently registered, and also needs substitution
                            'First swap out the name
                            gclsDataQueryTools.ContaminantNames(liIndex) = lstrCurrentContaminantName
                            gclsDataQueryTools.CASNumbers(liIndex) = lstrNewCASNumber
                            glAnalysisIndexes(liIndex) = liIndex
                            gbContaminantIsRegisteredForCurrentAnalysis(liIndex) = True
                            ' Each matched row is updated in memory first, then the same values
                            ' are written to its table row, marked as officially assigned, with
                            ' its index set to its own table indexer.
                            lTheEcologicalIndexDynaset.Seek("=", liIndex)
                            lTheEcologicalIndexDynaset.Edit()
                            lTheEcologicalIndexDynaset.Fields("Officially Assigned").Value = True
                            lTheEcologicalIndexDynaset.Fields("Assigned Contaminant Names").Value = gclsDataQueryTools.ContaminantNames(liIndex)
                            lTheEcologicalIndexDynaset.Fields("Assigned CasNumbers").Value = gclsDataQueryTools.CASNumbers(liIndex)
                            lTheEcologicalIndexDynaset.Fields("Index").Value = glAnalysisIndexes(liIndex)
                            lTheEcologicalIndexDynaset.Update()
                        End If
                    Next
                Else
                    ' The original name is saved first because the loop overwrites
                    ' ContaminantNames, including the chosen entry. For example, unregistered rows
                    ' 2 and 7 both named like the chosen one are both renamed and registered.
                    lstrOriginalContaminantName = gclsDataQueryTools.ContaminantNames(lTheTableIndexerInTheSampleDesignView)
                    For liIndex = 1 To gclsDataQueryTools.NumberOfContaminants
                        If gbContaminantIsRegisteredForCurrentAnalysis(liIndex) = False And gclsDataQueryTools.ContaminantNames(liIndex) = lstrOriginalContaminantName Then  'Stands that this contaminant is not currently registered, but an exact name match has been found, so a name replacement may take place
                            'First swap out the name
                            gclsDataQueryTools.ContaminantNames(liIndex) = lstrCurrentContaminantName
                            gclsDataQueryTools.CASNumbers(liIndex) = lstrNewCASNumber
                            glAnalysisIndexes(liIndex) = liIndex
                            gbContaminantIsRegisteredForCurrentAnalysis(liIndex) = True
                            lTheEcologicalIndexDynaset.Seek("=", liIndex)
                            lTheEcologicalIndexDynaset.Edit()
                            lTheEcologicalIndexDynaset.Fields("Officially Assigned").Value = True
                            lTheEcologicalIndexDynaset.Fields("Assigned Contaminant Names").Value = gclsDataQueryTools.ContaminantNames(liIndex)
                            lTheEcologicalIndexDynaset.Fields("Assigned CasNumbers").Value = gclsDataQueryTools.CASNumbers(liIndex)
                            lTheEcologicalIndexDynaset.Fields("Index").Value = glAnalysisIndexes(liIndex)
                            lTheEcologicalIndexDynaset.Update()
                        End If
                    Next
                End If
                lTheEcologicalIndexDynaset.Close()
                lbIncludeFlag = Not (gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Or gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis)
                ' Both loops register the chosen indexer when it lies within 1 to
                ' NumberOfContaminants, so in that case this takes the value of
                ' ContaminantMayBeIncluded.
                gclsDataQueryTools.ContaminantIsIncluded(lTheTableIndexerInTheSampleDesignView) = gbContaminantIsRegisteredForCurrentAnalysis(lTheTableIndexerInTheSampleDesignView) And gclsDataQueryTools.ContaminantMayBeIncluded(lTheTableIndexerInTheSampleDesignView)

                ' Refills the analyte combobox from the renamed arrays, selects its first entry,
                ' and redraws the map and graph with the new names.
                Call FillInTheAnalyteCombobox(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), _
              gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.MediaTypeContaminantArray, _
              gclsDataQueryTools.MediaData, gclsDataQueryTools.ContaminantNames, glTableIndexersCorrespondingToAlphabetizedNames, gfrmTheMainForm.AnalyteComboBox, _
              True, True, gclsAnalysisTypes, gclsSelectionState)
                gfrmTheMainForm.AnalyteComboBox.SelectedIndex = 0
                Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                                                        gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                ' The add-to-report button stays enabled only if it already was and this risk
                ' change does not affect auto-documentation. Once false, the AND keeps it false.
                Me.mbEnableTheAddToReportButton = Me.mbEnableTheAddToReportButton And (Not AChangeInRiskWouldAffectAutoDocumentation(glPictureContent, True, 2))


                ' Refreshes menus and toolbar so they reflect the new registration and button
                ' state.
                ControlMenuAndToolBarPropertiesOfMainForm()
            End If
        End If
    End Sub

    Public Sub mnuTargetRisk_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTargetRisk.Popup
        mnuTargetRisk_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuTargetRisk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTargetRisk.Click

        Dim lbSuccessful As Boolean
        Dim frmTargetRiskLevel As frmTargetRisk = New frmTargetRisk

        ' The target risk form edits gclsRiskParameters and reports whether the user accepted.
        Call frmTargetRiskLevel.ShowTheForm(gclsRiskParameters, lbSuccessful)

        If lbSuccessful = True Then
            ' The risk library's human health tables read the targets from the workspace.
            Call SaveEnvironmentSettingsTable(gclsDataQueryTools.SADAFile, gclsPictureProperties, gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis, gclsRiskParameters.TargetRisk, gclsRiskParameters.TargetIndex)
            ' Same AND rule as after a rematch, here checked with the current decision framework
            ' flag and the selected analysis.
            Me.mbEnableTheAddToReportButton = Me.mbEnableTheAddToReportButton And (Not AChangeInRiskWouldAffectAutoDocumentation(glPictureContent, gbAnalysisBasedDecisionFramework, gclsAnalysisTypes.SelectedAnalysis))
        End If

    End Sub

    Public Sub mnuTwodLandscape_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTwodLandscape.Popup
        mnuTwodLandscape_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuTwodLandscape_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTwodLandscape.Click
        Dim lclsSADAConstants As clsSADAConstants = New clsSADAConstants

        ' Resize refresh is suspended while the viewer is moved and sized, so the in-between size
        ' changes do not trigger redraws. The single redraw comes from MasterGraphControl below.
        gbSuspendResizeRefresh = True
        gfrmGraphicsViewer.Height = gfrmStepsWindow.Height
        ' Width follows the height by a fixed factor. For example, a height of 340 gives
        ' CInt(440.0) = 440.
        gfrmGraphicsViewer.Width = CInt(1.2941176470588236 * gfrmGraphicsViewer.Height)
        ' Right-aligns the viewer in the main form's client area. For example, a client width of
        ' 1200 and a viewer width of 440 give a Left of 760.
        gfrmGraphicsViewer.Left = gfrmTheMainForm.ClientRectangle.Width - gfrmGraphicsViewer.Width
        gfrmGraphicsViewer.Top = gfrmStepsWindow.Top
        gbSuspendResizeRefresh = False
        ' Records this layout in the picture properties before redrawing, so MasterGraphControl
        ' draws with this viewer state.
        If gclsPictureProperties.TwoDimensionalViewerState <> 2 Then gclsPictureProperties.TwoDimensionalViewerState = 2
        Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                                                        gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

        ' Stores the viewer's new window position and size in the picture properties after the
        ' redraw.
        Call gfrmGraphicsViewer.SetWindowParametersInPictureProperties(gclsPictureProperties)

        lclsSADAConstants = Nothing

    End Sub

    Public Sub mnuTwoDPortrait_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTwoDPortrait.Popup
        mnuTwoDPortrait_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuTwoDPortrait_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTwoDPortrait.Click
        Dim lclsSADAConstants As clsSADAConstants = New clsSADAConstants

        ' Follows the same sequence as the landscape handler: size under suspended refresh, set
        ' the viewer state, redraw, then store the window parameters.
        gbSuspendResizeRefresh = True
        gfrmGraphicsViewer.Height = gfrmStepsWindow.Height
        ' Width follows the height by a smaller factor. For example, a height of 440 gives
        ' CInt(340.0) = 340.
        gfrmGraphicsViewer.Width = CInt(0.7727272727272727 * gfrmGraphicsViewer.Height)

        gfrmGraphicsViewer.Left = gfrmTheMainForm.ClientRectangle.Width - gfrmGraphicsViewer.Width
        gfrmGraphicsViewer.Top = gfrmStepsWindow.Top
        gbSuspendResizeRefresh = False

        ' Sets the state that MasterGraphControl then draws with; it is written only when it
        ' differs.
        If gclsPictureProperties.TwoDimensionalViewerState <> 3 Then gclsPictureProperties.TwoDimensionalViewerState = 3

        Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                                                        gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

        Call gfrmGraphicsViewer.SetWindowParametersInPictureProperties(gclsPictureProperties)
        lclsSADAConstants = Nothing
    End Sub

    Public Sub mnuTwoDStandard_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTwoDStandard.Popup
        ' Forwards the popup to the click handler, as the other menus in this file do.
        mnuTwoDStandard_Click(eventSender, eventArgs)
    End Sub

End Class
