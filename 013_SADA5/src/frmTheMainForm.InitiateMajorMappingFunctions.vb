' Builds the picture or plot the user requested, shows it in the graphics viewer, and shows a
' progress form during the long steps. A first Select Case on the requested type sets up and shows
' the progress form. The step window then checks the parameters and sets gbGoAhead. When gbGoAhead
' is True, the step form is loaded and further Select Case statements move the progress bars and
' run the matching Develop routine, which fills the result document keyed by that type, before
' MasterGraphControl redraws. glPictureContent, gbReDrawTrueThreeD and the result documents are
' shared global state. Control leaves through one of three exits: success with a log entry,
' missing parameters, or a reported error.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Web

Partial Friend Class frmTheMainForm
    Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' The requested picture type selects every branch below. aclsErrorReport is replaced by a
    ''' fresh report at the start, so whatever the caller passed in is dropped, and the caller reads
    ''' this call's outcome back through the ByRef parameter. alPreviousPictureContent is written,
    ''' not read, on entry: it receives the picture that was current before this call, so that
    ''' branches which open a separate window or fail late can put it back. asTempLogFile is used
    ''' only by the log step on the normal exit.
    ''' </summary>
    Public Sub InitiateMajorMappingFunctions(ByRef alRequestedPictureContent As Integer, ByRef aclsErrorReport As clsErrorReport, _
                                             ByRef asTempLogFile As String, ByRef alPreviousPictureContent As Integer)

        ' Working copy of the requested type. The step check receives this copy and most result
        ' document lookups below use it, while the Select Case statements test
        ' alRequestedPictureContent itself.
        Dim lLocalPictureContent As Integer

        ' Starts False. The same variable is handed to the step form loader and then to many of
        ' the Develop routines, so whatever one of them leaves in it is what the next call sees
        ' during this request.
        Dim iDrawGrid As Boolean
        ' Nothing in this method assigns it, so the correlation plot routine is given its default
        ' of False.
        Dim blogtransformed As Boolean
        ' Filled by the vertical profile routine. If it comes back False, that branch turns the
        ' result into a general error with the text "No vertical profiles available."
        Dim lLayersFound As Boolean
        ' Created on every call, including picture types whose first Select Case neither sets it
        ' up nor shows it. Each exit hides and disposes it, except after the rose error, which
        ' disposes it before the jump.
        Dim noticeBegin As New frmAdvancedProgress ' used to draw attention that it is time to wait for a long process to finish
        ' Runs before the step check and before any branch is chosen, so it happens on every exit
        ' path, including requests that end with a placeholder picture.
        RemoveReadyPicture(gfrmGraphicsViewer)
        Dim lclsSADAConstants As New clsSADAConstants
        ' A new report is made for each call and its location is set to this method's name. That
        ' name appears in the placeholder text on both failure exits unless a routine that
        ' receives the report overwrites it.
        aclsErrorReport = New clsErrorReport
        aclsErrorReport.ErrorLocation = "InitiateMajorMappingFunctions"

#Region " preliminary "
        ' Result documents are looked up by the picture type turned into a string; if a type's
        ' value were 12, its key would be "12". The document for the requested type gets its basic
        ' properties and the contaminant names before any computation fills it.
        SetResultDocumentationBasicProperties(gcolResultDocuments.Item(CStr(alRequestedPictureContent)), gclsDataQueryTools.ContaminantNames)
        ' The viewer is made visible here, before the step check, so it is open even when the
        ' request is later rejected or fails.
        If Not gfrmGraphicsViewer.Visible Then
            gfrmGraphicsViewer.Show()
        End If
        ' A placeholder picture left by an earlier failed or rejected request is cleared. The flag
        ' is then reset and later passed to SetupANullPicture on both failure exits, so it can
        ' record a new placeholder.
        If gbANullPictureIsPresent Then
            ClearANullPicture(gfrmGraphicsViewer)
        End If
        gbANullPictureIsPresent = False
        ' The add-to-report button flag is cleared at the start of every request, and nothing in
        ' this method sets it back.
        mbEnableTheAddToReportButton = False

        lLocalPictureContent = alRequestedPictureContent
        ' Records the picture that was current before this request. The scan plot and vertical
        ' profile branches, and the branches that assign glPictureContent before their error test,
        ' copy this value back into glPictureContent.
        alPreviousPictureContent = glPictureContent
        ' The temporary log named by the result documents collection is removed at the start. The
        ' normal exit later writes through FillInTheLog to the path the caller passed in; this
        ' method does not compare the two references.
        Call KillTheLogFile(gcolResultDocuments.TemporaryLogFile)
        'temp log files are used to receive all calculations as they are performed so they can be reviewed later
#End Region 'preliminary

        With lclsSADAConstants.PictureTypes

