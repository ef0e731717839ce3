''' <summary>
''' Draws the 2D site map onto a clsMapStructure's bitmap. GIS layers are drawn in absolute map
''' coordinates through the flip-and-scale matrix. Data, blocks, polygons and axes are drawn in
''' relative coordinates, offset by the view's Left and Bottom.
''' </summary>
Public Class clsSpatialMapper

  Private mclsGeneralAxisAndTitleCalculationTools As clsGeneralAxisAndTileCalculationTools
  Private mclsSADAConstants As New clsSADAConstants

  ''' <summary>
  ''' Hands back, through the ByRef parameter, a copy of the older bitmap, so later drawing on the
  ''' result leaves abmpOlderBitmap unchanged.
  ''' </summary>
  Public Sub DrawSamplePointsOverOriginalBitmap(ByRef acolUserSamples As colUserSamples, ByRef abmpOlderBitmap As Bitmap, ByRef abmpNewBitMapwithPoints As Bitmap)
    abmpNewBitMapwithPoints = abmpOlderBitmap.Clone()

  End Sub

  ''' <summary>
  ''' Full redraw of a sample map: background GIS layers, polygons, optional block estimates,
  ''' samples, site boundaries, axes or caption, legend, foreground GIS layers and annotations.
  ''' Proposed samples are then added on top of a saved base copy.
  ''' </summary>
  Friend Sub DrawSampleLocations(ByRef ThePicture As clsMapStructure, ByRef aclsCurrentPolygonalLevel As clsPolygonLevel, ByRef aclsPictureProperties As clsPictureProperties, ByRef abDrawEstimationValues As Boolean)
    Dim liIDEast As Short
    Dim liPointDataIDMaximum As Integer
    Dim ltmpPointF(2) As PointF
    Dim leLength As Integer
    Dim leWidth As Integer
    Dim liPointDataIDMinimum As Integer
    Dim lclsSADAConstants As New clsSADAConstants()

    liPointDataIDMinimum = 1
    liPointDataIDMaximum = 2

    On Error GoTo L0
    On Error GoTo L0
    'Clean the Error object
    Err.Clear()

    'Setup the status bar
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = gsTheDrawingMessage
    ThePicture.StatusBar.Refresh()


    'Set the scaling to absolute before drawing backgrounds.
    'The idea is that I want the scaling to be the same before i draw the
    'backgrounds, like the site boundaries.  Except when I draw data
    'I switch to normalized scaling.  and I never show sites with the
    'thetargetpicture.  When I take my picture to the clipboard
    'and for my scaling manually.  In short, when I zoom.... live,
    'and use the clipboard.  I'll switch to absolute coordinates.

    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()

    'Clear the picture box.
    ThePicture.GraphicsCanvas.Clear(Color.White)
    'Draw the Gis related maps
    DrawTheGISMaps(ThePicture, True, aclsPictureProperties)
    'Drawing of the GIS backgrounds were alot easier using the Absolute Coordinate System.
    'now draw the data.  After all, thats what this class is all about.
    'Switch to normalized scaling mode.

    ThePicture.SetMatrixScalingForRelativeDrawing()


    With ThePicture
      'Draw the SADA DATA only if the SADA Result layer is active
      'Everything I do now is absolutely stupid if I am not showing the SADA layer.  No data no point I may
      'as well just draw the GIS layers in the foreground.
      If ThePicture.GISInternals.SADAResultLayer().ShowLayer = True Then
        'First draw the polygon(s)
        Me.SetupThePolygons(ThePicture, aclsPictureProperties, aclsCurrentPolygonalLevel)
        'Draw the contours if necessary. if the drawing engine already draws them then don't
        With ThePicture
          ' Block estimates are drawn only when asked, and before the samples, so sample markers
          ' stay visible over the filled blocks.
          If abDrawEstimationValues = True Then
            Me.DrawContoursOnly(ThePicture, aclsCurrentPolygonalLevel, aclsPictureProperties)
          End If
        End With
        'Then draw the original data
        DataPlotEngine(ThePicture)
        'Second draw the site boundaries
        DrawTheSiteBoundaries(ThePicture)
        'Then Draw The X, Y, Main and Legend Titles
        If (ThePicture.ShowingGIS = False) Or (ThePicture.ShowingGIS = True And aclsPictureProperties.ShowSpatialAxesWithGIS = True) Then
          If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
            ClearBackGroundAreaOfForAxisData(ThePicture)
          End If
          'Then Draw The tickmarks and series detail titles
          MakeTitleAndTickMarks(ThePicture)
        Else
          SetMainTitleForGISViews(ThePicture)
        End If
      End If

      'Then Draw the Legend.  But only show it if the user has changed color options.
      If ThePicture.ShowLegendIfAppropriate = True And ThePicture.EngineeringAnnotations.Legend.Show = True Then
        ThePicture.Legend.DrawLegend()
      Else
        ThePicture.Legend.ClearLegend()
      End If
    End With

    ' Foreground GIS layers are in map coordinates, so absolute scaling must be restored before
    ' they are drawn.
    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()
    Call DrawTheGISMaps(ThePicture, False, aclsPictureProperties)
    Dim lclsEngineeringAnnotations As clsEngineeringAnnotations
    lclsEngineeringAnnotations = ThePicture.EngineeringAnnotations
    ' Annotations are drawn last, over everything else, in absolute scaling.
    lclsEngineeringAnnotations.DrawEngineeringAnnotations(ThePicture.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)

    'Then notify that I am done with the drawing.
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = ThePicture.StatusBarMessage
    ThePicture.StatusBar.Refresh()


    'Preserve a copy of the Bitmap.  This will be used if I need to transfer the picture to the clipboard.
    'It will also be used when I draw sample locations.  Instead of redrawing everything, I shall just take
    'a copy of the old one without any sample lcoations, and add to it the new sample locations for the automated sampling scenarios.
    ThePicture.StaticCopyOfBaseBitmap = CType(ThePicture.PictureBoxBitmap.Clone(), Bitmap)
    ' DrawJustNewSamples subtracts Left and Bottom itself and needs relative scaling.
    ThePicture.SetMatrixScalingForRelativeDrawing()
    If ThePicture.GISInternals.SADAResultLayer().ShowLayer = True Then
      Me.DrawJustNewSamples(ThePicture)
    End If

    'Finally update the picture box
    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()
    ThePicture.PictureBox.Image = ThePicture.PictureBoxBitmap
    Exit Sub
' Any error reports its number and skips the remaining steps, so the picture box and the base copy
' keep their previous images.
L0:
    MsgBox("An unexpected error occured while drawing the map. Err=" & Err.Number)
    lclsSADAConstants = Nothing
  End Sub

  ''' <summary>
  ''' Rebuilds the picture from the base copy plus the current new samples. A redraw that sets
  ''' StaticCopyOfBaseBitmap must have run first; this routine has no error handler.
  ''' </summary>
  Public Sub StartWithStaticBitmapCopyAndDrawSamplesOnTopOfIt(ByRef ThePicture As clsMapStructure)
    Dim lBitmap As Bitmap
    ' Working from a clone keeps the base copy free of samples, so repeated calls do not stack old
    ' markers.
    lBitmap = ThePicture.StaticCopyOfBaseBitmap.Clone()

    ThePicture.PictureBoxBitmap = lBitmap
    ThePicture.GraphicsCanvas = Graphics.FromImage(ThePicture.PictureBoxBitmap)
    ThePicture.SetMatrixScalingForRelativeDrawing()
    'Setup the graphics canvas and the picturebox.
    'When I try to redraw the original bit map, I shall use the original MOST-at-the-time picture box size.
    'That way I shall never compound the results of this.
    'I am doing this again because the original drawing was done during the form-activation event process as opposed
    'to the form-load event process.  If I can find a way to do it during the form-load event instead of the form-activate
    'I shall skip resizing the picture box etc during every redraw operation.  This will allow me to get the conceptual
    '3-d images browser correctly.


    Me.DrawJustNewSamples(ThePicture)

    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()
    ThePicture.PictureBox.Image = ThePicture.PictureBoxBitmap


  End Sub

  ''' <summary>
  ''' Draws each proposed sample as a triangle with a dot, and optionally the grid cell around it.
  ''' NewDataStructure columns 1 and 2 hold the easting and northing; columns 4 and 5 hold flags
  ''' that set the fill.
  ''' </summary>
  Public Sub DrawJustNewSamples(ByRef ThePicture As clsMapStructure)
    Dim liIndex As Integer
    Dim lPen As Pen
    Dim lBrush As SolidBrush
    Dim lFlaggedPen As Pen
    Dim ltmpPointF(2) As PointF
    Dim liPointDataIDMinimum As Integer
    Dim liPointDataIDMaximum As Integer

    lPen = New Pen(Color.Black)
    lBrush = New SolidBrush(Color.Gray)
    lFlaggedPen = New Pen(Color.Red)

    Dim lGridPen As Pen = New Pen(Color.LightGray)

    liPointDataIDMinimum = 1
    liPointDataIDMaximum = 2

    ' The legend transparency is copied onto the new-sample colour before its ColorValue is read
    ' for the pen and the dot.
    ThePicture.ColorPreferencesForVariousItems.NewSampleColor.Transparency = ThePicture.Legend.Transparency
    lPen.Color = ThePicture.ColorPreferencesForVariousItems.NewSampleColor.ColorValue
    With ThePicture
      For liIndex = 1 To .NumberOfNewSamples
        ' The triangle's half-size is 1.25 × PlotRadius / 2. For a PlotRadius of 8 that is 5,
        ' giving a 10-unit triangle with corners at (x − 5, y − 5), (x, y + 5) and (x + 5, y − 5).
        ltmpPointF(0).X = .NewDataStructure(liIndex, liPointDataIDMinimum) - .Left - .PlotRadius * 1.25 / 2
        ltmpPointF(0).Y = .NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom - .PlotRadius * 1.25 / 2

        ltmpPointF(1).X = .NewDataStructure(liIndex, liPointDataIDMinimum) - .Left
        ltmpPointF(1).Y = .NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom + .PlotRadius * 1.25 / 2

        ltmpPointF(2).X = .NewDataStructure(liIndex, liPointDataIDMinimum) - .Left + .PlotRadius * 1.25 / 2
        ltmpPointF(2).Y = .NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom - .PlotRadius * 1.25 / 2

        ' Column 5 is tested last, so its red fill wins over both column 4 fills.
        If .NewDataStructure(liIndex, 4) = False Then lBrush.Color = Color.White
        If .NewDataStructure(liIndex, 4) = True Then lBrush.Color = Color.Gray
        If .NewDataStructure(liIndex, 5) = True Then lBrush.Color = Color.Red
        'Draw a triangle
        .GraphicsCanvas.FillPolygon(lBrush, ltmpPointF)
        .GraphicsCanvas.DrawPolygon(lPen, ltmpPointF)
        ' The same brush is recoloured for the dot, a circle of diameter PlotRadius / 2 centred at
        ' (x, y − PlotRadius / 4). For PlotRadius 8 it is 4 units wide and sits 2 units lower in y
        ' than the sample.
        lBrush.Color = ThePicture.ColorPreferencesForVariousItems.NewSampleColor.ColorValue
        'Draw a circle
        .GraphicsCanvas.FillEllipse(lBrush, _
                                    CSng(.NewDataStructure(liIndex, liPointDataIDMinimum) - .Left - .PlotRadius * 0.25), _
                                    CSng(.NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom - .PlotRadius * 0.5), _
                                    CSng(.PlotRadius / 2), _
                                    CSng(.PlotRadius / 2))

        ' If there is a grid and the user wants to show these locations then
        If ThePicture.NewSampleResultData.ShowTheGridInTheBackground Then
          ' And it is a square grid
          If (ThePicture.NewSampleResultData.TypeOfGrid_Triangle_or_Square = 1) Or _
             (ThePicture.NewSampleResultData.TypeOfGrid_Triangle_or_Square = 3) Then
            ' Grid types 1 and 3 both draw a square cell of the grid spacing centred on the
            ' sample. A 10 × 8 spacing gives a box from (x − 5, y − 4) to (x + 5, y + 4).
            .GraphicsCanvas.DrawRectangle(lGridPen, _
                                          CSng(.NewDataStructure(liIndex, liPointDataIDMinimum) - .Left - .NewSampleResultData.HorizontalDistanceBetweenGridBasedSamples / 2), _
                                          CSng(.NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom - .NewSampleResultData.VerticalDistanceBetweenGridBasedSamples / 2), _
                                          CSng(.NewSampleResultData.HorizontalDistanceBetweenGridBasedSamples), _
                                          CSng(.NewSampleResultData.VerticalDistanceBetweenGridBasedSamples))

          End If

          'if its a triangle grid draw it
          If ThePicture.NewSampleResultData.TypeOfGrid_Triangle_or_Square = 2 Then
            ' this is the upper left
            .GraphicsCanvas.DrawLine(lGridPen, _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMinimum) - .Left - .NewSampleResultData.HorizontalDistanceBetweenGridBasedSamples / 2), _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom - .NewSampleResultData.VerticalDistanceBetweenGridBasedSamples / 2), _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMinimum) - .Left), _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom + .NewSampleResultData.VerticalDistanceBetweenGridBasedSamples / 2))
            ' This the upper right.
            .GraphicsCanvas.DrawLine(lGridPen, _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMinimum) - .Left + .NewSampleResultData.HorizontalDistanceBetweenGridBasedSamples / 2), _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom - .NewSampleResultData.VerticalDistanceBetweenGridBasedSamples / 2), _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMinimum) - .Left), _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom + .NewSampleResultData.VerticalDistanceBetweenGridBasedSamples / 2))

            ' This base line closes the triangular cell started by the two lines above. For a 10 ×
            ' 8 spacing the corners are (x − 5, y − 4), (x, y + 4) and (x + 5, y − 4).
            .GraphicsCanvas.DrawLine(lGridPen, _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMinimum) - .Left - .NewSampleResultData.HorizontalDistanceBetweenGridBasedSamples / 2), _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom - .NewSampleResultData.VerticalDistanceBetweenGridBasedSamples / 2), _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMinimum) - .Left + .NewSampleResultData.HorizontalDistanceBetweenGridBasedSamples / 2), _
                                     CSng(.NewDataStructure(liIndex, liPointDataIDMaximum) - .Bottom - .NewSampleResultData.VerticalDistanceBetweenGridBasedSamples / 2))

          End If
        End If
      Next
    End With

    lPen.Dispose()
    lBrush.Dispose()
    lFlaggedPen.Dispose()
    lGridPen.Dispose()

  End Sub

  ''' <summary>
  ''' Draws the two axis lines, the axis titles, the main title, and the tick marks with value
  ''' labels, all in relative coordinates. The text placement requires
  ''' mclsGeneralAxisAndTitleCalculationTools, which is set up in New.
  ''' </summary>
  Private Sub MakeTitleAndTickMarks(ByRef ThePicture As clsMapStructure)
    Dim liIndex As Integer
    Dim lBrush As SolidBrush
    Dim lStartX As Double
    Dim lStartY As Double
    Dim lTickEndX As Double
    Dim lTickEndY As Double
    Dim lMatrix As Drawing2D.Matrix
    Dim lMatrix2 As Drawing2D.Matrix
    Dim lFont As Font
    Dim lFontFamily As FontFamily
    Dim lFontStyle As FontStyle
    Dim lGraphicsCanvas As Graphics
    Dim lPen As Pen
    Dim liStringSize As SizeF
    Dim lFontFamilyName As String
    Dim lString As String
    Dim lSizeOfTitles As SizeF
    Dim lTickMarkValue As Double
    Dim lWhiteBrush As SolidBrush

    lPen = New Pen(Color.Black)
    lBrush = New SolidBrush(Color.Black)

    Dim lStringFormat As Object
    lStringFormat = New StringFormat(StringFormatFlags.NoWrap)
    On Error GoTo L0

    lStringFormat.Alignment = StringAlignment.Center
    lStringFormat.LineAlignment = StringAlignment.Center

    lPen.Color = ThePicture.ColorPreferencesForVariousItems.AxisColor.ColorValue
    lWhiteBrush = New SolidBrush(Color.White)
    lBrush.Color = ThePicture.ColorPreferencesForVariousItems.AxisColor.ColorValue

    'Draw a line showing the axes of the data
    lGraphicsCanvas = ThePicture.GraphicsCanvas

    lPen.Width = CSng(ThePicture(2))
    lGraphicsCanvas.DrawLine(lPen, CSng(ThePicture.HorizontalPlotMinimum - ThePicture.Left), CSng(ThePicture.VerticalPlotMinimum - ThePicture.Bottom), CSng(ThePicture.HorizontalPlotMaximum - ThePicture.Left), CSng(ThePicture.VerticalPlotMinimum - ThePicture.Bottom))
    lGraphicsCanvas.DrawLine(lPen, CSng(ThePicture.HorizontalPlotMinimum - ThePicture.Left), CSng(ThePicture.VerticalPlotMinimum - ThePicture.Bottom), CSng(ThePicture.HorizontalPlotMinimum - ThePicture.Left), CSng(ThePicture.VerticalPlotMaximum - ThePicture.Bottom))

    'Print the honizantal and verticle axis title

    lFontFamilyName = ThePicture.TitleInformation.XTitleFont.FontFamily.Name
    lFontFamily = New FontFamily(lFontFamilyName)
    lFontStyle = ThePicture.TitleInformation.XTitleFont.Style
    lFont = New Font(lFontFamily, ThePicture.XTitleFontSizeScaled, lFontStyle)

    ' Matrix(1, 0, 0, −1, x, y) moves the origin to the title anchor and flips Y back. Text drawn
    ' at (0, 0) on the Y-up canvas then reads upright.
    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, ThePicture.XAxisTitleHorizontalPosition - ThePicture.Left, ThePicture.XAxisTitleVerticalPosition - ThePicture.Bottom)
    ' Clone first, because Multiply changes the matrix in place and would otherwise alter the
    ' shared relative matrix. The default order applies the anchor matrix before the relative one.
    lMatrix = ThePicture.mMatrixUsedForRelativeDrawing.Clone()
    lMatrix.Multiply(lMatrix2)

    lGraphicsCanvas.Transform = lMatrix

    ' Center alignment on both axes centres the title on its anchor point.
    lGraphicsCanvas.DrawString(ThePicture.XAxisTitle, lFont, lBrush, 0, 0, lStringFormat)

    ' Each string's transform must be undone before the next drawing step, which assumes the
    ' relative matrix.
    lGraphicsCanvas.Transform = ThePicture.mMatrixUsedForRelativeDrawing

    lFont.Dispose()
    lFontFamily.Dispose()

    lFontFamilyName = ThePicture.TitleInformation.YTitleFont.FontFamily.Name
    lFontFamily = New FontFamily(lFontFamilyName)
    lFontStyle = ThePicture.TitleInformation.YTitleFont.Style
    lFont = New Font(lFontFamily, ThePicture.YTitleFontSizeScaled, lFontStyle)

    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, ThePicture.YAxisTitleHorizontalPosition - ThePicture.Left, ThePicture.YAxisTitleVerticalPosition - ThePicture.Bottom)
    lMatrix = ThePicture.mMatrixUsedForRelativeDrawing.Clone()
    lMatrix.Multiply(lMatrix2)

    lGraphicsCanvas.Transform = lMatrix

    ' A 270-degree turn makes the Y title read bottom to top. It is drawn without lStringFormat,
    ' so the anchor is a corner of the text rather than its centre.
    lGraphicsCanvas.RotateTransform(270)
    lGraphicsCanvas.DrawString(ThePicture.YAxisTitle, lFont, lBrush, 0, 0)
    lGraphicsCanvas.Transform = ThePicture.mMatrixUsedForRelativeDrawing

    lFont.Dispose()
    lFontFamily.Dispose()

    'Print the title
    On Error Resume Next
    ' From the previous statement on, errors in the main title and tick labels are skipped rather
    ' than reported. A bad font or format leaves those items missing without a message.
    lFontFamilyName = ThePicture.TitleInformation.MainTitleFont.FontFamily.Name
    lFontFamily = New FontFamily(lFontFamilyName)
    lFontStyle = ThePicture.TitleInformation.MainTitleFont.Style
    lFont = New Font(lFontFamily, ThePicture.MainTitleFontSizeScaled, lFontStyle)

    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, ThePicture.TitleHorizontalPosition - ThePicture.Left, ThePicture.TitleVerticalPosition - ThePicture.Bottom)
    lMatrix = ThePicture.mMatrixUsedForRelativeDrawing.Clone()
    lMatrix.Multiply(lMatrix2)

    lGraphicsCanvas.Transform = lMatrix

    lGraphicsCanvas.DrawString(ThePicture.Maintitle, lFont, lBrush, 0, 0, lStringFormat)
    lGraphicsCanvas.Transform = ThePicture.mMatrixUsedForRelativeDrawing

    lFont.Dispose()
    lFontFamily.Dispose()

    'Mark the axis of the simple X-Y plot using GDI
    'The standard way of doing it
    lFontFamily = New FontFamily(ThePicture.AxisFormat.XAxisFont.FontFamily.Name)
    lFontStyle = ThePicture.AxisFormat.XAxisFont.Style
    lFont = New Font(lFontFamily, ThePicture.XAxisFontSizeScaled, lFontStyle)

    ' NumberOfTickMarks intervals give NumberOfTickMarks + 1 ticks, including both ends. Minimum
    ' 0, maximum 100 and 4 tick marks put ticks at 0, 25, 50, 75 and 100. A count of 0 divides by
    ' zero in Double arithmetic and yields NaN positions rather than an error.
    For liIndex = 0 To ThePicture.NumberOfTickMarks
      ' Tick positions are relative to Left, but the tick values below are absolute, so the labels
      ' show real map coordinates.
      lStartX = ThePicture.HorizontalPlotMinimum - ThePicture.Left + ((ThePicture.HorizontalPlotMaximum - ThePicture.HorizontalPlotMinimum) / ThePicture.NumberOfTickMarks) * liIndex
      lStartY = ThePicture.XAxisTickStartVerticalPosition - ThePicture.Bottom
      lTickEndX = lStartX
      ' X ticks start at XAxisTickStartVerticalPosition and run down by XAxisTickMarkSize.
      lTickEndY = ThePicture.XAxisTickStartVerticalPosition - ThePicture.Bottom - ThePicture.XAxisTickMarkSize
      lGraphicsCanvas.DrawLine(lPen, CSng(lStartX), CSng(lStartY), CSng(lTickEndX), CSng(lTickEndY))
      lTickMarkValue = ((ThePicture.HorizontalPlotMaximum - ThePicture.HorizontalPlotMinimum) / ThePicture.NumberOfTickMarks) * liIndex + ThePicture.HorizontalPlotMinimum

      lString = mclsGeneralAxisAndTitleCalculationTools.TickFormatter(lTickMarkValue, ThePicture.XAxisNumberFormat)

      ' The label is measured under its rotation. DetermineTextSizeUnderRotation then converts
      ' that size into the rotated footprint used for placement.
      lGraphicsCanvas.RotateTransform(CSng(ThePicture.AxisFormat.XAxisLabelRotation))
      'Here is where i resize to accomodate text specific rotation
      liStringSize = lGraphicsCanvas.MeasureString(lString, lFont)

      'Reset the graphics to the identidy matrix.
      lGraphicsCanvas.Transform = ThePicture.mMatrixUsedForRelativeDrawing

      'Here I find the ratio between the size required in normal orientation to the size required for the desirted rotation
      mclsGeneralAxisAndTitleCalculationTools.DetermineTextSizeUnderRotation(liStringSize, ThePicture.AxisFormat.XAxisLabelRotation, lSizeOfTitles)

      'Transform x coordinate syste to the windows coordinate system.  Transform the x axis label to show
      'their real position.  Give a matrix the origin for the requested string.
      lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, CSng(lStartX), CSng(ThePicture.XAxisLabelVerticalPosition - ThePicture.Bottom - lSizeOfTitles.Height / 2))
      'Sequentially apply the transformation
      lMatrix = ThePicture.mMatrixUsedForRelativeDrawing.Clone()
      lMatrix.Multiply(lMatrix2)
      lGraphicsCanvas.Transform = lMatrix
      'Rotate the transformed coordinate system by the requested amount
      lGraphicsCanvas.RotateTransform(CSng(ThePicture.AxisFormat.XAxisLabelRotation))
      'Draw the lString at the origin.
      lGraphicsCanvas.DrawString(lString, lFont, lBrush, 0, 0, lStringFormat)
      'Finally discared the matrix
      lGraphicsCanvas.Transform = ThePicture.mMatrixUsedForRelativeDrawing
    Next
    lFont.Dispose()
    lFontFamily.Dispose()

    lFontFamily = New FontFamily(ThePicture.AxisFormat.YAxisFont.FontFamily.Name)
    lFontStyle = ThePicture.AxisFormat.YAxisFont.Style
    lFont = New Font(lFontFamily, ThePicture.YAxisFontSizeScaled, lFontStyle)
    For liIndex = 0 To ThePicture.NumberOfTickMarks
      lStartX = ThePicture.YAxisTickStartHorizontalPosition - ThePicture.Left
      lStartY = ThePicture.VerticalPlotMinimum - ThePicture.Bottom + ((ThePicture.VerticalPlotMaximum - ThePicture.VerticalPlotMinimum) / ThePicture.NumberOfTickMarks) * liIndex
      ' Y ticks start at YAxisTickStartHorizontalPosition and run right by YAxisTickMarkSize.
      lTickEndX = ThePicture.YAxisTickStartHorizontalPosition - ThePicture.Left + ThePicture.YAxisTickMarkSize
      lTickEndY = lStartY
      lGraphicsCanvas.DrawLine(lPen, CSng(lStartX), CSng(lStartY), CSng(lTickEndX), CSng(lTickEndY))
      lTickMarkValue = ((ThePicture.VerticalPlotMaximum - ThePicture.VerticalPlotMinimum) / ThePicture.NumberOfTickMarks) * liIndex + ThePicture.VerticalPlotMinimum
      lString = mclsGeneralAxisAndTitleCalculationTools.TickFormatter(lTickMarkValue, ThePicture.YAxisNumberFormat)
      'Transform x coordinate syste to the windows coordinate system.  Transform the x axis label to show
      'their real position.  Give a matrix the origin for the requested string.
      lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, CSng(ThePicture.YAxisLabelsHorizontalPosition - ThePicture.Left), CSng(lStartY))
      'Sequentially apply the transformation
      lMatrix = ThePicture.mMatrixUsedForRelativeDrawing.Clone()
      lMatrix.Multiply(lMatrix2)
      lGraphicsCanvas.Transform = lMatrix
      'Rotate the transformed coordinate system by the requested amount
      lGraphicsCanvas.RotateTransform(CSng(ThePicture.AxisFormat.YAxisLabelRotation))
      'Draw the lString at the origin.
      lGraphicsCanvas.DrawString(lString, lFont, lBrush, 0, 0, lStringFormat)
      'Finally discared the matrix
      lGraphicsCanvas.Transform = ThePicture.mMatrixUsedForRelativeDrawing
    Next
    lFont.Dispose()
    lFontFamily.Dispose()
    Exit Sub
