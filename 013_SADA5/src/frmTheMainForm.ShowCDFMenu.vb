' These are main-form menu handlers that act on the current contaminant, the HTML reports and the
' picture shown in the graphics viewer. Each Popup handler forwards to its Click counterpart, so
' opening such a menu runs the same action as clicking it. The report handlers follow a fixed
' order: PrepareCurrentlyLoadedReportForOutsideControl hands the loaded report to gcolHTMLReports,
' an FSERAv5 class writes into the current report directory and working report name, and
' UpdateTheReportAfterAnExternalSourceHasModified puts the result back in the viewer. The picture
' handlers change the global glPictureContent, refresh menus and toolbar, then redraw through
' MasterGraphControl.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FSConstants = FSERAv5.FSEDAConstants
Imports SADAConstants = SADA5.clsSADAConstants
Imports CompareValues = FSERAv5.CVCalculations
Imports ERABase = FSERAv5.ERABase
Imports ExposureRiskModels = FSERAv5.ERAExposureRiskModels
Imports Ecorisk = FSERAv5.EcoRisk
Imports FSERABenchmarks = FSERAv5.EcoBenchmarkScreening

Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form
	
''' <summary>
''' Rematches one contaminant in the current custom analysis. The selection dialog decides which
''' contaminant, and its outcome comes back through succeeded and ReBuildThematicMap. From here on
''' ReBuildThematicMap is used as an index into the contaminant name, CAS number, analysis index and
''' inclusion arrays.
''' </summary>
Public Sub mnuRematchThisContaminant_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRematchThisContaminant.Click
		
		' Computed from the media and analysis type after a successful rematch.
		Dim MediaType As Boolean
		' Starts False, so nothing after the dialog runs unless ShowTheForm sets it. It is reused
		' for the rematch result.
		Dim succeeded As Boolean
		Dim ReBuildThematicMap As Integer
		
		Dim SADAConstantsAreDeclaredHere As New SADAConstants
		Dim frmShowAllContaminantsForm As New frmShowAllContaminants
		
		With frmShowAllContaminantsForm
			.ShowTheForm _
					(gclsDataQueryTools.SADAFile, _
					gclsDataQueryTools.NumberOfContaminants, _
					gclsDataQueryTools.ContaminantNames, _
					gclsDataQueryTools.MediaTypeContaminantArray, _
					gclsDataQueryTools.ContaminantMayBeIncluded, _
					gclsDataQueryTools.MediaData.MediaId, _
					gclsAnalysisTypes, _
					gclsDataQueryTools.MediaType, _
					gclsDataQueryTools.NumberOfMediaContaminants, _
					gclsDataQueryTools.MediaData, _
					ChemicalID, _
					succeeded, _
					ReBuildThematicMap)
			
			' The dialog is unloaded whatever its outcome. By this point the values needed later
			' are already held in the locals succeeded and ReBuildThematicMap.
			.UnloadTheForm()
		End With
		
		If succeeded Then
			
			' The name, CAS number and analysis index are all taken at the same ReBuildThematicMap
			' position, so these arrays must stay aligned by contaminant. Reusing succeeded means
			' the next check reports the rematch, not the dialog.
			ReMatchASingleCustomContaminant _
					(gclsDataQueryTools.SADAFile, _
					ReBuildThematicMap, _
					gclsAnalysisTypes, _
					gclsDataQueryTools.ContaminantNames(ReBuildThematicMap), _
					gclsDataQueryTools.CASNumbers(ReBuildThematicMap), _
					glAnalysisIndexes(ReBuildThematicMap), _
					succeeded)
			
			If succeeded Then
				
				' Inclusion is the AND of two flags: being registered for the analysis and being
				' allowed for the data. For example, registered True with ContaminantMayBeIncluded
				' False still leaves the contaminant excluded.
				gbContaminantIsRegisteredForCurrentAnalysis(ReBuildThematicMap) = True
				
				' True except for the results gallery media or a MARSSIM analysis. Or does not
				' short-circuit, so both comparisons are always evaluated.
				MediaType = Not (gclsDataQueryTools.MediaData.MediaId = clsMediaTypes.ResultsGalleryMedia Or gclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis)
				
				gclsDataQueryTools.ContaminantIsIncluded(ReBuildThematicMap) = gbContaminantIsRegisteredForCurrentAnalysis(ReBuildThematicMap) And gclsDataQueryTools.ContaminantMayBeIncluded(ReBuildThematicMap)
				
				' The analyte list is rebuilt from the updated ContaminantIsIncluded flags, using
				' the contaminant count for the current media id. This lets the rematched
				' contaminant appear in the combo box.
				FillInTheAnalyteCombobox _
						(gclsDataQueryTools.SADAFile, _
						gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), _
						gclsDataQueryTools.ContaminantIsIncluded, _
						gclsDataQueryTools.MediaTypeContaminantArray, _
						gclsDataQueryTools.MediaData, _
						gclsDataQueryTools.ContaminantNames, _
						glTableIndexersCorrespondingToAlphabetizedNames, _
						gfrmTheMainForm.AnalyteComboBox, _
						True, _
						True, _
						gclsAnalysisTypes, _
						gclsSelectionState)
				
				' Selecting index 0 needs the refilled combo box to hold at least one entry; on an
				' empty list this assignment raises ArgumentOutOfRangeException.
				gfrmTheMainForm.AnalyteComboBox.SelectedIndex = 0
				
				'MASTER CONTROL
				'   ************************************************************************
				MasterGraphControl _
						(TheMap, _
						TheGraph, _
						gfrmGraphicsViewer, _
						gfrmGraphicsViewer.GraphicsPicturebox, _
						gfrmGraphicsViewer.mTwoDViewerBitmap, _
						gfrmGraphicsViewer.mTwoDViewerGraphics, _
						gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
						gfrmGraphicsViewer.mDefaultLegendGraphics, _
						gfrmGraphicsViewer.mDefaultLegendBitmap, _
						Nothing, _
						gfrmTheMainForm.StatusBar1, _
						False)
				'   ************************************************************************
				
			End If
			
			' Runs whenever the dialog succeeded, even if the rematch itself failed, so menu and
			' toolbar states always reflect the latest registration flags.
			ControlMenuAndToolBarPropertiesOfMainForm()
			
		End If
		
	End Sub
	
