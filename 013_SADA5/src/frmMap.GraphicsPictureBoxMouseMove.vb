' Tracks mouse movement over the map picture box and drives whichever canvas tool the shared
' gclsCanvasEvents object marks as active. The tools are rubber-band rectangles for zooming and
' site extents, reversible lines for measuring and geocoding, brush-based user model editing,
' dragging judgmental sample points, and drawing or moving polygons. Each branch reads the cursor
' in screen coordinates and converts it through TheMap into picture-box and map coordinates. The
' results are stored on gclsCanvasEvents or handed to the Control... routines called here. Most
' rubber-band branches redraw the base picture first and then paint a temporary overlay, so each
' move replaces the previous frame. The zoom, shift, measure and model-edit branches exit early,
' while the other paths end by writing the cursor's map coordinates to the main form's status bar.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.FileIO

Partial Friend Class frmMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every mouse move, so each branch does one frame of work: erase or redraw, update the
    ''' stored second point, then draw again. Branches are chosen by flags on gclsCanvasEvents, and
    ''' the first chain of checks takes priority because several of its branches exit.
    ''' </summary>
    Public Sub GraphicsPictureBox_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GraphicsPicturebox.MouseMove
        '---------------------------------------------------------------------------
        ' 8.15.01
        '---------------------------------------------------------------------------
        Dim ScreenPt As System.Drawing.Point
        Dim GraphicsPictureBoxPt As System.Drawing.Point
        Dim MapCoord As System.Drawing.PointF
        Dim lX1 As Single
        Dim lY1 As Single
        Dim lX2 As Single
        Dim lY2 As Single
        Dim penDestruction As Pen
        Dim penConstruction As Pen
        Dim GraphicsBoxPointB As PointF
        Dim GraphicsBoxPointA As PointF
        Dim lMapGridBoxID As Integer
        Dim lMapID As Integer
        Dim sRasterLayersFile As String
        Dim StartingPoint As System.Drawing.Point
        Dim EndingPoint As System.Drawing.Point
        Dim lColor As Integer
        Dim GraphicsPictureBoxPt1 As Point
        Dim GraphicsPictureBoxPt2 As Point
        Dim MapPoint As System.Drawing.PointF
        Dim ii As Integer
        Dim MapPoint1 As System.Drawing.PointF
        Dim MapPoint2 As System.Drawing.PointF
        Dim GraphicsBoxPoint As System.Drawing.Point
        Dim d As Double
        Dim m As Double
        Dim b As Double
        Dim MapPoint1a As PointF
        Dim MapPoint2a As PointF
        Dim MapPoint2c As System.Drawing.PointF
        Dim MapPoint1c As System.Drawing.PointF
        Dim oSADA As clsSADAConstants
        Dim GraphicsPictureBoxPointOne As Point
        Dim GraphicsPictureBoxPointTwo As Point
        Dim GraphicsPictureBoxTemporaryPoint As Point
        Dim TwoDGrid As clsGridDefinition
        Dim PaintToolSelection As Integer
        Dim VariographySet As clsVariographyCutoff
        Dim LayerForm As frmLayer
        Dim LayerBrushColor As System.Drawing.Color
        Dim GraphicsPictureBoxCorner1 As Point
        Dim GraphicsPictureBoxCorner2 As Point
        Dim Constant As Double
        Dim DrawValue As Single
        Dim penPolyline As Pen
        Dim CopiedPolygonStructure As clsPolygonStructure
        Dim lVertexId As Integer
        Dim lContextCode As Integer
        Dim sMenuOrigin As String
        Dim plShapefileLayerOrderingId As Integer
        Dim TempPolygonStructure As clsPolygonStructure
        Dim pX2(,) As Single
        Dim pY2(,) As Single
        Dim px1(,) As Single
        Dim py1(,) As Single
        Dim lNnodes As Integer
        Dim lNVertices As Integer
        Dim lNrings As Integer
        Dim lNparts As Integer
        Dim lPart As Integer
        Dim mSiteArea As Double
        Dim lRing As Integer
        Dim PolygonIsContinuousRing As Boolean
        Dim oCanvasEvents As clsCanvasEvents
        Dim myPictureBoxA As PictureBox
        Dim TwoDGridDefinition As clsGridDefinition
        Dim TwoDPaintToolSelection As Integer
        Dim frmStepEditUserModel As frmStepEditUserModel
        Dim LineColor As System.Drawing.Color
        Dim cceShapefilesStep As clsCanvasEvents
        Dim cceMeasurementToolForDisplay As clsCanvasEvents
        Dim cceMeasurementTool As clsCanvasEvents
        Dim oCanvasEventsSHP As clsCanvasEvents
        Dim oCanvasEventsWatershed As clsCanvasEvents
        Dim cceZoomOutTool As clsCanvasEvents
        Dim cceZoomInTool As clsCanvasEvents
        Dim MapPointInMapCoordinates3 As PointF
        Dim MapPointInMapCoordinates2 As PointF
        Dim MapPointInMapCoordinates1 As PointF
        Dim cceMeasurementCanvasEvents As clsCanvasEvents
        Dim MapPointInMapCoordinates4 As PointF
        Dim GraphicsPictureBoxPointInPictureBoxCoordinates As PointF
        Dim GraphicsPictureBoxObject As System.Drawing.Graphics
        Dim oUserSample As clsUserSample


        ' Without the shared canvas state there is no active tool to serve, so nothing is updated,
        ' not even the status bar coordinates.
        If gclsCanvasEvents Is Nothing Then Exit Sub

        ' added 3.23.05'
        penPolyline = New Pen(System.Drawing.Color.Brown, 2)
        ' Both pens are made on each event and dashed below. Every exit path disposes them, so any
        ' new Exit Sub added here has to dispose them as well.
        penConstruction = New Pen(System.Drawing.Color.Black, 2)
        oSADA = New clsSADAConstants

        GraphicsPictureBoxPt2 = New Point
        GraphicsPictureBoxPt1 = New Point
        penPolyline.DashStyle = Drawing2D.DashStyle.Dash
        penConstruction.DashStyle = Drawing2D.DashStyle.Dash

        ' The zoom, correlation, shift, measure and user-model branches only run once
        ' TheSADAFileName is set. Site extents and the tools after this block do not depend on it.
        If TheSADAFileName <> "" Then  ' test to see to see if a project file has been opened
            ' added 2.8.05'
            If gclsCanvasEvents.ZoomingIn Then
                ' ZoomingIn marks the tool as chosen and ZoomingInProgress marks a drag underway.
                ' With the tool chosen but no drag, execution falls past this block to the checks
                ' below.
                If gclsCanvasEvents.ZoomingInProgress Then

                    ' added 8.6.04'
                    gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                    ' The cursor comes from Control.MousePosition in screen coordinates, which is
                    ' what both conversion routines take. Both the picture-box and map forms of
                    ' the second point are kept on the shared object.
                    TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInPictureboxCoordinates)
                    TheMap.ConvertScreenXYCoordinatesToMapCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInMapCoordinates)

                    cceZoomInTool = gclsCanvasEvents
                    ' Min and max normalise the two corners so the rectangle has a non-negative
                    ' size whichever way the user drags. For example, first (200,50) and second
                    ' (120,90) give X 120, Y 50, width 80 and height 40.
                    lX1 = System.Math.Min(cceZoomInTool.FirstPointInPictureboxCoordinates.X, cceZoomInTool.SecondPointInPictureboxCoordinates.X)
                    lY1 = System.Math.Min(cceZoomInTool.FirstPointInPictureboxCoordinates.Y, cceZoomInTool.SecondPointInPictureboxCoordinates.Y)

                    lX2 = System.Math.Max(cceZoomInTool.FirstPointInPictureboxCoordinates.X, cceZoomInTool.SecondPointInPictureboxCoordinates.X)
                    lY2 = System.Math.Max(cceZoomInTool.FirstPointInPictureboxCoordinates.Y, cceZoomInTool.SecondPointInPictureboxCoordinates.Y)
                    cceZoomInTool = Nothing

                    ' Redrawing the base picture erases the previous frame's rectangle before the
                    ' new one is drawn.
                    RedrawTwoDPictureBox()

                    ' CreateGraphics draws straight onto the control surface rather than into the
                    ' stored picture, so the next redraw wipes this rectangle. The Graphics object
                    ' is disposed right after use.
                    GraphicsPictureBoxObject = TheMap.PictureBox.CreateGraphics

                    ' draw a dashed rectangle
                    GraphicsPictureBoxObject.DrawRectangle(penPolyline, lX1, lY1, Math.Abs(lX2 - lX1), Math.Abs(lY2 - lY1))
                    GraphicsPictureBoxObject.Dispose()

                    cceZoomInTool = gclsCanvasEvents
                    lX1 = System.Math.Min(cceZoomInTool.FirstPointInMapCoordinates.X, cceZoomInTool.SecondPointInMapCoordinates.X)
                    lX2 = System.Math.Max(cceZoomInTool.FirstPointInMapCoordinates.X, cceZoomInTool.SecondPointInMapCoordinates.X)
                    lY1 = System.Math.Min(cceZoomInTool.FirstPointInMapCoordinates.Y, cceZoomInTool.SecondPointInMapCoordinates.Y)
                    lY2 = System.Math.Max(cceZoomInTool.FirstPointInMapCoordinates.Y, cceZoomInTool.SecondPointInMapCoordinates.Y)

                    cceZoomInTool = Nothing
                    penPolyline.Dispose()
                    penConstruction.Dispose()
                    ' Exiting here skips everything below, including the status bar coordinate
                    ' readout, for as long as a zoom drag is in progress.
                    Exit Sub
                End If

            ElseIf gclsCanvasEvents.ZoomingOut Then
                ' Follows the same sequence as zooming in and tests the same ZoomingInProgress
                ' flag.
                If gclsCanvasEvents.ZoomingInProgress Then

                    ' added 8.6.04'
                    gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                    TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInPictureboxCoordinates)
                    TheMap.ConvertScreenXYCoordinatesToMapCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInMapCoordinates)

                    cceZoomOutTool = gclsCanvasEvents
                    lX1 = System.Math.Min(cceZoomOutTool.FirstPointInPictureboxCoordinates.X, cceZoomOutTool.SecondPointInPictureboxCoordinates.X)
                    lY1 = System.Math.Min(cceZoomOutTool.FirstPointInPictureboxCoordinates.Y, cceZoomOutTool.SecondPointInPictureboxCoordinates.Y)

                    lX2 = System.Math.Max(cceZoomOutTool.FirstPointInPictureboxCoordinates.X, cceZoomOutTool.SecondPointInPictureboxCoordinates.X)
                    lY2 = System.Math.Max(cceZoomOutTool.FirstPointInPictureboxCoordinates.Y, cceZoomOutTool.SecondPointInPictureboxCoordinates.Y)
                    cceZoomOutTool = Nothing

                    RedrawTwoDPictureBox()

                    GraphicsPictureBoxObject = TheMap.PictureBox.CreateGraphics

                    ' draw a dashed rectangle
                    GraphicsPictureBoxObject.DrawRectangle(penPolyline, lX1, lY1, Math.Abs(lX2 - lX1), Math.Abs(lY2 - lY1))
                    GraphicsPictureBoxObject.Dispose()

                    cceZoomOutTool = gclsCanvasEvents
                    lX1 = System.Math.Min(cceZoomOutTool.FirstPointInMapCoordinates.X, cceZoomOutTool.SecondPointInMapCoordinates.X)
                    lX2 = System.Math.Max(cceZoomOutTool.FirstPointInMapCoordinates.X, cceZoomOutTool.SecondPointInMapCoordinates.X)
                    lY1 = System.Math.Min(cceZoomOutTool.FirstPointInMapCoordinates.Y, cceZoomOutTool.SecondPointInMapCoordinates.Y)
                    lY2 = System.Math.Max(cceZoomOutTool.FirstPointInMapCoordinates.Y, cceZoomOutTool.SecondPointInMapCoordinates.Y)

                    cceZoomOutTool = Nothing
                    penPolyline.Dispose()
                    penConstruction.Dispose()
                    Exit Sub
                End If

                ' added 7.14.05'
            ElseIf gclsCanvasEvents.CorrelationModelingEditToolIsActivated Then
                ' While an edit drag is underway the work is delegated; otherwise only the three
                ' gray reference boxes are drawn. Unlike the other tools this branch does not
                ' exit, so the checks below and the status bar update still run.
                If gclsCanvasEvents.CorrelationModelingEditingisInProgress Then
                    ControlEditingTheCorrelationStructure()
                Else
                    ' The set is looked up by the currently selected primary and secondary
                    ' chemical IDs with an empty third key, then indexed by glCutoffCounter.
                    VariographySet = gcolVariographySets(gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "")(glCutoffCounter)
                    '**** Call a routine that will draw just the origin graphic
                    ' and the major and minor graphics
                    TheGraph.DrawACorrelationEditBoxOverTheMap(0, VariographySet.Nugget, Color.Gray)
                    ' The first box sits at range 0 with height equal to the nugget. The next two
                    ' sit at the major and minor ranges with height nugget plus first-structure
                    ' contribution, so nugget 0.2 and contribution 0.5 put them at height 0.7.
                    TheGraph.DrawACorrelationEditBoxOverTheMap(VariographySet.CorrelationFirst.MajorRange, VariographySet.CorrelationFirst.Contribution + VariographySet.Nugget, Color.Gray)
                    TheGraph.DrawACorrelationEditBoxOverTheMap(VariographySet.CorrelationFirst.MinorRange, VariographySet.CorrelationFirst.Contribution + VariographySet.Nugget, Color.Gray)
                End If
            End If

            ' This chain is separate from the zoom chain above. It is reached after the
            ' correlation branch, or when a zoom tool is chosen but no drag is underway.
            If gclsCanvasEvents.ShiftingPicture Then ' added 5.11.05'
                If gclsCanvasEvents.ShiftingThePictureInProgress Then

                    ' added 8.6.04'
                    gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition

                    ' ControlShiftingThePicture works from the second screen point just stored, so
                    ' that assignment must come first.
                    ControlShiftingThePicture()
                    penPolyline.Dispose()
                    penConstruction.Dispose()
                    Exit Sub

                End If

            ElseIf gclsCanvasEvents.MeasuringDistance Then
                ' DrawReversibleLine draws by inverting screen pixels, so drawing the old line a
                ' second time erases it. The order erase, move second point, draw again keeps
                ' exactly one line on screen.
                If gclsCanvasEvents.ActualMeasuringInProgress Then
                    ' added 4.11.05'
                    System.Windows.Forms.ControlPaint.DrawReversibleLine(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.SecondPointInScreenCoordinates, Drawing.Color.Black)
                    gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                    ' The second point also gets a vertical value, taken from the current layer's
                    ' VerticalInterpolationPoint at the time of the move.
                    gclsCanvasEvents.SecondZ = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.VerticalInterpolationPoint
                    System.Windows.Forms.ControlPaint.DrawReversibleLine(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.SecondPointInScreenCoordinates, Drawing.Color.Black)

                End If
                ' The measuring tool exits on every move, whether or not a measurement is
                ' underway, so the status bar readout never updates while this tool is chosen.
                penPolyline.Dispose()
                penConstruction.Dispose()
                Exit Sub

            ElseIf gclsCanvasEvents.InEditUserModelMode Then
                ' The brush window is redrawn at the cursor's map position on every move. It uses
                ' the paint tool selection, the user model's grid definition and the
                ' mReversibleRectangle kept on the form.
                gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInMapCoordinates)
                ControlPaintBrushWindow(gclsCanvasEvents.SecondPointInMapCoordinates, gclsStepForms.EditUserModel.PaintToolSelection, gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GridDefinition, mReversibleRectangle, gclsCanvasEvents)
                ' Only while editing is in progress are the picture-box coordinates computed and
                ' the model changed through ControlModelEditing. That routine receives the viewer
                ' bitmap, its graphics, the picture box and the spatial mapper.
                If gclsCanvasEvents.EditingUserModelInProgress Then
                    TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInPictureboxCoordinates)
                    ControlModelEditing(gclsCanvasEvents, gcolLayerDesigns, gcolInformationSets.PrimaryInformationSet.UserDefinedModel, gclsStepForms, mTwoDViewerBitmap, mTwoDViewerGraphics, GraphicsPicturebox, mclsSpatialMapper)
                End If
                penPolyline.Dispose()
                penConstruction.Dispose()
                Exit Sub
            End If  ' added 4.11.05'
        End If ' added 4.11.05'

        ' This check sits outside the project-file test, so the site extents rectangle is drawn
        ' even before TheSADAFileName is set. It follows the zoom pattern, except that the pen
        ' takes the preferred site boundary box color.
        If gclsCanvasEvents.DrawingSiteExtents Then
            If gclsCanvasEvents.DrawingSiteExtentsIsUnderway Then

                ' added 8.6.04'
                gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInPictureboxCoordinates)
                TheMap.ConvertScreenXYCoordinatesToMapCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInMapCoordinates)

                oCanvasEvents = gclsCanvasEvents
                lX1 = System.Math.Min(oCanvasEvents.FirstPointInPictureboxCoordinates.X, oCanvasEvents.SecondPointInPictureboxCoordinates.X)
                lY1 = System.Math.Min(oCanvasEvents.FirstPointInPictureboxCoordinates.Y, oCanvasEvents.SecondPointInPictureboxCoordinates.Y)

                lX2 = System.Math.Max(oCanvasEvents.FirstPointInPictureboxCoordinates.X, oCanvasEvents.SecondPointInPictureboxCoordinates.X)
                lY2 = System.Math.Max(oCanvasEvents.FirstPointInPictureboxCoordinates.Y, oCanvasEvents.SecondPointInPictureboxCoordinates.Y)
                oCanvasEvents = Nothing

                RedrawTwoDPictureBox()

                GraphicsPictureBoxObject = TheMap.PictureBox.CreateGraphics
                ' draw a dashed rectangle
                penPolyline.Color = TheMap.ColorPreferencesForVariousItems.SiteBoundaryBoxColor.ColorValue
                GraphicsPictureBoxObject.DrawRectangle(penPolyline, lX1, lY1, Math.Abs(lX2 - lX1), Math.Abs(lY2 - lY1))
                GraphicsPictureBoxObject.Dispose()

                oCanvasEvents = gclsCanvasEvents
                ' The map-coordinate corners are normalised the same way, giving minimum and
                ' maximum easting and northing whichever direction the drag went.
                lX1 = System.Math.Min(oCanvasEvents.FirstPointInMapCoordinates.X, oCanvasEvents.SecondPointInMapCoordinates.X)
                lX2 = System.Math.Max(oCanvasEvents.FirstPointInMapCoordinates.X, oCanvasEvents.SecondPointInMapCoordinates.X)
                lY1 = System.Math.Min(oCanvasEvents.FirstPointInMapCoordinates.Y, oCanvasEvents.SecondPointInMapCoordinates.Y)
                lY2 = System.Math.Max(oCanvasEvents.FirstPointInMapCoordinates.Y, oCanvasEvents.SecondPointInMapCoordinates.Y)
                oCanvasEvents = Nothing

                ' added 8.11.04'
                If lX2 <> lX1 And lY2 <> lY1 Then
                    ' The text boxes are filled only when the box has non-zero width and height,
                    ' so a click without a drag leaves the earlier values. With Option Strict Off,
                    ' each Single is converted to text implicitly.
                    gclsStepForms.SetEmptyFileExtents.txtMinEastingExtent.Text = lX1
                    gclsStepForms.SetEmptyFileExtents.txtMaxEastingExtent.Text = lX2
                    gclsStepForms.SetEmptyFileExtents.txtMinNorthingExtent.Text = lY1
                    gclsStepForms.SetEmptyFileExtents.txtMaxNorthingExtent.Text = lY2
                End If
            End If
        ElseIf gclsCanvasEvents.DrawingCostReaderLines Then
            ' The cost reader line tool hands all of its work to ControlCostLineReaderLocations,
            ' passing the line reader form, the graph and the canvas state.
            ControlCostLineReaderLocations(True, gfrmLineReader, TheGraph, gclsCanvasEvents)

        ElseIf (gclsCanvasEvents.RotateAndStretchViaPointTranslation _
                    Or gclsCanvasEvents.PinPointTranslation _
                    Or gclsCanvasEvents.TwoPointGeocoding) _
                    And Not gclsCanvasEvents.ShiftingPicture _
                    And Not gclsCanvasEvents.ZoomingIn _
                    And Not gclsCanvasEvents.ZoomingOut Then


            ' The geocoding branch needs one of the three translation modes and never runs while
            ' shifting or zooming. Within it, nothing happens until a point translation is
            ' underway.
            If gclsCanvasEvents.PointTranslationInProcess Then
                ' A set suspend flag skips one move's drawing and is then cleared, so the
                ' reversible line resumes on the following move.
                If Not gclsCanvasEvents.TemporarilySuspendReversibleLineDrawing Then

                    ' The previous line is erased by drawing it again at the stored screen
                    ' endpoints; without this step the inverted drawing would leave trails.
                    If gclsCanvasEvents.ReversibleLineIsDrawn Then
                        System.Windows.Forms.ControlPaint.DrawReversibleLine(mReversibleLineFirstScreenPoint, mReversibleLineSecondScreenPoint, System.Drawing.Color.Black)
                    End If
                    ' The moving end follows the cursor. The first geocode point stays fixed in
                    ' map coordinates and is converted to picture-box coordinates afresh on each
                    ' move.
                    gclsCanvasEvents.SecondGeocodePointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                    TheMap.ConvertScreenXYCoordinatesToMapCoordinates((gclsCanvasEvents.SecondGeocodePointInScreenCoordinates), gclsCanvasEvents.SecondGeocodePointInMapCoordinates)

                    TheMap.ConvertMapXYCoordinatesToGraphicsBoxCoordinatesA(gclsCanvasEvents.FirstGeocodePointInMapCoordinates, GraphicsPictureBoxPointOne)
                    TheMap.ConvertMapXYCoordinatesToGraphicsBoxCoordinatesA(gclsCanvasEvents.SecondGeocodePointInMapCoordinates, GraphicsPictureBoxPointTwo)
                    ' The fixed end starts at its own picture-box position and is moved only if it
                    ' lies beyond the left or right edge of GraphicsPicturebox.
                    GraphicsPictureBoxTemporaryPoint.X = GraphicsPictureBoxPointOne.X
                    GraphicsPictureBoxTemporaryPoint.Y = GraphicsPictureBoxPointOne.Y

                    ' test both X & Y for its
                    '   a) extent along the left side of the graphics picture box
                    '       1) if so, then calculate the intersection with the top or bottom if necessary
                    '   b) extent along the right side of the graphics picture box
                    '       1) if so, then calculate the intersection with the top or bottom if necessary
                    '   c) extent along the top side of the graphics picture box
                    '   d) extent along the bottom side of the graphics picture box
                    If GraphicsPictureBoxPointOne.X < GraphicsPicturebox.Left Then
                        ' When the fixed point lies left of GraphicsPicturebox.Left, X is clamped
                        ' to that edge and the result of funcLinearInterpolation along the line to
                        ' the cursor point becomes Y. For points (-50,100) and (150,200) with Left
                        ' 0, a straight line gives (0,125); the Double result is rounded into the
                        ' integer Y.
                        GraphicsPictureBoxTemporaryPoint.X = GraphicsPicturebox.Left
                        m = funcLinearInterpolation(GraphicsPictureBoxPointOne.X, GraphicsPictureBoxPointTwo.X, GraphicsPictureBoxPointOne.Y, GraphicsPictureBoxPointTwo.Y, GraphicsPictureBoxTemporaryPoint.X)
                        ' added 3.22.05'
                        GraphicsPictureBoxTemporaryPoint.Y = m

                        ' If the clamped point now lies above the top or below the bottom edge, Y
                        ' is clamped there instead and X is solved back from the same line, so the
                        ' endpoint ends up on that edge.
                        If GraphicsPictureBoxTemporaryPoint.Y < GraphicsPicturebox.Top Then
                            GraphicsPictureBoxTemporaryPoint.Y = GraphicsPicturebox.Top
                            m = funcLinearInterpolationSolveForX(GraphicsPictureBoxPointOne.X, GraphicsPictureBoxPointTwo.X, GraphicsPictureBoxPointOne.Y, GraphicsPictureBoxPointTwo.Y, GraphicsPictureBoxTemporaryPoint.Y)
                            GraphicsPictureBoxTemporaryPoint.X = m
                        ElseIf GraphicsPictureBoxTemporaryPoint.Y > GraphicsPicturebox.Top + GraphicsPicturebox.Height Then
                            GraphicsPictureBoxTemporaryPoint.Y = GraphicsPicturebox.Top + GraphicsPicturebox.Height
                            m = funcLinearInterpolationSolveForX(GraphicsPictureBoxPointOne.X, GraphicsPictureBoxPointTwo.X, GraphicsPictureBoxPointOne.Y, GraphicsPictureBoxPointTwo.Y, GraphicsPictureBoxTemporaryPoint.Y)
                            GraphicsPictureBoxTemporaryPoint.X = m
                        End If
                    End If

                    ' The right edge is handled the same way, with Left plus Width as the limit.
                    ' Only the fixed end is ever clipped; the cursor end is used as it is.
                    If GraphicsPictureBoxPointOne.X > GraphicsPicturebox.Left + GraphicsPicturebox.Width Then
                        GraphicsPictureBoxTemporaryPoint.X = GraphicsPicturebox.Left + GraphicsPicturebox.Width
                        m = funcLinearInterpolation(GraphicsPictureBoxPointOne.X, GraphicsPictureBoxPointTwo.X, GraphicsPictureBoxPointOne.Y, GraphicsPictureBoxPointTwo.Y, GraphicsPictureBoxTemporaryPoint.X)
                        GraphicsPictureBoxTemporaryPoint.Y = m
                        If GraphicsPictureBoxTemporaryPoint.Y < GraphicsPicturebox.Top Then
                            GraphicsPictureBoxTemporaryPoint.Y = GraphicsPicturebox.Top
                            m = funcLinearInterpolationSolveForX(GraphicsPictureBoxPointOne.X, GraphicsPictureBoxPointTwo.X, GraphicsPictureBoxPointOne.Y, GraphicsPictureBoxPointTwo.Y, GraphicsPictureBoxTemporaryPoint.Y)
                            GraphicsPictureBoxTemporaryPoint.X = m
                        ElseIf GraphicsPictureBoxTemporaryPoint.Y > GraphicsPicturebox.Top + GraphicsPicturebox.Height Then
                            GraphicsPictureBoxTemporaryPoint.Y = GraphicsPicturebox.Top + GraphicsPicturebox.Height
                            m = funcLinearInterpolationSolveForX(GraphicsPictureBoxPointOne.X, GraphicsPictureBoxPointTwo.X, GraphicsPictureBoxPointOne.Y, GraphicsPictureBoxPointTwo.Y, GraphicsPictureBoxTemporaryPoint.Y)
                            GraphicsPictureBoxTemporaryPoint.X = m
                        End If
                    End If
                    ' Both ends are converted back into screen coordinates because
                    ' DrawReversibleLine works in screen space. They are kept in form fields so
                    ' the next move can erase exactly this line.
                    TheMap.ConvertGraphicsBoxCoordinatesToScreenXYCoordinates(GraphicsPictureBoxTemporaryPoint, mReversibleLineFirstScreenPoint)
                    TheMap.ConvertGraphicsBoxCoordinatesToScreenXYCoordinates(GraphicsPictureBoxPointTwo, mReversibleLineSecondScreenPoint)

                    System.Windows.Forms.ControlPaint.DrawReversibleLine(mReversibleLineFirstScreenPoint, mReversibleLineSecondScreenPoint, System.Drawing.Color.Black)
                    ' This flag tells the next move that there is a line to erase first.
                    gclsCanvasEvents.ReversibleLineIsDrawn = True
                Else
                    gclsCanvasEvents.TemporarilySuspendReversibleLineDrawing = False

                End If

            End If
        ElseIf gclsCanvasEvents.AddingJudgmentalPoints Then


            ' Only a drag of an existing judgmental point is handled here. Its new map position is
            ' written to the sample in UserDefinedSamples whose key is the point id as a string.
            If gclsCanvasEvents.MovingJudgmentalPoint Then
                ' added 8.6.04'
                gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition

                TheMap.ConvertScreenXYCoordinatesToMapCoordinates((System.Windows.Forms.Control.MousePosition), gclsCanvasEvents.FirstPointInMapCoordinates)

                gclsNewSampleDesignParameters.UserDefinedSamples.Item(CStr(gclsCanvasEvents.JudgmentalPointId)).Easting = gclsCanvasEvents.FirstPointInMapCoordinates.X
                gclsNewSampleDesignParameters.UserDefinedSamples.Item(CStr(gclsCanvasEvents.JudgmentalPointId)).Northing = gclsCanvasEvents.FirstPointInMapCoordinates.Y

                ' A positive CoreID groups samples: every sample sharing that CoreID is moved to
                ' the same easting and northing and drawn there. A single redraw of the base
                ' picture clears the old markers first.
                If gclsNewSampleDesignParameters.UserDefinedSamples.Item(CStr(gclsCanvasEvents.JudgmentalPointId)).CoreID > 0 Then
                    RedrawTwoDPictureBox()
                    For Each oUserSample In gclsNewSampleDesignParameters.UserDefinedSamples
                        If oUserSample.CoreID = gclsNewSampleDesignParameters.UserDefinedSamples.Item(CStr(gclsCanvasEvents.JudgmentalPointId)).CoreID Then
                            oUserSample.Easting = gclsCanvasEvents.FirstPointInMapCoordinates.X
                            oUserSample.Northing = gclsCanvasEvents.FirstPointInMapCoordinates.Y
                            TheMap.DrawAUserNewSampleOverTheMap(gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y)
                        End If
                    Next
                Else
                    ' A sample without a positive CoreID is moved and drawn alone.
                    RedrawTwoDPictureBox()
                    TheMap.DrawAUserNewSampleOverTheMap(gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y)
                End If
            End If
        ElseIf (IsBasedOnAGridDefinition(glPictureContent, gclsNewSampleDesignParameters.NewSampleDesignID, gclsDataQueryTools.MediaData.MediaId) Or IsaDataViewMap(glPictureContent, gclsNewSampleDesignParameters.NewSampleDesignID)) Or (glPictureContent = 41 And (IsBasedOnAGridDefinition(gclsResult.ResultType, gclsResult.SampleDesignID, gclsResult.MediaId) Or IsaDataViewMap(gclsResult.ResultType, gclsResult.SampleDesignID))) Then
            ' if statement Is included to isolate this portion of code for polygon processing
            ' only if a raster-image layer is present.
            ' when a vector layer is present, the polygon editing is done using a different
            ' code segment.

            If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing Then
            Else
                ' Polygon work here applies only when the picture is grid-based or a data view,
                ' and only when the current layer has a PolygonLevel. When glPictureContent is 41,
                ' that grid-based or data-view test uses the current result's type, design and
                ' media instead.
                If gclsCanvasEvents.PolygonEditingIsOn Then
                    ' While a new polygon is being drawn, the shape is rebuilt over a freshly
                    ' redrawn base picture on each move.
                    If gclsCanvasEvents.IAmDrawingAPolygon Then
                        ' added 8.6.04'
                        gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                        TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInPictureboxCoordinates)
                        TheMap.ConvertScreenXYCoordinatesToMapCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInMapCoordinates)

                        RedrawTwoDPictureBox()

                        TempPolygonStructure = gclsActivePolygonStructure

                        ' For a line-style polygon, the end of the last segment and the start of
                        ' the first segment both follow the cursor, so the drawn outline stays
                        ' closed through the cursor position.
                        If TempPolygonStructure.Style = clsPolygonStructureType.Line Then
                            TempPolygonStructure.SecondX(TempPolygonStructure.NumberOfLines) = gclsCanvasEvents.SecondPointInMapCoordinates.X
                            TempPolygonStructure.SecondY(TempPolygonStructure.NumberOfLines) = gclsCanvasEvents.SecondPointInMapCoordinates.Y

                            ' added 4.18.05'
                            TempPolygonStructure.FirstX(1) = gclsCanvasEvents.SecondPointInMapCoordinates.X
                            TempPolygonStructure.FirstY(1) = gclsCanvasEvents.SecondPointInMapCoordinates.Y

                            TheMap.DrawAPolygonStructureOverTheMap((gclsActivePolygonStructure), (TheMap.ColorPreferencesForVariousItems.PolygonColor.ColorValue), False, VertexId, "mousemove1")
                        End If

                        ' Circle and rectangle shapes are reshaped by
                        ' MoveThePolygonLinesDuringEditing from the selected VertexId and the
                        ' cursor's screen position.
                        If TempPolygonStructure.Style = clsPolygonStructureType.Circle _
                                Or TempPolygonStructure.Style = clsPolygonStructureType.Rectangle Then
                            MoveThePolygonLinesDuringEditing((TheMap), gclsActivePolygonStructure, VertexId, System.Windows.Forms.Control.MousePosition)
                        End If
                        ' This draw runs for every style, so a line-style polygon is drawn by both
                        ' this call and the one above.
                        TheMap.DrawAPolygonStructureOverTheMap((gclsActivePolygonStructure), (TheMap.ColorPreferencesForVariousItems.PolygonColor.ColorValue), False, VertexId, "mousemove2")

                    ElseIf gclsCanvasEvents.IAmEditingAPolygon Then ' user is editing a polygon'
                        ' Editing needs a selected vertex or segment, meaning VertexId is above
                        ' zero; with none selected, moves do nothing here.
                        If VertexId > 0 Then ' user has selected one of the polygon's vertices

                            ' A left-button drag reshapes the selected part. All three styles get
                            ' the same call, so a shape of any other style is redrawn unchanged.
                            If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then ' left button is depressed

                                RedrawTwoDPictureBox()

                                ' note this move occurs when the user has selected the polygon's
                                ' LineID and LeftBounds for instance have been chosen.  They exist
                                ' relative to the client and not to the object

                                TempPolygonStructure = gclsActivePolygonStructure  ' added 3.29.05'

                                If TempPolygonStructure.Style = clsPolygonStructureType.Line Then
                                    MoveThePolygonLinesDuringEditing((TheMap), gclsActivePolygonStructure, VertexId, System.Windows.Forms.Control.MousePosition)
                                End If

                                If TempPolygonStructure.Style = clsPolygonStructureType.Circle Then
                                    MoveThePolygonLinesDuringEditing((TheMap), gclsActivePolygonStructure, VertexId, System.Windows.Forms.Control.MousePosition)
                                End If

                                If TempPolygonStructure.Style = clsPolygonStructureType.Rectangle Then  ' removed else 3.29.05'
                                    MoveThePolygonLinesDuringEditing((TheMap), gclsActivePolygonStructure, VertexId, System.Windows.Forms.Control.MousePosition)
                                End If

                                ' note that this code can handle either a vertex or a linear segment
                                ' can handle either.
                                ' A difference is that if a vertex is selected, then the associated
                                ' linesegment that both terminates and radiates from the vertex are
                                ' both moved accordingly.  If a linear segment is selected, then
                                ' only the entire segment is moved.

                                TheMap.DrawAPolygonStructureOverTheMap((gclsActivePolygonStructure), (System.Drawing.Color.Blue), True, VertexId, "mousemove3" & VertexId)
                            ElseIf eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then ' user is moving an entire polygon (an object)'
                                ' added 8.6.04'
                                gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
                                TheMap.ConvertScreenXYCoordinatesToMapCoordinates((gclsCanvasEvents.SecondPointInScreenCoordinates), gclsCanvasEvents.SecondPointInMapCoordinates)
                                ' The status bar panel shows the drag's starting easting and
                                ' current easting, separated by a slash.
                                gfrmTheMainForm.StatusBar1.Panels(0).Text = (CStr(gclsCanvasEvents.FirstPointInMapCoordinates.X) & "/" & CStr(gclsCanvasEvents.SecondPointInMapCoordinates.X))

                                ' The moved ghost is held in CopiedPolygonStructure. After the
                                ' base picture is redrawn, only that copy is drawn, in red.
                                MoveEntirePolygonStructureOverAMapAsAGhost(gclsCanvasEvents, gclsActivePolygonStructure, CopiedPolygonStructure)

                                RedrawTwoDPictureBox()
                                '**** note that only the CopiedPolygonStructure is currently being viewed on the screen because
                                '****   the original has been erased
                                TheMap.DrawAPolygonStructureOverTheMap((CopiedPolygonStructure), System.Drawing.Color.Red, True, VertexId, "mousemove4")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Store the current coordinates
        ScreenPt.X = eventArgs.X
        ScreenPt.Y = eventArgs.Y

        ' The event position is relative to the picture box. It is passed through TheMap's
        ' graphics-box-to-screen and screen-to-map conversions and shown as X,Y with two decimals,
        ' so 1234.567 and 98.1 appear as 1234.57,98.10. Nothing is shown while glPictureContent is
        ' 0.
        If glPictureContent <> 0 Then
            TheMap.ConvertGraphicsBoxCoordinatesToScreenXYCoordinates(ScreenPt, GraphicsPictureBoxPt1)
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(GraphicsPictureBoxPt1, MapCoord)

            '---------------------------------------------------------------------------------
            ' Now send out the coordintes
            '---------------------------------------------------------------------------------
            gfrmTheMainForm.StatusBarPanel1.Text = Format(MapCoord.X, "Fixed") & "," & Format(MapCoord.Y, "Fixed")
        End If

        ' Reached only by the paths that did not exit early; the pens are released here just as on
        ' every other exit.
        penPolyline.Dispose()
        penConstruction.Dispose()
        oSADA = Nothing
    End Sub
End Class