L0:

    MsgBox("An unexpected error occured while creating the titles. Err=" & Err.Description)
  End Sub


  ''' <summary>
  ''' Same layout as MakeTitleAndTickMarks, but in absolute map coordinates, using
  ''' MatrixUsedToFlipAndScaleGraphicsCanvas instead of the relative matrix.
  ''' </summary>
  Private Sub MakeTitleAndTickMarksOriginal(ByRef ThePicture As clsMapStructure)
    Dim liIndex As Integer
    Dim lBrush As SolidBrush
    Dim lStartX As Double
    Dim lStartY As Double
    Dim lTickEndX As Double
    Dim lTickEndY As Double
    Dim lMatrix As Drawing2D.Matrix
    Dim lMatrix2 As Drawing2D.Matrix
    Dim lFont As Font
    Dim lFontFamily As FontFamily
    Dim lFontStyle As FontStyle
    Dim lGraphicsCanvas As Graphics
    Dim lPen As Pen
    Dim liStringSize As SizeF
    Dim lFontFamilyName As String
    Dim lString As String
    Dim lSizeOfTitles As SizeF
    Dim lTickMarkValue As Double
    Dim lWhiteBrush As SolidBrush

    lPen = New Pen(Color.Black)
    lBrush = New SolidBrush(Color.Black)

    Dim lStringFormat As Object
    lStringFormat = New StringFormat(StringFormatFlags.NoWrap)
    On Error GoTo L0

    lStringFormat.Alignment = StringAlignment.Center
    lStringFormat.LineAlignment = StringAlignment.Center

    lPen.Color = ThePicture.ColorPreferencesForVariousItems.AxisColor.ColorValue
    lWhiteBrush = New SolidBrush(Color.White)
    lBrush.Color = ThePicture.ColorPreferencesForVariousItems.AxisColor.ColorValue

    'Draw a line showing the axes of the data
    lGraphicsCanvas = ThePicture.GraphicsCanvas

    lPen.Width = CSng(ThePicture(2))
    lGraphicsCanvas.DrawLine(lPen, CSng(ThePicture.HorizontalPlotMinimum), CSng(ThePicture.VerticalPlotMinimum), CSng(ThePicture.HorizontalPlotMaximum), CSng(ThePicture.VerticalPlotMinimum))
    lGraphicsCanvas.DrawLine(lPen, CSng(ThePicture.HorizontalPlotMinimum), CSng(ThePicture.VerticalPlotMinimum), CSng(ThePicture.HorizontalPlotMinimum), CSng(ThePicture.VerticalPlotMaximum))

    'Print the honizantal and verticle axis title

    lFontFamilyName = ThePicture.TitleInformation.XTitleFont.FontFamily.Name
    lFontFamily = New FontFamily(lFontFamilyName)
    lFontStyle = ThePicture.TitleInformation.XTitleFont.Style
    lFont = New Font(lFontFamily, ThePicture.XTitleFontSizeScaled, lFontStyle)

    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, ThePicture.XAxisTitleHorizontalPosition, ThePicture.XAxisTitleVerticalPosition)
    lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
    lMatrix.Multiply(lMatrix2)

    lGraphicsCanvas.Transform = lMatrix

    lGraphicsCanvas.DrawString(ThePicture.XAxisTitle, lFont, lBrush, 0, 0, lStringFormat)

    lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas

    lFont.Dispose()
    lFontFamily.Dispose()

    lFontFamilyName = ThePicture.TitleInformation.YTitleFont.FontFamily.Name
    lFontFamily = New FontFamily(lFontFamilyName)
    lFontStyle = ThePicture.TitleInformation.YTitleFont.Style
    lFont = New Font(lFontFamily, ThePicture.YTitleFontSizeScaled, lFontStyle)

    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, ThePicture.YAxisTitleHorizontalPosition, ThePicture.YAxisTitleVerticalPosition)
    lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
    lMatrix.Multiply(lMatrix2)

    lGraphicsCanvas.Transform = lMatrix

    lGraphicsCanvas.RotateTransform(270)
    lGraphicsCanvas.DrawString(ThePicture.YAxisTitle, lFont, lBrush, 0, 0)
    lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas

    lFont.Dispose()
    lFontFamily.Dispose()

    'Print the title
    On Error Resume Next
    lFontFamilyName = ThePicture.TitleInformation.MainTitleFont.FontFamily.Name
    lFontFamily = New FontFamily(lFontFamilyName)
    lFontStyle = ThePicture.TitleInformation.MainTitleFont.Style
    lFont = New Font(lFontFamily, ThePicture.MainTitleFontSizeScaled, lFontStyle)

    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, ThePicture.TitleHorizontalPosition, ThePicture.TitleVerticalPosition)
    lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
    lMatrix.Multiply(lMatrix2)

    lGraphicsCanvas.Transform = lMatrix

    lGraphicsCanvas.DrawString(ThePicture.Maintitle, lFont, lBrush, 0, 0, lStringFormat)
    lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas

    lFont.Dispose()
    lFontFamily.Dispose()

    'Mark the axis of the simple X-Y plot using GDI
    'The standard way of doing it
    lFontFamily = New FontFamily(ThePicture.AxisFormat.XAxisFont.FontFamily.Name)
    lFontStyle = ThePicture.AxisFormat.XAxisFont.Style
    lFont = New Font(lFontFamily, ThePicture.XAxisFontSizeScaled, lFontStyle)

    For liIndex = 0 To ThePicture.NumberOfTickMarks
      lStartX = ThePicture.HorizontalPlotMinimum + ((ThePicture.HorizontalPlotMaximum - ThePicture.HorizontalPlotMinimum) / ThePicture.NumberOfTickMarks) * liIndex
      lStartY = ThePicture.XAxisTickStartVerticalPosition
      lTickEndX = lStartX
      lTickEndY = ThePicture.XAxisTickStartVerticalPosition - ThePicture.XAxisTickMarkSize
      lGraphicsCanvas.DrawLine(lPen, CSng(lStartX), CSng(lStartY), CSng(lTickEndX), CSng(lTickEndY))
      lTickMarkValue = ((ThePicture.HorizontalPlotMaximum - ThePicture.HorizontalPlotMinimum) / ThePicture.NumberOfTickMarks) * liIndex + ThePicture.HorizontalPlotMinimum

      lString = mclsGeneralAxisAndTitleCalculationTools.TickFormatter(lTickMarkValue, ThePicture.XAxisNumberFormat)

      lGraphicsCanvas.RotateTransform(CSng(ThePicture.AxisFormat.XAxisLabelRotation))
      'Here is where i resize to accomodate text specific rotation
      liStringSize = lGraphicsCanvas.MeasureString(lString, lFont)

      'Reset the graphics to the identidy matrix.
      lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas

      'Here I find the ratio between the size required in normal orientation to the size required for the desirted rotation
      mclsGeneralAxisAndTitleCalculationTools.DetermineTextSizeUnderRotation(liStringSize, ThePicture.AxisFormat.XAxisLabelRotation, lSizeOfTitles)

      'Transform x coordinate syste to the windows coordinate system.  Transform the x axis label to show
      'their real position.  Give a matrix the origin for the requested string.
      lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, CSng(lStartX), CSng(ThePicture.XAxisLabelVerticalPosition - lSizeOfTitles.Height / 2))
      'Sequentially apply the transformation
      lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
      lMatrix.Multiply(lMatrix2)
      lGraphicsCanvas.Transform = lMatrix
      'Rotate the transformed coordinate system by the requested amount
      lGraphicsCanvas.RotateTransform(CSng(ThePicture.AxisFormat.XAxisLabelRotation))
      'Draw the lString at the origin.
      lGraphicsCanvas.DrawString(lString, lFont, lBrush, 0, 0, lStringFormat)
      'Finally discared the matrix
      lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas
    Next
    lFont.Dispose()
    lFontFamily.Dispose()

    lFontFamily = New FontFamily(ThePicture.AxisFormat.YAxisFont.FontFamily.Name)
    lFontStyle = ThePicture.AxisFormat.YAxisFont.Style
    lFont = New Font(lFontFamily, ThePicture.YAxisFontSizeScaled, lFontStyle)
    For liIndex = 0 To ThePicture.NumberOfTickMarks
      lStartX = ThePicture.YAxisTickStartHorizontalPosition
      lStartY = ThePicture.VerticalPlotMinimum + ((ThePicture.VerticalPlotMaximum - ThePicture.VerticalPlotMinimum) / ThePicture.NumberOfTickMarks) * liIndex
      lTickEndX = ThePicture.YAxisTickStartHorizontalPosition + ThePicture.YAxisTickMarkSize
      lTickEndY = lStartY
      lGraphicsCanvas.DrawLine(lPen, CSng(lStartX), CSng(lStartY), CSng(lTickEndX), CSng(lTickEndY))
      lTickMarkValue = ((ThePicture.VerticalPlotMaximum - ThePicture.VerticalPlotMinimum) / ThePicture.NumberOfTickMarks) * liIndex + ThePicture.VerticalPlotMinimum
      lString = mclsGeneralAxisAndTitleCalculationTools.TickFormatter(lTickMarkValue, ThePicture.XAxisNumberFormat)
      'Transform x coordinate syste to the windows coordinate system.  Transform the x axis label to show
      'their real position.  Give a matrix the origin for the requested string.
      lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, CSng(ThePicture.YAxisLabelsHorizontalPosition), CSng(lStartY))
      'Sequentially apply the transformation
      lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
      lMatrix.Multiply(lMatrix2)
      lGraphicsCanvas.Transform = lMatrix
      'Rotate the transformed coordinate system by the requested amount
      lGraphicsCanvas.RotateTransform(CSng(ThePicture.AxisFormat.YAxisLabelRotation))
      'Draw the lString at the origin.
      lGraphicsCanvas.DrawString(lString, lFont, lBrush, 0, 0, lStringFormat)
      'Finally discared the matrix
      lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas
    Next
    lFont.Dispose()
    lFontFamily.Dispose()
    Exit Sub
