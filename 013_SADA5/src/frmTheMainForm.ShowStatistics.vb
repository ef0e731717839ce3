' Main-form routines that open the statistics, information and legend tools and handle import,
' map-creation, color and rose-layer events, all through module-level state such as
' glPictureContent, ChemicalID, gcolResultDocuments and gcolHTMLReports. ShowStatistics picks a
' statistics calculation from the current picture type and chemical, and every branch writes into
' the shared gcolHTMLReports collection. ShowInformation places the info grid between a prepare
' call and an update call on the HTML report form. The color handlers store a chosen color and
' redraw through MasterGraphControl only when the current picture shows that item, and the import
' and creation handlers rebuild the window caption after their dialog returns.
Option Strict Off
Option Explicit On
Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Chooses among three calculations: model statistics over final map values, point statistics
	''' over one contaminant's sampled or smoothed data, or multiple statistics over every
	''' contaminant of the current media. The choice is made first by glPictureContent, then by
	''' glTypeOfPictureInHistogram or ChemicalID. The viewer is shown before any calculation runs.
	''' </summary>
	Public Sub ShowStatistics()
		'---------------------------------------------------------------------------------------
		' Procedure : ShowStatistics
		' DateTime  : 3/12/2010 11:11
		'---------------------------------------------------------------------------------------
		Dim ErrorReport As New clsErrorReport
		Dim nRow As Integer
		' Per-point flag array handed to CalculateStatisticsNew in the branches that build it,
		' filled from index 1 upward.
		Dim bMask() As Boolean
		' Passed as the last argument of CalculateMultipleStatisticsNew and not read again here.
		Dim bTf As Boolean
		
		' The report collection is created on first use, so each calculation below always receives
		' a collection to add its output to.
		If gcolHTMLReports Is Nothing Then
			gcolHTMLReports = New colHTMLReports
		End If
		
		'UPGRADE_WARNING: Couldn't resolve default property of object gfrmGraphicsViewer.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If gfrmGraphicsViewer.Visible = False Then
			gfrmGraphicsViewer.Show()
		End If
		
		
		ErrorReport.ErrorLocation = "\ToolBarNate_ButtonClick"
		
        ' Histogram and CDF pictures are views of another result, so these first two cases look up
        ' the result document by glTypeOfPictureInHistogram and not by glPictureContent.
        Select Case glPictureContent
            Case clsPictureTypes.HistogramOfModelResults, clsPictureTypes.CDFPictureForModeledValues
                ' Block-based statistics: the final map values and include-block flags of the
                ' underlying model result are combined with the active grid definition and the
                ' layers of the current layer design.
                CalculateModelStatisticsNew(gcolResultDocuments(glTypeOfPictureInHistogram).MapResult.FinalMapValues, gclsActiveGridDefinition, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolResultDocuments(glTypeOfPictureInHistogram).MapResult.IncludeBlock, gclsDataQueryTools.ContaminantNames(ChemicalID), gcolHTMLReports)
            Case clsPictureTypes.HistogramPlot, clsPictureTypes.CDFPictureForData
                ' For a data histogram or CDF, the source of the coordinates depends on which
                ' picture produced the values. Smoothed values take their coordinates from
                ' gclsSmoothedDataSet, and all others take them from the primary information set.
                Select Case glTypeOfPictureInHistogram
                    Case clsPictureTypes.SmoothedDataPlot 'smoothed
                        ' From here to the end of ShowStatistics, a runtime error moves on to the
                        ' next statement. An error in the mask or inside CalculateStatisticsNew is
                        ' then reported and ends the routine.
                        On Error Resume Next
                        'UPGRADE_WARNING: Upper bound of array bMask was changed from (,) to (UBound() + 1). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EA93815-B989-4ECE-A80A-C0384FB6C5D2"'
                        ReDim bMask(UBound(gcolResultDocuments(glTypeOfPictureInHistogram).MapResult.PointValues))
                        ' The loop runs from 1 to the upper bound of PointValues. For an upper
                        ' bound of 5, bMask spans 0 to 5, entries 1 to 5 become True and entry 0
                        ' keeps its default False.
                        For nRow = 1 To UBound(gcolResultDocuments(glTypeOfPictureInHistogram).MapResult.PointValues)
                            bMask(nRow) = True
                        Next nRow
                        ' Catches an error from reading PointValues or sizing the mask, such as a
                        ' missing result document, before the calculation runs with a partial
                        ' mask.
                        If Err.Number <> 0 Then
                            MsgBox("Statistics could not be calculated: " & Err.Description)
                            Exit Sub
                        End If
                        'all of the values in the smoothed environment are estimated, as all points are considered
                        CalculateStatisticsNew(gclsSmoothedDataSet.StandardSampledData.Easting, gclsSmoothedDataSet.StandardSampledData.Northing, gclsSmoothedDataSet.StandardSampledData.Depth, gcolResultDocuments(glTypeOfPictureInHistogram).MapResult.PointValues, gclsSmoothedDataSet.StandardSampledData.Include, bMask, gclsDataQueryTools.ContaminantNames(ChemicalID), gcolHTMLReports)
                        If Err.Number <> 0 Then
                            MsgBox("Statistics could not be calculated: " & Err.Description)
                            Exit Sub
                        End If
                    Case Else
                        ' For unsmoothed data the primary set's Detected flags take the place of
                        ' the all-True mask in the same argument position.
                        CalculateStatisticsNew(gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth, gcolResultDocuments(glTypeOfPictureInHistogram).MapResult.PointValues, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Include, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Detected, gclsDataQueryTools.ContaminantNames(ChemicalID), gcolHTMLReports)
                End Select
            Case Else
                ' Any picture whose content contains estimated values for the current media and
                ' new-sample design goes to block statistics, whatever the chemical.
                If ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID) Then
                    CalculateModelStatisticsNew(gcolResultDocuments(glPictureContent).MapResult.FinalMapValues, gclsActiveGridDefinition, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolResultDocuments(glPictureContent).MapResult.IncludeBlock, gclsDataQueryTools.ContaminantNames(ChemicalID), gcolHTMLReports)
                ElseIf ChemicalID <= gclsDataQueryTools.NumberOfContaminants Then
                    Select Case glPictureContent
                        ' Cross-validation values are paired with the primary set's coordinates
                        ' and an all-True mask. No Err check follows in this branch, so a failing
                        ' statement is passed over and the routine returns without a message.
                        Case clsPictureTypes.CrossValidationMap 'Gridded Data is current
                            On Error Resume Next
                            'UPGRADE_WARNING: Upper bound of array bMask was changed from (,) to (UBound() + 1). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EA93815-B989-4ECE-A80A-C0384FB6C5D2"'
                            ReDim bMask(UBound(gcolResultDocuments(glPictureContent).MapResult.PointValues))
                            For nRow = 1 To UBound(gcolResultDocuments(glPictureContent).MapResult.PointValues)
                                bMask(nRow) = True
                            Next nRow
                            'all of the values in the smoothed environment are estimated, as all points are considered
                            CalculateStatisticsNew(gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth, gcolResultDocuments(glPictureContent).MapResult.PointValues, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Include, bMask, gclsDataQueryTools.ContaminantNames(ChemicalID), gcolHTMLReports)
                        ' Same handling as the smoothed histogram case, but the result document is
                        ' indexed by glPictureContent, and no Err check follows.
                        Case clsPictureTypes.SmoothedDataPlot 'smoothed data is current
                            On Error Resume Next
                            'UPGRADE_WARNING: Upper bound of array bMask was changed from (,) to (UBound() + 1). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EA93815-B989-4ECE-A80A-C0384FB6C5D2"'
                            ReDim bMask(UBound(gcolResultDocuments(glPictureContent).MapResult.PointValues))
                            For nRow = 1 To UBound(gcolResultDocuments(glPictureContent).MapResult.PointValues)
                                bMask(nRow) = True
                            Next nRow
                            'all of the values in the smoothed environment are estimated, as all points are considered
                            CalculateStatisticsNew(gclsSmoothedDataSet.StandardSampledData.Easting, gclsSmoothedDataSet.StandardSampledData.Northing, gclsSmoothedDataSet.StandardSampledData.Depth, gcolResultDocuments(glPictureContent).MapResult.PointValues, gclsSmoothedDataSet.StandardSampledData.Include, bMask, gclsDataQueryTools.ContaminantNames(ChemicalID), gcolHTMLReports)
                        Case Else
                            ' Any other single-contaminant picture uses the primary set's Detected
                            ' flags as the mask.
                            CalculateStatisticsNew(gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth, gcolResultDocuments(glPictureContent).MapResult.PointValues, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Include, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Detected, gclsDataQueryTools.ContaminantNames(ChemicalID), gcolHTMLReports)
                    End Select
                Else
                    ' Passes the whole query-tools object plus the per-contaminant include and
                    ' log-transform arrays, so the summary covers each contaminant of the current
                    ' media in one call rather than only ChemicalID.
                    CalculateMultipleStatisticsNew(gclsDataQueryTools, gcolInformationSets.PrimaryInformationSet().StandardSampledData.NumberOfData, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Include, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.ContaminantNames, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth, gcolInformationSets.PrimaryInformationSet().StandardSampledData.SampledValue, gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.LogTransformed, gcolHTMLReports, bTf)
                End If
        End Select
		
	End Sub
	
	Public Sub mnuLegendManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLegendManager.Click
        ShowLegendManager()
    End Sub
    ''' <summary>
    ''' Opens a new legend-manager form for the current legend key, picture content and chemical,
    ''' passing the main form so the legend form can work against it. The local reference is dropped
    ''' as soon as ShowTheForm returns.
    ''' </summary>
    Public Sub ShowLegendManager()
        Dim TheForm As New frmLegendManager()
        Call TheForm.ShowTheForm(gcolLegends, gsLegendKey, glPictureContent, ChemicalID, gfrmTheMainForm)
        'UPGRADE_NOTE: Object TheForm may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        TheForm = Nothing
    End Sub
    ''' <summary>
    ''' Shows the info grid. With no chemical selected (ChemicalID 0), only a new-sample map has
    ''' something to show; any other picture gets a message and the routine returns.
    ''' </summary>
    Public Sub ShowInformation()
		Dim InfoGrid As frmInfoGrid
		Dim ErrorReport As New clsErrorReport
		' A ChemicalID of 0 means no contaminant is selected.
		If ChemicalID = 0 Then
            If glPictureContent = clsPictureTypes.NewSampleMap Then
                InfoGrid = New frmInfoGrid
                InfoGrid.ShowInformation()
            Else
                MsgBox("No information to show.")
                Exit Sub
            End If
		Else 'contaminant specified
			'UPGRADE_WARNING: Couldn't resolve default property of object gfrmGraphicsViewer.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If gfrmGraphicsViewer.Visible = False Then 
				gfrmGraphicsViewer.Show()
			End If
			ErrorReport = New clsErrorReport
			
			ErrorReport.ErrorLocation = "\ToolBarNate_ButtonClick"

            InfoGrid = New frmInfoGrid
            ' The prepare and update calls bracket the grid, so the report form hands the loaded
            ' report to outside control before the grid runs and refreshes from gcolHTMLReports
            ' after it returns. Reordering them or dropping one would leave the displayed report
            ' out of step with the collection.
            Call gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
            InfoGrid.ShowInformation()
            Call gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
            'UPGRADE_NOTE: Object InfoGrid may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            InfoGrid = Nothing

        End If
	End Sub
	
	Private Sub cmbInterviewComboBox_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbInterviewComboBox.SelectedIndexChanged
		' Forwards the selection change to the steps window, which owns the reaction to a new
		' interview choice.
		gfrmStepsWindow.InterviewListHasChangedEvent()
	End Sub
	
	Private Sub mnuImportSampleData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImportSampleData.Click
		Dim nucolDataIDs() As Integer
		Dim nuszSheetName As String
		Dim nusMessage As String
		Dim nubDataAlreadyLoaded As Boolean
		
		' Starting values for the arguments of ImportDataDialog: not loaded, empty message, no
		' data IDs, and the sheet name "0" produced by CStr(0).
		nubDataAlreadyLoaded = False
		
		nusMessage = ""
		nuszSheetName = CStr(0)
		nucolDataIDs = Nothing
		
		' The empty string is the final argument to the dialog.
		Call ImportDataDialog(nubDataAlreadyLoaded, nusMessage, nucolDataIDs, nuszSheetName, "")
		
		' The caption is rebuilt after the dialog returns so it shows the current value of
		' TheSADAFileName.
		gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"
	End Sub
	
	Private Sub mnuImportGriddedData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImportGriddedData.Click
		Dim ErrorReport As New clsErrorReport
		
		ErrorReport.ErrorLocation = "mnuImportGriddedData_Click"
		
        ' Gridded-data import and elevation import share ImportExternalModelDialogue and differ
        ' only in the two numeric arguments 10/12 here and 11/13 below. Problems are recorded in
        ' ErrorReport rather than raised.
        Call ImportExternalModelDialogue(gclsStoredModelResults, glVerticalChoice, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools, gclsAnalysisTypes, gcolLegends, gsLegendKey, 10, 12, "", ErrorReport, "", False, 0)
		
		' A message is shown only when ErrorID differs from NoErrors, and only after
		' ShowErrorMessagingInThisSubroutine is switched on for this report.
		If ErrorReport.ErrorID <> ErrorReport.ErrorConstants.NoErrors Then
			ErrorReport.ShowErrorMessagingInThisSubroutine = True
			ErrorReport.DisplayErrorMessage()
		End If
		gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"
	End Sub
	
	Private Sub mnuElevationData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuElevationData.Click
		Dim ErrorReport As New clsErrorReport
		
		ErrorReport.ErrorLocation = "mnuElevationData_Click"
		
        ' Same dialogue as the gridded import, with the numeric pair 11 and 13.
        Call ImportExternalModelDialogue(gclsStoredModelResults, glVerticalChoice, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools, gclsAnalysisTypes, gcolLegends, gsLegendKey, 11, 13, "", ErrorReport, "", False, 0)
		
		' Same error handling as the gridded import: the message appears only when ErrorID differs
		' from NoErrors.
		If ErrorReport.ErrorID <> ErrorReport.ErrorConstants.NoErrors Then
			ErrorReport.ShowErrorMessagingInThisSubroutine = True
			ErrorReport.DisplayErrorMessage()
		End If
		gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"
	End Sub
	
	Public Sub mnuCreateGeobayesianData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateGeobayesianData.Click
		Dim ProperlyCreated As Boolean

        ' The four creation handlers call CreateUserDefinedModelDialogue with identical arguments
        ' except the second, which is 3 here, 2, 9 and 1 in the handlers below.
        Call CreateUserDefinedModelDialogue(gfrmTheMainForm, 3, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.NumberOfMediaContaminants, gclsDataQueryTools.MediaTypeContaminantArray, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools, gclsDataQueryTools.MediaType, gclsAnalysisTypes, gcolLegends, gsLegendKey, ProperlyCreated)
        gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"
    End Sub
	
	Private Sub mnuCreateProbabilityMap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateProbabilityMap.Click
		Dim ProperlyCreated As Boolean

        ' The second argument 2 selects the model type created here. The caption is rebuilt
        ' afterwards.
        Call CreateUserDefinedModelDialogue(gfrmTheMainForm, 2, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.NumberOfMediaContaminants, gclsDataQueryTools.MediaTypeContaminantArray, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools, gclsDataQueryTools.MediaType, gclsAnalysisTypes, gcolLegends, gsLegendKey, ProperlyCreated)
		gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"
	End Sub
	
	Private Sub mnuCreateHabitatQualityMap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateHabitatQualityMap.Click
		Dim ProperlyCreated As Boolean

        ' The second argument 9 selects the model type created here. The caption is rebuilt
        ' afterwards.
        Call CreateUserDefinedModelDialogue(gfrmTheMainForm, 9, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.NumberOfMediaContaminants, gclsDataQueryTools.MediaTypeContaminantArray, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools, gclsDataQueryTools.MediaType, gclsAnalysisTypes, gcolLegends, gsLegendKey, ProperlyCreated)
		gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"
	End Sub
	
	Private Sub mnuCreateGeneralGridMap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCreateGeneralGridMap.Click
		Dim ProperlyCreated As Boolean
        
        ' The second argument 1 selects the model type created here. The caption is rebuilt
        ' afterwards.
        Call CreateUserDefinedModelDialogue(gfrmTheMainForm, 1, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.NumberOfMediaContaminants, gclsDataQueryTools.MediaTypeContaminantArray, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools, gclsDataQueryTools.MediaType, gclsAnalysisTypes, gcolLegends, gsLegendKey, ProperlyCreated)
        gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"
    End Sub
	
    Private Sub mnuResetControls_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuResetControls.Click
        ' Delegates to ResetControls.
        Call ResetControls()
    End Sub

    Private Sub mnuPolygonColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPolygonColor.Click
        Dim ColorWasChosen As Boolean
        ' The palette opens on the current preference, and the preference changes only when
        ' ColorWasChosen comes back True, so cancelling leaves it as it was.
        Dim SelectedColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.PolygonColor.ColorValue
        Call ShowSystemColorPalette(SelectedColor, ColorWasChosen)
        If ColorWasChosen Then
            gclsColorPreferencesForVariousItems.PolygonColor.ColorValue = SelectedColor
            ' The three-dimensional redraw flag is set before MasterGraphControl runs. The polygon
            ' color triggers a redraw whatever the picture is.
            gbReDrawTrueThreeD = True
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If
    End Sub

    Private Sub mnuNewSampleColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNewSampleColor.Click
        Dim ColorWasChosen As Boolean
        Dim SelectedColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.NewSampleColor.ColorValue
        Call ShowSystemColorPalette(SelectedColor, ColorWasChosen)
        If ColorWasChosen Then
            gclsColorPreferencesForVariousItems.NewSampleColor.ColorValue = SelectedColor
            ' A new-sample color change redraws only when the new-sample map is the current
            ' picture. Otherwise the stored color takes effect at the next draw.
            If glPictureContent = clsPictureTypes.NewSampleMap Then
                gbReDrawTrueThreeD = True
                Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            End If
        End If
    End Sub

    Private Sub mnuScreeningBoxColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuScreeningBoxColor.Click
        Dim ColorWasChosen As Boolean
        Dim SelectedColor As System.Drawing.Color = gclsColorPreferencesForVariousItems.ScreeningBoxes.ColorValue
        Call ShowSystemColorPalette(SelectedColor, ColorWasChosen)
        If ColorWasChosen Then
            gclsColorPreferencesForVariousItems.ScreeningBoxes.ColorValue = SelectedColor
            ' Screening-box colors are redrawn only for the two screening pictures, by analysis or
            ' by concentration.
            If glPictureContent = clsPictureTypes.ScreenByAnalysis Or glPictureContent = clsPictureTypes.ScreenByConcentration Then
                gbReDrawTrueThreeD = True
                Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            End If
        End If
    End Sub

    Private Sub cmbRoseLayers_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRoseLayers.SelectedIndexChanged
        Dim ErrorReport As New clsErrorReport
        Dim CurLayer As Integer
        ' Skipped during a controlled interface load, so filling the combo box from code does not
        ' redraw the rose diagram.
        If Not gclsEventSupression.ControlledLoadOfSADAInterface Then
            ' The combo index is zero-based and layers are one-based: the first entry (index 0)
            ' draws layer 1. With no selection, SelectedIndex is -1 and CurLayer becomes 0.
            CurLayer = gfrmTheMainForm.cmbRoseLayers.SelectedIndex + 1
            ' Redraws the rose diagram for the chosen layer from gdRoseValues, using the current
            ' contaminant's name and CAS number, the legend key for the current picture and
            ' chemical, and the current rose parameter set.
            Call DrawARoseDiagram(TheGraph, gcolTitleFormats, gcolAxisFormats, gdRoseValues, gclsDataQueryTools.ContaminantNames(ChemicalID), gclsDataQueryTools.CASNumbers(ChemicalID), gclsDataQueryTools.MediaData, gcolLayerDesigns.CurrentLayerDesign.Layers, ErrorReport, gclsPictureProperties, gcolLegends, gsLegendKey(glPictureContent, ChemicalID), gclsAnalysisTypes, CurLayer, False, gcolRoseParameters.CurrentRoseParameterSet)
        End If
    End Sub

	Private Sub cmbRoseLayers_SelectedValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRoseLayers.SelectedValueChanged

	End Sub
End Class
