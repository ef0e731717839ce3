' Builds gridded map results for the site into a shared clsResultDocumentation: a stochastic
' simulation, an estimation with kriging variance, a Markov-Bayes update of prior information, a
' stored elevation surface and a LISA map. Simulation, estimation and LISA follow one sequence:
' clear the documentation, add site and grid information, size the map arrays to the grid, work
' out included blocks and points, extract the included sample coordinates and values, stop when no
' point is available, call the producing routine, then copy the full sample values and include
' flags into the map result. Errors travel through clsErrorReport, where each callee is followed
' by an ErrorID check and ErrorLocation gathers a backslash-separated path of procedure names.
' Where a routine has the ByRef abOk flag, it tells the caller whether the map was completed.
Option Strict Off
Option Explicit On
Imports SADA5.clsProgramSetting
Imports SADA5.clsDataStructure
Imports SADA5.clsGraphicsViewFactory
Imports SADA5.modGeneralTools
Imports SADA5.modCommonDialogError
Imports SADA5.Division

Partial Module modGeneralModeling

    ''' <summary>
    ''' Puts the first realization of a geostatistical simulation into MapResult.FinalMapValues.
    ''' That realization comes from a fresh run registered as a temporary result, or from the stored
    ''' result named by StoredSimulationResultName when ChosenSimulationScheme is UseStoredResult.
    ''' ProduceRawSimulationMaps runs on both paths before the scheme is consulted again. Success
    ''' sets abOk True, while a cancel sets ErrorID -1 and returns without assigning abOk.
    ''' </summary>
    Public Sub DevelopSimulationMaps(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef abThreeDimensional As Boolean, ByRef acolLayers As colLayer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsVariographySet As clsVariographySet, ByRef abLogTransformed As Boolean, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmAdvancedProgress As frmAdvancedProgress, ByVal alChemicalID As Integer, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)

        'OBJECTIVES
        'To develop the stochastic simulation of the field, to include the possibility of the simulation having occured at an earlier date.

        Dim lnStandardizationIndex As Integer
        Dim lnIteration As Integer
        Dim lsMessage As String
        Dim abSamplePoints() As Boolean
        Dim anNumberOfPointsEachLayer() As Integer
        Dim adX() As Double
        Dim adY() As Double
        Dim adZ() As Double
        Dim adValue() As Double
        Dim lnNumberOfAvailablePoints As Integer
        Dim lsProcedureName As String
        Dim acsnResultAdded As New clsSimulationResult
        Dim lnProgressStatus As Integer
        Dim aclsStandardSampledData As clsStandardSampleData
        Dim aclsSADAConstants As New clsSADAConstants

        On Error GoTo ErrorHandler
        ' Appends this routine's name to the caller's location, so a caller location of Main
        ' becomes Main\DevelopSimulationMaps and any later error carries the whole call path.
        lsProcedureName = aclsErrorReport.ErrorLocation & "\DevelopSimulationMaps"
        aclsErrorReport.ErrorLocation = lsProcedureName

        ' Clearing first keeps site, grid and map data from an earlier map out of this result.
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsGeospatialParameters.GridDefinition)

        'In case of an indicator variable, complete can be missing.
        aclsStandardSampledData = aclsInformationSet.StandardSampledData

        afrmAdvancedProgress.SetFirstBarInformation(True, "Configuring data....", 0, 10, 1)
        ' DoEvents lets the progress form handle pending input, giving it a chance to record a
        ' cancel request before UserCanceled is read on the next line.
        System.Windows.Forms.Application.DoEvents()
        If afrmAdvancedProgress.UserCanceled Then GoTo UserCanceled
        ' Holds the upper bound of the Easting array rather than an element count; it is handed to
        ' the extraction call below and tested for zero only after that call.
        lnNumberOfAvailablePoints = UBound(aclsStandardSampledData.Easting)
        ' Only a fresh simulation needs a result object of its own, marked temporary from the
        ' start; a stored result is looked up by name further down.
        If aclsGeospatialParameters.ChosenSimulationScheme <> clsGeospatialConstants.UseStoredResult Then
            acsnResultAdded = New clsSimulationResult
            acsnResultAdded.BasicParameters.IsATemporaryResult = True
        End If

        'The following algorithm makes sure the values are converted to an array of 
        'the proper length. 
        lnProgressStatus = 8
        ' ReDim takes an upper bound, so a 10 by 20 grid with 3 layers gives indices 0 to 600.
        ' FinalMapValues and IncludeBlock share that size, so the two arrays use the same block
        ' indexing.
        ReDim aclsResultDocumentation.MapResult.FinalMapValues(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)
        ReDim aclsResultDocumentation.MapResult.IncludeBlock(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)
        ' Works on IncludeBlock and the samples' Include flags using the layers, grid and media
        ' data; the ErrorID test right after it is the only way a failure here is noticed.
        ConfigureSpatialInclusions(lnProgressStatus, aclsStandardSampledData.Easting, aclsStandardSampledData.Northing, aclsStandardSampledData.Depth, acolLayers, aclsGeospatialParameters.GridDefinition, aclsResultDocumentation.MapResult.IncludeBlock, aclsStandardSampledData.Include, aclsErrorReport, aclsDataQueryTools.MediaData, 0)
        If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler
        afrmAdvancedProgress.SetFirstBarInformation(True, "Configuring data....", 0, 3, 2)
        System.Windows.Forms.Application.DoEvents()
        If afrmAdvancedProgress.UserCanceled Then GoTo UserCanceled
        ' Builds adX, adY, adZ and adValue from the complete sample set using the Include flags
        ' and the selected-data switch; these arrays, not the full sample set, feed the
        ' simulation.
        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(aclsStandardSampledData.SampledValue, aclsStandardSampledData.Easting, aclsStandardSampledData.Northing, aclsStandardSampledData.Depth, aclsStandardSampledData.Include, adZ, adX, adY, adValue, abUseOnlySelectedDataForInterpolation, lnNumberOfAvailablePoints, aclsErrorReport)
        afrmAdvancedProgress.SetFirstBarInformation(True, "Configuring data - finished.", 0, 3, 3)
        ' A stored result needs no progress on the second and third bars, so both are switched off
        ' with a False first argument.
        If aclsGeospatialParameters.ChosenSimulationScheme = clsGeospatialConstants.UseStoredResult Then
            afrmAdvancedProgress.SetSecondBarInformation(False, "", 0, 1, 0)
            afrmAdvancedProgress.SetThirdBarInformation(False, "", 0, 1, 0)
        End If
        System.Windows.Forms.Application.DoEvents()
        If afrmAdvancedProgress.UserCanceled Then GoTo UserCanceled
        ' The extraction call's ErrorID is tested only here, after the progress update and the
        ' cancel check.
        If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler
        ' With no usable point nothing can be simulated. ErrorID -1 is set by hand, and the
        ' handler keeps it because Err.Number is zero on this jump.
        If lnNumberOfAvailablePoints = 0 Then
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            aclsErrorReport.ErrorID = -1
            GoTo ErrorHandler
        End If

        ' Runs the simulation on the extracted points with the variography set, the log and 3-D
        ' switches, the GSLIB option and parameter, and IncludeBlock. FinalMapValues is not passed
        ' here; it is filled later from realization number 1.
        Call ProduceRawSimulationMaps(aclsResultDocumentation, aclsGeospatialParameters, adZ, adX, adY, adValue, aclsVariographySet, abLogTransformed, abThreeDimensional, aclsGeospatialParameters.GSLIBEstimationOption, aclsGeospatialParameters.GSLIBEstimationParameter, True, aclsResultDocumentation.MapResult.IncludeBlock, True, aclsErrorReport, afrmAdvancedProgress, 0)
        If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler

        ' The map result keeps the full sample values and include flags, not the extracted subset
        ' held in adX to adValue.
        aclsResultDocumentation.MapResult.PointValues = aclsStandardSampledData.SampledValue
        aclsResultDocumentation.MapResult.IncludePoint = aclsStandardSampledData.Include

        afrmAdvancedProgress.SetFourthBarInformation(True, "Managing simulations....", 0, 10, 1)
        System.Windows.Forms.Application.DoEvents()
        If afrmAdvancedProgress.UserCanceled Then GoTo UserCanceled
        ' Fresh run path: the new result is populated, added to the stored results, made current
        ' and then read back into the map.
        If aclsGeospatialParameters.ChosenSimulationScheme <> clsGeospatialConstants.UseStoredResult Then
            acsnResultAdded.BasicParameters.IsATemporaryResult = True
            acsnResultAdded.NumberOfSimulations = aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations
            ' An existing layer design with the temporary simulation name is removed unless it is
            ' the current design. When it is current, it stays in place while the new result is
            ' populated.
            If acolLayerDesigns.CurrentLayerDesignName <> aclsSADAConstants.LayerConstants.TemporarySimulationLayername Then
                If acolLayerDesigns.LayerDesignNameAlreadyExists(aclsSADAConstants.LayerConstants.TemporarySimulationLayername) Then
                    acolLayerDesigns.Remove(aclsSADAConstants.LayerConstants.TemporarySimulationLayername)
                End If
            End If
            ' Fills the result's basic parameters as a geospatial simulation named
            ' TemporarySimulation on this grid, using the layer designs and chemical ID. It must
            ' run before SetCurrentSimulationResults, which looks the result up by
            ' BasicParameters.ModelResultsName.
            acsnResultAdded.PopulateModelResultWithBasicParameters(aclsDataQueryTools.SADAFile, clsDataSubTypes.GeospatialSimulation, aclsGeospatialParameters.GridDefinition, "TemporarySimulation", acolLayerDesigns, alChemicalID, aclsErrorReport)
            If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler
            afrmAdvancedProgress.SetFourthBarInformation(True, "Managing simulations....", 0, 5, 2)
            System.Windows.Forms.Application.DoEvents()
            If afrmAdvancedProgress.UserCanceled Then GoTo UserCanceled

            aclsStoredModelResults.SimulationResults.Add(acsnResultAdded)
            afrmAdvancedProgress.SetFourthBarInformation(True, "Managing simulations....", 0, 5, 3)
            System.Windows.Forms.Application.DoEvents()
            If afrmAdvancedProgress.UserCanceled Then GoTo UserCanceled


            aclsStoredModelResults.SimulationResults.SetCurrentSimulationResults(acsnResultAdded.BasicParameters.ModelResultsName)
            'This specification requires that the user wishes to extract all results automatically
            acsnResultAdded.AllHaveBeenExtracted = True

            afrmAdvancedProgress.SetFourthBarInformation(True, "Managing simulations....", 0, 5, 4)
            System.Windows.Forms.Application.DoEvents()
            If afrmAdvancedProgress.UserCanceled Then GoTo UserCanceled
            ' Reads realization 1 into FinalMapValues, which was sized to the grid above.
            Call acsnResultAdded.RetrieveASimulationResult(aclsDataQueryTools.SADAFile, 1, aclsResultDocumentation.MapResult.FinalMapValues, aclsErrorReport)
            If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler
            afrmAdvancedProgress.SetFourthBarInformation(True, "Managing simulations....", 0, 5, 5)
            System.Windows.Forms.Application.DoEvents()
            If afrmAdvancedProgress.UserCanceled Then GoTo UserCanceled
        Else
            'Recall the first one that is found as this algorithm takes it that the first one is best.

            If aclsStoredModelResults.SimulationResults.Item(aclsGeospatialParameters.StoredSimulationResultName).AllHaveBeenExtracted = False Then
                ' Stored realizations are pulled from the file in one pass only when the result
                ' reports they are not all extracted yet. This call takes no error report, so the
                ' next ErrorID check comes after the retrieval below.
                aclsStoredModelResults.SimulationResults.Item(aclsGeospatialParameters.StoredSimulationResultName).ExtractAllSimulationsFromDatabaseAtOnce(aclsDataQueryTools.SADAFile, afrmAdvancedProgress)
            End If


            afrmAdvancedProgress.SetFourthBarInformation(True, "Recalling first simulation result", 0, 2, 1)

            ' Reads the same realization number 1 as the fresh path does, and the stored result is
            ' made current only after this read succeeds.
            aclsStoredModelResults.SimulationResults.Item(aclsGeospatialParameters.StoredSimulationResultName).RetrieveASimulationResult(aclsDataQueryTools.SADAFile, 1, aclsResultDocumentation.MapResult.FinalMapValues, aclsErrorReport)
            If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler
            aclsStoredModelResults.SimulationResults.SetCurrentSimulationResults(aclsGeospatialParameters.StoredSimulationResultName)

            afrmAdvancedProgress.SetFourthBarInformation(True, "Recalling first simulation result", 0, 2, 2)
        End If

        abOk = True
        'Reset the error description for this level.
        aclsErrorReport.ErrorLocation = lsProcedureName
        aclsSADAConstants = Nothing
        Exit Sub
' Reached by GoTo after a nonzero ErrorID or by a runtime error. Err details overwrite the report
' only when Err.Number is nonzero, so an ErrorID of -1 and its description set by this code
' survive.
ErrorHandler:
        If Err.Number <> 0 Then
            aclsErrorReport.ErrorDescription = Err.Description
            aclsErrorReport.ErrorID = Err.Number
        End If
        abOk = False
        Exit Sub

' Cancellation reports ErrorID -1 with its own description and leaves abOk unassigned.
UserCanceled:
        aclsErrorReport.ErrorDescription = "User canceled"
        aclsErrorReport.ErrorID = -1
    End Sub

    ''' <summary>
    ''' Produces an estimation map, with interpolated values in FinalMapValues and their kriging
    ''' variance in RawKrigingVariance, both sized to the grid. Sample values and include flags are
    ''' copied into the map result only after the estimate succeeds; every failure, including the
    ''' no-data case, leaves through the single handler.
    ''' </summary>
    Public Sub DevelopEstimationMap(ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef abThreeDimensional As Boolean, ByRef acolLayers As colLayer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolVariographySets As colVariographySets, ByRef abLogTransformed As Boolean, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef alChemicalID As Integer, ByRef afrmProgress As frmAdvancedProgress, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)

        Dim lnStandardizationIndex As Integer
        Dim abSamplePoints() As Boolean
        Dim anNumberOfPointsEachLayer() As Integer
        Dim adX() As Double
        Dim adY() As Double
        Dim adZ() As Double
        Dim adValue() As Double
        Dim adRawKrigingWeightList() As Double
        Dim adNearestNeighborList() As Double
        Dim lnNumberOfAvailablePoints As Integer
        Dim aclsStandardSampledData As clsStandardSampleData
        Dim lsProcedureName As String
        Dim lnCurrentIteration As Integer
        Dim lnProgressStatus As Integer
        Dim aclsSADAConstants As New clsSADAConstants

        On Error GoTo ErrorHandler
        aclsStandardSampledData = aclsInformationSet.StandardSampledData
        lsProcedureName = aclsErrorReport.ErrorLocation & "\DevelopEstimationMap"
        aclsErrorReport.ErrorLocation = lsProcedureName

        ' Read before the documentation is cleared. As in the simulation routine, it is the upper
        ' bound of Easting and is tested for zero only after extraction.
        lnNumberOfAvailablePoints = UBound(aclsStandardSampledData.Easting)

        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsGeospatialParameters.GridDefinition)

        'The following algorithm makes sure the values are converted to an array of 
        'the proper length. 
        lnProgressStatus = 8
        ' Estimates and variances get the same upper bound of NumberOfX*NumberOfY*layer count, so
        ' both share block indexing.
        ReDim aclsResultDocumentation.MapResult.FinalMapValues(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)
        ReDim aclsResultDocumentation.MapResult.RawKrigingVariance(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)
        ConfigureSpatialInclusions(lnProgressStatus, aclsStandardSampledData.Easting, aclsStandardSampledData.Northing, aclsStandardSampledData.Depth, acolLayers, aclsGeospatialParameters.GridDefinition, aclsResultDocumentation.MapResult.IncludeBlock, aclsStandardSampledData.Include, aclsErrorReport, aclsDataQueryTools.MediaData, 0)
        If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler


        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(aclsStandardSampledData.SampledValue, aclsStandardSampledData.Easting, aclsStandardSampledData.Northing, aclsStandardSampledData.Depth, aclsStandardSampledData.Include, adZ, adX, adY, adValue, abUseOnlySelectedDataForInterpolation, lnNumberOfAvailablePoints, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler

        If lnNumberOfAvailablePoints = 0 Then
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            aclsErrorReport.ErrorID = -1
            GoTo ErrorHandler
        End If

        ' Writes estimates and variances straight into the map result arrays. Besides the shared
        ' inputs, it receives the stored results, query tools, the whole variography set
        ' collection and the chemical ID.
        Call ProduceRawContourMap(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, aclsGeospatialParameters, adZ, adX, adY, adValue, acolVariographySets, abLogTransformed, abThreeDimensional, aclsGeospatialParameters.GSLIBEstimationOption, aclsGeospatialParameters.GSLIBEstimationParameter, True, aclsResultDocumentation.MapResult.FinalMapValues, aclsResultDocumentation.MapResult.RawKrigingVariance, False, 0, 0, adRawKrigingWeightList, adNearestNeighborList, aclsResultDocumentation.MapResult.IncludeBlock, True, aclsErrorReport, alChemicalID, afrmProgress, False, Nothing, 0)

        If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler

        aclsResultDocumentation.MapResult.PointValues = aclsStandardSampledData.SampledValue
        aclsResultDocumentation.MapResult.IncludePoint = aclsStandardSampledData.Include
        abOk = True
        'Reset the error description for this level.
        aclsErrorReport.ErrorLocation = lsProcedureName
        aclsSADAConstants = Nothing
        Exit Sub
' Unlike the simulation handler, this one also releases the constants object. No cancel label
' exists here, so every failure ends at this point.
ErrorHandler:
        'Error handling.
        If Err.Number <> 0 Then
            aclsErrorReport.ErrorDescription = Err.Description
            aclsErrorReport.ErrorID = Err.Number
        End If
        aclsSADAConstants = Nothing
        abOk = False
    End Sub

    ''' <summary>
    ''' Rebuilds the documentation from a Markov-Bayes update of prior information, taking the grid
    ''' from the prior information set's gridded-result definition rather than from geospatial
    ''' parameters. Any other interpolation scheme leaves only site and grid information. There is
    ''' no error trap, so a runtime error propagates to the caller, while errors the callee records
    ''' arrive through aclsErrorReport.
    ''' </summary>
    Public Sub DevelopUpdatedPriorInformationMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsPriorKnowledgeInformationSet As clsInformationSet, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef abThreeDimensional As Boolean, ByRef acolLayers As colLayer, ByRef aclsPriorKnowledgeGeospatialParameters As clsGeospatialParameters, ByRef acolVariographySets As colVariographySets, ByRef aclsErrorReport As clsErrorReport, ByRef alChemicalID As Integer, ByRef afrmProgress As frmAdvancedProgress, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsResultDocumentation As clsResultDocumentation)

        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsPriorKnowledgeInformationSet.GridDefinitionUsedWhenIAmAGriddedResult)

        ' MarkovBayesNew gets the map value, variance, block and point arrays of the map result
        ' directly, and also the documentation object itself.
        If aclsPriorKnowledgeGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.MarkovBayes Then
            Call MarkovBayesNew(aclsDataQueryTools, aclsPriorKnowledgeInformationSet, aclsPriorKnowledgeGeospatialParameters, acolVariographySets, aclsResultDocumentation.MapResult.FinalMapValues, aclsResultDocumentation.MapResult.RawKrigingVariance, aclsResultDocumentation.MapResult.IncludeBlock, aclsErrorReport, afrmProgress, Nothing, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, aclsResultDocumentation)
        End If
    End Sub

    ''' <summary>
    ''' Loads a stored elevation model instead of computing one: the recovered model values and
    ''' include IDs become the map values and the included blocks.
    ''' </summary>
    Public Sub DevelopElevationMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsElevationData As clsSimpleSpatialModelResult, ByRef acolLayerDesigns As colLayerDesigns, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef alChemicalID As Integer, ByRef afrmProgress As frmAdvancedProgress, ByRef aclsResultDocumentation As clsResultDocumentation)

        Dim lnStandardizationIndex As Integer
        Dim lnCurrentIteration As Integer
        Dim lsMessage As String
        Dim lsProcedureName As String
        Dim aclsSADAConstants As New clsSADAConstants
        Dim acolLayers As colLayer
        Dim lnProgressStatus As Integer

        On Error GoTo ErrorHandler
        lsProcedureName = aclsErrorReport.ErrorLocation & "\DevelopElevationMap"
        aclsErrorReport.ErrorLocation = lsProcedureName
        aclsResultDocumentation.Clear()
        ' Site information comes from the current layer design's layers, while acolLayers below is
        ' taken from the design named by the surface layer constant.
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayerDesigns.CurrentLayerDesign.Layers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsElevationData.BasicParameters.GridDefinition)


        lnProgressStatus = 16
        acolLayers = acolLayerDesigns.Item(aclsSADAConstants.LayerConstants.SurfaceLayerName).Layers

        ' Recovery reads from the SADA file and reports success only through
        ' ModelResultsHaveBeenRecovered, which is checked next.
        aclsElevationData.RecoverModelResults(aclsDataQueryTools.SADAFile)
        If aclsElevationData.ModelResultsHaveBeenRecovered Then
            aclsResultDocumentation.MapResult.FinalMapValues = aclsElevationData.ModelResults
            aclsResultDocumentation.MapResult.IncludeBlock = aclsElevationData.IncludeID

        Else
            ' A failed recovery sets ErrorID -1 but jumps to the UserCanceled label, which only
            ' releases the constants object. abOk stays unassigned on that path.
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Elevation model failed to build."
            GoTo UserCanceled
        End If

        abOk = True
        'Reset the error description for this level.
        aclsErrorReport.ErrorLocation = lsProcedureName
        aclsSADAConstants = Nothing
        Exit Sub