''' <summary>
''' Opening this menu does the same as clicking it.
''' </summary>
Public Sub mnuReportAProblem_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportAProblem.Popup
		
		mnuReportAProblem_Click(eventSender, eventArgs)
		
	End Sub
	
Public Sub mnuReportAProblem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportAProblem.Click
		' Any error from launching the page is ignored, so a failed launch produces no message.
		' The Nothing verb asks the shell for the default action, and show command 1 opens the
		' window normally.
		On Error Resume Next
		
		ShellExecute(0, Nothing, "http://www.riskanalysis.example/sada/bug_report.shtml", Nothing, Nothing, 1)
		
	End Sub
	
Public Sub mnuSADAWebSite_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSADAWebSite.Popup
		
		mnuSADAWebSite_Click(eventSender, eventArgs)
		
	End Sub
	
Public Sub mnuSADAWebSite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSADAWebSite.Click
		' Errors are swallowed the same way as in the problem-report handler.
		On Error Resume Next
		
		ShellExecute(0, Nothing, "http://www.riskanalysis.example/sada/index.shtml", Nothing, Nothing, 1)
		
	End Sub
	
''' <summary>
''' Unlike most handlers here this one has no Handles clause, so it is not bound to a menu event
''' automatically.
''' </summary>
Public Sub mnuSaveAllReports_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		mnuSaveAllReports_Click(eventSender, eventArgs)
		
	End Sub
	
	''' <summary>
	''' Also has no Handles clause. It saves every report in gcolHTMLReports.
	''' </summary>
	Public Sub mnuSaveAllReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		Dim succeeded As Boolean
		
		' With an empty collection only a notice is shown. With reports present, the confirmation
		' appears only when SaveAllReports sets succeeded.
		If gcolHTMLReports.Count > 0 Then
			
			SaveAllReports(gcolHTMLReports, succeeded)
			If succeeded Then MsgBox("Reports saved.")
			
		Else
			
			MsgBox("No reports to save.")
			
		End If
		
	End Sub
	
