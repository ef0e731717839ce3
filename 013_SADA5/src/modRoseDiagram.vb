' Computes directional semivariograms over a fan of horizontal angles and depth levels for a rose
' diagram, then resamples them onto evenly spaced distances for drawing.
' CalculateRoseCovarianceValues shows a parameter form and clones the chosen major or minor
' direction once per angle. It then feeds blocks of primary and secondary data through
' CalculateRoseValuesForASingleDirection, copying each direction's lags and values into a
' four-dimensional array indexed by level, angle, lag and distance or value.
' LinearInterpolationOfLagValues builds 70 distances for one level and calls
' CalculateRoseDirectionValues, which uses CalculateRosePointValue to interpolate each angle's
' curve at those distances, so the grid must be filled first and both steps share the
' missing-value marker from the SADA constants. RoseAngleClick separately turns an X,Y offset into
' an angle between 0 and 180 degrees.
Option Strict Off
Option Explicit On

Module modRoseDiagram
        '   This module calculates and displays the Rose Diagram
        Private Declare Sub gamv3m Lib "Variography.dll" (ByRef LocalX As Double, ByRef LocalY As Double, ByRef LocalZ As Double, ByRef LocalData As Double, ByRef dnd As Double, ByRef DmaxVar As Double, ByRef dmaxdat As Double, ByRef Dmxdlv As Double, ByRef DmaxDir As Double, ByRef Dmxvarg As Double, ByRef Dmaxlg As Double, ByRef Epslon As Double, ByRef Azm As Double, ByRef Atol As Double, ByRef Bandwh As Double, ByRef Dip As Double, ByRef Dtol As Double, ByRef Bandwd As Double, ByRef tmin As Double, ByRef tmax As Double, ByRef Dlagnumber As Double, ByRef XLag As Double, ByRef XlTol As Double, ByRef Dndir As Double, ByRef Dnvarg As Double, ByRef Divtail As Double, ByRef Divhead As Double, ByRef Divtype As Double, ByRef Dis As Double, ByRef Gam As Double, ByRef NP As Double, ByRef ICut As Double)


        ''' <summary>
        ''' Returns an axial angle in degrees from 0 to 180, rounded to two decimals, or -1 if an
        ''' error is raised; a point and its mirror through the origin give the same result, e.g.
        ''' (1,1) and (-1,-1) both give 45, and (-1,1) and (1,-1) both give 135. The arguments are
        ''' copied into locals, so the sign flips below never change the caller's values.
        ''' </summary>
        Public Function RoseAngleClick(ByRef adX As Double, ByRef adY As Double) As Double
                '   This function takes the X,Y coordinates and transforms them
                '   to an angle direction for the rose diagram
                On Error GoTo Error_Renamed

                Dim alpha, dMa As Double
                Dim dX, dY As Double

                dX = adX
                dY = adY


                ' Upper right: the angle is measured from the +Y axis toward +X, so (1,0) gives 90
                ' and (0,1) gives 0, the X=0 case relying on Y/0 giving infinity, whose arctangent
                ' is 90 degrees.
                If dX >= 0 And dY >= 0 Then
                        dMa = dY / dX
                        alpha = System.Math.Atan(dMa)
                        ' 180 / (4 * Atan(1)) is 180/pi, converting radians to degrees.
                        alpha = alpha * (180 / (4 * System.Math.Atan(1)))
                        alpha = 90 - alpha
                End If
                ' Each block makes its operands positive before dividing, so the arctangent lies
                ' between 0 and 90 degrees; the later tests read the flipped values, but none of
                ' them can match again, so exactly one block runs per call.
                If dX < 0 And dY >= 0 Then
                        dX = -dX
                        dMa = dY / dX
                        alpha = System.Math.Atan(dMa)
                        alpha = alpha * (180 / (4 * System.Math.Atan(1)))
                        ' Upper left: (-1,1) gives 45 + 90 = 135 and (-1,0) gives 90.
                        alpha = alpha + 90
                End If
                If dX < 0 And dY < 0 Then
                        dX = -dX
                        dY = -dY
                        dMa = dY / dX
                        alpha = System.Math.Atan(dMa)
                        alpha = alpha * (180 / (4 * System.Math.Atan(1)))
                        ' Lower left mirrors the upper right, so (-1,-1) gives 90 - 45 = 45.
                        alpha = 90 - alpha
                End If
                If dX >= 0 And dY < 0 Then
                        dY = -dY
                        dMa = dY / dX
                        alpha = System.Math.Atan(dMa)
                        alpha = alpha * (180 / (4 * System.Math.Atan(1)))
                        ' Lower right mirrors the upper left: (1,-1) gives 135 and (0,-1) gives
                        ' 180.
                        alpha = alpha + 90
                End If
                alpha = System.Math.Round(alpha, 2)
                RoseAngleClick = alpha
                Exit Function
