' Handles the map window's resize, double-click and Delete-key events, and edits the segments of
' the active polygon while it is being drawn or changed. Every handler reads and sets shared
' global state, chiefly the gclsCanvasEvents mode flags, gclsActivePolygonStructure,
' glPictureContent and gbReDrawTrueThreeD, and ends by redrawing through MasterGraphControl or the
' legend and annotation routines. A double-click either finishes the polygon being drawn, opens
' the point editor for the selected vertex, or leaves editing mode when no vertex is selected.
' Resize refits the picture to the form and then redraws the graph when the 2-D viewer is visible,
' or only the legend and annotations when it is not. StretchEllipseDuringEditing and DeleteVertex
' change the polygon's segment arrays directly; the first also passes a new vertex id back to its
' caller by reference.
Partial Class frmMap
    Inherits System.Windows.Forms.Form
	Implements ThreeD.IHasDBForSavingViews
    ''' <summary>
    ''' Draws guide lines from each graph line's value at the cursor X to both plot axes, as an L
    ''' shape for each line; because DrawReversibleLine inverts screen pixels, calling it again with
    ''' the same cursor position erases them.
    ''' </summary>
    Public Sub MoveTheCostLines_OLD(ByRef aclsGraphStructure As clsGraphStructure, ByRef adScreenCoordinates As System.Drawing.Point)
        Dim alLine As Integer
        Dim adVerticalYValue() As Double
        Dim adScreenPoint2 As System.Drawing.Point
        Dim adScreenPoint As System.Drawing.PointF
        Dim dX As Double
        Dim dY As Double
        Dim tempPoint As System.Drawing.Point
        Dim alYs() As System.Drawing.Point
        Dim alXs() As System.Drawing.Point
        Dim priorYs() As System.Drawing.Point
        Dim adHotSpot As System.Drawing.PointF

        adHotSpot = New System.Drawing.PointF
        tempPoint = New System.Drawing.Point

        ' Only the X of this real-world point is kept; its Y is replaced for each line in the
        ' loops below.
        aclsGraphStructure.TranslateScreenCoordinatesIntoRealWorldCoordinates(adScreenCoordinates, adHotSpot)


        ' ReDim to NumberOfLines gives indices 0..N, and every loop runs from 1, so slot 0 is
        ' never used; with zero lines no loop runs and nothing is drawn.
        ReDim adVerticalYValue(aclsGraphStructure.NumberOfLines)
        For alLine = 1 To aclsGraphStructure.NumberOfLines
            adVerticalYValue(alLine) = ValueFromEmpiricalOneToOneGraph(aclsGraphStructure, alLine, adHotSpot.X)
        Next alLine

        ReDim alYs(aclsGraphStructure.NumberOfLines)
        ReDim alXs(aclsGraphStructure.NumberOfLines)
        ReDim priorYs(aclsGraphStructure.NumberOfLines)

        ' tempPoint becomes the screen position of the plot's minimum corner: its X is where the
        ' vertical axis sits and its Y is where the horizontal axis sits.
        adScreenPoint.X = aclsGraphStructure.HorizontalPlotMinimum
        adScreenPoint.Y = aclsGraphStructure.VerticalPlotMinimum
        aclsGraphStructure.TranslateRealWorldCoordinatesIntoScreenCoordinates(adScreenPoint, tempPoint)

        For alLine = 1 To aclsGraphStructure.NumberOfLines
            adHotSpot.Y = adVerticalYValue(alLine)
            aclsGraphStructure.TranslateRealWorldCoordinatesIntoScreenCoordinates(adHotSpot, adScreenPoint2)

            priorYs(alLine).X = adScreenPoint2.X
            priorYs(alLine).Y = adScreenPoint2.Y

            alXs(alLine).X = adScreenPoint2.X
            alXs(alLine).Y = tempPoint.Y

            alYs(alLine).X = tempPoint.X
            alYs(alLine).Y = adScreenPoint2.Y

        Next alLine

        For alLine = 1 To aclsGraphStructure.NumberOfLines
            adHotSpot.Y = adVerticalYValue(alLine)
            aclsGraphStructure.TranslateRealWorldCoordinatesIntoScreenCoordinates(adHotSpot, adScreenPoint2)
            priorYs(alLine).X = adScreenPoint2.X
            priorYs(alLine).Y = adScreenPoint2.Y

            alXs(alLine).X = adScreenPoint2.X
            alXs(alLine).Y = tempPoint.Y

            alYs(alLine).X = tempPoint.X
            alYs(alLine).Y = adScreenPoint2.Y

            ' For a line whose value maps to screen point (300,120), with the axis corner at
            ' (50,400), this draws (50,120)-(300,120) and then (300,120)-(300,400).
            System.Windows.Forms.ControlPaint.DrawReversibleLine(alYs(alLine), priorYs(alLine), System.Drawing.Color.Black)
            System.Windows.Forms.ControlPaint.DrawReversibleLine(priorYs(alLine), alXs(alLine), System.Drawing.Color.Black)

        Next alLine

    End Sub
	Public Sub SetPolygonLines(ByRef aclsPolygonStructure As clsPolygonStructure)

    End Sub
    Public Sub SetTheVertices(ByRef aclsPolygonStructure As clsPolygonStructure)

    End Sub
   
	Private Sub cmdFinishedAdding_Click()

	End Sub
	''' <summary>
	''' alVertexID picks the side being dragged: 1 and 3 move the Y of the two horizontal segments
	''' (1 and 3), while 2 and 4 move the X of the two vertical segments (2 and 4). Each block
	''' writes the shared coordinate into both ends of its own segment and into the touching ends of
	''' the neighbouring segments, so the four corners stay joined.
	''' </summary>
	Public Sub StretchEllipseDuringEditing(ByRef aclsMap As clsMapStructure, ByRef aclsPolygonStructure As clsPolygonStructure, ByRef alVertexID As Integer, ByVal aclsScreenCoordinates As System.Drawing.Point)
		Dim adMapCoordinates As System.Drawing.PointF
        Dim lclsPolygonStructure As clsPolygonStructure

        lclsPolygonStructure = aclsPolygonStructure

		' Only one of the converted coordinates is used, Y for sides 1 and 3 and X for sides 2 and
		' 4.
		aclsMap.ConvertScreenXYCoordinatesToMapCoordinates(aclsScreenCoordinates, adMapCoordinates)

		If alVertexID = 1 Then
			lclsPolygonStructure.FirstY(1) = adMapCoordinates.Y
			lclsPolygonStructure.SecondY(1) = adMapCoordinates.Y
			lclsPolygonStructure.FirstY(2) = adMapCoordinates.Y
			lclsPolygonStructure.SecondY(4) = adMapCoordinates.Y
			' When side 1 is dragged past side 3, the id becomes 3 and the following block runs in
			' the same call. Example: FirstY(3)=10 and the cursor is at Y=5, so side 1 moves to 5,
			' the id becomes 3, and side 3 is also set to 5; the caller then receives 3 and keeps
			' dragging that side.
			If lclsPolygonStructure.FirstY(1) < lclsPolygonStructure.FirstY(3) Then alVertexID = 3
		End If

		If alVertexID = 2 Then
			lclsPolygonStructure.SecondX(1) = adMapCoordinates.X
			lclsPolygonStructure.FirstX(2) = adMapCoordinates.X
			lclsPolygonStructure.SecondX(2) = adMapCoordinates.X
			lclsPolygonStructure.FirstX(3) = adMapCoordinates.X
			If lclsPolygonStructure.FirstX(2) < lclsPolygonStructure.FirstX(4) Then alVertexID = 4
		End If

		If alVertexID = 3 Then
			lclsPolygonStructure.SecondY(2) = adMapCoordinates.Y
			lclsPolygonStructure.FirstY(3) = adMapCoordinates.Y
			lclsPolygonStructure.SecondY(3) = adMapCoordinates.Y
			lclsPolygonStructure.FirstY(4) = adMapCoordinates.Y
			' Because block 1 has already run, a switch from 3 to 1 here, like one from 4 to 2
			' below, only changes the id returned to the caller during this call.
			If lclsPolygonStructure.FirstY(3) > lclsPolygonStructure.FirstY(1) Then alVertexID = 1
		End If

		If alVertexID = 4 Then
			lclsPolygonStructure.FirstX(1) = adMapCoordinates.X
			lclsPolygonStructure.FirstX(4) = adMapCoordinates.X
			lclsPolygonStructure.SecondX(4) = adMapCoordinates.X
			lclsPolygonStructure.SecondX(3) = adMapCoordinates.X
			If lclsPolygonStructure.FirstX(4) > lclsPolygonStructure.FirstX(2) Then alVertexID = 2
		End If
        lclsPolygonStructure = Nothing
	End Sub
	Public Sub frmMap_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

		' Nothing is done while the application is ending or while this form or the main form is
		' minimized.
		If Not (gbSADAIsEnding Or (WindowState = System.Windows.Forms.FormWindowState.Minimized) Or (gfrmTheMainForm.WindowState = System.Windows.Forms.FormWindowState.Minimized)) Then

			' Any failing step is skipped and the next one runs, so a partial redraw gives no
			' error.
			On Error Resume Next

            Dim llDefaultLegendPosition As Integer
            Dim ldOrdinateLegendWidth As Double
            Dim ldExistingDataPlotMaximum As Double
            Dim ldExistingDataPlotMinimum As Double
            Dim rectClientSize As System.Drawing.Rectangle

			' Redraw happens only when no null picture is flagged, refresh is not suspended and a
			' primary information set exists.
			If Not (gbANullPictureIsPresent Or gbSuspendResizeRefresh Or gcolInformationSets.PrimaryInformationSet Is Nothing) Then

                ' While a point translation is in progress a reversible line is on screen; drawing
                ' it again with the same endpoints erases it before the repaint, and the flag
                ' stops it from being drawn or erased a second time.
                If gclsCanvasEvents.PointTranslationInProcess Then
                    If Not gclsCanvasEvents.TemporarilySuspendReversibleLineDrawing Then
                        System.Windows.Forms.ControlPaint.DrawReversibleLine(mReversibleLineFirstScreenPoint, mReversibleLineSecondScreenPoint, System.Drawing.Color.Black)
                        gclsCanvasEvents.TemporarilySuspendReversibleLineDrawing = True
                    End If
                End If
                ' The window parameters are written into the shared picture properties before
                ' either branch below refits the picture.
                SetWindowParametersInPictureProperties(gclsPictureProperties)

                If pbxTwoDViewer.Visible = True Then

                    MatchThePictureToTheForm(Me, TheMap.EngineeringAnnotations, gclsPictureProperties, mclsSADAConstants)

                    ' A glPictureContent of zero or less means there is nothing to redraw, so only
                    ' the refit runs.
                    If glPictureContent > 0 Then
                        If IsALineGraph(glPictureContent) Then

                            If gfrmGraphicsViewer.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
                                ' The 3-D redraw flag is cleared for a resize redraw, whereas
                                ' finishing a polygon on double-click sets it True.
                                gbReDrawTrueThreeD = False
                                MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, True)
                            End If
                        Else
                            If gfrmGraphicsViewer.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then

                                gbReDrawTrueThreeD = False
                                MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, True)
                            End If
                        End If
                    End If

                Else
                    ' With the 2-D viewer hidden, only the legend and engineering annotations are
                    ' refit and redrawn.
                    On Error Resume Next
                    If gfrmGraphicsViewer.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
                        rectClientSize = Me.ClientRectangle
                        ' A zero-height or zero-width client area is skipped, so no refit or
                        ' legend drawing runs on an empty area.
                        If rectClientSize.Height <> 0 And rectClientSize.Width <> 0 Then
                            MatchThePictureToTheForm(Me, TheMap.EngineeringAnnotations, gclsPictureProperties, mclsSADAConstants)

                            ' The legend scale is taken from the map's current data range before
                            ' the legend is drawn.
                            SetScalingForLegend(TheMap.Legend, TheMap.DataPlotMinimum, TheMap.DataPlotMaximum)

                            TheMap.Legend.DrawLegend()

                            TheMap.EngineeringAnnotations.DrawEngineeringAnnotations(TheMap.TwoDimensionalViewerState, gclsPictureProperties.TwoDViewerShouldBeShown)
                        End If
                    End If
                End If
            End If
		End If

    End Sub
    Private Sub GraphicsPictureBox_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
	''' <summary>
	''' Acts only for non-line-graph content, when judgmental points are not being added and polygon
	''' editing is on. The drawing mode is handled and left first; the vertex-editing mode is
	''' checked only when no polygon is being drawn.
	''' </summary>
	Public Sub GraphicsPictureBox_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GraphicsPicturebox.DoubleClick


        Dim bWithinTolerance As Boolean

        Dim lclsErrorReport As clsErrorReport
        Dim lclsPolygonStructure As clsPolygonStructure
        Dim lclsSADAConstants As New clsSADAConstants

        Dim dAbsoluteDifferenceY As Double
        Dim dAbsoluteDifferenceX As Double
        Dim adRealWorldCoordinates As System.Drawing.PointF
        Dim dYMapMinimum As Double
        Dim dXMapMinimum As Double
        Dim alHorizontalGraphicsBoxCoordinates As Single
        Dim alVerticalGraphicsBoxCoordinates As Single
        Dim adGraphicsBoxCoordinates As System.Drawing.Point
        Dim dXMapCoordinate As Double
        Dim dYMapCoordinate As Double
        Dim sItemKey As String
        Dim lTemporaryYCoordinate As Double
        Dim lTemporaryXCoordinate As Double

        lclsErrorReport = New clsErrorReport

        If Not IsALineGraph(glPictureContent) Then

            If Not gclsCanvasEvents.AddingJudgmentalPoints Then
                If gclsCanvasEvents.PolygonEditingIsOn Then

                    If gclsCanvasEvents.IAmDrawingAPolygon Then

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                        'The polygon is complete
                        If gclsActivePolygonStructure.Style = 1 Then
                            ' Removing the current last segment twice drops the final two
                            ' segments, since NumberOfLines shrinks after each call.
                            gclsActivePolygonStructure.RemoveALineSegment((gclsActivePolygonStructure.NumberOfLines))
                            gclsActivePolygonStructure.RemoveALineSegment((gclsActivePolygonStructure.NumberOfLines))
                        End If

                        If gclsActivePolygonStructure.Style = 1 Then
                            ' Only style 1 polygons are added to the current layer's polygon
                            ' collection here.
                            gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(gclsActivePolygonStructure)
                        End If


                        ' Spatial inclusions and the full redraw run only when the polygon level
                        ' has at least one segment.
                        If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.NumberOfLineSegmentsOnThisLevel > 0 Then

                            If gclsPictureProperties.UpdateMapWhenDrawingShapes Then
                                ' ChemicalID is used as the key into gcolGeospatialParameters, so
                                ' inclusions are configured only for a positive id.
                                If ChemicalID > 0 Then
                                    ConfigureSpatialInclusions(glPictureContent, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Easting, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Northing, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Depth, gcolLayerDesigns.CurrentLayerDesign.Layers, gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock, gcolInformationSets.PrimaryInformationSet.StandardSampledData.Include, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludePoint, lclsErrorReport, gclsDataQueryTools.MediaData, gclsNewSampleDesignParameters.NewSampleDesignID, True)
                                End If
                            End If
                            ' This redraw rebuilds the 3-D view, and clearing IAmDrawingAPolygon
                            ' ends drawing mode before MasterGraphControl runs.
                            gbReDrawTrueThreeD = True
                            gclsCanvasEvents.IAmDrawingAPolygon = False

                            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

                        End If

                        ' The layer's polygon list and the main form's menus are refreshed even
                        ' when the level has no segments, and Exit Sub then skips the editing
                        ' branch.
                        FillPolygonsOnThisLayerBox(gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel, gclsStepForms.SetEmptyFileExtents.lstPolygonsOnThisLayer)

                        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

                        Exit Sub

                    End If


                    If gclsCanvasEvents.IAmEditingAPolygon Then

                        ' A positive VertexId means a vertex is selected; otherwise the
                        ' double-click ends polygon editing in the Else branch below.
                        If VertexId > 0 Then

                            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(System.Windows.Forms.Control.MousePosition, adRealWorldCoordinates)

                            With gclsActivePolygonStructure
                                ' For style 2 each vertex is the midpoint of one side of the box
                                ' given by segments 1 and 2. Example: FirstX(1)=0, SecondX(1)=10
                                ' and FirstY(1)=20 put vertex 1 at (5,20).
                                If .Style = 2 Then
                                    Select Case VertexId
                                        Case 1
                                            dXMapCoordinate = (.FirstX(1) + .SecondX(1)) / 2
                                            dYMapCoordinate = .FirstY(1)
                                        Case 2
                                            dXMapCoordinate = .SecondX(1)
                                            dYMapCoordinate = (.FirstY(1) + .FirstY(2)) / 2
                                        Case 3
                                            dXMapCoordinate = (.FirstX(1) + .SecondX(1)) / 2
                                            dYMapCoordinate = .FirstY(2)
                                        Case 4
                                            dXMapCoordinate = .FirstX(1)
                                            dYMapCoordinate = (.FirstY(1) + .FirstY(2)) / 2
                                    End Select
                                End If

                                ' For style 1 the vertex id indexes the segment whose start point
                                ' is that vertex.
                                If .Style = 1 Then
                                    dXMapCoordinate = .FirstX(VertexId)
                                    dYMapCoordinate = .FirstY(VertexId)
                                End If

                                ' For style 3 the four vertices are the start and end points of
                                ' segments 1 and 2.
                                If .Style = 3 Then
                                    Select Case VertexId
                                        Case 1
                                            dXMapCoordinate = .FirstX(1)
                                            dYMapCoordinate = .FirstY(1)
                                        Case 2
                                            dXMapCoordinate = .SecondX(1)
                                            dYMapCoordinate = .SecondY(1)
                                        Case 3
                                            dXMapCoordinate = .SecondX(2)
                                            dYMapCoordinate = .SecondY(2)
                                        Case 4
                                            dXMapCoordinate = .FirstX(2)
                                            dYMapCoordinate = .FirstY(2)
                                    End Select
                                End If

                            End With

                            ' The dialog is seeded with the vertex's current map coordinates.
                            ' After the call, dX and dY are used as its new location, and
                            ' bWithinTolerance decides whether the move is applied.
                            gfrmPolygonPointEditor = New frmPolygonPointEditor

                            gfrmPolygonPointEditor.ShowTheForm(dXMapCoordinate, dYMapCoordinate, bWithinTolerance)
                            gfrmPolygonPointEditor.UnloadTheForm()
                            gfrmPolygonPointEditor.Dispose()

                            If bWithinTolerance Then
                                adRealWorldCoordinates.X = dXMapCoordinate
                                adRealWorldCoordinates.Y = dYMapCoordinate
                                TheMap.ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(dXMapCoordinate, dYMapCoordinate, alHorizontalGraphicsBoxCoordinates, alVerticalGraphicsBoxCoordinates)

                                adGraphicsBoxCoordinates.X = alHorizontalGraphicsBoxCoordinates
                                adGraphicsBoxCoordinates.Y = alVerticalGraphicsBoxCoordinates

                                TheMap.ConvertGraphicsBoxCoordinatesToScreenXYCoordinates(adGraphicsBoxCoordinates, adGraphicsBoxCoordinates)

                                ' The polygon segments are moved to the accepted map coordinates.
                                MoveThePolygonLinesDuringEditing(TheMap, gclsActivePolygonStructure, VertexId, adRealWorldCoordinates)
                            End If
                            ' The picture box is refreshed and the 2-D picture redrawn before the
                            ' active polygon is drawn over it in blue, so the overlay ends up on
                            ' top.
                            GraphicsPicturebox.Refresh()
                            RedrawTwoDPictureBox()
                            TheMap.DrawAPolygonStructureOverTheMap(gclsActivePolygonStructure, System.Drawing.Color.Blue, True, VertexId, "doubleclick")


                        Else
                            ' Every editing flag is cleared and the active polygon released before
                            ' the menus are updated and the map is redrawn without the overlay.
                            gclsCanvasEvents.IAmEditingAPolygon = False
                            gclsCanvasEvents.AnEntirePolygonIsSelected = False
                            gclsCanvasEvents.APolygonVertexIsSelected = False
                            gclsActivePolygonStructure = Nothing
                            gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

                            MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, gfrmGraphicsViewer.GraphicsPicturebox, gfrmGraphicsViewer.mTwoDViewerBitmap, gfrmGraphicsViewer.mTwoDViewerGraphics, gfrmGraphicsViewer.pbxDefaultViewLegendBox, gfrmGraphicsViewer.mDefaultLegendGraphics, gfrmGraphicsViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)


                        End If
                    End If

                End If
            End If
        End If

        lclsSADAConstants = Nothing


    End Sub
    Private Sub GraphicsPictureBox_DragDrop(ByRef Source As System.Windows.Forms.Control, ByRef X As Single, ByRef Y As Single)

    End Sub
    Private Sub GraphicsPictureBox_KeyDown(ByRef KeyCode As Short, ByRef Shift As Short)

        Dim lErrorcounter As Integer
        Dim lclsErrorReport As clsErrorReport
        Dim lclsUserSample As clsUserSample
        Dim lCoreID As Integer
        Dim lscolUserCollectionKey As String


        lclsErrorReport = New clsErrorReport

        ' Only the Delete key acts, and only while judgmental points are being added and one is
        ' selected.
        If KeyCode = System.Windows.Forms.Keys.Delete Then

            If gclsCanvasEvents.AddingJudgmentalPoints Then
                If gclsCanvasEvents.JudgmentalPointId > 0 Then
                    ' When the selected sample belongs to a core (a CoreID above zero), every user
                    ' sample with that CoreID is removed; otherwise only the sample keyed by the
                    ' selected id is removed.
                    If gclsNewSampleDesignParameters.UserDefinedSamples(CStr(gclsCanvasEvents.JudgmentalPointId)).CoreID > 0 Then
                        lCoreID = gclsNewSampleDesignParameters.UserDefinedSamples(CStr(gclsCanvasEvents.JudgmentalPointId)).CoreID
                        For Each lclsUserSample In gclsNewSampleDesignParameters.UserDefinedSamples
                            If lclsUserSample.CoreID = lCoreID Then
                                lscolUserCollectionKey = lclsUserSample.Key
                                gclsNewSampleDesignParameters.UserDefinedSamples.Remove(lscolUserCollectionKey)
                            End If
                        Next
                    Else
                        lscolUserCollectionKey = CStr(gclsCanvasEvents.JudgmentalPointId)
                        gclsNewSampleDesignParameters.UserDefinedSamples.Remove(lscolUserCollectionKey)
                    End If
                    ' Resetting the id to zero clears the selection, so a second Delete press does
                    ' nothing.
                    gclsCanvasEvents.JudgmentalPointId = 0
                End If
            End If

        End If

    End Sub
	Public Sub DeleteVertex(ByRef aclsActivePolygonStructure As clsPolygonStructure, ByRef alVertexID As Integer)

        Dim lclsErrorReport As clsErrorReport

        lclsErrorReport = New clsErrorReport

        ' A vertex is removed only while more than three segments remain, so the polygon never drops
        ' below three segments.
        If aclsActivePolygonStructure.NumberOfLines > 3 Then
            ' The vertex id is passed as the index of the segment to remove.
            aclsActivePolygonStructure.RemoveALineSegment(alVertexID)
            SetTheVertices(aclsActivePolygonStructure)
            SetPolygonLines(aclsActivePolygonStructure)
        End If

    End Sub

End Class