''' <summary>
''' No Handles clause; forwards to the save-current-report action.
''' </summary>
Public Sub mnuSaveReport_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		mnuSaveReport_Click(eventSender, eventArgs)
		
	End Sub
	
	Public Sub mnuSaveReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		' The Show Report item is checked before the null test, so it is set even when there is
		' nothing to save.
		mnuShowReport.Checked = True
		
		If gcolHTMLReports.CurrentHTMLReport Is Nothing Then
			
			MsgBox("No current report selected.")
			
		Else
			
			SaveReport(gcolHTMLReports.CurrentHTMLReport)
			' SaveReport returns no status here, so this message appears after every call that
			' gets this far.
			MsgBox(gcolHTMLReports.CurrentReportName & " saved.")
			
		End If
		
	End Sub
	
Public Sub mnuScreenAgainstCustomValues_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuScreenAgainstCustomValues.Popup
		
		mnuScreenAgainstCustomValues_Click(eventSender, eventArgs)
		
	End Sub
	
	''' <summary>
	''' Screens the current contaminant against custom values and writes the output into the current
	''' report.
	''' </summary>
	Public Sub mnuScreenAgainstCustomValues_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuScreenAgainstCustomValues.Click
		
		' A fresh CustomScreenClass replaces any previous one held in mCustomScreenViewer on each
		' click.
		mCustomScreenViewer = New FSERAv5.CustomScreenClass
		
		gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
		
		' Sample coordinates, values, detection flags and include flags come from the primary
		' information set. The map values and block inclusion come from the result document keyed
		' by the picture number as text; for example, glPictureContent 5 looks up key "5".
		ScreenAgainstCustomValues _
				(gclsDataQueryTools, _
				mCustomScreenViewer, _
				ChemicalID, _
				gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, _
				gclsDataQueryTools.LogTransformed, _
				gclsAnalysisTypes, _
				glAnalysisIndexes, _
				glAutoNumberDataIndex, _
				gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, _
				gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, _
				gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, _
				gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, _
				gcolInformationSets.PrimaryInformationSet.StandardSampledData.Detected, _
				gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, _
				gclsAnalysisTypes.ScreeningStatistic(gclsAnalysisTypes.SelectedAnalysis), _
				gbThreeDimensional, _
				ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID), _
				gbContaminantIsRegisteredForCurrentAnalysis, _
				gclsDataQueryTools.ContaminantIsIncluded, _
				gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues, _
				gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, _
				gcolHTMLReports.CurrentHTMLReport, _
				gclsDataQueryTools.ContaminantNames)
		
		' Must follow the screening call so the viewer shows the report the screening has just
		' modified.
		gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
		
	End Sub
	
Public Sub mnuSearchLabels_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSearchLabels.Popup
		
		mnuSearchLabels_Click(eventSender, eventArgs)
		
	End Sub
	
	Public Sub mnuSearchLabels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSearchLabels.Click
		
		' An empty label field and the literal "(None)" both mean no labels are plotted.
		If gclsDataQueryTools.QueryParameters.LabelField = "" Or gclsDataQueryTools.QueryParameters.LabelField = "(None)" Then
			MsgBox("You currently have no labels plotted.")
		Else
			' The Visible test keeps ShowDialog from being called on a form that is already shown,
			' which would raise InvalidOperationException.
			If Not gfrmFindLabel.Visible Then gfrmFindLabel.ShowDialog(gfrmTheMainForm)
			gfrmFindLabel.BringToFront()
		End If
		
	End Sub
	
Public Sub mnusetPhysicalParameters_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusetPhysicalParameters.Popup
		
		mnusetPhysicalParameters_Click(eventSender, eventArgs)
		
	End Sub
	
Public Sub mnusetPhysicalParameters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnusetPhysicalParameters.Click
		
		Dim succeeded As Boolean
		
		' A new benchmark screening object is created per click. Its output goes to the current
		' report directory under the current working report name.
		Dim gfrmSetPhysicalParametersForm As New FSERAv5.EcoBenchmarkScreeningClass
		
		'Put the current report (loaded into the result document indicated by "gfrmHTMLReport.mHTMLRepotNumber")
		'   onto the gcolHTMLReports(gfrmHTMLReport.mHTMLRepotNumber) object.
		gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
		
		With gfrmSetPhysicalParametersForm
			
			.SetPhysicalParameters _
					(gclsDataQueryTools.SADAFile, _
					gcolHTMLReports.CurrentReportDirectory, _
					gcolHTMLReports.CurrentWorkingReportName)
			
		End With
		
		'At this point, the results are in the result document gcolResultDocuments(gfrmHTMLReport.mHTMLRepotNumber).
		'   At this point, place the current report that's in the result document gcolResultDocuments(gfrmHTMLReport.mHTMLRepotNumber)
		'      into the Report Viewer window.
		gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
		
		
	End Sub
	
	''' <summary>
	''' Resets the selected custom analysis after the user confirms, then reloads the analysis types
	''' and refills the analysis combo box. It has no parameters and no Handles clause.
	''' </summary>
	Private Sub mnuSetupTheCustomAnalysisAgain_Click()
		
		Dim succeeded As Boolean
		
		Dim SADAConstantsAreDeclaredHere As New SADAConstants
		Dim NamesRecordset As DAO.Recordset
		Dim ContaminantNamesFieldLocation As Integer
		Dim CASNumbersFieldLocation As Integer
		Dim response As Integer
		
		' The general analysis "Indexes" table is opened only to find where the assigned
		' contaminant name and CAS number fields sit. It is closed again before the confirmation
		' prompt, so no recordset stays open while the user decides.
		NamesRecordset = gclsDataQueryTools.SADAFile.OpenRecordset(gclsAnalysisTypes.Name(clsAnalysisTypeConstants.General) & " Indexes")
		
		ContaminantNamesFieldLocation = FieldLocationGivenFieldName(NamesRecordset, "Assigned Contaminant Names")
		
		CASNumbersFieldLocation = FieldLocationGivenFieldName(NamesRecordset, "Assigned CasNumbers")
		
		NamesRecordset.Close()
		NamesRecordset = Nothing
		
		response = MsgBox("Are you sure you want to reset this entire analysis?", MsgBoxStyle.YesNo)
		
		If response = MsgBoxResult.Yes Then
			
			' The selected analysis's name and CAS field indexes are passed one lower than stored;
			' for example, a NamesFieldIndex of 3 is sent as 2.
			ResetCustomAnalysis _
					(gclsDataQueryTools.SADAFile, _
					gclsAnalysisTypes.Name(clsAnalysisTypeConstants.General) & " Indexes", _
					ContaminantNamesFieldLocation, _
					CASNumbersFieldLocation, _
					gclsAnalysisTypes.Name(gclsAnalysisTypes.SelectedAnalysis), _
					gclsAnalysisTypes.NamesFieldIndex(gclsAnalysisTypes.SelectedAnalysis) - 1, _
					gclsAnalysisTypes.CasNumberFieldIndex(gclsAnalysisTypes.SelectedAnalysis) - 1, _
					succeeded)
			
			If succeeded Then
				
				' gclsAnalysisTypes is re-read from the file so the combo box fill below sees the
				' analysis list as it is after the reset.
				ReadAnalysisTypeTable(gclsDataQueryTools.SADAFile, gclsAnalysisTypes, succeeded)
				
				Dim MenuSelectors(gclsAnalysisTypes.Number) As Object
				
				FillInTheAnalysisTypeComboBox(gclsAnalysisTypes, gclsDataQueryTools.MediaData, gclsSelectionState)
				
			Else
				
				' When the reset fails, control goes to the same handling used for a canceled
				' custom analysis.
				CustomAnalysisWasCanceled()
				
			End If
			
		End If
		
	End Sub
	
Public Sub mnuSetTerrestrialContaminantParameters_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetTerrestrialContaminantParameters.Popup
		
		mnuSetTerrestrialContaminantParameters_Click(eventSender, eventArgs)
		
	End Sub
	
''' <summary>
''' Edits terrestrial parameters for the contaminant at ChemicalID, so ChemicalID must index a valid
''' entry in ContaminantNames.
''' </summary>
Public Sub mnuSetTerrestrialContaminantParameters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetTerrestrialContaminantParameters.Click
		
		Dim succeeded As Boolean
		
		Dim mEcoRisk As FSERAv5.EcoRiskClass
		
		mEcoRisk = New FSERAv5.EcoRiskClass
		
		gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
		' Bracketed by the prepare and update calls, so the edits land in the current report and
		' are then shown in the viewer.
		mEcoRisk.SetTerrestrialContaminantParameters _
				(gclsDataQueryTools.SADAFile, _
				gclsDataQueryTools.ContaminantNames(ChemicalID), _
				gcolHTMLReports.CurrentReportDirectory, _
				gcolHTMLReports.CurrentWorkingReportName)
		
		gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
		
	End Sub
	
Public Sub mnuSetTerrestrialExposureParameters_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetTerrestrialExposureParameters.Popup
		
		mnuSetTerrestrialExposureParameters_Click(eventSender, eventArgs)
		
	End Sub
	
''' <summary>
''' Same pattern as the contaminant-parameter handler, but not tied to any one contaminant.
''' </summary>
Public Sub mnuSetTerrestrialExposureParameters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetTerrestrialExposureParameters.Click
		
		Dim succeeded As Boolean
		
		Dim mEcoRisk As FSERAv5.EcoRiskClass
		
		mEcoRisk = New FSERAv5.EcoRiskClass
		
		gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
		mEcoRisk.SetTerrestrialExposureParameters _
				(gclsDataQueryTools.SADAFile, _
				gcolHTMLReports.CurrentReportDirectory, _
				gcolHTMLReports.CurrentWorkingReportName)
		
		gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
		
	End Sub
	
