' Checks and prepares the control panel's geostatistical simulation settings before a model is
' run. CheckCorrelationModelParameters fetches the variography set for the primary chemical, or
' for chemical pairs when cokriging. It reports through abCanProceed whether the correlation
' structures the chosen spatial model needs are complete, and shows a message box for the first
' gap it finds.
' DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem
' pushes the selected pair's correlation parameters back into the correlation step form for the
' simulation and turning-band models. NewDataQuery reloads the primary data and its extent,
' FillInStepFormsWithChemicalIndependentParameters refreshes the step forms from persisted
' selections, and HalfwayCheck tidies the step forms and validates their entries, stopping at the
' first failure it reports through abOk.
Partial Friend Class frmControlPanel
    Inherits System.Windows.Forms.Form

    Public Sub CheckCorrelationModelParameters(ByRef acolVariographySet As colVariographySets, ByRef alChosenSpatialModel As Integer, ByRef alGUISelectedCokrigingModelOption As Integer, ByRef alGUISelectedIntrinsicVariableOption As Integer, ByRef alGUISelectedCokrigingDataTransformOption As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsGUISelectedGeospatialParameters As clsGeospatialParameters, ByRef alChemicalID As Integer, ByRef alCurrentCutoffCounter As Integer, ByRef abCanProceed As Boolean, ByRef asContaminantNames() As String)
        ' ***************************************************************
        ' SUBROUTINE:       Check Correlation Model Parameters
        '
        ' PURPOSE:          To determine that sufficient information is available
        '                       to the PointMarkovLine and Integrate2DMeanMRF dll library routines.
        '
        ' WRITTEN:          2 Nov. 1999
        ' MODIFIED:         3 Aug. 2000 to allow CL markov being optional
        ' ***************************************************************

        Dim ii As Integer
        Dim lcv As Integer
        Dim jj As Integer
        Dim sTransformType As String
        Dim lTransformSpatialModel As Integer
        Dim lNumberOfCoAnalytes As Integer


        ' Starts as True so that model codes with no matching case, and the turning-band models
        ' that exit early, report that the run may proceed; the checks below overwrite it.
        abCanProceed = True

        'sets correlation model screen type
        Dim lRGModel As Integer
        ' The ordinary correlation structure is tested for both the simple random field and the local mean models.
        lRGModel = aclsSADAConstants.GeospatialConstants.OrdinaryCorrelationDataPosition

        'gets/sets correlation model parameters
        Select Case alChosenSpatialModel
            ' For a simple random field, the primary chemical's own variography set must have a
            ' complete ordinary correlation structure. That set is fetched by passing the same ID
            ' as both chemicals of the pair.
            Case aclsSADAConstants.GeospatialConstants.SimpleRandomFieldSimulation
                With acolVariographySet.Item(alChemicalID, alChemicalID, "")
                    abCanProceed = .Item(lRGModel).IsComplete
                    If abCanProceed = False Then
                        ' The name array is indexed directly by chemical ID, so the message names
                        ' the primary chemical.
                        MsgBox("You must complete your correlation model for " & asContaminantNames(alChemicalID) & " first.")
                    End If
                End With
            Case aclsSADAConstants.GeospatialConstants.IndependentRandomField
                With acolVariographySet.Item(alChemicalID, alChemicalID, "")
                    ' The independent random field is checked against its own structure, not the ordinary one.
                    abCanProceed = .Item(gColumnsOfCorrelationModelStructuresIDs.gIdIndpendentRandomField).IsComplete
                    If abCanProceed = False Then
                        MsgBox("You must complete your normal score transform correlation model for  " & asContaminantNames(alChemicalID) & " first.")
                    End If
                End With
            Case aclsSADAConstants.GeospatialConstants.LocalMeanRandomnFieldSimulation
                ' A special case so that for local mean modeling we can base the mean field on the entire data set,
                ' not the local data window alone.
                With acolVariographySet.Item(alChemicalID, alChemicalID, "")
                    abCanProceed = .Item(lRGModel).IsComplete ' Test whether our overall variogram is complete for this chemical.
                    If abCanProceed = False Then
                        MsgBox("You must complete your correlation model for " & asContaminantNames(alChemicalID) & " first.")
                    End If
                End With

            ' Indicator and probability field simulations need the model for every indicator
            ' cutoff. Structures are scanned from 1 to IndicatorTransformCount, and the first
            ' incomplete one stops the check with a message naming its cutoff. For example, with
            ' three cutoffs where the second is unfinished, cutoff 1 passes, cutoff 2 fails and
            ' cutoff 3 is never examined.
            Case aclsSADAConstants.GeospatialConstants.IndicatorRandomFieldSimulation, aclsSADAConstants.GeospatialConstants.ProbabilityFieldSimulation
                With acolVariographySet.Item(alChemicalID, alChemicalID, "")
                    ' With no indicator transforms defined, the run is blocked without any message
                    ' box.
                    If .IndicatorTransformCount = 0 Then
                        abCanProceed = False
                        Exit Sub
                    End If

                    For ii = 1 To .IndicatorTransformCount
                        If .Item(ii).IsComplete = False Then
                            MsgBox("Not all indicator correlation models for " & asContaminantNames(alChemicalID) & " are finished. Cutoff " & .Item(ii).Cutoff & " is incomplete.")
                            abCanProceed = False
                            Exit Sub
                        End If
                    Next ii

                End With

            ' Every cokriging option first requires at least one helper data set. The later cases
            ' that read CoAnalyteList(1) rely on this check having passed.
            Case aclsSADAConstants.GeospatialConstants.DirectCokriging
                If aclsGUISelectedGeospatialParameters.NumberOfCoAnalytes = 0 Then
                    abCanProceed = False
                    MsgBox("You must select at least one helper data set for cokriging.")
                    Exit Sub
                End If

                ' The transform option sets the model structure index tested in every cokriging
                ' case below. Option 0 tests index 0 and option 1 the unit mean/variance transform's. Any other value
                ' leaves the index at 0 and the label empty.
                Select Case alGUISelectedCokrigingDataTransformOption
                    Case 0
                        lTransformSpatialModel = 0
                        sTransformType = " (untransformed) "
                    Case 1
                        lTransformSpatialModel = aclsSADAConstants.GeospatialConstants.MeanZeroUnitVarianceTransformPosition
                        sTransformType = " (unit mean/variance) "
                End Select

                ' Each cokriging model option decides which chemical pairs must have a complete
                ' structure at the transform index chosen above.
                Select Case alGUISelectedCokrigingModelOption
                    Case aclsSADAConstants.GeospatialConstants.SimpleFullMarkovModel
                        With acolVariographySet.Item(alChemicalID, alChemicalID, "")

                            abCanProceed = .Item(lTransformSpatialModel).IsComplete
                            If abCanProceed = False Then
                                MsgBox("You must complete your correlation model for " & asContaminantNames(alChemicalID) & " first " & sTransformType & " .")
                            End If
                        End With
                    Case aclsSADAConstants.GeospatialConstants.LinearModelOfCoRegionalization

                        ' With intrinsic option 0, only the primary chemical's own model is
                        ' needed. Any other option tests the single helper's own model instead, so
                        ' having more than one helper is rejected first.
                        If alGUISelectedIntrinsicVariableOption = 0 Then
                            With acolVariographySet.Item(alChemicalID, alChemicalID, "")
                                abCanProceed = .Item(lTransformSpatialModel).IsComplete
                                If abCanProceed = False Then
                                    MsgBox("You must complete your correlation model for " & asContaminantNames(alChemicalID) & " first " & sTransformType & " .")
                                End If
                            End With
                        Else
                            ' Checked before the lookup so that CoAnalyteList(1) is the only
                            ' helper in play.
                            If aclsGUISelectedGeospatialParameters.NumberOfCoAnalytes > 1 Then
                                MsgBox("You can only select one helper data set for the intrinsic model.")
                                abCanProceed = False
                                Exit Sub
                            End If
                            With acolVariographySet.Item(aclsGUISelectedGeospatialParameters.CoAnalyteList(1), aclsGUISelectedGeospatialParameters.CoAnalyteList(1), "")

                                abCanProceed = .Item(lTransformSpatialModel).IsComplete
                                If abCanProceed = False Then
                                    MsgBox("You must complete your correlation model for " & asContaminantNames(aclsGUISelectedGeospatialParameters.CoAnalyteList(1)) & " first" & sTransformType & ".")
                                End If
                            End With
                        End If

                    ' Full coregionalization checks models in a fixed order: the primary's own
                    ' model, then the cross model of the primary with each helper, then every pair
                    ' of helpers. The first incomplete model ends the sub with a message naming
                    ' the chemicals involved, so only one message is ever shown.
                    Case aclsSADAConstants.GeospatialConstants.FullCoRegionalization


                        'lets code continue to work for any number of secondary chemicals
                        With acolVariographySet.Item(alChemicalID, alChemicalID, "")
                            abCanProceed = .Item(lTransformSpatialModel).IsComplete
                            If abCanProceed = False Then
                                MsgBox("You must complete your correlation model for " & asContaminantNames(alChemicalID) & " first" & sTransformType & ".")
                                Exit Sub
                            End If
                        End With


                        For lcv = 1 To aclsGUISelectedGeospatialParameters.NumberOfCoAnalytes
                            ' Cross models are looked up with the primary ID first and the
                            ' helper's ID second.
                            With acolVariographySet.Item(alChemicalID, aclsGUISelectedGeospatialParameters.CoAnalyteList(lcv), "")

                                abCanProceed = .Item(lTransformSpatialModel).IsComplete
                                If abCanProceed = False Then
                                    MsgBox("You must complete your correlation model for " & asContaminantNames(alChemicalID) & " and " & asContaminantNames(aclsGUISelectedGeospatialParameters.CoAnalyteList(lcv)) & " first" & sTransformType & ".")
                                    Exit Sub
                                End If
                            End With
                        Next lcv

                        ' Test our link between the helper data sets.
                        For lcv = 1 To aclsGUISelectedGeospatialParameters.NumberOfCoAnalytes
                            ' jj starts at lcv, so each helper's own model and each unordered
                            ' helper pair is tested once. With two helpers A and B this tests A-A,
                            ' A-B and B-B. Counting the primary's own model and its two cross
                            ' models, that makes six lookups in all.
                            For jj = lcv To aclsGUISelectedGeospatialParameters.NumberOfCoAnalytes
                                With acolVariographySet.Item(aclsGUISelectedGeospatialParameters.CoAnalyteList(lcv), aclsGUISelectedGeospatialParameters.CoAnalyteList(jj), "")
                                    abCanProceed = .Item(lTransformSpatialModel).IsComplete
                                    If abCanProceed = False Then
                                        MsgBox("You must complete your correlation model for " & asContaminantNames(aclsGUISelectedGeospatialParameters.CoAnalyteList(lcv)) & " and " & asContaminantNames(aclsGUISelectedGeospatialParameters.CoAnalyteList(jj)) & " first" & sTransformType & ".")
                                        Exit Sub
                                    End If
                                End With
                            Next jj
                        Next lcv

                    ' Normal score cokriging needs only the primary chemical's own model at the
                    ' selected transform index; no helper models are tested in this case.
                    Case aclsSADAConstants.GeospatialConstants.NormalScoreCoKriging
                        With acolVariographySet.Item(alChemicalID, alChemicalID, "")
                            abCanProceed = .Item(lTransformSpatialModel).IsComplete
                            If abCanProceed = False Then
                                MsgBox("You must complete your correlation model for " & asContaminantNames(alChemicalID) & " first" & sTransformType & ".")
                                Exit Sub
                            End If
                        End With

                    ' The classical cross-variogram Markov option tests only the single allowed
                    ' helper's own model, not the primary's.
                    Case aclsSADAConstants.GeospatialConstants.SimpleFullMarkovModelUsingClassicalCrossVariogram
                        If aclsGUISelectedGeospatialParameters.NumberOfCoAnalytes > 1 Then
                            MsgBox("You can only select one helper data set for the markov model.")
                            abCanProceed = False
                            Exit Sub
                        End If
                        ' CoAnalyteList(1) exists here because the direct cokriging branch has
                        ' already required at least one helper.
                        With acolVariographySet.Item(aclsGUISelectedGeospatialParameters.CoAnalyteList(1), aclsGUISelectedGeospatialParameters.CoAnalyteList(1), "")
                            abCanProceed = .Item(lTransformSpatialModel).IsComplete
                            If abCanProceed = False Then
                                MsgBox("You must complete your correlation model for " & asContaminantNames(aclsGUISelectedGeospatialParameters.CoAnalyteList(1)) & " first" & sTransformType & ".")
                                Exit Sub
                            End If
                        End With
                End Select
            ' Turning-band models skip every check and leave abCanProceed True.
            Case aclsSADAConstants.GeospatialConstants.ElipticalTurningBands2003, aclsSADAConstants.GeospatialConstants.ElipticalPlusSePTurningBands2003
                Exit Sub
            Case Else
                'do nothing
        End Select

    End Sub

    ''' <summary>
    ''' Reloads the correlation step form from the variography set of the chemical pair currently
    ''' selected on that form, but only for the models tested below; any other model leaves the form
    ''' untouched. The same pair's set is fetched again as the argument to
    ''' LoadCorrelationModelParameters, so the set read in the With block and the set loaded are the
    ''' same one.
    ''' </summary>
    Public Sub DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(ByRef alChosenSpatialModel As Integer, ByRef alCutoffCounter As Integer, ByRef abContaminantsArePooled As Boolean, ByRef acolVariographySets As colVariographySets, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef aclsStepForms As clsStepForms, ByRef abOk As Boolean)
        '************************************************************************************
        '
        'This code was originally put in cmdRunModel_click.  But when the correlation models
        'were changed such that they are now stored in a seperation variogram form, this
        'code is dismantled with care to the geostatistical modeling section.
        '
        '************************************************************************************

        Dim lcv As Integer
        ' A fresh constants object supplies the model codes compared below and is handed on to the
        ' loader.
        Dim clsSADAConstants As New clsSADAConstants
        ' abOk starts True, and no path in this method changes it.
        abOk = True

        With acolVariographySets.Item(aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "")

            If alChosenSpatialModel = clsSADAConstants.GeospatialConstants.SimpleRandomFieldSimulation Or alChosenSpatialModel = clsSADAConstants.GeospatialConstants.IndependentRandomField Then
                ' Pooled contaminants never reload here. VB's And evaluates both operands, so the
                ' indicator transform class is still looked up for the cutoff counter even when
                ' the data are pooled.
                If (abContaminantsArePooled = False) And modGeneralModeling.ReturnTypeOfIndicatorTransformClass(alCutoffCounter) = 2 Then

                    aclsStepForms.SetCorrelationModelingParameters.LoadCorrelationModelParameters(acolVariographySets.Item(aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, ""), alCutoffCounter, alCorrelationModelStructureIDIndex, clsSADAConstants)
                End If
            End If

            If alChosenSpatialModel = clsSADAConstants.GeospatialConstants.IndicatorRandomFieldSimulation Or (alChosenSpatialModel = clsSADAConstants.GeospatialConstants.ProbabilityFieldSimulation) Then
                ' The loop loads at most once, on the pass where lcv equals alCutoffCounter. With
                ' three indicator transforms, a counter of 2 loads once, while a counter of 0 or 4
                ' loads nothing. The count comes from the selected pair's set in the With block.
                For lcv = 1 To .IndicatorTransformCount
                    If (abContaminantsArePooled = False) And alCutoffCounter = lcv Then
                        aclsStepForms.SetCorrelationModelingParameters.LoadCorrelationModelParameters(acolVariographySets.Item(aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, ""), alCutoffCounter, alCorrelationModelStructureIDIndex, clsSADAConstants)
                    End If
                Next lcv
            End If

            ' Turning-band models load unconditionally, regardless of pooling or cutoff.
            If (alChosenSpatialModel = clsSADAConstants.GeospatialConstants.ElipticalTurningBands2003) Or (alChosenSpatialModel = clsSADAConstants.GeospatialConstants.ElipticalPlusSePTurningBands2003) Then
                aclsStepForms.SetCorrelationModelingParameters.LoadCorrelationModelParameters(acolVariographySets.Item(aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, aclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, ""), alCutoffCounter, alCorrelationModelStructureIDIndex, clsSADAConstants)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Clears the point-query grid. For pooled or individually sampled primary data, it then
    ''' reloads the samples into the primary set's StandardSampledData arrays before marking the
    ''' first step as clicked.
    ''' </summary>
    Public Sub NewDataQuery()

        gfrmPointQueryResults.grdPointInformation.Clear()

        If gcolInformationSets.PrimaryInformationSet.IsPooledSampledOrIndividuallySampledData Then
            modDatabaseOperations.LoadJustTheData(gclsDataQueryTools, modGlobalVariables.ChemicalID, glAutoNumberDataIndex, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Detected, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Label, gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, gbThreeDimensional, modGlobalVariables.LocalNumberofNonDetects, "", False, False)
            ' Must run after the load, because it derives the dimension flags and gclsDataExtent
            ' from the easting, northing and depth arrays that were just filled.
            modDatabaseOperations.DetermineDimensionAndExtent(gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gbThreeDimensionalFramework, gbThreeDimensional, gclsDataExtent)
            gfrmStepsWindow.AStepHasBeenClicked(1)
        Else
            ' Step 1 is notified on both branches; only the data reload differs between them.
            gfrmStepsWindow.AStepHasBeenClicked(1)
        End If

    End Sub

    ''' <summary>
    ''' Pushes the persisted, chemical-independent selections into each step form, one call per
    ''' form, passing each form the shared objects it reads from.
    ''' </summary>
    Public Sub FillInStepFormsWithChemicalIndependentParameters(ByRef aclsStepForms As clsStepForms, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsCrossValidationInformation As clsCrossValidationInformation, ByRef alNondetectOption As Integer, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef acolLayerDesigns As colLayerDesigns, ByRef acolCurrentLayers As colLayer, ByRef acolPolygonLevels As colPolygonLevels, ByRef abShowOnlyIncludedPolygons As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef acolResults As colResults, ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters, ByRef aclsGridDefinition As clsGridDefinition, ByRef asRecentDateQueries() As String, ByRef acolGISInternals As colGISInternals, ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsSelectionState As clsSelectionState, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef acolHTMLReports As colHTMLReports)

        Dim clsSADAConstants As New clsSADAConstants

        aclsStepForms.ResultDocumentation.UpdateFormWithSelectionPersistentParameters(acolHTMLReports)
        aclsStepForms.StepSetDecisionThresholdType.UpdateSelectionPersistentParameters(aclsRemedialDesign)
        aclsStepForms.StepBoreHoleSmoothing.UpdateFormWithSelectionPersistentParameters(aclsDataQueryTools)
        aclsStepForms.StepMapAlgebra.UpdateFormWithSelectionPersistentParameters()
        aclsStepForms.EditUserModel.UpdateFormWithSelectionPersistentParameters(aclsCanvasEvents)
        aclsStepForms.SetCorrelationModelingParameters.FillInTheFormWithSelectionPersistentParameters(clsSADAConstants)
        aclsStepForms.SetLISAParameters.UpdateFormWithSelectionPersistentParameters()
        ' The second argument is True whenever the primary data column at index 6 holds any value
        ' other than -1.
        aclsStepForms.ChooseData.UpdateFormWithSelectionPersistentParameters(aclsDataQueryTools, Not (aclsDataQueryTools.PrimaryDataColumn(6) = -1), alNondetectOption, asRecentDateQueries, aclsPictureProperties.ShowDataPlotWithLogValues)
        aclsStepForms.SetEmptyFileExtents.UpdateFormWithSelectionPersistentParameters(aclsSiteBoundaries, abShowOnlyIncludedPolygons, abUseOnlySelectedDataForInterpolation, aclsDataQueryTools.ContaminantIsIncluded, aclsStoredModelResults.ElevationModels, aclsPictureProperties.UpdateMapWhenDrawingShapes, aclsPictureProperties)
        aclsStepForms.SetSearchNeighborHood.UpdateFormWithSelectionPersistentParameters()
        aclsStepForms.ChooseInterpolationScheme.UpdateFormWithSelectionPersistentParameters()
        aclsStepForms.SetGridSpecs.UpdateFormWithSelectionPersistentParameters(aclsGridDefinition)
        aclsStepForms.SetDecisionCriteria.UpdateFormWithSelectionPersistentParameters(aclsRemedialDesign)
        aclsStepForms.ChooseCostValues.UpdateFormWithSelectionPersistentParameters()
        aclsStepForms.CrossValidate.UpdateFormWithSelectionPersistentParameters(aclsCrossValidationInformation)
        aclsStepForms.SetEcologicalFramework.UpdateFormWithSelectionPersistentParameters(aclsEcologicalRiskParameters.DecisionBasis)
        aclsStepForms.SetGISLayers.UpdateFormWithSelectionPersistentParameters(acolGISInternals, aclsCanvasEvents, aclsPictureProperties)
        aclsStepForms.SetMARSSIMSamplingParameters.UpdateFormWithSelectionPersistentParameters()
        aclsStepForms.ChooseSampleDesign.UpdateFormWithSelectionPersistentParameters(aclsNewSampleDesignParameters, aclsDataQueryTools)
        ' The save step is set up from the current file and the stored model results, rather than
        ' updated with persistent parameters like the other forms.
        aclsStepForms.StepSaveModelResult.SetupForm(aclsDataQueryTools.SADAFile, aclsStoredModelResults)
        aclsStepForms.ChooseHelperAnalytes.UpdateFormWithSelectionPersistentParameters()

        ' Releases the local constants object once every form has been filled.
        clsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Cleans up each step form in a fixed order and validates the entries that can block a run.
    ''' abOk starts True; a failing check sets it False and ends the sub early, so later forms are
    ''' not cleaned.
    ''' </summary>
    Public Sub HalfwayCheck(ByRef abOk As Boolean)

        Dim ii As Integer
        Dim lNumberOfNewSamples As Integer
        Dim lDimension As Integer

        abOk = True

        If gbThreeDimensional = False Then lDimension = 1
        If gbThreeDimensional = True Then lDimension = 2

        gclsStepForms.FormatPicture.CleanUpTheForm()
        gclsStepForms.StepBoreHoleSmoothing.CleanUpForm()
        gclsStepForms.ChooseHelperAnalytes.CleanUpTheForm()
        gclsStepForms.StepMapAlgebra.HalfwayCheckForm()
        gclsStepForms.ChooseSimulationScheme.HalfwayCheck()
        ' This form can clear abOk, but the correlation form cleanup on the next line still runs
        ' before the result is tested.
        gclsStepForms.ChooseSampleDesign.HalfwayCheckForm(abOk)
        gclsStepForms.SetCorrelationModelingParameters.CleanUpTheForm()

        If abOk = False Then
            Exit Sub
        End If

        gclsStepForms.SetEmptyFileExtents.CleanUpForm()
        gclsStepForms.ChooseInterpolationScheme.CleanUpForm()
        ' LISA parameter validation can also clear abOk, which stops the remaining cleanup.
        gclsStepForms.SetLISAParameters.HalfwayCheck(abOk)
        If abOk = False Then
            Exit Sub
        End If

        gclsStepForms.PostProcessSimulations.CleanUpTheForm()
        gclsStepForms.SetEcologicalFramework.CleanUpTheForm()
        gclsStepForms.ChooseHelperAnalytes.CleanUpTheForm()
        gclsStepForms.SetGridSpecs.CleanupTheForm()
        If abOk = False Then
            Exit Sub
        End If

        ' Search-neighbourhood values are validated only after the grid specification form has
        ' been cleaned up.
        gclsStepForms.SetSearchNeighborHood.HalfwayCheckParameterValues(abOk)
        If abOk = False Then
            Exit Sub
        End If

        ' A value at or below zero cannot be log-transformed. The log-normal option is therefore
        ' turned off at the first such value and the scan stops. abOk stays True and validation
        ' continues. For example, the values 3, 0 and 5 stop the scan at the second value.
        If gclsStepForms.ChooseData.chkAssumeLogNormal.Checked = True Then
            For ii = 1 To gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData
                If gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue(ii) <= 0 Then
                    MsgBox("You may not assume a log normal distribution as some data values are less than or equal to zero.  SADA is now turning off this assumption.")
                    gclsStepForms.ChooseData.chkAssumeLogNormal.Checked = False
                    Exit For
                End If
            Next ii
        End If

        gclsStepForms.SetDecisionCriteria.CleanupTheForm()
        gclsStepForms.ChooseCostValues.CleanupTheForm()

        ' The sample design form's grid size and count text boxes are tidied before the sample
        ' count is parsed from the same form.
        modMiscellaneousCode.CleanUpGridSpecs(gclsStepForms.ChooseSampleDesign.txtSizeEasting, gclsStepForms.ChooseSampleDesign.txtSizeNorthing, gclsStepForms.ChooseSampleDesign.txtNumberEasting, gclsStepForms.ChooseSampleDesign.txtNumberNorthing)

        ' An empty sample count is accepted and skipped.
        If gclsStepForms.ChooseSampleDesign.txtNumberOfNewSamples.Text <> "" Then
            If Not IsNumeric(gclsStepForms.ChooseSampleDesign.txtNumberOfNewSamples.Text) Then
                MsgBox("You must enter a valid integer value for the number of new samples.")
                abOk = False
                Exit Sub
            End If
            ' CInt rounds to the nearest integer, sending halves to the even neighbour, so
            ' comparing its result with CDbl of the same text rejects fractions. For example, "4"
            ' gives a difference of 0 and passes, while "2.5" becomes 2, a difference of 0.5, and
            ' fails.
            lNumberOfNewSamples = CInt(gclsStepForms.ChooseSampleDesign.txtNumberOfNewSamples.Text)
            If Math.Abs(lNumberOfNewSamples - CDbl(gclsStepForms.ChooseSampleDesign.txtNumberOfNewSamples.Text)) > 0 Then
                MsgBox("You must enter an integer value for the number of new samples.")
                abOk = False
                Exit Sub
            End If
        End If

        ' An empty separation distance is accepted, while any non-numeric text clears abOk.
        ' Because this is the last check, the sub ends either way.
        If gclsStepForms.ChooseSampleDesign.txtNewSampleSeparationDistance.Text <> "" Then
            If Not IsNumeric(gclsStepForms.ChooseSampleDesign.txtNewSampleSeparationDistance.Text) Then
                MsgBox("You may enter only positive numbers for the minimum separation distance requirement.")
                abOk = False
            End If
        End If

    End Sub

End Class