#Region " draw the notice begin "
        ' Picks the progress form layout for the requested type. Each form shown here starts its
        ' first bar at "Checking information..." with the numbers 0, 3, 1, and the loading stage
        ' later resends that bar with 0, 3, 3. Types with an empty case or no case leave the form
        ' created but not shown.
        Select Case alRequestedPictureContent
            Case Is = clsPictureTypes.EmptyPlotMap
                'not used
            Case Is = clsPictureTypes.CoreHoleScanPlot, clsPictureTypes.OrdinaryCorrelationPlot, clsPictureTypes.RoseVariographyDiagram
                ' Scan plots, correlograms and rose diagrams use the x-y plot layout. Their form
                ' title is "Working....", while every other layout uses "Working".
                Call SetupAdvancedProgressFormForXYPlots(noticeBegin)
                noticeBegin.ShowTheForm(gfrmTheMainForm, "Working....")
                noticeBegin.SetFirstBarInformation(True, "Checking information...", 0, 3, 1, False, False, False, False)
            Case Is = clsPictureTypes.SumOfFractions, clsPictureTypes.StoredModelPlot, clsPictureTypes.PointRiskMap, clsPictureTypes.ScreenByAnalysis, clsPictureTypes.ScreenByConcentration, clsPictureTypes.PointDoseMap, clsPictureTypes.MARSSIMDataComboPlot, clsPictureTypes.UserDefinedModelPlot, clsPictureTypes.MapMath, clsPictureTypes.RatioMap
                ' Sum of fractions, stored and user-defined models, point risk and dose, both
                ' screens, the MARSSIM combo, map math and ratio maps share the data plot layout.
                Call SetupAdvancedProgressFormForDataPlots(noticeBegin)
                noticeBegin.ShowTheForm(gfrmTheMainForm, "Working")
                noticeBegin.SetFirstBarInformation(True, "Checking information...", 0, 3, 1, False, False, False, False)
            Case Is = clsPictureTypes.DataPlot
                ' Data plots show the progress form only above 1000 points in the primary set. The
                ' same test on the same count guards each later progress update for this type, so
                ' changing the threshold here means changing it in every one of those places, or
                ' the messages stop matching whether the form is on screen.
                If gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData > 1000 Then
                    Call SetupAdvancedProgressFormForDataPlots(noticeBegin)
                    noticeBegin.ShowTheForm(gfrmTheMainForm, "Working")
                    noticeBegin.SetFirstBarInformation(True, "Checking information...", 0, 3, 1, False, False, False, False)
                End If
            Case Is = clsPictureTypes.EstimationMap, clsPictureTypes.ProbabilityMap, clsPictureTypes.RemedialMap, clsPictureTypes.CostBenefitPlot, clsPictureTypes.NewSampleMap, clsPictureTypes.VarianceMap, clsPictureTypes.ContouredRiskMap, clsPictureTypes.BayesianBasedProbabilityMap, clsPictureTypes.DoseMap, clsPictureTypes.CrossValidationMap
                ' The ten model-based map types listed in this case share the spatial model
                ' layout. Their Develop routines receive the progress form, and most of these
                ' branches send no "Done" to the second bar themselves.
                Call SetupAdvancedProgressFormForStandardSpatialModel(noticeBegin)
                noticeBegin.ShowTheForm(gfrmTheMainForm, "Working")
                noticeBegin.SetFirstBarInformation(True, "Checking information...", 0, 3, 1, False, False, False, False)
            Case Is = clsPictureTypes.GridMap, clsPictureTypes.ElevationMap, clsPictureTypes.LISAMap, clsPictureTypes.SoftAreaOfConcernMap, clsPictureTypes.SoftCostBenefitMap, clsPictureTypes.PlotResultsGallery, clsPictureTypes.AnalyteAndCoAnalytePlot, clsPictureTypes.SmoothedDataPlot, clsPictureTypes.MultipleVerticalProfilePlot
                ' Grid, elevation, LISA, soft area and soft cost maps, the gallery, the analyte
                ' profile, smoothed data and vertical profiles use the easy plot layout. For the
                ' smoothed data plot this form is shown whatever the data size.
                Call SetupAdvancedProgressFormForEasyPlots(noticeBegin)
                noticeBegin.ShowTheForm(gfrmTheMainForm, "Working")
                noticeBegin.SetFirstBarInformation(True, "Checking information...", 0, 3, 1, False, False, False, False)
            Case Is = clsPictureTypes.GeostatisticalSimulationMap
                ' Simulation pictures get their own layout; the post-processing path later in this
                ' method uses the same form.
                Call SetupAdvancedProgressFormForSpatialSimulation(noticeBegin)
                noticeBegin.ShowTheForm(gfrmTheMainForm, "Working")
                noticeBegin.SetFirstBarInformation(True, "Checking information...", 0, 3, 1, False, False, False, False)
            ' The seven empty slot types get no progress setup here. Their form stays hidden,
            ' although the drawing stage still sends bar updates to it.
            Case Is = clsPictureTypes.EmptyPictureTypeSlotT
                ' uncertainty and Monte Carlo map
            Case Is = clsPictureTypes.EmptyPictureTypeSlotU
                ' notice. This has to be the same as below
            Case Is = clsPictureTypes.EmptyPictureTypeSlotV
                ' bootstrap mean risk
            Case Is = clsPictureTypes.EmptyPictureTypeSlotW
                ' bootstrap mean dose
            Case Is = clsPictureTypes.EmptyPictureTypeSlotX
                ' Uncertainty map for categories of Risk
            Case Is = clsPictureTypes.EmptyPictureTypeSlotY
                ' Uncertainty map for categories of Dose
            Case clsPictureTypes.EmptyPictureTypeSlotZ
                ' areas to consider map
        End Select
#End Region 'draw the notice begin

#Region " Check for the existence this kind of output if we select a file "
        ' for an asc or qas file type
        Call gfrmStepsWindow.CheckStepFormParameters(lLocalPictureContent, gclsStepForms, _
        gclsSiteBoundaries, gbThreeDimensional, gbAutoFitVariogramValues, _
        gclsDataQueryTools.mediadata, ChemicalID, gclsDataQueryTools.NumberOfContaminants, _
        gcolLayerDesigns, glComboIndexToInterpolationMethodArray, _
        gclsStoredModelResults, glCorrelationModelStructureIDIndex, glCutoffCounter, gclsAnalysisTypes, _
        gclsDataQueryTools.SADAFile, gclsSelectionState, _
        gclsResult, _
        gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, _
         gcolVariographySets, gbUseOnlySelectedDataForInterpolation, _
        gsLayerDesignComboBoxToClassArray, gbGoAhead, glComboIndexToStoredResultChemicalID, _
        gcolInformationSets.PrimaryInformationSet, _
        gcolGeospatialParameters.Item(CStr(ChemicalID)), _
        gclsDataQueryTools.ContaminantNames, _
        gcolGeospatialParameters, _
        gcolInformationSets.PrimaryInformationSet.DataSubtype, _
        gcolInformationSets, _
        gclsPictureProperties)

#End Region 'Check for the existence this kind of output if we select a file

#Region " do the mapping or graphing task "
        ' gbGoAhead is among the arguments of the step check above and is the only gate for the
        ' work below. When it is False, no picture is built, yet control falls through to the
        ' normal exit: the status bar reads "Ready.", the result documentation shows
        ' glPictureContent, which is still the previous picture, and the log is filled with a
        ' NoErrors report.
        If gbGoAhead Then
            ' Judgmental point entry on the canvas is switched off for every accepted request.
            ' Only the branch for a new judgmental sample design switches it back on.
            gclsCanvasEvents.AddingJudgmentalPoints = False
            ' Moves the progress form from checking to loading. The first bar is resent as
            ' "Checking done." with 0, 3, 3, and the second bar starts "Loading information..."
            ' with 0, 3, 2. Data plots do this only above 1000 points, and the empty plot map and
            ' the empty slots skip it.
            Select Case alRequestedPictureContent
                Case Is = clsPictureTypes.EmptyPlotMap
                    'not used
                Case Is = clsPictureTypes.DataPlot
                    If gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData > 1000 Then
                        noticeBegin.SetFirstBarInformation(True, "Checking done.", 0, 3, 3, False, False, False, False)
                        noticeBegin.SetSecondBarInformation(True, "Loading information...", 0, 3, 2, False, False, False, False)
                    End If
                Case Is = clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
                    ' not used
                Case Else
                    noticeBegin.SetFirstBarInformation(True, "Checking done.", 0, 3, 3, False, False, False, False)
                    noticeBegin.SetSecondBarInformation(True, "Loading information...", 0, 3, 2, False, False, False, False)
            End Select
            ' Loads the step form from the current global settings before any Develop routine
            ' runs. It receives glPictureContent, which at this point still holds the previous
            ' picture, and iDrawGrid, the same variable the Develop routines receive afterwards.
            Call gfrmStepsWindow.LoadTheForm(gclsDataQueryTools, gclsCrossValidationInformation, _
                                             gcolLayerDesigns.CurrentLayerDesign.Layers, gclsSelectionState, _
               glPictureContent, gclsSignTestParameters, gclsWilcoxonRankSumTestParameters, gcolLayerDesigns, _
               gclsStepForms, gbShowOnlyIncludedPolygons, gclsSiteBoundaries, ChemicalID, _
               gcolVariographySets, gclsPhotoToolProperties, _
               gclsCrossValidationInformation, _
               gcolGeospatialParameters, gclsActiveGridDefinition, gclsEditableGridDefinition, _
               gclsNewSampleDesignParameters, gclsRemedialDesign, gclsEcologicalRiskParameters, _
               gdEcologicalDoseCriteria(ChemicalID), _
               gclsDataQueryTools.LogTransformed(ChemicalID), gbUseOnlySelectedDataForInterpolation, _
              gbAnalysisBasedDecisionFramework, gclsDataQueryTools.ContaminantNames(ChemicalID), _
               glCutoffCounter, gclsStoredModelResults, _
               gclsRiskParameters, ghRiskScenarios, glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, gdRiskMultiplier, _
             gclsAnalysisTypes, gclsResult, iDrawGrid, glCorrelationModelStructureIDIndex, gclsDataQueryTools.MediaType, _
               gclsElevationGridSpecs, _
               glComboIndexToStoredResultChemicalID, gclsDataQueryTools.ContaminantNames, _
               gclsPictureProperties)