''' <summary>
''' No Handles clause. It forwards to mnuCreateGeobayesianData_Click rather than to a handler of its
''' own name.
''' </summary>
Public Sub mnuSetupGeoBayesianApproach_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		mnuCreateGeobayesianData_Click(eventSender, eventArgs)
		
	End Sub
	
Public Sub mnuShowBenchmarkHistogram_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowBenchmarkHistogram.Popup
		
		mnuShowBenchmarkHistogram_Click(eventSender, eventArgs)
		
	End Sub
	
''' <summary>
''' Builds a benchmark histogram for the current contaminant and media and adds it to the current
''' report.
''' </summary>
Public Sub mnuShowBenchmarkHistogram_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowBenchmarkHistogram.Click
		
		' Declared with upper bound 1, so it has elements 0 and 1. Only element 1 is filled below,
		' and element 0 stays Nothing.
		Dim ContaminantAndBenchmarkNames(1) As String
		
		Dim gfrmShowBenchmarkHistogramForm As FSERAv5.EcoBenchmarkScreeningClass
		
		
		gfrmShowBenchmarkHistogramForm = New FSERAv5.EcoBenchmarkScreeningClass
		
		ContaminantAndBenchmarkNames(1) = gclsDataQueryTools.ContaminantNames(ChemicalID)
		
		'Put the current report (loaded into the result document indicated by "gfrmHTMLReport.mHTMLRepotNumber")
		'   onto the gcolHTMLReports(gfrmHTMLReport.mHTMLRepotNumber) object.
		gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
		
		gfrmShowBenchmarkHistogramForm.ShowBenchmarkHistogram _
				(gclsDataQueryTools.SADAFile, _
				 gclsDataQueryTools.MediaData.MediaId, _
				 ContaminantAndBenchmarkNames, _
				 gcolHTMLReports.CurrentReportDirectory, _
				 gcolHTMLReports.CurrentWorkingReportName)
		
		'At this point, the results are in the result document gcolResultDocuments(gfrmHTMLReport.mHTMLRepotNumber).
		'   At this point, place the current report that's in the result document gcolResultDocuments(gfrmHTMLReport.mHTMLRepotNumber)
		'      into the Report Viewer window.
		gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
		
	End Sub
	
