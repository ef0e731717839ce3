Option Strict Off
Option Explicit On
Imports FSERAv5

Module modGeneralModelingExpansion

    ''' <summary>
    ''' Checks that every contaminant pooled into a risk map has usable geospatial parameters and, for indicator kriging, a strictly increasing global CDF.
    ''' </summary>
    ''' <param name="alPictureContent">Inputs - Integer of current result being determined.  Here I am especially looking for value 10 or 12.</param>
    ''' <param name="aclsDataQueryTools">Input - Diverse set of information about site and current calculational knowedge.</param>
    ''' <param name="aclsRiskParameters">Input - Definitions and tools for working with risk parameters.</param>
    Public Sub CalculateNumberOfContaminantsAndCheckAllParametersUsedForContaminantsInPooledRiskMap _
        (ByRef alPictureContent As Integer, ByRef aclsDataQueryTools As clsDataQueryTools, _
        ByRef aclsRiskParameters As clsRiskParameters, ByRef abContaminantIsIncluded() As Boolean, _
        ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, _
        ByRef acolGeospatialParameters As colGeospatialParameters, ByRef asContaminantNames() As String, _
        ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abThreeDimensional As Boolean, _
        ByRef abOk As Boolean, ByRef acolLayers As colLayer, ByRef acolVariographySets As colVariographySets, _
        ByRef alChemicalId As Integer)

        Dim llLoopCounter As Integer
        Dim lblOk As Boolean
        Dim lblCDFIsStrictlyIncreasing As Boolean
        Dim lclsDataSpatialExtent As clsDataSpatialExtent
        Dim lclsStoredModelResults As clsStoredModelResults
        Dim larrayCDF() As Double
        Dim larrayIncludedDepths() As Double
        Dim larrayIncludedEastings() As Double
        Dim larrayIncludedNorthings() As Double
        Dim larrayDeterminateValues() As Double
        Dim larrayIndicatorTransforms() As Double
        Dim lvarMediaIDType() As Integer
        Dim alChemicalIdArray() As Integer
        Dim llFirstIndexWithNegativeIncrement As Integer
        Dim llNumberOfPooledContaminants As Integer
        Dim iNumberOfIncludedPoints As Integer
        Dim llNumberOfData As Integer 'The total number of data points
        Dim llValuesBelowThresholdIncreased As Integer
        Dim lsErrorMessage As String
        Dim llChemicalId As Integer
        Dim larrayIncludeIndexes() As Boolean
        Dim llCounterOfPooledContaminants As Integer 'This keeps track of the actual number of contaminants that we are interested in - the are either included in this particular pooling/averaging operation or were qualified as having pooled data for averaging
        Dim llOriginal_ChemicalId As Integer
        Dim screenMessage As String
        Dim lclsInformationSet As clsInformationSet

        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsAlphaBetaData As New clsAlphaBetaData
        Dim lsError As String = ""
        Dim lsNoteUser As String = ""
        Dim lclsResultDocumentation As New clsResultDocumentation(lsError, lsNoteUser)
        Dim lclsDataAnalysisErrorReport As New clsErrorReport()
        Dim lclsHumanHealthScenarioChoices As HumanHealthScenarioChoices = New HumanHealthScenarioChoicesClass()

        ' Scenario access runs before the error handler is armed, so a runtime error here
        ' propagates to the caller. A reported error ends the check silently, with abOk left as
        ' passed in.
        Call modRiskFunctions.AccessToHumanHealthScenarios(lclsHumanHealthScenarioChoices, aclsRiskParameters, _
        aclsDataQueryTools.SADAFile, alChemicalId, aclsDataQueryTools.MediaData.MediaId, aclsDataQueryTools.NumberOfContaminants, _
        aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId), aclsDataQueryTools.MediaTypeContaminantArray, _
        alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, lclsDataAnalysisErrorReport, lclsResultDocumentation)

        If lclsDataAnalysisErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If

        'Test to see if we are qualified to perform averaging for the chemicals that we have selected
        'First if the requirments are not met 'Display a message back to the customer indicating how we failed

        Call Err.Clear()
        llCounterOfPooledContaminants = 0
        On Error GoTo ErrorHandler
        ' This value is captured so each early exit below can reset the local chemical id. The
        ' global itself is only read in this routine.
        llOriginal_ChemicalId = modGlobalVariables.ChemicalID

        Call modGeneralModeling.BuildThePooledDataChemicalIDArrayForRisk( _
        aclsDataQueryTools.SADAFile, aclsRiskParameters.RadId, aclsRiskParameters.CarcId, _
        aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId), _
        aclsDataQueryTools.MediaTypeContaminantArray, _
        aclsDataQueryTools.MediaData, _
        abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, _
        alAnalysisIndexes, llNumberOfPooledContaminants, alChemicalIdArray)

        ' alChemicalIdArray is 1-based and holds llNumberOfPooledContaminants ids. When that count
        ' is zero the loop is skipped and the no-contaminants message below fires.
        For llLoopCounter = 1 To llNumberOfPooledContaminants

            llChemicalId = alChemicalIdArray(llLoopCounter)
            lclsInformationSet = New clsInformationSet

            ' Schemes 3, 4 and 9 with EstimationOption 2 are refused as percentile mapping,
            ' because pooled risk maps need a mean or median estimate per contaminant.
            If (acolGeospatialParameters(CStr(llChemicalId)).ChosenInterpolationScheme = clsGeospatialConstants.Ordinarykriging) _
            Or (acolGeospatialParameters(CStr(llChemicalId)).ChosenInterpolationScheme = clsGeospatialConstants.IndicatorKriging) _
            Or (acolGeospatialParameters(CStr(llChemicalId)).ChosenInterpolationScheme = clsGeospatialConstants.Cokriging) Then
                'Percentile mapping
                If acolGeospatialParameters(CStr(llChemicalId)).EstimationOption = 2 Then
                    Call MsgBox(asContaminantNames(llChemicalId) + " is set up to do percentile mapping. You must choose either mean or median estimation for this contaminant before you can c" & _
                        "ontinue with pooled risk maps.")
                    abOk = False
                    llChemicalId = llOriginal_ChemicalId
                    Exit Sub
                End If
            End If

            ' For picture contents 10 and 12 at DecisionFrameworkScale 2, a post remediation
            ' concentration of -999 counts as not entered.
            If alPictureContent = 10 Or alPictureContent = 12 Then
                If aclsRemedialDesign.DecisionFrameworkScale = 2 Then
                    If aclsRemedialDesign.PostRemediationConcentration(llChemicalId) = -999.0# Then
                        Call MsgBox("Contaminant " + asContaminantNames(llChemicalId) + " does not have a post remediation value specified.  You must choose this contaminant and enter the value before proceeding.")
                        abOk = False
                        llChemicalId = llOriginal_ChemicalId
                        Exit Sub
                    End If
                End If
            End If

            ' -999 is the missing-value marker for the parameter checks. PooledAverageRiskMap
            ' makes the check use ChosenInterpolationScheme rather than the simulation scheme. The
            ' callee already shows its own specific message before this one adds the contaminant
            ' name.
            Call CheckGeospatialParameters(acolGeospatialParameters(CStr(llChemicalId)), abThreeDimensional, -999.0#, lsErrorMessage, lblOk, True, enumPictureID.PooledAverageRiskMap)
            If lblOk = False Then
                Call MsgBox("Error while modeling. Error = " + lsErrorMessage + " for " + asContaminantNames(llChemicalId) & ". Pooled modeling will now terminated until this error is corrected.  To fix the problem, select " + asContaminantNames(llChemicalId) + " and adjust the covariance parameters on the control panel.")
                abOk = False
                llChemicalId = llOriginal_ChemicalId
                Exit Sub
            End If

            ' Only indicator kriging (scheme 4) gets the global CDF check. Other schemes count as
            ' passed once the parameter check succeeds.
            If acolGeospatialParameters(CStr(llChemicalId)).ChosenInterpolationScheme = clsGeospatialConstants.IndicatorKriging Then 'IK
                Call LoadANewContaminant(aclsDataQueryTools, llChemicalId, abThreeDimensional, _
                    llNumberOfData, lvarMediaIDType, lclsDataSpatialExtent, lclsStoredModelResults, lclsInformationSet)
                ' There is one flag per grid node across all layers. ReDim is 0-based, so the
                ' array has one slot more than NumberOfX * NumberOfY * layers.
                ReDim larrayIncludeIndexes(acolGeospatialParameters(CStr(llChemicalId)).GridDefinition.NumberOfX * acolGeospatialParameters(CStr(llChemicalId)). _
                GridDefinition.NumberOfY * acolGeospatialParameters(CStr(llChemicalId)).Layers.Count)

                ' Without a polygon level the Include flags stay as loaded with the contaminant.
                If acolLayers.CurrentLayer.PolygonLevel IsNot Nothing Then
                    Call modGeneralModeling.ConfigureSpatialInclusions(1, lclsInformationSet.StandardSampledData.Easting, lclsInformationSet.StandardSampledData.Northing, _
                     lclsInformationSet.StandardSampledData.Depth, acolLayers, acolGeospatialParameters(CStr(llChemicalId)).GridDefinition, larrayIncludeIndexes, lclsInformationSet.StandardSampledData.Include, lclsDataAnalysisErrorReport, aclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID)
                End If

                ' Only data whose Include flag survives go into the CDF, so the polygon selection
                ' above changes the counts below each cutoff.
                Call modGeneralModeling.ProduceArrayOfIncludedPointsFromCompleteSetOfPoints( _
                lclsInformationSet.StandardSampledData.SampledValue, lclsInformationSet.StandardSampledData.Easting, _
                lclsInformationSet.StandardSampledData.Northing, lclsInformationSet.StandardSampledData.Depth, lclsInformationSet.StandardSampledData.Include, _
                larrayDeterminateValues, larrayIncludedEastings, larrayIncludedNorthings, larrayIncludedDepths, _
                (gclsStepForms.SetEmptyFileExtents.chkUseOnlySelectedData.Checked), iNumberOfIncludedPoints, lclsDataAnalysisErrorReport)

                ' With no included points the CDF test is skipped and the contaminant still counts
                ' as pooled.
                If iNumberOfIncludedPoints > 0 Then
                    Call acolVariographySets(llChemicalId, llChemicalId, "").ReturnArrayOfCutoffValues(larrayIndicatorTransforms)

                    Call modStatisticalFunctions.GlobalCDF(acolVariographySets(llChemicalId, llChemicalId, "").IndicatorTransformCount(), larrayIndicatorTransforms, larrayDeterminateValues, larrayCDF, True)

                    Call modStatisticalFunctions.GlobalCDFIsStrictlyIncreasing(acolVariographySets(llChemicalId, _
                    llChemicalId, "").IndicatorTransformCount, larrayCDF, llFirstIndexWithNegativeIncrement, _
                    llValuesBelowThresholdIncreased, lblCDFIsStrictlyIncreasing)

                    ' A CDF that does not rise at every cutoff means some cutoff adds no data
                    ' below it. Indicator kriging is refused, and the original contaminant is
                    ' reloaded with its inclusions rebuilt using design id 0 before leaving.
                    If Not lblCDFIsStrictlyIncreasing Then
                        abOk = True

                        screenMessage = "During calculation of global CDF values required to perform indicator kriging, it was discovered that CDF values are not in strict increasing order for " & _
                        asContaminantNames(llChemicalId) & _
                        ".  The indicator cutoffs set in the covariance parameter tab may not be sufficient here.  Make sure the number of data falling below each cutoff increases with each cutoff value. This condition can result in errors in calculation or " & _
                        "the software itself. To fix this condition, you will need to return to the covariance tab and choose different cutoffs."

                        Call MsgBox(screenMessage)

                        abOk = False
                        llChemicalId = llOriginal_ChemicalId
                        Call LoadANewContaminant(aclsDataQueryTools, llChemicalId, abThreeDimensional, llNumberOfData, _
                                                 lvarMediaIDType, lclsDataSpatialExtent, lclsStoredModelResults, lclsInformationSet)
                        'Second Pass of this chemical with solid borders of the polygons
                        ReDim larrayIncludeIndexes(acolGeospatialParameters(CStr(llChemicalId)). _
                            GridDefinition.NumberOfX * acolGeospatialParameters(CStr(llChemicalId)). _
                            GridDefinition.NumberOfY * acolGeospatialParameters(CStr(llChemicalId)).Layers.Count)

                        If acolLayers.CurrentLayer.PolygonLevel IsNot Nothing Then
                            Call modGeneralModeling.ConfigureSpatialInclusions(1, lclsInformationSet.StandardSampledData.Easting, lclsInformationSet.StandardSampledData.Northing, _
                                 lclsInformationSet.StandardSampledData.Depth, acolLayers, acolGeospatialParameters(CStr(llChemicalId)).GridDefinition, larrayIncludeIndexes, lclsInformationSet.StandardSampledData.Include, lclsDataAnalysisErrorReport, aclsDataQueryTools.MediaData, 0)
                        End If

                        Exit Sub
                    End If 'IF strictly increasing check
                End If 'Check for zero included points
            End If 'Check for IK
            ' This counts contaminants that passed every check; a zero count after the loop is
            ' reported as no usable contaminants.
            llCounterOfPooledContaminants = llCounterOfPooledContaminants + 1

        Next llLoopCounter

        If llCounterOfPooledContaminants = 0 Then
            Call MsgBox("No contaminants fit the requested risk profile or no contaminants have any data within the selected region (check your polygon).")
            abOk = False
            llChemicalId = llOriginal_ChemicalId
            Exit Sub
        End If

        lclsSADAConstants = Nothing

        abOk = True

        Exit Sub
' Only runtime errors raised after the handler is armed reach here, and the request is refused
' with abOk False.
ErrorHandler:
        lclsSADAConstants = Nothing
        Call MsgBox("An error (" + Err.Description + ") has occured while checking the CDF for pooled contaminants with an IK interpolant.  SADA is terminating this request for now.")
        abOk = False
        Exit Sub

    End Sub

    ''' <summary>
    ''' This routine takes an array of doubles and puts them into procedure where each double in the array is artificially transformed into a variable that can be compared.
    ''' </summary>
    ''' <param name="adTheArray">This array contains are unknown limit of doubles.  They can be random or organized.  SADA is not concerned as it knows only how distance the program is from the a break point which, in this case, is the maximum number of unique values to be determined in the first part of this calculation.</param>
    ''' <param name="alMaximumNumberOfUniqueValues">The maximum number of unique values that any array to be checked can have.  This value does not prejudice the calculation of the absolute number of unique values. </param>
    ''' <param name="adTheUniqueValues">This array contains the set of values within the calculated set of unique values.</param>
    ''' <param name="abTooManyUniqueValues">This indicates that the number of tests have reached their maximum number of unique values before all possible values in the array have been checked.</param>
    ''' <param name="abOk">Normal.</param>
    ''' <param name="adMissingValue">Assuming that the content of the array to be tested has a missing value present. What is it?</param>
    ''' <param name="alArrayToUniqueArrayIndexes">This matches and index of each value (each double controlled space) to the index of the unique values.</param>
    Public Sub DetermineUniqueValuesOfAnArray(ByRef adTheArray As Double(), _
                                              ByRef alMaximumNumberOfUniqueValues As Integer, _
                                              ByRef adTheUniqueValues() As Double, _
                                              ByRef abTooManyUniqueValues As Boolean, _
                                              ByRef abOk As Boolean, _
                                              ByRef adMissingValue As Double, _
                                              ByRef alArrayToUniqueArrayIndexes() As Integer)


        ' The scan is 1-based: element 0 of the input is ignored. Index 0 in the map means missing
        ' or unassigned, since unique indexes start at 1. Example with a cap of 5 and input (1..5)
        ' = 2.0, 7.0, 2.0, missing, 7.0: unique(1..2) = 2.0, 7.0 and map (1..5) = 1, 2, 1, 0, 2.
        ' Matching uses exact Double equality, and the cost grows with the square of the array
        ' length.
        Dim alArrayToUniqueIndex As Integer 'The index through the set of potential values of the array.  This value remains a master index value regardless even if identical values are encountered in the array at different locations
        Dim alInternalArrayIndex As Integer 'The internal scanning loop in search of the next value identical to the one that is currently being held constant
        abOk = False 'Until we are done with this routine this value is set to false.  When we are done the value it set to true
        Dim larrayUniqueValuesTest As Boolean()
        Dim lbUniqueValueIsPresent As Boolean
        Dim lltestvalue As Integer 'Index to the current working value.
        Dim llUpperBound As Integer

        'Determines the upper bound of values in the array.  This is not necessarily the number of cutoffs available.
        If Not adTheArray Is Nothing Then
            ' The map is sized like the input so its indexes line up with the input's.
            llUpperBound = adTheArray.GetUpperBound(0)
            ReDim alArrayToUniqueArrayIndexes(llUpperBound)
        Else
            ' A Nothing array leaves every output untouched.
            abOk = False
            Exit Sub
        End If

        ' The array is sized to the cap first and trimmed at the end; element 0 stays unused.
        ReDim adTheUniqueValues(alMaximumNumberOfUniqueValues)

        lltestvalue = 0
        abTooManyUniqueValues = False
        'Here we go through and transform the raw data into unique values of the raw data.
        For alArrayToUniqueIndex = 1 To llUpperBound
            If adTheArray(alArrayToUniqueIndex) <> adMissingValue Then
                ' Under Option Strict Off the Integer is tested as a Boolean. Any nonzero entry
                ' means this element was already matched to an earlier unique value.
                If alArrayToUniqueArrayIndexes(alArrayToUniqueIndex) Then 'This value has already been assigned to a unique value
                ElseIf lltestvalue = alMaximumNumberOfUniqueValues Then
                    ' A new distinct value found when the cap is already reached aborts with abOk
                    ' False, leaving only a partial map. Example: with a cap of 2, inputs 1, 2, 3
                    ' fail on the 3.
                    abOk = False
                    abTooManyUniqueValues = True
                    Exit Sub
                Else
                    lltestvalue = lltestvalue + 1
                    adTheUniqueValues(lltestvalue) = adTheArray(alArrayToUniqueIndex)
                    alArrayToUniqueArrayIndexes(alArrayToUniqueIndex) = lltestvalue
                    ' Every later copy of the new value is marked at once, so the outer loop skips
                    ' them and the cap counts distinct values, not elements.
                    For alInternalArrayIndex = alArrayToUniqueIndex + 1 To llUpperBound
                        If alArrayToUniqueArrayIndexes(alInternalArrayIndex) Then
                            'This is already defined
                        ElseIf adTheArray(alInternalArrayIndex) = adTheUniqueValues(lltestvalue) Then
                            alArrayToUniqueArrayIndexes(alInternalArrayIndex) = lltestvalue
                        End If 'Is this value defined?
                    Next alInternalArrayIndex
                End If 'Max cutoff test

            End If 'Standard array test

        Next alArrayToUniqueIndex

        'Shrink the unique values array to the appropriate number.

        ReDim Preserve adTheUniqueValues(lltestvalue)
        ' If every element was missing, the unique array ends with only element 0 and abOk is
        ' still True.
        abOk = True

    End Sub

    ''' <summary>
    ''' Convert a model into a user defined model.
    ''' </summary>
    Public Sub ConvertAModelIntoAUserDefinedModel(ByRef adTheModelValues As Double(), ByRef aclsGridDefinition As clsGridDefinition, ByRef afrmOwnerForm As Form, _
    ByRef asLayerDesignToUse As String, ByRef asContaminantNames() As String, ByRef aclsSiteBoundaries As clsDataSpatialExtent,
    ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alMediaType() As Integer, _
    ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef acolLegends As colLegends, _
    asLegendKeys(,) As String, ByRef abOk As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef alTypeOfUseModel As Integer)

        Dim lsNewModelName As String
        Dim lbCanceled, lbTooManyUniqueValues, lbEverythingIsOK As Boolean
        Dim larrayUniqueModelValues() As Double

        Dim llUserDefinedModelNameLoopCounter As Integer
        Dim lclsNewGridDefinition As clsGridDefinition

        Dim larrayModelValuesToUniqueValuesIndexes() As Integer
        Dim lclsSADAConstants As New clsSADAConstants 'Patches the problem when SADAConstants has not been defined as a global constant.
        Dim ldMissingValue As Double
        Dim lclsNewName As frmNewName

        abOk = False

        ' DetermineUniqueValuesOfAnArray sets abOk itself. Its map from model values to category
        ' indexes, together with the unique values, becomes the category model passed on below.
        Call DetermineUniqueValuesOfAnArray(adTheModelValues, aclsSADAConstants.DataManagementConstants.MaximumNumberOfUserCategories, larrayUniqueModelValues, lbTooManyUniqueValues, abOk, aclsSADAConstants.MissingCalculatedValue, larrayModelValuesToUniqueValuesIndexes)

        ' This is tested before abOk because the overflow case also sets abOk False; only the
        ' overflow case gets an explanatory message.
        If lbTooManyUniqueValues = True Then
            MsgBox("The maximum number of values a user defined model can have is " & aclsSADAConstants.DataManagementConstants.MaximumNumberOfUserCategories & ". This model has more than this and cannot be converted.")
            Exit Sub
        End If

        If Not abOk Then
            Exit Sub
        End If

        lclsNewGridDefinition = aclsGridDefinition.Clone()

        ' This loop runs once unless the user rejects a duplicate name. GoTo AskAgain lands on the
        ' last line of the loop body, so the name form is shown again.
        Do
            lclsNewName = New frmNewName

            lclsNewName.ShowTheForm(lsNewModelName, lbCanceled)

            If lbCanceled Then
                abOk = False
                Exit Do
            Else

                ' Names are compared from index 1. A Yes answer keeps going and allows a duplicate
                ' name alongside the existing set.
                For llUserDefinedModelNameLoopCounter = 1 To asContaminantNames.GetUpperBound(0)
                    If lsNewModelName = asContaminantNames(llUserDefinedModelNameLoopCounter) Then
                        If MsgBox("You already have a data set/model with this name. If you continue, SADA will add this model with the same name but will not delete the existing set. Do you want to continue?", vbYesNo) = vbNo Then
                            GoTo AskAgain
                        End If
                    End If
                Next

                If abOk = False Then
                    Exit Do
                End If

                Call UpdateSADAFile(aclsDataQueryTools.SADAFile, Nothing, 0)

                Call PrepareSADAFileForNewUserCreatedModel(lsNewModelName, asLayerDesignToUse, lclsNewGridDefinition, _
                aclsSiteBoundaries, aclsDataQueryTools, acolLayerDesigns, alMediaType, aclsAnalysisTypes, alTypeOfUseModel, acolLegends, _
                asLegendKeys, lbEverythingIsOK, True, larrayModelValuesToUniqueValuesIndexes, larrayUniqueModelValues)

                ' The restart happens only after a successful addition; abOk reports the
                ' preparation outcome either way.
                If lbEverythingIsOK Then
                    Call RestartSADAAfterSuccessfulAdditionOfNewDataType()
                End If
                abOk = lbEverythingIsOK
            End If 'End check on cancellation
            Exit Do
AskAgain:
        Loop 'Outer loop checking the name of a new data set for User or predictive data sets

    End Sub

    ''' <summary>
    ''' Averages borehole samples over a vertical window at regular depths. Points within the
    ''' horizontal tolerance form a cluster, and each cluster is stepped in depth by
    ''' VerticalAveragingInterval. Each step becomes one smoothed point holding the mean of the
    ''' non-missing values within VerticalAveragingWindow. Example with start 0, interval 1, window
    ''' 0.5, surround 0 and samples 10, 20, 30 at depths 0.5, 1.5, 2.5: depth 0 has data only below
    ''' it and is dropped, depth 1 gives 15, depth 2 gives 25, and depth 3 is past the deepest
    ''' sample.
    ''' </summary>
    Public Sub BoreHoleSmoother(ByRef aclsStandardDataSet As clsStandardSampleData, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsSmoothedDataSet As clsStandardSampleData, ByRef afrmAdvancedProgress As frmAdvancedProgress, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants, ByRef acolLayers As colLayer)
        Dim llDataLoopOuterCounter As Integer
        Dim llDataLoopInnerCounter As Integer
        Dim llClusterMemberCounter As Integer
        Dim aiClusterTag() As Integer 'The cluster tag that helps sort out the data
        Dim aiClusterPopulationCounter() As Integer 'Each time you find a new cluster member you add to this cluster master with this array.  The size of the array is sized in accordance with the number of data
        Dim llNumberOfClusters As Integer
        Dim llNumberOfClusterMembers As Integer
        Dim ldClusterSum As Double
        Dim ldNorthingOfTheFirstClusterDataFound As Double
        Dim ldEastingOfTheFirstClusterDataFound As Double
        Dim larrayClusterDepth() As Double
        Dim larrayClusterMeasuredValue() As Double
        Dim ldMaximumDepth As Double
        Dim ldMinimumDepth As Double
        Dim ldCurrentDepth As Double
        Dim ldMissingValue As Double
        Dim llSmoothedDataIndex As Integer
        Dim llClusterLoopCounter As Integer 'Used to count values within clusters when summing cluster values
        Dim lblLookedAboveInCluster As Boolean
        Dim lblLookedBelowInCluster As Boolean
        Dim lclsDataAnalysisLocalErrorReport As New clsErrorReport()
        Dim lclsInformation As clsInformationSet
        Dim llNewDimension As Integer


        ldMissingValue = aclsSADAConstants.MissingCalculatedValue  'Set the value of the missing data.
        lclsInformation = New clsInformationSet
        'Here we are interested in creating a SmoothedDataSet

        On Error GoTo ErrorHandler

        lclsDataAnalysisLocalErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "BoreHoleSmoother")

        ' Tag 0 means not yet in a cluster, so cluster numbers start at 1. There can be no more
        ' clusters than data, which bounds the population array.
        ReDim aiClusterTag(aclsStandardDataSet.NumberOfData)
        ReDim aiClusterPopulationCounter(aclsStandardDataSet.NumberOfData)

        aclsSmoothedDataSet = New clsStandardSampleData

        ' Output starts with room for as many points as the input and grows in steps of 1000 when
        ' the depth steps produce more.
        llNewDimension = aclsStandardDataSet.NumberOfData
        Call aclsSmoothedDataSet.SetTheNumberOfData_RedimsAllArrays(llNewDimension)

        With aclsStandardDataSet
            llNumberOfClusters = 0

            For llDataLoopOuterCounter = 1 To .NumberOfData
                ' Option 0 clusters every point; any other option clusters only included points.
                ' The same test appears in the inner loop and in the gathering loop and must stay
                ' identical in all three, or the member arrays sized from the population count no
                ' longer fit.
                If .Include(llDataLoopOuterCounter) = True Or (.Include(llDataLoopOuterCounter) = False And aclsDataQueryTools.VerticalAveragingUnIncludedDataOption = 0) Then
                    If aiClusterTag(llDataLoopOuterCounter) = 0 Then
                        llNumberOfClusters = llNumberOfClusters + 1
                        aiClusterPopulationCounter(llNumberOfClusters) = aiClusterPopulationCounter(llNumberOfClusters) + 1
                        'Clustered is tagged with the current cluster.
                        'Set the will be smoother so that this data point is only accounted for once as the smoothing progress (The clusters are constructed consecutevily in order of existance of these original observations.
                        aiClusterTag(llDataLoopOuterCounter) = llNumberOfClusters
                        ' Members are matched against the seed point only, not against each other,
                        ' so two members of one cluster can be up to twice the tolerance apart. A
                        ' point joins the first cluster, in data order, whose seed is close
                        ' enough.
                        For llDataLoopInnerCounter = 1 To .NumberOfData
                            If .Include(llDataLoopInnerCounter) = True Or (.Include(llDataLoopInnerCounter) = False And aclsDataQueryTools.VerticalAveragingUnIncludedDataOption = 0) Then
                                If aiClusterTag(llDataLoopInnerCounter) = 0 Then
                                    If DistanceBetweenTwoPoints(.Easting(llDataLoopOuterCounter), .Northing(llDataLoopOuterCounter), .Easting(llDataLoopInnerCounter), .Northing(llDataLoopInnerCounter)) <= aclsDataQueryTools.HorizontalAveragingTolerance Then
                                        'These two are within the same cluster.
                                        aiClusterTag(llDataLoopInnerCounter) = llNumberOfClusters
                                        aiClusterPopulationCounter(llNumberOfClusters) = aiClusterPopulationCounter(llNumberOfClusters) + 1
                                        'Make sure that the Data is not used again in any other cluster
                                    End If
                                End If
                            End If
                        Next llDataLoopInnerCounter
                    End If
                End If
            Next llDataLoopOuterCounter
        End With

        'I now have in my hands a collection of clusters stored in a manner that I can easily access.


        'Transfer the clusters to the cluster arrays for easier sorting.
        ReDim Preserve aiClusterPopulationCounter(llNumberOfClusters)

        For llDataLoopOuterCounter = 1 To llNumberOfClusters ' For each one of these clusters
            'First Establish values for the current cluster
            ReDim larrayClusterDepth(aiClusterPopulationCounter(llDataLoopOuterCounter))
            ReDim larrayClusterMeasuredValue(aiClusterPopulationCounter(llDataLoopOuterCounter))

            'Then go through and assign the value to the depth and value arrays
            llNumberOfClusterMembers = 0

            For llDataLoopInnerCounter = 1 To aclsStandardDataSet.NumberOfData
                If aclsStandardDataSet.Include(llDataLoopInnerCounter) = True Or (aclsStandardDataSet.Include(llDataLoopInnerCounter) = False And aclsDataQueryTools.VerticalAveragingUnIncludedDataOption = 0) Then
                    If aiClusterTag(llDataLoopInnerCounter) = llDataLoopOuterCounter Then
                        llNumberOfClusterMembers = llNumberOfClusterMembers + 1
                        ' These are overwritten for every member, so the smoothed points take the
                        ' location of the last member in data order. That member lies within the
                        ' horizontal tolerance of the seed.
                        ldNorthingOfTheFirstClusterDataFound = aclsStandardDataSet.Northing(llDataLoopInnerCounter)
                        ldEastingOfTheFirstClusterDataFound = aclsStandardDataSet.Easting(llDataLoopInnerCounter)
                        larrayClusterDepth(llNumberOfClusterMembers) = aclsStandardDataSet.Depth(llDataLoopInnerCounter)
                        larrayClusterMeasuredValue(llNumberOfClusterMembers) = aclsStandardDataSet.SampledValue(llDataLoopInnerCounter)
                    End If
                End If
            Next llDataLoopInnerCounter

            Call DetermineMinimumAndMaximumArrayValues(larrayClusterDepth, ldMinimumDepth, ldMaximumDepth)
            'minimum is actually a place to start from to compute the determine which is greater than all others.  For each designated increment value (uind_vert).  If you can multiply the increment by an integer to reach the initial cluster depth.  Then starting with that product you produce values that equal the cluster depths.  Here it is said that you should start with the shallowest and go down the set until you have reached the deepest.  If you start at the deeest it is possible that the first shallowest point will be skipped.

            'Modified code to accomidate situations where the max and the min are about equal
            If aclsDataQueryTools.VerticalAveragingStart = 0 Then ' We must use the zero any level dpeth as the reference
                ' Start option 0 aligns depth steps to zero, so all clusters share the same depth
                ' levels. Option 1 starts at each cluster's shallowest sample, so that sample is
                ' not skipped.
                ldCurrentDepth = 0
            End If
            If aclsDataQueryTools.VerticalAveragingStart = 1 Then ' use the minimum depth as the starting point
                ldCurrentDepth = ldMinimumDepth
            End If
            ' VerticalAveragingInterval must be positive or this loop does not end. When the start
            ' is the minimum depth, a cluster whose depths are all equal still gets one step at
            ' that depth.
            While ldCurrentDepth <= ldMaximumDepth
                ldClusterSum = 0
                llClusterLoopCounter = 0
                lblLookedAboveInCluster = False
                lblLookedBelowInCluster = False

                For llClusterMemberCounter = 1 To llNumberOfClusterMembers
                    'Added an inclusion test that also tests the missing value against the cluster value

                    If larrayClusterMeasuredValue(llClusterMemberCounter) <> ldMissingValue Then
                        ' A sample can fall in the windows of several neighbouring steps and then
                        ' contributes to each of them.
                        If Math.Abs(larrayClusterDepth(llClusterMemberCounter) - ldCurrentDepth) <= aclsDataQueryTools.VerticalAveragingWindow Then
                            ' A sample exactly at the step depth counts as both above and below,
                            ' so on its own it satisfies the surround rule.
                            If larrayClusterDepth(llClusterMemberCounter) <= ldCurrentDepth Then
                                lblLookedAboveInCluster = True
                            End If
                            If larrayClusterDepth(llClusterMemberCounter) >= ldCurrentDepth Then
                                lblLookedBelowInCluster = True
                            End If
                            'This section of code is necessaary to provide a condition for deciding whether or not any given point can be averaged.
                            ldClusterSum = ldClusterSum + larrayClusterMeasuredValue(llClusterMemberCounter)
                            llClusterLoopCounter = llClusterLoopCounter + 1
                        End If
                    End If
                Next llClusterMemberCounter

                If llClusterLoopCounter > 0 Then
                    ' Surround 1 accepts any step with data in its window. Surround 0 also
                    ' requires data on both sides, which drops steps above the shallowest or below
                    ' the deepest sample.
                    If aclsDataQueryTools.VerticalAveraging_Surround = 1 Or (aclsDataQueryTools.VerticalAveraging_Surround = 0 And lblLookedAboveInCluster = True And lblLookedBelowInCluster = True) Then
                        ' The index starts from 0 as declared and carries across clusters, so
                        ' output points are numbered consecutively cluster by cluster.
                        llSmoothedDataIndex = llSmoothedDataIndex + 1
                        If llSmoothedDataIndex > llNewDimension Then
                            llNewDimension = llSmoothedDataIndex + 1000
                            aclsSmoothedDataSet.SetTheNumberOfData_RedimPreservesAllArrays(llNewDimension)
                        End If
                        aclsSmoothedDataSet.Easting(llSmoothedDataIndex) = ldEastingOfTheFirstClusterDataFound
                        aclsSmoothedDataSet.Northing(llSmoothedDataIndex) = ldNorthingOfTheFirstClusterDataFound
                        aclsSmoothedDataSet.Depth(llSmoothedDataIndex) = ldCurrentDepth
                        aclsSmoothedDataSet.SampledValue(llSmoothedDataIndex) = ldClusterSum / llClusterLoopCounter
                        ' Averages are always marked detected, whatever the detection status of
                        ' the samples behind them.
                        aclsSmoothedDataSet.Detected(llSmoothedDataIndex) = True
                    End If
                End If
                ldCurrentDepth = ldCurrentDepth + aclsDataQueryTools.VerticalAveragingInterval
            End While

        Next llDataLoopOuterCounter

        ' Option 2 appends every excluded sample unchanged after the averages, also marked
        ' detected. Other options add nothing here.
        If aclsDataQueryTools.VerticalAveragingUnIncludedDataOption = 2 Then
            'Then transfer all the data that was not included in the original set into the revised set
            For llDataLoopOuterCounter = 1 To aclsStandardDataSet.NumberOfData
                'If the current data polint was not counted for then add it in.
                If aclsStandardDataSet.Include(llDataLoopOuterCounter) = False Then
                    llSmoothedDataIndex = llSmoothedDataIndex + 1
                    If llSmoothedDataIndex > llNewDimension Then
                        llNewDimension = llSmoothedDataIndex + 1000
                        aclsSmoothedDataSet.SetTheNumberOfData_RedimPreservesAllArrays(llNewDimension)
                    End If
                    aclsSmoothedDataSet.Easting(llSmoothedDataIndex) = aclsStandardDataSet.Easting(llDataLoopOuterCounter)
                    aclsSmoothedDataSet.Northing(llSmoothedDataIndex) = aclsStandardDataSet.Northing(llDataLoopOuterCounter)
                    aclsSmoothedDataSet.Depth(llSmoothedDataIndex) = aclsStandardDataSet.Depth(llDataLoopOuterCounter)
                    aclsSmoothedDataSet.SampledValue(llSmoothedDataIndex) = aclsStandardDataSet.SampledValue(llDataLoopOuterCounter)
                    aclsSmoothedDataSet.Detected(llSmoothedDataIndex) = True
                End If
            Next llDataLoopOuterCounter
        End If

        ' Trims the over-allocation down to the points actually written.
        aclsSmoothedDataSet.SetTheNumberOfData_RedimPreservesAllArrays(llSmoothedDataIndex)
        aclsSmoothedDataSet.NumberOfData = llSmoothedDataIndex

        lclsInformation.StandardSampledData = aclsSmoothedDataSet
        lclsInformation.DataSubtype = 6
        lclsInformation.DataType = clsDataTypes.SampledData

        ' Include flags of the smoothed set are recomputed from the layers' spatial inclusions,
        ' because the averaged points are new locations.
        Call ConfigureSpatialInclusionsForAnyInformationSet(lclsInformation, acolLayers, aclsErrorReport, aclsSADAConstants)

        aclsSmoothedDataSet.Include = lclsInformation.StandardSampledData.Include

        Exit Sub
