Option Strict Off
Option Explicit On

''' <summary>
''' Draws the result charts (rose diagrams, single and multiple vertical profiles, line graphs and
''' histograms) onto the canvas held by a clsGraphStructure, then shows the bitmap in its picture
''' box.
''' </summary>
Public Class clsGeneralGrapher

    ''' <summary>
    ''' This is created in New and used by every drawing and layout routine for rotation, rotated
    ''' text size and tick formatting.
    ''' </summary>
    Private mclsGeneralAxisAndTitleCalculationTools As clsGeneralAxisAndTileCalculationTools

    ''' <summary>
    ''' This draws a rose diagram.
    ''' </summary>
    ''' <param name="aclsGraphStructure">The picture which holds the graph.</param>
    ''' <param name="aclsErrorReport">The error report.</param>
    ''' <param name="abProceed">Whether errors occurred based upon the retrieved information.</param>
    Public Sub DrawRoseDiagram(ByVal aclsGraphStructure As clsGraphStructure, _
                               ByRef aclsErrorReport As clsErrorReport, _
                               ByRef abProceed As Boolean)

        Dim pPictureCanvas As Drawing.Graphics

        Dim pPenLine As New Drawing.Pen(Color.Black)
        Dim pPenMask As New Drawing.Pen(Color.Black)
        Dim lCircles As Integer
        Dim vStartAngle As Single
        Dim lMethodNumber As Integer
        Dim vGraphHeight As Single
        Dim vGraphWidth As Single

        Dim vDiagamPlotMaximum As Single, vDiagamPlotMinimum As Single
        Dim vVerticalPlotMinimum As Double, vVerticalPlotMaximum As Double

        Dim vPt1X As Single, vPt1Y As Single

        Dim vPt2X As Single, vPt2Y As Single

        Dim pFont As Drawing.Font
        Dim pFontFamily As Drawing.FontFamily
        Dim pStyle As Drawing.FontStyle
        Dim strYFontName As String

        Dim GraphicsPathWedge As Drawing.Drawing2D.GraphicsPath
        Dim PointsWedge() As Drawing.PointF

        Dim TriangleSize As SizeF, PrecisionArray() As Drawing.PointF

        Dim vLabel As String

        Dim vSizeLabel As SizeF

        Dim TextPoint As Drawing.Point
        Dim vRect As Drawing.RectangleF
        Dim vCircleGap As Single

        Dim lMultipleVerticies As Integer
        Dim pBrush As Drawing.SolidBrush
        Dim iCircleLineSpacing As Integer
        Dim iDirectionMultipliar As Integer

        Dim iTotalLineLength As Integer
        Dim lDirection As Integer

        Dim vAngle As Single
        Dim vCircleDiameter As Single
        Dim vAngleOfText As Single, vAngleInDegrees As Single
        Dim vIncrement As Single, sngAngle As Single


        Dim pStringFormat As New Drawing.StringFormat 
        On Error GoTo Error_Handler
        pStringFormat.Alignment = Drawing.StringAlignment.Center
        pStringFormat.LineAlignment = Drawing.StringAlignment.Center

        pPictureCanvas = aclsGraphStructure.GraphicsCanvas
        pPictureCanvas.Clear(Color.White)

        vVerticalPlotMinimum = aclsGraphStructure.VerticalPlotMinimum
        vVerticalPlotMaximum = aclsGraphStructure.VerticalPlotMaximum
        If vVerticalPlotMinimum = vVerticalPlotMaximum Then
            If vVerticalPlotMinimum = 0 Then
                vVerticalPlotMaximum = 1
            Else
                vVerticalPlotMaximum = vVerticalPlotMinimum * 1.01
            End If
        End If

        strYFontName = aclsGraphStructure.TitleInformation.MainTitleFont.FontFamily.Name
        pFontFamily = New Drawing.FontFamily(strYFontName)
        pStyle = aclsGraphStructure.TitleInformation.MainTitleFont.Style
        ' From here to the end of the method, errors continue at the next statement instead of
        ' jumping to Error_Handler. ErrorID is therefore only set for failures before this line.
        On Error Resume Next
        pFont = New Drawing.Font(pFontFamily, aclsGraphStructure.MainTitleFontSizeScaled, pStyle)
        If Err.Number > 0 Then
            pFont.Dispose()
            pFont = Nothing
            pFont = New Drawing.Font(pFontFamily, aclsGraphStructure.MainTitleFontSizeScaled, pStyle)
        End If

        vSizeLabel = pPictureCanvas.MeasureString(aclsGraphStructure.Maintitle, pFont)

        strYFontName = aclsGraphStructure.TitleInformation.MainTitleFont.FontFamily.Name
        pFontFamily = New Drawing.FontFamily(strYFontName)
        pStyle = aclsGraphStructure.TitleInformation.MainTitleFont.Style
        ' From here, pFont has the X-axis size, and every later string in this method is drawn
        ' with it.
        pFont = New Drawing.Font(pFontFamily, aclsGraphStructure.XAxisFontSizeScaled, pStyle)
        ' The size of a "W" serves as the unit margin for the compass letters, the band labels and
        ' the padding around the diagram.
        TriangleSize = pPictureCanvas.MeasureString("W", pFont)


        ' The gap is 5% of the shorter picture side. A 400 by 300 box, for example, gives 15.
        vCircleGap = 0.05 * Math.Min(aclsGraphStructure.PictureBox.Width, aclsGraphStructure.PictureBox.Height)

        ' vDiagamPlotMinimum holds the usable width and vDiagamPlotMaximum the usable height, both
        ' clamped at 0. For example, width 400, gap 15 and a "W" width of 12 give 400 - 30 - 48 =
        ' 322.
        vDiagamPlotMinimum = CSng(Math.Max(0, _
        aclsGraphStructure.PictureBox.Width - vCircleGap * 2 - 4 * TriangleSize.Width))
        vDiagamPlotMaximum = CSng(Math.Max(0, _
        aclsGraphStructure.PictureBox.Height - vCircleGap * 3 - vSizeLabel.Height - 5 * TriangleSize.Height))

        lMultipleVerticies = 2 * aclsGraphStructure.HorizontalPlotMaximum

        ' This fits the square around the circle into the usable area, shrinking whichever side
        ' would overflow.
        If vDiagamPlotMaximum <= vDiagamPlotMinimum Then
            vGraphWidth = vDiagamPlotMaximum
            vGraphHeight = vDiagamPlotMaximum
        Else
            vGraphWidth = vDiagamPlotMinimum
            vGraphHeight = vDiagamPlotMinimum
        End If
        ' This is the diagram centre in pixels. X is centred in the usable width after a left
        ' margin of one gap plus two "W" widths. Y sits below the title band.
        TextPoint.X = CInt(vCircleGap + TriangleSize.Width * 2 + vDiagamPlotMinimum / 2) ' to translate the image to, and start the picture from
        TextPoint.Y = CInt(vCircleGap + TriangleSize.Height * 2.5 + vGraphHeight / 2) ' to translate the image to, and start the picture from

        ' The title baseline sits one "W" height plus the title height above the top of the
        ' diagram.
        aclsGraphStructure.TitleVerticalPosition = TextPoint.Y - vGraphHeight / 2 _
      - TriangleSize.Height - vSizeLabel.Height

        ' This matrix moves the origin to the diagram centre and flips Y so that positive Y points
        ' up. It is stored on the structure so that the legend and later restores reuse the same
        ' mapping.
        aclsGraphStructure.MatrixUsedToFlipAndScaleGraphicsCanvas = New System.Drawing.Drawing2D.Matrix( _
            1, 0, 0, -1, TextPoint.X, TextPoint.Y)
        pPictureCanvas.Transform = aclsGraphStructure.MatrixUsedToFlipAndScaleGraphicsCanvas

        vRect.Height = vGraphHeight / (2 * aclsGraphStructure.HorizontalPlotMaximum)
        vRect.Width = vGraphWidth / (2 * aclsGraphStructure.HorizontalPlotMaximum)
        ' ReDim(4) gives five points, indices 0 to 4, for the quarter steps of each arc.
        ReDim PrecisionArray(4)
        ReDim PointsWedge(4)
        pBrush = New System.Drawing.SolidBrush(Color.Black)

        pPenMask.Width = 2.0!
        ' Ring outlines and labels go on every iCircleLineSpacing-th band and on the outermost
        ' band. For example, 10 bands give spacing 2 and rings at 2, 4, 6, 8 and 10.
        iCircleLineSpacing = CInt(aclsGraphStructure.HorizontalPlotMaximum / 5)

        ' Each value is drawn twice. The first pass uses a positive radius and the second a
        ' negative one, which reflects every wedge through the centre. The rose is therefore
        ' point-symmetric, with YValues(line, band) filling two opposite sectors.
        For lDirection = 1 To 2

            ' The wedges in one pass span 180 degrees in total. For example, 8 lines give
            ' 22.5-degree wedges running from 0 to -180, and the mirrored pass covers the other
            ' half.
            vAngle = -180 / aclsGraphStructure.NumberOfLines

            If lDirection = 1 Then iDirectionMultipliar = 1
            If lDirection = 2 Then iDirectionMultipliar = -1

            ' Band lCircles spans the radius from (lCircles - 1) * vRect.Width to lCircles *
            ' vRect.Width.
            For lCircles = 1 To aclsGraphStructure.HorizontalPlotMaximum

                For iTotalLineLength = 1 To aclsGraphStructure.NumberOfLines

                    'Rem Define the new path
                    GraphicsPathWedge = New Drawing.Drawing2D.GraphicsPath()


                    mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                     iDirectionMultipliar * (lCircles - 1) * vRect.Width, _
                     ((iTotalLineLength - 1) * vAngle), vPt1X, vPt1Y)

                    mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                     iDirectionMultipliar * lCircles * vRect.Width, _
                     ((iTotalLineLength - 1) * vAngle), vPt2X, vPt2Y)

                    'Rem Define the new path
                    GraphicsPathWedge.AddLine(vPt1X, vPt1Y, vPt2X, vPt2Y)

                    'Rem Get points for the wedge
                    PrecisionArray(0).X = vPt2X
                    PrecisionArray(0).Y = vPt2Y

                    mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                     iDirectionMultipliar * lCircles * vRect.Width, _
                     ((iTotalLineLength - 0.75) * vAngle), vPt2X, vPt2Y)

                    PrecisionArray(1).X = vPt2X
                    PrecisionArray(1).Y = vPt2Y

                    'Rem Get points for the wedge
                    mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                     iDirectionMultipliar * lCircles * vRect.Width, _
                     ((iTotalLineLength - 0.5) * vAngle), vPt2X, vPt2Y)

                    PrecisionArray(2).X = vPt2X
                    PrecisionArray(2).Y = vPt2Y


                    'Rem Get points for the wedge
                    mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                     iDirectionMultipliar * lCircles * vRect.Width, _
                     ((iTotalLineLength - 0.25) * vAngle), vPt2X, vPt2Y)

                    PrecisionArray(3).X = vPt2X
                    PrecisionArray(3).Y = vPt2Y

                    'Rem Define the wedge by point
                    mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                     iDirectionMultipliar * (lCircles - 1) * vRect.Width, _
                         (iTotalLineLength * vAngle), vPt1X, vPt1Y)

                    mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                     iDirectionMultipliar * lCircles * vRect.Width, _
                         (iTotalLineLength * vAngle), vPt2X, vPt2Y)

                    'Rem Get points for the wedge
                    PrecisionArray(4).X = vPt2X
                    PrecisionArray(4).Y = vPt2Y

                    ' A five-point cardinal spline at quarter-wedge steps approximates the outer
                    ' circular arc. The path runs from the start-angle radial edge, across this
                    ' arc, then down the end-angle edge.
                    GraphicsPathWedge.AddCurve(PrecisionArray)

                    GraphicsPathWedge.AddLine(vPt1X, vPt1Y, vPt2X, vPt2Y)

                    ' The innermost band has an inner radius of 0, so its wedge closes at the
                    ' centre and needs no inner arc.
                    If lCircles <> 1 Then

                        mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                         iDirectionMultipliar * (lCircles - 1) * vRect.Width, _
                      (iTotalLineLength * vAngle), vPt1X, vPt1Y)

                        'Rem Define the wedge by point
                        PointsWedge(0).X = vPt1X
                        PointsWedge(0).Y = vPt1Y

                        mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                         iDirectionMultipliar * (lCircles - 1) * vRect.Width, _
                      ((iTotalLineLength - 0.25) * vAngle), vPt1X, vPt1Y)

                        'Rem Define the wedge by point
                        PointsWedge(1).X = vPt1X
                        PointsWedge(1).Y = vPt1Y

                        mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                         iDirectionMultipliar * (lCircles - 1) * vRect.Width, _
                      ((iTotalLineLength - 0.5) * vAngle), vPt1X, vPt1Y)

                        'Rem Define the wedge by point
                        PointsWedge(2).X = vPt1X
                        PointsWedge(2).Y = vPt1Y


                        mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                         iDirectionMultipliar * (lCircles - 1) * vRect.Width, _
                      ((iTotalLineLength - 0.75) * vAngle), vPt1X, vPt1Y)

                        'Rem Define the wedge by point
                        PointsWedge(3).X = vPt1X
                        PointsWedge(3).Y = vPt1Y

                        mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(0, _
                         iDirectionMultipliar * (lCircles - 1) * vRect.Width, _
                         ((iTotalLineLength - 1) * vAngle), vPt1X, vPt1Y)

                        'Rem Define the wedge by point
                        PointsWedge(4).X = vPt1X
                        PointsWedge(4).Y = vPt1Y

                        GraphicsPathWedge.AddCurve(PointsWedge)

                    End If

                    'Rem Get solid fill color for the wedge
                    If aclsGraphStructure.YValues(iTotalLineLength, lCircles) <> -10 ^ 20 Then
                        pBrush.Color = aclsGraphStructure.Legend.InterpretColorLegend(aclsGraphStructure.YValues(iTotalLineLength, lCircles), aclsGraphStructure.VerticalPlotMinimum, aclsGraphStructure.VerticalPlotMaximum)

                    Else
                        pBrush.Color = Color.Gray
                    End If

                    'Rem Fill the wedge
                    pPictureCanvas.FillPath(pBrush, GraphicsPathWedge)

                Next iTotalLineLength

                ' The ellipse is centred on the origin, with radii of lCircles times the band
                ' width and lCircles times the band height. It is drawn in both passes.
                If lCircles Mod iCircleLineSpacing = 0 Or lCircles = aclsGraphStructure.HorizontalPlotMaximum Then
                    pPictureCanvas.DrawEllipse(pPenMask, _
                       (-lCircles) * vRect.Width, (-lCircles) * vRect.Height, _
                       2 * lCircles * vRect.Width, 2 * lCircles * vRect.Height)
                End If
            Next lCircles

        Next lDirection



        ' The cross axes are drawn after all wedges, so the fills cannot cover them.
        pPictureCanvas.DrawLine(pPenMask, CSng(-(aclsGraphStructure.HorizontalPlotMaximum * vRect.Width)), 0.0!, _
                CSng(aclsGraphStructure.HorizontalPlotMaximum * vRect.Width), 0.0!)

        pPictureCanvas.DrawLine(pPenMask, 0.0!, CSng(-(aclsGraphStructure.HorizontalPlotMaximum * vRect.Height)), _
                0.0!, CSng(aclsGraphStructure.HorizontalPlotMaximum * vRect.Height))

        aclsGraphStructure.Legend.DrawLegend()

        ' The flip is removed here, otherwise the title and letters would render upside down.
        pPictureCanvas.ResetTransform()
        Dim backlightMatrix As New Drawing.Drawing2D.Matrix(1, 0, 0, 1, TextPoint.X,
                                                      aclsGraphStructure.TitleVerticalPosition)
        pPictureCanvas.Transform = backlightMatrix
        pBrush.Color = Color.Black
        pPictureCanvas.DrawString(aclsGraphStructure.Maintitle, pFont, _
                pBrush, 0, 0, pStringFormat)

        pPictureCanvas.ResetTransform()

        pPictureCanvas.DrawString("N", pFont, pBrush, CSng(TextPoint.X), _
                CSng(TextPoint.Y - vGraphWidth / 2 - TriangleSize.Height), pStringFormat)

        pPictureCanvas.DrawString("S", pFont, pBrush, CSng(TextPoint.X), _
                CSng(TextPoint.Y + vGraphWidth / 2 + TriangleSize.Height), pStringFormat)

        pPictureCanvas.DrawString("W", pFont, pBrush, CSng(TextPoint.X - vGraphWidth / 2 - TriangleSize.Width), _
                CSng(TextPoint.Y), pStringFormat)

        pPictureCanvas.DrawString("E", pFont, pBrush, CSng(TextPoint.X + vGraphWidth / 2 + TriangleSize.Width), _
                CSng(TextPoint.Y), pStringFormat)


        For lCircles = 1 To aclsGraphStructure.HorizontalPlotMaximum

            If lCircles Mod iCircleLineSpacing = 0 Or lCircles = aclsGraphStructure.HorizontalPlotMaximum Then
                vLabel = Format$(lCircles * aclsGraphStructure.RoseBandMultiplierForText, "####.#")

                vSizeLabel = pPictureCanvas.MeasureString(vLabel, pFont)
                vSizeLabel.Width = vSizeLabel.Width * 1.1   'compensate for the diag

                ' This value equals the ring radius, lCircles * vRect.Width. Dividing the label's
                ' arc length by it gives the label's angular span in radians. For example, a width
                ' of 30 at radius 60 gives 0.5 rad, about 28.6 degrees.
                vCircleDiameter = 2 * lCircles * vRect.Width / 2

                vAngleOfText = vSizeLabel.Width / vCircleDiameter

                vAngleInDegrees = vAngleOfText * 180 / Math.PI

                ' The label is centred on the 45-degree line, and each character steps back by an
                ' equal share of the span. For example, 28.6 degrees over 3 characters starts at
                ' 59.3 and places characters at 59.3, 49.8 and 40.3.
                vStartAngle = 45 + vAngleInDegrees / 2
                vIncrement = vAngleInDegrees / vLabel.Length

                For lMethodNumber = 1 To vLabel.Length

                    pPictureCanvas.ResetTransform()

                    sngAngle = vStartAngle - (lMethodNumber - 1) * vIncrement

                    ' The point sits one "W" width beyond the ring, so the characters stand just
                    ' outside the outline.
                    mclsGeneralAxisAndTitleCalculationTools.RotateAPointAboutAZero_ZeroOrigin(lCircles * vRect.Width + TriangleSize.Width, 0, sngAngle, vPt1X, vPt1Y)

                    ' The transform has been reset, so screen Y grows downward and the rotated Y
                    ' is subtracted.
                    backlightMatrix = New Drawing.Drawing2D.Matrix(1, 0, 0, 1, TextPoint.X + vPt1X, TextPoint.Y - vPt1Y)
                    pPictureCanvas.Transform = backlightMatrix
                    ' Turning by 90 - angle sets each character tangent to the ring. At 45
                    ' degrees, for example, the turn is 45.
                    pPictureCanvas.RotateTransform(90 - sngAngle)
                    pPictureCanvas.DrawString(Mid(vLabel, lMethodNumber, 1), pFont, pBrush, 0, 0)

                Next lMethodNumber

            End If
        Next lCircles

        ' This restores the flipped mapping for anything the caller draws afterwards.
        pPictureCanvas.Transform = aclsGraphStructure.MatrixUsedToFlipAndScaleGraphicsCanvas

        pFont.Dispose()

        pPenLine.Dispose()

        pBrush.Dispose()

        aclsGraphStructure.PictureBox.Image = aclsGraphStructure.PictureBoxBitmap
        aclsGraphStructure.LegendBitmap = aclsGraphStructure.Legend.LegendBitmap
        aclsGraphStructure.LegendPictureBox.Image = aclsGraphStructure.LegendBitmap

        Exit Sub
' Callers detect failure through ErrorID = -1. The stored description is fixed, and
' Err.Description is only shown in the message box.
Error_Handler:
        MsgBox(Err.Description)
        aclsErrorReport.ErrorID = -1
        aclsErrorReport.ErrorDescription = " Error Drawing the Rose Diagram."


    End Sub


    ''' <summary>
    ''' Draws the layer bands of the current layer design, the layer boundaries, one dotted zero
    ''' line per borehole, and each borehole's data. Depth runs mirrored, so shallow values appear
    ''' at the top.
    ''' </summary>
    Public Sub DrawAMultipleVerticalProfile(ByRef ThePicture As clsGraphStructure, ByRef acolLayerDesigns As colLayerDesigns)
        ' plots a vertical section of the current layer design
        Dim GraphValueX1 As Double, GraphValueY1 As Double
        Dim GraphValueX2 As Double, GraphValueY2 As Double
        Dim X1 As Double, Y1 As Double
        Dim X2 As Double, Y2 As Double
        ' setup the two graphics variables to work with
        Dim thisGraphic As Drawing.Graphics
        Dim v As Double
        ' establish the line or point pen that will be used
        Dim aPen As New System.Drawing.Pen(Color.Black)
        Dim mask As New System.Drawing.SolidBrush(Color.Black)
        Dim y As Integer
        Dim x As Integer
        Dim aLayer As clsLayer

        ' redefine objects
        Err.Clear()
        On Error GoTo Error_Handler

        ' make sure that the picture box has any kind of dimension for plotting
        If ThePicture.PictureBox.Height = 0 Or ThePicture.PictureBox.Width = 0 Then
            Exit Sub
        End If

        ' set object pixel width, height, and aspect ratio
        ThePicture.SetGraphicsCanvasScaling()

        ' Clear the graphics picture
        With ThePicture
            ' sets to nothing to clear screen
            .GraphicsCanvas.Clear(Color.White)

            ' sets object variables to the layerarray worksheets to make the calling references shorter
            ' set object variables to the Graphics methods
            ' the following is more readable if the properties and methods are fully qualified
            ' ie. ThePicture.GraphicsCanvas.DrawRectangle
            thisGraphic = ThePicture.GraphicsCanvas

            ' scales the pen width in Length points so that it is of appropriate size to ensure visibilty and accuracy
            aPen.Width = .PenWidthScaled(2)

            ' This must run before MakeTitleAndTickMarks, because it sets the axis, title and
            ' plot-extent positions that routine reads.
            Call DeterminePositionSettingsGeneralPlots(ThePicture, False)

            ' only scale number of sig figs to 2 to prevent overflow errors in the "v" variable
            ' collect the size of the mask to surround each point with
            v = Math.Min(.PictureBox.Height, .PictureBox.Width) * 0.01

            ' Plot the points on each line
            ' adds a while do until for each line from the start line to the end line


            For Each aLayer In acolLayerDesigns.CurrentLayerDesign.Layers
                ' Interpolated layers are filled white and all other layers light gray.
                If aLayer.Interpolate Then
                    mask.Color = Color.White
                Else
                    mask.Color = Color.LightGray
                End If

                GraphValueX1 = .HorizontalPlotMinimum
                ' Mid + (mid - z) equals Max + Min - z, which mirrors depth about the centre of
                ' the vertical range so shallow depths plot near the top. For example, with a
                ' range of 0 to 100, z = 20 maps to 80.
                GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - aLayer.ZMinimum)
                GraphValueX2 = .HorizontalPlotMaximum
                GraphValueY2 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - aLayer.ZMaximum)

                ' Convert the real world coordinate points into the graphics coordinates
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                            GraphValueY1, X1, Y1)
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                             GraphValueY2, X2, Y2)

                ' The mirrored ZMinimum maps to the larger graphics Y, so the band starts at Y2
                ' with height Y1 - Y2.
                thisGraphic.FillRectangle(mask, CSng(X1), CSng(Y2), CSng(X2 - X1), CSng(Y1 - Y2))
            Next

            ' This second pass runs after every fill, so no later band covers a boundary. Both
            ' ends use ZMinimum, which draws a level dotted line at each layer's top.
            For Each aLayer In acolLayerDesigns.CurrentLayerDesign.Layers
                GraphValueX1 = .HorizontalPlotMinimum
                GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - aLayer.ZMinimum)
                GraphValueX2 = .HorizontalPlotMaximum
                GraphValueY2 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - aLayer.ZMinimum)
                aPen.Color = Color.Black
                aPen.Width = 1
                aPen.DashStyle = Drawing2D.DashStyle.Dot

                ' Convert the real world coordinate points into the graphics coordinates
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                            GraphValueY1, X1, Y1)
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                             GraphValueY2, X2, Y2)

                ' draw line

                thisGraphic.DrawLine(aPen, CSng(X1), CSng(Y1), CSng(X2), CSng(Y2))
            Next ' end loop
            ' This is drawn after the layer fills and before the data, so the axes sit over the
            ' bands and under the data.
            Call MakeTitleAndTickMarks(ThePicture)


            ' this loop draws the zero lines
            For y = 1 To .NumberOfLines + 1

                GraphValueX1 = CDbl(.CoreHoleIdStart + y - 1)
                GraphValueY1 = CDbl(.VerticalPlotMinimum)
                GraphValueX2 = GraphValueX1
                GraphValueY2 = CDbl(.VerticalPlotMaximum)
                aPen.Color = Color.Black
                aPen.Width = 1
                aPen.DashStyle = Drawing2D.DashStyle.Dot

                ' Convert the real world coordinate points into the graphics coordinates
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                 GraphValueY1, X1, Y1)
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                 GraphValueY2, X2, Y2)

                ' draw line

                thisGraphic.DrawLine(aPen, CSng(X1), CSng(Y1), CSng(X2), CSng(Y2))
            Next y
            ' this loop draws the data lines and point
            For y = 1 To .NumberOfLines

                ' The indexed default of the structure supplies the red component. FromArgb needs
                ' every component in the range 0 to 255.
                aPen.Color = Color.FromArgb(255, CInt(ThePicture(y)), CInt(.LineGreenValue(y)), CInt(.LineBlueValue(y)))
                aPen.Width = CSng(.LineWidth(y))
                ' LineStyle values map onto DashStyle: 0 Solid, 1 Dash, 2 Dot, 3 DashDot, 4
                ' DashDotDot.
                aPen.DashStyle = CType(.LineStyle(y), Drawing2D.DashStyle)

                ' it it's a line
                If .LineType(y) = 1 Then
                    ' repeat to plot all data points
                    For x = 1 To .NumberOfValues(y) - 1
                        ' get the two points values to draw a line between
                        GraphValueX1 = .XValues(y, x)
                        GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x))
                        GraphValueX2 = .XValues(y, x + 1)
                        GraphValueY2 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x + 1))

                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                         GraphValueY1, X1, Y1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                         GraphValueY2, X2, Y2)

                        ' draw line
                        thisGraphic.DrawLine(aPen, CSng(X1), CSng(Y1), CSng(X2), CSng(Y2))
                    Next x
                End If
                ' if it's a point
                If .LineType(y) = 0 Then
                    For x = 1 To .NumberOfValues(y)
                        ' get the two points values to draw a line between

                        mask.Color = .Legend.InterpretColorLegend(CDbl(.MultipleVerticalProfileFudgeFactor) * .Legend.DataPlotMaximum _
                            * (.XValues(y, x) - (y + .CoreHoleIdStart - 1)), .Legend.DataPlotMinimum, .Legend.DataPlotMaximum)


                        GraphValueX1 = .XValues(y, x)
                        GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x))
                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                         GraphValueY1, X1, Y1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                         GraphValueY2, X2, Y2)

                        ' This shifts to the top-left corner, so the circle of radius v is centred
                        ' on the point.
                        X1 = X1 - v
                        Y1 = Y1 - v ' position point as center
                        ' Included points are filled with the legend colour. Excluded points are
                        ' outlined with the series pen.
                        If .IncludeID(y, x) Then
                            thisGraphic.FillEllipse(mask, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                        Else
                            thisGraphic.DrawEllipse(aPen, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                        End If

                    Next x
                End If
                ' if it's a line and a point
                If .LineType(y) = 2 Then
                    ' repeat to plot all data points; the last one has no line to a next point
                    For x = 1 To .NumberOfValues(y)
                        If x < .NumberOfValues(y) Then
                        ' get the two points values to draw a line between
                        GraphValueX1 = .XValues(y, x)
                        GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x))
                        GraphValueX2 = .XValues(y, x + 1)
                        GraphValueY2 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x + 1))

                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                         GraphValueY1, X1, Y1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                         GraphValueY2, X2, Y2)

                        ' draw line
                        thisGraphic.DrawLine(aPen, CSng(X1), CSng(Y1), CSng(X2), CSng(Y2))
                        End If

                        mask.Color = .Legend.InterpretColorLegend(CDbl(.MultipleVerticalProfileFudgeFactor) * .Legend.DataPlotMaximum _
             * (.XValues(y, x) - (y + .CoreHoleIdStart - 1)), .Legend.DataPlotMinimum, .Legend.DataPlotMaximum)

                        GraphValueX1 = .XValues(y, x)
                        GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x))
                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                         GraphValueY1, X1, Y1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                         GraphValueY2, X2, Y2)

                        X1 = X1 - v
                        Y1 = Y1 - v ' position point as center
                        If .IncludeID(y, x) Then
                            thisGraphic.FillEllipse(mask, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                        Else
                            thisGraphic.DrawEllipse(aPen, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                        End If


                    Next x
                End If
            Next y

            If .CreateLegend Then
                .Legend.DrawLegend()
            End If

            ' show the graph
            .PictureBox.Image = .PictureBoxBitmap
        End With


        ' dispose of graphics picture variables
        mask.Dispose()


        Exit Sub

Error_Handler:
        ' Errors are only shown to the user, and nothing is reported back to the caller.
        MsgBox("An unexpected error occurred while plotting the results. Err = " & Err.Description) ' displays error message in a box

    End Sub

    ''' <summary>
    ''' Plots X/Y series directly, without the depth mirroring used by the profiles.
    ''' </summary>
    Public Sub DrawLineGraph(ByRef ThePicture As clsGraphStructure)
        ' plots a simple line graph

        Dim Sample As Integer, Point As Integer, x1 As Double, Y1 As Double
        Dim X2 As Double, Y2 As Double
        Dim gx1 As Double, gy1 As Double, gx2 As Double, gy2 As Double
        Dim v As Double
        ' setup the two graphics variables to work with
        Dim thisGraphic As Drawing.Graphics
        ' establish the line or point pen that will be used
        Dim aPen As New System.Drawing.Pen(Color.Black)
        Dim mask As New System.Drawing.SolidBrush(Color.Black)
        ' redefine objects
        Err.Clear()
        On Error GoTo Error_Handler

        ' make sure that the picture box has any kind of dimension for plotting
        If ThePicture.PictureBox.Height = 0 Or ThePicture.PictureBox.Width = 0 Then
            Exit Sub
        End If

        ' set object pixel width, height, and aspect ratio
        ThePicture.SetGraphicsCanvasScaling()

        ' Clear the graphics picture
        With ThePicture
            ' sets to nothing to clear screen
            .GraphicsCanvas.Clear(Color.White)

            ' sets object variables to the layerarray worksheets to make the calling references shorter
            ' set object variables to the Graphics methods
            ' the following is more readable if the properties and methods are fully qualified
            ' ie. ThePicture.GraphicsCanvas.DrawRectangle
            thisGraphic = ThePicture.GraphicsCanvas


            ' scales the pen width in Length points so that it is of appropriate size to ensure visibilty and accuracy
            aPen.Width = .PenWidthScaled(2)



            Call DeterminePositionSettingsGeneralPlots(ThePicture, False)

            ' only scale number of sig figs to 2 to prevent overflow errors in the "v" variable
            ' collect the size of the mask to surround each point with
            v = Math.Min(.PictureBox.Height, .PictureBox.Width) * ThePicture.CircleRadius * 0.02

            ' Axes and titles are drawn first, so the series lie on top of them.
            Call MakeTitleAndTickMarks(ThePicture)

            ' Plot the points on each line
            ' adds a while do until for each line from the start line to the end line
            For Sample = 1 To .NumberOfLines
                ' this loop draws the data lines and point
                aPen.Color = Color.FromArgb(255, CInt(ThePicture(Sample)), CInt(.LineGreenValue(Sample)), CInt(.LineBlueValue(Sample)))
                aPen.Width = CSng(.LineWidth(Sample))
                aPen.DashStyle = CType(.LineStyle(Sample), Drawing2D.DashStyle)

                ' it it's a line
                If .LineType(Sample) = 1 Then
                    ' repeat to plot all data points
                    For Point = 1 To .NumberOfValues(Sample) - 1
                        ' get the two points values to draw a line between
                        x1 = .XValues(Sample, Point)
                        Y1 = .YValues(Sample, Point)
                        X2 = .XValues(Sample, Point + 1)
                        Y2 = .YValues(Sample, Point + 1)

                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(x1, _
                         Y1, gx1, gy1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(X2, _
                         Y2, gx2, gy2)
                        ' draw line
                        thisGraphic.DrawLine(aPen, CSng(gx1), CSng(gy1), CSng(gx2), CSng(gy2))
                    Next Point
                End If
                ' if it's a point
                If .LineType(Sample) = 0 Then
                    ' Point markers use the series colour rather than the colour legend.
                    mask.Color = Color.FromArgb(255, CInt(ThePicture(Sample)), CInt(.LineGreenValue(Sample)), CInt(.LineBlueValue(Sample)))

                    For Point = 1 To .NumberOfValues(Sample)
                        ' get the two points values to draw a line between
                        x1 = .XValues(Sample, Point)
                        Y1 = .YValues(Sample, Point)
                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(x1, _
                         Y1, gx1, gy1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(X2, _
                         Y2, gx2, gy2)
                        ' This shifts by half the diameter, so the marker is centred on the point.
                        gx1 = gx1 - v / 2
                        gy1 = gy1 - v / 2 ' position point as center
                        thisGraphic.FillEllipse(mask, CSng(gx1), CSng(gy1), CSng(v), CSng(v))
                    Next Point
                End If
                ' if it's a line and a point
                If .LineType(Sample) = 2 Then
                    ' repeat to plot all data points
                    For Point = 1 To .NumberOfValues(Sample) - 1
                        ' get the two points values to draw a line between
                        x1 = .XValues(Sample, Point)
                        Y1 = .YValues(Sample, Point)
                        X2 = .XValues(Sample, Point + 1)
                        Y2 = .YValues(Sample, Point + 1)

                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(x1, _
                         Y1, gx1, gy1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(X2, _
                         Y2, gx2, gy2)
                        ' draw line
                        thisGraphic.DrawLine(aPen, CSng(gx1), CSng(gy1), CSng(gx2), CSng(gy2))



                        mask.Color = Color.FromArgb(255, CInt(ThePicture(Sample)), CInt(.LineGreenValue(Sample)), CInt(.LineBlueValue(Sample)))

                        x1 = .XValues(Sample, Point)
                        Y1 = .YValues(Sample, Point)
                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(x1, _
                         Y1, gx1, gy1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(X2, _
                         Y2, gx2, gy2)
                        gx1 = gx1 - v / 2
                        gy1 = gy1 - v / 2 ' position point as center
                        thisGraphic.FillEllipse(mask, CSng(gx1), CSng(gy1), CSng(v), CSng(v))
                    Next Point
                End If
            Next Sample

            If .CreateLegend Then
                ' This calls this class's CreateLegend, which lists series names with line or
                ' point samples, rather than Legend.DrawLegend.
                Call CreateLegend(ThePicture)
            End If
            ' show the graph
            .PictureBox.Image = .PictureBoxBitmap


        End With

        ' dispose of graphics picture variables
        mask.Dispose()

        Exit Sub

Error_Handler:
        MsgBox("An unexpected error occurred while plotting the results. Err = " & Err.Description) ' displays error message in a box


    End Sub


    ''' <summary>
    ''' The single-profile version colours each point directly from its X value on the legend range.
    ''' </summary>
    Public Sub DrawVerticalProfile(ByRef ThePicture As clsGraphStructure, ByRef acolLayerDesigns As colLayerDesigns)
        ' plots a vertical section of the current layer design
        Dim GraphValueX1 As Double, GraphValueY1 As Double
        Dim GraphValueX2 As Double, GraphValueY2 As Double
        Dim X1 As Double, Y1 As Double
        Dim X2 As Double, Y2 As Double
        ' setup the two graphics variables to work with
        Dim thisGraphic As Drawing.Graphics
        Dim v As Double
        ' establish the line or point pen that will be used
        Dim aPen As New System.Drawing.Pen(Color.Black)
        Dim mask As New System.Drawing.SolidBrush(Color.Black)
        Dim y As Integer
        Dim x As Integer
        Dim aLayer As clsLayer

        ' redefine objects
        Err.Clear()
        On Error GoTo Error_Handler

        ' make sure that the picture box has any kind of dimension for plotting
        If ThePicture.PictureBox.Height = 0 Or ThePicture.PictureBox.Width = 0 Then
            Exit Sub
        End If

        ' set object pixel width, height, and aspect ratio
        ThePicture.SetGraphicsCanvasScaling()

        ' Clear the graphics picture
        With ThePicture
            ' sets to nothing to clear screen
            .GraphicsCanvas.Clear(Color.White)

            ' sets object variables to the layerarray worksheets to make the calling references shorter
            ' set object variables to the Graphics methods
            ' the following is more readable if the properties and methods are fully qualified
            ' ie. ThePicture.GraphicsCanvas.DrawRectangle
            thisGraphic = ThePicture.GraphicsCanvas

            ' scales the pen width in Length points so that it is of appropriate size to ensure visibilty and accuracy
            aPen.Width = .PenWidthScaled(2)

            Call DeterminePositionSettingsGeneralPlots(ThePicture, False)

            ' only scale number of sig figs to 2 to prevent overflow errors in the "v" variable
            ' collect the size of the mask to surround each point with
            v = Math.Min(.PictureBox.Height, .PictureBox.Width) * 0.01

            ' Plot the points on each line
            ' adds a while do until for each line from the start line to the end line


            For Each aLayer In acolLayerDesigns.CurrentLayerDesign.Layers
                If aLayer.Interpolate Then
                    mask.Color = Color.White
                Else
                    mask.Color = Color.LightGray
                End If

                GraphValueX1 = .HorizontalPlotMinimum
                GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - aLayer.ZMinimum)
                GraphValueX2 = .HorizontalPlotMaximum
                GraphValueY2 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - aLayer.ZMaximum)

                ' Convert the real world coordinate points into the graphics coordinates
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                            GraphValueY1, X1, Y1)
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                             GraphValueY2, X2, Y2)

                thisGraphic.FillRectangle(mask, CSng(X1), CSng(Y2), CSng(X2 - X1), CSng(Y1 - Y2))
            Next

            For Each aLayer In acolLayerDesigns.CurrentLayerDesign.Layers
                GraphValueX1 = .HorizontalPlotMinimum
                GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - aLayer.ZMinimum)
                GraphValueX2 = .HorizontalPlotMaximum
                GraphValueY2 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - aLayer.ZMinimum)
                aPen.Color = Color.Black
                aPen.Width = CSng(.LineWidth(y))
                aPen.DashStyle = Drawing2D.DashStyle.Dot

                ' Convert the real world coordinate points into the graphics coordinates
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                            GraphValueY1, X1, Y1)
                Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                             GraphValueY2, X2, Y2)

                ' draw line

                thisGraphic.DrawLine(aPen, CSng(X1), CSng(Y1), CSng(X2), CSng(Y2))
            Next ' end loop
            Call MakeTitleAndTickMarks(ThePicture)

            ' this loop draws the data lines and point
            For y = 1 To .NumberOfLines

                aPen.Color = Color.FromArgb(255, CInt(ThePicture(y)), CInt(.LineGreenValue(y)), CInt(.LineBlueValue(y)))
                aPen.Width = CSng(.LineWidth(y))
                aPen.DashStyle = CType(.LineStyle(y), Drawing2D.DashStyle)

                ' it it's a line
                If .LineType(y) = 1 Then
                    ' repeat to plot all data points
                    For x = 1 To .NumberOfValues(y) - 1
                        ' get the two points values to draw a line between
                        GraphValueX1 = .XValues(y, x)
                        GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x))
                        GraphValueX2 = .XValues(y, x + 1)
                        GraphValueY2 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x + 1))

                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                         GraphValueY1, X1, Y1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                         GraphValueY2, X2, Y2)

                        ' draw line
                        thisGraphic.DrawLine(aPen, CSng(X1), CSng(Y1), CSng(X2), CSng(Y2))
                    Next x
                End If
                ' if it's a point
                If .LineType(y) = 0 Or (.LineType(y) = 2 And .NumberOfValues(y) = 1) Then
                    For x = 1 To .NumberOfValues(y)
                        ' get the two points values to draw a line between

                        mask.Color = .Legend.InterpretColorLegend(.XValues(y, x), .Legend.DataPlotMinimum _
             , .Legend.DataPlotMaximum)

                        GraphValueX1 = .XValues(y, x)
                        GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x))
                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                         GraphValueY1, X1, Y1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                         GraphValueY2, X2, Y2)

                        X1 = X1 - v
                        Y1 = Y1 - v ' position point as center
                        If .IncludeID(y, x) Then
                            thisGraphic.FillEllipse(mask, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                        Else
                            thisGraphic.DrawEllipse(aPen, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                        End If

                    Next x
                End If
                ' if it's a line and a point
                If .LineType(y) = 2 And .NumberOfValues(y) > 1 Then
                    ' repeat to plot all data points


                    For x = 1 To .NumberOfValues(y) - 1
                        ' get the two points values to draw a line between
                        GraphValueX1 = .XValues(y, x)
                        GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x))
                        GraphValueX2 = .XValues(y, x + 1)
                        GraphValueY2 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x + 1))

                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                         GraphValueY1, X1, Y1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                         GraphValueY2, X2, Y2)

                        ' draw line
                        thisGraphic.DrawLine(aPen, CSng(X1), CSng(Y1), CSng(X2), CSng(Y2))

                        mask.Color = .Legend.InterpretColorLegend(.XValues(y, x), .Legend.DataPlotMinimum _
             , .Legend.DataPlotMaximum)

                        GraphValueX1 = .XValues(y, x)
                        GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, x))
                        ' Convert the real world coordinate points into the graphics coordinates
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                         GraphValueY1, X1, Y1)
                        Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                         GraphValueY2, X2, Y2)

                        X1 = X1 - v
                        Y1 = Y1 - v ' position point as center
                        If .IncludeID(y, x) Then
                            thisGraphic.FillEllipse(mask, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                        Else
                            thisGraphic.DrawEllipse(aPen, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                        End If


                    Next x

                    ' draw the last point
                    mask.Color = .Legend.InterpretColorLegend(.XValues(y, .NumberOfValues(y)), .Legend.DataPlotMinimum _
             , .Legend.DataPlotMaximum)


                    GraphValueX1 = .XValues(y, .NumberOfValues(y))
                    GraphValueY1 = (.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 + ((.VerticalPlotMaximum + .VerticalPlotMinimum) / 2 - .YValues(y, .NumberOfValues(y)))
                    ' Convert the real world coordinate points into the graphics coordinates
                    Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                     GraphValueY1, X1, Y1)
                    Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                     GraphValueY2, X2, Y2)

                    X1 = X1 - v
                    Y1 = Y1 - v ' position point as center
                    If .IncludeID(y, .NumberOfValues(y)) Then
                        thisGraphic.FillEllipse(mask, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                    Else
                        thisGraphic.DrawEllipse(aPen, CSng(X1), CSng(Y1), CSng(2 * v), CSng(2 * v))
                    End If


                End If
            Next y

            If .CreateLegend Then
                .Legend.DrawLegend()
            End If

            ' show the graph
            .PictureBox.Image = .PictureBoxBitmap
        End With


        ' dispose of graphics picture variables
        mask.Dispose()


        Exit Sub

Error_Handler:
        MsgBox("An unexpected error occurred while plotting the results. Err = " & Err.Description) ' displays error message in a box

    End Sub

    ''' <summary>
    ''' Draws one bar per pair of consecutive points. Each bar starts at the X axis, is half the X
    ''' spacing wide, and reaches the first point's Y.
    ''' </summary>
    Public Sub DrawHistogram(ByRef ThePicture As clsGraphStructure)
        ' plots a simple bar graph
        Dim Line As Integer, Point As Integer
        Dim GraphValueX1 As Double, GraphValueY1 As Double
        Dim GraphValueX2 As Double, GraphValueY2 As Double
        Dim X1 As Double, Y1 As Double
        Dim X2 As Double, Y2 As Double

        ' setup the two graphics variables to work with
        Dim thisGraphic As Drawing.Graphics
        ' establish the line or point pen that will be used
        Dim aPen As New System.Drawing.Pen(Color.Black)
        Dim mask As New System.Drawing.SolidBrush(Color.Black)
        Dim mask2 As New System.Drawing.SolidBrush(Color.Black)

        ' redefine objects
        Err.Clear()
        On Error GoTo Error_Handler

        ' make sure that the picture box has any kind of dimension for plotting
        If ThePicture.PictureBox.Height = 0 Or ThePicture.PictureBox.Width = 0 Then
            Exit Sub
        End If

        ' set object pixel width, height, and aspect ratio
        ThePicture.SetGraphicsCanvasScaling()

        ' Clear the graphics picture
        With ThePicture
            ' sets to nothing to clear screen
            .GraphicsCanvas.Clear(Color.White)

            ' sets object variables to the layerarray worksheets to make the calling references shorter
            ' set object variables to the Graphics methods
            ' the following is more readable if the properties and methods are fully qualified
            ' ie. ThePicture.GraphicsCanvas.DrawRectangle
            thisGraphic = ThePicture.GraphicsCanvas


            ' scales the pen width in Length points so that it is of appropriate size to ensure visibilty and accuracy
            aPen.Width = .PenWidthScaled(2)

            Call DeterminePositionSettingsGeneralPlots(ThePicture, False)


            Call MakeTitleAndTickMarks(ThePicture)

            ' Plot the points on each line
            ' adds a while do until for each line from the start line to the end line
            For Line = 1 To .NumberOfLines
                aPen.Color = Color.FromArgb(255, CInt(ThePicture(Line)), CInt(.LineGreenValue(Line)), CInt(.LineBlueValue(Line)))
                aPen.Width = CSng(.LineWidth(Line))
                aPen.DashStyle = CType(.LineStyle(Line), Drawing2D.DashStyle)

                ' repeat to plot all data points
                For Point = 1 To .NumberOfValues(Line) - 1
                    ' get the two points values to draw a line between
                    GraphValueX1 = .XValues(Line, Point)
                    GraphValueY1 = .YValues(Line, Point)
                    GraphValueX2 = .XValues(Line, Point + 1)
                    GraphValueY2 = .YValues(Line, Point + 1)

                    ' Convert the real world coordinate points into the graphics coordinates
                    Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX1, _
                     GraphValueY1, X1, Y1)
                    Call .TranslateRealWorldCoordinatesIntoGraphCoordinates(GraphValueX2, _
                     GraphValueY2, X2, Y2)
                    ' draws a bar graph by changing the line to a rectangle drawing

                    thisGraphic.FillRectangle(mask2, CSng(X1), CSng(.XAxisVerticalPosition), _
               CSng((X2 - X1) / 2), CSng(Y1 - .XAxisVerticalPosition))
                Next Point
            Next Line


            ' show the graph
            .PictureBox.Image = .PictureBoxBitmap


        End With

        Exit Sub

Error_Handler:
        MsgBox("An unexpected error occurred while plotting the results. Err = " & Err.Description) ' displays error message in a box

    End Sub

    ''' <summary>
    ''' Computes the layout positions of the axes, labels, titles, plot extents and legend. Vertical
    ''' positions count upward from the bottom edge.
    ''' </summary>
    Private Sub DeterminePositionSettingsGeneralPlots(ByRef aclsGraphStructure As clsGraphStructure, _
                                            ByRef abPreserveAspectRatio As Boolean)

        Dim vRatio As Double, vYDifference As Double
        Dim vXDifference As Double
        Dim vLineXStartPosition As Double


        ' The tick size is 5% of the shorter side. For example, 300 gives 15.
        aclsGraphStructure.XAxisTickMarkSize = Math.Min(aclsGraphStructure.PictureBox.Height, _
                aclsGraphStructure.PictureBox.Width) * 0.05
        aclsGraphStructure.YAxisTickMarkSize = aclsGraphStructure.XAxisTickMarkSize

        With aclsGraphStructure
            Dim pPictureCanvas As Drawing.Graphics

            Dim vRealWorldX As Double
            Dim vRealWorldY As Double

            Dim pFont As Drawing.Font
            Dim pFontFamily As Drawing.FontFamily
            Dim pStyle As Drawing.FontStyle
            Dim strYFontName As String

            Dim TriangleSize As SizeF
            Dim vSizeLabel As SizeF
            Dim vMaximumSizeLabel As SizeF
            Dim vXSizeLabel As SizeF
            Dim vYSizeLabel As SizeF
            Dim vPlotArea As SizeF
            Dim vString As String
            Dim x As Integer, y As Integer
            Dim vRectangleWidth As Double, vRectangleHeight As Double


        pPictureCanvas = .GraphicsCanvas

        On Error GoTo Error_Handler

        ' Here I determine how to size the remainder of the graph

        ' multiplies by 3 percent to get a small spacing
        ' this is the space between the elements of the sheet
        .SpacingGap = Math.Min(.PictureBox.Height, _
                            .PictureBox.Width) * 0.03 ' use this along the edges of the graph


        If .CreateLegend Then
            ' With a legend, 20% of the width plus one gap is reserved on the right. For example,
            ' a width of 400 with a gap of 9 reserves 89.
            vLineXStartPosition = 0.2 * .PictureBox.Width + .SpacingGap
        Else
            vLineXStartPosition = 0 ' since there is no legend with this plot
        End If

        .YAxisTitleHorizontalPosition = .SpacingGap


        strYFontName = .TitleInformation.YTitleFont.FontFamily.Name
        pFontFamily = New Drawing.FontFamily(strYFontName)
        pStyle = .TitleInformation.YTitleFont.Style
        ' From here on, errors resume at the next statement, so Error_Handler is only reached for
        ' failures before this line.
        On Error Resume Next
        pFont = New Drawing.Font(pFontFamily, .YTitleFontSizeScaled, pStyle)
        If Err.Number > 0 Then 
            pFont = New Drawing.Font(pFontFamily, .YTitleFontSizeScaled, pStyle)
        End If

        ' measure the height of the string by using YTitleFontHeight
        vSizeLabel = pPictureCanvas.MeasureString(.YAxisTitle, pFont)


        pPictureCanvas.Transform = aclsGraphStructure.MatrixUsedToFlipAndScaleGraphicsCanvas


        ' The Y title is drawn rotated, so its measured height is the width it takes on screen.
        .YAxisLabelsHorizontalPosition = .YAxisTitleHorizontalPosition + vSizeLabel.Height + .SpacingGap

        pFont.Dispose()
        pFontFamily.Dispose()

        vYDifference = Math.Abs(.VerticalPlotMaximum - .VerticalPlotMinimum) ' for the difference between numbers

        pFontFamily = New Drawing.FontFamily(.AxisFormat.YAxisFont.FontFamily.Name)
        pStyle = .AxisFormat.YAxisFont.Style
        pFont = New Drawing.Font(pFontFamily, .YAxisFontSizeScaled, pStyle)

        ' NumberOfTickMarks + 1 labels are measured. For example, 0 to 100 with 5 ticks gives 0,
        ' 20, 40, 60, 80 and 100.
        For y = 0 To aclsGraphStructure.NumberOfTickMarks
            vRealWorldY = vYDifference / aclsGraphStructure.NumberOfTickMarks * y + aclsGraphStructure.VerticalPlotMinimum

            ' Y labels are formatted with XAxisNumberFormat, the same format MakeTitleAndTickMarks
            ' uses when it draws them. If the formats differ, the measured label widths no longer
            ' match the drawn labels.
            vString = mclsGeneralAxisAndTitleCalculationTools.TickFormatter(vRealWorldY, aclsGraphStructure.XAxisNumberFormat)

            vSizeLabel = pPictureCanvas.MeasureString(vString, pFont)

            vMaximumSizeLabel.Height = Math.Max(vSizeLabel.Height, vMaximumSizeLabel.Height)
            vMaximumSizeLabel.Width = Math.Max(vSizeLabel.Width, vMaximumSizeLabel.Width)
        Next y ' end making looping variable for location of YTickMarkLabels and setting XTickMark


        ' The label size is converted to the bounding size after the label is rotated by the axis
        ' label rotation.
        mclsGeneralAxisAndTitleCalculationTools.DetermineTextSizeUnderRotation(vMaximumSizeLabel, _
         aclsGraphStructure.AxisFormat.YAxisLabelRotation, vYSizeLabel)

        'determine the starting point of the Ylabel and the corresponding terminal point of the YTitleFont
        .YAxisTickStartHorizontalPosition = .YAxisLabelsHorizontalPosition + vYSizeLabel.Width / 2 + .SpacingGap

        pFont.Dispose()
        pFontFamily.Dispose()


        ' get the height of the YAxnewTextPoint.Y position line by adding to the XMinimumOnScreen position
        .YAxisHorizontalPosition = .YAxisTickStartHorizontalPosition + .XAxisTickMarkSize \ 2

        strYFontName = .TitleInformation.XTitleFont.FontFamily.Name
        pFontFamily = New Drawing.FontFamily(strYFontName)
        pStyle = .TitleInformation.XTitleFont.Style
        On Error Resume Next
        pFont = New Drawing.Font(pFontFamily, .XTitleFontSizeScaled, pStyle)
        If Err.Number > 0 Then
            pFont = New Drawing.Font(pFontFamily, .YTitleFontSizeScaled, pStyle)
        End If

        ' measure the height of the string by using YTitleFontHeight
        vSizeLabel = pPictureCanvas.MeasureString(.XAxisTitle, pFont)

        ' be sure to use the current font family and style with the height at which point entry is requested
        .XAxisTitleVerticalPosition = .SpacingGap + vSizeLabel.Height


        pFont.Dispose()
        pFontFamily.Dispose()

        vXDifference = Math.Abs(.HorizontalPlotMaximum - .HorizontalPlotMinimum)

        pFontFamily = New Drawing.FontFamily(.AxisFormat.XAxisFont.FontFamily.Name)
        pStyle = .AxisFormat.XAxisFont.Style
        pFont = New Drawing.Font(pFontFamily, .XAxisFontSizeScaled, pStyle)

        ' This loop finds the largest XtickMarkLabel
        For x = 0 To aclsGraphStructure.NumberOfTickMarks

            vRealWorldX = vXDifference / aclsGraphStructure.NumberOfTickMarks * x _
             + aclsGraphStructure.HorizontalPlotMinimum

            vString = mclsGeneralAxisAndTitleCalculationTools.TickFormatter(vRealWorldX, aclsGraphStructure.XAxisNumberFormat)

            vSizeLabel = pPictureCanvas.MeasureString(vString, pFont)

            vMaximumSizeLabel.Height = Math.Max(vSizeLabel.Height, vMaximumSizeLabel.Height)
            vMaximumSizeLabel.Width = Math.Max(vSizeLabel.Width, vMaximumSizeLabel.Width)

        Next x

        mclsGeneralAxisAndTitleCalculationTools.DetermineTextSizeUnderRotation(vMaximumSizeLabel, _
             aclsGraphStructure.AxisFormat.XAxisLabelRotation, vXSizeLabel)

        ' The position of label should be the bottom of the title plus a space plus the height of the label
        .XAxisLabelVerticalPosition = .XAxisTitleVerticalPosition + .SpacingGap _
            + vXSizeLabel.Height

        pFont.Dispose()
        pFontFamily.Dispose()

        ' The overall label length should be the sum of these
        .XAxisTickStartVerticalPosition = .XAxisLabelVerticalPosition + .SpacingGap

        .XAxisVerticalPosition = .XAxisLabelVerticalPosition + .XAxisTickMarkSize \ 2
        ' The title starts three gaps below the top. It is moved closer to the plot further down
        ' when space allows.
        .TitleVerticalPosition = .PictureBox.Height - 3 * .SpacingGap

        strYFontName = .TitleInformation.MainTitleFont.FontFamily.Name
        pFontFamily = New Drawing.FontFamily(strYFontName)
        pStyle = .TitleInformation.MainTitleFont.Style
        On Error Resume Next
        pFont = New Drawing.Font(pFontFamily, .MainTitleFontSizeScaled, pStyle)
        If Err.Number > 0 Then
            pFont = New Drawing.Font(pFontFamily, .YTitleFontSizeScaled, pStyle)
        End If

        ' measure the height of the string by using YTitleFontHeight
        vSizeLabel = pPictureCanvas.MeasureString(.Maintitle, pFont)

        strYFontName = .TitleInformation.MainTitleFont.FontFamily.Name
        pFontFamily = New Drawing.FontFamily(strYFontName)
        pStyle = .TitleInformation.MainTitleFont.Style
        pFont = New Drawing.Font(pFontFamily, CSng(.XAxisFontSizeScaled), pStyle)
        ' sets final widths and heights to allow for writing in the title at the top of the page if needed


        TriangleSize = pPictureCanvas.MeasureString(mclsGeneralAxisAndTitleCalculationTools.TickFormatter(.HorizontalPlotMaximum, .XAxisNumberFormat), pFont)

        ' The plot width is the full width minus the legend reserve, the Y-axis position and half
        ' the last label, clamped at 0.
        vPlotArea.Width = CSng(Math.Max(0, .PictureBox.Width - vLineXStartPosition - .YAxisHorizontalPosition _
          - TriangleSize.Width / 2))

        ' sets the space left to top of figure degrade to zero when negative
        vPlotArea.Height = CSng(Math.Max(0, _
            .TitleVerticalPosition - vSizeLabel.Height - .SpacingGap - .XAxisVerticalPosition))


        ' sets vertack spacing to the edge of the rose diagram along the four edges be centered
        ' vRatio is to keep the different sets of image proportion accurate
        vYDifference = Math.Abs(.VerticalPlotMaximum - .VerticalPlotMinimum)
        vXDifference = Math.Abs(.HorizontalPlotMaximum - .HorizontalPlotMinimum)

        If abPreserveAspectRatio = False Then
            vRectangleWidth = vPlotArea.Width
            vRectangleHeight = vPlotArea.Height
        Else ' otherwise keep the image within the two borders and center

            ' For example, an X range of 200 and a Y range of 100 give a ratio of 2. In a 300 by
            ' 200 area, 2 * 200 exceeds 300, so the plot becomes 300 wide and 150 high.
            vRatio = vXDifference / vYDifference

            If vRatio * vPlotArea.Height <= vPlotArea.Width Then
                vRectangleWidth = vRatio * vPlotArea.Height ' set the width of the figure to the ratio
                vRectangleHeight = vPlotArea.Height
            Else
                vRectangleWidth = vPlotArea.Width ' reset if the ratio mades it too wide
                vRectangleHeight = vPlotArea.Width / vRatio ' put the ratio on the largest side
            End If
        End If
        pFont.Dispose()
        pFontFamily.Dispose()

        ' PlotOriginInGraphicsCoordinates is not set in this routine, so it must already hold the
        ' plot origin when this runs.
        .MaximumXInGraphicsCoordinates = .PlotOriginInGraphicsCoordinates.X + vRectangleWidth

        .MaximumYInGraphicsCoordinates = .PlotOriginInGraphicsCoordinates.Y + vRectangleHeight

        .LegendHorizontalPosition = .MaximumXInGraphicsCoordinates + .SpacingGap

        ' If the title is more than two gaps above the plot, it is pulled down to exactly two gaps
        ' above.
        If .TitleVerticalPosition - .MaximumYInGraphicsCoordinates > 2 * .SpacingGap Then
            .TitleVerticalPosition = .MaximumYInGraphicsCoordinates + 2 * .SpacingGap
        End If

        ' At this point vSizeLabel holds the main-title size measured above, not the Y-title size.
        .YAxisTitleVerticalPosition = (.MaximumYInGraphicsCoordinates + .PlotOriginInGraphicsCoordinates.Y) / 2 - vSizeLabel.Height

        .XAxisTitleHorizontalPosition = (.MaximumXInGraphicsCoordinates + .PlotOriginInGraphicsCoordinates.X) / 2

        .TitleHorizontalPosition = (.MaximumXInGraphicsCoordinates + .PlotOriginInGraphicsCoordinates.X) / 2

    End With

        Exit Sub

Error_Handler:
        MsgBox("An unexpected error occurred while setting position positions for the General Grapher Panel. Error = " & _
                           Err.Number & ", " & Err.Description) ' displays error message in a box
    End Sub
    Private Sub DeterminePositionSettingsRoseDiagram(ByRef aclsGraphStructure As clsGraphStructure, _
                                        ByRef abPreserveAspectRatio As Boolean)

        Dim vRatio As Double, vYDifference As Double
        Dim vXDifference As Double
        Dim vLineXStartPosition As Double


        aclsGraphStructure.XAxisTickMarkSize = Math.Min(aclsGraphStructure.PictureBox.Height, _
                aclsGraphStructure.PictureBox.Width) * 0.05
        aclsGraphStructure.YAxisTickMarkSize = aclsGraphStructure.XAxisTickMarkSize

        With aclsGraphStructure
            Dim pPictureCanvas As Drawing.Graphics

            Dim pFont As Drawing.Font
            Dim pFontFamily As Drawing.FontFamily
            Dim pStyle As Drawing.FontStyle
            Dim strYFontName As String

            Dim TriangleSize As SizeF
            Dim vSizeLabel As SizeF
            Dim vYTitleSizeLabel As SizeF
            Dim vPlotArea As SizeF
            Dim vRectangleWidth As Double, vRectangleHeight As Double

            pPictureCanvas = .GraphicsCanvas

            ' multiplies by 3 percent to get a small spacing
            ' this is the space between the elements of the sheet
            .SpacingGap = Math.Min(.PictureBox.Height, _
                                .PictureBox.Width) * 0.03 ' use this along the edges of the graph


            If .CreateLegend Then
                vLineXStartPosition = 0.2 * .PictureBox.Width + .SpacingGap
            Else
                vLineXStartPosition = 0 ' since there is no legend with this plot
            End If

            .XAxisVerticalPosition = .XAxisLabelVerticalPosition + .XAxisTickMarkSize / 2
            .TitleVerticalPosition = .PictureBox.Height - 3 * .SpacingGap

            strYFontName = .TitleInformation.MainTitleFont.FontFamily.Name
            pFontFamily = New Drawing.FontFamily(strYFontName)
            pStyle = .TitleInformation.MainTitleFont.Style
            pFont = New Drawing.Font(pFontFamily, .MainTitleFontSizeScaled, pStyle)

            ' measure the height of the main title
            vSizeLabel = pPictureCanvas.MeasureString(.Maintitle, pFont)

            pFont.Dispose()
            pFontFamily.Dispose()

            strYFontName = .TitleInformation.MainTitleFont.FontFamily.Name
            pFontFamily = New Drawing.FontFamily(strYFontName)
            pStyle = .TitleInformation.MainTitleFont.Style
            pFont = New Drawing.Font(pFontFamily, .XAxisFontSizeScaled, pStyle)

            TriangleSize = pPictureCanvas.MeasureString(mclsGeneralAxisAndTitleCalculationTools.TickFormatter(.HorizontalPlotMaximum, .XAxisNumberFormat), pFont)

            vPlotArea.Width = CSng(modCommonMinAndMax.Max(0, .PictureBox.Width - vLineXStartPosition - .YAxisHorizontalPosition _
              - TriangleSize.Width / 2))

            ' sets the space left to top of figure degrade to zero when negative
            vPlotArea.Height = CSng(modCommonMinAndMax.Max(0, _
                .TitleVerticalPosition - vSizeLabel.Height - .SpacingGap - .XAxisVerticalPosition))

            ' vRatio is to keep the different sets of image proportion accurate
            vYDifference = Math.Abs(.VerticalPlotMaximum - .VerticalPlotMinimum)
            vXDifference = Math.Abs(.HorizontalPlotMaximum - .HorizontalPlotMinimum)

            If abPreserveAspectRatio = False Then
                vRectangleWidth = vPlotArea.Width
                vRectangleHeight = vPlotArea.Height
            Else ' otherwise keep the image within the two borders and center

                vRatio = vXDifference / vYDifference

                If vRatio * vPlotArea.Height <= vPlotArea.Width Then
                    vRectangleWidth = vRatio * vPlotArea.Height ' set the width of the figure to the ratio
                    vRectangleHeight = vPlotArea.Height
                Else
                    vRectangleWidth = vPlotArea.Width ' reset if the ratio mades it too wide
                    vRectangleHeight = vPlotArea.Width / vRatio ' put the ratio on the largest side
                End If
            End If
            pFont.Dispose()
            pFontFamily.Dispose()

            .MaximumXInGraphicsCoordinates = .PlotOriginInGraphicsCoordinates.X + vRectangleWidth

            .MaximumYInGraphicsCoordinates = .PlotOriginInGraphicsCoordinates.Y + vRectangleHeight

            .LegendHorizontalPosition = .MaximumXInGraphicsCoordinates + .SpacingGap

            If .TitleVerticalPosition - .MaximumYInGraphicsCoordinates > 2 * .SpacingGap Then
                .TitleVerticalPosition = .MaximumYInGraphicsCoordinates + 2 * .SpacingGap
            End If

            .YAxisTitleVerticalPosition = (.MaximumYInGraphicsCoordinates + .PlotOriginInGraphicsCoordinates.Y) / 2 - vYTitleSizeLabel.Height

            .XAxisTitleHorizontalPosition = (.MaximumXInGraphicsCoordinates + .PlotOriginInGraphicsCoordinates.X) / 2

            .TitleHorizontalPosition = (.MaximumXInGraphicsCoordinates + .PlotOriginInGraphicsCoordinates.X) / 2

        End With

    End Sub

    ''' <summary>
    ''' Draws a box listing each series name with a line or point sample. The box sits at the plot's
    ''' right edge and is centred vertically on the plot.
    ''' </summary>
    Private Sub CreateLegend(ByVal aclsGraphStructure As clsGraphStructure)

        Dim pBackgroundMask As New Drawing.SolidBrush(Color.Black)
        Dim pLineForPoint As New Drawing.Pen(Color.Black)
        Dim aPen As New Drawing.Pen(Color.Black)
        Dim pLineStringMask As New Drawing.SolidBrush(Color.Black)
        Dim pPictureCanvas As Drawing.Graphics
        Dim lLineNumber As Integer
        Dim bLineDrawn As Boolean
        Dim lLegendWidth As Double
        Dim lLegendVertical As Double
        Dim lBorderHeight As Double
        Dim lBorderMinimum As Double
        Dim pFont As Drawing.Font, pFontFamily As Drawing.FontFamily
        Dim pStyle As Drawing.FontStyle
        Dim lBorderVertical As Double
        Dim vMaxStringWidth As Double
        Dim vSizeLabel As SizeF
        Dim backLightMatrix As Drawing.Drawing2D.Matrix
        Dim pLegendMatrix As Drawing.Drawing2D.Matrix

        Dim vWidth As Single

        ' setup the two graphics variables to work with

        pPictureCanvas = aclsGraphStructure.GraphicsCanvas

        lLegendWidth = 0.3 * (aclsGraphStructure.PictureBox.Width - aclsGraphStructure.LegendHorizontalPosition)

        lBorderMinimum = lLegendWidth / 2

        pFontFamily = New Drawing.FontFamily(aclsGraphStructure.AxisFormat.LegendAxisFont.FontFamily.Name)
        pStyle = aclsGraphStructure.AxisFormat.LegendAxisFont.Style
        On Error Resume Next
        ' The legend font uses the unscaled LegendAxisFont size, unlike the other texts, which use
        ' scaled sizes.
        pFont = New Drawing.Font(pFontFamily, aclsGraphStructure.AxisFormat.LegendAxisFont.Size, pStyle)

        lBorderHeight = aclsGraphStructure.SpacingGap
        vMaxStringWidth = 0

        For lLineNumber = 1 To aclsGraphStructure.NumberOfLines
            vSizeLabel = pPictureCanvas.MeasureString(aclsGraphStructure.LegendName(lLineNumber), pFont)
            vWidth = Math.Max(vWidth, vSizeLabel.Width)
            vMaxStringWidth = Math.Max(vMaxStringWidth, vWidth)
            ' The box height is one gap plus, for each entry, its height and a gap. For example, 3
            ' entries 14 high with a gap of 9 give 9 + 3 * 23 = 78.
            lBorderHeight = lBorderHeight + vSizeLabel.Height + aclsGraphStructure.SpacingGap
        Next lLineNumber

        vMaxStringWidth = vMaxStringWidth
        ' The box is 1.5 times the widest name. Samples sit between 5% and 20% of that width, and
        ' names start at 30%.
        lLegendWidth = vMaxStringWidth * 1.5

        ' This centres the box vertically on the plot: the origin plus half the plot height, minus
        ' half the box height.
        lBorderVertical = aclsGraphStructure.PlotOriginInGraphicsCoordinates.Y + _
            (aclsGraphStructure.MaximumYInGraphicsCoordinates - aclsGraphStructure.PlotOriginInGraphicsCoordinates.Y) / 2 - lBorderHeight / 2
        ' This places the box flush with the plot's right edge, replacing the position set during
        ' layout.
        aclsGraphStructure.LegendHorizontalPosition = aclsGraphStructure.MaximumXInGraphicsCoordinates

        ' goes along the previous text identifying the current color.
        lLegendVertical = lBorderVertical + lBorderHeight - aclsGraphStructure.SpacingGap
        For lLineNumber = 1 To aclsGraphStructure.NumberOfLines
            ' the vertical length varies depending on the number of lines that are drawn
            vSizeLabel = pPictureCanvas.MeasureString(aclsGraphStructure.LegendName(lLineNumber), pFont)

            ' set legend
            ' completes the set of the legend from above

            aPen.Color = Color.FromArgb(255, CInt(aclsGraphStructure(lLineNumber)), CInt(aclsGraphStructure.LineGreenValue(lLineNumber)), CInt(aclsGraphStructure.LineBlueValue(lLineNumber)))
            aPen.Width = CSng(aclsGraphStructure.LineWidth(lLineNumber))
            aPen.DashStyle = CType(aclsGraphStructure.LineStyle(lLineNumber), Drawing2D.DashStyle)
            pLineStringMask.Color = Color.FromArgb(255, CInt(aclsGraphStructure(lLineNumber)), CInt(aclsGraphStructure.LineGreenValue(lLineNumber)), CInt(aclsGraphStructure.LineBlueValue(lLineNumber)))


            ' draw a line from the LegendHorizontalPosition + some space, same height as the center
            ' of the text, and end it at the LegendHorizontalPosition plus a bit more
            ' keep the horizontal the same so it stays level
            If aclsGraphStructure.LineType(lLineNumber) = 1 Then
                pPictureCanvas.DrawLine(aPen, CSng(aclsGraphStructure.LegendHorizontalPosition + 0.05 * lLegendWidth), _
                        CSng(lLegendVertical - vSizeLabel.Height / 2), CSng(aclsGraphStructure.LegendHorizontalPosition + 0.2 * lLegendWidth), _
                        CSng(lLegendVertical - vSizeLabel.Height / 2))
                bLineDrawn = True
            End If
            If aclsGraphStructure.LineType(lLineNumber) = 0 Then
                ' The point sample is a circle 15% of the box width across.
                pPictureCanvas.FillEllipse(pLineStringMask, CSng(aclsGraphStructure.LegendHorizontalPosition + 0.05 * lLegendWidth), _
                CSng(lLegendVertical - 0.15 * lLegendWidth), CSng(0.15 * lLegendWidth), CSng(0.15 * lLegendWidth))
            End If

            ' This translates to the name's anchor and unflips locally. It is combined with a
            ' clone of the canvas flip, so the name reads upright while the shared matrix stays
            ' unchanged.
            backLightMatrix = New Drawing.Drawing2D.Matrix(1, 0, 0, -1, _
                CSng(aclsGraphStructure.LegendHorizontalPosition + 0.3 * lLegendWidth), CSng(lLegendVertical))
            pLegendMatrix = aclsGraphStructure.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
            pLegendMatrix.Multiply(backLightMatrix)
            pPictureCanvas.Transform = pLegendMatrix

            pPictureCanvas.DrawString(aclsGraphStructure.LegendName(lLineNumber), pFont, _
                        pBackgroundMask, 0, 0)

            pPictureCanvas.Transform = aclsGraphStructure.MatrixUsedToFlipAndScaleGraphicsCanvas


            lLegendVertical = lLegendVertical - aclsGraphStructure.SpacingGap - vSizeLabel.Height
        Next lLineNumber ' make looping variable for each line of data
        ' The border sits lower when any line sample was drawn. With only point samples, it is
        ' shifted up by half the box width.
        If bLineDrawn Then
            ' draw the border around the label with a rectangle
            pPictureCanvas.DrawRectangle(pLineForPoint, CSng(aclsGraphStructure.LegendHorizontalPosition), CSng(lBorderVertical), _
                CSng(lLegendWidth), CSng(lBorderHeight))
        Else
            ' draw the border around the label with a rectangle
            pPictureCanvas.DrawRectangle(pLineForPoint, CSng(aclsGraphStructure.LegendHorizontalPosition), CSng(lBorderVertical + 0.5 * lLegendWidth), _
                CSng(lLegendWidth), CSng(lBorderHeight))
        End If
        pFont.Dispose()
        pFontFamily.Dispose()

        pFont = Nothing
        pFontFamily = Nothing

    End Sub
    ''' <summary>
    ''' This draws the axes, the titles, and the tick marks with their labels. It expects the canvas
    ''' transform to be the stored flip matrix and restores that matrix after each rotated or
    ''' unflipped string.
    ''' </summary>
    Private Sub MakeTitleAndTickMarks(ByRef ThePicture As clsGraphStructure)

        Dim Index As Integer

        Dim TempBrush As New System.Drawing.SolidBrush(Color.White)


        Dim strYFontName As String
        Dim sngYStartTickPosition As Double, sngXStartTickPosition As Double
        Dim sngYStopTickPosition As Double, sngXStopTickPosition As Double
        Dim pFont As Drawing.Font, pFontFamily As Drawing.FontFamily
        Dim pStyle As Drawing.FontStyle
        Dim vSizeLabel As SizeF
        Dim vXSizeLabel As SizeF
        Dim pPicture As Drawing.Graphics
        Dim vRealWorldY As Double
        Dim vString As String
        Dim pTransform As Drawing.Drawing2D.Matrix
        Dim aPen As New System.Drawing.Pen(Color.Black)

        Dim pMask As New System.Drawing.SolidBrush(Color.Black)

        Dim pStringFormat As New Drawing.StringFormat
        On Error GoTo Error_Handler
        pStringFormat.Alignment = Drawing.StringAlignment.Center
        pStringFormat.LineAlignment = Drawing.StringAlignment.Center


        ' sets object variables to the picture to make the calling references shorter
        pPicture = ThePicture.GraphicsCanvas

        ' The axes run from the plot origin to the maximum X and the maximum Y.
        pPicture.DrawLine(aPen, CSng(ThePicture.PlotOriginInGraphicsCoordinates.X), _
                    CSng(ThePicture.PlotOriginInGraphicsCoordinates.Y), CSng(ThePicture.MaximumXInGraphicsCoordinates), _
             CSng(ThePicture.PlotOriginInGraphicsCoordinates.Y))

        pPicture.DrawLine(aPen, CSng(ThePicture.PlotOriginInGraphicsCoordinates.X), _
                    CSng(ThePicture.PlotOriginInGraphicsCoordinates.Y), CSng(ThePicture.PlotOriginInGraphicsCoordinates.X), _
             CSng(ThePicture.MaximumYInGraphicsCoordinates))

        ' x title
        strYFontName = ThePicture.TitleInformation.XTitleFont.FontFamily.Name
        pFontFamily = New Drawing.FontFamily(strYFontName)
        pStyle = ThePicture.TitleInformation.XTitleFont.Style
        pFont = New Drawing.Font(pFontFamily, ThePicture.XTitleFontSizeScaled, pStyle)

        ' The (1,0,0,-1) part undoes the canvas flip, so text reads upright at the anchor. The
        ' stored flip matrix is cloned, so the shared matrix itself is never changed.
        Dim lXTitleMatrix As New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, _
                 CInt(ThePicture.XAxisTitleHorizontalPosition), CInt(ThePicture.XAxisTitleVerticalPosition))
        pTransform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
        pTransform.Multiply(lXTitleMatrix)
        pPicture.Transform = pTransform
        pPicture.DrawString(ThePicture.XAxisTitle, pFont, pMask, 0, 0, pStringFormat)
        pPicture.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas


        pFont.Dispose()
        pFontFamily.Dispose()

        strYFontName = ThePicture.TitleInformation.YTitleFont.FontFamily.Name
        pFontFamily = New Drawing.FontFamily(strYFontName)
        pStyle = ThePicture.TitleInformation.YTitleFont.Style
        pFont = New Drawing.Font(pFontFamily, ThePicture.YTitleFontSizeScaled, pStyle)

        Dim lYTitleMatrix As New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, _
                         CInt(ThePicture.YAxisTitleHorizontalPosition), CInt(ThePicture.YAxisTitleVerticalPosition))
        pTransform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
        pTransform.Multiply(lYTitleMatrix)


        pPicture.Transform = pTransform
        ' A 270-degree turn makes the Y title read from bottom to top.
        pPicture.RotateTransform(270)
        pPicture.DrawString(ThePicture.YAxisTitle, pFont, pMask, 0, 0)
        pPicture.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas

        pFont.Dispose()
        pFontFamily.Dispose()


            ' main title
            On Error Resume Next
            strYFontName = ThePicture.TitleInformation.MainTitleFont.FontFamily.Name
            pFontFamily = New Drawing.FontFamily(strYFontName)
            pStyle = ThePicture.TitleInformation.MainTitleFont.Style
            pFont = New Drawing.Font(pFontFamily, ThePicture.MainTitleFontSizeScaled, pStyle)

            Dim lMainTitleMatrix As New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, _
                     CInt(ThePicture.TitleHorizontalPosition), CInt(ThePicture.TitleVerticalPosition))
            pTransform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
            pTransform.Multiply(lMainTitleMatrix)


            pPicture.Transform = pTransform
            pPicture.DrawString(ThePicture.Maintitle, pFont, pMask, 0, 0, pStringFormat)
            pPicture.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas


        pFont.Dispose()
        pFontFamily.Dispose()


        ' make the x tick marks this is done by plotting the labels and choosing a length
        ' will be able to use a variable frequency at some point if desired
        pFontFamily = New Drawing.FontFamily(ThePicture.AxisFormat.XAxisFont.FontFamily.Name)
        pStyle = ThePicture.AxisFormat.XAxisFont.Style
        pFont = New Drawing.Font(pFontFamily, ThePicture.XAxisFontSizeScaled, pStyle)

        ' This loop positions the x tick marks
        For Index = 0 To ThePicture.NumberOfTickMarks
            ' The ticks are spaced from the plot origin to MaximumXInGraphicsCoordinates. For
            ' example, an origin of 50 and a maximum of 300 with 5 tick marks gives 50, 100, 150,
            ' 200, 250 and 300.
            sngXStartTickPosition = ThePicture.PlotOriginInGraphicsCoordinates.X + (ThePicture.MaximumXInGraphicsCoordinates - ThePicture.PlotOriginInGraphicsCoordinates.X) / ThePicture.NumberOfTickMarks * Index
            sngYStartTickPosition = ThePicture.XAxisTickStartVerticalPosition
            sngXStopTickPosition = sngXStartTickPosition
            ' Each tick runs downward from XAxisTickStartVerticalPosition by half the tick size.
            sngYStopTickPosition = ThePicture.XAxisTickStartVerticalPosition - ThePicture.XAxisTickMarkSize / 2

            pPicture.DrawLine(aPen, CSng(sngXStartTickPosition), CSng(sngYStartTickPosition), _
                CSng(sngXStopTickPosition), CSng(sngYStopTickPosition))

            ' XTickMarkLabels must hold NumberOfTickMarks + 1 entries, from index 0 upward.
            vString = ThePicture.XTickMarkLabels(Index)
            pPicture.RotateTransform(ThePicture.AxisFormat.XAxisLabelRotation)
            vSizeLabel = pPicture.MeasureString(vString, pFont)
            pPicture.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas
            mclsGeneralAxisAndTitleCalculationTools.DetermineTextSizeUnderRotation(vSizeLabel, _
             ThePicture.AxisFormat.XAxisLabelRotation, vXSizeLabel)

        ' The label is centred under its tick, moved down by half the rotated label height.
        Dim lXLabelMatrix As New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, CInt(sngXStartTickPosition), _
             CInt(ThePicture.XAxisLabelVerticalPosition) - vXSizeLabel.Height / 2)
        pTransform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
        pTransform.Multiply(lXLabelMatrix)

            pPicture.Transform = pTransform
            pPicture.RotateTransform(ThePicture.AxisFormat.XAxisLabelRotation)
            pPicture.DrawString(vString, pFont, pMask, 0, 0, pStringFormat)
            pPicture.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas

        Next Index

        pFont.Dispose()
        pFontFamily.Dispose()


        ' make the y Axis tick marks
        pFontFamily = New Drawing.FontFamily(ThePicture.AxisFormat.YAxisFont.FontFamily.Name)
        pStyle = ThePicture.AxisFormat.YAxisFont.Style
        pFont = New Drawing.Font(pFontFamily, ThePicture.YAxisFontSizeScaled, pStyle)

        ' make the y axis title labels
        For Index = 0 To ThePicture.NumberOfTickMarks
            If ThePicture.ReverseYAxis = True Then
                ' With ReverseYAxis, ticks count down from the maximum Y.
                sngYStartTickPosition = ThePicture.MaximumYInGraphicsCoordinates - (ThePicture.MaximumYInGraphicsCoordinates - ThePicture.PlotOriginInGraphicsCoordinates.Y) / ThePicture.NumberOfTickMarks * Index
            Else
                sngYStartTickPosition = ThePicture.PlotOriginInGraphicsCoordinates.Y + (ThePicture.MaximumYInGraphicsCoordinates - ThePicture.PlotOriginInGraphicsCoordinates.Y) / ThePicture.NumberOfTickMarks * Index
            End If
            ' The tick crosses the axis, extending half its size on each side.
            sngXStartTickPosition = ThePicture.PlotOriginInGraphicsCoordinates.X - ThePicture.YAxisTickMarkSize / 2
            sngXStartTickPosition = ThePicture.PlotOriginInGraphicsCoordinates.X - ThePicture.YAxisTickMarkSize / 2

            sngXStopTickPosition = ThePicture.PlotOriginInGraphicsCoordinates.X + ThePicture.YAxisTickMarkSize / 2
            sngYStopTickPosition = sngYStartTickPosition

            pPicture.DrawLine(aPen, CSng(sngXStartTickPosition), CSng(sngYStartTickPosition), _
                CSng(sngXStopTickPosition), CSng(sngYStopTickPosition))
            ' Label values always count up from VerticalPlotMinimum. With ReverseYAxis, index 0
            ' sits at the top, so the minimum is labelled at the top. For example, 0 to 100 with 5
            ' ticks labels 0 at the top and 100 at the bottom.
            vRealWorldY = (ThePicture.VerticalPlotMaximum - ThePicture.VerticalPlotMinimum) / ThePicture.NumberOfTickMarks * Index + ThePicture.VerticalPlotMinimum

            ' This must stay the same format that DeterminePositionSettingsGeneralPlots used to
            ' measure these labels. Otherwise the label column width no longer fits the labels.
            vString = mclsGeneralAxisAndTitleCalculationTools.TickFormatter(vRealWorldY, ThePicture.XAxisNumberFormat)

        Dim lYLabelMatrix As New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, _
             CInt(ThePicture.YAxisLabelsHorizontalPosition), CInt(sngYStartTickPosition))
        pTransform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
        pTransform.Multiply(lYLabelMatrix)

            pPicture.Transform = pTransform
            pPicture.RotateTransform(ThePicture.AxisFormat.YAxisLabelRotation)
            pPicture.DrawString(vString, pFont, pMask, 0, 0, pStringFormat)
            pPicture.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas



        Next Index

        pFont.Dispose()
        pFontFamily.Dispose()


        Exit Sub

Error_Handler:
        MsgBox("An unexpected error occured while creating the titles. Err=" & Err.Description) ' displays error message in a box

    End Sub

    ''' <summary>
    ''' This creates the calculation tools that every drawing and layout routine relies on.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        mclsGeneralAxisAndTitleCalculationTools = New clsGeneralAxisAndTileCalculationTools

      End Sub

End Class
