' Builds map results from one information set's sample data: a cost-effectiveness map, a plain
' data plot, data combined with a MARSSIM sample design, a data ratio map and a data screen map.
' Each public routine appends its own name to the error report's location, clears the result
' documentation and adds site information. It then calls DetermineDataInclusion to flag which
' samples fall inside the active layers, fills MapResult's value and inclusion arrays, and hands
' off to a manager routine. Errors are not raised to callers: handlers write Err's number and
' description into aclsErrorReport, and each step checks ErrorID before going on. ErrorLocation is
' put back only on a normal exit.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports DAO
Imports VB6 = Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports FSERAv5

Partial Module modGeneralModeling
    ''' <summary>
    ''' Configures spatial inclusions, optionally refreshes decision criteria for human health
    ''' subtypes 6 or 4, and calculates the cost-benefit curve. When a curve was calculated for a
    ''' chemical ID within the contaminant count, it runs the multiple-point risk model over a copy
    ''' of the cost intervals. abOk is set True only after all steps finish, and False when the
    ''' handler traps an error.
    ''' </summary>
    Public Sub DevelopCostEffectivenessMap( _
                ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsRiskParameters As clsRiskParameters, _
                ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, _
                ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, _
                ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                ByRef alNumberOfContaminants As Integer, ByRef alChemicalID As Integer, ByRef asContaminantName As String, _
                ByRef abThreeDimensional As Boolean, ByRef acolGeospatialParameters As colGeospatialParameters, _
                ByRef abIncludeBlock() As Boolean, ByRef acolLayers As colLayer, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef acolVariographySets As colVariographySets, _
                ByRef abLogTransformed() As Boolean, ByRef asContaminantNames() As String, ByRef abContaminantIsIncluded() As Boolean, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef abOk As Boolean, _
                ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, _
                ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgress As frmAdvancedProgress, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)

        ' --------------------------------------------------------------------------------
        ' Develop the cost effectiveness Map and result documentation
        ' --------------------------------------------------------------------------------
        Const msROUTINE_NAME As String = "DevelopCostEffectivenessMap"

        Dim lExeIndex As Integer
        Dim lFirstVariographySet As Integer
        Dim lMediaIndex As Integer
        Dim lNewSampleCounter As Integer
        Dim lOldErrorHandler As Integer
        Dim lTrashIndex As Integer
        Dim lNumberOfIntervals As Integer
        Dim lCostIntervals() As Double
        Dim lIntervalIndex As Integer
        Dim lSavedMediaAppropriateDecisionState As Boolean
        Dim lRegulatoryContext As String
        Dim lCostBenefitCalculated As Boolean
        Dim mclsSADAConstants As clsSADAConstants
        Dim lCurrentChemicalIndex As Integer
        Dim lclsHumanHealthModel As HumanHealthModel
        Dim lsErrorLocation As String

        ' A fresh constants instance is made here because
        ' ConfigureSpatialInclusionsForAnyInformationSet needs one.
        mclsSADAConstants = New clsSADAConstants
        On Error GoTo ErrorHandler

        '# Alter the error location
        lsErrorLocation = aclsErrorReport.ErrorLocation
        ' The location grows like a path, so a caller location of "Main" becomes
        ' "Main\DevelopCostEffectivenessMap" until it is restored before the normal exit.
        aclsErrorReport.ErrorLocation = lsErrorLocation & "\" & msROUTINE_NAME

        '# Variable dimension is used to trap and report sucessful use.
        lOldErrorHandler = 12

        '# Clear the result documentation
        aclsResultDocumentation.Clear()

        '# Configure spatial inclusions for the subject information set.
        Call ConfigureSpatialInclusionsForAnyInformationSet(aclsInformationSet, _
                                                    acolLayers, _
                                                    aclsErrorReport, mclsSADAConstants)

        'Let overridden inclusions override.
        If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
            ' Decision criteria are reloaded only for human health analyses with data subtype 6 or
            ' 4, and only when the set's chemical is registered for the current analysis.
            If aclsInformationSet.DataSubtype = 6 Or aclsInformationSet.DataSubtype = 4 Then  '# gas station
                ' The registration array is indexed by the information set's ChemicalID, so that
                ' ID must lie within the array's bounds or the handler traps the error.
                If abContaminantIsRegisteredForCurrentAnalysis(aclsInformationSet.ChemicalID) Then
                    '# Turn off business as usual if necessary.
                    lSavedMediaAppropriateDecisionState = aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate
                    ' Depth-based decisions are switched off just for RetrieveDecisionCriteria,
                    ' and the saved value is written back immediately afterwards.
                    aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = False

                    Call RetrieveDecisionCriteria(aclsDataQueryTools.SADAFile, aclsRiskParameters, alChemicalID, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsDataQueryTools.MediaData, aclsRemedialDesign, alNumberOfContaminants, _
                                            abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, asContaminantNames, aclsAnalysisTypes, aclsEcologicalRiskParameters, aclsErrorReport, aclsMARSSIMClass, False, acolLayers, aclsResultDocumentation)

                    '# Revert the setting
                    aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = lSavedMediaAppropriateDecisionState
                End If
            End If
        End If

        ' CalculateCostBenefitCurve reports success through lCostBenefitCalculated by reference.
        ' It receives the geospatial parameters item keyed by alChemicalID as well as the whole
        ' collection.
        Call CalculateCostBenefitCurve(aclsInformationSet, aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, _
                                acolGeospatialParameters, acolVariographySets, abThreeDimensional, aclsRemedialDesign, _
                                aclsAnalysisTypes, alAnalysisIndexes, _
                                abContaminantIsRegisteredForCurrentAnalysis, aclsRiskParameters, asContaminantNames, abUseOnlySelectedDataForInterpolation, _
                                aStatusBar, acolLayers, abLogTransformed, lCostBenefitCalculated, aclsErrorReport, afrmProgress, acolGeospatialParameters.Item(alChemicalID))

        ' A nonzero ErrorID from the curve calculation ends the routine here without touching abOk
        ' or restoring ErrorLocation.
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        '# Prepare the results of the drilling analysis for the graphic here.
        If lCostBenefitCalculated Then
            ' Chemical IDs above alNumberOfContaminants skip the risk-model step, but the routine
            ' still reports success.
            If alChemicalID <= alNumberOfContaminants Then
                ' The cost intervals are read from index 1 up to their upper bound, so element 0
                ' is never copied. For example, an upper bound of 5 makes lCostIntervals(0..5)
                ' with 1..5 filled.
                lNumberOfIntervals = UBound(aclsRemedialDesign.CostingInformation.CostIntervals)
                ReDim lCostIntervals(lNumberOfIntervals)

                For lIntervalIndex = 1 To lNumberOfIntervals
                    lCostIntervals(lIntervalIndex) = aclsRemedialDesign.CostingInformation.CostIntervals(lIntervalIndex)
                Next

                If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
                    ' The model receives both the local copy and the remedial design's own
                    ' interval array. This keeps the copied values available separately from the
                    ' original array passed alongside it.
                    Call MultiplePointRiskModel(lclsHumanHealthModel, aclsDataQueryTools.SADAFile, alChemicalID, alNumberOfContaminants, aclsDataQueryTools.MediaData, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, _
                                            abContaminantIsIncluded, aclsRiskParameters, True, lCostIntervals, _
                                             aclsRemedialDesign.CostingInformation.CostIntervals)
                End If
                If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
                End If

                '# Clean up
                Erase lCostIntervals
            End If
        End If

        ' Success is set only after every step above has run without a trapped error.
        abOk = True

        '# Revert the error handler
        aclsErrorReport.ErrorLocation = lsErrorLocation

        Exit Sub
' ErrorLocation is not restored here, so it still ends with this routine's name when the caller
' reads the report.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        abOk = False
    End Sub
    ''' <summary>
    ''' Copies the sample values and their inclusion flags into MapResult. When abShowLogValues is
    ''' set, it replaces each value from index 1 up with its natural logarithm.
    ''' </summary>
    Public Sub DevelopDataPlotMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef acolLayers As colLayer, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef abShowLogValues As Boolean)
        ' --------------------------------------------------------------------------------
        ' Develop the data plot map and result documentation
        ' --------------------------------------------------------------------------------
        Dim lNewSampleCounter As Integer
        Dim lTrashIndex As Integer
        Dim lSampleData As clsStandardSampleData
        Dim lNumberOfDataPoints As Integer
        Dim lsErrorLocation As String

        On Error GoTo ErrorHandler

        '# Configure some variables
        lSampleData = aclsInformationSet.StandardSampledData
        ' The upper bound of Easting sizes the first PointValues allocation. The allocation after
        ' inclusion replaces it with one sized from SampledValue.
        lNumberOfDataPoints = UBound(lSampleData.Easting)

        Const lsPROCEDURE As String = "DevelopDataPlotMap"
        lsErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsErrorLocation & "\" & lsPROCEDURE

        '# Clear the result documentation
        aclsResultDocumentation.Clear()

        '# Add to result documentation
        Call aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)

        '# Initialize
        ReDim aclsResultDocumentation.MapResult.PointValues(lNumberOfDataPoints)
        ' DetermineDataInclusion fills lSampleData.Include in place from the layers and the
        ' current media ID. Because lSampleData refers to the information set's own sample data,
        ' the flags persist there.
        Call DetermineDataInclusion(lSampleData.Easting, lSampleData.Northing, lSampleData.Depth, lSampleData.Include, acolLayers, _
                                    aclsDataQueryTools.MediaData.MediaId, aclsErrorReport, False)
        ' On an inclusion error the routine returns with MapResult only partly prepared and
        ' ErrorLocation still extended.
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' Sizing from SampledValue.Length - 1 gives indexes 0 to Length-1. For example, 10 values
        ' give an upper bound of 9, matching what Array.Copy fills.
        ReDim aclsResultDocumentation.MapResult.PointValues(lSampleData.SampledValue.Length - 1)
        ReDim aclsResultDocumentation.MapResult.IncludePoint(lSampleData.SampledValue.Length - 1)

        ' Copying, rather than sharing the array, lets the log transform below change PointValues
        ' without altering the information set's SampledValue.
        Array.Copy(lSampleData.SampledValue, aclsResultDocumentation.MapResult.PointValues, lSampleData.SampledValue.Length)
        ' The Include copy uses SampledValue's length, so Include must hold at least that many
        ' elements or Array.Copy throws and the handler records it.
        Array.Copy(lSampleData.Include, aclsResultDocumentation.MapResult.IncludePoint, lSampleData.SampledValue.Length)

        '# Show the values in Logarithm.
        If abShowLogValues Then
            With aclsResultDocumentation.MapResult
                ' The loop starts at 1, so element 0 keeps its raw value even when log values are
                ' shown.
                For lNewSampleCounter = 1 To .PointValues.GetUpperBound(0)
                    ' Log is undefined for zero or negatives, so those become the missing-value
                    ' marker. For example, 1 gives 0, e gives 1, and 0 or -3 give
                    ' MissingCalculatedValue.
                    If .PointValues(lNewSampleCounter) <= 0 Then
                        ' This refers to a module-level mclsSADAConstants, since the local of that
                        ' name in DevelopCostEffectivenessMap is not visible here.
                        .PointValues(lNewSampleCounter) = mclsSADAConstants.MissingCalculatedValue
                    Else
                        .PointValues(lNewSampleCounter) = Log(.PointValues(lNewSampleCounter))
                    End If
                Next
            End With
        End If

        '# Revert the error handler
        aclsErrorReport.ErrorLocation = lsErrorLocation

        Exit Sub
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
    End Sub
    ''' <summary>
    ''' Same data preparation as the plot map, but it first swaps the site boundary for the MARSSIM
    ''' design's boundaries. It then returns the design's new sample count and coordinates through
    ''' the caller's arguments.
    ''' </summary>
    Public Sub DevelopDataMARSSIMComboMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef acolLayers As colLayer, ByRef alNumberofNewSamples As Integer, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)
        ' --------------------------------------------------------------------------------
        ' Develop the combined data and MARSSIM sample design map and result documentation
        ' --------------------------------------------------------------------------------
        Dim lBoreHoleNames() As String
        Dim lNewSampleCounter As Integer
        Dim lRandomSampleIsValid As Boolean
        Dim lTrashIndex As Integer
        Dim lSampleData As clsStandardSampleData
        Dim lNumberOfDataPoints As Integer
        Dim lsErrorLocation As String

        On Error GoTo ErrorHandler

        '# Configure some variables
        lSampleData = aclsInformationSet.StandardSampledData
        lNumberOfDataPoints = UBound(lSampleData.Easting)

        '# Alter the error location
        Const lsPROCEDURE As String = "DevelopDataMARSSIMComboMap"
        lsErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsErrorLocation & "\" & lsPROCEDURE

        '# Clear the result documentation
        aclsResultDocumentation.Clear()

        '# Add to result documentation
        Call aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)

        '# Initialize
        ReDim aclsResultDocumentation.MapResult.PointValues(lNumberOfDataPoints)
        ' The boundary is set on the caller's layer collection, so it stays in effect after this
        ' routine returns and it also governs the inclusion test below.
        acolLayers.SiteBoundary = aclsMARSSIMSampleDesign.SiteBoundaries

        Call DetermineDataInclusion(lSampleData.Easting, lSampleData.Northing, lSampleData.Depth, lSampleData.Include, acolLayers, _
                                    aclsDataQueryTools.MediaData.MediaId, aclsErrorReport, False)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' Assigning an array shares the same object instead of copying it. PointValues and the
        ' information set's SampledValue are therefore one array here, unlike in
        ' DevelopDataPlotMap.
        aclsResultDocumentation.MapResult.PointValues = lSampleData.SampledValue
        aclsResultDocumentation.MapResult.IncludePoint = lSampleData.Include

        ' RetrieveSampleDesign fills alNumberofNewSamples and the X, Y and Z arrays by reference
        ' for the caller to plot.
        Call aclsMARSSIMSampleDesign.RetrieveSampleDesign(alNumberofNewSamples, adNewX, adNewY, adNewZ, lRandomSampleIsValid)

        '# Revert the error handler
        aclsErrorReport.ErrorLocation = lsErrorLocation

        Exit Sub
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
    End Sub
    ''' <summary>
    ''' Prepares included sample values and passes them to DataRatioManager together with the
    ''' remedial design, risk parameters and media contaminant data. It then reports how many points
    ''' exceeded a ratio of one, a count read back from aclsRemedialDesign.
    ''' </summary>
    Public Sub DevelopDataRatioMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, _
                        ByRef abThreeDimensional As Boolean, ByRef acolLayers As colLayer, _
                        ByRef asContaminantNames() As String, ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                        ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, _
                        ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsRiskParameters As clsRiskParameters, _
                        ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asContaminantName As String, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef aclsSADAConstants As clsSADAConstants)

        ' --------------------------------------------------------------------------------
        ' Develop the data ratio map and result documentation
        ' --------------------------------------------------------------------------------
        Dim lSampleData As clsStandardSampleData
        Dim lNumberOfDataPoints As Integer
        Dim lsErrorLocation As String

        On Error GoTo ErrorHandler

        Const lsPROCEDURE As String = "DevelopDataRatioMap"
        lsErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsErrorLocation & "\" & lsPROCEDURE

        '# Clear the result documentation
        aclsResultDocumentation.Clear()

        Call aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)

        lSampleData = aclsInformationSet.StandardSampledData
        lNumberOfDataPoints = UBound(lSampleData.Easting)

        ReDim aclsResultDocumentation.MapResult.PointValues(lNumberOfDataPoints)
        ' ReDim without Preserve resets the information set's Include flags to False, sized to the
        ' Easting bound, so no stale flags reach DetermineDataInclusion.
        ReDim lSampleData.Include(lNumberOfDataPoints)

        Call DetermineDataInclusion(lSampleData.Easting, lSampleData.Northing, lSampleData.Depth, lSampleData.Include, acolLayers, _
                                    aclsDataQueryTools.MediaData.MediaId, aclsErrorReport, False)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub
        ' The Nothing check comes after inclusion because DetermineDataInclusion needs only
        ' coordinates. A set with coordinates but no values therefore ends with a "No data."
        ' general error.
        If lSampleData.SampledValue Is Nothing Then
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
            aclsErrorReport.ErrorDescription = "No data."
            Exit Sub
        End If
        ' PointValues gets upper bound SampledValue.GetUpperBound(0) and receives every element.
        ' Copying keeps SampledValue separate from PointValues, which is the array passed on to
        ' DataRatioManager.
        ReDim aclsResultDocumentation.MapResult.PointValues(lSampleData.SampledValue.GetUpperBound(0))
        System.Array.Copy(lSampleData.SampledValue, aclsResultDocumentation.MapResult.poinTValues, lSampleData.SampledValue.GetLength(0))
        ' The inclusion flags are shared by reference, so MapResult.IncludePoint shows the same
        ' flags DataRatioManager receives.
        aclsResultDocumentation.MapResult.IncludePoint = lSampleData.Include

        With aclsDataQueryTools
            ' The media-contaminant count is looked up for the current media ID.
            ' PointExceedsCriteria is passed by reference so the manager can fill the per-point
            ' exceedance flags on the map result.
            DataRatioManager(.SADAFile, alChemicalID, .NumberOfContaminants, asContaminantNames, _
                        aclsRemedialDesign, lNumberOfDataPoints, aclsResultDocumentation.MapResult.PointValues, lSampleData.Depth, lSampleData.Include, _
                        aclsAnalysisTypes, aclsRiskParameters, _
                        .MediaData, .NumberOfMediaContaminants(.MediaData.MediaId), .MediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, .ContaminantIsIncluded, asContaminantName, aclsEcologicalRiskParameters, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsMARSSIMClass, aclsErrorReport, acolLayers, aclsResultDocumentation, aclsSADAConstants)
        End With

        ' The summary text takes its count from aclsRemedialDesign.NumberOfPOintsExceedingScreen,
        ' so it reflects what the manager just stored there.
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        '# Add to result documentation
        Call aclsResultDocumentation.AddSummaryOutcome(aclsRemedialDesign.NumberOfPOintsExceedingScreen & " points exceeded a ratio of one.", True)

        '# Revert the error handler
        aclsErrorReport.ErrorLocation = lsErrorLocation

        Exit Sub
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
    End Sub
    ''' <summary>
    ''' Mirrors DevelopDataRatioMap but calls DataScreenManager and reports points exceeding the
    ''' decision criteria. No null check is made on SampledValue, and PointValues shares the sample
    ''' value array instead of copying it.
    ''' </summary>
    Public Sub DevelopDataScreenMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, _
                        ByRef abThreeDimensional As Boolean, ByRef acolLayers As colLayer, _
                        ByRef asContaminantNames() As String, ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                        ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, _
                        ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsRiskParameters As clsRiskParameters, _
                        ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asContaminantName As String, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean)
        ' --------------------------------------------------------------------------------
        ' Develop the data screen map and result documentation
        ' --------------------------------------------------------------------------------
        Dim lSampleData As clsStandardSampleData
        Dim lNumberOfDataPoints As Integer
        Dim lsErrorLocation As String

        On Error GoTo ErrorHandler

        Const lsPROCEDURE As String = "DevelopDataScreenMap"
        lsErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsErrorLocation & "\" & lsPROCEDURE

        '# Clear the result documentation
        aclsResultDocumentation.Clear()

        Call aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)

        lSampleData = aclsInformationSet.StandardSampledData
        lNumberOfDataPoints = UBound(lSampleData.Easting)

        ReDim aclsResultDocumentation.MapResult.PointValues(lNumberOfDataPoints)
        ' Include is reset to all False at the Easting bound before DetermineDataInclusion sets
        ' the flags for this screen.
        ReDim lSampleData.Include(lNumberOfDataPoints)

        Call DetermineDataInclusion(lSampleData.Easting, lSampleData.Northing, lSampleData.Depth, lSampleData.Include, acolLayers, _
                                aclsDataQueryTools.MediaData.MediaId, aclsErrorReport, False)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' PointValues and SampledValue become the same array, so the manager, given SampledValue
        ' below, works on the values the map shows.
        aclsResultDocumentation.MapResult.PointValues = lSampleData.SampledValue
        aclsResultDocumentation.MapResult.IncludePoint = lSampleData.Include

        With aclsDataQueryTools
            ' The screen manager receives the raw sample values, the depths and the inclusion
            ' flags. It fills PointExceedsCriteria on the map result.
            DataScreenManager(.SADAFile, alChemicalID, .NumberOfContaminants, asContaminantNames, _
                        aclsRemedialDesign, lNumberOfDataPoints, lSampleData.SampledValue, lSampleData.Depth, lSampleData.Include, _
                        aclsAnalysisTypes, aclsRiskParameters, .MediaData, .NumberOfMediaContaminants(.MediaData.MediaId), .MediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, .ContaminantIsIncluded, asContaminantName, aclsEcologicalRiskParameters, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsMARSSIMClass, aclsErrorReport, acolLayers, aclsResultDocumentation)
        End With

        ' On a manager error no summary outcome is added and ErrorLocation keeps this routine's
        ' name.
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        '# Add to result documentation
        Call aclsResultDocumentation.AddSummaryOutcome(aclsRemedialDesign.NumberOfPOintsExceedingScreen & " points exceeded the decision criteria.", True)

        '# Revert the error handler
        aclsErrorReport.ErrorLocation = lsErrorLocation

        Exit Sub
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        ' As in the other routines, only the error ID and description are recorded, and nothing
        ' here resets the location or the partly filled map result.
        aclsErrorReport.ErrorID = Err.Number
    End Sub
End Module
