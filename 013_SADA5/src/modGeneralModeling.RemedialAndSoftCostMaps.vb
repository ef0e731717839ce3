' Builds remedial-design and cost-analysis results for a gridded site model and writes them into
' the shared result documentation object. DevelopRemedialMap starts from samples: it gathers
' decision criteria, then either takes an updated prior-information map, kriges the included
' samples, or computes a pooled risk map. It then hands the estimated grid and a per-block
' post-remediation concentration to CalculateRemedialAreas. DevelopSoftRemedialMap runs that same
' last step on the node values of an existing stored or user-defined model, with no interpolation.
' DevelopSoftCostMap spreads evenly spaced concentration thresholds between such a model's minimum
' and maximum into the costing information. Each routine clears the documentation first, records
' its path in the error report, and signals failure through that report's ErrorID instead of
' raising.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic

Imports FSERAv5

Partial Module modGeneralModeling

    ''' <summary>
    ''' Builds a remedial-design map for the contaminant alChemicalID and leaves the outcome in
    ''' aclsResultDocumentation.MapResult and aclsRemedialDesign. Every exit returns normally, so
    ''' callers must read aclsErrorReport.ErrorID afterwards to detect failure.
    ''' </summary>
    Sub DevelopRemedialMap(ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef asContaminantNames() As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef alChemicalID As Integer, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abThreeDimensional As Boolean, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef acolLayers As colLayer, ByRef abLogTransformed() As Boolean, ByRef acolVariographySets As colVariographySets, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgress As frmAdvancedProgress, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsColorPreferencesForVariousItems As clsColorPreferencesForVariousItems)

        'calculate the number of points found in the grid structure
        Dim lNumberOfInterpolatedPoints As Integer
        Dim alIndex As Integer

        ' Fixed at 10 below and passed to ConfigureSpatialInclusions and PooledRiskMap; nothing in
        ' this routine changes it afterwards.
        Dim lTotalPoints As Integer

        Dim aclsSADAConstants As New clsSADAConstants

        Dim aclsHumanHealthModel As HumanHealthModel

        Dim adTempArray() As Double
        Dim adTempArray2() As Double
        Dim adTempArray3() As Double
        Dim adTempArray4() As Double

        Dim aclsStandardSampleData As clsStandardSampleData
        ' Per-block post-action concentration, used from index 1 with index 0 left unused. It is
        ' all zeros after a prior-information update and one constant per block for sampled data.
        ' For pooled data it is passed to PooledRiskMap without being dimensioned here.
        Dim adPostActionConcentration() As Double
        ' Upper bound of the sample arrays; the loops below read samples 1 through lTopWL.
        Dim lTopWL As Integer
        Dim i As Integer
        Dim xyz As Integer
        ' A True value means success here: the checks after the pooled-data validation and after
        ' CalculateRemedialAreas treat False as failure.
        Dim bEcoUnSuccessful As Boolean
        Dim sErrorLocation As String

        Const sSubroutineName As String = "DevelopRemedialMap"

        'Set error value in event broke.
        On Error GoTo ERH_DevelopRemedialMap

        'Note the error location.
        sErrorLocation = aclsErrorReport.ErrorLocation & "\" & sSubroutineName
        ' Each routine appends its own name to the location path, so a failure deep inside reports
        ' the chain of routines that led to it.
        aclsErrorReport.ErrorLocation = sErrorLocation

        aclsStandardSampleData = aclsInformationSet.StandardSampledData

        ' Clearing first means the documentation holds only this run's site, grid and decision
        ' results.
        aclsResultDocumentation.Clear()

        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(acolGeospatialParameters.Item(alChemicalID).GridDefinition)

        lTotalPoints = 10

        'Read it's contamination levels
        On Error Resume Next
        ' From here on, runtime errors are skipped instead of jumping to the handler, so later
        ' failures surface only through the ErrorID and flag checks after each call. If the sample
        ' arrays are empty, UBound fails and lTopWL keeps its default of 0.
        lTopWL = UBound(aclsStandardSampleData.Easting, 1)

        ' Pooled data first validate the included contaminants' geospatial and risk setup. The
        ' routine then recomputes which samples fall inside the site layers before anything is
        ' estimated.
        If (aclsInformationSet.DataType = clsDataTypes.PooledSampleData) Then
            CalculateNumberOfContaminantsAndCheckAllParametersUsedForContaminantsInPooledRiskMap(17, aclsDataQueryTools, aclsRiskParameters, aclsDataQueryTools.ContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, acolGeospatialParameters, asContaminantNames, aclsRemedialDesign, abThreeDimensional, bEcoUnSuccessful, acolLayers, acolVariographySets, alChemicalID)
            If bEcoUnSuccessful = False Then
                aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
                aclsErrorReport.ErrorDescription = "Error with one or more contaminants geospatial or risk models."
                Exit Sub
            End If
            DetermineDataInclusion(aclsStandardSampleData.Easting, aclsStandardSampleData.Northing, aclsStandardSampleData.Depth, aclsStandardSampleData.Include, acolLayers, aclsDataQueryTools.MediaData.MediaId, aclsErrorReport, False)
        End If

        ' Decision criteria are gathered unconditionally, so the remedial design carries its
        ' thresholds before either map path runs.
        RetrieveDecisionCriteria(aclsDataQueryTools.SADAFile, aclsRiskParameters, alChemicalID, aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId), aclsDataQueryTools.MediaTypeContaminantArray, aclsDataQueryTools.MediaData, aclsRemedialDesign, aclsDataQueryTools.NumberOfContaminants, aclsDataQueryTools.ContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, asContaminantNames, aclsAnalysisTypes, aclsEcologicalRiskParameters, aclsErrorReport, aclsMARSSIMClass, True, acolLayers, aclsResultDocumentation)
        ' Subtype 2 uses the map already built by DevelopUpdatedPriorInformationMap, so no kriging
        ' runs and the post-action concentrations stay zero.
        If aclsInformationSet.DataSubtype = 2 Then
            DevelopUpdatedPriorInformationMap(aclsDataQueryTools, aclsInformationSet, abUseOnlySelectedDataForInterpolation, abThreeDimensional, acolLayers, acolGeospatialParameters.Item(alChemicalID), acolVariographySets, aclsErrorReport, alChemicalID, afrmProgress, aclsSADAConstants, aclsResultDocumentation)

            If aclsErrorReport.ThereAreErrors() = True Then
                Exit Sub
            End If

            ' The block count is columns times rows times layers. For example, a 10 by 20 grid
            ' with 3 layers gives 600, and the array is dimensioned to 600 so that indices 1 to
            ' 600 can be used.
            xyz = acolGeospatialParameters(alChemicalID).GridDefinition.NumberOfX * acolGeospatialParameters(alChemicalID).GridDefinition.NumberOfY * acolGeospatialParameters(alChemicalID).Layers.Count
            ReDim adPostActionConcentration(xyz)

            For alIndex = 1 To xyz
                adPostActionConcentration(alIndex) = 0
            Next alIndex

            ' Puts the updated final map into RawEstimatedValues, the array the sampled-data path
            ' fills by kriging, so both paths hand MapResult over with raw estimates in the same
            ' place. Array.Copy makes this a separate array rather than a second reference to the
            ' final map.
            ReDim aclsResultDocumentation.MapResult.RawEstimatedValues(aclsResultDocumentation.MapResult.FinalMapValues.GetUpperBound(0))
            Array.Copy(aclsResultDocumentation.MapResult.FinalMapValues, aclsResultDocumentation.MapResult.RawEstimatedValues, aclsResultDocumentation.MapResult.FinalMapValues.GetLength(0))
        Else
            aStatusBar.Panels(0).Text = "Calculating . . ."

            xyz = acolGeospatialParameters(alChemicalID).GridDefinition.NumberOfX * acolGeospatialParameters(alChemicalID).GridDefinition.NumberOfY * acolGeospatialParameters(alChemicalID).Layers.Count

            ReDim aclsResultDocumentation.MapResult.RawEstimatedValues(xyz)

            ' Marks which grid blocks and which samples lie inside the layer design. An error here
            ' restores the default cursor and stops the routine before any estimation.
            ConfigureSpatialInclusions(lTotalPoints, aclsStandardSampleData.Easting, aclsStandardSampleData.Northing, aclsStandardSampleData.Depth, acolLayers, acolGeospatialParameters(alChemicalID).GridDefinition, aclsResultDocumentation.MapResult.IncludeBlock, aclsStandardSampleData.Include, aclsErrorReport, aclsDataQueryTools.MediaData, 0)
            If aclsErrorReport.ErrorID <> 0 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            If aclsInformationSet.DataType = clsDataTypes.PooledSampleData Then
                ' Pooled data get a combined risk estimate on the grid instead of kriging of a
                ' single contaminant.
                PooledRiskMap(aclsResultDocumentation, aclsDataQueryTools, lTotalPoints, alChemicalID, aclsStandardSampleData.Easting, aclsStandardSampleData.Northing, aclsStandardSampleData.Depth, asContaminantNames, abUseOnlySelectedDataForInterpolation, acolGeospatialParameters, acolVariographySets, aclsRiskParameters, aclsDataQueryTools.ContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, aclsResultDocumentation.MapResult.RawEstimatedValues, aclsResultDocumentation.MapResult.IncludeBlock, aclsResultDocumentation.MapResult.PointValues, aclsStandardSampleData.Include, lTopWL, acolLayers, adPostActionConcentration, bEcoUnSuccessful, abLogTransformed, aclsRemedialDesign, aclsErrorReport, afrmProgress, aStatusBar, "")
                If aclsErrorReport.ErrorID <> 0 Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                ' This assigns the array reference, so UpperPercentileValue and FinalMapValues
                ' name the same array afterwards.
                aclsResultDocumentation.MapResult.UpperPercentileValue = aclsResultDocumentation.MapResult.FinalMapValues
                aclsResultDocumentation.MapResult.IncludePoint = aclsStandardSampleData.Include
            End If

            If (aclsInformationSet.DataType = clsDataTypes.SampledData) Then

                'The following could possibly be mitigated by using more specific indices in the kriging routine called above.
                aclsResultDocumentation.MapResult.RawKrigingVariance = New Double(xyz) {}
                aclsResultDocumentation.MapResult.IncludePoint = aclsStandardSampleData.Include

                ' Reduces the full sample set to the points used for interpolation, honouring the
                ' Include flags and abUseOnlySelectedDataForInterpolation. The kept points come
                ' back in the four temporary arrays, and their count in
                ' lNumberOfInterpolatedPoints.
                ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(aclsStandardSampleData.SampledValue, aclsStandardSampleData.Easting, aclsStandardSampleData.Northing, aclsStandardSampleData.Depth, aclsStandardSampleData.Include, adTempArray, adTempArray4, adTempArray2, adTempArray3, abUseOnlySelectedDataForInterpolation, lNumberOfInterpolatedPoints, aclsErrorReport)
                If aclsErrorReport.ErrorID <> 0 Then
                    Exit Sub
                End If
                ' With zero usable points there is nothing to krige from, so the routine stops
                ' with ErrorID -1.
                If lNumberOfInterpolatedPoints = 0 Then
                    aclsErrorReport.ErrorDescription = "No data are available for completing the map."
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If

                ' Kriges the kept points onto the grid, filling the raw estimates and kriging
                ' variance. Whether the design uses percentile bands is passed as a flag, together
                ' with the design's lower and upper percentiles and the percentile arrays.
                ProduceRawContourMap(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, acolGeospatialParameters.Item(alChemicalID), adTempArray, adTempArray4, adTempArray2, adTempArray3, acolVariographySets, abLogTransformed(alChemicalID), abThreeDimensional, acolGeospatialParameters.Item(alChemicalID).GSLIBEstimationOption, acolGeospatialParameters.Item(alChemicalID).GSLIBEstimationParameter, True, aclsResultDocumentation.MapResult.RawEstimatedValues, aclsResultDocumentation.MapResult.RawKrigingVariance, aclsRemedialDesign.UncertaintyBandType = clsGeospatialConstants.Remedial_PercentileBands, aclsRemedialDesign.LowerPercentileValue, aclsRemedialDesign.UpperPercentileValue, aclsResultDocumentation.MapResult.UpperPercentileValue, aclsResultDocumentation.MapResult.LowerPercentileValue, aclsResultDocumentation.MapResult.IncludeBlock, True, aclsErrorReport, alChemicalID, afrmProgress, False, Nothing, 0)

                If aclsErrorReport.ErrorID <> 0 Then
                    Exit Sub
                End If

                ' General and custom analyses show the raw sample values at each point, while
                ' human-health and ecological analyses replace them with risk-model results.
                If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.General Or aclsAnalysisTypes.CurrentAnalysisIsCustom Then
                    ReDim aclsResultDocumentation.MapResult.PointValues(lTopWL)
                    'NB: The following condition is added to avoid display out of range error.

                    If alChemicalID <= aclsDataQueryTools.NumberOfContaminants Then
                        For i = 1 To lTopWL
                            aclsResultDocumentation.MapResult.PointValues(i) = aclsStandardSampleData.SampledValue(i)
                        Next
                    End If
                Else
                    If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
                        ' A new human-health model is created for each map, and
                        ' MultiplePointRiskModel turns the sample concentrations into PointValues
                        ' for this contaminant.
                        aclsHumanHealthModel = New HumanHealthModelClass
                        MultiplePointRiskModel(aclsHumanHealthModel, aclsDataQueryTools.SADAFile, alChemicalID, aclsDataQueryTools.NumberOfContaminants, aclsDataQueryTools.MediaData, aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId), aclsDataQueryTools.MediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, aclsDataQueryTools.ContaminantIsIncluded, aclsRiskParameters, True, aclsStandardSampleData.SampledValue, aclsResultDocumentation.MapResult.PointValues)
                    End If
                    If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
                        ' Decision basis 1 converts samples to ecological ratios, and basis 2
                        ' converts them and the estimated grid to doses. Any other value leaves
                        ' PointValues as they were.
                        If aclsEcologicalRiskParameters.DecisionBasis = 1 Then
                            ConvertPointValuesToEcologicalRatios(aclsStandardSampleData.SampledValue, aclsDataQueryTools.SADAFile, aclsDataQueryTools.MediaData, asContaminantNames(alChemicalID), aclsEcologicalRiskParameters, aclsResultDocumentation.MapResult.PointValues, False, bEcoUnSuccessful, aclsResultDocumentation)
                        End If

                        If aclsEcologicalRiskParameters.DecisionBasis = 2 Then
                            ConvertPointValuesToEcologicalDose(aclsStandardSampleData.SampledValue, aclsDataQueryTools.SADAFile, aclsDataQueryTools.MediaData, asContaminantNames(alChemicalID), aclsResultDocumentation.MapResult.PointValues, False, aclsEcologicalRiskParameters, bEcoUnSuccessful)
                            ' When the sample conversion sets the flag to True, the estimated grid
                            ' is converted to doses as well. A clone is passed as the input
                            ' because the same array receives the output.
                            If bEcoUnSuccessful Then ConvertPointValuesToEcologicalDose(CType(aclsResultDocumentation.MapResult.RawEstimatedValues.Clone(), Double()), aclsDataQueryTools.SADAFile, aclsDataQueryTools.MediaData, asContaminantNames(alChemicalID), aclsResultDocumentation.MapResult.RawEstimatedValues, False, aclsEcologicalRiskParameters, bEcoUnSuccessful)
                        End If
                    End If
                End If

                ' Every block gets the same post-remediation concentration for this contaminant,
                ' for example 5 in each of the 600 blocks of the grid above.
                ReDim adPostActionConcentration(xyz)

                For alIndex = 1 To xyz
                    adPostActionConcentration(alIndex) = aclsRemedialDesign.PostRemediationConcentration(alChemicalID)
                Next alIndex
            End If

        End If

        ' Runs for every branch on whatever estimates and post-action values were prepared. If the
        ' flag is False afterwards, this is reported as ErrorID -1 without a description.
        CalculateRemedialAreas(alChemicalID, aclsDataQueryTools.NumberOfContaminants, aclsRemedialDesign, acolGeospatialParameters(alChemicalID), adPostActionConcentration, True, False, bEcoUnSuccessful, aclsResultDocumentation.MapResult, acolLayers, aclsColorPreferencesForVariousItems)
        If bEcoUnSuccessful = False Then
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        aclsResultDocumentation.AddRemedialDesignDecisionParameters(aclsRemedialDesign, alChemicalID, acolLayers)
        aclsResultDocumentation.AddSummaryOutComeForRemedialDesign(aclsRemedialDesign, alChemicalID)

        ' Re-sets ErrorLocation to this routine's path before the normal exit.
        aclsErrorReport.ErrorLocation = sErrorLocation

        Exit Sub
' Only errors raised before error trapping is switched off reach this handler. It copies Err into
' the report so callers see a non-zero ErrorID.
ERH_DevelopRemedialMap:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        Exit Sub

    End Sub


    ''' <summary>
    ''' Produces a remedial map from an existing model's node values, either a stored model result
    ''' or a user-defined model, so nothing is interpolated. The analysis type is fixed to General
    ''' and the media to the user-defined model.
    ''' </summary>
    Sub DevelopSoftRemedialMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef abAskForDecisionCriteria As Boolean, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsColorPreferencesForVariousItems As clsColorPreferencesForVariousItems)
        Dim alPointIndex As Integer
        Dim i As Integer
        Dim aclsAnalysisTypes As clsAnalysisTypes
        Dim aclsCustomRiskParameters As clsEcologicalRiskParameters
        Dim aclsRiskParametersArr As clsRiskParameters
        Dim aclsSADAConstants As New clsSADAConstants
        Dim aclsGeospatialParameters As New clsGeospatialParameters
        Dim aclsGridDefinition As clsGridDefinition
        Dim acoThisLayers As colLayer
        ' Post-remediation concentration per node, filled from index 1 in the same layout as
        ' RawEstimatedValues.
        Dim adForthPoints() As Double
        Dim bEcoUnSuccessful As Boolean
        Dim lNumberOfContaminants As Integer
        Dim alMediaTypeContaminantArray(,) As Integer

        Dim aiResultArray() As Integer
        Dim abPlaceHolder1() As Boolean
        Dim abPlaceHolder2() As Boolean
        Dim sTempNameArray() As String
        Dim sErrorLocation As String

        Const sSubroutineName As String = "DevelopSoftRemedialMap"

        Dim aclsMediaData As clsMediaData
        Dim lNumberOfPoints As Integer

        'Set error value in event broke.
        On Error GoTo ERH_DevelopSoftRemedialMap

        'Note the error location.
        sErrorLocation = aclsErrorReport.ErrorLocation & "\" & sSubroutineName
        aclsErrorReport.ErrorLocation = sErrorLocation

        aclsResultDocumentation.Clear()
        aclsAnalysisTypes = New clsAnalysisTypes
        aclsMediaData = New clsMediaData
        aclsMediaData.MediaId = clsMediaTypes.UserDefinedModel
        aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.General

        Dim lChemicalID As Integer

        lChemicalID = aclsInformationSet.ChemicalID
        ' After this point errors are skipped rather than sent to the handler, so failures show
        ' only through the ErrorID and flag checks.
        On Error Resume Next
        If aclsInformationSet.DataSubtype = clsDataSubTypes.StoredModel Then
            ' Cloned, so later changes to the map leave the stored model's own results unchanged.
            aclsResultDocumentation.MapResult.RawEstimatedValues = aclsInformationSet.SimpleSpatialModelResult.ModelResults.Clone
            aclsGridDefinition = aclsInformationSet.SimpleSpatialModelResult.BasicParameters.GridDefinition
            acoThisLayers = aclsInformationSet.SimpleSpatialModelResult.BasicParameters.Layers
        Else
            ' A user-defined model fills RawEstimatedValues with its node attribute values; the
            ' grid and layers are taken from the model itself.
            aclsInformationSet.UserDefinedModel.ReturnAttributeValuesForEachNode(aclsResultDocumentation.MapResult.RawEstimatedValues)
            aclsGridDefinition = aclsInformationSet.UserDefinedModel.GridDefinition
            acoThisLayers = aclsInformationSet.UserDefinedModel.LayerDesign.Layers
        End If


        ' Criteria are gathered only on request. The risk, contaminant and name arguments are
        ' empty locals here, passed alongside the local General analysis and user-defined media
        ' objects.
        If abAskForDecisionCriteria = True Then
            RetrieveDecisionCriteria(aclsDataQueryTools.SADAFile, aclsRiskParametersArr, lChemicalID, lNumberOfContaminants, alMediaTypeContaminantArray, aclsMediaData, aclsRemedialDesign, alPointIndex, abPlaceHolder1, abPlaceHolder2, aiResultArray, sTempNameArray, aclsAnalysisTypes, aclsCustomRiskParameters, aclsErrorReport, aclsMARSSIMClass, True, acoThisLayers, aclsResultDocumentation)
        End If

        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acoThisLayers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsGridDefinition)
        ' Marks which grid blocks lie inside the layer design into MapResult.IncludeBlock; an
        ' error here ends the routine.
        DetermineBlockInclusion(aclsGridDefinition, aclsResultDocumentation.MapResult.IncludeBlock, acoThisLayers, aclsErrorReport, False)
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If
        lNumberOfPoints = 0
        ' CalculateRemedialAreas takes a geospatial parameter object, so a fresh one is filled
        ' with this model's grid and layers.
        aclsGeospatialParameters.GridDefinition = aclsGridDefinition
        aclsGeospatialParameters.Layers = acoThisLayers
        ' Sized to the upper bound of the estimates. The loop fills indices 1 upward, so index 0
        ' stays 0.
        ReDim adForthPoints(aclsResultDocumentation.MapResult.RawEstimatedValues.GetUpperBound(0))

        For i = 1 To aclsResultDocumentation.MapResult.RawEstimatedValues.GetUpperBound(0)
            adForthPoints(i) = aclsRemedialDesign.PostRemediationConcentration(lChemicalID)
        Next i

        ' The layer argument here is the information set's gridded-result layer collection, not
        ' the acoThisLayers used for inclusion and documentation.
        CalculateRemedialAreas(lChemicalID, aclsDataQueryTools.NumberOfContaminants, aclsRemedialDesign, aclsGeospatialParameters, adForthPoints, True, False, bEcoUnSuccessful, aclsResultDocumentation.MapResult, aclsInformationSet.LayerCollectionUsedWhenIAmAGriddedResult(), aclsColorPreferencesForVariousItems)
        If bEcoUnSuccessful = False Then
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If
        aclsResultDocumentation.AddRemedialDesignDecisionParameters(aclsRemedialDesign, lChemicalID, acoThisLayers)
        aclsErrorReport.ErrorLocation = sErrorLocation

        Exit Sub
