' Menu handlers for the main form that redraw the views, toggle the 3D viewer, and hand the loaded
' data to external screening, statistics and custom-value tools. Most Popup handlers forward to
' the matching Click handler, so opening one of those menus runs the same action as clicking it.
' Every call that lets an outside object write into the HTML report is bracketed the same way:
' PrepareCurrentlyLoadedReportForOutsideControl runs first, and
' UpdateTheReportAfterAnExternalSourceHasModified runs after, both on gcolHTMLReports. The
' handlers read and write shared globals (ChemicalID, gclsDataQueryTools, gcolInformationSets,
' gclsAnalysisTypes and the report collection) rather than passing state between each other.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form
	
	
    Public Sub mnuTwoDStandard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTwoDStandard.Click
        'This part of the program redraws the screen.

        Dim lclsSadaConstants As New clsSADAConstants

        gbSuspendResizeRefresh = True
        gbSuspendResizeRefresh = False

        ' Forces the two-dimensional viewer state to 4 before drawing, so MasterGraphControl
        ' always redraws in that state whatever state was showing before.
        If gclsPictureProperties.TwoDimensionalViewerState <> 4 Then
            gclsPictureProperties.TwoDimensionalViewerState = 4
        End If
        Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

        ' Runs after the redraw so the picture properties take the window settings as they are
        ' once the new picture is drawn.
        Call gfrmGraphicsViewer.SetWindowParametersInPictureProperties(gclsPictureProperties)

        lclsSadaConstants = New clsSADAConstants

    End Sub


    ''' <summary>
    ''' Both opening and clicking this menu call ShowStatistics, so the statistics appear either
    ''' way.
    ''' </summary>
    Public Sub mnuUnivariateStatistics_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUnivariateStatistics.Popup
        ShowStatistics()
    End Sub
	
	Public Sub mnuUnivariateStatistics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUnivariateStatistics.Click
		
		ShowStatistics()
		
	End Sub
	
	Private Sub mnuUpdateReportWindow_Click()

    End Sub
	
	Private Sub mnuUseGeobayesianApproach_Click()

    End Sub
	
    ''' <summary>
    ''' Passes the same sender and arguments on, so opening the menu behaves exactly like clicking
    ''' it.
    ''' </summary>
    Public Sub mnuViewAllBenchmarks_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewAllBenchmarks.Popup
        mnuViewAllBenchmarks_Click(eventSender, eventArgs)
    End Sub
	
	Public Sub mnuViewAllBenchmarks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewAllBenchmarks.Click
		
		Dim lclsEcoBenchmarks As FSERAv5.EcoBenchmarkScreening
		
		lclsEcoBenchmarks = New FSERAv5.EcoBenchmarkScreening
		
		' Releases the current report before the browse call writes to the report named by
		' CurrentReportDirectory and CurrentWorkingReportName, and the update call after it
		' reloads that report; the browse is limited to the current medium by MediaId.
		gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

        Call lclsEcoBenchmarks.BrowseBenchmarkTables(gclsDataQueryTools.MediaData.MediaId, gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName)
		
		gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
		
	End Sub
	
    Public Sub mnuViewBenchmarks_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewBenchmarks.Popup
        mnuViewBenchmarks_Click(eventSender, eventArgs)
    End Sub
	
	Public Sub mnuViewBenchmarks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewBenchmarks.Click
		
		Dim j As Integer
		Dim aTestValues() As Double
		
		Dim lclsSADAConstants As New clsSADAConstants
		Dim SurroundingConcentrations() As Double
		
		Dim mdKrigedValues() As Double
		Dim SampleEastings() As Double
		Dim SampleNorthings() As Double
        Dim mvarEastings() As Double
        Dim mvarNorthings() As Double
        Dim mvarDepths() As Double
        Dim dblNewValues() As Double
		Dim TEMP_VALUE As Double
		
		Dim NUMBER_OF_DATA_GROUPS As Integer
		Dim NUMBER_OF_CHEMICALS As Integer = 0
        Dim ValidIndexes() As Integer
        Dim MultipleContaminantIndexes() As Integer
        Dim SingleContaminantIndexes() As Integer
		Dim ObservedData() As String
		Dim PooledObservedData() As String
		Dim SingleObservedData() As String
        Dim TheTransformationFlags() As Boolean
        Dim IfContaminantsAreLogTransformed() As Boolean
		Dim SamplingLocation() As Integer
		Dim EcoBenchmarkScreening As FSERAv5.EcoBenchmarkScreening
		Dim NumberOfDataPoints As Integer
		Dim lbSuccess As Boolean
		
		' The screening object is created once here and used by whichever branch below runs.
		EcoBenchmarkScreening = New FSERAv5.EcoBenchmarkScreeningClass
        ' Holds 25 statistics (indexes 0 to 24) filled by CalculateStatistics in the
        ' single-contaminant path.
        Dim TheseValues() As Double = New Double(24) {}
		
        ' A ChemicalID past the last contaminant index selects the pooled path that screens every
        ' contaminant registered for the analysis; an ID within range screens only that one
        ' contaminant.
        If ChemicalID > gclsDataQueryTools.NumberOfContaminants Then

            ' Fills ValidIndexes with the IDs usable in the current analysis, based on
            ' glAnalysisIndexes and the registration flags.
            Call DetermineChemicalIdsAvailableForUseInCurrentAnalysis(gclsDataQueryTools, glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, ValidIndexes)


            ' UBound raises an error when ValidIndexes comes back unallocated; with Resume Next
            ' that error is caught through Err.Number and the handler leaves without screening.
            Err.Clear()
            On Error Resume Next
            NUMBER_OF_CHEMICALS = UBound(ValidIndexes)
            If Err.Number > 0 Then
                Exit Sub
            End If
            On Error GoTo 0

            ' Arrays here are used from index 1, slot 0 stays empty; for example, an upper bound
            ' of 3 in ValidIndexes gives arrays 0 to 3 with slots 1 to 3 holding three
            ' contaminants.
            ReDim TheTransformationFlags(NUMBER_OF_CHEMICALS)
            ReDim ObservedData(NUMBER_OF_CHEMICALS)

            For j = 1 To NUMBER_OF_CHEMICALS

                ' Each slot j holds the log-transform flag and name of the contaminant whose ID is
                ' ValidIndexes(j), keeping these arrays aligned with ValidIndexes.
                TheTransformationFlags(j) = gclsDataQueryTools.LogTransformed(ValidIndexes(j))
                ObservedData(j) = gclsDataQueryTools.ContaminantNames(ValidIndexes(j))

            Next j

            ' Computes one representative concentration per valid contaminant into aTestValues,
            ' using the screening statistic of the selected analysis and the log flags gathered
            ' above; on failure nothing is shown.
            Call DeterminePooledDataRepresentativeConcentrationsAndPlaceThemInAnArray(gclsDataQueryTools, gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gbThreeDimensional, ValidIndexes, TheTransformationFlags, aTestValues, gclsAnalysisTypes.ScreeningStatistic(gclsAnalysisTypes.SelectedAnalysis), gclsDataQueryTools.ContaminantNames, lbSuccess)


            If Not lbSuccess Then Exit Sub

            ' Builds the pooled sample arrays (names, sampling locations, surrounding
            ' concentrations and contaminant indexes) from the primary sampled data, restricted to
            ' ValidIndexes and the contaminants marked as included.
            Call BuildDataArraysForMultipleContaminantsForTomsDlls(gclsDataQueryTools, gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gclsDataQueryTools.ContaminantNames, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, ValidIndexes, gclsDataQueryTools.ContaminantIsIncluded, PooledObservedData, SamplingLocation, SurroundingConcentrations, MultipleContaminantIndexes, mdKrigedValues, SampleEastings, SampleNorthings, lbSuccess)
            If Not lbSuccess Then Exit Sub

            ' An upper bound of 0 from ValidIndexes leaves no contaminant to screen, so the
            ' screening window is skipped.
            If NUMBER_OF_CHEMICALS > 0 Then
                gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
                ' The screening call gets the names and representative values from the loops above
                ' plus the pooled arrays, and writes into the current report, bracketed by the
                ' prepare and update calls.
                Call EcoBenchmarkScreening.ShowBenchmarkValues(gclsDataQueryTools.MediaData.MediaId, ObservedData, aTestValues, SamplingLocation, PooledObservedData, SurroundingConcentrations, MultipleContaminantIndexes, gclsDataQueryTools.SADAFile, gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName)
                gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
            End If

        Else
            ' An in-range contaminant that is not registered for the current analysis gets no
            ' screening at all.
            If gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) Then
                NUMBER_OF_CHEMICALS = 1
                ' Both arrays are sized 0 to 1 and only slot 1 is used, matching the one-based
                ' layout of the pooled path.
                ReDim ObservedData(NUMBER_OF_CHEMICALS)

                ReDim aTestValues(NUMBER_OF_CHEMICALS)
                ' When the picture shows an estimation map, the representative value comes from
                ' the contoured map values inside the included blocks instead of from the raw
                ' samples.
                If glPictureContent = clsPictureTypes.EstimationMap Then
                    Call DetermineRepresentativeConcentrationBasedOnContouredResults(gcolResultDocuments.Item(glPictureContent).MapResult.FinalMapValues, gcolResultDocuments.Item(glPictureContent).MapResult.IncludeBlock, TEMP_VALUE, 6)
                    aTestValues(1) = TEMP_VALUE
                    ' Both estimation branches build the same single-contaminant arrays from the
                    ' primary sampled data, filtered by the contaminant's name, and return its
                    ' values in dblNewValues.
                    Call BuildDataArrayForOneContaminantForTomsDll(gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Detected, gclsDataQueryTools.ContaminantNames(ChemicalID), SingleObservedData, SamplingLocation, mdKrigedValues, SampleEastings, SampleNorthings, dblNewValues, SingleContaminantIndexes, lbSuccess)
                    If Not lbSuccess Then Exit Sub
                Else
                    ' Otherwise the local sample arrays are loaded first, because
                    ' CalculateStatistics reads those arrays, and its TheseValues result feeds
                    ' RepresentativeConcentration, which picks a value by the log flag and the
                    ' analysis's screening statistic.
                    Call LoadLocalDataArray(gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Detected, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, mvarEastings, mvarNorthings, mvarDepths, dblNewValues, NumberOfDataPoints, IfContaminantsAreLogTransformed, NUMBER_OF_DATA_GROUPS)
                    Call CalculateStatistics(ChemicalID, gclsDataQueryTools.NumberOfContaminants, TheseValues, mvarEastings, mvarNorthings, mvarDepths, dblNewValues, IfContaminantsAreLogTransformed, gbThreeDimensional, gclsDataQueryTools.LogTransformed(ChemicalID))
                    aTestValues(1) = RepresentativeConcentration(gclsDataQueryTools.LogTransformed(ChemicalID), TheseValues, gclsAnalysisTypes.ScreeningStatistic(gclsAnalysisTypes.SelectedAnalysis))
                    Call BuildDataArrayForOneContaminantForTomsDll(gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Detected, gclsDataQueryTools.ContaminantNames(ChemicalID), SingleObservedData, SamplingLocation, mdKrigedValues, SampleEastings, SampleNorthings, dblNewValues, SingleContaminantIndexes, lbSuccess)
                    If Not lbSuccess Then Exit Sub

                End If

                ' Error trapping is on only around this check; an upper bound of 0 in dblNewValues
                ' means no value beyond slot 0, so nothing is screened.
                On Error Resume Next

                If UBound(dblNewValues) = 0 Then Exit Sub
                On Error GoTo 0

                ' Slot 1 gets the name; the single-contaminant arrays take the places of the
                ' pooled ones in the same screening call.
                ObservedData(1) = gclsDataQueryTools.ContaminantNames(ChemicalID)
                gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
                Call EcoBenchmarkScreening.ShowBenchmarkValues(gclsDataQueryTools.MediaData.MediaId, ObservedData, aTestValues, SamplingLocation, SingleObservedData, dblNewValues, SingleContaminantIndexes, gclsDataQueryTools.SADAFile, gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName)

                gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
            End If
        End If

        lclsSADAConstants = Nothing
		
	End Sub
	
    Public Sub mnuViewCustomValues_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewCustomValues.Popup
        mnuViewCustomValues_Click(eventSender, eventArgs)
    End Sub
	
	Public Sub mnuViewCustomValues_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewCustomValues.Click
		
		Dim DUMMY As Boolean
		
		' The viewer is kept in a form-level field, so it outlives this handler after the
		' spreadsheet view opens.
		mCustomAnalysisViewer = New FSERAv5.ViewCustomValues
		
		gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

        ' Passes the current chemical, the contaminant counts for the medium, the registration
        ' flags and analysis indexes, plus this form as owner; DUMMY receives a flag that this
        ' handler never reads.
        Call ViewCustomValuesInASpreadSheet(mCustomAnalysisViewer, gclsDataQueryTools.SADAFile, ChemicalID, gclsDataQueryTools.NumberOfContaminants, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), gclsDataQueryTools.MediaData.MediaId, gclsDataQueryTools.MediaTypeContaminantArray, gbContaminantIsRegisteredForCurrentAnalysis, gclsAnalysisTypes, glAnalysisIndexes, gcolHTMLReports.CurrentHTMLReport, DUMMY, Me)
		
		gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
		
	End Sub
	
    Public Sub mnuViewThreeD_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewThreeD.Popup
        mnuViewThreeD_Click(eventSender, eventArgs)
    End Sub
	
	Public Sub mnuViewThreeD_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewThreeD.Click
		'This suppresses the event which was creating a problem with the map picture box being hidden.
		gclsEventSupression.Toggling3DViewerOnOrOff = True
		
		' The menu check mark is the source of truth: the global 3D flag is copied from it after
		' each toggle.
		mnuViewThreeD.Checked = Not mnuViewThreeD.Checked
		gbViewThreeDimensional = mnuViewThreeD.Checked
		
		mbEnableTheAddToReportButton = False
		
		' Turning 3D on sends the 2D picture box behind and shows the 3D control; turning it off
		' sends the 3D control back and hides it.
		If gbViewThreeDimensional Then
			gfrmGraphicsViewer.pbxTwoDViewer.SendToBack()
			gfrmGraphicsViewer.See3D1.Visible = True
		Else
            gfrmGraphicsViewer.See3D1.SendToBack()
            gfrmGraphicsViewer.See3D1.Visible = False

        End If

        ' Runs after the visibility change because it is passed See3D1.Visible, so the interview
        ' steps are rebuilt for the viewer now showing; the flag for ChemicalID past the
        ' contaminant count selects the pooled case.
        Call gfrmStepsWindow.SetupInterviewSteps(gclsInterview, gclsSelectionState.interview, glSteps, gbSADAFileHasHardData, ChemicalID > gclsDataQueryTools.NumberOfContaminants, gclsEventSupression, gclsSelectionState, gclsDataQueryTools.DataTypes(ChemicalID), gclsDataQueryTools.DataSubTypes(ChemicalID), gfrmGraphicsViewer.See3D1.Visible, gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis, gbThreeDimensional, glComboIndexToSampleDesignIDMapping(gclsStepForms.ChooseSampleDesign.cmbSampleDesigns.SelectedIndex), DetermineIfWeShowBackgroundStepInMARSSIMAnalysis(gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign))

        Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

        ' The redraw and menu/toolbar refresh happen before suppression is lifted, so events they
        ' raise still see the toggle in progress.
        ControlMenuAndToolBarPropertiesOfMainForm()

        gclsEventSupression.Toggling3DViewerOnOrOff = False

    End Sub
	
    Public Sub mnuWilcoxonRankNumberofSamples_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWilcoxonRankNumberofSamples.Popup
        mnuWilcoxonRankNumberofSamples_Click(eventSender, eventArgs)
    End Sub
	
	Public Sub mnuWilcoxonRankNumberofSamples_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWilcoxonRankNumberofSamples.Click

        Dim lclsErrorReport As clsErrorReport
        Dim lclsResultDocumentation As clsResultDocumentation

        Dim lcolDecisionCriteria As colLayer
        Dim lbMakeDecisionsByDepthIfAppropriate As Boolean
        Dim lstrDecisionUnits As String
        Dim llNumberOfMediaContaminants As Integer

        Dim lsPathWhereFileIsLocated As String
        Dim lsRiskModelsPath As String

        Dim lbIncludeSplash As Boolean

        Dim llNumberOfSamples As Integer
        Dim lsStandardDeviation As Double
        Dim llSampleSize As Integer
        Dim lsLBGR As Double
        Dim llCancel As Boolean
        Dim lsAlpha As Double
        Dim lsBeta As Double
        Dim llContaminantNumber As Integer
        Dim lclsStatistics As FSERAv5.Statistics

        ' The result documentation object is built from the program directory and the risk-model
        ' directory before the decision criteria are retrieved into it.
        lsPathWhereFileIsLocated = SADADirectoryLocation()
        lsRiskModelsPath = DirectoryLocationWhereRiskModelsAreFound()
        lclsResultDocumentation = New clsResultDocumentation(lsPathWhereFileIsLocated, lsRiskModelsPath)

        lclsErrorReport = New clsErrorReport

        lclsErrorReport.ErrorLocation = "mnuWilcoxonRankNumberofSamples_Click"

        ' With no chemical selected (ID 0), or a chemical but no hard data, the decision units
        ' fall back to "Default" and the medium's contaminant count is 0; otherwise the
        ' contaminant's name and the medium's count are used.
        If ChemicalID = 0 Or (ChemicalID > 0 And gbSADAFileHasHardData = False) Then
            lstrDecisionUnits = "Default"
            llNumberOfMediaContaminants = 0
        Else
            lstrDecisionUnits = gclsDataQueryTools.ContaminantNames(ChemicalID)
            llNumberOfMediaContaminants = gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId)
        End If

        ' The depth-decision setting is saved and forced to False only while the decision criteria
        ' are retrieved, then restored before the error check, so an early exit still leaves the
        ' original setting in place.
        lbMakeDecisionsByDepthIfAppropriate = gclsRemedialDesign.MakeDecisionsByDepthIfAppropriate

        gclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = False

        lcolDecisionCriteria = New colLayer
        With gclsDataQueryTools

            lbIncludeSplash = True
            Call RetrieveDecisionCriteria(.SADAFile, gclsRiskParameters, ChemicalID, llNumberOfMediaContaminants, .MediaTypeContaminantArray, .MediaData, gclsRemedialDesign, .NumberOfContaminants, .ContaminantIsIncluded, gbContaminantIsRegisteredForCurrentAnalysis, glAnalysisIndexes, .ContaminantNames, gclsAnalysisTypes, gclsEcologicalRiskParameters, lclsErrorReport, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, lbIncludeSplash, lcolDecisionCriteria, lclsResultDocumentation)

            gclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = lbMakeDecisionsByDepthIfAppropriate

            ' Any nonzero ErrorID from retrieving the criteria ends the handler before the
            ' sample-size form opens.
            If lclsErrorReport.ErrorID <> 0 Then
                Exit Sub
            End If

            lclsStatistics = New FSERAv5.Statistics

            ' The four rank-sum parameters are copied into locals before the form call, and these
            ' copies are what the cancel branch writes back.
            lsAlpha = gclsNewSampleDesignParameters.WilcoxonRankSumParameters.alpha
            lsBeta = gclsNewSampleDesignParameters.WilcoxonRankSumParameters.beta
            lsStandardDeviation = gclsNewSampleDesignParameters.WilcoxonRankSumParameters.StandardDeviation
            lsLBGR = gclsNewSampleDesignParameters.WilcoxonRankSumParameters.LBGR


            gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
            ' The parenthesised arguments are passed as values, so the call cannot change the
            ' decision goal or the selected analysis even if those parameters are ByRef.
            Call lclsStatistics.ReturnWRSTestSampleSizeForm(.SADAFile, lsAlpha, lsBeta, lstrDecisionUnits, (gclsRemedialDesign.TheSingleDecisionGoal), gclsAnalysisTypes.Name(gclsAnalysisTypes.SelectedAnalysis), lsStandardDeviation, lsLBGR, Not gbSADAFileHasHardData, (gclsAnalysisTypes.SelectedAnalysis), llContaminantNumber, llSampleSize, llNumberOfSamples, gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName, llCancel)
            gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)



            lclsStatistics = Nothing

            ' On cancel, the shared rank-sum parameters are set back to the values copied before
            ' the form opened.
            If llCancel Then
                gclsNewSampleDesignParameters.WilcoxonRankSumParameters.alpha = lsAlpha
                gclsNewSampleDesignParameters.WilcoxonRankSumParameters.beta = lsBeta
                gclsNewSampleDesignParameters.WilcoxonRankSumParameters.StandardDeviation = lsStandardDeviation
                gclsNewSampleDesignParameters.WilcoxonRankSumParameters.LBGR = lsLBGR
            End If
        End With
    End Sub
	
    ''' <summary>
    ''' Opening this menu runs the rank-sum test Click handler with the same arguments.
    ''' </summary>
    Public Sub mnuWilcoxonRankSumTest_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWilcoxonRankSumTest.Popup
        mnuWilcoxonRankSumTest_Click(eventSender, eventArgs)
    End Sub
	
    Public Sub NewMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NewMenu.Popup
        NewMenu_Click(eventSender, eventArgs)
    End Sub

    Public Sub SetUpNewBlankFile(ByRef asFileName As String)

        Dim lbSucess As Boolean
        ' The file is created under a local copy of the name, and that same local, as
        ' CreateABlankSADAFile leaves it, is the name passed to OpenTheWorkspace.
        Dim lsFileName As String = asFileName

        CreateABlankSADAFile(lsFileName, gsApplicationVersion, lbSucess)
        ' SetInitialParameters and OpenTheWorkspace run only when the creation call returns its
        ' flag as False.
        If Not lbSucess Then
            SetInitialParameters()

            Call OpenTheWorkspace(lsFileName, True)

        End If

    End Sub
End Class
