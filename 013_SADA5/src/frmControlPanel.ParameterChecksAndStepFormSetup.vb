Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports DAO
Partial Friend Class frmControlPanel
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Applies only when the interpolation choice is ordinary kriging, indicator kriging or
    ''' cokriging and the remedial uncertainty selection is percentile bands. For every other
    ''' combination abOk stays True and no message is shown. Any rejection sets abOk to False, and
    ''' so does a No answer to the prompt.
    ''' </summary>
    Public Sub CheckThatUserIsUsingPercentileMappingWithUncertaintyAOCMappings(ByRef aclsSelectionState As clsSelectionState, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants)
        Dim dCenterValue As Double
        Dim MinusValue As Double
        Dim PlusValue As Double
        Dim saCombined() As String
        Dim clsGeospatialConstants As clsGeospatialConstants
        abOk = True
        clsGeospatialConstants = aclsSADAConstants.GeospatialConstants
        'AT THIS POINT WE ARE GOING TO CHECK THAT THE USER IS NOT DOING UNCERTAINTY MAPPING WITH PERCENTILES.
        If aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.Ordinarykriging Or _
               aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.IndicatorKriging Or _
                aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.Cokriging Then
            'NOW CHECK THAT WE ARE DOING UNCERTAINTY BANDING:
            If aclsSelectionState.GUISelectedRemedialUncertaintySelection = clsGeospatialConstants.Remedial_PercentileBands Then
                'NOW CHECK THAT WE ARE USING PERCENTILE MAPPING
                If aclsSelectionState.GUISelectedPercentileKrigingID = clsGeospatialConstants.MeanKriging Then
                    ' A percentile kriging ID of MeanKriging is treated here as the percentile
                    ' option not being chosen. Banding by percentile intervals needs that option,
                    ' so the settings are rejected before any band values are read.
                    MsgBox("You have chosen to do uncertainty banding on you area of concern based on percentile intervals. Before you can do this you must select the percentile option for your kriging approach (interpolation step)")
                    abOk = False
                Else
                    ' The band runs from center minus MinusValue to center plus PlusValue. For
                    ' example, 0.5 with 0.4 and 0.4 gives 0.1 to 0.9.
                    dCenterValue = aclsSelectionState.GUISelectedKrigingPercentileValue
                    MinusValue = aclsSelectionState.GUISelectedPercentileBandMinusValue
                    PlusValue = aclsSelectionState.GUISelectedPercentileBandPlusValue
                    ' An off-median center is allowed, but the user must confirm it. A Yes answer
                    ' still goes on to the bound checks below.
                    If dCenterValue <> 0.5 Then
                        ReDim saCombined(8)
                        saCombined(0) = "You have selected to do percentile uncertainty bands on your area of concern. Right now you have a centered percentile value of "
                        saCombined(1) = CStr(dCenterValue)
                        saCombined(2) = " giving a percentile range of "
                        saCombined(3) = CStr(dCenterValue - MinusValue)
                        saCombined(4) = " to "
                        saCombined(5) = CStr(dCenterValue + PlusValue)
                        saCombined(6) = " While noncentered percentile values are acceptable, this is more intuitively done with a percentile value centered at the median (0.5). " & _
                            "Do you want to proceed with centered percentile value of "
                        saCombined(7) = CStr(dCenterValue)
                        saCombined(8) = "?"
                        ' Only No is handled. Yes falls through to the range checks with abOk
                        ' still True.
                        Select Case MsgBox(String.Concat(saCombined), MsgBoxStyle.YesNo)

                            Case MsgBoxResult.No
                                abOk = False
                                Exit Sub
                        End Select
                    End If
                    ' The upper bound must stay strictly below 1. For example, 0.5 + 0.5 = 1.0 is
                    ' rejected, while 0.5 + 0.49 = 0.99 passes.
                    If dCenterValue + PlusValue >= 1 Then 'DENSITY IS LOWER THAN IT SHOULD BE 
                        ReDim saCombined(6)
                        saCombined(0) = "Your upper percentile range of "
                        saCombined(1) = CStr(dCenterValue)
                        saCombined(2) = " + "
                        saCombined(3) = CStr(PlusValue)
                        saCombined(4) = " = "
                        saCombined(5) = CStr(dCenterValue + PlusValue)
                        saCombined(6) = " is greater than or equal to one. This is too high. You'll need to adjust the upper uncertainty interval."
                        MsgBox(String.Concat(saCombined))
                        abOk = False
                        Exit Sub
                    End If
                    ' The lower bound must stay strictly above 0. For example, 0.5 - 0.5 = 0 is
                    ' rejected, and 0.3 - 0.4 = -0.1 is also rejected.
                    If dCenterValue - MinusValue <= 0 Then
                        ReDim saCombined(6)
                        saCombined(0) = "Your lower percentile range of "
                        saCombined(1) = CStr(dCenterValue)
                        saCombined(2) = " - "
                        saCombined(3) = CStr(MinusValue)
                        saCombined(4) = " = "
                        saCombined(5) = CStr(dCenterValue - MinusValue)
                        saCombined(6) = " is less than or equal to zero. This is too low. You'll need to adjust the lower uncertainty interval."
                        MsgBox(String.Concat(saCombined))
                        abOk = False
                        Exit Sub
                    End If
                End If
            End If
        End If
        clsGeospatialConstants = Nothing
    End Sub
    ''' <summary>
    ''' This only ever lowers abOk. When at least one co-analyte is set, abOk keeps whatever value
    ''' the caller passed in, so the caller must set it True first.
    ''' </summary>
    Public Sub CheckThatHelperDataAreSelected(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abOk As Boolean)
        If aclsGeospatialParameters.NumberOfCoAnalytes = 0 Then
            MsgBox("You have no helper data selected. You must choose helper data to update the map with first.")
            abOk = False
            Exit Sub
        Else
        End If
    End Sub
    ''' <summary>
    ''' Only spatial models 4 and 8 are tested. Any other model returns abOk = True at once, without
    ''' reading the sample data.
    ''' </summary>
    Public Sub CheckThatIndicatorCutoffsAreMonotonicIncreasing(ByRef alChosenSpatialModel As Integer, ByRef adMeasuredSampleValue() As Double, ByRef abIncludeID() As Boolean, ByRef abUseOnlySelectedData As Boolean, ByRef aclsVariographySet As clsVariographySet, ByRef abOk As Boolean)
        'AT THIS POINT WE CHECK THAT THE USER IS NOT DOING INDICATOR KRIGING WITH CUTOFF VALUES THAT DON'T MAKE GLOBAL CDF AS A FUNCTION OF CUTOFF VALUE A NONDECREASING FUNCTION.
        '****************************************************************************
        Dim MAXIndex As Integer 'CALCULATED IN THIS PROCEDURE THEN IGNORED.
        Dim MINIndex As Integer 'CALCULATED IN THIS PROCEDURE THEN IGNORED.
        'TRUE IF GLOBAL CDF VALUES ARE STRICTLY INCREASING SO WE CAN BACK OUT CORRESPONDING CUTOFF VALUES.
        Dim bCDFIsMonotonicallyIncreasing As Boolean
        Dim clsSADAConstants As New clsSADAConstants
        Dim adCDFValue() As Double 'USED TO COMPUTE GLOBAL CDF VALUES FOR INDICATOR CUTOFFS.
        Dim DataCDF() As Double
        Dim adGlobalCutoffValue() As Double
        Dim lNumberOfIncludedPoints As Integer
        Dim clsErrorReport As New clsErrorReport
        ' Starting False means every early exit below leaves the operation blocked unless abOk is
        ' raised explicitly.
        abOk = False 'TURNED TO TRUE OR EXITED IF OPERATION IS PERMITTED TO CONTINUE.
        If alChosenSpatialModel = 4 Or _
           alChosenSpatialModel = 8 Then
            ' Reduces the full sample set to the included points, using abIncludeID and the
            ' selected-data option. It returns them in DataCDF along with their count. Any error
            ' reported here blocks the operation.
            ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(adMeasuredSampleValue, abIncludeID, DataCDF, abUseOnlySelectedData, lNumberOfIncludedPoints, clsErrorReport)
            ' abOk now depends on the error report alone. When the CDF test passes it stays at
            ' this value.
            abOk = (clsErrorReport.ErrorID = 0)
            If lNumberOfIncludedPoints > 0 And abOk = True Then
                ' Without indicator transforms there are no cutoffs to test. The user is stopped
                ' here before the cutoff array is requested.
                If aclsVariographySet.IndicatorTransformCount = 0 Then
                    MsgBox("You must have a set of indicator variogram models specified for this operation.")
                    abOk = False
                    Exit Sub
                End If
                ' The order matters: cutoffs first, then global CDF values at those cutoffs from
                ' the included data, then the test on those CDF values. Each step consumes the
                ' previous step's array.
                aclsVariographySet.ReturnArrayOfCutoffValues(adGlobalCutoffValue)
                GlobalCDF(aclsVariographySet.IndicatorTransformCount, adGlobalCutoffValue, DataCDF, adCDFValue, True)
                ' The test runs on the CDF values, not on the cutoffs themselves. Cutoffs that
                ' rise but have no data between them give equal CDF values and still fail.
                GlobalCDFIsStrictlyIncreasing(aclsVariographySet.IndicatorTransformCount, adCDFValue, MAXIndex, MINIndex, bCDFIsMonotonicallyIncreasing)
            Else
                MsgBox("You must have at least some included data to perform this operation.")
                ' No included data counts as a failed CDF test, so the failure message below is
                ' shown as well.
                bCDFIsMonotonicallyIncreasing = False
            End If
            ' On success abOk keeps the value taken from the error report. No further check
            ' follows.
            If bCDFIsMonotonicallyIncreasing = False Then
                abOk = False
                MsgBox("During calculation of global CDF values required to perform indicator kriging, it was discovered that CDF values are not in strict increasing order. The indicator cutoffs set while performing experimental variography or correlation modeling may not be sufficient here.  Make sure cutoffs are in ascending order and the number of data falling below each cutoff increases with each cutoff value. This condition can result in errors in calculation or the software itself. To fix this condition, you will need to return to experimental variography or correlation modeling and choose different cutoffs.  If you have a polygon turned on with Use Only Selected Data chosen on the Geospatial tab, make sure you click this option in the variography and correlation windows as well.")
                Exit Sub
            Else 'WE PASS THE TEST SO WE LET THE USER CONTINUE IN THE FUNCTION.
            End If
        Else
            abOk = True
            Exit Sub
        End If
        '****************************************************************************
    End Sub 'CheckThatIndicatorCutoffsAreMonotonicIncreasing
    '####################################################################################
    Private Sub CreateTemporaryGeospatialClassAndCheckGeospatialParameters(ByRef adbSADAFile As DAO.Database, ByRef aclsSelectionState As clsSelectionState, _
        ByRef alSamplingChoice As Integer, ByRef aclsResult As clsResult, ByRef alMediaId As Integer, _
        ByRef aclsStoredModelResults As clsStoredModelResults, _
        ByRef acolLayerDesigns As colLayerDesigns, ByRef acolCurrentLayers As colLayer, _
        ByRef acmbLayerDesignChoices As ComboBox, ByRef aclsAnalysisTypes As clsAnalysisTypes, _
        ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef aclsStoredModelResult As clsStoredModelResults, ByRef alChemicalId As Integer, _
        ByRef alNumberOfContaminants As Integer, ByRef aclsStepForms As clsStepForms, ByRef abThreeDimensional As Boolean, ByRef alPictureContent As Integer, _
        ByRef asLayerDesignComboBoxToClassArray() As String, ByRef alComboIndexToStoredModelChemicalID() As Integer, ByRef abOk As Boolean, ByRef alNumberOfCoAnalytes As Integer)
        '******************************************************************
        Dim clsGeospatialParameter As New clsGeospatialParameters
        ' Builds a local clsGeospatialParameters from the current step-form state and runs
        ' CheckGeospatialParameters on it. Only abOk reports the outcome to the caller.
        Dim frmStepChooseInterpolation As frmStepChooseInterpolation
        Dim clsLayer As clsLayer 'USED TO ALIAS ALL LAYERS IN THE ICOLLECTION OF LAYERS.
        Dim sMessage As String
        ' The object is reset before anything is loaded. The co-analyte count is set afterwards so
        ' the reset cannot clear it.
        clsGeospatialParameter.EraseAllParameters()
        clsGeospatialParameter.NumberOfCoAnalytes = alNumberOfCoAnalytes
        'AT THIS POINT WE ARE GOING TO MAKE SURE THAT THE USER HAS CHOSEN TO INTERPOLATE ON THE APPROPRIATE LAYERS.
        frmStepChooseInterpolation = aclsStepForms.ChooseInterpolationScheme
        ' These "Halfway" loads read the interpolation, search-neighborhood and simulation
        ' settings from their step forms into the local object. CheckGeospatialParameters then
        ' judges what the forms currently hold.
        frmStepChooseInterpolation.HalfwayLoadInterpolationParameters(aclsSelectionState.interview, alChemicalId, alNumberOfContaminants, clsGeospatialParameter, aclsSelectionState, True, aclsStoredModelResults, alComboIndexToStoredModelChemicalID)
        aclsStepForms.SetSearchNeighborHood.HalfwayLoadParameterValues(clsGeospatialParameter)
        aclsStepForms.ChooseSimulationScheme.HalfwayLoadSimulationParameters(alChemicalId, alNumberOfContaminants, clsGeospatialParameter, aclsSelectionState, aclsStoredModelResults)
        '*************************************************************************************************
        'I NEED TO CREATE A CLSGEOPSATIALPARAMETERS CLASS HERE SO THAT I CAN SET THE LAYERS APPROPRIATELY.
        'NEXT I NEED TO CHECK THE GEOSPATIAL PARAMETERS TO MAKE SURE THAT EVERYTHING IS PROPERLY SET UP BASED ON THE INTERPOLATION SCHEME SELECTED.
        clsGeospatialParameter.Layers = acolCurrentLayers
        ' The layer-thickness warning applies only to two-dimensional data. Three-dimensional runs
        ' go straight to the parameter check.
        If Not abThreeDimensional Then
            ' The warning is shown at most once. The first interpolated layer with nonzero
            ' thickness either stops the routine (No) or ends the loop (Yes).
            For Each clsLayer In acolCurrentLayers
                If clsLayer.Interpolate = True Then
                    ' A ZThickness of exactly zero is treated as a surface layer and causes no
                    ' warning.
                    If clsLayer.ZThickness <> 0.0# Then
                        If MsgBox("Warning: You have two dimensional data and are attempting to interpolate over one or more layer(s) that is not a surface layer. In particular, you have a layer " & _
                            "that has thickness " & CStr(clsLayer.ZThickness) & " and depending on your choice for interpolating at either the middle or top of the layer, and you interpolation scheme, there may not " & _
                            "be sufficient data close enought to complete the task. In general, contouring 2d data in a 3d layering scheme is not recommended as results can be unexpected or unreliable. " & _
                            "Do you wish to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            abOk = False
                            Exit Sub
                        End If
                        ' After a Yes the remaining layers are not examined, so one confirmation
                        ' covers all thick layers.
                        Exit For
                    End If
                End If
            Next clsLayer
        End If
        '*************************************************************************************************
        '########################################################################################
        Call CheckGeospatialParameters(clsGeospatialParameter, abThreeDimensional, -999, sMessage, abOk, False, alPictureContent)
        '********************************************************************************************************************
        'IF THE CHECK GEOSPATIAL PARAMETERS DOES NOT RETURN ABOK = TRUE THEN WE MUST PROHIBIT THE USER FROM BEING ABLE TO SELECT ANOTHER FORM.
        'WE MIGHT NOT HAVE THE LAYER ID, WE MIGHT NOT HAVE THE APPROPRIATE POINT ID FOR LAYER INTERPOLATION SCHEME, AND OTHER ERRORS DETECTED IN THE FUTURE.
        'BUT FOR NOW THIS IS APPROPRIATE AS THERE IS NOT TRUE PROBLEM IN EXITING THE ROUTINE AND CKEARLY INDICATING TO THE USER WHAT THE ERROR IS AND TELLING THE
        'USER NOT TO ALLOW THE USER TO MOVE FORWARD.
        If abOk = False Then
            'There is no reason to fill out forms just to NOT map them
        End If

    End Sub
    ''' <summary>
    ''' Resets the control panel to its navigation state and loads the chemical-independent settings
    ''' into the step forms. The nondetects option is read from the database here, just before it is
    ''' needed.
    ''' </summary>
    Public Sub InitializeTheStepForms( _
        ByRef aclsStepForms As clsStepForms, _
        ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsCrossValidationInformation As clsCrossValidationInformation, _
        ByRef aclsRemedialDesign As clsRemedialDesign, _
        ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, _
        ByRef aclsSiteBoundaries As clsDataSpatialExtent, _
        ByRef acolLayerDesigns As colLayerDesigns, ByRef acolPolygonLevels As colPolygonLevels, ByRef abShowOnlyIncludedPolygons As Boolean, _
        ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef acolResults As colResults, ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters, _
        ByRef aclsEditableGridDefinition As clsGridDefinition, ByRef asRecentDateQueries() As String, _
        ByRef acolGISInternals As colGISInternals, ByRef aclsCanvasEvents As clsCanvasEvents, _
        ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsSelectionState As clsSelectionState, _
        ByRef asLayerDesignComboBoxToClassArray() As String, ByRef aclsStoredModelResults As clsStoredModelResults, _
        ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsResult As clsResult, _
        ByRef aclsUserDefinedSiteBoundaries As clsDataSpatialExtent, ByRef abUserDefinedSiteBoundariesAreInEffect As Boolean, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef alChemicalID As Integer, _
        ByRef alCutoffCounter As Integer, ByRef acolVariographySets As colVariographySets, _
        ByRef abShowNumberOfPairedPoints As Boolean, ByRef abShowZeroValuedPoints As Boolean, ByRef abShowZeroPairedPoints As Boolean, _
        ByRef alComboIndexToSampleDesignIDMapping() As Integer, ByRef alComboIndexToSimulationMethodArray() As Integer, _
        ByRef abSADAFileHasHardData As Boolean, ByRef abLogTransformed As Boolean, ByRef abUseSamePercentileValueForAllContaminants As Boolean, ByRef abThreeDimensional As Boolean, ByRef alComboIndexToInterpolationMethodArray() As Integer, _
        ByRef adEcologicalDoseCriteria As Double, ByRef asContaminantNames() As String, ByRef acolHTMLReports As colHTMLReports)
        '*******************************************************************************************************
        'DESCRIPTION OF PARAMTERS:
        'aclsDataQueryTools - OBJECT CONTAINING ENTIRE CURRENT SADA DATABASE AS CREATED FROM THE RESENT DATA QUERY SCREEEN.
        Dim alTempInterview As Integer
        Dim LayerColl As colLayer

        '**************************************************************************
        'OUR FIRST ORDER OF BUSINESS IN THIS PROCEDURE IS TO SET UP THE NONDETECTS OPTION FROM THE DATABASE.
        'IN THE PAST THIS HAD BEEN DONE PREMATURELY AT INSTANTIATION OF THE SADA DATABASE QUERY IN ALG 2.
        'AT THIS TIME WE ARE ONLY DOING THE NONDETECTS QUERY JUST BEFORE IT IS NEEDED RATHER THAN AHEAD OF TIME.
        '*********************************************************
        'alTempInterview is a variable that is used in order to prevent Error of Type InvalidCastException came up when we try to pass argument 5 from
        'step 1 to ByRef in step2 or 3.
        alTempInterview = NonDetectsOption(aclsDataQueryTools.SADAFile)
        ' All panel objects are hidden first, then the interview panel and the Show Me, Back and
        ' Next buttons are enabled. This leaves the step navigation usable.
        Call HideAllControlPanelObjects()
        pbxInterview.Enabled = True
        cmdShowMe.Enabled = True
        cmdBack.Enabled = True
        cmdNext.Enabled = True
        'CALL FillInStepForm FUNCTION FROM FRMCONTROLPANEL.FRM IN ORDER TO TAKE ADVANTAGE OF IDEA OF CONSISTENCY OF ASSIGNING VALUES IN CLSSTEPFORMS.CLS AND
        'FRMSTEP#.FRM
        Call FillInStepFormsWithChemicalIndependentParameters(aclsStepForms, aclsDataQueryTools, aclsCrossValidationInformation, alTempInterview, aclsRemedialDesign, aclsEcologicalRiskParameters, aclsSiteBoundaries, acolLayerDesigns, acolLayerDesigns.CurrentLayerDesign.Layers, acolPolygonLevels, abShowOnlyIncludedPolygons, abUseOnlySelectedDataForInterpolation, aclsAnalysisTypes, acolResults, aclsNewSampleDesignParameters, _
         aclsEditableGridDefinition, asRecentDateQueries, acolGISInternals, aclsCanvasEvents, aclsPictureProperties, aclsSelectionState, aclsStoredModelResults, acolHTMLReports)
    End Sub
    '#####################################################################################
    Public Sub FillInStepFormParametersWithChemicalSpecificParameters(ByRef aclsMediaData As clsMediaData, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsSelectionState As clsSelectionState, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsStepForms As clsStepForms, _
        ByRef asLayerDesignComboBoxToClassArray() As String, ByRef aclsCurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign, _
        ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsResult As clsResult, _
        ByRef aclsCanvasEvents As clsCanvasEvents, ByRef aclsUserDefinedSiteBoundaries As clsDataSpatialExtent, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef abUserDefinedSiteBoundariesAreInEffect As Boolean, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef alChemicalID As Integer, _
        ByRef alNumberOfContaminants As Integer, ByRef alCutoffCounter As Integer, ByRef acolVariographySets As colVariographySets, ByRef abShowNumberOfPairedPoints As Boolean, ByRef abShowZeroValuedPoints As Boolean,
        ByRef abShowZeroPairedPoints As Boolean, ByRef adbSADAFile As DAO.Database, ByRef acolPolygonLevels As colPolygonLevels, ByRef abShowOnlyIncludedPolygons As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, _
        ByRef acolMARSSIMSampleDesigns As colMARSSIMSampleDesigns, ByRef alComboIndexToSampleDesignIDMapping() As Integer, ByRef abInitialSampleDesign As Boolean, ByRef alComboIndexToSimulationMethodArray() As Integer, _
        ByRef abSADAFileHasHardData As Boolean, ByRef abLogTransformed As Boolean, ByRef abUseSamePercentileValueForAllContaminants As Boolean, ByRef abThreeDimensional As Boolean, ByRef alComboIndexToInterpolationMethodArray() As Integer, _
        ByRef adEcologicalDoseCriteria As Double, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef asContaminantNames() As String, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alNumberOfMediaContaminants() As Integer, ByRef abContaminantIsIncluded() As Boolean, _
        ByRef abContaminantMayBeIncluded() As Boolean, ByRef alDataType() As Integer, ByRef alDatasubtype() As Integer, ByRef alMediaIDs() As Integer, ByRef alComboIndexToStoredResultChemicalID() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef alPictureContent As Integer, ByRef alNumberOfModelLines As Integer)
        'DESCRIPTION OF PASSED PARAMETERS:
        'aclsMediaData - OBJECT SPECIFYING CACHED VALUES BEING REFORMATTED BY ALL MEDIA SPECIFIC DEFINITIONS.
        'aclsStoredModelResults - OBJECT CONTAINING MODEL RESULTS AND USER DEFINED MODEL VALUES AFTER SUPPORTING FILES ARE REPOSITORY WITHIN THE APPLICATION UNTIL DATABASE IS UNLOCKED BY SPECIFIC CHEMICAL.
        'aclsGeospatialParameters - OBJECT CONTAINING PARAMETER VALUES DEFINING NECESSARY INPUT TO GEOSTATISTICAL MAPPING FUNCTIONS.
        'acolLayerDesigns -OBJECT CONTAINING ALL LAYER DESIGNS BASED ON TRANSITION SCREEN ENTRIES.
        'aclsSelectionState - OBJECT CONTAINING STATED OF SELECTION AT ANY TIME DURING ANALYSIS.
        'asLayerDesignComboBoxToClassArray - ARRAY LINKING SETS OF LAYER DESIGNS WITH CHEMICAL DESGNATION IN SADA DATABASE. INTRODUCED TO SOLVE LAYERDESIGNNAME CHARACTER CASE CHANGE PROBLEM.
        'acolPolygonLevels - COLLECTION CONTAINING CONTOUR LEVELS.
        'abShowOnlyIncludedPolygons - BOOLEAN TRUE IF SELETED CONTOUR LEVELS ARE ONLY IN THE RANGE IN WHICH INTERPOLATION WAS PERFROMED.
        'aclsUserDefinedSiteBoundries - OBJECT SPECIFYING SITE BOUNDARIES MANUALLY ENTERED.
        'aclcSiteBoundries - OBJECT SPECIFYING DATA EXTENT.
        'abUserDefinedSiteBoundariesAreInEffect - BOOLEAN TRUE IF USER DEFIEND SITE BOUNDARIES ARE BEING USED IN DEFINING THE GRID SIZE OF A SET OF INTERPOLATION RESULTS.
        'alCorrelationModelStructureIDIndex - STATES WHICH CORREALTION MODEL STRUCTURE IS USED
        'alChemicalID - ID OF CURRENT CHEMICAL.
        'alNumberOfContaminants - NUMBER OF CONTAMINANTS CONTAINED WITHIN THE DATABASE.
        'aintCutoffCountr - NUMBER OF CUTOFFS
        'acolVariographySets - COLLECTION OF VARIOGRAPHY SETS FOR EACH CHEMICAL TO BE INTERPOLATED.
        'ashowNumberOfPairedPoints - BOOLEAN TO DISPLAY NUMBER OF PAIRED POINTS
        'abShowZeroValuedPoints - BOOLEAN DISPLAY ZERO VALUED POINTS
        'aboolShowZeroPairedPoints - BOOLEAN DISPLAY PAIRED POINTS IF VALUE CONDITIONED TO HAVE ZERO VARIANCE.
        'adEcologicalDoseCriteria - CONTAINS ECOLOGICAL DOSE VALUES FOR EACH CONTAMIANTS.
        'sContaminantNames() - ARRAY GIVING CONTAMIANTNAMES TO EACH CHEMICAL.
        '*******************************************************

        mbFillingInTheForm = True 'NEED TO DO THIS SO THAT CODE IS NOT EVERYTHING IS NOT LOADED TO THE STACK AND NOT AFFECT AN INFINITE LOOP BECAUSE OF INFINITE CALL OF COMMANDBUTTONCLICK SUBROUTINE.
        '***********************************************

        '#################################################################
        'This is the user defined model.
        If alDatasubtype(alChemicalID) = 3 Or alDatasubtype(alChemicalID) = 1 Or 2 Then

            ' Loads the user-defined model stored under the current chemical ID into the model
            ' editing form.
            Call aclsStepForms.EditUserModel.UpdateFormWithSelectionSpecificParameters(aclsStoredModelResults.UserDefinedModels(alChemicalID))
        End If
        Call aclsStepForms.ChooseData.UpdateFormWithSelectionSpecificParameters(abLogTransformed)
        Call aclsStepForms.StepMapAlgebra.UpdateFormWithSelectionSpecificParameters(aclsStoredModelResults.SimpleSpatialModelResults, aclsSADAConstants.MapAlgebraConstants, alChemicalID)
        Call aclsStepForms.DrawUserDefinedModel.UpdateFormWithSelectionSpecificParameters(alChemicalID, alDatasubtype)
        Call aclsStepForms.PostProcessSimulations.UpdateFormWithSelectionSpecificParameters(aclsGeospatialParameters)
        ' The interpolation and simulation forms receive their own combo boxes, along with the
        ' arrays that map combo indexes to method IDs. Those arrays must stay in step with the
        ' combo contents.
        Call aclsStepForms.ChooseInterpolationScheme.UpdateFormWithSelectionSpecificParameters(aclsStepForms.ChooseInterpolationScheme.cmbInterpolationMethod, alChemicalID, alNumberOfContaminants, aclsGeospatialParameters, abThreeDimensional, aclsSelectionState.interview, aclsSelectionState.GUISelectedSampleChoice, alComboIndexToInterpolationMethodArray, abUseSamePercentileValueForAllContaminants, adbSADAFile, aclsStoredModelResults, aclsSelectionState, asContaminantNames, abContaminantMayBeIncluded, alMediaTypeContaminantArray, alNumberOfMediaContaminants, aclsMediaData, alComboIndexToStoredResultChemicalID, alDatasubtype(alChemicalID))
        Call aclsStepForms.ChooseSimulationScheme.UpdateFormWithSelectionSpecificParameters(aclsStepForms.ChooseSimulationScheme.cmbInterpolationMethod, alChemicalID, alNumberOfContaminants, aclsGeospatialParameters, alComboIndexToSimulationMethodArray, adbSADAFile, aclsStoredModelResults, aclsSelectionState, aclsSADAConstants)
        Call aclsStepForms.ChooseHelperAnalytes.UpdateFormWithSelectionSpecificParameters(alNumberOfContaminants, alChemicalID, aclsGeospatialParameters, adbSADAFile, asContaminantNames, abContaminantIsIncluded, alMediaTypeContaminantArray, alNumberOfMediaContaminants, aclsMediaData)
        'PRIOR TO INITIALIZING THE MODEL PARAMETERS ON THE CONTROLLING FORM WE NEED TO MAKE SURE THAT
        'THE LAYER DESIGN ASSOCIATED WITH THE SELECTION IS SELECTED.
        Call aclsStepForms.SetEmptyFileExtents.DetermineIfTheSelectedLayerDesignIsTheRightOneAndChangeItIfNot(acolLayerDesigns, asLayerDesignComboBoxToClassArray, aclsAnalysisTypes, aclsSelectionState, aclsCurrentMARSSIMSampleDesign, aclsStoredModelResults, aclsGeospatialParameters, aclsResult, alChemicalID, aclsCanvasEvents, aclsSADAConstants, alDatasubtype(alChemicalID))
        'THIS ARISES BECAUSE OF THE NEED FOR DIMENSIONS OF THE LAYER TO BE PRODUCED AN ARRAY OF CENTROIDS FOR EACH LAYER.
        'SITE BOUNDARIES OBJECT CONTAINED IN SELECTION CLASS IN THE AOC HANDLE.
        Call aclsStepForms.SetEmptyFileExtents.DetermineCurrentSiteBoundaries(aclsSelectionState, aclsMediaData, aclsAnalysisTypes, aclsUserDefinedSiteBoundaries, aclsResult, aclsCurrentMARSSIMSampleDesign, aclsSiteBoundaries, abUserDefinedSiteBoundariesAreInEffect)
        'MOVED CODE TO PROCEDURE BECAUSE THE FORM CODE WILL NOT RUN IF IT IS ALREADY ASSOCIATED WITH A MODAL PROCEDURE THROUH ANOTHER FORM.
        Call aclsStepForms.SetEmptyFileExtents.UpdateFormWithSelectionSpecificParameters(aclsSiteBoundaries, acolLayerDesigns, acolPolygonLevels, abShowOnlyIncludedPolygons, abUseOnlySelectedDataForInterpolation, aclsAnalysisTypes, aclsSelectionState.interview, 0, aclsMediaData, aclsCurrentMARSSIMSampleDesign, asLayerDesignComboBoxToClassArray)
        
        ' These forms take no chemical-specific arguments. They are refreshed here so they keep
        ' the same order as the other step forms.
        Call aclsStepForms.SetGISLayers.UpdateFormWithSelectionSpecificParameters()
        Call aclsStepForms.SetGridSpecs.UpdateFormWithSelectionSpecificParameters()
        Call aclsStepForms.SetCorrelationModelingParameters.FillInTheFormWithSelectionSpecificParameters(alChemicalID, alNumberOfContaminants, aclsGeospatialParameters, alCorrelationModelStructureIDIndex, alCutoffCounter, acolVariographySets, abShowNumberOfPairedPoints, abShowZeroValuedPoints, _
                                                                                                          abShowZeroPairedPoints, asContaminantNames, alMediaIDs, alDatasubtype, adbSADAFile, aclsSelectionState, aclsCanvasEvents, alPictureContent, alNumberOfModelLines)
        ' The second argument is True when the chemical ID is beyond the contaminant count.
        Call aclsStepForms.SetSearchNeighborHood.UpdateFormWithSelectionSpecificParameters(aclsGeospatialParameters, alChemicalID > alNumberOfContaminants)
        Call aclsStepForms.CrossValidate.UpdateFormWithSelectionSpecificParameters()
        '############################################################################
        Call aclsStepForms.SetMARSSIMSamplingParameters.UpdateFormWithSelectionSpecificParameters(adbSADAFile, acolMARSSIMSampleDesigns, aclsAnalysisTypes.SelectedAnalysis, alChemicalID, aclsMediaData)
        'CALL CHOOSESAMPLEDESIGN.UPDATE FORM WITH SELECTION SPECIFIC PARAMETERS
        Call aclsStepForms.ChooseSampleDesign.UpdateFormWithSelectionSpecificParameters(abInitialSampleDesign, alComboIndexToSampleDesignIDMapping, aclsAnalysisTypes, alChemicalID, alDataType(alChemicalID), alDatasubtype(alChemicalID), aclsSADAConstants)
        Call aclsStepForms.SetEcologicalFramework.UpdateFormWithSelectionSpecificParameters(adEcologicalDoseCriteria)
        Call aclsStepForms.SetDecisionCriteria.UpdateFormWithSelectionSpecificParameters(aclsRemedialDesign, alChemicalID)
        ' LISA parameters are loaded only for chemical IDs within the contaminant count. Higher
        ' IDs leave that form as it was.
        If alChemicalID <= alNumberOfContaminants Then
            Call aclsStepForms.SetLISAParameters.UpdateFormWithSelectionSpecificParameters(aclsGeospatialParameters)
        End If


        Call aclsStepForms.ChooseCostValues.UpdateFormWithSelectionSpecificParameters(aclsRemedialDesign.CostingInformation, alChemicalID)
        ' The flag is cleared only after every form above has been updated. An exception part way
        ' through leaves it set to True.
        mbFillingInTheForm = False
    End Sub
    Public Sub frmControlPanel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The panel sits at the left edge of the screen, level with the top of the main form's
        ' toolbar.
        Me.Left = 0
        Me.Top = gfrmTheMainForm.ToolBarNate.Top
        ' The drive letters below are taken from this directory, so it must be set first.
        gsUsersDirectory = SADADirectoryLocation()
        ' Left(..., 1) keeps only the first character, for example "C" from "C:\Data". An empty
        ' directory gives an empty string, and a UNC path gives a backslash.
        gsUsersDrive = Microsoft.VisualBasic.Left(gsUsersDirectory, 1)
        gsApplicationsDrive = Microsoft.VisualBasic.Left(gsUsersDirectory, 1)
    End Sub
End Class
