' Handles part of the main form's File and Edit menus: starting a new workspace, page setup,
' pasting a copied polygon onto the current layer, and exporting the current view.
' BringAllGraphicalElementsTogetherInASingleBitmap is the shared step behind export. It stitches
' the 2D or 3D picture, the legend and the engineering annotation bitmaps held by
' gfrmGraphicsViewer into one Bitmap. SaveTheImageToFile, CopyResultsToClipboard and
' PrintGraphicsViewerResults each compose that bitmap first and only then show their dialog or
' send it out. SetGraphicsCanvasScaling is a separate helper that fits a bitmap-sized drawing onto
' a printer page.
Option Strict Off

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Starts a new workspace. If a file is already open, the user is offered a save first, and the
	''' old session is torn down before the browse dialog for the new .sda file appears.
	''' </summary>
	Public Sub NewMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NewMenu.Click

        Dim lblnUserCancelled As Boolean
        Dim lclsSADAConstants As New clsSADAConstants
		Call GotoUsersDirectory()

        If Not gclsDataQueryTools.SADAFile Is Nothing Then
            ' The answer is read once and tested twice. Yes saves and then continues, No continues
            ' without saving, and Cancel leaves before anything is cleaned up, so cancelling keeps
            ' the open workspace intact.
            Dim lQueryResponse As Integer = MsgBox("Would you like to save the changes you made to " & TheSADAFileName & "?", MsgBoxStyle.YesNoCancel)
            If lQueryResponse = MsgBoxResult.Yes Then
                SaveTheWorkspace()
            End If
            If lQueryResponse = MsgBoxResult.Cancel Then
                Exit Sub
            End If

            ' Teardown order: report check, then removal of the simulation working files, then
            ' SADAReboot, with Close disabled last because no file is open any more.
            Call CheckSaveReport()

            gclsStoredModelResults.SimulationResults.CleanUpTheWorkingDirectoryForSimulationResults()
            SADAReboot()
            Me.CloseMenu.Enabled = False
        End If

        Dim lstrFilter As String = "SADA File (*.sda)|*.sda"
        Dim lstrSADAFileName As String
        'let the user browse for the file and create a new file
        Call BrowseDialogBox(mclsSADAConstants.NewDialogueBox, "*.sda", lstrSADAFileName, lstrFilter, lblnUserCancelled, mclsSADAConstants)
        ' SetUpNewBlankFile is reached only when BrowseDialogBox leaves lblnUserCancelled as True;
        ' when it is False the handler ends here.
        If lblnUserCancelled = False Then Exit Sub

        Call SetUpNewBlankFile(lstrSADAFileName)

    End Sub
	
	
	''' <summary>
	''' Opening the Open Workspace menu runs the same code as clicking it.
	''' </summary>
	Public Sub OpenWorkspaceMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpenWorkspaceMenu.Popup
		Call OpenWorkspaceMenu_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub PageSetupMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Call PageSetupMenu_Click(eventSender, eventArgs)
	End Sub
	
	''' <summary>
	''' Shows the page setup form. Its return value is stored but not acted on here.
	''' </summary>
	Public Sub PageSetupMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim lfrmPageSetup As New frmPageSetup
		Dim lblnShowReturnValue As Boolean
		lblnShowReturnValue = lfrmPageSetup.ShowForm
	End Sub
	
	Public Sub PastePolygonMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PastePolygonMenu.Popup
		Call PastePolygonMenu_Click(eventSender, eventArgs)
	End Sub
	
	''' <summary>
	''' Pastes the polygon held in gclsCopyOfPolygonStructure into the current layer's polygon
	''' level. The polygon is offset first so it does not sit on top of its source. Then the polygon
	''' list, the spatial inclusions and the graphics are refreshed.
	''' </summary>
	Public Sub PastePolygonMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PastePolygonMenu.Click
		Dim llCounter As Integer
		Dim lclsErrorReport As clsErrorReport
		Dim lclsPolygonToMakeACopyOf As clsPolygonStructure
        Dim lclsSADAConstants As New clsSADAConstants
		lclsErrorReport = New clsErrorReport

		' A pasted polygon needs a polygon level to belong to; without one, only the message in
		' the Else branch is shown.
		If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing = False Then

            ' Each paste moves the copy by 5% of the map's scale width and height, so repeated
            ' pastes step diagonally. For example, with ScaleWidth 2000 and ScaleHeight 1000,
            ' every point moves by 100 in X and 50 in Y. A circular polygon has only its first
            ' point shifted.
            If gclsCopyOfPolygonStructure.Style = modGlobalVariables.Style.Circular Then 'circle
                gclsCopyOfPolygonStructure.FirstX(1) = 5 / 100 * TheMap.ScaleWidth + gclsCopyOfPolygonStructure.FirstX(1)
                gclsCopyOfPolygonStructure.FirstY(1) = 5 / 100 * TheMap.ScaleHeight + gclsCopyOfPolygonStructure.FirstY(1)
            Else
                ' Non-circular polygons are stored as NumberOfLines segments, and both end points
                ' of every segment (indices 1 to NumberOfLines) get the same offset.
                For llCounter = 1 To gclsCopyOfPolygonStructure.NumberOfLines
                    gclsCopyOfPolygonStructure.FirstX(llCounter) = 5 / 100 * TheMap.ScaleWidth + gclsCopyOfPolygonStructure.FirstX(llCounter)
                    gclsCopyOfPolygonStructure.FirstY(llCounter) = 5 / 100 * TheMap.ScaleHeight + gclsCopyOfPolygonStructure.FirstY(llCounter)
                    gclsCopyOfPolygonStructure.SecondX(llCounter) = 5 / 100 * TheMap.ScaleWidth + gclsCopyOfPolygonStructure.SecondX(llCounter)
                    gclsCopyOfPolygonStructure.SecondY(llCounter) = 5 / 100 * TheMap.ScaleHeight + gclsCopyOfPolygonStructure.SecondY(llCounter)
                Next llCounter

            End If

			' The global copy object itself is what gets added to the level.
			gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(gclsCopyOfPolygonStructure)
			
			' Clears the polygon editing flag before the list and map are refreshed.
			gclsCanvasEvents.IAmEditingAPolygon = False

            With gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer

                ' Refreshes the list of polygons on this layer in the SetEmptyFileExtents step
                ' form so the new polygon appears there.
                Call FillPolygonsOnThisLayerBox(.PolygonLevel, gclsStepForms.SetEmptyFileExtents.lstPolygonsOnThisLayer)

            End With

            ' Sample inclusions are recomputed against the new polygon layout except when the
            ' picture shows particles. For air media, the result type is looked up from the
            ' results collection by the current contaminant's name. Otherwise glPictureContent
            ' itself is passed as the result type.
            If glPictureContent <> modGlobalVariables.Entities.gsParticles Then

                If gclsDataQueryTools.MediaData.MediaId = modGlobalVariables.MediumID.Air Then

                    ConfigureSpatialInclusions(gcolResults.Item(gclsDataQueryTools.ContaminantNames(ChemicalID)).ResultType, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters.Item(ChemicalID).GridDefinition, gcolResultDocuments.Item(glPictureContent).MapResult.IncludeBlock, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, lclsErrorReport, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID)
                Else
                    Call ConfigureSpatialInclusions(glPictureContent, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters.Item(ChemicalID).GridDefinition, gcolResultDocuments.Item(glPictureContent).MapResult.IncludeBlock, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, lclsErrorReport, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID)
                End If
            End If

            ' After this step, gclsCopyOfPolygonStructure refers to lclsPolygonToMakeACopyOf as
            ' Clone left it, not to the polygon object just added to the level. A later paste
            ' therefore shifts and adds that object instead of moving the one already on the map.
            Call gclsCopyOfPolygonStructure.Clone(lclsPolygonToMakeACopyOf)
		
			gclsCopyOfPolygonStructure = Nothing
			gclsCopyOfPolygonStructure = lclsPolygonToMakeACopyOf
			
			' Set before MasterGraphControl so the 3D view is rebuilt with the new polygon along
			' with the 2D map and legend.
			gbReDrawTrueThreeD = True

			Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

            ' Menu and toolbar states are updated after the redraw so they reflect the new
            ' polygon.
            Call gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
			
		Else
            MsgBox("You can't paste your polygon here because you don't currently have a polygon level assigned to this vertical layer. It is unclear which polygon level you want to associate the newly pasted polygon with. Please select or create a new polygon level before pasting.", MsgBoxStyle.OKOnly)
		End If
		
		lclsSADAConstants = Nothing
	End Sub
	
	''' <summary>
	''' Opening the Print menu prints straight away, just as clicking it does.
	''' </summary>
	Public Sub PrintMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintMenu.Popup
		Call PrintGraphicsViewerResults()
	End Sub
	
	Public Sub PrintMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintMenu.Click
		Call PrintGraphicsViewerResults()
	End Sub
	
	''' <summary>
	''' Composes the current view into one bitmap and offers to save it as a .bmp. The bitmap is
	''' built before the dialog opens, so it shows the view as it was when the command was chosen.
	''' </summary>
	Public Sub SaveTheImageToFile()
		Dim lbmpImageToPrint As System.Drawing.Bitmap
        Dim lsfdSaveFileDialog As New System.Windows.Forms.SaveFileDialog

        lbmpImageToPrint = BringAllGraphicalElementsTogetherInASingleBitmap(glPictureContent, gfrmGraphicsViewer.See3D1.Visible, gfrmGraphicsViewer.See3D1, gfrmGraphicsViewer, gclsEngineeringAnnotations, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mDefaultLegendBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsRightUpperBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsRightLowerBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsMemoContentBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsHorizontalBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsLowerCornerBitMap, gclsPictureProperties.TwoDimensionalViewerState)

        With lsfdSaveFileDialog
            .AddExtension = True
            .CheckPathExists = True
            .DefaultExt = ".bmp"
            .Filter = "Bitmap (*.bmp)|*.bmp"
            .FilterIndex = 0
            .OverwritePrompt = True
            .ShowHelp = False
            .Title = "Save to bitmap"
            .ValidateNames = True

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Only an OK result writes the file. It is saved in BMP format whatever extension
                ' the user typed.
                Call lbmpImageToPrint.Save(lsfdSaveFileDialog.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
            End If

        End With


    End Sub

    Public Sub SaveAsMenu_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveAsMenu.Popup
        Call SaveAsMenu_Click(eventSender, eventArgs)
    End Sub
	
	''' <summary>
	''' Puts the same composed image used for saving and printing on the clipboard as a Bitmap.
	''' </summary>
	Public Sub CopyResultsToClipboard()
		Dim lbmpImageToPrint As System.Drawing.Bitmap
		
		
		lbmpImageToPrint = BringAllGraphicalElementsTogetherInASingleBitmap(glPictureContent, gfrmGraphicsViewer.See3D1.Visible, gfrmGraphicsViewer.See3D1, gfrmGraphicsViewer, gclsEngineeringAnnotations, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mDefaultLegendBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsRightUpperBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsRightLowerBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsMemoContentBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsHorizontalBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsLowerCornerBitMap, gclsPictureProperties.TwoDimensionalViewerState)
		
		Call System.Windows.Forms.Clipboard.SetDataObject(lbmpImageToPrint)
		
	End Sub
	
	''' <summary>
	''' Builds one Bitmap from the viewer's separate pieces, laid out according to the kind of
	''' picture, the 2D viewer state and the annotation option. The result is Nothing for content
	''' that is neither spatial, a line graph nor the general model concept. Although every
	''' parameter is ByRef, none of them is assigned here; l2dImage is a separate local.
	''' </summary>
	Public Function BringAllGraphicalElementsTogetherInASingleBitmap(ByRef alPictureContent As Integer, ByRef abThreeDViewerIsVisible As Boolean, ByRef a3dViewer As AxThreeD.AxSee3D, ByRef afrmContainerForm As System.Windows.Forms.Form, ByRef aclsEngineeringAnnotations As clsEngineeringAnnotations, ByRef abmpTwoDViewerBitmap As System.Drawing.Bitmap, ByRef abmpDefaultLegendBitmap As System.Drawing.Bitmap, ByRef abmpEngineeringAnnotationsRightUpperBitmap As System.Drawing.Bitmap, ByRef abmpEngineeringAnnotationsRightLowerBitmap As System.Drawing.Bitmap, ByRef abmpEngineeringAnnotationsMemoContentBitmap As System.Drawing.Bitmap, ByRef abmpEngineeringAnnotationsHorizontalBitmap As System.Drawing.Bitmap, ByRef abmpEngineeringAnnotationsLowerCornerBitMap As System.Drawing.Bitmap, ByRef alTwoDimensionalViewerState As Integer) As System.Drawing.Bitmap

        Dim l2dImage As System.Drawing.Bitmap

        Dim lGraphics As Graphics
        Dim lbmpCombinedBitmap As System.Drawing.Bitmap
        Dim lbmp2dPlusLegend As System.Drawing.Bitmap
        Dim lbmpMemoContentsPlusLowerCorner As System.Drawing.Bitmap
        Dim lbmpEngineeringAnnotationStuffCombined As System.Drawing.Bitmap
        Dim lPen As System.Drawing.Pen = New Pen(System.Drawing.Color.Black)

        lbmpCombinedBitmap = Nothing
        BringAllGraphicalElementsTogetherInASingleBitmap = Nothing
        If IsASpatialResult(alPictureContent) = True Then

            If abThreeDViewerIsVisible = True Then
                ' When the 3D viewer is showing, its image is taken from the See3D control through
                ' GetSee3dImage; otherwise the already rendered 2D bitmap is used.
                l2dImage = GetSee3dImage(afrmContainerForm, a3dViewer)
            Else
                l2dImage = abmpTwoDViewerBitmap

            End If

            ' In the 2D-only state the result is just the picture with the default legend to its
            ' right. No divider or frame lines are drawn.
            If alTwoDimensionalViewerState = modGlobalVariables.TwoDimensionalViewerStates.frm2dOnly Then
                BringAllGraphicalElementsTogetherInASingleBitmap = AppendTwoBitmapsTogetherSideBySide(l2dImage, abmpDefaultLegendBitmap)
            Else

                ' Each case builds a layout, then draws black divider lines between its regions.
                ' The horizontal divider sits at the picture's height and the vertical one at the
                ' picture's width. For example, a 600x400 picture gives a vertical line at x=600
                ' and a horizontal line at y=400.
                Select Case aclsEngineeringAnnotations.AnnotationOption
                    Case AnnotationOptions.aoAll
                        ' aoAll: the right-hand column is the upper annotation over the lower
                        ' annotation, placed beside the picture. The bottom strip is the
                        ' horizontal annotation (with the memo under it when shown) beside the
                        ' lower corner. The top row is then stacked over the bottom strip.
                        lbmpEngineeringAnnotationStuffCombined = AppendTwoBitmapsTogetherFirstOnTopOfSecond(abmpEngineeringAnnotationsRightUpperBitmap, abmpEngineeringAnnotationsRightLowerBitmap)
                        lbmp2dPlusLegend = AppendTwoBitmapsTogetherSideBySide(l2dImage, lbmpEngineeringAnnotationStuffCombined)
                        If aclsEngineeringAnnotations.Memo.Show = True Then
                            lbmpMemoContentsPlusLowerCorner = AppendTwoBitmapsTogetherFirstOnTopOfSecond(abmpEngineeringAnnotationsHorizontalBitmap, abmpEngineeringAnnotationsMemoContentBitmap)
                        Else
                            lbmpMemoContentsPlusLowerCorner = abmpEngineeringAnnotationsHorizontalBitmap

                        End If


                        lbmpEngineeringAnnotationStuffCombined = AppendTwoBitmapsTogetherSideBySide(lbmpMemoContentsPlusLowerCorner, abmpEngineeringAnnotationsLowerCornerBitMap)
                        lbmpCombinedBitmap = AppendTwoBitmapsTogetherFirstOnTopOfSecond(lbmp2dPlusLegend, lbmpEngineeringAnnotationStuffCombined)

                        lGraphics = Graphics.FromImage(lbmpCombinedBitmap)
                        Call lGraphics.DrawLine(lPen, l2dImage.Width, 0, l2dImage.Width, lbmpCombinedBitmap.Height)
                        Call lGraphics.DrawLine(lPen, 0, l2dImage.Height, lbmpCombinedBitmap.Width, l2dImage.Height)
                    Case AnnotationOptions.aoFullContour
                        ' aoFullContour uses the same layout as aoAll, except that the default
                        ' legend takes the place of the upper and lower annotation column beside
                        ' the picture.
                        lbmp2dPlusLegend = AppendTwoBitmapsTogetherSideBySide(l2dImage, abmpDefaultLegendBitmap)
                        If aclsEngineeringAnnotations.Memo.Show = True Then
                            lbmpMemoContentsPlusLowerCorner = AppendTwoBitmapsTogetherFirstOnTopOfSecond(abmpEngineeringAnnotationsHorizontalBitmap, abmpEngineeringAnnotationsMemoContentBitmap)
                        Else
                            lbmpMemoContentsPlusLowerCorner = abmpEngineeringAnnotationsHorizontalBitmap

                        End If

                        lbmpEngineeringAnnotationStuffCombined = AppendTwoBitmapsTogetherSideBySide(lbmpMemoContentsPlusLowerCorner, abmpEngineeringAnnotationsLowerCornerBitMap)
                        lbmpCombinedBitmap = AppendTwoBitmapsTogetherFirstOnTopOfSecond(lbmp2dPlusLegend, lbmpEngineeringAnnotationStuffCombined)

                        lGraphics = Graphics.FromImage(lbmpCombinedBitmap)
                        Call lGraphics.DrawLine(lPen, l2dImage.Width, 0, l2dImage.Width, lbmpCombinedBitmap.Height)
                        Call lGraphics.DrawLine(lPen, 0, l2dImage.Height, lbmpCombinedBitmap.Width, l2dImage.Height)

                    Case AnnotationOptions.aoTopContour
                        ' aoTopContour: only the picture and the upper-over-lower annotation
                        ' column, side by side, split by one vertical line.
                        lbmpEngineeringAnnotationStuffCombined = AppendTwoBitmapsTogetherFirstOnTopOfSecond(abmpEngineeringAnnotationsRightUpperBitmap, abmpEngineeringAnnotationsRightLowerBitmap)
                        lbmpCombinedBitmap = AppendTwoBitmapsTogetherSideBySide(l2dImage, lbmpEngineeringAnnotationStuffCombined)

                        lGraphics = Graphics.FromImage(lbmpCombinedBitmap)
                        Call lGraphics.DrawLine(lPen, l2dImage.Width, 0, l2dImage.Width, lbmpCombinedBitmap.Height)

                    Case AnnotationOptions.aoTopContour_LowerCornerReplacesMemo
                        lbmpEngineeringAnnotationStuffCombined = AppendTwoBitmapsTogetherFirstOnTopOfSecond(abmpEngineeringAnnotationsRightUpperBitmap, abmpEngineeringAnnotationsRightLowerBitmap)
                        ' Here the lower corner goes under the right-hand column instead of in a
                        ' bottom strip. The second divider runs from the picture's right edge at
                        ' the height of the upper-plus-lower stack, so it separates the lower
                        ' corner from the annotations above it.
                        lbmp2dPlusLegend = AppendTwoBitmapsTogetherFirstOnTopOfSecond(lbmpEngineeringAnnotationStuffCombined, abmpEngineeringAnnotationsLowerCornerBitMap)

                        lbmpCombinedBitmap = AppendTwoBitmapsTogetherSideBySide(l2dImage, lbmp2dPlusLegend)

                        lGraphics = Graphics.FromImage(lbmpCombinedBitmap)
                        Call lGraphics.DrawLine(lPen, l2dImage.Width, 0, l2dImage.Width, lbmpCombinedBitmap.Height)
                        Call lGraphics.DrawLine(lPen, l2dImage.Width, lbmpEngineeringAnnotationStuffCombined.Height, lbmpCombinedBitmap.Width, lbmpEngineeringAnnotationStuffCombined.Height)

                    Case AnnotationOptions.aoLegandUpperMemoOnly
                        ' l2dImage is reassigned to picture-plus-legend, so the divider drawn at
                        ' l2dImage.Height falls under that whole row rather than under the bare
                        ' picture.
                        l2dImage = AppendTwoBitmapsTogetherSideBySide(l2dImage, abmpDefaultLegendBitmap)
                        If aclsEngineeringAnnotations.Memo.Show = True Then
                            lbmpMemoContentsPlusLowerCorner = AppendTwoBitmapsTogetherFirstOnTopOfSecond(abmpEngineeringAnnotationsHorizontalBitmap, abmpEngineeringAnnotationsMemoContentBitmap)
                        Else
                            lbmpMemoContentsPlusLowerCorner = abmpEngineeringAnnotationsHorizontalBitmap

                        End If

                        lbmpCombinedBitmap = AppendTwoBitmapsTogetherFirstOnTopOfSecond(l2dImage, lbmpMemoContentsPlusLowerCorner)

                        lGraphics = Graphics.FromImage(lbmpCombinedBitmap)
                        Call lGraphics.DrawLine(lPen, 0, l2dImage.Height, lbmpCombinedBitmap.Width, l2dImage.Height)
                End Select


                ' Frames the finished bitmap with a one-pixel border. Width-1 and Height-1 keep
                ' the right and bottom lines inside the bitmap, since those coordinates are the
                ' last pixel column and row.
                lGraphics = Graphics.FromImage(lbmpCombinedBitmap)
                Call lGraphics.DrawLine(lPen, 0, 0, lbmpCombinedBitmap.Width - 1, 0)
                Call lGraphics.DrawLine(lPen, lbmpCombinedBitmap.Width - 1, 0, lbmpCombinedBitmap.Width - 1, lbmpCombinedBitmap.Height)
                Call lGraphics.DrawLine(lPen, 0, lbmpCombinedBitmap.Height - 1, lbmpCombinedBitmap.Width - 1, lbmpCombinedBitmap.Height - 1)
                Call lGraphics.DrawLine(lPen, 0, 0, 0, lbmpCombinedBitmap.Height - 1)

                BringAllGraphicalElementsTogetherInASingleBitmap = lbmpCombinedBitmap

            End If

        Else

            ' A line graph is returned as the viewer's own 2D Bitmap object, with no legend or
            ' border added.
            If IsALineGraph(alPictureContent) = True Then
                BringAllGraphicalElementsTogetherInASingleBitmap = abmpTwoDViewerBitmap
            End If

            ' This test is separate from the line-graph test, so if both matched, the concept
            ' layout with the legend would be the one returned.
            If alPictureContent = modGlobalVariables.Entities.gsGeneralModelConcept Then
                BringAllGraphicalElementsTogetherInASingleBitmap = AppendTwoBitmapsTogetherSideBySide(abmpTwoDViewerBitmap, abmpDefaultLegendBitmap)
            End If

        End If

    End Function
	
	
    ''' <summary>
    ''' Composes the view, then shows a print dialog limited to whole-document printing to a real
    ''' printer. The shared gclsPrinterSettings object is handed to the dialog, so printer choices
    ''' made there are the ones PrintABitmapToPrinter receives.
    ''' </summary>
    Public Sub PrintGraphicsViewerResults()


        Dim lbmpImageToPrint As System.Drawing.Bitmap
        Dim lprPrintReport As New System.Windows.Forms.PrintDialog


        lbmpImageToPrint = BringAllGraphicalElementsTogetherInASingleBitmap(glPictureContent, gfrmGraphicsViewer.See3D1.Visible, gfrmGraphicsViewer.See3D1, gfrmGraphicsViewer, gclsEngineeringAnnotations, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mDefaultLegendBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsRightUpperBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsRightLowerBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsMemoContentBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsHorizontalBitmap, gfrmGraphicsViewer.mEngineeringAnnotationsLowerCornerBitMap, gclsPictureProperties.TwoDimensionalViewerState)

        With lprPrintReport
            .AllowPrintToFile = False
            .AllowSelection = False
            .AllowSomePages = False
            .PrintToFile = False
            .PrinterSettings = gclsPrinterSettings


            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                PrintABitmapToPrinter(lbmpImageToPrint, gclsPrinterSettings)

            End If

        End With

    End Sub

    ''' <summary>
    ''' Sets a transform that scales a drawing of aBitmapWidth by aBitmapHeight and anchors its
    ''' bottom edge to the bottom of the page. Note that the height argument comes before the width.
    ''' </summary>
    Public Sub SetGraphicsCanvasScaling(ByRef aGraphics As System.Drawing.Graphics, ByRef adPrinterWidth As Double, ByRef adPrinterHeight As Double, ByRef aBitmapHeight As Double, ByRef aBitmapWidth As Double)

        Dim ldScale As Double

        ' The scale fits one dimension only: the height when the page is at least as wide as it is
        ' tall, otherwise the width. For example, a 1100x850 page and a 600x400 bitmap give
        ' 850/400 = 2.125.
        If adPrinterWidth >= adPrinterHeight Then
            ldScale = adPrinterHeight / aBitmapHeight
        Else
            ldScale = adPrinterWidth / aBitmapWidth
        End If

        ' The translation is prepended to the scale-plus-offset matrix, so a point (x, y) maps to
        ' (s*x, s*(y - aBitmapHeight) + adPrinterHeight), and y = aBitmapHeight lands on the page
        ' bottom. For example, an 850x1100 page and a 600x400 bitmap give s ≈ 1.417. The bitmap's
        ' top then lands at about y = 533, so the image sits in the lower part of the page.
        Dim lMatrix As New System.Drawing.Drawing2D.Matrix(ldScale, 0, 0, ldScale, 0, adPrinterHeight)
        lMatrix.Translate(0, -aBitmapHeight)

        With aGraphics
            ' The old transform is cleared before the new one is set, so scaling from an earlier
            ' call is not compounded.
            .ResetTransform()
            .Transform = lMatrix
        End With

    End Sub
End Class
