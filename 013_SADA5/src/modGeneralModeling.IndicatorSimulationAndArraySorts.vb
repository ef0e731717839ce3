Option Strict Off
Option Explicit On


Imports System.Math
Imports System.Web
Partial Module modGeneralModeling

    ''' <summary>
    ''' Runs the requested number of indicator simulations and counts only those after which
    ''' aclsErrorReport.ErrorID is 0. Errors are reported through aclsErrorReport: -1 means the user
    ''' canceled, and any other nonzero value is the runtime error number.
    ''' </summary>
    Public Sub IndicatorSimulationMethod(ByRef aclsResultDocumentation As clsResultDocumentation, _
                                         ByRef adConditioningDataValues() As Double, _
                                         ByRef adConditioningDataEastings() As Double, _
                                         ByRef adConditioningDataNorthings() As Double, _
                                         ByRef adConditioningDataDepths() As Double, _
                                         ByRef abSetupDataFile As Boolean, _
                                         ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                                         ByRef abIncludedBlocks() As Boolean, _
                                         ByRef aclsVariographySet As clsVariographySet, _
                                         ByRef abThreeDimensional As Boolean, _
                                         ByRef alIKOption As Integer, _
                                         ByRef adIkParameter As Double, _
                                         ByRef abReportUnestimatedValues As Boolean, _
                                         ByRef aclsErrorReport As clsErrorReport, _
                                         ByRef afrmProgressForm As frmAdvancedProgress, _
                                         Optional ByRef alNumberOfUnestimatedValues As Integer = 0)
        On Error GoTo ErrorHandler

        'Record start time
        Dim ldStartTime As Date = Now
        Dim lsTimeRemainingCaption As String = "Estimated Time Remaining: Calculating..."

        Dim lsFunctionName As String
        Dim lsLastInterpolationType As String
        Dim liRealizationForCurrentBatch As Integer
        Dim liRealizationNumber As Integer
        Dim liModeProbability As Double
        'Reset unestimated nodes counter
        alNumberOfUnestimatedValues = 0

        Err.Clear()

        lsFunctionName = aclsErrorReport.ErrorLocation
        ' Appends this routine to the backslash-separated trail of callers, so a reported error
        ' shows where it was raised.
        aclsErrorReport.ErrorLocation = lsFunctionName & "\" & "IndicatorSimulationMethod"

        GotoApplicationDirectory()
        'Add search neighborhood parameters
        aclsResultDocumentation.AddPrimarySearchNeighborHoodInformation(aclsGeospatialParameters)

        'Add variography information
        aclsResultDocumentation.AddFullIndicatorTransformVariographyParameters(aclsVariographySet)

        'Add correlation modeling informaiton
        aclsResultDocumentation.AddFullIndicatorTransformCorrelationModelingParameters(aclsVariographySet)

        'Calculate globally distributed indicator information
        On Error Resume Next

            'Allocate cutoff array
            Dim adCutoffValues() As Double
            ' Errors in these two calls are suppressed by Resume Next. The run goes on with
            ' whatever cutoffs and proportions were produced, and normal error handling resumes
            ' below.
            aclsVariographySet.ReturnArrayOfCutoffValues(adCutoffValues)

            'Calculate proportion
            Dim adGlobalProportions() As Double
            ' The global proportions computed here are handed unchanged to every realization.
            GlobalCDF(aclsVariographySet.IndicatorTransformCount, adCutoffValues, adConditioningDataValues, adGlobalProportions, True)
        On Error GoTo ErrorHandler

        'If the temporary file has not been created, create it
        If abSetupDataFile Then
            ' Rebuilt only when the caller asks; otherwise the existing temporary data file is
            ' used. Any error it reports ends this routine before the simulation loop starts.
            SetupTheTemporaryDataFile(adConditioningDataValues, adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, _
                False, abThreeDimensional, aclsGeospatialParameters.ChosenSimulationScheme, aclsErrorReport)
            If aclsErrorReport.ErrorID <> 0 Then Exit Sub
        End If

        afrmProgressForm.Refresh()

        'Find required statistics
        Dim ldConditioningDataMinimum As Double
        Dim ldDataMaximum As Double
        ' Minimum and maximum of the conditioning values are computed once and shared by all
        ' realizations.
        ldConditioningDataMinimum = Minimum(adConditioningDataValues)
        ldDataMaximum = Maximum(adConditioningDataValues)
        'Set up progress bar for functions
        afrmProgressForm.SetSecondBarInformation(True, "Simulations completed (0%)", 0, aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations, 1, False, False, False, False)

        Dim liSuccessfulRealizations As Integer
        liSuccessfulRealizations = 0
        ' liIndex counts attempts, while liSuccessfulRealizations counts successes and also serves
        ' as the number of the realization being run.
        For liIndex As Integer = 1 To aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations

            'call the single realization subroutine
            liSuccessfulRealizations = liSuccessfulRealizations + 1
            ' The counter is raised before the call, so each realization runs under the next free
            ' number: after 3 successes it runs as number 4.
            CalculateASingleIndicatorKrigingSimulation(aclsGeospatialParameters, aclsVariographySet, abThreeDimensional, adGlobalProportions, _
                ldConditioningDataMinimum, ldDataMaximum, liSuccessfulRealizations, afrmProgressForm, aclsErrorReport)

            'update the progress bar
            If aclsErrorReport.ErrorID = 0 Then
            Else
                ' Taking a failed attempt back off the count makes the next attempt reuse the same
                ' number, so successful realizations are numbered 1, 2, 3 without gaps.
                liSuccessfulRealizations = liSuccessfulRealizations - 1
            End If
            ' The bar position follows attempts (liIndex), not successes, so it reaches the end
            ' even when some realizations fail.
            afrmProgressForm.SetSecondBarInformation(True, _
                                                    "Successful simulations = " & liSuccessfulRealizations & ". Working on simulation " & liIndex & " of " & aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations & ".", _
                                                    0, aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations, liIndex, False, False, False, False)
            ' Lets the form handle pending input so a click on cancel can set UserCanceled;
            ' without it the flag would not change until the loop finished. Cancel is checked only
            ' between realizations, never during one.
            System.Windows.Forms.Application.DoEvents()
            'Allow the user to halt the process
            If afrmProgressForm.UserCanceled = True Then GoTo UserCanceledProcedure

        Next liIndex

        ' The message box is modal and appears only when some realizations failed.
        If liSuccessfulRealizations <> aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations Then MsgBox("Out of " & aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations & " requested simulations there were " & liSuccessfulRealizations & " successful simulations.")
        ' Stored only on normal completion; an error or cancel leaves the previous value in place.
        aclsGeospatialParameters.NumberOfSuccessfulGeostatisticalSimulations = liSuccessfulRealizations

        aclsResultDocumentation.AddSpatialModelInformationForIndicatorSimulation(aclsGeospatialParameters)

        Exit Sub


' Any runtime error after the setup steps lands here, and neither the success count nor the result
' documentation is updated.
ErrorHandler:
        aclsErrorReport.ErrorID = Err.Number
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation & "\" & "IndicatorSimulationMethod"
        aclsErrorReport.ErrorDescription = "An unexpected error (" & Err.Description & ") occured while processing simulation results."
        Exit Sub

' Cancel leaves NumberOfSuccessfulGeostatisticalSimulations and the result documentation
' untouched, even for realizations already completed.
UserCanceledProcedure:
        'Set error ID to indicate that the user canceled the function prematurely
        aclsErrorReport.ErrorID = -1
        aclsErrorReport.ErrorDescription = "User canceled"
        Exit Sub

    End Sub

    ''' <summary>
    ''' Chooses, between two grid cells, the one whose nearest sample is farther away. It looks at
    ''' the original samples (adX, adY, adZ from 1 to alNumberOfPointers) and the new samples
    ''' (adNewX, adNewY, adNewZ from 1 to alCurrentNumberOfNewSamples). The first cell wins unless
    ''' the second is strictly farther or wins an exact-tie coin toss.
    ''' </summary>
    Public Sub BreakTheTie(ByRef aclsGeospatialParameters As clsGeospatialParameters, _
                           ByRef alFirstXNodeLocation As Integer, _
                           ByRef alFirstYNodeLocation As Integer, _
                           ByRef alFirstZNodeLocation As Integer, _
                           ByRef alFirstLocationInArray As Integer, _
                           ByRef alSecondXLocation As Integer, _
                           ByRef alSecondYLocation As Integer, _
                           ByRef alSecondZLocation As Integer, _
                           ByRef alSecondLocationInArray As Integer, _
                           ByRef alWinningXNodeLocation As Integer, _
                           ByRef alWinningYNodeLocation As Integer, _
                           ByRef alWinningZNodeLocation As Integer, _
                           ByRef alWinningLocationInArray As Integer, _
                           ByRef abThreeDimensional As Boolean, _
                           ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef alNumberOfPointers As Integer, _
                           ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alCurrentNumberOfNewSamples As Integer)

        ' The winning X, Y and Z start as the first cell. alWinningLocationInArray is assigned
        ' only when the second cell wins, so the caller must already hold the first cell's array
        ' index in it.
        alWinningXNodeLocation = alFirstXNodeLocation
        alWinningYNodeLocation = alFirstYNodeLocation
        alWinningZNodeLocation = alFirstZNodeLocation

        Dim liIndex As Integer
        Dim ldDistance As Double
        Dim ldMinimumDistance As Double
        Dim ldCandidateDistance As Double
        Dim ldCurrentX As Double
        Dim ldCurrentY As Double
        Dim ldCurrentZ As Double

        Dim ldRandomNumber As Double

        ' Sentinel larger than any real distance. With no samples at all, both distances stay at
        ' 1.0E+20, compare equal, and the choice is random.
        ldMinimumDistance = 1.0E+20
        ldCandidateDistance = 1.0E+20


        'Find distance for first point
        ldCurrentX = aclsGeospatialParameters.GridDefinition.Xbegin + (alFirstXNodeLocation - 1) * aclsGeospatialParameters.GridDefinition.XSize + aclsGeospatialParameters.GridDefinition.XSize / 2
        ' Node indices are 1-based and the point is the cell centre. With Xbegin 100, XSize 10 and
        ' node 3, the X above is 100 + 2*10 + 5 = 125; Y is found the same way.
        ldCurrentY = aclsGeospatialParameters.GridDefinition.Ybegin + (alFirstYNodeLocation - 1) * aclsGeospatialParameters.GridDefinition.YSize + aclsGeospatialParameters.GridDefinition.YSize / 2
        ' Layers is keyed by the layer number as a string, and Z is the middle of the layer,
        ' ZMinimum plus half of ZThickness. abThreeDimensional is not consulted, so the Z
        ' difference always enters the distance.
        ldCurrentZ = aclsGeospatialParameters.Layers(CStr(alFirstZNodeLocation)).ZMinimum + aclsGeospatialParameters.Layers(CStr(alFirstZNodeLocation)).ZThickness / 2

        'loop through each of the pilot points to find the minimum
        For liIndex = 1 To alNumberOfPointers
            ' Straight-line distance; only the smallest value over all samples is kept.
            ldDistance = ((ldCurrentX - adX(liIndex)) ^ 2 + (ldCurrentY - adY(liIndex)) ^ 2 + (ldCurrentZ - adZ(liIndex)) ^ 2) ^ 0.5
            If ldMinimumDistance > ldDistance Then ldMinimumDistance = ldDistance
        Next liIndex
        'loop through each of the pilot points to find the minimum
        For liIndex = 1 To alCurrentNumberOfNewSamples
            ldDistance = ((ldCurrentX - adNewX(liIndex)) ^ 2 + (ldCurrentY - adNewY(liIndex)) ^ 2 + (ldCurrentZ - adNewZ(liIndex)) ^ 2) ^ 0.5
            If ldMinimumDistance > ldDistance Then ldMinimumDistance = ldDistance
        Next liIndex

        'Find distance for second point
        ldCurrentX = aclsGeospatialParameters.GridDefinition.Xbegin + (alSecondXLocation - 1) * aclsGeospatialParameters.GridDefinition.XSize + aclsGeospatialParameters.GridDefinition.XSize / 2
        ldCurrentY = aclsGeospatialParameters.GridDefinition.Ybegin + (alSecondYLocation - 1) * aclsGeospatialParameters.GridDefinition.YSize + aclsGeospatialParameters.GridDefinition.YSize / 2
        ldCurrentZ = aclsGeospatialParameters.Layers(CStr(alSecondZLocation)).ZMinimum + aclsGeospatialParameters.Layers(CStr(alSecondZLocation)).ZThickness / 2


        'loop through each of the pilot points to find the minimum
        For liIndex = 1 To alNumberOfPointers
            ldDistance = ((ldCurrentX - adX(liIndex)) ^ 2 + (ldCurrentY - adY(liIndex)) ^ 2 + (ldCurrentZ - adZ(liIndex)) ^ 2) ^ 0.5
            If ldCandidateDistance > ldDistance Then ldCandidateDistance = ldDistance
        Next liIndex
        For liIndex = 1 To alCurrentNumberOfNewSamples
            ldDistance = ((ldCurrentX - adNewX(liIndex)) ^ 2 + (ldCurrentY - adNewY(liIndex)) ^ 2 + (ldCurrentZ - adNewZ(liIndex)) ^ 2) ^ 0.5
            If ldCandidateDistance > ldDistance Then ldCandidateDistance = ldDistance
        Next liIndex

        'If no change in minimum distance then pick at random
        If ldMinimumDistance = ldCandidateDistance Then
            ' Rnd returns a value in [0, 1), so the second cell is picked when the value exceeds
            ' 0.5, just under half the time.
            ldRandomNumber = Rnd()

            If ldRandomNumber > 0.5 Then
                'Select second point
                alWinningYNodeLocation = alSecondYLocation
                alWinningXNodeLocation = alSecondXLocation
                alWinningZNodeLocation = alSecondZLocation
                alWinningLocationInArray = alSecondLocationInArray
            End If
        Else
            'Find the larger of the two values
            If ldCandidateDistance > ldMinimumDistance Then
                alWinningYNodeLocation = alSecondYLocation
                alWinningXNodeLocation = alSecondXLocation
                alWinningZNodeLocation = alSecondZLocation
                alWinningLocationInArray = alSecondLocationInArray
            End If
        End If

    End Sub
    ''' <summary>
    ''' Copies row alPointOfElimination of the 2D array into a new 1D array indexed like the second
    ''' subscript. For a(3,5) and alPointOfElimination 2, the result has elements 0 to 5 holding
    ''' a(2,0) to a(2,5). Any previous contents of adOneDimensionalArray are discarded by the ReDim.
    ''' </summary>
    Public Sub ConvertDoubleTwoDimensionalArrayToOneDimensionalByRemovingFirstSubscript _
    (ByRef adTwoDimensionalArray(,) As Double, ByRef alPointOfElimination As Integer, ByRef adOneDimensionalArray() As Double)

        Dim liSecondArrayLoop As Integer
        Dim liUpperSecondSubscript As Integer
        Dim liLowerSecondSubscript As Integer

        liUpperSecondSubscript = UBound(adTwoDimensionalArray, 2)
        liLowerSecondSubscript = LBound(adTwoDimensionalArray, 2)

        ReDim adOneDimensionalArray(liUpperSecondSubscript)

        For liSecondArrayLoop = liLowerSecondSubscript To liUpperSecondSubscript
            adOneDimensionalArray(liSecondArrayLoop) = adTwoDimensionalArray(alPointOfElimination, liSecondArrayLoop)
        Next

    End Sub

    ''' <summary>
    ''' Stable insertion sort of parallel arrays on the first array, ascending or descending. Data
    ''' is read from index 1 upward, and element 0 of each output stays at its default.
    ''' alOriginalPosition(k) gives the input index of the value now in slot k. Example, ascending
    ''' on 5, 2, 5, 1 at indices 1 to 4: the sorted values are 1, 2, 5, 5 and the original positions
    ''' are 4, 2, 1, 3. Cost grows with the square of the count.
    ''' </summary>
    Public Sub SortArraysByFirstArray(ByRef adFirstArrayToSort() As Double, ByRef adSecondArrayToBeOrdered() As System.Drawing.Color, ByRef abAscending As Boolean, _
                                      ByRef adFirstSortedArray() As Double, ByRef adSecondSortedArray() As System.Drawing.Color, ByRef alOriginalPosition() As Integer, ByRef abOk As Boolean)

        Dim iCount As Integer
        Dim jCount As Integer
        Dim iForwardCount As Integer
        Dim iBackwardCount As Integer
        Dim bPracticeSwap As Boolean
        Dim iUpperBound As Integer

        'this is the first test
        Err.Clear()
        'do this in case the values being passed are empty
        On Error Resume Next
        'find the number of elements passed
        iUpperBound = UBound(adFirstArrayToSort)
        ' An unallocated input raises here and returns abOk False. A zero-length or one-element
        ' array passes this test but fails at index 1 below, which also ends with abOk False.
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If

        On Error GoTo err_jump

        'change the sizes of the passed arrays to match the array
        'that is being supplied
        ReDim adFirstSortedArray(iUpperBound)
        ' The companion array must reach at least the same upper bound as the first array, or the
        ' copy below jumps to err_jump.
        ReDim adSecondSortedArray(iUpperBound)
        ReDim alOriginalPosition(iUpperBound)

        adFirstSortedArray(1) = adFirstArrayToSort(1)
        adSecondSortedArray(1) = adSecondArrayToBeOrdered(1)
        alOriginalPosition(1) = 1

        'step through the array that is to be sorted
        For iCount = 2 To iUpperBound
            bPracticeSwap = False
            If abAscending Then
                'in this case the second array passed is usually a load count
                'array that will let us know which simulation produced what
                'values.  This array has not been originally sorted.
                'Therefor, we need to find the interval, backwards.
                'this loop builds the start of the sorting.
                For iBackwardCount = 1 To iCount - 1
                    ' The comparison is strict, so a new value goes before the first strictly
                    ' larger one and after any equal ones. Equal keys therefore keep their input
                    ' order. Descending uses the same rule with strictly smaller.
                    If adFirstArrayToSort(iCount) < adFirstSortedArray(iBackwardCount) Then
                        bPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If Not abAscending Then
                For iBackwardCount = 1 To iCount - 1
                    If adFirstArrayToSort(iCount) > adFirstSortedArray(iBackwardCount) Then
                        bPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            ' Slots iBackwardCount to iCount-1 shift up by one, starting from the top so nothing
            ' is overwritten, then the new element drops into the gap.
            If bPracticeSwap = True Then
                For iForwardCount = iCount - 1 To iBackwardCount Step -1
                    adFirstSortedArray(iForwardCount + 1) = adFirstSortedArray(iForwardCount)
                    adSecondSortedArray(iForwardCount + 1) = adSecondSortedArray(iForwardCount)
                    alOriginalPosition(iForwardCount + 1) = alOriginalPosition(iForwardCount)
                Next
                adFirstSortedArray(iBackwardCount) = adFirstArrayToSort(iCount)
                adSecondSortedArray(iBackwardCount) = adSecondArrayToBeOrdered(iCount)
                alOriginalPosition(iBackwardCount) = iCount
            Else
                ' No slot qualified, so the element goes at the end of the sorted prefix, slot
                ' iCount.
                adFirstSortedArray(iCount) = adFirstArrayToSort(iCount)
                adSecondSortedArray(iCount) = adSecondArrayToBeOrdered(iCount)
                alOriginalPosition(iCount) = iCount
            End If
        Next

        abOk = True

        Exit Sub

err_jump:
        ' Output arrays may already be resized and partly filled when this is reached; abOk False
        ' means their contents must not be used.
        abOk = False

    End Sub
    ''' <summary>
    ''' Same algorithm and rules as the Color overload, with a Double companion array.
    ''' </summary>
    Public Sub SortArraysByFirstArray(ByRef adFirstArrayToSort() As Double, ByRef adSecondArrayToBeOrdered() As Double, ByRef abAscending As Boolean, _
                                      ByRef adFirstSortedArray() As Double, ByRef adSecondSortedArray() As Double, ByRef alOriginalPosition() As Integer, ByRef abOk As Boolean)

        Dim iCount As Integer
        Dim jCount As Integer
        Dim iForwardCount As Integer
        Dim iBackwardCount As Integer
        Dim bPracticeSwap As Boolean
        Dim iUpperBound As Integer

        'this is the first test
        Err.Clear()
        'do this in case the values being passed are empty
        On Error Resume Next
        'find the number of elements passed
        iUpperBound = UBound(adFirstArrayToSort)
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If

        On Error GoTo err_jump

        'change the sizes of the passed arrays to match the array
        'that is being supplied
        ReDim adFirstSortedArray(iUpperBound)
        ReDim adSecondSortedArray(iUpperBound)
        ReDim alOriginalPosition(iUpperBound)

        adFirstSortedArray(1) = adFirstArrayToSort(1)
        adSecondSortedArray(1) = adSecondArrayToBeOrdered(1)
        alOriginalPosition(1) = 1

        'step through the array that is to be sorted
        For iCount = 2 To iUpperBound
            bPracticeSwap = False
            If abAscending Then
                'in this case the second array passed is usually a load count
                'array that will let us know which simulation produced what
                'values.  This array has not been originally sorted.
                'Therefor, we need to find the interval, backwards.
                'this loop builds the start of the sorting.
                For iBackwardCount = 1 To iCount - 1
                    If adFirstArrayToSort(iCount) < adFirstSortedArray(iBackwardCount) Then
                        bPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If Not abAscending Then
                For iBackwardCount = 1 To iCount - 1
                    If adFirstArrayToSort(iCount) > adFirstSortedArray(iBackwardCount) Then
                        bPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If bPracticeSwap = True Then
                For iForwardCount = iCount - 1 To iBackwardCount Step -1
                    adFirstSortedArray(iForwardCount + 1) = adFirstSortedArray(iForwardCount)
                    adSecondSortedArray(iForwardCount + 1) = adSecondSortedArray(iForwardCount)
                    alOriginalPosition(iForwardCount + 1) = alOriginalPosition(iForwardCount)
                Next
                adFirstSortedArray(iBackwardCount) = adFirstArrayToSort(iCount)
                adSecondSortedArray(iBackwardCount) = adSecondArrayToBeOrdered(iCount)
                alOriginalPosition(iBackwardCount) = iCount
            Else
                adFirstSortedArray(iCount) = adFirstArrayToSort(iCount)
                adSecondSortedArray(iCount) = adSecondArrayToBeOrdered(iCount)
                alOriginalPosition(iCount) = iCount
            End If
        Next

        abOk = True

        Exit Sub

