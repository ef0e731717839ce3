' Switches the application to a different contaminant and keeps the main window's menus, pictures
' and step forms consistent with that choice. AnalyteComboBox_SelectedIndexChanged turns the
' selected entry into a table index and hands it to SwitchToNewContaminantInformation. That
' routine rebuilds the primary information set, picks the picture content from the data subtype,
' and refills the main form, the steps window and the interview combo. These routines share global
' state such as ChemicalID, glPictureContent, gcolInformationSets and the gclsEventSupression
' flags. The remaining helpers cover polygon-editing cursor state, menu states for a null picture,
' a text-file open check, screening-statistic options and the media combo index.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the change of ID crosses the boundary between contaminant IDs at or
    ''' below alNumberOfContaminants and IDs above it. With 5 contaminants, going from 3 to 6 gives
    ''' True and going from 2 to 4 gives False. When both IDs are equal the result is never
    ''' assigned, so the function returns the Boolean default, False.
    ''' </summary>
    Function RepopulateSampleDesignBox(ByRef alChemicalID As Integer, ByRef alOldChemicalID As Integer, ByRef alNumberOfContaminants As Integer) As Boolean
        If alChemicalID <> alOldChemicalID Then
            ' Each side of the Or tests one direction of the crossing: the new ID inside the range
            ' with the old ID outside it, or the reverse.
            If (alChemicalID <= alNumberOfContaminants And alOldChemicalID > alNumberOfContaminants) Or (alOldChemicalID <= alNumberOfContaminants And alChemicalID > alNumberOfContaminants) Then
                RepopulateSampleDesignBox = True
            Else
                RepopulateSampleDesignBox = False
            End If
        End If

    End Function
    ''' <summary>
    ''' Every call clears the drawing and editing flags first, so a polygon in progress is dropped
    ''' whether editing is being turned on or off. Only turning it on also clears
    ''' abShiftingThePicture, so polygon editing and picture shifting are not both active.
    ''' </summary>
    Sub PolygonEditTool(ByRef abPolygonEditingIsOn As Boolean, ByRef abIAmDrawingAPolygon As Boolean, ByRef abIAmEditingAPolygon As Boolean, ByRef abShiftingThePicture As Boolean)

        ' The viewer is shown before its picture box cursor is changed, so the cursor change
        ' applies to a visible window.
        If gfrmGraphicsViewer.Visible = False Then
            gfrmGraphicsViewer.Show()
        End If
        With gfrmGraphicsViewer
            Dim lErr As Integer
            Dim i As Integer
            Dim j As Integer
            Dim lArraySize As Integer

            Dim oErrorReport As New clsErrorReport

            oErrorReport.ErrorLocation = oErrorReport.ErrorLocation & "\PolygonEditTool"

            abIAmDrawingAPolygon = False
            abIAmEditingAPolygon = False

            ' When editing is off, only the cursor is restored; the menus and toolbar are left as
            ' they are.
            If abPolygonEditingIsOn = False Then
                .GraphicsPicturebox.Cursor = Cursors.Default
                Exit Sub
            End If

            If abPolygonEditingIsOn = True Then
                abShiftingThePicture = False
                .GraphicsPicturebox.Cursor = Cursors.Cross
                ' Refreshes the main form's menu and toolbar states so they match the new editing
                ' mode.
                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
            End If

        End With

    End Sub

    ''' <summary>
    ''' Acts on the global gfrmTheMainForm rather than Me. It disables toolbar buttons 2, 3 and 7
    ''' through 10 together with the legend, histogram, CDF, screening, risk, toxicology, benchmark,
    ''' ratio, custom-screen and information menus.
    ''' </summary>
    Sub SetEnabledAndDisabledPropertiesForANullPicture()
        Dim clsMainToolBarConstant As New clsMainToolBarConstants
        With gfrmTheMainForm
            .ToolBarNate.Buttons.Item(2).Enabled = False
            .ToolBarNate.Buttons.Item(3).Enabled = False
            .ToolBarNate.Buttons.Item(7).Enabled = False
            .ToolBarNate.Buttons.Item(8).Enabled = False
            .ToolBarNate.Buttons.Item(9).Enabled = False
            .ToolBarNate.Buttons.Item(10).Enabled = False
            .mnuLegendManager.Enabled = False
            .ShowHistogramMenu.Enabled = False
            .mnuShowCDF.Enabled = False
            .ScreenMenu.Enabled = False
            .DataRiskMenu.Enabled = False
            .ToxicologicalParametersMenu.Enabled = False
            .mnuBenchmarkScreen.Enabled = False
            .mnuCalculateRatios.Enabled = False
            .mnuScreenAgainstCustomValues.Enabled = False
            .InformationMenu.Enabled = False
        End With
        clsMainToolBarConstant = Nothing

    End Sub

    ''' <summary>
    ''' The flag is set before drawing, so callers see the null-picture state even while
    ''' DrawANullPicture is showing asErrorMessage in the graphics viewer.
    ''' </summary>
    Sub SetupANullPicture(ByRef abANullPictureIsPresent As Boolean, ByRef asErrorMessage As String)

        abANullPictureIsPresent = True
        DrawANullPicture(gfrmGraphicsViewer, asErrorMessage)

    End Sub

    Sub ShowTheReportViewer()
        gfrmHTMLReport.Show()
    End Sub

    ''' <summary>
    ''' Opening the About menu forwards to the Click handler, so the About form appears as soon as
    ''' the menu pops up.
    ''' </summary>
    Public Sub AboutSADAMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AboutSADAMenu.Popup
        AboutSADAMenu_Click(eventSender, eventArgs)
    End Sub

    Public Sub AboutSADAMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AboutSADAMenu.Click
        Dim frmAbout1 As New frmAbout
        frmAbout1.ShowTheForm()
        frmAbout1 = Nothing
    End Sub

    ''' <summary>
    ''' The tooltip is updated before the suppression check, so it tracks the combo text even during
    ''' a controlled load of the interface.
    ''' </summary>
    Public Sub AnalyteComboBox_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AnalyteComboBox.SelectedIndexChanged
        Dim lThisTableIndex As Integer
        Dim bErrorOccured As Boolean
        Dim bReturnToBasePicture As Boolean
        Dim clsErrorHandling As New clsSADAConstants
        Dim oErrorReport As New clsErrorReport

        ToolTip1.SetToolTip(Me.AnalyteComboBox, Me.AnalyteComboBox.Text)


        ' During a programmatic load of the interface the handler leaves before the wait cursor is
        ' set, so no contaminant switch happens.
        If gclsEventSupression.ControlledLoadOfSADAInterface = True Then Exit Sub

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        glSubChemicalID = Me.AnalyteComboBox.SelectedIndex

        ' Entry 0 maps to table index 0, which SwitchToNewContaminantInformation treats as no
        ' contaminant and gives the NoResult data type.
        If glSubChemicalID = 0 Then
            lThisTableIndex = 0

        ElseIf glSubChemicalID = Me.AnalyteComboBox.Items.Count - 1 Then

            ' The last entry is the pooled-data entry only when both the selected analysis and the
            ' current medium allow pooling. It then maps to NumberOfContaminants + 1, one past the
            ' real contaminants; with 5 contaminants that is 6. Without pooling the last entry is
            ' an ordinary contaminant.
            If gclsAnalysisTypes.AllowsPoolingOfData(gclsAnalysisTypes.SelectedAnalysis) And gclsDataQueryTools.MediaData.AllowsPoolingOfData(gclsDataQueryTools.MediaData.MediaId) Then
                lThisTableIndex = gclsDataQueryTools.NumberOfContaminants + 1

            Else
                ' glTableIndexersCorrespondingToAlphabetizedNames converts the alphabetical
                ' position in the combo into the data table index.
                lThisTableIndex = glTableIndexersCorrespondingToAlphabetizedNames(Me.AnalyteComboBox.SelectedIndex)
            End If

        Else
            lThisTableIndex = glTableIndexersCorrespondingToAlphabetizedNames(Me.AnalyteComboBox.SelectedIndex)

        End If

        ' Worked out before the switch, because the switch overwrites ChemicalID with the new
        ' index. The steps window goes back to its base picture only when the contaminant really
        ' changed, not on a forced re-switch of the same one.
        bReturnToBasePicture = (lThisTableIndex <> ChemicalID)

        Call SwitchToNewContaminantInformation(ChemicalID, lThisTableIndex, gclsSelectionState.ForceAContaminantSwitch, True, bErrorOccured)
        If bReturnToBasePicture Then gfrmStepsWindow.ReturnToBasePicture()


        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Only warns when the picture is a remedial map whose decision framework works at a scale
    ''' other than Block.
    ''' </summary>
    Public Sub SiteScaleWarningDueToSpaceDefinitionChange()
        Dim clsMainToolBarConstant As New clsSADAConstants

        If glPictureContent = eContent.rmp And gclsRemedialDesign.DecisionFrameworkScale <> eDecisionFrameworkScale.Block Then

            MsgBox("Warning! By changing the polygonal view or turning it off, the site scale decision framework results may not reflect the blocks needed to be remediated within the new region. If you are turning a polygon on it will simply trim off the results of the previous application. You must reapply the remedial map with the new polygon in place to obtain the results for the new region.", MsgBoxStyle.Critical, "WARNING!")

        End If
        clsMainToolBarConstant = Nothing
    End Sub

    ''' <summary>
    ''' Does nothing unless the new ID differs from ChemicalID or abForceASwitch is set. When
    ''' abCheckAndLoadParametersBeforeSwitching is set, HalfwayCheck decides whether the switch may
    ''' go on. A refusal reports failure through abSwitchwasSuccessful and leaves ChemicalID
    ''' unchanged. The menu and toolbar refresh runs on both outcomes.
    ''' </summary>
    Sub SwitchToNewContaminantInformation(ByRef alPreviousChemicalID As Integer, ByRef alNewChemicalId As Integer, ByRef abForceASwitch As Boolean, ByRef abCheckAndLoadParametersBeforeSwitching As Boolean, ByRef abSwitchwasSuccessful As Boolean)
        If ChemicalID <> alNewChemicalId Or abForceASwitch Then
            Dim clsMainToolBarConstants As New clsSADAConstants

            Dim abNoResultsHaveBeenSelectedYet As Boolean
            Dim lMediaId As Integer
            Dim oErrorReport As New clsErrorReport

            Dim lRow As Integer
            Dim lCol As Integer
            Dim lSlice As Integer

            Dim bResultsExist As Boolean

            Dim bResultChangeisNeeded As Boolean

            Dim lRecordIndexer As Integer

            Dim opointinformation As clsInformationSet
            Dim oDataSpatialExtents As clsDataSpatialExtent
            Dim bResponse As Boolean
            Dim clsMarssimSampleDesign As clsMARSSIMSampleDesign

            With clsMainToolBarConstants
                If abCheckAndLoadParametersBeforeSwitching Then
                    gfrmStepsWindow.HalfwayCheck(abNoResultsHaveBeenSelectedYet)
                Else
                    ' Without the check the switch always goes ahead.
                    abNoResultsHaveBeenSelectedYet = True
                End If

                If abNoResultsHaveBeenSelectedYet Then
                    If ChemicalID > 0 Then
                        If abCheckAndLoadParametersBeforeSwitching Then
                            ' Runs while ChemicalID still holds the outgoing contaminant, because
                            ' ChemicalID is reassigned just below. All the ChemicalID-indexed
                            ' arguments here therefore describe the previous contaminant. It is
                            ' skipped when the outgoing ID is 0.
                            gfrmStepsWindow.LoadTheForm(gclsDataQueryTools, gclsCrossValidationInformation, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsSelectionState, glPictureContent, gclsSignTestParameters, gclsWilcoxonRankSumTestParameters, gcolLayerDesigns, gclsStepForms, gbShowOnlyIncludedPolygons, gclsSiteBoundaries, ChemicalID, gcolVariographySets, gclsPhotoToolProperties, gclsCrossValidationInformation, gcolGeospatialParameters, gclsActiveGridDefinition, gclsEditableGridDefinition, gclsNewSampleDesignParameters, gclsRemedialDesign, gclsEcologicalRiskParameters, gdEcologicalDoseCriteria(ChemicalID), gclsDataQueryTools.LogTransformed(ChemicalID), gbUseOnlySelectedDataForInterpolation, gbAnalysisBasedDecisionFramework, gclsDataQueryTools.ContaminantNames(ChemicalID), glCutoffCounter, gclsStoredModelResults, gclsRiskParameters, ghRiskScenarios, glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, gdRiskMultiplier, gclsAnalysisTypes, gclsResult, abNoResultsHaveBeenSelectedYet, glCorrelationModelStructureIDIndex, gclsDataQueryTools.MediaType, gclsElevationGridSpecs, glComboIndexToStoredResultChemicalID, gclsDataQueryTools.ContaminantNames, gclsPictureProperties)
                        End If
                    End If


                    ChemicalID = alNewChemicalId


                    gclsSelectionState.Analyte = ChemicalID


                    ' These flags stay set until the end of the switch, so handlers that check
                    ' them can tell they are being triggered by a contaminant change.
                    gclsEventSupression.SwitchingContaminants = True
                    gclsEventSupression.SuppressReturnToBasePicture = True


                    ' The information-set collection is replaced, not extended, so after the
                    ' switch it holds only the new contaminant's set, keyed by CStr(ChemicalID)
                    ' and marked as primary.
                    gcolInformationSets = New colInformationSets

                    opointinformation = New clsInformationSet

                    opointinformation.ChemicalID = ChemicalID
                    ' ID 0 has no data-type entry of its own, so it is given the NoResult type and
                    ' subtype.
                    If (ChemicalID > 0) Then
                        opointinformation.DataSubtype = gclsDataQueryTools.DataSubTypes(ChemicalID)
                        opointinformation.DataType = gclsDataQueryTools.DataTypes(ChemicalID)
                    Else
                        opointinformation.DataSubtype = eDataSubtype.NoResult
                        opointinformation.DataType = eDataType.NoResult
                    End If

                    gcolInformationSets.Add(opointinformation, CStr(ChemicalID))

                    Call gcolInformationSets.SetPrimaryInformationSet(ChemicalID)


                    If ChemicalID > 0 Then
                        ' For soil vapors the current result is looked up by contaminant name.
                        ' When it holds new points, the sample count is set to the upper bound of
                        ' the new-sample easting array.
                        If gclsDataQueryTools.MediaData.MediaId = eMediaNames.SoilVapors Then
                            gclsResult = gcolResults.Item(gclsDataQueryTools.ContaminantNames(ChemicalID))
                            If gclsResult.ResultType = eResultType.NewPoints Then
                                gclsNewSampleDesignParameters.NumberOfNewSamples = UBound(gclsNewSampleDesignParameters.NewSampleEasting)
                            End If
                        End If
                        Call LoadANewContaminant(gclsDataQueryTools, ChemicalID, gbThreeDimensional, lCol, glAutoNumberDataIndex, gclsDataExtent, gclsStoredModelResults, gcolInformationSets.PrimaryInformationSet)
                        With .DataSubTypes
                            ' The picture to show is chosen from the data subtype. Subtypes not
                            ' listed here leave glPictureContent at its previous value.
                            Select Case gcolInformationSets.PrimaryInformationSet.DataSubtype
                                Case eDataSubtype.Programmatic
                                    glPictureContent = eContent.SimulationPreview
                                Case eDataSubtype.MARSSIM
                                    glPictureContent = eContent.MarssimInterview
                                Case eDataSubtype.Ecological
                                    glPictureContent = eContent.EcologicalInterview
                                Case eDataSubtype.NoResult, eDataSubtype.Background, eDataSubtype.Interwell
                                    glPictureContent = eContent.BeginningPicture
                                Case eDataSubtype.Benchmark, eDataSubtype.AllAnalytes
                                    glPictureContent = eContent.Histogram
                                Case eDataSubtype.Default
                                    glPictureContent = eContent.StandardBaseMap
                            End Select
                        End With
                        ' Only in data analysis does the current MARSSIM design change, to the
                        ' first design whose ChemicalID matches. If none matches, the previous
                        ' current design stays.
                        If gclsAnalysisTypes.SelectedAnalysis = eAnalysisType.DataAnalysis Then
                            For Each clsMarssimSampleDesign In gclsNewSampleDesignParameters.MARSSIMSampleDesigns
                                If clsMarssimSampleDesign.ChemicalID = ChemicalID Then
                                    gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign = clsMarssimSampleDesign
                                    Exit For
                                End If
                            Next clsMarssimSampleDesign
                        End If
                    End If

                    With gclsDataQueryTools
                        Call gfrmTheMainForm.FillInTheFormWithChemicalDependentParameters(gcolLayerDesigns, gbSADAFileHasHardData, gclsDataQueryTools.SADAFile, ChemicalID, gclsDataQueryTools.TotalNumberOfImportcolumns, gclsDataQueryTools.DataTypes(ChemicalID), clsMainToolBarConstants)
                    End With


                    With gclsDataQueryTools
                        Call gfrmStepsWindow.FillInStepFormParametersWithChemicalSpecificParameters(.MediaData, gcolLayerDesigns, gclsSelectionState, gclsAnalysisTypes, gclsStepForms, gsLayerDesignComboBoxToClassArray, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsStoredModelResults, gcolGeospatialParameters.Item(CStr(ChemicalID)), gclsResult, gclsCanvasEvents, gclsUserDefinedSiteBoundaries, gclsSiteBoundaries, gbUserDefinedSiteBoundariesAreInEffect, glCorrelationModelStructureIDIndex, ChemicalID, .NumberOfContaminants, glCutoffCounter, gcolVariographySets, gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, .SADAFile, gcolPolygonLevels, gbShowOnlyIncludedPolygons, gbUseOnlySelectedDataForInterpolation, gclsNewSampleDesignParameters.MARSSIMSampleDesigns, glComboIndexToSampleDesignIDMapping, gclsNewSampleDesignParameters.InitialSampleDesign, glComboIndexToSimulationMethodArray, gbSADAFileHasHardData, .LogTransformed(ChemicalID), gcolGeospatialParameters.UseSamePercentileValueForAllContaminants, gbThreeDimensional, glComboIndexToInterpolationMethodArray, gdEcologicalDoseCriteria(ChemicalID), gclsRemedialDesign, .ContaminantNames, .MediaTypeContaminantArray, .NumberOfMediaContaminants, .ContaminantIsIncluded, .ContaminantMayBeIncluded, .DataTypes, .DataSubTypes, .MediaType, glComboIndexToStoredResultChemicalID, mclsSADAConstants, glPictureContent, NumberOfModelLines)
                    End With

                    gfrmPointQueryResults.grdPointInformation.Clear()
                    ' ChemicalID > NumberOfContaminants tells the interview setup whether the
                    ' pooled entry is selected; with 5 contaminants, ID 6 passes True.
                    Call gfrmTheMainForm.SetupInterviewComboBox(gclsDataQueryTools.MediaData.MediaId, 0, gclsAnalysisTypes, ChemicalID > gclsDataQueryTools.NumberOfContaminants, gsInterviewStrings, glComboIndexToInterviewArray, gbSADAFileHasHardData, False, gfrmTheMainForm.cmbInterviewComboBox, gclsSelectionState, gclsDataQueryTools.DataTypes(ChemicalID), gclsDataQueryTools.DataSubTypes(ChemicalID))

                    Call gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, ChemicalID > gclsDataQueryTools.NumberOfContaminants, 0, gclsStepForms.ChooseSampleDesign.mlMethodForChoosingNumberOfSamples, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolLayerDesigns.CurrentLayerDesign, gclsStepForms, glPictureContent, gclsEnvironmentalPreferences)


                    ' Both warnings are tested on the extents of the new primary information set,
                    ' so they run only after that set has been loaded above.
                    If gclsDataQueryTools.WarnUserAboutDepths(ChemicalID) Or gclsDataQueryTools.WarnUserAboutExtent(ChemicalID) Then
                        oDataSpatialExtents = New clsDataSpatialExtent
                        oDataSpatialExtents = gcolInformationSets.PrimaryInformationSet.MySpatialExtent()
                        With oDataSpatialExtents
                            If gclsDataQueryTools.WarnUserAboutDepths(ChemicalID) Then
                                ' A True bResponse means the user agreed to edit the current layer
                                ' so that its depths cover the data.
                                Call CheckLayerExtentsVsDataExtents(oDataSpatialExtents, gcolLayerDesigns.CurrentLayerDesign, gclsDataQueryTools.WarnUserAboutDepths(ChemicalID), bResponse, gcolLayerDesigns.CurrentLayerDesign.Editable)
                                If bResponse Then
                                    Call gclsStepForms.SetEmptyFileExtents.UserWantsToEditCurrentLayer()
                                End If
                            End If

                            If gclsDataQueryTools.WarnUserAboutExtent(ChemicalID) Then
                                ' Boundary adjustment happens only when the active site boundaries
                                ' are the same object as the user-defined ones. After adjusting,
                                ' that object is assigned back to the current layer design's site
                                ' boundary.
                                If gclsSiteBoundaries Is gclsUserDefinedSiteBoundaries Then
                                    Call CheckHorizontalExtentsVsDataExtents(oDataSpatialExtents, gclsUserDefinedSiteBoundaries, True, bResponse, gclsDataQueryTools.WarnUserAboutExtent(ChemicalID))
                                    If bResponse Then
                                        Call gclsStepForms.SetEmptyFileExtents.AdjustSiteBoundaries(gcolInformationSets, mclsSADAConstants, gclsUserDefinedSiteBoundaries, gclsDataQueryTools, gclsStoredModelResults)
                                        gcolLayerDesigns.CurrentLayerDesign.Layers.SiteBoundary = gclsUserDefinedSiteBoundaries
                                    End If
                                End If
                            End If
                        End With

                    End If


                    'now let's prepare for another element of the cannibalized AddNewLayer subroutine which
                    'is pretty ugly to begin with.  We want to make sure that, whether or not we want to
                    'bring in the indicator data points, that we always configure the node's default properties.
                    Call ConfigureSpatialInclusionsForAnyInformationSet(gcolInformationSets.PrimaryInformationSet, gcolLayerDesigns.CurrentLayerDesign.Layers, oErrorReport, clsMainToolBarConstants)
                    ' Success is reported only when every step above has run.
                    abSwitchwasSuccessful = True

                    gclsEventSupression.SuppressReturnToBasePicture = False
                    gclsEventSupression.SwitchingContaminants = False
                Else
                    abSwitchwasSuccessful = False
                End If

                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

            End With

            clsMainToolBarConstants = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Checks whether a file can be opened for input; file number 1 is opened and then closed
    ''' again, so nothing stays open for the caller. On Error Resume Next lets a failed FileOpen
    ''' fall through to the Err.Number test, and each group of error codes gets the message written
    ''' beside it. abOk is True only when the open raised no error.
    ''' </summary>
    Sub TryToOpenTextFile(ByRef asFileNameWithFullPath As String, ByRef abOk As Boolean)

        On Error Resume Next

        abOk = False


        FileOpen(1, asFileNameWithFullPath, OpenMode.Input)
        Select Case Err.Number
            Case 0
                abOk = True

            Case 53, 75, 76
                MsgBox("File was not found. Try again.")

            Case 52, 64
                MsgBox("File name was invalid. Try again.")

            Case 68
                MsgBox("Device is not available. Try again.")

            Case 71
                MsgBox("Drive not ready.  Please close the drive door.")

            Case Else
                MsgBox("An error has occured.  Please check the format of the file and file path and retry")

        End Select

        FileClose(1)

    End Sub
    ''' <summary>
    ''' Only makes sure the graphics viewer is visible.
    ''' </summary>
    Sub TurnOffSpaceDefinitionManagerForNewDataQuery()

        If gfrmGraphicsViewer.Visible = False Then
            gfrmGraphicsViewer.Show()
        End If

    End Sub
    Sub UpdateHTMLTempFileBeforeTurningControlOverToExternalDll(ByRef alReportId As Integer, ByRef alNumberOfReports As Integer, ByRef asHTMLReportDirectories() As String, ByRef asHTMLReportNames() As String, ByRef asTemporaryHTMLFiles() As String, ByRef abHTMLFileHasChanged() As Boolean, ByRef aobjHTMLSourceCodeBox As AxRichTextLib.AxRichTextBox, ByRef adbSADAFile As DAO.Database)

        If alNumberOfReports > 0 Then
        End If

    End Sub
    ''' <summary>
    ''' Shows the options form with the screening statistic stored for the selected analysis. The
    ''' choice is written back only when the user did not cancel, so a cancel leaves the stored
    ''' statistic as it was.
    ''' </summary>
    Sub UseScreeningStatisticsOptionsForm(ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef abDetectIDsAreAvailable As Boolean, ByRef abCanceled As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
        Dim frmScreeningCalculationOptions1 As New frmScreeningCalculationOptions
        Dim lInputStatisticType As Integer
        Dim lOutputStatisticType As Integer
        With aclsAnalysisTypes
            lInputStatisticType = .ScreeningStatistic(.SelectedAnalysis)
            Call frmScreeningCalculationOptions1.ShowStatisticalOptions(lInputStatisticType, lOutputStatisticType, abDetectIDsAreAvailable, abCanceled, aclsSADAConstants, "Set screening options...", "Select a statistical approach for calculating representative screening values.")
            If abCanceled = False Then
                .ScreeningStatistic(.SelectedAnalysis) = lOutputStatisticType
            End If
        End With
    End Sub

    ''' <summary>
    ''' Turns a media ID into a zero-based combo index by counting the available media from 1 up to
    ''' and including that ID. For example, with MediaId 4 and media 1, 3 and 4 available the count
    ''' is 3 and the index is 2. If none of them is available the result is -1.
    ''' </summary>
    Function ComboBoxIndexFromMediaId(ByRef aclsMediaData As clsMediaData) As Integer
        Dim lIndex As Integer
        Dim lActualMediaId As Integer = 0

        For lIndex = 1 To aclsMediaData.MediaId
            If aclsMediaData.MediaIsAvailable(lIndex) Then
                lActualMediaId = lActualMediaId + 1
            End If
        Next lIndex

        Return lActualMediaId - 1

    End Function


End Class
