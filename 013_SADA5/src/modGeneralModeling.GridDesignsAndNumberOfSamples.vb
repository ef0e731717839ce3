' Builds new sampling designs and works out how many samples to take. The 3D ellipse design places
' points and then simulates ellipses over the vertical extent of the layers to score how well the
' points detect them. The standard grid design puts one candidate location at the centre of each
' included block of the current layer, then expands each one through the single-sample simulator.
' Core placement and the MARSSIM elevated-area check both filter points through layer and polygon
' inclusion before using them. Most routines report failure through a shared clsErrorReport, whose
' ErrorID callers check after each step, or through an abOk flag.
Option Strict Off
Option Explicit On

Imports FSERAv5.StringFunctions
Imports FSERAv5.GraphicFunctions
Imports FSERAv5.DAOFunctions
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports stdole
Imports System.Environment
Partial Module modGeneralModeling


    Public Sub CalculateThreeDimensionalEllipGridSampleDesign(ByRef aclsThreeDEllipGrid As clsThreeDEllipGridParameters, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef aclsErrorReport As clsErrorReport)
        'UPGRADE_WARNING: Arrays in structure aclsDataSpatialExtents may need to be initialized before they can be used.
        Dim aclsDataSpatialExtents As clsDataSpatialExtent
        Dim aclsSampleGridDefinition As clsGridDefinition
        Dim aclsSADAConstants As clsSADAConstants = New clsSADAConstants
        'These tutorial programs which are SADA targets should implement standard and advanced grid sampling designs
        'Developed September of 2003 
        Dim dTheProbabilityOfHitting As Double
        Dim dTheAverageNumberOfHits As Double
        Dim alStatistics As FSERAv5.Statistics

        ' The X/Y bounds for the simulation come from this sample grid definition, while the
        ' vertical bounds come from the layers' minimum and maximum.
        aclsSampleGridDefinition = aclsThreeDEllipGrid.GeospatialParameters.SampleGridDefinition

        alStatistics = New FSERAv5.Statistics

        ' Points are generated first; a nonzero ErrorID returns before any simulation, so
        ' Simulate3DEllipses never runs on a failed point set.
        Call DevelopThreeDEllipGridPoints(aclsThreeDEllipGrid, adNewX, adNewY, adNewZ, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If
        ' The ellipses are simulated inside the box (Xbegin, Ybegin, VerticalMinimum) to (XEnd,
        ' YEnd, VerticalMaximum), using the X, Y and Z ellipse sizes and the Z rotation limit; the
        ' hit probability and average hit count come back through the two ByRef doubles.
        Call Simulate3DEllipses(adNewX, adNewY, adNewZ, aclsThreeDEllipGrid.NumberOfSimulations, _
                                          aclsThreeDEllipGrid.EllipseXSize, aclsThreeDEllipGrid.EllipseYSize, aclsThreeDEllipGrid.EllipseZSize, _
                                          aclsSampleGridDefinition.Xbegin, _
                                          aclsSampleGridDefinition.Ybegin, _
                                          aclsThreeDEllipGrid.GeospatialParameters.Layers.VerticalMinimum, _
                                          aclsSampleGridDefinition.XEnd, _
                                          aclsSampleGridDefinition.YEnd, _
                                          aclsThreeDEllipGrid.GeospatialParameters.Layers.VerticalMaximum, _
                                          dTheProbabilityOfHitting, _
                                          dTheAverageNumberOfHits, _
                                          aclsThreeDEllipGrid.GeospatialParameters.Layers, aclsThreeDEllipGrid.UpperLimitOnZRotationInAngle)
        ' The results reach the caller only by being stored on the parameter object, not through
        ' the arguments.
        aclsThreeDEllipGrid.AverageNumberOfHits = dTheAverageNumberOfHits
        aclsThreeDEllipGrid.ProbabilityOfHitting = dTheProbabilityOfHitting
        ' This clears only the local reference; the grid definition is still held by
        ' GeospatialParameters.
        aclsSampleGridDefinition = Nothing
    End Sub

    Public Sub CalculateVerticalCoreLocationsGivenHorizontalCoordinatesForASingleCore(ByRef adNewX As Double, ByRef adNewY As Double, ByRef acolLayers As colLayer, ByRef adNewCoreX() As Double, ByRef adNewCoreY() As Double, ByRef adNewCoreZ() As Double, ByRef alNumberOfSamplesInTheCore As Integer)
        Dim aclsGraphicalConstants As New clsGraphicalConstants
        'This function calculates the vertical locations of a core sample that has an x and y location of adNewX and adNewY
        Dim alLayer As Integer
        Dim alNumberOfLayers As Integer

        ' The output arrays are erased first, so when no layer contains the point the caller gets
        ' empty arrays and a count of zero.
        Erase adNewCoreX
        Erase adNewCoreY
        Erase adNewCoreZ
        alNumberOfSamplesInTheCore = 0
        alNumberOfLayers = acolLayers.Count
        ' First pass: this only counts how many layers are switched on for interpolation and whose
        ' polygon level includes (x, y). Layers are looked up by the string form of their 1-based
        ' position.
        For alLayer = 1 To alNumberOfLayers
            If acolLayers.Item(CStr(alLayer)).Interpolate Then
                ' The inclusion test receives the y coordinate first and then x, together with the
                ' layer's polygon level.
                If IsAnIncludedPointBasedOnCurrentPolygonStructures(adNewY, adNewX, acolLayers.Item(CStr(alLayer)).PolygonLevel) Then
                    alNumberOfSamplesInTheCore = alNumberOfSamplesInTheCore + 1
                End If
            End If
        Next
        ' With no qualifying layer, the routine returns with the arrays still erased.
        If alNumberOfSamplesInTheCore = 0 Then Exit Sub
        ' ReDim to the count gives indexes 0..count, and only 1..count are filled. For example,
        ' with three layers where layers 1 and 3 qualify, the count is 2, and entries 1 and 2 take
        ' the Z values of layers 1 and 3.
        ReDim adNewCoreX(alNumberOfSamplesInTheCore)
        ReDim adNewCoreY(alNumberOfSamplesInTheCore)
        ReDim adNewCoreZ(alNumberOfSamplesInTheCore)
        ' The counter is reset and reused as the write index, so the second pass repeats the same
        ' tests in the same order as the first.
        alNumberOfSamplesInTheCore = 0
        alNumberOfLayers = acolLayers.Count
        For alLayer = 1 To alNumberOfLayers
            If acolLayers.Item(CStr(alLayer)).Interpolate Then
                If IsAnIncludedPointBasedOnCurrentPolygonStructures(adNewY, adNewX, acolLayers.Item(CStr(alLayer)).PolygonLevel) Then
                    alNumberOfSamplesInTheCore = alNumberOfSamplesInTheCore + 1
                    adNewCoreX(alNumberOfSamplesInTheCore) = adNewX
                    adNewCoreY(alNumberOfSamplesInTheCore) = adNewY
                    ' X and Y repeat the input for every entry, so the core is a vertical column
                    ' with one sample at each qualifying layer's interpolation depth.
                    adNewCoreZ(alNumberOfSamplesInTheCore) = acolLayers.Item(CStr(alLayer)).VerticalInterpolationPoint
                End If
            End If
        Next
    End Sub

    Public Sub ChangeSoftModel(ByRef adbSADAFile As DAO.Database, ByRef aclsCurrentUserGridModel As clsStandardUserGridModel, ByRef aclsMediaData As clsMediaData, ByRef asContaminantNames() As String, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alNumberOfMediaContaminants() As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alChemicalID As Integer, ByRef abCanceled As Boolean)
        Dim aclsDataSubTypes As New clsDataSubTypes
        Dim adAlarmLimit As Double
        Dim frmTheChangeSoftModelForm As New frmChangeSoftModel
        Dim alIndicatorChemical As Integer

        ' Only a Geobayesian model seeds the dialog with its threshold and supporting chemical;
        ' for other subtypes both values start at zero.
        If aclsCurrentUserGridModel.DataSubtype = clsDataSubTypes.Geobayesian Then
            'Window to change the alarm concentration
            adAlarmLimit = aclsCurrentUserGridModel.GeobayesianModel.Threshold
            alIndicatorChemical = aclsCurrentUserGridModel.GeobayesianModel.SupportingChemicalID
        End If

        ' The dialog receives the alarm limit, indicator chemical and canceled flag ByRef, and may
        ' change any of them.
        Call frmTheChangeSoftModelForm.ShowChangeSoftModelForm(adAlarmLimit, aclsMediaData, asContaminantNames, alMediaTypeContaminantArray, alNumberOfMediaContaminants, abContaminantIsIncluded, alIndicatorChemical, abCanceled, gfrmTheMainForm)
        ' A cancel returns before anything is written, leaving the model unchanged.
        If abCanceled Then
            Exit Sub
        End If
        ' Edited values are written back only for the Geobayesian subtype; for any other subtype
        ' the dialog's results are dropped.
        If aclsCurrentUserGridModel.DataSubtype = clsDataSubTypes.Geobayesian Then
            aclsCurrentUserGridModel.GeobayesianModel.Threshold = adAlarmLimit
            aclsCurrentUserGridModel.GeobayesianModel.SupportingChemicalID = alIndicatorChemical
        End If
    End Sub

    Public Sub CalculateStandardGridSampleDesign(ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adData() As Double, _
                                                ByRef acolLayers As colLayer, ByRef abCoreSample As Boolean, ByRef aclsNewSampleParameters As clsSampleDesignParameters, _
                                                ByRef adThePointValues() As Double, ByRef abIncludePoint() As Boolean, _
                                                ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, _
                                                ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, _
                                                ByRef aclsMediaData As clsMediaData)
        Dim aclsSADAConstants As New clsSADAConstants
        Dim alIndex As Integer
        Dim lNumberOfDataPoints As Integer
        Dim alBlockNumber As Integer
        Dim alCurrentNumberOfSimulations As Integer
        Dim axAllocBlocksInX() As Double
        Dim ayAllocBlocksInY() As Double
        Dim azAllocBlocksInZ() As Double
        Dim adSimulatedX() As Double
        Dim adSimulatedY() As Double
        Dim adSimulatedZ() As Double
        Dim frmTheSharedProgressForm As frmProgress
        Dim alNumCurrentSampleIndex As Integer = 0
        Dim aoBlockIncluded() As Boolean
        Dim aclsGridDefinition As clsGridDefinition
        Dim adTheLayerOfInterest As clsLayer
        Dim ai3DBlockIndex, alXBlockIndex, alYBlockIndex As Integer
        Dim x As Integer
        Dim ilNewSampleCount As Integer


        ' UBound raises an error on an array that was never allocated, so errors are suppressed
        ' just for this call and a missing data array counts as zero points.
        On Error Resume Next
        Dim lUpperBoundOfX As Integer

        lUpperBoundOfX = UBound(adX)
        If Err.Number > 0 Then
            lUpperBoundOfX = 0
        End If
        ' From here on, any run-time error jumps to the handler at L0.
        On Error GoTo L0
        ' The method name is appended to the error location path as a backslash-separated segment;
        ' the success path trims it again before returning.
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation & "\" & "CalculateStandardGridSampleDesign"

        adTheLayerOfInterest = acolLayers.CurrentLayer
        ' The design is built only on the current layer, which must be switched on for
        ' interpolation; otherwise the routine sets ErrorID to -1 and stops.
        If Not adTheLayerOfInterest.Interpolate Then
            MsgBox("Current layer not turned on.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        If acolLayers.NumberOfLayers > 1 Then
            ' With several layers, the user is told which Z range the grid comes from.
            MsgBox("Building standard grid based on layer [" & adTheLayerOfInterest.ZMinimum & "," & adTheLayerOfInterest.ZMaximum & "].")
        End If
        'if there are polygons drawn on the layer figure out which points fall in and which fall out
        Erase adThePointValues
        Erase abIncludePoint
        Erase adNewX
        Erase adNewY
        Erase adNewZ

        ' Existing data are processed only if at least one point is present.
        ' DetermineDataInclusion fills abIncludePoint for them, and the values from adData are
        ' copied over indexes 1..UBound(adX), so adData must be at least as long as adX.
        If lUpperBoundOfX > 0 Then
            ReDim adThePointValues(lUpperBoundOfX)
            ReDim aoBlockIncluded(lUpperBoundOfX)
            Call DetermineDataInclusion(adX, adY, adZ, abIncludePoint, acolLayers, aclsMediaData.MediaId, aclsErrorReport, False)
            'UPGRADE_WARNING: UBound has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            ReDim adThePointValues(UBound(adX))
            For alIndex = 1 To UBound(adX)
                adThePointValues(alIndex) = adData(alIndex)
            Next alIndex
        End If
        'now load up the number of total samples on the grid
        aclsGridDefinition = aclsNewSampleParameters.ActiveGridDefinitionForSampleDesign
        ' One inclusion flag per block across all layers (NumberOfX * NumberOfY * NumberOfLayers);
        ' index 0 is not used.
        ReDim aoBlockIncluded(aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY * acolLayers.NumberOfLayers)
        ' Block inclusion is worked out for every layer, and an error from it stops the design
        ' before counting.
        Call DetermineBlockInclusion(aclsGridDefinition, aoBlockIncluded, acolLayers, aclsErrorReport, False)
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If
        'Count how many should be included 
        lNumberOfDataPoints = 0
        ' Layers are stored as consecutive slices of NumberOfX * NumberOfY blocks, ordered by the
        ' 1-based ZOrder. For example, a 10 x 5 grid with ZOrder 3 gives an offset of 100, so the
        ' slice covers blocks 101..150.
        ai3DBlockIndex = (adTheLayerOfInterest.ZOrder - 1) * aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY
        For alIndex = ai3DBlockIndex + 1 To ai3DBlockIndex + aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY
            If aoBlockIncluded(alIndex) Then lNumberOfDataPoints = lNumberOfDataPoints + 1
        Next alIndex
        ' When no block of the current layer is included, the routine sets ErrorID to -1 and
        ' stops.
        If lNumberOfDataPoints = 0 Then
            MsgBox("No valid samples can be generated.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        Else
            ReDim axAllocBlocksInX(lNumberOfDataPoints)
            ReDim ayAllocBlocksInY(lNumberOfDataPoints)
            ReDim azAllocBlocksInZ(lNumberOfDataPoints)
            'Now load up points that represent these x and y blocked out coordinates
            alBlockNumber = 0
            ' Y is the outer loop and X the inner one, matching the block numbering in which X
            ' varies fastest. The running index continues on from the slice offset computed above.
            For alYBlockIndex = 1 To aclsGridDefinition.NumberOfY
                For alXBlockIndex = 1 To aclsGridDefinition.NumberOfX
                    ai3DBlockIndex = ai3DBlockIndex + 1
                    If aoBlockIncluded(ai3DBlockIndex) Then
                        alBlockNumber = alBlockNumber + 1
                        ' This is the block centre, Xbegin + (i - 1) * XSize + XSize / 2. For
                        ' example, Xbegin 0, XSize 10 and column 3 give 25; Y is computed the same
                        ' way.
                        axAllocBlocksInX(alBlockNumber) = aclsGridDefinition.Xbegin + (alXBlockIndex - 1) * aclsGridDefinition.XSize + aclsGridDefinition.XSize / 2.0#
                        ayAllocBlocksInY(alBlockNumber) = aclsGridDefinition.Ybegin + (alYBlockIndex - 1) * aclsGridDefinition.YSize + aclsGridDefinition.YSize / 2.0#
                        ' Every candidate takes the current layer's vertical interpolation point
                        ' as its depth.
                        azAllocBlocksInZ(alBlockNumber) = adTheLayerOfInterest.VerticalInterpolationPoint
                    End If
                Next alXBlockIndex
            Next alYBlockIndex
        End If
        ilNewSampleCount = 0
        'Now develop the samples
        For alNumCurrentSampleIndex = 1 To lNumberOfDataPoints
            ' Each block centre is expanded by the simulator, which reports how many points it
            ' produced in alCurrentNumberOfSimulations and returns them in the 1-based
            ' adSimulatedX/Y/Z arrays.
            Call SimulateASampleOffAGrid(acolLayers, axAllocBlocksInX(alNumCurrentSampleIndex), _
                                       ayAllocBlocksInY(alNumCurrentSampleIndex), _
                                       azAllocBlocksInZ(alNumCurrentSampleIndex), _
                                       abCoreSample, _
                                       alCurrentNumberOfSimulations, adNewX, adNewY, adNewZ, adSimulatedX, _
                                       adSimulatedY, _
                                       adSimulatedZ, aclsErrorReport, aclsSADAConstants, frmTheSharedProgressForm)
            ' The output grows by this block's count while earlier entries are kept. For example,
            ' if the first block yields 1 point and the next yields 4, the arrays grow to index 5
            ' and the new points fill entries 2..5.
            ReDim Preserve adNewX(ilNewSampleCount + alCurrentNumberOfSimulations)

            ReDim Preserve adNewY(ilNewSampleCount + alCurrentNumberOfSimulations)

            ReDim Preserve adNewZ(ilNewSampleCount + alCurrentNumberOfSimulations)
            'Now load what we just did
            For x = 1 To alCurrentNumberOfSimulations
                adNewX(ilNewSampleCount + x) = adSimulatedX(x)
                adNewY(ilNewSampleCount + x) = adSimulatedY(x)
                adNewZ(ilNewSampleCount + x) = adSimulatedZ(x)
            Next
            ' The running total is the write offset for the next block.
            ilNewSampleCount = ilNewSampleCount + alCurrentNumberOfSimulations

        Next
        abOk = True
        ' This removes the segment appended at entry, but only on this successful path.
        aclsErrorReport.ErrorLocation = VB.Left(aclsErrorReport.ErrorLocation, InStrRev(aclsErrorReport.ErrorLocation, "\") - 1)
        ' The recorded count is the number of included blocks, not the number of points, which can
        ' be larger when one block yields several (for example a core).
        aclsNewSampleParameters.NumberOfSuccessfulNewSamples = lNumberOfDataPoints
        MsgBox(lNumberOfDataPoints & " new samples (or cores) generated.")
        Exit Sub
' The handler keeps the error number and description in the report and clears abOk.
L0:
        'If there is an error, put the error information into the error object
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        abOk = False
    End Sub

    Public Sub DetectAMARSSIMElevatedArea(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef alChemicalID As Integer, ByRef alBackGroundChemicalId As Integer, ByRef asContaminantNames() As String, ByRef acolLayers As colLayer, ByRef asCurrentReportDirectory As String, ByRef asCurrentWorkingReportName As String, ByRef abOk As Boolean)
        Dim aclsSADAConstants As New clsSADAConstants
        Dim aclsErrorReport As clsErrorReport
        Dim alSurveyChemicalID() As Integer
        Dim adSurveyX() As Double
        Dim adSurveyY() As Double
        Dim adSurveyZ() As Double
        Dim adSurveyC() As Double
        Dim adBackgroundC() As Double
        Dim abSurveyHasBeenLoaded() As Boolean
        Dim abSurveyIncludePoint() As Boolean
        Dim asSurveySampleID() As String
        Dim lNumberOfSurveyDataPoints As Integer
        Dim lNumberOfBackgroundDataPoints As Integer
        Dim lNumberOfMARSSIMSamples As Integer
        Dim lLoadOption As Integer
        Dim adMarssimX() As Double
        Dim adMarssimY() As Double
        Dim adMarssimZ() As Double
        Dim adMARSSIMC() As Double
        Dim dSurveyDepthMin As Double
        Dim dSurveyDepthMax As Double
        Dim sMessage As String
        aclsErrorReport = New clsErrorReport
        ' This loads every survey value for the chosen chemical along with its coordinates; an
        ' empty result ends the check with abOk False.
        Call LoadJustTheData(aclsDataQueryTools, alChemicalID, alSurveyChemicalID, adSurveyX, adSurveyY, adSurveyZ, adSurveyC, _
                             abSurveyHasBeenLoaded, asSurveySampleID, lNumberOfSurveyDataPoints, _
                             True, lLoadOption, "", False, False)
        If lNumberOfSurveyDataPoints = 0 Then
            MsgBox("No survey data available.")
            abOk = False
            Exit Sub
        End If

        ' Each survey point is flagged as included or not according to the layers and any active
        ' polygons of this medium.
        Call DetermineDataInclusion(adSurveyX, adSurveyY, adSurveyZ, abSurveyIncludePoint, acolLayers, aclsDataQueryTools.MediaData.MediaId, aclsErrorReport, False)
        Call DetermineMinimumAndMaximumArrayValues(adSurveyZ, abSurveyIncludePoint, dSurveyDepthMin, dSurveyDepthMax)
        ' The prompt appears unless every included depth is exactly zero, that is, when the depths
        ' differ, or when they are all equal but nonzero. Answering No ends the check.
        If dSurveyDepthMin <> dSurveyDepthMax Or dSurveyDepthMin <> 0 Then
            sMessage = "Be aware that your data are not exactly 2d. This is permitted as long as they are all considered surface measurements as MARSSIM deals exclusively with the surface. Right now your smallest depth = " & dSurveyDepthMin & " while your largest depth = " & dSurveyDepthMax & ". Do you wish to continue?"
            If MsgBox(sMessage, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                abOk = False
                Exit Sub
            End If
        End If
        ' Only the included points are copied into the MARSSIM arrays, and lNumberOfMARSSIMSamples
        ' counts them.
        Call ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(adSurveyC, adSurveyX, adSurveyY, adSurveyZ, abSurveyIncludePoint, adMARSSIMC, adMarssimX, adMarssimY, adMarssimZ, True, lNumberOfMARSSIMSamples, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then
            MsgBox("Error (" & aclsErrorReport.ErrorDescription & ") in running the analysis. Exiting")
            abOk = False
            Exit Sub
        End If
        If lNumberOfMARSSIMSamples = 0 Then
            MsgBox("You don't have any survey data included or available in the bounds of your MARSSIM design. Check the location of your data points in relation to your survey design as well as the location of any polygons you may currently have on.")
            abOk = False
            Exit Sub
        End If

        ' StatisticalTest 2 needs a background chemical; an ID of 0 means none has been chosen.
        If aclsMARSSIMSampleDesign.StatisticalTest = 2 Then
            If alBackGroundChemicalId = 0 Then
                MsgBox("You must first choose the background dataset.")
                abOk = False
                Exit Sub
            End If
            ' The background load reuses the survey coordinate and ID arrays, overwriting them;
            ' only the concentrations in adBackgroundC are used after this.
            Call LoadJustTheData(aclsDataQueryTools, alBackGroundChemicalId, alSurveyChemicalID, adSurveyX, adSurveyY, adSurveyZ, adBackgroundC, _
                                 abSurveyHasBeenLoaded, asSurveySampleID, lNumberOfBackgroundDataPoints, _
                                 True, lLoadOption, "", False, False)
            If lNumberOfBackgroundDataPoints = 0 Then
                MsgBox("No background data available.")
                abOk = False
                Exit Sub
            End If
        End If
        ' Test 2 runs the WRS analysis on the survey and background concentrations, and test 1
        ' runs the Sign test on the survey concentrations alone. For any other value neither runs
        ' and abOk is left as it was.
        With New FSERAv5.MARSSIM
            If aclsMARSSIMSampleDesign.StatisticalTest = 2 Then

                ' The WRS call passes OriginalNumberOfSamples for both of its sample-count
                ' arguments, and its result comes back in abOk.
                Call .MARSSIMPerformAnalysisWRSTest(aclsDataQueryTools.SADAFile, aclsMARSSIMSampleDesign.StatisticalTest, _
                                                    aclsMARSSIMSampleDesign.Classification, adMARSSIMC, adBackgroundC, asContaminantNames(alChemicalID), asContaminantNames(alBackGroundChemicalId), _
                                                    aclsMARSSIMSampleDesign.DCGL, aclsMARSSIMSampleDesign.DCGLemc, aclsMARSSIMSampleDesign.LBGR, aclsMARSSIMSampleDesign.Sigma, _
                                                    aclsMARSSIMSampleDesign.alpha, aclsMARSSIMSampleDesign.beta, aclsMARSSIMSampleDesign.OriginalNumberOfSamples, _
                                                    aclsMARSSIMSampleDesign.OriginalNumberOfSamples, True, aclsMARSSIMSampleDesign.Name, asCurrentReportDirectory, asCurrentWorkingReportName, abOk)
            End If
            'MARSSIM design here will allow for the elevation of the background data
            If aclsMARSSIMSampleDesign.StatisticalTest = 1 Then
                Call .MARSSIMPerformAnalysisSignTest(aclsDataQueryTools.SADAFile, aclsMARSSIMSampleDesign.StatisticalTest, aclsMARSSIMSampleDesign.Classification, adMARSSIMC, asContaminantNames(alChemicalID), aclsMARSSIMSampleDesign.DCGL, aclsMARSSIMSampleDesign.DCGLemc, aclsMARSSIMSampleDesign.LBGR, aclsMARSSIMSampleDesign.Sigma, aclsMARSSIMSampleDesign.alpha, aclsMARSSIMSampleDesign.beta, aclsMARSSIMSampleDesign.OriginalNumberOfSamples, True, aclsMARSSIMSampleDesign.Name, asCurrentReportDirectory, asCurrentWorkingReportName, abOk)
            End If
        End With
        aclsSADAConstants = Nothing

    End Sub

    Public Sub DetermineNumberOfSamples(ByRef adbSADAFile As DAO.Database, ByRef abSADAFileHasHardData As Boolean, ByRef alMethodForDeterminingNumberOfSamples As Integer,
                                        ByRef alUserDefinedNumberOfSamples As Integer, ByRef aclsRiskParameters As clsRiskParameters, ByRef alChemicalID As Integer,
                                        ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef aclsMediaData As clsMediaData,
                                        ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alNumberOfContaminants As Integer, ByRef abContaminantIsIncluded() As Boolean,
                                        ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, ByRef asContaminantNames() As String,
                                        ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters,
                                        ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters, ByRef alNumberofNewSamples As Integer,
                                        ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport,
                                        ByRef asCurrentReportDirectory As String, ByRef asCurrentWorkingReportName As String, ByRef aclsResultDocumentation As clsResultDocumentation)
        Dim aclsSADAConstants As New clsSADAConstants
        Dim aclsSampleDesigns As clsSampleDesigns = aclsSADAConstants.SamplingDesigns
        Dim ablnUseDepthIncrementValue As Boolean
        Dim acolLayersForDecisionProcessing As colLayer
        Dim dAlpha As Double
        Dim dBeta As Double
        Dim dSigma As Double
        Dim dLBGR As Double
        Dim dingweiWorkingVariable As Double
        Dim alZZWTestSamples, alZZWAlternativeSamples, alZZWTotalSamples As Integer
        Dim strZZWText(8) As String
        Dim blHypothesis As Boolean ' = False for site clean, = True for site contaminated
        Dim aclsStatistics As FSERAv5.Statistics
        Dim dInitialGoal As Double
        'This is called if we do not already have samples and want to know how many samples we should use
        'V5, set number of samples to take from number of samples entered
        If alMethodForDeterminingNumberOfSamples = clsSampleDesigns.UserPicksNumberOfSamples Then
            alNumberofNewSamples = alUserDefinedNumberOfSamples
        End If

        ' All three test-based methods first retrieve the decision criteria. For the quantile test
        ' neither sample-size branch below runs, so the sample count stays as it was passed in.
        If alMethodForDeterminingNumberOfSamples = clsSampleDesigns.NumberOfSamplesBasedOnQuantileTest Or alMethodForDeterminingNumberOfSamples = clsSampleDesigns.NumberOfSamplesBasedOnSignTest Or alMethodForDeterminingNumberOfSamples = clsSampleDesigns.NumberOfSamplesBasedOnWilcoxonRankSum Then
            acolLayersForDecisionProcessing = New colLayer
            ' Depth-based decisions are switched off only while the criteria are retrieved, and
            ' the saved flag is put back right after, so the caller's setting survives the call.
            ablnUseDepthIncrementValue = aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate
            aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = False
            Call RetrieveDecisionCriteria(adbSADAFile, aclsRiskParameters, alChemicalID, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsMediaData, aclsRemedialDesign, alNumberOfContaminants, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, asContaminantNames, aclsAnalysisTypes, aclsEcologicalRiskParameters, aclsErrorReport, aclsMARSSIMClass, True, acolLayersForDecisionProcessing, aclsResultDocumentation)
            aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = ablnUseDepthIncrementValue
            ' Only a positive ErrorID stops here.
            If aclsErrorReport.ErrorID > 0 Then
                Exit Sub
            End If
            '104H
            'define the statistics
            aclsStatistics = New FSERAv5.Statistics
            ' 1-Sample Wilcoxon Rank Sum-Signed Rank Test
            If alMethodForDeterminingNumberOfSamples = clsSampleDesigns.NumberOfSamplesBasedOnWilcoxonRankSum Then
                dAlpha = aclsNewSampleDesignParameters.WilcoxonRankSumParameters.alpha
                dBeta = aclsNewSampleDesignParameters.WilcoxonRankSumParameters.beta
                dSigma = aclsNewSampleDesignParameters.WilcoxonRankSumParameters.StandardDeviation
                dLBGR = aclsNewSampleDesignParameters.WilcoxonRankSumParameters.LBGR
                Call aclsStatistics.ReturnWRSTestSampleSizeForm(adbSADAFile, dAlpha, dBeta, asContaminantNames(alChemicalID), aclsRemedialDesign.TheSingleDecisionGoal, aclsRemedialDesign.DecisionGoalDescription, dSigma, dLBGR, Not abSADAFileHasHardData, aclsAnalysisTypes.SelectedAnalysis, alZZWTotalSamples, alZZWTestSamples, alZZWAlternativeSamples, asCurrentReportDirectory, asCurrentWorkingReportName, blHypothesis)


                aclsStatistics = Nothing
                ' When blHypothesis is True, the nine message pieces are joined and only the
                ' test-area count becomes the new sample count. For example, total 24, test 12 and
                ' reference 12 produce "You need a total of 24 samples. You need 12 in your area
                ' of interest and 12 in your reference area...", and alNumberofNewSamples becomes
                ' 12.
                If blHypothesis Then
                    strZZWText(0) = "You need a total of "
                    strZZWText(1) = CStr(alZZWTotalSamples)
                    strZZWText(2) = " samples. You need "
                    strZZWText(3) = CStr(alZZWTestSamples)
                    strZZWText(4) = " in your area of interest and "
                    strZZWText(5) = CStr(alZZWAlternativeSamples)
                    strZZWText(6) = " in your reference area. SADA will now plot the "
                    strZZWText(7) = CStr(alZZWTestSamples)
                    strZZWText(8) = " samples in your area of interest."
                    MsgBox(Join(strZZWText, ""))
                    alNumberofNewSamples = alZZWTestSamples
                    ' The parameters are saved only after a True result, so values the form
                    ' changed are kept for the next run.
                    aclsNewSampleDesignParameters.WilcoxonRankSumParameters.alpha = dAlpha
                    aclsNewSampleDesignParameters.WilcoxonRankSumParameters.beta = dBeta
                    aclsNewSampleDesignParameters.WilcoxonRankSumParameters.StandardDeviation = dSigma
                    aclsNewSampleDesignParameters.WilcoxonRankSumParameters.LBGR = dLBGR

                Else
                    ' A False result sets ErrorID to -1 and returns without saving the parameters
                    ' or changing the sample count.
                    aclsErrorReport.ErrorID = -1
                    Exit Sub

                End If

            End If
            'Sign Test
            If alMethodForDeterminingNumberOfSamples = clsSampleDesigns.NumberOfSamplesBasedOnSignTest Then
                ' The Sign test follows the same pattern, except that the form writes the sample
                ' count straight into alNumberofNewSamples.
                dAlpha = aclsNewSampleDesignParameters.SignTestParameters.alpha
                dBeta = aclsNewSampleDesignParameters.SignTestParameters.beta
                dSigma = aclsNewSampleDesignParameters.SignTestParameters.StandardDeviation
                dLBGR = aclsNewSampleDesignParameters.SignTestParameters.LBGR
                '104H
                Call aclsStatistics.ReturnSignTestSampleSizeForm(adbSADAFile, dAlpha, dBeta, asContaminantNames(alChemicalID), aclsRemedialDesign.TheSingleDecisionGoal, aclsRemedialDesign.DecisionGoalDescription, dSigma, dLBGR, dingweiWorkingVariable, Not abSADAFileHasHardData, aclsAnalysisTypes.SelectedAnalysis, alNumberofNewSamples, asCurrentReportDirectory, asCurrentWorkingReportName, blHypothesis)

                aclsStatistics = Nothing
                If blHypothesis Then
                    ' Only five pieces are set here. The last four elements of the shared array
                    ' stay empty, because only one test branch runs per call, and Join treats them
                    ' as empty strings.
                    strZZWText(0) = "You need a total of "
                    strZZWText(1) = CStr(alNumberofNewSamples)
                    strZZWText(2) = " samples. SADA will now plot the "
                    strZZWText(3) = CStr(alNumberofNewSamples)
                    strZZWText(4) = " samples in your area of interest."
                    MsgBox(Join(strZZWText, ""))
                    aclsNewSampleDesignParameters.SignTestParameters.alpha = dAlpha
                    aclsNewSampleDesignParameters.SignTestParameters.beta = dBeta
                    aclsNewSampleDesignParameters.SignTestParameters.StandardDeviation = dSigma
                    aclsNewSampleDesignParameters.SignTestParameters.LBGR = dLBGR

                Else
                    ' A False result sets ErrorID to -1 and leaves the stored Sign test parameters
                    ' unchanged.
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If
            End If

        End If
        aclsSampleDesigns = Nothing
        aclsSADAConstants = Nothing

    End Sub
End Module