err_jump:
        abOk = False

    End Sub

    ''' <summary>
    ''' Same algorithm with Integer keys and an Integer companion array.
    ''' </summary>
    Public Sub SortArraysByFirstArray(ByRef alFirstArrayToSort() As Integer, ByRef alSecondArrayToSort() As Integer, ByRef abAscending As Boolean, _
                                      ByRef alFirstSortedArray() As Integer, ByRef alSecondSortedArray() As Integer, ByRef alOriginalPosition() As Integer, ByRef abOk As Boolean)

        Dim liCounter1 As Integer, liCounter2 As Integer
        Dim liForwardCounter As Integer
        Dim liBackwardCounter As Integer
        Dim lbPracticeSwap As Boolean
        Dim liUpperBound As Integer

        'this is the first test
        Err.Clear()
        'do this in case the values being passed are empty
        On Error Resume Next
        'find the number of elements passed
        liUpperBound = UBound(alFirstArrayToSort)
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If

        On Error GoTo err_jump

        'change the sizes of the passed arrays to match the array
        'that is being supplied
        ReDim alFirstSortedArray(liUpperBound)
        ReDim alSecondSortedArray(liUpperBound)
        ReDim alOriginalPosition(liUpperBound)

        alFirstSortedArray(1) = alFirstArrayToSort(1)
        alSecondSortedArray(1) = alSecondArrayToSort(1)
        alOriginalPosition(1) = 1

        'step through the array that is to be sorted
        For liCounter1 = 2 To liUpperBound
            lbPracticeSwap = False
            If abAscending Then
                'in this case the second array passed is usually a load count
                'array that will let us know which simulation produced what
                'values.  This array has not been originally sorted.
                'Therefor, we need to find the interval, backwards.
                'this loop builds the start of the sorting.
                For liBackwardCounter = 1 To liCounter1 - 1
                    If alFirstArrayToSort(liCounter1) < alFirstSortedArray(liBackwardCounter) Then
                        lbPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If Not abAscending Then
                For liBackwardCounter = 1 To liCounter1 - 1
                    If alFirstArrayToSort(liCounter1) > alFirstSortedArray(liBackwardCounter) Then
                        lbPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If lbPracticeSwap = True Then
                For liForwardCounter = liCounter1 - 1 To liBackwardCounter Step -1
                    alFirstSortedArray(liForwardCounter + 1) = alFirstSortedArray(liForwardCounter)
                    alSecondSortedArray(liForwardCounter + 1) = alSecondSortedArray(liForwardCounter)
                    alOriginalPosition(liForwardCounter + 1) = alOriginalPosition(liForwardCounter)
                Next
                alFirstSortedArray(liBackwardCounter) = alFirstArrayToSort(liCounter1)
                alSecondSortedArray(liBackwardCounter) = alSecondArrayToSort(liCounter1)
                alOriginalPosition(liBackwardCounter) = liCounter1
            Else
                alFirstSortedArray(liCounter1) = alFirstArrayToSort(liCounter1)
                alSecondSortedArray(liCounter1) = alSecondArrayToSort(liCounter1)
                alOriginalPosition(liCounter1) = liCounter1
            End If
        Next

        abOk = True

        Exit Sub

err_jump:
        abOk = False

    End Sub

    ''' <summary>
    ''' Same insertion sort on Integer keys, carrying three Double arrays and the columns of a 2D
    ''' array. The 2D array is indexed (row, item), and column liCounter1 moves as a whole with key
    ''' liCounter1. Every row from 0 to its first upper bound is copied, so a fifth array sized (2,
    ''' n) moves three values per item.
    ''' </summary>
    Public Sub SortArraysByFirstArray(ByRef alFirstArrayToSort() As Integer, ByRef adSecondArrayToSort() As Double, ByRef adThirdArrayToSort() As Double, _
                                      ByRef adFourthArrayToSort() As Double, ByRef adFifthArrayToSort(,) As Double, ByRef abAscending As Boolean, _
                                      ByRef alFirstSortedArray() As Integer, ByRef adSecondSortedArray() As Double, ByRef adThirdSortedArray() As Double, _
                                      ByRef adFourthSortedArray() As Double, ByRef adFifthSortedArray(,) As Double, ByRef alOriginalPosition() As Integer, ByRef abOk As Boolean)


        Dim liCounter1 As Integer, liCounter2 As Integer
        Dim liForwardCounter As Integer
        Dim liBackwardCounter As Integer
        Dim lbPracticeSwap As Boolean
        Dim liUpperBound As Integer, liFirstDimensionUpperBound As Integer

        'this is the first test
        Err.Clear()
        'do this in case the values being passed are empty
        On Error Resume Next
        'find the number of elements passed
        liUpperBound = UBound(alFirstArrayToSort)
        ' An unallocated 2D array also raises here, so either missing input returns abOk False
        ' before any output is resized.
        liFirstDimensionUpperBound = adFifthArrayToSort.GetUpperBound(0)
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If

        On Error GoTo err_jump

        'change the sizes of the passed arrays to match the array
        'that is being supplied
        ReDim alFirstSortedArray(liUpperBound)
        ReDim adSecondSortedArray(liUpperBound)
        ReDim adThirdSortedArray(liUpperBound)
        ReDim adFourthSortedArray(liUpperBound)
        ReDim adFifthSortedArray(liFirstDimensionUpperBound, liUpperBound)
        ReDim alOriginalPosition(liUpperBound)

        alFirstSortedArray(1) = alFirstArrayToSort(1)
        adSecondSortedArray(1) = adSecondArrayToSort(1)
        adThirdSortedArray(1) = adThirdArrayToSort(1)
        adFourthSortedArray(1) = adFourthArrayToSort(1)
        For liCounter2 = 0 To liFirstDimensionUpperBound
            adFifthSortedArray(liCounter2, 1) = adFifthArrayToSort(liCounter2, 1)
        Next
        alOriginalPosition(1) = 1

        'step through the array that is to be sorted
        For liCounter1 = 2 To liUpperBound
            lbPracticeSwap = False
            If abAscending Then
                'in this case the second array passed is usually a load count
                'array that will let us know which simulation produced what
                'values.  This array has not been originally sorted.
                'Therefor, we need to find the interval, backwards.
                'this loop builds the start of the sorting.
                For liBackwardCounter = 1 To liCounter1 - 1
                    If alFirstArrayToSort(liCounter1) < alFirstSortedArray(liBackwardCounter) Then
                        lbPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If Not abAscending Then
                For liBackwardCounter = 1 To liCounter1 - 1
                    If alFirstArrayToSort(liCounter1) > alFirstSortedArray(liBackwardCounter) Then
                        lbPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If lbPracticeSwap = True Then
                For liForwardCounter = liCounter1 - 1 To liBackwardCounter Step -1
                    alFirstSortedArray(liForwardCounter + 1) = alFirstSortedArray(liForwardCounter)
                    adSecondSortedArray(liForwardCounter + 1) = adSecondSortedArray(liForwardCounter)
                    adThirdSortedArray(liForwardCounter + 1) = adThirdSortedArray(liForwardCounter)
                    adFourthSortedArray(liForwardCounter + 1) = adFourthSortedArray(liForwardCounter)
                    For liCounter2 = 0 To liFirstDimensionUpperBound
                        adFifthSortedArray(liCounter2, liForwardCounter + 1) = adFifthSortedArray(liCounter2, liForwardCounter)
                    Next
                    alOriginalPosition(liForwardCounter + 1) = alOriginalPosition(liForwardCounter)
                Next
                alFirstSortedArray(liBackwardCounter) = alFirstArrayToSort(liCounter1)
                adSecondSortedArray(liBackwardCounter) = adSecondArrayToSort(liCounter1)
                adThirdSortedArray(liBackwardCounter) = adThirdArrayToSort(liCounter1)
                adFourthSortedArray(liBackwardCounter) = adFourthArrayToSort(liCounter1)
                For liCounter2 = 0 To liFirstDimensionUpperBound
                    adFifthSortedArray(liCounter2, liBackwardCounter) = adFifthArrayToSort(liCounter2, liCounter1)
                Next
                alOriginalPosition(liBackwardCounter) = liCounter1
            Else
                alFirstSortedArray(liCounter1) = alFirstArrayToSort(liCounter1)
                adSecondSortedArray(liCounter1) = adSecondArrayToSort(liCounter1)
                adThirdSortedArray(liCounter1) = adThirdArrayToSort(liCounter1)
                adFourthSortedArray(liCounter1) = adFourthArrayToSort(liCounter1)
                For liCounter2 = 0 To liFirstDimensionUpperBound
                    adFifthSortedArray(liCounter2, liCounter1) = adFifthArrayToSort(liCounter2, liCounter1)
                Next
                alOriginalPosition(liCounter1) = liCounter1
            End If
        Next

        abOk = True

        Exit Sub

err_jump:
        abOk = False

    End Sub
    ''' <summary>
    ''' Sorts only the key array and alOriginalPosition, then gathers the five companion arrays
    ''' through alOriginalPosition in one pass. Each shift moves two values instead of seven.
    ''' Ordering, stability and index rules match the other overloads.
    ''' </summary>
    Public Sub SortArraysByFirstArray(ByRef alFirstArrayToSort() As Double, ByRef adSecondArrayToSort() As Double, ByRef adThirdArrayToSort() As Double, _
                                      ByRef adFourthArrayToSort() As Double, ByRef abFifthArrayToSort() As Boolean, ByRef abSixthArrayToSort() As Boolean, ByRef abAscending As Boolean, _
                                      ByRef alFirstSortedArray() As Double, ByRef adSecondSortedArray() As Double, ByRef adThirdSortedArray() As Double, _
                                      ByRef adFourthSortedArray() As Double, ByRef abFifthSortedArray() As Boolean, ByRef abSixthSortedArray() As Boolean, ByRef alOriginalPosition() As Integer, ByRef abOk As Boolean)

        Dim liCounter1 As Integer
        Dim liForwardCounter As Integer
        Dim liBackwardCounter As Integer
        Dim lbPracticeSwap As Boolean
        Dim liUpperBound As Integer

        Err.Clear()
        'do this in case the values being passed are empty
        On Error Resume Next
        'find the number of elements passed
        liUpperBound = UBound(alFirstArrayToSort)
        'check that there are values passed
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If

        On Error GoTo err_jump

        'change the sizes of the passed arrays to match the array
        'that is being supplied
        ReDim alFirstSortedArray(liUpperBound)
        ReDim adSecondSortedArray(liUpperBound)
        ReDim adThirdSortedArray(liUpperBound)
        ReDim adFourthSortedArray(liUpperBound)
        ReDim abFifthSortedArray(liUpperBound)
        ReDim abSixthSortedArray(liUpperBound)
        ReDim alOriginalPosition(liUpperBound)

        ' Only the key and position are set for slot 1 here; the companion arrays are filled after
        ' sorting.
        alFirstSortedArray(1) = alFirstArrayToSort(1)
        alOriginalPosition(1) = 1

        'step through the array that is to be sorted
        For liCounter1 = 2 To liUpperBound
            lbPracticeSwap = False
            If abAscending Then
                'in this case the second array passed is usually a load count
                'array that will let us know which simulation produced what
                'values.  This array has not been originally sorted.
                'Therefor, we need to find the interval, backwards.
                'this loop builds the start of the sorting.
                For liBackwardCounter = 1 To liCounter1 - 1
                    If alFirstArrayToSort(liCounter1) < alFirstSortedArray(liBackwardCounter) Then
                        lbPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If Not abAscending Then
                For liBackwardCounter = 1 To liCounter1 - 1
                    If alFirstArrayToSort(liCounter1) > alFirstSortedArray(liBackwardCounter) Then
                        lbPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If lbPracticeSwap = True Then
                For liForwardCounter = liCounter1 - 1 To liBackwardCounter Step -1
                    alFirstSortedArray(liForwardCounter + 1) = alFirstSortedArray(liForwardCounter)
                    alOriginalPosition(liForwardCounter + 1) = alOriginalPosition(liForwardCounter)
                Next
                alFirstSortedArray(liBackwardCounter) = alFirstArrayToSort(liCounter1)
                alOriginalPosition(liBackwardCounter) = liCounter1
            Else
                alFirstSortedArray(liCounter1) = alFirstArrayToSort(liCounter1)
                alOriginalPosition(liCounter1) = liCounter1
            End If
        Next

        For liCounter1 = 1 To liUpperBound
            ' Slot k receives the companion values from input index alOriginalPosition(k), so
            ' every companion array must cover indices 1 to liUpperBound.
            adSecondSortedArray(liCounter1) = adSecondArrayToSort(alOriginalPosition(liCounter1))
            adThirdSortedArray(liCounter1) = adThirdArrayToSort(alOriginalPosition(liCounter1))
            adFourthSortedArray(liCounter1) = adFourthArrayToSort(alOriginalPosition(liCounter1))
            abFifthSortedArray(liCounter1) = abFifthArrayToSort(alOriginalPosition(liCounter1))
            abSixthSortedArray(liCounter1) = abSixthArrayToSort(alOriginalPosition(liCounter1))
        Next

        abOk = True

        Exit Sub