' No statement here jumps to this label, so it is reached only through runtime errors, and Err
' details are copied without the nonzero test used elsewhere.
ErrorHandler:
        'Error handling.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        aclsSADAConstants = Nothing
        abOk = False
        Exit Sub
UserCanceled:
        aclsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Computes a local indicators of spatial association map over the grid from the included
    ''' sample points, then adds the LISA parameters to the documentation. Progress goes to the
    ''' first panel of a status bar rather than to a progress form, and errors caught by the handler
    ''' are displayed to the user from here.
    ''' </summary>
    Public Sub DevelopLISAMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef abThreeDimensional As Boolean, ByRef acolLayers As colLayer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)
        'OBJECTIVES
        'To establish the local indicators of spatial association map for spatial patterns.

        Dim lnStandardizationIndex As Integer
        Dim abSamplePoints() As Boolean
        Dim anNumberOfPointsEachLayer() As Integer
        Dim adX() As Double
        Dim adY() As Double
        Dim adZ() As Double
        Dim adValue() As Double
        Dim lnNumberOfAvailablePoints As Integer
        Dim aclsStandardSampledData As clsStandardSampleData
        Dim lsProcedureName As String
        Dim lnProgressStatus As Integer
        Dim aclsSADAConstants As New clsSADAConstants

        On Error GoTo ErrorHandler
        ' The location segment uses the name DevelopMoransIMap, so errors from this routine appear
        ' under that name in the path.
        lsProcedureName = aclsErrorReport.ErrorLocation & "\DevelopMoransIMap"
        aclsErrorReport.ErrorLocation = lsProcedureName

        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsGeospatialParameters.GridDefinition)

        'In case of an indicator variable, complete can be missing.
        aclsStandardSampledData = aclsInformationSet.StandardSampledData

        lnNumberOfAvailablePoints = UBound(aclsStandardSampledData.Easting)

        lnProgressStatus = 8
        ' Panel index 0 must exist on the passed status bar; otherwise this assignment raises a
        ' runtime error, which the handler catches and displays.
        aStatusBar.Panels.Item(0).Text = "Calculating . . ."

        ReDim aclsResultDocumentation.MapResult.FinalMapValues(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)
        ReDim aclsResultDocumentation.MapResult.IncludeBlock(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)
        ConfigureSpatialInclusions(lnProgressStatus, aclsStandardSampledData.Easting, aclsStandardSampledData.Northing, aclsStandardSampledData.Depth, acolLayers, aclsGeospatialParameters.GridDefinition, aclsResultDocumentation.MapResult.IncludeBlock, aclsStandardSampledData.Include, aclsErrorReport, aclsDataQueryTools.MediaData, 0)
        If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler


        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(aclsStandardSampledData.SampledValue, aclsStandardSampledData.Easting, aclsStandardSampledData.Northing, aclsStandardSampledData.Depth, aclsStandardSampledData.Include, adZ, adX, adY, adValue, abUseOnlySelectedDataForInterpolation, lnNumberOfAvailablePoints, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then GoTo ErrorHandler

        If lnNumberOfAvailablePoints = 0 Then
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            aclsErrorReport.ErrorID = -1
            GoTo ErrorHandler
        End If

        ' CalculateLISAMap fills FinalMapValues using IncludeBlock and receives abOk ByRef, so it
        ' can set the flag itself.
        Call CalculateLISAMap(adZ, adX, adY, adValue, aclsGeospatialParameters, aclsResultDocumentation.MapResult.IncludeBlock, aclsResultDocumentation.MapResult.FinalMapValues, True, abOk, aclsErrorReport, Nothing, 0, Nothing)


        ' An error from the LISA calculation goes to UserCanceled, which skips the message display
        ' and leaves abOk as the calculation left it.
        If aclsErrorReport.ErrorID <> 0 Then
            GoTo UserCanceled
        End If
        ' Reached only when ErrorID is zero after the calculation, so LISA parameters are added
        ' only for a completed map.
        Call aclsResultDocumentation.AddLISAParametersToSpatialModel(aclsGeospatialParameters)
        aclsResultDocumentation.MapResult.PointValues = aclsStandardSampledData.SampledValue
        aclsResultDocumentation.MapResult.IncludePoint = aclsStandardSampledData.Include
        abOk = True
        'Reset the error description for this level.
        aclsErrorReport.ErrorLocation = lsProcedureName
        aclsSADAConstants = Nothing
        Exit Sub
' Only this handler in the module shows the error itself: it turns on messaging in the report and
' calls DisplayErrorMessage before control returns.
ErrorHandler:
        'Error handling.
        If Err.Number <> 0 Then
            aclsErrorReport.ErrorDescription = Err.Description
            aclsErrorReport.ErrorID = Err.Number
        End If
        aclsSADAConstants = Nothing
        abOk = False
        aclsErrorReport.ShowErrorMessagingInThisSubroutine = True
        aclsErrorReport.DisplayErrorMessage()
        Exit Sub

UserCanceled:
        aclsSADAConstants = Nothing
    End Sub
End Module
