' Recomputes the Enabled and Visible state of the main form's menus, toolbar buttons and combo
' boxes, of the graphics viewer's simulation controls, and of each step form, from shared global
' state. That state includes whether a file name is set, whether a canvas event is running, the
' current picture type, the selected analysis and media, the current ChemicalID, and whether a
' null picture is shown. With no file name, a short branch enables only the file-opening items and
' returns. Otherwise every toolbar button is first reset to disabled and then enabled by its own
' rule. Some menu items then copy button states, so the button rules must run first. The step
' forms are updated last, each through its own method that takes the state it needs.
Option Strict Off
Option Explicit On

Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds no state of its own: every result is derived from globals and written straight to
	''' controls, so it can be called again after any state change. Repeated calls give the same
	''' result for the same state.
	''' </summary>
	Public Sub ControlMenuAndToolBarPropertiesOfMainForm()

        'Sets certain Menu and ToolBar properties of the main form based on
        'whether a SADA file has been read (i.e. exists) or not (i.e. TheSADAFile name = vbNullString)

        'Also set property values of the controls on gfrmControlPanelForm (in the step-by-step
        'part of the form at the top known for lack of better name as the Bulletin Board)

        'Declare local variables
        Dim MenuItemCounter As Integer
        ' Indexes toolbar buttons in both reset loops; button 0 is handled outside those loops.
        Dim ToolBarButtonCount As Integer
        Dim SandLayerCounter As Integer
        Dim ChemicalIsSelected As Boolean
        Dim NumberOfContaminantsSelected As Boolean
        Dim MediaHasRegisteredContaminants As Boolean
        Dim ThereIsAFileNameForTheSADAFile As Boolean
        Dim UserHasSelectedAMedia As Boolean
        Dim ThisIsADrawingEvent As Boolean
        Dim CanvasEventNow As Boolean
        ' Defaults to 0 when no primary information set exists, so the step form that receives it
        ' always gets a number.
        Dim PrimaryInformationSetDataSubtype As Integer
        Dim SADAConstants As clsSADAConstants

        SADAConstants = New clsSADAConstants


        ' Any statement that raises an error is skipped and the method goes on with the next one,
        ' so a failure while setting one control does not stop the others from being updated.
        On Error Resume Next

        'Establish truth values for all tests used to control enabled property values
        'These tests apply across all menu items at this level

        CanvasEventNow = (Not gclsCanvasEvents.CanvasEventInProgress)
        ThereIsAFileNameForTheSADAFile = (Not TheSADAFileName = "")
        ' Combines "no canvas event" with "a file is loaded" into one flag.
        ThisIsADrawingEvent = (CanvasEventNow And ThereIsAFileNameForTheSADAFile)
        ' False only for the correlation plot, the two cost-benefit picture types and the new
        ' sample map; every other picture type counts as showing a selected media.
        UserHasSelectedAMedia = (Not ((glPictureContent = clsPictureTypes.OrdinaryCorrelationPlot Or glPictureContent = clsPictureTypes.CostBenefitPlot Or glPictureContent = clsPictureTypes.SoftCostBenefitMap Or glPictureContent = clsPictureTypes.NewSampleMap)))
        ChemicalIsSelected = (glPictureContent = clsPictureTypes.DataPlot Or glPictureContent = clsPictureTypes.ScreenByConcentration Or glPictureContent = clsPictureTypes.ScreenByAnalysis Or glPictureContent = clsPictureTypes.PointRiskMap)

        ' Set visible before the file-name test, so the setup menu shows in both branches; only
        ' its Enabled value depends on the branch.
        mnuSetup.Visible = True

        ' No file loaded: only opening, creating and exiting stay usable, and the method returns
        ' before any rule that reads media, analysis or contaminant state.
        If ThereIsAFileNameForTheSADAFile = False Then

            'Set enabled status of all menu items not related to reading a SADA File in to False.
            'Enable File Menu and its related menu items and Tool strip items
            'Set enabled status of components in the Control Panel to false in the following
            'section

            FileMenu.Enabled = True
            OpenWorkspaceMenu.Enabled = True
            NewMenu.Enabled = True
            ExitMenu.Enabled = True
            mnuGISExport.Enabled = False
            PrintMenu.Enabled = False
            SaveAsMenu.Enabled = False
            SaveWorkspace.Enabled = False
            CloseMenu.Enabled = False
            mnuImportData.Enabled = False
            GraphicsMenu.Enabled = False
            mnuData.Enabled = False
            mnuSetup.Enabled = False
            mnuStatistics.Enabled = False
            ToolsMenu.Enabled = False
            mnureports.Enabled = False

            ' Each recent-workspace entry stays enabled here so a previous workspace can be
            ' reopened when nothing is loaded.
            For MenuItemCounter = 0 To mnuPreviousWorkspaceNames.Count - 1
                mnuPreviousWorkspaceNames.Item(MenuItemCounter).Enabled = True
            Next MenuItemCounter

            importbarseparator.Enabled = False
            importorseparatorbar2.Enabled = False

            ' The steps window and graphics viewer are disabled as whole forms, which also
            ' disables every control on them.
            gfrmStepsWindow.Enabled = False
            gfrmGraphicsViewer.Enabled = False

            ' Buttons from index 1 onward are turned off; index 0 falls outside the loop's range.
            For ToolBarButtonCount = 1 To ToolBarNate.Buttons.Count
                ToolBarNate.Buttons(ToolBarButtonCount).Enabled = False
            Next ToolBarButtonCount

            ' Button 0 is enabled explicitly after the loop, so it is the toolbar entry left
            ' usable with no file loaded.
            ToolBarNate.Buttons(0).Enabled = True

            ' Returning here leaves the step forms and simulation controls with whatever state
            ' they already had.
            Exit Sub

        End If

        ' Reverses the form-level disabling done by the no-file branch on an earlier call.
        gfrmStepsWindow.Enabled = True
        gfrmStepsWindow.pbxInterview.Enabled = True
        gfrmGraphicsViewer.Enabled = True

        'This next assignment is used as a condition in the visibility test in the next section

        NumberOfContaminantsSelected = gclsSelectionState.NumberOfContaminantsInAnalyteComboBox > 0

        'Code for SADA File being present and possibly graphics

        With Me

            ' Re-enables the main form itself in case an earlier state disabled it.
            .Enabled = True
            gfrmTheMainForm.ToolBarNate.Enabled = True

            ' Every button is reset to disabled before its rule runs, so a button no rule below
            ' assigns in this state stays off. Buttons 9 and 10, for example, are only set inside
            ' analysis-specific branches and otherwise remain disabled.
            For ToolBarButtonCount = 1 To ToolBarNate.Buttons.Count

                ToolBarNate.Buttons.Item(ToolBarButtonCount).Enabled = False

            Next ToolBarButtonCount

            ' Depends only on the polygon-editing flags, not on CanvasEventNow, so it can be
            ' active while an editing event is in progress.
            .ToolBarNate.Buttons(21).Enabled = gclsCanvasEvents.IAmEditingAPolygon
            ' Needs editing to be on and a stored polygon copy to exist.
            .ToolBarNate.Buttons(22).Enabled = (gclsCanvasEvents.PolygonEditingIsOn = True And Not gclsCopyOfPolygonStructure Is Nothing)

            .ToolBarNate.Buttons(0).Enabled = CanvasEventNow

            ' Requires ChemicalID above 0 and no canvas event. It is also off for a null picture,
            ' for the four picture types that make UserHasSelectedAMedia False, and for the
            ' results-gallery media.
            .ToolBarNate.Buttons(8).Enabled = (ChemicalID > 0 And CanvasEventNow) And
                Not gbANullPictureIsPresent And UserHasSelectedAMedia And
                Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia

            ' Like button 8 but without the ChemicalID test, and it also allows the new sample map
            ' even though that picture type makes UserHasSelectedAMedia False.
            .ToolBarNate.Buttons(7).Enabled = (CanvasEventNow And Not gbANullPictureIsPresent And (UserHasSelectedAMedia Or glPictureContent = clsPictureTypes.NewSampleMap) And Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia)

            .ToolBarNate.Buttons(5).Enabled = CanvasEventNow And Not gbANullPictureIsPresent

            .ToolBarNate.Buttons(3).Enabled = CanvasEventNow And Not gbANullPictureIsPresent

            .ToolBarNate.Buttons(4).Enabled = CanvasEventNow And Not gbANullPictureIsPresent

            ' Needs only the idle canvas, unlike its neighbours, which also require a non-null
            ' picture.
            .ToolBarNate.Buttons(1).Enabled = CanvasEventNow
            .ToolBarNate.Buttons(2).Enabled = CanvasEventNow And Not gbANullPictureIsPresent

            ' Tests the measuring-specific event flag rather than CanvasEventNow. It is off in
            ' edit-user-model mode, for line graphs, in 3D view, for the rose variography diagram
            ' and for a null picture.
            .ToolBarNate.Buttons(12).Enabled = Not gclsCanvasEvents.InEditUserModelMode _
                                               And Not gclsCanvasEvents.NonMeasuringEventInProgress _
                                               And Not gbANullPictureIsPresent _
                                               And Not IsALineGraph(glPictureContent) _
                                               And Not gbViewThreeDimensional _
                                               And Not glPictureContent = clsPictureTypes.RoseVariographyDiagram 'toolbar disable
            ' Each of buttons 13 to 15 blocks only when a different kind of event is running, so a
            ' button can stay enabled while its own kind of event is active.
            .ToolBarNate.Buttons(13).Enabled = Not gclsCanvasEvents.NonZoomInEventInProgress And
                Not gbANullPictureIsPresent And
                Not IsALineGraph(glPictureContent) And
                Not gbViewThreeDimensional And
                                               Not glPictureContent = clsPictureTypes.RoseVariographyDiagram 'toolbar disable
            .ToolBarNate.Buttons(14).Enabled = Not gclsCanvasEvents.NonZoomOutEventInProgress And
                Not gbANullPictureIsPresent And
                 Not IsALineGraph(glPictureContent) And
                Not gbViewThreeDimensional And
                                               Not glPictureContent = clsPictureTypes.RoseVariographyDiagram 'toolbar disable
            .ToolBarNate.Buttons(15).Enabled = Not gclsCanvasEvents.NonShiftingEventInProgress And
                Not gbANullPictureIsPresent And
                 Not IsALineGraph(glPictureContent) And
                Not gbViewThreeDimensional And
                                               Not glPictureContent = clsPictureTypes.RoseVariographyDiagram 'toolbar disable
            ' Requires all three of the shifting, zoom-in and zoom-out "other event" flags to be
            ' False, so it is stricter than buttons 13 to 15.
            .ToolBarNate.Buttons(16).Enabled = Not gclsCanvasEvents.NonShiftingEventInProgress And
                                                Not gclsCanvasEvents.NonZoomInEventInProgress And
                                                Not gclsCanvasEvents.NonZoomOutEventInProgress And
                                                Not gbANullPictureIsPresent And
                                                Not IsALineGraph(glPictureContent) And
                                                Not gbViewThreeDimensional And
                                                Not glPictureContent = clsPictureTypes.RoseVariographyDiagram 'toolbar disable

            ' Not (event And Not drawing cost lines) is true when no event runs or when the
            ' running event is drawing cost reader lines. Example: cost-line drawing in progress
            ' on a cost-benefit plot still leaves this enabled.
            .ToolBarNate.Buttons(18).Enabled = Not (gclsCanvasEvents.CanvasEventInProgress And Not gclsCanvasEvents.DrawingCostReaderLines) _
                                               And (glPictureContent = clsPictureTypes.CostBenefitPlot Or glPictureContent = clsPictureTypes.SoftCostBenefitMap) _
                                               And Not gbANullPictureIsPresent 'toolbar vertical profiles

            ' Unlike button 18 this is off during any canvas event. It also accepts the two CDF
            ' picture types besides the cost-benefit ones.
            .ToolBarNate.Buttons(19).Enabled = Not gclsCanvasEvents.CanvasEventInProgress _
                                               And (glPictureContent = clsPictureTypes.CostBenefitPlot Or glPictureContent = clsPictureTypes.SoftCostBenefitMap _
                                               Or glPictureContent = clsPictureTypes.CDFPictureForData _
                                               Or glPictureContent = clsPictureTypes.CDFPictureForModeledValues) _
                                               And Not gbANullPictureIsPresent 'toolbar show costs

            ' Allowed when idle or when the running event is a vertical-profile selection. The
            ' picture must contain data values or estimated values; AndAlso skips the data check,
            ' and its reads of the primary set, when no primary information set exists, leaving
            ' the estimated-values check to decide.
            .ToolBarNate.Buttons(20).Enabled = Not gbViewThreeDimensional _
                And ChemicalID > 0 _
                And (Not gclsCanvasEvents.CanvasEventInProgress _
                Or (gclsCanvasEvents.CanvasEventInProgress _
                And gclsCanvasEvents.VerticalProfileSelectionIsOngoing)) _
                    And (Not gcolInformationSets.PrimaryInformationSet() Is Nothing AndAlso ContainsDataValues(glPictureContent, gbSADAFileHasHardData, gclsNewSampleDesignParameters.NewSampleDesignID, gcolInformationSets.PrimaryInformationSet().ChemicalID) _
                    Or ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID)) 'Show Single Profile


            ' General and NRC DCGL screening analyses leave button 9 off; the loop above already
            ' did so, and this keeps it off explicitly.
            If gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.General Or gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.NRCDCGLScreening Then

                ToolBarNate.Buttons(9).Enabled = False
            End If

            ' For human health, ecological or custom analyses with a compatible media, button 9
            ' follows one of two rules, chosen by whether ChemicalID is within
            ' NumberOfContaminants.
            If gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Or gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological Or gclsAnalysisTypes.CurrentAnalysisIsCustom Then

                If MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) Then

                    ' Within the contaminant count, the contaminant must be registered for the
                    ' analysis and the picture must be a data plot or screen-by-analysis. Example:
                    ' with 5 contaminants, ChemicalID 3 uses this rule.
                    If ChemicalID <= gclsDataQueryTools.NumberOfContaminants Then

                        ToolBarNate.Buttons(9).Enabled = CanvasEventNow And Not gbANullPictureIsPresent And gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) And (glPictureContent = clsPictureTypes.DataPlot Or glPictureContent = clsPictureTypes.ScreenByAnalysis)

                    End If

                    ' Above the contaminant count only the idle canvas is required. Example: with
                    ' 5 contaminants, ChemicalID 7 enables button 9 whenever no canvas event runs.
                    If ChemicalID > gclsDataQueryTools.NumberOfContaminants Then

                        ToolBarNate.Buttons(9).Enabled = CanvasEventNow

                    End If

                End If
            End If

            ' And binds tighter than Or, so this reads (HumanHealth Or (Ecological And not
            ' groundwater)) And ChemicalID above the count. The groundwater exclusion therefore
            ' applies only to the ecological case.
            If (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Or gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological _
                                                      And Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.GroundWater) _
                                                      And ChemicalID > gclsDataQueryTools.NumberOfContaminants Then

                ' Starts False and is switched to True if any contaminant of the current media is
                ' registered for the analysis.
                MediaHasRegisteredContaminants = False

                ' Walks contaminant slots 1 through the media's contaminant count, testing each
                ' entry of MediaTypeContaminantArray.
                For SandLayerCounter = 1 To gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId)
                    If gbContaminantIsRegisteredForCurrentAnalysis(gclsDataQueryTools.MediaTypeContaminantArray(gclsDataQueryTools.MediaData.MediaId, SandLayerCounter)) Then

                        MediaHasRegisteredContaminants = True

                    End If
                Next SandLayerCounter

                ' Later assignments in this method set this item again, so the value it ends with
                ' comes from those.
                ToxicologicalLinkMenu.Enabled = False

                ' Button 10 for IDs above the contaminant count: needs a compatible media and an
                ' idle canvas, and is off for contoured risk, remedial, cost-benefit and
                ' new-sample pictures.
                ToolBarNate.Buttons(10).Enabled = CanvasEventNow And MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And Not gbANullPictureIsPresent And Not glPictureContent = clsPictureTypes.ContouredRiskMap And Not glPictureContent = clsPictureTypes.RemedialMap And Not glPictureContent = clsPictureTypes.CostBenefitPlot And Not glPictureContent = clsPictureTypes.NewSampleMap 'toolbar ratio
            End If

            ' Same precedence as the branch above, but for ChemicalID within the count; the two
            ' branches cannot both run on one call.
            If (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Or gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological And Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.GroundWater) And
                ChemicalID <= gclsDataQueryTools.NumberOfContaminants Then

                ' Within the count, the contaminant must also be registered for the analysis and
                ' the media must not be the user-defined model. A longer list of picture types is
                ' excluded, including variance, probability, dose and correlation pictures.
                ToolBarNate.Buttons(10).Enabled = CanvasEventNow And
                    MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And
                    Not gbANullPictureIsPresent And
                    Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel And
                    gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) And
                    Not (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological And gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.GroundWater) And
                    (Not glPictureContent = clsPictureTypes.VarianceMap And Not glPictureContent = clsPictureTypes.ProbabilityMap And Not glPictureContent = clsPictureTypes.ContouredRiskMap And Not glPictureContent = clsPictureTypes.OrdinaryCorrelationPlot And Not glPictureContent = clsPictureTypes.RemedialMap And Not glPictureContent = clsPictureTypes.CostBenefitPlot And Not glPictureContent = clsPictureTypes.SoftCostBenefitMap And Not glPictureContent = clsPictureTypes.DoseMap And Not glPictureContent = clsPictureTypes.PointDoseMap And Not glPictureContent = clsPictureTypes.NewSampleMap) Or glPictureContent = clsPictureTypes.HistogramOfModelResults And glPictureContent = clsPictureTypes.EstimationMap 'toolbar ratio

                ' Requires soil media, ecological analysis and a registered contaminant. This item
                ' is assigned only inside this branch, so in other states it keeps its previous
                ' value.
                mnuShowDailyExposureDose.Enabled = CanvasEventNow And
                    gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.Soil And
                    gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological And
                    gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) And
                    (Not glPictureContent = clsPictureTypes.VarianceMap And
                    Not glPictureContent = clsPictureTypes.OrdinaryCorrelationPlot And
                    Not glPictureContent = clsPictureTypes.ProbabilityMap And
                    Not glPictureContent = clsPictureTypes.ContouredRiskMap And
                    Not glPictureContent = clsPictureTypes.RemedialMap And
                    Not glPictureContent = clsPictureTypes.CostBenefitPlot And
                    Not glPictureContent = clsPictureTypes.SoftCostBenefitMap And
                    Not glPictureContent = clsPictureTypes.NewSampleMap) Or glPictureContent = clsPictureTypes.HistogramOfModelResults And
                    glPictureContent = clsPictureTypes.EstimationMap

            End If

            ' From here on most file, data and menu items follow CanvasEventNow alone, so a
            ' running canvas event blocks opening, saving, printing, closing and exiting.
            .FileMenu.Enabled = CanvasEventNow
            .mnuGISExport.Enabled = CanvasEventNow
            .OpenWorkspaceMenu.Enabled = CanvasEventNow
            .NewMenu.Enabled = CanvasEventNow
            .ExitMenu.Enabled = CanvasEventNow
            .PrintMenu.Enabled = CanvasEventNow
            .SaveAsMenu.Enabled = CanvasEventNow
            .SaveWorkspace.Enabled = CanvasEventNow
            .CloseMenu.Enabled = CanvasEventNow
            .mnuImportData.Enabled = CanvasEventNow
            .mnuData.Enabled = CanvasEventNow

            ' Recent-workspace entries now follow the canvas state instead of the unconditional
            ' True used when no file is loaded.
            For MenuItemCounter = 0 To .mnuPreviousWorkspaceNames.Count - 1
                .mnuPreviousWorkspaceNames.Item(MenuItemCounter).Enabled = CanvasEventNow
            Next MenuItemCounter

            .importbarseparator.Enabled = CanvasEventNow
            .importorseparatorbar2.Enabled = CanvasEventNow

            ' Made visible on every call with a file loaded.
            .GraphicsMenu.Visible = True
            .GraphicsMenu.Enabled = CanvasEventNow

            .SetCircleRadiusMenu.Enabled = CanvasEventNow And
                Not gbANullPictureIsPresent

            .mnuViewThreeD.Enabled = CanvasEventNow
            .mnuSetVariousColors.Enabled = CanvasEventNow


            .mnuSetup.Enabled = CanvasEventNow 'May also be redundant
            ' Also requires the current media to support human health analysis.
            .mnuHumanHealthRiskSetup.Enabled = CanvasEventNow And gclsDataQueryTools.MediaData.MediaAreAvailableForHumanHealth
            .mnuEcologicalRiskSetup.Enabled = CanvasEventNow

            .mnuMARSSIMDataAnalysis.Enabled = CanvasEventNow

            ' Depends only on whether the file has hard data, so it stays enabled during a canvas
            ' event.
            .mnuCustomAnalysis.Enabled = gbSADAFileHasHardData

            ' Visible only for the human health analysis, and enabled only when that analysis is
            ' selected and the canvas is idle.
            .mnuHumanHealthRisk.Visible = (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth)
            .mnuHumanHealthRisk.Enabled = CanvasEventNow And (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth)

            ' These three items share one rule. They need a non-null picture, an idle canvas and a
            ' compatible media, plus either a registered contaminant or an ID above the
            ' contaminant count.
            .CalculateRBGsMenu.Enabled = Not gbANullPictureIsPresent And CanvasEventNow And
                MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And (gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) Or ChemicalID > gclsDataQueryTools.NumberOfContaminants)

            .ScreenMenu.Enabled = Not gbANullPictureIsPresent And CanvasEventNow And
                MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And (gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) Or ChemicalID > gclsDataQueryTools.NumberOfContaminants)

            .DataRiskMenu.Enabled = Not gbANullPictureIsPresent And CanvasEventNow And
                MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And (gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) Or ChemicalID > gclsDataQueryTools.NumberOfContaminants)

            .mnuConfigureHumanHealth.Enabled = CanvasEventNow And
                MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And
                Not gbANullPictureIsPresent

            ' Overwritten a few statements later, so this False does not decide the final state.
            .ToxicologicalLinkMenu.Enabled = False

            .ScenarioParametersMenu.Enabled = MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And
                    Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel And
                    gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth

            .ToxicologicalParametersMenu.Enabled = Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel And
               gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth

            ' The final value for this item in this call: compatible media, one of soil, surface
            ' water, groundwater or sediment, not the user-defined model, and a human health or
            ' ecological analysis.
            .ToxicologicalLinkMenu.Enabled = MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And
                                             (gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.Soil Or
                                             gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.SurfaceWater Or
                                             gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.GroundWater Or
                                             gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.Sediment) And
                                             Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel And
                                             (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Or gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological)


            ' Enabled and visible for human health only, regardless of canvas state.
            .mnuTargetRisk.Enabled = gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth

            ' The human-health-only items share one visibility test, so switching analysis hides
            ' them all together.
            .ToxicologicalLinkMenu.Visible = (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth)
            .mnuTargetRisk.Visible = (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth)
            .ScenarioParametersMenu.Visible = gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth
            .ToxicologicalParametersMenu.Visible = (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth)
            ' Ecological items become visible for the ecological analysis only.
            .mnuEcological.Visible = (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological)

            .mnuEcological.Enabled = CanvasEventNow And
                (gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological)

            .mnuViewBenchmarks.Enabled = MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And
                Not gbANullPictureIsPresent And (gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) Or ChemicalID > gclsDataQueryTools.NumberOfContaminants)
            ' Copies the final state of button 9, so it must stay after the button 9 rules above.
            .mnuBenchmarkScreen.Enabled = Not gbANullPictureIsPresent And ToolBarNate.Buttons(9).Enabled
            ' Copies button 10 in the same way and depends on the same ordering.
            .mnuCalculateRatios.Enabled = Not gbANullPictureIsPresent And ToolBarNate.Buttons(10).Enabled

            ' Unlike neighbouring items this requires ChemicalID within the contaminant count, so
            ' IDs above the count leave it off.
            .mnuShowBenchmarkHistogram.Enabled =
                MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And
                    gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) And ChemicalID <= gclsDataQueryTools.NumberOfContaminants

            .mnuConfigureEcologicalRisk.Enabled = CanvasEventNow And
                MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And
                Not gbANullPictureIsPresent

            .mnuEcoBrowse.Enabled = CanvasEventNow

            .mnuSingleContaminantRematch.Enabled = MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis)


            ' Custom-analysis items are shown only when the current analysis is custom.
            .mnuCustom.Enabled = CanvasEventNow And gclsAnalysisTypes.CurrentAnalysisIsCustom
            .mnuCustom.Visible = gclsAnalysisTypes.CurrentAnalysisIsCustom

            If mnuCustom.Visible = True Then
                ' Names longer than 25 characters are cut to their first 12 characters plus "...".
                ' Example: a 30-character name shows as 15 characters; a 25-character name shows
                ' in full.
                If Len(gclsAnalysisTypes.Name(gclsAnalysisTypes.SelectedAnalysis)) > 25 Then
                    .mnuCustom.Text = Strings.Left(gclsAnalysisTypes.Name(gclsAnalysisTypes.SelectedAnalysis), 12) & "..."
                Else
                    .mnuCustom.Text = gclsAnalysisTypes.Name(gclsAnalysisTypes.SelectedAnalysis)
                End If
            End If

            .mnuConfigureCustomAnalysis.Enabled = CanvasEventNow And
                MediaTypeAndAnalysisTypeAreCompatible(gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis) And
                Not gbANullPictureIsPresent

            ' Off for the user-defined model media; otherwise it needs a registered contaminant or
            ' an ID above the count.
            .mnuViewCustomValues.Enabled = CanvasEventNow And
                Not gbANullPictureIsPresent And
                (ChemicalID > gclsDataQueryTools.NumberOfContaminants Or gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID)) And
                Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel

            ' Off for the results-gallery and user-defined-model media.
            .mnuRematchThisContaminant.Enabled = CanvasEventNow And
                Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia And
                Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel And
                Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel

            ' Mirrors button 9, so it must follow the button 9 rules.
            .mnuScreenAgainstCustomValues.Enabled = ToolBarNate.Buttons(9).Enabled

            .mnureports.Enabled = CanvasEventNow

            .mnuChangeReport.Enabled = CanvasEventNow
            .mnuShowReport.Enabled = CanvasEventNow
            .mnuBringReportViewerToFront.Enabled = CanvasEventNow

            ' Statistics items are made visible on every call with a file loaded; only their
            ' Enabled state varies.
            .mnuStatistics.Visible = True
            .mnuPairedStatistics.Visible = True
            .mnuUnivariateStatistics.Visible = True
            .ShowHistogramMenu.Visible = True
            .mnuShowCDF.Visible = True

            ' Uses UserHasSelectedAMedia, so it is off for the four picture types excluded at the
            ' start.
            .mnuStatistics.Enabled = CanvasEventNow And Not gbANullPictureIsPresent And UserHasSelectedAMedia


            'These items are enabled when a picture is present and there is a contaminant of interst ID
            'There is not a media id it it and the picture is not the null picture
            .mnuUnivariateStatistics.Enabled = ChemicalID > 0 And CanvasEventNow And
                Not gbANullPictureIsPresent And
                Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia And
                UserHasSelectedAMedia


            ' Requires a primary information set whose DataType is 0; AndAlso keeps DataType from
            ' being read when there is no primary set.
            .mnuPairedStatistics.Enabled = CanvasEventNow And
                Not gbANullPictureIsPresent And
                (Not gcolInformationSets.PrimaryInformationSet() Is Nothing AndAlso gcolInformationSets.PrimaryInformationSet().DataType = 0) And
                UserHasSelectedAMedia

            ' The sign test and rank-sum test items share one rule and are off for the
            ' results-gallery and user-defined-model media.
            .mnuSignTest.Enabled = CanvasEventNow And
                Not gbANullPictureIsPresent And
                Not (gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Or gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel) And
                UserHasSelectedAMedia

            .mnuWilcoxonRankSumTest.Enabled = CanvasEventNow And
                Not gbANullPictureIsPresent And
                Not (gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Or gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel) And
                UserHasSelectedAMedia


            ' The sample-count items need only an idle canvas.
            .mnuNumberOfSamples.Visible = True
            .mnuNumberOfSamples.Enabled = CanvasEventNow
            .mnuSignTestNumberOfSamples.Enabled = CanvasEventNow
            .mnuWilcoxonRankNumberofSamples.Enabled = CanvasEventNow
            ' IDs within the count are allowed on any picture that passes the other tests; IDs at
            ' or above the count are refused on a data plot. Example: with 5 contaminants,
            ' ChemicalID 3 on a data plot is enabled, while ChemicalID 8 on a data plot is not.
            .ShowHistogramMenu.Enabled = ChemicalID > 0 And Not gbANullPictureIsPresent And
                                         Not gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia And
                                         (UserHasSelectedAMedia And
                                         (ChemicalID <= gclsDataQueryTools.NumberOfContaminants Or
                                         (ChemicalID >= gclsDataQueryTools.NumberOfContaminants And Not glPictureContent = clsPictureTypes.DataPlot)))
            ' The CDF item always takes the histogram item's value, so the two change together.
            .mnuShowCDF.Enabled = .ShowHistogramMenu.Enabled

            .mnuMARSSIMQuickTools.Enabled = True
            ' Both quick test items also need at least one imported column.
            .mnuMARSSIMQuick_Test.Enabled = CanvasEventNow And gclsDataQueryTools.TotalNumberOfImportcolumns > 0
            .mnuMARSSIMQuick_DesignAndTest.Enabled = CanvasEventNow And gclsDataQueryTools.TotalNumberOfImportcolumns > 0
            .mnuMARSSIMQuick_Number.Enabled = CanvasEventNow

            ' Needs the current contaminant's data type to be pooled sample data or sampled data.
            .mnuHotspotSearchEfficiency.Enabled = CanvasEventNow And ChemicalID > 0 And
                (gclsDataQueryTools.DataTypes(ChemicalID) = clsDataTypes.PooledSampleData Or
                gclsDataQueryTools.DataTypes(ChemicalID) = clsDataTypes.SampledData)

            .ToolsMenu.Visible = True
            .InformationMenu.Visible = True
            .mnuImportSampleData.Visible = True

            ' The contaminant manager items appear only when at least one contaminant exists.
            .ContaminantMangerMenu.Visible = gclsDataQueryTools.NumberOfContaminants > 0
            .mnuShowOnlyIncludedContaminants.Visible = gclsDataQueryTools.NumberOfContaminants > 0
            .mnuLegendManager.Visible = True
            .ToolsMenu.Enabled = CanvasEventNow And Not gbANullPictureIsPresent
            ' Mirrors button 7, so it must follow that button's rule.
            .InformationMenu.Enabled = ToolBarNate.Buttons(7).Enabled
            .ContaminantMangerMenu.Enabled = CanvasEventNow
            .mnuShowOnlyIncludedContaminants.Enabled = CanvasEventNow
            .mnuLegendManager.Enabled = CanvasEventNow And Not gbANullPictureIsPresent
            .mnuCreateGeobayesianData.Enabled = CanvasEventNow

            ' Visible only when the file has hard data; its Enabled state follows the canvas.
            .mnuEditData.Visible = gbSADAFileHasHardData
            .mnuEditData.Enabled = CanvasEventNow

            .mnuImportSampleData.Enabled = CanvasEventNow

            .mnuShowOpenDialogueAtStartup.Enabled = CanvasEventNow

            ' Help stays enabled in every state with a file loaded.
            .HelpMenu.Enabled = True

            'Enable Search In or Out Functionality

            .mnuSearchLabels.Visible = True
            ' Off when ChemicalID is 0, for the user-defined-model and results-gallery media, for
            ' line graphs and in 3D view.
            .mnuSearchLabels.Enabled = ChemicalID > 0 And CanvasEventNow And
                Not (gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel Or gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia) And
                Not (IsALineGraph(glPictureContent) Or gbViewThreeDimensional)

            ' ChemicalID 0 disables this item directly; otherwise the primary information set's
            ' DataSubtype must equal 6 and the picture must contain data values.
            If ChemicalID = 0 Then
                mnuShowAllVerticalProfiles.Enabled = False
            Else
                mnuShowAllVerticalProfiles.Enabled = Not gbViewThreeDimensional And CanvasEventNow And
                    gcolInformationSets.PrimaryInformationSet().DataSubtype = 6 And
                    (ContainsDataValues(glPictureContent, gbSADAFileHasHardData, gclsNewSampleDesignParameters.NewSampleDesignID, gcolInformationSets.PrimaryInformationSet().ChemicalID))
            End If

            .SeparatorBar11.Visible = True
            .mnuShowSingleProfileTool.Visible = True

            ' Copies button 20, so it must stay after that button's rule.
            .mnuShowSingleProfileTool.Enabled = .ToolBarNate.Buttons(20).Enabled
            .mnuWarningOptions.Enabled = CanvasEventNow

            .cmbMedia.Visible = True

            ' These combo boxes need only an idle canvas.
            .cmbMedia.Enabled = CanvasEventNow
            .cmbAnalysisType.Enabled = CanvasEventNow
            .AnalyteComboBox.Enabled = CanvasEventNow
            .cmbInterviewComboBox.Enabled = CanvasEventNow

            ' Does not test CanvasEventNow; it is off while polygon editing is on, for the rose
            ' diagram, for line graphs and in 3D view.
            .cmbLayers.Enabled = Not (gclsCanvasEvents.PolygonEditingIsOn Or glPictureContent = clsPictureTypes.RoseVariographyDiagram _
                                      Or IsALineGraph(glPictureContent) Or
                                      gbViewThreeDimensional)

            ' Needs ChemicalID above 0 and an idle canvas, and is off for the rose diagram, for
            ' the user-defined-model and results-gallery media, for line graphs and in 3D view.
            .LabelCombo.Enabled = CanvasEventNow And
                ChemicalID > 0 And Not (glPictureContent = clsPictureTypes.RoseVariographyDiagram _
                                   Or gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel _
                                   Or gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia) And
                Not (IsALineGraph(glPictureContent) Or gbViewThreeDimensional)

            ' Visible only for the rose variography diagram, the one picture type for which
            ' cmbLayers above is disabled in its place.
            .cmbRoseLayers.Visible = glPictureContent = clsPictureTypes.RoseVariographyDiagram
            .cmbRoseLayers.Enabled = CanvasEventNow

        End With

        ' The new sample map is allowed here even though it makes UserHasSelectedAMedia False.
        gfrmGraphicsViewer.pbxDefaultViewLegendBox.Enabled = ((UserHasSelectedAMedia) Or glPictureContent = clsPictureTypes.NewSampleMap)

        'Set enabled properties of buttons for showing and inspecting simulations

        gfrmGraphicsViewer.pnlSimulationViews.Enabled = (CanvasEventNow And
            glPictureContent = clsPictureTypes.GeostatisticalSimulationMap)
        ' The simulation panel, number box and both step buttons are enabled only for a
        ' geostatistical simulation map with an idle canvas.
        gfrmGraphicsViewer.txtSimulationNumber.Enabled = (CanvasEventNow And
            glPictureContent = clsPictureTypes.GeostatisticalSimulationMap)
        gfrmGraphicsViewer.cmdPreviousSimulation.Enabled = (CanvasEventNow And
            glPictureContent = clsPictureTypes.GeostatisticalSimulationMap)

        ' On simulation 1 there is no earlier simulation, so Previous is turned off after being
        ' enabled above. Example: text "1" disables it.
        If CDbl(gfrmGraphicsViewer.txtSimulationNumber.Text) = 1 Then
            gfrmGraphicsViewer.cmdPreviousSimulation.Enabled = False
        End If

        gfrmGraphicsViewer.cmdNextSimulation.Enabled = (CanvasEventNow And
            glPictureContent = clsPictureTypes.GeostatisticalSimulationMap)

        ' Each level is checked for Nothing before the next property is read.
        If Not gclsStoredModelResults Is Nothing Then

            If Not gclsStoredModelResults.SimulationResults.CurrentSimulationResult Is Nothing Then

                ' On the last simulation Next is turned off. Example: with 10 simulations and text
                ' "10", Next is disabled, while "9" leaves it enabled.
                If CInt(gfrmGraphicsViewer.txtSimulationNumber.Text) = gclsStoredModelResults.SimulationResults.CurrentSimulationResult.NumberOfSimulations Then

                    gfrmGraphicsViewer.cmdNextSimulation.Enabled = False

                End If

            End If

        End If

        ' The step forms are updated after the main form, each with only the state it takes as
        ' arguments.
        gfrmStepsWindow.SetEnabledPropertyForControls(gclsCanvasEvents, gclsDataQueryTools.MediaData)

        ' Receives True when ChemicalID is within the contaminant count.
        gclsStepForms.SetCorrelationModelingParameters.SetEnabledPropertyForControls(
            gclsCanvasEvents, ChemicalID <= gclsDataQueryTools.NumberOfContaminants, gbSADAFileHasHardData, glPictureContent, NumberOfModelLines)

        ' Receives the opposite test from the line above: True when ChemicalID is above the
        ' contaminant count.
        gclsStepForms.ChooseInterpolationScheme.SetEnabledPropertiesForControls(
            gclsCanvasEvents, ChemicalID > gclsDataQueryTools.NumberOfContaminants, gclsDataQueryTools.MediaData)

        ' A missing primary information set is passed on as subtype 0 rather than left unset.
        If gcolInformationSets.PrimaryInformationSet Is Nothing Then
            PrimaryInformationSetDataSubtype = 0
        Else
            PrimaryInformationSetDataSubtype = gcolInformationSets.PrimaryInformationSet.DataSubtype
        End If

        ' Takes the interview, selection state and current MARSSIM sample design besides the
        ' canvas events.
        gclsStepForms.SetEmptyFileExtents.SetEnabledPropertyForControls(gclsCanvasEvents, glPictureContent, gclsInterview,
                                                                  gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsSelectionState, PrimaryInformationSetDataSubtype)

        gclsStepForms.SetGISLayers.SetEnabledPropertiesForControls(gclsCanvasEvents, gcolGISInternals)

        gclsStepForms.SetMARSSIMSamplingParameters.SetEnabledPropertyForControls(gclsCanvasEvents, gbANullPictureIsPresent)

        ' From here on several step forms receive only CanvasEventNow, so they change state only
        ' when a canvas event starts or ends.
        gclsStepForms.SetSearchNeighborHood.SetEnabledValueOfControls(CanvasEventNow, gclsSelectionState)

        gclsStepForms.CrossValidate.SetEnabledPropertiesForControls(CanvasEventNow)


        gclsStepForms.ChooseSampleDesign.SetEnabledPropertiesForControls(gclsCanvasEvents, gbSADAFileHasHardData, glComboIndexToSampleDesignIDMapping)

        gclsStepForms.SetGridSpecs.SetControlsEnabledProperty(CanvasEventNow)

        gclsStepForms.DrawUserDefinedModel.SetEnabledPropertyForControls(CanvasEventNow)

        gclsStepForms.ChooseData.SetEnabledPropertiesForControls(gclsDataQueryTools, gclsCanvasEvents, gbSADAFileHasHardData, ChemicalID)

        gclsStepForms.SetLISAParameters.SetEnablePropertyForControls(CanvasEventNow)

        gclsStepForms.ChooseCostValues.SetEnabledPropertyForControls(CanvasEventNow)

        gclsStepForms.FormatPicture.SetControlEnabledProperty(CanvasEventNow)

        gclsStepForms.SetDecisionCriteria.SetEnabledPropertiesForControls(CanvasEventNow)

        ' Also receives whether the current contaminant is registered for the analysis and the
        ' current media ID.
        gclsStepForms.SetEcologicalFramework.SetEnabledPropertyForControls(CanvasEventNow, gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID), gclsDataQueryTools.MediaData.MediaId)

        SADAConstants = Nothing

    End Sub

End Class
