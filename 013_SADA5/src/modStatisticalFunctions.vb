Option Strict Off
Option Explicit On
Module modStatisticalFunctions

    Private Declare Function tvalue Lib "tdist.dll" (ByRef TDistAlpha As Double, ByRef DegreesOfFreedom As Integer) As Double

    Public Declare Sub OneTail Lib "Conf95DLL.dll" (ByRef WhichLimit As Integer, ByRef M As Double, ByRef s As Double, ByRef nu As Double, ByRef alpha As Double, ByRef lambda As Double, ByRef gammasquared As Double, ByRef ArgTop As Double, ByRef Tolerance As Double, ByRef ResultTol As Double, ByRef MaxNumberIterations As Integer, ByRef returnTheH As Double, ByRef returnConfLimit As Double, ByRef returnTheTime As Double, ByRef returnItNum As Double)

    Public Sub CalculateSpearmanRho(ByRef adDataValuesContaminantOne() As Double, ByRef adDataValuesContaminantTwo() As Double, ByRef adSpearmanRho As Double)

        Dim lNumberOfOutcomesOne As Long
        Dim lNumberOfOutcomesTwo As Long
        Dim lKount As Long
        Dim laValueIsNewArrayone() As Boolean
        Dim laValueIsNewArraytwo() As Boolean
        Dim laTiedValueArray() As Long
        Dim lNumberOfNewValues As Long
        Dim lCountTie As Long
        Dim laNewDataValuesOne() As Double
        Dim laNewDataValuesTwo() As Double
        Dim lNumber As Long
        Dim llNumberOfOutcomes As Long
        Dim ladRankOne() As Double
        Dim ladRankTwo() As Double
        Dim ldRankAccountingTotal As Double
        Dim ldMean As Double
        Dim lNewValueFirstIndex As Long
        Dim ladSortedDataValuesOne() As Double
        Dim ladSortedDataValuesTwo() As Double
        Dim ladSortedDataIndexArrayOne() As Double
        Dim ladSortedDataIndexArrayTwo() As Double
        Dim ladCorrespondingRankOne() As Boolean
        Dim ladCorrespondingRankTwo() As Boolean
        Dim ldTieRank As Double
        Dim lCurrentIndex As Long
        Dim lSecondIndex As Long
        Dim lSecondLB As Long
        Dim lUpperBound As Long
        Dim lIndex As Long
        Dim lNumberOfRepeatedTerms As Long
        Dim lUnsortedOriginalDataIndex As Long
        Dim lMeanRank As Long
        Dim laIndexArray() As Long
        Dim ldTotal As Double
        Dim lDummyIndex As Long

        lNumberOfOutcomesOne = UBound(adDataValuesContaminantOne)
        ReDim laValueIsNewArrayone(lNumberOfOutcomesOne)
        ReDim laValueIsNewArraytwo(lNumberOfOutcomesOne)
        ReDim laNewDataValuesOne(lNumberOfOutcomesOne)
        ReDim laNewDataValuesTwo(lNumberOfOutcomesOne)


        'the sort routine sorts in order from smallest to larges
        'to get non-tied ranks we replace the sorted values with the integers, 1,2,3,...
        'starting with the smallest value.  But, for ties we must average the ranks.
        ' the average is then substituted for the ranks.

        'first sort the data and save the data index
        For lKount = 1 To lNumberOfOutcomesOne
            laNewDataValuesOne(lKount) = adDataValuesContaminantOne(lKount)
            laNewDataValuesTwo(lKount) = adDataValuesContaminantTwo(lKount)
            laValueIsNewArrayone(lKount) = False
            laValueIsNewArraytwo(lKount) = False
        Next lKount

        lNumber = 1
        lUpperBound = UBound(adDataValuesContaminantOne)
        QuickSortDouble(laNewDataValuesOne, lNumber, lUpperBound)
        QuickSortDouble(laNewDataValuesTwo, lNumber, lUpperBound)

        ReDim ladSortedDataValuesOne(lNumberOfOutcomesOne)
        ReDim ladSortedDataValuesTwo(lNumberOfOutcomesOne)
        For lKount = 1 To lNumberOfOutcomesOne
            For lIndex = 1 To lNumberOfOutcomesOne
                If laValueIsNewArrayone(lIndex) = False And laNewDataValuesOne(lKount) = adDataValuesContaminantOne(lIndex) Then
                    ladSortedDataValuesOne(lIndex) = lKount
                    laValueIsNewArrayone(lIndex) = True
                    Exit For
                End If
            Next lIndex
        Next lKount
        For lKount = 1 To lNumberOfOutcomesOne
            For lIndex = 1 To lNumberOfOutcomesOne
                If laValueIsNewArraytwo(lIndex) = False And laNewDataValuesTwo(lKount) = adDataValuesContaminantTwo(lIndex) Then
                    ladSortedDataValuesTwo(lIndex) = lKount
                    laValueIsNewArraytwo(lIndex) = True
                    Exit For
                End If
            Next lIndex
        Next lKount

        ReDim ladCorrespondingRankOne(lNumberOfOutcomesOne)
        ReDim ladCorrespondingRankTwo(lNumberOfOutcomesOne)
        For lKount = 1 To lNumberOfOutcomesOne
            ladCorrespondingRankOne(lKount) = False
            ladCorrespondingRankTwo(lKount) = False
        Next lKount
        For lKount = 1 To lNumberOfOutcomesOne
            lNumberOfNewValues = 0
            If Not (ladCorrespondingRankOne(lKount)) Then
                For lIndex = lKount + 1 To lNumberOfOutcomesOne
                    If adDataValuesContaminantOne(lKount) = adDataValuesContaminantOne(lIndex) Then
                        ladCorrespondingRankOne(lKount) = True
                        ladCorrespondingRankOne(lIndex) = True
                        lNumberOfNewValues = lNumberOfNewValues + 1
                        ReDim Preserve laTiedValueArray(lNumberOfNewValues + 1)
                        laTiedValueArray(1) = lKount
                        laTiedValueArray(lNumberOfNewValues + 1) = lIndex
                    End If
                Next lIndex
                ldRankAccountingTotal = 0
                If lNumberOfNewValues > 0 Then
                    For lIndex = 1 To lNumberOfNewValues + 1
                        ldRankAccountingTotal = ldRankAccountingTotal + ladSortedDataValuesOne(laTiedValueArray(lIndex))
                    Next lIndex
                    For lIndex = 1 To lNumberOfNewValues + 1
                        ladSortedDataValuesOne(laTiedValueArray(lIndex)) = ldRankAccountingTotal / (lNumberOfNewValues + 1)
                    Next lIndex
                End If
            End If
        Next
        ReDim ladCorrespondingRankTwo(lNumberOfOutcomesOne)
        For lKount = 1 To lNumberOfOutcomesOne
            lNumberOfNewValues = 0
            If Not (ladCorrespondingRankTwo(lKount)) Then
                For lIndex = lKount + 1 To lNumberOfOutcomesOne
                    If adDataValuesContaminantTwo(lKount) = adDataValuesContaminantTwo(lIndex) Then
                        ladCorrespondingRankTwo(lKount) = True
                        ladCorrespondingRankTwo(lIndex) = True
                        lNumberOfNewValues = lNumberOfNewValues + 1
                        ReDim Preserve laTiedValueArray(lNumberOfNewValues + 1)
                        laTiedValueArray(1) = lKount
                        laTiedValueArray(lNumberOfNewValues + 1) = lIndex
                    End If
                Next lIndex
                ldRankAccountingTotal = 0
                If lNumberOfNewValues > 0 Then
                    For lIndex = 1 To lNumberOfNewValues + 1
                        ldRankAccountingTotal = ldRankAccountingTotal + ladSortedDataValuesTwo(laTiedValueArray(lIndex))
                    Next lIndex
                    For lIndex = 1 To lNumberOfNewValues + 1
                        ladSortedDataValuesTwo(laTiedValueArray(lIndex)) = ldRankAccountingTotal / (lNumberOfNewValues + 1)
                    Next lIndex
                End If
            End If
        Next

        'Now, calculate the Spearman-Rho Statistic.  We can only do this
        ' because all the sunscripts of the rank are the same.
        ' So, assume that ladSortedDataValuesOne() and  ladSortedDataValuesTwo()
        ' refer to the same time-step.
        ldMean = 0
        For lKount = 1 To lNumberOfOutcomesOne
            ldMean = ldMean + (ladSortedDataValuesOne(lKount) - ladSortedDataValuesTwo(lKount)) ^ 2
        Next lKount
        If lNumberOfOutcomesOne > 1 Then
            adSpearmanRho = 1 - 6 * ldMean / (lNumberOfOutcomesOne * (lNumberOfOutcomesOne ^ 2 - 1))
        Else
            Dim lclsSADAConstants As New clsSADAConstants
            adSpearmanRho = lclsSADAConstants.MissingParameterValue
        End If

    End Sub

    Public Sub CalculateCorrelationCoefficientsForCombinedData(ByRef adVariableOneAndVariableTwoArray(,) As Double, ByRef alNumberOfRealValues As Integer, ByRef adSpearmanStatistic As Double, ByRef adPearsonR As Double, ByRef adKendallTau As Double, ByRef afrmAdvancedProgressForm_UsesFourthBar As frmAdvancedProgress, ByRef aclsErrorReport As clsErrorReport)
        'This routine can calculate those correlation coefficients that only depend upon one datum for each variable.
        ' The Pearson R statistic relies on the square of the first data set.  Hence, it resides in this routine.
        Dim lN As Integer
        Dim lUpperBound As Integer
        Dim lLoopIndex As Integer
        Dim alTemporaryVariableOne() As Double
        Dim alTemporaryVariableTwo() As Double
        Dim adTemporaryCovariance As Double
        Dim adTemporaryStandardDeviations() As Double
        Dim adTemporaryVariances() As Double
        Dim adTemporaryVariableLocationPairValues As Double
        Dim adTemporaryVariableOneSquared As Double
        Dim adVariableTwoValueSquared As Double
        Dim adTemporaryVariableTimesVariableTwoValueSquared As Double
        Dim adVariableOneTimesVariableTwoValue() As Double
        Dim adSumOfTemporaryVariableOneValues As Double
        Dim adSumOfVariableOneSquared As Double
        Dim adSumOfVariableTwoValues As Double
        Dim adSumOfVariableTwoSquared As Double
        Dim adSumOfVariableOneAndTwoProducts As Double
        Dim adVariableTwoValue As Double
        Dim anNumberOfNaNs As Integer
        Dim aNaN As Double
        Dim alNumberOfVariablesTwoValues As Integer
        Dim alNumberOfVariablesOneValues As Integer
        Dim alNumberOfSICombinations As Integer
        Dim adVarianceOfTemporaryVariableOne As Double
        Dim adAverageOfVariableOne As Double
        Dim adVarianceOfVariableTwoValues As Double
        Dim adAverageOfVariableTwo As Double
        Dim adVariableOneValueSquared As Double
        Dim adVariableOneValue As Double
        Dim alNumberOfNaNs As Integer
        Dim adVariableTwoTimesVariableOneSquared As Double
        Dim adTemporaryVariableOne As Double
        Dim alNumberOfVariableOneValues As Integer
        Dim alNumberOfVariableTwoValues As Integer
        Dim alNumberOfTemporaryVariableOneValues As Integer
        Dim alNumberOfLocationPairs As Integer
        Dim lNumberOfNaNs As Integer
        Dim adNaN As Double
        Dim adVarianceOfVariableOne As Double
        Dim adAverageOfTemporaryVariableOne As Double
        Dim adVariableTwoVarianceAtThisLagDistance As Double
        Dim adAverageOfVariableTwoValues As Double

        Dim adVariableOneTemp As Double
        Dim alNumberOfNaNValues As Integer
        Dim DataIncludepair() As Boolean
        Dim DataIncludeone() As Boolean
        Dim DataIncludetwo() As Boolean
        Dim ladDifferenceSquared() As Double
        Dim alNumberOfPairsForCalculation As Integer
        Dim adMeanOne As Double
        Dim adMeanTwo As Double
        Dim adVariableThreeValues() As Double
        Dim ladTempNorthing() As Double
        Dim ladTempEasting() As Double
        Dim adVariableFourValues() As Double
        Dim lDirectionNumber As Integer
        Dim lNumberOfDirections As Integer
        Dim ladVariableOne() As Double 'array for variable one
        Dim ladVariableTwo() As Double 'array for variable two
        Dim aclsSADAConstants As New clsSADAConstants
        Dim lCounter As Integer
        Dim mclsErrorReport As New clsErrorReport

        On Error GoTo CleanUpAndLeave
        With mclsErrorReport
            .PrepareMeAsLocalErrorReport(aclsErrorReport, "CalculateCorrelationCoefficientsForCombinedData")
        End With

        With aclsSADAConstants
            adSpearmanStatistic = .MissingParameterValue
            adPearsonR = .MissingParameterValue
        End With

        lN = adVariableOneAndVariableTwoArray.GetUpperBound(1)

        alNumberOfRealValues = 0
        With afrmAdvancedProgressForm_UsesFourthBar
            .SetFourthBarInformation(True, "Preparing data pairs...", 0, lN, 0, False, False, False, False)

            ReDim ladVariableOne(lN)
            ReDim ladVariableTwo(lN)
            'gets the values we want to calculate the covariance between
            For lCounter = 1 To lN
                If lCounter Mod 100 = 0 Then
                    .SetFourthBarInformation(True, "Preparing data pairs...", 0, lN, lCounter, False, False, False, False)
                    System.Windows.Forms.Application.DoEvents()
                    If afrmAdvancedProgressForm_UsesFourthBar.UserCanceled Then
                        mclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                        mclsErrorReport.ErrorDescription = "User canceled."
                        GoTo CleanUpAndLeave
                    End If
                End If
                If adVariableOneAndVariableTwoArray(1, lCounter) <> aclsSADAConstants.MissingParameterValue And adVariableOneAndVariableTwoArray(2, lCounter) <> aclsSADAConstants.MissingParameterValue Then
                    alNumberOfRealValues = alNumberOfRealValues + 1
                    ladVariableOne(alNumberOfRealValues) = adVariableOneAndVariableTwoArray(1, lCounter)
                    ladVariableTwo(alNumberOfRealValues) = adVariableOneAndVariableTwoArray(2, lCounter)
                End If
            Next lCounter
            ReDim Preserve ladVariableOne(alNumberOfRealValues)
            ReDim Preserve ladVariableTwo(alNumberOfRealValues)


            .SetFourthBarInformation(True, "Preparing data pairs (finished).", 0, 1, 1, False, False, False, False)

            If alNumberOfRealValues > 0 Then
                .SetFourthBarInformation(True, "Calculating Spearman-Rho...", 0, 1, 0, False, False, False, False)
                CalculateSpearmanRho(ladVariableOne, ladVariableTwo, adSpearmanStatistic)

                System.Windows.Forms.Application.DoEvents()
                If afrmAdvancedProgressForm_UsesFourthBar.UserCanceled Then
                    mclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                    mclsErrorReport.ErrorDescription = "User canceled."
                    GoTo CleanUpAndLeave
                End If

                .SetFourthBarInformation(True, "Calculating PearsonR...", 0, 1, 0, False, False, False, False)
                CalculatePearsonR(ladVariableOne, ladVariableTwo, adPearsonR)
                System.Windows.Forms.Application.DoEvents()
                If afrmAdvancedProgressForm_UsesFourthBar.UserCanceled Then
                    mclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                    mclsErrorReport.ErrorDescription = "User canceled."
                    GoTo CleanUpAndLeave
                End If

                .SetFourthBarInformation(True, "Calculating Kendall-Tau...", 0, 1, 0, False, False, False, False)
                If alNumberOfRealValues > 1 Then
                    CalculateKendallTau(ladVariableOne, ladVariableTwo, adKendallTau)
                Else
                    adKendallTau = aclsSADAConstants.MissingParameterValue
                End If
                System.Windows.Forms.Application.DoEvents()
                If afrmAdvancedProgressForm_UsesFourthBar.UserCanceled Then
                    mclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                    mclsErrorReport.ErrorDescription = "User canceled."
                    GoTo CleanUpAndLeave
                End If

            Else
                adSpearmanStatistic = aclsSADAConstants.MissingParameterValue
                adPearsonR = aclsSADAConstants.MissingParameterValue
                adKendallTau = aclsSADAConstants.MissingParameterValue

            End If

            .SetFourthBarInformation(True, "Finished", 0, 1, 1, False, False, False, False)
        End With
        Exit Sub
