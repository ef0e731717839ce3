' These routines connect the workspace's selection state to the FSERAv5 human health components.
' The three AccessToNewHumanHealthRiskModule subs share one path. PrepareTheHumanHealthTable loads
' the 1-based toxicological indexes and the scenario database into the table. The screen and risk
' subs then compute representative concentrations at the same positions with
' DetermineRepresentativeConcentrationsOfTheSelection before asking the table to write its report.
' AccessToHumanHealthScenarios runs the scenario dialog and stores the chosen codes in
' clsRiskParameters, and SetupRiskModelPRG reads those codes when it has the model calculate one
' PRG per profile.
Option Strict Off
Option Explicit On

Partial Module modRiskFunctions

    ''' <summary>
    ''' Shows the human health PRG table (Human Health > PRG Table): the risk table module gets the
    ''' toxicological profiles of the selected contaminant, or of every set-up and included
    ''' contaminant of the medium for a pooled selection, and writes the PRGs into the current report.
    ''' </summary>
    Public Sub AccessToNewHumanHealthRiskModulePRGs(ByRef ahHumanHealthTable As FSERAv5.HumanHealthTable, _
                                                   ByRef adbSADAFile As DAO.Database, _
                                                   ByRef adTargetRisk As Double, _
                                                   ByRef adTargetIndex As Double, _
                                                   ByRef aclsMediaData As clsMediaData, _
                                                   ByRef alChemicalID As Integer, _
                                                   ByRef alNumberOfContaminants As Integer, _
                                                   ByRef alNumberOfMediaContaminants() As Integer, _
                                                   ByRef alMediaTypeContaminantArray(,) As Integer, _
                                                   ByRef alAnalysisIndexes() As Integer, _
                                                   ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                                   ByRef abContaminantIsIncluded() As Boolean, _
                                                   ByRef acolHTMLReports As colHTMLReports, _
                                                   ByRef aclsSADAConstants As clsSADAConstants)
        Dim alToxicologicalIndexes() As Integer

        On Error GoTo ErrorHandler

        ' When no contaminant is set up, the callee has already shown its message and returns
        ' False, so the sub just leaves. Errors raised inside the callee are caught by this sub's
        ' handler.
        If Not PrepareTheHumanHealthTable(ahHumanHealthTable, adbSADAFile, alChemicalID, alNumberOfContaminants, aclsMediaData.MediaId, alNumberOfMediaContaminants(aclsMediaData.MediaId), alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, alToxicologicalIndexes) Then Exit Sub

        ' The table writes the PRGs itself, using the risk support directory and the current
        ' report's directory and working name.
        ahHumanHealthTable.ShowTabularPRGs(acolHTMLReports.RiskSupportDirectory, acolHTMLReports.CurrentReportDirectory, acolHTMLReports.CurrentWorkingReportName)
        ' Without this exit, the successful path would fall into the handler and show an error
        ' message.
        Exit Sub

ErrorHandler:
        ' The error ends here with a message, so the caller never sees it and gets no result.
        MsgBox("An error (" & Err.Description & ") occured while producing the PRG table.")
    End Sub

    ''' <summary>
    ''' Shows the human health screen table: the representative concentration of each contaminant
    ''' (by the screening statistic) is handed to the risk table module with its toxicological
    ''' profile, and the screen is written into the current report. abUsingMaxValue returns True
    ''' when the screen used the maximum (statistic 16), so other screens may follow.
    ''' </summary>
    Public Sub AccessToNewHumanHealthRiskModuleScreen(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                                     ByRef ahHumanHealthTable As FSERAv5.HumanHealthTable, _
                                                     ByVal abContainsEstimatedValues As Boolean, _
                                                     ByRef alChemicalID As Integer, _
                                                     ByRef alNumberOfMediaContaminants() As Integer, _
                                                     ByRef alMediaTypeContaminantArray(,) As Integer, _
                                                     ByRef alAnalysisIndexes() As Integer, _
                                                     ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                                     ByRef abContaminantIsIncluded() As Boolean, _
                                                     ByRef abLogTransformed() As Boolean, _
                                                     ByRef abDetected() As Boolean, _
                                                     ByRef alNumberOfData As Integer, _
                                                     ByRef abIncludeID() As Boolean, _
                                                     ByRef adX() As Double, _
                                                     ByRef adY() As Double, _
                                                     ByRef adZ() As Double, _
                                                     ByRef adValues() As Double, _
                                                     ByRef abThreeDimensional As Boolean, _
                                                     ByVal alScreeningStatistic As Integer, _
                                                     ByRef adFinalMapValues() As Double, _
                                                     ByRef abIncludeBlock() As Boolean, _
                                                     ByRef adTargetRisk As Double, _
                                                     ByRef adTargetIndex As Double, _
                                                     ByRef acolHTMLReports As colHTMLReports, _
                                                     ByRef asContaminantNames() As String, _
                                                     ByRef abUsingMaxValue As Boolean)
        Dim alToxicologicalIndexes() As Integer
        Dim adRepresentativeConcentrations() As Double
        Dim lIndex As Integer

        On Error GoTo ErrorHandler
        ' The flag starts False so that every early exit and the error path report that the
        ' maximum was not used.
        abUsingMaxValue = False

        ' The media count is picked from alNumberOfMediaContaminants by the media ID held in the
        ' query tools.
        If Not PrepareTheHumanHealthTable(ahHumanHealthTable, aclsDataQueryTools.SADAFile, alChemicalID, aclsDataQueryTools.NumberOfContaminants, aclsDataQueryTools.MediaData.MediaId, alNumberOfMediaContaminants(aclsDataQueryTools.MediaData.MediaId), alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, alToxicologicalIndexes) Then Exit Sub

        ' The concentrations must come out in the same order and count as the indexes just given
        ' to the table. A single contaminant yields one entry, and a pooled selection yields one
        ' per contaminant in the order of the toxicological indexes.
        If Not DetermineRepresentativeConcentrationsOfTheSelection(aclsDataQueryTools, abContainsEstimatedValues, alChemicalID, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abLogTransformed, abDetected, alNumberOfData, abIncludeID, adX, adY, adZ, adValues, abThreeDimensional, alScreeningStatistic, adFinalMapValues, abIncludeBlock, asContaminantNames, adRepresentativeConcentrations) Then Exit Sub

        ' Both arrays start at index 1. Position lIndex of the concentrations pairs with the
        ' profile set at the same position by PrepareTheHumanHealthTable.
        For lIndex = 1 To UBound(alToxicologicalIndexes)
            ahHumanHealthTable.set_RepresentativeConcentrations(lIndex, adRepresentativeConcentrations(lIndex))
        Next lIndex

        ahHumanHealthTable.ShowTabularScreen(acolHTMLReports.RiskSupportDirectory, acolHTMLReports.CurrentReportDirectory, acolHTMLReports.CurrentWorkingReportName)

        ' The flag is set only after the screen was written, so any failure above leaves it False.
        abUsingMaxValue = (alScreeningStatistic = 16)
        Exit Sub

ErrorHandler:
        MsgBox("An error (" & Err.Description & ") occured while producing the PRG screen table.")
    End Sub

    ''' <summary>
    ''' Shows the human health risk table (Human Health > Risk Table): as the screen table, but with
    ''' representative concentrations by the exposure statistic, and the module writes the risks.
    ''' </summary>
    Public Sub AccessToNewHumanHealthRiskModuleRisk(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                                   ByRef ahHumanHealthTable As FSERAv5.HumanHealthTable, _
                                                   ByVal abContainsEstimatedValues As Boolean, _
                                                   ByRef alChemicalID As Integer, _
                                                   ByRef alAnalysisIndexes() As Integer, _
                                                   ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                                   ByRef aclsInformationSet As clsInformationSet, _
                                                   ByRef abThreeDimensional As Boolean, _
                                                   ByVal alExposureStatistic As Integer, _
                                                   ByRef adFinalMapValues() As Double, _
                                                   ByRef abIncludeBlock() As Boolean, _
                                                   ByRef acolHTMLReports As colHTMLReports)
        Dim alToxicologicalIndexes() As Integer
        Dim adRepresentativeConcentrations() As Double
        Dim lIndex As Integer

        On Error GoTo ErrorHandler

        ' Unlike the screen sub, the media counts, media-type array and inclusion flags come from
        ' the query tools, not from caller arrays.
        With aclsDataQueryTools
            If Not PrepareTheHumanHealthTable(ahHumanHealthTable, .SADAFile, alChemicalID, .NumberOfContaminants, .MediaData.MediaId, .NumberOfMediaContaminants(.MediaData.MediaId), .MediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, .ContaminantIsIncluded, alToxicologicalIndexes) Then Exit Sub
        End With

        ' The sample arrays (detections, count, include flags, easting, northing, depth, values)
        ' come from the information set's standard sampled data. The log flags and names come from
        ' the query tools.
        With aclsInformationSet.StandardSampledData
            If Not DetermineRepresentativeConcentrationsOfTheSelection(aclsDataQueryTools, abContainsEstimatedValues, alChemicalID, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, aclsDataQueryTools.LogTransformed, .Detected, .NumberOfData, .Include, .Easting, .Northing, .Depth, .SampledValue, abThreeDimensional, alExposureStatistic, adFinalMapValues, abIncludeBlock, aclsDataQueryTools.ContaminantNames, adRepresentativeConcentrations) Then Exit Sub
        End With

        ' This is the same 1-based pairing of concentrations with toxicological positions as in
        ' the screen sub.
        For lIndex = 1 To UBound(alToxicologicalIndexes)
            ahHumanHealthTable.set_RepresentativeConcentrations(lIndex, adRepresentativeConcentrations(lIndex))
        Next lIndex

        ' Here the table is asked for risks rather than PRGs or a screen.
        ahHumanHealthTable.ShowTabularRisk(acolHTMLReports.RiskSupportDirectory, acolHTMLReports.CurrentReportDirectory, acolHTMLReports.CurrentWorkingReportName)
        Exit Sub

ErrorHandler:
        MsgBox("An error (" & Err.Description & ") occured while producing the risk table.")
    End Sub

    ''' <summary>
    ''' Hands the risk table module the toxicological profiles of the contaminants (one for a single
    ''' contaminant, every set-up and included one of the medium for a pooled selection) and the
    ''' workspace holding the scenario parameters. False, after telling the user, when no
    ''' contaminant is set up for the human health analysis.
    ''' </summary>
    Private Function PrepareTheHumanHealthTable(ByRef ahHumanHealthTable As FSERAv5.HumanHealthTable, _
                                                ByRef adbSADAFile As DAO.Database, _
                                                ByRef alChemicalID As Integer, _
                                                ByRef alNumberOfContaminants As Integer, _
                                                ByVal alMediaID As Integer, _
                                                ByVal alNumberOfContaminantsInThisMedia As Integer, _
                                                ByRef alMediaTypeContaminantArray(,) As Integer, _
                                                ByRef alAnalysisIndexes() As Integer, _
                                                ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                                ByRef abContaminantIsIncluded() As Boolean, _
                                                ByRef alToxicologicalIndexes() As Integer) As Boolean
        Dim lIndex As Integer

        ' Starting at False makes every early exit return failure.
        PrepareTheHumanHealthTable = False

        ' alToxicologicalIndexes is filled through the ByRef argument, with entries starting at
        ' index 1.
        Call SetToxicologicalParametersForNewHumanHealthModule(ahHumanHealthTable, adbSADAFile, alChemicalID, alNumberOfContaminants, alMediaID, alNumberOfContaminantsInThisMedia, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, alToxicologicalIndexes)

        ' An upper bound below 1 means no profile was returned, since index 0 is never used.
        If UBound(alToxicologicalIndexes) < 1 Then
            MsgBox("No contaminant of the current selection is set up for the human health analysis.")
            Exit Function
        End If

        ' Each profile goes to the table at the same 1-based position that later receives its
        ' representative concentration.
        For lIndex = 1 To UBound(alToxicologicalIndexes)
            ahHumanHealthTable.set_ToxicologicalIndex(lIndex, alToxicologicalIndexes(lIndex))
        Next lIndex
        ' The SADA file itself is handed over as the scenario database.
        ahHumanHealthTable.set_ScenarioDatabase(adbSADAFile)

        PrepareTheHumanHealthTable = True
    End Function

    ''' <summary>
    ''' The representative concentration of each contaminant in the order the toxicological indexes
    ''' were given (1-based). A single contaminant takes it from the mapped blocks when the picture
    ''' holds estimates, otherwise from its included samples; a pooled selection from each
    ''' contaminant's samples at the pooled locations. alStatistic picks the statistic (see
    ''' RepresentativeConcentration).
    ''' </summary>
    Public Function DetermineRepresentativeConcentrationsOfTheSelection(ByRef aclsDataQueryTools As clsDataQueryTools, _
                                                                      ByVal abContainsEstimatedValues As Boolean, _
                                                                      ByRef alChemicalID As Integer, _
                                                                      ByRef alAnalysisIndexes() As Integer, _
                                                                      ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                                                      ByRef abLogTransformed() As Boolean, _
                                                                      ByRef abDetected() As Boolean, _
                                                                      ByRef alNumberOfData As Integer, _
                                                                      ByRef abIncludeID() As Boolean, _
                                                                      ByRef adX() As Double, _
                                                                      ByRef adY() As Double, _
                                                                      ByRef adZ() As Double, _
                                                                      ByRef adValues() As Double, _
                                                                      ByRef abThreeDimensional As Boolean, _
                                                                      ByVal alStatistic As Integer, _
                                                                      ByRef adFinalMapValues() As Double, _
                                                                      ByRef abIncludeBlock() As Boolean, _
                                                                      ByRef asContaminantNames() As String, _
                                                                      ByRef adRepresentativeConcentrations() As Double) As Boolean
        Dim alChemicalIds() As Integer
        Dim abPooledLogTransformed() As Boolean
        Dim lIndex As Integer
        Dim ldConcentration As Double
        ' Elements 0 to 24 are filled by CalculateStatistics and read by
        ' RepresentativeConcentration through the chosen statistic.
        Dim adStatisticalResults(24) As Double
        Dim adLocalX() As Double
        Dim adLocalY() As Double
        Dim adLocalZ() As Double
        Dim adLocalData() As Double
        Dim abLocalDetected() As Boolean
        Dim lNumberOfLocalData As Integer
        Dim lNumberOfNondetects As Integer
        ' This is set by the pooled routine to tell whether it produced its concentrations.
        Dim lbOk As Boolean

        ' Starting at False makes each early exit report failure to the caller.
        DetermineRepresentativeConcentrationsOfTheSelection = False

        ' IDs up to the number of contaminants name one contaminant, and anything above is a
        ' pooled selection. For example, with 2 contaminants, ID 2 takes this branch and ID 3 the
        ' pooled one.
        If alChemicalID <= aclsDataQueryTools.NumberOfContaminants Then
            ' Indexes 0 and 1 exist, and only index 1 is filled, matching the single toxicological
            ' index.
            ReDim adRepresentativeConcentrations(1)
            If abContainsEstimatedValues Then
                ' The mapped block values, restricted by abIncludeBlock, give the concentration
                ' for the chosen statistic.
                Call DetermineRepresentativeConcentrationBasedOnContouredResults(adFinalMapValues, abIncludeBlock, ldConcentration, alStatistic)
                adRepresentativeConcentrations(1) = ldConcentration
            Else
                ' The included samples and their detection flags are copied into the local arrays,
                ' and the samples and nondetects are counted.
                Call LoadLocalDataArray(alNumberOfData, adX, adY, adZ, adValues, abDetected, abIncludeID, adLocalX, adLocalY, adLocalZ, adLocalData, lNumberOfLocalData, abLocalDetected, lNumberOfNondetects)
                ' With no included sample there is nothing to summarise, so the user is told and
                ' the function returns False.
                If lNumberOfLocalData = 0 Then
                    MsgBox("No data are currently selected.")
                    Exit Function
                End If
                ' This contaminant's own log-transform flag is passed so that the statistics are
                ' computed on the matching scale.
                Call CalculateStatistics(alChemicalID, aclsDataQueryTools.NumberOfContaminants, adStatisticalResults, adLocalX, adLocalY, adLocalZ, adLocalData, abLocalDetected, abThreeDimensional, abLogTransformed(alChemicalID))
                ' The same log flag is passed so that the statistic is read on the matching scale.
                adRepresentativeConcentrations(1) = RepresentativeConcentration(abLogTransformed(alChemicalID), adStatisticalResults, alStatistic)
            End If
        Else
            ' The same contaminants, in the same order, as the toxicological indexes.
            Call DetermineChemicalIdsAvailableForUseInCurrentAnalysis(aclsDataQueryTools, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, alChemicalIds)
            ' An empty result returns False without a message of its own here.
            If alChemicalIds Is Nothing Then Exit Function
            ' The flags get the same upper bound as the IDs, so position i of both arrays refers
            ' to the same contaminant.
            ReDim abPooledLogTransformed(UBound(alChemicalIds))
            For lIndex = 1 To UBound(alChemicalIds)
                ' Each flag is looked up by contaminant ID. For example, if alChemicalIds(1) is 3,
                ' then position 1 receives abLogTransformed(3).
                abPooledLogTransformed(lIndex) = abLogTransformed(alChemicalIds(lIndex))
            Next lIndex
            ' adRepresentativeConcentrations is filled here, one entry per ID in alChemicalIds,
            ' and lbOk says whether that succeeded.
            Call DeterminePooledDataRepresentativeConcentrationsAndPlaceThemInAnArray(aclsDataQueryTools, alNumberOfData, abIncludeID, adX, adY, adZ, abThreeDimensional, alChemicalIds, abPooledLogTransformed, adRepresentativeConcentrations, alStatistic, asContaminantNames, lbOk)
            If Not lbOk Then Exit Function
        End If

        DetermineRepresentativeConcentrationsOfTheSelection = True
    End Function

    ''' <summary>
    ''' Makes sure the human health scenario is chosen for a risk map: the scenario choices dialog
    ''' opens on the current choices (and the medium in use), and the chosen scenario, pathway
    ''' (with its component pathways), carcinogen, radionuclide and age codes go into
    ''' aclsRiskParameters and the result documentation. An error is reported in aclsErrorReport
    ''' when the contaminant is not set up for human health or no scenario was chosen.
    ''' </summary>
    Public Sub AccessToHumanHealthScenarios(ByRef ahHumanHealthScenarioChoices As FSERAv5.HumanHealthScenarioChoices, _
                                            ByRef aclsRiskParameters As clsRiskParameters, _
                                            ByRef adbSADAFile As DAO.Database, _
                                            ByRef alChemicalID As Integer, _
                                            ByRef alMediaID As Integer, _
                                            ByRef alNumberOfContaminants As Integer, _
                                            ByRef alNumberOfMediaContaminants As Integer, _
                                            ByRef alMediaTypeContaminantArray(,) As Integer, _
                                            ByRef alAnalysisIndexes() As Integer, _
                                            ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                            ByRef abContaminantIsIncluded() As Boolean, _
                                            ByRef aclsErrorReport As clsErrorReport, _
                                            ByRef aclsResultDocumentation As clsResultDocumentation)
        Dim lPathway As Integer
        Dim lNumberOfComponentPathways As Integer
        Dim lValue As Integer
        Dim lsErrorLocation As String

        On Error GoTo ErrorHandler
        ' The caller's error location is kept and this routine's name is appended. Only the
        ' successful path restores it, so early exits and the error path leave the appended
        ' location in the report.
        lsErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsErrorLocation & "\AccessToHumanHealthScenarios"

        ' Only a single contaminant is checked for set-up. Pooled IDs go straight on to the
        ' dialog.
        If alChemicalID <= alNumberOfContaminants Then
            If Not abContaminantIsRegisteredForCurrentAnalysis(alChemicalID) Then
                aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
                aclsErrorReport.ErrorDescription = "The contaminant is not set up for the human health analysis."
                Exit Sub
            End If
        End If

        ' The dialog object is created on first use. Because it is passed ByRef, the caller keeps
        ' it for later calls.
        If ahHumanHealthScenarioChoices Is Nothing Then ahHumanHealthScenarioChoices = New FSERAv5.HumanHealthScenarioChoicesClass

        With ahHumanHealthScenarioChoices
            ' The dialog opens on the choices already made.
            .set_MediaChoice(alMediaID)
            ' Each current code in aclsRiskParameters is preset in the dialog before it is shown.
            lValue = aclsRiskParameters.ScenarioId : .set_ScenarioChoice(lValue)
            lValue = aclsRiskParameters.PathwayId : .set_PathwayChoice(lValue)
            lValue = aclsRiskParameters.CarcId : .set_CarcinogenicChoice(lValue)
            lValue = aclsRiskParameters.RadId : .set_AnatypeChoice(lValue)
            lValue = aclsRiskParameters.AgeId : .set_AgeChoice(lValue)

            ' The choices are read back after this call returns.
            .ShowScenarioChoices()

            ' A scenario or pathway of zero or less counts as a cancel. The error ID is
            ' UserCanceled, and aclsRiskParameters keeps its previous codes.
            If .get_ScenarioChoice() <= 0 Or .get_PathwayChoice() <= 0 Then
                aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.UserCanceled
                aclsErrorReport.ErrorDescription = "No human health scenario was chosen."
                Exit Sub
            End If

            ' The codes are copied only once both scenario and pathway are valid.
            aclsRiskParameters.ScenarioId = .get_ScenarioChoice()
            aclsRiskParameters.PathwayId = .get_PathwayChoice()
            aclsRiskParameters.CarcId = .get_CarcinogenicChoice()
            aclsRiskParameters.RadId = .get_AnatypeChoice()
            aclsRiskParameters.AgeId = .get_AgeChoice()

            ' All pathways (9) is the sum of the component pathways 1 to 8 chosen in the dialog.
            lNumberOfComponentPathways = 0
            ' The first pass only counts the selected component pathways so the array can be sized
            ' before filling.
            If aclsRiskParameters.PathwayId = 9 Then
                For lPathway = 1 To 8
                    If .get_ComponentPathways(lPathway) <> 0 Then lNumberOfComponentPathways = lNumberOfComponentPathways + 1
                Next lPathway
            End If
            aclsRiskParameters.NumberOfComponentPathways = lNumberOfComponentPathways
            ' The bounds run from 0 to count + 1, and entries 1 to count receive pathway numbers.
            ' For example, if components 2, 5 and 7 are selected, the count is 3 and entries 1 to
            ' 3 hold 2, 5 and 7. Any other pathway gives a count of 0 and an array with no entries
            ' filled.
            ReDim aclsRiskParameters.ComponentPathways(lNumberOfComponentPathways + 1)
            lNumberOfComponentPathways = 0
            ' The second pass stores the numbers of the selected components in ascending order,
            ' starting at index 1.
            If aclsRiskParameters.PathwayId = 9 Then
                For lPathway = 1 To 8
                    If .get_ComponentPathways(lPathway) <> 0 Then
                        lNumberOfComponentPathways = lNumberOfComponentPathways + 1
                        aclsRiskParameters.ComponentPathways(lNumberOfComponentPathways) = lPathway
                    End If
                Next lPathway
            End If
        End With

        ' The parameters are documented only after a complete, valid choice.
        aclsResultDocumentation.AddRiskParameters(aclsRiskParameters)
        aclsErrorReport.ErrorLocation = lsErrorLocation
        Exit Sub

ErrorHandler:
        ' An unexpected error is recorded in the report instead of being shown, and the sub
        ' returns normally.
        aclsErrorReport.ErrorID = Err.Number
        aclsErrorReport.ErrorDescription = Err.Description
    End Sub

    ''' <summary>
    ''' Prepares the human health model for the PRG of alChemicalID (or, for a pooled ID, of every
    ''' set-up and included contaminant of the medium) and has it calculate them: the model gets the
    ''' toxicological profiles (SetToxicologicalParametersForNewHumanHealthModule) and the scenario,
    ''' pathway, carcinogen and radionuclide codes and target risk and hazard index of
    ''' aclsRiskParameters. adLocalResults returns one PRG per contaminant, from index 1.
    ''' </summary>
    Public Sub SetupRiskModelPRG(ByRef ahHumanHealthRiskModel As FSERAv5.HumanHealthModel, _
                                 ByRef adaoSADAFile As DAO.Database, _
                                 ByRef alChemicalID As Integer, _
                                 ByRef alNumberOfContaminants As Integer, _
                                 ByRef alNumberOfMediaContaminants As Integer, _
                                 ByRef alMediaTypeContaminantArray(,) As Integer, _
                                 ByRef aclsMediaData As clsMediaData, _
                                 ByRef alAnalysisIndexes() As Integer, _
                                 ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, _
                                 ByRef abContaminantIsIncluded() As Boolean, _
                                 ByRef aclsRiskParameters As clsRiskParameters, _
                                 ByRef adLocalResults() As Double)
        Dim alToxicologicalIndexes() As Integer
        Dim alComponentPathways() As Integer
        Dim lMediaID As Integer

        lMediaID = aclsMediaData.MediaId
        ' alToxicologicalIndexes is filled through the ByRef argument in the same way as for the
        ' tables, so results line up with those positions.
        Call SetToxicologicalParametersForNewHumanHealthModule(ahHumanHealthRiskModel, adaoSADAFile, alChemicalID, alNumberOfContaminants, lMediaID, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, alToxicologicalIndexes)
        ' The component pathways are read from the risk parameters into the array the model
        ' expects.
        Call BuildActualArrayOfComponentPathwaysFromRiskParameters(aclsRiskParameters, alComponentPathways)

        ' One PRG per profile handed over, in the same 1-based order. Without a set-up contaminant
        ' the single result stays 0, which the callers take as a PRG that could not be had.
        If UBound(alToxicologicalIndexes) < 1 Then
            ReDim adLocalResults(1)
            Exit Sub
        End If
        ' There is one result slot per toxicological index, and index 0 is not used for a
        ' contaminant.
        ReDim adLocalResults(UBound(alToxicologicalIndexes))

        ' The model writes the PRGs into adLocalResults using the media, the scenario,
        ' radionuclide, carcinogen and pathway codes, the component pathways, and the target risk
        ' and hazard index from aclsRiskParameters.
        ahHumanHealthRiskModel.CalculatePRGs(lMediaID, aclsRiskParameters.ScenarioId, aclsRiskParameters.RadId, aclsRiskParameters.CarcId, aclsRiskParameters.PathwayId, alComponentPathways, alToxicologicalIndexes, aclsRiskParameters.TargetRisk, aclsRiskParameters.TargetIndex, adLocalResults)
    End Sub

End Module
