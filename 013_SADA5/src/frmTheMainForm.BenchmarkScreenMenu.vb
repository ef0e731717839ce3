Option Strict Off
Option Explicit On

Imports FSERAv5

Partial Friend Class frmTheMainForm
    Inherits System.Windows.Forms.Form
	
	'UPGRADE_WARNING: Event mnuBenchmarkScreen.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuBenchmarkScreen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBenchmarkScreen.Click
		Dim lcounter As Integer
		Dim lChemicalID As Integer
        Dim ldaoDatabase As DAO.Database
		Dim lQueryTool As clsDataQueryTools
		Dim lMediaID As Integer
		Dim RepresentativeConcentrations() As Double
		Dim TwoDViewerStateSaved As Short
		Dim TheInterview As clsAnalysisTypes
		Dim SuppressOldEventsValuesSaved As clsEventSuppression
		Dim lLevel() As Integer
		Dim ValidData As Boolean
		Dim lNumberOfBenValues As Integer
		Dim ldNoBackgroundOKReferenceValue As Double
		Dim LocalEasting() As Double
		Dim LocalNorthing() As Double
		Dim LocalDepth() As Double
		Dim LocalEasting2() As Double
		Dim LocalNorthing2() As Double
		Dim LocalDepth2() As Double
		Dim Measurements() As Double
		Dim Measurements2() As Double
		Dim InputData() As Double
		Dim Detected() As Boolean
		Dim Included() As Boolean
		Dim MultipleContaminantsAvailable As Boolean
		Dim Concentrations2 As clsStandardSampleData
		Dim NumberOfData As Integer
		Dim NumberOfData2 As Integer
		Dim status As Boolean
		Dim BenchmarkScreeningOutput As FSERAv5.EcoBenchmarkScreening
		Dim BackgroundPackage As FSERAv5.EcoBackgroundScreening
		Dim NumberOfContaminants As Integer
		Dim ContaminantNames() As String
		Dim ContaminantNamesForDll() As String
		Dim ContaminantNamesForDll2() As String
		Dim DetectedFlags() As Integer
		Dim DetectedFlags2() As Integer
		
		Dim cls As New clsSADAConstants
        Dim statisticValue As Double
		' Slots 0 to 24, so 25 values are available to CalculateStatistics.
		Dim thecriticalvalue(24) As Double
		
		
		' The screening component is created before any checks, so an early exit leaves it unused.
		BenchmarkScreeningOutput = New FSERAv5.EcoBenchmarkScreening
		
		' This puts the report under outside control for the whole handler. Every path that
		' reaches the end reloads it below, but the early Exit Sub returns above skip that reload.
		gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

        ' An ID past the last real contaminant means the pooled selection, so data from every
        ' contaminant registered for the current analysis is combined. Any lower ID is screened on
        ' its own data.
        If ChemicalID > gclsDataQueryTools.NumberOfContaminants Then
            ' combine data from multiple contaminants, as necessary
            Dim IncludedChemicalIDs() As Integer
            Dim IncludeChemical() As Boolean

            DetermineChemicalIdsAvailableForUseInCurrentAnalysis(gclsDataQueryTools, glAnalysisIndexes, gbContaminantIsRegisteredForCurrentAnalysis, IncludedChemicalIDs)

            Err.Clear()
            ' Resume Next covers only the UBound check below and is switched off right after it.
            On Error Resume Next
            ' If IncludedChemicalIDs was never dimensioned, UBound raises an error and the handler
            ' exits with nothing screened and the report not reloaded. Slot 0 is unused, so UBound
            ' is the count. For example, IDs filled in 1 to 3 give 3.
            NumberOfContaminants = UBound(IncludedChemicalIDs)
            If Err.Number > 0 Then
                Exit Sub
            End If
            On Error GoTo 0

            ' Both arrays get slots 0 to NumberOfContaminants, and only 1 onward is filled, to
            ' match the 1-based ID list.
            ReDim IncludeChemical(NumberOfContaminants)
            ReDim ContaminantNames(NumberOfContaminants)

            For lcounter = 1 To NumberOfContaminants
                ' Each entry takes the LogTransformed flag of that contaminant's ID, in the same
                ' order as IncludedChemicalIDs.
                IncludeChemical(lcounter) = gclsDataQueryTools.LogTransformed(IncludedChemicalIDs(lcounter))
                ContaminantNames(lcounter) = gclsDataQueryTools.ContaminantNames(IncludedChemicalIDs(lcounter))
            Next lcounter

            ' The pooled representative concentrations use the screening statistic of the
            ' currently selected analysis. When ValidData comes back False, the handler returns
            ' before any arrays are built for the screening call.
            DeterminePooledDataRepresentativeConcentrationsAndPlaceThemInAnArray(gclsDataQueryTools, gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gbThreeDimensional, IncludedChemicalIDs, IncludeChemical, RepresentativeConcentrations, gclsAnalysisTypes.ScreeningStatistic(gclsAnalysisTypes.SelectedAnalysis), gclsDataQueryTools.ContaminantNames, ValidData)

            If Not (ValidData) Then
                Exit Sub
            End If


            ' This fills the names, levels, measurements, detect flags and coordinates passed to
            ' ShowBenchmarkScreens. It must run after the representative concentrations are set,
            ' because both go into the same call.
            BuildDataArraysForMultipleContaminantsForTomsDlls(gclsDataQueryTools, gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gclsDataQueryTools.ContaminantNames, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, IncludedChemicalIDs, gclsDataQueryTools.ContaminantIsIncluded, ContaminantNamesForDll, lLevel, Measurements2, DetectedFlags, LocalEasting2, LocalNorthing2, LocalDepth2, ValidData)
            If Not (ValidData) Then
                Exit Sub
            End If

            ' A count of 0 means only the unused slot 0 exists, so there is nothing to screen.
            If NumberOfContaminants > 0 Then

                ' The report is handed to outside control right before the screening component
                ' writes into the working report. UpdateTheReportAfterAnExternalSourceHasModified
                ' then reloads it afterwards.
                gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

                ' ContaminantNames carries the names for the representative values, while
                ' ContaminantNamesForDll carries the names built with the sample arrays.
                BenchmarkScreeningOutput.ShowBenchmarkScreens(gclsDataQueryTools.MediaData.MediaId, ContaminantNames, RepresentativeConcentrations, lLevel, ContaminantNamesForDll, Measurements2, DetectedFlags, gclsDataQueryTools.SADAFile, gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName)

                gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)

            End If

        Else
            ' this substance has its own data
            ' either replace missing values using the local mean algorithm or use the
            ' values that have already been read in from the database.

            If gbContaminantIsRegisteredForCurrentAnalysis(ChemicalID) Then
                ' A single contaminant uses slot 1 only, so both arrays are sized 0 to 1.
                NumberOfContaminants = 1
                ReDim ContaminantNames(NumberOfContaminants)
                ReDim RepresentativeConcentrations(NumberOfContaminants)

                ' When the current picture holds estimated values, the representative
                ' concentration comes from the contoured map blocks rather than the samples. This
                ' branch fills only RepresentativeConcentrations(1). The sample arrays passed to
                ' the screening call below are left as declared here.
                If ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID) Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object gcolResultDocuments(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object gcolResultDocuments(glPictureContent).MapResult. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    Call DetermineRepresentativeConcentrationBasedOnContouredResults(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, statisticValue, 6)
                    RepresentativeConcentrations(1) = statisticValue
                Else
                    Call LoadLocalDataArray(gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Detected, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, LocalEasting, LocalNorthing, LocalDepth, Measurements, NumberOfData, Detected, NumberOfData2)
                    ' This fills thecriticalvalue, from which RepresentativeConcentration picks
                    ' one entry by the screening statistic. The same LogTransformed flag goes to
                    ' both calls, so the picked value is on the scale the statistics were computed
                    ' on.
                    Call CalculateStatistics(ChemicalID, gclsDataQueryTools.NumberOfContaminants, thecriticalvalue, LocalEasting, LocalNorthing, LocalDepth, Measurements, Detected, gbThreeDimensional, gclsDataQueryTools.LogTransformed(ChemicalID))
                    RepresentativeConcentrations(1) = RepresentativeConcentration(gclsDataQueryTools.LogTransformed(ChemicalID), thecriticalvalue, gclsAnalysisTypes.ScreeningStatistic(gclsAnalysisTypes.SelectedAnalysis))
                    ' Measurements is passed again here and then to ShowBenchmarkScreens. The
                    ' statistics that read it have already been computed above, so this call must
                    ' stay after CalculateStatistics.
                    Call BuildDataArrayForOneContaminantForTomsDll(gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Detected, gclsDataQueryTools.ContaminantNames(ChemicalID), ContaminantNamesForDll2, lLevel, LocalEasting2, LocalNorthing2, LocalDepth2, Measurements, DetectedFlags2, ValidData)
                    ' Invalid sample arrays stop the handler before the report is handed to the
                    ' screening component.
                    If Not (ValidData) Then
                        Exit Sub
                    End If
                End If

                ' don't need to use benchmark values to see if we should enter data
                ' substitution algorithm

                ContaminantNames(1) = gclsDataQueryTools.ContaminantNames(ChemicalID)

                ' The report is prepared again just before the screening component writes into it.
                gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)

                ' ContaminantNames carries the single name for the representative value, while
                ' ContaminantNamesForDll2 carries the names built with the sample arrays.
                BenchmarkScreeningOutput.ShowBenchmarkScreens(gclsDataQueryTools.MediaData.MediaId, ContaminantNames, RepresentativeConcentrations, lLevel, ContaminantNamesForDll2, Measurements, DetectedFlags2, gclsDataQueryTools.SADAFile, gcolHTMLReports.CurrentReportDirectory, gcolHTMLReports.CurrentWorkingReportName)

                gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)

            End If

        End If

        ' This also runs when the contaminant is not registered for the current analysis and
        ' nothing was screened.
        gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
		
		cls = Nothing
		
	End Sub
	
	'UPGRADE_WARNING: Event mnuBringReportViewerToFront.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuBringReportViewerToFront_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBringReportViewerToFront.Popup
		' Opening this menu runs the same action as clicking it.
		mnuBringReportViewerToFront_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuBringReportViewerToFront.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuBringReportViewerToFront_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBringReportViewerToFront.Click
        If gfrmHTMLReport.Visible Then
            ' bring to front

            gfrmHTMLReport.BringToFront()
            ' This lets the viewer repaint in front before the handler returns.
            Application.DoEvents()

        Else
            ' bring it to the front and fix the check mark

            mnuShowReport.Checked = True
            gfrmHTMLReport.ShowForm(gcolHTMLReports)

        End If
	End Sub
	
	'UPGRADE_WARNING: Event mnuBrowseBenchmarkHistogramFrom.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuBrowseBenchmarkHistogramFrom_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBrowseBenchmarkHistogramFrom.Popup
		mnuBrowseBenchmarkHistogramFrom_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuBrowseBenchmarkHistogramFrom.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuBrowseBenchmarkHistogramFrom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBrowseBenchmarkHistogramFrom.Click
		Dim status As Boolean
		Dim BenchmarkScreeningOutput As FSERAv5.EcoBenchmarkScreening
		Dim ReportName As String
		Dim ReportDirectory As String
		BenchmarkScreeningOutput = New FSERAv5.EcoBenchmarkScreening
		
		gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
		
		ReportDirectory = gcolHTMLReports.CurrentReportDirectory
		ReportName = gcolHTMLReports.CurrentWorkingReportName
		' The histogram browser writes into the working report named here, which is why the report
		' is handed over before the call and reloaded after it.
		BenchmarkScreeningOutput.BrowseBenchmarkHistograms(gclsDataQueryTools.MediaData.MediaId, ReportDirectory, ReportName)
		
		' reload report
		
		gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
		
	End Sub
	
	'UPGRADE_WARNING: Event mnuCalculateRatios.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuCalculateRatios_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCalculateRatios.Popup
		mnuCalculateRatios_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuChangeReport.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuChangeReport_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeReport.Popup
		mnuChangeReport_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuChangeReport.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuChangeReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeReport.Click
		Dim nonwizardform As frmAutoDocumentationList
		nonwizardform = New frmAutoDocumentationList
        ' The list form is disposed as soon as ShowForm returns, so it is never reused.
        nonwizardform.ShowForm()
        nonwizardform.Dispose()

		' update check boxes and enable status of persistent parameters
		
		gclsStepForms.ResultDocumentation.UpdateFormWithSelectionPersistentParameters(gcolHTMLReports)

        ' Only a visible viewer is refreshed with the new report information here.
        If gfrmHTMLReport.Visible Then
            gfrmHTMLReport.UpdateTheFormWithNewHTMLReportInformation(gcolHTMLReports)
        End If

	End Sub
	
	'UPGRADE_WARNING: Event mnuCheckEcoVersion.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuCheckEcoVersion_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCheckEcoVersion.Popup
		mnuCheckEcoVersion_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuCheckEcoVersion.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuCheckEcoVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCheckEcoVersion.Click
		Dim status As Boolean
		Dim ecorisk As FSERAv5.EcologicalRiskSetup
		ecorisk = New FSERAv5.EcologicalRiskSetup
		' The version check runs against the currently open SADA file.
		ecorisk.CheckEcoVersion(gclsDataQueryTools.SADAFile)
	End Sub
	
	'UPGRADE_WARNING: Event mnuCustScreeningStatistics.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuCustScreeningStatistics_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCustScreeningStatistics.Popup
		mnuCustScreeningStatistics_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuCustScreeningStatistics.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuCustScreeningStatistics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCustScreeningStatistics.Click
		Dim cls As New clsSADAConstants
		Dim usebackground As Boolean
		' use custom screening statistics when both data types are defined
		' return usebackground if the custom screening stat calls for it
		' i.e. if background is defined
		
		Call UseScreeningStatisticsOptionsForm(gclsAnalysisTypes, (gclsDataQueryTools.PrimaryDataColumn(6) <> - 1), usebackground, mclsSADAConstants)
		
		' Releases the local constants object only. The shared mclsSADAConstants passed to the
		' options form is left alone.
		cls = Nothing
	End Sub
	
	'UPGRADE_WARNING: Event mnuDefaultView.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuDefaultView_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDefaultView.Popup
		mnuDefaultView_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuDefaultView.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuDefaultView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDefaultView.Click
		Dim cls As New clsSADAConstants
		
        ' turn off resize for a second

        gbSuspendResizeRefresh = True
        gbSuspendResizeRefresh = False

        ' fix data status flag

        gclsPictureProperties.TwoDimensionalViewerState = 1

        ' fix the interview list

        gfrmStepsWindow.SetupInterviewSteps(gclsInterview, gclsSelectionState.interview, glSteps, gbSADAFileHasHardData, ChemicalID > gclsDataQueryTools.NumberOfContaminants, gclsEventSupression, gclsSelectionState, gclsDataQueryTools.DataTypes(ChemicalID), gclsDataQueryTools.DataSubTypes(ChemicalID), gfrmGraphicsViewer.See3D1.Visible, gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis, gbThreeDimensional, glComboIndexToSampleDesignIDMapping(gclsStepForms.ChooseSampleDesign.cmbSampleDesigns.SelectedIndex), DetermineIfWeShowBackgroundStepInMARSSIMAnalysis(gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign))

        ' update other settings

        ' This function needs the gpicturebox and the gtwodviewerbitmap
        ' to be defined in the picture properties which map to
        ' selected items in the graphics viewer form.

        MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        ' This runs after MasterGraphControl, so the picture properties record the viewer window
        ' as it is after the redraw.
        gfrmGraphicsViewer.SetWindowParametersInPictureProperties(gclsPictureProperties)

        'UPGRADE_NOTE: Object cls may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        cls = Nothing
	End Sub
	
	'UPGRADE_WARNING: Event mnuDeleteEcologicalRisk.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuDeleteEcologicalRisk_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteEcologicalRisk.Popup
		mnuDeleteEcologicalRisk_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuDeleteEcologicalRisk.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuDeleteEcologicalRisk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteEcologicalRisk.Click
		Dim cls As New clsSADAConstants
		Dim Response As Integer
		Dim status As Boolean
		
		' Answering No leaves the file, the analysis list and the selection unchanged.
		Response = MsgBox("Are you sure you want to delete your ecological analysis?", MsgBoxStyle.YesNo)
		If Response = MsgBoxResult.Yes Then
			Dim lcolAnalysisMaps() As Object
			' delete all ecology
            DeleteAnAnalysis(gclsDataQueryTools.SADAFile, gclsAnalysisTypes.SelectedAnalysis, "")
			
			' reread analysis and rebuild dropdown

            ReadAnalysisTypeTable(gclsDataQueryTools.SADAFile, gclsAnalysisTypes, status)

            ReDim lcolAnalysisMaps(gclsAnalysisTypes.Number)
            ' The selection goes back to 1 before the combo box is refilled, because the deleted
            ' analysis index may no longer exist in the reread table.
            gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.General
            FillInTheAnalysisTypeComboBox(gclsAnalysisTypes, gclsDataQueryTools.MediaData, gclsSelectionState)
		End If
		
	End Sub
	
	'UPGRADE_WARNING: Event mnuDeleteHumanHealthAnalysis.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuDeleteHumanHealthAnalysis_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteHumanHealthAnalysis.Popup
		mnuDeleteHumanHealthAnalysis_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuDeleteHumanHealthAnalysis.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuDeleteHumanHealthAnalysis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteHumanHealthAnalysis.Click
		Dim cls As New clsSADAConstants
		Dim Response As Integer
		Dim status As Boolean
		
		Response = MsgBox("Are you sure you want to delete your human health analysis?", MsgBoxStyle.YesNo)
		If Response = MsgBoxResult.Yes Then
			Dim lcolAnalysisMaps() As Object
			' delete all human health
            DeleteAnAnalysis(gclsDataQueryTools.SADAFile, gclsAnalysisTypes.SelectedAnalysis, "")
			
			' reread analysis and rebuild dropdown

            ReadAnalysisTypeTable(gclsDataQueryTools.SADAFile, gclsAnalysisTypes, status)
            ReDim lcolAnalysisMaps(gclsAnalysisTypes.Number)
			' As with the ecological delete, selection returns to the first analysis before the
			' drop-down is rebuilt.
			gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.General
            FillInTheAnalysisTypeComboBox(gclsAnalysisTypes, gclsDataQueryTools.MediaData, gclsSelectionState)
		End If
		
	End Sub
	
	'UPGRADE_WARNING: Event mnuDeleteThisCustomAnalysis.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuDeleteThisCustomAnalysis_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteThisCustomAnalysis.Popup
		mnuDeleteThisCustomAnalysis_Click(eventSender, eventArgs)
	End Sub
	
	
	'UPGRADE_WARNING: Event mnuDeleteThisCustomAnalysis.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuDeleteThisCustomAnalysis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteThisCustomAnalysis.Click
		Dim cls As New clsSADAConstants
		Dim Response As Integer
		Dim status As Boolean
		Dim lcounter As Integer
		Dim lmediaID As Integer
		Dim lIndex As Integer
		Dim totalnumbercustom As Integer
		
		' Custom analyses follow five built-in ones, so this is the 1-based position among
		' customs. For example, selected analysis 7 gives custom index 2.
		lIndex = gclsAnalysisTypes.SelectedAnalysis - 5
		' This is captured before the delete, since rereading the table changes Number. For
		' example, 8 analyses give 3 customs passed to the title and axis format update.
		totalnumbercustom = gclsAnalysisTypes.Number
		
		Response = MsgBox("Are you certain you wish to delete this analysis from your SADA file?", MsgBoxStyle.YesNo)
		If Response = MsgBoxResult.Yes Then
			Dim lcolAnalysisMaps() As Object
            ' A custom delete passes the analysis name, while the ecological and human health
            ' deletes pass an empty name.
            DeleteAnAnalysis(gclsDataQueryTools.SADAFile, gclsAnalysisTypes.SelectedAnalysis, gclsAnalysisTypes.Name(gclsAnalysisTypes.SelectedAnalysis))
			
			' reread analysis and rebuild dropdown
			
            ReadAnalysisTypeTable(gclsDataQueryTools.SADAFile, gclsAnalysisTypes, status)
            ReDim lcolAnalysisMaps(gclsAnalysisTypes.Number)
			' The selection is reset before the combo box is refilled and before the title and
			' axis formats are shifted for the removed custom analysis.
			gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.General
            FillInTheAnalysisTypeComboBox(gclsAnalysisTypes, gclsDataQueryTools.MediaData, gclsSelectionState)
			
			

            ' combine title and axis titles together
            Call SetupTitleAndAxisFormatsForRemovedCustomAnalysis(gcolTitleFormats, gcolAxisFormats, lIndex, totalnumbercustom - 5)
			
		End If
		
		'UPGRADE_NOTE: Object cls may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		cls = Nothing
	End Sub
	
	'UPGRADE_WARNING: Event mnuEcoExposureStatistics.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuEcoExposureStatistics_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEcoExposureStatistics.Popup
		mnuEcoExposureStatistics_Click(eventSender, eventArgs)
	End Sub
	
	'UPGRADE_WARNING: Event mnuEcoExposureStatistics.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuEcoExposureStatistics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEcoExposureStatistics.Click
		Dim cls As New clsSADAConstants
		Dim usebackground As Boolean
		' use custom screening statistics when both data types are defined
		' return usebackground if the custom screening stat calls for it
		' i.e. if background is defined
		Call UseExposureStatisticsOptionsForm(gclsAnalysisTypes, (gclsDataQueryTools.PrimaryDataColumn(6) <> - 1), usebackground, mclsSADAConstants)
		
		cls = Nothing
	End Sub
	
	'UPGRADE_WARNING: Event mnuEcologicalRiskSetup.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuEcologicalRiskSetup_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEcologicalRiskSetup.Popup
		' Opening this menu runs the setup action directly.
		mnuEcologicalRiskSetup_Click(eventSender, eventArgs)
	End Sub
	
End Class
