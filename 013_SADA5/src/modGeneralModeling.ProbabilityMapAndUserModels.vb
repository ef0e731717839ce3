' Builds gridded map results in aclsResultDocumentation from three sources: a probability map
' computed from interpolated sample data, a user-defined model, and an imported model. All three
' routines follow the same pattern. Each appends its name to the error location, clears the
' documentation, and records site and grid information. Each then marks included blocks, fills
' MapResult.FinalMapValues, and on success sets abOk and restores the caller's error location.
' Failures are reported through aclsErrorReport: either its ErrorID is set before an early exit,
' or the ErrorHandler label copies Err.Description and Err.Number into it and sets abOk to False.
' The probability map calls RetrieveDecisionCriteria, ConfigureSpatialInclusions,
' ProduceArrayOfIncludedPointsFromCompleteSetOfPoints and ProduceRawContourMap in that order, then
' turns each node's estimate and variance into a probability of exceeding the decision goal.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports SADA5.modStatisticalFunctions

Partial Module modGeneralModeling
	
	''' <summary>
	''' External routine that receives Standard and writes its answer into Result. The code below
	''' treats Result as the probability of falling below Standard, so 1 - Result is used as the
	''' probability of exceeding the goal.
	''' </summary>
	Private Declare Sub normal Lib "normdll.dll" (ByRef Standard As Double, ByRef Result As Double)
	
    ''' <summary>
    ''' Produces a map whose node values are probabilities that the decision goal is exceeded.
    ''' Sample points are marked 1 or 0 by comparing each sampled value with the goal at its depth.
    ''' </summary>
    Public Sub DevelopProbabilityMap(ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef asContaminantNames() As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef alChemicalID As Integer, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alNumberOfMediaContaminants As Integer, ByRef abThreeDimensional As Boolean, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef acolLayers As colLayer, ByRef abLogTransformed As Boolean, ByRef acolVariographySets As colVariographySets, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aStatusBar As StatusBar, ByRef abOk As Boolean, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgress As frmAdvancedProgress, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)
        Dim l As Integer
        Dim Prob As Double
        Dim MyMean1() As Double
        Dim MyVariance1() As Double
        Dim NormalZ As Double
        Dim NormalResult() As Double
        Dim ValueHolder() As Double
        Dim lNumberOfxyz As Integer
        Dim alX() As Double
        Dim alY() As Double
        Dim alZ() As Double
        Dim adValues() As Double
        Dim clsSADAConstants As New clsSADAConstants
        Dim theDecision As Double
        Dim i As Integer
        Dim mx As Double
        Dim my As Double
        Dim theSandAData As clsStandardSampleData
        Dim NormalProbability As Double
        Dim lZ As Double
        Dim localName As String
        On Error GoTo ErrorHandler
        ' The caller's location is saved so it can be restored on success. Nested routines
        ' therefore report a path such as "Caller\DevelopProbabilityMap".
        localName = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = localName & "\" & "DevelopProbabilityMap"
        theSandAData = aclsInformationSet.StandardSampledData
        ' l is passed as the first argument of ConfigureSpatialInclusions. It is then reused as
        ' the loop index, which overwrites this value.
        l = 9
        aclsResultDocumentation.Clear()
        With aclsResultDocumentation
            .AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile())
        End With
        With aclsResultDocumentation
            .AddGridInformation(aclsGeospatialParameters.GridDefinition())
        End With

        ' Loads the decision goal settings used later by TheDecisionGoal. If errors were recorded,
        ' the routine returns before any map array is allocated.
        Call RetrieveDecisionCriteria(aclsDataQueryTools.SADAFile(), aclsRiskParameters, alChemicalID, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsDataQueryTools.MediaData(), aclsRemedialDesign, aclsDataQueryTools.NumberOfContaminants(), abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, asContaminantNames, aclsAnalysisTypes, aclsEcologicalRiskParameters, aclsErrorReport, aclsMARSSIMClass, True, acolLayers, aclsResultDocumentation)
        If aclsErrorReport.ThereAreErrors() Then Return

        aStatusBar.Panels(0).Text = "Calculating . . ."
        ' Node count is X nodes times Y nodes times layers. For example, a 20 by 30 grid with 2
        ' layers gives 1200. The loops below use indexes 1 to this count, so index 0 is left
        ' unused.
        lNumberOfxyz = aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count
        ReDim aclsResultDocumentation.MapResult.FinalMapValues(aclsGeospatialParameters.GridDefinition.NumberOfX() * aclsGeospatialParameters.GridDefinition.NumberOfY() * aclsGeospatialParameters.Layers.Count())
        ReDim ValueHolder(lNumberOfxyz)
        ' ProduceRawContourMap fills these arrays. NormalResult is used as each node's estimate,
        ' and ValueHolder as its variance, since its square root is the divisor in the Z score.
        ReDim NormalResult(lNumberOfxyz)
        ReDim ValueHolder(lNumberOfxyz)
        ' Sets block inclusion flags in MapResult.IncludeBlock and the sample Include flags. The
        ' parentheses around the grid definition pass it by value, so the callee cannot replace
        ' the caller's reference.
        Call ConfigureSpatialInclusions(l, theSandAData.Easting, theSandAData.Northing, theSandAData.Depth, acolLayers, (aclsGeospatialParameters.GridDefinition), aclsResultDocumentation.MapResult.IncludeBlock, theSandAData.Include, aclsErrorReport, aclsDataQueryTools.MediaData, 0)


        If aclsErrorReport.ErrorID <> 0 Then Exit Sub
        ' Gathers the coordinates and values of included samples into the four arrays, and returns
        ' the number gathered in i.
        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(theSandAData.SampledValue, theSandAData.Easting, theSandAData.Northing, theSandAData.Depth, theSandAData.Include, alX, alY, alZ, adValues, abUseOnlySelectedDataForInterpolation, i, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub


        ' With zero usable points no surface can be estimated, so a custom error ID of -1 is
        ' recorded instead.
        If i = 0 Then
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If
        ' Runs the interpolation for every node, writing estimates into NormalResult and variances
        ' into ValueHolder for the probability conversion below.
        Call ProduceRawContourMap(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, aclsGeospatialParameters, alX, alY, alZ, adValues, acolVariographySets, abLogTransformed, abThreeDimensional, 2, aclsRemedialDesign.TheSingleDecisionGoal, True, NormalResult, ValueHolder, False, 0, 0, MyMean1, MyVariance1, aclsResultDocumentation.MapResult.IncludeBlock, True, aclsErrorReport, alChemicalID, afrmProgress, aclsRemedialDesign.UseDepthVariableThresholds, aclsRemedialDesign.DepthVariableThresholds, 0)

        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        aclsResultDocumentation.MapResult.PointValues = Nothing
        ' ReDim without Preserve yields a new zero-filled array, so anything written to
        ' FinalMapValues during map production is discarded before probabilities are stored.
        ReDim aclsResultDocumentation.MapResult.FinalMapValues(lNumberOfxyz)

        Select Case aclsGeospatialParameters.ChosenInterpolationScheme()
            Case clsGeospatialConstants.UseStoredResult
                ' A stored result is copied unchanged, without comparison to the decision goal.
                ' The copy length is NormalResult's full length, index 0 included, which matches
                ' FinalMapValues.
                Call Array.Copy(NormalResult, aclsResultDocumentation.MapResult.FinalMapValues, NormalResult.GetLength(0))
            Case Else
                For l = 1 To lNumberOfxyz
                    ' Nodes holding -999 or -1E20 are treated as having no estimate and receive
                    ' -1E20 in the Else branch.
                    If NormalResult(l) <> -999 And NormalResult(l) <> -10 ^ 20 Then
                        ' The goal is looked up at each node's depth, so depth-variable thresholds
                        ' give each layer its own comparison value.
                        lZ = aclsGeospatialParameters.GridDefinition.ZValueGivenArrayLocation(l, acolLayers, clsSADAConstants.MissingCalculatedValue)

                        theDecision = aclsRemedialDesign.TheDecisionGoal(lZ, acolLayers)
                        If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.Ordinarykriging Then
                            If abLogTransformed = False Then
                                If ValueHolder(l) > 0 Then
                                    ' Example: goal 10, estimate 8 and variance 4 give Z = (10 -
                                    ' 8) / 2 = 1, so Prob = 1 - 0.841, about 0.16.
                                    NormalZ = (theDecision - NormalResult(l)) / ValueHolder(l) ^ 0.5
                                    Call normal(NormalZ, NormalProbability)
                                    Prob = 1 - NormalProbability
                                Else
                                    ' With zero variance the estimate is compared directly with
                                    ' the decision goal. If the estimate equals the goal exactly,
                                    ' it does not exceed the goal and Prob is 0, as for the
                                    ' sample points below.
                                    If NormalResult(l) > theDecision Then Prob = 1
                                    ' Together with the line above this covers every case, so Prob
                                    ' is 1 only when the estimate is strictly above the goal.
                                    If NormalResult(l) <= theDecision Then Prob = 0
                                End If
                            End If
                            If abLogTransformed Then
                                If ValueHolder(l) > 0 Then
                                    ' Converts the estimate and variance on the original scale
                                    ' into the mean mx and variance my of the logarithm. The
                                    ' natural log of the goal is then standardised on that scale.
                                    LogDistributionToNormalDistributionTransformation(NormalResult(l), ValueHolder(l), mx, my)
                                    NormalZ = (Log(theDecision) - mx) / my ^ 0.5
                                    Call normal(NormalZ, NormalProbability)
                                    Prob = 1 - NormalProbability
                                Else
                                    ' A zero-variance node compares the untransformed estimate
                                    ' with the untransformed goal, exactly as in the non-log
                                    ' branch.
                                    If NormalResult(l) > theDecision Then Prob = 1
                                    If NormalResult(l) <= theDecision Then Prob = 0
                                End If
                            End If
                        End If
                        ' Cokriging always uses the untransformed formula; abLogTransformed is not
                        ' consulted here.
                        If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.Cokriging Then
                            If ValueHolder(l) > 0 Then
                                NormalZ = (theDecision - NormalResult(l)) / ValueHolder(l) ^ 0.5
                                Call normal(NormalZ, NormalProbability)
                                Prob = 1 - NormalProbability
                            Else
                                If NormalResult(l) > theDecision Then Prob = 1
                                If NormalResult(l) <= theDecision Then Prob = 0
                            End If
                        End If
                        ' For indicator kriging the estimate itself is stored as the probability,
                        ' with no goal comparison or normal transformation.
                        If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.IndicatorKriging Then Prob = NormalResult(l)
                        aclsResultDocumentation.MapResult.FinalMapValues(l) = Prob
                    Else
                        aclsResultDocumentation.MapResult.FinalMapValues(l) = -10 ^ 20
                    End If
                Next l
        End Select
        ' Sample indicators use the same strict comparison as the grid nodes. A value of 5 against
        ' a goal of 5 gives 0, and 6 gives 1.
        ReDim aclsResultDocumentation.MapResult.PointValues(theSandAData.NumberOfData)

        For l = 1 To theSandAData.NumberOfData
            If theSandAData.SampledValue(l) > aclsRemedialDesign.TheDecisionGoal(theSandAData.Depth(l), acolLayers) Then aclsResultDocumentation.MapResult.PointValues(l) = 1
            If theSandAData.SampledValue(l) <= aclsRemedialDesign.TheDecisionGoal(theSandAData.Depth(l), acolLayers) Then aclsResultDocumentation.MapResult.PointValues(l) = 0
        Next l

        With aclsResultDocumentation
            ' Stores the sample Include flags from ConfigureSpatialInclusions alongside the point
            ' indicators.
            .MapResult.IncludePoint = theSandAData.Include
        End With

        abOk = True
        aclsErrorReport.ErrorLocation = localName
        clsSADAConstants = Nothing
        Return

' Any runtime error ends here. The error is recorded and abOk is set to False, but the caller's
' error location is left extended.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        clsSADAConstants = Nothing
        abOk = False
        Return

    End Sub
    'Plot a user defined model map
    Public Sub DevelopAUserDefinedModelPlot(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asName As String, ByRef aStatusBar As StatusBar, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)
        ' Takes its grid, layers and node values from the user-defined model in aclsInformationSet
        ' rather than from interpolation.
        Dim llNumberOfXs As Integer
        Dim llNumberOfYs As Integer
        Dim ldXSize As Double
        Dim ldYSize As Double
        Dim a As Integer
        Dim theSandAData As clsStandardSampleData
        Dim ldbegin_x As Double
        Dim ldbegin_y As Double
        Dim clsSADAConstants As New clsSADAConstants
        Dim lbUseDepth As Boolean
        Dim laiIncludeDepth() As Integer
        Dim llNumberOfIncludeDepths As Integer
        Dim l As Integer
        Dim localName As String
        On Error GoTo ErrorHandler
        localName = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = localName & "\" & "DevelopAUserDefinedModelPlot"
        theSandAData = aclsInformationSet.StandardSampledData
        l = 8

        aStatusBar.Panels(0).Text = "Calculating . . ."
        aclsResultDocumentation.Clear()
        With aclsResultDocumentation
            .AddSiteInformationToTheResultDocumentation(aclsInformationSet.LayerCollectionUsedWhenIAmAGriddedResult, aclsDataQueryTools.SADAFile)
        End With
        ' A supporting chemical ID above zero means its samples are loaded and shown as points.
        ' Otherwise the sample arrays are cleared and the map carries no points.
        If aclsInformationSet.UserDefinedModel.SupportingChemicalID > 0 Then
            Call LoadJustTheData(aclsDataQueryTools, CInt(aclsInformationSet.UserDefinedModel.SupportingChemicalID), laiIncludeDepth, theSandAData.Easting, theSandAData.Northing, theSandAData.Depth, theSandAData.SampledValue, theSandAData.Detected, theSandAData.Label, theSandAData.NumberOfData, lbUseDepth, llNumberOfIncludeDepths, "", False, False)

            ReDim aclsResultDocumentation.MapResult.PointValues(aclsInformationSet.StandardSampledData.NumberOfData)
            For a = 1 To aclsInformationSet.StandardSampledData.NumberOfData
                aclsResultDocumentation.MapResult.PointValues(a) = theSandAData.SampledValue(a)
                ' Points become indicators against the model's threshold. With threshold 2, a
                ' value of 3 gives 1 and a value of exactly 2 gives 0.
                If aclsResultDocumentation.MapResult.PointValues(a) > aclsInformationSet.UserDefinedModel.Threshold Then
                    aclsResultDocumentation.MapResult.PointValues(a) = 1
                Else
                    aclsResultDocumentation.MapResult.PointValues(a) = 0
                End If
            Next a
            ' Sets the samples' Include flags against the layers of the user model's layer design.
            Call DetermineDataInclusion(theSandAData.Easting, theSandAData.Northing, theSandAData.Depth, theSandAData.Include, aclsInformationSet.UserDefinedModel.LayerDesign.Layers, 8, aclsErrorReport, False)
        Else
            theSandAData.Easting = Nothing
            theSandAData.Northing = Nothing
            theSandAData.Depth = Nothing
            theSandAData.SampledValue = Nothing
            aclsResultDocumentation.MapResult.PointValues = Nothing
            theSandAData.NumberOfData = Nothing
        End If
        aclsResultDocumentation.AddGridInformation((aclsInformationSet.UserDefinedModel.GridDefinition))
        llNumberOfXs = aclsInformationSet.UserDefinedModel.GridDefinition.NumberOfX
        llNumberOfYs = aclsInformationSet.UserDefinedModel.GridDefinition.NumberOfY
        ldXSize = aclsInformationSet.UserDefinedModel.GridDefinition.XSize
        ldYSize = aclsInformationSet.UserDefinedModel.GridDefinition.YSize
        ldbegin_x = aclsInformationSet.UserDefinedModel.GridDefinition.Xbegin
        ldbegin_y = aclsInformationSet.UserDefinedModel.GridDefinition.Ybegin

        Dim localGridDefinition As clsGridDefinition = aclsInformationSet.UserDefinedModel.GridDefinition 'compile's convienience
        ' Marks included blocks using the user model's own grid and layers. If an error is
        ' recorded, the routine exits before map values are assigned.
        Call DetermineBlockInclusion(localGridDefinition, aclsResultDocumentation.MapResult.IncludeBlock, aclsInformationSet.UserDefinedModel.LayerDesign.Layers, aclsErrorReport, False)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' The array assigned on the next lines replaces the one sized here, so the final length
        ' follows the model's array.
        ReDim aclsResultDocumentation.MapResult.FinalMapValues(llNumberOfXs * llNumberOfYs * aclsInformationSet.UserDefinedModel.LayerDesign.Layers.NumberOfLayers)
        ' A standard grid supplies the first attribute value of each node. Otherwise the
        ' geobayesian model's probability values become the map.
        If aclsInformationSet.UserDefinedModel.IsStandardGrid = True Then
            aclsResultDocumentation.MapResult.FinalMapValues = aclsInformationSet.UserDefinedModel.UserDefinedModel.FirstAttributeValueForEachNode
        Else
            aclsResultDocumentation.MapResult.FinalMapValues = aclsInformationSet.UserDefinedModel.GeobayesianModel.ProbabilityValues
        End If

        ' With the handler disabled, an exception in the remaining lines goes to the caller
        ' instead of being written into aclsErrorReport.
        On Error GoTo 0  'turn off error capturing
        abOk = True
        aclsErrorReport.ErrorLocation = localName
        clsSADAConstants = Nothing
        Return

ErrorHandler:
        clsSADAConstants = Nothing
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        abOk = False
        Exit Sub

    End Sub
    ''' <summary>
    ''' Builds a map directly from a previously computed model result. The grid, layers and node
    ''' values all come from aclsSimpleModelResult.BasicParameters and ModelResults, and no sample
    ''' points are set.
    ''' </summary>
    Public Sub DevelopAnImportedModel(ByVal aclsDataQueryTools As clsDataQueryTools, ByRef asName As String, ByRef aclsSimpleModelResult As clsSimpleSpatialModelResult, ByRef aStatusBar As StatusBar, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsResultDocumentation As clsResultDocumentation)
        Dim llNumberOfXs As Integer
        Dim llNumberOfYs As Integer
        Dim ldXSize As Double
        Dim ldYSize As Double
        Dim ldbegin_x As Double
        Dim ldbegin_y As Double
        Dim clsSADAConstants As New clsSADAConstants
        Dim l As Integer
        Dim localName As String
        On Error GoTo ErrorHandler
        localName = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = localName & "\" & "DevelopAImportedModel"
        l = 8

        aStatusBar.Panels(0).Text = "Calculating . . ."
        aclsResultDocumentation.Clear()
        With aclsResultDocumentation
            .AddSiteInformationToTheResultDocumentation(aclsSimpleModelResult.BasicParameters().Layers, aclsDataQueryTools.SADAFile)
        End With

        With aclsResultDocumentation
            .AddGridInformation(aclsSimpleModelResult.BasicParameters.GridDefinition)
        End With

        llNumberOfXs = aclsSimpleModelResult.BasicParameters.GridDefinition.NumberOfX
        llNumberOfYs = aclsSimpleModelResult.BasicParameters.GridDefinition.NumberOfY
        ldXSize = aclsSimpleModelResult.BasicParameters.GridDefinition.XSize
        ldYSize = aclsSimpleModelResult.BasicParameters.GridDefinition.YSize
        ldbegin_x = aclsSimpleModelResult.BasicParameters.GridDefinition.Xbegin
        ldbegin_y = aclsSimpleModelResult.BasicParameters.GridDefinition.Ybegin

        ' Block inclusion is taken from the imported grid and layers, so included blocks match the
        ' stored results. An error recorded here ends the routine before values are copied.
        Call DetermineBlockInclusion(aclsSimpleModelResult.BasicParameters.GridDefinition, aclsResultDocumentation.MapResult.IncludeBlock, aclsSimpleModelResult.BasicParameters.Layers(), aclsErrorReport, False)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ReDim aclsResultDocumentation.MapResult.FinalMapValues(llNumberOfXs * llNumberOfYs * aclsSimpleModelResult.BasicParameters.Layers.NumberOfLayers)
        ' The stored results replace the array sized above, so the map takes the length of
        ' ModelResults.
        aclsResultDocumentation.MapResult.FinalMapValues = aclsSimpleModelResult.ModelResults

        'turn off error capturing
        On Error GoTo 0

        abOk = True
        aclsErrorReport.ErrorLocation = localName
        clsSADAConstants = Nothing
        Return

' Records the runtime error and sets abOk to False. The error location is not restored on this
' path.
ErrorHandler:

        clsSADAConstants = Nothing
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        abOk = False
        Exit Sub

    End Sub


End Module
