' Dispatches toolbar clicks on the main form by the button's Tag string and either toggles canvas
' interaction modes held in shared global objects or hands off to copy/paste, export, save, print,
' screening and report routines. Copy and paste share the polygon copy: copy fills
' gclsCopyOfPolygonStructure and paste reads it. After a branch finishes, the handler re-syncs
' menu and toolbar state, sets the status bar to "Ready." and resets the cursor; the
' open-workspace branch exits early and skips that step. ShowDataScreenTable, reached from the
' screen button, makes the graphics viewer visible and then sends the screening request on
' according to the selected analysis type.
Imports System.Web.UI
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form
#Region "Private Globals"
#End Region
#Region "Menu Designer Variables"
	#End Region
#Region "Tool Bar Designer Variables"
#End Region
#Region "Private Properties"
#End Region
    Private Sub ToolBar3_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarNate.ButtonClick
        Dim frmCostLines As frmCostLineQuery
        Dim dCostArray() As Double
		Dim bContinue As Boolean
		Dim sExportFileName As String
		Dim sExportFilePath As String
		Dim NewPolygon As clsPolygonStructure

		Dim ErrGo As clsErrorReport

        ' A new constants object is built on every click, and its toolbar constants supply the Tag
        ' strings that the Select Case below compares against.
        Dim clsConstants As clsSADAConstants = New clsSADAConstants
        Dim clsToolbar As clsMainToolBarConstants

        clsToolbar = clsConstants.MainToolBarConstants

		' The Tag is converted to a string before matching. A Tag that matches no case runs no
		' branch, but the common refresh at the end still runs.
		Select Case CStr(e.Button.Tag)

            Case clsToolbar.CopyPolygon

                ' Copying needs both polygon editing and an active polygon. Clone writes into the
                ' shared copy that the paste branch reads later, so pasting does nothing until a
                ' copy has been made.
                If gclsCanvasEvents.IAmEditingAPolygon Then
                    If Not (gclsActivePolygonStructure Is Nothing) Then
                        gclsActivePolygonStructure.Clone(gclsCopyOfPolygonStructure)
                    End If

                End If

                ControlMenuAndToolBarPropertiesOfMainForm()

            Case clsToolbar.PastePolygon

                ' Pasting needs polygon editing to be on, a stored copy, and a polygon level on
                ' the current layer. The clone goes into the local NewPolygon, which is added to
                ' that level's collection before the whole graph is redrawn.
                If gclsCanvasEvents.PolygonEditingIsOn Then
                    If Not (gclsCopyOfPolygonStructure Is Nothing) Then
                        If Not (gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing) Then
                            gclsCopyOfPolygonStructure.Clone(NewPolygon)
                            gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(NewPolygon)
                            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics,
                                                      gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
                        End If
                    End If

                End If

            Case clsToolbar.ShowVerticalProfile

                ' Each click flips vertical-profile selection, so a second click cancels it.
                gclsCanvasEvents.VerticalProfileSelectionIsOngoing = Not gclsCanvasEvents.VerticalProfileSelectionIsOngoing

            Case clsToolbar.SaveImageToFile

                Call SaveTheImageToFile()

            Case clsToolbar.LinePointerTool

                ' Toggles line drawing. Turning it on shows the reader form topmost. Turning it
                ' off clears the point grid before hiding the form, so the next session starts
                ' with an empty grid.
                gclsCanvasEvents.DrawingCostReaderLines = Not (gclsCanvasEvents.DrawingCostReaderLines)
                If gclsCanvasEvents.DrawingCostReaderLines Then
                    gfrmLineReader.TopMost = True
                    gfrmLineReader.Show()
                Else
                    gfrmLineReader.grdPointInformation.Clear()
                    gfrmLineReader.Hide()
                End If

            Case clsToolbar.LineReaderTool

                ' A new query form is created on every click. It is shown only for the
                ' remedial-cost, contour-on-cost, cumulative-distribution and probability-density
                ' pictures; for any other content it is released without being shown.
                frmCostLines = New frmCostLineQuery

                If (glPictureContent = ePictureContent.PCRemedialCosts) Or (glPictureContent = ePictureContent.PCContourOnCost) Then
                    With gclsRemedialDesign.CostingInformation
                        .ReturnTotalCostAsAnArray(dCostArray)
                    End With
                    frmCostLines.ShowTheForm(TheGraph, gclsPictureProperties.CurrentXAxisNumberFormat, _
                                                    gclsPictureProperties.CurrentYAxisNumberFormat)
                End If

                If (glPictureContent = ePictureContent.PCCostCumulativeDistribution) Or (glPictureContent = ePictureContent.pcCostProbabilityDensity) Then
                    frmCostLines.ShowTheForm(TheGraph, gclsPictureProperties.CurrentXAxisNumberFormat, _
                                            gclsPictureProperties.CurrentYAxisNumberFormat)
                End If

                frmCostLines = Nothing

            Case clsToolbar.MeasuringTool

                ' If a measurement is in progress, both flags are cleared, which ends measuring.
                ' Otherwise only MeasuringDistance flips. For example, measuring on with nothing
                ' in progress turns measuring off, and measuring off turns it on.
                If gclsCanvasEvents.MeasuringDistance And gclsCanvasEvents.ActualMeasuringInProgress Then
                    gclsCanvasEvents.ActualMeasuringInProgress = False
                    gclsCanvasEvents.MeasuringDistance = False
                Else
                    gclsCanvasEvents. _
                    MeasuringDistance = Not (gclsCanvasEvents.MeasuringDistance)
                End If

                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

            Case clsToolbar.ZoomOutTool

                ' Flips the zoom-out mode. The form's menu and toolbar state is refreshed right
                ' after, so the button reflects the new mode.
                If gclsCanvasEvents.ZoomingOut Then
                    gclsCanvasEvents.ZoomingOut = False
                Else
                    gclsCanvasEvents.ZoomingOut = True
                End If

                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

            Case clsToolbar.ZoomInTool

                ' Flips the zoom-in mode in the same way as zoom-out.
                If gclsCanvasEvents.ZoomingIn Then
                    gclsCanvasEvents.ZoomingIn = False
                Else
                    gclsCanvasEvents.ZoomingIn = True
                End If

                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

            Case clsToolbar.ShiftPictureTool

                ' Leaving shift mode restores the arrow cursor. Entering it sets the hand cursor
                ' and stores a new Bitmap built from the picture box's current image in the
                ' viewer's shifting field.
                If gclsCanvasEvents.ShiftingPicture Then
                    gclsCanvasEvents.ShiftingPicture = False
                    gfrmGraphicsViewer.GraphicsPicturebox.Cursor() = System.windows.forms.Cursors.Arrow
                Else
                    gclsCanvasEvents.ShiftingPicture = True
                    gfrmGraphicsViewer.GraphicsPicturebox.Cursor() = System.windows.forms.Cursors.Hand
                    gfrmGraphicsViewer.mSimpleTwoDViewerBitmapForShifting = New Bitmap(gfrmGraphicsViewer.GraphicsPicturebox.Image)
                End If

                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

            Case clsToolbar.RestoreTool
                ' Restore clears the zoom flag, plus the GIS zoom flag when GIS is showing, and
                ' clears gbReDrawTrueThreeD. It then redraws everything through MasterGraphControl
                ' with the same arguments the paste branch uses.
                gclsPictureProperties.ThePictureIsZoomed = False

                If gclsPictureProperties.ShowingGIS Then
                    gfrmGraphicsViewer.GISViewWasZoomed = False
                End If

                gbReDrawTrueThreeD = False

                MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics,
                                                gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

            Case clsToolbar.SaveToFileTool

                ' The viewer is shown before export. SelectAnOutputFileNameSplit returns the file
                ' name, the path and bContinue through its arguments, and the export is set up
                ' only when bContinue comes back True.
                If Not (gfrmGraphicsViewer.Visible) Then
                    gfrmGraphicsViewer.Show()
                End If

                ErrGo = New clsErrorReport
                ErrGo.ErrorLocation = "\ToolBarNate_ButtonClick"

                Call SelectAnOutputFileNameSplit(sExportFileName, sExportFilePath, bContinue, mclsSADAConstants)

                If bContinue = True Then
                    Call gfrmStepsWindow.SetupExport(sExportFileName, sExportFilePath)
                End If

            Case clsToolbar.ScreenTool
                Call ShowDataScreenTable()

            Case clsToolbar.OpenTool
                ' Opening is delegated to the menu handler with a fresh EventArgs. Exit Sub skips
                ' the common tail, so the status bar text and cursor stay as the open handler
                ' leaves them.
                OpenWorkspaceMenu_Click(OpenWorkspaceMenu, New System.EventArgs)

                Exit Sub

            Case clsToolbar.RiskTool

                Call ShowARiskTable()

            Case clsToolbar.SaveTool

                If Not (gfrmGraphicsViewer.Visible) Then
                    gfrmGraphicsViewer.Show()
                End If

                ErrGo = New clsErrorReport
                ErrGo.ErrorLocation = "\ToolBarNate_ButtonClick"

                ' Saving is delegated to the workspace menu handler once the viewer is visible.
                SaveWorkspace_Click(SaveWorkspace, New System.EventArgs)

            Case clsToolbar.PrintTool

                ' Printing and copying both work on the viewer's results, so the viewer is shown
                ' first if it is hidden.
                If Not (gfrmGraphicsViewer.Visible) Then
                    gfrmGraphicsViewer.Show()
                End If

                Call PrintGraphicsViewerResults()

            Case clsToolbar.CopyTool

                If Not (gfrmGraphicsViewer.Visible) Then
                    gfrmGraphicsViewer.Show()
                End If

                Call CopyResultsToClipboard()

            Case clsToolbar.InformationTool
                Call ShowInformation()
            Case clsToolbar.StatisticsTool
                Call ShowStatistics()
        End Select

        ' The common tail below runs after every branch except open, so the button states match
        ' whichever mode flags were just changed.
        clsToolbar = Nothing

        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

        ' The status bar is reset and refreshed at once, so "Ready." appears before any later
        ' repaint.
        gfrmTheMainForm.StatusBar1.Panels(0).Text = "Ready."
        gfrmTheMainForm.StatusBar1.Refresh()

        ' The cursor is reset in case a branch left it busy.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Public Sub ShowDataScreenTable()

        Dim ErrGo As clsErrorReport = New clsErrorReport
        Dim bUsingMaxValue As Boolean
			' The viewer is made visible before any screening path runs, whichever analysis type
			' is selected.
			If Not (gfrmGraphicsViewer.Visible) Then
				gfrmGraphicsViewer.Show()
			End If
			ErrGo = New clsErrorReport
			ErrGo.ErrorLocation = "\ToolBarNate_ButtonClick"

			' For human-health analysis, the HTML report is prepared for outside changes before
			' the risk module runs and is updated after it returns. This order lets the module
			' change the report collection between the two calls.
			If (gclsAnalysisTypes.SelectedAnalysis = eAnalysisType.HumanHealth) Then
				
				gfrmHTMLReport.PrepareCurrentlyLoadedReportForOutsideControl(gcolHTMLReports)
				
				mhHumanHealthTable = New FSERAv5.HumanHealthTableClass

                ' The map result is looked up by the string form of glPictureContent; for example,
                ' content value 5 reads gcolResultDocuments("5"). bUsingMaxValue is filled by the
                ' module through its last argument.
                AccessToNewHumanHealthRiskModuleScreen(gclsDataQueryTools, mhHumanHealthTable, ContainsEstimatedValues(glPictureContent, gclsDataQueryTools.MediaData.MediaId, gclsNewSampleDesignParameters.NewSampleDesignID), _
                                                       ChemicalID, _
                                                       gclsDataQueryTools.NumberOfMediaContaminants, _
                                                       gclsDataQueryTools.MediaTypeContaminantArray, _
                                                       glAnalysisIndexes, _
                                                       gbContaminantIsRegisteredForCurrentAnalysis, _
                                                       gclsDataQueryTools.ContaminantIsIncluded, _
                                                       gclsDataQueryTools.LogTransformed, _
                                                       gcolInformationSets.PrimaryInformationSet.StandardSampledData.Detected, _
                                                       gcolInformationSets.PrimaryInformationSet.StandardSampledData.NumberOfData, _
                                                       gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, _
                                                       gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, _
                                                       gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, _
                                                       gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, _
                                                       gcolInformationSets.PrimaryInformationSet.StandardSampledData.SampledValue, _
                                                       gbThreeDimensional, gclsAnalysisTypes.ScreeningStatistic(gclsAnalysisTypes.SelectedAnalysis), _
                                                       gcolResultDocuments(CStr(glPictureContent)).MapResult.FinalMapValues, _
                                                       gcolResultDocuments(CStr(glPictureContent)).MapResult.IncludeBlock, _
                                                       gclsRiskParameters.TargetRisk, _
                                                       gclsRiskParameters.TargetIndex, gcolHTMLReports, _
                                                       gclsDataQueryTools.ContaminantNames, _
                                                       bUsingMaxValue)
				
				gfrmHTMLReport.UpdateTheReportAfterAnExternalSourceHasModified(gcolHTMLReports)
				' When the module did not use the maximum value, the routine stops here. Otherwise
				' it goes on to the benchmark and custom checks below.
				If Not bUsingMaxValue Then
					Exit Sub
				End If
				
			End If
			' The benchmark and custom checks are separate Ifs, so both handlers run if the
			' selected analysis meets both conditions.
			If gclsAnalysisTypes.SelectedAnalysis = eAnalysisType.Benchmark Then
				mnuBenchmarkScreen_Click(mnuBenchmarkScreen, New System.EventArgs)
			End If
			If gclsAnalysisTypes.CurrentAnalysisIsCustom() = True Then
                mnuScreenAgainstCustomValues_Click(mnuScreenAgainstCustomValues, New System.EventArgs)
            End If

	End Sub 
End Class
