Option Strict Off
Option Explicit On

Partial Module modGeneralModeling

    ''' <summary>
    ''' Drives the production of plots demonstrating the relationship between two analytes.
    ''' </summary>
    ''' <param name="alPrimaryAnalyte">The primary analyte specified by the user.</param>
    ''' <param name="acolCurrentlySelectedLayerCollection">The layer collection extracted from the grid binary file.</param>
    ''' <param name="adAnalyteAndCoAnalyteData">The joint distribution of the primary and coanalyte variables.</param>
    ''' <param name="aclsDataQueryTools">The data query tool.</param>
    ''' <param name="aclsGeospatialParameters">The geospatial parameters.</param>
    ''' <param name="aclsErrorReport">An error report.</param>
    ''' <param name="aclsInformationSet"> The IS that holds all our data.</param>
    ''' <param name="aclsStoredModelResults">The model call.</param>
    ''' <param name="afrmAdvancedProgressForm"></param>
    ''' <param name="aclsResultDocumentation"></param>
    ''' <remarks></remarks>
    Public Sub DevelopAnalyteAndCoAnalytePlot(ByRef alPrimaryAnalyte As Integer, ByRef acolCurrentlySelectedLayerCollection As colLayer, ByRef adAnalyteAndCoAnalyteData(,) As Double, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef afrmAdvancedProgressForm As frmAdvancedProgress, ByRef aclsResultDocumentation As clsResultDocumentation)

        Dim cnt As Integer
        Dim lCoAnalyte As Integer
        Dim alTori As Integer, alTheChoicesMade() As Integer, abTheChoicesMade() As Boolean
        'Data module variables.
        Dim lSecondaryDataSubtype As Integer, lSecondaryDataType As Integer
        'Correlation variables.
        Dim lNumberOfPairs As Integer, dSpearman As Double, dKendall As Double, dPearson As Double
        Dim adAnalyteAndCoAnalyteDatatoBeAnalyzed(,) As Double
        'Trend variables.
        Dim adXA() As Double, adYA() As Double, adZA() As Double, adEstimates() As Double
        Dim alExpectedGridSize As Integer
        Dim lNumberOfData As Integer
        Dim clsStandardSampleData As clsStandardSampleData
        Dim lLayerIndex As Integer
        'Bivariate statistics local variables.
        Dim lBivariateLoop As Integer
        Dim sMessage() As String
        Dim clsSADAConstants As clsSADAConstants = New clsSADAConstants
        Dim lLocal As Integer
        Dim dTiming As Integer
        Dim clsDataSpatialExtent As clsDataSpatialExtent
        Dim clsErrorReport As clsErrorReport
        clsErrorReport = New clsErrorReport
        clsDataSpatialExtent = New clsDataSpatialExtent
        Dim clsInformationSet As clsInformationSet = New clsInformationSet
        Dim clsGridDefinition As clsGridDefinition
        Dim colLayerCollection As colLayer
        clsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "DevelopAnalyteAndCoAnalytePlot")
        On Error GoTo DevelopAnalyteAndCoAnalyteData_ErrorHandler
        afrmAdvancedProgressForm.SetSecondBarInformation(True, "Process primary values(to do)", 0, 1, 0, False, False, False, False)
        afrmAdvancedProgressForm.SetThirdBarInformation(True, "Process secondary values(to do)", 0, 1, 0, False, False, False, False)

        'Set constants.
        dTiming = 5000

        ' Set the trend result object.
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolCurrentlySelectedLayerCollection, aclsDataQueryTools.SADAFile)
        ' Acquire the data set we need.

        With clsSADAConstants.DataTypes
            Select Case aclsInformationSet.DataType
                Case .Sampled, .Modeled
                    ' The primary's inclusions are set as the helper's are below (a map drawn before may have cleared them).
                    ConfigureSpatialInclusionsForAnyInformationSet(aclsInformationSet, acolCurrentlySelectedLayerCollection, clsErrorReport, clsSADAConstants)
                    clsStandardSampleData = aclsInformationSet.StandardSampledData
                    colLayerCollection = acolCurrentlySelectedLayerCollection


                    ' Count the number of included values.
                    lNumberOfData = 0
                    afrmAdvancedProgressForm.SetSecondBarInformation(True, "Processing primary data values...", 0, clsStandardSampleData.NumberOfData, 0, False, False, False, False)
                    For cnt = 1 To clsStandardSampleData.NumberOfData
                        ' Progress is redrawn only every 1000 points to keep the loop cheap.
                        ' DoEvents still runs on every point so a cancel is seen at once.
                        If cnt Mod 1000 = 0 Then
                            afrmAdvancedProgressForm.SetSecondBarInformation(True, "Processing primary data values...", 0, clsStandardSampleData.NumberOfData, cnt, False, False, False, False)
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        If afrmAdvancedProgressForm.UserCanceled Then
                            clsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                            clsErrorReport.ErrorDescription = "User canceled."
                            ' A cancel goes to the error handler, which stores missing results and
                            ' shows the "User canceled." message.
                            GoTo DevelopAnalyteAndCoAnalyteData_ErrorHandler
                        End If
                        If clsStandardSampleData.Include(cnt) Then lNumberOfData = lNumberOfData + 1
                    Next cnt
                    afrmAdvancedProgressForm.SetSecondBarInformation(True, "Processing primary data values (finished)", 0, clsStandardSampleData.NumberOfData, clsStandardSampleData.NumberOfData, False, False, False, False)

                    ' Redimension the arrays.
                    ReDim adXA(lNumberOfData)
                    ReDim adYA(lNumberOfData)
                    ReDim adZA(lNumberOfData)
                    ReDim adAnalyteAndCoAnalyteData(2, lNumberOfData)

                    ' Fill the data arrays with the included values.
                    afrmAdvancedProgressForm.SetSecondBarInformation(True, "Setting primary data values...", 0, clsStandardSampleData.NumberOfData, cnt, False, False, False, False)
                    lNumberOfData = 0
                    For cnt = 1 To clsStandardSampleData.NumberOfData
                        If cnt Mod 1000 = 0 Then
                            afrmAdvancedProgressForm.SetSecondBarInformation(True, "Setting primary data values...", 0, clsStandardSampleData.NumberOfData, cnt, False, False, False, False)
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        If afrmAdvancedProgressForm.UserCanceled Then
                            clsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                            clsErrorReport.ErrorDescription = "User canceled."
                            GoTo DevelopAnalyteAndCoAnalyteData_ErrorHandler
                        End If
                        If clsStandardSampleData.Include(cnt) Then
                            lNumberOfData = lNumberOfData + 1
                            adXA(lNumberOfData) = clsStandardSampleData.Easting(cnt)
                            adYA(lNumberOfData) = clsStandardSampleData.Northing(cnt)
                            adZA(lNumberOfData) = clsStandardSampleData.Depth(cnt)
                            adAnalyteAndCoAnalyteData(1, lNumberOfData) = clsStandardSampleData.SampledValue(cnt)
                            ' Row 2 starts as the missing marker. The merge only overwrites a
                            ' point when a secondary value lies within tolerance, so unmatched
                            ' points stay marked as missing.
                            adAnalyteAndCoAnalyteData(2, lNumberOfData) = clsSADAConstants.MissingParameterValue
                        End If
                    Next cnt
                    afrmAdvancedProgressForm.SetSecondBarInformation(True, "Setting primary data values (finished).", 0, clsStandardSampleData.NumberOfData, cnt, False, False, False, False)
                Case .Gridded
                    aclsInformationSet.ReturnValuesAsArray(adEstimates)
                    clsGridDefinition = aclsInformationSet.GridDefinitionUsedWhenIAmAGriddedResult()
                    colLayerCollection = aclsInformationSet.LayerCollectionUsedWhenIAmAGriddedResult()
                    'Calculate the number of grid nodes.
                    alExpectedGridSize = clsGridDefinition.NumberOfX * clsGridDefinition.NumberOfY * colLayerCollection.NumberOfLayers
                    afrmAdvancedProgressForm.SetSecondBarInformation(True, "Processing primary grid values...", 0, alExpectedGridSize, 0, False, False, False, False)
                    aclsInformationSet.ReturnIncludeIDsAsArray(abTheChoicesMade)
                    ' Returns only the coordinates of included nodes and sets lNumberOfData to
                    ' their count.
                    clsGridDefinition.ReturnGridNodesAsXYZPoints(adXA, adYA, adZA, colLayerCollection, abTheChoicesMade, lNumberOfData, afrmAdvancedProgressForm.pbThirdBar)
                    afrmAdvancedProgressForm.SetSecondBarInformation(True, "Processing primary grid values (finished)", 0, alExpectedGridSize, alExpectedGridSize, False, False, False, False)
                    System.Windows.Forms.Application.DoEvents()
                    If afrmAdvancedProgressForm.UserCanceled Then
                        clsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                        clsErrorReport.ErrorDescription = "User canceled."
                        GoTo DevelopAnalyteAndCoAnalyteData_ErrorHandler
                    End If
                    ' Sized from the count returned with the node coordinates, so both primary and
                    ' secondary rows use the same point numbering.
                    ReDim adAnalyteAndCoAnalyteData(2, lNumberOfData)
                    lLayerIndex = 0
                    'Set estimates.
                    afrmAdvancedProgressForm.SetSecondBarInformation(True, "Setting primary grid values...", 0, alExpectedGridSize, 0, False, False, False, False)
                    ' Walks every estimate, including excluded nodes, so progress is measured
                    ' against the full grid size.
                    For cnt = 1 To adEstimates.GetUpperBound(0)
                        If cnt Mod 1000 = 0 Then
                            afrmAdvancedProgressForm.SetSecondBarInformation(True, "Setting primary grid values...", 0, alExpectedGridSize, cnt, False, False, False, False)
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        If afrmAdvancedProgressForm.UserCanceled Then
                            clsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                            clsErrorReport.ErrorDescription = "User canceled."
                            GoTo DevelopAnalyteAndCoAnalyteData_ErrorHandler
                        End If
                        ' lLayerIndex counts only nodes whose include flag is set. Row k must
                        ' therefore describe the same node as the k-th point returned above for
                        ' the same flags, or the values and coordinates fall out of step.
                        If abTheChoicesMade(cnt) Then
                            lLayerIndex = lLayerIndex + 1
                            adAnalyteAndCoAnalyteData(1, lLayerIndex) = adEstimates(cnt)
                            adAnalyteAndCoAnalyteData(2, lLayerIndex) = clsSADAConstants.MissingParameterValue
                        End If
                    Next cnt
            End Select
        End With

        'Set progress level.
        afrmAdvancedProgressForm.SetSecondBarInformation(True, "Setting primary grid values (finished)", 0, 1, 1, False, False, False, False)
        'Load the selected coanalyte.
        lCoAnalyte = aclsGeospatialParameters.CoAnalyteUnderAssessment
        'This will set the covariate analyte.
        lSecondaryDataSubtype = aclsDataQueryTools.DataSubTypes(lCoAnalyte)
        lSecondaryDataType = aclsDataQueryTools.DataTypes(lCoAnalyte)
        ' A fresh information set holds the coanalyte, so the primary data already copied into the
        ' arrays is left untouched.
        clsInformationSet = New clsInformationSet

        'Set our progress levels.
        afrmAdvancedProgressForm.SetThirdBarInformation(True, "Loading secondary attribute values...", 0, 2, 1, False, False, False, False)
        ' The secondary contaminant is loaded into the local set, not into aclsInformationSet.
        Call LoadANewContaminant(aclsDataQueryTools, lCoAnalyte, False, alTori, alTheChoicesMade, clsDataSpatialExtent, aclsStoredModelResults, clsInformationSet)
        ' Condition the information set.
        ConfigureSpatialInclusionsForAnyInformationSet(clsInformationSet, colLayerCollection, clsErrorReport, clsSADAConstants)


        'Set our progress levels.
        afrmAdvancedProgressForm.SetThirdBarInformation(True, "Loading secondary attribute values (finished)", 0, 2, 2, False, False, False, False)
        System.Windows.Forms.Application.DoEvents()
        If afrmAdvancedProgressForm.UserCanceled Then
            clsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
            clsErrorReport.ErrorDescription = "User canceled."
            GoTo DevelopAnalyteAndCoAnalyteData_ErrorHandler
        End If

        ' When the secondary set has this subtype, its sample points are merged. Otherwise its
        ' grid nodes are matched. In both cases the values go into row 2 of the pair array.
        If clsInformationSet.DataSubtype = clsSADAConstants.DataSubTypes.Geostatistical_Model_Layer_Collection Then
            MergeSampledDataSetsTogether(adXA, adYA, adZA, adAnalyteAndCoAnalyteData, clsInformationSet.StandardSampledData.Easting, clsInformationSet.StandardSampledData.Northing, clsInformationSet.StandardSampledData.Depth, clsInformationSet.StandardSampledData.SampledValue, clsInformationSet.StandardSampledData.Include, 2, aclsGeospatialParameters.SpatialToleranceForCovariates, clsErrorReport, False, afrmAdvancedProgressForm, False, False)
        Else
            ' Merge the XYZ data with the grid node locations data.
            MergeXYZLocationsWithGriddedDataSetNodeLocations(adXA, adYA, adZA, clsInformationSet, adAnalyteAndCoAnalyteData, 2, aclsGeospatialParameters.SpatialToleranceForCovariates, clsErrorReport, clsSADAConstants, afrmAdvancedProgressForm, False, False)
        End If
        'If an error occurred defining your layers then jump to the CATCH IT LOCATION.
        If clsErrorReport.ErrorID > 0 Then GoTo DevelopAnalyteAndCoAnalyteData_ErrorHandler

        ' Index 0 of the second dimension is never filled, so the upper bound equals the number of
        ' located pairs.
        lBivariateLoop = adAnalyteAndCoAnalyteData.GetUpperBound(1)
        If lBivariateLoop > dTiming Then

            ReDim sMessage(4)
            sMessage(0) = "There are just too many data pairs to reasonably calculate covariate statistics. SADA will randomly select "
            sMessage(1) = CStr(dTiming)
            sMessage(2) = " pairs from your set of "
            sMessage(3) = CStr(lBivariateLoop)
            sMessage(4) = " pairs. If you wish to continue with covariate statistcs press Yes. If you press No, SADA will skip this part."
            If MsgBox(String.Concat(sMessage), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Sized to dTiming so that index 1 to dTiming holds the drawn pairs, matching the
                ' layout of the full array.
                ReDim adAnalyteAndCoAnalyteDatatoBeAnalyzed(2, dTiming)
                For cnt = 1 To dTiming
                    ' Picks a pair index from 1 to lBivariateLoop, because Rnd() is in [0, 1) and
                    ' Fix truncates. For example, with 12000 pairs and Rnd() = 0.99995,
                    ' Fix(11999.4) + 1 = 12000. The draw is with replacement, so the same pair can
                    ' be chosen more than once.
                    lLocal = CInt(Fix(Rnd() * lBivariateLoop)) + 1
                    adAnalyteAndCoAnalyteDatatoBeAnalyzed(1, cnt) = adAnalyteAndCoAnalyteData(1, lLocal)
                    adAnalyteAndCoAnalyteDatatoBeAnalyzed(2, cnt) = adAnalyteAndCoAnalyteData(2, lLocal)
                Next cnt
            Else
                'Set the correlation values to a modest number.
                aclsGeospatialParameters.BivariateAssessment.NumberOfRealDataPairsForCoAnalyteUnderAssessment = clsSADAConstants.MissingParameterValue
                aclsGeospatialParameters.BivariateAssessment.SpearmanCoefficientForCoAnalyteUnderAssessment = clsSADAConstants.MissingCalculatedValue
                aclsGeospatialParameters.BivariateAssessment.PearsonR = clsSADAConstants.MissingCalculatedValue
                aclsGeospatialParameters.BivariateAssessment.KendallTau = clsSADAConstants.MissingCalculatedValue
                afrmAdvancedProgressForm.SetFourthBarInformation(True, "Finished.", 0, 2, 2, False, False, False, False)
                ' Declining the subsample leaves the statistics at MissingCalculatedValue; the
                ' pair count, an Integer, cannot hold that value and gets MissingParameterValue.
                Exit Sub
            End If
        Else : adAnalyteAndCoAnalyteDatatoBeAnalyzed = adAnalyteAndCoAnalyteData
        End If

        'Attempt to calculate the correlations.
        Call CalculateCorrelationCoefficientsForCombinedData(adAnalyteAndCoAnalyteDatatoBeAnalyzed, lNumberOfPairs, dSpearman, dPearson, dKendall, afrmAdvancedProgressForm, clsErrorReport)
        'If an error occurred defining your layers then jump to the CATCH IT LOCATION.
        If clsErrorReport.ErrorID > 0 Then GoTo DevelopAnalyteAndCoAnalyteData_ErrorHandler

        'Set the correlation results to the geostatistical parameters.
        aclsGeospatialParameters.BivariateAssessment.NumberOfRealDataPairsForCoAnalyteUnderAssessment = lNumberOfPairs
        aclsGeospatialParameters.BivariateAssessment.SpearmanCoefficientForCoAnalyteUnderAssessment = dSpearman
        aclsGeospatialParameters.BivariateAssessment.PearsonR = dPearson
        aclsGeospatialParameters.BivariateAssessment.KendallTau = dKendall

        'Set our progress levels.
        afrmAdvancedProgressForm.SetFourthBarInformation(True, "Finished.", 0, 2, 2, False, False, False, False)

        Exit Sub

        ' Catch it location.
DevelopAnalyteAndCoAnalyteData_ErrorHandler:
        'Set the correlation values to a modest number.
        aclsGeospatialParameters.BivariateAssessment.NumberOfRealDataPairsForCoAnalyteUnderAssessment = clsSADAConstants.MissingParameterValue
        aclsGeospatialParameters.BivariateAssessment.SpearmanCoefficientForCoAnalyteUnderAssessment = clsSADAConstants.MissingParameterValue
        aclsGeospatialParameters.BivariateAssessment.PearsonR = clsSADAConstants.MissingParameterValue
        aclsGeospatialParameters.BivariateAssessment.KendallTau = clsSADAConstants.MissingParameterValue
        If clsErrorReport.ErrorID = 0 Then
            clsErrorReport.ErrorID = Err.Number
            clsErrorReport.ErrorDescription = Err.Description
        End If


        ' The caller's report is replaced by a clone of the local one, so the caller sees the
        ' error ID and description set here.
        aclsErrorReport = clsErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

    Public Sub DevelopgclEmptyPictureTypeSlotO()
    End Sub

    Public Sub DevelopgclEmptyPictureTypeSlotP()
    End Sub

    Public Sub DevelopgclEmptyPictureTypeSlotT()
    End Sub

    Public Sub DevelopgclEmptyPictureTypeSlotU()
    End Sub

    Public Sub DevelopgclEmptyPictureTypeSlotV()
    End Sub

    Public Sub DevelopgclEmptyPictureTypeSlotW()
    End Sub

    Public Sub DevelopgclEmptyPictureTypeSlotX()
    End Sub

    Public Sub DevelopgclEmptyPictureTypeSlotY()
    End Sub

    Public Sub DevelopgclEmptyPictureTypeSlotZ()
    End Sub

    ''' <summary>
    ''' Sums the Total point risk for a selected analysis.
    ''' </summary>
    ''' <param name="aclsDataQueryTools">The data tools that allow access to information about every data set that is loaded.</param>
    ''' <param name="alChemicalID">The chemical ID to use for risk calculations.</param>
    ''' <param name="asContaminantNames">The list of chemical names.</param>
    ''' <param name="aclsAnalysisTypes">The object used to select the type of analysis.</param>
    ''' <param name="alNumberOfMediaContaminants">Array of medium specific contaminants.</param>
    ''' <param name="abLogTransformed">Data under consideration is log transformed (maybe).</param>
    ''' <param name="alMediaTypeContaminantArray">The media identification number.</param>
    ''' <param name="alAnalysisIndexes">Array of indecies into the analysis result arrays.</param>
    ''' <param name="abContaminantIsIncluded">Selected contaminants for criteria analysis.</param>
    ''' <param name="abContaminantIsRegisteredForCurrentAnalysis">Is the chemical at the current index registered for analysis?</param>
    ''' <param name="abThreeDimensional">Three dimensional analysis flag</param>
    ''' <param name="aclsRiskParameters">The risk parameters object.</param>
    ''' <param name="asContaminantName">The ID of the chemical to use in risk calculations.</param>
    ''' <param name="aclsEcologicalRiskParameters"></param>
    ''' <param name="acolLayers"></param>
    ''' <param name="acolGeospatialParameters"></param>
    ''' <param name="abOk">Success of the calculation.</param>
    ''' <param name="aclsErrorReport">Error report object to use to format any error messages.</param>
    ''' <param name="aclsInformationSet"></param>
    ''' <param name="aclsResultDocumentation"></param>
    ''' <remarks></remarks>
    Public Sub DevelopTotalPointRiskMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef asContaminantNames() As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alNumberOfMediaContaminants As Integer, ByRef abLogTransformed() As Boolean, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef abThreeDimensional As Boolean, ByRef aclsRiskParameters As clsRiskParameters, ByRef asContaminantName As String, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef acolLayers As colLayer, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)
        Dim bSucceeded As Boolean
        Dim clsStandardSampleData As clsStandardSampleData
        Dim clsSADAConstants As clsSADAConstants = New clsSADAConstants
        On Error GoTo DevelopTotalPointRiskMap_ErrorHandler
        Dim lInitialPrecision As Integer
        Dim rValueFromRiskComputation As Double, aclsComputationalHealthModel As FSERAv5.HumanHealthModel
        Dim aclsHHScenarioChoices As FSERAv5.HumanHealthScenarioChoices

        'Set the name of this function so that we can track what called an error.
        Dim sLocalErrorLocation As String
        ' Appends this routine to the error location so a report shows the call path. On success
        ' the caller's location is written back before exit.
        sLocalErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sLocalErrorLocation & "\DevelopTotalPointRiskMap"

        ' Stays False on every early exit; only the end of the normal path sets it to True.
        abOk = False

        'Set the result object.
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        'Administer point model specifics.
        clsStandardSampleData = aclsInformationSet.StandardSampledData
        lInitialPrecision = 18
        ' The map uses the sample include flags, so excluded samples are not drawn.
        Call DetermineDataInclusion(clsStandardSampleData.Easting, clsStandardSampleData.Northing, clsStandardSampleData.Depth, clsStandardSampleData.Include, acolLayers, aclsDataQueryTools.MediaData.MediaId, aclsErrorReport, False)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub
        aclsResultDocumentation.MapResult.IncludePoint = clsStandardSampleData.Include
        'Set the cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        'Determine comparison requirements.
        If aclsAnalysisTypes.SelectedAnalysis = clsSADAConstants.ecologicalRiskAnalysisIndex Then
            'Ecological evaluation.
            'Determine that we have a benchmark.
            Call ConvertPointValuesToEcologicalRatios(clsStandardSampleData.SampledValue, aclsDataQueryTools.SADAFile, aclsDataQueryTools.MediaData, asContaminantName, aclsEcologicalRiskParameters, aclsResultDocumentation.MapResult.PointValues, True, bSucceeded, aclsResultDocumentation)
            If bSucceeded = False Then
                aclsErrorReport.ErrorDescription = "Benchmark not available or process was canceled."
                aclsErrorReport.ErrorLocation = ""
                ' A handled failure is flagged with -1, while runtime errors carry Err.Number from
                ' the handler below.
                aclsErrorReport.ErrorID = -1
                abOk = False
                Exit Sub
            End If
        End If
        If aclsAnalysisTypes.SelectedAnalysis = clsSADAConstants.HumanHealthRiskAnalysisIndex Then
            'Unit lRisk-Specific code; needs to be generalized.
            'Make sure the current chemical is ready to use.

            aclsHHScenarioChoices = New FSERAv5.HumanHealthScenarioChoicesClass
            AccessToHumanHealthScenarios(aclsHHScenarioChoices, aclsRiskParameters, aclsDataQueryTools.SADAFile, alChemicalID, aclsDataQueryTools.MediaData.MediaId, aclsDataQueryTools.NumberOfContaminants, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsErrorReport, aclsResultDocumentation)
            ' Scenario setup failures are reported in aclsErrorReport; abOk is left False.
            If aclsErrorReport.ErrorID <> 0 Then Exit Sub
            'Create a new human health model.
            aclsComputationalHealthModel = New FSERAv5.HumanHealthModelClass
            ' IDs up to the contaminant count name a single chemical. Larger IDs select the summed
            ' total risk handled below.
            If alChemicalID <= aclsDataQueryTools.NumberOfContaminants Then
                rValueFromRiskComputation = SinglePRG(aclsComputationalHealthModel, aclsDataQueryTools.SADAFile, alChemicalID, aclsDataQueryTools.NumberOfContaminants, aclsDataQueryTools.MediaData, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsRiskParameters)
                'Watch for an unsuccessful compute.
                If rValueFromRiskComputation = 0 Then
                    MsgBox("Risk component could not be calculated or was equal to zero. Check toxicological and scenario parameters.")
                    aclsErrorReport.ErrorLocation = "(NA)"
                    aclsErrorReport.ErrorDescription = "Risk component could not be calculated or was equal to zero"
                    aclsErrorReport.ErrorID = -1
                    abOk = False
                    Exit Sub
                End If
            End If
            If alChemicalID > aclsDataQueryTools.NumberOfContaminants Then
                CalculateTotalPointRisk(aclsDataQueryTools, alChemicalID, abContaminantIsIncluded, asContaminantNames, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, clsStandardSampleData.NumberOfData, abLogTransformed, alNumberOfMediaContaminants, alMediaTypeContaminantArray, clsStandardSampleData.Easting, clsStandardSampleData.Northing, clsStandardSampleData.Depth, aclsRiskParameters, acolLayers, aclsResultDocumentation.MapResult.PointValues, clsStandardSampleData.Include, bSucceeded)
                'Deal with the total point risk output.
                If bSucceeded = False Then
                    ' This path sets no error ID, so callers must test abOk, not only the error
                    ' report.
                    MsgBox("An error occured summing the total point risk.")
                    abOk = False
                    Exit Sub
                End If
                aclsResultDocumentation.MapResult.IncludePoint = clsStandardSampleData.Include
            Else
                'Take action to sum the total point risk for the chemical under consideration.
                aclsComputationalHealthModel = New FSERAv5.HumanHealthModelClass
                ' Writes one risk value per sample into the map point values. The include flags
                ' attached to the map decide which of them are shown.
                Call MultiplePointRiskModel(aclsComputationalHealthModel, aclsDataQueryTools.SADAFile, alChemicalID, aclsDataQueryTools.NumberOfContaminants, aclsDataQueryTools.MediaData, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, aclsRiskParameters, True, clsStandardSampleData.SampledValue, aclsResultDocumentation.MapResult.PointValues)
            End If
        End If

        abOk = True
        aclsErrorReport.ErrorLocation = sLocalErrorLocation
        Exit Sub