err_jump:
        abOk = False

    End Sub
    ''' <summary>
    ''' Same as the previous overload, with a seventh, String companion array gathered the same way.
    ''' </summary>
    Public Sub SortArraysByFirstArray(ByRef alFirstArrayToSort() As Double, ByRef adSecondArrayToSort() As Double, ByRef adThirdArrayToSort() As Double, _
                                      ByRef adFourthArrayToSort() As Double, ByRef abFifthArrayToSort() As Boolean, ByRef abSixthArrayToSort() As Boolean, ByRef asSeventhArrayToSort() As String, ByRef abAscending As Boolean, _
                                      ByRef alFirstSortedArray() As Double, ByRef adSecondSortedArray() As Double, ByRef adThirdSortedArray() As Double, _
                                      ByRef adFourthSortedArray() As Double, ByRef abFifthSortedArray() As Boolean, ByRef abSixthSortedArray() As Boolean, ByRef asSeventhSortedArray() As String, ByRef alOriginalPosition() As Integer, ByRef abOk As Boolean)

        Dim liCounter1 As Integer
        Dim liForwardCounter As Integer
        Dim liBackwardCounter As Integer
        Dim lbPracticeSwap As Boolean
        Dim liUpperBound As Integer

        Err.Clear()
        'do this in case the values being passed are empty
        On Error Resume Next
        'find the number of elements passed
        liUpperBound = UBound(alFirstArrayToSort)
        'check that there are values passed
        If Err.Number > 0 Then
            abOk = False
            Exit Sub
        End If

        On Error GoTo err_jump

        'change the sizes of the passed arrays to match the array
        'that is being supplied
        ReDim alFirstSortedArray(liUpperBound)
        ReDim adSecondSortedArray(liUpperBound)
        ReDim adThirdSortedArray(liUpperBound)
        ReDim adFourthSortedArray(liUpperBound)
        ReDim abFifthSortedArray(liUpperBound)
        ReDim abSixthSortedArray(liUpperBound)
        ReDim alOriginalPosition(liUpperBound)
        ReDim asSeventhSortedArray(liUpperBound)

        alFirstSortedArray(1) = alFirstArrayToSort(1)
        alOriginalPosition(1) = 1

        'step through the array that is to be sorted
        For liCounter1 = 2 To liUpperBound
            lbPracticeSwap = False
            If abAscending Then
                'in this case the second array passed is usually a load count
                'array that will let us know which simulation produced what
                'values.  This array has not been originally sorted.
                'Therefor, we need to find the interval, backwards.
                'this loop builds the start of the sorting.
                For liBackwardCounter = 1 To liCounter1 - 1
                    If alFirstArrayToSort(liCounter1) < alFirstSortedArray(liBackwardCounter) Then
                        lbPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If Not abAscending Then
                For liBackwardCounter = 1 To liCounter1 - 1
                    If alFirstArrayToSort(liCounter1) > alFirstSortedArray(liBackwardCounter) Then
                        lbPracticeSwap = True
                        Exit For
                    End If
                Next
            End If
            If lbPracticeSwap = True Then
                For liForwardCounter = liCounter1 - 1 To liBackwardCounter Step -1
                    alFirstSortedArray(liForwardCounter + 1) = alFirstSortedArray(liForwardCounter)
                    alOriginalPosition(liForwardCounter + 1) = alOriginalPosition(liForwardCounter)
                Next
                alFirstSortedArray(liBackwardCounter) = alFirstArrayToSort(liCounter1)
                alOriginalPosition(liBackwardCounter) = liCounter1
            Else
                alFirstSortedArray(liCounter1) = alFirstArrayToSort(liCounter1)
                alOriginalPosition(liCounter1) = liCounter1
            End If
        Next

        For liCounter1 = 1 To liUpperBound
            adSecondSortedArray(liCounter1) = adSecondArrayToSort(alOriginalPosition(liCounter1))
            adThirdSortedArray(liCounter1) = adThirdArrayToSort(alOriginalPosition(liCounter1))
            adFourthSortedArray(liCounter1) = adFourthArrayToSort(alOriginalPosition(liCounter1))
            abFifthSortedArray(liCounter1) = abFifthArrayToSort(alOriginalPosition(liCounter1))
            abSixthSortedArray(liCounter1) = abSixthArrayToSort(alOriginalPosition(liCounter1))
            asSeventhSortedArray(liCounter1) = asSeventhArrayToSort(alOriginalPosition(liCounter1))
        Next

        abOk = True

        Exit Sub

err_jump:
        abOk = False

    End Sub

End Module
