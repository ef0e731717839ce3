' Computes cross-validation error maps and experimental variograms, and optionally fits a
' variogram model to the variogram. DevelopCrossValidationMap filters the samples down to the
' included points and has CalculateCrossValidationValues write one error per sample into the
' result documentation. It can then turn those errors into absolute or percentage errors for
' plotting. DevelopCorrelationPlot loads the primary variable and, when it differs, the secondary
' one, filters both, transforms them through PerformAnyNecessaryTransformsOnTheData and builds
' variogram values with VariogramModel2. It can then fit a model either through the external
' variofitnew routine, exchanging text files on file number 1, or by the in-process brute-force
' fit. Errors pass through the shared clsErrorReport: callees set ErrorID and callers test it
' after most steps, returning early when it is nonzero.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Module modGeneralModeling


    'PURPOSE: DEVELOP A CROSS VALIDATION MAP
    Public Sub DevelopCrossValidationMap( _
                        ByRef aclsDataQueryTools As clsDataQueryTools,
                        ByRef aclsStoredModelResults As clsStoredModelResults,
                        ByRef aStatusBar As StatusBar,
                        ByRef abUseOnlySelectedDataForInterpolation As Boolean,
                        ByRef abThreeDimensional As Boolean,
                        ByRef acolLayers As colLayer,
                        ByRef aclsGeospatialParameters As clsGeospatialParameters,
                        ByRef acolVariographySets As colVariographySets,
                        ByRef abLogTransformed As Boolean,
                        ByRef aclsCrossValidationInformation As clsCrossValidationInformation,
                        ByRef abOk As Boolean,
                        ByRef aclsErrorReport As clsErrorReport,
                        ByVal afrmMDIContainerForm As Form,
                        ByRef alChemicalId As Integer,
                        ByRef afrmProgress As frmAdvancedProgress,
                        ByRef aclsInformationSet As clsInformationSet,
                        ByRef aclsResultDocumentation As clsResultDocumentation)

        ' The zero-value flag is set when any percentage error cannot be computed because its
        ' sample value is zero; it is tested once after the loop, so the user gets one message
        ' rather than one per point.
        Dim lbWarningAboutZeroValuesAlreadyDisplayed, lbPointsWithFewNeighbors() As Boolean
        Dim ldGridXCoords(), ldGridYCoords() As Double
        Dim ldRNDXCoords(), ldRNDYCoords() As Double
        ' The same filtering routine is called in DevelopCorrelationPlot with the argument order
        ' values, X, Y, Z. By that order these four arrays receive the included values, eastings,
        ' northings and depths, not what their names suggest.
        Dim lldRNDXCoords(), lldRNDYCoords() As Double
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lfrmCrossValidationSummary As frmCrossValidationSummary
        Dim liPointsPerQuadrant As Integer
        Dim Index As Integer
        Dim i, liCalculationStep As Integer

        Dim maData As clsStandardSampleData
        On Error GoTo ErrorHandler
        ' The routine name is appended to the caller's error location so that failures can be
        ' traced. It is written back before the normal return so that nested calls cannot leave a
        ' different location behind.
        Dim lsCurrentErrorRoutineName As String = aclsErrorReport.ErrorLocation & "\DevelopCrossValidationMap"

        aclsErrorReport.ErrorLocation = lsCurrentErrorRoutineName
        maData = aclsInformationSet.StandardSampledData
        ' Index starts as the upper bound of the sample arrays but is reused below as a loop
        ' counter, so this first value is overwritten before it is read.
        Index = UBound(maData.Easting)
        ' Clearing comes first because MapResult.PointValues is later filled and post-processed in
        ' place; anything left from an earlier run would mix with the new results.
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        'UPDATE PROGRESS BAR AND STATUS BAR
        liCalculationStep = 8
        aStatusBar.Panels(0).Text = "Calculating . . ."

        ' The size is X count times Y count times layer count, for example 10 by 20 by 3 = 600, so
        ' valid indices run from 0 to 600.
        ReDim ldGridXCoords(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)
        ReDim ldGridYCoords(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)

        'DETERMINE WHICH DATA ARE TO BE INCLUDED IN THE MAP CALCULATIONS
        Call DetermineDataInclusion(maData.Easting, maData.Northing, maData.Depth, maData.Include, acolLayers, _
                                        aclsDataQueryTools.MediaData.MediaId, aclsErrorReport, False)
        ' DetermineDataInclusion writes its verdict into maData.Include, which is later handed on
        ' as MapResult.IncludePoint. An early exit here leaves abOk unchanged, so callers must
        ' read ErrorID rather than abOk alone.
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        'REMOVE EXCLUDED POINTS
        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(maData.SampledValue, maData.Easting, maData.Northing, maData.Depth, maData.Include, _
                               ldRNDXCoords, ldRNDYCoords, lldRNDXCoords, lldRNDYCoords, _
                               abUseOnlySelectedDataForInterpolation, liPointsPerQuadrant, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If
        'SEE IF THERE ARE ANY DATA AVAILABLE TO CROSS-VALIDATE
        If liPointsPerQuadrant = 0 Then
            ' liPointsPerQuadrant receives the count of included points from the filtering call.
            ' Zero means there is nothing to cross-validate, so the error is reported with ErrorID
            ' -1 and no message box.
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        ' The array is sized to the included-point count and filled from index 1, following the
        ' 1-based layout used by the sample arrays in this module.
        ReDim lbPointsWithFewNeighbors(liPointsPerQuadrant)
        For i = 1 To liPointsPerQuadrant
            lbPointsWithFewNeighbors(i) = True
        Next i

        ' Results land in MapResult.PointValues, indexed like the original sample arrays. Entries
        ' equal to -1.0E+20 are treated below as unestimated points, and the rest are signed
        ' errors, which is why both plot options apply Math.Abs.
        Call CalculateCrossValidationValues(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, _
                                            aclsGeospatialParameters, acolVariographySets, abLogTransformed, _
                                            ldRNDXCoords, ldRNDYCoords, lldRNDXCoords, lldRNDYCoords, _
                                            ldRNDXCoords, maData.Easting, maData.Northing, maData.Depth, _
                                            maData.Include, aclsResultDocumentation.MapResult.PointValues, aclsErrorReport, alChemicalId, afrmProgress)
        If aclsErrorReport.ErrorID <> 0 Then Exit Sub

        ' Summaries are computed from the raw signed errors before the absolute or percentage
        ' conversion below. Moving this call after those loops would change the reported
        ' statistics.
        aclsCrossValidationInformation.CalculateErrorSummaries(aclsResultDocumentation.MapResult.PointValues)
        aclsResultDocumentation.AddCrossValidationToSummary(aclsCrossValidationInformation)
        If aclsCrossValidationInformation.ReportCrossValidationResults Then
            lfrmCrossValidationSummary = New frmCrossValidationSummary
            lfrmCrossValidationSummary.ShowTheForm(aclsCrossValidationInformation, afrmMDIContainerForm)
            ' The form is released as soon as ShowTheForm returns; the summary data stay in
            ' aclsCrossValidationInformation.
            lfrmCrossValidationSummary = Nothing
        End If

        ' Absolute error replaces each estimated value by its magnitude (for example -3.2 becomes
        ' 3.2) and leaves the -1.0E+20 marker untouched so those points stay unestimated.
        If aclsCrossValidationInformation.PlotAbsoluteError Then
            For Index = 1 To UBound(aclsResultDocumentation.MapResult.PointValues)
                If aclsResultDocumentation.MapResult.PointValues(Index) <> -1.0E+20 Then
                    aclsResultDocumentation.MapResult.PointValues(Index) = Math.Abs(aclsResultDocumentation.MapResult.PointValues(Index))
                End If
            Next Index
        End If

        ' This step can run after the absolute step, and it takes Math.Abs itself, so the result
        ' is the same either way. For example, an error of -2.5 at a sample of 10 gives 25, and an
        ' error of 1 at a sample of 3 gives 33.33 after rounding to two decimals.
        If aclsCrossValidationInformation.PlotPercentageError Then
            For Index = 1 To UBound(aclsResultDocumentation.MapResult.PointValues)
                If aclsResultDocumentation.MapResult.PointValues(Index) <> -1.0E+20 Then
                    ' PointValues and SampledValue share the same index, so each percentage
                    ' divides by the sample at that same location.
                    If maData.SampledValue(Index) <> 0 Then
                        aclsResultDocumentation.MapResult.PointValues(Index) = Math.Abs(aclsResultDocumentation.MapResult.PointValues(Index)) / Math.Abs(maData.SampledValue(Index)) * 100
                        aclsResultDocumentation.MapResult.PointValues(Index) = System.Math.Round(aclsResultDocumentation.MapResult.PointValues(Index), 2)
                    Else
                        lbWarningAboutZeroValuesAlreadyDisplayed = True
                        ' A zero sample would make the division infinite, so the point is marked
                        ' unestimated instead and reported once after the loop.
                        aclsResultDocumentation.MapResult.PointValues(Index) = -1.0E+20
                    End If
                End If
            Next Index
        End If
        If lbWarningAboutZeroValuesAlreadyDisplayed Then
            MsgBox("Percentage error values (Error/Sample Value*100) could not be estimated at some locations because the sample values are zero. These will included as unestimated points (empty sample point with an X through it).")
        End If

        aclsErrorReport.ErrorLocation = lsCurrentErrorRoutineName
        lclsSADAConstants = Nothing
        ' This assigns the same array reference, so IncludePoint and maData.Include stay the same
        ' array afterwards.
        aclsResultDocumentation.MapResult.IncludePoint = maData.Include

        ' abOk is set to True only on this path. The early exits above leave it as the caller
        ' passed it, and the handler sets it to False.
        abOk = True
        Exit Sub

ErrorHandler:
        lclsSADAConstants = Nothing
        ' The error location is left at this routine's name, so the report identifies where the
        ' exception arose.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        abOk = False
    End Sub

    ''' <summary>
    ''' Builds the experimental variogram for the chosen cutoff, as a cross-variogram when the
    ''' secondary variable differs from the primary. It optionally fits a model, then records the
    ''' modeling parameters in the result documentation. abOk is written only by the error handler;
    ''' success is signaled by ErrorID staying zero.
    ''' </summary>
    Public Sub DevelopCorrelationPlot(ByRef aclsDataQueryTools As clsDataQueryTools,
                                       ByRef aStatusBar As StatusBar,
                                       ByRef abViewingOrdinaryCorrelations As Boolean,
                                       ByRef abThreeDimensional As Boolean,
                                       ByRef acolLayers As colLayer,
                                       ByRef alCutoffCounter As Integer, _
                                      ByRef aclsVariographyCutoff As clsVariographyCutoff,
                                       ByRef abShowZeroPairedPoints As Boolean,
                                       ByRef abShowZeroValuedPoints As Boolean,
                                       ByRef abAutofitVariogramValues As Boolean,
                                       ByRef abFitBothModels As Boolean,
                                       ByRef abAutofitModels() As Boolean,
                                       ByRef abOk As Boolean,
                                       ByRef aclsErrorReport As clsErrorReport,
                                       ByRef aclsCurrentChemicalIDInformationSet As clsInformationSet,
                                       ByRef afrmAdvancedProgressForm As frmAdvancedProgress,
                                       ByRef aclsStoredModelResults As clsStoredModelResults,
                                       ByRef aclsResultsDocumentation As clsResultDocumentation)

        Dim liYears() As Integer
        Dim lbIncludePrimary() As Boolean
        Dim lbIncludeSecondary() As Boolean
        Dim lbIncludeData As Boolean
        Dim ldRNDXCoords() As Double
        Dim lldSecondaryValues(), ldRNDYCoords(), lldRNDXCoords(), lldRNDYCoords() As Double
        Dim ldSecondaryValues() As Double
        Dim ldRNDZCoords(), ldPrimaryValues(), lldExtraValue(), ldExtraValue(), lldRNDZCoords() As Double
        Dim ldIncludedPrimaryValues(), ldIncludedRNDXCoords(), ldIncludedRNDYCoords(), ldIncludedRNDZCoords() As Double
        Dim ldSecondaryRNDXCoords(), ldSecondaryRNDYCoords(), ldSecondaryRNDZCoords() As Double
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsDataSpatialExtent As New clsDataSpatialExtent
        Dim lclsCurrentChemicalIDInformationSet, lclsSecondaryInformationSet As clsInformationSet
        Dim liPrimaryNumberOfData As Integer
        Dim liSecondaryNumberOfData, liNumberOfExtraDataValues As Integer
        Dim liNumberOfPrimaryIncludedData, liNumberOfSecondaryIncludedData As Integer
        Dim liSecondaryDataSubType, liSecondaryDataType As Integer
        Dim lDummyInt As Integer
        On Error GoTo ErrorHandler
        Dim lsCurrentErrorRoutineName As String = aclsErrorReport.ErrorLocation & "\DevelopCorrelationPlot"

        aclsErrorReport.ErrorLocation = lsCurrentErrorRoutineName
        aclsResultsDocumentation.Clear()
        aclsResultsDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        aclsResultsDocumentation.AddVariographyParameters(aclsVariographyCutoff, True)

        ' When the cutoff already holds results, every calculation is skipped and only the
        ' documentation steps at the start and end run.
        If aclsVariographyCutoff.ResultsAlreadyAvailable = False Then
            lDummyInt = 5
            afrmAdvancedProgressForm.SetThirdBarInformation(True, "Processing primary data...", 0, 1, 0, False, False, False, False)
            ' Variogram values are computed only when at least one direction is parameterized.
            ' Otherwise the cutoff's existing parameters are still documented at the end.
            If aclsVariographyCutoff.Major.Parameterized Or aclsVariographyCutoff.Minor.Parameterized Then
                lDummyInt = 5
                aStatusBar.Panels(0).Text = "Calculating . . ."
                'UPDATE PROGRESS BAR AND STATUS BAR
                If aclsVariographyCutoff.PrimaryVariableID = aclsCurrentChemicalIDInformationSet.ChemicalID Then
                    'DATA ARE LOADED, DON'T LOAD AGAIN
                    lclsCurrentChemicalIDInformationSet = aclsCurrentChemicalIDInformationSet
                Else
                    'LOAD DATA
                    lclsCurrentChemicalIDInformationSet = New clsInformationSet
                    ' Loading into a new information set leaves the caller's current set
                    ' untouched. When the primary variable is the one already loaded, its set is
                    ' reused to avoid reading the data twice.
                    Call LoadANewContaminant(aclsDataQueryTools, aclsVariographyCutoff.PrimaryVariableID, lbIncludeData,
                                      liNumberOfExtraDataValues, liYears, lclsDataSpatialExtent,
                                             aclsStoredModelResults, lclsCurrentChemicalIDInformationSet)
                End If
                lclsCurrentChemicalIDInformationSet.ReturnValuesAsArray(ldPrimaryValues)

                lclsCurrentChemicalIDInformationSet.ReturnCoordinatesAsArrays(ldRNDXCoords, ldRNDYCoords, ldRNDZCoords)
                liPrimaryNumberOfData = UBound(ldRNDXCoords)
                ' The inclusion array is sized to the coordinate upper bound so that
                ' DetermineDataInclusion can mark each loaded point by the same index.
                ReDim lbIncludePrimary(liPrimaryNumberOfData)
                Call DetermineDataInclusion(ldRNDXCoords, ldRNDYCoords, ldRNDZCoords, lbIncludePrimary, acolLayers, 2, _
                         aclsErrorReport, False)
                Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(ldPrimaryValues, ldRNDXCoords, ldRNDYCoords, ldRNDZCoords,
                lbIncludePrimary, ldIncludedPrimaryValues, ldIncludedRNDXCoords, ldIncludedRNDYCoords, ldIncludedRNDZCoords,
                aclsVariographyCutoff.Major.UseOnlySelectedData, liNumberOfPrimaryIncludedData, aclsErrorReport)

                If aclsErrorReport.ErrorID <> aclsErrorReport.ErrorConstants.NoErrors Then Exit Sub

                ' A variogram is built from pairs of points, so at least two included points are
                ' needed. This branch shows a fixed message and sets GeneralError.
                If liNumberOfPrimaryIncludedData < 2 Then
                    MsgBox("Not enough data included/available to perform the task.")
                    aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
                    Exit Sub
                End If

                ' The transformed primary values go to ldExtraValue, which is what the variogram
                ' uses, rather than the untransformed included values. The constants passed here
                ' are the module-level mclsSADAConstants, not the local instance.
                Call PerformAnyNecessaryTransformsOnTheData(alCutoffCounter, aclsVariographyCutoff.Cutoff, ldIncludedPrimaryValues, _
                                            ldExtraValue, mclsSADAConstants, aclsErrorReport)

                If aclsErrorReport.ThereAreErrors Then Exit Sub

                ' When primary and secondary are the same variable, the primary set is passed as
                ' both halves of the pair list. The third flag is False here and True in the
                ' cross-variable call below.
                If aclsVariographyCutoff.PrimaryVariableID = aclsVariographyCutoff.SecondaryVariableID Then
                    Call VariogramModel2(liNumberOfPrimaryIncludedData, ldIncludedRNDXCoords, ldIncludedRNDYCoords, ldIncludedRNDZCoords, ldExtraValue,
                    liNumberOfPrimaryIncludedData, ldIncludedRNDXCoords, ldIncludedRNDYCoords, ldIncludedRNDZCoords, ldExtraValue, aclsVariographyCutoff, True, True, False, aclsErrorReport, afrmAdvancedProgressForm)
                Else
                    afrmAdvancedProgressForm.SetThirdBarInformation(True, "Processing secondary data...", 0, 1, 0, False, False, False, False)
                    liSecondaryDataSubType = aclsDataQueryTools.DataSubTypes(aclsVariographyCutoff.SecondaryVariableID)
                    liSecondaryDataType = aclsDataQueryTools.DataTypes(aclsVariographyCutoff.SecondaryVariableID)
                    lclsSecondaryInformationSet = New clsInformationSet
                    Call LoadANewContaminant(aclsDataQueryTools, aclsVariographyCutoff.SecondaryVariableID, lbIncludeData,
                    liNumberOfExtraDataValues, liYears, lclsDataSpatialExtent,
                    aclsStoredModelResults, lclsSecondaryInformationSet)
                    afrmAdvancedProgressForm.SetThirdBarInformation(True, "Loading secondary attribute values (finished)", 0, 2, 2, False, False, False, False)
                    lclsSecondaryInformationSet.ReturnValuesAsArrayCopy(ldSecondaryValues)
                    lclsSecondaryInformationSet.ReturnCoordinatesAsArrays(ldSecondaryRNDXCoords, ldSecondaryRNDYCoords, ldSecondaryRNDZCoords)

                    ' The arrays are 1-based, so an upper bound of 0 means the secondary variable
                    ' has no values.
                    liSecondaryNumberOfData = ldSecondaryValues.GetUpperBound(0)
                    If liSecondaryNumberOfData = 0 Then
                        aclsErrorReport.ErrorDescription = "No secondary data are included for completing the map."
                        aclsErrorReport.ErrorID = -1
                        Exit Sub
                    End If
                    Call DetermineDataInclusion(ldSecondaryRNDXCoords, ldSecondaryRNDYCoords, ldSecondaryRNDZCoords, lbIncludeSecondary, acolLayers, 2, _
                             aclsErrorReport, False)
                    If aclsErrorReport.ErrorID <> 0 Then
                        Exit Sub
                    End If
                    Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(ldSecondaryValues, ldSecondaryRNDXCoords, ldSecondaryRNDYCoords, ldSecondaryRNDZCoords,
                    lbIncludeSecondary, lldSecondaryValues, lldRNDXCoords, lldRNDYCoords, lldRNDZCoords,
                    aclsVariographyCutoff.Major.UseOnlySelectedData, liNumberOfSecondaryIncludedData, aclsErrorReport)

                    ' Unlike the primary check, this sets ErrorID -1 and shows the stored
                    ' description, so the caller sees the same text in the report.
                    If liNumberOfSecondaryIncludedData < 2 Then
                        aclsErrorReport.ErrorDescription = "Not enough helper data are included/available for completing the task."
                        aclsErrorReport.ErrorID = -1

                        MsgBox(aclsErrorReport.ErrorDescription)

                        Exit Sub
                    End If

                    ' The secondary values use the same cutoff counter and cutoff value as the
                    ' primary, so both variables enter the cross-variogram under the same
                    ' transform.
                    Call PerformAnyNecessaryTransformsOnTheData(alCutoffCounter, aclsVariographyCutoff.Cutoff, lldSecondaryValues,
                    lldExtraValue, mclsSADAConstants, aclsErrorReport)

                    If aclsErrorReport.ThereAreErrors Then Exit Sub

                    ' The primary transformed set comes first and the secondary set second, each
                    ' with its own count and coordinates.
                    Call VariogramModel2(liNumberOfPrimaryIncludedData, ldIncludedRNDXCoords, ldIncludedRNDYCoords, ldIncludedRNDZCoords, ldExtraValue,
                    liNumberOfSecondaryIncludedData, lldRNDXCoords, lldRNDYCoords, lldRNDZCoords, lldExtraValue, aclsVariographyCutoff, True, True, True, aclsErrorReport, afrmAdvancedProgressForm)

                    If aclsErrorReport.ErrorID <> 0 Then Exit Sub
                End If

                If abAutofitVariogramValues Then
                    ' The external fit is used when both models are to be fitted or when
                    ' DirectionIndex is 1 or 2. All other cases take the three-shape brute-force
                    ' fit, which reads only the Major direction lags. -999 is passed as the
                    ' missing value that ReadVarioFitOUT uses to reset an unfitted second
                    ' structure.
                    If abFitBothModels = True Or aclsVariographyCutoff.DirectionIndex = 1 Or aclsVariographyCutoff.DirectionIndex = 2 Then
                        Call CalculateVariogramAutoFit(aclsVariographyCutoff, aclsErrorReport, -999, lclsSADAConstants, abFitBothModels, abAutofitModels)
                    Else
                        Call CalculateVariogramAutoFit_Brad(aclsVariographyCutoff, aclsErrorReport, -999, lclsSADAConstants, abAutofitModels)
                    End If
                End If
            End If
        End If
        ' The modeling parameters are added on every path that reaches here, including when
        ' calculation was skipped or nothing was parameterized.
        aclsResultsDocumentation.AddCorrelationModelingParameters(aclsVariographyCutoff, True)
        aclsErrorReport.ErrorLocation = lsCurrentErrorRoutineName
        lclsSADAConstants = Nothing
        Exit Sub

ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        lclsSADAConstants = Nothing
        abOk = False
    End Sub

    ''' <summary>
    ''' Chooses the transform from the cutoff counter: 0 applies none, 12 standardizes, 11 applies a
    ''' normal score, and any other value applies an indicator transform at the cutoff value.
    ''' Failures are reported through aclsErrorReport, and callers check ThereAreErrors afterwards.
    ''' </summary>
    Public Sub PerformAnyNecessaryTransformsOnTheData(ByRef alCutoffCounter As Integer,
                                                      ByRef adCutoffValue_IfNecessary As Double,
                                                      ByRef adRawData() As Double, ByRef adTransformedData() As Double,
                                                      ByRef aclsSADAConstants As clsSADAConstants,
                                                      ByRef aclsErrorReport As clsErrorReport)
        Dim lbOkindicor As Boolean
        Dim ldFill, ldFillM As Double
        Select Case alCutoffCounter
            Case 0
                ' No copy is made: the output refers to the same array as the input, so later
                ' changes to one appear in the other.
                adTransformedData = adRawData
            Case 12
                Call ConvertToDataSetWithZeroMeanAndUnitVariance(aclsSADAConstants.MissingCalculatedValue, adRawData, adTransformedData, aclsErrorReport)
            Case 11
                ldFill = -1.0E+20
                ldFillM = 1.0E+20
                ' Success is reported through the boolean output rather than the error report, so
                ' it is turned into GeneralError here.
                Call PerformANormalScoreTransformationOfTheData(ldFill, ldFillM, adRawData, adTransformedData, lbOkindicor)
                If Not lbOkindicor Then
                    aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
                    aclsErrorReport.ErrorDescription = "Error in the normal score transform."
                End If
            Case Else
                ' ReturnTypeOfIndicatorTransformClass returns 2 for every value except 0, 11 and
                ' 12, and those three are handled above. So any counter reaching this branch, for
                ' example 5, gets the indicator transform.
                If ReturnTypeOfIndicatorTransformClass(alCutoffCounter) = 2 Then
                    Call PerformAnIndicatorTransform(adRawData, adTransformedData, adCutoffValue_IfNecessary, aclsErrorReport)
                    If aclsErrorReport.ErrorID <> aclsErrorReport.ErrorConstants.NoErrors Then Exit Select
                End If
        End Select
    End Sub

    'SETS THE TRANSFORMED VALUE TO 1 WHERE THE RAW VALUE IS ABOVE THE THRESHOLD, OTHERWISE 0
    Public Sub PerformAnIndicatorTransform(ByRef adRawData() As Double, ByRef adTransformedData() As Double, ByRef adThreshold As Double, ByRef aclsErrorReport As clsErrorReport)
        ' Sets each output to 1 where the raw value is strictly above the threshold, and leaves it
        ' 0 otherwise. For example, with a threshold of 5, a value of 7 gives 1 and a value of 5
        ' gives 0.
        Dim liIndex As Integer
        Dim lclsLocalErrorReport As New clsErrorReport
        On Error GoTo ErrorHandler
        Dim liUpperBound As Integer

        lclsLocalErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "PerformAnIndicatorTransform")
        liUpperBound = adRawData.GetUpperBound(0)
        ' ReDim allocates a fresh zero-filled array, which supplies the 0 results; index 0 is
        ' never examined and stays 0.
        ReDim adTransformedData(liUpperBound)
        For liIndex = 1 To liUpperBound
            If adRawData(liIndex) > adThreshold Then
                adTransformedData(liIndex) = 1
            End If
        Next liIndex
        Exit Sub

ErrorHandler:
        ' Because the parameter is ByRef, the caller's variable is replaced by the clone of the
        ' local report, which carries this routine's location, and the message is shown
        ' immediately.
        aclsErrorReport = lclsLocalErrorReport.Clone()
        aclsErrorReport.DisplayErrorMessage()
    End Sub

    'PURPOSE OF THIS PROCEDURE IS TO FIT THE SPHERICAL, EXPONENTIAL AND GAUSSIAN MODELS
    'TO THE LAG VALUES AND KEEP THE MODEL WITH THE SMALLEST MINIMIZED VALUE.
    Public Sub CalculateVariogramAutoFit_Brad(ByRef aclsCutoff As clsVariographyCutoff, ByRef aclsErrorReport As clsErrorReport, ByRef adMissingVal As Double, ByRef aclsSADAConstants As clsSADAConstants, ByRef abFitModels() As Boolean)
        ' Lags (x) and lag values (y) come only from the Major direction. abFitModels(1), (2) and
        ' (3) enable the spherical, exponential and Gaussian fits. A disabled model gets a
        ' minimized value of 1.0E+20, so any fitted model with a smaller value is chosen over it.
        Dim y(), x() As Double
        Dim iBestModel As Double
        Dim lteSphericalReturn As New minimizeModels.minimizeSphericalBruteForceReturn
        Dim lteExponentialReturn As New minimizeModels.minimizeExponentialBruteForceReturn
        Dim lteGaussianReturn As New minimizeModels.minimizeGaussianBruteForceReturn
        On Error GoTo ErrorHandler

        With aclsSADAConstants.GeospatialConstants
            aclsCutoff.Major.ReturnLagsAndLagValuesAsArrays(x, y)
            If abFitModels(1) Then
                lteSphericalReturn = minimizeModels.minimizeSphericalBruteForceDefaultRangeNoOptimizations(x, y, 20, 20, 20)
            Else
                lteSphericalReturn.MinimizedValue = 1.0E+20
            End If

            If abFitModels(2) Then
                lteExponentialReturn = minimizeModels.minimizeExponentialBruteForceDefaultRangeNoOptimizations(x, y, 20, 20, 20)
            Else
                lteExponentialReturn.MinimizedValue = 1.0E+20
            End If

            If abFitModels(3) Then
                lteGaussianReturn = minimizeModels.minimizeGaussianBruteForceDefaultRangeNoOptimizations(x, y, 20, 20, 20)
            Else
                lteGaussianReturn.MinimizedValue = 1.0E+20
            End If

            ' The best score is the smallest of the three minimized values. Although iBestModel is
            ' declared as a Double, it holds a score, not a model number.
            iBestModel = Math.Min(lteSphericalReturn.MinimizedValue, lteExponentialReturn.MinimizedValue)
            iBestModel = Math.Min(iBestModel, lteGaussianReturn.MinimizedValue)

            ' Cases are tested in order, so ties go to exponential, then Gaussian, then spherical.
            ' For example, scores of 0.8 (spherical), 0.5 (exponential) and 0.5 (Gaussian) select
            ' exponential.
            Select Case iBestModel
                Case lteExponentialReturn.MinimizedValue
                    ' The fitted range goes into both the major and the minor range, so the chosen
                    ' structure has the same range in both directions.
                    aclsCutoff.CorrelationFirst.MajorRange = lteExponentialReturn.A
                    aclsCutoff.CorrelationFirst.MinorRange = lteExponentialReturn.A
                    aclsCutoff.CorrelationFirst.Contribution = lteExponentialReturn.C
                    aclsCutoff.Nugget = lteExponentialReturn.N
                    aclsCutoff.CorrelationFirst.StructureID = 2.0#
                Case lteGaussianReturn.MinimizedValue
                    aclsCutoff.CorrelationFirst.MajorRange = lteGaussianReturn.A
                    aclsCutoff.CorrelationFirst.MinorRange = lteGaussianReturn.A
                    aclsCutoff.CorrelationFirst.Contribution = lteGaussianReturn.C
                    aclsCutoff.Nugget = lteGaussianReturn.N
                    aclsCutoff.CorrelationFirst.StructureID = 3.0#
                Case lteSphericalReturn.MinimizedValue
                    aclsCutoff.CorrelationFirst.MajorRange = lteSphericalReturn.A
                    aclsCutoff.CorrelationFirst.MinorRange = lteSphericalReturn.A
                    aclsCutoff.CorrelationFirst.Contribution = lteSphericalReturn.C
                    aclsCutoff.Nugget = lteSphericalReturn.N
                    aclsCutoff.CorrelationFirst.StructureID = 1.0#
            End Select
            ' Orientation and vertical range are copied from the Major direction. Only one
            ' structure is fitted, so the second is marked with the missing parameter value.
            aclsCutoff.CorrelationFirst.HorizontalAngle = aclsCutoff.Major.HorizontalAngle
            aclsCutoff.CorrelationFirst.VerticalAngle = aclsCutoff.Major.ZAngle
            aclsCutoff.CorrelationFirst.ZRange = aclsCutoff.Major.ZBandwidth
            aclsCutoff.CorrelationFirst.RotationAboutMajorAxis = 0
            aclsCutoff.CorrelationSecond.StructureID = aclsSADAConstants.MissingParameterValue
        End With
        Exit Sub
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        MsgBox(aclsErrorReport.ErrorDescription)
        FileClose(1)
    End Sub

    ''' <summary>
    ''' The steps must run in this order: write the input file, run variofitnew, then read the
    ''' output file. Only a successful read returns. In every other case control falls into the
    ''' handler with Err.Number 0, which reports the generic failure text and GeneralError.
    ''' </summary>
    Public Sub CalculateVariogramAutoFit(ByRef aclsCutoff As clsVariographyCutoff, ByRef aclsErrorReport As clsErrorReport, ByRef adMissingVal As Double, ByRef aclsSADAConstants As clsSADAConstants, ByRef abAutoFitboth As Boolean, ByRef abAutoFitModels() As Boolean)
        'CALCULATES AUTOFIT VARIOGRAM VALUES WITH VARIOFITNEW.DLL
        On Error GoTo ErrorHandler
        GotoApplicationDirectory()
        If WriteVarioFitIN(aclsCutoff, abAutoFitboth, abAutoFitModels) Then
            variofitnew()
            If ReadVarioFitOUT(aclsCutoff, adMissingVal, aclsSADAConstants) Then Exit Sub
        End If
ErrorHandler:
        If Err.Number <> 0 Then
            aclsErrorReport.ErrorDescription = Err.Description
            aclsErrorReport.ErrorID = Err.Number
        Else
            aclsErrorReport.ErrorDescription = "The variogram autofit could not be completed."
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
        End If
        MsgBox(aclsErrorReport.ErrorDescription)
        FileClose(1)
    End Sub

    Public Function ReadVarioFitOUT(ByRef aclsCutoff As clsVariographyCutoff, ByRef adMissingVal As Double, ByRef aclsSADAConstants As clsSADAConstants) As Boolean
        'READS RESULTS OF VARIOGRAPH
        On Error GoTo ErrorHandler
        Dim lsString As String
        Dim lisNumberOfStructuresFitted As Integer

        ' The values are read in a fixed order: nugget, structure count, then for each structure
        ' its ID, contribution, angle, major range and minor range. Reading one value too many or
        ' too few would shift every later field.
        FileOpen(1, SADADirectoryLocation() & "\variofitOUT.txt", OpenMode.Input)

        Input(1, lsString)
        aclsCutoff.Nugget = Math.Round(CDbl(lsString), 4)
        Input(1, lsString)
        lisNumberOfStructuresFitted = CShort(lsString)
        Input(1, lsString)
        aclsCutoff.CorrelationFirst.StructureID = CShort(lsString)
        Input(1, lsString)
        aclsCutoff.CorrelationFirst.Contribution = Math.Round(CDbl(lsString), 4)
        ' The first structure's angle is read but discarded; both structures take the Major
        ' direction's horizontal angle, and the second structure's angle is overwritten below if
        ' that structure is fitted.
        Input(1, lsString)
        aclsCutoff.CorrelationFirst.HorizontalAngle = aclsCutoff.Major.HorizontalAngle
        aclsCutoff.CorrelationSecond.HorizontalAngle = aclsCutoff.Major.HorizontalAngle
        Input(1, lsString)
        aclsCutoff.CorrelationFirst.MajorRange = Math.Round(CDbl(lsString), 4)
        Input(1, lsString)
        aclsCutoff.CorrelationFirst.MinorRange = Math.Round(CDbl(lsString), 4)
        ' When DirectionIndex is 0 or 2, the vertical range and angle come from the Major
        ' direction; in all other cases they come from the Minor direction. The same rule is
        ' repeated for the second structure.
        If aclsCutoff.DirectionIndex = 0 Or aclsCutoff.DirectionIndex = 2 Then
            aclsCutoff.CorrelationFirst.ZRange = aclsCutoff.Major.ZBandwidth
            aclsCutoff.CorrelationFirst.VerticalAngle = aclsCutoff.Major.ZAngle
        Else
            aclsCutoff.CorrelationFirst.ZRange = aclsCutoff.Minor.ZBandwidth
            aclsCutoff.CorrelationFirst.VerticalAngle = aclsCutoff.Minor.ZAngle
        End If
        aclsCutoff.CorrelationFirst.RotationAboutMajorAxis = 0

        If lisNumberOfStructuresFitted > 1 Then
            Input(1, lsString)
            aclsCutoff.CorrelationSecond.StructureID = CShort(lsString)
            Input(1, lsString)
            aclsCutoff.CorrelationSecond.Contribution = Math.Round(CDbl(lsString), 4)

            Input(1, lsString)
            ' An angle above 180 is reduced by 180 (for example 225 becomes 45), while 180 itself
            ' is kept.
            If CDbl(lsString) <= 180 Then
                aclsCutoff.CorrelationSecond.HorizontalAngle = Math.Round(CDbl(lsString), 2)
            Else
                aclsCutoff.CorrelationSecond.HorizontalAngle = Math.Round(CDbl(lsString), 2) - 180
            End If
            Input(1, lsString)
            aclsCutoff.CorrelationSecond.MajorRange = Math.Round(CDbl(lsString), 4)
            Input(1, lsString)
            aclsCutoff.CorrelationSecond.MinorRange = Math.Round(CDbl(lsString), 4)
            If aclsCutoff.DirectionIndex = 0 Or aclsCutoff.DirectionIndex = 2 Then
                aclsCutoff.CorrelationSecond.ZRange = aclsCutoff.Major.ZBandwidth
                aclsCutoff.CorrelationSecond.VerticalAngle = aclsCutoff.Major.ZAngle
            Else
                aclsCutoff.CorrelationSecond.ZRange = aclsCutoff.Minor.ZBandwidth
                aclsCutoff.CorrelationSecond.VerticalAngle = aclsCutoff.Minor.ZAngle
            End If
            aclsCutoff.CorrelationSecond.RotationAboutMajorAxis = 0
        Else
            ' With only one structure fitted, the second structure is reset using the caller's
            ' missing value, which is -999 from DevelopCorrelationPlot.
            aclsCutoff.CorrelationSecond.ReSetClass(adMissingVal)
        End If
        FileClose(1)
        Return True

ErrorHandler:
        ' Any read or conversion failure, such as a non-numeric field or a structure count too
        ' large for a Short, ends here. The file is closed and False is returned, so the caller
        ' reports a general failure.
        FileClose(1)
        MsgBox("Invalid Output from variofit.dll")
        Return False
    End Function

    ''' <summary>
    ''' PerformAnyNecessaryTransformsOnTheData relies on every other index, for example 3, mapping
    ''' to 2.
    ''' </summary>
    Public Function ReturnTypeOfIndicatorTransformClass(ByRef alIndex As Integer) As Integer
        'RETURNS THE KIND OF TRANSFORM FOR A CUTOFF CLASS:
        '       0 = NO TRANSFORM, 1 = NORMAL SCORE TRANSFORM,
        '       12 = ZERO MEAN, UNIT VARIANCE TRANSFORM, 2 = INDICATOR (ABOVE CUTOFF) TRANSFORM
        Select Case alIndex
            Case 0
                Return 0
            Case 11
                Return 1
            Case 12
                Return 12
            Case Else
                Return 2
        End Select
    End Function

    ''' <summary>
    ''' Draws two values with VB Rnd, treating -999 as no seed. Per VB Rnd rules, a positive seed
    ''' yields two successive draws, while a negative seed reseeds the same way both times, so X and
    ''' Y come out equal.
    ''' </summary>
    Public Sub test(ByRef alSeed As Integer, ByRef adRNDX As Double, ByRef adRNDY As Double)

        If alSeed <> -999 Then
            adRNDX = VB.Rnd(alSeed)
            adRNDY = VB.Rnd(alSeed)
        Else
            adRNDX = VB.Rnd()
            adRNDY = VB.Rnd()
        End If
    End Sub

End Module
