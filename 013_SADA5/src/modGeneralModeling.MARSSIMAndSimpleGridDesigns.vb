' Works out a MARSSIM sample design and places grid-based sample points inside the current layer's
' polygon area. CalculateMARSSIMSampleDesign copies a design's settings into an external MARSSIM
' calculation and writes the results back. When placement is requested, it hands the sample count
' to SimpleGridDesign or RandomSampleDesign by classification, then stores the points in the
' design. SimpleGridDesign and SimpleUnalignedGridDesign share one search: from a random origin
' they bisect the grid block side length until NewCalculateNumberOfSamplesForSimpleGrid reports
' the requested count, retrying with new origins, then expand each kept grid point into samples
' through SimulateASampleOffAGrid. Results return through ByRef arrays filled from index 1, and
' failures or cancels set ErrorID to -1 on the shared error report.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modGeneralModeling

    ''' <summary>
    ''' Either returns the stored points of a locked design or recalculates the design and,
    ''' optionally, places samples. On return alNumberofNewSamples and adNewX/Y/Z carry the placed
    ''' points, and a failed MARSSIM calculation is reported through aclsErrorReport.
    ''' </summary>
    Public Sub CalculateMARSSIMSampleDesign(ByRef adbSADAFile As DAO.Database, ByRef aclsDataSpatialExtent As clsDataSpatialExtent, ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef acolLayers As colLayer, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alNumberofNewSamples As Integer, ByRef aclsCurrentHTMLReport As clsHTMLReport, ByRef aclsErrorReport As clsErrorReport, ByRef abActuallyPlaceTheSamplesAsWell As Boolean)
        Dim alStatisticalTest As Integer
        Dim adSurveyArea As Double
        Dim adDCGL As Double, adAreaFactor As Double, adDCGLemc As Double
        Dim adLBGR As Double, adMDC As Double, adGridArea As Double, adRESRADGridArea As Double, adGridAreaUsed As Double, adSigma As Double, adAlpha As Double, adBeta As Double
        Dim alClassification As Integer
        Dim abInstrumentSensitivityPassed As Boolean
        Dim asUnits As String, asInstrumentType As String, asInstrumentRad As String
        Dim achrFinal As Char
        Dim alOriginalNumberOfSamples As Integer, alAlternativeNumberOfSamples As Integer, alNumberOfSamples As Integer
        Dim aclsElipGrid As clsElipGrid
        Dim asWorkingReportName As String
        Dim asReportDirectory As String
        Dim bCancel As Boolean
        Dim bOk As Boolean
        Dim lGridType As Integer
        Dim bPolygonEffectAccounted As Boolean
        Dim dEpsilon As Double
        Dim dMinSpatialExtentLength As Double
        Dim dMaxSpatialExtentLength As Double
        Dim alNumberOfNewSamplesWithoutSamplesOffOfGrid As Integer
        Dim abOnlyOneIteration As Boolean

        'Used to test if the sampling design is locked or not
        Dim bDesignWasLocked As Boolean

        Dim asngSeed As Single

        Dim oMARSSIM As FSERAv5.MARSSIM
        oMARSSIM = New FSERAv5.MARSSIMClass

        Dim alTotalNumberOfGridSamples As Integer
        Dim adXGridSamples() As Double
        Dim adYGridSamples() As Double

        Dim lError As Integer

        aclsElipGrid = New clsElipGrid

        bPolygonEffectAccounted = True

        Dim aclsSADAConstants As New clsSADAConstants

        'Initialize the random seed so that whatever comes back from the MARSSIM
        'dll can vary.  Doing it this way, I don't have to take a random seed
        'off of the form.
        Randomize()
        ' Rnd returns a value in [0, 1), so the seed lies in [0, 100) and can never equal the -999
        ' sentinel that SimpleGridDesign checks; the grid search is therefore always reseeded from
        ' this value.
        asngSeed = (Rnd() * 100)

        oMARSSIM = New FSERAv5.MARSSIMClass
        ' With On Error Resume Next in force for the rest of the routine, a run-time error
        ' continues at the next statement instead of leaving the sub, so a failed MARSSIM
        ' calculation is seen only through bOk.
        On Error Resume Next
        lError = 0
        If Err.Number > 0 Then
            lError = 0
        End If

        ' A locked design is not recalculated: its stored points and count are copied into the
        ' ByRef outputs and the routine exits before any MARSSIM call or placement.
        If (aclsMARSSIMSampleDesign.MARSSIMDesignWasLocked = True) Then
            aclsMARSSIMSampleDesign.RetrieveSampleDesign(alNumberofNewSamples, adNewX, adNewY, adNewZ, bDesignWasLocked)
            Exit Sub
        End If

        Dim asInstr As String
        asInstr = "Default"

        'Set the survey area.
        If aclsMARSSIMSampleDesign.AllowUserToSpecifyArea = False Then
            With aclsMARSSIMSampleDesign
                .SiteBoundaries = aclsDataSpatialExtent
                If acolLayers.CurrentLayer.PolygonLevel Is Nothing Then
                    .PolygonLevel = Nothing
                Else
                    .PolygonLevel = acolLayers.CurrentLayer.PolygonLevel
                End If
                .SurveyArea = AreaOfPolygon(aclsDataSpatialExtent, acolLayers.CurrentLayer.PolygonLevel, bOk)
            End With
        Else
            With aclsMARSSIMSampleDesign
                .SiteBoundaries = Nothing
                .SurveyArea = .SurveyArea
                .PolygonLevel = Nothing
            End With
        End If

        'Run the program...
        With aclsMARSSIMSampleDesign

            .SADAFile = adbSADAFile

            ' Copies every design setting into a local so the variables can be handed to the
            ' MARSSIM calculation, which may return revised values in them; they are written back
            ' to the design only when it reports success.
            alStatisticalTest = .StatisticalTest


            adSurveyArea = .SurveyArea
            adDCGL = .DCGL
            adAreaFactor = .AreaFactor
            adDCGLemc = .DCGLemc
            adLBGR = .LBGR
            adSigma = .Sigma
            adAlpha = .alpha
            adBeta = .beta
            abInstrumentSensitivityPassed = .InstrumentSensitivityPassed
            asUnits = .Units
            asInstrumentType = .InstrumentType
            asInstrumentRad = .InstrumentRad
            adMDC = .MDC
            adGridArea = .GridArea
            adRESRADGridArea = .RESRADGridArea
            adGridAreaUsed = .GridAreaUsed
            ' The hot-spot area is read from the freshly created MARSSIM object before its
            ' calculation runs.
            aclsElipGrid.HotSpotArea = oMARSSIM.HotSpotGridArea
            ' Grid spacing is the side of a square with the used grid area; e.g. a GridAreaUsed of
            ' 25 gives an XLength of 5.
            aclsElipGrid.XLength = adGridAreaUsed ^ 0.5
            aclsElipGrid.Shape = 1
            aclsElipGrid.GridType = .GridType
            aclsElipGrid.UserSpecifiedAngle = 0
            aclsElipGrid.Ratio = 1
            aclsElipGrid.GridDef = True
            aclsElipGrid.HotSpotDef = True

            ' 4 * Atan(1) is pi, so with Shape 1 this is the radius of a circle whose area is the
            ' hot-spot area; e.g. an area of 100 gives sqrt(100 / 3.14159), about 5.64.
            aclsElipGrid.AxisLength = System.Math.Sqrt(aclsElipGrid.HotSpotArea / (aclsElipGrid.Shape * (4 * System.Math.Atan(1))))

            ' Without a current report, empty directory and report names are passed on to the
            ' calculation.
            If aclsCurrentHTMLReport Is Nothing Then
                asReportDirectory = ""
                asWorkingReportName = ""
            Else
                asWorkingReportName = aclsCurrentHTMLReport.WorkingReportName
                asReportDirectory = aclsCurrentHTMLReport.ReportDirectory
            End If

            With oMARSSIM

                ' Classification is wrapped in parentheses, so it goes in as an expression and
                ' anything the call writes to that argument does not reach the design; the grid
                ' type is passed as one less than the design's value.
                .ShowMeTheMARSSIM(adbSADAFile, asInstr, alStatisticalTest, (aclsMARSSIMSampleDesign.Classification), adSurveyArea, adDCGL, adAreaFactor, adDCGLemc, adLBGR, adSigma, adAlpha, adBeta, abInstrumentSensitivityPassed, asUnits, asInstrumentType, asInstrumentRad, adMDC, adGridArea, adRESRADGridArea, adGridAreaUsed, alOriginalNumberOfSamples, alAlternativeNumberOfSamples, alNumberOfSamples, aclsElipGrid.AxisLength, aclsElipGrid.Shape, aclsElipGrid.Angle, aclsElipGrid.XLength, aclsElipGrid.GridType - 1, aclsElipGrid.Ratio, aclsElipGrid.Probability, asReportDirectory, asWorkingReportName, bOk)
            End With


            ' Only on success are the possibly revised inputs and the three sample counts copied
            ' back; RevisedDCGLemc receives the same value as DCGLemc.
            If bOk = True Then
                .StatisticalTest = alStatisticalTest
                .SurveyArea = adSurveyArea
                .DCGL = adDCGL
                .AreaFactor = adAreaFactor
                .DCGLemc = adDCGLemc
                .LBGR = adLBGR
                .Sigma = adSigma
                .alpha = adAlpha
                .beta = adBeta
                .InstrumentSensitivityPassed = abInstrumentSensitivityPassed
                .Units = asUnits
                .InstrumentType = asInstrumentType
                .InstrumentRad = asInstrumentRad
                .MDC = adMDC
                .GridArea = adGridArea
                .RESRADGridArea = adRESRADGridArea
                .GridAreaUsed = adGridAreaUsed
                .OriginalNumberOfSamples = alOriginalNumberOfSamples
                .AlternativeNumberOfSamples = alAlternativeNumberOfSamples
                .NumberOfSamples = alNumberOfSamples
                .RevisedDCGLemc = adDCGLemc
            Else
                GoTo ErrorHandler
            End If


            ' Samples are placed only when the caller asks for it and the area came from the
            ' polygon, since the user-specified branch leaves no site boundaries to place into.
            If abActuallyPlaceTheSamplesAsWell = True And aclsMARSSIMSampleDesign.AllowUserToSpecifyArea = False Then
                ' Classifications 0 and 1 get a systematic grid sized to the MARSSIM sample count;
                ' SimpleGridDesign writes the count it actually placed into alNumberofNewSamples,
                ' which differs from the request when no grid fits exactly.
                If aclsMARSSIMSampleDesign.Classification = 0 Or aclsMARSSIMSampleDesign.Classification = 1 Then
                    SimpleGridDesign(adNewX, adNewY, adNewZ, aclsMARSSIMSampleDesign.NumberOfSamples, aclsMARSSIMSampleDesign.GridType, acolLayers, aclsDataSpatialExtent, False, alNumberofNewSamples, asngSeed, aclsErrorReport, Nothing, Nothing)
                    ' Under Option Strict Off the Integer ErrorID is read as a Boolean, so any
                    ' nonzero value, such as the -1 set on cancel, exits before the design's count
                    ' and points are overwritten.
                    If aclsErrorReport.ErrorID Then
                        Exit Sub
                    End If

                End If

                ' Classification 2 draws random points within the bounding box of the spatial
                ' extent, and the placed count is taken to be the requested count.
                If aclsMARSSIMSampleDesign.Classification = 2 Then
                    RandomSampleDesign(adNewX, adNewY, adNewZ, aclsMARSSIMSampleDesign.NumberOfSamples, aclsDataSpatialExtent.EastingMinimum, aclsDataSpatialExtent.EastingMaximum, aclsDataSpatialExtent.NorthingMinimum, aclsDataSpatialExtent.NorthingMaximum, acolLayers, False, asngSeed)
                    alNumberofNewSamples = aclsMARSSIMSampleDesign.NumberOfSamples
                End If


                ' The design's count becomes the number actually placed before the points are
                ' stored, so count and arrays agree; for a classification other than 0, 1 or 2,
                ' neither branch runs and the caller's incoming count and arrays are stored.
                aclsMARSSIMSampleDesign.NumberOfSamples = alNumberofNewSamples
                aclsMARSSIMSampleDesign.SetSampleDesign(aclsMARSSIMSampleDesign.NumberOfSamples, adNewX, adNewY, adNewZ)
            End If

            ' Normal exit releases the MARSSIM object; the error path below does not pass through
            ' here.
            oMARSSIM = Nothing
            aclsSADAConstants = Nothing
            Exit Sub

' Reached only through the GoTo when the MARSSIM calculation returns bOk False, a case the message
' treats as either an error or a user cancel.
ErrorHandler:
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Error or user canceled."

        End With
    End Sub

    ''' <summary>
    ''' Places a systematic grid of alNumPoints points inside the current layer's polygon by
    ''' searching for a block side length and origin that yield that count, then turns each grid
    ''' point into one or more samples. Outputs are adNewX/Y/Z filled from index 1 with the total in
    ''' alTotalNumberOfSamples; adXLength and adYLength receive the starting side length.
    ''' </summary>
    Public Sub SimpleGridDesign(ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alNumPoints As Integer, ByRef alGridType As Integer, ByRef acolLayers As colLayer, ByRef aclsSpatialExtent As clsDataSpatialExtent, ByRef abCoreSample As Boolean, ByRef alTotalNumberOfSamples As Integer, ByRef asngSeed As Single, ByRef aclsErrorReport As clsErrorReport, ByRef adXLength As Double, ByRef adYLength As Double)
        Dim i As Integer
        Dim j As Integer
        Dim bOk As Boolean
        Dim aclsLayer As clsLayer
        Dim aclsSADAConstants As New clsSADAConstants
        Dim dEpsilon As Double
        Dim dMinSpatialExtentLength As Double
        Dim dMaxSpatialExtentLength As Double

        Dim adShiftedX As Double, adShiftedY As Double
        Dim adSquareArea As Double
        Dim adSurveyArea As Double
        Dim adBlockSideLength1 As Double
        Dim dInitialBlockSideLength As Double
        Dim dBlockSideLengthStep As Double

        Dim adCellCenterX() = Nothing, adCellCenterY() = Nothing

        Dim al2DCounter As Integer
        Dim adGridShiftedX As Double, adGridShiftedY As Double
        Dim adGridSideLength As Double, adGridSideLength2 As Double
        Dim alReducedNumPoints As Integer
        Dim alInterval As Integer

        Dim dBlockSideLengthLowerLimit As Double
        Dim dBlockSideLengthUpperLimit As Double
        Dim dMiddle As Double
        Dim alBlockSideIterationNumber As Integer
        Dim alMaxBlockSideLengthIterations As Integer
        Dim dWantedEpsilon As Double
        Dim alLargestNumberOfSamplesSoFar As Integer
        Dim dLargestBlockSideLengthSoFar As Double
        Dim dXStart As Double
        Dim dYStart As Double
        Dim adLastPossibleX() As Double
        Dim adLastPossibleY() As Double
        Dim adLastPossibleBlockSideLength As Double
        Dim afrmSingleProgressSimpleGrid As frmSingleProgress
        Dim alNumberOfSamplesTooBig As Integer

        Dim alTotalNumberOfNewGridLocations As Integer
        Dim adSampleLocationX1() As Double, adSampleLocationY1() As Double

        Dim alNumberOfSamplesFromSinglePlane As Integer
        Dim adSampleLocationX() As Double, adSampleLocationY() As Double, adSampleLocationZ() As Double
        Dim adXVariate As Double, adYVariate As Double, adDiameter As Double

        Dim adXOriginalSmartGrid() As Double, adYOriginalSmartGrid() As Double
        Dim pointX() As Double, pointY() As Double
        Dim pointZ() As Double
        Dim adPointX() As Double, adPointY() As Double
        Dim adPointZ() As Double
        Dim adZBottomLayerGrid1() As Double

        Dim z As Double
        Dim lCalculationStep As Integer

        Dim alReducedReducedNumPoints As Integer
        Dim alNumberOfErrors As Integer
        Dim alIntervalReduced As Integer

        Dim alNumberExtrasAdded As Integer
        Dim alIteration As Integer
        Dim adLeftoverX() As Double
        Dim adLeftoverY() As Double
        Dim adLeftoverZ() As Double
        Dim adCombinedX() As Double
        Dim adCombinedY() As Double
        Dim adCombinedZ() As Double
        Dim alNumberAdded As Integer
        Dim adRandomNumbers() As Single
        Dim bInWhichBlockSSDPoint As Boolean
        Dim adSubCellPortionX As Double

        Dim asngXValues() As Single
        Dim alLocationOfValues() As Integer
        Dim aSmartGrid() As clsPoint
        Dim asngSingleSeed As Single
        Dim lThirdGridTotal As Integer
        Dim FoundSpot As Boolean
        Dim alActualNumberOfNewGridLocations As Integer
        Dim adx2D, ady2D As Double
        Dim l2DCounter2 As Integer
        Dim adOriginalNumberOfSamples As Integer
        Dim adNumberOfSamples As Integer
        Dim adInitialNumberOfSamples As Integer

        ' Appends this routine's name to the error location, so nested calls build a path showing
        ' where an error arose.
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation & "\SimpleGridDesign"

        aclsLayer = acolLayers.CurrentLayer
        ' Exits with ErrorID -1 before touching the output arrays when the current layer is not
        ' turned on.
        If aclsLayer.Interpolate = False Then
            MsgBox("Current layer not turned on.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        ' With several layers, the user is told which layer's z range the grid is built on.
        If acolLayers.NumberOfLayers > 1 Then MsgBox("Building simple grid based on layer [" & aclsLayer.ZMinimum & "," & aclsLayer.ZMaximum & "].")

        ' Outputs are cleared up front so a cancel or error exit leaves no points from an earlier
        ' run.
        adNewX = Nothing
        adNewY = Nothing
        adNewZ = Nothing

        ' The polygon area drives the starting side length below.
        adSurveyArea = AreaOfPolygon(aclsSpatialExtent, aclsLayer.PolygonLevel, bOk)

        ReDim aSmartGrid(alNumPoints)

        adSquareArea = adSurveyArea / alNumPoints

        ' Both grid types start the search at the side of a square whose area is the survey area
        ' divided by the requested count; e.g. 10000 square units and 25 points give a square area
        ' of 400 and a starting side of 20.
        If alGridType = 1 Then ' elip
            dInitialBlockSideLength = System.Math.Sqrt(adSquareArea)
        Else ' circ
            dInitialBlockSideLength = System.Math.Sqrt(adSquareArea)
        End If

        Dim asngSingleRandomNumber As Single
        ' Any seed other than -999 reseeds the Rnd generator through a negative argument, so a
        ' given seed repeats the sequence of later Rnd values; -999 leaves the generator as it is.
        If asngSeed <> -999 Then
            asngSingleRandomNumber = Rnd(-1 * Math.Abs(asngSeed))
        End If

        Dim vUpper As Double
        Dim vLower As Double
        vLower = aclsSpatialExtent.EastingMinimum
        vUpper = aclsSpatialExtent.EastingMaximum
        Dim dX As Double
        ' The first grid origin is a random point within the bounding box of the spatial extent.
        dX = GetRandom(vLower, vUpper)

        vLower = aclsSpatialExtent.NorthingMinimum
        vUpper = aclsSpatialExtent.NorthingMaximum
        Dim dY As Double
        dY = GetRandom(vLower, vUpper)

        alIteration = 1
        ' The bisection stops once its step falls to a millionth of the shorter extent side; e.g.
        ' ranges of 1000 and 500 give 0.0005.
        dEpsilon = 0.000001 * Min(aclsSpatialExtent.EastingRange, aclsSpatialExtent.NorthingRange)

        ' The best count, side and origin are initialised once and persist across every origin
        ' tried, so the final placement uses the best result from any origin.
        alTotalNumberOfNewGridLocations = 0
        alLargestNumberOfSamplesSoFar = 0
        dLargestBlockSideLengthSoFar = 0
        dXStart = dX
        dYStart = dY

        ' At most 500 origins are tried, and the progress form's range is set to match.
        alMaxBlockSideLengthIterations = 500

        'Set up the progress form to potentially cancel a long search.
        afrmSingleProgressSimpleGrid = New frmSingleProgress
        afrmSingleProgressSimpleGrid.Text = "Placing new samples..."

        afrmSingleProgressSimpleGrid.ShowTheForm("Searching...", 0, alMaxBlockSideLengthIterations, "", False)

        ' Each outer pass bisects the side length for one origin; the loop ends when the last
        ' count equals alNumPoints or the last allowed origin has been tried.
        Do While alTotalNumberOfNewGridLocations <> alNumPoints And alIteration < alMaxBlockSideLengthIterations + 1

            ' Each origin restarts the bisection between 0 and the longer extent side, with the
            ' step equal to the starting side.
            dBlockSideLengthLowerLimit = 0
            adBlockSideLength1 = dInitialBlockSideLength
            dBlockSideLengthUpperLimit = Max(aclsSpatialExtent.EastingRange, aclsSpatialExtent.NorthingRange)
            dBlockSideLengthStep = dInitialBlockSideLength
            ' Only the starting side is reported through these ByRef outputs; the side the search
            ' settles on is not written to them.
            adXLength = dInitialBlockSideLength
            adYLength = dInitialBlockSideLength

            afrmSingleProgressSimpleGrid.UpdateTheForm("Searching...", alIteration, "")
            'Loop until either we've found it or the differences bewteen the limits is less than six decimal places.
            Do While alTotalNumberOfNewGridLocations <> alNumPoints And dBlockSideLengthStep > dEpsilon

                ' Counts the grid points inside the polygon for this side and origin; this search
                ' call passes False, while the final call after the search passes True and is the
                ' one whose point arrays are used.
                alTotalNumberOfNewGridLocations = NewCalculateNumberOfSamplesForSimpleGrid(alGridType, aclsLayer.PolygonLevel, adBlockSideLength1, aclsSpatialExtent, dX, dY, False, adPointX, adPointY, bOk)

                If bOk = False Then
                    aclsErrorReport.ErrorID = -1
                    aclsErrorReport.ErrorDescription = "Error with calculating number of samples."
                    afrmSingleProgressSimpleGrid.UnloadTheForm()
                    Exit Sub
                End If


                ' DoEvents lets the progress form register a Cancel click during the search; a
                ' cancel exits with ErrorID -1, leaving the outputs cleared.
                System.Windows.Forms.Application.DoEvents()
                If afrmSingleProgressSimpleGrid.ProcessWasCanceled = True Then
                    afrmSingleProgressSimpleGrid.UnloadTheForm()
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If


                ' Bisection on the side: too few points means blocks are too large, so the current
                ' side becomes the upper bound and the next side is the midpoint toward the lower
                ' bound; too many points raises the lower bound and moves toward the upper one.
                ' E.g. with 25 wanted, side 20 giving 22 points moves to 10 with step 10; if 10
                ' then gives 90 points, the next side is 15 with step 5.
                Select Case alTotalNumberOfNewGridLocations
                    Case alNumPoints
                        alLargestNumberOfSamplesSoFar = alTotalNumberOfNewGridLocations
                        dLargestBlockSideLengthSoFar = adBlockSideLength1
                        dXStart = dX
                        dYStart = dY

                    ' The largest undershoot becomes the best only while the best is not already
                    ' an overshoot, since any count below the target is smaller than a best above
                    ' it.
                    Case Is < alNumPoints
                        If alTotalNumberOfNewGridLocations > alLargestNumberOfSamplesSoFar Then
                            alLargestNumberOfSamplesSoFar = alTotalNumberOfNewGridLocations
                            dLargestBlockSideLengthSoFar = adBlockSideLength1
                            dXStart = dX
                            dYStart = dY
                        End If

                        dBlockSideLengthUpperLimit = adBlockSideLength1
                        dBlockSideLengthStep = System.Math.Abs(adBlockSideLength1 - (dBlockSideLengthLowerLimit + adBlockSideLength1) / 2)
                        adBlockSideLength1 = (dBlockSideLengthLowerLimit + adBlockSideLength1) / 2
                    ' An overshoot always replaces a best below the target, and after that only a
                    ' smaller overshoot replaces it; e.g. for 25 wanted, counts 22, 27, 24, 26
                    ' leave bests of 22, 27, 27, 26, so the nearest count above the target wins
                    ' over any count below it.
                    Case Is > alNumPoints
                        If alLargestNumberOfSamplesSoFar < alNumPoints Then
                            alLargestNumberOfSamplesSoFar = alTotalNumberOfNewGridLocations
                            dLargestBlockSideLengthSoFar = adBlockSideLength1
                            dXStart = dX
                            dYStart = dY
                        ElseIf alTotalNumberOfNewGridLocations < alLargestNumberOfSamplesSoFar Then
                            alLargestNumberOfSamplesSoFar = alTotalNumberOfNewGridLocations
                            dLargestBlockSideLengthSoFar = adBlockSideLength1
                            dXStart = dX
                            dYStart = dY
                        End If

                        dBlockSideLengthLowerLimit = adBlockSideLength1
                        dBlockSideLengthStep = System.Math.Abs(dBlockSideLengthUpperLimit - (dBlockSideLengthUpperLimit + adBlockSideLength1) / 2)
                        adBlockSideLength1 = (dBlockSideLengthUpperLimit + adBlockSideLength1) / 2
                End Select

                afrmSingleProgressSimpleGrid.UpdateTheForm("Searching...", alIteration, "")
            Loop

            ' When the best misses the target, a new random origin is drawn and the iteration
            ' advances; when it hits, nothing changes and the outer loop ends because the last
            ' count equals the target.
            Select Case alLargestNumberOfSamplesSoFar
                Case alNumPoints
                Case Is < alNumPoints
                    alIteration = alIteration + 1
                    vLower = aclsSpatialExtent.EastingMinimum
                    vUpper = aclsSpatialExtent.EastingMaximum
                    dX = GetRandom(vLower, vUpper)
                    vLower = aclsSpatialExtent.NorthingMinimum
                    vUpper = aclsSpatialExtent.NorthingMaximum
                    dY = GetRandom(vLower, vUpper)
                Case Is > alNumPoints
                    alIteration = alIteration + 1
                    vLower = aclsSpatialExtent.EastingMinimum
                    vUpper = aclsSpatialExtent.EastingMaximum
                    dX = GetRandom(vLower, vUpper)
                    vLower = aclsSpatialExtent.NorthingMinimum
                    vUpper = aclsSpatialExtent.NorthingMaximum
                    dY = GetRandom(vLower, vUpper)
            End Select

        Loop

        ' Fills the progress bar before reporting the result.
        afrmSingleProgressSimpleGrid.UpdateTheForm("Searching...", alMaxBlockSideLengthIterations, "")

        ' The reported count is the best found, which can lie above or below the request when no
        ' exact grid exists.
        If alLargestNumberOfSamplesSoFar = alNumPoints Then
            MsgBox(alNumPoints & " sample locations successfully identified.")
        Else
            MsgBox("SADA not able to locate exactly " & alNumPoints & " in the form of a grid given the spatial extents and polygon(s) that are in place. " & alLargestNumberOfSamplesSoFar & " have been identified and are now shown.")
        End If

        ' The winning side and origin are run again with the True flag to produce the point
        ' coordinates; each point's z is the layer's vertical interpolation point, with index 0 of
        ' the arrays unused.
        If alLargestNumberOfSamplesSoFar > 0 Then
            alTotalNumberOfNewGridLocations = NewCalculateNumberOfSamplesForSimpleGrid(alGridType, aclsLayer.PolygonLevel, dLargestBlockSideLengthSoFar, aclsSpatialExtent, dXStart, dYStart, True, adPointX, adPointY, bOk)

            ReDim adPointZ(alLargestNumberOfSamplesSoFar)
            For i = 1 To alLargestNumberOfSamplesSoFar
                adPointZ(i) = aclsLayer.VerticalInterpolationPoint
            Next

            ' Each grid point is expanded by SimulateASampleOffAGrid into
            ' alNumberOfSamplesFromSinglePlane samples that are appended after those already kept;
            ' adInitialNumberOfSamples starts at zero and holds the running total.
            For j = 1 To alLargestNumberOfSamplesSoFar
                SimulateASampleOffAGrid(acolLayers, adPointX(j), adPointY(j), adPointZ(j), abCoreSample, alNumberOfSamplesFromSinglePlane, adNewX, adNewY, adNewZ, pointX, pointY, pointZ, aclsErrorReport, aclsSADAConstants, Nothing)

                ' ReDim Preserve grows the outputs to the new running total while keeping earlier
                ' samples; e.g. three grid points yielding two samples each grow the upper bound
                ' to 2, then 4, then 6.
                ReDim Preserve adNewX(adInitialNumberOfSamples + alNumberOfSamplesFromSinglePlane)
                ReDim Preserve adNewY(adInitialNumberOfSamples + alNumberOfSamplesFromSinglePlane)
                ReDim Preserve adNewZ(adInitialNumberOfSamples + alNumberOfSamplesFromSinglePlane)

                For i = 1 To alNumberOfSamplesFromSinglePlane
                    adNewX(adInitialNumberOfSamples + i) = pointX(i)
                    adNewY(adInitialNumberOfSamples + i) = pointY(i)
                    adNewZ(adInitialNumberOfSamples + i) = pointZ(i)
                Next


                'Record the number of samples kept so far.
                adInitialNumberOfSamples = adInitialNumberOfSamples + alNumberOfSamplesFromSinglePlane
            Next
        Else
            ' With no grid point found the outputs come back as Nothing and the total as zero.
            adNewX = Nothing
            adNewY = Nothing
            adNewZ = Nothing
        End If
        alTotalNumberOfSamples = adInitialNumberOfSamples

        'Clean up.
        If afrmSingleProgressSimpleGrid Is Nothing = False Then
            Call afrmSingleProgressSimpleGrid.UnloadTheForm()
        End If


        aclsSADAConstants = Nothing

    End Sub

    ''' <summary>
    ''' Runs the same side-length and origin search as SimpleGridDesign, but moves each grid point
    ''' to a random spot within its block before simulating it, giving an unaligned grid. The seed
    ''' is an Integer, with -999 meaning the first origin is not seeded, and the allowed offset is a
    ''' percentage of the final block side.
    ''' </summary>
    Public Sub SimpleUnalignedGridDesign(ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alNumPoints As Integer, ByRef alGridType As Integer, ByRef acolLayers As colLayer, ByRef aclsSpatialExtent As clsDataSpatialExtent, ByRef abCoreSample As Boolean, ByRef alTotalNumberOfSamples As Integer, ByRef alSeed As Integer, ByRef aclsErrorReport As clsErrorReport, ByRef aclsMediaData As clsMediaData, ByRef adSubCellConstraintPercentage As Double)
        Dim i As Integer
        Dim j As Integer
        Dim bOk As Boolean
        Dim aclsLayer As clsLayer
        Dim aclsSADAConstants As New clsSADAConstants
        Dim dEpsilon As Double
        Dim dMinSpatialExtentLength As Double
        Dim dMaxSpatialExtentLength As Double

        Dim adShiftedX As Double, adShiftedY As Double
        Dim adSquareArea As Double
        Dim adSurveyArea As Double
        Dim adBlockSideLength1 As Double
        Dim dInitialBlockSideLength As Double
        Dim dBlockSideLengthStep As Double

        Dim adCellCenterX() = Nothing, adCellCenterY() = Nothing

        Dim al2DCounter As Integer
        Dim adGridShiftedX As Double, adGridShiftedY As Double
        Dim adGridSideLength As Double, adGridSideLength2 As Double
        Dim alReducedNumPoints As Integer
        Dim alInterval As Integer

        Dim dBlockSideLengthLowerLimit As Double
        Dim dBlockSideLengthUpperLimit As Double
        Dim dMiddle As Double
        Dim alBlockSideIterationNumber As Integer
        Dim alMaxBlockSideLengthIterations As Integer
        Dim dWantedEpsilon As Double
        Dim alLargestNumberOfSamplesSoFar As Integer
        Dim dLargestBlockSideLengthSoFar As Double
        Dim dX As Double, dY As Double
        Dim dXStart As Double, dYStart As Double
        Dim vUpper As Double
        Dim vLower As Double
        Dim adLastPossibleX() As Double
        Dim adLastPossibleY() As Double
        Dim adLastPossibleBlockSideLength As Double
        Dim afrmSingleProgressSimpleGrid As frmSingleProgress
        Dim alNumberOfSamplesTooBig As Integer

        Dim alTotalNumberOfNewGridLocations As Integer
        Dim adSampleLocationX1() As Double, adSampleLocationY1() As Double

        Dim alNumberOfSamplesFromSinglePlane As Integer
        Dim adSampleLocationX() As Double, adSampleLocationY() As Double, adSampleLocationZ() As Double
        Dim adXVariate As Double, adYVariate As Double, adDiameter As Double

        Dim adXOriginalSmartGrid() As Double, adYOriginalSmartGrid() As Double
        Dim pointX() As Double, pointY() As Double
        Dim pointZ() As Double
        Dim adPointX() As Double, adPointY() As Double
        Dim adPointZ() As Double
        Dim adZBottomLayerGrid1() As Double

        Dim z As Double
        Dim lCalculationStep As Integer

        Dim alReducedReducedNumPoints As Integer
        Dim alNumberOfErrors As Integer
        Dim alIntervalReduced As Integer

        Dim alNumberExtrasAdded As Integer
        Dim alIteration As Integer
        Dim adLeftoverX() As Double
        Dim adLeftoverY() As Double
        Dim adLeftoverZ() As Double
        Dim adCombinedX() As Double
        Dim adCombinedY() As Double
        Dim adCombinedZ() As Double
        Dim alNumberAdded As Integer
        Dim adRandomNumbers() As Single
        Dim bInWhichBlockSSDPoint As Boolean
        Dim adSubCellPortionX As Double

        Dim asngXValues() As Single
        Dim alLocationOfValues() As Integer
        Dim aSmartGrid() As clsPoint
        Dim asngSingleSeed As Single
        Dim lThirdGridTotal As Integer
        Dim FoundSpot As Boolean
        Dim alActualNumberOfNewGridLocations As Integer
        Dim adx2D, ady2D As Double
        Dim l2DCounter2 As Integer
        Dim adOriginalNumberOfSamples As Integer
        Dim adNumberOfSamples As Integer
        Dim adInitialNumberOfSamples As Integer
        Dim adExcessNumberOfSamples As Integer

        Dim x, y As Double
        Dim ThisListOfCellCenterXLocations() As Double
        Dim ThisListOfCellCenterYLocations() As Double
        Dim TotalSquaresToConsider As Integer
        Dim d As Double
        Dim m As Double
        Dim ThisSquaresCount As Integer
        Dim n As Double

        Dim iRow() As Integer
        Dim iCol() As Integer

        Dim dSubCellCalculationPercentage As Double
        Dim dSingleX As Double
        Dim dSingleY As Double

        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation & "\NewSimpleUnalignedGridDesign"

        aclsLayer = acolLayers.CurrentLayer
        ' Same early exit as in SimpleGridDesign when the current layer is not turned on.
        If aclsLayer.Interpolate = False Then
            MsgBox("Current layer not turned on.")
            aclsErrorReport.ErrorID = -1
            Exit Sub
        End If

        If acolLayers.NumberOfLayers > 1 Then MsgBox("Building simple grid based on layer [" & aclsLayer.ZMinimum & "," & aclsLayer.ZMaximum & "].")

        adNewX = Nothing
        adNewY = Nothing
        adNewZ = Nothing

        ' The polygon area divided by the requested count sets the starting square side, as in
        ' SimpleGridDesign.
        adSurveyArea = AreaOfPolygon(aclsSpatialExtent, aclsLayer.PolygonLevel, bOk)

        ReDim aSmartGrid(alNumPoints)

        adSquareArea = adSurveyArea / alNumPoints

        If alGridType = 1 Then ' elip
            dInitialBlockSideLength = System.Math.Sqrt(adSquareArea)
        Else ' circ
            dInitialBlockSideLength = System.Math.Sqrt(adSquareArea)
        End If

        'NOTE:  SETTING THE SEED WITH A GLOBAL SEED NUMBER MAKES IT A RANDOM GENERATOR.
        'WHEN YOU DO NOT SET A SEED NUMBER, IT STARTS OUT RANDOMLY, BUT IT RETURNS THE
        'SAME NUMBER EACH TIME FOR A NEW GENERATION.
        If alSeed = -999 Then
            vLower = aclsSpatialExtent.EastingMinimum
            vUpper = aclsSpatialExtent.EastingMaximum
            dX = GetRandom(vLower, vUpper)

            vLower = aclsSpatialExtent.NorthingMinimum
            vUpper = aclsSpatialExtent.NorthingMaximum
            dY = GetRandom(vLower, vUpper)

        Else

            Rnd(-1 * alSeed)

            dX = Rnd()

            ' E.g. a Rnd value of 0.25 with an easting minimum of 100 and range of 400 puts the
            ' origin at 200.
            dX = dX * aclsSpatialExtent.EastingRange + aclsSpatialExtent.EastingMinimum

            dY = Rnd()
            dY = dY * aclsSpatialExtent.NorthingRange + aclsSpatialExtent.NorthingMinimum

        End If

        alIteration = 1

        ' The tolerance here is ten times that of SimpleGridDesign: a hundred-thousandth of the
        ' shorter side, e.g. 0.005 for ranges of 1000 and 500.
        dEpsilon = 0.00001 * Min(aclsSpatialExtent.EastingRange, aclsSpatialExtent.NorthingRange)

        Dim dMaxValue As Double
        dMaxValue = Max(aclsSpatialExtent.EastingRange, aclsSpatialExtent.NorthingRange)

        alTotalNumberOfNewGridLocations = 0
        alLargestNumberOfSamplesSoFar = 0
        dLargestBlockSideLengthSoFar = 0
        dXStart = dX
        dYStart = dY

        ' Only 100 origins are tried here, against 500 in SimpleGridDesign.
        alMaxBlockSideLengthIterations = 100

        'Set up the progress form to potentially cancel a long search.
        afrmSingleProgressSimpleGrid = New frmSingleProgress
        afrmSingleProgressSimpleGrid.ShowTheForm("Searching...", 0, alMaxBlockSideLengthIterations, "", False)


        Do While alTotalNumberOfNewGridLocations <> alNumPoints And alIteration < alMaxBlockSideLengthIterations + 1

            dBlockSideLengthStep = dInitialBlockSideLength
            dBlockSideLengthLowerLimit = 0
            adBlockSideLength1 = dInitialBlockSideLength
            dBlockSideLengthUpperLimit = Max(aclsSpatialExtent.EastingRange, aclsSpatialExtent.NorthingRange)

            afrmSingleProgressSimpleGrid.UpdateTheForm("Searching...", alIteration, "")
            Do While alTotalNumberOfNewGridLocations <> alNumPoints And dBlockSideLengthStep > dEpsilon

                ' Counts polygon-contained grid points for the current side and origin, as in
                ' SimpleGridDesign's search.
                alTotalNumberOfNewGridLocations = NewCalculateNumberOfSamplesForSimpleGrid(alGridType, aclsLayer.PolygonLevel, adBlockSideLength1, aclsSpatialExtent, dX, dY, False, adPointX, adPointY, bOk)

                If bOk = False Then
                    aclsErrorReport.ErrorID = -1
                    aclsErrorReport.ErrorDescription = "Error with calculating number of samples."
                    afrmSingleProgressSimpleGrid.UnloadTheForm()
                    Exit Sub
                End If


                ' Lets a Cancel click on the progress form stop the search with ErrorID -1 and the
                ' outputs cleared.
                System.Windows.Forms.Application.DoEvents()
                If afrmSingleProgressSimpleGrid.ProcessWasCanceled = True Then
                    afrmSingleProgressSimpleGrid.UnloadTheForm()
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If

                ' Same bisection and best-so-far rules as SimpleGridDesign, including preferring
                ' the nearest overshoot over any undershoot.
                Select Case alTotalNumberOfNewGridLocations
                    Case alNumPoints
                        alLargestNumberOfSamplesSoFar = alTotalNumberOfNewGridLocations
                        dLargestBlockSideLengthSoFar = adBlockSideLength1
                        dXStart = dX
                        dYStart = dY
                    Case Is < alNumPoints
                        If alTotalNumberOfNewGridLocations > alLargestNumberOfSamplesSoFar Then
                            alLargestNumberOfSamplesSoFar = alTotalNumberOfNewGridLocations
                            dLargestBlockSideLengthSoFar = adBlockSideLength1
                            dXStart = dX
                            dYStart = dY
                        End If

                        dBlockSideLengthUpperLimit = adBlockSideLength1
                        dBlockSideLengthStep = System.Math.Abs(adBlockSideLength1 - (dBlockSideLengthLowerLimit + adBlockSideLength1) / 2)
                        adBlockSideLength1 = (dBlockSideLengthLowerLimit + adBlockSideLength1) / 2
                    Case Is > alNumPoints
                        If alLargestNumberOfSamplesSoFar < alNumPoints Then
                            alLargestNumberOfSamplesSoFar = alTotalNumberOfNewGridLocations
                            dLargestBlockSideLengthSoFar = adBlockSideLength1
                            dXStart = dX
                            dYStart = dY
                        ElseIf alTotalNumberOfNewGridLocations < alLargestNumberOfSamplesSoFar Then
                            alLargestNumberOfSamplesSoFar = alTotalNumberOfNewGridLocations
                            dLargestBlockSideLengthSoFar = adBlockSideLength1
                            dXStart = dX
                            dYStart = dY
                        End If

                        dBlockSideLengthLowerLimit = adBlockSideLength1
                        dBlockSideLengthStep = System.Math.Abs(dBlockSideLengthUpperLimit - (dBlockSideLengthUpperLimit + adBlockSideLength1) / 2)
                        adBlockSideLength1 = (dBlockSideLengthUpperLimit + adBlockSideLength1) / 2
                End Select

                afrmSingleProgressSimpleGrid.UpdateTheForm("Searching...", alIteration, "")
            Loop

            ' Later origins always come from GetRandom, whether or not a seed was given.
            Select Case alLargestNumberOfSamplesSoFar
                Case alNumPoints
                Case Is < alNumPoints
                    alIteration = alIteration + 1
                    vLower = aclsSpatialExtent.EastingMinimum
                    vUpper = aclsSpatialExtent.EastingMaximum
                    dX = GetRandom(vLower, vUpper)
                    vLower = aclsSpatialExtent.NorthingMinimum
                    vUpper = aclsSpatialExtent.NorthingMaximum
                    dY = GetRandom(vLower, vUpper)
                Case Is > alNumPoints
                    alIteration = alIteration + 1
                    vLower = aclsSpatialExtent.EastingMinimum
                    vUpper = aclsSpatialExtent.EastingMaximum
                    dX = GetRandom(vLower, vUpper)
                    vLower = aclsSpatialExtent.NorthingMinimum
                    vUpper = aclsSpatialExtent.NorthingMaximum
                    dY = GetRandom(vLower, vUpper)
            End Select

        Loop

        ' Completes the progress bar and reports the best count, which may differ from the
        ' request.
        afrmSingleProgressSimpleGrid.UpdateTheForm("Searching...", alMaxBlockSideLengthIterations, "")

        If alLargestNumberOfSamplesSoFar = alNumPoints Then
            MsgBox(alNumPoints & " sample locations successfully identified.")
        Else
            MsgBox("SADA not able to locate exactly " & alNumPoints & " in the form of a grid given the spatial extents and polygon(s) that are in place. " & alLargestNumberOfSamplesSoFar & " have been identified and are now shown.")
        End If

        Dim j2 As Integer

        If alLargestNumberOfSamplesSoFar > 0 Then
            ' Re-runs the winning side and origin with the True flag to obtain the grid points,
            ' each given the layer's vertical interpolation point as z.
            alTotalNumberOfNewGridLocations = NewCalculateNumberOfSamplesForSimpleGrid(alGridType, aclsLayer.PolygonLevel, dLargestBlockSideLengthSoFar, aclsSpatialExtent, dXStart, dYStart, True, adPointX, adPointY, bOk)

            ReDim adPointZ(alLargestNumberOfSamplesSoFar)
            For i = 1 To alLargestNumberOfSamplesSoFar
                adPointZ(i) = aclsLayer.VerticalInterpolationPoint
            Next

            For j = 1 To alLargestNumberOfSamplesSoFar
                ' Simulate a sample
                ' Get X, Y

                dSubCellCalculationPercentage = dLargestBlockSideLengthSoFar * adSubCellConstraintPercentage / 100

                ' The offset limit is the given percentage of the winning block side, e.g. 30
                ' percent of a side of 20 gives 6; RandomizeWithinABlock returns the moved point
                ' in dSingleX and dSingleY, with the seed and media data passed through.
                RandomizeWithinABlock(adPointX(j), adPointY(j), adPointZ(j), dSubCellCalculationPercentage, 100, acolLayers, alSeed, dSingleX, dSingleY, aclsMediaData)


                ' The moved point, not the grid point, is simulated, while its z still comes from
                ' the layer's vertical interpolation point.
                SimulateASampleOffAGrid(acolLayers, dSingleX, dSingleY, adPointZ(j), abCoreSample, alNumberOfSamplesFromSinglePlane, adNewX, adNewY, adNewZ, pointX, pointY, pointZ, aclsErrorReport, aclsSADAConstants, Nothing)

                ' Grows the outputs to the running total and appends this point's samples after
                ' those already kept, leaving index 0 unused.
                ReDim Preserve adNewX(adInitialNumberOfSamples + alNumberOfSamplesFromSinglePlane)
                ReDim Preserve adNewY(adInitialNumberOfSamples + alNumberOfSamplesFromSinglePlane)
                ReDim Preserve adNewZ(adInitialNumberOfSamples + alNumberOfSamplesFromSinglePlane)

                For i = 1 To alNumberOfSamplesFromSinglePlane
                    adNewX(adInitialNumberOfSamples + i) = pointX(i)
                    adNewY(adInitialNumberOfSamples + i) = pointY(i)
                    adNewZ(adInitialNumberOfSamples + i) = pointZ(i)
                Next

                'Record the number of samples kept so far.
                adInitialNumberOfSamples = adInitialNumberOfSamples + alNumberOfSamplesFromSinglePlane
            Next
        Else
            adNewX = Nothing
            adNewY = Nothing
            adNewZ = Nothing
        End If
        ' The total counts simulated samples, which can exceed the number of grid points when a
        ' point yields several samples.
        alTotalNumberOfSamples = adInitialNumberOfSamples

        'Clean up.
        If afrmSingleProgressSimpleGrid Is Nothing = False Then
            ' Unloads the progress form on the normal path; the error and cancel exits unload it
            ' themselves.
            Call afrmSingleProgressSimpleGrid.UnloadTheForm()
        End If

        aclsSADAConstants = Nothing
        Exit Sub

    End Sub

End Module
