' Estimates how well the chosen interpolation reproduces each included sample by leaving it out of
' the data and predicting it from the others. For each included sample, the contouring points are
' copied with the sample's location removed. A one-cell grid is then centred on the sample at its
' depth, and either the natural-neighbour point routine or the general contouring routine fills
' it. The signed difference between the estimate and the measured value goes into
' adNewSampleError, indexed like the sample arrays. Every array is read from index 1, and the
' result uses -1.0E+20 to mark samples with no estimate.
Option Strict Off
Option Explicit On
Imports stdole
Imports Microsoft.VisualBasic.Compatibility
Module modCrossValidation

    Public Sub CalculateCrossValidationValues(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolVariographySets As colVariographySets, ByRef abLogTransformed As Boolean, ByRef adDataValuesToUseInContouring() As Double, ByRef adXValuesToUseInContouring() As Double, ByRef adYValuesToUseInContouring() As Double, ByRef adZValuesToUseInContouring() As Double, ByRef adSampleDataToCrossValidate() As Double, ByRef adSampleXToCrossValidate() As Double, ByRef adSampleYToCrossValidate() As Double, ByRef adSampleZToCrossValidate() As Double, ByRef abSampleToCrossValidateIsIncluded() As Boolean, ByRef adNewSampleError() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef alChemicalId As Integer, ByRef afrmProgress As frmAdvancedProgress)

        Dim lNumberOfDataPointsForCrossValidation As Integer
        Dim lCounter2 As Integer
        Dim lCounter As Integer
        Dim lNumberOfContouredDataPoints As Integer
        Dim lSkipNext As Boolean
        Dim bIsDuplicating As Boolean
        Dim bUseInGridding() As Boolean
        Dim dUpperRightDistance2 As Double
        Dim clsLayer As clsLayer
        Dim clsGeospatialParametersForCrossValidation As clsGeospatialParameters
        Dim clsLocalSADAConstants As New clsSADAConstants
        Dim clsDataSpatialExtent As New clsDataSpatialExtent
        Dim dInterpolatedData() As Double
        Dim dRowLocations() As Double
        Dim dColumnLocations() As Double
        Dim dLayerBoundaryLevels() As Double
        Dim dDiscreteLayerDepths() As Double
        Dim dInterpolatedValues() As Double
        Dim dUpperRightDistance As Double
        Dim dSampleZToGrid(2) As Double
        Dim dXSampleLocationToGrid() As Double
        Dim dYSampleLocationToGrid() As Double
        Dim dZSampleLocationToGrid() As Double
        Dim dDataValuesToGrid() As Double
        Dim dBoundDistance As Double
        Dim dDistance As Double
        Dim lProgress As Integer
        Dim lNumberOfCrossValidationDataPoints As Integer
        Dim ErrorString As String
        Dim lCounter1 As Integer
        Dim frmProgressWindow As frmProgress

        ErrorString = aclsErrorReport.ErrorLocation
        ' The routine name is appended so failures inside the called modelling routines report
        ' this path; the caller's location saved in ErrorString is put back only after the loop
        ' finishes normally.
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation & "\" & "CalculateCrossValidationValues"

        ' One layer, flagged for use in gridding, matching the single layer built for the
        ' cross-validation parameters below.
        ReDim bUseInGridding(1)
        bUseInGridding(1) = True

        ' Arrays are 1-based with index 0 unused, so the upper bound is the sample count.
        lNumberOfCrossValidationDataPoints = UBound(adSampleDataToCrossValidate)


        lNumberOfDataPointsForCrossValidation = 0
        For lCounter1 = 1 To lNumberOfCrossValidationDataPoints
            ' Only included samples count toward the minimum of two needed below; excluded ones
            ' still get a slot in the result.
            If abSampleToCrossValidateIsIncluded(lCounter1) = True Then lNumberOfDataPointsForCrossValidation = lNumberOfDataPointsForCrossValidation + 1
        Next lCounter1

        lNumberOfContouredDataPoints = UBound(adDataValuesToUseInContouring)

        frmProgressWindow = New frmProgress
        frmProgressWindow.ShowTheForm(True, "Evaluating 0 of " & CStr(lNumberOfCrossValidationDataPoints) & " data points.", 0, lNumberOfCrossValidationDataPoints, "Preparing To Interpolate", 0, 1, "Please wait", 0, 0, "")

        ' Sized before the count check, so when too few samples are included the caller gets an
        ' array of zeros rather than sentinels.
        ReDim adNewSampleError(lNumberOfCrossValidationDataPoints)
        If lNumberOfDataPointsForCrossValidation > 1 Then
            clsGeospatialParametersForCrossValidation = New clsGeospatialParameters
            ' Search settings are copied from the main parameters, but the grid is reduced to one
            ' column and one row so each run yields a single estimate.
            With clsGeospatialParametersForCrossValidation
                .InverseDistancePower = aclsGeospatialParameters.InverseDistancePower
                .MajorAxisHorizontalSearchAngle = aclsGeospatialParameters.MajorAxisHorizontalSearchAngle
                .MajorAxisVerticalSearchAngle = aclsGeospatialParameters.MajorAxisVerticalSearchAngle
                .MaximumData = aclsGeospatialParameters.MaximumData
                .MinimumData = aclsGeospatialParameters.MinimumData
                .Octant = aclsGeospatialParameters.Octant
                .RotationAngleAboutMajorAxis = aclsGeospatialParameters.RotationAngleAboutMajorAxis
                .SearchRadiusAlongMajorAxis = aclsGeospatialParameters.SearchRadiusAlongMajorAxis
                .SearchRadiusAlongMinorAxis = aclsGeospatialParameters.SearchRadiusAlongMinorAxis
                .VerticalSearchRadius = aclsGeospatialParameters.VerticalSearchRadius
                .GridDefinition.NumberOfX = 1
                .GridDefinition.NumberOfY = 1
                .ChosenInterpolationScheme = aclsGeospatialParameters.ChosenInterpolationScheme
                .ChosenSimulationScheme = aclsGeospatialParameters.ChosenSimulationScheme

                ' A fresh single layer, interpolated and ordered first; its Z range is reset per
                ' sample below.
                .Layers = New colLayer
                clsLayer = New clsLayer
                clsLayer.Interpolate = True
                clsLayer.LayerInterpolationOption = 1
                clsLayer.ZOrder = 1
                .Layers.AddExistingLayer(clsLayer)
            End With

            ' Each sample resizes these to the points it keeps: N-1 when the sample's X, Y and Z
            ' occur among the contouring points, N otherwise.
            ReDim dXSampleLocationToGrid(lNumberOfContouredDataPoints - 1)
            ReDim dYSampleLocationToGrid(lNumberOfContouredDataPoints - 1)
            ReDim dZSampleLocationToGrid(lNumberOfContouredDataPoints - 1)
            ReDim dDataValuesToGrid(lNumberOfContouredDataPoints - 1)
            ReDim dInterpolatedValues(1)

            ReDim dInterpolatedData(1)
            dInterpolatedData(1) = -1
            For lCounter1 = 1 To lNumberOfCrossValidationDataPoints
                ' Starts every sample at the no-estimate sentinel, so excluded samples and samples
                ' the interpolator cannot reach keep it.
                adNewSampleError(lCounter1) = -1.0E+20
                frmProgressWindow.ShowTheForm(True, "Evaluating " & CStr(lCounter1) & " of " & CStr(lNumberOfCrossValidationDataPoints) & " data points.", 0, lNumberOfCrossValidationDataPoints, "Preparing To Interpolate", 0, 1, "Please wait", 0, 0, "")

                If abSampleToCrossValidateIsIncluded(lCounter1) Then
                    lCounter = 0
                    bIsDuplicating = False
                    ' Sized for the full set, then trimmed with ReDim Preserve once the kept count
                    ' is known.
                    ReDim dXSampleLocationToGrid(lNumberOfContouredDataPoints)
                    ReDim dYSampleLocationToGrid(lNumberOfContouredDataPoints)
                    ReDim dZSampleLocationToGrid(lNumberOfContouredDataPoints)
                    ReDim dDataValuesToGrid(lNumberOfContouredDataPoints)
                    For lCounter2 = 1 To lNumberOfContouredDataPoints
                        ' After the first exact match, every later point is copied, including
                        ' further points at the same location. For contour points A, B, A2 where A
                        ' and A2 share the sample's coordinates, only A is left out and B and A2
                        ' are kept.
                        If bIsDuplicating = True Then
                            lCounter = lCounter + 1
                            dXSampleLocationToGrid(lCounter) = adXValuesToUseInContouring(lCounter2)
                            dYSampleLocationToGrid(lCounter) = adYValuesToUseInContouring(lCounter2)
                            dZSampleLocationToGrid(lCounter) = adZValuesToUseInContouring(lCounter2)
                            dDataValuesToGrid(lCounter) = adDataValuesToUseInContouring(lCounter2)
                        Else
                            ' Exact floating-point equality on all three coordinates, so a
                            ' location that differs by any rounding is not treated as the sample
                            ' and stays in the data.
                            If adXValuesToUseInContouring(lCounter2) = adSampleXToCrossValidate(lCounter1) And adYValuesToUseInContouring(lCounter2) = adSampleYToCrossValidate(lCounter1) And adZValuesToUseInContouring(lCounter2) = adSampleZToCrossValidate(lCounter1) Then
                                bIsDuplicating = True
                            Else
                                lCounter = lCounter + 1
                                dXSampleLocationToGrid(lCounter) = adXValuesToUseInContouring(lCounter2)
                                dYSampleLocationToGrid(lCounter) = adYValuesToUseInContouring(lCounter2)
                                dZSampleLocationToGrid(lCounter) = adZValuesToUseInContouring(lCounter2)
                                dDataValuesToGrid(lCounter) = adDataValuesToUseInContouring(lCounter2)
                            End If
                        End If
                    Next lCounter2
                    ' If no point matched, lCounter equals the contour count and nothing is
                    ' dropped.
                    ReDim Preserve dXSampleLocationToGrid(lCounter)
                    ReDim Preserve dYSampleLocationToGrid(lCounter)
                    ReDim Preserve dZSampleLocationToGrid(lCounter)
                    ReDim Preserve dDataValuesToGrid(lCounter)

                    ' The half-width of the cross-validation grid is built from the sample's
                    ' distances to the main grid's X begin, X end, Y end and Y begin, combined
                    ' pairwise through Max.
                    dBoundDistance = Math.Abs(adSampleXToCrossValidate(lCounter1) - aclsGeospatialParameters.GridDefinition.Xbegin)
                    dDistance = Math.Abs(adSampleXToCrossValidate(lCounter1) - aclsGeospatialParameters.GridDefinition.XEnd)
                    dBoundDistance = Max(dBoundDistance, dDistance)
                    dDistance = Math.Abs(adSampleYToCrossValidate(lCounter1) - aclsGeospatialParameters.GridDefinition.YEnd)
                    dBoundDistance = Max(dBoundDistance, dDistance)
                    dDistance = Math.Abs(adSampleYToCrossValidate(lCounter1) - aclsGeospatialParameters.GridDefinition.Ybegin)
                    dBoundDistance = Max(dBoundDistance, dDistance)

                    ' Centres a square grid on the sample. With the sample at X = 30 and
                    ' dBoundDistance = 70, Xbegin becomes -40 and XSize becomes 140, so the single
                    ' cell straddles the sample.
                    clsGeospatialParametersForCrossValidation.GridDefinition.Xbegin = adSampleXToCrossValidate(lCounter1) - dBoundDistance
                    clsGeospatialParametersForCrossValidation.GridDefinition.XSize = dBoundDistance * 2
                    clsGeospatialParametersForCrossValidation.GridDefinition.Ybegin = adSampleYToCrossValidate(lCounter1) - dBoundDistance
                    clsGeospatialParametersForCrossValidation.GridDefinition.YSize = dBoundDistance * 2

                    ' A zero-thickness layer at the sample's own Z pins the estimate to the sample
                    ' depth.
                    clsGeospatialParametersForCrossValidation.Layers.Item(1).ZMinimum = adSampleZToCrossValidate(lCounter1)
                    clsGeospatialParametersForCrossValidation.Layers.Item(1).ZMaximum = adSampleZToCrossValidate(lCounter1)

                    ' Natural neighbour is given the exact point through column and row lists plus
                    ' a spatial extent taken from the centred grid, instead of going through the
                    ' contouring routine.
                    If aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.NaturalNeighbor Then
                        ReDim dColumnLocations(1)
                        ReDim dRowLocations(1)
                        ReDim dInterpolatedData(1)
                        dColumnLocations(1) = adSampleXToCrossValidate(lCounter1)
                        dRowLocations(1) = adSampleYToCrossValidate(lCounter1)

                        clsDataSpatialExtent.EastingMinimum = clsGeospatialParametersForCrossValidation.GridDefinition.Xbegin
                        clsDataSpatialExtent.EastingMaximum = clsGeospatialParametersForCrossValidation.GridDefinition.XEnd
                        clsDataSpatialExtent.NorthingMinimum = clsGeospatialParametersForCrossValidation.GridDefinition.Ybegin
                        clsDataSpatialExtent.NorthingMaximum = clsGeospatialParametersForCrossValidation.GridDefinition.YEnd

                        ' Calculate samples for the layer model
                        modGeneralModeling.CalculateNaturalNeighborValueAtASpecificSetOfPoints(dDataValuesToGrid, dXSampleLocationToGrid, dYSampleLocationToGrid, dZSampleLocationToGrid, True, clsDataSpatialExtent, dColumnLocations, dRowLocations, dInterpolatedData, lSkipNext, aclsErrorReport, clsLocalSADAConstants)
                        ' On a modelling error the progress window is closed and the routine
                        ' returns at once, leaving the remaining samples at whatever values they
                        ' already hold.
                        If aclsErrorReport.ErrorID <> 0 Then
                            If Not frmProgressWindow Is Nothing Then frmProgressWindow.UnloadTheForm()
                            Exit Sub
                        End If
                        ' The interpolator's no-estimate sentinel is carried through unchanged
                        ' rather than subtracted from.
                        If dInterpolatedData(1) = -1.0E+20 Then
                            adNewSampleError(lCounter1) = -1.0E+20
                        Else
                            ' Estimate minus measurement: an estimate of 12 against a measured 10
                            ' gives +2, so positive errors mean over-prediction.
                            adNewSampleError(lCounter1) = dInterpolatedData(1) - adSampleDataToCrossValidate(lCounter1)
                        End If
                    Else


                        ' Other interpolation and simulation schemes go through the general
                        ' contouring routine on the one-cell grid. The single estimate is read
                        ' back from dInterpolatedValues(1).
                        modGeneralModeling.ProduceRawContourMap(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, clsGeospatialParametersForCrossValidation, dDataValuesToGrid, dXSampleLocationToGrid, dYSampleLocationToGrid, dZSampleLocationToGrid, acolVariographySets, abLogTransformed, False, aclsGeospatialParameters.GSLIBEstimationOption, aclsGeospatialParameters.GSLIBEstimationParameter, True, dInterpolatedValues, dSampleZToGrid, False, 0, 0, dLayerBoundaryLevels, dDiscreteLayerDepths, bUseInGridding, False, aclsErrorReport, alChemicalId, afrmProgress, False, Nothing, 0)
                        If aclsErrorReport.ErrorID <> 0 Then
                            If Not frmProgressWindow Is Nothing Then frmProgressWindow.UnloadTheForm()
                            Exit Sub
                        End If
                        ' Same sentinel handling and sign convention as the natural-neighbour
                        ' branch.
                        If dInterpolatedValues(1) = -1.0E+20 Then
                            adNewSampleError(lCounter1) = -1.0E+20
                        Else
                            adNewSampleError(lCounter1) = dInterpolatedValues(1) - adSampleDataToCrossValidate(lCounter1)
                        End If

                    End If

                End If
            Next lCounter1
            frmProgressWindow.UnloadTheForm()
            frmProgressWindow = Nothing


            ' Return the error handling to the calling routine's style
            aclsErrorReport.ErrorLocation = ErrorString

        Else

            ' Reports the failure through the shared error report instead of raising;
            ' adNewSampleError stays all zeros.
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Must have more than one included data point to perform cross validation."
            If Not frmProgressWindow Is Nothing Then frmProgressWindow.UnloadTheForm()

        End If

        clsLocalSADAConstants = Nothing

    End Sub

End Module