L0:

    MsgBox("An unexpected error occured while creating the titles. Err=" & Err.Description)
  End Sub

  ''' <summary>
  ''' Layout that sizes ticks from the scale and places the titles from measured label sizes, then
  ''' writes the Z range into the form caption.
  ''' </summary>
  Public Sub MakeTitleAndTickMarksOld(ByRef ThePicture As clsMapStructure)
    Dim liXRangeBetweenMinAndMaxData As Double
    Dim liIndex As Integer
    Dim lBrush As SolidBrush
    Dim lStartX As Double
    Dim lStartY As Double
    Dim lHorizontalPlotMaximum As Double
    Dim lHorizontalPlotMinimum As Double
    Dim lMaximumHeight As Double
    Dim lLongestYTick As Double
    Dim lLeftMostYLabel As Double
    Dim ltmpDouble As Double
    Dim lTickMarkValue As Double
    Dim lTickEndX As Double
    Dim lTickEndY As Double
    Dim lVerticalPlotMaximum As Double
    Dim lVerticalPlotMinimum As Double
    Dim liHorizontalTMarkSize As Double
    Dim liVerticalTMarkSize As Double
    Dim lMatrix As Drawing2D.Matrix
    Dim lFont As Font
    Dim lFontFamily As FontFamily
    Dim lFontStyle As FontStyle
    Dim lGraphicsCanvas As Graphics
    Dim lPen As Pen
    Dim lFontFamilyName As String
    Dim lStringSize As SizeF
    Dim lString As String
    Dim lHorizontalPositionForString As Single
    Dim lVerticalPositionForString As Single
    Dim lWhiteBrush As SolidBrush
    Dim lMatrix2 As Drawing2D.Matrix

    lPen = New Pen(Color.Black)
    lBrush = New SolidBrush(Color.Black)
    Dim lgeneric As Object
    lgeneric = ThePicture.PictureBox

    On Error GoTo L0

    'Find the largest sized tick titles, starting arbitrarly at 0
    lMaximumHeight = 0
    lLongestYTick = 0

    lHorizontalPlotMaximum = ThePicture.HorizontalPlotMaximum
    lHorizontalPlotMinimum = ThePicture.HorizontalPlotMinimum
    lVerticalPlotMaximum = ThePicture.VerticalPlotMaximum
    lVerticalPlotMinimum = ThePicture.VerticalPlotMinimum

    liXRangeBetweenMinAndMaxData = ThePicture.HorizontalPlotMaximum - ThePicture.HorizontalPlotMinimum
    Dim liYRangeBetweenMinAndMaxData As Double = ThePicture.VerticalPlotMaximum - ThePicture.VerticalPlotMinimum
    ' Tick length is 2 × |ScaleHeight| × percent, and each tick straddles the axis. ScaleHeight
    ' 200 and 0.01 give a 4-unit tick reaching 2 units each side.
    liHorizontalTMarkSize = 2 * Math.Abs(ThePicture.ScaleHeight) * ThePicture.HorizontalTickMarkPercentSize
    liVerticalTMarkSize = 2 * ThePicture.ScaleWidth * ThePicture.VerticalTickMarkPercentSize

    lGraphicsCanvas = ThePicture.GraphicsCanvas

    lWhiteBrush = New SolidBrush(System.Drawing.Color.White)

    'Draw a line showing the axes of the data
    lPen.Width = CSng(ThePicture(2))
    lGraphicsCanvas.DrawLine(lPen, CSng(ThePicture.HorizontalPlotMinimum), CSng(ThePicture.VerticalPlotMinimum), CSng(ThePicture.HorizontalPlotMinimum), CSng(ThePicture.VerticalPlotMaximum))
    lGraphicsCanvas.DrawLine(lPen, CSng(ThePicture.HorizontalPlotMinimum), CSng(ThePicture.VerticalPlotMinimum), CSng(ThePicture.HorizontalPlotMaximum), CSng(ThePicture.VerticalPlotMinimum))

    'Mark the axis of the simple X-Y plot using GDI
    'The standard way of doing it
    ltmpDouble = 10 ^ 20
    lFontFamily = New FontFamily(ThePicture.AxisFormat.XAxisFont.FontFamily.Name)
    lFontStyle = ThePicture.AxisFormat.XAxisFont.Style
    lFont = New Font(lFontFamily, ThePicture.XAxisFontSizeScaled, lFontStyle)

    For liIndex = 0 To ThePicture.NumberOfTickMarks
      lStartX = ThePicture.HorizontalPlotMinimum + (liXRangeBetweenMinAndMaxData / ThePicture.NumberOfTickMarks) * liIndex
      lStartY = ThePicture.VerticalPlotMinimum + liHorizontalTMarkSize / 2
      lTickEndX = ThePicture.HorizontalPlotMinimum + (liXRangeBetweenMinAndMaxData / ThePicture.NumberOfTickMarks) * liIndex
      lTickEndY = ThePicture.VerticalPlotMinimum - liHorizontalTMarkSize / 2
      lGraphicsCanvas.DrawLine(lPen, CSng(lStartX), CSng(lStartY), CSng(lTickEndX), CSng(lTickEndY))
      'I also need to format the titles.
      lTickMarkValue = liXRangeBetweenMinAndMaxData / ThePicture.NumberOfTickMarks * liIndex + ThePicture.HorizontalPlotMinimum
      'Resolve LegendNumberFormat
      lString = Format(lTickMarkValue.ToString(), ThePicture.XAxisNumberFormat)
      lStringSize = lGraphicsCanvas.MeasureString(lString, lFont)
      ' The tallest X label sets how far below the axis the X title goes.
      lMaximumHeight = Math.Max(lStringSize.Height, lMaximumHeight)
      lHorizontalPositionForString = CSng(lStartX - lStringSize.Width / 2)
      lVerticalPositionForString = CSng(ThePicture.VerticalPlotMinimum - Math.Abs(ThePicture.ScaleHeight) * ThePicture.HorizontalTickMarkPercentSize)
      'Transform x coordinate syste to the windows coordinate system.  Transform the x axis label to show
      'their real position.  Give a matrix the origin for the requested string.
      lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, lHorizontalPositionForString, lVerticalPositionForString)
      'Sequentially apply the transformation
      lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
      lMatrix.Multiply(lMatrix2)
      lGraphicsCanvas.Transform = lMatrix
      'Draw the lString at the origin.
      lGraphicsCanvas.DrawString(lString, lFont, lBrush, 0, 0)
      'Finally discared the matrix
      lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas
    Next
    lFont.Dispose()
    lFontFamily.Dispose()

    lLeftMostYLabel = 10 ^ 20
    lFontFamily = New FontFamily(ThePicture.AxisFormat.YAxisFont.FontFamily.Name)
    lFontStyle = ThePicture.AxisFormat.YAxisFont.Style
    lFont = New Font(lFontFamily, ThePicture.YAxisFontSizeScaled, lFontStyle)
    For liIndex = 0 To ThePicture.NumberOfTickMarks
      lStartX = ThePicture.HorizontalPlotMinimum - liVerticalTMarkSize / 2
      lStartY = ThePicture.VerticalPlotMinimum + (liYRangeBetweenMinAndMaxData / ThePicture.NumberOfTickMarks) * liIndex
      lTickEndX = ThePicture.HorizontalPlotMinimum + liVerticalTMarkSize / 2
      lTickEndY = (liYRangeBetweenMinAndMaxData / ThePicture.NumberOfTickMarks) * liIndex + ThePicture.VerticalPlotMinimum
      lGraphicsCanvas.DrawLine(lPen, CSng(lStartX), CSng(lStartY), CSng(lTickEndX), CSng(lTickEndY))

      lTickMarkValue = CDbl(CStr((liYRangeBetweenMinAndMaxData / ThePicture.NumberOfTickMarks * liIndex + ThePicture.VerticalPlotMinimum)))

      lString = Format(lTickMarkValue.ToString(), ThePicture.YAxisNumberFormat)
      lStringSize = lGraphicsCanvas.MeasureString(lString, lFont)
      ' The widest Y label sets how far left of the axis the Y title goes.
      lLongestYTick = Math.Max(lStringSize.Width, lLongestYTick)
      lHorizontalPositionForString = CSng(lStartX - lStringSize.Width)
      lVerticalPositionForString = CSng(lStartY + lStringSize.Height / 2)
      'Transform x coordinate syste to the windows coordinate system.  Transform the x axis label to show
      'their real position.  Give a matrix the origin for the requested string.
      lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, lHorizontalPositionForString, lVerticalPositionForString)
      'Sequentially apply the transformation
      lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
      lMatrix.Multiply(lMatrix2)
      lGraphicsCanvas.Transform = lMatrix
      'Draw the lString at the origin.
      lGraphicsCanvas.DrawString(lString, lFont, lBrush, 0, 0)
      'Finally discared the matrix
      lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas

      lLeftMostYLabel = modCommonMinAndMax.Min(lLeftMostYLabel, lHorizontalPositionForString)
    Next
    lFont.Dispose()
    lFontFamily.Dispose()

    'Horizontal Title
    lFontFamilyName = ThePicture.TitleInformation.XTitleFont.FontFamily.Name
    lFontFamily = New FontFamily(lFontFamilyName)
    lFontStyle = ThePicture.TitleInformation.XTitleFont.Style
    lFont = New Font(lFontFamily, ThePicture.XTitleFontSizeScaled, lFontStyle)

    lStringSize = lGraphicsCanvas.MeasureString(ThePicture.XAxisTitle, lFont)
    lStartX = ThePicture.HorizontalPlotMinimum + (ThePicture.HorizontalPlotMaximum - ThePicture.HorizontalPlotMinimum) / 2 - lStringSize.Width / 2
    lStartY = ThePicture.VerticalPlotMinimum - lMaximumHeight - liHorizontalTMarkSize / 2

    lHorizontalPositionForString = CSng(lStartX)
    lVerticalPositionForString = CSng(lStartY)
    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, lHorizontalPositionForString, lVerticalPositionForString)
    lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
    lMatrix.Multiply(lMatrix2)
    lGraphicsCanvas.Transform = lMatrix
    lGraphicsCanvas.DrawString(ThePicture.XAxisTitle, lFont, lBrush, 0, 0)
    lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas

    lFont.Dispose()
    lFontFamily.Dispose()
    lFont = Nothing
    lFontFamily = Nothing
    'Vertical Title
    lFontFamilyName = ThePicture.TitleInformation.YTitleFont.FontFamily.Name
    lFontFamily = New FontFamily(lFontFamilyName)
    lFontStyle = ThePicture.TitleInformation.YTitleFont.Style
    lFont = New Font(lFontFamily, ThePicture.YTitleFontSizeScaled, lFontStyle)

    lStringSize = lGraphicsCanvas.MeasureString(ThePicture.YAxisTitle, lFont)
    ' Half the measured width is taken off the midpoint because, after the 270-degree turn, the
    ' title's length runs along Y.
    lStartY = ThePicture.VerticalPlotMaximum - (ThePicture.VerticalPlotMaximum - ThePicture.VerticalPlotMinimum) / 2 - lStringSize.Width / 2
    lStartX = ThePicture.HorizontalPlotMinimum - liVerticalTMarkSize / 2 - lLongestYTick - lStringSize.Height

    lHorizontalPositionForString = CSng(lStartX)
    lVerticalPositionForString = CSng(lStartY)
    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, lHorizontalPositionForString, lVerticalPositionForString)
    lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
    lMatrix.Multiply(lMatrix2)
    lGraphicsCanvas.Transform = lMatrix
    lGraphicsCanvas.RotateTransform(270)
    lGraphicsCanvas.DrawString(ThePicture.YAxisTitle, lFont, lBrush, 0, 0)
    lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas


    lFont.Dispose()
    lFontFamily.Dispose()
    lFont = Nothing
    lFontFamily = Nothing

    'Print the title
    On Error Resume Next
    lFontFamilyName = ThePicture.TitleInformation.MainTitleFont.FontFamily.Name
    lFontFamily = New FontFamily(lFontFamilyName)
    lFontStyle = ThePicture.TitleInformation.MainTitleFont.Style
    lFont = New Font(lFontFamily, ThePicture.MainTitleFontSizeScaled, lFontStyle)

    lStringSize = lGraphicsCanvas.MeasureString(ThePicture.Maintitle, lFont)
    lStartX = ThePicture.HorizontalPlotMinimum + (ThePicture.HorizontalPlotMaximum - ThePicture.HorizontalPlotMinimum) / 2 - lStringSize.Width / 2
    lStartY = ThePicture.VerticalPlotMaximum + lStringSize.Height + liHorizontalTMarkSize

    lHorizontalPositionForString = CSng(lStartX)
    lVerticalPositionForString = CSng(lStartY)
    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, lHorizontalPositionForString, lVerticalPositionForString)
    lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
    lMatrix.Multiply(lMatrix2)
    lGraphicsCanvas.Transform = lMatrix
    lGraphicsCanvas.DrawString(ThePicture.Maintitle, lFont, lBrush, 0, 0)
    lGraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas

    lFont.Dispose()
    lFontFamily.Dispose()
    lFont = Nothing
    lFontFamily = Nothing

    ' Equal Z limits show a single value; otherwise a half-open range is shown, so limits 0 and 5
    ' give "Title(0 <= Z < 5)".
    If ThePicture.LayerMinimum = ThePicture.LayerMaximum Then
      ThePicture.TheForm.Caption = ThePicture.Maintitle & " (Z = " & CStr(ThePicture.LayerMinimum) & ")"
    Else
      ThePicture.TheForm.Caption = ThePicture.Maintitle & "(" & CStr(ThePicture.LayerMinimum) & " <= Z < " & CStr(ThePicture.LayerMaximum) & ")"
    End If
    Exit Sub
L0:

    MsgBox("An unexpected error occured while creating the titles. Err=" & Err.Description)
  End Sub


  Public Sub ClearBackGroundAreaOfForAxisData(ByRef ThePicture As clsMapStructure)

  End Sub

  ''' <summary>
  ''' Draws the block grid as outlines only. The samples and polygons go over it, followed by the
  ''' legend, foreground GIS layers and annotations.
  ''' </summary>
  Friend Sub DrawTheBlocks(ByRef ThePicture As clsMapStructure, ByRef aclsCurrentPolygonalLevel As clsPolygonLevel, ByRef aclsPictureProperties As clsPictureProperties)

    Dim liNodeCount As Integer
    Dim liLengthCount As Integer
    Dim liCount As Integer
    Dim lWhiteBrush As SolidBrush
    Dim lFrontPen As Pen
    Dim lhTick As Single
    Dim lvtick As Single
    Dim lGraphicsCanvas As Graphics
    Dim lBackPen As Pen
    Dim lclsSADAConstants As clsSADAConstants

    lWhiteBrush = New SolidBrush(Color.White)
    lFrontPen = New Pen(Color.Black)
    lBackPen = New Pen(Color.LightGray)

    lclsSADAConstants = New clsSADAConstants()
    Err.Clear()
    On Error GoTo L0

    'Setup the status bar
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = gsTheDrawingMessage
    ThePicture.StatusBar.Refresh()


    'Set the scaling to absolute before drawing backgrounds.
    'The idea is that I want the scaling to be the same before i draw the
    'backgrounds, like the site boundaries.  Except when I draw data
    'I switch to normalized scaling.  and I never show sites with the
    'thetargetpicture.  When I take my picture to the clipboard
    'and for my scaling manually.  In short, when I zoom.... live,
    'and use the clipboard.  I'll switch to absolute coordinates.

    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()

    lGraphicsCanvas = ThePicture.GraphicsCanvas
    'Clear the picture box.
    lGraphicsCanvas.Clear(Color.White)

    'Adjust the line width in accordance with the page.
    lFrontPen.Width = CSng(ThePicture(2))
    lBackPen.Width = lFrontPen.Width

    'Draw the Gis related maps
    DrawTheGISMaps(ThePicture, True, aclsPictureProperties)
    'Drawing of the GIS backgrounds were alot easier using the Absolute Coordinate System.
    'now draw the data.  After all, thats what this class is all about.
    'Switch to normalized scaling mode.

    ThePicture.SetMatrixScalingForRelativeDrawing()
    lGraphicsCanvas = ThePicture.GraphicsCanvas

    If ThePicture.GISInternals.SADAResultLayer().ShowLayer = True Then
      'Draw the site boundaries.
      DrawTheSiteBoundaries(ThePicture)

      'Then Draw The X, Y, Main and Legend Titles
      If (ThePicture.ShowingGIS = False) Or (ThePicture.ShowingGIS = True And aclsPictureProperties.ShowSpatialAxesWithGIS = True) Then
        If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
          Call ClearBackGroundAreaOfForAxisData(ThePicture)
        End If
        'Then Draw The tickmarks and series detail titles
        Call MakeTitleAndTickMarks(ThePicture)
      Else
        SetMainTitleForGISViews(ThePicture)
      End If

      With ThePicture
        'start with the vertical coordinates
        liCount = 0
        ' Blocks are numbered as in DrawContoursOnly: row by row from 1, horizontal index fastest.
        For liNodeCount = 1 To .NumberOfVerticalBlocks
          ' For example, VerticalBlockStart 100, Bottom 90, block size 10 and row 3 put the row's
          ' lower edge at 30.
          lvtick = CSng(.VerticalBlockStart - .Bottom + (liNodeCount - 1) * .VerticalBlockSize)
          For liLengthCount = 1 To .NumberOfHorizontalBlocks
            lhTick = CSng(.HorizontalBlockStart - .Left + (liLengthCount - 1) * .HorizontalBlockSize)
            liCount = liCount + 1

            ' Every block is first outlined with the front pen, and excluded blocks are then
            ' redrawn in light gray. A shared edge shows the colour of whichever block comes later
            ' in the loop.
            lGraphicsCanvas.DrawRectangle(lFrontPen, lhTick, lvtick, CSng(.HorizontalBlockSize), CSng(.VerticalBlockSize))
            If .IncludeTheBlock(liCount) = True Then
              lGraphicsCanvas.DrawRectangle(lFrontPen, lhTick, lvtick, CSng(.HorizontalBlockSize), CSng(.VerticalBlockSize))
            Else
              lGraphicsCanvas.DrawRectangle(lBackPen, lhTick, lvtick, CSng(.HorizontalBlockSize), CSng(.VerticalBlockSize))
            End If
          Next
        Next
      End With

      DataPlotEngine(ThePicture)
      SetupThePolygons(ThePicture, aclsPictureProperties, aclsCurrentPolygonalLevel)


    End If

    'Then Draw the Legend.  But only show it if the user has changed color options.
    If ThePicture.ShowLegendIfAppropriate = True And ThePicture.EngineeringAnnotations.Legend.Show = True Then
      ThePicture.Legend.DrawLegend()
    Else
      ThePicture.Legend.ClearLegend()
    End If

    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()
    Call DrawTheGISMaps(ThePicture, False, aclsPictureProperties)
    Dim lclsEngineeringAnnotations As clsEngineeringAnnotations
    lclsEngineeringAnnotations = ThePicture.EngineeringAnnotations
    lclsEngineeringAnnotations.DrawEngineeringAnnotations(ThePicture.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)

    'Then notify that I am done with the drawing.
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = ThePicture.StatusBarMessage & "/" & ThePicture.BlockResolutionCaption
    ThePicture.StatusBar.Refresh()

    lFrontPen.Dispose()
    lBackPen.Dispose()
    lWhiteBrush.Dispose()
    ' The picture box gets its image before the base copy is cloned, so both hold the same
    ' finished drawing.
    ThePicture.PictureBox.Image = ThePicture.PictureBoxBitmap
    'Preserve a copy of the Bitmap.  This will be used if I need to transfer the picture to the clipboard.
    'It will also be used when I draw sample locations.  Instead of redrawing everything, I shall just take
    'a copy of the old one without any sample lcoations, and add to it the new sample locations for the automated sampling scenarios.
    ThePicture.StaticCopyOfBaseBitmap = CType(ThePicture.PictureBoxBitmap.Clone(), Bitmap)

    lclsSADAConstants = Nothing

    Exit Sub

L0:
    lclsSADAConstants = Nothing
    MsgBox("An unexpected error occured while drawing the map. Err=" & Err.Number)
  End Sub

  ''' <summary>
  ''' Lighter redraw: background GIS layers, block estimates, samples, then foreground GIS layers.
  ''' The status, axes, legend and annotations come from DrawContoursOnly.
  ''' </summary>
  Friend Sub DrawTheMap(ByRef ThePicture As clsMapStructure, ByRef aclsCurrentPolygonalLevel As clsPolygonLevel, ByRef aclsPictureProperties As clsPictureProperties)
    On Error GoTo L0

    Dim lclsSADAConstants As New clsSADAConstants()

    'Set the scaling to absolute before drawing backgrounds.
    'The idea is that I want the scaling to be the same before i draw the
    'backgrounds, like the site boundaries.  Except when I draw data
    'I switch to normalized scaling.  and I never show sites with the
    'thetargetpicture.  When I take my picture to the clipboard
    'and for my scaling manually.  In short, when I zoom.... live,
    'and use the clipboard.  I'll switch to absolute coordinates.
    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()


    'Clear the picture box.
    ThePicture.GraphicsCanvas.Clear(Color.White)

    'Draw the Gis related maps
    Call DrawTheGISMaps(ThePicture, True, aclsPictureProperties)
    'Drawing of the GIS backgrounds were alot easier using the Absolute Coordinate System.


    'now draw the data.  After all, thats what its all about.
    'Switch to normalized scaling mode.
    ThePicture.SetMatrixScalingForRelativeDrawing()

    'Draw the contours.
    Me.DrawContoursOnly(ThePicture, aclsCurrentPolygonalLevel, aclsPictureProperties)

    'Then Plot the data.
    If Not (ThePicture.PictureContent = clsPictureTypes.VarianceMap) And Not (ThePicture.PictureContent = clsPictureTypes.NRCPriorSigmaMap) Then
      Call DataPlotEngine(ThePicture)
    End If

    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()
    Call DrawTheGISMaps(ThePicture, False, aclsPictureProperties)


    'Preserve a copy of the Bitmap.  This will be used if I need to transfer the picture to the clipboard.
    'It will also be used when I draw sample locations.  Instead of redrawing everything, I shall just take
    'a copy of the old one without any sample lcoations, and add to it the new sample locations for the automated sampling scenarios.

    ThePicture.PictureBox.Image = ThePicture.PictureBoxBitmap
    ThePicture.StaticCopyOfBaseBitmap = CType(ThePicture.PictureBoxBitmap.Clone(), Bitmap)

    lclsSADAConstants = Nothing