' Any run-time error returns -1, which lies outside the 0 to 180 range of normal results.
Error_Renamed:
                RoseAngleClick = -1
        End Function

        ''' <summary>
        ''' Fills adRoseSemivariogramValues(level, angle, lag, 1 or 2) with lag distances (1) and
        ''' semivariogram values (2) for each horizontal angle and depth level. abProceed becomes
        ''' True only when all levels finish; a cancel, a failed inner calculation or a raised error
        ''' leaves it False with the reason in aclsErrorReport. It also refreshes the minimum and
        ''' maximum value and maximum lag fields of aclsRoseParameters that the drawing uses.
        ''' </summary>
        Public Sub CalculateRoseCovarianceValues(ByRef aclsCutoff As clsVariographyCutoff, ByRef aclsRoseParameters As clsRoseParameters, ByRef adEasting() As Double, ByRef adNorthing() As Double, ByRef adDepth() As Double, ByRef adPrimaryDataValues() As Double, ByRef adSecondaryEasting() As Double, ByRef adSecondaryNorthing() As Double, ByRef adSecondaryDepth() As Double, ByRef adSecondaryDataValues() As Double, ByRef alNumberOfPrimaryData As Integer, ByRef alNumberOfSecondaryData As Integer, ByRef aclsErrorReport As clsErrorReport, ByRef adRoseSemivariogramValues(,,,) As Double, ByRef abProceed As Boolean, ByRef alCutoffCounter As Integer, ByRef abCrossSemivariogram As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef afrmAdvancedProgress As frmAdvancedProgress)
                '   This procedure drives the code to calculate the section points
                '   for the rose distances
                Dim abOk As Boolean
                Dim adTempMajorHorizontalAngle, dTempMinorHorizontalAngle As Double
                Dim alPrimaryLoopCount As Integer
                Dim i, j, k, l As Integer
                Dim bIsMinorDirection As Boolean
                Dim laCalledDirection() As clsVariographyDirection
                Dim dAngle, dNumberOfLags, dLocalMaxLag As Double
                ' Sentinel for no computed value, used both to pre-fill the grid and to skip
                ' entries when scanning for extremes.
                Dim dMissingCalculatedValue As Double = aclsSADAConstants.MissingCalculatedValue
                Dim dZLevelDepth As Double

                Dim frmChildForm As New frmRoseDegreeResolution

                On Error GoTo ErrorHandler
                ' The procedure name is appended to the error location so a report shows the call
                ' path.
                aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation & "\CalculateRoseCovarianceValues"
                GotoApplicationDirectory()
                abProceed = False

                'load the parameters
                Dim alNumberOfDirections, alPrimaryLoopEnd, alSECONDARYLoopEnd, alNumberOfHorizontalAngles As Integer
                Dim alPrimaryEndIndex As Integer = UBound(adPrimaryDataValues)
                dNumberOfLags = aclsCutoff.Cutoff
                bIsMinorDirection = False

                alNumberOfDirections = 0
                ' A negative direction index returns at once without setting an error, with
                ' abProceed still False.
                If aclsCutoff.DirectionIndex < 0 Then Exit Sub
                ' Index 0 or 2 uses the major direction and 1 the minor; the chosen direction's
                ' LagNumber sizes the lag dimension of the result array.
                If aclsCutoff.DirectionIndex = 2 Or aclsCutoff.DirectionIndex = 0 Then
                        alNumberOfDirections = aclsCutoff.Major.LagNumber
                ElseIf aclsCutoff.DirectionIndex = 1 Then
                        alNumberOfDirections = aclsCutoff.Minor.LagNumber
                        bIsMinorDirection = True
                Else
                        aclsErrorReport.ErrorDescription = "Neither Variogram Direction was selected"
                        aclsErrorReport.ErrorID = 22
                        Exit Sub
                End If

                'set up the input parameters
                Call frmChildForm.ShowTheForm(aclsRoseParameters, abOk)

                ' Closing the parameter form without confirming is reported as an interruption
                ' with ErrorID -1, the same code used for a progress-bar cancel.
                If abOk = False Then
                        abProceed = False
                        aclsErrorReport.ErrorID = -1
                        aclsErrorReport.ErrorDescription = "Process was interuppted"
                        Exit Sub
                End If

                alNumberOfHorizontalAngles = aclsRoseParameters.NumberOfHorizontalLines
                Dim alNumberOfZLevels As Integer
                ' A vertical resolution of 0 means a single slice, whatever NumberOfZIncrements
                ' holds.
                If aclsRoseParameters.VerticalResolution = 0 Then
                        alNumberOfZLevels = 1
                Else
                        alNumberOfZLevels = aclsRoseParameters.NumberOfZIncrements
                End If

                ' The original horizontal angle is saved here and written back once all angles are
                ' processed.
                If bIsMinorDirection = False Then
                        adTempMajorHorizontalAngle = aclsCutoff.Major.HorizontalAngle
                Else
                        dTempMinorHorizontalAngle = aclsCutoff.Minor.HorizontalAngle
                End If

                ' Dimensions are depth level, horizontal angle, lag (two spare slots beyond
                ' LagNumber), and 1 for lag distance or 2 for semivariogram value.
                ReDim adRoseSemivariogramValues(alNumberOfZLevels, alNumberOfHorizontalAngles, 2 + alNumberOfDirections, 2)

                Dim alCurrentDirection As Integer
                Dim alSecondaryLocalLoop, alPrimaryLocalLoop As Integer
                Dim alSecondaryNumericCounter As Integer
                Dim alPrimaryDataLoopCounter As Integer
                Dim alSECONDARYLoopStartIndex, alSecondaryLoopEndIndex As Integer
                Dim alPrimaryLoopStartIndex, alPrimaryLoopEndIndex As Integer
                Dim alPrimaryLoopStart, alSECONDARYLoopStart As Integer

                'initialize the values
                For i = 1 To alNumberOfZLevels
                        For j = 1 To alNumberOfHorizontalAngles
                                For k = 1 To alNumberOfDirections + 2
                                        For l = 1 To 2
                                                adRoseSemivariogramValues(i, j, k, l) = dMissingCalculatedValue
                                        Next l
                                Next k
                        Next j
                Next i

                alSecondaryNumericCounter = 0
                dLocalMaxLag = -10 ^ 20

                ' Each angle gets its own object from Clone of the selected direction, indices 0
                ' to NumberOfHorizontalLines inclusive, so there is one more direction than the
                ' line count.
                ReDim laCalledDirection(alNumberOfHorizontalAngles)
                If bIsMinorDirection = True Then
                        For i = 0 To alNumberOfHorizontalAngles
                                laCalledDirection(i) = aclsCutoff.Minor.Clone
                        Next i
                Else
                        For i = 0 To alNumberOfHorizontalAngles
                                laCalledDirection(i) = aclsCutoff.Major.Clone
                        Next i
                End If

                ' Data are processed in blocks of 100 points; the loop-end counts are the ceiling
                ' of count/100, e.g. 250 secondary points give Int(2.5) = 2, bumped to 3.
                alSECONDARYLoopStart = 100
                alPrimaryLoopStart = 100
                alSECONDARYLoopEnd = Int(alNumberOfSecondaryData / alSECONDARYLoopStart)
                alPrimaryLoopEnd = Int(alNumberOfPrimaryData / alPrimaryLoopStart)
                If alSECONDARYLoopEnd <> alNumberOfSecondaryData / alSECONDARYLoopStart Then
                        alSECONDARYLoopEnd = alSECONDARYLoopEnd + 1
                End If
                If alPrimaryLoopEnd <> alNumberOfPrimaryData / alPrimaryLoopStart Then
                        alPrimaryLoopEnd = alPrimaryLoopEnd + 1
                End If
                Dim alTotalLoopCounter As Integer

                ' Product of the two block counts, used only as the total for the data-pass
                ' progress bar.
                alTotalLoopCounter = alSECONDARYLoopEnd * alPrimaryLoopEnd

                ' alCurrentDirection counts depth levels here, not directions.
                For alCurrentDirection = 1 To alNumberOfZLevels
                        afrmAdvancedProgress.SetThirdBarInformation(True, "Working on " & CStr(alCurrentDirection) & " out of " & CStr(alNumberOfZLevels) & " z angles.", 1, alNumberOfZLevels, alCurrentDirection, False, False, True, True)
                        afrmAdvancedProgress.Refresh()
                        System.Windows.Forms.Application.DoEvents()

                        ' Cancel is checked once per level, once per secondary block and on every
                        ' tenth angle; each check sets ErrorID -1 and leaves abProceed False.
                        If afrmAdvancedProgress.UserCanceled Then
                                abProceed = False
                                aclsErrorReport.ErrorID = -1
                                aclsErrorReport.ErrorDescription = "Process was interuppted"
                                Exit Sub
                        End If

                        ' Each level steps down from MinimumDip by VerticalResolution, e.g.
                        ' MinimumDip 0 and resolution 10 give -10 for level 1 and -20 for level 2;
                        ' with resolution 0 the single level sits at MinimumDip.
                        dZLevelDepth = aclsRoseParameters.MinimumDip - (alCurrentDirection * aclsRoseParameters.VerticalResolution)

                        For i = 0 To alNumberOfHorizontalAngles
                                ' Each direction's raw and final arrays are sized to LagNumber + 2
                                ' at the start of each level, before any data block is processed,
                                ' and its ZAngle is set to that level's depth.
                                laCalledDirection(i).SetRawAndFinalArrayBounds((laCalledDirection(i).LagNumber + 2))
                                laCalledDirection(i).ZAngle = dZLevelDepth
                        Next

                        alSecondaryLocalLoop = 1
                        ' The pass counter restarts for each level, so the fourth bar counts
                        ' passes within the current level.
                        alPrimaryDataLoopCounter = 0
                        Do While alSecondaryLocalLoop <= alNumberOfSecondaryData
                                'set up local counter
                                alSECONDARYLoopStartIndex = alSecondaryLocalLoop
                                ' A block runs from its start index to start + 100, capped at the
                                ' data count, and the next block starts one past that end, e.g.
                                ' 250 points give 1-101, 102-202 and 203-250.
                                alSecondaryLoopEndIndex = Math.Min(alNumberOfSecondaryData, alSECONDARYLoopStartIndex + alSECONDARYLoopStart)

                                'enter primary data
                                alPrimaryLocalLoop = 1

                                'update the user
                                afrmAdvancedProgress.SetFifthBarInformation(True, "Horizontal Angles to process (to do)", 0, alNumberOfHorizontalAngles, 0, False, False, True, True)
                                afrmAdvancedProgress.Refresh()
                                System.Windows.Forms.Application.DoEvents()
                                If afrmAdvancedProgress.UserCanceled Then
                                        abProceed = False
                                        aclsErrorReport.ErrorID = -1
                                        aclsErrorReport.ErrorDescription = "Process was interuppted"
                                        Exit Sub
                                End If


                                ' Each primary block is paired with the current secondary block,
                                ' and for each pair all horizontal angles are computed.
                                Do While alPrimaryLocalLoop <= alNumberOfPrimaryData
                                        alPrimaryLoopStartIndex = alPrimaryLocalLoop
                                        alPrimaryLoopEndIndex = Math.Min(alNumberOfPrimaryData, alPrimaryLoopStartIndex + alPrimaryLoopStart)

                                        'update the process
                                        alPrimaryDataLoopCounter = alPrimaryDataLoopCounter + 1
                                        afrmAdvancedProgress.SetFourthBarInformation(True, "Data pass " & CStr(alPrimaryDataLoopCounter) & " out of " & CStr(alTotalLoopCounter), 1, alTotalLoopCounter, alPrimaryDataLoopCounter, False, False, True, True)

                                        For i = 0 To alNumberOfHorizontalAngles

                                                ' Angle i is i times the horizontal resolution, e.g.
                                                ' resolution 10 and 18 lines give 0, 10, ..., 180
                                                ' degrees over 19 directions.
                                                dAngle = i * aclsRoseParameters.HorizontalResolution
                                                laCalledDirection(i).HorizontalAngle = dAngle


                                                'update the progress
                                                If i Mod 10 = 0 Then
                                                        afrmAdvancedProgress.SetFifthBarInformation(True, "Horizontal angle " & CStr(i) & " out of " & CStr(alNumberOfHorizontalAngles), 0, alNumberOfHorizontalAngles, i, False, False, True, True)
                                                        System.Windows.Forms.Application.DoEvents()
                                                        If afrmAdvancedProgress.UserCanceled Then
                                                                abProceed = False
                                                                aclsErrorReport.ErrorID = -1
                                                                aclsErrorReport.ErrorDescription = "Process was interuppted"
                                                                Exit Sub
                                                        End If
                                                End If

                                                'calculate the rose lags/values for a given direction
                                                'done through a function called at the bottom of this module.
                                                Call CalculateRoseValuesForASingleDirection(laCalledDirection(i), alNumberOfPrimaryData, adEasting, adNorthing, adDepth, adPrimaryDataValues, alNumberOfSecondaryData, adSecondaryEasting, adSecondaryNorthing, adSecondaryDepth, adSecondaryDataValues, abCrossSemivariogram, aclsErrorReport, alPrimaryLoopStartIndex, alPrimaryLoopEndIndex, alSECONDARYLoopStartIndex, alSecondaryLoopEndIndex, alPrimaryLoopCount)
                                                ' Only positive error IDs end the run here, with
                                                ' abProceed False.
                                                If aclsErrorReport.ErrorID > 0 Then
                                                        abProceed = False
                                                        Exit Sub
                                                End If

                                                'list the lags and lag values
                                                For j = 1 To laCalledDirection(i).NumOfLags
                                                        adRoseSemivariogramValues(alCurrentDirection, i, j, 1) = laCalledDirection(i).Lags(j)
                                                        adRoseSemivariogramValues(alCurrentDirection, i, j, 2) = laCalledDirection(i).LagValues(j)
                                                Next j
                                        Next i
                                        ' The primary loop is advanced before the rescan so the
                                        ' next iteration takes the following block.
                                        alPrimaryLocalLoop = alPrimaryLoopEndIndex + 1
                                        'update the main map
                                        aclsRoseParameters.MaximumCalculatedSemivariogramValue = -10 ^ 20
                                        aclsRoseParameters.MinimumCalculatedSemivariogramValue = 10 ^ 20
                                        aclsRoseParameters.MaximumLagDistanceCalculated = -10 ^ 20
                                        For i = 1 To alNumberOfZLevels
                                                For j = 1 To alNumberOfHorizontalAngles
                                                        For k = 1 To alNumberOfDirections
                                                                If adRoseSemivariogramValues(i, j, k, 2) <> dMissingCalculatedValue Then
                                                                        aclsRoseParameters.MaximumCalculatedSemivariogramValue = Math.Max(adRoseSemivariogramValues(i, j, k, 2), aclsRoseParameters.MaximumCalculatedSemivariogramValue)
                                                                        aclsRoseParameters.MinimumCalculatedSemivariogramValue = Math.Min(adRoseSemivariogramValues(i, j, k, 2), aclsRoseParameters.MinimumCalculatedSemivariogramValue)
                                                                        aclsRoseParameters.MaximumLagDistanceCalculated = Math.Max(aclsRoseParameters.MaximumLagDistanceCalculated, adRoseSemivariogramValues(i, j, k, 1))
                                                                End If
                                                        Next
                                                Next
                                        Next
                                        afrmAdvancedProgress.ShowRoseProgress(adRoseSemivariogramValues, "test", alCurrentDirection, aclsRoseParameters, modGlobalVariables.ChemicalID)

                                Loop
                                ' The next secondary block starts one past this block's end index.
                                alSecondaryLocalLoop = alSecondaryLoopEndIndex + 1
                        Loop
                Next

                'update the process
                afrmAdvancedProgress.SetThirdBarInformation(True, "Finished", 0, 1, 1, False, False, False, False)
                afrmAdvancedProgress.SetFourthBarInformation(True, "Finished", 0, 1, 1, False, False, False, False)
                afrmAdvancedProgress.SetFifthBarInformation(True, "Finished", 0, 1, 1, False, False, False, False)


                ' Same scan as inside the loop, giving the final extremes for the complete grid;
                ' if every scanned entry is missing the fields stay at plus or minus 10^20.
                aclsRoseParameters.MaximumCalculatedSemivariogramValue = -10 ^ 20
                aclsRoseParameters.MinimumCalculatedSemivariogramValue = 10 ^ 20
                aclsRoseParameters.MaximumLagDistanceCalculated = -10 ^ 20
                For i = 1 To alNumberOfZLevels
                        For j = 1 To alNumberOfHorizontalAngles
                                For k = 1 To alNumberOfDirections

                                        If adRoseSemivariogramValues(i, j, k, 2) <> dMissingCalculatedValue Then
                                                aclsRoseParameters.MaximumCalculatedSemivariogramValue = Math.Max(adRoseSemivariogramValues(i, j, k, 2), aclsRoseParameters.MaximumCalculatedSemivariogramValue)
                                                aclsRoseParameters.MinimumCalculatedSemivariogramValue = Math.Min(adRoseSemivariogramValues(i, j, k, 2), aclsRoseParameters.MinimumCalculatedSemivariogramValue)
                                                aclsRoseParameters.MaximumLagDistanceCalculated = Math.Max(aclsRoseParameters.MaximumLagDistanceCalculated, adRoseSemivariogramValues(i, j, k, 1))
                                        End If
                                Next
                        Next
                Next

                ' Writes back the angle saved before processing, for whichever direction was used.
                If bIsMinorDirection = True Then
                        aclsCutoff.Minor.HorizontalAngle = dTempMinorHorizontalAngle
                Else
                        aclsCutoff.Major.HorizontalAngle = adTempMajorHorizontalAngle
                End If
                ' Reached only when every level, block and angle finished without a cancel or an
                ' error.
                abProceed = True
                afrmAdvancedProgress.SetThirdBarInformation(True, "Done", 1, alNumberOfHorizontalAngles, alNumberOfHorizontalAngles, False, False, False, False)
                Exit Sub
' Run-time errors keep abProceed False and copy the error number and text into the report.
ErrorHandler:
                abProceed = False
                aclsErrorReport.ErrorID = Err.Number
                aclsErrorReport.ErrorDescription = Err.Description
        End Sub

        ''' <summary>
        ''' Computes one direction's raw semivariogram over the given primary and secondary index
        ''' ranges, then derives its lags and lag values; directions not marked Parameterized are
        ''' left untouched. Errors stay in aclsErrorReport for the caller to inspect, since the jump
        ''' target below only returns.
        ''' </summary>
        Public Sub CalculateRoseValuesForASingleDirection(ByRef aclsVariographyDirection As clsVariographyDirection, ByRef alLocalNumberOfPrimaryData As Integer, ByRef adLocalPrimaryX() As Double, ByRef adLocalPrimaryY() As Double, ByRef adLocalPrimaryZ() As Double, ByRef adLocalPrimaryData() As Double, ByRef alLocalNumberOfSecondaryData As Integer, ByRef adLocalSecondaryX() As Double, ByRef adLocalSecondaryY() As Double, ByRef adLocalSecondaryZ() As Double, ByRef adLocalSecondaryData() As Double, ByRef abCrossSemiVariogram As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef alPrimaryDataLoopStart As Integer, ByRef alPrimaryDataLoopEnd As Integer, ByRef alSecondaryDataLoopStart As Integer, ByRef alSecondaryDataLoopEnd As Integer, ByRef alNumberOfPrimary_SecondaryDataProcessed As Long)
                '   This procedure drives the various calculations for the semivariogram
                '   given the input directions, tolerances and variotypes.
                Dim alLocalDataProcessed As Integer

                If aclsVariographyDirection.Parameterized = True Then
                        Call modGeneralModeling.RawSemivariogramCalculation(aclsVariographyDirection, adLocalPrimaryX, adLocalPrimaryY, adLocalPrimaryZ, adLocalPrimaryData, adLocalSecondaryX, adLocalSecondaryY, adLocalSecondaryZ, adLocalSecondaryData, abCrossSemiVariogram, aclsErrorReport, alPrimaryDataLoopStart, alPrimaryDataLoopEnd, alSecondaryDataLoopStart, alSecondaryDataLoopEnd, alLocalDataProcessed)
                        ' Lag derivation is skipped when the raw calculation reports any error, so
                        ' the direction keeps its previous lags.
                        If aclsErrorReport.ErrorID <> aclsErrorReport.ErrorConstants.NoErrors Then
                                GoTo LocalErrorHandler
                        End If
                        aclsVariographyDirection.DetermineLagDistanceAndLagValuesBasedOnCurrentRawResults()
                End If
                Exit Sub

LocalErrorHandler:

        End Sub

        ''' <summary>
        ''' For one depth level, resamples each horizontal angle's lag curve at x * adSectionLength
        ''' for x = 1 to alNumberOfSections, writing adContouredRoseValues(angle, x);
        ''' alMaxNumberOfLags bounds the lag index read from the grid.
        ''' </summary>
        Public Sub CalculateRoseDirectionValues(ByRef alZIndex As Integer, ByRef adRoseSemivariogramValues(,,,) As Double, ByRef adContouredRoseValues(,) As Double, ByRef adSectionLength As Double, ByRef adMaxLag As Double, ByRef alMaxNumberOfLags As Integer, ByRef alNumberOfSections As Integer, ByRef abProceed As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants)

                '   This procedure drives the code to calculate the section points
                '   for the rose distances

                Dim i, j, k As Integer
                Dim x, adNewDistance As Double
                Dim adTempLags(,) As Double
                Dim localErrorReport As New clsErrorReport
                Dim dMissingCalculatedValue As Double = aclsSADAConstants.MissingCalculatedValue

                On Error GoTo ErrorHandler
                With localErrorReport
                        .PrepareMeAsLocalErrorReport(aclsErrorReport, "CalculateRoseDirectionValues")
                End With

                GotoApplicationDirectory()

                ReDim adTempLags(2, alMaxNumberOfLags)
                Dim dPieSliceLag As Double
                Dim adLocalNumberOfHorizontalAngles As Integer

                ' The upper bound of dimension 1 (angles) sets the row count, covering angle
                ' indices 0 to N.
                adLocalNumberOfHorizontalAngles = adRoseSemivariogramValues.GetUpperBound(1)
                ReDim adContouredRoseValues(adLocalNumberOfHorizontalAngles, alNumberOfSections)

                For i = 0 To adLocalNumberOfHorizontalAngles
                        k = 0
                        ' A fresh zeroed array for each angle clears the previous angle's pairs
                        ' and leaves column 0 as (0, 0), which CalculateRosePointValue uses as the
                        ' left end of the first segment.
                        ReDim adTempLags(2, alMaxNumberOfLags)
                        For j = 1 To alMaxNumberOfLags
                                ' Missing entries are skipped and the rest are packed from column
                                ' 1, so gaps in the lag list close up; unused columns beyond k
                                ' stay 0.
                                If adRoseSemivariogramValues(alZIndex, i, j, 1) <> dMissingCalculatedValue Then
                                        k = k + 1
                                        adTempLags(1, k) = adRoseSemivariogramValues(alZIndex, i, j, 1)
                                        adTempLags(2, k) = adRoseSemivariogramValues(alZIndex, i, j, 2)
                                End If
                        Next j

                        For x = 1 To alNumberOfSections
                                adNewDistance = x * adSectionLength
                                dPieSliceLag = modRoseDiagram.CalculateRosePointValue(adNewDistance, adTempLags, dMissingCalculatedValue)
                                ' Rounding depends on size: values with magnitude up to 1 keep 6
                                ' decimals (0.1234567 becomes 0.123457), values of 1000 or more
                                ' keep 2 (1234.5678 becomes 1234.57), and anything else, including
                                ' values below -1, keeps 4 (12.345678 becomes 12.3457).
                                If Math.Abs(dPieSliceLag) <= 1 Then
                                        adContouredRoseValues(i, x) = System.Math.Round(dPieSliceLag, 6)
                                Else
                                        If dPieSliceLag >= 1000 Then
                                                adContouredRoseValues(i, x) = System.Math.Round(dPieSliceLag, 2)
                                        Else
                                                adContouredRoseValues(i, x) = System.Math.Round(dPieSliceLag, 4)
                                        End If
                                End If
                        Next x
                Next i
                Exit Sub


