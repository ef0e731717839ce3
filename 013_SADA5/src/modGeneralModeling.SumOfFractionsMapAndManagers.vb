' Computes per-point screening results against decision criteria for map display: a pooled sum of
' fractions across several contaminants, a single-contaminant threshold screen, and a
' single-contaminant ratio to the decision goal. DevelopSumOfFractionsMap fills PointValues and
' PointExceedsCriteria on the result documentation. The two managers fill abScreenedOut, and the
' ratio manager also overwrites the caller's point values. Each routine appends its name to
' aclsErrorReport.ErrorLocation on entry and restores the saved value on a normal finish; a
' runtime error is recorded in the report instead of being raised. On a normal finish all three
' store the count of exceedances in aclsRemedialDesign.NumberOfPOintsExceedingScreen and show it
' in a message box.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Web
Partial Module modGeneralModeling

    ''' <summary>
    ''' Builds a sum-of-fractions value for every point of the pooled data set. Each contaminant's
    ''' sampled value is divided by its clean-up criterion, and the fractions from all contaminants
    ''' sampled at the same easting, northing and depth are added together. A point whose sum is
    ''' above one is flagged as exceeding. Results go into aclsResultDocumentation.MapResult, which
    ''' is cleared first, so it must not hold anything the caller still needs.
    ''' </summary>
    Public Sub DevelopSumOfFractionsMap(ByRef alChemicalID As Integer, ByRef abThreeDimensional As Boolean, ByRef acolLayers As colLayer, ByRef asContaminantNames() As String, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsMediaData As clsMediaData, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef asContaminantName As String, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsPooledInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation)

        On Error GoTo ErrorHandler

        Dim alDataIndexes() As Integer
        Dim aclsDataSpatialExtent As clsDataSpatialExtent
        Dim aclsStoredModelResults As clsStoredModelResults

        Dim rsUpperLeftCornerReport As DAO.Recordset

        Dim iChemicalID As Integer
        Dim iSADAChemicalID As Integer
        Dim iReportChemicalID As Integer
        Dim sContaminantName As String
        Dim lScreenMode As Integer
        Dim bDataArrayContainsNegativeNumbers As Boolean
        Dim bDataArrayContainsNonDetects As Boolean
        Dim bIndicatorIsPresent As Boolean

        Dim adDistanceFromPoint() As Double
        Dim adData() As Double
        Dim adZ() As Double
        Dim adCleanUpCriteria() As Double
        Dim lNumberOfSampleData As Integer
        Dim abIncludedSampleData() As Boolean
        Dim abDetectedSampleData() As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim iIndex As Integer
        Dim iPooledIndex As Integer
        Dim asContaminantRestrictions() As String
        Dim lNumberOfRestrictions As Integer
        Dim sAnalysisCriteria As String
        Dim bCriteriaArrayContainMissingValues As Boolean
        Dim sUnits As String
        Dim iNumberOfCalculatedData As Integer
        Dim lNumberOfDataContainingMissingCriteria As Integer
        Dim lNumberOfDataExceedingScreen As Integer
        Dim sMessage As String
        Dim lPTO As Integer
        Dim sRankedClassification As String
        Dim sAnalysisMode As String
        Dim lNumberOfDataOnMap As Integer
        Dim lChemicalIndex As Integer
        Dim dDenominator As Double
        Dim lIndex As Integer
        Dim lDataIndex As Integer
        Dim sTemporaryContaminantNames() As String
        Dim lNumberOfPooledContaminants As Integer
        Dim lPlottingMode As Integer
        Dim lErrorID As Integer
        Dim lNumberOfInsituDataContingentOnPoint As Integer
        Dim adPointDistances() As Double
        Dim lCountOfPointsExceedingScreen As Integer
        Dim bProgressBarLoaded As Boolean
        Dim lNumberOfInSituData As Integer
        Dim adEasting() As Double
        Dim adNorthing() As Double
        Dim adDepth() As Double
        Dim alPooledContaminantIDs() As Integer
        Dim lPooledChemicalIndex As Integer
        Dim adPooledCleanUpCriteria() As Double
        Dim sCriteriaCategory As String
        Dim bMissingCriteriaForAContaminant As Boolean
        Dim sMessageText As String
        Dim aclsPooledDataSet As clsStandardSampleData
        Dim lNumberOfPooledData As Integer
        Dim alResultIndex As Integer

        Dim sRoutineName As String

        ' Saves the caller's error location so it can be put back at the end; the error handler
        ' and the early exits leave this routine's name appended.
        sRoutineName = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sRoutineName & "\" & "DevelopSumOfFractionsMap"

        aclsResultDocumentation.Clear()

        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayers, aclsDataQueryTools.SADAFile)

        'Set the EstimatedValues array to the actual Pooled Dataset values
        ReDim aclsResultDocumentation.MapResult.PointValues(aclsPooledInformationSet.StandardSampledData.NumberOfData)

        ' Seeds every pooled point with the missing sentinel, so a point that no contaminant's
        ' data matches stays distinguishable from a real sum of zero. Slot 0 of the array is not
        ' used.
        For alResultIndex = 1 To aclsPooledInformationSet.StandardSampledData.NumberOfData
            aclsResultDocumentation.MapResult.PointValues(alResultIndex) = aclsSADAConstants.MissingCalculatedValue
        Next alResultIndex

        ' The include flags come straight from the pooled data set and are not recomputed here.
        aclsResultDocumentation.MapResult.IncludePoint = aclsPooledInformationSet.StandardSampledData.Include

        'Retrieve the decision criteria.

        BuildThePooledDataChemicalIDArrayForCurrentAnalysis(aclsDataQueryTools.SADAFile, aclsDataQueryTools.NumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId), aclsDataQueryTools.MediaTypeContaminantArray, aclsDataQueryTools.MediaData, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, lNumberOfPooledContaminants, alPooledContaminantIDs)
        ' With no contaminant IDs at all there is nothing to divide or sum, so the routine reports
        ' a general error and stops.
        If IsNothing(alPooledContaminantIDs) Then
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
            aclsErrorReport.ErrorDescription = "No contaminants available for this analysis."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If

        ' An upper bound of 0 means only the unused slot 0 exists, so the 1-based list is empty.
        If alPooledContaminantIDs.GetUpperBound(0) = 0 Then
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
            aclsErrorReport.ErrorDescription = "No contaminants available for this analysis."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If

        'Rather than call RetrieveDecisionCriteria for each contaminant, call it here for the up and coming Pooled data
        'and rely soley on the information gathered by those calls.
        RetrieveDecisionCriteriaForPooledData(aclsDataQueryTools.SADAFile, alPooledContaminantIDs, aclsAnalysisTypes, sAnalysisCriteria, alAnalysisIndexes, adCleanUpCriteria, aclsSADAConstants, bCriteriaArrayContainMissingValues, aclsDataQueryTools.MediaData, aclsDataQueryTools.ContaminantNames, aclsEcologicalRiskParameters)

        'I need to check for empty criteria values here and warn the user.
        bMissingCriteriaForAContaminant = False
        ' A criterion of zero is treated like a missing one because it would be the divisor in the
        ' fraction below.
        If (Not IsNothing(adCleanUpCriteria)) Then
            For lIndex = 1 To adCleanUpCriteria.GetUpperBound(0)
                If (adCleanUpCriteria(lIndex) = aclsSADAConstants.MissingParameterValue) Or (adCleanUpCriteria(lIndex) = 0) Then
                    bMissingCriteriaForAContaminant = True
                    Exit For
                End If
            Next lIndex
        Else
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
            aclsErrorReport.ErrorDescription = "None of your current contaminants have been matched for this analysis."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If

        ' If the user answers No, a general error is recorded and nothing is computed. If Yes,
        ' contaminants with missing or zero criteria are skipped in the loop below and add nothing
        ' to any point.
        If bMissingCriteriaForAContaminant Then
            sMessageText = "Some of your contaminants have missing criteria or criteria equal to zero for criteria = " & sAnalysisCriteria & ". Do you wish to continue?"
            If MsgBox(sMessageText, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
                aclsErrorReport.ErrorDescription = "Missing value/user terminated."
                Exit Sub
            End If
        End If

        ' The count is taken from the upper bound of the ID array, which ignores slot 0.
        ' adCleanUpCriteria is indexed by the same position, so the two arrays must stay parallel.
        lNumberOfPooledContaminants = alPooledContaminantIDs.GetUpperBound(0)

        aclsResultDocumentation.AddPooledDecisionCriteria(sAnalysisCriteria, alPooledContaminantIDs, asContaminantNames, adCleanUpCriteria)

        ' For each pooled contaminant, the loop loads its data, converts it to fractions and
        ' accumulates them into the pooled points.
        For lPooledChemicalIndex = 1 To lNumberOfPooledContaminants
            iChemicalID = alPooledContaminantIDs(lPooledChemicalIndex)

            ' Uses the same missing-or-zero test as the warning above, so no division by zero or
            ' by the sentinel can happen.
            If (adCleanUpCriteria(lPooledChemicalIndex) <> aclsSADAConstants.MissingParameterValue) And (adCleanUpCriteria(lPooledChemicalIndex) <> 0) Then

                ' A fresh information set is created for each contaminant so one contaminant's
                ' data does not carry over into the next.
                Dim aclsInfoSet As New clsInformationSet

                ' Loads the contaminant's sample data into aclsInfoSet. Its coordinate, value,
                ' detect and include arrays are read from there just below.
                LoadANewContaminant(aclsDataQueryTools, iChemicalID, bDataArrayContainsNegativeNumbers, iSADAChemicalID, alDataIndexes, aclsDataSpatialExtent, aclsStoredModelResults, aclsInfoSet)

                adEasting = aclsInfoSet.StandardSampledData.Easting
                adNorthing = aclsInfoSet.StandardSampledData.Northing
                adDepth = aclsInfoSet.StandardSampledData.Depth
                adData = aclsInfoSet.StandardSampledData.SampledValue
                abDetectedSampleData = aclsInfoSet.StandardSampledData.Detected
                abIncludedSampleData = aclsInfoSet.StandardSampledData.Include
                lNumberOfSampleData = aclsInfoSet.StandardSampledData.NumberOfData

                ' Converts concentrations to fractions of the criterion, in place. For example, a
                ' value of 5 with a criterion of 10 becomes 0.5.
                For iIndex = 1 To lNumberOfSampleData
                    adData(iIndex) = adData(iIndex) / adCleanUpCriteria(lPooledChemicalIndex)
                Next iIndex

                'You have to sum up the contaminants per point.  Otherwise the Add below just adds the contaminants as they are retrieved.
                With aclsPooledInformationSet.StandardSampledData
                    ' For each pooled point, the inner loop scans this contaminant's samples for
                    ' one at exactly the same coordinates. The cost is pooled points times
                    ' samples, and matching uses exact Double equality, so coordinates must be
                    ' stored identically in both sets.
                    For iPooledIndex = 1 To .NumberOfData
                        For iIndex = 1 To lNumberOfSampleData
                            If (.Easting(iPooledIndex) = adEasting(iIndex)) And (.Northing(iPooledIndex) = adNorthing(iIndex)) And (.Depth(iPooledIndex) = adDepth(iIndex)) Then
                                ' The first fraction added to a point replaces the missing
                                ' sentinel with 0, so the sentinel itself is never summed.
                                If aclsResultDocumentation.MapResult.PointValues(iPooledIndex) = aclsSADAConstants.MissingCalculatedValue Then
                                    aclsResultDocumentation.MapResult.PointValues(iPooledIndex) = 0
                                End If
                                aclsResultDocumentation.MapResult.PointValues(iPooledIndex) += adData(iIndex)
                                ' Only the first matching sample is added, so duplicate samples at
                                ' one location for a contaminant contribute once per pooled point.
                                Exit For
                            End If
                        Next iIndex
                    Next iPooledIndex
                End With
            End If
        Next lPooledChemicalIndex

        lNumberOfDataExceedingScreen = 0
        'Code to set up the color for plotting
        'In the below, I set up the colors according to whether or not the point is in the 
        'populated array.   That is, I do not distinguish detects from nondetects.
        ReDim aclsResultDocumentation.MapResult.PointExceedsCriteria(aclsPooledInformationSet.StandardSampledData.NumberOfData)
        ' The test is strictly greater than one. For example, fractions 0.5 and 0.75 at one point
        ' sum to 1.25 and are flagged, while a sum of exactly 1.0 is not. Points whose sum is not
        ' above one keep the default False from the ReDim.
        For alResultIndex = 1 To aclsPooledInformationSet.StandardSampledData.NumberOfData
            If aclsResultDocumentation.MapResult.PointValues(alResultIndex) > 1 Then
                aclsResultDocumentation.MapResult.PointExceedsCriteria(alResultIndex) = True
                lNumberOfDataExceedingScreen += 1
            End If
        Next alResultIndex

        If lNumberOfDataExceedingScreen > 0 Then
            MsgBox("A total of " & CStr(lNumberOfDataExceedingScreen) & " data points have exceeded a sum of fractions equal to one.")
        End If

        ' The remedial design gets the total number of exceeding pooled points; the include flags
        ' are not consulted here.
        aclsRemedialDesign.NumberOfPOintsExceedingScreen = lNumberOfDataExceedingScreen

        aclsResultDocumentation.AddSummaryOutcome(CStr(lNumberOfDataExceedingScreen) & " points have exceeded a sum of fractions of one.", True)

        ' Restores the caller's error location, but only on this normal path.
        aclsErrorReport.ErrorLocation = sRoutineName
        Exit Sub

' Records the runtime error in the report and returns; callers must check ErrorID to find out that
' the map is incomplete.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

        Exit Sub

    End Sub

    ''' <summary>
    ''' Screens a single contaminant's values against the remedial design's decision goal, which is
    ''' looked up per point from its Z value and the layers. A point is flagged in abScreenedOut
    ''' when its value is strictly above the goal. The exceedance count stored on the remedial
    ''' design includes only the points flagged as included.
    ''' </summary>
    Public Sub DataScreenManager(ByRef adbSADAFile As DAO.Database, ByRef alChemicalID As Integer, ByRef alNumberOfContaminants As Integer, ByRef asContaminantNames() As String, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alNumberOfData As Integer, ByRef adData() As Double, ByRef adZ() As Double, ByRef abIncludedPoint() As Boolean, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsMediaData As clsMediaData, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef asContaminantName As String, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef abScreenedOut() As Boolean, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport, ByRef acolLayers As colLayer, ByRef aclsResultDocumentation As clsResultDocumentation)

        'Written 2/10/2010
        'I am pulling the data screen code out of Universal Kriging and placing it here,
        'so that all outcomes can use the routine,  not just the statistical ones.
        'The Kriging code should be reverified after I have added this code.

        On Error GoTo ErrorHandler

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim lIndex As Integer

        Dim bCriteriaArrayContainMissingValues As Boolean
        Dim lNumberOfMissingCriteriaData As Integer
        Dim lNumberOfPointsExceedingScreen As Integer
        Dim lNumberOfExceedances As Integer

        Dim sRoutineName As String

        sRoutineName = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sRoutineName & "\" & "DataScreenManager"

        ' Loads the decision criteria into the remedial design before TheDecisionGoal is used
        ' below. The screening depends on this call happening first.
        Call RetrieveDecisionCriteria(adbSADAFile, aclsRiskParameters, alChemicalID, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsMediaData, aclsRemedialDesign, alNumberOfContaminants, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, asContaminantNames, aclsAnalysisTypes, aclsEcologicalRiskParameters, aclsErrorReport, aclsMARSSIMClass, True, acolLayers, aclsResultDocumentation)

        'I place this code here to make sure after the call to RetrieveDecisionCriteria because the
        'criteria I collect here will be used in the Kriging process and I want to make sure I collect the best
        'criteria available.

        lNumberOfPointsExceedingScreen = 0
        ' Screening runs only if the criteria lookup left ErrorID at 0; otherwise the routine
        ' returns with the error already in the report.
        If aclsErrorReport.ErrorID = 0 Then
            ' Resizes the output to 0..alNumberOfData, discarding any earlier flags; slot 0 is
            ' unused.
            ReDim abScreenedOut(alNumberOfData)
            For j = 1 To alNumberOfData
                abScreenedOut(j) = False
            Next j

            ' Each point's value is compared with the goal at its own depth, so different layers
            ' can use different thresholds.
            For i = 1 To alNumberOfData
                'Replace the screen code to set up a line and only the points above the line with the
                'code which follows.
                If adData(i) <= aclsRemedialDesign.TheDecisionGoal(adZ(i), acolLayers) Then
                    'Set these to screen out.
                    abScreenedOut(i) = False
                Else
                    ' A value equal to the goal is not flagged. For example, a goal of 20 flags
                    ' 20.1 but not 20.
                    abScreenedOut(i) = True
                    ' Exceedances are split between included points, which are counted for the
                    ' selected area, and excluded points, which are counted only for the message.
                    If abIncludedPoint(i) Then
                        lNumberOfPointsExceedingScreen += 1
                    End If
                    If (Not abIncludedPoint(i)) Then
                        lNumberOfExceedances += 1
                    End If
                End If
            Next i
        Else
            ' Leaves ErrorLocation extended and abScreenedOut untouched.
            Exit Sub
        End If

        ' The second count is mentioned only when some excluded points exceed the goal.
        If lNumberOfExceedances > 0 Then
            MsgBox(CStr(lNumberOfPointsExceedingScreen) & " points in your selected area exceed the specified threshold. Also, " & CStr(lNumberOfExceedances) & " outside your selected area exceed the specified threshold.")
        Else
            MsgBox(CStr(lNumberOfPointsExceedingScreen) & " points in your selected area exceed the specified threshold.")
        End If
        ' Only included points are stored, not the exceedances outside the selected area.
        aclsRemedialDesign.NumberOfPOintsExceedingScreen = lNumberOfPointsExceedingScreen

        ' Resets the wait cursor that may have been set earlier in the analysis.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        aclsErrorReport.ErrorLocation = (sRoutineName)
        Exit Sub

' Records the runtime error in the report and returns without raising it.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

        Exit Sub

    End Sub

    ''' <summary>
    ''' Converts each point value into its ratio to the decision goal at that point's depth, writing
    ''' the ratio back into the caller's adThePointValues array. A point is flagged in abScreenedOut
    ''' when its ratio is strictly above one. A point whose goal is zero gets the missing sentinel
    ''' instead of a ratio and is never flagged.
    ''' </summary>
    Public Sub DataRatioManager(ByRef adbSADAFile As DAO.Database, ByRef alChemicalID As Integer, ByRef alNumberOfContaminants As Integer, ByRef asContaminantNames() As String, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alNumberOfData As Integer, ByRef adThePointValues() As Double, ByRef adZ() As Double, ByRef abIncludedPoint() As Boolean, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsMediaData As clsMediaData, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef asContaminantName As String, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef abScreenedOut() As Boolean, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport, ByRef acolLayers As colLayer, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsSADAConstants As clsSADAConstants)

        'Written 2/10/2010
        'I am pulling the data screen code out of Universal Kriging and placing it here,
        'so that all outcomes can use the routine,  not just the statistical ones.
        'The Kriging code should be reverified after I have added this code.

        On Error GoTo ErrorHandler

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim lIndex As Integer

        Dim bCriteriaArrayContainMissingValues As Boolean
        Dim lNumberOfMissingCriteriaData As Integer
        Dim lNumberOfPointsExceedingScreen As Integer
        Dim lNumberOfExceedances As Integer

        Dim sRoutineName As String

        sRoutineName = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sRoutineName & "\" & "DataScreenManager"

        ' The criteria must be loaded before TheDecisionGoal is used. If the report holds errors,
        ' the routine returns with the point values not yet converted.
        Call RetrieveDecisionCriteria(adbSADAFile, aclsRiskParameters, alChemicalID, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsMediaData, aclsRemedialDesign, alNumberOfContaminants, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, asContaminantNames, aclsAnalysisTypes, aclsEcologicalRiskParameters, aclsErrorReport, aclsMARSSIMClass, True, acolLayers, aclsResultDocumentation)
        If aclsErrorReport.ThereAreErrors Then
            'Error Message (if needed) should have already been displayed.
            Exit Sub
        End If

        'I place this code here to make sure after the call to RetrieveDecisionCriteria because the
        'criteria I collect here will be used in the Kriging process and I want to make sure I collect the best
        'criteria available.

        lNumberOfPointsExceedingScreen = 0
        ' After the ThereAreErrors check, this test on ErrorID decides between screening and the
        ' error handler path.
        If aclsErrorReport.ErrorID = 0 Then
            ' Resizes the output to 0..alNumberOfData, discarding any earlier flags; slot 0 is
            ' unused.
            ReDim abScreenedOut(alNumberOfData)
            For j = 1 To alNumberOfData
                abScreenedOut(j) = False
            Next j

            ' The goal is evaluated per point from its Z value and the layers, so the divisor can
            ' change from layer to layer.
            For i = 1 To alNumberOfData
                'Replace the screen code to set up a line and only the points above the line with the
                'code which follows.
                If aclsRemedialDesign.TheDecisionGoal(adZ(i), acolLayers) = 0 Then
                    'Set these to screen out.
                    abScreenedOut(i) = False
                    ' A zero goal would make the division fail, so the value is replaced with the
                    ' missing sentinel and the point stays unflagged.
                    adThePointValues(i) = aclsSADAConstants.MissingCalculatedValue
                Else
                    ' For example, a value of 30 with a goal of 20 becomes 1.5. The caller
                    ' receives the ratio, not the original value.
                    adThePointValues(i) = adThePointValues(i) / aclsRemedialDesign.TheDecisionGoal(adZ(i), acolLayers)
                    ' Strictly greater than one: a value of exactly 20 against a goal of 20 gives
                    ' 1.0 and is not flagged.
                    If adThePointValues(i) > 1 Then
                        abScreenedOut(i) = True
                        If abIncludedPoint(i) Then
                            lNumberOfPointsExceedingScreen += 1
                        End If
                        If (Not abIncludedPoint(i)) Then
                            lNumberOfExceedances += 1
                        End If
                    Else
                        abScreenedOut(i) = False
                    End If
                End If
            Next i
        Else
            ' Sends control to the handler, which copies whatever Err currently holds into the
            ' report.
            GoTo ErrorHandler
        End If

        ' The message mentions points outside the selected area only when there are some.
        If lNumberOfExceedances > 0 Then
            MsgBox(CStr(lNumberOfPointsExceedingScreen) & " points in your selected area exceed a ratio of one. Also, " & CStr(lNumberOfExceedances) & " outside your selected area exceed a ratio of one.")
        Else
            MsgBox(CStr(lNumberOfPointsExceedingScreen) & " points in your selected area exceed a ratio of one.")
        End If
        ' Only exceedances among included points are stored on the remedial design.
        aclsRemedialDesign.NumberOfPOintsExceedingScreen = lNumberOfPointsExceedingScreen

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        aclsErrorReport.ErrorLocation = (sRoutineName)
        Exit Sub

' Records the runtime error and returns. Values already divided before the error keep their
' ratios, and the rest keep their original values.
ErrorHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number

        Exit Sub

    End Sub

End Module
