' Builds contoured maps for one contaminant and stores them in a clsResultDocumentation: a risk
' map for human health or ecological ratio analysis, and an ecological dose map. Both routines
' follow the same order. They clear the documentation and add site and grid information, then mark
' which grid blocks and sample points are included and gather the included points.
' ProduceRawContourMap interpolates those points onto a grid-sized output array, and a risk or
' dose conversion then turns the raw samples into MapResult.PointValues and the gridded estimates
' into MapResult.FinalMapValues. Failure is reported through clsErrorReport.ErrorID (nonzero) and
' the abOk flag, which becomes True only when the routine reaches its end. In the risk map
' routine, pooled sample data go through PooledRiskMap instead of the interpolation path.
Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports DAO
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Office.Interop
Imports System.Web
Imports FSERAv5
Partial Module modGeneralModeling
    ''' <summary>
    ''' Fills aclsResultDocumentation.MapResult for the contaminant alChemicalID: IncludeBlock,
    ''' PointValues, FinalMapValues and IncludePoint. A human health analysis first loads scenarios
    ''' and computes a single PRG for the contaminant. Pooled data are then mapped by PooledRiskMap,
    ''' while sampled data are interpolated and converted. Callers should test both abOk and
    ''' aclsErrorReport.ErrorID, because some early returns set only one of them.
    ''' </summary>
    Sub DevelopContouredRiskMap(ByRef aclsStoredModelResults As clsStoredModelResults, _
                             ByRef aclsDataQueryTools As clsDataQueryTools, _
                             ByRef aclsAnalysisTypes As clsAnalysisTypes, _
                             ByRef aclsRiskParameters As clsRiskParameters, _
                             ByRef alChemicalID As Integer, _
                             ByRef alNumberOfMediaContaminants As Integer, _
                             ByRef alMediaTypeContaminantArray(,) As Integer, _
                             ByRef alAnalysisIndexes() As Integer, _
                             ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                             ByRef abContaminantIsIncluded() As Boolean, _
                             ByRef asContaminantNames() As String, _
                             ByRef abUseOnlySelectedDataForInterpolation As Boolean, _
                             ByRef acolGeospatialParameters As colGeospatialParameters, _
                             ByRef acolVariographySets As colVariographySets, _
                             ByRef abThreeDimensional As Boolean, _
                             ByRef acolLayers As colLayer, _
                             ByRef abLogTransformed() As Boolean, _
                             ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, _
                             ByRef aStatusBar As System.Windows.Forms.StatusBar, _
                             ByRef abOk As Boolean, _
                             ByRef aclsErrorReport As clsErrorReport, _
                             ByRef afrmProgress As frmAdvancedProgress, _
                             ByRef aclsInformationSet As clsInformationSet, _
                             ByRef acolLayerDesigns As colLayerDesigns, _
                             ByRef aclsResultDocumentation As clsResultDocumentation)
        '**********************************************************************
        'Description:
        '   This procedure develops a contour map and contoured risk map.
        '
        'Parameters:
        '   aclsStoredModelResults      - This is the stored model results class.
        '********************************************************************** 
        Dim alLoop As Integer
        ' Set by PooledRiskMap and by each ecological ratio conversion. Only the first
        ' conversion's value decides whether the gridded conversion runs.
        Dim abResultOk As Boolean
        Dim aclsConstants As New clsSADAConstants
        Dim adblTargetConcentration As Double
        Dim aclsGridSampleData As clsStandardSampleData
        Dim aclsPooledRemedialDesign As clsRemedialDesign
        ' Replaced by a fresh instance just before PooledRiskMap, so the pooled branch always
        ' receives a new remedial design object.
        Dim aclsRemedialDesign As New clsRemedialDesign
        Dim aclsMARSSIMSampleDesign As New clsMARSSIMSampleDesign
        ' Sized in the sampled-data branch to NumberOfX * NumberOfY * layer count. It receives the
        ' interpolated grid from ProduceRawContourMap, and the cleanup loop tests it for -999.
        Dim adblEcologicalDoseModelOutputs() As Double
        Dim adblSecondaryModelOutputs() As Double
        ' Filled by ProduceArrayOfIncludedPointsFromCompleteSetOfPoints together with the ECL,
        ' input and output point arrays. All four are then passed unchanged to
        ' ProduceRawContourMap.
        Dim afblEcologicalDoseModelInputs() As Double
        ' These two central-point arrays are only passed to ProduceRawContourMap and are not read
        ' again in this routine.
        Dim adblCentralPointValues() As Double
        Dim adblCentralPointAuxiliaryValues() As Double
        Dim adblECLPoints() As Double
        Dim adblInputPoints() As Double
        Dim adblOutputPoints() As Double
        Dim adblPooledPoints() As Double
        ' A new instance is created right before the two MultiplePointRiskModel calls, and both
        ' calls share it.
        Dim muHumanHealthModel As FSERAv5.HumanHealthModel
        Dim amuHumanHealthScenarioChoices As FSERAv5.HumanHealthScenarioChoices
        ' Returned by ProduceArrayOfIncludedPointsFromCompleteSetOfPoints. A value of zero ends
        ' the map with ErrorID -1.
        Dim alNumberOfIncludedPoints As Integer

        ' Any runtime error before the On Error Resume Next further down jumps to ErrorHandler,
        ' which records Err.Description and Err.Number and clears abOk.
        On Error GoTo ErrorHandler
        Dim alNumberOfContaminants As Integer
        ' The routine name is appended to the caller's error path so that nested calls report
        ' where they ran. The success path writes this value back at the end.
        Dim asErrorLocation As String = aclsErrorReport.ErrorLocation & "\DevelopContouredRiskMap"
        aclsErrorReport.ErrorLocation = asErrorLocation

        ' Cleared first so that every early Return reports failure unless the end of the routine
        ' is reached.
        abOk = False
        '********************************************************************
        'Section Code
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayerDesigns.CurrentLayerDesign.Layers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(acolGeospatialParameters.Item(alChemicalID).GridDefinition)

        ' Easting, Northing, Depth, Include, SampledValue and NumberOfData are all read from this
        ' standard sample data set for both data types.
        aclsGridSampleData = aclsInformationSet.StandardSampledData
        ' Fixed at 17, the same literal passed to the pooled contaminant check below. In this
        ' routine it is used only as an argument to PooledRiskMap.
        alNumberOfContaminants = 17

        '********************************************************************
        'Section Code
        If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
            ' Runs only for a human health analysis. It receives the contaminant flags and
            ' analysis indexes along with the risk parameters for the current media and
            ' contaminant.
            modRiskFunctions.AccessToHumanHealthScenarios(amuHumanHealthScenarioChoices, _
                                aclsRiskParameters, _
                                aclsDataQueryTools.SADAFile, _
                                alChemicalID, _
                                aclsDataQueryTools.MediaData.MediaId, _
                                aclsDataQueryTools.NumberOfContaminants, _
                                alNumberOfMediaContaminants, alMediaTypeContaminantArray, _
                                alAnalysisIndexes, _
                                abContaminantIsRegisteredForCurrentAnalysis, _
                                abContaminantIsIncluded, _
                                aclsErrorReport, _
                                aclsResultDocumentation)
        End If

        'If user chooses to use pooled data, then revaluate include/exclude
        If aclsInformationSet.DataType = clsDataTypes.PooledSampleData Then
            ' For pooled data, the included contaminants are recounted and their parameters
            ' checked before any mapping. The result comes back through abOk.
            modGeneralModelingExpansion.CalculateNumberOfContaminantsAndCheckAllParametersUsedForContaminantsInPooledRiskMap(17, _
               aclsDataQueryTools, _
               aclsRiskParameters, _
               abContaminantIsIncluded, _
               abContaminantIsRegisteredForCurrentAnalysis, _
               alAnalysisIndexes, _
               acolGeospatialParameters, _
               asContaminantNames, _
               aclsPooledRemedialDesign, _
               abThreeDimensional, _
               abOk, _
               acolLayerDesigns.CurrentLayerDesign.Layers, _
               acolVariographySets, alChemicalID)
            ' This return is signalled only through abOk, because ErrorID is not set at this point
            ' in the routine.
            If Not abOk Then Return

            'Re-evaluate point inclusion
            DetermineDataInclusion(aclsGridSampleData.Easting, _
                aclsGridSampleData.Northing, _
                aclsGridSampleData.Depth, _
                aclsGridSampleData.Include, _
                acolLayers, _
                aclsDataQueryTools.MediaData.MediaId, _
                aclsErrorReport, False)
        End If

        'Determine which blocks contain sampled values
        DetermineBlockInclusion(acolGeospatialParameters.Item(alChemicalID).GridDefinition, _
                                aclsResultDocumentation.MapResult.IncludeBlock, _
                                acolLayers, _
                                aclsErrorReport, _
                                False)

        ' ErrorID is not cleared in this routine, so a nonzero value left by any earlier call also
        ' stops the map here.
        If aclsErrorReport.ErrorID <> 0 Then Return

        'Now produce risk component for this contaminant
        If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
            ' The PRG is computed only when alChemicalID is within the contaminant count of the
            ' query tools. Above that count the target concentration stays 0.0 and the zero check
            ' below is skipped.
            If alChemicalID <= aclsDataQueryTools.NumberOfContaminants Then
                ' The target concentration is used only for the zero check that follows. It is not
                ' passed to the mapping calls.
                adblTargetConcentration = modRiskFunctions.SinglePRG(muHumanHealthModel, _
                                                    aclsDataQueryTools.SADAFile, _
                                                    alChemicalID, _
                                                    aclsDataQueryTools.NumberOfContaminants, _
                                                    aclsDataQueryTools.MediaData, _
                                                    alNumberOfMediaContaminants, _
                                                    alMediaTypeContaminantArray, _
                                                    alAnalysisIndexes, _
                                                    abContaminantIsRegisteredForCurrentAnalysis, _
                                                    abContaminantIsIncluded, _
                                                    aclsRiskParameters)

                ' A zero PRG stops the map. The user is shown a message box, ErrorID is set to -1,
                ' and ErrorLocation is replaced with "(NA)" instead of the routine path.
                If adblTargetConcentration = 0.0 Then
                    MsgBox("Risk component could not be calculated or was equal to zero. Check toxicological and scenario parameters.")
                    aclsErrorReport.ErrorLocation = "(NA)"
                    aclsErrorReport.ErrorDescription = "Risk component could not be calculated or was equal to zero"
                    aclsErrorReport.ErrorID = -1
                    abOk = False
                    Return
                End If
            End If
        End If

        ' Pooled data skip interpolation here. PooledRiskMap writes FinalMapValues, IncludeBlock
        ' and PointValues directly into MapResult.
        If aclsInformationSet.DataType = clsDataTypes.PooledSampleData Then
            aclsRemedialDesign = New clsRemedialDesign()
            PooledRiskMap(aclsResultDocumentation, _
                        aclsDataQueryTools, _
                        alNumberOfContaminants, _
                        alChemicalID, _
                        aclsGridSampleData.Easting, _
                        aclsGridSampleData.Northing, _
                        aclsGridSampleData.Depth, _
                        asContaminantNames, _
                        abUseOnlySelectedDataForInterpolation, _
                        acolGeospatialParameters, _
                        acolVariographySets, _
                        aclsRiskParameters, _
                        abContaminantIsIncluded, _
                        abContaminantIsRegisteredForCurrentAnalysis, _
                        alAnalysisIndexes, _
                        aclsResultDocumentation.MapResult.FinalMapValues, _
                        aclsResultDocumentation.MapResult.IncludeBlock, _
                        aclsResultDocumentation.MapResult.PointValues, _
                        aclsGridSampleData.Include, _
                        aclsGridSampleData.NumberOfData, _
                        acolLayers, adblPooledPoints, _
                        abResultOk, abLogTransformed, _
                        aclsRemedialDesign, _
                        aclsErrorReport, afrmProgress, aStatusBar, "")
            ' On a pooled mapping error, the cursor is reset to the default before returning.
            If aclsErrorReport.ErrorID <> 0 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return
            End If
        End If
        ' If DataType is neither pooled nor sampled, neither branch runs, and the routine still
        ' ends with abOk True after copying IncludePoint.
        If aclsInformationSet.DataType = clsDataTypes.SampledData Then
            '  'The code above does not consider the type of map the data are used in
            '                 'production of.  For example, if you are to produce a three-dimensional
            '                 'contour map, then each layer, including included areas between layers,
            '    'have a 3D value.  This code will produce a 3D grid.  If you are to produce
            '                 'a 2D map, then, the code will produce only a single value for the
            'point that is outside of the layers.
            ReDim adblEcologicalDoseModelOutputs(acolGeospatialParameters.Item(alChemicalID).GridDefinition.NumberOfX * acolGeospatialParameters.Item(alChemicalID).GridDefinition.NumberOfY * acolGeospatialParameters.Item(alChemicalID).Layers.Count())
            ' In VB, ReDim gives bounds 0 to n. For example, a 10 by 20 grid with 3 layers gives
            ' an upper bound of 600 and 601 elements. The cleanup loop below visits only indexes 1
            ' to the upper bound of FinalMapValues.
            ReDim adblSecondaryModelOutputs(acolGeospatialParameters.Item(alChemicalID).GridDefinition.NumberOfX * acolGeospatialParameters.Item(alChemicalID).GridDefinition.NumberOfY * acolGeospatialParameters.Item(alChemicalID).Layers.Count())
            'Case: General Model data and Ecological Model
            ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(aclsGridSampleData.SampledValue, _
                                                                    aclsGridSampleData.Easting, _
                                                                    aclsGridSampleData.Northing, _
                                                                    aclsGridSampleData.Depth, _
                                                                    aclsGridSampleData.Include, _
                                                                    afblEcologicalDoseModelInputs, _
                                                                    adblECLPoints, _
                                                                    adblInputPoints, _
                                                                    adblOutputPoints, _
                                                                    abUseOnlySelectedDataForInterpolation, _
                                                                    alNumberOfIncludedPoints, _
                                                                    aclsErrorReport)

            ' Stops if gathering the included points reported an error.
            If aclsErrorReport.ErrorID <> 0 Then Return
            ' With no included points there is nothing to interpolate, so ErrorID is set to -1.
            ' ErrorLocation keeps this routine's path.
            If alNumberOfIncludedPoints = 0 Then
                aclsErrorReport.ErrorDescription = "No data are available for completing the map."
                aclsErrorReport.ErrorID = -1
                Return
            End If
            ' Interpolates the included points onto the grid using this contaminant's
            ' log-transform flag and GSLIB estimation option and parameter. Results are written
            ' into the two output arrays. Both routines in this module pass identical literal
            ' flags, zeros and Nothing in the remaining positions.
            ProduceRawContourMap(aclsResultDocumentation, _
                              aclsStoredModelResults, _
                              aclsDataQueryTools, _
                              acolGeospatialParameters.Item(alChemicalID), _
                              afblEcologicalDoseModelInputs, _
                              adblECLPoints, _
                              adblInputPoints, _
                              adblOutputPoints, _
                              acolVariographySets, _
                              abLogTransformed(alChemicalID), _
                              abThreeDimensional, _
                               acolGeospatialParameters.Item(alChemicalID).GSLIBEstimationOption, _
                                acolGeospatialParameters.Item(alChemicalID).GSLIBEstimationParameter, True, _
                                adblEcologicalDoseModelOutputs, _
                                adblSecondaryModelOutputs, False, 0.0, 0.0, adblCentralPointValues, adblCentralPointAuxiliaryValues, aclsResultDocumentation.MapResult.IncludeBlock, True, _
                                aclsErrorReport, alChemicalID, afrmProgress, False, Nothing, 0)

            ' Stops on an interpolation error before any risk conversion touches MapResult.
            If aclsErrorReport.ErrorID <> 0 Then Return

            ' Ecological ratios are produced in two steps. The raw sample values go into
            ' PointValues with the flag True, then the interpolated grid goes into FinalMapValues
            ' with the flag False.
            If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
                modEcoRisk.ConvertPointValuesToEcologicalRatios(aclsGridSampleData.SampledValue, _
                                                                aclsDataQueryTools.SADAFile, _
                                                                aclsDataQueryTools.MediaData, _
                                                                asContaminantNames(alChemicalID), _
                                                                aclsEcologicalRiskParameters, _
                                                                aclsResultDocumentation.MapResult.PointValues, _
                                                                True, _
                                                                abResultOk, _
                                                                aclsResultDocumentation)
                ' The gridded conversion runs only if the point conversion succeeded. Its own
                ' abResultOk is not checked before the routine continues.
                If abResultOk Then
                    modEcoRisk.ConvertPointValuesToEcologicalRatios(adblEcologicalDoseModelOutputs, _
                                                                aclsDataQueryTools.SADAFile, _
                                                                aclsDataQueryTools.MediaData, _
                                                                asContaminantNames(alChemicalID), _
                                                                aclsEcologicalRiskParameters, _
                                                                aclsResultDocumentation.MapResult.FinalMapValues, _
                                                                False, _
                                                                abResultOk, _
                                                                aclsResultDocumentation)
                Else
                    ' A failed point conversion is reported as a missing benchmark. ErrorLocation
                    ' is set to a fixed name, and abOk stays False.
                    aclsErrorReport.ErrorLocation = "DevelopContourMap"
                    aclsErrorReport.ErrorDescription = "Unavailable ecological benchmark."
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If
            End If

            'True means that we want to use the stored model coefficients
            'when producing the contoured risk map.
            If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
                ' Both calls below share this model and differ only in their input and output
                ' arrays. Sample values produce PointValues, and the interpolated grid produces
                ' FinalMapValues.
                muHumanHealthModel = New FSERAv5.HumanHealthModel
                modRiskFunctions.MultiplePointRiskModel(muHumanHealthModel, _
                                                            aclsDataQueryTools.SADAFile, _
                                                            alChemicalID, _
                                                            aclsDataQueryTools.NumberOfContaminants, _
                                                            aclsDataQueryTools.MediaData, _
                                                            alNumberOfMediaContaminants, _
                                                            alMediaTypeContaminantArray, _
                                                            alAnalysisIndexes, _
                                                            abContaminantIsRegisteredForCurrentAnalysis, _
                                                            abContaminantIsIncluded, _
                                                            aclsRiskParameters, _
                                                            True, aclsGridSampleData.SampledValue, aclsResultDocumentation.MapResult.PointValues)
                modRiskFunctions.MultiplePointRiskModel(muHumanHealthModel, _
                                                            aclsDataQueryTools.SADAFile, _
                                                            alChemicalID, _
                                                            aclsDataQueryTools.NumberOfContaminants, _
                                                            aclsDataQueryTools.MediaData, _
                                                            alNumberOfMediaContaminants, _
                                                            alMediaTypeContaminantArray, _
                                                            alAnalysisIndexes, _
                                                            abContaminantIsRegisteredForCurrentAnalysis, _
                                                            abContaminantIsIncluded, _
                                                            aclsRiskParameters, _
                                                            True, adblEcologicalDoseModelOutputs, aclsResultDocumentation.MapResult.FinalMapValues)

            End If

            ' From here to the end of the routine, runtime errors are ignored and execution
            ' continues with the next statement. ErrorHandler is no longer reached.
            On Error Resume Next
            ' The loop starts at 1, so index 0 of FinalMapValues is never examined. It runs for
            ' every analysis type in the sampled branch.
            For alLoop = 1 To _
                                                (UBound(aclsResultDocumentation.MapResult.FinalMapValues))
                ' A cell whose interpolated output is exactly -999 gets -1 * 10 ^ 20 in the final
                ' map. For example, if output(5) = -999, then FinalMapValues(5) becomes -1E+20,
                ' whatever the risk conversion wrote there.
                If adblEcologicalDoseModelOutputs(alLoop) = -999 Then
                    aclsResultDocumentation.MapResult.FinalMapValues(alLoop) = -1 * 10 ^ +20
                End If
            Next alLoop
        End If

        ' Copies the point inclusion flags into the result for both the pooled and sampled
        ' branches, reading them through aclsInformationSet directly.
        aclsResultDocumentation.MapResult.IncludePoint = aclsInformationSet.StandardSampledData.Include
        '*********************************************************************
        abOk = True
        ' Restores this routine's error path, since nested calls may have changed ErrorLocation.
        aclsErrorReport.ErrorLocation = asErrorLocation
        Exit Sub
' Records the error but leaves ErrorLocation as it was when the error occurred.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        abOk = False
    End Sub


    ''' <summary>
    ''' This subroutine develops the contoured ecological dose map.
    ''' </summary>
    Sub DevelopContouredEcologicalDoseMap(ByRef aclsStoredModelResults As clsStoredModelResults, _
                                          ByRef aclsDataQueryTools As clsDataQueryTools, _
                                          ByRef asContaminantName As String, _
                                          ByRef abUseOnlySelectedDataForInterpolation As Boolean, _
                                          ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                                          ByRef acolVariographySets As colVariographySets, _
                                          ByRef abThreeDimensional As Boolean, _
                                          ByRef acolLayers As colLayer, _
                                          ByRef abLogTransformed As Boolean, _
                                          ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, _
                                          ByRef aStatusBar As System.Windows.Forms.StatusBar, _
                                          ByRef abOk As Boolean, _
                                          ByRef aclsErrorReport As clsErrorReport, _
                                          ByVal alChemicalID As Integer, _
                                          ByRef afrmProgress As frmAdvancedProgress, _
                                          ByRef aclsInformationSet As clsInformationSet, _
                                          ByRef aclsResultDocumentation As clsResultDocumentation)

        Dim alLoop As Integer
        ' Set by the dose conversion of the raw sample values, and used to decide whether the
        ' gridded dose conversion runs.
        Dim abResultOk As Boolean
        Dim aclsGridSampleData As clsStandardSampleData
        Dim alDataType As Integer
        ' Sized from the single geospatial parameter set passed in, as NumberOfX * NumberOfY *
        ' layer count, with bounds 0 to that product.
        Dim adblEcologicalDoseModelOutputs() As Double
        Dim adblSecondaryModelOutputs() As Double
        Dim afblEcologicalDoseModelInputs() As Double
        Dim adblCentralPointValues() As Double
        Dim adblCentralPointAuxiliaryValues() As Double
        Dim adblECLPoints() As Double
        Dim adblInputPoints() As Double
        Dim adblOutputPoints() As Double
        Dim alNumberOfIncludedPoints As Integer
        Dim aclsSADAConstants As New clsSADAConstants

        ' Runtime errors before the On Error Resume Next go to ErrorHandler, which records the
        ' error, releases the constants object and clears abOk.
        On Error GoTo ErrorHandler
        ' Appends this routine's name to the caller's error path. It is written back on success.
        Dim asErrorLocation As String = aclsErrorReport.ErrorLocation & "\DevelopContouredEcologicalDoseMap"
        aclsErrorReport.ErrorLocation = asErrorLocation

        'Section Code
        abOk = False

        ' All sample coordinates, values and inclusion flags come from the information set's
        ' standard sampled data.
        aclsGridSampleData = aclsInformationSet.StandardSampledData
        alDataType = 33

        ' Site information here uses the acolLayers argument, not a layer design collection. Grid
        ' information comes from the one geospatial parameter set passed in.
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsGeospatialParameters.GridDefinition)

        'Determine which blocks contain sampled values
        DetermineBlockInclusion(aclsGeospatialParameters.GridDefinition, _
                                aclsResultDocumentation.MapResult.IncludeBlock, _
                                acolLayers, _
                                aclsErrorReport, _
                                False)

        ' Stops if block inclusion failed. ErrorID is not cleared here, so an earlier nonzero
        ' value also stops the routine.
        If aclsErrorReport.ErrorID <> 0 Then Return

        'Re-evaluate point inclusion
        DetermineDataInclusion(aclsGridSampleData.Easting, _
            aclsGridSampleData.Northing, _
            aclsGridSampleData.Depth, _
            aclsGridSampleData.Include, _
            acolLayers, _
            aclsDataQueryTools.MediaData.MediaId, _
            aclsErrorReport, False)

        ' Point inclusion must succeed before the inclusion flags are copied into the result.
        If aclsErrorReport.ErrorID <> 0 Then Return
        ' Unlike the risk map routine, IncludePoint is set before interpolation, so it is filled
        ' even if a later step fails.
        aclsResultDocumentation.MapResult.IncludePoint = aclsGridSampleData.Include

        ReDim adblEcologicalDoseModelOutputs(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count())
        ReDim adblSecondaryModelOutputs(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count())

        'Case: General Model data and Ecological Model
        ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(aclsGridSampleData.SampledValue, _
                                                            aclsGridSampleData.Easting, _
                                                            aclsGridSampleData.Northing, _
                                                            aclsGridSampleData.Depth, _
                                                            aclsGridSampleData.Include, _
                                                            afblEcologicalDoseModelInputs, _
                                                            adblECLPoints, _
                                                            adblInputPoints, _
                                                            adblOutputPoints, _
                                                            abUseOnlySelectedDataForInterpolation, _
                                                            alNumberOfIncludedPoints, _
                                                            aclsErrorReport)

        ' Stops if gathering the included points reported an error.
        If aclsErrorReport.ErrorID <> 0 Then Return
        ' No included points means no map. ErrorID is set to -1 and abOk stays False.
        If alNumberOfIncludedPoints = 0 Then
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            aclsErrorReport.ErrorID = -1
            Return
        End If

        ' Same interpolation call as in the risk map routine, except that it takes the scalar
        ' log-transform flag and a single geospatial parameter set instead of per-contaminant
        ' lookups.
        ProduceRawContourMap(aclsResultDocumentation, _
                          aclsStoredModelResults, _
                          aclsDataQueryTools, _
                          aclsGeospatialParameters, _
                          afblEcologicalDoseModelInputs, _
                          adblECLPoints, _
                          adblInputPoints, _
                          adblOutputPoints, _
                          acolVariographySets, _
                          abLogTransformed, _
                          abThreeDimensional, _
                          aclsGeospatialParameters.GSLIBEstimationOption, _
                          aclsGeospatialParameters.GSLIBEstimationParameter, True, _
                          adblEcologicalDoseModelOutputs, _
                          adblSecondaryModelOutputs, False, 0.0, 0.0, adblCentralPointValues, adblCentralPointAuxiliaryValues, aclsResultDocumentation.MapResult.IncludeBlock, True, _
                          aclsErrorReport, alChemicalID, afrmProgress, False, Nothing, 0)

        ' Stops on an interpolation error before any dose conversion writes to MapResult.
        If aclsErrorReport.ErrorID <> 0 Then Return

        ' Converts the raw sample values to ecological dose and writes them into PointValues with
        ' the flag True. Its argument order differs from the ratio conversion, which takes the
        ' risk parameters before the output array.
        modEcoRisk.ConvertPointValuesToEcologicalDose(aclsGridSampleData.SampledValue, _
                                                        aclsDataQueryTools.SADAFile, _
                                                        aclsDataQueryTools.MediaData, _
                                                        asContaminantName, _
                                                        aclsResultDocumentation.MapResult.PointValues, True, _
                                                        aclsEcologicalRiskParameters, abResultOk)

        ' The gridded dose conversion into FinalMapValues runs only if the point conversion
        ' succeeded. Its own result is not checked afterwards.
        If abResultOk Then
            'means that all information is available for completing the contour map and the ecological dose map
            modEcoRisk.ConvertPointValuesToEcologicalDose(adblEcologicalDoseModelOutputs, _
                                                        aclsDataQueryTools.SADAFile, _
                                                        aclsDataQueryTools.MediaData, _
                                                        asContaminantName, _
                                                        aclsResultDocumentation.MapResult.FinalMapValues, _
                                                        False, aclsEcologicalRiskParameters, abResultOk)
        Else
            ' A failed point conversion is reported as a missing benchmark under a fixed location
            ' name, with abOk still False.
            aclsErrorReport.ErrorLocation = "DevelopContouredEcologicalDoseMap"
            aclsErrorReport.ErrorDescription = "Unavailable ecological benchmark."
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        ' From here on, runtime errors are ignored, including any raised by
        ' AddDoseModelParameters, and execution continues.
        On Error Resume Next
        ' Starts at index 1, so index 0 of the final map is not examined.
        For alLoop = 1 To _
                                            (UBound(aclsResultDocumentation.MapResult.FinalMapValues))
            ' Cells whose interpolated output equals -999 are set to -1E+20 in the final dose map,
            ' overriding the converted value.
            If adblEcologicalDoseModelOutputs(alLoop) = -999 Then
                aclsResultDocumentation.MapResult.FinalMapValues(alLoop) = -1 * 10 ^ +20
            End If
        Next alLoop

        ' Dose model parameters are added to the documentation only when the routine reaches this
        ' point, after both conversions.
        aclsResultDocumentation.AddDoseModelParameters(aclsEcologicalRiskParameters)
        '********************************************************************
        abOk = True
        aclsErrorReport.ErrorLocation = asErrorLocation
        ' The constants object is released on both the success and error exits.
        aclsSADAConstants = Nothing
        Exit Sub
' Records the error description and number, releases the constants object and leaves abOk False.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        aclsSADAConstants = Nothing
        abOk = False
        Exit Sub

    End Sub


End Module
