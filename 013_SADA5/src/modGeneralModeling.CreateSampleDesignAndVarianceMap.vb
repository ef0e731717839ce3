' Builds the inputs for sample design work: it picks an estimated-value array for a chosen design,
' checks Elipgrid parameters and runs the cost, grid, hot spot or probability calculation, lays
' out sample points on a square, triangular or rectangular lattice, and produces a kriging
' variance map. CreateSampleDesign is the main path. It runs the calculation chosen by
' alCalculation, which supplies the ranges and grid lengths, estimates the point count against
' 10000, and then calls LoadSamplePointsForEntirePolygonLevel to fill apSamplePoints. The two
' point loaders share the same lattice logic and differ only in their inclusion test: one polygon
' structure, or the structures of a whole polygon level. Failures come back through ByRef flags,
' output strings, message boxes or the error report object, not through exceptions.
Partial Module modGeneralModeling
    ''' <summary>
    ''' Only the designs in the first case change adEstimatedValues. With sampled data the array is
    ''' dropped. With gridded data it is filled from the standard user grid model or from a copy of
    ''' the stored model results. The Elevation subtype, the later designs and any unlisted value
    ''' leave the array exactly as the caller passed it.
    ''' </summary>
    Public Sub SetEstimatedValuesArray(ByRef adEstimatedValues() As Double, _
                                       ByRef alDataType As Integer, _
                                       ByRef alDataSubtype As Integer, _
                                       ByRef alNewSampleDesign As Integer, _
                                       ByRef aclsStandardUserGridModel As clsStandardUserGridModel, _
                                       ByRef aclsSimpleModelResults As clsSimpleSpatialModelResult, _
                                       ByVal aclsSADAConstants As clsSADAConstants)
        'Generate base array of estimated values for null space of user grid based on selected 
        'design
        With aclsSADAConstants.SamplingDesigns
            'Based on selected design
            Select Case alNewSampleDesign
                ' The cases after this one have empty bodies, so those designs fall through with
                ' the array untouched.
                Case clsSampleDesigns.StoredSampleDesign, clsSampleDesigns.AdaptiveFill, clsSampleDesigns.JudgementalDesign, clsSampleDesigns.SimpleRandomDesign, clsSampleDesigns.SimpleUnAlignedGrid, clsSampleDesigns.RadialNested, clsSampleDesigns.HotSpotSearchWithUnknownHotSpot, clsSampleDesigns.HotSpotSearchCalculateProbability, clsSampleDesigns.ThreeDimensionalEllipgrid, clsSampleDesigns.SimpleGrid, clsSampleDesigns.MarssimGridSampleDesign, clsSampleDesigns.StandardGridSampleDesign, clsSampleDesigns.StandardUnalignedGridSampleDesign
                    Select Case alDataType
                        Case clsDataTypes.SampledData
                            ' Sampled data yields no array at all; the reference becomes Nothing,
                            ' so callers must check for Nothing before indexing it.
                            adEstimatedValues = Nothing
                        Case clsDataTypes.GriddedData
                            Select Case alDataSubtype
                                ' These four subtypes all read from the standard user grid model,
                                ' which fills the ByRef array itself.
                                Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.Geobayesian, clsDataSubTypes.HabitatQuality
                                    'Extract estimates from standard spatial model grid
                                    aclsStandardUserGridModel.ReturnAttributeValuesForEachNode(adEstimatedValues)
                                Case clsDataSubTypes.StoredModel
                                    ' Clone gives a separate array, so later edits to
                                    ' adEstimatedValues do not alter the stored model results;
                                    ' CType restores the Double() type that Clone returns as
                                    ' Object.
                                    adEstimatedValues = CType(aclsSimpleModelResults.ModelResults.Clone, Double())
                                ' Elevation is accepted but leaves adEstimatedValues as the caller
                                ' passed it.
                                Case clsDataSubTypes.Elevation
                            End Select
                    End Select
                Case clsSampleDesigns.AOCBoundaryDesign
                Case clsSampleDesigns.SimpleEstimateRank
                Case clsSampleDesigns.SimpleAOCBoundaryDesign
                Case clsSampleDesigns.RipleysKSampleDesign
                Case clsSampleDesigns.MoransISampleDesign
                Case clsSampleDesigns.GearysCSampleDesign
                Case clsSampleDesigns.EstimateRankSoftDataOnly
                Case clsSampleDesigns.AOCBoundaryDesignSoftDataOnly
            End Select
        End With

    End Sub
    ''' <summary>
    ''' Runs the same four calculations as CreateSampleDesign under the same preconditions, but
    ''' builds no sample points and shows no message, so the caller must act on asOutput and
    ''' abProceed. An alCalculation outside 0 to 3 changes neither of them.
    ''' </summary>
    Public Sub CreateSampleDesignOld(ByRef aclsElipGrid As clsElipGrid, _
                                     ByRef aclsPolygonLevel As clsPolygonLevel, _
                                     ByRef alCalculation As Integer, _
                                     ByRef adSampleArea As Double, _
                                     ByRef adXRange As Double, _
                                     ByRef adYRange As Double, _
                                     ByRef adXBegin As Double, _
                                     ByRef adYBegin As Double, _
                                     ByRef adMissingVal As Double, _
                                     ByRef asOutput As String, _
                                     ByRef abProceed As Boolean)

        'Rewrite to support use of multiple polygon levels , and calculations
        'relative to polygonal approach versus overall.
        Select Case alCalculation
            Case 0


                ' Cost mode needs only the cost definition flag; each of the other modes needs two
                ' of hot spot, grid and probability.
                If aclsElipGrid.Cost = True Then
                    CalculateSamplesFromCost(aclsElipGrid, adSampleArea, adXRange, adYRange, adXBegin, adYBegin, _
                                             aclsPolygonLevel, asOutput, abProceed)
                Else
                    asOutput = "A Full Set of Cost Parameters is necessary to calculate a Minimum Grid Length and Number of Samples."
                    abProceed = False
      
                End If
            Case 1
                If aclsElipGrid.HotSpotDef = True And aclsElipGrid.ProbabilityGoal = True Then
                    CalculateGridFromHotSpotandProbability(aclsElipGrid, adSampleArea, _
                                                            adXRange, adYRange, adXBegin, adYBegin, aclsPolygonLevel, _
                                                            asOutput, abProceed)


                Else
                    asOutput = "To view the sampling scheme you must have a valid Hot Spot Definition and Probability Goal"
                    abProceed = False

                End If
            ' Modes 2 and 3 solve from an existing grid definition and receive only the Elipgrid
            ' object, not the area, ranges or polygon level.
            Case 2
                If aclsElipGrid.GridDef = True And aclsElipGrid.ProbabilityGoal = True Then
                    CalculateHotSpotfromGridandProbability(aclsElipGrid, asOutput, abProceed)


                Else
                    asOutput = "To view the sampling scheme you must have a valid Grid Definition and Probability Goal"
                    abProceed = False

                End If
            Case 3
                If aclsElipGrid.GridDef = True And aclsElipGrid.HotSpotDef = True Then
                    CalculateProbabilityfromGridandHotSpot(aclsElipGrid, asOutput, abProceed)


                Else
                    asOutput = "To view the sampling scheme you must have a valid Grid Definition and Hot Spot Definition"
                    abProceed = False
     
                End If
        End Select


    End Sub
    ''' <summary>
    ''' Runs the calculation chosen by alCalculation (0 cost, 1 hot spot and probability, 2 grid and
    ''' probability, 3 grid and hot spot). It stops with a message box if a precondition fails,
    ''' estimates the point count, and then lays points over the whole polygon level. When it
    ''' reaches the loader, alPointCount holds the number of points kept: 0 if more than 10000 were
    ''' kept, -1 on a runtime error. Every earlier exit leaves alPointCount and apSamplePoints
    ''' unchanged.
    ''' </summary>
    Public Sub CreateSampleDesign(ByRef aclsElipGrid As clsElipGrid, _
                                  ByRef aclsPolygonLevel As clsPolygonLevel, _
                                  ByRef alCalculation As Integer, _
                                  ByRef adSampleArea As Double, _
                                  ByRef adXRange As Double, _
                                  ByRef adYRange As Double, _
                                  ByRef adXBegin As Double, _
                                  ByRef adYBegin As Double, _
                                  ByRef alPointCount As Integer, _
                                  ByRef apSamplePoints() As clsPoint, _
                                  ByRef asOutput As String, _
                                  ByRef abProceed As Boolean)

        Dim clsSADAConstants As New clsSADAConstants

        ' An alCalculation other than 0 to 3 runs no calculation, so abProceed keeps the caller's
        ' value and that value alone decides whether the steps below run.
        Select Case alCalculation

            'Calculate Grid and Values from cost parameters
            Case 0

                ' Mode 0 passes the area, ranges, origin and polygon level ByRef to the cost
                ' routine together with the output arguments.
                If aclsElipGrid.Cost = True Then
                    CalculateSamplesFromCost(aclsElipGrid, adSampleArea, adXRange, adYRange, adXBegin, adYBegin, aclsPolygonLevel, asOutput, abProceed)


                Else
                    asOutput = "A full set of cost parameters is necessary " & _
                        "to calculate a minimum grid length and number of Samples."
                    abProceed = False

                End If
            Case 1
                If aclsElipGrid.HotSpotDef = True And aclsElipGrid.ProbabilityGoal = True Then

                    CalculateGridFromHotSpotandProbability(aclsElipGrid, adSampleArea, _
                        adXRange, adYRange, adXBegin, adYBegin, aclsPolygonLevel, asOutput, abProceed)

                Else
                    asOutput = "To view the sampling scheme you must have a valid Hot Spot Definition and Probability Goal"
                    abProceed = False

                End If
            Case 2
                ' The same two-flag precondition pattern as mode 1, but this mode needs the grid
                ' definition instead of the hot spot definition.
                If aclsElipGrid.GridDef = True And aclsElipGrid.ProbabilityGoal = True Then
                    CalculateHotSpotfromGridandProbability(aclsElipGrid, asOutput, abProceed)


                Else
                    asOutput = "To view the sampling scheme you must have a valid Grid Definition and Probability Goal"
                    abProceed = False

                End If
            Case 3

                If aclsElipGrid.GridDef = True And aclsElipGrid.HotSpotDef = True Then
                    CalculateProbabilityfromGridandHotSpot(aclsElipGrid, asOutput, abProceed)


                Else
                    asOutput = "To view the sampling scheme you must have a valid Grid Definition and Hot Spot Definition"
                    abProceed = False

                End If
        End Select


        ' Any failed precondition or calculation ends here with its message shown to the user.
        If abProceed = False Then
            MsgBox(asOutput)
            Exit Sub
        End If


        'Prevent number of points from exceeding manageable level.
        If aclsElipGrid.XLength = 0 Or aclsElipGrid.YLength = 0 Then
            ' A zero length would divide by zero just below and give a zero loop step in the
            ' loaders, so the design is refused before any counting.
            MsgBox("X Length = 0 or Y Length = 0. Terminating.")
            abProceed = False
            Exit Sub
        Else
            ' This is a rough column count. CType to Integer rounds to the nearest whole number,
            ' so a 100 unit range with a 30 unit length gives 3.33, rounded to 3 columns.
            Dim llnumberX As Integer = CType(adXRange / aclsElipGrid.XLength, Integer)
            Dim llnumberY As Integer
            ' Only grid type 3 uses its own Y length here; every other type estimates rows from
            ' XLength. For example, a 100 by 50 area with XLength 10 gives 10 times 5, or 50
            ' points.
            If aclsElipGrid.GridType = 3 Then
                llnumberY = CType(adYRange / aclsElipGrid.YLength, Integer)
            Else : llnumberY = CType(adYRange / aclsElipGrid.XLength, Integer)
            End If
            ' The estimate uses the full bounding ranges before any polygon test, while the loader
            ' applies its own limit of 10000 to the points it actually keeps.
            If llnumberX * llnumberY > 10000 Then
                MsgBox("Your parameters require " & CType(llnumberX * llnumberY, String) & " sample points. This is too many for SADA to draw.")
                abProceed = False
                Exit Sub
            End If
        End If
        ' abProceed is passed as the loader's success flag, so it ends False if the loader passes
        ' the point limit or hits a runtime error.
        alPointCount = LoadSamplePointsForEntirePolygonLevel(aclsElipGrid, aclsPolygonLevel, adXRange, adYRange, adXBegin, adYBegin, apSamplePoints, abProceed)


    End Sub

    ''' <summary>
    ''' Lays points over the box that starts at adXBegin, adYBegin and spans adXRange by adYRange.
    ''' It keeps only points inside aclsCurrentPolygonStructure, or every point when that is
    ''' Nothing. GridType 1 is a square lattice at XLength, 2 is a triangular lattice with offset
    ''' rows, and any other type is a rectangular lattice at XLength by YLength. On success it
    ''' returns the count with abOk True. It returns 0 with the array set to Nothing once more than
    ''' 10000 points are kept, and -1 on a runtime error; abOk stays False in both failure cases.
    ''' </summary>
    Function LoadSamplePointsForSinglePolygonStructure(ByRef aclsElipGrid As clsElipGrid, _
                                              ByRef aclsCurrentPolygonStructure As clsPolygonStructure, _
                                              ByRef adXRange As Double, _
                                              ByRef adYRange As Double, _
                                              ByRef adXBegin As Double, _
                                              ByRef adYBegin As Double, _
                                              ByRef apSamplePoints() As clsPoint, _
                                              ByRef abOk As Boolean) As Integer

        Dim adY As Double

        Dim adX As Double
        Dim clsSADAConstants As New clsSADAConstants


        Dim Row As Double
        Dim RowIndex As Integer
        Dim RowStart As Double
        ' The check runs after each candidate, so the function gives up on the 10001st kept point.
        Dim alMaxNumberOfSampleLocations As Integer = 10000

        ' Any runtime error jumps to ErrHandler, which returns -1 and leaves the array as far as
        ' it was filled.
        On Error GoTo ErrHandler
        ' lDataIndex is both the next free slot and the count of points kept so far.
        Dim lDataIndex As Integer = 0

        ' Cleared first so that each early exit, at the limit or through an error, reports
        ' failure.
        abOk = False
        With aclsElipGrid
            ' Type 1 uses square cells of side XLength in both directions, with the first point
            ' half a cell in from the origin. A 100 unit range with XLength 10 gives centres at 5,
            ' 15 and so on up to 95, ten per axis.
            If .GridType = 1 Then

                Dim ldx As Double

                ' A For loop includes its end value when a step lands on it exactly. For example,
                ' a 25 unit range with XLength 10 gives 5, 15 and 25, so the last centre sits on
                ' the far edge.
                For adY = 0.5 * .XLength + adYBegin To adYRange + adYBegin Step .XLength

                    For ldx = 0.5 * .XLength + adXBegin To adXRange + adXBegin Step .XLength

                        ' With no polygon structure, every lattice point is kept.
                        If aclsCurrentPolygonStructure Is Nothing Then
                            ' The array grows by one slot per kept point. Once any point is kept,
                            ' its upper bound equals the count, so the last slot stays Nothing;
                            ' callers should use the returned count rather than the array length.
                            ReDim Preserve apSamplePoints(lDataIndex + 1)
                            apSamplePoints(lDataIndex) = New clsPoint
                            apSamplePoints(lDataIndex).X = ldx
                            apSamplePoints(lDataIndex).Y = adY
                            lDataIndex = lDataIndex + 1
                        Else
                            ' InThisPolygon takes Y before X, the reverse of the order in which
                            ' the point's fields are set.
                            If aclsCurrentPolygonStructure.InThisPolygon(adY, ldx) Then
                                ReDim Preserve apSamplePoints(lDataIndex + 1)
                                apSamplePoints(lDataIndex) = New clsPoint
                                apSamplePoints(lDataIndex).X = ldx
                                apSamplePoints(lDataIndex).Y = adY
                                lDataIndex = lDataIndex + 1
                            End If
                        End If

                        'Prevent exceed limit
                        If lDataIndex > alMaxNumberOfSampleLocations Then
                            MsgBox("Your design specifications result in more than " & alMaxNumberOfSampleLocations & " sample points. " & _
                            "This is too many for SADA to draw. Terminating.")

                            'Empty the array and set to NOTHING so it does not render at all
                            apSamplePoints = Nothing
                            ' Leaving here returns 0, the default of the still unassigned return
                            ' value, and abOk stays False.
                            Exit Function
                        End If
                    Next

                Next adY
            ' Type 2 lays out rows of equilateral triangles. The row spacing is sqrt(0.75) times
            ' XLength, the triangle height. With XLength 10 that is about 8.66, so the first row
            ' sits about 4.33 above adYBegin and each later row about 8.66 higher.
            ElseIf .GridType = 2 Then
                ' Each even row is shifted by half a side (5 when XLength is 10), so its points
                ' fall midway between those of the neighbouring rows.
                RowStart = 0.5 * .XLength
                RowIndex = 1
                adX = 0.5 * .XLength + adXBegin
                Row = 0.5 * System.Math.Sqrt(0.75 * System.Math.Pow(.XLength, 2)) + adYBegin
                ' These Do Until loops stop before reaching the end value, so unlike the For loops
                ' they never place a point exactly on the far edge.
                Do Until Row >= (adYRange + adYBegin)
                    Do Until adX >= (adXRange + adXBegin)

                        If aclsCurrentPolygonStructure Is Nothing Then
                            ReDim Preserve apSamplePoints(lDataIndex + 1)
                            apSamplePoints(lDataIndex) = New clsPoint
                            apSamplePoints(lDataIndex).X = adX
                            apSamplePoints(lDataIndex).Y = Row
                            lDataIndex = lDataIndex + 1
                        Else
                            If aclsCurrentPolygonStructure.InThisPolygon(Row, adX) Then
                                ReDim Preserve apSamplePoints(lDataIndex + 1)
                                apSamplePoints(lDataIndex) = New clsPoint
                                apSamplePoints(lDataIndex).X = adX
                                apSamplePoints(lDataIndex).Y = Row
                                lDataIndex = lDataIndex + 1

                            End If
                        End If
                        adX = adX + .XLength
                        'Prevent exceed limit
                        If lDataIndex > alMaxNumberOfSampleLocations Then
                            MsgBox("Your design specifications result in more than " & alMaxNumberOfSampleLocations & " sample points. " & _
                            "This is too many for SADA to draw. Terminating.")

                            'Empty the array and set to NOTHING so it does not render at all
                            apSamplePoints = Nothing
                            Exit Function
                        End If

                    Loop

                    ' RowIndex starts at 1, so the second row is the first one shifted. With
                    ' XLength 10 and adXBegin 0, odd rows start at x 5 and even rows at x 10.
                    RowIndex = RowIndex + 1

                    Row = Row + System.Math.Sqrt(0.75 * System.Math.Pow(.XLength, 2))


                    If RowIndex Mod 2 = 0 Then

                        adX = 0.5 * .XLength + adXBegin + RowStart

                    Else

                        adX = 0.5 * .XLength + adXBegin

                    End If


                Loop

            Else

                'SQUARE
                For adY = 0.5 * .YLength + adYBegin To adYRange + adYBegin Step .YLength

                    ' Any type other than 1 and 2, including 3, steps rows by YLength and columns
                    ' by XLength. A 100 by 60 box with lengths 10 and 20 gives columns at 5 to 95
                    ' and rows at 10, 30 and 50.
                    For adX = 0.5 * .XLength + adXBegin To adXRange + adXBegin Step .XLength

                        If aclsCurrentPolygonStructure Is Nothing Then
                            ReDim Preserve apSamplePoints(lDataIndex + 1)
                            apSamplePoints(lDataIndex) = New clsPoint
                            apSamplePoints(lDataIndex).X = adX
                            apSamplePoints(lDataIndex).Y = adY
                            lDataIndex = lDataIndex + 1
                        Else
                            If aclsCurrentPolygonStructure.InThisPolygon(adY, adX) Then
                                ReDim Preserve apSamplePoints(lDataIndex + 1)
                                apSamplePoints(lDataIndex) = New clsPoint
                                apSamplePoints(lDataIndex).X = adX
                                apSamplePoints(lDataIndex).Y = adY
                                lDataIndex = lDataIndex + 1
                            End If
                        End If

                        'Prevent exceed limit
                        If lDataIndex > alMaxNumberOfSampleLocations Then
                            MsgBox("Your design specifications result in more than " & alMaxNumberOfSampleLocations & " sample points. " & _
                            "This is too many for SADA to draw. Terminating.")

                            'Empty the array and set to NOTHING so it does not render at all
                            apSamplePoints = Nothing
                            Exit Function
                        End If
                    Next
                Next

            End If
        End With

        ' Reached only when every candidate was handled without passing the limit.
        abOk = True

        LoadSamplePointsForSinglePolygonStructure = lDataIndex
        clsSADAConstants = Nothing
        Exit Function

' A runtime error returns -1; abOk stays False from the start, and apSamplePoints keeps whatever
' points were added before the error.
ErrHandler:
        clsSADAConstants = Nothing
        LoadSamplePointsForSinglePolygonStructure = -1

    End Function

    ''' <summary>
    ''' Uses the same lattice layout, limit and return rules as
    ''' LoadSamplePointsForSinglePolygonStructure. Here a candidate is kept when
    ''' IsAnIncludedPointBasedOnCurrentPolygonStructures accepts it for the whole polygon level, or
    ''' always when the level is Nothing. CreateSampleDesign calls this loader and passes its own
    ''' abProceed as abOk.
    ''' </summary>
    Function LoadSamplePointsForEntirePolygonLevel(ByRef aclsElipGrid As clsElipGrid, _
                                              ByRef aclsCurrentPolygonLevel As clsPolygonLevel, _
                                              ByRef adXRange As Double, _
                                              ByRef adYRange As Double, _
                                              ByRef adXBegin As Double, _
                                              ByRef adYBegin As Double, _
                                              ByRef apSamplePoints() As clsPoint, _
                                              ByRef abOk As Boolean) As Integer


        Dim adY As Double
        Dim adX As Double
        Dim clsSADAConstants As New clsSADAConstants


        Dim Row As Double
        Dim RowIndex As Integer
        Dim RowStart As Double
        Dim alMaxNumberOfSampleLocations As Integer = 10000

        On Error GoTo ErrHandler
        Dim lDataIndex As Integer = 0

        abOk = False

        With aclsElipGrid
            If .GridType = 1 Then

                Dim ldx As Double

                For adY = 0.5 * .XLength + adYBegin To adYRange + adYBegin Step .XLength

                    For ldx = 0.5 * .XLength + adXBegin To adXRange + adXBegin Step .XLength

                        If aclsCurrentPolygonLevel Is Nothing Then
                            ReDim Preserve apSamplePoints(lDataIndex + 1)
                            apSamplePoints(lDataIndex) = New clsPoint
                            apSamplePoints(lDataIndex).X = ldx
                            apSamplePoints(lDataIndex).Y = adY
                            lDataIndex = lDataIndex + 1
                        Else
                            ' The level test also takes Y before X, followed by the polygon level
                            ' whose structures decide inclusion.
                            If IsAnIncludedPointBasedOnCurrentPolygonStructures(adY, ldx, aclsCurrentPolygonLevel) Then
                                ReDim Preserve apSamplePoints(lDataIndex + 1)
                                apSamplePoints(lDataIndex) = New clsPoint
                                apSamplePoints(lDataIndex).X = ldx
                                apSamplePoints(lDataIndex).Y = adY
                                lDataIndex = lDataIndex + 1
                            End If
                        End If

                        'Prevent exceed limit
                        If lDataIndex > alMaxNumberOfSampleLocations Then
                            MsgBox("Your design specifications result in more than " & alMaxNumberOfSampleLocations & " sample points. " & _
                            "This is too many for SADA to draw. Terminating.")

                            'Empty the array and set to NOTHING so it does not render at all
                            apSamplePoints = Nothing
                            Exit Function
                        End If
                    Next

                Next adY
            ' Triangular rows as in the single-structure loader: the row height is sqrt(0.75)
            ' times XLength, and each even row is shifted right by half a side.
            ElseIf .GridType = 2 Then
                RowStart = 0.5 * .XLength
                RowIndex = 1
                adX = 0.5 * .XLength + adXBegin
                Row = 0.5 * System.Math.Sqrt(0.75 * System.Math.Pow(.XLength, 2)) + adYBegin
                Do Until Row >= (adYRange + adYBegin)
                    Do Until adX >= (adXRange + adXBegin)

                        If aclsCurrentPolygonLevel Is Nothing Then
                            ReDim Preserve apSamplePoints(lDataIndex + 1)
                            apSamplePoints(lDataIndex) = New clsPoint
                            apSamplePoints(lDataIndex).X = adX
                            apSamplePoints(lDataIndex).Y = Row
                            lDataIndex = lDataIndex + 1
                        Else
                            If IsAnIncludedPointBasedOnCurrentPolygonStructures(Row, adX, aclsCurrentPolygonLevel) Then
                                ReDim Preserve apSamplePoints(lDataIndex + 1)
                                apSamplePoints(lDataIndex) = New clsPoint
                                apSamplePoints(lDataIndex).X = adX
                                apSamplePoints(lDataIndex).Y = Row
                                lDataIndex = lDataIndex + 1

                            End If
                        End If
                        adX = adX + .XLength
                        'Prevent exceed limit
                        If lDataIndex > alMaxNumberOfSampleLocations Then
                            MsgBox("Your design specifications result in more than " & alMaxNumberOfSampleLocations & " sample points. " & _
                            "This is too many for SADA to draw. Terminating.")

                            'Empty the array and set to NOTHING so it does not render at all
                            apSamplePoints = Nothing
                            Exit Function
                        End If

                    Loop

                    RowIndex = RowIndex + 1

                    Row = Row + System.Math.Sqrt(0.75 * System.Math.Pow(.XLength, 2))


                    If RowIndex Mod 2 = 0 Then

                        adX = 0.5 * .XLength + adXBegin + RowStart

                    Else

                        adX = 0.5 * .XLength + adXBegin

                    End If


                Loop

            Else

                'SQUARE
                For adY = 0.5 * .YLength + adYBegin To adYRange + adYBegin Step .YLength

                    ' This is the rectangular default for types other than 1 and 2, with rows at
                    ' YLength and columns at XLength.
                    For adX = 0.5 * .XLength + adXBegin To adXRange + adXBegin Step .XLength

                        If aclsCurrentPolygonLevel Is Nothing Then
                            ReDim Preserve apSamplePoints(lDataIndex + 1)
                            apSamplePoints(lDataIndex) = New clsPoint
                            apSamplePoints(lDataIndex).X = adX
                            apSamplePoints(lDataIndex).Y = adY
                            lDataIndex = lDataIndex + 1
                        Else
                            If IsAnIncludedPointBasedOnCurrentPolygonStructures(adY, adX, aclsCurrentPolygonLevel) Then
                                ReDim Preserve apSamplePoints(lDataIndex + 1)
                                apSamplePoints(lDataIndex) = New clsPoint
                                apSamplePoints(lDataIndex).X = adX
                                apSamplePoints(lDataIndex).Y = adY
                                lDataIndex = lDataIndex + 1
                            End If
                        End If

                        'Prevent exceed limit
                        If lDataIndex > alMaxNumberOfSampleLocations Then
                            MsgBox("Your design specifications result in more than " & alMaxNumberOfSampleLocations & " sample points. " & _
                            "This is too many for SADA to draw. Terminating.")

                            'Empty the array and set to NOTHING so it does not render at all
                            apSamplePoints = Nothing
                            Exit Function
                        End If
                    Next
                Next

            End If

        End With


        ' Success is set only after the whole lattice is done; an exit at the limit returns 0 with
        ' abOk False.
        abOk = True

        LoadSamplePointsForEntirePolygonLevel = lDataIndex
        clsSADAConstants = Nothing
        Exit Function