Public Sub mnuShowCDF_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowCDF.Popup
		
		mnuShowCDF_Click(eventSender, eventArgs)
		
	End Sub
	
''' <summary>
''' Toggles between a CDF and the picture it replaced, taking one of three branches by the current
''' picture. A map or other non-histogram picture is saved in glTypeOfPictureInHistogram before
''' switching, so a later toggle off CDF can restore it.
''' </summary>
Public Sub mnuShowCDF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowCDF.Click
		
		Dim SADAConstantsAreDeclaredHere As New SADAConstants
		
		If Not IsAHistogramPlot(glPictureContent) And Not IsACDFPicture(glPictureContent) Then
			
			' Saving the current picture here is what the CDF branch below restores.
			glTypeOfPictureInHistogram = glPictureContent
			
			ShowHistogramMenu.Checked = False
			mnuShowCDF.Checked = True
			
			' Data-view maps and the grid map switch to the CDF of the data; every other picture
			' switches to the CDF of modeled values.
			If IsaDataViewMap(glPictureContent, gclsNewSampleDesignParameters.NewSampleDesignID) Or glPictureContent = clsPictureTypes.GridMap Then
				glPictureContent = clsPictureTypes.CDFPictureForData
			Else
				glPictureContent = clsPictureTypes.CDFPictureForModeledValues
			End If
			
			ControlMenuAndToolBarPropertiesOfMainForm()
			
			' Cleared before each redraw in this handler, so MasterGraphControl does not redraw
			' the true 3-D view.
			gbReDrawTrueThreeD = False
			
			'MASTER CONTROL
			'   ************************************************************************
			MasterGraphControl _
					(TheMap, _
					TheGraph, _
					gfrmGraphicsViewer, _
					gfrmGraphicsViewer.GraphicsPicturebox, _
					gfrmGraphicsViewer.mTwoDViewerBitmap, _
					gfrmGraphicsViewer.mTwoDViewerGraphics, _
					gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
					gfrmGraphicsViewer.mDefaultLegendGraphics, _
					gfrmGraphicsViewer.mDefaultLegendBitmap, _
					Nothing, _
					gfrmTheMainForm.StatusBar1, _
					True)
			'   ************************************************************************
			
		ElseIf IsAHistogramPlot(glPictureContent) Then 
			
			ShowHistogramMenu.Checked = False
			mnuShowCDF.Checked = True
			
			' HistogramPlot maps to the data CDF and HistogramOfModelResults to the modeled-value
			' CDF. glTypeOfPictureInHistogram is left alone, so toggling off the CDF later returns
			' to the picture saved before the histogram.
			If glPictureContent = clsPictureTypes.HistogramPlot Then glPictureContent = clsPictureTypes.CDFPictureForData
			If glPictureContent = clsPictureTypes.HistogramOfModelResults Then glPictureContent = clsPictureTypes.CDFPictureForModeledValues
			
			ControlMenuAndToolBarPropertiesOfMainForm()
			
			gbReDrawTrueThreeD = False
			
			'MASTER CONTROL
			'   ************************************************************************
			MasterGraphControl _
					(TheMap, _
					TheGraph, _
					gfrmGraphicsViewer, _
					gfrmGraphicsViewer.GraphicsPicturebox, _
					gfrmGraphicsViewer.mTwoDViewerBitmap, _
					gfrmGraphicsViewer.mTwoDViewerGraphics, _
					gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
					gfrmGraphicsViewer.mDefaultLegendGraphics, _
					gfrmGraphicsViewer.mDefaultLegendBitmap, _
					Nothing, _
					gfrmTheMainForm.StatusBar1, _
					True)
			'   ************************************************************************
			
			Exit Sub
			
		ElseIf IsACDFPicture(glPictureContent) Then 
			
			' Only the CDF item is unchecked here; the histogram item is left as it was.
			mnuShowCDF.Checked = False
			' Restores whatever picture was saved when the CDF was first shown from a
			' non-histogram picture.
			glPictureContent = glTypeOfPictureInHistogram
			
			ControlMenuAndToolBarPropertiesOfMainForm()
			
			gbReDrawTrueThreeD = False
			
			'MASTER CONTROL
			'   ************************************************************************
			MasterGraphControl _
					(TheMap, _
					TheGraph, _
					gfrmGraphicsViewer, _
					gfrmGraphicsViewer.GraphicsPicturebox, _
					gfrmGraphicsViewer.mTwoDViewerBitmap, _
					gfrmGraphicsViewer.mTwoDViewerGraphics, _
					gfrmGraphicsViewer.pbxDefaultViewLegendBox, _
					gfrmGraphicsViewer.mDefaultLegendGraphics, _
					gfrmGraphicsViewer.mDefaultLegendBitmap, _
					Nothing, _
					gfrmTheMainForm.StatusBar1, _
					True)
			'   ************************************************************************
			
			Exit Sub
			
		End If
		
		' Reached only after the first branch or when no branch matches, because the histogram and
		' CDF branches exit early.
		SADAConstantsAreDeclaredHere = Nothing
		
	End Sub
	
''' <summary>
''' Opening this menu runs the daily exposure dose action.
''' </summary>
Public Sub mnuShowDailyExposureDose_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowDailyExposureDose.Popup
		
		mnuShowDailyExposureDose_Click(eventSender, eventArgs)
		
	End Sub
End Class
