' Lets the user reshape a correlation model by dragging handles on its graph, and pan the map by
' dragging its picture. ControlEditingTheCorrelationStructure works in two phases keyed on
' gclsCanvasEvents.CorrelationModelingEditingisInProgress. The first call picks the nearest of
' three handles (nugget, major-range corner, minor-range corner) and stores it in
' CorrelationModelingSelectionId. Later calls move that handle, rewrite the cutoff's nugget,
' contribution and ranges, refresh the parameter form and overlay the model curve through
' DrawACorrelationGhostLineOverPicture. ControlShiftingThePicture uses
' ShiftingThePictureInProgress the same way: its first call records an anchor point, and later
' calls slide a saved bitmap by the cursor's offset from that anchor and store the shifted extent
' in gclsPictureProperties. Neither method clears its in-progress flag.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ThreeD
Imports System.Math
Partial Friend Class frmMap
	Inherits System.Windows.Forms.Form
    Implements ThreeD.IHasDBForSavingViews

    ''' <summary>
    ''' Reads the cursor from Control.MousePosition rather than from event arguments, so it can be
    ''' called from any mouse handler. With editing in progress it moves the selected handle;
    ''' otherwise it tries to select one. The selection id it sets is 0 for the nugget, 1 for the
    ''' major corner, 2 for the minor corner and 3 for both corners locked together.
    ''' </summary>
    Public Sub ControlEditingTheCorrelationStructure()
        Dim aVariographyClass As clsVariographyCutoff
        Dim ScreenXYCoordinatesOfNugget As PointF
        Dim ScreenXYCoordinatesOfCornerfOfTheCorrelationBox As PointF
        Dim ScreenXYCoordinatesOfMinorRangeCorner As PointF

        Dim ScreenXYCoordinatesOfMoveNugget As Point
        Dim ScreenXYCoordinatesOfMoveCorner As Point

        Dim X As Double
        Dim EntireModelTransalatedToScreenCoordinates As Double
        Dim CorrelationContributionTransalatedToScreenCoordinates As Double
        Dim NuggetContributionTransalatedToScreenCoordinates As Double
        Dim DistanceToNearestLine As Double
        Dim DistanceFromCursorToLineInGraphicImageX As Double
        Dim DistanceFromCursorToLineInGraphicImageY As Double

        Dim ImageX As Double
        Dim ImageY As Double

        Dim NumberOfVariographyStructures As Integer
        Dim CorrelationModelArray(,) As Double
        Dim drawDistanceArray() As Double

        ' Drag phase: CorrelationModelingSelectionId was set by an earlier call through the
        ' selection branch below.
        If gclsCanvasEvents.CorrelationModelingEditingisInProgress = True Then

            'DETERMINE WHICH LINE HAS BEEN SELECTED AND DRAW IT RED
            gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
            ' From here on the cursor is in the graph's own units (lag on X, model value on Y),
            ' the same units as Nugget, Contribution and the ranges.
            TheGraph.TranslateScreenCoordinatesIntoRealWorldCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
            ' The cutoff is looked up by the selected primary and secondary chemical IDs and
            ' glCutoffCounter, and all edits below are written to it through aVariographyClass.
            aVariographyClass = gcolVariographySets.Item(gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "").Item(glCutoffCounter)

            'Redraw the line that is being moved
            Select Case gclsCanvasEvents.CorrelationModelingSelectionId
                ' Nugget handle: only the Y of the cursor is used, and X is ignored.
                Case 0
                    ' The nugget may move only between zero and the current top of the box (nugget
                    ' plus contribution); a cursor outside that band leaves the model unchanged
                    ' and skips the redraw.
                    If gclsCanvasEvents.FirstPointInMapCoordinates.Y >= 0 And gclsCanvasEvents.FirstPointInMapCoordinates.Y <= aVariographyClass.Nugget + aVariographyClass.CorrelationFirst.Contribution Then
                        'THE rescaling of the variograms
                        'Need to reposition the correlation functions
                        aVariographyClass.CorrelationFirst.Contribution = aVariographyClass.CorrelationFirst.Contribution - (gclsCanvasEvents.FirstPointInMapCoordinates.Y - aVariographyClass.Nugget)
                        ' Together with the line above, this keeps nugget plus contribution
                        ' constant: with nugget 2 and contribution 5 (top 7), dragging to Y = 3
                        ' gives contribution 5 - (3 - 2) = 4 and nugget 3, still totalling 7.
                        aVariographyClass.Nugget = gclsCanvasEvents.FirstPointInMapCoordinates.Y


                        'REDRAW THE MODEL

                        RedrawTwoDPictureBoxForGraphs()
                        ' The edit boxes are drawn after RedrawTwoDPictureBoxForGraphs so they sit
                        ' on top of the refreshed graph; the dragged handle is red and the others
                        ' are gray.
                        TheGraph.DrawACorrelationEditBoxOverTheMap(0, aVariographyClass.Nugget, System.Drawing.Color.Red)

                        TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MajorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Gray)
                        TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MinorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Gray)
                    End If

                ' Case 3 shares this path, so once the corners are locked, dragging moves both
                ' ranges together.
                Case 1, 3
                    ' Only a lower bound is checked: the top may go anywhere at or above the
                    ' nugget, and the resulting contribution is never negative.
                    If gclsCanvasEvents.FirstPointInMapCoordinates.Y >= 0 And gclsCanvasEvents.FirstPointInMapCoordinates.Y >= aVariographyClass.Nugget Then

                        ' The cursor sets both the top of the box (through the contribution) and
                        ' the major range.
                        aVariographyClass.CorrelationFirst.Contribution = gclsCanvasEvents.FirstPointInMapCoordinates.Y - aVariographyClass.Nugget
                        aVariographyClass.CorrelationFirst.MajorRange = gclsCanvasEvents.FirstPointInMapCoordinates.X
                        ' If the major range is pulled down to or below the minor range, the two
                        ' lock: the id becomes 3 and stays 3 for the rest of the drag, so the
                        ' minor range then follows the major. With major 10, minor 6 and the
                        ' cursor at X = 5, both become 5.
                        If aVariographyClass.CorrelationFirst.MajorRange <= aVariographyClass.CorrelationFirst.MinorRange Or gclsCanvasEvents.CorrelationModelingSelectionId = 3 Then
                            gclsCanvasEvents.CorrelationModelingSelectionId = 3
                            aVariographyClass.CorrelationFirst.MinorRange = aVariographyClass.CorrelationFirst.MajorRange
                        End If

                        RedrawTwoDPictureBoxForGraphs()
                        TheGraph.DrawACorrelationEditBoxOverTheMap(0, aVariographyClass.Nugget, System.Drawing.Color.Gray)
                        TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MajorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Red)

                        ' In locked mode both corner boxes are red, because both ranges are
                        ' moving.
                        If gclsCanvasEvents.CorrelationModelingSelectionId = 3 Then
                            TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MinorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Red)
                        Else
                            TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MinorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Gray)
                        End If

                    End If
                ' Minor-range corner: mirrors cases 1 and 3, with the cursor X written to
                ' MinorRange instead.
                Case 2

                    If gclsCanvasEvents.FirstPointInMapCoordinates.Y >= 0 And gclsCanvasEvents.FirstPointInMapCoordinates.Y >= aVariographyClass.Nugget Then


                        aVariographyClass.CorrelationFirst.Contribution = gclsCanvasEvents.FirstPointInMapCoordinates.Y - aVariographyClass.Nugget
                        aVariographyClass.CorrelationFirst.MinorRange = gclsCanvasEvents.FirstPointInMapCoordinates.X
                        ' The lock triggers when the minor range is pushed up to or past the major
                        ' range; the major range is then set equal to it and the id switches to 3.
                        ' After that the drag continues through the case 1/3 branch.
                        If aVariographyClass.CorrelationFirst.MajorRange <= aVariographyClass.CorrelationFirst.MinorRange Or gclsCanvasEvents.CorrelationModelingSelectionId = 3 Then
                            gclsCanvasEvents.CorrelationModelingSelectionId = 3
                            aVariographyClass.CorrelationFirst.MajorRange = aVariographyClass.CorrelationFirst.MinorRange
                        End If

                        RedrawTwoDPictureBoxForGraphs()
                        TheGraph.DrawACorrelationEditBoxOverTheMap(0, aVariographyClass.Nugget, System.Drawing.Color.Gray)
                        If gclsCanvasEvents.CorrelationModelingSelectionId = 3 Then
                            TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MajorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Red)
                        Else
                            TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MajorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Gray)
                        End If
                        TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MinorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Red)

                    End If

            End Select

            'FILL IN THE PARAMETERS ON THE SCREEN
            gclsStepForms.SetCorrelationModelingParameters.FillInCorrelationModelParameters(aVariographyClass, glCorrelationModelStructureIDIndex, mclsSADAConstants)

            ' Overlays the recomputed model curve after the parameters are updated, so the curve
            ' matches the values just written.
            DrawACorrelationGhostLineOverPicture(aVariographyClass, TheGraph)


        Else

            'THIS IS THE PART CALLED WITH A MOUSE DOWN EVENT.  WE WANT TO CHECK IF A NEARBY LINE HAS BEEN PICKED

            gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
            ' Selection phase (mouse down): the same coordinate conversion and cutoff lookup as in
            ' the drag branch.
            TheGraph.TranslateScreenCoordinatesIntoRealWorldCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
            aVariographyClass = gcolVariographySets.Item(gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedPrimaryChemicalID, gclsStepForms.SetCorrelationModelingParameters.CurrentlySelectedSecondaryChemicalID, "").Item(glCutoffCounter)

            'IF A POINT IS BETWEEN THE CORRELATION MODELING POINT THEN WE WANT TO MOVE IT
            ScreenXYCoordinatesOfNugget.X = 0
            ' PointF fields hold Singles, so these graph-unit handle positions keep their
            ' fractions when the distances are taken.
            ScreenXYCoordinatesOfNugget.Y = aVariographyClass.Nugget
            ' The handle positions are in graph units: the nugget handle sits on the Y axis at the
            ' nugget height, and both corners sit at the top of the box (nugget plus
            ' contribution).
            ScreenXYCoordinatesOfCornerfOfTheCorrelationBox.X = aVariographyClass.CorrelationFirst.MajorRange
            ScreenXYCoordinatesOfCornerfOfTheCorrelationBox.Y = aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget
            ScreenXYCoordinatesOfMinorRangeCorner.X = aVariographyClass.CorrelationFirst.MinorRange
            ScreenXYCoordinatesOfMinorRangeCorner.Y = ScreenXYCoordinatesOfCornerfOfTheCorrelationBox.Y

            ' Each distance is measured in graph units. EntireModelTransalatedToScreenCoordinates
            ' holds the distance to the nugget handle,
            ' CorrelationContributionTransalatedToScreenCoordinates to the major corner, and
            ' NuggetContributionTransalatedToScreenCoordinates to the minor corner.
            ' DistanceToNearestLine ends as the smallest of the three.
            EntireModelTransalatedToScreenCoordinates = DistanceBetweenTwoPoints(ScreenXYCoordinatesOfNugget.X, ScreenXYCoordinatesOfNugget.Y, gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y)
            DistanceToNearestLine = EntireModelTransalatedToScreenCoordinates

            'Get the distance from the cursor to the dashed line (ies).
            CorrelationContributionTransalatedToScreenCoordinates = DistanceBetweenTwoPoints(ScreenXYCoordinatesOfCornerfOfTheCorrelationBox.X, ScreenXYCoordinatesOfCornerfOfTheCorrelationBox.Y, gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y)
            DistanceToNearestLine = Math.Min(CorrelationContributionTransalatedToScreenCoordinates, DistanceToNearestLine)

            NuggetContributionTransalatedToScreenCoordinates = DistanceBetweenTwoPoints(ScreenXYCoordinatesOfMinorRangeCorner.X, ScreenXYCoordinatesOfMinorRangeCorner.Y, gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y)
            DistanceToNearestLine = Math.Min(DistanceToNearestLine, NuggetContributionTransalatedToScreenCoordinates)

            ' Clears any earlier selection, so a click away from every handle leaves nothing
            ' selected.
            gclsCanvasEvents.CorrelationModelingSelectionId = mclsSADAConstants.MissingParameterValue
            'get the screen distance for comparisons
            ' this code calculates the distance in graphics map coordinates 
            TheGraph.TranslateRealWorldCoordinatesIntoGraphCoordinates(0, 0, DistanceFromCursorToLineInGraphicImageY, DistanceFromCursorToLineInGraphicImageX)
            TheGraph.TranslateRealWorldCoordinatesIntoGraphCoordinates(DistanceToNearestLine, 0, ImageY, ImageX)
            X = DistanceBetweenTwoPoints(DistanceFromCursorToLineInGraphicImageY, DistanceFromCursorToLineInGraphicImageX, ImageY, ImageX)

            TheGraph.TranslateRealWorldCoordinatesIntoGraphCoordinates(0, 0, DistanceFromCursorToLineInGraphicImageY, DistanceFromCursorToLineInGraphicImageX)
            ' Repeats the measurement along the Y axis and keeps the smaller result. The axes can
            ' scale differently, so a click counts as a hit only if it is close enough under both
            ' scalings.
            TheGraph.TranslateRealWorldCoordinatesIntoGraphCoordinates(0, DistanceToNearestLine, ImageY, ImageX)
            X = modCommonMinAndMax.Min(X, DistanceBetweenTwoPoints(DistanceFromCursorToLineInGraphicImageY, DistanceFromCursorToLineInGraphicImageX, ImageY, ImageX))

            ' A handle is picked only within half of SelectableRadiusForLineEditing.
            If (X <= TheGraph.SelectableRadiusForLineEditing / 2) Then
                'then you have clicked on the line and you want to redraw it in red
                Select Case DistanceToNearestLine

                    ' Select Case compares against the cases in order, so a tie in distance goes
                    ' to the nugget first, then the major corner. Math.Min returns one of its
                    ' arguments, so exactly one case always matches here.
                    Case EntireModelTransalatedToScreenCoordinates

                        gclsCanvasEvents.CorrelationModelingSelectionId = 0

                    Case CorrelationContributionTransalatedToScreenCoordinates

                        gclsCanvasEvents.CorrelationModelingSelectionId = 1
                        ' Equal distances to the two corners (for example, when the major and
                        ' minor ranges coincide) select both corners together as id 3.
                        If CorrelationContributionTransalatedToScreenCoordinates = NuggetContributionTransalatedToScreenCoordinates Then
                            gclsCanvasEvents.CorrelationModelingSelectionId = 3
                        End If

                    Case NuggetContributionTransalatedToScreenCoordinates

                        gclsCanvasEvents.CorrelationModelingSelectionId = 2
                        If CorrelationContributionTransalatedToScreenCoordinates = NuggetContributionTransalatedToScreenCoordinates Then
                            gclsCanvasEvents.CorrelationModelingSelectionId = 3
                        End If
                End Select

                'redraw the line that is being moved

                Select Case gclsCanvasEvents.CorrelationModelingSelectionId
                    Case 0

                        TheGraph.DrawACorrelationEditBoxOverTheMap(0, aVariographyClass.Nugget, System.Drawing.Color.Red)

                    Case 1

                        TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MajorRange, aVariographyClass.Nugget + aVariographyClass.CorrelationFirst.Contribution, System.Drawing.Color.Red)

                    Case 2

                        TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MinorRange, aVariographyClass.Nugget + aVariographyClass.CorrelationFirst.Contribution, System.Drawing.Color.Red)

                    Case 3

                        TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MajorRange, aVariographyClass.Nugget + aVariographyClass.CorrelationFirst.Contribution, System.Drawing.Color.Red)
                        TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MinorRange, aVariographyClass.Nugget + aVariographyClass.CorrelationFirst.Contribution, System.Drawing.Color.Red)

                End Select

                ' Editing starts only when a handle was picked; the next call then takes the drag
                ' branch above.
                If gclsCanvasEvents.CorrelationModelingSelectionId <> mclsSADAConstants.MissingParameterValue Then
                    gclsCanvasEvents.CorrelationModelingEditingisInProgress = True
                End If
            Else

                'Redraw a grey box around all the boxes
                TheGraph.DrawACorrelationEditBoxOverTheMap(0, aVariographyClass.Nugget, System.Drawing.Color.Gray)
                ' No handle is near the click, so all three boxes are shown gray and the
                ' in-progress flag is left unchanged.
                TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MajorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Gray)
                TheGraph.DrawACorrelationEditBoxOverTheMap(aVariographyClass.CorrelationFirst.MinorRange, aVariographyClass.CorrelationFirst.Contribution + aVariographyClass.Nugget, System.Drawing.Color.Gray)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the current model curve as a polyline over the graph's picture box. A second
    ''' structure, when present, is drawn as a separate curve. Drawing goes through CreateGraphics,
    ''' so it lands directly on the control surface and is lost at the control's next repaint.
    ''' </summary>
    Public Sub DrawACorrelationGhostLineOverPicture(ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef aTheGraph As clsGraphStructure)
        '--------------------------------------------------------------------------------
        'This function takes a cutoff class and draws the correlation model on the TwoDpicturebox
        '--------------------------------------------------------------------------------
        Dim lIndex As Integer
        Dim CorrelationModelStructureID As Integer
        Dim CorrelationModelCreatesDoubleNugget As Boolean
        Dim TheGraphLocal As New clsGraphStructure
        Dim CorrelationModelArray(,) As Double
        Dim drawDistanceArray() As Double

        Dim CoordOneX As Double
        Dim CoordOneY As Double
        Dim CoordTwoX As Double
        Dim CoordTwoY As Double

        Dim PictureboxGraphicObject As System.Drawing.Graphics
        Dim TheGreenPen As New Pen(System.Drawing.Color.Blue)
        ' The graph's flip-and-scale matrix is applied, so the DrawLine calls below can use
        ' translated graph coordinates directly.
        PictureboxGraphicObject = aTheGraph.PictureBox.CreateGraphics

        PictureboxGraphicObject.Transform = aTheGraph.MatrixUsedToFlipAndScaleGraphicsCanvas

        ' BuildCorrelationModel fills drawDistanceArray with lag distances and
        ' CorrelationModelArray with model values per structure column. It is given a fresh local
        ' graph structure, while aTheGraph is used only for coordinate translation here.
        BuildCorrelationModel(aclsVariographyCutoff, CorrelationModelStructureID, TheGraphLocal, drawDistanceArray, CorrelationModelArray, False, True, True, CorrelationModelCreatesDoubleNugget)

        ' The arrays are read from index 1, so element 0 is never drawn. If the upper bound is
        ' below 2, the loop draws no segment.
        aTheGraph.TranslateRealWorldCoordinatesIntoGraphCoordinates(drawDistanceArray(1), CorrelationModelArray(1, 1), CoordOneX, CoordOneY)
        ' Each pass draws one segment from the previous point to the current one and then carries
        ' the current point forward.
        For lIndex = 2 To drawDistanceArray.GetUpperBound(0)
            aTheGraph.TranslateRealWorldCoordinatesIntoGraphCoordinates(drawDistanceArray(lIndex), CorrelationModelArray(lIndex, 1), CoordTwoX, CoordTwoY)
            PictureboxGraphicObject.DrawLine(TheGreenPen, CSng(CoordOneX), CSng(CoordOneY), CSng(CoordTwoX), CSng(CoordTwoY))
            CoordOneX = CoordTwoX
            CoordOneY = CoordTwoY
        Next lIndex
        ' When BuildCorrelationModel reports structure id 2, column 2 is drawn as a second curve
        ' in green; the first curve uses the pen's initial blue.
        If CorrelationModelStructureID = 2 Then
            TheGreenPen.Color = System.Drawing.Color.Green
            aTheGraph.TranslateRealWorldCoordinatesIntoGraphCoordinates(drawDistanceArray(1), CorrelationModelArray(1, 2), CoordOneX, CoordOneY)
            For lIndex = 2 To drawDistanceArray.GetUpperBound(0)
                aTheGraph.TranslateRealWorldCoordinatesIntoGraphCoordinates(drawDistanceArray(lIndex), CorrelationModelArray(lIndex, 2), CoordTwoX, CoordTwoY)

                PictureboxGraphicObject.DrawLine(TheGreenPen, CSng(CoordOneX), CSng(CoordOneY), CSng(CoordTwoX), CSng(CoordTwoY))
                CoordOneX = CoordTwoX
                CoordOneY = CoordTwoY
            Next lIndex
        End If

        ' Both GDI objects are created on every call and released here.
        TheGreenPen.Dispose()
        PictureboxGraphicObject.Dispose()

    End Sub


    ''' <summary>
    ''' Pans the map view by dragging. The first call anchors the drag, and each later call redraws
    ''' the saved bitmap offset by the cursor's movement and records the new view extent.
    ''' </summary>
    Public Sub ControlShiftingThePicture()

        Dim PictureboxGraphicObject As Graphics
        Dim lSolidWhiteBrush As Drawing.SolidBrush
        Dim DrawingRectangle As RectangleF
        Dim MyVector As clsPoint



        ' Drag phase: FirstPointInScreenCoordinates is the anchor captured at the start and is
        ' never updated here. Each offset is therefore the total movement since the drag began,
        ' not the movement since the last call.
        If gclsCanvasEvents.ShiftingThePictureInProgress = True Then
            gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
            ' Both points are converted twice: to map units to compute the new extent, and to
            ' picture-box pixels to position the bitmap on screen.
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInMapCoordinates)
            TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInPictureboxCoordinates)
            TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInPictureboxCoordinates)
            'Zoom Factors
            gclsPictureProperties.ThePictureIsZoomed = True
            ' Height and width are kept at the current map extent, so panning never changes the
            ' zoom scale.
            gclsPictureProperties.ZoomScaleHeight = TheMap.Top - TheMap.Bottom
            gclsPictureProperties.ZoomScaleWidth = TheMap.Right - TheMap.Left

            ' The view origin moves opposite to the cursor, so the content appears to follow the
            ' mouse. With Left = 100 and the cursor dragged from map X 50 to 60, ZoomScaleLeft
            ' becomes 100 + (50 - 60) = 90.
            gclsPictureProperties.ZoomScaleLeft = TheMap.Left + (gclsCanvasEvents.FirstPointInMapCoordinates.X - gclsCanvasEvents.SecondPointInMapCoordinates.X)
            gclsPictureProperties.ZoomScaleTop = TheMap.Top + (gclsCanvasEvents.FirstPointInMapCoordinates.Y - gclsCanvasEvents.SecondPointInMapCoordinates.Y)

            PictureboxGraphicObject = gfrmGraphicsViewer.GraphicsPicturebox.CreateGraphics
            MyVector = New clsPoint

            ' The pixel offset of the cursor from the anchor is where the bitmap's top-left corner
            ' is drawn.
            MyVector.X = (gclsCanvasEvents.SecondPointInPictureboxCoordinates.X - gclsCanvasEvents.FirstPointInPictureboxCoordinates.X)
            MyVector.Y = (gclsCanvasEvents.SecondPointInPictureboxCoordinates.Y - gclsCanvasEvents.FirstPointInPictureboxCoordinates.Y)
            ' mSimpleTwoDViewerBitmapForShifting is a snapshot that is only displaced, not
            ' re-rendered, so the strips it no longer covers are painted white below.
            PictureboxGraphicObject.DrawImage(mSimpleTwoDViewerBitmapForShifting, CSng(MyVector.X), CSng(MyVector.Y), TheMap.PictureBox.Width, TheMap.PictureBox.Height)
            lSolidWhiteBrush = New System.Drawing.SolidBrush(System.Drawing.Color.White)

            ' A positive X offset uncovers a strip at the left edge as wide as the offset; a
            ' positive Y offset uncovers a strip at the top.
            If MyVector.X > 0 Then
                DrawingRectangle.X = 0
                DrawingRectangle.Y = 0
                DrawingRectangle.Width = MyVector.X
                DrawingRectangle.Height = gfrmGraphicsViewer.GraphicsPicturebox.Height
                PictureboxGraphicObject.FillRectangle(lSolidWhiteBrush, DrawingRectangle)
            End If
            If MyVector.Y > 0 Then
                DrawingRectangle.X = 0
                DrawingRectangle.Y = 0
                DrawingRectangle.Width = gfrmGraphicsViewer.GraphicsPicturebox.Width
                DrawingRectangle.Height = MyVector.Y
                PictureboxGraphicObject.FillRectangle(lSolidWhiteBrush, DrawingRectangle)
            End If
            ' A zero or negative Y offset uncovers a strip at the bottom. It starts at height + Y,
            ' so at Y = 0 the strip has zero height and nothing is painted.
            If MyVector.Y <= 0 Then
                DrawingRectangle.X = 0
                DrawingRectangle.Y = MyVector.Y + gfrmGraphicsViewer.GraphicsPicturebox.Height
                DrawingRectangle.Width = gfrmGraphicsViewer.GraphicsPicturebox.Width
                DrawingRectangle.Height = gfrmGraphicsViewer.GraphicsPicturebox.Height - DrawingRectangle.Y
                PictureboxGraphicObject.FillRectangle(lSolidWhiteBrush, DrawingRectangle)
            End If
            ' A zero or negative X offset uncovers a strip at the right edge. With a box 400 wide
            ' and X = -30, the strip starts at 370 and is 30 wide.
            If MyVector.X <= 0 Then
                DrawingRectangle.X = MyVector.X + gfrmGraphicsViewer.GraphicsPicturebox.Width

                DrawingRectangle.Y = 0
                DrawingRectangle.Width = gfrmGraphicsViewer.GraphicsPicturebox.Width - DrawingRectangle.X
                DrawingRectangle.Height = gfrmGraphicsViewer.GraphicsPicturebox.Height
                PictureboxGraphicObject.FillRectangle(lSolidWhiteBrush, DrawingRectangle)
            End If
            lSolidWhiteBrush.Dispose()
            PictureboxGraphicObject.Dispose()
            PictureboxGraphicObject = Nothing

        Else
            ' Start phase: the flag is set first so the next call takes the drag branch. The
            ' picture is cleared and the snapshot drawn unshifted as the starting frame.
            gclsCanvasEvents.ShiftingThePictureInProgress = True
            PictureboxGraphicObject = gfrmGraphicsViewer.GraphicsPicturebox.CreateGraphics
            PictureboxGraphicObject.Clear(System.Drawing.Color.White)
            PictureboxGraphicObject.DrawImage(mSimpleTwoDViewerBitmapForShifting, 0, 0, TheMap.PictureBox.Width, TheMap.PictureBox.Height)
            PictureboxGraphicObject.Dispose()
            PictureboxGraphicObject = Nothing
            ' Both points start at the current cursor position, so the offset is zero until the
            ' mouse moves.
            gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
            gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
            TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInMapCoordinates)
        End If

    End Sub

End Class