' A successful run also falls through to here. On error the remaining steps are skipped without a
' message.
L0:
    lclsSADAConstants = Nothing
  End Sub

  ''' <summary>
  ''' Fills one rectangle on a caller-supplied Graphics and reassigns the bitmap to the picture box
  ''' so the change shows. aGraphics is expected to draw into aBitmap.
  ''' </summary>
  Public Sub DrawARectangleOnACurrentBitmapWithItsAssociatedGraphicsCanvas(ByRef aBitmap As Bitmap, ByRef aGraphics As Graphics, ByRef aRect As RectangleF, ByRef apbxPictureBox As PictureBox, ByRef aColor As Color)
    Dim lLegendBrush As New SolidBrush(Color.Black)
    lLegendBrush.Color = aColor
    aGraphics.FillRectangle(lLegendBrush, aRect)
    apbxPictureBox.Image = aBitmap
    lLegendBrush.Dispose()
  End Sub

  ''' <summary>
  ''' Fills the estimated blocks of the current layer in relative coordinates and outlines the
  ''' category boundaries. It then adds site boundaries, axes or the GIS caption, the legend and the
  ''' engineering annotations. It neither clears the canvas nor draws GIS layers; its callers do
  ''' that around it.
  ''' </summary>
  Friend Sub DrawContoursOnly(ByRef ThePicture As clsMapStructure, ByRef aclsCurrentPolygonalLevel As clsPolygonLevel, ByRef aclsPictureProperties As clsPictureProperties)
    'Pen used to draw lines
    Dim lWhiteBrush As SolidBrush
    Dim lBlackPen As Pen
    Dim lBlackPenAroundNumbers As Pen
    Dim lGrayPen As Pen
    Dim liNodeCount As Integer
    Dim liLengthCount As Integer
    Dim liCount As Integer

    'Brushes used to fill areas
    Dim lBlackBrush As SolidBrush

    Dim lclsSADAConstants As clsSADAConstants
    Dim lLineArray() As RectangleF
    Dim liLengthOfLineArray As Integer

    Dim lGraphicsCanvas As Graphics
    Dim lBackPen As Pen
    Dim lCOCNumber As Integer
    Dim lNeighborNodeID As Integer
    Dim lDrawLine As Boolean
    Dim lFailBrush As SolidBrush
    Dim lIsOverburdenBrush As SolidBrush
    Dim lMightFailBrush As SolidBrush
    Dim lMightNotFailBrush As SolidBrush
    Dim lBlockInfo As BlockLimits_SinglePrecision

    'Initialize objects locally
    lWhiteBrush = New SolidBrush(Color.White)
    lBlackPen = New Pen(Color.Black)
    lBlackPenAroundNumbers = New Pen(Color.Black)
    lBackPen = New Pen(Color.LightGray)
    lFailBrush = New SolidBrush(Color.DarkGray)
    lIsOverburdenBrush = New SolidBrush(Color.LightGray)
    lBlackBrush = New SolidBrush(Color.Black)
    lclsSADAConstants = New clsSADAConstants()
    lMightFailBrush = New SolidBrush(Color.DarkGreen)
    lMightNotFailBrush = New SolidBrush(Color.DarkGreen)

    On Error GoTo L0
    lGraphicsCanvas = ThePicture.GraphicsCanvas

    lCOCNumber = ThePicture.CurrentLayerID
    'Setup the status bar
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = gsTheDrawingMessage
    ThePicture.StatusBar.Refresh()

    ' The legend transparency is copied onto the unestimated-block colour before its ColorValue is
    ' read for the brush.
    ThePicture.ColorPreferencesForVariousItems.UnestimatedBlocks.Transparency = ThePicture.Legend.Transparency
    lWhiteBrush.Color = ThePicture.ColorPreferencesForVariousItems.UnestimatedBlocks.ColorValue

    ' The same test is repeated inside the block loop. Both copies must change together, or the
    ' categorical brushes would be set up for one mode and used in the other.
    If ThePicture.PictureContent = clsPictureTypes.RemedialMap _
      Or ThePicture.PictureContent = clsPictureTypes.SoftAreaOfConcernMap Or (ThePicture.PictureContent = clsPictureTypes.NewSampleMap And (ThePicture.NewSamplingChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or ThePicture.NewSamplingChoice = clsSampleDesigns.AOCBoundaryDesign Or ThePicture.NewSamplingChoice = clsSampleDesigns.SimpleAOCBoundaryDesign)) Then
      ' FromArgb keeps the preference colour's RGB and replaces its alpha with the legend
      ' transparency. That transparency must lie between 0 and 255, or FromArgb throws and the
      ' handler at L0 ends the drawing.
      lFailBrush.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, ThePicture.ColorPreferencesForVariousItems.BlockFails.ColorValue)
      lIsOverburdenBrush.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, ThePicture.ColorPreferencesForVariousItems.BlockIsOverburden.ColorValue)
      lMightFailBrush.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, ThePicture.ColorPreferencesForVariousItems.BlockMightFail.ColorValue)
      lMightNotFailBrush.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, ThePicture.ColorPreferencesForVariousItems.BlockMightNotFail.ColorValue)
      lBlackPen.Width = CSng(ThePicture(5))
      lBlackPen.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, System.Drawing.Color.Black)
    End If

    'Draw the polygons
    If ThePicture.GISInternals.SADAResultLayer().ShowLayer = True Then
      ' Polygons are drawn here before the fills and again at the end, because opaque block fills
      ' cover them.
      Me.SetupThePolygons(ThePicture, aclsPictureProperties, aclsCurrentPolygonalLevel)
      liCount = 0
      With ThePicture
        For liNodeCount = 1 To .NumberOfVerticalBlocks
          For liLengthCount = 1 To .NumberOfHorizontalBlocks
            ' liCount numbers the blocks row by row from 1, with the horizontal index changing
            ' fastest. IncludeTheBlock and BlockValue must be indexed the same way. With 4 blocks
            ' across, column 2 of row 3 is block 10.
            liCount = liCount + 1
            ' Block corners are relative to the view's Left and Bottom. For example,
            ' HorizontalBlockStart 500, Left 480, block size 20 and column 3 give 500 − 480 + 2 ×
            ' 20 = 60.
            lBlockInfo.Left = .HorizontalBlockStart - ThePicture.Left + (liLengthCount - 1) * .HorizontalBlockSize
            lBlockInfo.Bottom = .VerticalBlockStart - ThePicture.Bottom + (liNodeCount - 1) * .VerticalBlockSize
            lBlockInfo.Height = .VerticalBlockSize
            lBlockInfo.Width = .HorizontalBlockSize
            If .IncludeTheBlock(liCount) Then
              ' -1.0E+20 marks an unestimated block. It is tested before any category, so it never
              ' reaches the value-based fills.
              If .BlockValue(liCount) = -1.0E+20 Then
                If .ColorPreferencesForVariousItems.ShowColorForUnestimatedBlocks = True Then
                  lGraphicsCanvas.FillRectangle(lWhiteBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                End If
                If .ColorPreferencesForVariousItems.ShowUnEstimatedBlocksWithAHash = True Then
                  lGraphicsCanvas.DrawLine(lBlackPenAroundNumbers, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Left + lBlockInfo.Width, lBlockInfo.Bottom + lBlockInfo.Height)
                  lGraphicsCanvas.DrawLine(lBlackPenAroundNumbers, lBlockInfo.Left, lBlockInfo.Bottom + lBlockInfo.Height, lBlockInfo.Left + lBlockInfo.Width, lBlockInfo.Bottom)
                End If
              Else
                If ThePicture.PictureContent = clsPictureTypes.RemedialMap _
                  Or ThePicture.PictureContent = clsPictureTypes.SoftAreaOfConcernMap Or (ThePicture.PictureContent = clsPictureTypes.NewSampleMap And (ThePicture.NewSamplingChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or ThePicture.NewSamplingChoice = clsSampleDesigns.AOCBoundaryDesign Or ThePicture.NewSamplingChoice = clsSampleDesigns.SimpleAOCBoundaryDesign)) Then

                  ' In the categorical mode the value is a code: 1 uses the BlockFails colour, 2
                  ' BlockIsOverburden, 4 BlockMightFail and 5 BlockMightNotFail. Any other code, 3
                  ' included, leaves the block unfilled.
                  If .BlockValue(liCount) = 1 Then
                    lGraphicsCanvas.FillRectangle(lFailBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                  End If
                  If .BlockValue(liCount) = 2 Then
                    lGraphicsCanvas.FillRectangle(lIsOverburdenBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                  End If
                  If .BlockValue(liCount) = 4 Then
                    lGraphicsCanvas.FillRectangle(lMightFailBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                  End If
                  If .BlockValue(liCount) = 5 Then
                    lGraphicsCanvas.FillRectangle(lMightNotFailBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                  End If

                  ' Only blocks valued 1 or 5 look for boundary edges. Each of the four sides is
                  ' tested against the neighbour on that side.
                  If .BlockValue(liCount) = 5 Or .BlockValue(liCount) = 1 Then
                    'Find the edge of the block that may need to have the polygon edge drawn on it.
                    ThePicture.GridDefinition.DetermineIDForClosestFriendToMyWest(liLengthCount, liNodeCount, 1, 1, lNeighborNodeID)
                    ' A line goes on this edge when the neighbour ID is 0, or when the neighbour's
                    ' value is 2, 3 or 4.
                    lDrawLine = Me.DrawAOCBoundaryLineAlongMyEdge(lNeighborNodeID, .BlockValue(lNeighborNodeID), lclsSADAConstants)

                    If lDrawLine = True Then
                      ' The array is 1-based and element 0 is never filled. The count starts at
                      ' zero on every call, so a map with no boundary edges skips the drawing loop
                      ' below entirely.
                      liLengthOfLineArray = liLengthOfLineArray + 1
                      ' ReDim Preserve grows the array by one per edge, so every edge found is
                      ' kept until all blocks have been filled.
                      ReDim Preserve lLineArray(liLengthOfLineArray)
                      ' lLineArray holds line segments in RectangleF slots. X and Y are the start
                      ' point, and Width and Height are the end point's coordinates, not sizes.
                      ' This west edge runs from (Left, Bottom) to (Left, Bottom + Height).
                      lLineArray(liLengthOfLineArray).X = lBlockInfo.Left
                      lLineArray(liLengthOfLineArray).Y = lBlockInfo.Bottom
                      lLineArray(liLengthOfLineArray).Width = lBlockInfo.Left
                      lLineArray(liLengthOfLineArray).Height = lBlockInfo.Bottom + lBlockInfo.Height
                    End If

                    ThePicture.GridDefinition.DetermineIDForClosestFriendToMyEast(liLengthCount, liNodeCount, 1, 1, lNeighborNodeID)
                    lDrawLine = Me.DrawAOCBoundaryLineAlongMyEdge(lNeighborNodeID, .BlockValue(lNeighborNodeID), lclsSADAConstants)
                    If lDrawLine = True Then
                      liLengthOfLineArray = liLengthOfLineArray + 1
                      ReDim Preserve lLineArray(liLengthOfLineArray)
                      lLineArray(liLengthOfLineArray).X = lBlockInfo.Left + lBlockInfo.Width
                      lLineArray(liLengthOfLineArray).Y = lBlockInfo.Bottom
                      lLineArray(liLengthOfLineArray).Width = lBlockInfo.Left + lBlockInfo.Width
                      lLineArray(liLengthOfLineArray).Height = lBlockInfo.Bottom + lBlockInfo.Height
                    End If

                    ThePicture.GridDefinition.DetermineIDForClosestFriendToMyNorth(liLengthCount, liNodeCount, 1, 1, lNeighborNodeID)
                    lDrawLine = Me.DrawAOCBoundaryLineAlongMyEdge(lNeighborNodeID, .BlockValue(lNeighborNodeID), lclsSADAConstants)
                    If lDrawLine = True Then
                      liLengthOfLineArray = liLengthOfLineArray + 1
                      ReDim Preserve lLineArray(liLengthOfLineArray)
                      lLineArray(liLengthOfLineArray).X = lBlockInfo.Left
                      lLineArray(liLengthOfLineArray).Y = lBlockInfo.Bottom + lBlockInfo.Height
                      lLineArray(liLengthOfLineArray).Width = lBlockInfo.Left + lBlockInfo.Width
                      lLineArray(liLengthOfLineArray).Height = lBlockInfo.Bottom + lBlockInfo.Height
                    End If

                    ThePicture.GridDefinition.DetermineIDForClosestFriendToMySouth(liLengthCount, liNodeCount, 1, 1, lNeighborNodeID)
                    lDrawLine = Me.DrawAOCBoundaryLineAlongMyEdge(lNeighborNodeID, .BlockValue(lNeighborNodeID), lclsSADAConstants)
                    If lDrawLine = True Then
                      liLengthOfLineArray = liLengthOfLineArray + 1
                      ReDim Preserve lLineArray(liLengthOfLineArray)
                      lLineArray(liLengthOfLineArray).X = lBlockInfo.Left
                      lLineArray(liLengthOfLineArray).Y = lBlockInfo.Bottom
                      lLineArray(liLengthOfLineArray).Width = lBlockInfo.Left + lBlockInfo.Width
                      lLineArray(liLengthOfLineArray).Height = lBlockInfo.Bottom
                    End If
                  End If
                Else
                  ' Otherwise the block takes the legend colour for its value within
                  ' DataPlotMinimum to DataPlotMaximum.
                  lBlackBrush.Color = ThePicture.Legend.InterpretColorLegend(.BlockValue(liCount), .DataPlotMinimum, .DataPlotMaximum)
                  lGraphicsCanvas.FillRectangle(lBlackBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                End If
              End If
            Else
            End If
          Next
        Next


        'Draw the lines along the edge of blocks that match passing or failing blocks.
        If liLengthOfLineArray > 0 Then
          For liNodeCount = 1 To liLengthOfLineArray
            lGraphicsCanvas.DrawLine(lBlackPen, lLineArray(liNodeCount).X, lLineArray(liNodeCount).Y, lLineArray(liNodeCount).Width, lLineArray(liNodeCount).Height)
          Next
        End If
      End With

      Call DrawTheSiteBoundaries(ThePicture)

      'Then Draw The X, Y, Main and Legend Titles
      'I only draw the tick marks if I am not showing any backdrop picture
      'If the backdrop is set, the user can switch to that region so that ticks can be shown
      'I also give the user the option of not ever showing the tick marks if thats what he wants and has set it in his properties sheet.
      If (ThePicture.ShowingGIS = False) Or (ThePicture.ShowingGIS = True And aclsPictureProperties.ShowSpatialAxesWithGIS = True) Then
        If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
          Call ClearBackGroundAreaOfForAxisData(ThePicture)
        End If
        'Then Draw The tickmarks and series detail titles
        Call MakeTitleAndTickMarks(ThePicture)
      Else
        SetMainTitleForGISViews(ThePicture)
      End If

      'Redraw the polygons to make them visible.
      'I just drew over them when I drew the columns.
      Me.SetupThePolygons(ThePicture, aclsPictureProperties, aclsCurrentPolygonalLevel)
    End If

    'Then Draw the Legend.  But only show it if the user has changed color options.
    If ThePicture.ShowLegendIfAppropriate = True And ThePicture.EngineeringAnnotations.Legend.Show = True Then
      ThePicture.Legend.DrawLegend()
    Else
      ThePicture.Legend.ClearLegend()
    End If


    'Draw any Graphics axis tools
    Dim lclsEngineeringAnnotations As clsEngineeringAnnotations
    lclsEngineeringAnnotations = ThePicture.EngineeringAnnotations
    lclsEngineeringAnnotations.DrawEngineeringAnnotations(ThePicture.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)

    'Then notify that I am done with the drawing.
    If ThePicture.PictureContent = clsPictureTypes.RemedialMap Then
      ' For PictureContent 10 the status bar reports the cleanup totals instead of the usual
      ' message.
      ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = "Clean " & CStr(ThePicture.NumberOfBlocksToClean) & " blocks. Volume = " & CStr(ThePicture.VolumeToClean) & " cubic (square for 2d) units. Mass = " & CStr(ThePicture.MassToClean)
    Else
      ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = ThePicture.StatusBarMessage
    End If
    ThePicture.StatusBar.Refresh()

    GoTo DisposeTheDrawingTools

' On error the rest of the drawing, the legend and the status update are skipped without a
' message, and the canvas is put back to absolute scaling.
L0:
    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()
DisposeTheDrawingTools:
    lWhiteBrush.Dispose()
    lBlackPen.Dispose()
    lMightFailBrush.Dispose()
    lBlackPenAroundNumbers.Dispose()
    lBackPen.Dispose()
    lFailBrush.Dispose()
    lIsOverburdenBrush.Dispose()
    lBlackBrush.Dispose()
    lMightNotFailBrush.Dispose()
    lclsSADAConstants = Nothing
  End Sub
  ''' <summary>
  ''' Same block drawing as DrawContoursOnly, but in absolute map coordinates with no Left or Bottom
  ''' offset, and with the edge list held in integer Rectangles.
  ''' </summary>
  Friend Sub DrawContoursOnlyOriginal(ByRef ThePicture As clsMapStructure, ByRef aclsCurrentPolygonalLevel As clsPolygonLevel, ByRef aclsPictureProperties As clsPictureProperties)
    'Pen used to draw lines
    Dim lWhiteBrush As SolidBrush
    Dim lBlackPen As Pen
    Dim lBlackPenAroundNumbers As Pen
    Dim lGrayPen As Pen
    Dim liNodeCount As Integer
    Dim liLengthCount As Integer
    Dim liCount As Integer

    'Brushes used to fill areas
    Dim lBlackBrush As SolidBrush

    Dim lclsSADAConstants As clsSADAConstants
    Dim lLineArray() As Rectangle
    Dim liLengthOfLineArray As Integer

    Dim lGraphicsCanvas As Graphics
    Dim lBackPen As Pen
    Dim lCOCNumber As Integer
    Dim lNeighborNodeID As Integer
    Dim lDrawLine As Boolean
    Dim lFailBrush As SolidBrush
    Dim lIsOverburdenBrush As SolidBrush
    Dim lMightFailBrush As SolidBrush
    Dim lMightNotFailBrush As SolidBrush
    Dim lBlockInfo As BlockLimits_SinglePrecision

    'Initialize objects locally
    lWhiteBrush = New SolidBrush(Color.White)
    lBlackPen = New Pen(Color.Black)
    lBlackPenAroundNumbers = New Pen(Color.Black)
    lBackPen = New Pen(Color.LightGray)
    lFailBrush = New SolidBrush(Color.DarkGray)
    lIsOverburdenBrush = New SolidBrush(Color.LightGray)
    lBlackBrush = New SolidBrush(Color.Black)
    lclsSADAConstants = New clsSADAConstants()
    lMightFailBrush = New SolidBrush(Color.DarkGreen)
    lMightNotFailBrush = New SolidBrush(Color.DarkGreen)

    On Error GoTo L0
    lGraphicsCanvas = ThePicture.GraphicsCanvas

    lCOCNumber = ThePicture.CurrentLayerID
    'Setup the status bar
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = gsTheDrawingMessage
    ThePicture.StatusBar.Refresh()

    ThePicture.ColorPreferencesForVariousItems.UnestimatedBlocks.Transparency = ThePicture.Legend.Transparency
    lWhiteBrush.Color = ThePicture.ColorPreferencesForVariousItems.UnestimatedBlocks.ColorValue

    If ThePicture.PictureContent = clsPictureTypes.RemedialMap _
      Or ThePicture.PictureContent = clsPictureTypes.SoftAreaOfConcernMap Or (ThePicture.PictureContent = clsPictureTypes.NewSampleMap And (ThePicture.NewSamplingChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or ThePicture.NewSamplingChoice = clsSampleDesigns.AOCBoundaryDesign Or ThePicture.NewSamplingChoice = clsSampleDesigns.SimpleAOCBoundaryDesign)) Then
      lFailBrush.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, ThePicture.ColorPreferencesForVariousItems.BlockFails.ColorValue)
      lIsOverburdenBrush.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, ThePicture.ColorPreferencesForVariousItems.BlockIsOverburden.ColorValue)
      lMightFailBrush.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, ThePicture.ColorPreferencesForVariousItems.BlockMightFail.ColorValue)
      lMightNotFailBrush.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, ThePicture.ColorPreferencesForVariousItems.BlockMightNotFail.ColorValue)
      lBlackPen.Width = CSng(ThePicture(5))
      lBlackPen.Color = System.Drawing.Color.FromArgb(ThePicture.Legend.Transparency, System.Drawing.Color.Black)
    End If

    'Draw the polygons
    If ThePicture.GISInternals.SADAResultLayer().ShowLayer = True Then
      Me.SetupThePolygons(ThePicture, aclsPictureProperties, aclsCurrentPolygonalLevel)
      liCount = 0
      With ThePicture
        For liNodeCount = 1 To .NumberOfVerticalBlocks
          For liLengthCount = 1 To .NumberOfHorizontalBlocks
            liCount = liCount + 1
            lBlockInfo.Left = .HorizontalBlockStart + (liLengthCount - 1) * .HorizontalBlockSize
            lBlockInfo.Bottom = .VerticalBlockStart + (liNodeCount - 1) * .VerticalBlockSize
            lBlockInfo.Height = .VerticalBlockSize
            lBlockInfo.Width = .HorizontalBlockSize
            If .IncludeTheBlock(liCount) Then
              If .BlockValue(liCount) = -1.0E+20 Then
                If .ColorPreferencesForVariousItems.ShowColorForUnestimatedBlocks = True Then
                  lGraphicsCanvas.FillRectangle(lWhiteBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                End If
                If .ColorPreferencesForVariousItems.ShowUnEstimatedBlocksWithAHash = True Then
                  lGraphicsCanvas.DrawLine(lBlackPenAroundNumbers, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Left + lBlockInfo.Width, lBlockInfo.Bottom + lBlockInfo.Height)
                  lGraphicsCanvas.DrawLine(lBlackPenAroundNumbers, lBlockInfo.Left, lBlockInfo.Bottom + lBlockInfo.Height, lBlockInfo.Left + lBlockInfo.Width, lBlockInfo.Bottom)
                End If
              Else
                If ThePicture.PictureContent = clsPictureTypes.RemedialMap _
                  Or ThePicture.PictureContent = clsPictureTypes.SoftAreaOfConcernMap Or (ThePicture.PictureContent = clsPictureTypes.NewSampleMap And (ThePicture.NewSamplingChoice = clsSampleDesigns.AOCBoundaryDesignSoftDataOnly Or ThePicture.NewSamplingChoice = clsSampleDesigns.AOCBoundaryDesign Or ThePicture.NewSamplingChoice = clsSampleDesigns.SimpleAOCBoundaryDesign)) Then

                  If .BlockValue(liCount) = 1 Then
                    lGraphicsCanvas.FillRectangle(lFailBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                  End If
                  If .BlockValue(liCount) = 2 Then
                    lGraphicsCanvas.FillRectangle(lIsOverburdenBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                  End If
                  If .BlockValue(liCount) = 4 Then
                    lGraphicsCanvas.FillRectangle(lMightFailBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                  End If
                  If .BlockValue(liCount) = 5 Then
                    lGraphicsCanvas.FillRectangle(lMightNotFailBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                  End If

                  If .BlockValue(liCount) = 5 Or .BlockValue(liCount) = 1 Then
                    'Find the edge of the block that may need to have the polygon edge drawn on it.
                    ThePicture.GridDefinition.DetermineIDForClosestFriendToMyWest(liLengthCount, liNodeCount, 1, 1, lNeighborNodeID)
                    lDrawLine = Me.DrawAOCBoundaryLineAlongMyEdge(lNeighborNodeID, .BlockValue(lNeighborNodeID), lclsSADAConstants)

                    If lDrawLine = True Then
                      liLengthOfLineArray = liLengthOfLineArray + 1
                      ReDim Preserve lLineArray(liLengthOfLineArray)
                      ' Rectangle fields are integers, so the Single edge coordinates are rounded
                      ' when stored, and the boundary lines can sit up to half a unit off the
                      ' block edges.
                      lLineArray(liLengthOfLineArray).X = lBlockInfo.Left
                      lLineArray(liLengthOfLineArray).Y = lBlockInfo.Bottom
                      lLineArray(liLengthOfLineArray).Width = lBlockInfo.Left
                      lLineArray(liLengthOfLineArray).Height = lBlockInfo.Bottom + lBlockInfo.Height
                    End If

                    ThePicture.GridDefinition.DetermineIDForClosestFriendToMyEast(liLengthCount, liNodeCount, 1, 1, lNeighborNodeID)
                    lDrawLine = Me.DrawAOCBoundaryLineAlongMyEdge(lNeighborNodeID, .BlockValue(lNeighborNodeID), lclsSADAConstants)
                    If lDrawLine = True Then
                      liLengthOfLineArray = liLengthOfLineArray + 1
                      ReDim Preserve lLineArray(liLengthOfLineArray)
                      lLineArray(liLengthOfLineArray).X = lBlockInfo.Left + lBlockInfo.Width
                      lLineArray(liLengthOfLineArray).Y = lBlockInfo.Bottom
                      lLineArray(liLengthOfLineArray).Width = lBlockInfo.Left + lBlockInfo.Width
                      lLineArray(liLengthOfLineArray).Height = lBlockInfo.Bottom + lBlockInfo.Height
                    End If

                    ThePicture.GridDefinition.DetermineIDForClosestFriendToMyNorth(liLengthCount, liNodeCount, 1, 1, lNeighborNodeID)
                    lDrawLine = Me.DrawAOCBoundaryLineAlongMyEdge(lNeighborNodeID, .BlockValue(lNeighborNodeID), lclsSADAConstants)
                    If lDrawLine = True Then
                      liLengthOfLineArray = liLengthOfLineArray + 1
                      ReDim Preserve lLineArray(liLengthOfLineArray)
                      lLineArray(liLengthOfLineArray).X = lBlockInfo.Left
                      lLineArray(liLengthOfLineArray).Y = lBlockInfo.Bottom + lBlockInfo.Height
                      lLineArray(liLengthOfLineArray).Width = lBlockInfo.Left + lBlockInfo.Width
                      lLineArray(liLengthOfLineArray).Height = lBlockInfo.Bottom + lBlockInfo.Height
                    End If

                    ThePicture.GridDefinition.DetermineIDForClosestFriendToMySouth(liLengthCount, liNodeCount, 1, 1, lNeighborNodeID)
                    lDrawLine = Me.DrawAOCBoundaryLineAlongMyEdge(lNeighborNodeID, .BlockValue(lNeighborNodeID), lclsSADAConstants)
                    If lDrawLine = True Then
                      liLengthOfLineArray = liLengthOfLineArray + 1
                      ReDim Preserve lLineArray(liLengthOfLineArray)
                      lLineArray(liLengthOfLineArray).X = lBlockInfo.Left
                      lLineArray(liLengthOfLineArray).Y = lBlockInfo.Bottom
                      lLineArray(liLengthOfLineArray).Width = lBlockInfo.Left + lBlockInfo.Width
                      lLineArray(liLengthOfLineArray).Height = lBlockInfo.Bottom
                    End If
                  End If
                Else
                  lBlackBrush.Color = ThePicture.Legend.InterpretColorLegend(.BlockValue(liCount), .DataPlotMinimum, .DataPlotMaximum)
                  lGraphicsCanvas.FillRectangle(lBlackBrush, lBlockInfo.Left, lBlockInfo.Bottom, lBlockInfo.Width, lBlockInfo.Height)
                End If
              End If
            Else
            End If
          Next
        Next


        'Draw the lines along the edge of blocks that match passing or failing blocks.
        If liLengthOfLineArray > 0 Then
          For liNodeCount = 1 To liLengthOfLineArray
            lGraphicsCanvas.DrawLine(lBlackPen, lLineArray(liNodeCount).X, lLineArray(liNodeCount).Y, lLineArray(liNodeCount).Width, lLineArray(liNodeCount).Height)
          Next
        End If
      End With

      Call DrawTheSiteBoundaries(ThePicture)

      'Then Draw The X, Y, Main and Legend Titles
      'I only draw the tick marks if I am not showing any backdrop picture
      'If the backdrop is set, the user can switch to that region so that ticks can be shown
      'I also give the user the option of not ever showing the tick marks if thats what he wants and has set it in his properties sheet.
      If (ThePicture.ShowingGIS = False) Or (ThePicture.ShowingGIS = True And aclsPictureProperties.ShowSpatialAxesWithGIS = True) Then
        If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
          Call ClearBackGroundAreaOfForAxisData(ThePicture)
        End If
        'Then Draw The tickmarks and series detail titles
        Call MakeTitleAndTickMarks(ThePicture)
      Else
        SetMainTitleForGISViews(ThePicture)
      End If

      'Redraw the polygons to make them visible.
      'I just drew over them when I drew the columns.
      Me.SetupThePolygons(ThePicture, aclsPictureProperties, aclsCurrentPolygonalLevel)
    End If

    'Then Draw the Legend.  But only show it if the user has changed color options.
    If ThePicture.ShowLegendIfAppropriate = True And ThePicture.EngineeringAnnotations.Legend.Show = True Then
      ThePicture.Legend.DrawLegend()
    Else
      ThePicture.Legend.ClearLegend()
    End If


    'Draw any Graphics axis tools
    Dim lclsEngineeringAnnotations As clsEngineeringAnnotations
    lclsEngineeringAnnotations = ThePicture.EngineeringAnnotations
    lclsEngineeringAnnotations.DrawEngineeringAnnotations(ThePicture.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)

    'Then notify that I am done with the drawing.
    If ThePicture.PictureContent = clsPictureTypes.RemedialMap Then
      ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = "Clean " & CStr(ThePicture.NumberOfBlocksToClean) & " blocks. Volume = " & CStr(ThePicture.VolumeToClean) & " cubic (square for 2d) units. Mass = " & CStr(ThePicture.MassToClean)
    Else
      ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = ThePicture.StatusBarMessage
    End If
    ThePicture.StatusBar.Refresh()


    lWhiteBrush.Dispose()
    lBlackPen.Dispose()
    lMightFailBrush.Dispose()
    lBlackPenAroundNumbers.Dispose()
    lBackPen.Dispose()
    lFailBrush.Dispose()
    lIsOverburdenBrush.Dispose()
    lBlackBrush.Dispose()

    lclsSADAConstants = Nothing
    Exit Sub

L0:
    lclsSADAConstants = Nothing
  End Sub

  ''' <summary>
  ''' Returns True when the edge facing the given neighbour should carry a boundary line. That is
  ''' always the case for neighbour ID 0; otherwise only when the neighbour's value is exactly 2, 3
  ''' or 4. Values are compared as Doubles, so 2.0000001 gets no line.
  ''' </summary>
  Function DrawAOCBoundaryLineAlongMyEdge(ByRef alNode As Integer, ByRef adBlockValue As Double, ByRef aclsSADAConstants As clsSADAConstants) As Boolean
    DrawAOCBoundaryLineAlongMyEdge = False
    'Do we show a block with line around it.
    If alNode = 0 Then
      DrawAOCBoundaryLineAlongMyEdge = True
    Else
      With aclsSADAConstants.GeospatialConstants
        Select Case adBlockValue
          Case 2
            DrawAOCBoundaryLineAlongMyEdge = True
          Case 4
            DrawAOCBoundaryLineAlongMyEdge = True
          Case 3
            DrawAOCBoundaryLineAlongMyEdge = True
          Case Else
            DrawAOCBoundaryLineAlongMyEdge = False
        End Select
      End With
    End If
  End Function

  ''' <summary>
  ''' Draws the site boundary rectangle in relative coordinates. For example, EastingMinimum 1000
  ''' with Left 950 puts its left edge at 50.
  ''' </summary>
  Public Sub DrawTheSiteBoundaries(ByRef aclsMapStructure As clsMapStructure)
    'If the user choses not to draw the boundaries then don't.
    If aclsMapStructure.PictureProperties.HideSiteBoundaries = True Then Exit Sub

    Dim ltLeft As Double
    Dim ltTop As Double
    Dim lGraphicsCanvas As Graphics
    Dim lGrayPen As Pen

    lGrayPen = New Pen(Color.Brown)
    lGrayPen.Width = aclsMapStructure(2)
    lGrayPen.Color = aclsMapStructure.ColorPreferencesForVariousItems.SiteBoundaryBoxColor.ColorValue

    lGraphicsCanvas = aclsMapStructure.GraphicsCanvas
    ' Errors from here on are skipped, and the pen is still disposed.
    On Error Resume Next
    ltLeft = aclsMapStructure.SiteBoundary.EastingMinimum - aclsMapStructure.Left
    ltTop = aclsMapStructure.SiteBoundary.NorthingMinimum - aclsMapStructure.Bottom
    With aclsMapStructure.SiteBoundary
      lGraphicsCanvas.DrawRectangle(lGrayPen, CSng(ltLeft), CSng(ltTop), CSng(.EastingMaximum - .EastingMinimum), CSng(.NorthingMaximum - .NorthingMinimum))
    End With
    lGrayPen.Dispose()
  End Sub

  ''' <summary>
  ''' Draws the GIS layers on one side of the result layer, in absolute map coordinates. With True
  ''' it draws the layers whose Index is above the result layer's, from the highest down. With False
  ''' it draws those from the result layer's index − 1 down to 1. The result layer itself is never
  ''' drawn here. For example, with 5 layers and the result layer at index 3, True draws 5 then 4,
  ''' and False draws 2 then 1.
  ''' </summary>
  Private Sub DrawTheGISMaps(ByRef ThePicture As clsMapStructure, ByRef abDrawUpToSADAResultLayer As Boolean, ByRef aclsPictureProperties As clsPictureProperties)
    'Draw the layers but not the sada result layer.  The result layer is drawn by
    'the procedure that draw the data result
    Dim liRemainder As Integer
    Dim lclsGISInternal As clsGISInternal
    Dim lfPenWidth As Single
    Dim liStart As Integer
    Dim liStop As Integer
    Dim liIndex As Integer

    If ThePicture.ShowingGIS Then
      'Draw all the gis layer with an index less
      'than the layer index
      liRemainder = ThePicture.GISInternals.SADAResultLayer().Index
      If abDrawUpToSADAResultLayer Then
        liStart = liRemainder + 1
        liStop = ThePicture.GISInternals.Count()
      Else
        liStart = 1
        liStop = liRemainder - 1
      End If
      ' Higher indexes are drawn first, so they end up underneath the lower ones.
      For liIndex = liStop To liStart Step -1
        ' Each index is found by scanning the whole collection. A missing index draws nothing, and
        ' a repeated index draws every layer that carries it.
        For Each lclsGISInternal In ThePicture.GISInternals
          If lclsGISInternal.Index = liIndex Then
            ' Only DXF layers use this width; it is the layer's DrawWidth scaled by ThePicture(1).
            lfPenWidth = CSng(lclsGISInternal.DrawWidth * ThePicture(1))
            If lclsGISInternal.ShowLayer = True Then
              If lclsGISInternal.GISLayerType = lclsGISInternal.ShapeFile Then
                Call DrawTheShape(ThePicture, lclsGISInternal, aclsPictureProperties)
              End If
              If lclsGISInternal.GISLayerType = lclsGISInternal.DataeXchangeFormat Then
                Call DrawTheDXF(lfPenWidth, ThePicture, lclsGISInternal, aclsPictureProperties)
              End If
              If lclsGISInternal.GISLayerType = lclsGISInternal.OrthoQuad Then
                Call DrawTheOrthoQuad(ThePicture, lclsGISInternal, aclsPictureProperties)
              End If
            End If
          End If
        Next
      Next
    End If

  End Sub

  ''' <summary>
  ''' Draws a DXF layer as straight segments in map coordinates. The layer is skipped when its
  ''' extent lies wholly outside the view.
  ''' </summary>
  Private Sub DrawTheDXF(ByRef adPenWidth As Single, ByRef aThePicture As clsMapStructure, ByRef aclsGISInternal As clsGISInternal, ByRef aclsPictureProperties As clsPictureProperties)
    Dim i As Integer
    Dim lLinePen As Pen
    Dim lDoubleArray() As Double
    Dim lInpuRect As RectangleF
    Dim lRegionRect As RectangleF

    If aclsGISInternal.MaximumExtent.X < aThePicture.Left Then
      Exit Sub
    End If
    If aclsGISInternal.MaximumExtent.Y < aThePicture.Bottom Then
      Exit Sub
    End If
    If aclsGISInternal.MinimumExtent.X > aThePicture.Right Then
      Exit Sub
    End If
    If aclsGISInternal.MinimumExtent.Y > aThePicture.Top Then
      Exit Sub
    End If

    'Draw DXF
    lLinePen = New Pen(Color.Blue)
    lInpuRect = New RectangleF
    lRegionRect = New RectangleF

    lDoubleArray = aclsGISInternal.LineArray
    lLinePen.Width = adPenWidth
    lDoubleArray = aclsGISInternal.LineArray
    lLinePen.Color = aclsGISInternal.LayerColor
    If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
      ' The current clip is saved as its bounding rectangle and restored as that rectangle after
      ' drawing, so a non-rectangular clip comes back as its bounds.
      lRegionRect = aThePicture.GraphicsCanvas.Clip.GetBounds(aThePicture.GraphicsCanvas)
      lInpuRect.X = CSng(aThePicture.SiteBoundary.EastingMinimum)
      lInpuRect.Y = CSng(aThePicture.SiteBoundary.NorthingMinimum)
      lInpuRect.Width = CSng(aThePicture.SiteBoundary.EastingRange)
      lInpuRect.Height = CSng(aThePicture.SiteBoundary.NorthingRange)

      aThePicture.GraphicsCanvas.Clip = New Region(lInpuRect)
    End If
    ' LineArray is flat: each segment takes four values, x1, y1, x2, y2, starting at index 1.
    For i = 1 To UBound(aclsGISInternal.LineArray) - 4 Step 4
      aThePicture.GraphicsCanvas.DrawLine(lLinePen, CSng(lDoubleArray(i)), CSng(lDoubleArray(i + 1)), CSng(lDoubleArray(i + 2)), CSng(lDoubleArray(i + 3)))
    Next
    If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
      aThePicture.GraphicsCanvas.Clip = New Region(lRegionRect)
    End If
    lLinePen.Dispose()
  End Sub
  ''' <summary>
  ''' Variant of DrawTheDXF without the extent check or the site-boundary clipping.
  ''' </summary>
  Private Sub DrawTheDXFOld(ByRef adPenWidth As Single, ByRef aclsGraphicsCanvas As Graphics, ByRef aclsGISInternal As clsGISInternal)
    Dim i As Integer
    Dim lLinePen As Pen
    Dim lDoubleArray() As Double

    lLinePen = New Pen(Color.Blue)

    lDoubleArray = aclsGISInternal.LineArray
    lLinePen.Width = adPenWidth
    lDoubleArray = aclsGISInternal.LineArray
    lLinePen.Color = aclsGISInternal.LayerColor

    For i = 1 To UBound(aclsGISInternal.LineArray) - 4 Step 4
      aclsGraphicsCanvas.DrawLine(lLinePen, CSng(lDoubleArray(i)), CSng(lDoubleArray(i + 1)), CSng(lDoubleArray(i + 2)), CSng(lDoubleArray(i + 3)))
    Next
    lLinePen.Dispose()
  End Sub

  ''' <summary>
  ''' Variant of DrawTheOrthoQuad that draws the photo straight onto the canvas. It uses the same
  ''' pin-based placement and alpha scaling, without cropping to the site boundary.
  ''' </summary>
  Private Sub DrawTheOrthoQuadOld(ByRef ThePicture As clsMapStructure, ByRef aclsGISInternal As clsGISInternal)
    Dim lLinePen As Pen
    Dim idist As Double
    Dim jdist As Double
    Dim lMatrix As Drawing2D.Matrix
    Dim lMatrix2 As Drawing2D.Matrix
    Dim lRect As Rectangle
    Dim lImage As Image
    Dim lBrush As SolidBrush
    Dim x2 As Double
    Dim y2 As Double

    lLinePen = New Pen(Color.Black)
    lBrush = New SolidBrush(Color.Black)

    Dim lColorMatrixElements(4)() As Single
    lColorMatrixElements(0) = New Single() {1, 0, 0, 0, 0}
    lColorMatrixElements(1) = New Single() {0, 1, 0, 0, 0}
    lColorMatrixElements(2) = New Single() {0, 0, 1, 0, 0}
    lColorMatrixElements(3) = New Single() {0, 0, 0, CSng(aclsGISInternal.OrthoQuadData.Transparency), 0}
    lColorMatrixElements(4) = New Single() {0, 0, 0, 0, 1}

    Dim lColorMatrix1 As New Imaging.ColorMatrix(lColorMatrixElements)
    Dim lImageAttributes As New Imaging.ImageAttributes

    lImageAttributes.SetColorMatrix(lColorMatrix1, Imaging.ColorMatrixFlag.Default, Imaging.ColorAdjustType.Bitmap)


    lImage = Image.FromFile(aclsGISInternal.MyTemporaryFileName)

    x2 = aclsGISInternal.OrthoQuadData.PinDownLocation.X
    y2 = aclsGISInternal.OrthoQuadData.PinDownLocation.Y

    idist = aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.X - x2
    jdist = -(aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.Y - y2)

    lMatrix = New Drawing2D.Matrix(1, 0, 0, -1, x2, y2)
    lMatrix2 = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
    lMatrix2.Multiply(lMatrix, Drawing2D.MatrixOrder.Prepend)

    ThePicture.GraphicsCanvas.Transform = lMatrix2
    ThePicture.GraphicsCanvas.RotateTransform(aclsGISInternal.OrthoQuadData.Rotation)

    With aclsGISInternal.OrthoQuadData
      lRect = New Rectangle(idist, jdist, .Dimension.X, .Dimension.Y)


      ThePicture.GraphicsCanvas.DrawImage(lImage, lRect, 0, 0, lImage.Width, lImage.Height, Drawing.GraphicsUnit.Pixel, lImageAttributes)
    End With

    ThePicture.GraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas
    If aclsGISInternal.OrthoQuadData.ShowPin = True Then
      DrawPinPoint(ThePicture, aclsGISInternal)
    End If

  End Sub
  ''' <summary>
  ''' Draws an aerial photo layer. The photo is painted onto a copy of the whole current picture.
  ''' Then the part inside the view, or inside the site boundary when axes are shown with GIS, is
  ''' copied back onto the canvas.
  ''' </summary>
  Private Sub DrawTheOrthoQuad(ByRef ThePicture As clsMapStructure, ByRef aclsGISInternal As clsGISInternal, ByRef aclsPictureProperties As clsPictureProperties)
    Dim lLinePen As Pen
    Dim idist As Double
    Dim jdist As Double
    Dim lMatrix As Drawing2D.Matrix
    Dim lMatrix2 As Drawing2D.Matrix
    Dim lRect As Rectangle
    Dim lImage As Image
    Dim lBrush As SolidBrush
    Dim x2 As Double
    Dim y2 As Double
    Dim lBitmap As Bitmap
    Dim lGraphics As Graphics

    lLinePen = New Pen(Color.Black)
    lBrush = New SolidBrush(Color.Black)
    Dim lTargetRectangle As RectangleF
    Dim lSourceRectangle As RectangleF
    lSourceRectangle = New RectangleF
    lTargetRectangle = New RectangleF

    ' Drawing onto a clone leaves PictureBoxBitmap untouched until the cropped copy is laid over
    ' it. Areas outside the target rectangle keep their current content.
    lBitmap = CType(ThePicture.PictureBoxBitmap.Clone(), Bitmap)
    lGraphics = Graphics.FromImage(lBitmap)

    Dim lColorMatrixElements(4)() As Single
    lColorMatrixElements(0) = New Single() {1, 0, 0, 0, 0}
    lColorMatrixElements(1) = New Single() {0, 1, 0, 0, 0}
    lColorMatrixElements(2) = New Single() {0, 0, 1, 0, 0}
    ' Row 3, column 3 scales each pixel's alpha, so a Transparency of 0.5 halves the photo's
    ' opacity. The colour channels pass unchanged.
    lColorMatrixElements(3) = New Single() {0, 0, 0, CSng(aclsGISInternal.OrthoQuadData.Transparency), 0}
    lColorMatrixElements(4) = New Single() {0, 0, 0, 0, 1}

    Dim lColorMatrix1 As New Imaging.ColorMatrix(lColorMatrixElements)
    Dim lImageAttributes As New Imaging.ImageAttributes

    lImageAttributes.SetColorMatrix(lColorMatrix1, Imaging.ColorMatrixFlag.Default, Imaging.ColorAdjustType.Bitmap)


    ' The photo is read from the layer's temporary file on every redraw, into a 32-bit ARGB copy:
    ' libgdiplus darkens a 24-bit picture drawn with the alpha above instead of blending it.
    Dim lFileImage As Image = Image.FromFile(aclsGISInternal.MyTemporaryFileName)
    lImage = New Bitmap(lFileImage)
    lFileImage.Dispose()

    x2 = aclsGISInternal.OrthoQuadData.PinDownLocation.X
    y2 = aclsGISInternal.OrthoQuadData.PinDownLocation.Y

    ' Image corner offsets are taken from the pin, which becomes the local origin. For example,
    ' upper-left (1000, 2000) and pin (1100, 1900) give idist −100 and jdist −100.
    idist = aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.X - x2
    jdist = -(aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.Y - y2)

    ' The Y-flipping translation to the pin is applied before the canvas's flip-and-scale matrix.
    ' The photo therefore lands the right way up at the pin, and the rotation below turns it about
    ' the pin.
    lMatrix = New Drawing2D.Matrix(1, 0, 0, -1, x2, y2)
    lMatrix2 = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
    lMatrix2.Multiply(lMatrix, Drawing2D.MatrixOrder.Prepend)

    lGraphics.Transform = lMatrix2
    lGraphics.RotateTransform(aclsGISInternal.OrthoQuadData.Rotation)

    With aclsGISInternal.OrthoQuadData
      ' Rectangle takes integers, so the offsets and Dimension are rounded here.
      lRect = New Rectangle(idist, jdist, .Dimension.X, .Dimension.Y)


      lGraphics.DrawImage(lImage, lRect, 0, 0, lImage.Width, lImage.Height, Drawing.GraphicsUnit.Pixel, lImageAttributes)
    End With

    lGraphics.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas
    lGraphics.Dispose()
    lImage.Dispose()
    lImageAttributes.Dispose()

    Dim lTransformedBitmap As Bitmap
    lTransformedBitmap = CType(lBitmap.Clone(), Bitmap)
    lBitmap.Dispose()
    DetermineTheTargetAndSourceRectangleDomainsForGISLayerDrawings(aclsPictureProperties, ThePicture, lTargetRectangle, lSourceRectangle, lTransformedBitmap)
    ' A zero-sized source or target means nothing of the layer is in view. The routine returns
    ' here, before the pin is drawn.
    If (lTargetRectangle.Width = 0 Or lTargetRectangle.Height = 0 Or lSourceRectangle.Width = 0 Or lSourceRectangle.Height = 0) Then
      lTransformedBitmap.Dispose()
      Exit Sub
    End If
    ' The copied pixels are already screen-oriented. A second Y flip anchored at the target's
    ' upper-left corner keeps them from being drawn upside down. That corner becomes the local
    ' origin, which is why X and Y are reset to 0.
    lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, lTargetRectangle.X, lTargetRectangle.Y)

    lMatrix = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()
    lMatrix.Multiply(lMatrix2, Drawing2D.MatrixOrder.Prepend)
    ThePicture.GraphicsCanvas.Transform = lMatrix
    lTargetRectangle.X = 0
    lTargetRectangle.Y = 0
    ' The source rectangle is in pixels and the target in map units, so the copy is scaled to fit.
    ThePicture.GraphicsCanvas.DrawImage(lTransformedBitmap, lTargetRectangle, lSourceRectangle, GraphicsUnit.Pixel)
    lTransformedBitmap.Dispose()

    ThePicture.GraphicsCanvas.Transform = ThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas
    If aclsGISInternal.OrthoQuadData.ShowPin = True Then
      DrawPinPoint(ThePicture, aclsGISInternal)
    End If

  End Sub

  ''' <summary>
  ''' Works out which part of a rendered bitmap to copy back and where it goes. The target rectangle
  ''' is in map units, with Y at its upper edge. The source rectangle is in bitmap pixels, with Y
  ''' counted down from the top row.
  ''' </summary>
  Public Sub DetermineTheTargetAndSourceRectangleDomainsForGISLayerDrawings(ByRef aclsPictureProperties As clsPictureProperties, ByRef aThePicture As clsMapStructure, ByRef aTargetRectangle As RectangleF, ByRef aSourceRectangle As RectangleF, ByRef aSourceBitmap As Bitmap)
    Dim lDistanceFromSiteBoundaryToPictureBoxOriginOriginal As Double
    Dim lDistanceFromPictureBoxOriginToSiteBoundaryFromMax As Double
    Dim lNorthingDistanceFromSiteBoundaryToPictureBoxOriginOriginal As Double
    Dim lNorthingDistanceFromSiteBoundaryToPictureBoxMax As Double
    ' Both rectangles start at zero size. DrawTheOrthoQuad treats any zero width or height as
    ' nothing to draw.
    With aSourceRectangle
      .X = 0
      .Y = 0
      .Width = 0
      .Height = 0
    End With
    With aTargetRectangle
      .X = 0
      .Y = 0
      .Width = 0
      .Height = 0
    End With
    With aThePicture
      If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
        'I shall switch to the referencing the Complete background layer.

        lDistanceFromSiteBoundaryToPictureBoxOriginOriginal = aThePicture.SiteBoundary.EastingMinimum - aThePicture.Left

        If (lDistanceFromSiteBoundaryToPictureBoxOriginOriginal > 0) Then
          ' When the site starts inside the view, the source starts at the same fraction of the
          ' bitmap width. For example, Left 0, Right 100, a 500-pixel bitmap and EastingMinimum 20
          ' give a source X of 100 pixels and a target X of 20.
          aSourceRectangle.X = CSng(((.SiteBoundary.EastingMinimum - .Left) / (.Right - .Left)) * aSourceBitmap.Width)
          aTargetRectangle.X = CSng(aThePicture.SiteBoundary.EastingMinimum)
        Else
          aSourceRectangle.X = 0
          aTargetRectangle.X = CSng(aThePicture.Left)
        End If

        lDistanceFromPictureBoxOriginToSiteBoundaryFromMax = aThePicture.SiteBoundary.EastingMaximum - aThePicture.Right
        If (lDistanceFromPictureBoxOriginToSiteBoundaryFromMax <= 0) Then
          ' The pixel column of the site's east edge goes into the reused distance variable. With
          ' EastingMaximum 80 in that example it is (1 − 20/100) × 500 = 400, so the source width
          ' is 300 pixels and the target width 60 map units.
          lDistanceFromSiteBoundaryToPictureBoxOriginOriginal = (1 - (.Right - .SiteBoundary.EastingMaximum) / (.Right - .Left)) * aSourceBitmap.Width
          aSourceRectangle.Width = CSng(lDistanceFromSiteBoundaryToPictureBoxOriginOriginal - aSourceRectangle.X)
          aTargetRectangle.Width = CSng(.SiteBoundary.EastingMaximum - aTargetRectangle.X)
        Else
          aSourceRectangle.Width = CSng(aSourceBitmap.Width) - aSourceRectangle.X
          aTargetRectangle.Width = CSng(aThePicture.Right - aTargetRectangle.X)
        End If

        lNorthingDistanceFromSiteBoundaryToPictureBoxOriginOriginal = aThePicture.SiteBoundary.NorthingMaximum - aThePicture.Top

        If (lNorthingDistanceFromSiteBoundaryToPictureBoxOriginOriginal <= 0) Then
          ' Pixel rows grow downward, so the source top is measured from the view's Top. With Top
          ' 100, Bottom 0, a 400-pixel bitmap and NorthingMaximum 90, the source Y is 40 pixels
          ' and the target Y is 90.
          aSourceRectangle.Y = CSng(((.Top - .SiteBoundary.NorthingMaximum) / (.Top - .Bottom)) * aSourceBitmap.Height)
          aTargetRectangle.Y = CSng(aThePicture.SiteBoundary.NorthingMaximum)
        Else
          aSourceRectangle.Y = 0
          aTargetRectangle.Y = CSng(aThePicture.Top)
        End If

        lNorthingDistanceFromSiteBoundaryToPictureBoxMax = aThePicture.SiteBoundary.NorthingMinimum - aThePicture.Bottom
        If (lNorthingDistanceFromSiteBoundaryToPictureBoxMax > 0) Then
          ' With NorthingMinimum 10, the site's bottom row is (1 − 10/100) × 400 = 360. The source
          ' height is then 320 pixels and the target height 90 − 10 = 80.
          lDistanceFromSiteBoundaryToPictureBoxOriginOriginal = (1 - (.SiteBoundary.NorthingMinimum - .Bottom) / (.Top - .Bottom)) * aSourceBitmap.Height
          aSourceRectangle.Height = CSng(lDistanceFromSiteBoundaryToPictureBoxOriginOriginal - aSourceRectangle.Y)
          ' The target height runs down from the upper edge held in Y.
          aTargetRectangle.Height = CSng(aTargetRectangle.Y) - aThePicture.SiteBoundary.NorthingMinimum    'Recalculate the target rectangle.
        Else
          aSourceRectangle.Height = CSng(aSourceBitmap.Height) - aSourceRectangle.Y
          aTargetRectangle.Height = CSng(aTargetRectangle.Y) - aThePicture.Bottom 'Recalculate the target rectangle.
        End If
      Else
        ' Without the site limit, the whole bitmap maps onto the whole view, anchored at the
        ' view's top-left corner.
        aSourceRectangle.X = 0
        aSourceRectangle.Y = 0
        aSourceRectangle.Width = aSourceBitmap.Width
        aSourceRectangle.Height = aSourceBitmap.Height
        aTargetRectangle.X = aThePicture.Left
        aTargetRectangle.Y = aThePicture.Top
        aTargetRectangle.Width = aThePicture.Width
        aTargetRectangle.Height = aThePicture.Height
      End If
    End With
  End Sub

  ''' <summary>
  ''' Draws the pin marker at the photo's pin location: a dot, a silver needle and a coloured head.
  ''' All parts are sized from the picture box, so the marker keeps the same screen size at any
  ''' zoom.
  ''' </summary>
  Public Sub DrawPinPoint(ByRef aThePicture As clsMapStructure, ByRef aclsGISInternal As clsGISInternal)
    Dim lBlackPen As Pen
    Dim lBrush As SolidBrush
    Dim x2 As Double
    Dim y2 As Double
    Dim lMatrix As Drawing2D.Matrix
    Dim lMatrix2 As Drawing2D.Matrix
    Dim liHypotenuse As Double
    Dim dfraction As Double = 0.02

    lBlackPen = New Pen(Color.Black)
    lBrush = New SolidBrush(Color.Black)

    Dim i4IntegerPoint1, i4IntegerPoint2 As Drawing.Point
    Dim i4ScreenPoint1, i4ScreenPoint2 As Drawing.Point
    Dim f4PointF0, f4PointF1 As Drawing.PointF
    Dim ltriangle() As PointF
    Dim lMaxPicBoxDimension As Double

    lMaxPicBoxDimension = modCommonMinAndMax.Max(aThePicture.PictureBox.Width, aThePicture.PictureBox.Height)
    ' The marker length is 2% of the larger picture box side in pixels, for example 16 pixels for
    ' an 800 × 600 box.
    liHypotenuse = dfraction * lMaxPicBoxDimension
    i4IntegerPoint1.X = 0
    i4IntegerPoint1.Y = 0
    i4IntegerPoint2.X = liHypotenuse
    i4IntegerPoint2.Y = 0

    ' Converting two points one marker-length apart into map coordinates turns that pixel length
    ' into map units. Only the X difference is kept.
    Call aThePicture.ConvertGraphicsBoxCoordinatesToScreenXYCoordinates(i4IntegerPoint1, i4ScreenPoint1)
    Call aThePicture.ConvertGraphicsBoxCoordinatesToScreenXYCoordinates(i4IntegerPoint2, i4ScreenPoint2)
    Call aThePicture.ConvertScreenXYCoordinatesToMapCoordinates(i4ScreenPoint1, f4PointF0)
    Call aThePicture.ConvertScreenXYCoordinatesToMapCoordinates(i4ScreenPoint2, f4PointF1)

    liHypotenuse = Math.Abs(f4PointF0.X - f4PointF1.X)
    'Draw the circle of the pin-point
    aThePicture.GraphicsCanvas.FillEllipse(lBrush, CSng(aclsGISInternal.OrthoQuadData.PinDownLocation.X - liHypotenuse / 6), CSng(aclsGISInternal.OrthoQuadData.PinDownLocation.Y - liHypotenuse / 6), CSng(liHypotenuse / 3), CSng(liHypotenuse / 3))

    x2 = aclsGISInternal.OrthoQuadData.PinDownLocation.X
    y2 = aclsGISInternal.OrthoQuadData.PinDownLocation.Y
    ' This translation has no Y flip, unlike the text matrices. The marker is drawn in map
    ' orientation and then turned 75 degrees about the pin.
    lMatrix = New Drawing2D.Matrix(1, 0, 0, 1, x2, y2)
    lMatrix2 = aThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas.Clone()

    lMatrix2.Multiply(lMatrix, Drawing2D.MatrixOrder.Prepend)
    aThePicture.GraphicsCanvas.Transform = lMatrix2
    aThePicture.GraphicsCanvas.RotateTransform(75)
    lBlackPen.Width = CSng(TheMap(1))

    ReDim ltriangle(2)
    ltriangle(0).X = 0
    ltriangle(0).Y = 0

    ' The needle's tip is at the pin, and it widens to 0.2 × length at one length out. A length of
    ' 12 gives a base at 12, running from y −1.2 to 1.2.
    ltriangle(1).X = liHypotenuse
    ltriangle(1).Y = (0.1 * liHypotenuse)

    ltriangle(2).X = liHypotenuse
    ltriangle(2).Y = -(0.1 * liHypotenuse)


    lBrush.Color = Color.Silver
    aThePicture.GraphicsCanvas.FillPolygon(lBrush, ltriangle)
    aThePicture.GraphicsCanvas.DrawPolygon(lBlackPen, ltriangle)

    ReDim ltriangle(7)

    ' The head is an eight-point outline from one to two lengths out. It is ±0.5 lengths wide next
    ' to the needle and narrows to ±1/3 beyond 1.25 lengths.
    ltriangle(0).X = liHypotenuse
    ltriangle(0).Y = 0.5 * liHypotenuse

    ltriangle(1).X = 1.25 * liHypotenuse
    ltriangle(1).Y = 0.5 * liHypotenuse

    ltriangle(2).X = 1.25 * liHypotenuse
    ltriangle(2).Y = liHypotenuse / 3

    ltriangle(3).X = 2 * liHypotenuse
    ltriangle(3).Y = liHypotenuse / 3

    ltriangle(4).X = 2 * liHypotenuse
    ltriangle(4).Y = -liHypotenuse / 3

    ltriangle(5).X = 1.25 * liHypotenuse
    ltriangle(5).Y = -liHypotenuse / 3

    ltriangle(6).X = 1.25 * liHypotenuse
    ltriangle(6).Y = -0.5 * liHypotenuse

    ltriangle(7).X = liHypotenuse
    ltriangle(7).Y = -0.5 * liHypotenuse

    lBrush.Color = aclsGISInternal.OrthoQuadData.PinColor
    aThePicture.GraphicsCanvas.FillPolygon(lBrush, ltriangle)
    aThePicture.GraphicsCanvas.DrawPolygon(lBlackPen, ltriangle)
    ' The shared flip-and-scale transform is restored for the drawing that follows.
    aThePicture.GraphicsCanvas.Transform = aThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas
  End Sub

  ''' <summary>
  ''' Draws one shapefile layer in map coordinates. ShapeType follows the shapefile codes: 1 point,
  ''' 3 polyline, 5 polygon; any other type draws nothing.
  ''' </summary>
  Private Sub DrawTheShape(ByRef aThePicture As clsMapStructure, ByRef aclsGISInternal As clsGISInternal, ByRef aclsPictureProperties As clsPictureProperties)
    Dim i As Integer
    Dim j As Integer
    Dim k As Integer
    Dim lBrush As SolidBrush
    Dim lShape As clsShape
    Dim lPenWidth As Single
    Dim lPart As Integer
    Dim lLinePen As Pen
    Dim lInpuRect As RectangleF
    Dim lRegionRect As RectangleF

    ' A layer whose extent lies wholly outside the view is skipped before any pen or clip is set
    ' up.
    If aclsGISInternal.MaximumExtent.X < aThePicture.Left Then
      Exit Sub
    End If
    If aclsGISInternal.MaximumExtent.Y < aThePicture.Bottom Then
      Exit Sub
    End If
    If aclsGISInternal.MinimumExtent.X > aThePicture.Right Then
      Exit Sub
    End If

    If aclsGISInternal.MinimumExtent.Y > aThePicture.Top Then
      Exit Sub
    End If

    'Draw shape.
    lLinePen = New Pen(Color.Blue)
    lBrush = New SolidBrush(Color.Blue)
    lInpuRect = New RectangleF
    lRegionRect = New RectangleF

    lLinePen.Width = CSng(aThePicture(1))
    lShape = aclsGISInternal.Shape
    lLinePen.Color = aclsGISInternal.LayerColor
    lBrush.Color = aclsGISInternal.LayerColor
    ' With axes shown, drawing is clipped to the site boundary. The clip is removed at the end by
    ' replacing the canvas.
    If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
      lRegionRect = aThePicture.GraphicsCanvas.Clip.GetBounds(aThePicture.GraphicsCanvas)
      lInpuRect.X = CSng(aThePicture.SiteBoundary.EastingMinimum)
      lInpuRect.Y = CSng(aThePicture.SiteBoundary.NorthingMinimum)
      lInpuRect.Width = CSng(aThePicture.SiteBoundary.EastingRange)
      lInpuRect.Height = CSng(aThePicture.SiteBoundary.NorthingRange)
      aThePicture.GraphicsCanvas.Clip = New Region(lInpuRect)
    End If

    Select Case lShape.ShapeType
      Case 1 'Try to draw points just like the other engines
        ' The point dot's diameter is PlotRadius / 8, for example 1 unit for a PlotRadius of 8,
        ' with its top-left corner on the point.
        lPenWidth = CSng(aThePicture.PlotRadius / 4)
        lLinePen.Color = Color.Black
        lBrush.Color = Color.Black

        For i = 0 To lShape.NumOfRecs - 1
          With lShape.Records(i)
            aThePicture.GraphicsCanvas.FillEllipse(lBrush, CSng(.Points(0).X), CSng(.Points(0).Y), CSng(lPenWidth / 2), CSng(lPenWidth / 2))
          End With
        Next

      Case 3 'Try to draw polylines just like the other engines
        With lShape
          For i = 0 To .NumOfRecs - 1
            With .Records(i)
              'Loop throuph the parts.
              k = 0
              ' Parts(j) is the index of the first point of part j. Part j ends before Parts(j +
              ' 1), or before PointNum for the last part. k walks the record's points in order
              ' across all parts.
              For j = 0 To .PartNum - 1
                If j < .PartNum - 1 Then
                  lPart = .Parts(j + 1)
                Else
                  lPart = .PointNum
                End If
                'Draw the Parts
                Do While k + 1 < lPart
                  aThePicture.GraphicsCanvas.DrawLine(lLinePen, CSng(.Points(k).X), CSng(.Points(k).Y), CSng(.Points(k + 1).X), CSng(.Points(k + 1).Y))
                  k = k + 1
                Loop
                k = k + 1
              Next
            End With
          Next
        End With

      Case 5
        'Polygon case
        'Same exact code as the draw drawline stuff.
        'However I shall check if the points are equal.  This will indicate closure.
        'If this happens I shall not draw the last line from the last to the first.
        With lShape
          For i = 0 To .NumOfRecs - 1
            'Loop throuph the parts.
            k = 0
            For j = 0 To .Records(i).PartNum - 1
              If j < .Records(i).PartNum - 1 Then
                lPart = .Records(i).Parts(j + 1)
              Else
                lPart = .Records(i).PointNum
              End If
              With lShape.Records(i)
                ' Only a ring whose first and last points coincide is drawn. Its closing segment
                ' comes from that repeated point, so no line is added from the last point back to
                ' the first.
                If .Points(.Parts(j)).X = .Points(lPart - 1).X And .Points(.Parts(j)).Y = .Points(lPart - 1).Y Then 'If CLOSURE
                  'Draw the Parts
                  Do While k + 1 < lPart
                    aThePicture.GraphicsCanvas.DrawLine(lLinePen, CSng(.Points(k).X), CSng(.Points(k).Y), CSng(.Points(k + 1).X), CSng(.Points(k + 1).Y))
                    k = k + 1
                  Loop
                  k = k + 1
                End If
              End With
            Next
          Next
        End With
    End Select

    If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
      ' A new Graphics from PictureBoxBitmap carries no clip, which removes the site-boundary
      ' clip. It is given the flip-and-scale transform the rest of the absolute drawing expects.
      aThePicture.GraphicsCanvas = Graphics.FromImage(aThePicture.PictureBoxBitmap)
      aThePicture.GraphicsCanvas.Transform = aThePicture.MatrixUsedToFlipAndScaleGraphicsCanvas
    End If
    lBrush.Dispose()
    lLinePen.Dispose()
  End Sub

  ''' <summary>
  ''' Variant of DrawTheShape without the extent check or the site-boundary clipping.
  ''' </summary>
  Private Sub DrawTheShapeOld(ByRef ThePicture As clsMapStructure, ByRef aclsGISInternal As clsGISInternal)
    Dim i As Integer
    Dim j As Integer
    Dim k As Integer
    Dim lBrush As SolidBrush
    Dim lShape As clsShape
    Dim lPenWidth As Single
    Dim lPart As Integer
    Dim lLinePen As Pen

    'Draw shape.
    lLinePen = New Pen(Color.Blue)
    lBrush = New SolidBrush(Color.Blue)

    lLinePen.Width = CSng(ThePicture(1))
    lShape = aclsGISInternal.Shape
    lLinePen.Color = aclsGISInternal.LayerColor
    lBrush.Color = aclsGISInternal.LayerColor

    Select Case lShape.ShapeType
      Case 1 'Try to draw points just like the other engines
        lPenWidth = CSng(ThePicture.PlotRadius / 4)
        lLinePen.Color = Color.Black
        lBrush.Color = Color.Black

        For i = 0 To lShape.NumOfRecs
          With lShape.Records(i)
            ThePicture.GraphicsCanvas.FillEllipse(lBrush, CSng(.Points(0).X), CSng(.Points(0).Y), CSng(lPenWidth / 2), CSng(lPenWidth / 2))
          End With
        Next

      Case 3 'Try to draw polylines just like the other engines
        With lShape
          For i = 0 To .NumOfRecs - 1
            With .Records(i)
              'Loop throuph the parts.
              k = 0
              For j = 0 To .PartNum - 1
                If j < .PartNum - 1 Then
                  lPart = .Parts(j + 1)
                Else
                  lPart = .PointNum
                End If
                'Draw the Parts
                Do While k + 1 < lPart
                  ThePicture.GraphicsCanvas.DrawLine(lLinePen, CSng(.Points(k).X), CSng(.Points(k).Y), CSng(.Points(k + 1).X), CSng(.Points(k + 1).Y))
                  k = k + 1
                Loop
                k = k + 1
              Next
            End With
          Next
        End With

      Case 5
        'Polygon case
        'Same exact code as the draw drawline stuff.
        'However I shall check if the points are equal.  This will indicate closure.
        'If this happens I shall not draw the last line from the last to the first.
        With lShape
          For i = 0 To .NumOfRecs - 1
            'Loop throuph the parts.
            k = 0
            For j = 0 To .Records(i).PartNum - 1
              If j < .Records(i).PartNum - 1 Then
                lPart = .Records(i).Parts(j + 1)
              Else
                lPart = .Records(i).PointNum
              End If
              With lShape.Records(i)
                If .Points(.Parts(j)).X = .Points(lPart - 1).X And .Points(.Parts(j)).Y = .Points(lPart - 1).Y Then 'If CLOSURE
                  'Draw the Parts
                  Do While k + 1 < lPart
                    ThePicture.GraphicsCanvas.DrawLine(lLinePen, CSng(.Points(k).X), CSng(.Points(k).Y), CSng(.Points(k + 1).X), CSng(.Points(k + 1).Y))
                    k = k + 1
                  Loop
                  k = k + 1
                End If
              End With
            Next
          Next
        End With
    End Select
    lBrush.Dispose()
    lLinePen.Dispose()
  End Sub

  ''' <summary>
  ''' Full redraw showing the samples without block estimates. Unlike the other redraws, the legend
  ''' here depends only on ShowLegendIfAppropriate.
  ''' </summary>
  Friend Sub DrawTheData(ByRef ThePicture As clsMapStructure, ByRef aclsCurrentPolygonalLevel As clsPolygonLevel, ByRef aclsPictureProperties As clsPictureProperties)
    Dim lclsSADAConstants As New clsSADAConstants()

    On Error GoTo L0

    Err.Clear()

    'Setup the status bar
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = gsTheDrawingMessage
    ThePicture.StatusBar.Refresh()


    'Set the scaling to absolute before drawing backgrounds.
    'The idea is that I want the scaling to be the same before i draw the
    'backgrounds, like the site boundaries.  Except when I draw data
    'I switch to normalized scaling.  and I never show sites with the
    'thetargetpicture.  When I take my picture to the clipboard
    'and for my scaling manually.  In short, when I zoom.... live,
    'and use the clipboard.  I'll switch to absolute coordinates.
    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()


    'Clear the picture box.
    ThePicture.GraphicsCanvas.Clear(Color.White)

    'Draw the Gis related maps
    Call DrawTheGISMaps(ThePicture, True, aclsPictureProperties)
    'Drawing of the GIS backgrounds were alot easier using the Absolute Coordinate System.


    'now draw the data.  After all, thats what my data use package is all about.
    'Switch to normalized scaling mode.
    ThePicture.SetMatrixScalingForRelativeDrawing()
    'If i am not showing the SADA Layer, why show any data
    If ThePicture.GISInternals.SADAResultLayer().ShowLayer = True Then
      'First draw the polygon(s)
      Me.SetupThePolygons(ThePicture, aclsPictureProperties, aclsCurrentPolygonalLevel)
      'Then Plot the data.
      DataPlotEngine(ThePicture)
      'Second draw the site boundaries.
      DrawTheSiteBoundaries(ThePicture)
      'Then Draw The X, Y, Main and Legend Titles
      'I only draw the tick marks if I am not showing any backdrop picture
      'If the backdrop is set, the user can switch to that region so that ticks can be shown
      'I also give the user the option of not ever showing the tick marks if thats what he wants and has set it in his properties sheet.
      If (ThePicture.ShowingGIS = False) Or (ThePicture.ShowingGIS = True And aclsPictureProperties.ShowSpatialAxesWithGIS = True) Then
        If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
          Call ClearBackGroundAreaOfForAxisData(ThePicture)
        End If
        'Then Draw The tickmarks and series detail titles
        Call MakeTitleAndTickMarks(ThePicture)
      Else
        SetMainTitleForGISViews(ThePicture)
      End If
    End If

    'Then Draw the Legend.  But only show it if the user has changed color options.
    If ThePicture.ShowLegendIfAppropriate = True Then
      ThePicture.Legend.DrawLegend()
    Else
      ThePicture.Legend.ClearLegend()
    End If

    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()
    Call DrawTheGISMaps(ThePicture, False, aclsPictureProperties)
    'Draw any Graphics axis tools
    Dim lclsEngineeringAnnotations As clsEngineeringAnnotations
    lclsEngineeringAnnotations = ThePicture.EngineeringAnnotations
    lclsEngineeringAnnotations.DrawEngineeringAnnotations(ThePicture.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)

    'Then notify that I am done with the drawing.
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = ThePicture.StatusBarMessage
    ThePicture.StatusBar.Refresh()

    ThePicture.PictureBox.Image = ThePicture.PictureBoxBitmap
    'Preserve a copy of the Bitmap.  This will be used if I need to transfer the picture to the clipboard.
    'It will also be used when I draw sample locations.  Instead of redrawing everything, I shall just take
    'a copy of the old one without any sample lcoations, and add to it the new sample locations for the automated sampling scenarios.
    ThePicture.StaticCopyOfBaseBitmap = CType(ThePicture.PictureBoxBitmap.Clone(), Bitmap)

    lclsSADAConstants = Nothing

    Exit Sub

L0:
    lclsSADAConstants = Nothing
    MsgBox("An unexpected error occured while drawing the map. Err=" & Err.Description)
  End Sub

  ''' <summary>
  ''' Full redraw with polygons, site boundaries and axes but no samples. The legend is always
  ''' cleared.
  ''' </summary>
  Friend Sub DrawTheEmptyPlot(ByRef ThePicture As clsMapStructure, ByRef aclsCurrentPolygonalLevel As clsPolygonLevel, ByRef aclsPictureProperties As clsPictureProperties)
    Dim lclsSADAConstants As New clsSADAConstants()

    On Error GoTo L0

    Err.Clear()

    'Setup the status bar
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = gsTheDrawingMessage
    ThePicture.StatusBar.Refresh()


    'Set the scaling to absolute before drawing backgrounds.
    'The idea is that I want the scaling to be the same before i draw the
    'backgrounds, like the site boundaries.  Except when I draw data
    'I switch to normalized scaling.  and I never show sites with the
    'thetargetpicture.  When I take my picture to the clipboard
    'and for my scaling manually.  In short, when I zoom.... live,
    'and use the clipboard.  I'll switch to absolute coordinates.
    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()


    'Clear the picture box.
    ThePicture.GraphicsCanvas.Clear(Color.White)

    'Draw the Gis related maps
    Call DrawTheGISMaps(ThePicture, True, aclsPictureProperties)
    'Drawing of the GIS backgrounds were alot easier using the Absolute Coordinate System.


    'Switch to normalized scaling mode.
    ThePicture.SetMatrixScalingForRelativeDrawing()
    'If i am not showing the SADA Layer, why show any data
    If ThePicture.GISInternals.SADAResultLayer().ShowLayer = True Then
      'First draw the polygon(s)
      Me.SetupThePolygons(ThePicture, aclsPictureProperties, aclsCurrentPolygonalLevel)
      'Second draw the site boundaries.
      DrawTheSiteBoundaries(ThePicture)
      'Then Draw The X, Y, Main and Legend Titles
      'I only draw the tick marks if I am not showing any backdrop picture
      'If the backdrop is set, the user can switch to that region so that ticks can be shown
      'I also give the user the option of not ever showing the tick marks if thats what he wants and has set it in his properties sheet.
      If (ThePicture.ShowingGIS = False) Or (ThePicture.ShowingGIS = True And aclsPictureProperties.ShowSpatialAxesWithGIS = True) Then
        If aclsPictureProperties.ShowSpatialAxesWithGIS = True Then
          Call ClearBackGroundAreaOfForAxisData(ThePicture)
        End If
        'Then Draw The tickmarks and series detail titles
        Call MakeTitleAndTickMarks(ThePicture)
      Else
        SetMainTitleForGISViews(ThePicture)
      End If
    End If
    ThePicture.SetGraphicsCanvasScalingForAbsoluteDrawing()
    Call DrawTheGISMaps(ThePicture, False, aclsPictureProperties)
    'Draw any Graphics axis tools
    Dim lclsEngineeringAnnotations As clsEngineeringAnnotations
    lclsEngineeringAnnotations = ThePicture.EngineeringAnnotations
    lclsEngineeringAnnotations.DrawEngineeringAnnotations(ThePicture.TwoDimensionalViewerState, aclsPictureProperties.TwoDViewerShouldBeShown)
    ThePicture.Legend.ClearLegend()
    'Then notify that I am done with the drawing.
    ThePicture.StatusBar.Panels.Item(ThePicture.StatusPanelIndex).text = ThePicture.StatusBarMessage
    ThePicture.StatusBar.Refresh()

    ThePicture.PictureBox.Image = ThePicture.PictureBoxBitmap
    'Preserve a copy of the Bitmap.  This will be used if I need to transfer the picture to the clipboard.
    'It will also be used when I draw sample locations.  Instead of redrawing everything, I shall just take
    'a copy of the old one without any sample lcoations, and add to it the new sample locations for the automated sampling scenarios.
    ThePicture.StaticCopyOfBaseBitmap = CType(ThePicture.PictureBoxBitmap.Clone(), Bitmap)

    lclsSADAConstants = Nothing

    Exit Sub

L0:
    lclsSADAConstants = Nothing
    MsgBox("An unexpected error occured while drawing the map. Err=" & Err.Description)
  End Sub

  ''' <summary>
  ''' Draws the polygons of the current level in relative coordinates. Included polygons use the
  ''' polygon colour, and excluded ones are drawn in gray only when ShowAlways is set. A level of
  ''' Nothing draws nothing.
  ''' </summary>
  Public Sub SetupThePolygons(ByRef ThePicture As clsMapStructure, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsCurrentPolygonLevel As clsPolygonLevel)
    Dim lDrawPolygon As Boolean
    Dim CurrentPolygon As clsPolygonStructure
    Dim lPolygonPen As Pen
    Dim liIndex As Integer

    lPolygonPen = New Pen(Color.Black)
    lPolygonPen.Width = CSng(ThePicture(2))
    If Not aclsCurrentPolygonLevel Is Nothing Then
      ' The transparency is copied before ColorValue is read for the pen.
      ThePicture.ColorPreferencesForVariousItems.PolygonColor.Transparency = ThePicture.Legend.Transparency
      For Each CurrentPolygon In aclsCurrentPolygonLevel.CollectionOfPolygonsAtThisLevel
        With CurrentPolygon
          If .Exclude = False Then
            lPolygonPen.Color = ThePicture.ColorPreferencesForVariousItems.PolygonColor.ColorValue
            lDrawPolygon = True
          Else
            If .ShowAlways = True Then
              lPolygonPen.Color = Color.Gray
              lDrawPolygon = True
            Else
              lDrawPolygon = False
            End If

          End If
          If lDrawPolygon = True Then

            ' Style 1 is a 1-based list of separate segments.
            If .Style = 1 Then
              For liIndex = 1 To .NumberOfLines
                'Step 1 polygon. a set of lines.
                ThePicture.GraphicsCanvas.DrawLine(lPolygonPen, CSng(.FirstX(liIndex) - ThePicture.Left), CSng(.FirstY(liIndex) - ThePicture.Bottom), CSng(.SecondX(liIndex) - ThePicture.Left), CSng(.SecondY(liIndex) - ThePicture.Bottom))
              Next
            End If
            ' Styles 2 and 3 take their corner from FirstX(2), FirstY(2) and their size from
            ' absolute coordinate differences, so the order in which the corners were stored does
            ' not change the size.
            If .Style = 2 Then
              'Draw an ellipse
              ThePicture.GraphicsCanvas.DrawEllipse(lPolygonPen, CSng(.FirstX(2) - ThePicture.Left), CSng(.FirstY(2) - ThePicture.Bottom), CSng(Math.Abs(.SecondX(1) - .FirstX(1))), CSng(Math.Abs(.SecondY(2) - .FirstY(1))))
            End If
            If .Style = 3 Then
              'Draw a rectangle
              ThePicture.GraphicsCanvas.DrawRectangle(lPolygonPen, CSng(.FirstX(2) - ThePicture.Left), CSng(.FirstY(2) - ThePicture.Bottom), CSng(Math.Abs(.SecondX(1) - .FirstX(1))), CSng(Math.Abs(.SecondY(2) - .FirstY(1))))
            End If
          End If
        End With
      Next
      lPolygonPen.Dispose()
    End If
  End Sub

  ''' <summary>
  ''' Puts the title and the Z range into the form caption when GIS layers replace the axes. Resume
  ''' Next overrides the L0 handler, so a caption failure is silently ignored.
  ''' </summary>
  Private Sub SetMainTitleForGISViews(ByRef ThePicture As clsMapStructure)
    On Error GoTo L0
    On Error Resume Next
    ThePicture.TheForm.Caption = ThePicture.Maintitle
    If ThePicture.LayerMinimum = ThePicture.LayerMaximum Then
      ThePicture.TheForm.Caption = ThePicture.Maintitle & " (Z = " & CStr(ThePicture.LayerMinimum) & ")"
    Else
      ThePicture.TheForm.Caption = ThePicture.Maintitle & "(" & CStr(ThePicture.LayerMinimum) & " <= Z < " & CStr(ThePicture.LayerMaximum) & ")"
    End If
    Exit Sub
L0:
    MsgBox("An unexpected error occured while creating the titles. Err=" & Err.Description)
  End Sub

  Private Sub SetThePrinterClippingRegion(ByRef Xmin As Double, ByRef Ymin As Double, ByRef Xmax As Double, ByRef Ymax As Double, ByRef ClipXMin As Double, ByRef ClipYMin As Double, ByRef ClipXMax As Double, ByRef ClipYMax As Double, ByRef saveddc As Integer)

  End Sub

  Private Sub RestoreThePrinterDeviceContext(ByRef saveddc As Integer)

  End Sub

  ''' <summary>
  ''' Chooses the location-only or the location-and-value sample plot.
  ''' </summary>
  Private Sub DataPlotEngine(ByRef ThePicture As clsMapStructure)
    If ThePicture.DataArePlottedWithLocationOnly = True Then
      'Old plot version
      DataPlotLocationOnlyEngine(ThePicture)
    Else
      DataPlotLocationAndValueEngine(ThePicture)
    End If
  End Sub

  ''' <summary>
  ''' Draws each sample as a circle filled with the legend colour of its value. Missing calculated
  ''' values get an X, and each sample can carry a label. Screened-out samples get a box, and each
  ''' new cluster gets a dotted circle.
  ''' </summary>
  Private Sub DataPlotLocationAndValueEngine(ByRef ThePicture As clsMapStructure)
    Dim liIndex As Integer
    Dim lCircleRadiusPen As Pen
    Dim lInsideCircleBrush As SolidBrush
    Dim lClusterLinePen As Pen
    Dim lclsSADAConstants As clsSADAConstants

    Dim liPointDataIDXData As Integer
    Dim liPointDataIDYData As Integer
    Dim liPointDataIDDatumValueInColumn5_StoredInCorrectPointOrder As Integer
    Dim liPointDataIDScreenIndicatiorInColumn_6_StoredInCorrectPointOrder As Integer
    Dim liTextXPosition As Single
    Dim liTextYPosition As Single
    Dim lX As Double
    Dim ly As Double
    Dim lMatrix As Drawing2D.Matrix
    Dim lMatrix2 As Drawing2D.Matrix
    Dim lLabelBrush As SolidBrush
    Dim liLabelFontFamily As FontFamily
    Dim lLabelFontStyle As FontStyle
    Dim lGraphicsCanvas As Graphics
    Dim lLabelFont As Font
    Dim lScreeningBoxPen As Pen
    Dim lTextBrush As SolidBrush
    Dim liLastClusterIndexPlot As Integer

    'Initialize
    lCircleRadiusPen = New Pen(Color.Blue)

    'Pens used to get the DrawEllipse Object.
    lClusterLinePen = New Pen(Color.Black)
    lScreeningBoxPen = New Pen(Color.Black)

    'Brush use to get the FillEllipse.
    lInsideCircleBrush = New SolidBrush(Color.Black)
    lLabelBrush = New SolidBrush(Color.Black)
    lTextBrush = New SolidBrush(Color.Black)

    'Initialize other object
    lclsSADAConstants = New clsSADAConstants()

    liPointDataIDXData = 1
    liPointDataIDYData = 2
    liPointDataIDDatumValueInColumn5_StoredInCorrectPointOrder = 5
    liPointDataIDScreenIndicatiorInColumn_6_StoredInCorrectPointOrder = 4

    'Setup graphics object and its pen.
    ThePicture.ColorPreferencesForVariousItems.ScreeningBoxes.Transparency = ThePicture.Legend.Transparency
    lScreeningBoxPen.Color = ThePicture.ColorPreferencesForVariousItems.ScreeningBoxes.ColorValue
    lGraphicsCanvas = ThePicture.GraphicsCanvas
    On Error GoTo L0

    'configure the labels.
    If ThePicture.ShowLabels = True Then
      lLabelBrush.Color = ThePicture.ColorPreferencesForVariousItems.LabelColor.ColorValue
      liLabelFontFamily = New FontFamily(ThePicture.TitleInformation.MetaDataFont.FontFamily.Name)
      lLabelFontStyle = ThePicture.TitleInformation.MetaDataFont.Style
      ' The metadata font size is rounded to a whole number by CInt before scaling.
      lLabelFont = New Font(liLabelFontFamily, ThePicture.FontSizeScaled(CInt(ThePicture.TitleInformation.MetaDataFont.Size), ThePicture.ScalingUsedForGraphicsViewer), lLabelFontStyle)
    End If

    lClusterLinePen.Width = CSng(ThePicture(1))
    For liIndex = 1 To ThePicture.NumberOfData
      lX = ThePicture.PointDataEasting(liIndex) - ThePicture.Left
      ly = ThePicture.PointDataNorthing(liIndex) - ThePicture.Bottom
      lClusterLinePen.DashStyle = Drawing2D.DashStyle.Solid
      If ThePicture.PointDataIncluded(liIndex) = True Then
        ' Excluded samples and the -1.0E+20 sentinel are painted white.
        If ThePicture.PointDataValue(liIndex) <> -1.0E+20 Then
          lCircleRadiusPen.Color = ThePicture.Legend.InterpretColorLegend(ThePicture.PointDataValue(liIndex), ThePicture.DataPlotMinimum, ThePicture.DataPlotMaximum)
          lInsideCircleBrush.Color = lCircleRadiusPen.Color
        Else
          lCircleRadiusPen.Color = Color.White
          lInsideCircleBrush.Color = lCircleRadiusPen.Color
        End If
      Else
        lCircleRadiusPen.Color = Color.White
        lInsideCircleBrush.Color = lCircleRadiusPen.Color
      End If
      lGraphicsCanvas.FillEllipse(lInsideCircleBrush, CSng(lX - ThePicture.PlotRadius / 2), CSng(ly - ThePicture.PlotRadius / 2), CSng(ThePicture.PlotRadius), CSng(ThePicture.PlotRadius))
      lGraphicsCanvas.DrawEllipse(lClusterLinePen, CSng(lX - ThePicture.PlotRadius / 2), CSng(ly - ThePicture.PlotRadius / 2), CSng(ThePicture.PlotRadius), CSng(ThePicture.PlotRadius))
      ' MissingCalculatedValue gets an X across the marker's bounding square.
      If ThePicture.PointDataValue(liIndex) = lclsSADAConstants.MissingCalculatedValue Then
        lGraphicsCanvas.DrawLine(lClusterLinePen, CSng(lX - ThePicture.PlotRadius / 2), CSng(ly - ThePicture.PlotRadius / 2), CSng(lX + ThePicture.PlotRadius / 2), CSng(ly + ThePicture.PlotRadius / 2))
        lGraphicsCanvas.DrawLine(lClusterLinePen, CSng(lX - ThePicture.PlotRadius / 2), CSng(ly + ThePicture.PlotRadius / 2), CSng(lX + ThePicture.PlotRadius / 2), CSng(ly - ThePicture.PlotRadius / 2))
      End If

      'Show Label information information
      If ThePicture.ShowLabels = True Then
        Dim lSize As SizeF
        If ThePicture.LabelInformation(liIndex) Is Nothing Then
          lSize = lGraphicsCanvas.MeasureString("", lLabelFont)
        Else
          lSize = lGraphicsCanvas.MeasureString(ThePicture.LabelInformation(liIndex).ToString(), lLabelFont)
        End If
        ' Labels go one PlotRadius to the right of the sample and move to the left side if they
        ' would pass HorizontalPlotMaximum. With x 90, PlotRadius 4, width 12 and a right limit of
        ' 100, 94 + 12 passes 100, so the label starts at 90 − 4 − 12 = 74.
        liTextXPosition = CSng(lX + ThePicture.PlotRadius)
        liTextYPosition = CSng(ly)
        If liTextXPosition + lSize.Width > ThePicture.HorizontalPlotMaximum - ThePicture.Left Then
          liTextXPosition = CSng(lX - ThePicture.PlotRadius - lSize.Width)
        End If
        ' A label that would drop below VerticalPlotMinimum is raised so that its bottom sits on
        ' that line.
        If liTextYPosition - lSize.Height < ThePicture.VerticalPlotMinimum - ThePicture.Bottom Then
          liTextYPosition = CSng(ThePicture.VerticalPlotMinimum - ThePicture.Bottom + lSize.Height)
        End If
        ' The same Y-flipping anchor matrix as the axis text keeps the label upright.
        lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, liTextXPosition, liTextYPosition)
        lMatrix = ThePicture.mMatrixUsedForRelativeDrawing.Clone()
        lMatrix.Multiply(lMatrix2)
        lGraphicsCanvas.Transform = lMatrix
        Dim lString As String
        If ThePicture.LabelInformation(liIndex) Is Nothing Then
          lString = ""
        Else
          lString = ThePicture.LabelInformation(liIndex).ToString()
        End If
        ' Numeric labels are shown in the legend's number format.
        If IsNumeric(lString) = True Then
          lString = Format(CDbl(lString), ThePicture.Legend.ResolvedLegendNumberFormat)
        End If
        lGraphicsCanvas.DrawString(lString, lLabelFont, lLabelBrush, CSng(0), CSng(0))
        lGraphicsCanvas.Transform = ThePicture.mMatrixUsedForRelativeDrawing
      End If

      ' Negating the comparison still gives a nonzero, and so true, condition when the sample is
      ' screened out. The box is 3 × PlotRadius square, centred on the sample.
      If -(ThePicture.PointDataScreenedOut(liIndex) = True) Then
        lGraphicsCanvas.DrawRectangle(lScreeningBoxPen, CSng(lX - 1.5 * ThePicture.PlotRadius), CSng(ly - 1.5 * ThePicture.PlotRadius), CSng(3 * ThePicture.PlotRadius), CSng(3 * ThePicture.PlotRadius))
      End If

      'Also draw the cluster lines, if any
      'THe cluster lines are only drawn to group information together.
      'They have no other purpose.
      'However, the dash of the border line cannot be changed from solid to a special pattern
      'without affecting the previously drawn markers.
      'Therefore you should change the dash specification and return it to solid immediately after allowing
      'this purpose.
      If ThePicture.DataClusterIndex(liIndex) > liLastClusterIndexPlot Then
        lClusterLinePen.DashStyle = Drawing2D.DashStyle.Dot
        lClusterLinePen.Color = Color.Black
        lGraphicsCanvas.DrawEllipse(lClusterLinePen, CSng(lX - ThePicture.PlotRadius * 0.75), CSng(ly - ThePicture.PlotRadius * 0.75), CSng(ThePicture.PlotRadius * 1.5), CSng(ThePicture.PlotRadius * 1.5))
        ' The dash goes back to solid so the next marker's outline is not dotted.
        lClusterLinePen.DashStyle = Drawing2D.DashStyle.Solid
        liLastClusterIndexPlot = ThePicture.DataClusterIndex(liIndex)
      End If
    Next
    lScreeningBoxPen.Dispose()
    lCircleRadiusPen.Dispose()
    lClusterLinePen.Dispose()
    lInsideCircleBrush.Dispose()
    lLabelBrush.Dispose()
    'Dispose of label info, if necessary
    If ThePicture.ShowLabels = True Then
      liLabelFontFamily.Dispose()
      lLabelFont.Dispose()
    End If

    'Dispose of local objects
    lclsSADAConstants = Nothing

    Exit Sub

L0:
    lclsSADAConstants = Nothing
    MsgBox("An unexpected error occured while drawing the map. Err=" & Err.Description)
  End Sub

  ''' <summary>
  ''' Location-only plot: the same layout, with every included sample filled in the pooled data
  ''' colour instead of a value colour.
  ''' </summary>
  Private Sub DataPlotLocationOnlyEngine(ByRef ThePicture As clsMapStructure)
    Dim liIndex As Integer
    Dim lCircleRadiusPen As New Pen(Color.Black)
    Dim lInsideCircleBrush As SolidBrush
    Dim lClusterLinePen As Pen
    Dim liPointDataIDXData As Integer
    Dim liPointDataIDYData As Integer
    Dim liPointDataIDScreenIndicatiorInColumn_4_StoredInCorrectPointOrder As Integer
    Dim liPointDataIDScreenIndicatiorInColumn_6_StoredInCorrectPointOrder As Integer
    Dim liTextXPosition As Single
    Dim liTextYPosition As Single
    Dim lX As Double
    Dim ly As Double
    Dim lMatrix As Drawing2D.Matrix
    Dim lMatrix2 As Drawing2D.Matrix
    Dim liLabelFontFamily As FontFamily
    Dim lLabelFontStyle As FontStyle
    Dim lGraphicsCanvas As Graphics
    Dim lLabelBrush As New SolidBrush(Color.Black)
    Dim lLabelFont As Font
    Dim lNewDataBrush As SolidBrush
    Dim liLastClusterIndexPlot As Integer

    'Initialize
    lClusterLinePen = New Pen(Color.Gray)
    lInsideCircleBrush = New SolidBrush(Color.Gray)
    lNewDataBrush = New SolidBrush(Color.Black)
    liPointDataIDXData = 1
    liPointDataIDYData = 2
    liPointDataIDScreenIndicatiorInColumn_4_StoredInCorrectPointOrder = 4
    liPointDataIDScreenIndicatiorInColumn_6_StoredInCorrectPointOrder = 5

    On Error GoTo L0
    'Setup graphics object and its pen.
    lGraphicsCanvas = ThePicture.GraphicsCanvas

    'configure the labels.
    If ThePicture.ShowLabels = True Then
      lLabelBrush.Color = ThePicture.ColorPreferencesForVariousItems.LabelColor.ColorValue
      liLabelFontFamily = New FontFamily(ThePicture.TitleInformation.MetaDataFont.FontFamily.Name)
      lLabelFontStyle = ThePicture.TitleInformation.MetaDataFont.Style
      lLabelFont = New Font(liLabelFontFamily, ThePicture.FontSizeScaled(CInt(ThePicture.TitleInformation.MetaDataFont.Size), ThePicture.ScalingUsedForGraphicsViewer), lLabelFontStyle)
    End If
    lCircleRadiusPen.Width = CSng(ThePicture(2))
    For liIndex = 1 To ThePicture.NumberOfData
      ' The dash is reset for every sample because a cluster circle leaves the shared pen dotted.
      lCircleRadiusPen.DashStyle = Drawing2D.DashStyle.Solid

      If ThePicture.PointDataIncluded(liIndex) = True Then
        If ThePicture.PointDataValue(liIndex) <> -1.0E+20 Then
          lClusterLinePen.Color = Color.Black
          lInsideCircleBrush.Color = ThePicture.ColorPreferencesForVariousItems.PooledDataColor.ColorValue
        Else
          lClusterLinePen.Color = Color.White
          lInsideCircleBrush.Color = Color.White
        End If
      Else
        lInsideCircleBrush.Color = Color.White
        lClusterLinePen.Color = Color.White
      End If

      lX = ThePicture.PointDataEasting(liIndex) - ThePicture.Left
      ly = ThePicture.PointDataNorthing(liIndex) - ThePicture.Bottom
      lGraphicsCanvas.FillEllipse(lInsideCircleBrush, CSng(lX - ThePicture.PlotRadius / 2), CSng(ly - ThePicture.PlotRadius / 2), CSng(ThePicture.PlotRadius), CSng(ThePicture.PlotRadius))
      lGraphicsCanvas.DrawEllipse(lCircleRadiusPen, CSng(lX - ThePicture.PlotRadius / 2), CSng(ly - ThePicture.PlotRadius / 2), CSng(ThePicture.PlotRadius), CSng(ThePicture.PlotRadius))

      'Show Label information information
      If ThePicture.ShowLabels = True Then
        Dim lSize As SizeF
        If ThePicture.LabelInformation(liIndex) Is Nothing Then
          lSize = lGraphicsCanvas.MeasureString("", lLabelFont)
        Else
          lSize = lGraphicsCanvas.MeasureString(ThePicture.LabelInformation(liIndex).ToString(), lLabelFont)
        End If
        liTextXPosition = CSng(lX + ThePicture.PlotRadius)
        liTextYPosition = CSng(ly)
        If liTextXPosition + lSize.Width > ThePicture.HorizontalPlotMaximum - ThePicture.Left Then
          liTextXPosition = CSng(lX - ThePicture.PlotRadius - lSize.Width)
        End If
        If liTextYPosition - lSize.Height < ThePicture.VerticalPlotMinimum - ThePicture.Bottom Then
          liTextYPosition = CSng(ThePicture.VerticalPlotMinimum - ThePicture.Bottom + lSize.Height)
        End If
        lMatrix2 = New Drawing2D.Matrix(1, 0, 0, -1, liTextXPosition, liTextYPosition)
        lMatrix = ThePicture.mMatrixUsedForRelativeDrawing.Clone()
        lMatrix.Multiply(lMatrix2)
        lGraphicsCanvas.Transform = lMatrix
        Dim lString As String
        If ThePicture.LabelInformation(liIndex) Is Nothing Then
          lString = ""
        Else
          lString = ThePicture.LabelInformation(liIndex).ToString()
        End If
        If IsNumeric(lString) = True Then
          lString = Format(CDbl(lString), ThePicture.Legend.ResolvedLegendNumberFormat)
        End If
        lGraphicsCanvas.DrawString(lString, lLabelFont, lLabelBrush, CSng(0), CSng(0))
        lGraphicsCanvas.Transform = ThePicture.mMatrixUsedForRelativeDrawing
      End If

      If -(ThePicture.PointDataScreenedOut(liIndex) = True) Then
        lGraphicsCanvas.DrawRectangle(lCircleRadiusPen, CSng(lX - 2 * ThePicture.PlotRadius), CSng(ly - ThePicture.PlotRadius), CSng(4 * ThePicture.PlotRadius), CSng(2 * ThePicture.PlotRadius))
      End If

      'Also draw the cluster lines, if any
      'THe cluster lines are only drawn to group information together.
      'They have no other purpose.
      If ThePicture.DataClusterIndex(liIndex) > liLastClusterIndexPlot Then
        lCircleRadiusPen.DashStyle = Drawing2D.DashStyle.Dot
        lCircleRadiusPen.Color = Color.Black
        lGraphicsCanvas.DrawEllipse(lCircleRadiusPen, CSng(lX - ThePicture.PlotRadius * 0.75), CSng(ly - ThePicture.PlotRadius * 0.75), CSng(ThePicture.PlotRadius * 1.5), CSng(ThePicture.PlotRadius * 1.5))
        liLastClusterIndexPlot = ThePicture.DataClusterIndex(liIndex)
      End If
    Next

    ' Errors while disposing are ignored.
    On Error Resume Next
    lCircleRadiusPen.Dispose()
    lClusterLinePen.Dispose()
    lLabelBrush.Dispose()
    lInsideCircleBrush.Dispose()


    Exit Sub

L0:
    MsgBox("An unexpected error occured while drawing the map. Err=" & Err.Description)
  End Sub

  Private Structure BlockLimits_DoublePrecision
    Dim Left As Double
    Dim Bottom As Double
    Dim Width As Double
    Dim Height As Double
  End Structure

  ''' <summary>
  ''' Block corner and size in relative drawing units, held as Single to match the GDI+ fill and
  ''' line overloads.
  ''' </summary>
  Private Structure BlockLimits_SinglePrecision
    Dim Left As Single
    Dim Bottom As Single
    Dim Width As Single
    Dim Height As Single
  End Structure

  ''' <summary>
  ''' Creates the tools used by MakeTitleAndTickMarks for tick formatting and rotated text sizes;
  ''' the field stays Nothing until this runs.
  ''' </summary>
  Public Sub New()
    mclsGeneralAxisAndTitleCalculationTools = New clsGeneralAxisAndTileCalculationTools()
  End Sub

End Class
