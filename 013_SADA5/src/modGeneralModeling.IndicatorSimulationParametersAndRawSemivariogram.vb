' Holds two separate routines used by indicator variography. One writes a text parameter file for
' an indicator simulation run, and the other accumulates raw semivariogram sums for one search
' direction. WriteIndicatorSimulationParametersToFile reads grid, search, tail and per-cutoff
' variogram settings from the geospatial parameters and variography set. It writes them one record
' per line into sisimmodified.par in the SADA directory, so line order is the file format.
' RawSemivariogramCalculation walks a block of primary/secondary data pairs, keeps those that fall
' in a lag bin and within the direction's angle tolerances and bandwidths, and adds their counts,
' distances and squared differences to the direction's Raw arrays. Both routines record failures
' in a clsErrorReport instead of raising them.
Partial Module modGeneralModeling

#Region "Indicator Variography Exploratory Tool"

    ''' <summary>
    ''' Each call replaces the previous parameter file's content. It uses the fixed file number 1,
    ''' which must not already be open when this is called. The node start and node count let one
    ''' simulation be split over several calls; the simulation number only names the output file.
    ''' </summary>
    Public Sub WriteIndicatorSimulationParametersToFile(ByRef abThreeDimensional As Boolean, _
                                                        ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                                                        ByRef aclsVariographySet As clsVariographySet, _
                                                        ByRef adCDF() As Double, _
                                                        ByRef adMinimumConditioningValue As Double, _
                                                        ByRef adMaximumConditioningValue As Double, _
                                                        ByVal alNodeToStartWith As Integer, _
                                                        ByRef alNumberOfNodesToComplete As Integer, _
                                                        ByVal alSimulationNumber As Integer, _
                                                        ByRef aclsErrorReport As clsErrorReport)

        Dim llCutoffNumber As Integer
        Dim lclsSADAConstants As New clsSADAConstants

        On Error GoTo Label_0

        Dim lclsVariographyCutoff As clsVariographyCutoff
        Dim ldMinimumConditioningValue, ldMaximumConditioningValue As Double
        Dim lsCurrentErrorLocation As String
        Dim llNumberOfStructures As Integer

        ' Appends this routine's name to the error location so a failure is reported with its
        ' path; the caller's location is put back only on the successful path at the end.
        lsCurrentErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsCurrentErrorLocation & "\WriteIndicatorSimulationParametersToFile"

        ' Option 0 takes the conditioning limit from the caller's argument, and any other option
        ' uses the value stored in the parameters. The limits chosen here are also reused as tail
        ' parameters below.
        If aclsGeospatialParameters.MinimumDataSimulationOption = 0 Then
            ldMinimumConditioningValue = adMinimumConditioningValue
        Else
            ldMinimumConditioningValue = aclsGeospatialParameters.MinimumDataSimulationValue
        End If

        If aclsGeospatialParameters.MaximumDataSimulationOption = 0 Then
            ldMaximumConditioningValue = adMaximumConditioningValue
        Else
            ldMaximumConditioningValue = aclsGeospatialParameters.MaximumDataSimulationValue
        End If

        ' Output mode truncates any existing file of this name.
        FileOpen(1, SADADirectoryLocation() & "\sisimmodified.par", OpenMode.Output)

        With aclsGeospatialParameters
            ' Everything below is written positionally, one PrintLine per record, so inserting,
            ' removing or reordering a line shifts every following value in the file. The fixed
            ' numbers are written as they stand.
            PrintLine(1, "temp.dat")
            ' Starting node and number of nodes to complete, so a run can cover only part of the
            ' grid.
            PrintLine(1, alNodeToStartWith)
            PrintLine(1, alNumberOfNodesToComplete)
            PrintLine(1, 1, 2, 3, 4)
            PrintLine(1, -1.0E+20, 1.0E+20)
            PrintLine(1, ldMinimumConditioningValue, ldMaximumConditioningValue)

            ' Tail and middle options are held zero-based and written one-based. For the lower
            ' tail, option 1 writes its own parameter and any other option writes the minimum
            ' conditioning value; option 0 with a minimum of 2.5 gives the record 1, 2.5.
            If .LowerTailSimulationOption = 1 Then
                PrintLine(1, _
                            .LowerTailSimulationOption + 1, _
                            .LowerTailSimulationParameter)
            Else
                PrintLine(1, _
                            .LowerTailSimulationOption + 1, _
                            ldMinimumConditioningValue)
            End If

            ' Middle option 1 writes its parameter; any other option writes 0 as the parameter.
            If .MiddleSimulationOption = 1 Then
                PrintLine(1, _
                            .MiddleSimulationOption + 1, _
                            .MiddleSimulationParameter)
            Else
                PrintLine(1, _
                            .MiddleSimulationOption + 1, _
                            0)
            End If

            ' Upper tail options 1 and 3 carry their own parameter; all other options fall back to
            ' the maximum conditioning value.
            If .UpperTailSimulationOption = 1 _
                        Or .UpperTailSimulationOption = 3 Then
                PrintLine(1, _
                            .UpperTailSimulationOption + 1, _
                            .UpperTailSimulationParameter)
            Else
                PrintLine(1, _
                            .UpperTailSimulationOption + 1, _
                            ldMaximumConditioningValue)
            End If


            PrintLine(1, "temp.dat")
            PrintLine(1, 4, 0)
            PrintLine(1, "direct.ik")
            ' The output name carries the simulation number, so simulation 3 writes
            ' TemporarySimulation3.out and separate runs do not share an output file.
            PrintLine(1, "TemporarySimulation" & CStr(alSimulationNumber) & ".out")
            PrintLine(1, 3)
            PrintLine(1, "sisimmodified.dbg")
            PrintLine(1, 0)
            PrintLine(1, 69069)

            ' Each grid axis is written as cell count, centre of the first cell and cell size;
            ' with Xbegin 100 and XSize 10 the first centre is 105.
            PrintLine(1, .GridDefinition.NumberOfX, _
                        .GridDefinition.Xbegin + .GridDefinition.XSize / 2, _
                        .GridDefinition.XSize)
            PrintLine(1, .GridDefinition.NumberOfY, _
                        .GridDefinition.Ybegin + .GridDefinition.YSize / 2, _
                        .GridDefinition.YSize)

            ' Only layer "1" is consulted. A zero thickness writes a single layer of thickness
            ' 0.0001 in place of the layer count, so the vertical cell size is never written as
            ' zero.
            If .Layers.Item(CStr(1)).ZThickness <> 0 Then
                PrintLine(1, .Layers.NumberOfLayers, _
                            .Layers.Item(CStr(1)).VerticalInterpolationPoint, _
                            .Layers.Item(CStr(1)).ZThickness)
            Else
                PrintLine(1, 1, _
                            .Layers.Item(CStr(1)).VerticalInterpolationPoint, _
                            0.0001)
            End If

            PrintLine(1, 1) 'Simulation Type - single
            PrintLine(1, .Octant)
            PrintLine(1, .SearchRadiusAlongMajorAxis)
            PrintLine(1, .MajorAxisHorizontalSearchAngle, _
                        .MajorAxisVerticalSearchAngle, _
                        .RotationAngleAboutMajorAxis, _
                        .HorizontalSearchAnisotropy, _
                        .VerticalSearchAnisotropy)
            PrintLine(1, .MinimumData, .MaximumData) 'minimum and maximum data
            PrintLine(1, .NumberOfSimulatedNodesToUse)
            PrintLine(1, 0, 0)

            PrintLine(1, 1)  ' Trend Object - no trend
            ' Number of cutoffs, followed by one block of lines per cutoff.
            PrintLine(1, aclsVariographySet.IndicatorTransformCount)

            ' Cutoffs are read 1-based from the variography set, and adCDF is indexed the same
            ' way, so adCDF must reach index IndicatorTransformCount.
            For llCutoffNumber = 1 To aclsVariographySet.IndicatorTransformCount
                lclsVariographyCutoff = aclsVariographySet(llCutoffNumber)
                With lclsVariographyCutoff
                    ' A StructureID of -999 marks an absent structure, so each cutoff has zero,
                    ' one or two structures. The count written in the header must match the number
                    ' of structure blocks that follow it.
                    llNumberOfStructures = 0

                    If .CorrelationFirst.StructureID <> -999 Then
                        llNumberOfStructures += 1
                    End If

                    If .CorrelationSecond.StructureID <> -999 Then
                        llNumberOfStructures += 1
                    End If

                    ' Header record for the cutoff: cutoff value, its CDF value, structure count
                    ' and nugget, joined by single spaces into one string.
                    PrintLine(1, CStr(aclsVariographySet(llCutoffNumber).Cutoff & " " & _
                                    adCDF(llCutoffNumber) & " " & _
                                   llNumberOfStructures & " " & _
                                    .Nugget))

                    ' Each present structure takes two lines: type, major range and contribution,
                    ' then the angles and anisotropies.
                    If .CorrelationFirst.StructureID <> -999 Then
                        PrintLine(1, _
                                    .CorrelationFirst.StructureID, _
                                    .CorrelationFirst.MajorRange, _
                                    .CorrelationFirst.Contribution)

                        If abThreeDimensional Then
                            PrintLine(1, _
                                .CorrelationFirst.HorizontalAngle, _
                                .CorrelationFirst.VerticalAngle, _
                                .CorrelationFirst.RotationAboutMajorAxis, _
                                .CorrelationFirst.Anisotropy, _
                                .CorrelationFirst.ZAnisotropy)
                        End If

                        ' In 2D the vertical angle and rotation are written as 0 and the vertical
                        ' anisotropy as 1, so the angle line has five values in both cases.
                        If Not abThreeDimensional Then
                            PrintLine(1, .CorrelationFirst.HorizontalAngle, _
                                        0, _
                                        0, _
                                        .CorrelationFirst.Anisotropy, _
                                        1)
                        End If
                    End If

                    ' Same two-line layout for the second structure.
                    If .CorrelationSecond.StructureID <> -999 Then
                        PrintLine(1, _
                                    .CorrelationSecond.StructureID, _
                                    .CorrelationSecond.MajorRange, _
                                    .CorrelationSecond.Contribution)

                        If abThreeDimensional Then
                            PrintLine(1, _
                                .CorrelationSecond.HorizontalAngle, _
                                .CorrelationSecond.VerticalAngle, _
                                .CorrelationSecond.RotationAboutMajorAxis, _
                                .CorrelationSecond.Anisotropy, _
                                .CorrelationSecond.ZAnisotropy)
                        End If

                        If Not abThreeDimensional Then
                            PrintLine(1, .CorrelationSecond.HorizontalAngle, _
                                        0, _
                                        0, _
                                        .CorrelationSecond.Anisotropy, _
                                        1)
                        End If
                    End If
                End With
            Next
        End With

        FileClose(1)

        aclsErrorReport.ErrorLocation = lsCurrentErrorLocation

        lclsSADAConstants = Nothing

        Exit Sub

' On any error the file is closed so file number 1 is released; the error is recorded in the
' report but not displayed here.
Label_0:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        FileClose(1)
        lclsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Adds pair counts, summed separation distances and summed value products per lag bin for the
    ''' direction in aclsVariographyDirection, on top of whatever the Raw arrays already hold;
    ''' nothing is averaged here. The loop bounds select a block of primary and secondary indices,
    ''' so the work can be split into pieces whose sums add up. The Raw arrays must accept indices 1
    ''' through LagNumber + 2.
    ''' </summary>
    Public Sub RawSemivariogramCalculation( _
            ByRef aclsVariographyDirection As clsVariographyDirection, _
            ByRef adPrimaryVariableEasting() As Double, _
            ByRef adPrimaryVariableNorthing() As Double, _
            ByRef adPrimaryVariableDepth() As Double, _
            ByRef adPrimaryVariableValue() As Double, _
            ByRef adSecondaryVariableEasting() As Double, _
            ByRef adSecondaryVariableNorthing() As Double, _
            ByRef adSecondaryVariableDepth() As Double, _
            ByRef adSecondaryVariableValue() As Double, _
            ByRef abCrossSemivariogram As Boolean, _
            ByRef aclsErrorReport As clsErrorReport, _
            ByRef alPrimaryDataLoopStart As Integer, _
            ByRef alPrimaryDataLoopEnd As Integer, _
            ByRef alSecondaryDataLoopStart As Integer, _
            ByRef alSecondaryDataLoopEnd As Integer, _
            ByRef alNumberOfPrimary_SecondaryDataProcessed As Long _
            )

        Dim lVAngle As Double
        Dim lHAngle As Double
        Dim lVPAngle As Double
        Dim lCosHAngle As Double
        Dim lSinHAngle As Double
        Dim lCosHTolerance As Double
        Dim lValueOnBiVariateLine As Boolean
        Dim lFirstDimensionCircular As Boolean
        Dim lDistanceToFirstPoint As Double
        Dim lDistanceBetweenCurrentPointAndPrimaryPoint As Double
        Dim lSqAngle As Double
        Dim lHPDist As Double
        Dim lVPDist As Double
        Dim lSinVPAngle As Double
        Dim lCosVPAngle As Double
        Dim lCosVPTolerance As Double
        Dim lHorizontalCosine As Double
        Dim lVerticalCosine As Double
        Dim lSignedDistBetweenCurrentPointAndBiVariatePoint As Double
        Dim lSignedDistBetweenCurrentPointAndZPoint As Double

        Dim lLagNumber As Integer
        Dim lInBound1, lInBound2 As Integer
        Dim llDataLoopCount As Integer
        Dim llDataLoopCount2 As Integer
        Dim lclsSADAConstants As New clsSADAConstants

        Dim lForwardDataValue As Double
        Dim lReverseDataValue As Double
        Dim lForwardDataValue2 As Double
        Dim lReverseDataValue2 As Double

        Dim ldTolerance As Double

        Dim lclsErrorReport As New clsErrorReport

        ' Distances at or below this count as zero separation; the same value also trims the
        ' maximum lag slightly.
        ldTolerance = 0.000001

        On Error GoTo Label_0

        With lclsErrorReport
            .PrepareMeAsLocalErrorReport(aclsErrorReport, "SemivariogramCalculation2")
        End With

        ' The direction becomes a unit vector from 90 minus the given angle. An angle of 0 gives
        ' cosine 0 and sine 1, pointing along northing, and an angle of 90 points along easting.
        lVAngle = 90 - aclsVariographyDirection.HorizontalAngle
        lHAngle = lVAngle * Math.PI / 180
        lCosHAngle = Math.Cos(lHAngle)
        lSinHAngle = Math.Sin(lHAngle)

        ' Tolerances are kept as cosines: a pair passes when the absolute cosine of its angle to
        ' the direction is at least this value. A tolerance of 22.5 gives about 0.924.
        lCosHTolerance = Math.Cos(aclsVariographyDirection.HorizontalAngleTolerance * Math.PI / 180)

        ' The vertical angle is handled the same way; a ZAngle of 0 gives sine 1 and cosine 0, so
        ' the direction lies in the horizontal plane.
        lVPAngle = (90 - aclsVariographyDirection.ZAngle) * Math.PI / 180
        lCosVPAngle = Math.Cos(lVPAngle)
        lSinVPAngle = Math.Sin(lVPAngle)

        lCosVPTolerance = Math.Cos(aclsVariographyDirection.ZAngleTolerance * Math.PI / 180)

        With aclsVariographyDirection
            'pre-calculate the maxlag variable to speed up the loop below
            lSqAngle = Math.Abs((.LagNumber + 0.5 - ldTolerance) * .LagLength)

            lInBound1 = adPrimaryVariableValue.GetUpperBound(0)
            lInBound2 = adSecondaryVariableValue.GetUpperBound(0)

            ' Counts every primary/secondary combination visited for a non-missing primary,
            ' including those whose secondary value is missing; reset to 0 on each call.
            alNumberOfPrimary_SecondaryDataProcessed = 0

            'primary data loop
            For llDataLoopCount = alPrimaryDataLoopStart To alPrimaryDataLoopEnd
                ' A pair is skipped entirely when either its primary or its secondary value is
                ' missing.
                If adPrimaryVariableValue(llDataLoopCount) <> lclsSADAConstants.MissingParameterValue Then
                    'secondary data loop
                    For llDataLoopCount2 = alSecondaryDataLoopStart To alSecondaryDataLoopEnd
                        alNumberOfPrimary_SecondaryDataProcessed += 1

                        If adSecondaryVariableValue(llDataLoopCount2) <> lclsSADAConstants.MissingParameterValue Then
                            lHPDist = adSecondaryVariableEasting(llDataLoopCount2) - adPrimaryVariableEasting(llDataLoopCount)
                            lVPDist = adSecondaryVariableNorthing(llDataLoopCount2) - adPrimaryVariableNorthing(llDataLoopCount)
                            lSignedDistBetweenCurrentPointAndZPoint = adSecondaryVariableDepth(llDataLoopCount2) - adPrimaryVariableDepth(llDataLoopCount)
                            ' Full 3D separation; the horizontal and vertical filters below work
                            ' on its components.
                            lDistanceBetweenCurrentPointAndPrimaryPoint = ((lHPDist ^ 2) + (lVPDist ^ 2) + (lSignedDistBetweenCurrentPointAndZPoint ^ 2)) ^ 0.5

                            'if distance is less than maximum lag
                            If lDistanceBetweenCurrentPointAndPrimaryPoint <= lSqAngle Then
                                ' Bin 1 holds coincident points. Other distances go to bin
                                ' Int(d/LagLength + 0.5) + 2, the nearest lag multiple plus 2.
                                ' With LagLength 10 and d 23 the bin is 4, accepted only if |23 -
                                ' 20| is within LagTolerance. Bins above LagNumber + 2 are
                                ' rejected.
                                If lDistanceBetweenCurrentPointAndPrimaryPoint <= ldTolerance Then
                                    lLagNumber = 1
                                    lValueOnBiVariateLine = True
                                Else
                                    lLagNumber = Int(lDistanceBetweenCurrentPointAndPrimaryPoint / .LagLength + 0.5) + 2
                                    lValueOnBiVariateLine = Not (lLagNumber > .LagNumber + 2 Or System.Math.Abs(lDistanceBetweenCurrentPointAndPrimaryPoint - .LagLength * (lLagNumber - 2)) > .LagTolerance)
                                End If

                                If lValueOnBiVariateLine Then
                                    'calculate the horizontal angle between the points
                                    lDistanceToFirstPoint = ((lHPDist ^ 2) + (lVPDist ^ 2)) ^ 0.5

                                    ' A purely vertical pair has no horizontal direction, so the
                                    ' cosine is set to 1 and the horizontal angle test passes.
                                    If lDistanceToFirstPoint < ldTolerance Then
                                        lHorizontalCosine = CDbl(1)
                                    Else
                                        lHorizontalCosine = ((lHPDist * lCosHAngle) + (lVPDist * lSinHAngle)) / lDistanceToFirstPoint
                                    End If

                                    ' The absolute value accepts pairs on either side of the
                                    ' direction.
                                    If Math.Abs(lHorizontalCosine) >= lCosHTolerance Then
                                        ' Perpendicular horizontal offset from the direction line,
                                        ' which must stay within HorizontalBandwidth.
                                        lSignedDistBetweenCurrentPointAndBiVariatePoint = (lCosHAngle * lVPDist) - (lSinHAngle * lHPDist)

                                        If Math.Abs(lSignedDistBetweenCurrentPointAndBiVariatePoint) <= .HorizontalBandwidth Then
                                            ' Making the horizontal distance negative for pairs
                                            ' pointing against the direction lets the vertical
                                            ' test below measure along the same sense as the
                                            ' direction.
                                            If lHorizontalCosine < 0 Then lDistanceToFirstPoint = -lDistanceToFirstPoint

                                            'calculate the vertical angle between the points
                                            If lLagNumber = 1 Then
                                                lVerticalCosine = 0
                                                lValueOnBiVariateLine = True
                                            Else
                                                lVerticalCosine = ((lDistanceToFirstPoint * lSinVPAngle) + (lSignedDistBetweenCurrentPointAndZPoint * lCosVPAngle)) / lDistanceBetweenCurrentPointAndPrimaryPoint
                                                lValueOnBiVariateLine = System.Math.Abs(lVerticalCosine) >= lCosVPTolerance
                                            End If

                                            If lValueOnBiVariateLine Then
                                                ' Offset from the direction within the vertical
                                                ' plane, which must stay within ZBandwidth.
                                                lSignedDistBetweenCurrentPointAndBiVariatePoint = (lSinVPAngle * lSignedDistBetweenCurrentPointAndZPoint) - (lCosVPAngle * lDistanceToFirstPoint)

                                                If Math.Abs(lSignedDistBetweenCurrentPointAndBiVariatePoint) <= .ZBandwidth Then
                                                    'first dimension is a circular distance
                                                    lFirstDimensionCircular = .HorizontalAngleTolerance >= 90

                                                    ' Pairs pointing along the direction take the
                                                    ' primary value as forward; other pairs swap the
                                                    ' roles. The second forward/reverse values hold the
                                                    ' opposite ordering.
                                                    If lHorizontalCosine >= 0 And lVerticalCosine >= 0 Then
                                                        lForwardDataValue = adPrimaryVariableValue(llDataLoopCount)
                                                        lReverseDataValue = adSecondaryVariableValue(llDataLoopCount2)
                                                        If lFirstDimensionCircular Or abCrossSemivariogram Then
                                                            lReverseDataValue2 = adPrimaryVariableValue(llDataLoopCount)
                                                            lForwardDataValue2 = adSecondaryVariableValue(llDataLoopCount2)
                                                        End If
                                                    Else
                                                        lForwardDataValue = adSecondaryVariableValue(llDataLoopCount2)
                                                        lReverseDataValue = adPrimaryVariableValue(llDataLoopCount)
                                                        If lFirstDimensionCircular Or abCrossSemivariogram Then
                                                            lReverseDataValue2 = adSecondaryVariableValue(llDataLoopCount2)
                                                            lForwardDataValue2 = adPrimaryVariableValue(llDataLoopCount)
                                                        End If
                                                    End If

                                                    ' With the assignments above, this product equals
                                                    ' the squared difference of the two values in either
                                                    ' branch; primary 2 and secondary 5 give (5 - 2)*(5
                                                    ' - 2) = 9. Each pair is counted once here, even
                                                    ' when the direction is circular.
                                                    If abCrossSemivariogram Then
                                                        .RawNumberOfPairs(lLagNumber) = .RawNumberOfPairs(lLagNumber) + 1
                                                        .RawSumOfActualLagDistances(lLagNumber) = .RawSumOfActualLagDistances(lLagNumber) + lDistanceBetweenCurrentPointAndPrimaryPoint
                                                        .RawSemiVariogramValues(lLagNumber) = (.RawSemiVariogramValues(lLagNumber) + ((lForwardDataValue2 - lForwardDataValue) * (lReverseDataValue - lReverseDataValue2)))
                                                    Else
                                                        .RawNumberOfPairs(lLagNumber) = .RawNumberOfPairs(lLagNumber) + 1
                                                        .RawSumOfActualLagDistances(lLagNumber) = .RawSumOfActualLagDistances(lLagNumber) + lDistanceBetweenCurrentPointAndPrimaryPoint

                                                        ' Squared difference of the two values; the order of
                                                        ' subtraction does not change it.
                                                        .RawSemiVariogramValues(lLagNumber) = (.RawSemiVariogramValues(lLagNumber) + (lForwardDataValue - lReverseDataValue) ^ 2)

                                                        ' In the circular case the reversed ordering is
                                                        ' added as a second pair with the same distance and
                                                        ' the same squared difference, so the bin's count
                                                        ' and sums grow twice per pair.
                                                        If lFirstDimensionCircular Then
                                                            'calculate the unpaired semivariogram
                                                            .RawNumberOfPairs(lLagNumber) = .RawNumberOfPairs(lLagNumber) + 1
                                                            .RawSumOfActualLagDistances(lLagNumber) = .RawSumOfActualLagDistances(lLagNumber) + lDistanceBetweenCurrentPointAndPrimaryPoint

                                                            .RawSemiVariogramValues(lLagNumber) = (.RawSemiVariogramValues(lLagNumber) + (lForwardDataValue2 - lReverseDataValue2) ^ 2)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        End With

        Exit Sub
' The local report takes the error number and description, then replaces the caller's report and
' is displayed at once, so the error is both returned and shown.
Label_0:
        lclsErrorReport.ErrorID = Err.Number
        lclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport = lclsErrorReport.Clone

        aclsErrorReport.DisplayErrorMessage()

    End Sub

#End Region

End Module