CleanUpAndLeave:
        aclsErrorReport = mclsErrorReport.Clone
        aclsErrorReport.DisplayErrorMessage()


        adSpearmanStatistic = aclsSADAConstants.MissingParameterValue
        adPearsonR = aclsSADAConstants.MissingParameterValue
        adKendallTau = aclsSADAConstants.MissingParameterValue
    End Sub

    Public Sub CalculatePearsonR(ByRef adDataValuesContaminantOne() As Double, ByRef adDataValuesContaminantTwo() As Double, ByRef adPearson_r As Double)
        'This returns the Pearson-r statistic.  It assumes that the first
        ' vector (adDataValuesContaminantOne) is the primary variable (e.g. radiation
        ' levels at locations (spatial correlation).


        Dim ldCovariance As Double
        Dim ldStandardDeviationVariableOne As Double
        Dim ldStandardDeviationVariableTwo As Double
        Dim lclsSADAConstants As New clsSADAConstants

        On Error GoTo ErrorHandler
        CalculateCovariance(adDataValuesContaminantOne, adDataValuesContaminantTwo, ldCovariance)
        CalculateStandardDeviation(adDataValuesContaminantOne, ldStandardDeviationVariableOne)
        CalculateStandardDeviation(adDataValuesContaminantTwo, ldStandardDeviationVariableTwo)
        If ldCovariance <> lclsSADAConstants.MissingCalculatedValue And ldStandardDeviationVariableOne > 0 And ldStandardDeviationVariableTwo > 0 Then
            adPearson_r = ldCovariance / (ldStandardDeviationVariableOne * ldStandardDeviationVariableTwo)
        Else
            adPearson_r = lclsSADAConstants.MissingParameterValue
        End If
        Exit Sub