' An error returns -1 with abOk False and leaves the partly filled array in place.
ErrHandler:
        clsSADAConstants = Nothing
        LoadSamplePointsForEntirePolygonLevel = -1

    End Function


    ''' <summary>
    ''' Records site and grid details, sizes the result arrays for the grid and marks which blocks
    ''' and samples are included. It then passes the included samples to ProduceRawContourMap to
    ''' fill the final values and raw kriging variance. Unless the stored result scheme is chosen,
    ''' the variance then becomes the final map. A non-zero ErrorID after any step ends the routine
    ''' at once with abOk unchanged; a runtime error sets abOk False, and only a full run sets it
    ''' True.
    ''' </summary>
    Public Sub DevelopVarianceMap(ByRef aclsStoredModelResults As clsStoredModelResults, _
                            ByRef aclsDataQueryTools As clsDataQueryTools, _
                            ByRef aStatusBar As System.Windows.Forms.StatusBar, _
                            ByRef abUseOnlySelectedDataForInterpolation As Boolean, _
                            ByRef abThreeDimensional As Boolean, _
                            ByRef acolLayers As colLayer, _
                            ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                            ByRef acolVariographySets As colVariographySets, _
                            ByRef abLogTransformed As Boolean, _
                            ByRef abOk As Boolean, _
                            ByRef aclsErrorReport As clsErrorReport, _
                            ByRef alChemicalID As Integer, _
                            ByRef afrmProgress As frmAdvancedProgress, _
                            ByRef aclsInformationSet As clsInformationSet, _
                            ByRef aclsResultDocumentation As clsResultDocumentation) 'Adaptation from DevelopGridContour to meet vmap calculation needs.

        Dim adContours() As Double
        Dim adContourValues() As Double
        Dim adZCoords() As Double
        Dim adXCoords() As Double
        Dim adYCoords() As Double
        Dim adValues() As Double
        Dim llPointCount As Integer
        Dim li As Integer
        Dim clsStandardSampleData As clsStandardSampleData
        Dim clsSADAConstants As New clsSADAConstants

        On Error GoTo ErrHandler

        Dim llMapType As Integer
        ' The location path gets this routine's name appended, so errors raised in the callees can
        ' be traced to it.
        Dim lsErrorLocation As String = aclsErrorReport.ErrorLocation & "\DevelopVarianceMap"
        aclsErrorReport.ErrorLocation = lsErrorLocation

        ' The documentation is cleared and rebuilt on each run, so details from an earlier map do
        ' not carry over.
        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsGeospatialParameters.GridDefinition)

        clsStandardSampleData = aclsInformationSet.StandardSampledData
        llMapType = 8

        ' The status text is set here, and this routine does not reset it.
        aStatusBar.Panels(0).Text = "Calculating . . ."

        ' Allots one slot per grid block per layer. ReDim takes an upper bound, so a 50 by 40 grid
        ' with 3 layers gives indices 0 to 6000, or 6001 elements.
        ReDim aclsResultDocumentation.MapResult.FinalMapValues(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)
        ReDim aclsResultDocumentation.MapResult.RawKrigingVariance(aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count)

        ' Fills IncludeBlock for the map and the Include flag of each sample. The grid definition
        ' is wrapped in parentheses, so it is passed by value and the callee cannot replace the
        ' caller's reference.
        ConfigureSpatialInclusions(llMapType, clsStandardSampleData.Easting, clsStandardSampleData.Northing, clsStandardSampleData.Depth, _
                                   acolLayers, (aclsGeospatialParameters.GridDefinition), aclsResultDocumentation.MapResult.IncludeBlock, _
                                   clsStandardSampleData.Include, aclsErrorReport, aclsDataQueryTools.MediaData, 0)
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If

        ' Copies the values and coordinates of the included samples into the local arrays and sets
        ' llPointCount; abUseOnlySelectedDataForInterpolation is passed on to this selection.
        ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(clsStandardSampleData.SampledValue, clsStandardSampleData.Easting, _
                                                            clsStandardSampleData.Northing, clsStandardSampleData.Depth, _
                                                            clsStandardSampleData.Include, adValues, adXCoords, adYCoords, adZCoords, _
                                                            abUseOnlySelectedDataForInterpolation, llPointCount, aclsErrorReport)
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If

        ' Zero usable points is reported as error -1 instead of handing an empty set to the
        ' interpolation.
        If llPointCount = 0 Then
            aclsErrorReport.ErrorDescription = "No data are available for completing the map."
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        ' Writes FinalMapValues and RawKrigingVariance in place, using only the included samples
        ' and the IncludeBlock mask built above.
        ProduceRawContourMap(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, aclsGeospatialParameters, _
                             adValues, adXCoords, adYCoords, adZCoords, acolVariographySets, abLogTransformed, abThreeDimensional, _
                             0, 0, True, aclsResultDocumentation.MapResult.FinalMapValues, _
                             aclsResultDocumentation.MapResult.RawKrigingVariance, False, 0, 0, adContours, adContourValues, _
                             aclsResultDocumentation.MapResult.IncludeBlock, True, aclsErrorReport, alChemicalID, afrmProgress, _
                             False, Nothing, 0)
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If

        ' Sized to NumberOfData and filled from index 1 upward; every slot ends as 0, so the
        ' result carries no per-sample values.
        ReDim aclsResultDocumentation.MapResult.PointValues(clsStandardSampleData.NumberOfData)
        For li = 1 To clsStandardSampleData.NumberOfData
            aclsResultDocumentation.MapResult.PointValues(li) = 0
        Next

        ' Array assignment shares the reference, so the map result and the sample data use the
        ' same Include array.
        aclsResultDocumentation.MapResult.IncludePoint = clsStandardSampleData.Include

        ' A stored result keeps the final values from ProduceRawContourMap. Every other scheme
        ' replaces them with the raw kriging variance, and the assignment makes both fields refer
        ' to the same array.
        Select Case aclsGeospatialParameters.ChosenInterpolationScheme
            Case clsGeospatialConstants.UseStoredResult
            Case Else
                aclsResultDocumentation.MapResult.FinalMapValues = aclsResultDocumentation.MapResult.RawKrigingVariance
        End Select

        abOk = True
        ' Written again after the callees, which share this error report, so the location on
        ' return is this routine's own.
        aclsErrorReport.ErrorLocation = lsErrorLocation

        clsSADAConstants = Nothing

        Exit Sub

ErrHandler:
        ' The runtime error's number and text are copied into the report, so callers see it the
        ' same way as errors raised by the callees.
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        clsSADAConstants = Nothing
        abOk = False

    End Sub

End Module