ERH_DevelopSoftRemedialMap:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        Exit Sub
    End Sub

    ''' <summary>
    ''' Builds CostLineResolution evenly spaced concentration thresholds from an existing model's
    ''' values over the included blocks. They run from the minimum to the maximum and are stored in
    ''' the remedial design's costing information.
    ''' </summary>
    Sub DevelopSoftCostMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef acolLayers As colLayer, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)
        '*************************************************************************************
        '*Purpose:**This procedure computes the slicing intervals for the cost function analysis.
        '*************************************************************************************
        Dim adMinValue As Double 'minimum value of all isosurfaces (unordered)
        Dim adMaxValue As Double 'maximum value of all isosurfaces (unordered)
        Dim adIncrement As Double
        Dim adInterval As Double
        Dim adOutside As Double

        Dim adResultArray() As Double

        Dim alIndex As Integer
        Dim aiIsUsed() As Boolean

        Dim aclsSADAConstants As New clsSADAConstants

        Dim acolGridLayers As colLayer
        Dim lNumberOfTopInterval As Integer
        Dim lNumberOfBlocksExceedingLimit As Integer
        Dim sErrorLocation As String

        Const sSubroutineName As String = "DevelopSoftCostMap"

        Dim aclsGridDefinition As clsGridDefinition

        'Set error value in event broke.
        On Error GoTo ERH_DevelopSoftCostMap

        'Note the error location.
        sErrorLocation = aclsErrorReport.ErrorLocation & "\" & sSubroutineName
        aclsErrorReport.ErrorLocation = sErrorLocation

        aclsResultDocumentation.Clear()

        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)

        lNumberOfTopInterval = 0


        If aclsInformationSet.DataSubtype = clsDataSubTypes.StoredModel Then
            ' Cloned, so the stored model's own results stay untouched.
            adResultArray = aclsInformationSet.SimpleSpatialModelResult.ModelResults.Clone
            aclsGridDefinition = aclsInformationSet.SimpleSpatialModelResult.BasicParameters.GridDefinition
            acolGridLayers = aclsInformationSet.SimpleSpatialModelResult.BasicParameters.Layers
        Else
            aclsInformationSet.UserDefinedModel.ReturnAttributeValuesForEachNode(adResultArray)
            aclsGridDefinition = aclsInformationSet.UserDefinedModel.GridDefinition
            acolGridLayers = aclsInformationSet.UserDefinedModel.LayerDesign.Layers
        End If
        aclsResultDocumentation.AddGridInformation(aclsGridDefinition)
        ' One flag per block, NX times NY times layers, filled by DetermineBlockInclusion. Only
        ' flagged blocks count toward the minimum and maximum, and the flags are passed to each
        ' exceedance count.
        ReDim aiIsUsed(aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY * acolGridLayers.NumberOfLayers)
        DetermineBlockInclusion(aclsGridDefinition, aiIsUsed, acolGridLayers, aclsErrorReport, False)

        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If
        DetermineMinimumAndMaximumArrayValues(adResultArray, aiIsUsed, adMinValue, adMaxValue)

        With aclsRemedialDesign.CostingInformation
            ' Dividing the range by the resolution minus one makes the first threshold the minimum
            ' and the last the maximum. With minimum 2, maximum 12 and resolution 6, the increment
            ' is 2 and the thresholds are 2, 4, 6, 8, 10, 12. The resolution must be at least 2
            ' for a finite increment, and equal minimum and maximum give every threshold the same
            ' value.
            adIncrement = System.Math.Abs(adMaxValue - adMinValue) / (.CostLineResolution - 1)
            adOutside = 0.05
            ' Passed unchanged as the last argument of every exceedance count in the loop.
            adInterval = -1.0E+20
            '***Costing information stores cost for each interval.
            ReDim .CostIntervals(.CostLineResolution)
            ' ReDim without Preserve leaves these cost arrays zeroed, and this routine does not
            ' fill them.
            ReDim .ContaminatedCost(.CostLineResolution)
            ReDim .OverburdenCost(.CostLineResolution)

            ' Indices 1 to CostLineResolution are used, so index 0 of each costing array stays
            ' unused.
            For alIndex = 1 To .CostLineResolution
                '***CostIntervals are Volumes for which cost is to be calculated
                .CostIntervals(alIndex) = adMinValue + ((alIndex - 1) * adIncrement)
                lNumberOfBlocksExceedingLimit = modCostFunctions.NumberOfBlocksExceedingCriteria(adResultArray, aiIsUsed, .CostIntervals(alIndex), adInterval) 'finds the volume of the media whose concentrations are exceeding the interval concentration without including the first isosurface value.
            Next alIndex
        End With

        aclsErrorReport.ErrorLocation = sErrorLocation

        Exit Sub

ERH_DevelopSoftCostMap:

        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        Exit Sub
    End Sub

    ''' <summary>
    ''' Method-of-moments estimate of the beta distribution's second shape parameter from a mean
    ''' between 0 and 1 and a positive variance. For mean 0.5 and variance 0.05, it gives 0.5 times
    ''' 0.2 divided by 0.05, which is 2.
    ''' </summary>
    Function BetaForBetaDistribution(ByRef adMean As Double, ByRef adVariance As Double) As Double
        BetaForBetaDistribution = (1 - adMean) * (adMean - (adMean ^ 2) - adVariance) / adVariance

        ' A variance at or above mean times one minus mean gives a non-positive result, for
        ' example mean 0.5 with variance 0.3. That result is replaced by 1E-8 so the returned
        ' shape stays positive.
        If (BetaForBetaDistribution <= 0.0#) Then
            BetaForBetaDistribution = 0.00000001
        End If
    End Function

End Module