' The local report, prepared with this procedure's name, is cloned into the caller's report; the
' error number and wrapped message are then set and abProceed is cleared.
ErrorHandler:
                abProceed = False
                aclsErrorReport = localErrorReport.Clone
                aclsErrorReport.ErrorID = Err.Number
                aclsErrorReport.ErrorDescription = "An unexpected error (" & Err.Description & ") occured while creating the Rose diagram."
        End Sub

        ''' <summary>
        ''' Linear interpolation on the first segment whose right end reaches adValue, using columns
        ''' i-1 and i of adLags (row 1 distance, row 2 value). Example: pairs (0,0), (10,2), (20,6)
        ''' with value 15 match at column 2; the slope is (6-2)/(20-10) = 0.4, the intercept 6 -
        ''' 0.4*20 = -2, and the result 0.4*15 - 2 = 4.
        ''' </summary>
        Public Function CalculateRosePointValue(ByRef adValue As Double, ByRef adLags(,) As Double, ByRef adUnestimatedValue As Double) As Double
                '   This function takes a value, the appropriate lags
                '   and lag value pairs, and returns the new value
                '   interpolated from the passed values.

                Dim i As Integer
                Dim bFound As Boolean
                Dim dTempYValue, dTempSlope, dTempXValue, dTempYIntercept As Double

                i = 1
                ' bFound stays True while searching and is set False once a bracketing lag is
                ' found, which ends the loop.
                bFound = True
                Dim alNumberOfLags As Integer
                alNumberOfLags = adLags.GetUpperBound(1)

                Do While i <= alNumberOfLags And bFound = True
                        ' When the first column matches, column 0 serves as the left end, so
                        ' adLags needs a valid column 0.
                        If adValue <= adLags(1, i) Then
                                'first check to see if the Value is less than the maximum distance
                                dTempXValue = adLags(1, i - 1)
                                dTempYValue = adLags(2, i - 1)
                                dTempSlope = (adLags(2, i) - dTempYValue) / (adLags(1, i) - dTempXValue)
                                dTempYIntercept = adLags(2, i) - (dTempSlope * adLags(1, i))
                                bFound = False
                        End If
                        i = i + 1
                Loop
                ' i is still 1 only when the array has no columns beyond 0, and then the result is
                ' 0.
                If i = 1 Then
                        CalculateRosePointValue = 0
                Else
                        If bFound = False Then
                                CalculateRosePointValue = (dTempSlope * adValue) + dTempYIntercept
                        Else
                                ' Values beyond every stored distance return adUnestimatedValue;
                                ' for positive distances the trailing zero columns never match, so
                                ' this covers points past the last real lag.
                                CalculateRosePointValue = adUnestimatedValue
                        End If
                End If
        End Function

        ''' <summary>
        ''' Builds 70 evenly spaced distances up to adMaximumDistance into adRoseDistances(1..70)
        ''' and fills adContouredRoseValues for one depth level at those same distances, so column x
        ''' of the result lines up with adRoseDistances(x).
        ''' </summary>
        Public Sub LinearInterpolationOfLagValues(ByRef alZlevelIndex As Integer, ByRef adRoseSemivariogramValues(,,,) As Double, ByRef adContouredRoseValues(,) As Double, ByRef adRoseDistances() As Double, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants, ByRef adMaximumDistance As Double)
                Dim i As Integer
                Dim dMaxLag As Double
                Dim dAddedDist As Double
                Dim localErrorReports As New clsErrorReport
                Dim dMissingCalculatedValue As Double = aclsSADAConstants.MissingCalculatedValue

                With localErrorReports
                        .PrepareMeAsLocalErrorReport(aclsErrorReport, "LinearInterpolationOfLagValues")
                End With

                On Error GoTo ErrorHandler

                Dim alHorizontalAngles, alNumberOfLags As Integer
                dMaxLag = -10 ^ 20

                alHorizontalAngles = adRoseSemivariogramValues.GetUpperBound(1)
                ' The upper bound of the lag dimension, sized as LagNumber + 2 in
                ' CalculateRoseCovarianceValues, is passed on as the maximum lag count.
                alNumberOfLags = adRoseSemivariogramValues.GetUpperBound(2)

                dMaxLag = adMaximumDistance
                'now create the Rose Diagram Distances and call the Rose Diagram Values
                Dim alNumberOfDistances As Integer
                alNumberOfDistances = 70
                ReDim adRoseDistances(alNumberOfDistances)


                ' The step is the maximum divided by 70, e.g. a maximum of 700 gives distances 10,
                ' 20, ..., 700; index 0 stays 0.
                dAddedDist = dMaxLag / alNumberOfDistances
                For i = 1 To alNumberOfDistances
                        adRoseDistances(i) = i * dAddedDist
                Next i
                ' abOk is set True first, so only the inner call's error path can turn it False.
                abOk = True

                Call CalculateRoseDirectionValues(alZlevelIndex, adRoseSemivariogramValues, adContouredRoseValues, dAddedDist, dMaxLag, alNumberOfLags, alNumberOfDistances, abOk, aclsErrorReport, aclsSADAConstants)
                Exit Sub

' Errors raised here replace the caller's report with a clone of the local one and display it;
' errors caught inside CalculateRoseDirectionValues are recorded there but not displayed.
ErrorHandler:
                aclsErrorReport = localErrorReports.Clone
                aclsErrorReport.DisplayErrorMessage()
        End Sub
End Module
