Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Holds one chart's layout, axis and title settings and per-line data, and converts values between
''' real-world data, graph coordinates and screen pixels. Per-line arrays are sized by NumberOfLines
''' and used from index 1, so index 0 of every line array is left unused.
''' </summary>
Public Class clsGraphStructure
    '************************************************************
    Public MultipleVerticalProfileFudgeFactor As Double
    Public OnlyFirstCorrelationModelIsUsed As Boolean
    Public ShowCostLinesInColor As Boolean
    Public CoreHoleIdStart As Integer
    Public CoreHoleEnd As Integer
    ''' <summary>
    ''' Declared as Object so that the form, status bar and source box are reached through late
    ''' binding, which Option Strict Off allows.
    ''' </summary>
    Private mvarSourcePictureBox As Object 'for cropping
    Private mvarTheForm As Object 'for cropping
    Private mvarTheStatusBar As Object 'for cropping
    ''' <summary>
    ''' Every per-line array is sized to this value, and loops in this class run from 1 up to it.
    ''' </summary>
    Private mvarNumberOfLines As Integer
    Private mvarCreateLegend As Boolean
    Private mvarLineType() As Integer
    Private mvarLineStyle() As Integer
    Private mvarLineWidth() As Integer
    ''' <summary>
    ''' Public and also maintained by the NumberOfValues setter. It sets the second bound of
    ''' XValues, YValues, IncludeID and the point text on the next ReDim Preserve, so writing it
    ''' directly changes how far those arrays grow.
    ''' </summary>
    Public MaximumNumberOfValues As Integer
    Private mvarNumberOfValues() As Integer
    Private mdBottom As Double
    Private mdRight As Double
    Private mdWidth As Double
    Private mdHeight As Double
    Private mdLeft As Double
    Private mdTop As Double
    ''' <summary>
    ''' Indexed as (line, point), with line from 1 to NumberOfLines and point up to
    ''' MaximumNumberOfValues. It is resized only by NumberOfLines and NumberOfValues.
    ''' </summary>
    Public XValues(,) As Double
    Public YValues(,) As Double
    Public IncludeID(,) As Boolean
    ''' <summary>
    ''' A value of 0 is treated as 1 by PenWidthScaled and FontSizeScaled. SetGraphicsCanvasScaling
    ''' sets it to 1.
    ''' </summary>
    Private mdScalingUsedForGraphicsViewer As Double
    Public XTickMarkLabels() As String
    Public YTickMarkLabels() As String
    Private msPointText(,) As String 'refer to the OP corehole correlation
    Private mvarLegendName() As String
    Private mLegend As clsLegend 'this information related to the legend
    ''' <summary>
    ''' Each colour channel is stored as a Double and rounded with CInt when packed into a colour
    ''' for drawing.
    ''' </summary>
    Private mdLineRedValue() As Double
    Private mdLineBlueValue() As Double
    Private mdLineGreenValue() As Double
    Private mvarPaperStyle As Integer 'Typically either IEDMS landscape or portrait
    Private mvarPictureBox As PictureBox
    Private mPictureBoxBitmap As System.Drawing.Bitmap
    Private mGraphicsCanvas As System.Drawing.Graphics
    Private mLegendCanvas As System.Drawing.Graphics
    Private mvarPictureContent As Double
    Private mdLegendHorizontalPosition As Double 'this informatin will be stored in terms of 0 to 1 in the case of One_To_One plots
    Private mvarPlotRadius As Double 'for passing radius information on to Cocentric_Ring plots
    Private mvarScaleHeight As Double 'formally the vertical axis range
    Private mvarScaleLeft As Double 'for aligning our plot with the lower left hand corner of the picture box
    Private mvarScaletop As Double 'for aligning our plot with the lower left hand corner of the picture box
    Private mvarScaleWidth As Double 'formally the horizontal axis range
    Private mdHorizontalPlotMinimum As Double
    Private mdHorizontalPlotMaximum As Double
    Private mdVerticalPlotMinimum As Double
    Private mdVerticalPlotMaximum As Double
    ''' <summary>
    ''' This is built by SetGraphicsCanvasScaling and then applied to every canvas that draws in
    ''' graph coordinates. It holds the vertical flip based on the PictureBox height at the time it
    ''' was built.
    ''' </summary>
    Private mMatrixUsedToFlipAndScaleGraphicsCanvas As System.Drawing.Drawing2D.Matrix
    Private mbReverseYAxis As Boolean
    Private mpbxLegendBitmap As System.Drawing.Bitmap
    Private mLegendPictureBox As PictureBox
    Private mMatrixUsedToFlipAndScaleLegendGraphicsCanvas As System.Drawing.Drawing2D.Matrix
    Private mdPointSize As Double 'used in the cell size feature for adjusting how may grids are shown
    ''' <summary>
    ''' The picture-box X where the horizontal minimum lands under ScaleToUnity. Transform and
    ''' back-transform clamp to this and its maximum partner.
    ''' </summary>
    Private mdXLocationOfMinimumXValue As Double
    Private mdXLocationOfMaximumXValue As Double
    ''' <summary>
    ''' The vertical counterpart of the X locations. Real Y values map linearly between this and
    ''' mdYLocationOfMaximumYValue.
    ''' </summary>
    Private mdYLocationOfMinimumYValue As Double
    Private mdYLocationOfMaximumYValue As Double
    Private mclsTitleInformation As clsTitles 'information related to the titles
    ''' <summary>
    ''' This flag changes only the two back-transforms. Without it, they return picture-box values
    ''' unchanged.
    ''' </summary>
    Private mbScaleToUnity As Boolean 'This is used when we need to create a legend
    Private mclsAxisFormat As clsAxisFormats
    Private mdXAxisTitleVerticalPosition As Double
    Private mdXAxisLabelVerticalPosition As Double
    Private mdXAxisTickStartVerticalPosition As Double
    ''' <summary>
    ''' This doubles as the graph Y of the vertical plot minimum and as the origin Y reported by
    ''' PlotOriginInGraphicsCoordinates.
    ''' </summary>
    Private mdXAxisVerticalPosition As Double
    Private mdXAxisTickMarkSize As Double
    Private msXAxisNumberFormat As String
    Private msXAxisTitle As String
    Private mdXAxisTitleHorizontalPosition As Double
    Private mdXAxisLabelRotation As Double 'in plotting the one-to-one sometimes we want the leabels on the x-axis to be rotated 45 degress so this information is needed
    Private msYAxisNumberFormat As String
    Private mdYAxisTitleHorizontalPosition As Double
    Private mdYAxisLabelsHorizontalPosition As Double
    Private mdYAxisTickStartHorizontalPosition As Double
    ''' <summary>
    ''' This doubles as the graph X of the horizontal plot minimum and as the origin X of the plot.
    ''' </summary>
    Private mdYAxisHorizontalPosition As Double
    Private mdYAxisTickMarkSize As Double
    Private mdYAxisTitleVerticalPosition As Double
    Private mdYAxisLabelRotation As Double 'this should be done for the y- axis as well
    Private mdSpacingGap As Double 'The space in between various images or titles on our screen plots
    ''' <summary>
    ''' Together with the axis positions, this bounds the graph area. Real values at or above the
    ''' horizontal maximum are clamped to this coordinate.
    ''' </summary>
    Private mdMaximumXInGraphicsCoordinates As Double
    Private msYAxisTitle As String
    ''' <summary>
    ''' This is the graph Y that the vertical plot maximum maps to. Values above the maximum are
    ''' clamped here.
    ''' </summary>
    Private mdMaximumYInGraphicsCoordinates As Double
    Private mdSpacingPercentBetweenMainTitleAndPicture As Double 'value typically 0.05 percent of the picture
    Private mdSpacingPercentBetweenXTitleAndXAxis As Double
    Private mdSpacingPercentBetweenYTitleAndYAxis As Double
    Private mdTitleVerticalPosition As Double
    Private mdTitleHorizontalPosition As Double
    Private msMainTitle As String
    ''' <summary>
    ''' This also sets the upper bound of the tick label arrays when it is changed through
    ''' NumberOfTickMarks.
    ''' </summary>
    Private mlNumberOfTickMarks As Integer
    Private mdHorizontalTickMarkPercentSize As Double 'a value typically 0.025 percent of the length of the horizontal axis
    Private mDrawLegendTickMarks As Boolean
    Private msResolvedLegendNumberFormat As String
    Private mdRoseBandMultiplierForText As Double 'used by the rose diagrams if the text doesn't seem to fit
    Private mdCircleRadius As Double

    '*********************************************
    Public Sub DrawACorrelationEditBoxOverTheMap(ByVal adBoxXCenterInRealCoordinates As Double, ByVal adBoxYCenterInRealCoordinates As Double, ByRef aColor As System.Drawing.Color)
        ' ***************************************************************
        ' *
        ' *adXLocationOnMap should be a horizontal location, in screen coordinates, at
        ' *which the mouse is pointing currently, or has most recently pointed
        ' *Similarly, adYLocationOnMap is the sin location at which the mouse is
        ' *currently pointing.  We need to dim all the Single variables such that
        ' *the results obtained from this subroutine will be correct
        ' *
        ' *Called by:
        ' *         frmGraphicsViewer,
        ' *         picGraphicsViewer_MouseMove,         ColorCodeLines,         frmGraphicsViewer.Do_Slope_Curve_Stuff
        ' *         (on certain mouse down events)
        ' **************************************************************
        Dim lGraphicsCanvas As System.Drawing.Graphics
        Dim lPen As System.Drawing.Pen ' not much point in dimming a structure (a rectangle in this case)
        Dim laRectangle As System.Drawing.Rectangle
        Dim lDarkBlueBrush As SolidBrush
        Dim lUserMouseGraphicalX, lUserMouseGraphicalY As Single
        Dim ldBoxXCenterInGraphicalCoordinates As Double
        Dim ldBoxYCenterInGraphicalCoordinates As Double
        Dim lSingleBoxXCenterInGraphicalCoordinates As Single
        Dim lSingleBoxYCenterInGraphicalCoordinates As Single
        ' Single counterparts to the above two values... needed to form the box (a rectangle drawn
        ' by the system.drawing.graphics object).
        Dim ldSelectableRadiusForSlopeEditing As Double 'Defined in terms of graphic (not real) coordinates
        Dim lSingleSelectableRadiusForSlopeEditing As Single
        Dim lPoint As System.Drawing.Point
        Dim alRed, alBlue, alGreen As Integer

        ' The gray colour is only a starting value. The brush is recoloured to aColor before it is
        ' used.
        lDarkBlueBrush = New SolidBrush(System.Drawing.Color.Gray)
        lPen = New System.Drawing.Pen(System.Drawing.Color.Black)
        laRectangle = New System.Drawing.Rectangle

        ' The graphics come from CreateGraphics on the control itself, so the box is not kept in
        ' any bitmap, and the next repaint of the control wipes it.
        With PictureBox
            lGraphicsCanvas = (.CreateGraphics)
        End With
        ' This uses the flip matrix built by SetGraphicsCanvasScaling. That method must already
        ' have run for the current PictureBox size, or the box lands at the wrong height.
        lGraphicsCanvas.Transform() = mMatrixUsedToFlipAndScaleGraphicsCanvas
        'NEED BOTH A REAL AND A GRAPHICAL RECTANGLE
        'the real rectangle is to be stored
        'the graphical rectangle is to be drawn over the map
        'This is pretty much the same idea used for the slope editing
        'sort of lines
        TranslateRealWorldCoordinatesIntoGraphCoordinates(adBoxXCenterInRealCoordinates, adBoxYCenterInRealCoordinates, ldBoxXCenterInGraphicalCoordinates, ldBoxYCenterInGraphicalCoordinates)
        'Also, We need to draw an edit box at a distance away from this value
        ldSelectableRadiusForSlopeEditing = SelectableRadiusForLineEditing
        ' Pretty much the same....
        laRectangle.X = ldBoxXCenterInGraphicalCoordinates - ldSelectableRadiusForSlopeEditing / 2
        ' The rectangle is centred on the translated point by moving half the radius left and
        ' down. Its fields are Integers, so the Double values are rounded on assignment with
        ' Option Strict Off. For example, a centre of 150 and a radius of 7.5 give an X of 146.25,
        ' which rounds to 146.
        laRectangle.Y = ldBoxYCenterInGraphicalCoordinates - ldSelectableRadiusForSlopeEditing / 2
        ' Width and height both equal the full selectable radius and are rounded the same way, so
        ' 7.5 becomes 8, because CInt rounds halves to the even number.
        laRectangle.Width = ldSelectableRadiusForSlopeEditing
        laRectangle.Height = ldSelectableRadiusForSlopeEditing
        ' Moving on we may be adjusting the fill color depending on where the users mouse lies
        lDarkBlueBrush.Color = aColor
        ' The box is filled first and outlined second, so the black border stays visible over the
        ' fill colour.
        lGraphicsCanvas.FillRectangle(lDarkBlueBrush, laRectangle)
        lGraphicsCanvas.DrawRectangle(lPen, laRectangle)
    End Sub

    ' *********************************************
    Public ReadOnly Property SelectableRadiusForLineEditing() As Double
        Get
            '     *****************************************************
            '     *
            '     *This function allows us to determine a select radius that we can use to decide
            '     *if we are able to edit slopes in the one-to-one plot or on the geologic
            '     *picture box.  It is determined based on the axis limits for our current
            '     *distribution.
            '     *
            '     *Called by:
            '     *         Do_Slope_Curve_Stuff (on a mouse down event)
            '     *         DrawACostReaderSymbolOverTheMap         ColorCodeLines
            '     *         (on certain mouse down events)
            '     *
            '     *
            '     *Calls:
            '     *         TranslateRealWorldCoordinatesIntoGraphCoordinates
            '     *
            '     *
            '     *
            Dim ldGraphicalMaximumX As Double
            Dim ldGraphicalMaximumY As Double
            Dim ldGraphicalMinimumX As Double
            Dim ldGraphicalMinimumY As Double

            ' Both corners pass through the clamping translation, so the plot minimum always lands
            ' on the axis positions and the maximum on the maximum graph coordinates. The radius
            ' therefore depends only on the on-screen plot size, never on the data values.
            Call TranslateRealWorldCoordinatesIntoGraphCoordinates(HorizontalPlotMinimum, VerticalPlotMinimum, ldGraphicalMinimumX, ldGraphicalMinimumY)
            ' The radius is 2.5 percent of the shorter graph span. For example, X from 50 to 450
            ' (400 wide) and Y from 40 to 340 (300 high) give 0.025 * 300 = 7.5. A plot with equal
            ' limits on either axis collapses that span and gives a radius of 0.
            Call TranslateRealWorldCoordinatesIntoGraphCoordinates(HorizontalPlotMaximum, VerticalPlotMaximum, ldGraphicalMaximumX, ldGraphicalMaximumY)
            'piece of pizza problem again
            SelectableRadiusForLineEditing = 0.025 * System.Math.Min(ldGraphicalMaximumX - ldGraphicalMinimumX, ldGraphicalMaximumY - ldGraphicalMinimumY)
        End Get
    End Property

    ' *********************************************
    Public Sub DrawACostReaderLineOverTheMap(ByVal adUsersMouseXLocation_Real As Double, ByVal adUsersMouseYLocation_Real As Double, ByRef aColor As System.Drawing.Color)
        ' *****************************************************************
        '     *
        '     *adXLocationOnMap should be a horizontal location, in screen coordinates, at
        '     *which the mouse is pointing currently, or has most recently pointed
        '     *Similarly, adYLocationOnMap is the sin location at which the mouse is
        '     *currently pointing.  We need to dim all the Single variables such that
        '     *the results obtained from this subroutine will be correct
        '     *
        '     *Called by:
        '     *         frmGraphicsViewer,
        '     *         picGraphicsViewer_MouseMove,         ColorCodeLines,         frmGraphicsViewer.Do_Slope_Curve_Stuff
        '     *         (on certain mouse down events)
        Dim lIndex As Integer
        Dim lGraphicsCanvas As System.Drawing.Graphics
        Dim lPen As System.Drawing.Pen ' not much point in dimming a structure (a rectangle in this case)
        Dim laRectangle As System.Drawing.Rectangle
        Dim lColorConversion As clsColorConversion
        Dim lUserMouseGraphicalX, lUserMouseGraphicalY As Single 'These two variables are used to create a new line segment
        Dim lForLinePen As System.Drawing.Pen ' not much point in dimming a structure (a rectangle in this case)
        Dim lPoint As System.Drawing.Point
        Dim ldBoxXCenterInGraphicalCoordinates As Double
        Dim ldBoxYCenterInGraphicalCoordinates As Double
        Dim lSingleBoxXCenterInGraphicalCoordinates As Single
        Dim lSingleBoxYCenterInGraphicalCoordinates As Single
        Dim ldMinimumXInGraphicalCoordinates As Double
        Dim ldMaximumYInGraphicalCoordinates As Double
        Dim ldUsersMouseXLocation_Graphical As Double
        Dim ldUsersMouseYLocation_Graphical As Double
        Dim lalUsersMouseXLocation_Graphical As Single
        Dim lalUsersMouseYLocation_Graphical As Single
        Dim ldUsersMouseYLocation_Real As Double
        Dim alRed, alBlue, alGreen As Integer
        Dim oGraph As clsGraphStructure
        Dim lAlphaValue, lRGBColor As Integer


        lPen = New System.Drawing.Pen(System.Drawing.Color.Black) 'There should be enough colors here.
        laRectangle = New System.Drawing.Rectangle
        lColorConversion = New clsColorConversion

        lForLinePen = New System.Drawing.Pen(System.Drawing.Color.Black)
        ' Like the edit box, these lines go straight onto the control surface and vanish at the
        ' next repaint.
        With PictureBox
            lGraphicsCanvas = (.CreateGraphics)
        End With
        ' The reader lines are drawn in graph coordinates through the flip matrix, so
        ' SetGraphicsCanvasScaling must have run first.
        lGraphicsCanvas.Transform() = mMatrixUsedToFlipAndScaleGraphicsCanvas
        ' Translating the plot minimum gives the graph position where the axes cross. Its X
        ' becomes the left end of each horizontal reader line, and its Y becomes the bottom of
        ' each vertical one.
        Call TranslateRealWorldCoordinatesIntoGraphCoordinates(mdHorizontalPlotMinimum, mdVerticalPlotMinimum, ldUsersMouseXLocation_Graphical, ldUsersMouseYLocation_Graphical)
        ' One vertical and one horizontal line are drawn per plotted line, from index 1 to
        ' NumberOfLines, so the colour arrays must already be filled for that range.
        For lIndex = 1 To NumberOfLines
            ' RGB packs the three channels into one integer. CInt rounds each stored Double to the
            ' nearest whole channel value before packing.
            lRGBColor = RGB(CInt(LineRedValue(lIndex)), CInt(LineGreenValue(lIndex)), CInt(LineBlueValue(lIndex)))
            ' An alpha of 255 makes every reader line fully opaque.
            lAlphaValue = 255
            lPen.Color = System.Drawing.Color.FromArgb(lColorConversion.ConvertRGBValuesToARGBValues(lRGBColor, lAlphaValue))
            ' The width passes through PenWidthScaled, so a scaling of 0 leaves it at 2, and any
            ' other scaling divides it.
            lPen.Width = PenWidthScaled(2)
            ' The function that reads the curve takes this chart as its first argument, so the
            ' instance is passed in through a local reference.
            oGraph = Me
            ' The Y value is read from line lIndex at the real mouse X, so each line gets its own
            ' crossing height.
            ldUsersMouseYLocation_Real = ValueFromEmpiricalOneToOneGraph(oGraph, lIndex, adUsersMouseXLocation_Real)
            ' The crossing point is clamped to the plot like every other translated point, so a
            ' mouse X outside the range draws at the plot edge.
            Call TranslateRealWorldCoordinatesIntoGraphCoordinates(adUsersMouseXLocation_Real, ldUsersMouseYLocation_Real, ldBoxXCenterInGraphicalCoordinates, ldBoxYCenterInGraphicalCoordinates)


            ' The vertical line is black and runs from the X axis up to the crossing point at the
            ' mouse X.
            lGraphicsCanvas.DrawLine(lForLinePen, CSng(ldBoxXCenterInGraphicalCoordinates), CSng(ldUsersMouseYLocation_Graphical), CSng(ldBoxXCenterInGraphicalCoordinates), CSng(ldBoxYCenterInGraphicalCoordinates))
            ' The horizontal line uses the line's own colour and runs from the crossing point left
            ' to the Y axis, so the reading can be matched to its curve.
            lGraphicsCanvas.DrawLine(lPen, CSng(ldBoxXCenterInGraphicalCoordinates), CSng(ldBoxYCenterInGraphicalCoordinates), CSng(ldUsersMouseXLocation_Graphical), CSng(ldBoxYCenterInGraphicalCoordinates))
        Next
    End Sub

    ' ******************
    Public Property CircleRadius() As Double
        '    ******************************************************
        '     *
        '     *******************************************************
        '     * Called by: DrawARoseDiagram
        '     * Calls:
        '     *******************************************************
        '     *
        Get
            CircleRadius = mdCircleRadius
        End Get
        Set(ByVal Value As Double)
            mdCircleRadius = Value
        End Set
    End Property

    ' ******************
    Public Property RoseBandMultiplierForText() As Double
        '*****************************************************
        '     *
        '     *******************************************************
        '     * Called by: DrawARoseDiagram
        '     * Calls:
        '     *******************************************************
        '     *
        '
        Get
            RoseBandMultiplierForText = mdRoseBandMultiplierForText
        End Get
        Set(ByVal Value As Double)
            mdRoseBandMultiplierForText = Value
        End Set
    End Property

    ' ******************
    Public Property ReverseYAxis() As Boolean
        '     ****************************************************
        '     *
        '     *******************************************************
        '     * Called by: CreateInitializedGraphicsInformationFromSADAData_AndSomeLegendInfo,
        '     *            DrawALegend,
        '     *            frmGraphicsViewer.Form_Resize,
        '     *            DrawAVerticalNestedDataPlot, TranslateScreenCoordinatesIntoRealWorldCoordinates
        '     *            TranslateRealWorldCoordinatesIntoScreenCoordinates,
        '     *            TranslateGraphCoordinatesIntoRealWorldCoordinates,
        '     *            TranslateRealWorldCoordinatesIntoGraphCoordinates,
        '     *            and
        '     *            picGraphicsViewer_MouseMove on a mouse down event
        '     *
        '     * Calls:
        '     *******************************************************
        '     *
        Get
            ReverseYAxis = mbReverseYAxis
        End Get
        Set(ByVal Value As Boolean)
            mbReverseYAxis = Value
        End Set
    End Property

    ' ******************
    Public Property ResolvedLegendNumberFormat() As String
        '     ********************************************
        '     * In order to avoid the sad commas in the number to compute distance function
        '     * we have not formatted it with any commas. In some situationa we need to have
        '     * our legend numbers formatted with commas.
        '     * Called by  DrawALegend
        '     *        TranslateRealWorldCoordinatesIntoGraphCoordinates,
        '     *        TranslateScreenCoordinatesIntoRealWorldCoordinates,
        '     *        TranslateRealWorldCoordinatesIntoScreenCoordinates,
        Get
            ResolvedLegendNumberFormat = msResolvedLegendNumberFormat
        End Get
        Set(ByVal Value As String)
            ' Only stored here. No formatting is applied in this class.
            msResolvedLegendNumberFormat = Value
        End Set
    End Property

    ' ********************
    Public Property DrawLegendTickMarks() As Boolean
        '     *****************************************************
        '     *
        '     *******************************************************
        '     * Called by:
        '     *  CreateInitializedGraphicsInformationFromSADAData_AndSomeLegendInfo,
        '     *  frmGraphicsViewer,
        '     *  frmGraphicsViewer.Form_Resize
        '     *  DrawAVerticalNestedDataPlot,
        '     *  DrawALegend,
        '     *  frmGraphicsViewer.picGraphicsViewer_DoubleClick
        '     *
        '     *Drawing the legend should be done with at least two booleans.
        '     * Happens twice, draw legend outline first... shift the graph over,
        '     * Then draw the legend over the outline. Happens the same way on the image.
        Get
            DrawLegendTickMarks = mDrawLegendTickMarks
        End Get
        Set(ByVal Value As Boolean)
            mDrawLegendTickMarks = Value
        End Set
    End Property

    ' *********************
    Public Property Legend() As clsLegend
        '     *****************************************************
        '     *Created as the object to store more of the information for the legend
        '     *If we are going to use nested arrays to store our information then
        '     *we can ignore the mvarNumberOfValues
        '     *
        '     *Called by:
        '     *    CreateInitializedGraphicsInformationFromSADAData_AndSomeLegendInfo,
        '     *    Do_Legend_Necessary_Parts,
        '     *    DrawALegend,
        '     *    Legend_With_Attached_Titles_Creation_Section
        '     *
        '     *Calls:
        '     *
        Get
            Legend = mLegend
        End Get
        Set(ByVal Value As clsLegend)
            mLegend = Value
        End Set
    End Property
    '
    ' ********************
    Public Property MatrixUsedToFlipAndScaleLegendGraphicsCanvas() As System.Drawing.Drawing2D.Matrix
        '    *****************************************************
        '     *
        '     *
        '     *******************************************************
        '     * Called by: DrawALegend
        '     *            TranslateScreenCoordinatesIntoLegendRealWorldCoordinates
        '     *            TranslateRealWorldCoordinatesIntoLegendScreenCoordinates
        '     * Calls:
        '     *******************************************************
        '     *
        Get
            MatrixUsedToFlipAndScaleLegendGraphicsCanvas = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.Matrix)
            mMatrixUsedToFlipAndScaleLegendGraphicsCanvas = Value
        End Set
    End Property
    '
    ' *********************
    Public Property SpacingGap() As Double
        '    *******************************************************
        '     * Called by: Do_Legend_Necessary_Parts
        '     * Calls:
        '     *******************************************************
        '     *
        Get
            SpacingGap = mdSpacingGap
        End Get
        Set(ByVal Value As Double)
            mdSpacingGap = Value
        End Set
    End Property

    ' ****************
    Default Public Property LineRedValue(ByVal alIndex As Integer) As Double
        '    ******************************************************
        '     * Called by: GetDefaultBufferGraphicsInformation: frmSADA.DoReadParametricData
        '     * DrawAOneToOnePlot
        '     * DrawNestedDataPlot
        '     * DrawDiscontinuousNestedDataPlot
        '     * SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * Legend_Creation_Section
        '     * Do_Legend_Necessary_Parts
        '     * Calls:
        '     *******************************************************
        Get
            LineRedValue = mdLineRedValue(alIndex)
        End Get
        Set(ByVal Value As Double)
            ' Writing any colour channel before NumberOfLines has been set fails, because the
            ' array is not yet allocated.
            mdLineRedValue(alIndex) = Value
        End Set
    End Property
    '
    ' *****************
    Public Property LineBlueValue(ByVal alIndex As Integer) As Double
        '    *******************************************************
        '     * Called by: GetDefaultBufferGraphicsInformation: frmSADA.DoReadParametricData
        '     * DrawAOneToOnePlot
        '     * DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     * SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * Legend_Creation_Section
        '     * Do_Legend_Necessary_Parts,
        '     * Calls:
        '     *******************************************************
        Get
            LineBlueValue = mdLineBlueValue(alIndex)
        End Get
        Set(ByVal Value As Double)
            mdLineBlueValue(alIndex) = Value
        End Set
    End Property

    ' **************
    Public Property LineGreenValue(ByVal alIndex As Integer) As Double
        '    ******************************************************
        '     * Called by: GetDefaultBufferGraphicsInformation: frmSADA.DoReadParametricData
        '     * DrawAOneToOnePlot
        '     * DrawNestedDataPlot
        '     * DrawDiscontinuousNestedDataPlot
        '     * SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * Legend_Creation_Section
        '     * Do_Legend_Necessary_Parts,
        '     * Calls:
        '     *******************************************************
        '     *
        Get
            LineGreenValue = mdLineGreenValue(alIndex)
        End Get
        Set(ByVal Value As Double)
            mdLineGreenValue(alIndex) = Value
        End Set
    End Property

    ' **************
    Public Property LegendPictureBox() As PictureBox
        '    *****************************************************
        '     *
        '     * Call:
        '     *******************************************************
        '     *
        Get
            LegendPictureBox = mLegendPictureBox
        End Get
        Set(ByVal Value As PictureBox)
            mLegendPictureBox = Value
        End Set
    End Property

    ' *************
    Public Property XAxisTickMarkSize() As Double
        '    *****************************************************
        '     *
        '     *SAVING.cls  Called By      GetDefaultBufferGraphicsInformation
        '     *DrawAOneToOnePlot
        '     *DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     *SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     *SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     *Do_Legend_Necessary_Parts
        '     * Calls:
        '     *
        '     *******************************************************
        '     *
        Get
            XAxisTickMarkSize = mdXAxisTickMarkSize
        End Get
        Set(ByVal Value As Double)
            mdXAxisTickMarkSize = Value
        End Set
    End Property

    ' **************
    Public Property XAxisTickStartVerticalPosition() As Double
        '*******************************************************
        '     * SAVING.cls  Called By      GetDefaultBufferGraphicsInformation
        '     * DrawAOneToOnePlot
        '     * DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     * SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * Do_Legend_Necessary_Parts
        '     * Calls:
        '     *******************************************************
        Get
            XAxisTickStartVerticalPosition = mdXAxisTickStartVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdXAxisTickStartVerticalPosition = Value
        End Set
    End Property

    ' **************
    Public Property XAxisLabelVerticalPosition() As Double
        '    ******************************************************
        '     * SAVING.cls:  Called By   GetDefaultBufferGraphicsInformation
        '     * DrawAOneToOnePlot
        '     * DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     * SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * Do_Legend_Necessary_Parts
        '     * frmGraphicsViewer.ColorCodeLines
        '     *******************************************************
        '     *
        Get
            XAxisLabelVerticalPosition = mdXAxisLabelVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdXAxisLabelVerticalPosition = Value
        End Set
    End Property

    ' *****************
    Public Property YAxisTickStartHorizontalPosition() As Double
        '     *****************************************************
        '     *SAVING.cls:  Called by      GetDefaultBufferGraphicsInformation
        '     * DrawAOneToOnePlot
        '     * DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     * SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * Do_Legend_Necessary_Parts
        '     * frmGraphicsViewer.ColorCodeLines
        '     *******************************************************
        '     *
        Get
            YAxisTickStartHorizontalPosition = mdYAxisTickStartHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdYAxisTickStartHorizontalPosition = Value
        End Set
    End Property

    ' *****************
    Public ReadOnly Property PlotOriginInGraphicsCoordinates() As System.Drawing.Point
        '     **************************************************
        '     *returns to the user the origin of the plot in screen coordinates
        '     *
        '     *******************************************************
        '     * Called by: Do_Legend_Necessary_Parts
        '     *
        Get
            Dim lGoal As System.Drawing.Point

            ' The X of the origin is taken from where the Y axis stands, and the Y from where the
            ' X axis stands, because the axes cross there. Both are rounded to whole pixels.
            lGoal.X = CInt(mdYAxisHorizontalPosition)
            lGoal.Y = CInt(mdXAxisVerticalPosition)
            PlotOriginInGraphicsCoordinates = lGoal
        End Get
    End Property

    ' ***************
    Public Property MaximumYInGraphicsCoordinates() As Double
        '     *******************************************************
        '     *Called by: DrawAOneToOnePlot
        '     *GetDefaultBufferGraphicsInformation
        '     *DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     *Private Sub Do_Legend_Necessary_Parts()
        '     *TranslateScreenCoordinatesIntoRealWorldCoordinates
        '     *frmGraphicsViewer.ColorCodeLines
        '     *******************************************************
        '     *
        Get
            MaximumYInGraphicsCoordinates = mdMaximumYInGraphicsCoordinates
        End Get
        Set(ByVal Value As Double)
            mdMaximumYInGraphicsCoordinates = Value
        End Set
    End Property

    ' ***************
    Public Property MaximumXInGraphicsCoordinates() As Double
        '    *******************************************************
        '     *Called by: DrawAOneToOnePlot
        '     *GetDefaultBufferGraphicsInformation
        '     *DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     *Private Sub Do_Legend_Necessary_Parts()
        '     *TranslateScreenCoordinatesIntoRealWorldCoordinates
        '     *frmGraphicsViewer.ColorCodeLines
        '     *******************************************************
        '     *
        Get
            MaximumXInGraphicsCoordinates = mdMaximumXInGraphicsCoordinates
        End Get
        Set(ByVal Value As Double)
            mdMaximumXInGraphicsCoordinates = Value
        End Set
    End Property

    '   *****************
    Public Property GraphicsCanvas() As System.Drawing.Graphics
        '     *******************************************************
        '     *Called by: ConnectCalculatedLineLimitsWithDrawnLines
        '     *SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     *SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * frmGraphicsViewer.picGraphicsViewer_MouseMove
        '     * DrawABoxOverTheMap,
        '     * DrawALineAtTheCorrelationMouseVerticalLocation
        '     * CopyOPCorrelationToImage
        '     * CopyParametricCorrelationToImage
        '     *******************************************************
        '
        Get
            GraphicsCanvas = mGraphicsCanvas
        End Get
        Set(ByVal Value As System.Drawing.Graphics)
            ' SetGraphicsCanvasScaling resets and replaces this canvas's transform, so assign it
            ' before calling that method.
            mGraphicsCanvas = Value
        End Set
    End Property

    ' ****************
    Public Property LegendBitmap() As System.Drawing.Bitmap
        '     *******************************************************
        '     *DrawALegend
        '     *******************************************************
        Get
            LegendBitmap = mpbxLegendBitmap
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            mpbxLegendBitmap = Value
        End Set
    End Property

    ' *****************
    Public ReadOnly Property PenWidthScaled(ByVal adUnscaledPenWidth As Double) As Double
        '     *****************************************************
        '     *
        '     *******************************************************
        Get
            'in scale to unity conditions and zooming in and out the width of the pen will need to be
            'a little bit bigger. We need to multiply it
            'the user is requesting
            If mdScalingUsedForGraphicsViewer = 0 Then
                'the scaling is by default 1
                PenWidthScaled = adUnscaledPenWidth
            Else
                ' A scaling of 0 counts as 1 above. Any other value divides the width, so a
                ' scaling of 2 turns a width of 2 into 1.
                PenWidthScaled = adUnscaledPenWidth / mdScalingUsedForGraphicsViewer
            End If
        End Get
    End Property

    ' ********************
    Public Property MatrixUsedToFlipAndScaleGraphicsCanvas() As System.Drawing.Drawing2D.Matrix
        '    *****************************************************
        '     *
        '     *******************************************************
        '     * Called by:
        '     * DrawAboveBelowAxisPoint
        '     * DrawAOneToOnePlot
        '     * DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     * SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * Do_Legend_Necessary_Parts
        '     *         frmGraphicsViewer.picGraphicsViewer_MouseMove
        '     * DrawALineAtTheCorrelationMouseVerticalLocation
        '     * CopyOPCorrelationToImage
        '     * CopyParametricCorrelationToImage
        '     * DrawFontsWithVariousOrientations
        '     *******************************************************
        Get
            MatrixUsedToFlipAndScaleGraphicsCanvas = mMatrixUsedToFlipAndScaleGraphicsCanvas
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.Matrix)
            ' Replacing the matrix here takes effect on the shared canvas only at the next
            ' SetGraphicsCanvasScaling. The overlay routines, however, read it directly on each
            ' call.
            mMatrixUsedToFlipAndScaleGraphicsCanvas = Value
        End Set
    End Property

    ''' <summary>
    ''' Requires both PictureBox and GraphicsCanvas to be assigned beforehand. It rebuilds the flip
    ''' matrix from the current PictureBox height, so it must be rerun whenever that height changes,
    ''' or drawn points land at the wrong vertical position.
    ''' </summary>
    Public Sub SetGraphicsCanvasScaling()
        '     ******************************************************
        '     *just allows the user to set the graphics scaling used for the picturebox
        '     *******************************************************
        '     * Called by:
        '     * DrawAOneToOnePlot
        '     * DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     * SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * Do_Legend_Necessary_Parts

        If mvarPictureBox.Width >= mvarPictureBox.Height Then
            ' Both branches leave the scaling at 1, so after this call PenWidthScaled and
            ' FontSizeScaled return their inputs unchanged.
            mdScalingUsedForGraphicsViewer = 1
        Else
            mdScalingUsedForGraphicsViewer = 1
        End If

        ' The matrix y' = Height - y turns graph coordinates, which grow upward from the bottom of
        ' the picture box, into control pixels. For example, with Height 400 the graph point y =
        ' 40 lands at pixel row 360. Every canvas that draws graph coordinates needs this matrix
        ' applied first.
        mMatrixUsedToFlipAndScaleGraphicsCanvas = New System.Drawing.Drawing2D.Matrix(1, 0, 0, -1, 0, mvarPictureBox.Height) 'this should make our live's a little bit easier, we might be able to just flip this guy when we creating the legend.
        mMatrixUsedToFlipAndScaleGraphicsCanvas.Translate(0, 0)
        'CLEARS OUT TO CLEAN UP THE CANVAS FOR ANOTHER SET OF PLOTTING. THIS IS ESSENTIAL FOR EXPORTING TO A SET OF NEW VECTOR FILES
        With mGraphicsCanvas
            ' The old transform is reset before the new matrix is assigned, so a second call
            ' replaces the previous flip and does not compound it.
            .ResetTransform()
            ' Assigning Transform applies the new flip and scaling to everything drawn on the
            ' shared canvas from this point on.
            .Transform = mMatrixUsedToFlipAndScaleGraphicsCanvas
        End With
    End Sub

    ' *******************************
    Public Sub TranslateRealWorldCoordinatesIntoGraphCoordinates(ByRef adRealX As Double, ByRef adRealY As Double, ByRef adGraphicalX As Double, ByRef adGraphicalY As Double)
        '*********************************************** *
        ' *When we are trying to calculate slopes for a distribution of corehole
        ' *cores, we must have the slope information to correctly interpolate between
        ' *two core holes.  We set these bottom points equal to the local real XValue
        ' *and YValue.
        ' *
        ' *When we type "co" it brings up a box to enter a corehole numbers
        ' *information.  This box should be placed at a location where the local
        ' *corehole information is being shared.  i.e. our bottom slope information
        ' *and the aRealX and aYReal values should be the same.
        ' *
        ' *
        ' *Called by:
        ' *         DrawAOneToOnePlot
        ' *         GetDefaultBufferGraphicsInformation
        ' *         DrawDiscontinuousNestedDataPlot
        ' *         frmGraphicsViewer.SaveJustLinePlotAsMetafile
        ' *         Do_Legend_Necessary_Parts
        ' *         ReadCoreholeCoordinatesFromAString
        ' *         DrawACostReaderLineOverTheMap
        ' *         DrawACorrelationEditBoxOverTheMap
        ' *         ConnectCalculatedLineLimitsWithDrawnLines
        ' *         DrawACostReaderSymbolOverTheMap
        ' *         DrawLineAtMouseLocation
        ' *         TranslateRealWorldCoordinatesIntoScreenCoordinates
        ' *         DrawALineAtTheCorrelationMouseVerticalLocation
        ' *
        ' *Calls:
        ' *
        '         ****************************

        If mdHorizontalPlotMinimum = mdHorizontalPlotMaximum Then
            ' Maps a real value to graph units by clamping it to the plot range and interpolating
            ' linearly between the axis position and the maximum graph coordinate. When the
            ' minimum equals the maximum, the whole axis collapses onto the axis line, which
            ' avoids a division by zero.
            adGraphicalX = mdYAxisHorizontalPosition
        Else
            ' Out-of-range values are clamped rather than extrapolated, so nothing is ever drawn
            ' outside the axes. The three tests are separate, and a NaN input passes none of them,
            ' which leaves adGraphicalX with whatever value the caller passed in.
            If adRealX <= mdHorizontalPlotMinimum Then adGraphicalX = mdYAxisHorizontalPosition
            If adRealX >= mdHorizontalPlotMaximum Then adGraphicalX = mdMaximumXInGraphicsCoordinates
            ' Worked example: the plot runs from 0 to 100, the Y axis sits at 50 and the maximum
            ' graph X is 450. Real 25 then maps to 50 + 0.25 * 400 = 150, real -5 maps to 50, and
            ' real 120 maps to 450.
            If adRealX > mdHorizontalPlotMinimum And adRealX < mdHorizontalPlotMaximum Then adGraphicalX = ((adRealX - mdHorizontalPlotMinimum) / (mdHorizontalPlotMaximum - mdHorizontalPlotMinimum)) * (mdMaximumXInGraphicsCoordinates - mdYAxisHorizontalPosition) + mdYAxisHorizontalPosition
        End If

        ' The vertical axis follows the same rule as the horizontal one. The bottom of the data
        ' sits on the X axis line at mdXAxisVerticalPosition, and the top sits at
        ' mdMaximumYInGraphicsCoordinates.
        If mdVerticalPlotMinimum = mdVerticalPlotMaximum Then
            adGraphicalY = mdXAxisVerticalPosition
        Else
            If adRealY <= mdVerticalPlotMinimum Then adGraphicalY = mdXAxisVerticalPosition
            If adRealY >= mdVerticalPlotMaximum Then adGraphicalY = mdMaximumYInGraphicsCoordinates
            ' Worked example: the range is 10 to 60, the X axis sits at 40 and the maximum graph Y
            ' is 340. Real 35 then maps to 40 + 0.5 * 300 = 190.
            If adRealY > mdVerticalPlotMinimum And adRealY < mdVerticalPlotMaximum Then adGraphicalY = ((adRealY - mdVerticalPlotMinimum) / (mdVerticalPlotMaximum - mdVerticalPlotMinimum)) * (mdMaximumYInGraphicsCoordinates - mdXAxisVerticalPosition) + mdXAxisVerticalPosition
        End If
    End Sub

    ' *******************************
    Public Sub TranslateScreenCoordinatesIntoRealWorldCoordinates(ByRef aScreenCoordinates As System.Drawing.Point, ByRef aRealCoordinates As System.Drawing.PointF)
        '    **
        ' *******************************************************ERROR HANDLER
        On Error Resume Next
        Dim ldRatioOfTools, ldMouseXLocation, ldMouseYLocation As Double
        Dim lTemporaryPoint As System.Drawing.Point
        'Comment: With this information, we need to translate the mouses screen
        'coordinates into the world coordinate place.
        lTemporaryPoint = PictureBox.PointToClient(aScreenCoordinates) 'The point in screen coordinates that we are looking for will be temporary point.
        ' PointToClient has turned the screen point into control pixels with y growing downward.
        ' Subtracting from the height below turns y to grow upward, matching the flip matrix.
        ldMouseXLocation = lTemporaryPoint.X
        ldMouseYLocation = lTemporaryPoint.Y
        ldMouseYLocation = PictureBox.Height - ldMouseYLocation
        ' The origin comes from PlotOriginInGraphicsCoordinates, which rounds the axis positions
        ' to whole pixels. The result can therefore differ by part of a pixel from the unrounded
        ' forward translation.
        If MaximumXInGraphicsCoordinates <> PlotOriginInGraphicsCoordinates.X Then
            'First find the ratio of the difference between the mouse location and the y axis horizontal position
            'to the horizontal distance of the plot.
            ldRatioOfTools = (ldMouseXLocation - PlotOriginInGraphicsCoordinates.X) / (MaximumXInGraphicsCoordinates - PlotOriginInGraphicsCoordinates.X)
        Else
            ' A zero-width plot maps every mouse position to the horizontal minimum instead of
            ' dividing by zero.
            ldRatioOfTools = 0
        End If
        ' Unlike the forward translation, this is not clamped. A mouse position left of the Y axis
        ' gives a ratio below 0 and a real value below the plot minimum. For example, with the
        ' origin at 50 and the maximum at 450, a mouse X of 250 gives a ratio of 0.5 and the
        ' midpoint of the range.
        aRealCoordinates.X = HorizontalPlotMinimum + ldRatioOfTools * (HorizontalPlotMaximum - HorizontalPlotMinimum)
        If MaximumYInGraphicsCoordinates <> PlotOriginInGraphicsCoordinates.Y Then
            'First find the ratio of the difference between the mouse location and the x axis vertical position
            'to the vertical distance of the plot.
            ldRatioOfTools = (ldMouseYLocation - PlotOriginInGraphicsCoordinates.Y) / (MaximumYInGraphicsCoordinates - PlotOriginInGraphicsCoordinates.Y)
        Else
            ' A zero-height plot maps every mouse position to the vertical minimum.
            ldRatioOfTools = 0
        End If
        ' Vertical positions are likewise unclamped, so points above the plot extrapolate past
        ' VerticalPlotMaximum.
        aRealCoordinates.Y = VerticalPlotMinimum + ldRatioOfTools * (VerticalPlotMaximum - VerticalPlotMinimum)
    End Sub

    ' *******************************
    Public Sub TranslateRealWorldCoordinatesIntoScreenCoordinates(ByRef aRealCoordinates As System.Drawing.PointF, ByRef aScreenCoordinates As System.Drawing.Point)
        '     ******************************************************
        '     * ERROR HANDLER
        '     * Comment: In our program, we set our real world coordinates into graphics coordinates through a graph
        '     * with the abscissa on the horizontal or "X" axis, the ordinate on the
        '     * vertical or "Y" axis.  When we make our transformation from "real world" into
        '     * "graphics" coordinates we will use the convention that all coordinates are
        '     * positive in the first quadrant of graphics coordinates
        '     *******************************************************
        '     * Called by:
        '     *    SaveAnyPictureBoxPictureAsAWindowsMetafile
        '     *    DrawAOneToOnePlot
        '     *    DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     *    SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn:          frmGraphicsViewer_ResizeEnd
        '     * ConnectCalculatedLineLimitsWithDrawnLines
        '     * frmGraphicsViewer.picGraphicsViewer_MouseMove
        '     * TranslateRealWorldCoordinatesIntoLegendScreenCoordinates
        '     * DrawLineAtMouseLocation
        '     * DrawACostReaderSymbolOverTheMap,
        '     * DrawAWindowsMetafileOverTheMap,
        '     * DrawFontsWithVariousOrientations
        On Error Resume Next
        ' Errors are skipped here too. If PointToScreen fails, the caller is left with the new
        ' empty Point set just before it.
        Dim lGraphicX As Double
        Dim lGraphicY As Double
        Dim lTemporaryPoint As System.Drawing.Point

        TranslateRealWorldCoordinatesIntoGraphCoordinates(aRealCoordinates.X, aRealCoordinates.Y, lGraphicX, lGraphicY)
        lTemporaryPoint = New System.Drawing.Point
        ' CInt rounds to whole pixels with halves going to the even number, so 150.5 becomes 150
        ' and 151.5 becomes 152.
        lTemporaryPoint.X = CInt(lGraphicX)
        lTemporaryPoint.Y = PictureBox.Height - CInt(lGraphicY)
        aScreenCoordinates = New System.Drawing.Point
        ' The rounded graph point, its Y turned to grow downward from the top as the flip matrix
        ' turns it, is handed to PointToScreen as a position relative to the picture box.
        aScreenCoordinates = PictureBox.PointToScreen(lTemporaryPoint)
    End Sub

    ' ***********************************
    Public Function BackTransformXUnderScaleToUnity(ByRef adXFromPictureBox As Double) As Double
        '    *******************************************************
        '     * This function helps us turn a real X value back into an X value on the
        '     * underlying picture box when the data in the graphics viewer has been scaled to
        '     * unity.  When the plots are drawn, we always need to tell the computer the
        '     * horizontal and vertical plot maximum and minimum range.  Since we usually
        '     * will not have a square plot, the horizontal and vertical range will usually be
        '     * very different.
        '     * We encounter a problem when we wish to for the picturebox and not
        '     * for the picture in the pictureboxes to have a length of 4 inches and a height
        '     * of 4 inches.
        '     * An observation is made that if we scale our X range to Y range it
        '     * will scale the plot to a 3.2 inch length by a 4 inch height.
        '     * Another observation is that we can reason that
        '     * since our slope is L/B it is mathmatically impossible that we will
        '     * always have a square length to breadth ratio.  We can be adjust our scale
        '     * ratio either by forcing the horizontal length to be exactly four by
        '     * changing the vertical length or forcing the vertical length to be four
        '     * by changing the horizontal length.  This we have just described is
        '     * equivalent to forcing the ratio to scale to unity( choosing the smaller
        '     * value or larger value).
        '     *
        '     *
        '     *Called by:
        '     * frmGraphicsViewer.ClickTheLineDrawingButton
        '     * frmGraphicsViewer.EditSlopesTheLineDrawingWay_In_Progress
        '     *******************************************************
        '     *
        ' *as this may need to be revised in order to deal with adjusting

        On Error Resume Next
        ' Values left of the minimum location clamp to the plot minimum before any division, so
        ' out-of-range input never reaches the interpolation.
        If adXFromPictureBox < mdXLocationOfMinimumXValue Then
            BackTransformXUnderScaleToUnity = mdHorizontalPlotMinimum
            Exit Function
        End If
        If adXFromPictureBox > mdXLocationOfMaximumXValue Then
            BackTransformXUnderScaleToUnity = mdHorizontalPlotMaximum
            Exit Function
        End If
        ' Only under ScaleToUnity is the picture-box X rescaled. Otherwise it is returned
        ' unchanged, because the picture-box value already is the real value.
        If mbScaleToUnity Then 'users may wish to find the value of x from the picture box once the picture has been zoomed in on.
            ' Worked example: the locations run from 100 to 500 and the plot from 0 to 10. X 300
            ' then gives 0 + (200 / 400) * 10 = 5.
            BackTransformXUnderScaleToUnity = mdHorizontalPlotMinimum + ((adXFromPictureBox - mdXLocationOfMinimumXValue) / (mdXLocationOfMaximumXValue - mdXLocationOfMinimumXValue)) * (mdHorizontalPlotMaximum - mdHorizontalPlotMinimum)
        Else

            ' This pass-through also applies to values between the two locations when ScaleToUnity
            ' is off.
            BackTransformXUnderScaleToUnity = adXFromPictureBox
        End If
    End Function

    ' *******************************
    Public Function TransformXUnderScaleToUnity(ByRef adXValue As Double) As Double
        '     *******************************************************
        '     *This function helps us turn a real X value into an X value on the
        '     * underlying picture box when the data in the graphics viewer has been scaled to
        '     * unity.  When the plots are drawn, we always need to tell the computer the
        '     * horizontal and vertical plot maximum and minimum range.  Since we usually
        '     * will not have a square plot, the horizontal and vertical range will usually be
        '     * very different.
        '     * We encounter a problem when we wish to for the picturebox and not
        '     * for the picture in the pictureboxes to have a length of 4 inches and a height
        '     * of 4 inches.
        '     * An observation is made that if we scale our X range to Y range it
        '     * will scale the plot to a 3.2 inch length by a 4 inch height.
        '     * Another observation is that we can reason that
        '     * since our slope is L/B it is mathmatically impossible that we will
        '     * always have a square length to breadth ratio.  We can be adjust our scale
        '     * ratio either by forcing the horizontal length to be exactly four by
        '     * changing the vertical length or forcing the vertical length to be four
        '     * by changing the horizontal length.  This we have just described is
        '     *equivalent to forcing the ratio to scale to unity( choosing the smaller
        '     * value or larger value).
        '     * Here the horizontal range is usually the situation that needs to be
        '     * corrected to accomadate a proper scale ratio.  However in writing the code it
        '     * is easy to paramaterize our code in terms of X,Y rather than horizontal and
        '     * vertical in order to write procedures which allow us to handle this change
        '     * of scale to unity transformation in a more general way.  This means that in
        '     * calling these procedures it actually represents the Y change issue.
        '     *
        '     *Called by:
        '     *  DrawAOneToOnePlot
        '     *  DrawNestedDataPlot
        '     *  DrawDiscontinuousNestedDataPlot
        '     *  DrawCorrelationMouseLine
        '     *  DrawALineAtTheCorrelationMouseVerticalLocation
        '     *  Retroactivity_Manipulator
        '     *  CopyUsersMouseXLocation_Real
        '     *******************************************************
        '     *

        On Error Resume Next
        ' TransformXUnderScaleToUnity applies its mapping whether or not ScaleToUnity is set. Only
        ' the back-transforms look at that flag.
        If adXValue < mdHorizontalPlotMinimum Then
            TransformXUnderScaleToUnity = mdXLocationOfMinimumXValue
            Exit Function
        End If
        If adXValue > mdHorizontalPlotMaximum Then
            TransformXUnderScaleToUnity = mdXLocationOfMaximumXValue
            Exit Function
        End If
        ' Worked example: the plot runs from 0 to 10 and the locations from 100 to 500, so X 5
        ' gives 100 + 0.5 * 400 = 300. Equal plot limits with an input equal to them make the
        ' Double division 0 / 0, which gives NaN instead of raising an error.
        TransformXUnderScaleToUnity = mdXLocationOfMinimumXValue + ((adXValue - mdHorizontalPlotMinimum) / (mdHorizontalPlotMaximum - mdHorizontalPlotMinimum)) * (mdXLocationOfMaximumXValue - mdXLocationOfMinimumXValue)
    End Function

    ' ***********************
    Public Function TransformYUnderScaleToUnity(ByRef adYValue As Double) As Double
        '     **************************************************
        '     *This function helps us turn a real Y value into an Y value on the
        '     * underlying picture box when the data in the graphics viewer has been scaled to
        '     * unity.  When the plots are drawn, we always need to tell the computer the
        '     * horizontal and vertical plot maximum and minimum range.  Since we usually
        '     * will not have a square plot, the horizontal and vertical range will usually be
        '     * very different.
        '     * We encounter a problem when we wish to for the picturebox and not
        '     * for the picture in the pictureboxes to have a length of 4 inches and a height
        '     * of 4 inches.
        '     * An observation is made that if we scale our X range to Y range it
        '     * will scale the plot to a 3.2 inch length by a 4 inch height.
        '     * Another observation is that we can reason that
        '     * since our slope is L/B it is mathmatically impossible that we will
        '     * always have a square length to breadth ratio.  We can be adjust our scale
        '     * ratio either by forcing the horizontal length to be exactly four by
        '     * changing the vertical length or forcing the vertical length to be four
        '     * by changing the horizontal length.  This we have just described is
        '     *equivalent to forcing the ratio to scale to unity( choosing the smaller
        '     * value or larger value).
        '     * Here the horizontal range is usually the situation that needs to be
        '     * corrected to accomadate a proper scale ratio.  However in writing the code it
        '     * is easy to paramaterize our code in terms of X,Y rather than horizontal and
        '     * vertical in order to write procedures which allow us to handle this change
        '     * of scale to unity transformation in a more general way.  This means that in
        '     * calling these procedures it actually represents the Y change issue.
        '     *
        '     *Called by:
        '     *  DrawALineAtTheCorrelationMouseVerticalLocation
        '     *  DrawCorrelationMouseLine
        '     *  DrawNestedDataPlot
        '     *  DrawAOneToOnePlot
        '     *  DrawDiscontinuousNestedDataPlot
        '     *  CopyParametricCorrelationToImage
        '     *
        '     *Calls:
        '     *******************************************************
        '     *
        '     *
        On Error Resume Next
        ' Values outside the vertical plot range clamp to the matching location before the
        ' interpolation.
        If adYValue < mdVerticalPlotMinimum Then
            TransformYUnderScaleToUnity = mdYLocationOfMinimumYValue
            Exit Function
        End If
        If adYValue > mdVerticalPlotMaximum Then
            TransformYUnderScaleToUnity = mdYLocationOfMaximumYValue
            Exit Function
        End If
        ' Worked example: the range is 0 to 20 and the locations run from 40 to 340, so Y 5 gives
        ' 40 + 0.25 * 300 = 115.
        TransformYUnderScaleToUnity = mdYLocationOfMinimumYValue + ((adYValue - mdVerticalPlotMinimum) / (mdVerticalPlotMaximum - mdVerticalPlotMinimum)) * (mdYLocationOfMaximumYValue - mdYLocationOfMinimumYValue)
    End Function

    ' **********************
    Public Function BackTransformYUnderScaleToUnity(ByRef adYFromPictureBox As Double) As Double
        '     ******************************************************
        '     *This function helps us turn a real Y value back into an Y value on the
        '     * underlying picture box when the data in the graphics viewer has been scaled to
        '     * unity.  When the plots are drawn, we always need to tell the computer the
        '     * horizontal and vertical plot maximum and minimum range.  Since we usually
        '     * will not have a square plot, the horizontal and vertical range will usually be
        '     * very different.
        '     * We encounter a problem when we wish to for the picturebox and not
        '     * for the picture in the pictureboxes to have a length of 4 inches and a height
        '     * of 4 inches.
        '     * An observation is made that if we scale our X range to Y range it
        '     * will scale the plot to a 3.2 inch length by a 4 inch height.
        '     * Another observation is that we can reason that
        '     * since our slope is L/B it is mathmatically impossible that we will
        '     * always have a square length to breadth ratio.  We can be adjust our scale
        '     * ratio either by forcing the horizontal length to be exactly four by
        '     * changing the vertical length or forcing the vertical length to be four
        '     * by changing the horizontal length.  This we have just described is
        '     *equivalent to forcing the ratio to scale to unity( choosing the smaller
        '     * value or larger value).
        '     * Here the horizontal range is usually the situation that needs to be
        '     * corrected to accomadate a proper scale ratio.  However in writing the code it
        '     * is easy to paramaterize our code in terms of X,Y rather than horizontal and
        '     * vertical in order to write procedures which allow us to handle this change
        '     * of scale to unity transformation in a more general way.  This means that in
        '     * calling these procedures it actually represents the Y change issue.
        '     *
        '     *Called by:
        '     *  frmGraphicsViewer.ClickTheLineDrawingButton;
        '       frmGraphicsViewer.EditSlopesTheLineDrawingWay_In_Progress;
        '     *
        '     *Calls:
        '     *
        '     *******************************************************
        '     *
        '     *
        On Error Resume Next
        ' The clamps run before the interpolation, so picture-box values outside the two locations
        ' never reach the division.
        If adYFromPictureBox < mdYLocationOfMinimumYValue Then
            BackTransformYUnderScaleToUnity = mdVerticalPlotMinimum
            Exit Function
        End If

        If adYFromPictureBox > mdYLocationOfMaximumYValue Then
            BackTransformYUnderScaleToUnity = mdVerticalPlotMaximum
            Exit Function
        End If

        ' Without ScaleToUnity the picture-box value is returned unchanged, as in the X version.
        If mbScaleToUnity Then 'users may wish to find the value of x from the picture box once the picture has been zoomed in on.
            BackTransformYUnderScaleToUnity = mdVerticalPlotMinimum + ((adYFromPictureBox - mdYLocationOfMinimumYValue) / (mdYLocationOfMaximumYValue - mdYLocationOfMinimumYValue)) * (mdVerticalPlotMaximum - mdVerticalPlotMinimum)
        Else
            BackTransformYUnderScaleToUnity = adYFromPictureBox
        End If
    End Function

    ' *****************
    Public Property HorizontalTickMarkPercentSize() As Double
        '    ******************************************************
        '     *  SAVING.cls:  GetDefaultBufferGraphicsInformation
        '     * DrawAOneToOnePlot
        '     * DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     * SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * Do_Legend_Necessary_Parts
        '     *******************************************************
        '
        Get
            HorizontalTickMarkPercentSize = mdHorizontalTickMarkPercentSize
        End Get
        Set(ByVal Value As Double)
            mdHorizontalTickMarkPercentSize = Value
        End Set
    End Property

    ' **********
    Public Property ScaleToUnity() As Boolean
        '     *****************************************************
        '     *
        '     *Called  by DrawAOneToOnePlot
        '     *DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     *BackTransformYUnderScaleToUnity,
        '     *BackTransformXUnderScaleToUnity,
        '     *CopyUsersMouseXLocation_Real
        '     *******************************************************
        '     *
        Get
            ScaleToUnity = mbScaleToUnity
        End Get
        Set(ByVal Value As Boolean)
            ' This flag is read only by the two back-transforms in this class.
            mbScaleToUnity = Value
        End Set
    End Property

    ' ****************
    Public Property YAxisTickMarkSize() As Double
        '     *****************************************************
        '     *SAVING.cls:  Called By
        '     *GetDefaultBufferGraphicsInformation
        '     *DrawAOneToOnePlot
        '     *DrawDiscontinuousNestedDataPlot, DrawNestedDataPlot
        '     *frmGraphicsViewer.SaveJustLinePlotAsMetafile
        '     *frmGraphicsViewer.SetLineWidthsAndVerticalLinesDrawn
        '     *Do_Legend_Necessary_Parts
        '     *******************************************************
        '     *
        Get
            YAxisTickMarkSize = mdYAxisTickMarkSize
        End Get
        Set(ByVal Value As Double)
            mdYAxisTickMarkSize = Value
        End Set
    End Property

    ' **************
    Public Property NumberOfTickMarks() As Integer
        '     ****************************************************
        '     *SAVING.cls    Called by: GetDefaultBufferGraphicsInformation
        '     *    called by: SaveJustLinePlotAsMetafile
        '     *    called by: SetLineWidthsAndVerticalLinesDrawn
        '     *    called by: Private Sub Do_Legend_Necessary_Parts()
        '     *******************************************************
        '     *
        Get
            NumberOfTickMarks = mlNumberOfTickMarks
        End Get
        Set(ByVal Value As Integer)
            ' The count is stored before the label arrays are resized so that both agree.
            mlNumberOfTickMarks = Value
            ' Setting the count discards any existing labels. The label arrays get upper bound
            ' Value, so five tick marks give slots 0 to 5. The constructor writes the field
            ' directly, so these arrays stay unallocated until this property is set.
            ReDim XTickMarkLabels(Value)
            ReDim YTickMarkLabels(Value)
        End Set
    End Property
    '
    ' ***************
    Public Property SpacingPercentBetweenMainTitleAndPicture() As Double
        '    ******************************************************
        '     *Called by: GetDefaultBufferGraphicsInformation: frmSADA.DoReadParametricData
        '     *Called by: DrawCorrelationTitlesOntoPicture
        '     *SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     *SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     *DrawLegPlot,Legend_Creation_Section
        '     *Do_Legend_Necessary_Parts
        '     *******************************************************
        '     *
        Get
            SpacingPercentBetweenMainTitleAndPicture = mdSpacingPercentBetweenMainTitleAndPicture
        End Get
        Set(ByVal Value As Double)
            mdSpacingPercentBetweenMainTitleAndPicture = Value
        End Set
    End Property

    '     ******************
    Public Property SpacingPercentBetweenXTitleAndXAxis() As Double
        '    ********************************************
        '     *Called by: GetDefaultBufferGraphicsInformation
        '     * Called by: DrawLegendNumericLabels
        '     * DrawLegendTitle
        '     * and Condensed table creation section of
        '     * ConnectCalculatedLineLimitsWithDrawnLines, SaveJustLinePlotAsMetafile,
        '     * and SetLineWidthsAndVerticalLinesDrawn
        '     * in my modGridResize module,        ReAlignDialectControlsForDialectCellSizeChangeForSynthesizedData:
        '     * sub Form_Activate,          In:
        '     * frmSADA.DoReadParametricData
        '     *******************************************************
        '     *This value should be roughly much smaller than the corresponding height,
        '     *since in alligning our axes labels we need to assume that generally the
        '     *labels are centered around the tick marking locations.
        '     *This may cause the labels to be sort of off center.
        Get
            SpacingPercentBetweenXTitleAndXAxis = mdSpacingPercentBetweenXTitleAndXAxis
        End Get
        Set(ByVal Value As Double)
            mdSpacingPercentBetweenXTitleAndXAxis = Value
        End Set
    End Property

    ' ************************
    Public Property SpacingPercentBetweenYTitleAndYAxis() As Double
        '    *****************************************************
        '     *Called by: DrawCorrelationMouseLine
        '     *
        '     * DrawACostReaderLine
        '     * ConnectCalculatedLineLimitsWithDrawnLines
        '     * DrawACostReaderSymbolOverTheMap
        '     * frmGraphicsViewer.EditSlopesTheLineDrawingWay_In_Progress,         CopyUsersMouseXLocation_Real
        '     *and
        '     * GetDefaultBufferGraphicsInformation
        '     *******************************************************
        '     *
        Get
            SpacingPercentBetweenYTitleAndYAxis = mdSpacingPercentBetweenYTitleAndYAxis
        End Get
        Set(ByVal Value As Double)
            mdSpacingPercentBetweenYTitleAndYAxis = Value
        End Set
    End Property

    ' ***************
    Public Property TitleInformation() As clsTitles
        '     *****************************************************
        '     *
        '     *GetDefaulBufferGraphicsInformation
        '     *SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     * SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     * frmGraphiicsViewer.DrawLegPlot, Legend_Creation_Section
        '     * Do_Legend_Necessary_Parts,
        '     * DrawCorrelationTitlesOntoPicture
        '     * DrawHeightOrDepthAtLineLocation
        '     *******************************************************
        Get
            TitleInformation = mclsTitleInformation
        End Get
        Set(ByVal Value As clsTitles)
            mclsTitleInformation = Value
        End Set
    End Property

    ' **************
    Public Property AxisFormat() As clsAxisFormats
        '     *****************************************************
        '     *
        '     *Legend_Creation_Section
        '     * called By GetDefaultBufferGraphicsInformation
        '     *******************************************************
        '     *
        Get
            AxisFormat = mclsAxisFormat
        End Get
        Set(ByVal Value As clsAxisFormats)
            mclsAxisFormat = Value
        End Set
    End Property

    ' *************
    Public Property Bottom() As Double
        '     *****************************************************
        '     *this will setup the default values of the bottom right hand corner of
        '     *the graphics which will relate it to the lower left hand corner
        '     *of the picture box.  We assume that the screen coordinate lower
        '     *left hand corner represents a 0 value or zeroeth value of our graphics
        '     *canvas
        '     *Called by:
        '     *GetDefaultBufferGraphicsInformation
        '     *******************************************************
        '     *
        Get
            Bottom = mdBottom
        End Get
        Set(ByVal Value As Double)
            mdBottom = Value
        End Set
    End Property

    ' *************
    Public Property Right() As Double
        '    *****************************************************
        '     *Called by:
        '     *GetDefaultBufferGraphicsInformation
        '     *Legend_Creation_Section
        '     *******************************************************
        '     *
        Get
            Right = mdRight
        End Get
        Set(ByVal Value As Double)
            mdRight = Value
        End Set
    End Property

    ' *************
    Public Property Left() As Double
        '     *****************************************************
        '     *Called by:
        '     *GetDefaultBufferGraphicsInformation
        '     *Legend_Creation_Section
        '     *******************************************************
        '     *
        Get
            Left = mdLeft
        End Get
        Set(ByVal Value As Double)
            mdLeft = Value
        End Set
    End Property

    ' *************
    Public Property Top() As Double
        '     *****************************************************
        '     *Called by:
        '     *GetDefaultBufferGraphicsInformation
        '     *******************************************************
        '     *
        Get
            Top = mdTop
        End Get
        Set(ByVal Value As Double)
            mdTop = Value
        End Set
    End Property

    ' ************
    Public Property HorizontalPlotMaximum() As Double
        '     *****************************************************
        '     *
        '     *Ensures that we can store right now as a global variable and then close the
        '     *recording information of the image later on.
        '     *
        '     *Called by the following parties:
        '     *
        '     *Called by:
        '     *          Do_Legend_Necessary_Parts
        '     *          ConnectCalculatedLineLimitsWithDrawnLines
        '     *          GetDefaultBufferGraphicsInformation: frmSADA.DoReadParametricData
        '     *
        '     *end listing of outside routines
        Get
            HorizontalPlotMaximum = mdHorizontalPlotMaximum
        End Get
        Set(ByVal Value As Double)
            ' The plot limits drive every translation. Setting the maximum equal to the minimum
            ' collapses that axis onto the axis line in the forward translation and onto the
            ' minimum in the screen back-translation.
            mdHorizontalPlotMaximum = Value
        End Set
    End Property

    ' ************
    Public Property VerticalPlotMaximum() As Double
        '    *****************************************************
        '     *Ensures that we can store right now as a global variable and then close the
        '     *recording information of the image later on.
        '     *
        '     *Called by the following parties:
        '     *
        '     *Called by:
        '     *          Do_Legend_Necessary_Parts
        '     *          ConnectCalculatedLineLimitsWithDrawnLines
        '     *          GetDefaultBufferGraphicsInformation: frmSADA.DoReadParametricData
        '     *          frmGraphicsViewer.ColorCodeLines
        Get
            VerticalPlotMaximum = mdVerticalPlotMaximum
        End Get
        Set(ByVal Value As Double)
            ' Together with VerticalPlotMinimum, this sets the vertical span that
            ' SelectableRadiusForLineEditing and the translations measure against.
            mdVerticalPlotMaximum = Value
        End Set
    End Property

    ' **************
    Public Property VerticalPlotMinimum() As Double
        '    ******************************************************
        '     * Ensures that we can store right now as a global variable and then close the
        '     * recording information of the image later on.
        '     * Called by the following parties:
        '     * Called by:
        '     * Do_Legend_Necessary_Parts
        '     * ConnectCalculatedLineLimitsWithDrawnLines
        '     * GetDefaultBufferGraphicsInformation: frmSADA.DoReadParametricData end listing

        Get
            VerticalPlotMinimum = mdVerticalPlotMinimum
        End Get
        Set(ByVal Value As Double)
            mdVerticalPlotMinimum = Value
        End Set
    End Property

    ' *************
    Public Property HorizontalPlotMinimum() As Double
        '   *****************************************************
        '     *Ensures that we can store right now as a global variable and then close the
        '     *recording information of the image later on.
        '     *
        '     *Called by the following parties:
        '     *
        '     *Called by:
        '     *          Do_Legend_Necessary_Parts
        '     *          ConnectCalculatedLineLimitsWithDrawnLines
        '     *          GetDefaultBufferGraphicsInformation: frmSADA.DoReadParametricData
        '     *
        '     *end listing of outside routines
        '     *
        Get
            HorizontalPlotMinimum = mdHorizontalPlotMinimum
        End Get
        Set(ByVal Value As Double)
            mdHorizontalPlotMinimum = Value
        End Set
    End Property

    ' *****************
    Public Property XAxisVerticalPosition() As Double
        '     *****************************************************
        '     *Legend_Creation_Section Called by:
        '     *GetDefaultBufferGraphicsInformation
        '     *************************************************
        '     *
        Get
            XAxisVerticalPosition = mdXAxisVerticalPosition
        End Get
        Set(ByVal Value As Double)
            ' Changing this moves the graph position of the vertical minimum and the reported plot
            ' origin together.
            mdXAxisVerticalPosition = Value
        End Set
    End Property

    ' ******************
    Public Property LegendHorizontalPosition() As Double
        '     **************************************************
        '     *Legend_Creation_Section  Called By GetDefaultBufferGraphicsInformation
        '     *******************************************************
        Get
            LegendHorizontalPosition = mdLegendHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdLegendHorizontalPosition = Value
        End Set
    End Property
    '
    ' *******************
    Public Property XLocationOfMaximumXValue() As Double
        '     *****************************************************
        '     *Legend_Creation_Section   Called By: GetDefaultBufferGraphicsInformation
        '     *******************************************************
        '     *
        Get
            XLocationOfMaximumXValue = mdXLocationOfMaximumXValue
        End Get
        Set(ByVal Value As Double)
            mdXLocationOfMaximumXValue = Value
        End Set
    End Property

    ' *******************
    Public Property XLocationOfMinimumXValue() As Double
        '     **************************************************
        '     *Legend_Creation_Section   Called By: GetDefaultBufferGraphicsInformation
        '     *******************************************************
        '     *

        Get
            XLocationOfMinimumXValue = mdXLocationOfMinimumXValue
        End Get
        Set(ByVal Value As Double)
            mdXLocationOfMinimumXValue = Value
        End Set
    End Property

    ' ****************
    Public Property YAxisHorizontalPosition() As Double
        '    *****************************************************
        '     *Called by:
        '     *GetDefaultBufferGraphicsInformation
        '     *******************************************************
        '     *
        Get
            YAxisHorizontalPosition = mdYAxisHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            ' Changing this moves the graph position of the horizontal minimum and the reported
            ' plot origin together.
            mdYAxisHorizontalPosition = Value
        End Set
    End Property

    ' ******************
    Public Property YAxisLabelsHorizontalPosition() As Double
        '    *****************************************************
        '     *Called by: GetDefaultBufferGraphicsInformation SaveJustLinePlotAsMetafile
        '     * SetLineWidthsAndVerticalLinesDrawn
        '     * DrawLegendTitle
        '     * DrawMultipleVerticalLinesInAprofile
        '     *******************************************************
        '     *
        Get
            YAxisLabelsHorizontalPosition = mdYAxisLabelsHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdYAxisLabelsHorizontalPosition = Value
        End Set
    End Property

    ' *******************
    Public Property YLocationOfMaximumYValue() As Double
        '     *****************************************************
        '     *Legend_Creation_Section   Called By: GetDefaultBufferGraphicsInformation
        '     *******************************************************
        '     *
        Get
            YLocationOfMaximumYValue = mdYLocationOfMaximumYValue
        End Get
        Set(ByVal Value As Double)
            mdYLocationOfMaximumYValue = Value
        End Set
    End Property

    '
    ' *************
    Public Property YLocationOfMinimumYValue() As Double
        '    *****************************************************
        '     *Legend_Creation_Section   Called By: GetDefaultBufferGraphicsInformation
        '     *******************************************************
        Get
            YLocationOfMinimumYValue = mdYLocationOfMinimumYValue
        End Get
        Set(ByVal Value As Double)
            mdYLocationOfMinimumYValue = Value
        End Set
    End Property

    ' *****************
    Public Property TitleVerticalPosition() As Double
        '     *****************************************************
        '     *SAVING.cls SAVING: Called By GetDefaultBufferGraphicsInformation
        '     *SaveJustLinePlotAsMetafile: frmGraphicsViewer
        '     *SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     *DrawLegend
        '     * DrawLegendPlot
        '     *Legend_Creation_Section
        '     *Do_Legend_Necessary_Parts,
        '     *DrawCorrelationTitlesOntoPicture
        '     *DrawHeightOrDepthAtLineLocation
        '     *******************************************************
        '     *
        Get
            TitleVerticalPosition = mdTitleVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdTitleVerticalPosition = Value
        End Set
    End Property

    ' ******************
    Public Property TitleHorizontalPosition() As Double

        Get
            TitleHorizontalPosition = mdTitleHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdTitleHorizontalPosition = Value
        End Set
    End Property

    '*****************
    Public Property Maintitle() As String
        '     ***************************************************
        '     *Called by:
        '     *Do_Legend_Necessary_Parts,
        '     *DrawCorrelationTitlesOntoPicture,
        '     *GetDefaultBufferGraphicsInformation,
        '     *DrawHeightOrDepthAtLineLocation
        '     *SaveJustLinePlotAsMetafile
        '     *SetLineWidthsAndVerticalLinesDrawn
        '     *DrawLegendPlot
        '     *DrawLegend
        '     *Legend_Creation_Section
        '     *******************************************************
        '
        Get
            Maintitle = msMainTitle
        End Get
        Set(ByVal Value As String)
            msMainTitle = Value
        End Set
    End Property

    ' ************
    Public Property YAxisTitle() As String
        '     ***************************************************
        '     *
        '     *Called by:
        '     *DrawHeightOrDepthAtLineLocation
        '     *GetDefaultBufferGraphicsInformation
        '     *SaveJustLinePlotAsMetafile
        '     *SetLineWidthsAndVerticalLinesDrawn
        '     *Legend_Creation_Section.
        '     * Do_Legend_Necessary_Parts
        '     *******************************************************
        '     *
        Get
            YAxisTitle = msYAxisTitle
        End Get
        Set(ByVal Value As String)
            msYAxisTitle = Value
        End Set
    End Property

    ' *************
    Public Property XAxisTitle() As String
        '    *****************************************************
        '     *Called by:
        '     *GetDefaultBufferGraphicsInformation
        '     *DrawCorrelationTitlesOntoPicture
        '     *SaveJustLinePlotAsMetafile
        '     *SetLineWidthsAndVerticalLinesDrawn
        '     *DrawLegendPlot
        '     *Legend_Creation_Section
        '     *public sub CopyUsersMouseXLocation_Real
        '     *DrawHeightOrDepthAtLineLocation
        '     *******************************************************
        '     *
        Get
            XAxisTitle = msXAxisTitle
        End Get
        Set(ByVal Value As String)
            msXAxisTitle = Value
        End Set
    End Property

    ' *********************
    Public Property XAxisTitleVerticalPosition() As Double
        '     *****************************************************
        '     *Called by GetDefaultBufferGraphicsInformation
        '     *DrawCorrelationTitlesOntoPicture
        '     *SaveJustLinePlotAsMetafile
        '     *SetLineWidthsAndVerticalLinesDrawn
        '     *DrawLegendPlot
        '     *Legend_Creation_Section
        '     *Do_Legend_Necessary_Parts,
        '     *DrawHeightOrDepthAtLineLocation
        '     *******************************************************
        '     *
        Get
            XAxisTitleVerticalPosition = mdXAxisTitleVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdXAxisTitleVerticalPosition = Value
        End Set
    End Property

    ' **********************
    Public Property YAxisTitleVerticalPosition() As Double
        '     *****************************************************
        '     *Called by GetDefaultBufferGraphicsInformation
        '     *Do_Legend_Necessary_Parts,
        '     *Legend_Creation_Section
        '     *******************************************************
        '     *
        Get
            YAxisTitleVerticalPosition = mdYAxisTitleVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdYAxisTitleVerticalPosition = Value
        End Set
    End Property

    ' ********************
    Public Property XAxisTitleHorizontalPosition() As Double
        '     *****************************************************
        '     *Called by GetDefaultBufferGraphicsInformation
        '     *DrawCorrelationTitlesOntoPicture
        '     *SaveJustLinePlotAsMetafile
        '     *SetLineWidthsAndVerticalLinesDrawn
        '     *Legend_Creation_Section
        '     *******************************************************
        '     *
        Get
            XAxisTitleHorizontalPosition = mdXAxisTitleHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdXAxisTitleHorizontalPosition = Value
        End Set
    End Property

    ' **********************
    Public Property YAxisTitleHorizontalPosition() As Double
        '     *****************************************************
        '     *   GetDefaultBufferGraphicsInformation
        '     *DrawHeightOrDepthAtLineLocation
        '     *SaveJustLinePlotAsMetafile
        '     *SetLineWidthsAndVerticalLinesDrawn
        '     *DrawLegendTitle
        '     *DrawMultipleVerticalLinesInAnProfile
        '     *Do_Legend_Necessary_Parts
        '     *******************************************************
        '     *
        Get
            YAxisTitleHorizontalPosition = mdYAxisTitleHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdYAxisTitleHorizontalPosition = Value
        End Set
    End Property

    ' ****************
    Public Property YAxisNumberFormat() As String
        '     *****************************************************
        '     *Called by GetDefaultBufferGraphicsInformation
        '     *******************************************************
        Get
            YAxisNumberFormat = msYAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            msYAxisNumberFormat = Value
        End Set
    End Property

    ' *****************
    Public Property XAxisNumberFormat() As String
        '     *****************************************************
        '     *Called by GetDefaultBufferGraphicsInformation
        '     *******************************************************
        '     *
        Get
            XAxisNumberFormat = msXAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            msXAxisNumberFormat = Value
        End Set
    End Property

    ' ***************
    Public Property PointText(ByVal i As Integer, ByVal j As Integer) As String
        '     *****************************************************
        '     *PointText property allows the specific Text of each of our points to be
        '     *stored.
        '     *PointText is a two dimensional array. This array allows the user to store
        '     *the values of point text along with a lines index.
        '     *Called by:
        '     *Do_Legend_Necessary_Parts,
        '     *Legend_Creation_Section,
        '     *DrawAOneToOnePlot
        '     *DrawNestedDataPlot
        '     *******************************************************
        '
        '
        Get
            ' Both indices must lie within the bounds set by NumberOfLines and the largest
            ' NumberOfValues, the same bounds as XValues.
            PointText = msPointText(i, j)
        End Get
        Set(ByVal Value As String)
            msPointText(i, j) = Value
        End Set
    End Property

    ' ********************
    Public Property LineWidth(ByVal i As Integer) As Integer
        '     *****************************************************
        '     *Called by:
        '     *frmSADA
        'SaveJustLinePlotAsMetafile: frmGraphicsViewer
        ' SetLineWidthsAndVerticalLinesDrawn: frmGraphicsViewer_ResizeEnd
        '     *Legend_Creation_Section
        '     *******************************************************
        Get
            ' The index is valid only after NumberOfLines has sized the array. Any index above
            ' NumberOfLines raises an error.
            LineWidth = mvarLineWidth(i)
        End Get
        Set(ByVal Value As Integer)
            mvarLineWidth(i) = Value
        End Set
    End Property

    ' ************************
    Public Property LegendName(ByVal i As Integer) As String
        '     *****************************************************
        '     *The legend section starts with the heading "GRAPH KEY".
        '     *Maybe we can follow this also and "REAL WORLD LOCATION OF A GRAPH ITEM.
        '     *Each of the points in our key should denote in a different colour and shape
        '     * the possibility that it belongs to a specific geologic
        '     *picture. This information should be gathered from the actual plot drawn and
        '     *saved and then used as it basically should be the same plot and legend if
        '      drawn again.
        '     *Any subtle changes should probably be incorporated into the legendname
        '     *information. As well the user may specify a unique legend name for the file.
        '     *Later the two should realistically be combined,
        '     *
        '     *Called by:
        '     *frmSADA.DoReadParametricData
        '     *
        '     *frmGraphicsViewer.Update_Figure_Link_Drawbutton
        '     *CheckAndUpdateLegend
        '     *Legend_Creation_Section
        Get
            LegendName = mvarLegendName(i)
        End Get
        Set(ByVal Value As String)
            ' The index is valid only after NumberOfLines has sized the array. Setting
            ' NumberOfLines again clears all names.
            mvarLegendName(i) = Value
        End Set
    End Property

    ' *********************
    Public Property LegendCanvas() As System.Drawing.Graphics
        '     *****************************************************
        '     *exclusively to the DrawALegend at page one.
        '     *Also. there may be some problems with the coordinates system and legend.
        '     *Called by:
        '     *DrawALegend
        '     *******************************************************
        '     *
        Get
            LegendCanvas = mLegendCanvas
        End Get
        Set(ByVal Value As System.Drawing.Graphics)
            mLegendCanvas = Value
        End Set
    End Property

    ' *****************
    Public Property NumberOfValues(ByVal i As Integer) As Integer
        '     *****************************************************
        '     *NOTE:
        '     *LINE 6 HAS THE BIGGEST NUMBER OF POINTS ON IT SO IT NAD ENOUGH ROOM TO CREATE
        '     *ENOUGH ARRAY ROOM FOR ALL OF THE LINES
        '     *
        '     *Called by:
        '     *GetDefaultBufferGraphicsInformation
        '     *DrawAOneToOnePlot
        '     *DrawNestedDataPlot
        '     *Do_Legend_Necessary_Parts,
        '     *Legend_Creation_Section
        '     *******************************************************
        '     *
        '     *
        Get
            ' This reads only the stored count for the line. The data arrays may be larger,
            ' because they are sized to the largest count across all lines.
            NumberOfValues = mvarNumberOfValues(i)
        End Get
        Set(ByVal Value As Integer)
            Dim lIndex As Integer

            ' Each assignment rescans all lines and only ever raises MaximumNumberOfValues.
            ' Lowering one line's count never shrinks the arrays. For example, counts 10, 25 and 7
            ' on three lines give XValues bounds (3, 25).
            mvarNumberOfValues(i) = Value
            ' The scan runs from 1 to mvarNumberOfLines, so a count stored at index 0 never
            ' affects the maximum.
            For lIndex = 1 To mvarNumberOfLines
                If mvarNumberOfValues(lIndex) > MaximumNumberOfValues Then
                    MaximumNumberOfValues = mvarNumberOfValues(lIndex)
                End If
            Next
            ' ReDim Preserve may change only the last dimension. The first dimension is kept at
            ' mvarNumberOfLines, the same value the NumberOfLines setter used, and the values
            ' already stored survive the growth.
            ReDim Preserve XValues(mvarNumberOfLines, MaximumNumberOfValues)
            ReDim Preserve YValues(mvarNumberOfLines, MaximumNumberOfValues)

            ' Point text is grown in step with XValues and YValues, so PointText(i, j) is valid
            ' for the same indices as the data arrays.
            ReDim Preserve msPointText(mvarNumberOfLines, MaximumNumberOfValues)

            ' IncludeID is grown here with the same bounds as the data.
            ReDim Preserve IncludeID(mvarNumberOfLines, MaximumNumberOfValues)
        End Set
    End Property

    ' **********************
    Public Property CreateLegend() As Boolean
        '     *****************************************************
        '     *
        '     *Called by
        '     *DrawNestedDataPlot
        '     *******************************************************
        '     *
        Get
            CreateLegend = mvarCreateLegend
        End Get
        Set(ByVal Value As Boolean)
            mvarCreateLegend = Value
        End Set
    End Property

    ' **************
    Public ReadOnly Property XTitleFontSizeScaled() As Single
        '     *****************************************************
        '     *
        '     *******************************************************
        '     *Called by:
        '     *DrawLegendTitle
        '     *DrawLegendNumericLabels
        '     *Legend_Creation_Section
        '     *DrawCorrelationTitlesOntoPicture
        '     *******************************************************
        '     *
        Get
            'the user is requesting
            XTitleFontSizeScaled = FontSizeScaled(CInt(mclsTitleInformation.XTitleFont.Size), mdScalingUsedForGraphicsViewer)
        End Get
    End Property

    ' ***************
    Public ReadOnly Property YTitleFontSizeScaled() As Single
        '     *****************************************************
        '     *
        '     *******************************************************
        '     *Called by:
        '     *DrawLegendTitle
        '     *DrawLegendNumericLabels
        '     *Legend_Creation_Section
        '     *DrawCorrelationTitlesOntoPicture

        Get
            ' The font size is rounded to an integer before scaling, so fractional point sizes are
            ' lost. This needs TitleInformation to be assigned first.
            YTitleFontSizeScaled = FontSizeScaled(CInt(mclsTitleInformation.YTitleFont.Size), mdScalingUsedForGraphicsViewer)
        End Get
    End Property

    ' **************
    Public ReadOnly Property MainTitleFontSizeScaled() As Single
        ' the user is requesting
        Get
            MainTitleFontSizeScaled = FontSizeScaled(CInt(mclsTitleInformation.MainTitleFont.Size), mdScalingUsedForGraphicsViewer)
        End Get
    End Property

    ' *************
    Public ReadOnly Property XAxisFontSizeScaled() As Single
        '     *****************************************************
        '     *
        'the user is requesting

        Get
            ' This needs AxisFormat to be assigned first, and it follows the same rounding as the
            ' title sizes.
            XAxisFontSizeScaled = FontSizeScaled(CInt(mclsAxisFormat.XAxisFont.Size), mdScalingUsedForGraphicsViewer)
        End Get
    End Property

    ' ***************
    Public ReadOnly Property YAxisFontSizeScaled() As Single
        '     *****************************************************
        '     *
        '     *******************************************************
        Get
            'in scale to unity conditions and zooming in and out the width of the pen will need to be
            'the user is requesting
            YAxisFontSizeScaled = FontSizeScaled(CInt(mclsAxisFormat.YAxisFont.Size), mdScalingUsedForGraphicsViewer)
        End Get
    End Property

    ' *****************
    Public Function FontSizeScaled(ByVal alFontSize As Integer, ByVal adScalingAppliedToPicture As Double) As Single
        '     *****************************************************
        '     *
        '     *******************************************************
        '     *Called by:
        '     *graphview.frm
        '     *CopyParametricCorrelationToImage
        '     *DrawALegend
        '     *DrawCorrelationTitlesOntoPicture
        '     * XTitleFontSizeScaled, YTitleFontSizeScaled, MainTitleFontSizeScaled,
        '     * DrawHeightOrDepthAtLineLocation
        '     * DrawFontsWithVariousOrientations
        '     * DrawLegendTitle, DrawLegendNumericLabels
        '     * Calls:
        '     *******************************************************
        'Right now when we scale our shape into an image we may want to do it so
        'that the image has been divided twice into equal portions and so does the
        'scaling applied to our fontsizes.
        If adScalingAppliedToPicture = 0 Then
            ' A scaling of 0 returns the size unchanged, which matches PenWidthScaled.
            FontSizeScaled = alFontSize
        Else
            ' For example, size 12 at scaling 2 gives 6. Callers round the font size to a whole
            ' number with CInt before passing it in, so 9.75 arrives as 10.
            FontSizeScaled = alFontSize / adScalingAppliedToPicture
        End If
    End Function

    ' *************
    Public Property NumberOfLines() As Integer
        '     *****************************************************
        '     *Called by:
        '     *GetDefaultBufferGraphicsInformation
        '     *ConnectCalculatedLineLimitsWithDrawnLines
        '     * Legend_Creation_Section
        '     *******************************************************
        '     *
        '     *
        Get
            ' Returns the stored count, which is also the upper bound of every per-line array.
            NumberOfLines = mvarNumberOfLines
        End Get
        Set(ByVal Value As Integer)
            mvarNumberOfLines = Value
            ' Setting NumberOfLines discards every per-line array, including all X and Y values,
            ' point text and colours. It must be set before any NumberOfValues, colour, width,
            ' style, type or legend name, and setting it again wipes what was stored.
            MaximumNumberOfValues = 0
            ReDim mvarLineType(mvarNumberOfLines)
            ReDim mvarLineStyle(mvarNumberOfLines)
            ReDim mdLineRedValue(mvarNumberOfLines)
            ReDim mdLineBlueValue(mvarNumberOfLines)
            ReDim mdLineGreenValue(mvarNumberOfLines)
            ReDim mvarLegendName(mvarNumberOfLines)
            ReDim mvarNumberOfValues(mvarNumberOfLines)
            ' The point dimension starts at 0 here and grows later through ReDim Preserve in
            ' NumberOfValues. Any value stored before that growth has only slot 0 to go into.
            ReDim XValues(mvarNumberOfLines, 0)
            ReDim YValues(mvarNumberOfLines, 0)
            ReDim msPointText(mvarNumberOfLines, 0)
            ReDim IncludeID(mvarNumberOfLines, 0)
            ReDim mvarLineWidth(mvarNumberOfLines)
        End Set
    End Property

    ' *********************
    Public Property LineStyle(ByVal i As Integer) As Integer
        '     *****************************************************
        '    *
        '     *******************************************************
        '     *Called by:         frmSADA13
        '      frmGraphicsViewer
        '     *frmGraphicsViewer.ColorCodeLines
        '     *SaveJustLinePlotAsMetafile
        '     *SetLineWidthsAndVerticalLinesDrawn
        '     *DrawAboveBelowAxisPoint
        '     *DrawALine
        '     *DrawOneToOnePlot
        '     *Legend_Creation_Section
        '     *******************************************************
        Get
            LineStyle = mvarLineStyle(i)
        End Get
        Set(ByVal Value As Integer)
            ' The index is valid only after NumberOfLines has sized the array.
            mvarLineStyle(i) = Value
        End Set
    End Property

    '*************
    Public Property LineType(ByVal i As Integer) As Integer
        '     *****************************************************
        '     *frmSADA
        '     * GetDefaultBufferGraphicsInformation
        '     * frmGraphicVIewer.SaveJustLinePlotAsMetaFile
        '     * SetLineWidthsandVerticallinesDrawn
        '     * DrawAOneToOnePlot
        '     * do legend necessary part
        '     * Legend_Creation_Section
        Get
            LineType = mvarLineType(i)
        End Get
        Set(ByVal Value As Integer)
            ' The index is valid only after NumberOfLines has sized the array, and it is lost when
            ' NumberOfLines is set again.
            mvarLineType(i) = Value
        End Set
    End Property

    ' *****************
    Public Property TheStatusBar() As Object
        Get
            TheStatusBar = mvarTheStatusBar
        End Get

        Set(ByVal Value As Object)
            mvarTheStatusBar = Value
        End Set
    End Property

    ' *****************
    Public Property TheForm() As Object
        Get
            TheForm = mvarTheForm
        End Get

        Set(ByVal Value As Object)
            mvarTheForm = Value
        End Set
    End Property

    ' *************
    Public Property SourcePictureBox() As Object
        Get
            SourcePictureBox = mvarSourcePictureBox
        End Get

        Set(ByVal Value As Object)
            mvarSourcePictureBox = Value
        End Set
    End Property

    ' ****************
    Public Property ScaleWidth() As Double
        '     *****************************************************
        '     *The scale width is the horizontal axis of the point to be plotted on a
        '     *scale.
        Get
            ScaleWidth = mvarScaleWidth
        End Get
        Set(ByVal Value As Double)
            mvarScaleWidth = Value
        End Set
    End Property

    ' ***************
    Public Property Scaletop() As Double
        '     *******************************************************
        '     *
        Get
            Scaletop = mvarScaletop
        End Get

        Set(ByVal Value As Double)
            mvarScaletop = Value
        End Set
    End Property

    ' ****************
    Public Property ScaleLeft() As Double
        '     *******************************************************
        '     *
        Get
            ScaleLeft = mvarScaleLeft
        End Get
        Set(ByVal Value As Double)
            mvarScaleLeft = Value
        End Set
    End Property

    ' ******************
    Public Property ScaleHeight() As Double
        '     ****************************************************
        '     *
        Get
            ScaleHeight = mvarScaleHeight
        End Get
        Set(ByVal Value As Double)
            mvarScaleHeight = Value
        End Set
    End Property

    ' ************
    Public Property PictureContent() As Double
        Get
            PictureContent = mvarPictureContent
        End Get
        Set(ByVal Value As Double)
            mvarPictureContent = Value
        End Set
    End Property

    ' *****************
    Public Property PictureBox() As PictureBox
        Get
            PictureBox = mvarPictureBox
        End Get
        Set(ByVal Value As PictureBox)
            ' TranslateScreenCoordinatesIntoRealWorldCoordinates,
            ' TranslateRealWorldCoordinatesIntoScreenCoordinates and the drawing routines all use
            ' this box, and its height fixes the vertical flip.
            mvarPictureBox = Value
        End Set
    End Property

    ' ***************
    Public Property PictureBoxBitmap() As System.Drawing.Bitmap
        Get
            PictureBoxBitmap = mPictureBoxBitmap
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            mPictureBoxBitmap = Value
        End Set
    End Property

    ' *****************
    Public Property PaperStyle() As Integer
        Get
            PaperStyle = mvarPaperStyle
        End Get
        Set(ByVal Value As Integer)
            mvarPaperStyle = Value
        End Set
    End Property

    '******************************
    Public Sub New()
        MyBase.New()
        ' Five tick marks is the default for both axes. This writes the field directly, so the
        ' label arrays are not allocated until NumberOfTickMarks is assigned.
        mlNumberOfTickMarks = 5 'this will be the default number of ticks on both the X and Y axis unless the user determines that it should be set differently
        ' These spacings are fractions of the plot size, so 0.016 is 1.6 percent of the relevant
        ' length.
        mdHorizontalTickMarkPercentSize = 0.016 'this may need to be scaled further
        mdSpacingPercentBetweenYTitleAndYAxis = 0.016
        mdSpacingPercentBetweenXTitleAndXAxis = 0.016
        ' The title gap is a fraction too: 0.1 leaves a tenth of the picture between the main
        ' title and the plot.
        mdSpacingPercentBetweenMainTitleAndPicture = 0.1 'as are the other empirical fractions
        ' The default factor of 1.2 is stored here for the routines that draw multiple vertical
        ' profiles.
        MultipleVerticalProfileFudgeFactor = 1.2
    End Sub
End Class
