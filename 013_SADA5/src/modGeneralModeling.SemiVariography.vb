' Computes experimental semivariograms and prepares their inputs.
' SetupPrimaryAndSecondaryDataSetsForModelingSupport builds the local primary and secondary point
' arrays, either as the full sets or cut down to selected points.
' CalculateSemiVariographyForASingleDirection then feeds those arrays, block by block, into the
' raw accumulation held by a clsVariographyDirection, with progress, cancel and early-stop
' handling. Two writers put a direction's settings into gamv5.par and the points into temp.dat in
' the current directory. An older routine filters per-lag results into compact output arrays.
' Point arrays are 1-based throughout, and a clsErrorReport carries failures back to callers.
Option Strict Off
Option Explicit On

Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modGeneralModeling
#Region "Variable Section"

#End Region

#Region "Variogram Function Section"

    ''' <summary>
    ''' Builds a raw semivariogram, or a cross-semivariogram when abCrossSemiVariogram is True, for
    ''' one direction. It pairs each block of secondary points with each block of primary points and
    ''' hands every block pair to RawSemivariogramCalculation. Nothing happens unless the direction
    ''' is Parameterized. DetermineLagDistanceAndLagValuesBasedOnCurrentRawResults then runs on
    ''' whatever has been accumulated, including after a Good Enough stop, but not after a cancel or
    ''' an error.
    ''' </summary>
    Public Sub CalculateSemiVariographyForASingleDirection(ByRef aclsVariographyDirection As clsVariographyDirection, ByRef alLocalNumberOfPrimaryData As Integer, ByRef adLocalPrimaryX() As Double, ByRef adLocalPrimaryY() As Double, ByRef adLocalPrimaryZ() As Double, ByRef adLocalPrimaryData() As Double, ByRef alLocalNumberOfSecondaryData As Integer, ByRef adLocalSecondaryX() As Double, ByRef adLocalSecondaryY() As Double, ByRef adLocalSecondaryZ() As Double, ByRef adLocalSecondaryData() As Double, ByRef abCrossSemiVariogram As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmAdvancedProgress As frmAdvancedProgress, ByRef abShowProgressWindow As Boolean, ByRef abShowProgressAsGraphic As Boolean)
        
        'Changes
        'Handles calculation of raw semi variogram and collection of information so that
        'bar graph can be displayed.
        
        'Purpose is to collect a raw semi-variogram continuity analysis metrics.
        
        Dim lLag, lCounter As Integer
        Dim lPointOne, lNumberOfPointsInGroupOne As Integer
        Dim lPointNumberTwo, lNumberOfPointsInGroupTwo As Integer
        Dim lStartPointOne, lEndPointOne As Integer
        Dim lStartPointTwo, lEndPointTwo As Integer
        Dim lNumberOfPairs As Integer
        ' Starts at 0 by VB default and only feeds the progress percentage.
        Dim lTotalNumberOfPairs As Long
        
        If aclsVariographyDirection.Parameterized = True Then
            Dim LocalX() As Double
            Dim LocalY() As Double
            ' Lag bins run from 1 to LagNumber + 2, two past the requested count, and index 0
            ' stays unused. Each bin's x position is its number times LagLength, so a LagLength of
            ' 10 gives 10, 20, 30 and so on.
            ReDim LocalX(aclsVariographyDirection.LagNumber + 2)
            ReDim LocalY(aclsVariographyDirection.LagNumber + 2)
            For lLag = 1 To (aclsVariographyDirection.LagNumber + 2)
                LocalX(lLag) = lLag * aclsVariographyDirection.LagLength
            Next lLag
            
            'Set up progress bar information
            lNumberOfPointsInGroupOne = 50
            ' The end index is Min(count, start + 50), so a block spans up to 51 points. For
            ' example, 120 points give blocks 1–51, 52–102 and 103–120. Smaller blocks mean more
            ' frequent progress updates and cancel checks.
            lNumberOfPointsInGroupTwo = 50
            afrmAdvancedProgress.SetThirdBarInformation(True, "Collecting experimental pairs...", 0, 100, 0, False, abShowProgressWindow, abShowProgressWindow, False)
            
            ' The raw arrays must be sized to the same LagNumber + 2 bins before the first block
            ' calculation adds into them.
            aclsVariographyDirection.SetRawAndFinalArrayBounds(aclsVariographyDirection.LagNumber + 2)
            lPointNumberTwo = 1
            Do While lPointNumberTwo <= alLocalNumberOfSecondaryData
                lStartPointTwo = lPointNumberTwo
                lEndPointTwo = System.Math.Min(alLocalNumberOfSecondaryData, (lStartPointTwo + lNumberOfPointsInGroupTwo))
                lPointOne = 1
                Do While lPointOne <= alLocalNumberOfPrimaryData 'Other point is just a data point.
                    lStartPointOne = lPointOne
                    lEndPointOne = System.Math.Min(alLocalNumberOfPrimaryData, (lStartPointOne + lNumberOfPointsInGroupOne))
                    ' Passes inclusive index ranges for both blocks; lNumberOfPairs is the pair
                    ' count reported for this block pair.
                    Call RawSemivariogramCalculation(aclsVariographyDirection, adLocalPrimaryX, adLocalPrimaryY, adLocalPrimaryZ, adLocalPrimaryData, adLocalSecondaryX, adLocalSecondaryY, adLocalSecondaryZ, adLocalSecondaryData, abCrossSemiVariogram, aclsErrorReport, lStartPointOne, lEndPointOne, lStartPointTwo, lEndPointTwo, lNumberOfPairs)
                    lTotalNumberOfPairs = lTotalNumberOfPairs + lNumberOfPairs
                    ' Any error from a block stops all remaining blocks and skips the final lag
                    ' determination. The error ID stays as the block calculation set it.
                    If aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.NoErrors Then
                        'Do nothing
                    Else
                        GoTo ErrorHandler
                    End If
                    lPointOne = lEndPointOne + 1
                    ' Percent done is 100 × pairs so far / (primary count × secondary count). For
                    ' example, 3,000 pairs with 120 primary and 100 secondary points gives 25.
                    afrmAdvancedProgress.SetThirdBarInformation(True, "Collecting experimental pairs... ", 0, 100, CInt((100 * lTotalNumberOfPairs) / (alLocalNumberOfPrimaryData * alLocalNumberOfSecondaryData)), False, abShowProgressWindow, abShowProgressWindow, False)
                    ' Lets the progress form process Cancel and Good Enough clicks before their
                    ' flags are read below.
                    System.Windows.Forms.Application.DoEvents()
                    If afrmAdvancedProgress.UserCanceled = True Then
                        ' A cancel leaves partial sums in the direction object and never reaches
                        ' the final lag determination.
                        aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                        GoTo NoMoreMemoryProblem
                    End If
                    ' Good Enough leaves the inner loop here and the outer loop just after it. The
                    ' remaining blocks are skipped, but the pairs already collected are still
                    ' finalized.
                    If afrmAdvancedProgress.UserPressedGoodEnough = True Then
                        Exit Do
                    End If
                    
                    If abShowProgressWindow = True Then 'Really a message passed back to the second screen.
                        For lCounter = 1 To (aclsVariographyDirection.LagNumber + 2)
                            ' The plotted value is half the mean raw sum, sum / (2 × pairs). For
                            ' example, a raw sum of 40 over 8 pairs plots 2.5. Bins with no pairs
                            ' plot 0, which avoids dividing by zero.
                            If aclsVariographyDirection.RawNumberOfPairs(lCounter) > 0 Then
                                LocalY(lCounter) = (aclsVariographyDirection.RawSemiVariogramValues(lCounter) / aclsVariographyDirection.RawNumberOfPairs(lCounter)) * 0.5
                            Else
                                LocalY(lCounter) = 0
                            End If
                        Next lCounter
                        afrmAdvancedProgress.ShowProgressAsBarGraph(LocalX, LocalY, "Lag Bin Progress")
                    End If
                Loop
                ' Propagates the Good Enough stop out of the outer block loop too.
                If afrmAdvancedProgress.UserPressedGoodEnough = True Then
                    Exit Do
                End If
                lPointNumberTwo = lEndPointTwo + 1
            Loop
            Call aclsVariographyDirection.DetermineLagDistanceAndLagValuesBasedOnCurrentRawResults()
        End If
        
        Exit Sub
