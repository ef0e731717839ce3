' Finishes a mouse drag or click on the 2-D graphics picture box by acting on whichever mode flags
' are set in the global gclsCanvasEvents. Depending on those flags it ends a correlation-model
' edit, pans, zooms in or out, sets user site extents, erases a user-model frame, moves a
' user-defined sample, or completes or moves a polygon on the current layer. It expects the start
' point of a drag, and for zooming the end point too, to be stored in gclsCanvasEvents already. It
' turns those points into new zoom-scale values in gclsPictureProperties or into polygon changes,
' then clears the in-progress flags. The blocks run one after another, so more than one can act on
' a single mouse-up, but the polygon paths leave early through Exit Sub.
Partial Friend Class frmMap
	Inherits System.Windows.Forms.Form
#Region "Form Event Procedures"

	'The following subroutine handles the MouseUp event of the
	'GraphicsPicturebox.  It finishes the editing of a correlation model,
	'the shifting and zooming of the picture, the drawing of the site
	'extents, the moving of user defined samples and the drawing of
	'polygons on the current layer.

	Private Sub GraphicsPictureBox_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GraphicsPicturebox.MouseUp
		' Only index 1 of these two-element arrays is used; they carry the coordinates of the one
		' moved sample into DetermineDataInclusion, which works on arrays.
		Dim XValues(1) As Double
		Dim YValues(1) As Double
		Dim ZValues(1) As Double
		Dim DataInclusion As Boolean()
		Dim lLayers As colLayer
		Dim lMediaId As Integer
		Dim lData As clsErrorReport
		Dim lConstants As clsSADAConstants
		Dim lCutoff As clsVariographyCutoff
		Dim lXMin, lXMax, lYMin, lYMax As Double
		Dim lTop, lHeight, lWidth, lLeft As Double
		Dim lXChange, lYChange As Double
		Dim lNewLeft, lRight, lBottom, lNewTop As Double
		Dim lSender As Object
		Dim lEventArgs As System.EventArgs
		' Two elements so that DataInclusion(1) lines up with index 1 of the coordinate arrays.
		ReDim DataInclusion(1) ' dimension 1 parameter

		lConstants = New clsSADAConstants
		' lData is passed below to DetermineDataInclusion and ConfigureSpatialInclusions as their
		' error report object.
		lData = New clsErrorReport

		If gclsCanvasEvents.CorrelationModelingEditingisInProgress Then
			gclsCanvasEvents.CorrelationModelingEditingisInProgress = False
			' The graph is redrawn first, so the three edit boxes drawn next land on top of the
			' fresh image.
			MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
			' The cutoff set is looked up by the selected primary and secondary chemical IDs, then
			' indexed by the global cutoff counter.
			lCutoff = gcolVariographySets.Item(gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "")(glCutoffCounter)
			' Gray boxes mark the nugget at distance zero, then the nugget plus first contribution
			' at the major range and at the minor range. For example, nugget 2 and contribution 5
			' give boxes at (0,2), (major,7) and (minor,7).
			TheGraph.DrawACorrelationEditBoxOverTheMap(0, lCutoff.Nugget, System.Drawing.Color.Gray)
			TheGraph.DrawACorrelationEditBoxOverTheMap(lCutoff.CorrelationFirst.MajorRange, lCutoff.CorrelationFirst.Contribution + lCutoff.Nugget, System.Drawing.Color.Gray)
			TheGraph.DrawACorrelationEditBoxOverTheMap(lCutoff.CorrelationFirst.MinorRange, lCutoff.CorrelationFirst.Contribution + lCutoff.Nugget, System.Drawing.Color.Gray)
		End If

		''''''''''''''''''''''''''''''
		'SHIFT - Functionality:  the picture is panned by the distance
		'        between the first and the second point.
		''''''''''''''''''''''''''''''
		If gclsCanvasEvents.ShiftingPicture Then
			' Panning acts only if a drag was started. The release point is read from the screen
			' cursor, so both points are in screen coordinates before they are converted to map
			' and picture box coordinates.
			If gclsCanvasEvents.ShiftingThePictureInProgress Then
				gclsCanvasEvents.SecondPointInScreenCoordinates = Control.MousePosition
				TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
				TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInMapCoordinates)
				TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInPictureboxCoordinates)
				TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInPictureboxCoordinates)

				gclsPictureProperties.ThePictureIsZoomed = True
				' Width and height keep the current map extent and only the origin moves. Dragging
				' from map X 100 to map X 130 makes ZoomScaleLeft 30 smaller, so the content
				' follows the cursor.
				gclsPictureProperties.ZoomScaleHeight = TheMap.Top - TheMap.Bottom
				gclsPictureProperties.ZoomScaleWidth = TheMap.Right - TheMap.Left
				gclsPictureProperties.ZoomScaleLeft = TheMap.Left + (gclsCanvasEvents.FirstPointInMapCoordinates.X - gclsCanvasEvents.SecondPointInMapCoordinates.X)
				gclsPictureProperties.ZoomScaleTop = TheMap.Top + (gclsCanvasEvents.FirstPointInMapCoordinates.Y - gclsCanvasEvents.SecondPointInMapCoordinates.Y)
				gbReDrawTrueThreeD = False
				gclsCanvasEvents.ShiftingThePictureInProgress = False
				gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
				MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
				' The previous cached bitmap is disposed before it is replaced. The new copy is
				' taken after the redraw, so it holds the panned image.
				If mSimpleTwoDViewerBitmapForShifting IsNot Nothing Then mSimpleTwoDViewerBitmapForShifting.Dispose()
				mSimpleTwoDViewerBitmapForShifting = New System.Drawing.Bitmap(Me.GraphicsPicturebox.Image)
			End If
		End If

		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'Zooming in, zooming out and drawing the site extents.
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		If gclsPictureProperties.ThePictureIsZoomed Or gclsCanvasEvents.ZoomingIn Or gclsCanvasEvents.ZoomingOut Or gclsCanvasEvents.DrawingSiteExtents Then
			If gclsCanvasEvents.ZoomingIn Or gclsCanvasEvents.ZoomingOut Or gclsCanvasEvents.DrawingSiteExtents Then
				If gclsCanvasEvents.ZoomingInProgress Or gclsCanvasEvents.DrawingSiteExtentsIsUnderway Then
					' A click with no movement, or a drag that is purely horizontal or vertical,
					' encloses no area, so it only restores the picture.
					If gclsCanvasEvents.FirstPointInScreenCoordinates.X <> gclsCanvasEvents.SecondPointInScreenCoordinates.X And gclsCanvasEvents.FirstPointInScreenCoordinates.Y <> gclsCanvasEvents.SecondPointInScreenCoordinates.Y Then
						If gclsCanvasEvents.ZoomingInProgress Then
							' Min and Max normalise the rectangle, so a drag in any direction
							' gives the same box.
							lXMin = System.Math.Min(gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.SecondPointInMapCoordinates.X)
							lXMax = System.Math.Max(gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.SecondPointInMapCoordinates.X)
							lYMin = System.Math.Min(gclsCanvasEvents.FirstPointInMapCoordinates.Y, gclsCanvasEvents.SecondPointInMapCoordinates.Y)
							lYMax = System.Math.Max(gclsCanvasEvents.FirstPointInMapCoordinates.Y, gclsCanvasEvents.SecondPointInMapCoordinates.Y)
							If gclsCanvasEvents.ZoomingIn Then
								' Zooming in fits the picture box to the dragged rectangle.
								' DetermineGISPictureScaling fills lTop, lHeight, lWidth and
								' lLeft, which become the zoom scale.
								DetermineGISPictureScaling(gfrmGraphicsViewer.GraphicsPicturebox, lXMin, lXMax, lYMin, lYMax, lTop, lHeight, lWidth, lLeft)
								gclsPictureProperties.ZoomScaleTop = lTop
								gclsPictureProperties.ZoomScaleHeight = lHeight
								gclsPictureProperties.ZoomScaleWidth = lWidth
								gclsPictureProperties.ZoomScaleLeft = lLeft
							End If
							If gclsCanvasEvents.ZoomingOut Then
								' Zooming out keeps the dragged box in place and stretches the map
								' outside it by map width over box width. Example: Left 0, width
								' 1000, box 500 to 750 gives lXChange 4000, lNewLeft 500 -
								' 0.5*4000 = -1500 and lRight 750 + 0.25*4000 = 1750. Y is handled
								' the same way from Top.
								lXChange = TheMap.Width / ((lXMax - lXMin) / TheMap.Width)
								lYChange = TheMap.Height / ((lYMax - lYMin) / TheMap.Height)
								lNewLeft = lXMin - (lXMin - TheMap.Left) / TheMap.Width * lXChange
								lRight = lXMax + (TheMap.Left + TheMap.Width - lXMax) / TheMap.Width * lXChange
								lBottom = lYMin - (lYMin - (TheMap.Top - TheMap.Height)) / TheMap.Height * lYChange
								lNewTop = lYMax + (TheMap.Top - lYMax) / TheMap.Height * lYChange
								' The expanded bounds are passed in the same min-X, max-X, min-Y,
								' max-Y order as the zoom-in call.
								DetermineGISPictureScaling(gfrmGraphicsViewer.GraphicsPicturebox, lNewLeft, lRight, lBottom, lNewTop, lTop, lHeight, lWidth, lLeft)
								gclsPictureProperties.ZoomScaleTop = lTop
								gclsPictureProperties.ZoomScaleHeight = lHeight
								gclsPictureProperties.ZoomScaleWidth = lWidth
								gclsPictureProperties.ZoomScaleLeft = lLeft
							End If
							' A zoom scale with zero width or height is not applied. The picture
							' is restored and control jumps to the flag reset, which skips marking
							' the picture as zoomed and skips the site-extents step.
							If gclsPictureProperties.ZoomScaleWidth = 0 Or gclsPictureProperties.ZoomScaleHeight = 0 Then
								RedrawTwoDPictureBox()
								GoTo ResetZoomFlags
							End If
							gclsPictureProperties.ThePictureIsZoomed = True
							If gclsPictureProperties.ShowingGIS Then mdvarGISViewWasZoomed = True
						End If
						' Drawing site extents ends here. Its flags are cleared before the step
						' form re-applies the user-drawn boundary.
						If gclsCanvasEvents.DrawingSiteExtentsIsUnderway Then
							If gclsCanvasEvents.DrawingSiteExtentsIsUnderway Then
								gclsCanvasEvents.DrawingSiteExtents = False
								gclsCanvasEvents.DrawingSiteExtentsIsUnderway = False
								lSender = New Object
								lEventArgs = New System.EventArgs
								gclsStepForms.SetEmptyFileExtents.ReApplyNewUserDefinedSiteBoundaryExtents()
							End If
						End If
						' The shift, zoom and extent redraws clear this global, while completing a
						' shape sets it True.
						gbReDrawTrueThreeD = False
						MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
					Else
						RedrawTwoDPictureBox()
					End If