ErrorHandler:
        Dim aclsSADAConstants As New clsSADAConstants
        adPearson_r = aclsSADAConstants.MissingParameterValue
    End Sub

    Public Sub CalculateKendallTau(ByRef adDataValuesContaminantOne() As Double, ByRef adDataValuesContaminantTwo() As Double, ByRef adKendallTau As Double)

        Dim lNumberOfOutcomesOne As Long
        Dim lNumberOfOutcomesTwo As Long
        Dim lKount As Long
        Dim laValueIsNewArrayOne() As Boolean
        Dim laValueIsNewArrayTwo() As Boolean
        Dim laTiedValueArray() As Long
        Dim lNumberOfNewValues As Long
        Dim lCountTie As Long
        Dim laNewDataValuesOne() As Double
        Dim laNewDataValuesTwo() As Double
        Dim lNumber As Long
        Dim llNumberOfOutcomes As Long
        Dim ladRankOne() As Double
        Dim ladRankTwo() As Double
        Dim ldRankAccountingTotal As Double
        Dim ldMean As Double
        Dim lNewValueFirstIndex As Long
        Dim ladSortedDataValuesOne() As Double
        Dim ladSortedDataValuesTwo() As Double
        Dim ladSortedDataIndexArrayOne() As Double
        Dim ladSortedDataIndexArrayTwo() As Double
        Dim ladCorrespondingRankOne() As Boolean
        Dim ladCorrespondingRankTwo() As Boolean
        Dim ldTieRank As Double
        Dim lCurrentIndex As Long
        Dim lSecondIndex As Long
        Dim lSecondLB As Long
        Dim lUpperBound As Long
        Dim lIndex As Long
        Dim lNumberOfRepeatedTerms As Long
        Dim lUnsortedOriginalDataIndex As Long
        Dim lMeanRank As Long
        Dim laIndexArray() As Long
        Dim lTempNumberOfOutcomesOne As Long
        Dim lTempNumberOfOutcomesTwo As Long
        Dim ladTempRank() As Double
        Dim laValueIsNewTempArray() As Boolean
        Dim ladRankTwoFirst() As Double
        Dim ladPlaceOnSortedArray() As Double
        Dim ldKendallDenominator As Double
        Dim ldKendallNumerator As Double


        lNumberOfOutcomesOne = UBound(adDataValuesContaminantOne)
        ReDim laValueIsNewArrayOne(lNumberOfOutcomesOne)
        ReDim laValueIsNewArrayTwo(lNumberOfOutcomesOne)
        ReDim ladRankOne(lNumberOfOutcomesOne)
        ReDim ladRankTwo(lNumberOfOutcomesOne)

        'the sort routine sorts in order from smallest to larges
        'to get non-tied ranks we replace the sorted values with the integers, 1,2,3,...
        'starting with the smallest value.  But, for ties we must average the ranks.
        ' the average is then substituted for the ranks.

        'first sort the data and save the data index
        For lKount = 1 To lNumberOfOutcomesOne
            ladRankOne(lKount) = adDataValuesContaminantOne(lKount)
            ladRankTwo(lKount) = adDataValuesContaminantTwo(lKount)
            laValueIsNewArrayOne(lKount) = False
            laValueIsNewArrayTwo(lKount) = False
        Next lKount
        lNumber = 1
        lUpperBound = UBound(adDataValuesContaminantOne)
        QuickSortDouble(ladRankOne, lNumber, lUpperBound)
        QuickSortDouble(ladRankTwo, lNumber, lUpperBound)

        ReDim ladSortedDataValuesOne(lNumberOfOutcomesOne)
        ReDim ladSortedDataValuesTwo(lNumberOfOutcomesOne)
        For lKount = 1 To lNumberOfOutcomesOne
            For lIndex = 1 To lNumberOfOutcomesOne
                If laValueIsNewArrayOne(lIndex) = False And ladRankOne(lKount) = adDataValuesContaminantOne(lIndex) Then
                    ladSortedDataValuesOne(lIndex) = lKount
                    laValueIsNewArrayOne(lIndex) = True
                    Exit For
                End If
            Next lIndex
        Next lKount
        For lKount = 1 To lNumberOfOutcomesOne
            For lIndex = 1 To lNumberOfOutcomesOne
                If laValueIsNewArrayTwo(lIndex) = False And ladRankTwo(lKount) = adDataValuesContaminantTwo(lIndex) Then
                    ladSortedDataValuesTwo(lIndex) = lKount
                    laValueIsNewArrayTwo(lIndex) = True
                    Exit For
                End If
            Next lIndex
        Next lKount

        ReDim ladCorrespondingRankOne(lNumberOfOutcomesOne)
        ReDim ladCorrespondingRankTwo(lNumberOfOutcomesOne)
        For lKount = 1 To lNumberOfOutcomesOne
            ladCorrespondingRankOne(lKount) = False
            ladCorrespondingRankTwo(lKount) = False
        Next lKount
        For lKount = 1 To lNumberOfOutcomesOne
            lNumberOfNewValues = 0
            If Not (ladCorrespondingRankOne(lKount)) Then
                For lIndex = lKount + 1 To lNumberOfOutcomesOne
                    If adDataValuesContaminantOne(lKount) = adDataValuesContaminantOne(lIndex) Then
                        ladCorrespondingRankOne(lKount) = True
                        ladCorrespondingRankOne(lIndex) = True
                        lNumberOfNewValues = lNumberOfNewValues + 1
                        ReDim Preserve laTiedValueArray(lNumberOfNewValues + 1)
                        laTiedValueArray(1) = lKount
                        laTiedValueArray(lNumberOfNewValues + 1) = lIndex
                    End If
                Next lIndex
                ldRankAccountingTotal = 0
                If lNumberOfNewValues > 0 Then
                    For lIndex = 1 To lNumberOfNewValues + 1
                        ldRankAccountingTotal = ldRankAccountingTotal + ladSortedDataValuesOne(laTiedValueArray(lIndex))
                    Next lIndex
                    For lIndex = 1 To lNumberOfNewValues + 1
                        ladSortedDataValuesOne(laTiedValueArray(lIndex)) = ldRankAccountingTotal / (lNumberOfNewValues + 1)
                    Next lIndex
                End If
            End If
        Next
        ReDim ladCorrespondingRankTwo(lNumberOfOutcomesOne)
        For lKount = 1 To lNumberOfOutcomesOne
            lNumberOfNewValues = 0
            If Not (ladCorrespondingRankTwo(lKount)) Then
                For lIndex = lKount + 1 To lNumberOfOutcomesOne
                    If adDataValuesContaminantTwo(lKount) = adDataValuesContaminantTwo(lIndex) Then
                        ladCorrespondingRankTwo(lKount) = True
                        ladCorrespondingRankTwo(lIndex) = True
                        lNumberOfNewValues = lNumberOfNewValues + 1
                        ReDim Preserve laTiedValueArray(lNumberOfNewValues + 1)
                        laTiedValueArray(1) = lKount
                        laTiedValueArray(lNumberOfNewValues + 1) = lIndex
                    End If
                Next lIndex
                ldRankAccountingTotal = 0
                If lNumberOfNewValues > 0 Then
                    For lIndex = 1 To lNumberOfNewValues + 1
                        ldRankAccountingTotal = ldRankAccountingTotal + ladSortedDataValuesTwo(laTiedValueArray(lIndex))
                    Next lIndex
                    For lIndex = 1 To lNumberOfNewValues + 1
                        ladSortedDataValuesTwo(laTiedValueArray(lIndex)) = ldRankAccountingTotal / (lNumberOfNewValues + 1)
                    Next lIndex
                End If
            End If
        Next

        'Kendall's Tau
        Dim ladValues_X_Y() As Double
        Dim ldRank_X_Y As Double
        Dim laNewValuesOne() As Boolean

        ReDim ladValues_X_Y(lNumberOfOutcomesOne)
        ReDim laNewValuesOne(lNumberOfOutcomesOne)
        For lKount = 1 To lNumberOfOutcomesOne
            ladValues_X_Y(lKount) = ladSortedDataValuesOne(lKount)
            laNewValuesOne(lKount) = False
        Next lKount

        'put x in increasing order
        QuickSortDouble(ladValues_X_Y, lNumber, lUpperBound)

        ReDim ladPlaceOnSortedArray(lNumberOfOutcomesOne)
        For lKount = 1 To lNumberOfOutcomesOne
            For lIndex = 1 To lNumberOfOutcomesOne
                If laNewValuesOne(lIndex) = False And ladValues_X_Y(lKount) = ladSortedDataValuesOne(lIndex) Then
                    ladPlaceOnSortedArray(lKount) = ladSortedDataValuesTwo(lIndex)
                    laNewValuesOne(lIndex) = True
                    Exit For
                End If
            Next lIndex
        Next lKount

        ldKendallNumerator = 0
        For lKount = 1 To lNumberOfOutcomesOne
            ldRank_X_Y = 0
            For lIndex = (lKount + 1) To lNumberOfOutcomesOne
                If ladPlaceOnSortedArray(lIndex) > ladPlaceOnSortedArray(lKount) Then
                    ldRank_X_Y = ldRank_X_Y + 1
                ElseIf ladPlaceOnSortedArray(lIndex) = ladPlaceOnSortedArray(lKount) Then
                    ldRank_X_Y = ldRank_X_Y + 0.5
                End If
            Next lIndex
            ldKendallNumerator = ldKendallNumerator + ldRank_X_Y
        Next lKount

        adKendallTau = (4 * ldKendallNumerator - ((lNumberOfOutcomesOne) * (lNumberOfOutcomesOne - 1))) / ((lNumberOfOutcomesOne) * (lNumberOfOutcomesOne - 1))
    End Sub

    Public Sub CalculateStandardDeviation(ByRef adDataValues() As Double, ByRef adStandardDeviation As Double)
        Dim lN As Integer
        Dim lUpperBound As Long
        Dim lIndex As Long
        Dim ldSquaredDifference As Double
        Dim adMean As Double
        Dim alNumberOfNonMissingValues As Integer
        Dim adSumOfDataValuesSquared As Double
        Dim adMean2 As Double
        Dim adVariance As Double
        Dim aclssadaConstants As New clsSADAConstants 'make a copy of the missing parameter value
        Dim adMissingParameterValue As Double = aclssadaConstants.MissingCalculatedValue

        adStandardDeviation = adMissingParameterValue

        lUpperBound = UBound(adDataValues)

        Call CalculateMean(adDataValues, adMean2)

        If adMean2 = adMissingParameterValue Then
            Exit Sub
        Else
            For lIndex = 1 To lUpperBound
                If adDataValues(lIndex) <> adMissingParameterValue Then
                    alNumberOfNonMissingValues = alNumberOfNonMissingValues + 1
                    ldSquaredDifference = (adDataValues(lIndex) - adMean2) ^ 2
                    adSumOfDataValuesSquared = adSumOfDataValuesSquared + ldSquaredDifference
                End If
            Next lIndex

            If alNumberOfNonMissingValues > 1 Then
                adVariance = adSumOfDataValuesSquared / (alNumberOfNonMissingValues - 1)
                adStandardDeviation = (adVariance) ^ 0.5
            End If
        End If
    End Sub

    Public Sub CalculateCovarianceForAnyTwoInformationSets(ByRef aclsInformationSetOne As clsInformationSet, ByRef aclsInformationSetTwo As clsInformationSet, ByRef adCovariance As Double, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants, ByRef adSpatialToleranceForCovariates As Double, ByRef afrmAdvancedProgress As frmAdvancedProgress, Optional ByRef adResultingInformationSetOneValues() As Double = Nothing, Optional ByRef adResultingInformationSetTwoValues() As Double = Nothing)
        'this creates a single merged data set from the information set that is 
        Dim abThisSamplesSet() As Boolean
        Dim abOtherSamplesSet() As Boolean
        Dim adNorthing() As Double
        Dim adEasting() As Double
        Dim adZ() As Double
        Dim ladTempY() As Double
        Dim lCounter As Integer
        Dim adResultingValues(,) As Double
        Dim alNumberOfIncludedData As Integer
        Dim adResultingXOneY(,) As Double
        Dim abAccepted() As Boolean
        Dim adSetOneTempArray() As Double
        Dim adSetTwoTempArray() As Double
        Dim adSetTwoEasting() As Double
        Dim adSetTwoNorthing() As Double
        Dim adSetTwoZ() As Double
        Dim ladTempNorthing() As Double
        Dim ladTempEasting() As Double
        Dim ladTempZ() As Double
        Dim alNumberOfData As Integer
        Dim ladTempX() As Double
        Dim alNumberOfColocatedPairsUsed As Integer
        Dim lThreeDInteger As Integer

        aclsInformationSetOne.ReturnCoordinatesAsArrays(adEasting, adNorthing, adZ)
        aclsInformationSetOne.ReturnValuesAsArray(adSetOneTempArray)
        aclsInformationSetOne.ReturnIncludeIDsAsArray(abThisSamplesSet)
        'we only calculate the covariance between two data sets.
        ' We take the included data, and save them.  eliminating the rest.
        alNumberOfData = aclsInformationSetOne.StandardSampledData.NumberOfData
        ReDim adResultingXOneY(2, alNumberOfData)
        ReDim ladTempX(alNumberOfData)
        ReDim ladTempNorthing(alNumberOfData)
        ReDim ladTempEasting(alNumberOfData)
        For lCounter = 1 To alNumberOfData
            If abThisSamplesSet(lCounter) Then
                alNumberOfIncludedData = alNumberOfIncludedData + 1
                adResultingXOneY(1, alNumberOfIncludedData) = adSetOneTempArray(lCounter)
                ladTempX(alNumberOfIncludedData) = adEasting(lCounter)
                ladTempNorthing(alNumberOfIncludedData) = adNorthing(lCounter)
                ladTempEasting(alNumberOfIncludedData) = adZ(lCounter)
            End If
        Next lCounter
        If alNumberOfIncludedData = 0 Then
            MsgBox("You don't have any included primary data. Terminating.")
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
            aclsErrorReport.ErrorDescription = "No included primary data."
            Exit Sub
        End If
        'now, resize the arrays we are saving back into 
        '  the array constaining the samples that will be
        'used in the modeling merging operation.
        ReDim Preserve adResultingXOneY(2, alNumberOfIncludedData)
        ReDim Preserve ladTempX(alNumberOfIncludedData)
        ReDim Preserve ladTempNorthing(alNumberOfIncludedData)
        ReDim Preserve ladTempEasting(alNumberOfIncludedData)
        'now merge the data for the covariance calculation
        If aclsInformationSetTwo.DataType = 0 Then

            aclsInformationSetTwo.ReturnCoordinatesAsArrays(adSetTwoEasting, adSetTwoNorthing, adSetTwoZ)
            aclsInformationSetTwo.ReturnValuesAsArray(adSetTwoTempArray)
            aclsInformationSetTwo.ReturnIncludeIDsAsArray(abOtherSamplesSet)
            lThreeDInteger = 2

            MergeSampledDataSetsTogether(ladTempX, ladTempNorthing, ladTempEasting, adResultingXOneY, adSetTwoEasting, adSetTwoNorthing, adSetTwoZ, adSetTwoTempArray, abOtherSamplesSet, lThreeDInteger, adSpatialToleranceForCovariates, aclsErrorReport, False, afrmAdvancedProgress, False, False)
        End If

        If aclsInformationSetTwo.DataType = 1 Then

            lThreeDInteger = 2
            MergeXYZLocationsWithGriddedDataSetNodeLocations(ladTempX, ladTempNorthing, ladTempEasting, aclsInformationSetTwo, adResultingXOneY, lThreeDInteger, adSpatialToleranceForCovariates, aclsErrorReport, aclsSADAConstants, afrmAdvancedProgress, False, False)
        End If

        ReDim adResultingInformationSetOneValues(alNumberOfIncludedData)
        ReDim adResultingInformationSetTwoValues(alNumberOfIncludedData)
        For lCounter = 1 To alNumberOfIncludedData
            adResultingInformationSetOneValues(lCounter) = adResultingXOneY(1, lCounter)
            adResultingInformationSetTwoValues(lCounter) = adResultingXOneY(2, lCounter)
        Next lCounter
        CalculateCovariance(adResultingInformationSetOneValues, adResultingInformationSetTwoValues, adCovariance)
    End Sub


    Public Sub CalculateCovariance(ByRef adDataValuesContaminantOne() As Double, ByRef adDataValuesContaminantTwo() As Double, ByRef adCovariance As Double)
        'this calculates the covariance for the two data sets.  It assumes that the
        '  2 data sets have already been adjusted to have equal values, i.e.,
        ' equal number of elements for the 2 sets, each with a one-to-one
        '  correspondence between the values over identical time periods.
        '  Consider stateing the length of data used to define the mean,
        '  only works for equal size sets of data.
        Dim lN As Long
        Dim lUpperBound As Integer
        Dim lIndex As Long
        Dim adProductOfDifferences As Double
        Dim adMean As Double
        Dim adSumOfProducts As Double
        Dim alNumberOfNonMissingValues As Integer
        Dim adMeanVariableOne As Double
        Dim adMeanVariableTwo As Double
        Dim aclssadaConstants As New clsSADAConstants 'make a copy of the missing parameter value
        Dim adMissingParameterValue As Double = aclssadaConstants.MissingCalculatedValue

        adCovariance = adMissingParameterValue 'initialize covariance

        lN = UBound(adDataValuesContaminantOne)
        CalculateMean(adDataValuesContaminantOne, adMeanVariableOne)
        If adMeanVariableOne = adMissingParameterValue Then
            Exit Sub
        Else
            CalculateMean(adDataValuesContaminantTwo, adMeanVariableTwo)
            If adMeanVariableTwo = adMissingParameterValue Then
                Exit Sub
            End If
            adSumOfProducts = 0
            For lIndex = 1 To lN
                If adDataValuesContaminantOne(lIndex) <> adMissingParameterValue And adDataValuesContaminantTwo(lIndex) <> adMissingParameterValue Then
                    alNumberOfNonMissingValues = alNumberOfNonMissingValues + 1
                    adProductOfDifferences = (adDataValuesContaminantOne(lIndex) - adMeanVariableOne) * (adDataValuesContaminantTwo(lIndex) - adMeanVariableTwo)
                    adSumOfProducts = adSumOfProducts + adProductOfDifferences
                End If
            Next lIndex
            If alNumberOfNonMissingValues > 1 Then
                adCovariance = adSumOfProducts / (alNumberOfNonMissingValues - 1)
            End If
        End If
    End Sub

    Public Sub CalculateMean(ByRef adDataValues() As Double, ByRef adMean As Double)
        'NOTE: this code should consider whether the data vector used consisted of just 
        'either primary samples or auxilliary samples 
        Dim lN As Long
        Dim lIndex As Long
        Dim ldSum As Double
        Dim ldMissingDatumMarker As Double
        Dim alNumberOfNonMissingValues As Integer
        Dim aclssadaConstants As New clsSADAConstants 'make a copy of the missing parameter value

        lN = UBound(adDataValues)
        ldSum = 0
        ldMissingDatumMarker = aclssadaConstants.MissingCalculatedValue 'set our missing datum code here
        If lN > 0 Then
            For lIndex = 1 To lN
                If adDataValues(lIndex) <> ldMissingDatumMarker Then
                    alNumberOfNonMissingValues = alNumberOfNonMissingValues + 1
                    ldSum = ldSum + adDataValues(lIndex)
                End If
            Next lIndex
            If alNumberOfNonMissingValues > 0 Then
                adMean = ldSum / alNumberOfNonMissingValues
            Else
                adMean = aclssadaConstants.MissingCalculatedValue
            End If
        End If
    End Sub

    Public Sub QuickSortDouble(ByRef adArray() As Double, ByVal Lb As Long, ByVal Ub As Long)
        ' QuickSort Algorithm.
        ' Sorts an array of numeric values from the lowest to the highest.

        ' adArray()  is an array of values to sort.
        ' Lb         is the lower bound of the array.
        ' Ub         is the upper bound of the array.

        Dim lLowIndex As Long ' Internal temporary low index.
        ' Used for sorting.
        Dim lHighIndex As Long ' Internal temporary high index.
        ' Used for sorting.

        Dim lPivotIndex As Long ' The index of the pivot value. The pivot
        ' value is extracted from the middle of the
        ' array to be sorted.
        Dim vPivotValue As Object ' Internal pivot value used for value
        ' comparison and swapping.
        Dim vSwapValue As Object ' Internal variable used to swap values
        ' bewteen array cells.

        ' As long as the low index is less than the
        ' high index, sort the array.
        Do While Lb < Ub

            ' If the difference between Ub and Lb is less
            ' than or equal to 12, do an insert sort.
            If (Ub - Lb) <= 12 Then

                InsertSortDouble(adArray, Lb, Ub)

                ' Exit the Do...While loop.
                Exit Do
            End If

            ' Swap values in the array so the pivot is located
            ' between two smaller values at the end.

            ' Return the moved index of the pivot value.
            lPivotIndex = Partition(adArray, Lb, Ub)
            ' Sort the smaller partition using recursion.
            If (lPivotIndex - Lb) <= (Ub - lPivotIndex) Then
                QuickSortDouble(adArray, Lb, lPivotIndex - 1)

                ' Move the low index to the start of
                ' unsorted values above the pivot.
                Lb = lPivotIndex + 1
            Else
                QuickSortDouble(adArray, lPivotIndex + 1, Ub)

                ' Move the high index to the end of unsorted
                ' values below the pivot.
                Ub = lPivotIndex - 1
            End If

        Loop

    End Sub

    Public Sub InsertSortDouble(ByRef adArray() As Double, ByRef Lb As Long, ByRef Ub As Long)
        ' Insert sort algorithm.
        ' Sorts an array of numeric values from the lowest to the highest.

        ' adArray()  is an array of values to sort.
        ' Lb         is the lower bound of the array.
        ' Ub         is the upper bound of the array.

        Dim i As Long ' Internal loop index.
        Dim j As Long ' Internal loop index.
        Dim vValue As Object ' Holds each value in a list of values to
        ' compare against the already sorted values.

        ' Add a value to a list that includes all previously
        ' sorted values, inserting it into the appropriate
        ' place in the array.
        For i = Lb + 1 To Ub
            vValue = adArray(i)
            ' Find where to insert the value. j represents the
            ' value of the element to the left of the new
            ' value. Start with the largest index, and then
            ' check each value until arriving at the point to
            ' insert the value.

            ' For/Next loop with check.
            For j = i - 1 To Lb Step -1
                If adArray(j) <= vValue Then Exit For
                ' Shift the element one space to the
                ' right.
                ' Create room for lower values to be
                ' inserted.
                adArray(j + 1) = adArray(j)
            Next j 'For loop..
            ' Insert the value in the array.
            adArray(j + 1) = vValue
        Next i
    End Sub

    Private Function Partition(ByRef adArray() As Double, ByRef Lb As Long, ByRef Ub As Long) As Long
        ' Partition function used by the QuickSort routine.
        ' Sorts values from the low value to the high value.

        ' Array to sort.
        ' Lower bound of the array (start).
        ' Upper bound.

        Dim lLowIndex As Long ' Internal temporary low index.
        ' Used for sorting.
        Dim lHighIndex As Long ' Internal temporary high index.
        ' Used for sorting.
        Dim lPivotIndex As Long ' The pivot index of the array.
        ' The pivot index is the value taken from
        ' the middle of the range between Lb and Ub.
        Dim vPivotValue As Object ' Internal pivot value used for value
        ' comparison and swapping.
        Dim vSwapValue As Object ' Internal variable used to swap values
        ' bewteen array cells.

        ' Identify the pivot index. The pivot value will
        ' be moved out of the way during sorting, and moved
        ' back into position later.
        lPivotIndex = Lb + ((Ub - Lb) \ 2)

        ' Move the pivot value out of the way during sorts.
        vPivotValue = adArray(lPivotIndex)
        adArray(lPivotIndex) = adArray(Lb)

        ' Initialize the low index and high index.
        lLowIndex = Lb + 1
        lHighIndex = Ub

        ' Move from the ends of the range defined by Lb and Ub
        ' to pivot index where the pivot value will be moved
        ' back into place.  Compare all values to the pivot value,
        ' with values less than or equal to the pivot value moved
        ' to the low end (beginning) of the array, and values greater
        ' than the pivot value moved to the high end (end) of
        ' the array.

        ' Within this loop, add a second incrementing loop
        ' that compares values against the pivot value.

        ' Loop from beginning of range to end of range.
        Do
            ' From beginning of range to end of range, find the first
            ' value that is greater than the pivot value. That value
            ' should be at the beginning of the range (Lb).
            Do While lLowIndex < lHighIndex
                If vPivotValue <= adArray(lLowIndex) Then Exit Do
                lLowIndex = lLowIndex + 1
            Loop

            ' From end of range to beginning of range, find the
            ' first value that is less than the pivot. That value
            ' should be moved to the end of the range (Ub).
            Do While lHighIndex >= lLowIndex
                If adArray(lHighIndex) <= vPivotValue Then Exit Do
                lHighIndex = lHighIndex - 1
            Loop

            ' If the two indexes do not intersect, then swap values.
            ' If the indexes have intersected, then move the pivot
            ' to the exchange index.
            If lLowIndex < lHighIndex Then
                ' Swap the low and high values.
                vSwapValue = adArray(lLowIndex)
                adArray(lLowIndex) = adArray(lHighIndex)
                adArray(lHighIndex) = vSwapValue
                ' Decrement the high index to keep from comparing
                ' same two values. Increment low index to keep from
                ' comparing same two values.
                lHighIndex = lHighIndex - 1
                lLowIndex = lLowIndex + 1
            Else
                ' The two indexes have intersected. Exit the function.
                Exit Do
            End If
        Loop

        ' Move the pivot value back into place.
        adArray(Lb) = adArray(lHighIndex)
        adArray(lHighIndex) = vPivotValue

        ' Return the high index, representing the pivot value.
        Partition = lHighIndex
    End Function
    Public Sub RankADataSet(ByRef adUnsortedDataSet() As Double, ByRef adSortedDataSet() As Double, ByRef adRanksForSortedDataSet() As Double)
        'this sub returns the rank of the unsorted detaset, adUnsortedDataSet(),
        '   in the adRanksForSortedDataSet() array and adSortedDataSet(), which are
        '   referenced one-for one with respect to the unsorted data set. 
        Dim i As Integer
        Dim ldRankAccountingTotal As Double
        Dim J As Integer
        Dim lNumberOfRepeatedTerms As Integer
        Dim ladTieValue() As Double
        Dim lChangToCorrectMeanRank As Boolean
        Dim laTiedValueArray() As Integer
        Dim lTestTempRank() As Integer
        Dim alTempIndex() As Integer
        Dim llNumberOfTempValues As Integer
        Dim ladTempDataValues() As Double
        Dim lNumberOfIndices As Integer
        Dim lFirstTempIndex As Integer
        Dim lSecondTempIndex As Integer
        Dim lThirdIndex As Integer
        Dim laTempIndex() As Integer
        Dim adTempData() As Double
        Dim lTempIndex As Integer
        Dim lNumberOfZeroData As Integer
        Dim ldTieRank As Double
        Dim lNumberOfCorrectData As Integer
        Dim ladUnsortedData() As Double
        Dim llNumberOfValues As Integer
        Dim lNumberOfValues As Integer
        Dim lIndexOne As Integer
        Dim llForwardStartIndex As Integer
        Dim ladValueIsNew() As Boolean
        Dim lSecondIndex As Integer
        Dim lFirstIndex As Integer
        Dim ladRank2() As Double
        Dim lCount As Integer
        Dim ladDataSet() As Double

        lNumberOfValues = UBound(adUnsortedDataSet)
        ReDim adSortedDataSet(lNumberOfValues)
        Array.Copy(adUnsortedDataSet, adSortedDataSet, adUnsortedDataSet.GetLength(0))
        For i = 1 To lNumberOfValues
            adSortedDataSet(i) = adUnsortedDataSet(i)
        Next i

        QuickSortDouble(adSortedDataSet, 1, lNumberOfValues)

        ReDim ladRank2(lNumberOfValues)
        ReDim lTestTempRank(lNumberOfValues)
        ReDim laTempIndex(lNumberOfValues)
        ReDim ladTieValue(lNumberOfValues)

        lFirstTempIndex = 1
        lSecondTempIndex = lNumberOfValues

        If lNumberOfValues > 1 AndAlso adSortedDataSet(1) > adSortedDataSet(2) Then
            MsgBox("Sort problem", MsgBoxStyle.Information, "SADA")
        End If
        ReDim lTestTempRank(lNumberOfValues)
        For i = 1 To lNumberOfValues
            lTestTempRank(i) = 0
        Next i

        For lThirdIndex = 1 To lNumberOfValues
            For J = 1 To lNumberOfValues
                If adSortedDataSet(J) = adUnsortedDataSet(lThirdIndex) And lTestTempRank(J) = 0 Then
                    lTestTempRank(J) = 1
                    Exit For
                End If
            Next J
        Next lThirdIndex
        ReDim ladDataSet(lNumberOfValues)
        ReDim ladValueIsNew(lNumberOfValues)
        For J = 1 To lNumberOfValues
            ladDataSet(J) = J
        Next J

        For i = 1 To lNumberOfValues - 1
            If adSortedDataSet(i) = adSortedDataSet(i + 1) Then
                ladValueIsNew(i) = True
            Else
                ladValueIsNew(i) = False
            End If
        Next
        ladValueIsNew(lNumberOfValues) = False

        lChangToCorrectMeanRank = False
        For i = 1 To lNumberOfValues
            If ladValueIsNew(i) = True Then
                lChangToCorrectMeanRank = True
                Exit For
            End If
        Next

        lCount = 0
        If lChangToCorrectMeanRank = True Then
            For i = 1 To lNumberOfValues - 1
                If ladValueIsNew(i) = True And ladValueIsNew(i + 1) = False Then
                    lCount = lCount + 1
                End If
            Next
            ReDim laTiedValueArray(lCount)
            ReDim ladTieValue(lCount)
            Dim lStartIndex(lCount) As Integer
            Dim lEndIndex(lCount) As Integer
            Dim lTiedIndex As Integer
            lTiedIndex = 0
            If ladValueIsNew(1) = True Then
                lStartIndex(1) = 1
                lTiedIndex = 1
            End If
            For i = 1 To lNumberOfValues - 1
                If ladValueIsNew(i) = False And ladValueIsNew(i + 1) = True Then
                    lTiedIndex = lTiedIndex + 1
                    lStartIndex(lTiedIndex) = i + 1
                End If
            Next
            lTiedIndex = 0
            For i = 1 To lNumberOfValues - 1
                If ladValueIsNew(i) = True And ladValueIsNew(i + 1) = False Then
                    lTiedIndex = lTiedIndex + 1
                    lEndIndex(lTiedIndex) = i + 1
                End If
            Next
            For i = 1 To lCount
                lNumberOfRepeatedTerms = 0
                ldRankAccountingTotal = 0
                For J = lStartIndex(i) To lEndIndex(i)
                    ldRankAccountingTotal = ldRankAccountingTotal + ladDataSet(J)
                    lNumberOfRepeatedTerms = lNumberOfRepeatedTerms + 1
                Next
                ldTieRank = ldRankAccountingTotal / lNumberOfRepeatedTerms
                For J = lStartIndex(i) To lEndIndex(i)
                    ladDataSet(J) = ldTieRank
                Next
            Next
        End If

        ReDim adRanksForSortedDataSet(lNumberOfValues)
        For i = 1 To lNumberOfValues
            adRanksForSortedDataSet(i) = ladDataSet(i)
        Next
    End Sub

    Public Sub CalculateModelStatistics(ByRef adModelResults() As Double, ByRef abIncludedResults() As Boolean, ByRef adStatisticalResults() As Double)
        'this is used to calculate the global mean and variance given the data points within the realization
        Dim clsadaConstants As New clsSADAConstants
        Dim i As Integer
        Dim lNumberOfValues As Integer
        Dim ldSumOfValues As Double
        Dim adDataValues() As Double
        Dim lNumberOfDataValues As Integer
        Dim j As Integer
        Dim lNumberUsed As Integer
        Dim lStartingIndexForMeans As Integer
        Dim lNumberOfValuesUsedForTheMean As Integer
        Dim lNumberOfResults As Integer

        Dim lNumberOfDataForMeanStatistics As Integer

        Dim lNumberOfNonMissingDataPoints As Integer
        Dim StatisticalConstants As clsStatisticalConstants = clsadaConstants.StatisticalConstants
        'initialize the statistical array.  Let -1e20 represent a missing data point
        For i = 1 To 24
            adStatisticalResults(i) = -1.0E+20
        Next i
        lNumberOfValues = UBound(abIncludedResults)
        For i = 1 To lNumberOfValues
            If abIncludedResults(i) Then
                If adModelResults(i) <> -1.0E+20 Then
                    lNumberOfNonMissingDataPoints = lNumberOfNonMissingDataPoints + 1
                    ReDim Preserve adDataValues(lNumberOfNonMissingDataPoints)
                    adDataValues(lNumberOfNonMissingDataPoints) = adModelResults(i)
                End If
            End If
        Next i
        'calculate the min, max, mean, etc..
        If lNumberOfNonMissingDataPoints > 0 Then
            adStatisticalResults(5) = adDataValues(1)
            adStatisticalResults(6) = adDataValues(1)
            For i = 1 To lNumberOfNonMissingDataPoints
                If adDataValues(i) < adStatisticalResults(5) Then adStatisticalResults(5) = adDataValues(i)
                If adDataValues(i) > adStatisticalResults(6) Then adStatisticalResults(6) = adDataValues(i)
            Next i
            adStatisticalResults(4) = System.Math.Abs(adStatisticalResults(6) - adStatisticalResults(5))

            Dim ldSum As Double = 0
            For j = 1 To lNumberOfNonMissingDataPoints
                ldSum = ldSum + adDataValues(j)

            Next j
            adStatisticalResults(1) = ldSum / lNumberOfNonMissingDataPoints

        End If

        Erase adDataValues
        StatisticalConstants = Nothing
        clsadaConstants = Nothing
        Exit Sub
    End Sub

    Public Sub NormalDistributionToLogDistributionTransformation(ByRef LognormalMean As Double, ByRef LognormalVariance As Double, ByRef NormalMean As Double, ByRef NormalVariance As Double)
        'This sub transforms a normal process to a lognormal process
        LognormalMean = System.Math.Exp(NormalMean + (NormalVariance / 2#))
        LognormalVariance = System.Math.Exp(2 * NormalMean + NormalVariance) * (System.Math.Exp(NormalVariance) - 1)
    End Sub

    Public Sub LogDistributionToNormalDistributionTransformation(ByRef LognormalMean As Double, ByRef LognormalVariance As Double, ByRef NormalMean As Double, ByRef NormalVariance As Double)
        'log normal mean and variance to normal mean and variance
        NormalVariance = System.Math.Log(LognormalVariance / (LognormalMean ^ 2#) + 1)
        NormalMean = System.Math.Log(LognormalMean / ((LognormalVariance / (LognormalMean ^ 2#)) + 1) ^ 0.5)
    End Sub

    Public Sub GlobalCDF(ByRef alNumberOfCutoffs As Integer, ByRef adIndicatorCutoffs() As Double, ByRef adDataValues() As Double, ByRef adCDF() As Double, ByRef abNormalizeTheCDF As Boolean)

        'this calculates a global cdf, either normalized or unnormalized
        Dim llNumberOfDataValues As Integer
        Dim llCutoffIndex As Integer
        Dim laDataIndex As Integer

        llNumberOfDataValues = UBound(adDataValues)
        ReDim adCDF(alNumberOfCutoffs)

        For llCutoffIndex = 1 To alNumberOfCutoffs
            adCDF(llCutoffIndex) = 0.0#
            For laDataIndex = 1 To llNumberOfDataValues
                If adDataValues(laDataIndex) <= adIndicatorCutoffs(llCutoffIndex) Then
                    adCDF(llCutoffIndex) = adCDF(llCutoffIndex) + 1
                End If
            Next laDataIndex
            If abNormalizeTheCDF Then
                adCDF(llCutoffIndex) = adCDF(llCutoffIndex) / llNumberOfDataValues
            End If
        Next llCutoffIndex
    End Sub

    Public Sub CalculateStatistics(ByRef alChemicalID As Integer, ByRef alNumberOfContaminants As Integer, ByRef adLocalStatisticalResults() As Double, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adV() As Double, ByRef abDetected() As Boolean, ByRef abThreeDimensional As Boolean, ByRef abLogTransformed As Boolean)

        Dim i As Integer
        Dim dMean As Double
        Dim dVariance As Double
        Dim dSum As Double
        Dim dSum2 As Double
        Dim dDenominator As Double
        Dim iNumberAvailableData As Integer
        Dim lIndex As Integer
        Dim iCounter As Integer
        Dim ldMedian4 As Double
        Dim ldMedian3Difference As Double
        Dim ldMedian3UpperBound As Double
        Dim ldMedianTolerance As Double
        Dim ldMedianXvalue As Double
        Dim ldMedianOne As Double
        Dim ldMedianSum As Double
        Dim iDeletionCode As Integer
        Dim iEstimationCode As Integer
        Dim lMedianFirstIndex As Integer
        Dim lDetectedCounter As Integer
        Dim ldMaxLCLMean As Double
        Dim MedianLimit As Double
        Dim MedianXvalue As Double
        Dim MedianTolerance As Double
        Dim Location As Integer
        Dim iNumberMedians As Integer
        Dim dMedianSum As Double
        Dim dMedian As Double
        Dim iNumValues As Integer
        Dim dMedianLimit As Double
        Dim dMedianXValue As Double
        Dim dMedianDifference As Double
        Dim dMaxLCLMean As Double
        Dim ldMean As Double
        Dim ldVariance As Double
        Dim ldLogMean As Double
        Dim dMedianReturn As Double
        Dim dStdDev As Double

        Dim aclsStatisticalConstants As clsStatisticalConstants

        Dim ldLCLMean As Double
        Dim ldTheH As Double
        Dim ldTheTime As Double
        Dim ldIterationNumber As Double

        Dim aclsSADAConstants As New clsSADAConstants
        Err.Clear()
        'initialize the result array
        aclsStatisticalConstants = aclsSADAConstants.StatisticalConstants
        'initiallize all values
        For i = 1 To 24
            adLocalStatisticalResults(i) = 0
        Next i

        On Error Resume Next

        iNumValues = UBound(adX)
        If Err.Number > 0 Then
            Err.Clear()
            Exit Sub
        End If
        Call GotoApplicationDirectory()
        adLocalStatisticalResults(20) = iNumValues

        If iNumValues > 0 Then
            'setup the contaminant definition fields
            adLocalStatisticalResults(7) = adX(1) 'min
            adLocalStatisticalResults(8) = adX(1) 'max
            adLocalStatisticalResults(9) = adY(1) ' min
            adLocalStatisticalResults(10) = adY(1) 'max
            adLocalStatisticalResults(11) = adZ(1) 'min
            adLocalStatisticalResults(12) = adZ(1) 'max
            For i = 1 To iNumValues
                If adX(i) <= adLocalStatisticalResults(7) Then adLocalStatisticalResults(7) = adX(i)
                If adX(i) >= adLocalStatisticalResults(8) Then adLocalStatisticalResults(8) = adX(i)
                If adY(i) <= adLocalStatisticalResults(9) Then adLocalStatisticalResults(9) = adY(i)
                If adY(i) >= adLocalStatisticalResults(10) Then adLocalStatisticalResults(10) = adY(i)
                If adZ(i) <= adLocalStatisticalResults(11) Then adLocalStatisticalResults(11) = adZ(i)
                If adZ(i) >= adLocalStatisticalResults(12) Then adLocalStatisticalResults(12) = adZ(i)
            Next i
            iCounter = 0
            For i = 1 To iNumValues
                If abDetected(i) Then iCounter = iCounter + 1
            Next
            adLocalStatisticalResults(21) = iCounter
            If iCounter > 0 Then 'we have detected values
                'find locational data of the maximum detected value
                adLocalStatisticalResults(16) = -1.0E+20
                adLocalStatisticalResults(13) = -1.0E+20
                adLocalStatisticalResults(14) = -1.0E+20
                adLocalStatisticalResults(15) = -1.0E+20
                For i = 1 To iNumValues
                    If abDetected(i) Then
                        iCounter = iCounter + 1
                        If adV(i) > adLocalStatisticalResults(16) Then
                            adLocalStatisticalResults(16) = adV(i)
                            adLocalStatisticalResults(13) = adX(i)
                            adLocalStatisticalResults(14) = adY(i)
                            adLocalStatisticalResults(15) = adZ(i)
                        End If
                    End If
                Next i
            Else
                adLocalStatisticalResults(16) = -1.0E+20 'itialize the object
                adLocalStatisticalResults(13) = -1.0E+20
                adLocalStatisticalResults(14) = -1.0E+20
                adLocalStatisticalResults(15) = -1.0E+20
            End If
            'get the min, max and range, medain
            adLocalStatisticalResults(5) = adV(1) 'min
            adLocalStatisticalResults(6) = adV(1) 'max
            For i = 1 To iNumValues
                If adV(i) < adLocalStatisticalResults(5) Then adLocalStatisticalResults(5) = adV(i)
                If adV(i) > adLocalStatisticalResults(6) Then adLocalStatisticalResults(6) = adV(i)
            Next i

            adLocalStatisticalResults(4) = System.Math.Abs(adLocalStatisticalResults(6) - adLocalStatisticalResults(5))

            If iNumValues >= 2 Then
                'get the median
                If iNumValues Mod 2 = 0 Then
                    lMedianFirstIndex = iNumValues / 2
                Else
                    lMedianFirstIndex = (iNumValues + 1) / 2
                End If
                ldMedianTolerance = 0.1
                ldMedianOne = adLocalStatisticalResults(5)
                ldMedian3UpperBound = adLocalStatisticalResults(6)
                adLocalStatisticalResults(23) = (adLocalStatisticalResults(6) + adLocalStatisticalResults(5)) / 2.0
                ldMedian3Difference = 1.0E+20
                Do While ldMedian3Difference > ldMedianTolerance
                    lIndex = 0
                    lDetectedCounter = 0
                    For i = 1 To iNumValues
                        If adV(i) = adLocalStatisticalResults(23) Then
                            lDetectedCounter = lDetectedCounter + 1
                        End If
                        If adV(i) < adLocalStatisticalResults(23) Then
                            lIndex = lIndex + 1
                        End If
                        If lDetectedCounter > 1 Then
                            lDetectedCounter = Int(lDetectedCounter / 2)
                        End If
                        If lIndex + lDetectedCounter > lMedianFirstIndex Then
                            Exit For
                        End If
                    Next i
                    ldMedian3Difference = lIndex - lMedianFirstIndex
                    If ldMedian3Difference <> 0.0# Then
                        If ldMedian3Difference > 0.0# Then ldMedian3UpperBound = adLocalStatisticalResults(23)
                        If ldMedian3Difference < 0.0# Then ldMedianOne = adLocalStatisticalResults(23)
                        ldMedianXvalue = (ldMedianOne + ldMedian3UpperBound) / 2
                        ldMedian3Difference = System.Math.Abs(ldMedianXvalue - adLocalStatisticalResults(23))
                        If ldMedian3Difference > ldMedianTolerance Then
                            adLocalStatisticalResults(23) = ldMedianXvalue
                        End If
                    End If
10:
                Loop
                ldMedian3Difference = 1.0E+20
                Dim llLocation As Integer
                For i = 1 To iNumValues
                    If System.Math.Abs(adV(i) - adLocalStatisticalResults(23)) < ldMedian3Difference Then
                        llLocation = i
                        ldMedian3Difference = System.Math.Abs(adV(i) - adLocalStatisticalResults(23))
                    End If
                Next i
                adLocalStatisticalResults(23) = adV(llLocation)
            Else
                adLocalStatisticalResults(23) = adV(1)
            End If

            'get the mean, variance and lcl mean
            'get mean, variance and standard deviation
            If abLogTransformed Then
                For i = 1 To iNumValues
                    adV(i) = System.Math.Log(adV(i))
                Next i
            End If
            dSum = 0
            dSum2 = 0
            For lIndex = 1 To iNumValues
                dSum = dSum + adV(lIndex)
                dSum2 = dSum2 + adV(lIndex) ^ 2
            Next
            adLocalStatisticalResults(1) = dSum / iNumValues
            If iNumValues >= 2 Then 'calculate the average and variance if and only if there are 2 or more
                If adLocalStatisticalResults(4) > 0.0# Then 'min and max are different
                    'calculate the variance without double counting reqd
                    For lIndex = 1 To iNumValues
                        adLocalStatisticalResults(2) = adLocalStatisticalResults(2) + System.Math.Pow(adV(lIndex) - adLocalStatisticalResults(1), 2)
                    Next
                    adLocalStatisticalResults(2) = adLocalStatisticalResults(2) / (iNumValues - 1)
                    'calculate the standard deviation
                    dStdDev = System.Math.Pow(adLocalStatisticalResults(2), 0.5)
                Else 'max and min are equal therefore the variance and std dev are zero
                    adLocalStatisticalResults(2) = 0.0#
                    dStdDev = 0.0#
                End If

                dMaxLCLMean = 0.05
                On Error Resume Next
                If iNumValues <= 500 Then
                    'the C++ value in this tvalue function call in the DLL should be incremented
                    '   by 1.  Since the C++ array begins with a 0th element, and the Visual Basic
                    '   does not
                    adLocalStatisticalResults(3) = adLocalStatisticalResults(1) + tvalue(dMaxLCLMean, iNumValues - 1) * dStdDev / System.Math.Pow(iNumValues, 0.5)
                Else
                    adLocalStatisticalResults(3) = adLocalStatisticalResults(1) + 1.645 * dStdDev / System.Math.Pow(iNumValues, 0.5)
                End If
            Else
                'we may have just one unique value, therefore the max and min are the same and the mean is
                ' the value.  Further, this is the best estimate assigned to the mean, and the mean lcl
                adLocalStatisticalResults(3) = adLocalStatisticalResults(1)
                adLocalStatisticalResults(2) = 0#
                dStdDev = 0.0#
            End If
            'calculate the various parts of the LCL mean
            If iNumValues >= 2 And alChemicalID <= alNumberOfContaminants Then
                If abLogTransformed Then
                    adLocalStatisticalResults(17) = System.Math.Exp(adLocalStatisticalResults(1) + adLocalStatisticalResults(2) / 2)
                    adLocalStatisticalResults(19) = System.Math.Exp(2 * adLocalStatisticalResults(1) + adLocalStatisticalResults(2)) * (System.Math.Exp(adLocalStatisticalResults(2)) - 1)
                    Call GotoApplicationDirectory()
                    Dim dSigmaNot As Double
                    dSigmaNot = System.Math.Pow(adLocalStatisticalResults(2), 0.5)
                    OneTail(2, adLocalStatisticalResults(1), dSigmaNot, iNumValues - 1, 0.05, 0.5, CDbl(iNumValues), 800.0#, 0.00000001, -1.0#, 200, ldTheH, ldLCLMean, ldTheTime, ldIterationNumber)
                    adLocalStatisticalResults(18) = System.Math.Exp(ldLCLMean)
                Else
                    'NOTE: these values reflect the state of the dataset, not the state of the analysis
                    adLocalStatisticalResults(18) = adLocalStatisticalResults(3)
                    adLocalStatisticalResults(17) = adLocalStatisticalResults(1)
                    adLocalStatisticalResults(19) = adLocalStatisticalResults(2)
                End If
            Else
                If abLogTransformed Then
                    adLocalStatisticalResults(18) = System.Math.Exp(adLocalStatisticalResults(1))
                    adLocalStatisticalResults(17) = System.Math.Exp(adLocalStatisticalResults(1))
                    adLocalStatisticalResults(19) = 0.0#
                Else
                    adLocalStatisticalResults(18) = adLocalStatisticalResults(3)
                    adLocalStatisticalResults(17) = adLocalStatisticalResults(1)
                    adLocalStatisticalResults(19) = 0.0#
                End If
            End If
        Else 'number of values < 0. Everything fails so all statistics are -infinity except
            ' variance and stdev, which are initialized to zero.  the inital value sets
            'missing data points all to a value of -1e20.  lowering all values to
            'perfectly match this initialization ensures the consistency of this approach
            adLocalStatisticalResults(7) = -1.0E+20 'min
            adLocalStatisticalResults(8) = -1.0E+20 'max
            adLocalStatisticalResults(9) = -1.0E+20 ' min
            adLocalStatisticalResults(10) = -1.0E+20 'max
            adLocalStatisticalResults(11) = -1.0E+20 'min
            adLocalStatisticalResults(12) = -1.0E+20 'max
            adLocalStatisticalResults(16) = -1.0E+20
            adLocalStatisticalResults(13) = -1.0E+20
            adLocalStatisticalResults(14) = -1.0E+20
            adLocalStatisticalResults(15) = -1.0E+20
            'set up the statistics
            adLocalStatisticalResults(1) = -1.0E+20
            adLocalStatisticalResults(3) = -1.0E+20
            adLocalStatisticalResults(2) = 0.0# 'reset
            adLocalStatisticalResults(18) = -1.0E+20
            adLocalStatisticalResults(17) = -1.0E+20
            adLocalStatisticalResults(19) = -1.0E+20
            adLocalStatisticalResults(5) = -1.0E+20
            adLocalStatisticalResults(6) = -1.0E+20
            adLocalStatisticalResults(4) = -1.0E+20
            adLocalStatisticalResults(23) = -1.0E+20
            adLocalStatisticalResults(24) = -1.0E+20
            dStdDev = 0.0#
        End If

        aclsStatisticalConstants = Nothing
        aclsSADAConstants = Nothing
    End Sub

    Public Sub GlobalCDFIsStrictlyIncreasing(ByRef alNumberOfCutoffs As Integer, ByRef adCDF() As Double, ByRef alFirstIndex As Integer, ByRef alSecondIndex As Integer, ByRef abOk As Boolean)
        'Assume that the indices are already incremented by 1 to account for the array starting at 0.
        Dim llCutoffIndex As Integer
        Dim InnerIndex As Integer
        abOk = True
        For llCutoffIndex = 1 To alNumberOfCutoffs
            For InnerIndex = llCutoffIndex + 1 To alNumberOfCutoffs
                If adCDF(llCutoffIndex) >= adCDF(InnerIndex) Then
                    alFirstIndex = llCutoffIndex
                    alSecondIndex = InnerIndex
                    abOk = False
                    Exit Sub
                End If
            Next InnerIndex
        Next llCutoffIndex
    End Sub

    Public Function Mean(ByRef adData() As Double) As Double
        'this routine calculates the mean of an array of doubles that
        '    contains all the data you wish to calculate the mean of
        Dim lNumberOfValues As Integer
        Dim lIndex As Integer
        Dim ldSum As Double
        Dim ldMean As Double

        Mean = 0
        ldSum = 0
        On Error GoTo ErrorHandler
        lNumberOfValues = UBound(adData)

        For lIndex = 1 To lNumberOfValues
            ldSum = ldSum + adData(lIndex)
        Next lIndex

        Mean = ldSum / lNumberOfValues
        Exit Function
ErrorHandler:

    End Function

    Public Sub MeanWithDetectionIDReturned(ByRef adData() As Double, ByRef abDetectedID() As Boolean, ByRef adMean As Double, ByRef abADetectedValueWasUsed As Boolean)
        'this routine calculates the mean of an array of doubles that
        '    contains all the data you wish to calculate the mean of
        Dim lNumberOfValues As Integer
        Dim lIndex As Integer
        Dim ldSum As Double
        Dim ldMean As Double

        adMean = 0
        ldSum = 0
        On Error GoTo ErrorHandler
        lNumberOfValues = UBound(adData)

        abADetectedValueWasUsed = False

        For lIndex = 1 To lNumberOfValues
            ldSum = ldSum + adData(lIndex)
            If abDetectedID(lIndex) = True Then
                abADetectedValueWasUsed = True
            End If
        Next lIndex

        adMean = ldSum / lNumberOfValues
        Exit Sub
ErrorHandler:

    End Sub

    Public Function Minimum(ByRef adData() As Double) As Double
        'this routine calculates the minimum of an array of doubles
        Dim lNumberOfValues As Integer
        Dim lIndex As Integer

        On Error GoTo ErrorHandler
        lNumberOfValues = UBound(adData)
        Dim temp As Double
        temp = adData(1)
        For lIndex = 1 To lNumberOfValues
            temp = Min(temp, adData(lIndex))
        Next lIndex
        Minimum = temp
        Exit Function
ErrorHandler:
        Minimum = temp
    End Function

    Public Function Maximum(ByRef adData() As Double)
        'this routine calculates the maximum of an array of doubles
        Dim lNumberOfValues As Integer
        Dim lIndex As Integer

        On Error GoTo ErrorHandler

        lNumberOfValues = UBound(adData)

        Dim adTemp As Object
        adTemp = adData(1)

        For lIndex = 1 To lNumberOfValues
            Dim adTempTemp As Double = CType(adTemp, Double)
            Dim ldMaxValue As Double = Max(adTempTemp, adData(lIndex))
            adTemp = adTempTemp
            adTemp = ldMaxValue
        Next lIndex

        Maximum = adTemp

        Exit Function
ErrorHandler:
        Maximum = adTemp
    End Function

    Public Sub MaximumDataValueWithDetectionIDReturned(ByRef adData() As Double, ByRef abDetectedID() As Boolean, ByRef adMaximumValue As Double, ByRef abDetected As Boolean)
        'this routine calculates the maximum of an array of doubles and it returns
        'whether the value is actually detected or is below the detection limit.  The latter should
        'be unsuable for realistic risk if you have a very high detection limit.
        Dim adTemp As Object
        Dim lNumberOfValues As Integer
        Dim lIndex As Integer

        On Error GoTo ErrorHandler
        lNumberOfValues = UBound(adData)

        adMaximumValue = adData(1)
        abDetected = abDetectedID(1)
        For lIndex = 1 To lNumberOfValues
            If adData(lIndex) = adMaximumValue Then
                If Not abDetected And abDetectedID(lIndex) Then
                    abDetected = True
                End If
            Else
                'if the maximum is tied with a different realization, we come
                ' here and remain not detected unless found within the realization
                ' we started with
                adMaximumValue = Max(adMaximumValue, adData(lIndex))
                If adMaximumValue = adData(lIndex) Then
                    abDetected = abDetectedID(lIndex)
                End If
            End If
        Next lIndex
        Exit Sub
ErrorHandler:
        Exit Sub
    End Sub

    Public Sub MinimumDataValueWithDetectionIDReturned(ByRef adData() As Double, ByRef abDetectedID() As Boolean, ByRef adMinimumValue As Double, ByRef abDetected As Boolean)
        'this routine calculates the minimum of an array of doubles and it returns
        'whether the value is actually detected or is below the detection limit.
        'that can lead to censoring of the lognormal distribution
        Dim adTemp As Object
        Dim lNumberOfValues As Integer
        Dim lIndex As Integer

        On Error GoTo ErrorHandler
        lNumberOfValues = UBound(adData)

        adMinimumValue = adData(1)
        abDetected = abDetectedID(1)
        For lIndex = 1 To lNumberOfValues
            If adData(lIndex) = adMinimumValue Then
                If Not abDetected And abDetectedID(lIndex) Then
                    abDetected = True
                End If
            Else
                'if the minimum is tied with a different realization, we come
                ' here and remain not detected unless found within the realization
                ' we started with
                adMinimumValue = Min(adMinimumValue, adData(lIndex))
                If adMinimumValue = adData(lIndex) Then
                    abDetected = abDetectedID(lIndex)
                End If
            End If
        Next lIndex
        Exit Sub
ErrorHandler:
        Exit Sub
    End Sub

    Public Sub PerformSignTestVsDecisionCritera(ByRef adbSADAFile As DAO.Database, ByRef aclsMediaData As clsMediaData, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef asContaminantNames() As String, ByRef alNumberOfContaminants As Integer, ByRef adData() As Double, ByRef abIncludeID() As Boolean, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef alChemicalID As Integer, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alNumberOfMediaContaminants() As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsCurrentReport As clsHTMLReport, ByRef aclsErrorReport As clsErrorReport)
        Dim z As Integer
        Dim bSavedSetting As Boolean
        Dim clsResultDocumentation As clsResultDocumentation
        Dim adIncludedData() As Double
        Dim lCounter As Integer
        Dim sReportDirectory As String
        Dim sReportName As String
        Dim clsStats As FSERAv5.Statistics
        Dim colLayers As colLayer
        Dim dDecisionGoal As Double

        Dim lNumberOfData As Integer
        Dim sSADADirectory As String
        Dim sRiskModelDirectory As String
        sSADADirectory = SADADirectoryLocation()
        sRiskModelDirectory = DirectoryLocationWhereRiskModelsAreFound()
        clsResultDocumentation = New clsResultDocumentation(sSADADirectory, sRiskModelDirectory)
        On Error Resume Next
        If aclsCurrentReport Is Nothing Then
            sReportDirectory = ""
            sReportName = ""
        Else
            sReportDirectory = aclsCurrentReport.ReportDirectory
            sReportName = aclsCurrentReport.WorkingReportName
        End If

        lNumberOfData = 0
        For lCounter = 1 To UBound(adData)
            If abIncludeID(lCounter) Then lNumberOfData = lNumberOfData + 1
        Next lCounter
        ReDim adIncludedData(lNumberOfData)
        lNumberOfData = 0
        For lCounter = 1 To UBound(adData)
            If abIncludeID(lCounter) Then
                lNumberOfData = lNumberOfData + 1
                adIncludedData(lNumberOfData) = adData(lCounter)
            End If
        Next lCounter
        'now, just make sure we have data to run this analysis on.
        If lNumberOfData > 0 Then
            colLayers = New colLayer
            bSavedSetting = aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate
            'assume thee is no depth-specific sampling design or activity model 
            aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = False
            modGeneralModeling.RetrieveDecisionCriteria(adbSADAFile, aclsRiskParameters, alChemicalID, alNumberOfMediaContaminants(aclsMediaData.MediaId), alMediaTypeContaminantArray, aclsMediaData, aclsRemedialDesign, alNumberOfContaminants, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, asContaminantNames, aclsAnalysisTypes, aclsEcologicalRiskParameters, aclsErrorReport, aclsMARSSIMClass, True, colLayers, clsResultDocumentation)

            aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = bSavedSetting
            'make sure the decision criteria are specified
            If aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.NoErrors Then
                clsStats = New FSERAv5.StatisticsClass
                clsStats.ShowSignTest_VersusDecisionCriterion(adbSADAFile, asContaminantNames(alChemicalID), aclsRemedialDesign.DecisionGoalDescription, adIncludedData, aclsRemedialDesign.TheSingleDecisionGoal, sReportDirectory, sReportName)
                clsStats = Nothing
            End If
        Else
            MsgBox("There is no included data to perform the sign test with.")
        End If

    End Sub

    Public Sub PerformExpTransform(ByRef adArray() As Double, ByRef adResultArray() As Double)
        Dim lIndex As Integer
        On Error GoTo ErrorHandler

        ReDim adResultArray(UBound(adArray))
        For lIndex = 1 To UBound(adArray)
            adResultArray(lIndex) = System.Math.Exp(adArray(lIndex))
        Next lIndex
        Exit Sub
ErrorHandler:
        MsgBox(Err.Description)
    End Sub

    Public Sub PerformLogTransform(ByRef aclsSampleData As clsSampleData, ByRef adResultArray() As Double)

        Dim lIndex As Integer

        On Error GoTo ErrorHandler


        ReDim adResultArray(aclsSampleData.NumberOfSamples)
        For lIndex = 1 To aclsSampleData.NumberOfSamples
            If aclsSampleData(lIndex) <> 0.0# Then
                adResultArray(lIndex) = System.Math.Log(aclsSampleData(lIndex))
            Else
                adResultArray(lIndex) = 0.0#
            End If
        Next lIndex
        Exit Sub
ErrorHandler:
        MsgBox(Err.Description)
    End Sub

    Public Sub PerformWilcoxonRankSumTest(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef acolLayerDesigns As colLayerDesigns, ByRef abLogTransformed() As Boolean, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef abUseColocatedDataOnly As Boolean, ByRef aclsCurrentReport As clsHTMLReport, ByRef acolGISInternals As colGISInternals)

        Dim clsStats As FSERAv5.Statistics
        Dim lContaminant2Counter As Integer
        Dim lContaminant1Counter As Integer
        Dim adArray() As Double
        Dim adComparisonValue() As Double
        Dim fdDataQuery As New frmChooseTwoContaminants
        Dim bPerformTest As Boolean
        Dim aclsSADAConstants As New clsSADAConstants
        Dim sReportDirectory As String
        Dim sReportName As String

        If aclsCurrentReport Is Nothing Then
            sReportName = ""
            sReportDirectory = ""
        Else
            sReportName = aclsCurrentReport.WorkingReportName
            sReportDirectory = aclsCurrentReport.ReportDirectory
        End If

        fdDataQuery.ShowTheForm(aclsDataQueryTools, acolLayerDesigns, aclsSiteBoundaries, acolLegends, asLegendKey, acolAxisFormats, acolTitleFormats, aclsPictureProperties, adArray, adComparisonValue, lContaminant1Counter, lContaminant2Counter, aclsAnalysisTypes, abUseColocatedDataOnly, bPerformTest, acolGISInternals)
        fdDataQuery = Nothing
        clsStats = New FSERAv5.StatisticsClass
        If bPerformTest Then
            clsStats.ShowWilcoxonRankSum(aclsDataQueryTools.SADAFile, aclsDataQueryTools.ContaminantNames(lContaminant1Counter), aclsDataQueryTools.ContaminantNames(lContaminant2Counter), adArray, adComparisonValue, sReportDirectory, sReportName)
        End If
        clsStats = Nothing
        aclsSADAConstants = Nothing
    End Sub

    Public Sub PerformQuantileTest(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantNames() As String, ByRef alNumberOfMediaContaminants() As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef acolLayerDesigns As colLayerDesigns, ByRef abLogTransformed() As Boolean, ByRef acolLegends As colLegends, ByRef asLegendKey() As String, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsAnalysisTypes As clsAnalysisTypes)
        'this sub runs the quantile test for censored datasets
        Dim lContaminant2Counter As Integer
        Dim lContaminant1Counter As Integer
        Dim adArray() As Double
        Dim adComparisonValue() As Double
        Dim fdQuantileAnalysis As New frmChooseTwoContaminants
        Dim bPerformQuantile As Boolean
        Dim clsStats As FSERAv5.Statistics
        Dim sReportDirectory As String
        Dim sReportName As String

        fdQuantileAnalysis = Nothing

        If bPerformQuantile Then
            clsStats = New FSERAv5.StatisticsClass
            clsStats.ShowQuantileTest(aclsDataQueryTools.SADAFile, asContaminantNames(lContaminant1Counter), asContaminantNames(lContaminant2Counter), adArray, adComparisonValue)
            clsStats = Nothing
        End If

    End Sub

End Module
