' Checks that the step-form settings a chosen picture type depends on are valid before that
' picture is produced, and reports the outcome through the ByRef flag abOk. The flag is cleared,
' set again once two grids on the correlation-modeling form are positioned, and then passed
' through the halfway check and the empty-file extents check. After that, a Select Case on
' alPictureContent runs the checks for that picture type in a fixed order and leaves at the first
' one that clears abOk. Modeling pictures reuse one chain of calls, with the order and membership
' changing from case to case: helper data, decision and ecological settings, the interpolation
' form, loading correlation parameters from the variography sets, the correlation check, the
' indicator-cutoff check, the temporary geospatial check and the grid. NewSampleMap branches again
' on the sampling choice and ends with the sample-design check, and empty extents flagged along
' the way are filled in after the Select.
Option Strict Off
Option Explicit On

Partial Friend Class frmControlPanel
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Every argument is ByRef, and abOk is the result this method sets itself; the other arguments
	''' supply state to the checks or are handed on to them. alPictureContent picks the branch.
	''' alChemicalID keys the variography sets, the stored results and the geospatial parameters.
	''' Comparing alChemicalID with alNumberOfContaminants decides whether the modeling chain runs
	''' in the cases that test it. alDataSubType equal to 2 adds the helper-data check in the cases
	''' that test the subtype.
	''' </summary>
	Public Sub CheckStepFormParameters(ByRef alPictureContent As Integer, ByRef aclsStepForms As clsStepForms, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef abThreeDimensional As Boolean, ByRef abAutoFitVariogramValues As Boolean, ByRef aclsMediaData As clsMediaData, ByRef alChemicalID As Integer, ByRef alNumberOfContaminants As Integer, ByRef acolLayerDesigns As colLayerDesigns, ByRef alComboIndexToInterpolationMethodArray() As Integer, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef alCutoffCounter As Integer, ByRef aclsAnalysistypes As clsAnalysisTypes, ByRef adbSADAFile As DAO.Database, ByRef aclsSelectionState As clsSelectionState, ByRef aclsResult As clsResult, ByRef aclsMARSIMMSampleDesign As clsMARSSIMSampleDesign, ByRef acolVariographySets As colVariographySets, ByRef abUseOnlySelectedData As Boolean, ByRef asLayerDesignComboBoxToClassArray() As String, ByRef abOk As Boolean, ByRef alComboIndexToStoredModelChemicalID() As Integer, ByRef aclsGUISelectedInformationSet As clsInformationSet, ByRef aclsGUISelectedGeospatialParameters As clsGeospatialParameters, ByRef asContaminantnames() As String, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef alDataSubType As Integer, ByRef acolInformationSets As colInformationSets, ByRef aclsPictureProperties As clsPictureProperties)
		
		' lIndex carries the interpolation or simulation choice into
		' CheckCorrelationModelParameters as its method index. Each case that uses it assigns it
		' from the selection state right before that call, so no value from an earlier case or
		' call is relied on.
		Dim lIndex As Integer
        Dim bEverySampleHasNondetectsFlagged As Boolean
		Dim lErrCode As Integer
		Dim clsErrorReport As clsErrorReport
		Dim lGeospatialParametersIndex As Integer
		Dim lContaminantIndex As Integer
        Dim lCorrelationModelIndex As Integer
		Dim clsGeospatialParameters As clsGeospatialParameters
		Dim clsGridDefinition As clsGridDefinition
		Dim clsLayer As clsLayer
		' A new constants object is made on each call. Its enumerations provide the Case labels
		' for picture types and sampling designs, the interview and sample-design values tested
		' before the checks, and the constants argument passed to several of the checks.
		Dim clsSADAConstants As clsSADAConstants
		Dim clsVariographySet As clsVariographySet
		Dim locList1 As clsDataLocationList
		Dim dDistance As Double
		Dim dDirectionDegrees As Double
		Dim dTilt As Double
		Dim dHorizontalRange As Double
		Dim dMinorRange As Double
		Dim dVerticalRange As Double
		Dim dInnerHoleDiameter As Double
		Dim dOuterHoleDiameter As Double
		Dim dPercentTolerance As Double
		Dim dContaminantThreshold As Double
		Dim dPercentTolerance2 As Double
		Dim dTotalNumberOfAnalytes As Double
		Dim adCumulativeProbability() As Double
		Dim adWIndicatorCutoffs() As Double
		Dim adSampledValue() As Double
		Dim adOrdinaryRank() As Double
		Dim adIndicatorCutoffs() As Double
        Dim dCoAnalyte1IndicatorCutoff As Double
        Dim dCorrelationCoefficient As Double
		Dim dCoAnalyte2IndicatorCutoff As Double
		Dim dCoAnalyte3IndicatorCutoff As Double
		Dim dCoAnalyte4IndicatorCutoff As Double
		Dim dCoAnalyte5IndicatorCutoff As Double
		Dim dCoAnalyte6IndicatorCutoff As Double
		Dim dCoAnalyte7IndicatorCutoff As Double
		Dim dCoAnalyte8IndicatorCutoff As Double
		Dim dCoAnalyte9IndicatorCutoff As Double
		Dim dCoAnalyte10IndicatorCutoff As Double
		Dim lModelCorrelationModelStructure As Integer
		Dim lObservationID As Integer
		Dim lChemicalID As Integer
		Dim lSampledValueCounter As Integer
        Dim lSampleDesign As Integer
		Dim lNewErrCode As Integer
		Dim lnlIndex As Integer
		Dim lComboIndexToInterpolationMethod As Integer
		Dim lStartCutoff As Integer
        ' The flag starts False on every call. It is handed only to SetGridSpecs.CheckForm and
        ' ChooseSampleDesign.CheckForm, so only those calls can change it. It is read once, after
        ' the Select, to decide whether user-defined extents are written into the site boundaries.
        Dim bThisComponentIsKnownToHaveEmptyExtents As Boolean
        Dim clsSimpleSpatialModelResult As clsSimpleSpatialModelResult
        Dim sNonFatalError As String
        Dim bUserSelectedPercentileMapping As Boolean
        Dim bUserSelectedUncertaintyAOCMappings As Boolean
        Dim bUserSelectedProbabilityTheoremApproach As Boolean
        Dim lChemicalIDSubCheck1 As Integer
        Dim lChemicalIDSubCheck2 As Integer
        Dim bProceedWithCheck As Boolean
        ' Holds the sampling design that the grid, geospatial and sample-design checks are told
        ' about, and chooses the inner branch under NewSampleMap. It is set once before any check
        ' and is not reassigned anywhere else in this method's own code.
        Dim lSamplingChoice As Integer
        Dim alIgnoredForms(10) As Boolean
        
        clsSADAConstants = New clsSADAConstants
		
		clsErrorReport = New clsErrorReport

		clsErrorReport.ErrorLocation = "CheckForm"

		abOk = False
		' lChemicalID comes from the GUI-selected information set and is used only for the
		' variography lookup in the CrossValidationMap case. Every other lookup here uses the
		' alChemicalID argument.
		lChemicalID = aclsGUISelectedInformationSet.ChemicalID
        ' In some cases interview is reset to something higher and then the user selects a data quality objective approach
        ' In terms of establishing whether estimation has occurred, don't let it reset it
        If aclsSelectionState.interview = clsSADAConstants.InterviewTypes.NewSampleInterview And aclsSelectionState.GUISelectedSampleChoice = clsSADAConstants.SamplingDesigns.MarssimGridSampleDesign Then
            ' When this branch runs, the constant it assigns is the same value the condition just
            ' compared the GUI choice with. Both branches therefore give lSamplingChoice the
            ' GUI-selected sample choice. Both operands of And are evaluated, because And does not
            ' short-circuit the way AndAlso does.
            lSamplingChoice = clsSADAConstants.SamplingDesigns.MarssimGridSampleDesign
        Else
            ' lSamplingChoice carries the sample choice into the grid, geospatial and
            ' sample-design checks, and picks the branch under NewSampleMap. alPictureContent picks the
            ' outer branch, so the two numbers can differ.
            lSamplingChoice = aclsSelectionState.GUISelectedSampleChoice
        End If
        aclsStepForms.SetCorrelationModelingParameters.grdVariographyParameters.Row = 0 ' This appears to prevent a CR/LP VB bug


        ' Like the variography grid above, the correlation-model grid is placed at column 0 before
        ' any check reads the step forms. Both settings are made while abOk is still False.
        aclsStepForms.SetCorrelationModelingParameters.grdCorrelationModelParameters.Col = 0
		
		' From here abOk is True, so HalfwayCheck always starts from success. Any later check that
		' clears the flag ends the method through its matching Exit Sub, and the caller receives
		' False.
		abOk = True
		
        ' This call just moves to the half-way point in the calculations if the user wants to do a partial run
        HalfwayCheck(abOk)

        ' When HalfwayCheck clears abOk, nothing below runs. No picture-specific check is made,
        ' the extents form is not checked, no extent fill happens, and the caller receives False.
        If abOk Then
            clsGeospatialParameters = New clsGeospatialParameters
            ' The empty-file extents check runs for every picture type before the Select. Even the
            ' picture types whose Case is empty therefore need a valid extents form, and a failure
            ' here ends the method before any picture-specific check.
            aclsStepForms.SetEmptyFileExtents.CheckForm(aclsSiteBoundaries, abOk)
            If abOk = False Then Exit Sub
            ' This test is always True when reached, because the line above has already left the
            ' method when abOk is False.
            If abOk Then
                ' Inside this With block, each bare member name in the Case labels below is a
                ' member of clsSADAConstants.PictureTypes.
                With clsSADAConstants.PictureTypes
                    'Check model specifications for Particular Form
                    Select Case alPictureContent
                        ' MultipleVerticalProfilePlot and the labels down to PlotResultsGallery
                        ' have empty bodies. For these picture types, only the halfway and extents
                        ' checks above decide abOk.
                        Case .MultipleVerticalProfilePlot
                        Case .ScreenByConcentration
                        Case .SumOfFractions, .ScreenByAnalysis
                        Case .PointRiskMap
                        Case .PointDoseMap
                        Case .PlotResultsGallery
                            'Notice that there is no work is done in this code block
                        Case .MARSSIMDataComboPlot
                        Case .HistogramPlot
                        Case .EmptyPlotMap
                        Case .DataPlot
                            ' With log display on, every primary-set value must be positive,
                            ' because the logarithm of zero or of a negative number is undefined.
                            ' This check never clears abOk. It only switches the log option off,
                            ' and the data plot goes ahead with plain values.
                            If aclsPictureProperties.ShowDataPlotWithLogValues = True Then
                                ' Observations are indexed from 1 to NumberOfData, and with no
                                ' data the loop body never runs and the option stays on. The count
                                ' comes from the acolInformationSets argument, while each value is
                                ' read from gcolInformationSets. Both must hold the same primary
                                ' set for the indices to line up.
                                For lObservationID = 1 To acolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData
                                    ' Worked example: for the values 4.1, 0.0 and 2.7, the loop
                                    ' stops at observation 2 because 0.0 <= 0. The message appears
                                    ' once, and observation 3 is never examined.
                                    If gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue(lObservationID) <= 0 Then
                                        MsgBox("You may not plot the log normal values as some data values are less than or equal to zero.  SADA is now turning off this option.")
                                        ' The ChooseData form's event flag is lowered while its
                                        ' checkbox is unchecked in code and raised again right
                                        ' after. Handlers on that form that test this flag can
                                        ' then ignore the programmatic change instead of treating
                                        ' it as a user click.
                                        aclsStepForms.ChooseData.mbThisFormIsPermittedToRespondToEvents = False
                                        aclsStepForms.ChooseData.chkShowLogValues.CheckState = CheckState.Unchecked
                                        aclsStepForms.ChooseData.mbThisFormIsPermittedToRespondToEvents = True
                                        ' The stored picture property is cleared as well as the
                                        ' checkbox, so the form and the picture properties agree
                                        ' that log values are off.
                                        aclsPictureProperties.ShowDataPlotWithLogValues = False
                                        ' Exit For leaves after the first non-positive value, so
                                        ' the message box is shown at most once per call whatever
                                        ' the number of bad values.
                                        Exit For
                                    End If
                                Next lObservationID
                            End If
                        ' The CDF, beta-distribution, rose-diagram and user-defined model plots
                        ' that follow run no checks here and pass on the strength of the extents
                        ' check alone.
                        Case .CDFPictureForData
                        Case .BetaDistributionPlot
                        Case .CDFPictureForModeledValues
                        Case .RoseVariographyDiagram
                        Case .UserDefinedModelPlot
                        Case .SmoothedDataPlot
                            ' The smoothed data plot depends only on the borehole smoothing form.
                            ' That form's CheckParameters sets abOk, and a failure ends the
                            ' method.
                            aclsStepForms.StepBoreHoleSmoothing.CheckParameters(abOk)
                            If abOk = False Then Exit Sub
                        Case .MapMath
                            ' Map algebra is checked with the project database, the constants, the
                            ' stored simple spatial result indexed by alChemicalID, and the
                            ' function ID picked in the selection state. The stored result is
                            ' taken directly with alChemicalID as its index, so that ID must
                            ' address an existing stored result.
                            aclsStepForms.StepMapAlgebra.CheckForm(abOk, adbSADAFile, clsSADAConstants, aclsStoredModelResults.SimpleSpatialModelResults(alChemicalID), aclsSelectionState.MapAlgebraSelectedFunctionID)
                            If abOk = False Then Exit Sub
                        ' Cross-validation runs the modeling chain without an interpolation-form
                        ' or grid check: helper data for subtype 2, then loading and checking
                        ' correlation parameters, then indicator cutoffs, and the temporary
                        ' geospatial check last.
                        Case .CrossValidationMap
                            ' Only subtype 2 triggers the helper-data check. The geospatial
                            ' parameters are looked up under the string form of alChemicalID, so
                            ' chemical ID 3 is looked up under the key "3".
                            If alDataSubType = 2 Then
                                CheckThatHelperDataAreSelected(acolGeospatialParameters.Item(CStr(alChemicalID)), abOk)
                                If abOk = False Then Exit Sub
                            End If
                            ' The variography set here is taken with lChemicalID for both keys,
                            ' which is the chemical of the GUI-selected information set paired
                            ' with itself. The later cutoff check in this case uses alChemicalID
                            ' for both keys instead.
                            clsVariographySet = acolVariographySets.Item(lChemicalID, lChemicalID)
                            ' Notice that you load the interpolation based on selection state not the GuiSelected choice here
                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                            ' lIndex is read only after the load call returns, so the correlation
                            ' check sees the interpolation choice as it stands after loading. The
                            ' load call's third argument, alChemicalID > alNumberOfContaminants,
                            ' is True for an ID past the contaminant count; for example, ID 6 with
                            ' 5 contaminants gives True.
                            lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                            ' The correlation check takes the cokriging model, intrinsic variable
                            ' and data transform from the selection state, together with the
                            ' GUI-selected geospatial parameters, alCutoffCounter as left by the
                            ' load call, and the contaminant names. A failure ends the method
                            ' before the cutoffs are examined.
                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                            If abOk = False Then Exit Sub
                            ' Cutoffs are checked against the GUI-selected set's sampled values
                            ' and include flags, with abUseOnlySelectedData passed alongside. The
                            ' variography set keyed by alChemicalID for both keys is passed as
                            ' well.
                            CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedInterpolationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                            If abOk = False Then Exit Sub
                            ' The geospatial check receives lSamplingChoice, the layer-design
                            ' combo box and current layers of the extents form, and the co-analyte
                            ' count of the geospatial parameters stored under CStr(alChemicalID).
                            ' aclsStoredModelResults is passed in two argument positions.
                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                            If abOk = False Then Exit Sub
                        ' Simulation checks the simulation scheme form first and the grid second,
                        ' before any correlation work. A bad scheme or grid is therefore reported
                        ' without the variography sets being loaded into the step form.
                        Case .GeostatisticalSimulationMap
                            aclsStepForms.ChooseSimulationScheme.CheckSimulationForm(abOk)
                            If abOk = False Then Exit Sub
                            ' SetGridSpecs.CheckForm also receives the empty-extents flag and the
                            ' GUI-selected data subtype. Any change it makes to the flag is acted
                            ' on after the Select.
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                            ' Notice that you load the simulation based on selection state not the GuiSelected choice here
                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedSimulationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                            ' lIndex is taken from the simulation choice, after the load call, for
                            ' the same reason as in the CrossValidationMap case.
                            lIndex = aclsSelectionState.GUISelectedSimulationChoice
                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                            If abOk = False Then Exit Sub
                            ' The cutoff check uses the simulation choice rather than the
                            ' interpolation choice, matching the index passed to the correlation
                            ' check just above.
                            CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedSimulationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                            If abOk = False Then Exit Sub
                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                            If abOk = False Then Exit Sub
                        ' Cost-benefit runs in three stages. First come checks for every chemical
                        ' ID: helper data and percentile mapping with uncertainty AOC mappings.
                        ' Next, the modeling chain runs for contaminant IDs only. Last, the
                        ' ecological, cost and grid checks run for every ID.
                        Case .CostBenefitPlot
                            If alDataSubType = 2 Then
                                CheckThatHelperDataAreSelected(acolGeospatialParameters.Item(CStr(alChemicalID)), abOk)
                                If abOk = False Then Exit Sub
                            End If
                            ' First check for pctl mapping with uncertainty mappings error
                            CheckThatUserIsUsingPercentileMappingWithUncertaintyAOCMappings(aclsSelectionState, abOk, clsSADAConstants)
                            If abOk = False Then Exit Sub
                            ' Only check this if we have a contaminant surface or if this analysis is not a single blank contaminant
                            If alChemicalID <= alNumberOfContaminants Then
                                ' Decision framework parameters can only be uncertainty or standard deviation mapping
                                aclsStepForms.SetDecisionCriteria.CheckParameters(abOk, alChemicalID > alNumberOfContaminants, aclsMediaData.MediaId = clsMediaTypes.UserDefinedModel, aclsStepForms.ChooseInterpolationScheme.TypeOfInterpolationCurrentlySelectedOnThisForm, alPictureContent, aclsStepForms.ChooseInterpolationScheme.TypeOfGeostatisticalResult_mean_percentile_SelectedOnThisForm)
                                If abOk = False Then Exit Sub
                                aclsStepForms.SetEcologicalFramework.CheckParameters(aclsAnalysistypes, aclsMediaData, abOk)
                                If abOk = False Then Exit Sub
                                ' The data-type argument is passed as a Boolean: True when the
                                ' GUI-selected set's DataType equals 2.
                                aclsStepForms.ChooseInterpolationScheme.CheckInterpolationForm(alComboIndexToInterpolationMethodArray, abThreeDimensional, aclsGUISelectedInformationSet.DataType = 2, abOk)
                                If abOk = False Then Exit Sub
                                ' VERY IMPORTANT NOTE CARRYOVER FROM: Case sadaHowManySamplesDoYouWantToModel
                                ' This call looks at information stored in the variogram sets and load the structure from one of these sets into the stepform
                                ' SET THE ORDER OF THE INPUT ARGUMENTS FOR EXACTLY AS THEY ARE AT THE STEPFORM
                                DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                                ' SET 'lIndex' in the same order = set it equal to actual index value chosen on stepform after call to the above sub
                                lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                                ' Check that correlation model paramters satisfy all of our check criteria - set to 'Ok'
                                CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                                If abOk = False Then Exit Sub
                                CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedInterpolationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                                If abOk = False Then Exit Sub
                                ' Notice that in the call below we make sure to pick up information from the previous form
                                CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                                If abOk = False Then Exit Sub
                            End If
                            ' For a contaminant ID, the ecological framework is checked a second
                            ' time here. For an ID above the contaminant count, this is its only
                            ' ecological check.
                            aclsStepForms.SetEcologicalFramework.CheckParameters(aclsAnalysistypes, aclsMediaData, abOk)
                            If abOk = False Then Exit Sub
                            ' Cost values are checked only after the modeling chain, so with
                            ' several problems a cost error is reported after any modeling error.
                            aclsStepForms.ChooseCostValues.CheckParameters(abOk)
                            If abOk = False Then Exit Sub
                            ' In this case the grid is checked last, after the costs, and its
                            ' result alone decides abOk for an ID above the contaminant count once
                            ' the earlier checks have passed.
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                        ' Soft cost-benefit checks only the decision criteria and the cost values,
                        ' with no modeling chain and no grid. abOk is tested once, after both
                        ' calls have run.
                        Case .SoftCostBenefitMap
                            ' Decision framework parameters can only be uncertainty or standard deviation mapping
                            aclsStepForms.SetDecisionCriteria.CheckParameters(abOk, alChemicalID > alNumberOfContaminants, aclsMediaData.MediaId = clsMediaTypes.UserDefinedModel, aclsStepForms.ChooseInterpolationScheme.TypeOfInterpolationCurrentlySelectedOnThisForm, alPictureContent, aclsStepForms.ChooseInterpolationScheme.TypeOfGeostatisticalResult_mean_percentile_SelectedOnThisForm)
                            aclsStepForms.ChooseCostValues.CheckParameters(abOk)
                            If abOk = False Then Exit Sub
                        ' LISA maps check the LISA parameter form before the grid, and each
                        ' failure ends the method.
                        Case .LISAMap
                            ' NOte you can also perform LISA grid for the resulting data.  Since this is the same algorithm
                            ' Then add the LISA check
                            aclsStepForms.SetLISAParameters.CheckForm(abOk)
                            If abOk = False Then Exit Sub
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                        Case .OrdinaryCorrelationPlot
                            ' The cone form check receives whether the run is three-dimensional
                            ' and whether variogram values are auto-fitted, along with the
                            ' constants, and it sets abOk.
                            aclsStepForms.SetCorrelationModelingParameters.CheckConeForm(abThreeDimensional, abAutoFitVariogramValues, abOk, clsSADAConstants)
                            If abOk = False Then Exit Sub
                        ' Estimation, like DoseMap, runs the grid, interpolation form, load,
                        ' correlation, cutoff and geospatial checks in that order. There is no
                        ' helper-data test and no contaminant-ID gate.
                        Case .EstimationMap
                            ' Here the grid is checked before the interpolation form, while the
                            ' CostBenefitPlot case checks the grid last.
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                            aclsStepForms.ChooseInterpolationScheme.CheckInterpolationForm(alComboIndexToInterpolationMethodArray, abThreeDimensional, aclsGUISelectedInformationSet.DataType = 2, abOk)
                            If abOk = False Then Exit Sub
                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                            ' SET 'lIndex' in the same order = set it equal to actual index value chosen on stepform after call to the above sub
                            lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                            If abOk = False Then Exit Sub
                            CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedInterpolationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                            If abOk = False Then Exit Sub

                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                            If abOk = False Then Exit Sub
                        ' Contoured risk runs the modeling chain only for contaminant IDs and the
                        ' grid check for every ID. For example, with 3 contaminants, ID 4 skips
                        ' the modeling chain and is checked for the grid alone.
                        Case .ContouredRiskMap
                            If alChemicalID <= alNumberOfContaminants Then
                                aclsStepForms.ChooseInterpolationScheme.CheckInterpolationForm(alComboIndexToInterpolationMethodArray, abThreeDimensional, aclsGUISelectedInformationSet.DataType = 2, abOk)
                                If abOk = False Then Exit Sub
                                DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                                lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                                CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                                If abOk = False Then Exit Sub
                                CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedInterpolationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                                If abOk = False Then Exit Sub
                                CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters.Item(CStr(alChemicalID)).NumberOfCoAnalytes)
                                If abOk = False Then Exit Sub
                            End If
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                        ' Probability maps check the grid and then the ecological framework first.
                        ' Unlike EstimationMap, they check the interpolation form after the
                        ' correlation and cutoff checks. There is no contaminant-ID gate, so the
                        ' modeling chain runs for every ID.
                        Case .ProbabilityMap
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                            aclsStepForms.SetEcologicalFramework.CheckParameters(aclsAnalysistypes, aclsMediaData, abOk)
                            If abOk = False Then Exit Sub
                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                            ' SET 'lIndex' in the same order = set it equal to actual index value chosen on stepform after call to the above sub
                            lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                            If abOk = False Then Exit Sub
                            CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedInterpolationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                            If abOk = False Then Exit Sub
                            aclsStepForms.ChooseInterpolationScheme.CheckInterpolationForm(alComboIndexToInterpolationMethodArray, abThreeDimensional, aclsGUISelectedInformationSet.DataType = 2, abOk)
                            If abOk = False Then Exit Sub
                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                            If abOk = False Then Exit Sub
                        ' Bayesian probability maps check neither the interpolation form nor the
                        ' indicator cutoffs. This is the one case that tests abOk right after the
                        ' load call.
                        Case .BayesianBasedProbabilityMap
                            If alDataSubType = 2 Then
                                CheckThatHelperDataAreSelected(acolGeospatialParameters.Item(CStr(alChemicalID)), abOk)
                                If abOk = False Then Exit Sub
                            End If
                            If abOk = False Then Exit Sub
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                            If abOk = False Then Exit Sub
                            ' SET 'lIndex' in the same order = set it equal to actual index value chosen on stepform after call to the above sub
                            lIndex = aclsSelectionState.GUISelectedInterpolationChoice

                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                            If abOk = False Then Exit Sub
                            ' BayesianBasedProbabilityMap, VarianceMap and BayesianBasedVarianceMap
                            ' have no indicator-cutoff check, so the geospatial check follows the
                            ' correlation check directly.
                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                            If abOk = False Then Exit Sub
                        ' Variance maps run the grid, interpolation form, load, correlation and
                        ' geospatial checks, with no cutoff check and no helper-data test.
                        Case .VarianceMap
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                            aclsStepForms.ChooseInterpolationScheme.CheckInterpolationForm(alComboIndexToInterpolationMethodArray, abThreeDimensional, aclsGUISelectedInformationSet.DataType = 2, abOk)
                            If abOk = False Then Exit Sub
                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                            lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                            If abOk = False Then Exit Sub
                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                            If abOk = False Then Exit Sub
                        ' ElevationMap runs no checks of its own.
                        Case .ElevationMap
                        ' Remedial maps share the opening checks and the contaminant-only block
                        ' with CostBenefitPlot. For an ID above the contaminant count, only the
                        ' helper-data, percentile-mapping and grid checks apply.
                        Case .RemedialMap
                            If alDataSubType = 2 Then
                                CheckThatHelperDataAreSelected(acolGeospatialParameters.Item(CStr(alChemicalID)), abOk)
                                If abOk = False Then Exit Sub
                            End If
                            ' First check for pctl mapping with uncertainty mappings error
                            CheckThatUserIsUsingPercentileMappingWithUncertaintyAOCMappings(aclsSelectionState, abOk, clsSADAConstants)
                            If abOk = False Then Exit Sub
                            ' Only check this if we have a contaminant surface or if this analysis is not a single blank contaminant
                            If alChemicalID <= alNumberOfContaminants Then
                                ' The checks match the CostBenefitPlot case inside this block.
                                aclsStepForms.SetDecisionCriteria.CheckParameters(abOk, alChemicalID > alNumberOfContaminants, (aclsMediaData.MediaId = clsMediaTypes.UserDefinedModel), aclsStepForms.ChooseInterpolationScheme.TypeOfInterpolationCurrentlySelectedOnThisForm, alPictureContent, aclsStepForms.ChooseInterpolationScheme.TypeOfGeostatisticalResult_mean_percentile_SelectedOnThisForm)
                                If abOk = False Then Exit Sub
                                aclsStepForms.SetEcologicalFramework.CheckParameters(aclsAnalysistypes, aclsMediaData, abOk)
                                If abOk = False Then Exit Sub
                                aclsStepForms.ChooseInterpolationScheme.CheckInterpolationForm(alComboIndexToInterpolationMethodArray, abThreeDimensional, aclsGUISelectedInformationSet.DataType = 2, abOk)
                                If abOk = False Then Exit Sub
                                DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                                lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                                CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                                If abOk = False Then Exit Sub
                                CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedInterpolationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                                If abOk = False Then Exit Sub
                                CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters.Item(CStr(alChemicalID)).NumberOfCoAnalytes)
                                If abOk = False Then Exit Sub
                            End If
                            ' Unlike CostBenefitPlot, no cost check and no second ecological check follow;
                            ' only the grid is checked.
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                        ' This case runs the same sequence as BayesianBasedProbabilityMap: helper
                        ' data for subtype 2, then the grid, load, correlation and geospatial
                        ' checks, with no interpolation-form or cutoff check.
                        Case .BayesianBasedVarianceMap
                            If alDataSubType = 2 Then
                                CheckThatHelperDataAreSelected(acolGeospatialParameters.Item(CStr(alChemicalID)), abOk)
                                If abOk = False Then Exit Sub
                            End If
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                            ' SET 'lIndex' in the same order = set it equal to actual index value chosen on stepform after call to the above sub
                            lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                            If abOk = False Then Exit Sub
                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                            If abOk = False Then Exit Sub
                        ' NRCPriorMuMap, NRCPriorSigmaMap and GridMap check only the grid.
                        Case .NRCPriorMuMap
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                        Case .NRCPriorSigmaMap
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                        Case .GridMap
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                        ' Dose maps repeat the EstimationMap sequence call for call.
                        Case .DoseMap
                            aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                            If abOk = False Then Exit Sub
                            aclsStepForms.ChooseInterpolationScheme.CheckInterpolationForm(alComboIndexToInterpolationMethodArray, abThreeDimensional, aclsGUISelectedInformationSet.DataType = 2, abOk)
                            If abOk = False Then Exit Sub
                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                            lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                            If abOk = False Then Exit Sub
                            CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedInterpolationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                            If abOk = False Then Exit Sub
                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                            If abOk = False Then Exit Sub
                        Case .SoftAreaOfConcernMap
                            ' SoftAreaOfConcernMap checks only the decision criteria.
                            aclsStepForms.SetDecisionCriteria.CheckParameters(abOk, alChemicalID > alNumberOfContaminants, aclsMediaData.MediaId = clsMediaTypes.UserDefinedModel, aclsStepForms.ChooseInterpolationScheme.TypeOfInterpolationCurrentlySelectedOnThisForm, alPictureContent, aclsStepForms.ChooseInterpolationScheme.TypeOfGeostatisticalResult_mean_percentile_SelectedOnThisForm)
                            If abOk = False Then Exit Sub
                        ' HistogramOfModelResults runs no checks of its own.
                        Case .HistogramOfModelResults
                        ' Sample maps branch on lSamplingChoice rather than on the picture type.
                        ' Whichever inner branch runs, the sample-design form is checked last,
                        ' unless an inner check has already ended the method.
                        Case .NewSampleMap
                            'Chooses a sample design.  In order for this to work we need a set of WithSelectedSampleChoice
                            'Enumerations that will allow this.
                            With clsSADAConstants.SamplingDesigns
                                ' This branches on the sample choice, not on alPictureContent.
                                ' The ellipgrid, standard grid and hot-spot search choices and any
                                ' unlisted value have no checks here, but they still reach the
                                ' sample-design check below.
                                Select Case lSamplingChoice
                                    Case .ThreeDimensionalEllipgrid, .StandardGridSampleDesign, .StandardUnalignedGridSampleDesign
                                    Case .HotSpotSearchWithUnknownHotSpot, .HotSpotSearchCalculateProbability, .HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef
                                    Case .SimpleEstimateRank, .SimpleAOCBoundaryDesign
                                        ' The checks match ContouredRiskMap, with the helper-data check
                                        ' added in front.
                                        If alDataSubType = 2 Then
                                            CheckThatHelperDataAreSelected(acolGeospatialParameters.Item(CStr(alChemicalID)), abOk)
                                            If abOk = False Then Exit Sub
                                        End If
                                        ' For example, with 2 contaminants, ID 3 skips this block
                                        ' and goes straight to the grid check that follows it.
                                        If alChemicalID <= alNumberOfContaminants Then
                                            aclsStepForms.ChooseInterpolationScheme.CheckInterpolationForm(alComboIndexToInterpolationMethodArray, abThreeDimensional, aclsGUISelectedInformationSet.DataType = 2, abOk)
                                            If abOk = False Then Exit Sub
                                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                                            lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                                            If abOk = False Then Exit Sub
                                            CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedInterpolationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                                            If abOk = False Then Exit Sub
                                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                                            If abOk = False Then Exit Sub
                                        End If
                                        aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                                        If abOk = False Then Exit Sub
                                    ' The soft-data-only designs need only a valid grid before the
                                    ' sample-design check.
                                    Case .EstimateRankSoftDataOnly, .AOCBoundaryDesignSoftDataOnly
                                        aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                                        If abOk = False Then Exit Sub
                                    Case .RipleysKSampleDesign, .MoransISampleDesign, .GearysCSampleDesign
                                        aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                                        If abOk = False Then Exit Sub
                                        ' LISA parameters are checked after the grid here, which
                                        ' is the reverse of the LISAMap case.
                                        aclsStepForms.SetLISAParameters.CheckForm(abOk)
                                        If abOk = False Then Exit Sub
                                    ' The checks match RemedialMap without the decision-criteria
                                    ' check.
                                    Case .AOCBoundaryDesign
                                        If alDataSubType = 2 Then
                                            CheckThatHelperDataAreSelected(acolGeospatialParameters.Item(CStr(alChemicalID)), abOk)
                                            If abOk = False Then Exit Sub
                                        End If
                                        ' First check for pctl mapping with uncertainty mappings error
                                        CheckThatUserIsUsingPercentileMappingWithUncertaintyAOCMappings(aclsSelectionState, abOk, clsSADAConstants)
                                        If abOk = False Then Exit Sub
                                        ' Here the ecological framework check sits inside the
                                        ' contaminant gate, while CostBenefitPlot also runs one
                                        ' outside it. An ID above the contaminant count therefore
                                        ' gets no ecological check in this branch.
                                        If alChemicalID <= alNumberOfContaminants Then
                                            aclsStepForms.SetEcologicalFramework.CheckParameters(aclsAnalysistypes, aclsMediaData, abOk)
                                            If abOk = False Then Exit Sub
                                            aclsStepForms.ChooseInterpolationScheme.CheckInterpolationForm(alComboIndexToInterpolationMethodArray, abThreeDimensional, aclsGUISelectedInformationSet.DataType = 2, abOk)
                                            If abOk = False Then Exit Sub
                                            DetermineIfCorrelationParametersShouldBeLoadedFromStepFormForSpatialModelingAndThenLoadThem(aclsSelectionState.GUISelectedInterpolationChoice, alCutoffCounter, alChemicalID > alNumberOfContaminants, acolVariographySets, alCorrelationModelStructureIDIndex, aclsStepForms, abOk)
                                            lIndex = aclsSelectionState.GUISelectedInterpolationChoice
                                            CheckCorrelationModelParameters(acolVariographySets, lIndex, aclsSelectionState.GUISelectedCokrigingModelChoice, aclsSelectionState.GUISelectedIntrinsicVariableChoice, aclsSelectionState.GUISelectedCokrigingDataTransform, clsSADAConstants, aclsGUISelectedGeospatialParameters, alChemicalID, alCutoffCounter, abOk, asContaminantnames)
                                            If abOk = False Then Exit Sub
                                            CheckThatIndicatorCutoffsAreMonotonicIncreasing(aclsSelectionState.GUISelectedInterpolationChoice, aclsGUISelectedInformationSet.StandardSampledData.SampledValue, aclsGUISelectedInformationSet.StandardSampledData.Include, abUseOnlySelectedData, acolVariographySets.Item(alChemicalID, alChemicalID), abOk)
                                            If abOk = False Then Exit Sub
                                            CreateTemporaryGeospatialClassAndCheckGeospatialParameters(adbSADAFile, aclsSelectionState, lSamplingChoice, aclsResult, aclsMediaData.MediaId, aclsStoredModelResults, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, aclsStepForms.SetEmptyFileExtents.cmbLayerDesigns, aclsAnalysistypes, aclsMARSIMMSampleDesign, aclsStoredModelResults, alChemicalID, alNumberOfContaminants, aclsStepForms, abThreeDimensional, alPictureContent, asLayerDesignComboBoxToClassArray, alComboIndexToStoredModelChemicalID, abOk, acolGeospatialParameters(CStr(alChemicalID)).NumberOfCoAnalytes)
                                            If abOk = False Then Exit Sub
                                        End If
                                        aclsStepForms.SetGridSpecs.CheckForm(aclsSiteBoundaries, aclsSelectionState, lSamplingChoice, abOk, aclsGUISelectedInformationSet.DataSubtype, bThisComponentIsKnownToHaveEmptyExtents)
                                        If abOk = False Then Exit Sub
                                End Select
                                ' Try to minimize the chance of gridding out of the study area for multiple information sets
                                aclsStepForms.ChooseSampleDesign.CheckForm(lSamplingChoice, aclsSiteBoundaries, aclsStoredModelResults.UserDefinedModels(alChemicalID), abOk, bThisComponentIsKnownToHaveEmptyExtents, aclsSelectionState.WarnUserInThisFileAboutDenseGrids)
                                If abOk = False Then Exit Sub
                            End With
                        ' The empty picture-type slots each match a label but run no checks, so
                        ' they pass on the extents check alone.
                        Case .EmptyPictureTypeSlotT
                        Case .EmptyPictureTypeSlotU
                        Case .EmptyPictureTypeSlotV
                        Case .EmptyPictureTypeSlotW
                        Case .EmptyPictureTypeSlotX
                        Case .EmptyPictureTypeSlotY
                        Case .EmptyPictureTypeSlotZ
                    End Select

                    ' This line is reached only when no branch has left early, so abOk is True
                    ' here. With the flag set, user-defined extents are written into
                    ' aclsSiteBoundaries; this changes the site boundaries but leaves abOk as it
                    ' is.
                    If bThisComponentIsKnownToHaveEmptyExtents Then aclsStepForms.SetEmptyFileExtents.FillInUserDefinedExtents(aclsSiteBoundaries)
                End With
            End If
        End If
	End Sub
End Class