' Reached both by falling through and by the GoTo above. Every finished zoom or extent drag,
' applied or not, leaves all of these one-shot modes off and refreshes the menu and toolbar state.
ResetZoomFlags:
					gclsCanvasEvents.ZoomingIn = False
					gclsCanvasEvents.ZoomingOut = False
					gclsCanvasEvents.ZoomingInProgress = False
					gclsCanvasEvents.DrawingSiteExtentsIsUnderway = False
					gclsCanvasEvents.DrawingSiteExtents = False
					gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
				End If
			End If
		End If

		'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'If the InEditUserModelMode is active, the EditingUserModelInProgress is
		'checked.  If the EditingUserModelInProgress is true, the reversible frame
		'is removed and it is assigned a value of False.
		'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		If gclsCanvasEvents.InEditUserModelMode Then
			' DrawReversibleFrame inverts screen pixels, so drawing the same rectangle again
			' erases the frame left on screen during the drag.
			If gclsCanvasEvents.EditingUserModelInProgress Then
				System.Windows.Forms.ControlPaint.DrawReversibleFrame(mReversibleRectangle, System.Drawing.Color.Black, System.Windows.Forms.FrameStyle.Thick)
				gclsCanvasEvents.EditingUserModelInProgress = False
			End If
			' Points the picture box back at the stored 2-D bitmap, whether or not a frame was
			' being drawn.
			Me.GraphicsPicturebox.Image = mTwoDViewerBitmap
		End If

		''''''
		'Setting the new sample location
		''''''
		If gclsCanvasEvents.AddingJudgmentalPoints Then
			If gclsCanvasEvents.MovingJudgmentalPoint Then
				' The sample's current coordinates, looked up by its id, go into index 1 of the
				' arrays.
				XValues(1) = gclsNewSampleDesignParameters.UserDefinedSamples.Item(gclsCanvasEvents.JudgmentalPointId).Easting
				YValues(1) = gclsNewSampleDesignParameters.UserDefinedSamples.Item(gclsCanvasEvents.JudgmentalPointId).Northing
				ZValues(1) = gclsNewSampleDesignParameters.UserDefinedSamples.Item(gclsCanvasEvents.JudgmentalPointId).Depth

				'Samples can be moved outside of the containing polygon; the user is warned below.
				lLayers = gcolLayerDesigns.CurrentLayerDesign.Layers
				lMediaId = gclsDataQueryTools.MediaData.MediaId
				' DetermineDataInclusion fills DataInclusion(1) from the current layers and media.
				' The result only drives the warning below; the move is kept either way.
				DetermineDataInclusion(XValues, YValues, ZValues, DataInclusion, lLayers, lMediaId, lData, False)
				gclsCanvasEvents.MovingJudgmentalPoint = False
				' Add the new sample location with the data relation
				SetPictureClassNewSamplesForUserDefinedSamples(gclsNewSampleDesignParameters.UserDefinedSamples, TheMap, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsPictureProperties, gclsNewSampleDesignParameters.PrintLayerWithNewSampleLocation, False, mclsSADAConstants, gclsCanvasEvents.JudgmentalPointId, gclsNewSampleDesignParameters.NewSampleEasting, gclsNewSampleDesignParameters.NewSampleNorthing, gclsNewSampleDesignParameters.NewSampleDepth, gclsNewSampleDesignParameters.CoreID)
				If Not DataInclusion(1) Then
					MsgBox("Warning: Sample lies out of bounds and/or outside of any polygons.")
				End If
			End If
		Else
			If Not IsALineGraph(glPictureContent) Then
				' Polygon handling needs a polygon level on the current layer and no zoom mode
				' still set.
				If Not gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing And Not gclsCanvasEvents.ZoomingIn And Not gclsCanvasEvents.ZoomingOut Then
					If gclsCanvasEvents.IAmEditingAPolygon Then
						' The right button moves a whole polygon by the offset between the stored
						' first point and this release point. The handler then returns at once.
						If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
							gclsCanvasEvents.SecondPointInScreenCoordinates = Control.MousePosition
							' convert second point from screen to map coordinates
							TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInMapCoordinates)
							MoveEntirePolygonStructureToANewLocation(gclsCanvasEvents, gclsActivePolygonStructure)
							Exit Sub
						ElseIf eventArgs.Button = Windows.Forms.MouseButtons.Left Then
							' The left and other buttons only redraw the active structure over the
							' map, in blue or red, with the current VertexId.
							TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, System.Drawing.Color.Blue, True, VertexId, "mouseup1")
						Else
							TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, System.Drawing.Color.Red, True, VertexId, "mouseup2")
						End If
					End If
					If gclsCanvasEvents.IAmDrawingAPolygon Then
						If gclsActivePolygonStructure.Style = modEnum.PolygonShapeType.FreeHand Then
							'This click ends the current polygon.  To draw or move
							'another polygon, the user reselects the Draw Shape or
							'Draw Polygon button.
							gclsCanvasEvents.IAmDrawingAPolygon = False
							' Only the first SecondX and SecondY entries are tested; a zero in
							' either discards the whole shape.
							If gclsActivePolygonStructure.SecondX(1) = 0 Or gclsActivePolygonStructure.SecondY(1) = 0 Then
								'These statements were added so that 0,0 coordinates don't get added w/ the right button.
								gclsActivePolygonStructure = Nothing
							Else
								' Only a kept shape reaches the collection. Inclusions are
								' recomputed after it is added, so the new polygon takes part in
								' them.
								gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(gclsActivePolygonStructure)
								'Addition of shape to collection happens HERE.
								If gclsPictureProperties.UpdateMapWhenDrawingShapes Then
									' Recomputation runs only with live map updating on and a
									' ChemicalID above zero. It passes the primary set's sample
									' coordinates and Include flags, the chemical's grid and the
									' current result's block and point inclusion to
									' ConfigureSpatialInclusions.
									If ChemicalID > 0 Then
										ConfigureSpatialInclusions(glPictureContent, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters.Item(ChemicalID).GridDefinition, gcolResultDocuments.Item(glPictureContent).MapResult.IncludeBlock, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Include, gcolResultDocuments.Item(glPictureContent).MapResult.IncludePoint, lData, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID, True)
									End If
								End If
								' Set True on this path, unlike the zoom and shift paths, before
								' the full redraw.
								gbReDrawTrueThreeD = True
								MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
							End If
							' The layer's polygon list box is refilled whether or not the shape
							' was kept, and the handler then returns.
							FillPolygonsOnThisLayerBox(gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel, gclsStepForms.SetEmptyFileExtents.lstPolygonsOnThisLayer)
							gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
							Exit Sub
						End If
						' Rectangles and ellipses are finished in one drag. The drawing mode is
						' switched off before the extent test, so a discarded shape also ends
						' drawing.
						If gclsActivePolygonStructure.Style = modEnum.PolygonShapeType.Rectangular Or gclsActivePolygonStructure.Style = ePolygonStyle.CELLIPSE Then
							gclsCanvasEvents.IAmDrawingAPolygon = False
							' When both comparisons hold, the shape is treated as having no extent
							' and is dropped instead of added.
							If gclsActivePolygonStructure.FirstX(1) = gclsActivePolygonStructure.SecondX(1) And gclsActivePolygonStructure.FirstY(1) = gclsActivePolygonStructure.FirstY(2) Then        'The x & y coordinates are from the first version of the rectangle.
								'A rectangle without extent is not added.
								gclsActivePolygonStructure = Nothing
							Else
								' Every rectangle gets the same name; an ellipse is named by the collection.
								If gclsActivePolygonStructure.Style = modEnum.PolygonShapeType.Rectangular Then gclsActivePolygonStructure.Name = "Rectangle"
								gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(gclsActivePolygonStructure)
								'Addition of shape to collection happens HERE.
								If gclsPictureProperties.UpdateMapWhenDrawingShapes Then
									If ChemicalID > 0 Then
										' This is the same recomputation as the freehand path,
										' with the same ChemicalID and update-mode conditions.
										ConfigureSpatialInclusions(glPictureContent, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Depth, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters.Item(ChemicalID).GridDefinition, gcolResultDocuments.Item(glPictureContent).MapResult.IncludeBlock, gcolInformationSets.PrimaryInformationSet().StandardSampledData.Include, gcolResultDocuments.Item(glPictureContent).MapResult.IncludePoint, lData, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID, True)
									End If
								End If
								gbReDrawTrueThreeD = True
								gclsCanvasEvents.IAmDrawingAPolygon = False
								MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)
							End If
							' As with freehand shapes, the list box and toolbar are refreshed for
							' kept and dropped shapes alike before returning.
							FillPolygonsOnThisLayerBox(gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel, gclsStepForms.SetEmptyFileExtents.lstPolygonsOnThisLayer)
							gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
							Exit Sub
						End If
					End If
				End If
			End If
			lConstants = Nothing
		End If
	End Sub

#End Region

End Class