DevelopTotalPointRiskMap_ErrorHandler:
        ' ErrorLocation keeps this routine appended, so the report points here.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        abOk = False
    End Sub

    ''' <summary>
    ''' Places the gridded data set values at the nearest grid nodes into the merged XYZ data.
    ''' </summary>
    ''' <param name="adMergeX"></param>
    ''' <param name="adMergeY"></param>
    ''' <param name="adMergeZ"></param>
    ''' <param name="aclsInformationSet"></param>
    ''' <param name="adAnalyteAndCoAnalyteData"></param>
    ''' <param name="alIndexToPlaceValuesIn"></param>
    ''' <param name="adSpatialTolerance"></param>
    ''' <param name="aclsErrorReport"></param>
    ''' <param name="aclsSADAConstants"></param>
    ''' <param name="afrmAdvancedProgressForm_UsesFourthBar"></param>
    ''' <param name="abShowSkip"></param>
    ''' <param name="abShowGoodEnough"></param>
    ''' <remarks></remarks>
    Public Sub MergeXYZLocationsWithGriddedDataSetNodeLocations(ByRef adMergeX() As Double, ByRef adMergeY() As Double, ByRef adMergeZ() As Double, ByRef aclsInformationSet As clsInformationSet, ByRef adAnalyteAndCoAnalyteData(,) As Double, ByRef alIndexToPlaceValuesIn As Integer, ByRef adSpatialTolerance As Double, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants, ByRef afrmAdvancedProgressForm_UsesFourthBar As frmAdvancedProgress, Optional ByRef abShowSkip As Boolean = False, Optional ByRef abShowGoodEnough As Boolean = False)

        Dim lnNum As Integer
        Dim Sample As Integer
        Dim Row As Integer
        Dim Col As Integer
        Dim Lay As Integer
        Dim lUpperBound As Integer
        Dim dDistanceToNewRepresentationPoint As Double
        Dim dXMatch As Double, dYMatch As Double, dZMatch As Double

        Dim adEstimates() As Double
        Dim lExpectedGridSize As Integer
        'Grid variables;
        Dim clsGridDefinition As clsGridDefinition
        Dim colLayer As colLayer
        Dim alTheChoicesMade() As Boolean
        Dim clsErrorReport As New clsErrorReport
        On Error GoTo MergeXYZLocationsWithGriddedDataSetNodeLocations_ErrorHandler

        'Save the current error location and add the current location.
        clsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "MergeXYZLocationsWithGriddedDataSetNodeLocations")


        'Get the grid definition.
        '-----------------------------------------------------------------------------------------------
        clsGridDefinition = aclsInformationSet.GridDefinitionUsedWhenIAmAGriddedResult()
        'Set the grid layer to use.
        colLayer = aclsInformationSet.LayerCollectionUsedWhenIAmAGriddedResult()
        'Read the values from the information set estimates.
        aclsInformationSet.ReturnValuesAsArray(adEstimates)

        aclsInformationSet.ReturnIncludeIDsAsArray(alTheChoicesMade)
        ' Merged points are numbered from 1 to the upper bound; index 0 is skipped.
        lUpperBound = adMergeX.GetUpperBound(0)
        lnNum = adAnalyteAndCoAnalyteData.GetUpperBound(0)
        afrmAdvancedProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Merging with grid...", 0, lUpperBound, 0, abShowSkip, abShowGoodEnough, False, False)
        For Sample = 1 To lUpperBound
            ' Progress and cancel checks run only every 500 points, so a cancel may take up to 500
            ' more points to be seen.
            If (Sample Mod 500) = 0 Then
                afrmAdvancedProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Merging with grid...", 0, lUpperBound, Sample, abShowSkip, abShowGoodEnough, False, False)
                Application.DoEvents()
                If afrmAdvancedProgressForm_UsesFourthBar.UserCanceled Then
                    clsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                    clsErrorReport.ErrorDescription = "User canceled."
                    GoTo MergeXYZLocationsWithGriddedDataSetNodeLocations_ErrorHandler
                End If
            End If
            'Locate the closest point.
            clsGridDefinition.CalculateNearestBlockLocationToAPointInSingleArrayGivenXYAndZ(adMergeX(Sample), adMergeY(Sample), adMergeZ(Sample), colLayer, True, Row, Col, Lay, lExpectedGridSize, dXMatch, dYMatch, dZMatch, dDistanceToNewRepresentationPoint)
            'Set the new values at the appropriate determination.
            If alTheChoicesMade(Row) Then
                If dDistanceToNewRepresentationPoint <= adSpatialTolerance Then
                    adAnalyteAndCoAnalyteData(alIndexToPlaceValuesIn, Sample) = adEstimates(Row)
                End If
            End If
        Next Sample
        ' Resets the fourth bar to a finished state of 1 of 1, whatever the point count was.
        afrmAdvancedProgressForm_UsesFourthBar.SetFourthBarInformation(True, "Finished.", 0, 1, 1, False, False, False, False)

        Exit Sub

MergeXYZLocationsWithGriddedDataSetNodeLocations_ErrorHandler:
        If clsErrorReport.ErrorID = 0 Then
            clsErrorReport.ErrorID = Err.Number
            clsErrorReport.ErrorDescription = Err.Description
        End If

        ' The local report is cloned back into the caller's report before the message is shown.
        aclsErrorReport = clsErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

End Module