#Region " Map the selected picture content "
            ' Closes the loading stage. The second bar is sent "Loading done" with 0, 3, 3 and is
            ' then reused for "Processing..." with 0, 2, 1, so one bar shows both stages. Data
            ' plots keep their 1000-point gate, and the empty plot map and the empty slots skip
            ' this.
            Select Case alRequestedPictureContent
                Case Is = clsPictureTypes.EmptyPlotMap
                    ' not used                                  '  Site Info
                Case Is = clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
                    ' not used
                Case Else
                    If alRequestedPictureContent = clsPictureTypes.DataPlot Then
                        If gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData > 1000 Then
                            noticeBegin.SetSecondBarInformation(True, "Loading done", 0, 3, 3, False, False, False, False)
                            noticeBegin.SetSecondBarInformation(True, "Processing...", 0, 2, 1, False, False, False, False)
                        End If
                    Else
                        noticeBegin.SetSecondBarInformation(True, "Loading done", 0, 3, 3, False, False, False, False)
                        noticeBegin.SetSecondBarInformation(True, "Processing...", 0, 2, 1, False, False, False, False)
                    End If
            End Select
            ' Builds and draws the requested picture. Most branches follow one order: run the
            ' Develop routine with the requested type's result document, jump to lbl_ErrorHandler
            ' if ErrorID is not zero, set glPictureContent and gbReDrawTrueThreeD, show
            ' "Drawing..." on the fifth bar, then call MasterGraphControl with the viewer's
            ' picture box, bitmaps, graphics objects and legend.
            Select Case alRequestedPictureContent

                Case Is = clsPictureTypes.RoseVariographyDiagram                                        '  Rose Diagram
                    ' The variography set is found by the primary and secondary chemical IDs
                    ' chosen on the correlation step, with an empty third key, and then by
                    ' glCutoffCounter. The same lookup is written out again to hand the set to
                    ' DevelopRoseDiagram.
                    With gcolVariographySets.Item(gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "").Item(glCutoffCounter)
                        ' A rose is drawn if the major or the minor direction is parameterized, or
                        ' if the current rose parameter set is a stored result. If none of the
                        ' three holds, the branch takes the no-parameter exit, which shows a
                        ' placeholder picture with ErrorID 0.
                        If (.Major.Parameterized = True) Or (.Minor.Parameterized = True) Or (gcolRoseParameters.CurrentRoseParameterSet.StoredResult = True) Then
                            Call DevelopRoseDiagram(gcolRoseParameters.CurrentRoseParameterSet, gclsDataQueryTools, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                                                    gcolVariographySets.Item(gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "").Item(glCutoffCounter), _
                                                    gdRoseValues, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, _
                                                    gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, iDrawGrid, aclsErrorReport, gbUseOnlySelectedDataForInterpolation, _
                                                   glCutoffCounter, gbShowZeroPairedPoints, gbShowZeroValuedPoints, noticeBegin, gcolInformationSets.PrimaryInformationSet, _
                                                   gclsStoredModelResults, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                            ' Tested straight after the rose routine, before any global picture
                            ' state changes, so glPictureContent still names the previous picture
                            ' on this failure path.
                            If aclsErrorReport.ErrorID <> 0 Then
                                noticeBegin.Hide()
                                noticeBegin.Dispose()
                                noticeBegin = Nothing
                                GoTo lbl_ErrorHandler
                            End If
                            ' gbReDrawTrueThreeD is set True by the contoured and plotted branches
                            ' and False by the point, cost and separate-window branches.
                            gbReDrawTrueThreeD = True
                            glPictureContent = lLocalPictureContent
                            ' The layer box lists this rose's dip layers, first one chosen, without drawing yet.
                            gclsEventSupression.ControlledLoadOfSADAInterface = True
                            Call PopulateTheRoseLayerComboBox(gcolRoseParameters.CurrentRoseParameterSet)
                            gclsEventSupression.ControlledLoadOfSADAInterface = False

                            '1 dimension is max, min, mean
                            '2nd dimension is x,y,count
                            '3rd dimension is chemicalid
                            '4th dimension is each bin
                            noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                            ' Draws the rose after the layer combo box has been filled. Every
                            ' MasterGraphControl call in this method ends with the same Nothing,
                            ' status bar and False arguments.
                            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, _
                                                       gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, _
                                                       gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
                        Else
                            GoTo lbl_ExitForNoParameterNoError
                        End If
                    End With

                Case Is = clsPictureTypes.OrdinaryCorrelationPlot                                         '  Correlogram
                    With gcolVariographySets.Item(gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "").Item(glCutoffCounter)
                        ' The correlogram is less strict than the rose. Besides a parameterized
                        ' major or minor direction, auto-fitting being on or the set being marked
                        ' complete is enough. Otherwise it takes the no-parameter exit; this
                        ' branch and the rose branch are the only two places that jump there.
                        If (.Major.Parameterized = True) Or (.Minor.Parameterized = True) Or (gbAutoFitVariogramValues = True) Or (.IsComplete = True) Then

                            ' Receives blogtransformed as False, together with the global auto-fit
                            ' switches that decide whether the model is fitted during the plot.
                            Call DevelopCorrelationPlot(gclsDataQueryTools, StatusBar1, blogtransformed, _
                                               gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                                              glCutoffCounter, _
                                             gcolVariographySets.Item(gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "").Item(glCutoffCounter), _
                                             gbShowZeroPairedPoints, gbShowZeroValuedPoints, _
                                                         gbAutoFitVariogramValues, gbAutoFitBoth, gbAutoFitModels, _
                                                         iDrawGrid, aclsErrorReport, gcolInformationSets.PrimaryInformationSet, noticeBegin, gclsStoredModelResults, _
                                                         gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                        Else
                            GoTo lbl_ExitForNoParameterNoError
                        End If
                        ' The error test sits after the If block, so it only matters when the plot
                        ' routine ran; the no-parameter jump leaves before reaching it.
                        If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                        gbReDrawTrueThreeD = True

                        ' need to have this here since we are doing related parallel results
                        ' if at least one is filled in, then we have at least some of the data to do all (?)
                        ' so go ahead and set it to all filled in.
                        If gbAutoFitVariogramValues Then gclsStepForms.SetCorrelationModelingParameters.TheMainFormRequestsReloadOfCorrelationModelParameters()

                        glPictureContent = lLocalPictureContent
                        ' 1 dimension is max, min, mean
                        ' 2nd dimension is x,y,count
                        ' 3rd dimension is chemicalid
                        ' 4th dimension is each bin

                        noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                           gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
                    End With
                ' In this pass the empty plot map does real work. There is no Develop routine and
                ' no error test: the site boundaries, the current layers and the GIS content are
                ' added to its result document, and then it is drawn. No progress form was set up
                ' for this type, and no bar is updated here.
                Case Is = clsPictureTypes.EmptyPlotMap
                    ' not used                                  '  Site Info
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = True

                    gcolResultDocuments.Item(CStr(lLocalPictureContent)).AddSiteBoundaries(gclsSiteBoundaries)
                    gcolResultDocuments.Item(CStr(lLocalPictureContent)).AddVerticalLayers(gcolLayerDesigns.CurrentLayerDesign.Layers)
                    gcolResultDocuments.Item(CStr(lLocalPictureContent)).AddGISInformation(gcolGISInternals)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                ' The contaminant arrays passed here are sized by the number of contaminants for
                ' the current media ID. The "Done" update comes before the error test, so the bar
                ' reads done even when the routine reported a failure.
                Case Is = clsPictureTypes.SumOfFractions                                         '  Sum of Fractions
                    Call DevelopSumOfFractionsMap(ChemicalID, gbThreeDimensional, _
                    gcolLayerDesigns.CurrentLayerDesign.Layers, gclsDataQueryTools.ContaminantNames, _
                    gcolGeospatialParameters(CStr(ChemicalID)), gclsRemedialDesign, gclsEcologicalRiskParameters, gclsAnalysisTypes, _
                    gclsRiskParameters, gclsDataQueryTools.MediaData, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), _
                    gclsDataQueryTools.MediaTypeContaminantArray, glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, gclsDataQueryTools.ContaminantIsIncluded, _
                    gclsDataQueryTools.ContaminantNames(ChemicalID), gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, aclsErrorReport, mclsSADAConstants, _
                    gclsDataQueryTools, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                    gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.RatioMap                                        '  Data Ratios
                    ' The ratio map follows the same order as sum of fractions. It receives
                    ' mclsSADAConstants, the form-level constants object, rather than the local
                    ' one made at the top of this method.
                    Call DevelopDataRatioMap(gclsDataQueryTools, ChemicalID, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                    gclsDataQueryTools.ContaminantNames, gcolGeospatialParameters(CStr(ChemicalID)), _
                    gclsRemedialDesign, gclsEcologicalRiskParameters, gclsAnalysisTypes, _
                    gclsRiskParameters, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)), _
                    gclsDataQueryTools.ContaminantNames(ChemicalID), glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, mclsSADAConstants)
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                    gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                ' Both screening types share one routine and differ only in the result document
                ' passed, which is the document of whichever of the two types was requested.
                Case Is = clsPictureTypes.ScreenByAnalysis, clsPictureTypes.ScreenByConcentration                                    '  Dry Run/Data Screen, Dry Run/Data Screen with Check Points
                    Call DevelopDataScreenMap(gclsDataQueryTools, ChemicalID, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                        gclsDataQueryTools.ContaminantNames, gcolGeospatialParameters(CStr(ChemicalID)), _
                        gclsRemedialDesign, gclsEcologicalRiskParameters, gclsAnalysisTypes, _
                        gclsRiskParameters, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)), _
                        gclsDataQueryTools.ContaminantNames(ChemicalID), glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis)
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = True
                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                     gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.PointRiskMap                                        '  Total Risk
                    ' Total point risk receives the whole LogTransformed collection and all
                    ' geospatial parameters, not the entries for ChemicalID that the
                    ' single-contaminant maps take.
                    Call DevelopTotalPointRiskMap(gclsDataQueryTools, ChemicalID, _
                    gclsDataQueryTools.ContaminantNames, gclsAnalysisTypes, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), _
                    gclsDataQueryTools.LogTransformed, gclsDataQueryTools.MediaTypeContaminantArray, _
                    glAnalysisIndexes, gclsDataQueryTools.ContaminantIsIncluded, _
                    gbContaminantIsRegisteredForCurrentAnalysis, gbThreeDimensional, gclsRiskParameters, _
                    gclsDataQueryTools.ContaminantNames(ChemicalID), gclsEcologicalRiskParameters, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                    gcolGeospatialParameters, iDrawGrid, aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = False 'it is over discrete points, not a contoured surface

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.PointDoseMap                                        '  Point Dose/Risk
                    ' The point dose map uses gsBenchmarkChoice and gdBenchmarkValue. For
                    ' ecological analyses the remedial branch overwrites gdBenchmarkValue, so a
                    ' point dose map drawn after a remedial map sees that new value.
                    Call DevelopPointDoseMap(gclsDataQueryTools, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                        gclsDataQueryTools.ContaminantNames(ChemicalID), gsBenchmarkChoice, gdBenchmarkValue, gclsEcologicalRiskParameters, iDrawGrid, _
                        aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = False 'it is over discrete points, not a contoured surface

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.ContouredRiskMap                                        '  Total Area of Risk
                    ' The contoured risk routine receives the progress form, the status bar and
                    ' the layer design collection. This branch sends no "Done" to the second bar
                    ' before its error test.
                    Call DevelopContouredRiskMap(gclsStoredModelResults, gclsDataQueryTools, gclsAnalysisTypes, gclsRiskParameters, ChemicalID, _
                    gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), gclsDataQueryTools.MediaTypeContaminantArray, glAnalysisIndexes, _
                    gbContaminantIsRegisteredForCurrentAnalysis, gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.ContaminantNames, gbUseOnlySelectedDataForInterpolation, _
                    gcolGeospatialParameters, gcolVariographySets, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsDataQueryTools.LogTransformed, gclsEcologicalRiskParameters, gfrmTheMainForm.StatusBar1, _
                    iDrawGrid, aclsErrorReport, noticeBegin, gcolInformationSets.PrimaryInformationSet, gcolLayerDesigns, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = True
                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                        gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.DoseMap                                        '  Ecological Action Levels
                    ' The ecological dose map uses the stored model results and the variography
                    ' sets, with LogTransformed and the geospatial parameters taken for ChemicalID
                    ' only.
                    Call DevelopContouredEcologicalDoseMap(gclsStoredModelResults, gclsDataQueryTools, _
                        gclsDataQueryTools.ContaminantNames(ChemicalID), gbUseOnlySelectedDataForInterpolation, gcolGeospatialParameters(CStr(ChemicalID)), _
                        gcolVariographySets, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsDataQueryTools.LogTransformed(ChemicalID), _
                        gclsEcologicalRiskParameters, gfrmTheMainForm.StatusBar1, iDrawGrid, aclsErrorReport, _
                        ChemicalID, noticeBegin, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = True
                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.VarianceMap                                        '  Variance Map
                    ' The variance map takes the same kind of inputs as the estimation map, but
                    ' this branch sets gbReDrawTrueThreeD before glPictureContent; the two
                    ' assignments do not depend on each other.
                    Call DevelopVarianceMap(gclsStoredModelResults, gclsDataQueryTools, _
                        gfrmTheMainForm.StatusBar1, gbUseOnlySelectedDataForInterpolation, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters(CStr(ChemicalID)), _
                        gcolVariographySets, gclsDataQueryTools.LogTransformed(ChemicalID), iDrawGrid, aclsErrorReport, ChemicalID, noticeBegin, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    gbReDrawTrueThreeD = True
                    glPictureContent = lLocalPictureContent
                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.GridMap                                         '  Grid Map
                    ' Here glPictureContent is set from the GridMap constant rather than the local
                    ' copy. The sample design, data plot, smoothed, user model, map math, stored
                    ' model, cross-validation and MARSSIM combo branches do the same with their
                    ' own constants.
                    Call DevelopGridMap(gclsDataQueryTools, gfrmTheMainForm.StatusBar1, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters(CStr(ChemicalID)), iDrawGrid, aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = clsPictureTypes.GridMap
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.GeostatisticalSimulationMap                                        '  Spatial Simulation
                    ' Post-processing runs only while the interview is on the post-process step
                    ' and a simulation result is already current. Otherwise a new simulation set
                    ' is produced for ChemicalID, using the variography set keyed by ChemicalID
                    ' twice with an empty third key.
                    If gclsSelectionState.CurrentStep = clsInterviewSteps.PostProcessGeostatisticalSimulations AndAlso Not gclsStoredModelResults.SimulationResults.CurrentSimulationResult Is Nothing Then
                        ' Post process results: the realizations on show become their contiguous regions above the
                        ' decision criteria (1, or 2 where a region is larger than the volume the step gives).
                        Dim lclsPostSummary As clsPostProcessingResultClass = Nothing
                        ' The include block of the requested result document marks the blocks to
                        ' use. The maximum contiguous volume comes from the current contaminant's
                        ' geospatial parameters, and the summary object is returned through
                        ' lclsPostSummary.
                        Call PostProcessSimulationResultsForContinguousAreas(gclsDataQueryTools, gclsRemedialDesign, gclsRiskParameters, ChemicalID, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.ContaminantIsIncluded, gbContaminantIsRegisteredForCurrentAnalysis, glAnalysisIndexes, gclsDataQueryTools.ContaminantNames, gclsAnalysisTypes, gclsEcologicalRiskParameters, aclsErrorReport, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolResultDocuments.Item(CStr(lLocalPictureContent)).MapResult.IncludeBlock, gclsStoredModelResults.SimulationResults, gcolLayerDesigns, gcolGeospatialParameters(CStr(ChemicalID)).MaximumContiguousVolume, noticeBegin, lclsPostSummary, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                        If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                        ' After post-processing, the current result is switched to the set named
                        ' "TemporarySimulation". The reset to realization 1 below and the redraw
                        ' therefore act on that set.
                        gclsStoredModelResults.SimulationResults.SetCurrentSimulationResults("TemporarySimulation")
                        With lclsPostSummary
                            ' Reports the summary's counts, for example "7 of 20 realizations
                            ' exceed the decision criteria (...)" followed by the probability the
                            ' summary returns. The second sentence gives how many realizations
                            ' have a contiguous region larger than the permitted volume, with that
                            ' probability.
                            MsgBox(.NumOfSimWithExceedances & " of " & .NumberOfSimulations & " realizations exceed the decision criteria (" & .DecisionCriteria & "): probability " & .ProbabilityOfExceeding() & ". " & .NumOfSimWithExceedVolsTooLarge & " have a contiguous region larger than " & .MaximumPermittedVolumeForExceedence & ": probability " & .ProbabilityOfExceedingWithVolumesThatAreTooLarge() & ".")
                        End With
                    Else
                    Call DevelopSimulationMaps(gclsDataQueryTools, gbUseOnlySelectedDataForInterpolation, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters(CStr(ChemicalID)), gcolVariographySets.Item(ChemicalID, ChemicalID, ""), gclsDataQueryTools.LogTransformed(ChemicalID), iDrawGrid, aclsErrorReport, noticeBegin, ChemicalID, gcolLayerDesigns, gclsStoredModelResults, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                    End If

                    ' On the post-process path this repeats the earlier test; on the new
                    ' simulation path it is the only test.
                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    gbReDrawTrueThreeD = True
                    glPictureContent = lLocalPictureContent
                    ' After a new simulation run, the viewer and its number box (< and > count from it) start at realization 1.
                    gclsStoredModelResults.SimulationResults.CurrentSimulationResult.CurrentSimulationNumber = 1
                    gfrmGraphicsViewer.txtSimulationNumber.Text = "1"
                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.BayesianBasedProbabilityMap                                        '  Probability Map
                    ' The updated prior map receives the primary information set and
                    ' mclsSADAConstants but not iDrawGrid, unlike the other model-based maps.
                    Call DevelopUpdatedPriorInformationMap(gclsDataQueryTools, gcolInformationSets.PrimaryInformationSet, _
                        gbUseOnlySelectedDataForInterpolation, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters(CStr(ChemicalID)), gcolVariographySets, _
                        aclsErrorReport, ChemicalID, noticeBegin, mclsSADAConstants, _
                        gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    gbReDrawTrueThreeD = True
                    glPictureContent = lLocalPictureContent
                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.EstimationMap                                         '  Estimation Map
                    ' The estimation map uses the stored model results, the selected-data switch
                    ' and the variography sets for the current contaminant.
                    Call DevelopEstimationMap(gclsStoredModelResults, gclsDataQueryTools, _
                        gbUseOnlySelectedDataForInterpolation, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                        gcolGeospatialParameters(CStr(ChemicalID)), gcolVariographySets, gclsDataQueryTools.LogTransformed(ChemicalID), _
                        iDrawGrid, aclsErrorReport, ChemicalID, noticeBegin, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    gbReDrawTrueThreeD = True
                    glPictureContent = lLocalPictureContent

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.ProbabilityMap                                         '  Probability Map (formerly)
                    ' The probability map receives the remedial design and the MARSSIM design as
                    ' well as the model inputs, and it updates the progress form through the
                    ' reference it is given.
                    Call DevelopProbabilityMap(gclsStoredModelResults, gclsDataQueryTools, gclsAnalysisTypes, gclsDataQueryTools.ContaminantNames, _
                        gclsRiskParameters, gclsEcologicalRiskParameters, _
                        ChemicalID, gclsRemedialDesign, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), _
                        gbThreeDimensional, gclsDataQueryTools.MediaTypeContaminantArray, _
                        glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, gclsDataQueryTools.ContaminantIsIncluded, _
                        gbUseOnlySelectedDataForInterpolation, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsDataQueryTools.LogTransformed(ChemicalID), gcolVariographySets, _
                        gcolGeospatialParameters(CStr(ChemicalID)), _
                        gfrmTheMainForm.StatusBar1, iDrawGrid, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, aclsErrorReport, noticeBegin, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    gbReDrawTrueThreeD = True

                    glPictureContent = lLocalPictureContent
                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.RemedialMap                                        '  Action Levels (point by point) Map
                    ' The remedial map resends the first bar as "Loading information (done)" with
                    ' 0, 3, 3 before its computation. The routine also receives the progress form
                    ' and the colour preferences.
                    noticeBegin.SetFirstBarInformation(True, "Loading information (done)", 0, 3, 3, False, False, False, False)
                    Call DevelopRemedialMap(gclsStoredModelResults, gclsDataQueryTools, gclsAnalysisTypes, gclsDataQueryTools.ContaminantNames, _
                        gclsRiskParameters, gclsEcologicalRiskParameters, ChemicalID, gclsRemedialDesign, gbThreeDimensional, glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, _
                        gbUseOnlySelectedDataForInterpolation, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsDataQueryTools.LogTransformed, _
                        gcolVariographySets, gcolGeospatialParameters, gfrmTheMainForm.StatusBar1, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, _
                        aclsErrorReport, noticeBegin, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)), gclsColorPreferencesForVariousItems)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    ' For an ecological analysis, the single decision goal becomes the benchmark
                    ' value that the point dose map reads on a later request.
                    If gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
                        gdBenchmarkValue = gclsRemedialDesign.TheSingleDecisionGoal  'point value
                    End If

                    ' A result with zero blocks to remove is reported in a message box, but it is
                    ' still drawn and logged as a success.
                    If gclsRemedialDesign.TotalNumberOfBlocksToRemove = 0 Then
                        MsgBox("No area would require remediation under the specified circumstances.")
                    End If
                    gbReDrawTrueThreeD = True

                    glPictureContent = lLocalPictureContent
                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.CostBenefitPlot, clsPictureTypes.SoftCostBenefitMap                                    '  Cost-Effectiveness/Analyses Map, Sampling-Related Costs Map
                    ' Cost-benefit and sampling cost maps share this routine. The include block
                    ' passed comes from the result document of glPictureContent, which here still
                    ' names the picture shown before this request, while the output goes to the
                    ' requested type's document. The blocks used therefore depend on which picture
                    ' was current.
                    Call DevelopCostEffectivenessMap(gclsStoredModelResults, gclsDataQueryTools, gclsAnalysisTypes, gclsRiskParameters, gclsRemedialDesign, gclsEcologicalRiskParameters, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), _
                    gclsDataQueryTools.MediaTypeContaminantArray, glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, gclsDataQueryTools.NumberOfContaminants, _
                    ChemicalID, gclsDataQueryTools.ContaminantNames(ChemicalID), _
                    gbThreeDimensional, gcolGeospatialParameters, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, _
                    gcolLayerDesigns.CurrentLayerDesign.Layers, gbUseOnlySelectedDataForInterpolation, gcolVariographySets, gclsDataQueryTools.LogTransformed, _
                    gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.ContaminantIsIncluded, gfrmTheMainForm.StatusBar1, iDrawGrid, _
                    gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, aclsErrorReport, noticeBegin, _
                    gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    gbReDrawTrueThreeD = False

                    glPictureContent = lLocalPictureContent
                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.NewSampleMap                                        '  Sample Design Map
                    ' The success count is zeroed before the sample design routine, which receives
                    ' it together with the easting, northing, depth and core ID arrays from the
                    ' same parameters object.
                    gclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples = 0
                    Call DevelopNewSampleMap(gclsStoredModelResults, gclsDataQueryTools, gbSADAFileHasHardData, gclsNewSampleDesignParameters, gcolGeospatialParameters, gclsRiskParameters, gcolVariographySets, gclsRemedialDesign, ChemicalID, gclsSiteBoundaries, gbThreeDimensional, gbUseOnlySelectedDataForInterpolation, gbContaminantIsRegisteredForCurrentAnalysis, glAnalysisIndexes, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.LogTransformed, _
                                             gclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples, gclsNewSampleDesignParameters.NewSampleEasting, gclsNewSampleDesignParameters.NewSampleNorthing, gclsNewSampleDesignParameters.NewSampleDepth, _
                                             gclsNewSampleDesignParameters.CoreID, gclsAnalysisTypes, gclsEcologicalRiskParameters, _
                                             gfrmTheMainForm.StatusBar1, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, aclsErrorReport, gcolhtmlreports.CurrentHtmlReport(), _
                                             noticeBegin, mclsSADAConstants, gclsDataQueryTools.DataSubTypes(ChemicalID) = clsDataSubTypes.StoredModel, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)), gclsColorPreferencesForVariousItems)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = clsPictureTypes.NewSampleMap
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                    ' A MARSSIM grid design that is not locked leads to an offer to name it. The
                    ' naming form reports back through nameIsSet and sName.
                    If gclsNewSampleDesignParameters.NewSampleDesignID = clsSampleDesigns.MarssimGridSampleDesign Then

                        Dim lReturn As Integer, sName As String
                        Dim nameIsSet As Boolean
                        If Not gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
                            lReturn = MsgBox("Would you like to name this design?", MsgBoxStyle.YesNo)
                            If lReturn = vbYes Then
                                Dim lFrmQuery As New frmNameYourMARSSIMDesign
                                lFrmQuery.ShowTheForm(gclsNewSampleDesignParameters.MARSSIMSampleDesigns, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, _
                                gcolLayerDesigns, _
                                gcolPolygonLevels, _
                                nameIsSet, sName)
                                ' When the form reports a saved name, the design receives
                                ' gclsSiteBoundaries.Clone rather than the shared boundaries
                                ' object.
                                If nameIsSet Then
                                    gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.SiteBoundaries = gclsSiteBoundaries.Clone
                                    MsgBox("Saved.")
                                End If

                                ' A non-empty name refreshes the MARSSIM step form's design list,
                                ' selects that name there, and switches the current layer design
                                ' to the one recorded in the design. This test is separate from
                                ' nameIsSet, so it runs whenever the form hands back a name.
                                If sName <> "" Then
                                    gclsStepForms.SetMARSSIMSamplingParameters.UpdateFormWithSelectionSpecificParameters(gclsDataQueryTools.SADAFile, _
                                        gclsNewSampleDesignParameters.MARSSIMSampleDesigns, _
                                         gclsAnalysisTypes.SelectedAnalysis, ChemicalID, gclsDataQueryTools.MediaData)
                                    gclsStepForms.SetMARSSIMSamplingParameters.SetSelectionForDesignListByName(sName)
                                    gcolLayerDesigns.CurrentLayerDesignName = gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.LayerDesignName
                                End If
                                lFrmQuery = Nothing
                            End If
                        Else
                            If Not gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
                                lReturn = MsgBox("If you LOCK this design will also lock the number and location of samples. With locked designs you can continue your analysis when data are imported. Would you like to lock this design?", MsgBoxStyle.YesNo)
                                If lReturn = vbYes Then
                                    gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign.LockTheDesign()
                                    MsgBox("Locked.")
                                    Call gclsStepForms.SetMARSSIMSamplingParameters.MakeSureFormIsUptoDateWhenUserClicksOnStep()
                                End If
                            End If
                        End If

                    End If

                    ' For judgmental designs, the name "(New)" turns on point entry and starts
                    ' editing. Any other name reloads the stored samples into a fresh collection
                    ' and adds them to the viewer as vertices.
                    If gclsNewSampleDesignParameters.NewSampleDesignID = clsSampleDesigns.JudgementalDesign Then
                        If gclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName = "(New)" Then
                            gclsCanvasEvents.AddingJudgmentalPoints = True
                            gclsStepForms.ChooseSampleDesign.HandleNewAndExistingJudgmentalEditing()
                        Else
                            glPictureContent = clsPictureTypes.NewSampleMap
                            gclsNewSampleDesignParameters.UserDefinedSamples = New colUserSamples
                            On Error Resume Next
                            ' The upper bound of the easting array becomes the sample count. If
                            ' that call raises an error, it is resumed and the count keeps the
                            ' value it had before.
                            gclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples = UBound(gclsNewSampleDesignParameters.NewSampleEasting)
                            Err.Clear()
                            ' this will synchronize up this graph with the param vars
                            gfrmGraphicsViewer.AddJudgementalVertices(gclsNewSampleDesignParameters.NumberOfSuccessfulNewSamples, gclsNewSampleDesignParameters.NewSampleEasting, gclsNewSampleDesignParameters.NewSampleNorthing, _
                                                    gclsNewSampleDesignParameters.NewSampleDepth, gclsNewSampleDesignParameters.CoreID, gclsNewSampleDesignParameters.UserDefinedSamples, gbThreeDimensionalFramework)
                        End If
                    End If

                Case Is = clsPictureTypes.DataPlot                                         '  Data Plot Map
                    ' The data plot shows log values or raw values according to the picture
                    ' properties flag passed as the last argument.
                    Call DevelopDataPlotMap(gclsDataQueryTools, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                    aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)), gclsPictureProperties.ShowDataPlotWithLogValues)
                    If gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData > 1000 Then
                        noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)
                    End If

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = clsPictureTypes.DataPlot
                    gbReDrawTrueThreeD = True
                    If gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData > 1000 Then
                        noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    End If

                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.SmoothedDataPlot                                        '  Smoothed Borehole Data
                    ' Smoothing reads the primary set's sampled data and writes the smoothed
                    ' values into gclsSmoothedDataSet. The smoothed plot's result document then
                    ' takes its point values and include flags from that set, not from the primary
                    ' set.
                    Call BoreHoleSmoother(gcolInformationSets.PrimaryInformationSet.StandardSampledData, gclsDataQueryTools, gclsSmoothedDataSet.StandardSampledData, noticeBegin, aclsErrorReport, mclsSADAConstants, gcolLayerDesigns.CurrentLayerDesign.Layers)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler

                    glPictureContent = clsPictureTypes.SmoothedDataPlot
                    gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.PointValues = gclsSmoothedDataSet.StandardSampledData.SampledValue
                    gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludePoint = gclsSmoothedDataSet.StandardSampledData.Include

                    gbReDrawTrueThreeD = True
                    ' The "Drawing..." message depends on the smoothed set's size, while the
                    ' progress form for this type was shown regardless of size.
                    If gclsSmoothedDataSet.StandardSampledData.NumberOfData > 1000 Then
                        noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    End If

                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                      gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.UserDefinedModelPlot                                        '  User-Defined Model Plot
                    Call DevelopAUserDefinedModelPlot(gclsDataQueryTools, gclsDataQueryTools.ContaminantNames(ChemicalID), _
                    gfrmTheMainForm.StatusBar1, iDrawGrid, aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler

                    glPictureContent = clsPictureTypes.UserDefinedModelPlot
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.MapMath                                        '  Mapping Mathematics
                    ' Map math starts from the stored final values. Only when the document has
                    ' none yet are they seeded with copies of the primary set's values and include
                    ' IDs, so a later request finds them already set and skips the seeding.
                    If gcolResultDocuments.Item(CStr(lLocalPictureContent)).MapResult.FinalMapValues Is Nothing Then
                        gcolInformationSets.PrimaryInformationSet.ReturnValuesAsArrayCopy(gcolResultDocuments.Item(CStr(lLocalPictureContent)).MapResult.FinalMapValues)
                        'not sure if this should be "hard data, final answers or what"?
                        gcolInformationSets.PrimaryInformationSet.ReturnIncludeIDsAsArrayCopy(gcolResultDocuments.Item(CStr(lLocalPictureContent)).MapResult.IncludeBlock)
                    End If

                    Call DevelopMapMathematics(gclsDataQueryTools, gcolGeospatialParameters(CStr(ChemicalID)), _
                    gcolResultDocuments.Item(CStr(lLocalPictureContent)).MapResult.IncludeBlock, _
                    gcolResultDocuments.Item(CStr(lLocalPictureContent)).MapResult.FinalMapValues, _
                    aclsErrorReport, mclsSADAConstants, gcolContinuousToCategory.CurrentContinuousCategory, _
                    noticeBegin, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = clsPictureTypes.MapMath
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.StoredModelPlot                                        '  Import Model Information
                    ' The imported model routine is given the primary set's simple spatial model
                    ' result. It does not receive the progress form, so only this branch moves the
                    ' bars.
                    Call DevelopAnImportedModel(gclsDataQueryTools, gclsDataQueryTools.ContaminantNames(ChemicalID), _
                        gcolInformationSets.PrimaryInformationSet.SimpleSpatialModelResult, _
                        gfrmTheMainForm.StatusBar1, iDrawGrid, aclsErrorReport, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = clsPictureTypes.StoredModelPlot
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.CrossValidationMap                                        'Cross-validation Map
                    ' Cross-validation receives the cross-validation settings and the main form
                    ' itself along with the model inputs.
                    Call DevelopCrossValidationMap(gclsDataQueryTools, gclsStoredModelResults, gfrmTheMainForm.StatusBar1, gbUseOnlySelectedDataForInterpolation, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                       gcolGeospatialParameters(CStr(ChemicalID)), gcolVariographySets, gclsDataQueryTools.LogTransformed(ChemicalID), gclsCrossValidationInformation, iDrawGrid, aclsErrorReport, gfrmTheMainForm, ChemicalID, noticeBegin, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = clsPictureTypes.CrossValidationMap
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                    gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.LISAMap                                        '  LISA Map
                    ' The LISA map uses the geospatial parameters of the current contaminant and
                    ' the selected-data switch.
                    Call DevelopLISAMap(gclsDataQueryTools, gfrmTheMainForm.StatusBar1, gbUseOnlySelectedDataForInterpolation, gbThreeDimensional, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                                        gcolGeospatialParameters(CStr(ChemicalID)), iDrawGrid, aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    gbReDrawTrueThreeD = True
                    glPictureContent = lLocalPictureContent

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.SoftAreaOfConcernMap                                        '  Soft Remedial
                    ' The soft remedial map is called with a literal True and the colour
                    ' preferences, after the remedial design and the MARSSIM design.
                    Call DevelopSoftRemedialMap(gclsDataQueryTools, gclsRemedialDesign, gfrmTheMainForm.StatusBar1, True, _
                        gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)), gclsColorPreferencesForVariousItems)
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    gbReDrawTrueThreeD = True
                    glPictureContent = lLocalPictureContent

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.PlotResultsGallery                                        '  Releases
                    ' The results gallery has no Develop routine and no error test; it only
                    ' records the picture and draws.
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.MARSSIMDataComboPlot                                        '  MARSSIM with Data Map
                    ' The MARSSIM combo map overlays the new sample coordinates from the design
                    ' parameters, using NumberOfNewSamples rather than the success count used by
                    ' the sample design branch.
                    Call DevelopDataMARSSIMComboMap(gclsDataQueryTools, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolLayerDesigns.CurrentLayerDesign.Layers, _
                    gclsNewSampleDesignParameters.NumberOfNewSamples, gclsNewSampleDesignParameters.NewSampleEasting, gclsNewSampleDesignParameters.NewSampleNorthing, gclsNewSampleDesignParameters.NewSampleDepth, _
                    aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    If aclsErrorReport.ErrorID <> 0 Then GoTo lbl_ErrorHandler
                    glPictureContent = clsPictureTypes.MARSSIMDataComboPlot
                    gbReDrawTrueThreeD = True

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                       gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                ' The scan plot opens in a separate auxiliary window instead of being drawn with
                ' MasterGraphControl. The progress form is hidden first, and glPictureContent is
                ' then put back to the previous picture, so the result documentation refreshed at
                ' the exit refers to the earlier picture.
                Case Is = clsPictureTypes.CoreHoleScanPlot
                    '  Boxplot
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = False

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    noticeBegin.HideTheForm()
                    Dim lfrmAuxiliary As New frmAuxiliaryGraphics
                    lfrmAuxiliary.ShowTheForm()
                    glPictureContent = alPreviousPictureContent

                Case Is = clsPictureTypes.ElevationMap                                        '  Elevation Map Plot
                    ' The elevation map sets glPictureContent before computing, so its failure
                    ' path restores the previous picture itself before jumping.
                    glPictureContent = clsPictureTypes.ElevationMap
                    gbReDrawTrueThreeD = True

                    Call DevelopElevationMap(gclsDataQueryTools, gcolInformationSets.PrimaryInformationSet.ElevationModel, gcolLayerDesigns, iDrawGrid, aclsErrorReport, ChemicalID, noticeBegin, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    If aclsErrorReport.ErrorID <> 0 Then
                        glPictureContent = alPreviousPictureContent
                        GoTo lbl_ErrorHandler
                    End If

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                      gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                Case Is = clsPictureTypes.MultipleVerticalProfilePlot                                        '  Vertical Profile
                    glPictureContent = lLocalPictureContent
                    gbReDrawTrueThreeD = True

                    ' The vertical profile routine reads the previous picture's result document
                    ' and the core hole information, and reports through lLayersFound whether any
                    ' profile exists.
                    Call DevelopAMultipleVerticalProfileSet(gclsDataQueryTools, gcolLayerDesigns, gcolInformationSets.PrimaryInformationSet, gcolResultDocuments.Item(CStr(alPreviousPictureContent)), gclsCoreHoleInformation, lLayersFound, gcolResultDocuments.Item(CStr(lLocalPictureContent)), mclsSADAConstants)
                    ' An empty result is turned into a general error here, so this branch leaves
                    ' through lbl_ErrorHandler with the message "No vertical profiles available."
                    If lLayersFound = False Then
                        aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
                        aclsErrorReport.ErrorDescription = "No vertical profiles available."
                    End If

                    If aclsErrorReport.ErrorID <> 0 Then
                        glPictureContent = alPreviousPictureContent
                        GoTo lbl_ErrorHandler
                    End If
                    glPictureContent = clsPictureTypes.MultipleVerticalProfilePlot
                    gbReDrawTrueThreeD = False

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    ' As with the scan plot, the profile opens in the auxiliary window and
                    ' glPictureContent returns to the previous picture.
                    noticeBegin.HideTheForm()
                    Dim lfrmAuxiliary As New frmAuxiliaryGraphics
                    lfrmAuxiliary.ShowTheForm()
                    glPictureContent = alPreviousPictureContent

                Case Is = clsPictureTypes.AnalyteAndCoAnalytePlot                                        '   2 dimensional profile
                    glPictureContent = clsPictureTypes.AnalyteAndCoAnalytePlot
                    gbReDrawTrueThreeD = True
                    ' The analyte and co-analyte data are written into gdAnalyteAndCoAnalyteData,
                    ' which the drawing then uses.
                    Call DevelopAnalyteAndCoAnalytePlot(ChemicalID, gcolLayerDesigns.CurrentLayerDesign.Layers, gdAnalyteAndCoAnalyteData, gclsDataQueryTools, gcolGeospatialParameters(CStr(ChemicalID)), aclsErrorReport, gcolInformationSets.PrimaryInformationSet, gclsStoredModelResults, noticeBegin, gcolResultDocuments.Item(CStr(lLocalPictureContent)))

                    ' In this branch only a positive ErrorID counts as a failure, unlike the
                    ' not-zero tests used elsewhere.
                    If aclsErrorReport.ErrorID > 0 Then
                        glPictureContent = alPreviousPictureContent
                        GoTo lbl_ErrorHandler
                    End If

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, _
                       gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                      gfrmGraphicsViewer.mDefaultLegendGraphics, _
                      gfrmGraphicsViewer.mDefaultLegendBitmap, _
                      Nothing, _
                      gfrmTheMainForm.StatusBar1, _
                      False)

                ' All seven empty slots arrive here, and each one records slot T as the current
                ' picture. A request for slot W, for instance, leaves glPictureContent at slot T,
                ' and the exit then looks up slot T's result document. Nothing is computed, and
                ' the bar updates go to a progress form that was not shown for these types.
                Case clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
                    ' uncertainty map for Monte Carlo simulation, average Risk and Dose Bootstrap estimator results are computed by risk levels at each sample location
                    glPictureContent = clsPictureTypes.EmptyPictureTypeSlotT
                    gbReDrawTrueThreeD = True
                    noticeBegin.SetSecondBarInformation(True, "Processing", 0, 2, 1, False, False, False, False)
                    noticeBegin.SetSecondBarInformation(True, "Done", 0, 2, 2, False, False, False, False)

                    noticeBegin.SetFifthBarInformation(True, "Drawing...", 0, 2, 1, False, False, False, False)
                    MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, _
                       gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
                      gfrmGraphicsViewer.mDefaultLegendGraphics, _
                      gfrmGraphicsViewer.mDefaultLegendBitmap, _
                      Nothing, _
                      gfrmTheMainForm.StatusBar1, _
                      False)

            End Select
#End Region 'map the selected picture content
        End If
#End Region 'do the mapping or graphing task

        End With

        ' The menu and toolbar state is updated here and again after the progress form is
        ' disposed.
        Call gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
        gfrmTheMainForm.StatusBar1.Panels.Item(0).Text = "Ready."
        gfrmTheMainForm.StatusBar1.Refresh()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Shows the document for glPictureContent. That is the requested type after a successful
        ' build, but it is the previous picture after the scan plot, a vertical profile, or a
        ' rejected step check, and it is slot T after any empty slot.
        gclsStepForms.ResultDocumentation.UpdateFormWithResultSpecificResults(gcolResultDocuments.Item(CStr(glPictureContent)))

        lclsSADAConstants = Nothing

        noticeBegin.HideTheForm()
        noticeBegin.Dispose()
        Call gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

#Region " exit if no errors "
        ' ErrorID is set to NoErrors both before and after FillInTheLog, so the log receives a
        ' clean report and the caller gets NoErrors whatever the log step leaves in it.
        aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.NoErrors
        aclsErrorReport.ErrorDescription = ""

        ' The log entry pairs the report with the current picture's result document and goes to
        ' the caller's temporary log path through the execute step's report viewer.
        FillInTheLog(aclsErrorReport, gcolResultDocuments.Item(CStr(glPictureContent)), gclsStepForms.Execute.ReportViewer, asTempLogFile)
        aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.NoErrors
        aclsErrorReport.ErrorDescription = ""
        Exit Sub
#End Region 'exit if no errors

#Region " exit if the picture or parameter was not availalbe, but no error "
' Reached from the rose and correlogram branches when their parameters are missing, before any
' Develop routine runs. glPictureContent is unchanged and no log entry is written.
lbl_ExitForNoParameterNoError:

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        noticeBegin.HideTheForm()
        noticeBegin.Dispose()

        ' Sets the text and the zero ID together, so the caller sees ErrorID 0 with "Invalid
        ' Parameter.". The placeholder reads "An error has occured (Invalid Parameter.) ErrorId =
        ' 0 ErrorLocation = InitiateMajorMappingFunctions", because no routine that receives the
        ' report has run on this path.
        aclsErrorReport.ErrorDescription = "Invalid Parameter."
        aclsErrorReport.ErrorID = 0
        gfrmTheMainForm.SetupANullPicture(gbANullPictureIsPresent, _
            "An error has occured (" & aclsErrorReport.ErrorDescription & ") ErrorId = " & CStr(aclsErrorReport.ErrorID) & _
                      " ErrorLocation = " & aclsErrorReport.ErrorLocation)
        Call gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
        Exit Sub

#End Region 'exit if the picture or parameter was not availalbe, but no error

#Region " exit due to mapping error "
' The error exit leaves ErrorID and ErrorDescription as the failing routine set them, and shows
' them in the placeholder picture. Most branches assign glPictureContent only after their error
' test, so for them the previous picture stays current. This path writes no log entry and does not
' refresh the result documentation form.
lbl_ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The placeholder text is built the same way as on the no-parameter exit, but it carries
        ' the ID and description the failing routine left, or the general error set for missing
        ' vertical profiles.
        gfrmTheMainForm.SetupANullPicture(gbANullPictureIsPresent, _
           "An error has occured (" & aclsErrorReport.ErrorDescription & ") ErrorId = " & CStr(aclsErrorReport.ErrorID) & _
                      " ErrorLocation = " & aclsErrorReport.ErrorLocation)
        Call gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
        ' The rose diagram branch sets noticeBegin to Nothing before jumping here, so the progress
        ' form is hidden and disposed only when a reference is still held.
        If Not (noticeBegin Is Nothing) Then noticeBegin.HideTheForm()
        If Not (noticeBegin Is Nothing) Then noticeBegin.Dispose()
        Exit Sub
#End Region ' exit due to mapping error

    End Sub
End Class
