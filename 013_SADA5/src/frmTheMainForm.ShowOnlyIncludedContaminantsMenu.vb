' Menu handlers on the main form that change display settings, warning switches and colours, run
' the MARSSIM quick checks, report polygon areas, filter the contaminant list, delete data sets
' and export map points to a shape file. Most handlers follow one pattern: copy a value from a
' shared global object into a local, pass it to a dialog or picker, store the result back, and
' redraw through MasterGraphControl only when the change was accepted and the current picture uses
' it. The handlers share global state such as gclsPictureProperties, gclsDataQueryTools,
' glPictureContent and gfrmGraphicsViewer.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmTheMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user change the radius of the data plot circles by handing a local copy of the
    ''' current radius to frmDataPlotRadius.
    ''' </summary>
    Private Sub mnuSetDataPlotCircleRadius_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetDataPlotCircleRadius.Click
        Dim bNewRadiusAccepted As Boolean
        Dim dTemporaryRadius As Double
        With gclsPictureProperties
            dTemporaryRadius = .DataPlotCircleRadius
            With New frmDataPlotRadius
                Call .ShowTheForm(dTemporaryRadius, bNewRadiusAccepted, gfrmTheMainForm)
            End With
            ' The radius is stored back whether or not the dialog was accepted; only the redraw
            ' below depends on bNewRadiusAccepted.
            .DataPlotCircleRadius = dTemporaryRadius
        End With
        If bNewRadiusAccepted = True Then
            ' Redraws only when the current picture holds data values for the current new sample
            ' design and the primary information set's chemical, because other pictures show no
            ' data circles.
            If ContainsDataValues(glPictureContent, gbSADAFileHasHardData, gclsNewSampleDesignParameters.NewSampleDesignID, gcolInformationSets.PrimaryInformationSet().ChemicalID) = True Then
                ' The Nothing and False arguments are the same in every MasterGraphControl call in
                ' this file, so the redraws differ only in what triggers them.
                Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same copy, show and store-back sequence as the data plot radius, applied to the helper data
    ''' analysis circle radius.
    ''' </summary>
    Private Sub mnuSetHelperDataAnalysisRadius_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetHelperDataAnalysisRadius.Click

        Dim bNewRadiusAccepted As Boolean
        Dim dTemporaryRadius As Double

        With gclsPictureProperties
            dTemporaryRadius = .HelperDataAnalysisCircleRadius
            With New frmDataPlotRadius
                Call .ShowTheForm(dTemporaryRadius, bNewRadiusAccepted, gfrmTheMainForm)
            End With
            .HelperDataAnalysisCircleRadius = dTemporaryRadius
        End With

        If bNewRadiusAccepted = True Then
            ' Only the analyte and co-analyte plot is redrawn, since this radius matters only for
            ' that picture type.
            If glPictureContent = clsPictureTypes.AnalyteAndCoAnalytePlot Then
                Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same sequence again, this time for the semivariogram circle radius.
    ''' </summary>
    Private Sub mnuSetSemivariogramCircleRadius_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetSemivariogramCircleRadius.Click
        Dim bNewRadiusAccepted As Boolean
        Dim dTemporaryRadius As Double

        With gclsPictureProperties
            dTemporaryRadius = .SemivariogramCircleRadius
            With New frmDataPlotRadius
                Call .ShowTheForm(dTemporaryRadius, bNewRadiusAccepted, gfrmTheMainForm)
            End With
            .SemivariogramCircleRadius = dTemporaryRadius
        End With

        If bNewRadiusAccepted Then
            ' A redraw happens only while the ordinary correlation plot is showing; otherwise the
            ' new radius is kept for the next time that plot is drawn.
            If glPictureContent = clsPictureTypes.OrdinaryCorrelationPlot Then
                Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
            End If
        End If
    End Sub

    Private Sub mnuMARSSIMQuick_Number_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARSSIMQuick_Number.Click
        ' A new clsErrorReport is created on each click, so entries from an earlier run are not
        ' carried into this one.
        Dim Buffer As New clsErrorReport
        ' Works on the current HTML report and the layers of the current layer design, and shares
        ' gclsMARSSIMQuickCheckData with the other two MARSSIM handlers.
        Call MARSSIMSampleDesignQuickCheck(gclsDataQueryTools.SADAFile, gcolHTMLReports.CurrentHTMLReport(), Buffer, gclsSiteBoundaries, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsMARSSIMQuickCheckData)

    End Sub

    Private Sub mnuMARSSIMQuick_DesignAndTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARSSIMQuick_DesignAndTest.Click
        Dim Buffer As New clsErrorReport
        ' Unlike the number check, this receives the whole query tools object, the full report
        ' collection, the constants and the main form.
        Call MARSSIMQuickCheck_DesignAndTest(gclsDataQueryTools, gcolHTMLReports, Buffer, gclsSiteBoundaries, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsMARSSIMQuickCheckData, mclsSADAConstants, gfrmTheMainForm)

    End Sub

    Private Sub mnuMARSSIMQuick_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARSSIMQuick_Test.Click
        Dim Buffer As New clsErrorReport

        Call MARSSIMQuickTest(gclsDataQueryTools, gcolHTMLReports, Buffer, gclsSiteBoundaries, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsMARSSIMQuickCheckData, mclsSADAConstants, gfrmTheMainForm)

    End Sub

    Private Sub mnuAreaOfPolygon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAreaOfPolygon.Click
        Dim tmpLayer As clsLayer
        Dim bPolygonsExist As Boolean

        With New frmAreaOfPolygonReport
            bPolygonsExist = False

            ' Scans every layer without stopping early; a single layer with a non-Nothing
            ' PolygonLevel is enough to allow the report.
            For Each tmpLayer In gcolLayerDesigns.CurrentLayerDesign.Layers
                If Not tmpLayer.PolygonLevel Is Nothing Then
                    bPolygonsExist = True
                End If
            Next tmpLayer

            ' When no layer has polygons, the handler shows a message and exits, and the report
            ' form is created but never shown.
            If bPolygonsExist = False Then
                MsgBox("No polygons exist on any layers.")
                Exit Sub
            End If

            ' The report gets the current layers and the area accuracy setting stored in
            ' gclsPictureProperties.
            Call .ShowTheform(gcolLayerDesigns.CurrentLayerDesign.Layers, gclsPictureProperties.PolygonAreaAccuracy)
        End With
    End Sub

    Private Sub mnuShowSingleProfileTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowSingleProfileTool.Click
        ' Each click flips the ongoing-selection flag, so the same menu item both starts and stops
        ' the tool, and the menu and toolbar state is then recomputed.
        gclsCanvasEvents.VerticalProfileSelectionIsOngoing = Not gclsCanvasEvents.VerticalProfileSelectionIsOngoing
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
    End Sub

    Private Sub mnuTurnLayerWarningsOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTurnLayerWarningsOff.Click
        If MsgBox("WARNING: You are about to turn off any warnings SADA may give you about data being above or below your layering designs for every type of data you have. This not recommended. Do you wish to turn all layer warnings off?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Runs only on Yes; answering No leaves every layer warning as it was.
            gclsDataQueryTools.ResetAllLayerWarnings(False)
        End If
    End Sub

    Private Sub mnuTurnLayerWarningsOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTurnLayerWarningsOn.Click
        If MsgBox("You are about to turn back on all warnings SADA may give you about data being above or below your layering designs for every type of data you have. It is recommended to keep these warnings on. Do you wish to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            gclsDataQueryTools.ResetAllLayerWarnings(True)
        End If
    End Sub

    Private Sub mnuTurnBoundaryWarningsOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTurnBoundaryWarningsOff.Click
        If MsgBox("WARNING: You are about to turn off any warnings SADA may give you about data being located completely outside a site boundary for every type of data you have. This not recommended. Do you wish to turn all such warnings off?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The boundary warnings use ResetAllExtentWarnings, which is separate from the layer
            ' warnings above.
            gclsDataQueryTools.ResetAllExtentWarnings(False)
        End If
    End Sub

    Private Sub mnuTurnBoundaryWarningsOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTurnBoundaryWarningsOn.Click
        If MsgBox("You are about to turn back on all warnings SADA may give you about data being well outside the extent of your site boundaries. It is recommended to keep these warnings on. Do you wish to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            gclsDataQueryTools.ResetAllExtentWarnings(True)
        End If
    End Sub

    Private Sub mnuShowOnlyIncludedContaminants_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowOnlyIncludedContaminants.Click
        Dim lArrayIndexWhereContaminantIsToBeSwitchedWithAdjacentContaminantName As Integer
        Dim clsLocalSADAConstants As clsSADAConstants

        ' While a controlled load of the interface is running, the click does nothing at all, not
        ' even toggling the check mark.
        If gclsEventSupression.ControlledLoadOfSADAInterface = False Then
            clsLocalSADAConstants = New clsSADAConstants

            ' The check mark flips before the file test, so it toggles even when no file is open;
            ' the data flag follows it only on the path below.
            mnuShowOnlyIncludedContaminants.Checked = Not mnuShowOnlyIncludedContaminants.Checked

            ' An empty TheSADAFileName means no file is loaded. The contaminant list is also left
            ' alone while the steps window is filling itself in.
            If TheSADAFileName <> "" And gfrmStepsWindow.mbFillingInTheForm = False Then

                ' The query tools flag always ends up equal to the new check state.
                If mnuShowOnlyIncludedContaminants.Checked = True Then
                    gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis = True
                Else
                    gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis = False
                End If
                ' Rebuilds the included, may-be-included and deleted contaminant arrays from that
                ' flag and the selected analysis. The switch index it returns is not used later in
                ' this handler.
                SetContaminantIsIncludedArray(gclsDataQueryTools.SADAFile, gclsDataQueryTools.IncludeContaminantIfRegisteredForCurrentAnalysis, gclsAnalysisTypes.SelectedAnalysis, gbContaminantIsRegisteredForCurrentAnalysis, gclsDataQueryTools.ContaminantMayBeIncluded, gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.ContaminantIsDeleted, lArrayIndexWhereContaminantIsToBeSwitchedWithAdjacentContaminantName)
                ' Refills the analyte combo box from the rebuilt ContaminantIsIncluded array and
                ' the alphabetized name indexers.
                FillInTheAnalyteCombobox(gclsDataQueryTools.SADAFile, gclsDataQueryTools.NumberOfMediaContaminants(gclsDataQueryTools.MediaData.MediaId), gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.MediaData, gclsDataQueryTools.ContaminantNames, glTableIndexersCorrespondingToAlphabetizedNames, gfrmTheMainForm.AnalyteComboBox, True, True, gclsAnalysisTypes, gclsSelectionState)

                ' With more than one item, index 1 is selected, so three items select the second
                ' one; with a single item, index 0 is selected.
                If gfrmTheMainForm.AnalyteComboBox.Items.Count > 1 Then
                    gfrmTheMainForm.AnalyteComboBox.SelectedIndex = 1
                Else
                    gfrmTheMainForm.AnalyteComboBox.SelectedIndex = 0
                End If
                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
                ' After the list changes, the main form's menus are updated and step 1 of the
                ' steps window is triggered again.
                gfrmStepsWindow.AStepHasBeenClicked(1)
            End If
        End If

    End Sub

    Private Sub mnuRemedialColor_BlockMightNotBeClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemedialColor_BlockMightNotBeClean.Click
        Dim bDataHasBeenChanged As Boolean
        Dim outColor As System.Drawing.Color

        outColor = gclsColorPreferencesForVariousItems.BlockMightFail.ColorValue
        ' The picker starts from the current "block might fail" colour and sets
        ' bDataHasBeenChanged when a new colour is chosen.
        Call ShowSystemColorPalette(outColor, bDataHasBeenChanged)

        If bDataHasBeenChanged = True Then
            gclsColorPreferencesForVariousItems.BlockMightFail.ColorValue = outColor
            ' The three-D redraw flag is raised before MasterGraphControl runs, so the new colour
            ' reaches the three-D view as well as the map.
            gbReDrawTrueThreeD = True
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If

    End Sub

    Private Sub mnuRemedialColor_Contaminated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemedialColor_Contaminated.Click
        Dim bDataHasBeenChanged As Boolean
        Dim outColor As System.Drawing.Color

        outColor = gclsColorPreferencesForVariousItems.BlockFails.ColorValue
        ' Same pattern as the other remedial colour handlers, applied to the BlockFails colour.
        Call ShowSystemColorPalette(outColor, bDataHasBeenChanged)

        If bDataHasBeenChanged = True Then
            gclsColorPreferencesForVariousItems.BlockFails.ColorValue = outColor
            gbReDrawTrueThreeD = True
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If

    End Sub

    Private Sub mnuRemedialColor_MightNotBeContaminated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemedialColor_MightNotBeContaminated.Click
        Dim bDataHasBeenChanged As Boolean
        Dim outColor As System.Drawing.Color

        ' Same pattern, applied to the BlockMightNotFail colour.
        outColor = gclsColorPreferencesForVariousItems.BlockMightNotFail.ColorValue
        Call ShowSystemColorPalette(outColor, bDataHasBeenChanged)

        If bDataHasBeenChanged = True Then
            gclsColorPreferencesForVariousItems.BlockMightNotFail.ColorValue = outColor
            gbReDrawTrueThreeD = True
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If

    End Sub

    Private Sub mnuRemedialColor_Overburden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemedialColor_Overburden.Click
        Dim bDataHasBeenChanged As Boolean
        Dim outColor As System.Drawing.Color

        ' Same pattern, applied to the overburden block colour.
        outColor = gclsColorPreferencesForVariousItems.BlockIsOverburden.ColorValue
        Call ShowSystemColorPalette(outColor, bDataHasBeenChanged)

        If bDataHasBeenChanged = True Then
            gclsColorPreferencesForVariousItems.BlockIsOverburden.ColorValue = outColor
            gbReDrawTrueThreeD = True
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
        End If

    End Sub

    Private Sub mnuDeleteDataSets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteDataSets.Click

        Dim bUserConfirmedDeletion As Boolean

        ' frmDeleteContaminants reports through bUserConfirmedDeletion whether the user confirmed
        ' the deletion.
        With New frmDeleteContaminants
            Call .ShowTheForm(gclsDataQueryTools, mclsSADAConstants, bUserConfirmedDeletion)
        End With

        If bUserConfirmedDeletion = True Then
            ' The file is written and SADA restarted only after confirmation, using the same
            ' restart as when a new data type is added.
            Call UpdateSADAFile(gclsDataQueryTools.SADAFile, Nothing, 0)
            Call RestartSADAAfterSuccessfulAdditionOfNewDataType()
        End If
        ' The title is rebuilt from TheSADAFileName whether or not anything was deleted.
        gfrmTheMainForm.Text = "SADA (" & TheSADAFileName & ")"

    End Sub

    Private Sub mnuPointsToShape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPointsToShape.Click

        Dim bFileWasChosen As Boolean
        Dim sOutFilename As String

        ' The result document is looked up by the picture content number turned into a string, so
        ' picture type 5 looks up key "5"; when its design has no data values, nothing is
        ' exported.
        If ContainsDataValues(glPictureContent, gbSADAFileHasHardData, gcolResultDocuments(CStr(glPictureContent)).SampleDesignID, ChemicalID) = False Then
            MsgBox("Your current result does not contain any point values.")
        Else
            Dim sInFilename As String
            Dim sFilter As String
            ' The points first go to a fixed-name temporary file, given without a folder, before
            ' they are converted.
            sInFilename = "ptstemp.tmp"

            sFilter = "Shape File (*.shp)|*.shp"

            Call BrowseDialogBox(mclsSADAConstants.SaveAsDialogueBox, "*.shp", sOutFilename, sFilter, bFileWasChosen, mclsSADAConstants)

            If bFileWasChosen = True Then
                ' The chosen name is passed through PathWithFileNameWithExtensionStrippedOff
                ' before it is handed to the shape file export.
                sOutFilename = PathWithFileNameWithExtensionStrippedOff(sOutFilename)
                ' The Boolean argument is True only when the picture is a screen by analysis or a
                ' screen by concentration.
                Call ExportCurrentMapPointResultsToTemporaryFile(TheMap, glPictureContent = clsPictureTypes.ScreenByAnalysis Or glPictureContent = clsPictureTypes.ScreenByConcentration, sInFilename)
                ' The temporary point file is then turned into a point shape file under the output
                ' name; the completion message follows without checking the result.
                ExportTemporaryPointFileToPointShapeFile(sInFilename, sOutFilename)
                MsgBox("Export complete.")
            End If
        End If

    End Sub

End Class