' Cancel path: records UserCanceled and a readable description for the caller.
NoMoreMemoryProblem:

        aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
        aclsErrorReport.ErrorDescription = "User canceled"
        Exit Sub
' Error path: returns with the error report exactly as the block calculation left it.
ErrorHandler:
        Exit Sub
    End Sub

    ''' <summary>
    ''' Fills the local point arrays used for variography, either with all points or with only those
    ''' whose include flag is True, packed from index 1.
    ''' </summary>
    Public Sub SetupPrimaryAndSecondaryDataSetsForModelingSupport(ByRef abUseOnlySelectedData As Boolean, ByRef alNumberOfPrimaryData As Integer, ByRef adPrimaryX() As Double, ByRef adPrimaryY() As Double, ByRef adPrimaryZ() As Double, ByRef adPrimaryData() As Double, ByRef abIncludePrimaryPoint() As Boolean, ByRef alNumberOfSecondaryData As Integer, ByRef adSecondaryX() As Double, ByRef adSecondaryY() As Double, ByRef adSecondaryZ() As Double, ByRef adSecondaryData() As Double, ByRef abIncludeSecondaryPoint() As Boolean, ByRef alLocalNumberOfPrimaryData As Integer, ByRef adLocalPrimaryX() As Double, ByRef adLocalPrimaryY() As Double, ByRef adLocalPrimaryZ() As Double, ByRef adLocalPrimaryData() As Double, ByRef alLocalNumberOfSecondaryData As Integer, ByRef adLocalSecondaryX() As Double, ByRef adLocalSecondaryY() As Double, ByRef adLocalSecondaryZ() As Double, ByRef adLocalSecondaryData() As Double)
        'Changes
        'Handles grouping of data and ability to use only selected data for SADA post investigation
        '----------

        Dim bSelectedData As Boolean
        Dim lLocalPoint As Integer

        'Here is where the data setup issues must be handled.
        If abUseOnlySelectedData = False Then
            ' Array assignment shares the same array objects, so the local arrays alias the
            ' inputs, and writing a local element changes the original.
            adLocalPrimaryData = adPrimaryData
            adLocalPrimaryX = adPrimaryX
            adLocalPrimaryY = adPrimaryY
            adLocalPrimaryZ = adPrimaryZ
            alLocalNumberOfPrimaryData = alNumberOfPrimaryData
            adLocalSecondaryData = adSecondaryData
            adLocalSecondaryX = adSecondaryX
            adLocalSecondaryY = adSecondaryY
            adLocalSecondaryZ = adSecondaryZ
            alLocalNumberOfSecondaryData = alNumberOfSecondaryData
        Else
            'need to pare down the data for the primary data only.
            alLocalNumberOfPrimaryData = 0
            
            ' The arrays are sized to the full count first so every selected point fits. Include
            ' flags are read 1-based, so abIncludePrimaryPoint needs at least
            ' alNumberOfPrimaryData + 1 elements.
            ReDim adLocalPrimaryData(alNumberOfPrimaryData)
            ReDim adLocalPrimaryX(alNumberOfPrimaryData)
            ReDim adLocalPrimaryY(alNumberOfPrimaryData)
            ReDim adLocalPrimaryZ(alNumberOfPrimaryData)
            For lLocalPoint = 1 To alNumberOfPrimaryData
                bSelectedData = True
                ' Inside this branch the flag is True, so each point's include flag decides
                ' whether it is kept.
                If abUseOnlySelectedData Then
                    bSelectedData = abIncludePrimaryPoint(lLocalPoint)
                End If
                If bSelectedData Then
                    ' Packs kept points forward. For example, flags T, F, T, T, F over 5 points
                    ' give a count of 3, with local indices 1–3 holding original points 1, 3 and
                    ' 4.
                    alLocalNumberOfPrimaryData = alLocalNumberOfPrimaryData + 1
                    adLocalPrimaryX(alLocalNumberOfPrimaryData) = adPrimaryX(lLocalPoint)
                    adLocalPrimaryY(alLocalNumberOfPrimaryData) = adPrimaryY(lLocalPoint)
                    adLocalPrimaryZ(alLocalNumberOfPrimaryData) = adPrimaryZ(lLocalPoint)
                    adLocalPrimaryData(alLocalNumberOfPrimaryData) = adPrimaryData(lLocalPoint)
                End If
            Next lLocalPoint
            ' Trims to the kept count while keeping index 0. With nothing selected the count is 0,
            ' so the variography loops run no blocks.
            ReDim Preserve adLocalPrimaryData(alLocalNumberOfPrimaryData)
            ReDim Preserve adLocalPrimaryX(alLocalNumberOfPrimaryData)
            ReDim Preserve adLocalPrimaryY(alLocalNumberOfPrimaryData)
            ReDim Preserve adLocalSecondaryData(alLocalNumberOfPrimaryData)
            ReDim Preserve adLocalPrimaryZ(alLocalNumberOfPrimaryData)
            
            'Need to pare down the data for the secondary data only.
            ReDim adLocalSecondaryData(alNumberOfSecondaryData)
            ReDim adLocalSecondaryX(alNumberOfSecondaryData)
            ReDim adLocalSecondaryY(alNumberOfSecondaryData)
            ReDim adLocalSecondaryData(alNumberOfSecondaryData)
            ReDim adLocalSecondaryZ(alNumberOfSecondaryData)
            alLocalNumberOfSecondaryData = 0
            ' Same packing for the secondary set, driven by abIncludeSecondaryPoint.
            For lLocalPoint = 1 To alNumberOfSecondaryData
                bSelectedData = True
                If abUseOnlySelectedData Then
                    bSelectedData = abIncludeSecondaryPoint(lLocalPoint)
                End If
                If bSelectedData Then
                    alLocalNumberOfSecondaryData = alLocalNumberOfSecondaryData + 1
                    adLocalSecondaryX(alLocalNumberOfSecondaryData) = adSecondaryX(lLocalPoint)
                    adLocalSecondaryY(alLocalNumberOfSecondaryData) = adSecondaryY(lLocalPoint)
                    adLocalSecondaryZ(alLocalNumberOfSecondaryData) = adSecondaryZ(lLocalPoint)
                    adLocalSecondaryData(alLocalNumberOfSecondaryData) = adSecondaryData(lLocalPoint)
                End If
            Next lLocalPoint
            ReDim Preserve adLocalSecondaryData(alLocalNumberOfSecondaryData)
            ReDim Preserve adLocalSecondaryX(alLocalNumberOfSecondaryData)
            ReDim Preserve adLocalSecondaryY(alLocalNumberOfSecondaryData)
            ReDim Preserve adLocalSecondaryData(alLocalNumberOfSecondaryData)
            ReDim Preserve adLocalSecondaryZ(alLocalNumberOfSecondaryData)
        End If
    End Sub

    ''' <summary>
    ''' Writes gamv5.par as seven lines: the maximum data count, the two ±1.0E+20 values, the lag
    ''' number, lag length and lag tolerance, the six direction values, and finally 1, 2, the
    ''' probability flag and the indicator value.
    ''' </summary>
    Public Sub WriteGAMV5ParametersToFile(ByRef aclsVariographyDirection As clsVariographyDirection, ByRef alMaximumNumberOfData As Integer, ByRef alCutoffCounter As Integer, ByRef adCutoff As Double)
        
        'Changes
        'This applies to calculating
        '----------

        'This routine took a variogram that is bundled with the class variography direction
        'and put it into the GAMV5 format.  It also takes some information
        'such as number primary data to input into the GAMV5 format.
        Dim lFileNumber As Integer
        Dim lIndicatorValue As Integer
        Dim lProbabilityFlag As Integer
        Dim dTukeyIcoln As Double
        Dim dTukeyParameter As Double
        Dim llocalVariographyDirection As clsVariographyDirection

        With mclsSADAConstants.GeospatialConstants
            ' Cutoff counters 0, 11 and 12 give flag 1 with indicator 0. Any other counter gives
            ' flag 10 and the cutoff rounded by CInt, which uses banker's rounding, so 2.5 becomes
            ' 2 and 3.5 becomes 4.
            Select Case alCutoffCounter
                Case 0, 11, 12
                    lProbabilityFlag = 1
                    lIndicatorValue = 0
                Case Else
                    lProbabilityFlag = 10
                    lIndicatorValue = CInt(adCutoff)
            End Select
        End With

        dTukeyParameter = -1.0E+20
        dTukeyIcoln = 1.0E+20

        ' FreeFile returns a file number not currently in use.
        lFileNumber = FreeFile()
        Call GotoApplicationDirectory()
        llocalVariographyDirection = aclsVariographyDirection
        'This writes out GSLIB files specifically for GAMV5.
        FileOpen(lFileNumber, "gamv5.par", OpenMode.Output) 'Input File Name
        'Write the 1st line.
        PrintLine(lFileNumber, alMaximumNumberOfData)
        PrintLine(lFileNumber, dTukeyParameter, dTukeyIcoln)
        PrintLine(lFileNumber, llocalVariographyDirection.LagNumber)
        PrintLine(lFileNumber, llocalVariographyDirection.LagLength)
        PrintLine(lFileNumber, llocalVariographyDirection.LagTolerance)
        ' PrintLine places comma-separated arguments in print zones on one line: the horizontal
        ' angle, tolerance and bandwidth, then the same three for the vertical direction.
        PrintLine(lFileNumber, llocalVariographyDirection.HorizontalAngle, llocalVariographyDirection.HorizontalAngleTolerance, llocalVariographyDirection.HorizontalBandwidth, llocalVariographyDirection.ZAngle, llocalVariographyDirection.ZAngleTolerance, llocalVariographyDirection.ZBandwidth)
        PrintLine(lFileNumber, 1, 2, lProbabilityFlag, lIndicatorValue)

        ' No error trapping is active in this routine, so a failure to open or write propagates to
        ' the caller.
        FileClose(lFileNumber)
        ' Clears only the local reference; the caller's direction object is unaffected.
        llocalVariographyDirection = Nothing
    End Sub

    ''' <summary>
    ''' Writes temp.dat in the current directory, one line per point: easting, northing, vertical,
    ''' then the value twice. The point count is adEasting's upper bound and points are read from
    ''' index 1, so the other arrays must reach the same bound.
    ''' </summary>
    Public Sub WriteGamv5TemporaryDataFile(ByRef adEasting() As Double, ByRef adNorthing() As Double, ByRef adVertical() As Double, ByRef adValue() As Double)
        ' Any failing statement is skipped and execution continues, so an open failure or a short
        ' array yields missing output with no error raised to the caller.
        On Error Resume Next

        Dim lPointNumber, lFileNumber As Integer
        Dim lTotalNumberOfData As Integer

        lTotalNumberOfData = adEasting.GetUpperBound(0)
        ' An array holding only index 0 writes nothing and leaves any existing temp.dat untouched.
        If lTotalNumberOfData > 0 Then
            lFileNumber = FreeFile()
            Call GotoApplicationDirectory()
            FileOpen(lFileNumber, "temp.dat", OpenMode.Output)
            For lPointNumber = 1 To lTotalNumberOfData
                PrintLine(lFileNumber, adEasting(lPointNumber), adNorthing(lPointNumber), adVertical(lPointNumber), adValue(lPointNumber), adValue(lPointNumber))
            Next
           
            FileClose(lFileNumber)
   
        End If
    End Sub

    ''' <summary>
    ''' Takes lag and direction settings and sizes GSLIB-style work arrays. It then copies the bins
    ''' that pass its zero filters into adLag, adLagValue and alNumberOfPairedSemiVariogramPoints
    ''' from index 1, returning the kept count in alCounter. Fewer than 3 data points, or at most
    ''' one kept bin, sets ErrorID -1 and shows a message box.
    ''' </summary>
    Public Sub CalculateSingleVariogramOld(ByRef alNumberOfCondiditioningData As Integer, ByRef adConditioningEasting() As Double, ByRef adConditioningNorthing() As Double, ByRef adConditioningDepth() As Double, ByRef adConditioningData() As Double, ByRef alLagNumber As Integer, ByRef adLagLength As Double, ByRef adLagTolerance As Double, ByRef adIndicatorCutoff As Double, ByRef abIndicatorVariogram As Boolean, ByRef adAngle As Double, ByRef adTolerance As Double, ByRef adBandwidth As Double, ByRef adZAngle As Double, ByRef adZtolerance As Double, ByRef adZBandwidth As Double, ByRef adLag() As Double, ByRef adLagValue() As Double, ByRef alCounter As Integer, ByRef alNumberOfPairedSemiVariogramPoints() As Integer, ByRef abShowZeroPairedPoints As Boolean, ByRef abShowZeroValuedPoints As Boolean, ByRef aclsErrorReport As clsErrorReport)
        
        'Changes
        'Included the ability to change the lag length.  Before this allowed the lag to stay at 1.
        'This handles GSLIB calculated variograms.  Essentially this calculates isotropic variograms.  Handles both indicator and direct variograms.
        '----------
        
        Dim lCounter As Integer
        Dim bOkayVariogram, bOkayValueAndPairs As Boolean
        Dim ldRFromGRFUtility() As Double 'This should be the same as adLagValue.
        Dim ldBinAndColumnInBinCounts() As Double 'This should be the same as alNumberOfPairedSemiVariogramPoints
        Dim possiblyReducedDistances() As Double
        
        Dim ldhsiz, dbstp As Double
        Dim ldCutoff As Double
        Dim ddcutt(1) As Double
        Dim lcut(1) As Double
        Dim nst(1) As Double
        Dim ldHowClose, ldCmpa As Double
        Dim l10AndTheNumberOfSample As Double
        Dim ldhseq As Double
        Dim dClosestEasting As Double
        Dim ldNumberOfLagsCalculatedFromData, ldNumberOfLagsRequested As Double
        Dim ldMaxP, ldL As Double
        Dim ltmin, ltmax As Double
        Dim ladAzAngle(1) As Double
        Dim ladTolArray(1) As Double
        Dim Bandwidth(1) As Double
        Dim ladZAzAngle(1) As Double
        Dim ladZTolArray(1) As Double
        Dim ladZBandwidth(1) As Double
        
        'These are the error trapping objects
        
        On Error GoTo NoMoreMemoryProblem
        
        Dim lLagNumber, lNumberOfGoodLags As Integer
        Dim lRoutineName As String
        ' Saves the caller's error location and appends this routine's name. Only the normal end
        ' restores it; the early exits and the handler leave the appended name.
        lRoutineName = aclsErrorReport.ErrorLocation

        aclsErrorReport.ErrorLocation = lRoutineName & "\CalculateSingleVariogram"

        Call GotoApplicationDirectory()

        If alNumberOfCondiditioningData > 0 Then
            lLagNumber = alLagNumber
            ' Preserve keeps existing contents. The lag + 4 elements leave room for the lag + 2
            ' bins scanned below.
            ReDim Preserve adLag(lLagNumber + 4)
            ReDim Preserve adLagValue(lLagNumber + 4)
            ReDim Preserve alNumberOfPairedSemiVariogramPoints(lLagNumber + 4)
            'Initialize GSLIB variables
            dbstp = alLagNumber
            ldHowClose = adLagLength
            ldCmpa = adLagTolerance
            l10AndTheNumberOfSample = 5

            ldNumberOfLagsRequested = 4

            ldhsiz = alLagNumber + 10

            ldNumberOfLagsCalculatedFromData = 1
            ' ldL = 4 × 1 × 2 = 8 and ldMaxP = 4 × ldhsiz × 8. For example, 10 lags give ldhsiz 20
            ' and ldMaxP 640.
            ldL = ldNumberOfLagsRequested * ldNumberOfLagsCalculatedFromData * 2
            ldMaxP = ldNumberOfLagsRequested * ldhsiz * ldL
            ldNumberOfLagsCalculatedFromData = 1

            dClosestEasting = 1.0E-06
            ltmin = -1.0E+20
            ltmax = 1.0E+20
            ddcutt(1) = 1
            lcut(1) = 1
            'Set the variogram type.
            If abIndicatorVariogram = True Then
                ' Indicator runs use code 10 and direct runs use 1, the same codes
                ' WriteGAMV5ParametersToFile writes as its probability flag.
                nst(1) = 10
                ldCutoff = adIndicatorCutoff 'The cutoff type should match that under clsEDA.
            End If
            If abIndicatorVariogram = False Then
                nst(1) = 1
                ldCutoff = 0
            End If

            ldhseq = 1

            'Required user input
            ladAzAngle(1) = adAngle
            ladTolArray(1) = adTolerance
            Bandwidth(1) = adBandwidth
            ladZAzAngle(1) = adZAngle
            ladZTolArray(1) = adZtolerance
            ladZBandwidth(1) = adZBandwidth

            ' Option Strict Off lets the Double ldMaxP serve as an upper bound. Each work array
            ' gets ldMaxP + 1 elements starting at 0.
            ReDim possiblyReducedDistances(ldMaxP)
            ReDim ldRFromGRFUtility(ldMaxP)
            ReDim ldBinAndColumnInBinCounts(ldMaxP)

            If alNumberOfCondiditioningData > 2 Then
                ' From here on, a runtime error is not trapped and propagates to the caller
                ' instead of reaching NoMoreMemoryProblem.
                On Error GoTo 0 'Turn off general error trapping
                lNumberOfGoodLags = 0
                alCounter = 0
                bOkayVariogram = True 'Variable results hold valid data

                ' Scans bins 1 to lag + 2. A bin is kept only if its distance is nonzero, plus a
                ' nonzero pair count unless abShowZeroPairedPoints is True, plus a nonzero value
                ' unless abShowZeroValuedPoints is True. Kept bins are packed into the outputs
                ' from index 1.
                For lCounter = 1 To (alLagNumber + 2)
                    bOkayValueAndPairs = True
                    If abShowZeroPairedPoints = False Then
                        If CInt(ldBinAndColumnInBinCounts(lCounter)) = 0 Then 'Probably an indicator rendered all calculations invalid
                            bOkayValueAndPairs = False
                        End If
                    End If
                    If abShowZeroValuedPoints = False Then 'Probably an indicator rendered all calculations invalid
                        If ldRFromGRFUtility(lCounter) = 0 Then
                            bOkayValueAndPairs = False
                        End If
                    End If
                    If possiblyReducedDistances(lCounter) = 0 Then
                        bOkayValueAndPairs = False
                    End If
                    If bOkayValueAndPairs = True Then
                        alCounter = alCounter + 1
                        adLag(alCounter) = possiblyReducedDistances(lCounter)
                        adLagValue(alCounter) = ldRFromGRFUtility(lCounter)
                        alNumberOfPairedSemiVariogramPoints(alCounter) = CInt(ldBinAndColumnInBinCounts(lCounter))
                        lNumberOfGoodLags = lNumberOfGoodLags + 1
                    Else
                        'Do nothing
                    End If
                Next lCounter
                ' Zero or one usable bin cannot describe spatial continuity, so this is reported
                ' as an error.
                If lNumberOfGoodLags <= 1 Then
                    aclsErrorReport.ErrorID = -1
                    aclsErrorReport.ErrorDescription = "No paired points were found for any lag under the given constraints."
                    MsgBox(aclsErrorReport.ErrorDescription)
                    Exit Sub
                End If
            Else
                ' Reached with exactly 1 or 2 data points.
                aclsErrorReport.ErrorID = -1
                aclsErrorReport.ErrorDescription = "Not enough data to perform variography. Need a minimum of 3 data points."
                MsgBox(aclsErrorReport.ErrorDescription)
                Exit Sub
            End If
        Else
            'Not enough data to contour.
            aclsErrorReport.ErrorID = -1
            ' Reached when the data count is zero or negative.
            aclsErrorReport.ErrorDescription = "Not enough data to perform variography. Need a minimum of 3 data points."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        aclsErrorReport.ErrorLocation = lRoutineName 'Notify system to clear the stack.
        Exit Sub
' Handles errors raised before trapping was turned off: copies Err's number and description into
' the report and tells the user the analysis was aborted.
NoMoreMemoryProblem:
        aclsErrorReport.ErrorID = Err.Number
        aclsErrorReport.ErrorDescription = Err.Description
        MsgBox("An unexpected error (" & Err.Description & ") occured while using the variographic dll.  Aborting variogram analysis.")
    End Sub

#End Region
End Module