ErrorHandler:
        ' The caller's report is replaced by a copy of the local report.
        lclsDataAnalysisLocalErrorReport.SetMyErrorProperties(Err)
        aclsErrorReport = lclsDataAnalysisLocalErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

    ''' <summary>
    ''' Determine the contiguous regions of the simulation results that exceed the decision criteria.
    ''' </summary>
    Public Sub PostProcessSimulationResultsForContinguousAreas(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsRiskParameters As clsRiskParameters, ByRef alChemicalId As Integer, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, ByRef asContaminantNames() As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef aclsErrorReport As clsErrorReport, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef abIncludeBlock() As Boolean, ByRef acolSimulationResults As colSimulationResults, ByRef acolLayerDesigns As colLayerDesigns, ByRef adMaximumContiguousVolume As Double, ByRef afrmAdvancedProgressForm As frmAdvancedProgress, ByRef aclsPostSummaryResults As clsPostProcessingResultClass, ByRef aclsResultDocumentation As clsResultDocumentation)
        Dim larrayContiguousBlockIndex() As Integer
        Dim lclsCalcContigousRegions As clsCalcContiguousRegions
        Dim lclsDataAnalysisLocalErrorReport As New clsErrorReport()

        lclsDataAnalysisLocalErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "PostProcessSimulationResultsForContinguousAreas")

        On Error GoTo ErrorHandler

        ' Decision criteria are loaded into aclsRemedialDesign first, because the
        ' contiguous-region pass below is given the same aclsRemedialDesign.
        Call RetrieveDecisionCriteria(aclsDataQueryTools.SADAFile, aclsRiskParameters, alChemicalId, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsDataQueryTools.MediaData, aclsRemedialDesign, aclsDataQueryTools.NumberOfContaminants, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, asContaminantNames, aclsAnalysisTypes, aclsEcologicalRiskParameters, lclsDataAnalysisLocalErrorReport, aclsMARSSIMClass, True, acolLayerDesigns.CurrentLayerDesign.Layers, aclsResultDocumentation)
        If lclsDataAnalysisLocalErrorReport.ThereAreErrors Then
            GoTo ReportError
        End If
        lclsCalcContigousRegions = New clsCalcContiguousRegions
        'Determine the contigous regions
        Call lclsCalcContigousRegions.DetermineContiguousRegions(acolSimulationResults, True, aclsRemedialDesign, abIncludeBlock, aclsDataQueryTools.SADAFile, lclsDataAnalysisLocalErrorReport, larrayContiguousBlockIndex, True, acolLayerDesigns, adMaximumContiguousVolume, afrmAdvancedProgressForm, aclsPostSummaryResults)
        If lclsDataAnalysisLocalErrorReport.ThereAreErrors Then
            GoTo ReportError
        End If

        ' On success the caller's error report is left as it was. It is replaced only on a
        ' reported or runtime error.
        Exit Sub
ErrorHandler:
        ' Runtime errors are recorded and then fall through to the same copy-back as reported
        ' errors.
        lclsDataAnalysisLocalErrorReport.SetMyErrorProperties(Err)
ReportError:
        aclsErrorReport = lclsDataAnalysisLocalErrorReport.Clone()
    End Sub

    ''' <summary>
    ''' Calculate the average value of all simulations and map the results
    ''' </summary>
    Public Sub AverageOfSimulations(ByRef aclsSimulationResult As clsSimulationResult, ByRef abCurrentIncludeBlock() As Boolean, ByRef abIncludeBlock() As Boolean, ByRef adTheEstimatedValues() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef afrmAdvancedProgress_UsesThirdBar As frmAdvancedProgress, ByRef adbSADAFile As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)
        Dim llSimulationCounter As Integer
        Dim llNodeCounter As Integer
        Dim ldTheSimulation() As Double
        Dim llNumberOfNodes As Integer
        Dim lclsDataAnalysisLocalErrorReport As New clsErrorReport()

        lclsDataAnalysisLocalErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "AverageOfSimulations")

        On Error GoTo ErrorHandler

        With afrmAdvancedProgress_UsesThirdBar
            .SetThirdBarInformation(True, "Averaging....", 0, aclsSimulationResult.NumberOfSimulations, 0, False, False, False, False)
        End With

        With aclsSimulationResult
            ' Node values occupy 1..llNumberOfNodes; element 0 is unused but still copied.
            llNumberOfNodes = .BasicParameters.GridDefinition.NumberOfGridNodes(.BasicParameters.Layers.NumberOfLayers)
            ReDim adTheEstimatedValues(llNumberOfNodes)
            'Possible time save method.
            'Cut back on the number of times these arrays are reinitialized.  This currently occurs both in the summing of the averages and the calculation of the variance.
            'One variable location could be used rather than two separate variables or the average of the variance could be combined with the calculation of the variance.  Further testing will demonstrate if any of these accelerations will lead to a noticable time savings in the algorithm.
        End With

        'Now that the dimension is defined (1 x NumberOfNodes)
        ReDim abIncludeBlock(llNumberOfNodes)
        ' This copies llNumberOfNodes + 1 elements, so abCurrentIncludeBlock must reach index
        ' llNumberOfNodes. The include flags are passed on, not applied to the averages.
        Array.Copy(abCurrentIncludeBlock, abIncludeBlock, llNumberOfNodes + 1)
        For llSimulationCounter = 1 To aclsSimulationResult.NumberOfSimulations
            With afrmAdvancedProgress_UsesThirdBar
                .SetThirdBarInformation(True, "Averaging....", 0, aclsSimulationResult.NumberOfSimulations, llSimulationCounter, False, False, False, False)
            End With
            ' DoEvents lets the progress form register a cancel between realizations. A cancel is
            ' returned as a UserCanceled error.
            System.Windows.Forms.Application.DoEvents()
            If afrmAdvancedProgress_UsesThirdBar.UserCanceled Then
                lclsDataAnalysisLocalErrorReport.ErrorID = lclsDataAnalysisLocalErrorReport.ErrorConstants.UserCanceled
                lclsDataAnalysisLocalErrorReport.ErrorDescription = "Use canceled."
                GoTo ReportError
            End If
            Call aclsSimulationResult.RetrieveASimulationResult(adbSADAFile, llSimulationCounter, ldTheSimulation, lclsDataAnalysisLocalErrorReport)
            If lclsDataAnalysisLocalErrorReport.ThereAreErrors Then
                GoTo ReportError
            End If
            For llNodeCounter = 1 To llNumberOfNodes
                'Sum the averages from each simulation.
                If Not (ldTheSimulation(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue Or adTheEstimatedValues(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue) Then
                    adTheEstimatedValues(llNodeCounter) = adTheEstimatedValues(llNodeCounter) + ldTheSimulation(llNodeCounter)
                Else
                    adTheEstimatedValues(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue
                End If
            Next llNodeCounter
        Next llSimulationCounter
        For llNodeCounter = 1 To llNumberOfNodes
            'If the value does not equal the missing value we need to average it out by dividing by the number of simulations.
            If adTheEstimatedValues(llNodeCounter) <> aclsSADAConstants.MissingCalculatedValue Then
                ' Missing nodes skip the division so the marker keeps its exact value.
                adTheEstimatedValues(llNodeCounter) = adTheEstimatedValues(llNodeCounter) / aclsSimulationResult.NumberOfSimulations
            End If
        Next llNodeCounter
        With afrmAdvancedProgress_UsesThirdBar
            .SetThirdBarInformation(True, "Averaging (Done)", 0, 1, 1, False, False, False, False)
        End With
        Exit Sub
ErrorHandler:
        lclsDataAnalysisLocalErrorReport.SetMyErrorProperties(Err)
ReportError:
        aclsErrorReport = lclsDataAnalysisLocalErrorReport.Clone()
    End Sub

    ''' <summary>
    ''' Calculate the probability of exceeding from the simulations field and map these results.
    ''' </summary>
    Public Sub ProbabilityFromSimulations(ByRef aclsSimulationResult As clsSimulationResult, ByRef abCurrentIncludeBlock() As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmAdvancedProgress_UsesThirdBar As frmAdvancedProgress, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsRiskParameters As clsRiskParameters, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abContaminantIsIncluded() As Boolean, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, ByRef asContaminantNames() As String, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef acolLayers As colLayer, ByRef aclsGridDefinition As clsGridDefinition, ByRef aclsResultDocumentation As clsResultDocumentation)
        Dim llSimulationCounter As Integer
        Dim llNodeCounter As Integer
        Dim ldTheSimulation() As Double
        Dim llNumberOfNodes As Integer
        Dim lclsDataAnalysisLocalErrorReport As New clsErrorReport()

        lclsDataAnalysisLocalErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "ProbabilityFromSimulations")

        On Error GoTo ErrorHandler

        ' Decision criteria must be loaded before the loop, since TheDecisionGoal is read per node
        ' from aclsRemedialDesign.
        Call RetrieveDecisionCriteria(aclsDataQueryTools.SADAFile, aclsRiskParameters, aclsSimulationResult.BasicParameters.ChemicalId, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsDataQueryTools.MediaData, aclsRemedialDesign, aclsDataQueryTools.NumberOfContaminants, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, asContaminantNames, aclsAnalysisTypes, aclsEcologicalRiskParameters, lclsDataAnalysisLocalErrorReport, aclsMARSSIMClass, True, acolLayers, aclsResultDocumentation)
        If lclsDataAnalysisLocalErrorReport.ThereAreErrors Then
            GoTo ReportError
        End If

        With afrmAdvancedProgress_UsesThirdBar
            'Initalize the variable parameters

            .SetThirdBarInformation(True, "Calculating....", 0, aclsSimulationResult.NumberOfSimulations, 0, False, False, False, False)
        End With

        'Initialize all parameters that are simulation independent
        With aclsSimulationResult
            llNumberOfNodes = .BasicParameters.GridDefinition.NumberOfGridNodes(.BasicParameters.Layers.NumberOfLayers)
            ' ReDim zero-fills, so each node starts as a count of 0 exceedances.
            ReDim aclsResultDocumentation.MapResult.FinalMapValues(llNumberOfNodes)
            ReDim aclsResultDocumentation.MapResult.IncludeBlock(llNumberOfNodes)
        End With

        'Now that the dimension is defined (1 x NumberOfNodes)
        Array.Copy(abCurrentIncludeBlock, aclsResultDocumentation.MapResult.IncludeBlock, llNumberOfNodes + 1)
        For llSimulationCounter = 1 To aclsSimulationResult.NumberOfSimulations
            With afrmAdvancedProgress_UsesThirdBar
                .SetThirdBarInformation(True, "Calculating....", 0, aclsSimulationResult.NumberOfSimulations, llSimulationCounter, False, False, False, False)
            End With
            System.Windows.Forms.Application.DoEvents()
            If afrmAdvancedProgress_UsesThirdBar.UserCanceled Then
                lclsDataAnalysisLocalErrorReport.ErrorID = lclsDataAnalysisLocalErrorReport.ErrorConstants.UserCanceled
                lclsDataAnalysisLocalErrorReport.ErrorDescription = "Use canceled."
                GoTo ReportError
            End If
            Call aclsSimulationResult.RetrieveASimulationResult(aclsDataQueryTools.SADAFile, llSimulationCounter, ldTheSimulation, lclsDataAnalysisLocalErrorReport)
            If lclsDataAnalysisLocalErrorReport.ThereAreErrors Then
                GoTo ReportError
            End If
            For llNodeCounter = 1 To llNumberOfNodes
                'Count the simulations that exceed the decision goal.
                If Not (ldTheSimulation(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue Or aclsResultDocumentation.MapResult.FinalMapValues(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue) Then
                    ' Only strictly greater values count, so a value equal to the goal is not an
                    ' exceedance. Example: 3 of 10 realizations above the goal give 0.3 after the
                    ' division below.
                    If ldTheSimulation(llNodeCounter) > aclsRemedialDesign.TheDecisionGoal(llNodeCounter, aclsGridDefinition, acolLayers, aclsSADAConstants.MissingCalculatedValue) Then
                        aclsResultDocumentation.MapResult.FinalMapValues(llNodeCounter) = aclsResultDocumentation.MapResult.FinalMapValues(llNodeCounter) + 1
                    End If
                Else
                    ' Missing in any realization makes the node missing for the whole result, as
                    ' in the average.
                    aclsResultDocumentation.MapResult.FinalMapValues(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue
                End If
            Next llNodeCounter
        Next llSimulationCounter
        For llNodeCounter = 1 To llNumberOfNodes
            'If the value does not equal the missing value we need to average it out by dividing by the number of simulations.
            If aclsResultDocumentation.MapResult.FinalMapValues(llNodeCounter) <> aclsSADAConstants.MissingCalculatedValue Then
                aclsResultDocumentation.MapResult.FinalMapValues(llNodeCounter) = aclsResultDocumentation.MapResult.FinalMapValues(llNodeCounter) / aclsSimulationResult.NumberOfSimulations
            End If
        Next llNodeCounter
        With afrmAdvancedProgress_UsesThirdBar
            .SetThirdBarInformation(True, "Calculating (Done)", 0, 1, 1, False, False, False, False)
        End With
        Exit Sub
ErrorHandler:
        lclsDataAnalysisLocalErrorReport.SetMyErrorProperties(Err)
ReportError:
        aclsErrorReport = lclsDataAnalysisLocalErrorReport.Clone()
    End Sub

    ''' <summary>
    ''' Calculate and map the variance.
    ''' </summary>
    Public Sub VarianceFromSimulations(ByRef aclsSimulationResult As clsSimulationResult, ByRef abCurrentIncludeBlocks() As Boolean, ByRef adTheEstimatedValues() As Double, ByRef abIncludeBlocks() As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmAdvancedProgress_UsesThirdBar As frmAdvancedProgress, ByRef adbSADAFile As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants)
        Dim llSimulationCounter As Integer
        Dim llNodeCounter As Integer
        Dim ldTheSimulation() As Double
        Dim ldTheAverageSimulation() As Double
        Dim llNumberOfNodes As Integer
        Dim lclsDataAnalysisLocalErrorReport As New clsErrorReport()

        lclsDataAnalysisLocalErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "VarianceFromSimulations")

        On Error GoTo ErrorHandler

        If lclsDataAnalysisLocalErrorReport.ThereAreErrors Then
            GoTo ReportError
        End If
        With afrmAdvancedProgress_UsesThirdBar
            'Initalize the variable parameters
            .SetThirdBarInformation(True, "Calculating Variances....", 0, aclsSimulationResult.NumberOfSimulations, 0, False, False, False, False)
        End With
        With aclsSimulationResult
            'Initialize all parameters that are simulation independent
            llNumberOfNodes = .BasicParameters.GridDefinition.NumberOfGridNodes(.BasicParameters.Layers.NumberOfLayers)
            ' The array is zero-filled here, which is what a single realization returns.
            ReDim adTheEstimatedValues(llNumberOfNodes)
        End With

        ' With one realization the N - 1 divisor below would be zero, so the zero-filled array is
        ' returned with no error.
        If aclsSimulationResult.NumberOfSimulations = 1 Then
            Exit Sub
        End If

        ' The mean takes a full extra pass over all realizations. It also fills abIncludeBlocks
        ' and drives the third progress bar.
        Call AverageOfSimulations(aclsSimulationResult, abCurrentIncludeBlocks, abIncludeBlocks, ldTheAverageSimulation, lclsDataAnalysisLocalErrorReport, afrmAdvancedProgress_UsesThirdBar, adbSADAFile, aclsSADAConstants)

        For llSimulationCounter = 1 To aclsSimulationResult.NumberOfSimulations
            With afrmAdvancedProgress_UsesThirdBar
                .SetThirdBarInformation(True, "Calculating Variances....", 0, aclsSimulationResult.NumberOfSimulations, llSimulationCounter, False, False, False, False)
            End With
            System.Windows.Forms.Application.DoEvents()
            If afrmAdvancedProgress_UsesThirdBar.UserCanceled Then
                lclsDataAnalysisLocalErrorReport.ErrorID = lclsDataAnalysisLocalErrorReport.ErrorConstants.UserCanceled
                lclsDataAnalysisLocalErrorReport.ErrorDescription = "Use canceled."
                GoTo ReportError
            End If
            Call aclsSimulationResult.RetrieveASimulationResult(adbSADAFile, llSimulationCounter, ldTheSimulation, lclsDataAnalysisLocalErrorReport)
            If lclsDataAnalysisLocalErrorReport.ThereAreErrors Then
                GoTo ReportError
            End If
            ' Missing in the realization, the mean or the running sum makes the node missing for
            ' good.
            For llNodeCounter = 1 To llNumberOfNodes
                'Sum the squared deviations from each simulation.
                If Not (ldTheSimulation(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue Or ldTheAverageSimulation(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue Or adTheEstimatedValues(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue) Then
                    adTheEstimatedValues(llNodeCounter) = adTheEstimatedValues(llNodeCounter) + (ldTheSimulation(llNodeCounter) - ldTheAverageSimulation(llNodeCounter)) ^ 2
                Else
                    adTheEstimatedValues(llNodeCounter) = aclsSADAConstants.MissingCalculatedValue
                End If
            Next llNodeCounter
        Next llSimulationCounter
        For llNodeCounter = 1 To llNumberOfNodes
            ' This is the sample variance with divisor N - 1. Example: realizations 2, 4, 6, 8
            ' have mean 5 and squared deviations 9 + 1 + 1 + 9 = 20, giving a variance of 20 / 3,
            ' about 6.67.
            If adTheEstimatedValues(llNodeCounter) <> aclsSADAConstants.MissingCalculatedValue Then
                'Calculate the variance
                adTheEstimatedValues(llNodeCounter) = adTheEstimatedValues(llNodeCounter) / (aclsSimulationResult.NumberOfSimulations - 1)
            End If
        Next llNodeCounter
        With afrmAdvancedProgress_UsesThirdBar
            .SetThirdBarInformation(True, "Calculating Variances (Done)", 0, 1, 1, False, False, False, False)
        End With
        Exit Sub
ErrorHandler:
        lclsDataAnalysisLocalErrorReport.SetMyErrorProperties(Err)
ReportError:
        aclsErrorReport = lclsDataAnalysisLocalErrorReport.Clone()
    End Sub

    ''' <summary>
    ''' This is a validation check that ensures the user has entered all parameters needed to perform spatial context duties.
    ''' </summary>
    ''' <param name="abCanProceed">This logical is passed back as true if there is no issue.</param>
    Public Sub CheckGeospatialParameters(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abThreeDimensional As Boolean, ByRef lvarMissingValue As Double, ByRef asErrorDescription As String, ByRef abCanProceed As Boolean, ByRef abContaminantsArePooled As Boolean, ByRef alPictureContent As Integer)
        Dim lclsSADAConstants As New clsSADAConstants
        Dim llCurrentInterpolationScheme As Integer
        Dim llCurrentTest As Integer
        Dim llValue As Integer
        ' llCounter selects the message shown on failure, so every code set before a GoTo
        ' ErrorHandler needs an entry here. Entries 0, 11, 12 and 21 have no text.
        Dim lsErrorMelding(36) As String
        lsErrorMelding(1) = "You must enter a numerical power value for inverse distance method (search neighborhood).."
        lsErrorMelding(2) = "You must enter a numerical value for the Major Radius (search neighborhood)."
        lsErrorMelding(3) = "You must enter a numerical value for the Horizontal Angle (search neighborhood)."
        lsErrorMelding(4) = "You must enter a numerical value for the Minor Radius (search neighborhood)."
        lsErrorMelding(5) = "You must enter a numerical value for the Octant (search neighborhood)."
        lsErrorMelding(6) = "You must enter a numerical value for the Min Data (search neighborhood)."
        lsErrorMelding(7) = "You must enter a numerical value for the Max Data (search neighborhood)."
        lsErrorMelding(8) = "You must enter a numerical value for the Vertical Angle (search neighborhood)."
        lsErrorMelding(9) = "You must enter a numerical value for the Rotation Angle (search neighborhood)."
        lsErrorMelding(10) = "You must enter a numerical value for the Vertical Radius (search neighborhood)."
        lsErrorMelding(13) = "You must enter an value greater less than or equal to 1E+14 for each search radius (search neighborhood)."
        lsErrorMelding(14) = "You must enter an value greater than zero for each search radius (search neighborhood)."
        lsErrorMelding(15) = "You must enter a value greater than zero for the XY shape (search neighborhood)."
        lsErrorMelding(16) = "You must enter an integer value greater than zero for the minimum number of data (search neighborhood)."
        lsErrorMelding(17) = "You must enter an integer value greater than zero for the maximum number of data (search neighborhood)."
        lsErrorMelding(18) = "The minimum number of data points must be less than the maximum number of data points (search neighborhood)."
        lsErrorMelding(19) = "You must enter an integer greater than or equal to 0 for the octant search option.  If you do not want to use this option enter zero (search neighborhood)."
        lsErrorMelding(20) = "You must enter a positive value between 0 and 180 for the XY Angle, the angle of the major axis (search neighborhood)."
        lsErrorMelding(22) = "You must enter a number greater than 0 and less than or equal to 1 for the Z shape factor (search neighborhood)."
        lsErrorMelding(23) = "You must enter a value between 0 and -180 for the Z Angle.  This is the dip below the horizontal (search neighborhood)."
        lsErrorMelding(24) = "You must enter a positive value between 0 and 180 for the rotation of the search ellipse on its major axis (search neighborhood)."
        lsErrorMelding(25) = "You must enter a power value between 1 and 10."
        lsErrorMelding(26) = "You must have at least one cutoff to perform indicator kriging ."
        lsErrorMelding(27) = "You must specify a valid percentile parameter (0,1) when build a percentile map using either ordinary or indicator kriging."
        lsErrorMelding(28) = "Cross validation cannot be performed with the percentile option selected in your interpolation parameters. Cross validation is used to determine how well the model is approximating known sampled values. The percentile option is useful in understanding the point-wise distribution at unsampled locations but not in determining how well the percentile is approximating the unsampled value."
        lsErrorMelding(29) = "Geostatistical simulation requires a layering scheme with even intervals."
        lsErrorMelding(30) = "You must specify the number (integer) of simulated nodes to use in the search neighborhood."
        lsErrorMelding(31) = "You must specify the minimum number of helper data to use (search neighborhood)."
        lsErrorMelding(32) = "You must specify the maximum number of helper data to use (search neighborhood)."
        lsErrorMelding(33) = "The minimum number of helper data must be greater than zero and less than or equal to the maximum number of helper data (search neighborhood)."
        lsErrorMelding(34) = "The maximum number of helper data must be greater than or equal to the minimum number of helper data (search neighborhood)."
        lsErrorMelding(35) = "You have selected cokriging as your interpolation method. You must specify at least one helper data set."
        lsErrorMelding(36) = "You have selected cokriging as your interpolation method with either an intrinsic or markov option selected. You must specify at exactly one helper data set. Multiple helper data sets are not permitted at this time."
        Dim llCounter As Integer
        abCanProceed = True
        llCounter = 0
        asErrorDescription = ""
        ' A pooled simulated map validates the simulation scheme and skips the early exit below.
        ' For None and PointWiseQuantile interpolation there is nothing to validate.
        If alPictureContent = enumPictureID.PooledSimulatedRiskMap Then
            llCurrentInterpolationScheme = aclsGeospatialParameters.ChosenSimulationScheme
        Else
            llCurrentInterpolationScheme = aclsGeospatialParameters.ChosenInterpolationScheme
            'The check conducted here is application independent.
            Select Case llCurrentInterpolationScheme
                Case enumGslibInterpolationOrSimulationScheme.None
                    Exit Sub
                Case enumGslibInterpolationOrSimulationScheme.PointWiseQuantile
                    Exit Sub
            End Select
        End If

        ' Checks run in three passes: numeric, then not missing, then in range. This way the range
        ' tests never compare a non-numeric value.
        llCounter = 1
        'The check performed in this module section tests the numeric values of all the parameters needed
        '----------------------------------------------------------------------------------------------------
        If llCurrentInterpolationScheme = enumGslibInterpolationOrSimulationScheme.InverseDistance Then
            'Then you are only interested in the inverse distance section and nothing else
            abCanProceed = IsNumeric(aclsGeospatialParameters.InverseDistancePower)
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
        End If
        llCounter = 2
        abCanProceed = IsNumeric(aclsGeospatialParameters.SearchRadiusAlongMajorAxis)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If
        llCounter = 3
        abCanProceed = IsNumeric(aclsGeospatialParameters.MajorAxisHorizontalSearchAngle)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If
        llCounter = 4
        abCanProceed = IsNumeric(aclsGeospatialParameters.SearchRadiusAlongMinorAxis)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If
        llCounter = 5
        abCanProceed = IsNumeric(aclsGeospatialParameters.Octant)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If
        llCounter = 6
        abCanProceed = IsNumeric(aclsGeospatialParameters.MinimumData)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If
        llCounter = 7
        abCanProceed = IsNumeric(aclsGeospatialParameters.MaximumData)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If

        ' The simulated-node and helper-data counts must be numeric for every scheme, even though
        ' their missing and range tests apply only to pooled simulation or cokriging.
        llCounter = 30
        abCanProceed = IsNumeric(aclsGeospatialParameters.NumberOfSimulatedNodesToUse)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If

        llCounter = 31
        abCanProceed = IsNumeric(aclsGeospatialParameters.MinimumNumberOfHelperData)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If

        llCounter = 32
        abCanProceed = IsNumeric(aclsGeospatialParameters.MaximumNumberOfHelperData)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If

        llCounter = 8
        abCanProceed = IsNumeric(aclsGeospatialParameters.MajorAxisVerticalSearchAngle)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If
        llCounter = 9
        abCanProceed = IsNumeric(aclsGeospatialParameters.RotationAngleAboutMajorAxis)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If
        llCounter = 10
        abCanProceed = IsNumeric(aclsGeospatialParameters.VerticalSearchRadius)
        If Not abCanProceed Then
            GoTo ErrorHandler
        End If
        If abCanProceed Then
            'Now Test the values entered to see if they are physically meaningful
            '-------------------------------------------------------------------------------------------------------------------------------
            'Important - Enforcement of gsmap is intended to define the existance of the variable.  Gsmap = -999 has a defined enforcement in gslib for its existance and must be instituted here.
            'This test property code will not test variable intended to define the occurance of phenomena.
            '-------------------------------------------------------------------------------------------------------------------------------
            If alPictureContent = enumPictureID.PooledSimulatedRiskMap Then
                llCounter = 30
                abCanProceed = aclsGeospatialParameters.NumberOfSimulatedNodesToUse <> lvarMissingValue
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If
            End If

            ' lvarMissingValue marks an unentered value; the pooled caller passes -999.
            llCounter = 2
            abCanProceed = aclsGeospatialParameters.SearchRadiusAlongMajorAxis <> lvarMissingValue
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 3
            abCanProceed = aclsGeospatialParameters.MajorAxisHorizontalSearchAngle <> lvarMissingValue
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 4
            abCanProceed = aclsGeospatialParameters.SearchRadiusAlongMinorAxis <> lvarMissingValue
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 5
            abCanProceed = aclsGeospatialParameters.Octant <> lvarMissingValue
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 6
            abCanProceed = aclsGeospatialParameters.MinimumData <> lvarMissingValue
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 7
            abCanProceed = aclsGeospatialParameters.MaximumData <> lvarMissingValue
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 8
            abCanProceed = aclsGeospatialParameters.MajorAxisVerticalSearchAngle <> lvarMissingValue
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 9
            abCanProceed = aclsGeospatialParameters.RotationAngleAboutMajorAxis <> lvarMissingValue
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 10
            abCanProceed = aclsGeospatialParameters.VerticalSearchRadius <> lvarMissingValue
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If


            If llCurrentInterpolationScheme = enumGslibInterpolationOrSimulationScheme.InverseDistance Then
                llCounter = 1
                If aclsGeospatialParameters.InverseDistancePower = lvarMissingValue Then
                    abCanProceed = False
                End If
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If
            End If


            If llCurrentInterpolationScheme = enumGslibInterpolationOrSimulationScheme.CoKrig Then
                llCounter = 31
                abCanProceed = aclsGeospatialParameters.MinimumNumberOfHelperData <> lvarMissingValue
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If
                llCounter = 32
                abCanProceed = aclsGeospatialParameters.MaximumNumberOfHelperData <> lvarMissingValue
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If
            End If
        End If

        If (abCanProceed) Then
            'Need to forces the appropriate analysis of bounded values to all parameters of the search ellipses so that both input and output are numeric values within established boundaries.
            '----------------------------------------------------------------------------------------------------
            If alPictureContent = enumPictureID.PooledSimulatedRiskMap Then
                llCounter = 30

                If aclsGeospatialParameters.NumberOfSimulatedNodesToUse <= 0 Then
                    abCanProceed = False
                End If
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If
                If Not (IsInteger(aclsGeospatialParameters.NumberOfSimulatedNodesToUse)) Then
                    abCanProceed = False
                End If
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If

            End If
            If llCurrentInterpolationScheme = enumGslibInterpolationOrSimulationScheme.CoKrig Then

                llCounter = 33
                ' For cokriging, the minimum helper count must be at least 1 and the maximum not
                ' below it; equal values pass.
                abCanProceed = aclsGeospatialParameters.MinimumNumberOfHelperData > 0
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If

                llCounter = 34
                abCanProceed = aclsGeospatialParameters.MaximumNumberOfHelperData >= aclsGeospatialParameters.MinimumNumberOfHelperData
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If

                llCounter = 35
                abCanProceed = aclsGeospatialParameters.NumberOfCoAnalytes > 0
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If
                'You have at least one helper.  Be careful you do not have more than the article with this pair as primary is linking to.
                Select Case aclsGeospatialParameters.CokrigingModelOption
                    ' LinearCoefficients accepts several helper sets; every other cokriging option
                    ' needs exactly one.
                    Case enumGslibSimpleCoKrigingOption.LinearCoefficients
                    Case Else
                        llCounter = 36
                        abCanProceed = aclsGeospatialParameters.NumberOfCoAnalytes = 1
                        If Not abCanProceed Then
                            GoTo ErrorHandler
                        End If
                End Select
            End If

            llCounter = 13
            ' Radii must lie strictly between 0 and 1E+14, so a radius of exactly 1E+14 is
            ' rejected.
            If aclsGeospatialParameters.SearchRadiusAlongMajorAxis >= 1.0E+14 Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If

            llCounter = 14
            If aclsGeospatialParameters.SearchRadiusAlongMajorAxis <= 0.0# Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 14
            If aclsGeospatialParameters.SearchRadiusAlongMinorAxis <= 0.0# Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If

            llCounter = 13
            If aclsGeospatialParameters.SearchRadiusAlongMinorAxis >= 1.0E+14 Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            'Must always be grater than zero.
            llCounter = 16
            If (aclsGeospatialParameters.MinimumData <= 0) Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If

            ' Must always be an integer

            llCounter = 16
            ' Assigning to an Integer rounds, so any fractional part leaves a nonzero difference.
            ' For example, 4.5 becomes 4 and fails, while 4.0 passes. A value outside the Integer
            ' range raises an overflow, and this routine has no On Error handler.
            llValue = aclsGeospatialParameters.MinimumData
            If Math.Abs(llValue - aclsGeospatialParameters.MinimumData) > 0 Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If

            ' Must always be greater than zero
            llCounter = 17
            If (aclsGeospatialParameters.MaximumData <= 0) Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If

            ' Must always be an integer

            llCounter = 17
            llValue = aclsGeospatialParameters.MaximumData
            If Math.Abs(llValue - aclsGeospatialParameters.MaximumData) > 0 Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If

            'Check to see if the minimum number of data is actually larger than the maximum
            llCounter = 18
            ' Equal minimum and maximum are allowed.
            If aclsGeospatialParameters.MinimumData > aclsGeospatialParameters.MaximumData Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If

            'The next set of conditions check that the octant search option is a valid entry.
            llCounter = 19
            ' Octant must be a whole number of 0 or more, and 0 is accepted.
            If aclsGeospatialParameters.Octant < 0 Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If

            llCounter = 19
            llValue = aclsGeospatialParameters.Octant
            If Math.Abs(llValue - aclsGeospatialParameters.Octant) > 0 Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If

            llCounter = 20
            ' The horizontal angle is accepted in [0, 180] inclusive.
            If ((aclsGeospatialParameters.MajorAxisHorizontalSearchAngle < 0) Or (aclsGeospatialParameters.MajorAxisHorizontalSearchAngle > 180)) Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 13
            If aclsGeospatialParameters.SearchRadiusAlongMinorAxis >= 1.0E+14 Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            llCounter = 14
            If aclsGeospatialParameters.SearchRadiusAlongMinorAxis <= 0.0# Then
                abCanProceed = False
            End If
            If Not abCanProceed Then
                GoTo ErrorHandler
            End If
            ' Vertical radius and angles are range-checked only for 3D runs; in 2D they need only
            ' be numeric and not missing.
            If abThreeDimensional Then
                llCounter = 13
                If aclsGeospatialParameters.VerticalSearchRadius >= 1.0E+14 Then
                    abCanProceed = False
                End If
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If
                llCounter = 14
                If aclsGeospatialParameters.VerticalSearchRadius <= 0.0# Then
                    abCanProceed = False
                End If
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If

                ' Test that the angle have not been entered out of range.
                llCounter = 23
                ' The Z angle is a dip and must lie in [-180, 0].
                If (aclsGeospatialParameters.MajorAxisVerticalSearchAngle > 0.0# Or aclsGeospatialParameters.MajorAxisVerticalSearchAngle < -180.0#) Then
                    abCanProceed = False
                End If
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If

                llCounter = 24
                If aclsGeospatialParameters.RotationAngleAboutMajorAxis < 0.0# Or aclsGeospatialParameters.RotationAngleAboutMajorAxis > 180.0# Then
                    abCanProceed = False
                End If
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If
            End If

            If llCurrentInterpolationScheme = enumGslibInterpolationOrSimulationScheme.InverseDistance Then
                llCounter = 25
                ' Power is accepted in [1, 10] inclusive, and only for inverse distance.
                If aclsGeospatialParameters.InverseDistancePower < 1.0# Or aclsGeospatialParameters.InverseDistancePower > 10.0# Then
                    abCanProceed = False
                End If
                If Not abCanProceed Then
                    GoTo ErrorHandler
                End If
            End If
        End If

        ' This is reached only when every earlier test passed, since each failure jumps to
        ' ErrorHandler.
        If alPictureContent = enumPictureID.PooledSimulatedRiskMap Then
            'Simulations are only valid with even layering schemes
            llCounter = 29
            If Not aclsGeospatialParameters.Layers.IsEqualInterval Then
                abCanProceed = False
                GoTo ErrorHandler
            End If
        End If

        If abCanProceed Then

            ' Zero marks success before leaving. ErrorHandler is a plain label reached by GoTo,
            ' not an On Error target.
            llCounter = 0
            Exit Sub

        End If
        lclsSADAConstants = Nothing
ErrorHandler:
        'Here we come to an error and the user has entered a parameter set that cannot be evaluated procedurally.
        'We now need a visual representation of why we can't proceed and let the user adjust their input.
        '-----------------------------------------------------------------------------------

        lclsSADAConstants = Nothing

        ' The user sees the text in a message box here, and the caller also gets it in
        ' asErrorDescription.
        asErrorDescription = lsErrorMelding(llCounter)
        MsgBox(asErrorDescription)
    End Sub
End Module
