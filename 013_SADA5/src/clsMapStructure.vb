Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Holds map extents, titles, axis and legend layout, and point and block data, and converts
''' between screen, picture-box and map coordinates. Two mappings exist side by side. The linear
''' conversions stretch Left..Right and Top..Bottom over the whole box, while the canvas matrices
''' use one uniform scale taken from the governing side. Array sizes follow their count properties,
''' which reallocate and clear the arrays on every set.
''' </summary>
Public Class clsMapStructure
	
	Public PictureProperties As clsPictureProperties
	Public NewSampleResultData As clsNewSampleResults
    Public CurrentLayerID As Integer
	Public CompleteMapResults As clsMapResult
	Public GridDefinition As clsGridDefinition
	Public ShowLegendIfAppropriate As Boolean
    Private mcolGISInternals As colGISInternals
    Private mThe3dViewer As AxThreeD.AxSee3D
    Public StaticCopyOfBaseBitmap As System.Drawing.Bitmap
    Public ColorPreferencesForVariousItems As clsColorPreferencesForVariousItems
    'the following two are for drawing the information that is displayed in the legend
    Private mLegendBitmap As System.Drawing.Bitmap
    Private mLegendGraphicsCanvas As System.Drawing.Graphics

    Private mDrawLegendTickMarks As Boolean

    Private mPictureBoxBitmap As System.Drawing.Bitmap
    Private mPictureBoxDrawingBufferBitmap As System.Drawing.Bitmap

    Private mEngineeringAnnotationsHorizontalCanvas As System.Drawing.Graphics
    Private mEngineeringAnnotationsVerticalCanvas As System.Drawing.Graphics
    'this combination is for drawing the engineering annotations

    'the default graphics scaling for anything being drawn
    'this will be set to one if using absolute coordinates and
    'will be a scale value when using relative coordinates
    Private mdScalingUsedForGraphicsViewer As Single
    Public mMatrixUsedForRelativeDrawing As System.Drawing.Drawing2D.Matrix     'graphics canvas matrix used to set the sacling for relative drawing
    Private mMatrixUsedToFlipAndScaleGraphicsCanvas As System.Drawing.Drawing2D.Matrix
    Private mMatrixUsedToFlipAndScaleLegendGraphicsCanvas As System.Drawing.Drawing2D.Matrix
    Private mpbxEngineeringPlotVerticalLegendPicturebox As System.Windows.Forms.PictureBox
    Private mpbxEngineeringPlotHorizontalLegendPicturebox As System.Windows.Forms.PictureBox
    Private mlTwoDimensionalViewerState As Integer
    Private mclsEngineeringAnnotations As clsEngineeringAnnotations
    Private mdDataBlockZSize As Double
    Private mdDataBlockYSize As Double
    Private mdDataBlockXSize As Double
    Private mbPlotDataAsCircles_BlocksIfFalse As Boolean
    Private msTrueZAxisTitle As String
    Private msTrueYAxisTitle As String
    Private msTrueXAxisTitle As String
    Private mbUseDefaultThreeDView As Boolean
    Private mclsAxisFormat As clsAxisFormats
    Private mclsTitleInformation As clsTitles
    Private mbScaleToUnity As Boolean
    Private mshpShape As Object
    Private mlStatusPanelIndex As Integer
    Private msStatusBarMessage As String
    Private msBlockResolutionCaption As String
    Private mbDataArePlottedWithLocationOnly As Boolean
    Private mdXAxisVerticalPosition As Double
    Private mdLegendHorizontalPosition As Double
    Private mdYAxisHorizontalPosition As Double
    Private mlDataClusterIndex() As Integer
    Private mlNewSamplingChoice As Integer
    Private msMainTitle As String
    Private mdTitleVerticalPosition As Double
    Private mdTitleHorizontalPosition As Double
	Private mdMassToClean As Double
	Private msXAxisTitle As String
	Private mdXAxisTitleVerticalPosition As Double
	Private mdXAxisTitleHorizontalPosition As Double
	Private mdYAxisTitleVerticalPosition As Double
	Private mdYAxisTitleHorizontalPosition As Double
	Private mlNumberOfTickMarks As Integer
	Private msXAxisNumberFormat As String
	Private msYAxisNumberFormat As String
	Private msYAxisTitle As String
	Private mdVolumeToClean As Double
	Private mvarPrintLayerWithNewSampleLocation As Boolean
	Private mvarLeft As Double
	Private mvarRight As Double
	Private mvarTop As Double
	Private mvarBottom As Double
	Private mvarPictureContent As Double
	Private mvarShowLabels As Boolean
	Private mvarEastingMinimum As Double
	Private mvarEastingMaximum As Double
	Private mvarNorthingMinimum As Double
	Private mvarNorthingMaximum As Double
	Private mvarVerticalMinimum As Double
	Private mvarVerticalMaximum As Double
	Private mvarHorizontalPlotMinimum As Double
	Private mvarHorizontalPlotMaximum As Double
	Private mvarVerticalPlotMinimum As Double
	Private mvarVerticalPlotMaximum As Double
	Private mvarDataPlotMinimum As Double
	Private mvarDataPlotMaximum As Double
    Private mvarIsZoomed As Boolean
    Private mvarScaleWidth As Double
    Private mvarScaleHeight As Double
    Private mvarScaleLeft As Double
    Private mvarScaletop As Double
    Private mvarShowingGIS As Boolean
    Private mvarLayerMinimum As Double
    Private mvarLayerMaximum As Double
	Public LabelInformation() As String
	Private mvarPaperStyle As Integer
	Private mvarTheForm As System.Windows.Forms.Form
    Private mvarTheStatusBar As AxComctlLib.AxStatusBar
    Private mvarPictureBox As System.Windows.Forms.PictureBox
    Private mpbxHorizontalAnnotationLegend As System.Windows.Forms.PictureBox
	Private mpbxVerticalAnnotationLegend As System.Windows.Forms.PictureBox
	Private mvarDataPlotRange As Double
	Public PointDataEasting() As Double
	Public PointDataNorthing() As Double
	Public PointDataDepth() As Double
	Public PointDataValue() As Double
	Public PointDataScreenedOut() As Boolean
	Public PointDataIncluded() As Boolean
	Private mvarNumberOfData As Integer
	Private mvarPlotRadius As Double
	Private mvarShowPolygons As Boolean
	Private mvarNumberOfHorizontalBlocks As Integer
	Private mvarNumberOfVerticalBlocks As Integer
	Private mvarHorizontalBlockSize As Double
	Private mvarVerticalBlockSize As Double
	Private mvarHorizontalBlockStart As Double
	Private mvarVerticalBlockStart As Double
	Private mvarIncludeTheBlock() As Boolean
	Private mvarBlockValue() As Double
	Private mvarNumberOfNewSamples As Integer
    Private mvarNewDataStructure(,) As Double
    Private mpbxColorLegend As System.Windows.Forms.PictureBox
    Private mvarLegend As clsLegend
    'the following twelve variables define the location (in map coordinates)
    'of the various legend symbols/shapes
    'top and bottom of the legend picture box
    Private mdLegendPictureTop As Double
    Private mdLegendPictureLeft As Double   'left and right of the legend picture box
    Private mdLegendPictureRight As Double
    Private mdLegendPictureBottom As Double
    Private mdLegendFixedUpperLimitTop As Double    'top and bottom of the fixed-size rectangle at the top of the legend
    Private mdLegendFixedUpperLimitBottom As Double
    Private mdLegendFixedLowerLimitTop As Double    'top and bottom of the fixed-size rectangle at the bottom of the legend
    Private mdLegendFixedLowerLimitBottom As Double
    Private mdLegendGradientTop As Double   'top and bottom lines for the gradient colors
    Private mdLegendGradientBottom As Double
    Private mdLegendBorderLeft As Double    'left and right for the rectangular frame around the legend
    Private mdLegendBorderRight As Double
    Private mvarStatusBar As System.Windows.Forms.StatusBar
    Private mlNumberOfBlocksToClean As Integer
    Private mdVerticalTickMarkPercentSize As Double
    Private mdHorizontalTickMarkPercentSize As Double
    Private mdSpacingPercentBetweenXTitleAndXAxis As Double
    Private mdSpacingPercentBetweenYTitleAndYAxis As Double
    Private mdSpacingPercentBetweenMainTitleAndPicture As Double
    Private mdRadiusMultiplier As Double
    Private mGraphicsCanvas As System.Drawing.Graphics
    Private mclsSiteBoundary As clsDataSpatialExtent
    Private mpbxEngineeringLegendPictureBox As System.Windows.Forms.PictureBox
    Private mdLegendTickLabelLeft As Double
    Private mdXAxisTickMarkSize As Double
    Private mdYAxisTickMarkSize As Double
    Private mdSpacingGap As Double
    Private mdYAxisLabelsHorizontalPosition As Double
    Private mdYAxisTickStartHorizontalPosition As Double
    Private mdXAxisTickStartVerticalPosition As Double
    Private mdXAxisLabelVerticalPosition As Double
    Private mdMaximumXInGraphicsCoordinates As Double
    Private mdMaximumYInGraphicsCoordinates As Double
    Private mdXAxisTitleHeight As Double
    Public Property LegendGraphicsCanvas() As System.Drawing.Graphics
        Get
            LegendGraphicsCanvas = mLegendGraphicsCanvas
        End Get
        Set(ByVal Value As System.Drawing.Graphics)
            mLegendGraphicsCanvas = Value
        End Set
    End Property
    Public Property LegendBitmap() As System.Drawing.Bitmap
        Get
            LegendBitmap = mLegendBitmap
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            mLegendBitmap = Value
        End Set
    End Property
    Public Property The3dViewer() As AxThreeD.AxSee3D
        Get
            The3dViewer = mThe3dViewer
        End Get
        Set(ByVal Value As AxThreeD.AxSee3D)
            mThe3dViewer = Value
        End Set
    End Property
    Public Property GISInternals() As colGISInternals
        Get
            GISInternals = mcolGISInternals
        End Get
        Set(ByVal Value As colGISInternals)
            mcolGISInternals = Value
        End Set
    End Property
    Public Property XAxisTitleHeight() As Double
        Get
            XAxisTitleHeight = mdXAxisTitleHeight
        End Get
        Set(ByVal Value As Double)
            mdXAxisTitleHeight = Value
        End Set
    End Property
    ''' <summary>
    ''' The origin is where the axes cross: X comes from the Y axis position and Y from the X axis
    ''' position. Point holds Integers, so the Double positions are rounded half to even.
    ''' </summary>
    Public ReadOnly Property PlotOriginInGraphicsCoordinates() As System.Drawing.Point
        Get
            PlotOriginInGraphicsCoordinates.X = mdYAxisHorizontalPosition
            PlotOriginInGraphicsCoordinates.Y = mdXAxisVerticalPosition
        End Get
    End Property
    Public Property MaximumYInGraphicsCoordinates() As Double
        Get
            MaximumYInGraphicsCoordinates = mdMaximumYInGraphicsCoordinates
        End Get
        Set(ByVal Value As Double)
            mdMaximumYInGraphicsCoordinates = Value
        End Set
    End Property
    Public Property MaximumXInGraphicsCoordinates() As Double
        Get
            MaximumXInGraphicsCoordinates = mdMaximumXInGraphicsCoordinates
        End Get
        Set(ByVal Value As Double)
            mdMaximumXInGraphicsCoordinates = Value
        End Set
    End Property
    Public Property TitleVerticalPosition() As Double
        Get
            TitleVerticalPosition = mdTitleVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdTitleVerticalPosition = Value
        End Set
    End Property
    Public Property XAxisLabelVerticalPosition() As Double
        Get
            XAxisLabelVerticalPosition = mdXAxisLabelVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdXAxisLabelVerticalPosition = Value
        End Set
    End Property
    Public Property XAxisTickStartVerticalPosition() As Double
        Get
            XAxisTickStartVerticalPosition = mdXAxisTickStartVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdXAxisTickStartVerticalPosition = Value
        End Set
    End Property
    Public Property YAxisTickStartHorizontalPosition() As Double
        Get
            YAxisTickStartHorizontalPosition = mdYAxisTickStartHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdYAxisTickStartHorizontalPosition = Value
        End Set
    End Property
    Public Property TitleHorizontalPosition() As Double
        Get
            TitleHorizontalPosition = mdTitleHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdTitleHorizontalPosition = Value
        End Set
    End Property
    Public Property YAxisLabelsHorizontalPosition() As Double
        Get
            YAxisLabelsHorizontalPosition = mdYAxisLabelsHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdYAxisLabelsHorizontalPosition = Value
        End Set
    End Property
    Public Property SpacingGap() As Double
        Get
            SpacingGap = mdSpacingGap
        End Get
        Set(ByVal Value As Double)
            mdSpacingGap = Value
        End Set
    End Property
    Public Property YAxisTickMarkSize() As Double
        Get
            YAxisTickMarkSize = mdYAxisTickMarkSize
        End Get
        Set(ByVal Value As Double)
            mdYAxisTickMarkSize = Value
        End Set
    End Property
    Public Property XAxisTickMarkSize() As Double
        Get
            XAxisTickMarkSize = mdXAxisTickMarkSize
        End Get
        Set(ByVal Value As Double)
            mdXAxisTickMarkSize = Value
        End Set
    End Property
    Public Property PictureBoxBitmap() As System.Drawing.Bitmap
        Get
            PictureBoxBitmap = mPictureBoxBitmap
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            mPictureBoxBitmap = Value
        End Set
    End Property
    Public Property PictureBoxDrawingBufferBitmap() As System.Drawing.Bitmap
        Get
            PictureBoxDrawingBufferBitmap = mPictureBoxDrawingBufferBitmap
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            mPictureBoxDrawingBufferBitmap = Value
        End Set
    End Property
    'property below accepts a width of one pen, and returns a width scaled to that required for the current size of the graphics PictureBox
    Default Public ReadOnly Property PenWidthScaled(ByVal adUnscaledPenWidth As Double) As Double
        Get
            'make sure we aren't trying to divide by zero
            If mdScalingUsedForGraphicsViewer = 0 Then
                ' The width is divided by pixels per map unit, so a pen drawn through the scaled
                ' canvas comes out the requested number of pixels wide. For example, scale 2.5 and
                ' width 1 give 0.4 map units. A zero scale, before any scaling is set, returns the
                ' width unchanged.
                PenWidthScaled = adUnscaledPenWidth
            Else
                PenWidthScaled = adUnscaledPenWidth / mdScalingUsedForGraphicsViewer
            End If
        End Get
    End Property
    Public Property MatrixUsedToFlipAndScaleGraphicsCanvas() As System.Drawing.Drawing2D.Matrix
        Get
            MatrixUsedToFlipAndScaleGraphicsCanvas = mMatrixUsedToFlipAndScaleGraphicsCanvas
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.Matrix)
            mMatrixUsedToFlipAndScaleGraphicsCanvas = Value
        End Set
    End Property
    Public Property MatrixUsedToFlipAndScaleLegendGraphicsCanvas() As System.Drawing.Drawing2D.Matrix
        Get
            MatrixUsedToFlipAndScaleLegendGraphicsCanvas = mMatrixUsedToFlipAndScaleLegendGraphicsCanvas
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.Matrix)
            mMatrixUsedToFlipAndScaleLegendGraphicsCanvas = Value
        End Set
    End Property
    'the following graphics property lets things be drawn at their true size
    Public Property GraphicsCanvas() As System.Drawing.Graphics
        Get
            GraphicsCanvas = mGraphicsCanvas
        End Get
        Set(ByVal Value As System.Drawing.Graphics)
            mGraphicsCanvas = Value
        End Set
    End Property
    Public Property EngineeringAnnotationsHorizontalCanvas() As System.Drawing.Graphics
        Get
            EngineeringAnnotationsHorizontalCanvas = mEngineeringAnnotationsHorizontalCanvas
        End Get
        Set(ByVal Value As System.Drawing.Graphics)
            mEngineeringAnnotationsHorizontalCanvas = Value
        End Set
    End Property
    Public Property EngineeringAnnotationsVerticalCanvas() As System.Drawing.Graphics
        Get
            EngineeringAnnotationsVerticalCanvas = mEngineeringAnnotationsVerticalCanvas
        End Get
        Set(ByVal Value As System.Drawing.Graphics)
            mEngineeringAnnotationsVerticalCanvas = Value
        End Set
    End Property
    Public Sub SetGraphicsCanvasScalingForAnnotations()
    End Sub

    'Now, we need to figure out the Open GL dimensions for the space we have to work with.
    'That dimension should be the smaller of the vertical or horizontal dimensions.
    'The coordinate system for the entire picture box should range from -100 to +100 units in both dimensions
    Public Sub SetMatrixScalingForRelativeDrawing()

        ' Same governing-side rule as the absolute scaling, but here the result is used only for
        ' the Y axis. The X scale comes from mdScalingUsedForGraphicsViewer, which only
        ' SetGraphicsCanvasScalingForAbsoluteDrawing sets. Call that first, or the X scale is
        ' zero.
        Dim ld_up_down_scaling As Double

        If mvarPictureBox.Width >= mvarPictureBox.Height Then
            'vertical scaling is the governing factor. Therefore, solve for the error in the horizontal direction
            ld_up_down_scaling = mvarPictureBox.Height / System.Math.Abs(mvarTop - mvarBottom)
        Else
            ld_up_down_scaling = mvarPictureBox.Width / System.Math.Abs(mvarRight - mvarLeft)
        End If
        'we now have an udpated value for the scalings such that either the x or y axis fits into the graphicsviewer box exactly
        'there is another consideration that we must deal with, but doing this is much more confusing than you might expect
        'now, we specify a matrix that can be used to apply scaling to the graphic canvas
        'there is a "scale" function available that becomes really confusing when you are zooming.
        'Therefore, we're going to go with the output of the Matrix directly
        'because we hope that in this particular orientation, we'll avoid the continual round-off problems that one runs into with coordinate systems
        mMatrixUsedForRelativeDrawing = New System.Drawing.Drawing2D.Matrix(mdScalingUsedForGraphicsViewer, 0, 0, -ld_up_down_scaling, 0, mvarPictureBox.Height)
        'make the upper left corner of the graphics box be (0,0)
        'notice that the above negative spatial dimension will mean that I potentially deal with any drawings that screw up their own toes
        'with regard to vectors of different "facings" (i.e. if the polygon product is screwy with this particular flip).
        'so, if either polygonation or offsetting products screw up when directions of the vectors are flipped, doing this could bite me in the butt
        'as it is, I presume that I'll have to use double-precision rather than single to ensure that I don't run into problems when I'm zooming (really defined, but zooming at least to 5 decimal places should workout)
        mMatrixUsedForRelativeDrawing.Translate(0, 0)
        ' GraphicsCanvas must already be assigned. This replaces whatever transform it had,
        ' including one set by the absolute scaling.
        With mGraphicsCanvas
            .ResetTransform()
            .Transform = mMatrixUsedForRelativeDrawing
        End With
    End Sub

    'Now, we need to figure out the Open GL dimensions for the space we have to work on.
    'That dimension should be the smaller of the vertical or horizontal dimensions.
    'The coordinate system for the entire picture box should range from -100 to +100 units in both dimensions
    Public Sub SetGraphicsCanvasScalingForAbsoluteDrawing()

        ' The shorter side of the picture box sets the scale, so that axis fits exactly. For
        ' example, an 800 x 600 box over a map 300 units tall gives 600 / 300 = 2 pixels per map
        ' unit. The division is in Double, so a zero extent on the governing axis gives an
        ' infinite scale here rather than an error.
        If mvarPictureBox.Width >= mvarPictureBox.Height Then
            'vertical scaling is the governing factor. Therefore, solve for the error in the horizontal direction
            mdScalingUsedForGraphicsViewer = mvarPictureBox.Height / System.Math.Abs(mvarTop - mvarBottom)
        Else
            mdScalingUsedForGraphicsViewer = mvarPictureBox.Width / System.Math.Abs(mvarRight - mvarLeft)
        End If
        'we now have an updated value for the scaling such that either the x or the y axis fits into the graphicsviewer box exactly
        'there is another consideration that we must deal with, but doing this is much more confusing than you might expect
        'now, we specify a matrix that can be used to apply scaling to the graphic canvas
        'there is a "scale" function available that becomes really confusing when you are zooming.
        'Therefore, we're going to go with the output of the Matrix directly
        'because we hope that in this particular orientation, we'll avoid the continual round-off problems that one runs into with coordinate systems
        mMatrixUsedToFlipAndScaleGraphicsCanvas = New System.Drawing.Drawing2D.Matrix(mdScalingUsedForGraphicsViewer, 0, 0, -mdScalingUsedForGraphicsViewer, 0, mvarPictureBox.Height)
        'make the upper left corner of the graphics box be (0 - mvarleft,0 - mvarbottom)
        'notice that the above negative spatial dimension will mean that I potentially deal with any drawings that screw up their own toes
        'with regard to vectors of different "facings" (i.e. if the polygon product is screwy with this particular flip).
        'so, if either polygonation or offsetting products screw up when directions of the vectors are flipped, doing this could bite me in the butt
        'as it is, I presume that I'll have to use double-precision rather than single to ensure that I don't run into problems when I'm zooming (really defined, but zooming at least to 5 decimal places should workout)
        mMatrixUsedToFlipAndScaleGraphicsCanvas.Translate(-mvarLeft, -mvarBottom)
        ' Any earlier transform, including the relative one, is replaced. Anything drawn on
        ' GraphicsCanvas afterwards is drawn in map units.
        With mGraphicsCanvas
            .ResetTransform()
            .Transform = mMatrixUsedToFlipAndScaleGraphicsCanvas
        End With
    End Sub

    ''' <summary>
    ''' Converts a screen point to map units by stretching the box linearly over Left..Right and
    ''' Top..Bottom. It does not use the uniform canvas scale. The two therefore agree only when the
    ''' box and the extents have the same aspect ratio. For example, with a box 800 pixels wide and
    ''' Left 100, Right 500, client x 200 gives 100 + 200 / 800 * 400 = 200. Any error returns (0,
    ''' 0), which a caller cannot tell apart from a real point at the map origin.
    ''' </summary>
    Public Sub ConvertScreenXYCoordinatesToMapCoordinates(ByVal aScreenCoordinates As System.Drawing.Point, ByRef aMapCoordinates As System.Drawing.PointF)

        'OK, this should translate the x,y positions relative to the screen to true map coordinates
        Dim lX As Integer
        Dim lY As Integer
        Dim tp As New System.Drawing.Point

        Dim jnk As New System.Drawing.PointF
        On Error Resume Next
        ' The output starts at (0, 0), so a failure before the assignments below still leaves a
        ' defined result.
        aMapCoordinates = jnk
        'make sure that the map coordinates start from the appropriate point
        'by doing how or how much the user has clicked on the picture box
        tp = PictureBox.PointToClient(aScreenCoordinates)
        lX = tp.X
        lY = tp.Y

        ' With the VB / operator, Integer divided by Integer gives a Double, so the fraction is
        ' not truncated.
        aMapCoordinates.X = mvarLeft + lX / mvarPictureBox.Width * System.Math.Abs(mvarRight - mvarLeft)
        ' Client Y grows downward, so it is subtracted from Top: y 0 is Top and y equal to Height
        ' is Bottom.
        aMapCoordinates.Y = mvarTop - lY / mvarPictureBox.Height * System.Math.Abs(mvarTop - mvarBottom)
        'The assumption here is that the user DID click within the bounds of the picture box.  This is certainly a safe assumption
        'that will be enforced via a conditional statement that is incorporated within the module that calls this particular function
        'that is, before we get control to this function, the calling subroutine or function should have already determined that
        'the mouse did, in fact, click inside of the bounds of the picture box
        If Err.Number > 0 Then
            aMapCoordinates.X = 0
            aMapCoordinates.Y = 0
        End If
    End Sub
    ''' <summary>
    ''' These are signed differences with no Abs, unlike the conversions, so a reversed extent gives
    ''' a negative value.
    ''' </summary>
    Public ReadOnly Property Width() As Double
        Get
            Return mvarRight - mvarLeft
        End Get
    End Property
    Public ReadOnly Property Height() As Double
        Get
            Return mvarTop - mvarBottom
        End Get
    End Property
    ''' <summary>
    ''' Maps map units to picture-box pixels, the inverse of the screen-to-map conversion. For
    ''' example, with Left 100, Right 500 and a box 800 pixels wide, map x 300 gives (300 - 100) /
    ''' 400 * 800 = 400. A zero-width or zero-height extent leaves the output untouched, so callers
    ''' should preset it.
    ''' </summary>
    Public Sub ConvertMapXYCoordinatesToGraphicsBoxCoordinatesA(ByVal aMapCoordinates As System.Drawing.PointF, ByRef aGraphicsPictureBoxCoordinates As System.Drawing.Point)

        'OK, this will translate the map coordinates to coordinates relative to the graphics picture box
        'make sure the difference between "right" and "left" and "top" and "bottom" aren't zero as this could cause an overflow and an error
        If mvarRight <> mvarLeft And mvarTop <> mvarBottom Then
            ' Assigning the Double result to an Integer field rounds it half to even. A value
            ' beyond Integer range raises an error. Resume Next then skips that assignment, so the
            ' coordinate keeps its previous value.
            On Error Resume Next    'in case of a problematic coordinate
            aGraphicsPictureBoxCoordinates.X = (aMapCoordinates.X - mvarLeft) / (mvarRight - mvarLeft) * mvarPictureBox.Width
            ' Pixel Y is measured down from Top, which flips the map's upward Y.
            aGraphicsPictureBoxCoordinates.Y = (mvarTop - aMapCoordinates.Y) / (mvarTop - mvarBottom) * mvarPictureBox.Height
        End If
    End Sub
    ''' <summary>
    ''' Same mapping as the A version, but it keeps Double precision and has no error trap, so a
    ''' missing picture box raises the error to the caller. The outputs are left unchanged for a
    ''' zero extent.
    ''' </summary>
    Public Sub ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(ByVal adMapX As Double, ByVal adMapY As Double, ByRef adGraphicsX As Double, ByRef adGraphicsY As Double)

        'OK, this will translate the map coordinates to coordinates relative to the graphics picture box
        'make sure the difference between "right" and "left" and "top" and "bottom" aren't zero as this could cause an overflow and an error
        If mvarRight <> mvarLeft And mvarTop <> mvarBottom Then
            adGraphicsX = (adMapX - mvarLeft) / (mvarRight - mvarLeft) * mvarPictureBox.Width
            adGraphicsY = (mvarTop - adMapY) / (mvarTop - mvarBottom) * mvarPictureBox.Height
        End If
    End Sub
    ''' <summary>
    ''' Returns client pixels of the picture box. If the conversion raises an error, the result
    ''' stays (0, 0).
    ''' </summary>
    Public Sub ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(ByVal aScreenCoordinates As System.Drawing.Point, ByRef aGraphicsPictureBoxCoordinates As System.Drawing.Point)

        'OK, this will translate the x, y coordinates relative to the screen to coordinates relative to the graphics picture box
        On Error Resume Next
        Dim jnk As New System.Drawing.Point
        aGraphicsPictureBoxCoordinates = jnk
        aGraphicsPictureBoxCoordinates = PictureBox.PointToClient(aScreenCoordinates)
        'the assumption here is that the user DID click within the bounds of the picture box.  This is certainly a safe assumption
        'that will be enforced via a conditional statement that is incorporated within the module that calls this particular function
        'that is, before we get control to this function, the calling subroutine or function should have already determined that
        'the mouse did, in fact, click inside of the bounds of the picture box
    End Sub
    ''' <summary>
    ''' Returns screen pixels. If the conversion raises an error, the result stays (0, 0).
    ''' </summary>
    Public Sub ConvertGraphicsBoxCoordinatesToScreenXYCoordinates(ByVal aGraphicsCoordinates As System.Drawing.Point, ByRef aScreenCoordinates As System.Drawing.Point)

        'OK, this will translate the coordinates relative to the graphics picture box to x, y coordinates relative to the screen
        On Error Resume Next
        Dim jnk As New Point
        aScreenCoordinates = jnk
        aScreenCoordinates = PictureBox.PointToScreen(aGraphicsCoordinates)
    End Sub
    ''' <summary>
    ''' Pixels per map unit as last set by SetGraphicsCanvasScalingForAbsoluteDrawing; zero before
    ''' that runs.
    ''' </summary>
    Public ReadOnly Property ScalingUsedForGraphicsViewer() As Single
        Get
            'this function returns the scaling and the like
            ScalingUsedForGraphicsViewer = mdScalingUsedForGraphicsViewer
        End Get
    End Property
    Public Property EngineeringAnnotations() As clsEngineeringAnnotations
        Get
            EngineeringAnnotations = mclsEngineeringAnnotations
        End Get
        Set(ByVal Value As clsEngineeringAnnotations)
            mclsEngineeringAnnotations = Value
        End Set
    End Property
    Public Property EngineeringLegendPictureBox() As System.Windows.Forms.PictureBox
        Get
            EngineeringLegendPictureBox = mpbxEngineeringLegendPictureBox
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            mpbxEngineeringLegendPictureBox = Value
        End Set
    End Property
    Public Property EngineeringPlotHorizontalLegendPicturebox() As System.Windows.Forms.PictureBox
        Get
            EngineeringPlotHorizontalLegendPicturebox = mpbxEngineeringPlotHorizontalLegendPicturebox
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            mpbxEngineeringPlotHorizontalLegendPicturebox = Value
        End Set
    End Property
    Public Property EngineeringPlotVerticalLegendPicturebox() As System.Windows.Forms.PictureBox
        Get
            EngineeringPlotVerticalLegendPicturebox = mpbxEngineeringPlotVerticalLegendPicturebox
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            mpbxEngineeringPlotVerticalLegendPicturebox = Value
        End Set
    End Property
    Public Property HorizontalAnnotationLegend() As System.Windows.Forms.PictureBox
        Get
            HorizontalAnnotationLegend = mpbxHorizontalAnnotationLegend
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            mpbxHorizontalAnnotationLegend = Value
        End Set
    End Property
    Public Property HorizontalTickMarkPercentSize() As Double
        Get
            HorizontalTickMarkPercentSize = mdHorizontalTickMarkPercentSize
        End Get
        Set(ByVal Value As Double)
            mdHorizontalTickMarkPercentSize = Value
        End Set
    End Property
    Public Property MassToClean() As Double
        Get
            MassToClean = mdMassToClean
        End Get
        Set(ByVal Value As Double)
            mdMassToClean = Value
        End Set
    End Property
    Public Property NewSamplingChoice() As Integer
        Get
            NewSamplingChoice = mlNewSamplingChoice
        End Get
        Set(ByVal Value As Integer)
            mlNewSamplingChoice = Value
        End Set
    End Property
    Public Property RadiusMultiplier() As Double
        Get
            RadiusMultiplier = mdRadiusMultiplier
        End Get
        Set(ByVal Value As Double)
            mdRadiusMultiplier = Value
        End Set
    End Property
    Public Property ReferenceShape() As Object
        Get
            ReferenceShape = mshpShape
        End Get
        Set(ByVal Value As Object)
            mshpShape = Value
        End Set
    End Property
    Public Property ScaleToUnity() As Boolean
        Get
            ScaleToUnity = mbScaleToUnity
        End Get
        Set(ByVal Value As Boolean)
            mbScaleToUnity = Value
        End Set
    End Property
    Public Property SiteBoundary() As clsDataSpatialExtent
        Get
            SiteBoundary = mclsSiteBoundary
        End Get
        Set(ByVal Value As clsDataSpatialExtent)
            mclsSiteBoundary = Value
        End Set
    End Property
    Public Property SpacingPercentBetweenMainTitleAndPicture() As Double
        Get
            SpacingPercentBetweenMainTitleAndPicture = mdSpacingPercentBetweenMainTitleAndPicture
        End Get
        Set(ByVal Value As Double)
            mdSpacingPercentBetweenMainTitleAndPicture = Value
        End Set
    End Property
    Public Property SpacingPercentBetweenXTitleAndXAxis() As Double
        Get
            SpacingPercentBetweenXTitleAndXAxis = mdSpacingPercentBetweenXTitleAndXAxis
        End Get
        Set(ByVal Value As Double)
            mdSpacingPercentBetweenXTitleAndXAxis = Value
        End Set
    End Property
    Public Property SpacingPercentBetweenYTitleAndYAxis() As Double
        Get
            SpacingPercentBetweenYTitleAndYAxis = mdSpacingPercentBetweenYTitleAndYAxis
        End Get
        Set(ByVal Value As Double)
            mdSpacingPercentBetweenYTitleAndYAxis = Value
        End Set
    End Property
    Public Property TwoDimensionalViewerState() As Integer
        Get
            TwoDimensionalViewerState = mlTwoDimensionalViewerState
        End Get
        Set(ByVal Value As Integer)
            mlTwoDimensionalViewerState = Value
        End Set
    End Property
    Public Property VerticalAnnotationLegend() As System.Windows.Forms.PictureBox
        Get
            VerticalAnnotationLegend = mpbxVerticalAnnotationLegend
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            mpbxVerticalAnnotationLegend = Value
        End Set
    End Property
    Public Property VerticalTickMarkPercentSize() As Double
        Get
            VerticalTickMarkPercentSize = mdVerticalTickMarkPercentSize
        End Get
        Set(ByVal Value As Double)
            mdVerticalTickMarkPercentSize = Value
        End Set
    End Property
    Public Property DataArePlottedWithLocationOnly() As Boolean
        Get
            DataArePlottedWithLocationOnly = mbDataArePlottedWithLocationOnly
        End Get
        Set(ByVal Value As Boolean)
            mbDataArePlottedWithLocationOnly = Value
        End Set
    End Property
    Public Property DataBlockZSize() As Double
        Get
            DataBlockZSize = mdDataBlockZSize
        End Get
        Set(ByVal Value As Double)
            mdDataBlockZSize = Value
        End Set
    End Property
    Public Property DataBlockYSize() As Double
        Get
            DataBlockYSize = mdDataBlockYSize
        End Get
        Set(ByVal Value As Double)
            mdDataBlockYSize = Value
        End Set
    End Property
    Public Property DataBlockXSize() As Double
        Get
            DataBlockXSize = mdDataBlockXSize
        End Get
        Set(ByVal Value As Double)
            mdDataBlockXSize = Value
        End Set
    End Property
    Public Property NumberOfTickMarks() As Integer
        Get
            NumberOfTickMarks = mlNumberOfTickMarks
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfTickMarks = Value
        End Set
    End Property
    Public Property PlotDataAsCircles_BlocksIfFalse() As Boolean
        Get
            PlotDataAsCircles_BlocksIfFalse = mbPlotDataAsCircles_BlocksIfFalse
        End Get
        Set(ByVal Value As Boolean)
            mbPlotDataAsCircles_BlocksIfFalse = Value
        End Set
    End Property
    Public Property TrueZAxisTitle() As String
        Get
            TrueZAxisTitle = msTrueZAxisTitle
        End Get
        Set(ByVal Value As String)
            msTrueZAxisTitle = Value
        End Set
    End Property
    Public Property TrueYAxisTitle() As String
        Get
            TrueYAxisTitle = msTrueYAxisTitle
        End Get
        Set(ByVal Value As String)
            msTrueYAxisTitle = Value
        End Set
    End Property
    Public Property TrueXAxisTitle() As String
        Get
            TrueXAxisTitle = msTrueXAxisTitle
        End Get
        Set(ByVal Value As String)
            msTrueXAxisTitle = Value
        End Set
    End Property
    Public Property AxisFormat() As clsAxisFormats
        Get
            AxisFormat = mclsAxisFormat
        End Get
        Set(ByVal Value As clsAxisFormats)
            mclsAxisFormat = Value
        End Set
    End Property
    Public Property TitleInformation() As clsTitles
        Get
            TitleInformation = mclsTitleInformation
        End Get
        Set(ByVal Value As clsTitles)
            mclsTitleInformation = Value
        End Set
    End Property
    Public Property StatusPanelIndex() As Integer
        Get
            StatusPanelIndex = mlStatusPanelIndex
        End Get
        Set(ByVal Value As Integer)
            mlStatusPanelIndex = Value
        End Set
    End Property
    Public Property StatusBarMessage() As String
        Get
            StatusBarMessage = msStatusBarMessage
        End Get
        Set(ByVal Value As String)
            msStatusBarMessage = Value
        End Set
    End Property
    Public Property BlockResolutionCaption() As String
        Get
            BlockResolutionCaption = msBlockResolutionCaption
        End Get
        Set(ByVal Value As String)
            msBlockResolutionCaption = Value
        End Set
    End Property
    Public Property Maintitle() As String
        Get
            Maintitle = msMainTitle
        End Get
        Set(ByVal Value As String)
            msMainTitle = Value
        End Set
    End Property
    Public Property XAxisTitleHorizontalPosition() As Double
        Get
            XAxisTitleHorizontalPosition = mdXAxisTitleHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdXAxisTitleHorizontalPosition = Value
        End Set
    End Property
    Public Property XAxisTitleVerticalPosition() As Double
        Get
            XAxisTitleVerticalPosition = mdXAxisTitleVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdXAxisTitleVerticalPosition = Value
        End Set
    End Property
    Public Property YAxisTitleVerticalPosition() As Double
        Get
            YAxisTitleVerticalPosition = mdYAxisTitleVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdYAxisTitleVerticalPosition = Value
        End Set
    End Property
    Public Property YAxisTitleHorizontalPosition() As Double
        Get
            YAxisTitleHorizontalPosition = mdYAxisTitleHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdYAxisTitleHorizontalPosition = Value
        End Set
    End Property
    Public Property YAxisTitle() As String
        Get
            YAxisTitle = msYAxisTitle
        End Get
        Set(ByVal Value As String)
            msYAxisTitle = Value
        End Set
    End Property
    Public Property XAxisTitle() As String
        Get
            XAxisTitle = msXAxisTitle
        End Get
        Set(ByVal Value As String)
            msXAxisTitle = Value
        End Set
    End Property
    Public Property YAxisNumberFormat() As String
        Get
            YAxisNumberFormat = msYAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            msYAxisNumberFormat = Value
        End Set
    End Property
    Public Property XAxisNumberFormat() As String
        Get
            XAxisNumberFormat = msXAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            msXAxisNumberFormat = Value
        End Set
    End Property
    ''' <summary>
    ''' These font sizes are in map units for use on GraphicsCanvas after absolute scaling. Each one
    ''' raises an error if TitleInformation or AxisFormat is Nothing.
    ''' </summary>
    Public ReadOnly Property XTitleFontSizeScaled() As Single
        Get
            XTitleFontSizeScaled = FontSizeScaled(mclsTitleInformation.XTitleFont.Size, mdScalingUsedForGraphicsViewer)
        End Get
    End Property
    Public ReadOnly Property YTitleFontSizeScaled() As Single
        Get
            YTitleFontSizeScaled = FontSizeScaled(mclsTitleInformation.YTitleFont.Size, mdScalingUsedForGraphicsViewer)
        End Get
    End Property
    Public ReadOnly Property MainTitleFontSizeScaled() As Single
        Get
            MainTitleFontSizeScaled = FontSizeScaled(mclsTitleInformation.MainTitleFont.Size, mdScalingUsedForGraphicsViewer)
        End Get
    End Property
    Public ReadOnly Property XAxisFontSizeScaled() As Single
        Get
            XAxisFontSizeScaled = FontSizeScaled(mclsAxisFormat.XAxisFont.Size, mdScalingUsedForGraphicsViewer)
        End Get
    End Property
    Public ReadOnly Property YAxisFontSizeScaled() As Single
        Get
            YAxisFontSizeScaled = FontSizeScaled(mclsAxisFormat.YAxisFont.Size, mdScalingUsedForGraphicsViewer)
        End Get
    End Property
    ''' <summary>
    ''' Converts a point size into map units for the scaled canvas by dividing by pixels per map
    ''' unit. For example, size 10 at scale 2.5 gives 4. The Integer parameter rounds a fractional
    ''' font Size before the division. A zero scale returns the size unchanged.
    ''' </summary>
    Public Function FontSizeScaled(ByVal alFontSize As Integer, ByVal adScalingAppliedToPicture As Double) As Single
        If adScalingAppliedToPicture = 0 Then
            FontSizeScaled = alFontSize
        Else
            FontSizeScaled = alFontSize / adScalingAppliedToPicture
            ' System.Drawing.Font rejects a size of zero, so a zero result becomes 1.
            If FontSizeScaled = 0 Then FontSizeScaled = 1
        End If
    End Function

    Public Property VolumeToClean() As Double
        Get
            VolumeToClean = mdVolumeToClean
        End Get
        Set(ByVal Value As Double)
            mdVolumeToClean = Value
        End Set
    End Property
    Public Property NumberOfBlocksToClean() As Integer
        Get
            NumberOfBlocksToClean = mlNumberOfBlocksToClean
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfBlocksToClean = Value
        End Set
    End Property
    Public Property StatusBar() As System.Windows.Forms.StatusBar
        Get
            StatusBar = mvarStatusBar
        End Get
        Set(ByVal Value As System.Windows.Forms.StatusBar)
            mvarStatusBar = Value
        End Set
    End Property
    Public Property Legend() As clsLegend
        Get
            Legend = mvarLegend
        End Get
        Set(ByVal Value As clsLegend)
            mvarLegend = Value
        End Set
    End Property
    Public Property ColorLegendPictureBox() As System.Windows.Forms.PictureBox
        Get
            ColorLegendPictureBox = mpbxColorLegend
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            mpbxColorLegend = Value
        End Set
    End Property
    ''' <summary>
    ''' Both indices are bounded by the last NumberOfNewSamples set: i runs from 0 to that count and
    ''' j from 0 to 5. An array that was never sized raises an error on access.
    ''' </summary>
    Public Property NewDataStructure(ByVal i As Integer, ByVal j As Integer) As Double
        Get
            NewDataStructure = mvarNewDataStructure(i, j)
        End Get
        Set(ByVal Value As Double)
            mvarNewDataStructure(i, j) = Value
        End Set
    End Property
    ''' <summary>
    ''' Each set reallocates the array as (0 To Value, 0 To 5) and discards earlier entries, so set
    ''' the count before filling NewDataStructure. For example, a count of 3 gives 4 x 6 = 24 cells.
    ''' </summary>
    Public Property NumberOfNewSamples() As Integer
        Get
            NumberOfNewSamples = mvarNumberOfNewSamples
        End Get
        Set(ByVal Value As Integer)
            mvarNumberOfNewSamples = Value
            '+1 to account for a zero-based array (just done for no particular reason)
            ReDim mvarNewDataStructure(Value, 5)
        End Set
    End Property
    Public Property BlockValue(ByVal i As Integer) As Double
        Get
            BlockValue = mvarBlockValue(i)
        End Get
        Set(ByVal Value As Double)
            mvarBlockValue(i) = Value
        End Set
    End Property
    Public Property IncludeTheBlock(ByVal i As Integer) As Boolean
        Get
            IncludeTheBlock = mvarIncludeTheBlock(i)
        End Get
        Set(ByVal Value As Boolean)
            mvarIncludeTheBlock(i) = Value
        End Set
    End Property
    Public Property PrintLayerWithNewSampleLocation() As Boolean
        Get
            PrintLayerWithNewSampleLocation = mvarPrintLayerWithNewSampleLocation
        End Get
        Set(ByVal Value As Boolean)
            mvarPrintLayerWithNewSampleLocation = Value
        End Set
    End Property
    Public Property VerticalBlockStart() As Double
        Get
            VerticalBlockStart = mvarVerticalBlockStart
        End Get
        Set(ByVal Value As Double)
            mvarVerticalBlockStart = Value
        End Set
    End Property
    Public Property HorizontalBlockStart() As Double
        Get
            HorizontalBlockStart = mvarHorizontalBlockStart
        End Get
        Set(ByVal Value As Double)
            mvarHorizontalBlockStart = Value
        End Set
    End Property
    Public Property VerticalBlockSize() As Double
        Get
            VerticalBlockSize = mvarVerticalBlockSize
        End Get
        Set(ByVal Value As Double)
            mvarVerticalBlockSize = Value
        End Set
    End Property
    Public Property HorizontalBlockSize() As Double
        Get
            HorizontalBlockSize = mvarHorizontalBlockSize
        End Get
        Set(ByVal Value As Double)
            mvarHorizontalBlockSize = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting either dimension reallocates both block arrays to H * V + 1 entries and clears them.
    ''' Setting horizontal 10 first gives 1 entry while vertical is still 0. Setting vertical 20
    ''' next gives 201 entries, indices 0 to 200. Set both dimensions before storing any BlockValue
    ''' or IncludeTheBlock.
    ''' </summary>
    Public Property NumberOfVerticalBlocks() As Integer
        Get
            NumberOfVerticalBlocks = mvarNumberOfVerticalBlocks
        End Get
        Set(ByVal Value As Integer)
            mvarNumberOfVerticalBlocks = Value
            ReDim mvarIncludeTheBlock(mvarNumberOfHorizontalBlocks * mvarNumberOfVerticalBlocks)
            ReDim mvarBlockValue(mvarNumberOfHorizontalBlocks * mvarNumberOfVerticalBlocks)
        End Set
    End Property
    ''' <summary>
    ''' Same reallocation as NumberOfVerticalBlocks; any block values already stored are lost.
    ''' </summary>
    Public Property NumberOfHorizontalBlocks() As Integer
        Get
            NumberOfHorizontalBlocks = mvarNumberOfHorizontalBlocks
        End Get
        Set(ByVal Value As Integer)
            mvarNumberOfHorizontalBlocks = Value
            ReDim mvarIncludeTheBlock(mvarNumberOfHorizontalBlocks * mvarNumberOfVerticalBlocks)
            ReDim mvarBlockValue(mvarNumberOfHorizontalBlocks * mvarNumberOfVerticalBlocks)
        End Set
    End Property
    Public Property ShowPolygons() As Boolean
        Get
            ShowPolygons = mvarShowPolygons
        End Get
        Set(ByVal Value As Boolean)
            mvarShowPolygons = Value
        End Set
    End Property
    ''' <summary>
    ''' Symbol size in map units: 0.02 of the horizontal plot range, times RadiusMultiplier. For
    ''' example, a range of 0 to 500 with multiplier 1 gives 10. The constructor does not set
    ''' RadiusMultiplier, so the radius is zero until it is assigned.
    ''' </summary>
    Public ReadOnly Property PlotRadius() As Double
        Get
            PlotRadius = mdRadiusMultiplier * 0.02 * System.Math.Abs(HorizontalPlotMaximum - HorizontalPlotMinimum)
        End Get
    End Property
    ''' <summary>
    ''' Setting the count reallocates every per-point array to indices 0 to Value and clears them.
    ''' Only mlDataClusterIndex keeps its earlier entries, up to the new bound. Set the count before
    ''' loading any point data.
    ''' </summary>
    Public Property NumberOfData() As Integer
        Get
            'the number of data
            NumberOfData = mvarNumberOfData
        End Get
        Set(ByVal Value As Integer)
            mvarNumberOfData = Value
            ReDim PointDataEasting(mvarNumberOfData)
            ReDim PointDataNorthing(mvarNumberOfData)
            ReDim PointDataDepth(mvarNumberOfData)
            ReDim PointDataValue(mvarNumberOfData)
            ReDim PointDataIncluded(mvarNumberOfData)
            ReDim PointDataScreenedOut(mvarNumberOfData)
            ReDim LabelInformation(mvarNumberOfData)
            ReDim Preserve mlDataClusterIndex(Value)
        End Set
    End Property
    Public Property DataClusterIndex(ByVal alIndex As Integer) As Integer
        Get
            DataClusterIndex = mlDataClusterIndex(alIndex)
        End Get
        Set(ByVal Value As Integer)
            mlDataClusterIndex(alIndex) = Value
        End Set
    End Property
    ''' <summary>
    ''' The range never reads as zero: a zero is replaced by 1E-11 so callers can divide by it, and
    ''' the getter stores that floor back in the field. A negative range, where the minimum is above
    ''' the maximum, is returned unchanged.
    ''' </summary>
    Public ReadOnly Property DataPlotRange() As Double
        Get
            If mvarDataPlotRange = 0 Then mvarDataPlotRange = 0.00000000001
            DataPlotRange = mvarDataPlotRange
        End Get
    End Property
    Public Property PictureBox() As System.Windows.Forms.PictureBox
        Get
            PictureBox = mvarPictureBox
        End Get
        Set(ByVal Value As System.Windows.Forms.PictureBox)
            mvarPictureBox = Value
        End Set
    End Property
    ''' <summary>
    ''' The property takes Object, but the field is a Form. Under Option Strict Off, a value that is
    ''' not a Form raises an InvalidCastException at run time.
    ''' </summary>
    Public Property TheForm() As System.Object
        Get
            TheForm = mvarTheForm
        End Get
        Set(ByVal Value As System.Object)
            mvarTheForm = Value
        End Set
    End Property
    Public Property PaperStyle() As Integer
        Get
            PaperStyle = mvarPaperStyle
        End Get
        Set(ByVal Value As Integer)
            mvarPaperStyle = Value
        End Set
    End Property
    Public Property LayerMaximum() As Double
        Get
            LayerMaximum = mvarLayerMaximum
        End Get
        Set(ByVal Value As Double)
            mvarLayerMaximum = Value
        End Set
    End Property
    Public Property LayerMinimum() As Double
        Get
            LayerMinimum = mvarLayerMinimum
        End Get
        Set(ByVal Value As Double)
            mvarLayerMinimum = Value
        End Set
    End Property
    Public Property ShowingGIS() As Boolean
        Get
            ShowingGIS = mvarShowingGIS
        End Get
        Set(ByVal Value As Boolean)
            mvarShowingGIS = Value
        End Set
    End Property
    Public Property Scaletop() As Double
        Get
            Scaletop = mvarScaletop
        End Get
        Set(ByVal Value As Double)
            mvarScaletop = Value
        End Set
    End Property
    Public Property ScaleLeft() As Double
        Get
            ScaleLeft = mvarScaleLeft
        End Get
        Set(ByVal Value As Double)
            mvarScaleLeft = Value
        End Set
    End Property
    Public Property ScaleHeight() As Double
        Get
            ScaleHeight = mvarScaleHeight
        End Get
        Set(ByVal Value As Double)
            On Error Resume Next    'in case we specify a thing that is out of bounds
            mvarScaleHeight = Value
        End Set
    End Property
    Public Property ScaleWidth() As Double
        Get
            ScaleWidth = mvarScaleWidth
        End Get
        Set(ByVal Value As Double)
            On Error Resume Next    'in case we specify a thing that is out of bounds
            mvarScaleWidth = Value
        End Set
    End Property
    Public Property IsZoomed() As Boolean
        Get
            IsZoomed = mvarIsZoomed
        End Get
        Set(ByVal Value As Boolean)
            mvarIsZoomed = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting either bound recomputes the range from the current pair. The final range is correct
    ''' whichever bound is set last, but between the two sets it reflects a half-updated pair.
    ''' </summary>
    Public Property DataPlotMaximum() As Double
        Get
            DataPlotMaximum = mvarDataPlotMaximum
        End Get
        Set(ByVal Value As Double)
            mvarDataPlotMaximum = Value
            mvarDataPlotRange = mvarDataPlotMaximum - mvarDataPlotMinimum
            If mvarDataPlotRange = 0 Then mvarDataPlotRange = 0.00000000001
        End Set
    End Property
    Public Property DataPlotMinimum() As Double
        Get
            DataPlotMinimum = mvarDataPlotMinimum
        End Get
        Set(ByVal Value As Double)
            mvarDataPlotMinimum = Value
            mvarDataPlotRange = mvarDataPlotMaximum - mvarDataPlotMinimum
            If mvarDataPlotRange = 0 Then mvarDataPlotRange = 0.00000000001
        End Set
    End Property
    Public Property VerticalPlotMaximum() As Double
        Get
            VerticalPlotMaximum = mvarVerticalPlotMaximum
        End Get
        Set(ByVal Value As Double)
            mvarVerticalPlotMaximum = Value
        End Set
    End Property
    Public Property VerticalPlotMinimum() As Double
        Get
            VerticalPlotMinimum = mvarVerticalPlotMinimum
        End Get
        Set(ByVal Value As Double)
            mvarVerticalPlotMinimum = Value
        End Set
    End Property
    Public Property HorizontalPlotMaximum() As Double
        Get
            HorizontalPlotMaximum = mvarHorizontalPlotMaximum
        End Get
        Set(ByVal Value As Double)
            mvarHorizontalPlotMaximum = Value
        End Set
    End Property
    Public Property HorizontalPlotMinimum() As Double
        Get
            HorizontalPlotMinimum = mvarHorizontalPlotMinimum
        End Get
        Set(ByVal Value As Double)
            mvarHorizontalPlotMinimum = Value
        End Set
    End Property
    Public Property VerticalMaximum() As Double
        Get
            VerticalMaximum = mvarVerticalMaximum
        End Get
        Set(ByVal Value As Double)
            mvarVerticalMaximum = Value
        End Set
    End Property
    Public Property VerticalMinimum() As Double
        Get
            VerticalMinimum = mvarVerticalMinimum
        End Get
        Set(ByVal Value As Double)
            mvarVerticalMinimum = Value
        End Set
    End Property
    Public Property NorthingMaximum() As Double
        Get
            NorthingMaximum = mvarNorthingMaximum
        End Get
        Set(ByVal Value As Double)
            mvarNorthingMaximum = Value
        End Set
    End Property
    Public Property NorthingMinimum() As Double
        Get
            NorthingMinimum = mvarNorthingMinimum
        End Get
        Set(ByVal Value As Double)
            mvarNorthingMinimum = Value
        End Set
    End Property
    Public Property EastingMaximum() As Double
        Get
            EastingMaximum = mvarEastingMaximum
        End Get
        Set(ByVal Value As Double)
            mvarEastingMaximum = Value
        End Set
    End Property
    Public Property EastingMinimum() As Double
        Get
            EastingMinimum = mvarEastingMinimum
        End Get
        Set(ByVal Value As Double)
            mvarEastingMinimum = Value
        End Set
    End Property
    Public Property ShowLabels() As Boolean
        Get
            ShowLabels = mvarShowLabels
        End Get
        Set(ByVal Value As Boolean)
            mvarShowLabels = Value
        End Set
    End Property
    Public Property PictureContent() As Double
        Get
            PictureContent = mvarPictureContent
        End Get
        Set(ByVal Value As Double)
            mvarPictureContent = Value
        End Set
    End Property
    Public Property Bottom() As Double
        Get
            Bottom = mvarBottom
        End Get
        Set(ByVal Value As Double)
            mvarBottom = Value
        End Set
    End Property
    Public Property Top() As Double
        Get
            On Error Resume Next
            Top = mvarTop
        End Get
        Set(ByVal Value As Double)
            mvarTop = Value
        End Set
    End Property
    Public Property Right() As Double
        Get
            On Error Resume Next
            Right = mvarRight
        End Get
        Set(ByVal Value As Double)
            mvarRight = Value
        End Set
    End Property
    Public Property Left() As Double
        Get
            Left = mvarLeft
        End Get
        Set(ByVal Value As Double)
            mvarLeft = Value
        End Set
    End Property
    Public Property XAxisVerticalPosition() As Double
        Get
            XAxisVerticalPosition = mdXAxisVerticalPosition
        End Get
        Set(ByVal Value As Double)
            mdXAxisVerticalPosition = Value
        End Set
    End Property
    Public Property LegendHorizontalPosition() As Double
        Get
            LegendHorizontalPosition = mdLegendHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdLegendHorizontalPosition = Value
        End Set
    End Property
    Public Property YAxisHorizontalPosition() As Double
        Get
            YAxisHorizontalPosition = mdYAxisHorizontalPosition
        End Get
        Set(ByVal Value As Double)
            mdYAxisHorizontalPosition = Value
        End Set
    End Property
    Public Property UseDefaultThreeDView() As Boolean
        Get
            UseDefaultThreeDView = mbUseDefaultThreeDView
        End Get
        Set(ByVal Value As Boolean)
            mbUseDefaultThreeDView = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults: five tick marks, tick sizes and title gaps of 0.016, and a main title gap of 0.1.
    ''' The site boundary, annotations and legend are created here. Titles, axis formats and the
    ''' picture box are not, so those must be assigned before anything reads them.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        mlNumberOfTickMarks = 5
        mdVerticalTickMarkPercentSize = 0.016
        mdHorizontalTickMarkPercentSize = 0.016
        mdSpacingPercentBetweenYTitleAndYAxis = 0.016
        mdSpacingPercentBetweenXTitleAndXAxis = 0.016
        mdSpacingPercentBetweenMainTitleAndPicture = 0.1
        mclsSiteBoundary = New clsDataSpatialExtent
        mclsEngineeringAnnotations = New clsEngineeringAnnotations
        mvarLegend = New clsLegend
    End Sub
    Public Sub New()
        MyBase.New()
        PictureProperties = New clsPictureProperties
        ColorPreferencesForVariousItems = New clsColorPreferencesForVariousItems
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Draws a selection shape straight onto the picture box in pixels, converting each map point
    ''' itself rather than using the canvas transform. The picture box image does not keep the
    ''' drawing, so the next repaint removes it. Style 1 draws each stored segment. Style 2 draws an
    ''' ellipse and style 3 a rectangle, both bounded by FirstX(1), FirstY(1) and SecondX(2),
    ''' SecondY(2). Nothing is drawn for a missing structure or any other style.
    ''' </summary>
    Public Sub DrawAPolygonStructureOverTheMap(ByVal aclsPolygonStructure As clsPolygonStructure, ByVal aColor As System.Drawing.Color, ByVal abShowVertices As Boolean, ByRef alVertexId As Integer, ByRef asCallStack As String)

        Dim lCounter As Integer
        Dim lX1 As Single
        Dim lY1 As Single
        Dim lX2 As Single
        Dim lY2 As Single
        Dim lV1 As Single
        Dim lW1 As Single
        Dim lV2 As Single
        Dim lW2 As Single
        Dim lDrawingPen As New Pen(aColor)

        'a function to draw the polygon to the currently open drawing
        Const lNumberOfPoints As Integer = 4
        'An array of points must be given for the API call function
        'make two arrays for both x and y values
        Dim adNewShapeX(lNumberOfPoints) As Double
        Dim adNewShapeY(lNumberOfPoints) As Double
        Dim gobjON As System.Drawing.Graphics
        Dim lNewRad As Single
        If aclsPolygonStructure Is Nothing Then Exit Sub
        ' CreateGraphics returns a surface with no transform, so every coordinate below is in
        ' pixels.
        gobjON = mvarPictureBox.CreateGraphics
        ' Vertex markers are sized as a fraction of the box width, so they stay the same size on
        ' screen at any zoom. For example, 0.02 of an 800-pixel box gives a 16-pixel circle.
        lNewRad = aclsPolygonStructure.VertexRelativeSize * mvarPictureBox.Width
        With aclsPolygonStructure
            If .Style = 1 Then
                For lCounter = 1 To .NumberOfLines
                    'draw the start of each line segment
                    lDrawingPen.Color = aColor
                    ' lW1 and lV1 are Single, so the ByRef Double parameters pass through
                    ' temporaries and are narrowed to Single when the call returns. Both the map
                    ' pair and the pixel pair are given X first, then Y.
                    ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.FirstX(lCounter), .FirstY(lCounter), lW1, lV1)
                    lY1 = lV1
                    'now, set the left value
                    lX1 = lW1
                    'draw the end of each line segment
                    ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.SecondX(lCounter), .SecondY(lCounter), lW2, lV2)
                    lY2 = lV2
                    'now, set the left value
                    lX2 = lW2

                    gobjON.DrawLine(lDrawingPen, lX1, lY1, lX2, lY2)
                    ' Only the first end of each segment gets a marker. The vertex whose index
                    ' equals alVertexId is drawn red, and that is the same index
                    ' DetermineIfUserClickedInsideAVertex returns.
                    If abShowVertices = True Then
                        If alVertexId = lCounter Then
                            lDrawingPen.Color = System.Drawing.Color.Red
                        Else
                            lDrawingPen.Color = aColor
                        End If
                        gobjON.DrawEllipse(lDrawingPen, lX1 - lNewRad / 2, lY1 - lNewRad / 2, lNewRad, lNewRad)

                    End If
                Next
            End If
            If .Style = 3 Then
                ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.FirstX(1), .FirstY(1), lW1, lV1)
                lY1 = lV1
                'now, set the left value
                lX1 = lW1
                ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.SecondX(2), .SecondY(2), lW2, lV2)
                lY2 = lV2
                'now, set the left value
                lX2 = lW2
                ' DrawRectangle starts at the first point and grows right and down by absolute
                ' sizes, so the first point must be the upper-left corner in pixels.
                gobjON.DrawRectangle(lDrawingPen, lX1, lY1, System.Math.Abs(lX2 - lX1), System.Math.Abs(lY1 - lY2))
                ' Corner markers sit on the same four corners that the hit test numbers 1 to 4:
                ' (X1,Y1), (X2,Y1), (X2,Y2), (X1,Y2).
                If abShowVertices = True Then
                    gobjON.DrawEllipse(lDrawingPen, lX1 - lNewRad / 2, lY1 - lNewRad / 2, lNewRad, lNewRad)
                    gobjON.DrawEllipse(lDrawingPen, lX2 - lNewRad / 2, lY2 - lNewRad / 2, lNewRad, lNewRad)
                    gobjON.DrawEllipse(lDrawingPen, lX2 - lNewRad / 2, lY1 - lNewRad / 2, lNewRad, lNewRad)
                    gobjON.DrawEllipse(lDrawingPen, lX1 - lNewRad / 2, lY2 - lNewRad / 2, lNewRad, lNewRad)

                End If
            End If
            If .Style = 2 Then
                ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.FirstX(1), .FirstY(1), lW1, lV1)
                lY1 = lV1
                'now, set the left value
                lX1 = lW1
                ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.SecondX(2), .SecondY(2), lW2, lV2)
                lY2 = lV2
                'now, set the left value
                lX2 = lW2
                ' The two points bound the ellipse, with the first again at its upper left.
                gobjON.DrawEllipse(lDrawingPen, lX1, lY1, System.Math.Abs(lX2 - lX1), System.Math.Abs(lY1 - lY2))
                ' Markers sit at the midpoints of the bounding box sides, in the hit-test order:
                ' top 1, right 2, bottom 3, left 4.
                If abShowVertices = True Then
                    gobjON.DrawEllipse(lDrawingPen, (lX1 + lX2) / 2 - lNewRad / 2, lY1 - lNewRad / 2, lNewRad, lNewRad)
                    gobjON.DrawEllipse(lDrawingPen, (lX1 + lX2) / 2 - lNewRad / 2, lY2 - lNewRad / 2, lNewRad, lNewRad)
                    gobjON.DrawEllipse(lDrawingPen, lX2 - lNewRad / 2, (lY2 + lY1) / 2 - lNewRad / 2, lNewRad, lNewRad)
                    gobjON.DrawEllipse(lDrawingPen, lX1 - lNewRad / 2, (lY2 + lY1) / 2 - lNewRad / 2, lNewRad, lNewRad)

                End If
            End If
        End With 'aclsPolygonStructure
        lDrawingPen.Dispose()
        gobjON.Dispose()
    End Sub
    ''' <summary>
    ''' Draws a suggested sample as a red triangle with a black outline, in pixels, on a temporary
    ''' graphics object that a repaint erases. The scaling call also resets the GraphicsCanvas
    ''' transform and the stored scale, so GraphicsCanvas must already be assigned.
    ''' </summary>
    Public Sub DrawAUserNewSampleOverTheMap(ByVal adNewXInMapCoordinates As Double, ByVal adNewYInMapCoordinates As Double)

        '2. draw user new sample
        'this subroutine draws the user new sample location on the Open GL (OpenGL?) canvas
        Const lNumberOfPoints As Integer = 3
        'An array of points must be given for the API call function
        Dim adNewShape(lNumberOfPoints - 1) As System.Drawing.PointF
        Dim lDrawingBrush As New SolidBrush(Color.Gray)
        Dim lDrawingPen As New Pen(Color.Black)
        Dim lCounter As Integer
        Dim lLeft As Single
        Dim lRight As Single
        Dim lTop As Single
        Dim lBottom As Single
        Dim gobjON As System.Drawing.Graphics
        Dim alNewShape(lNumberOfPoints - 1) As Point
        gobjON = mvarPictureBox.CreateGraphics
        SetGraphicsCanvasScalingForAbsoluteDrawing()
        'this little bit of code will draw all of the new locations of the
        'user-suggested samples as triangles that are centered within the selection box
        'define the outline of the triangle
        adNewShape(0).X = CSng(adNewXInMapCoordinates - PlotRadius * 1.25 / 2)
        adNewShape(0).Y = CSng(adNewYInMapCoordinates - PlotRadius * 1.25 / 2)
        adNewShape(1).X = CSng(adNewXInMapCoordinates)
        adNewShape(1).Y = CSng(adNewYInMapCoordinates + PlotRadius * 1.25 / 2)
        adNewShape(2).X = CSng(adNewXInMapCoordinates + PlotRadius * 1.25 / 2)
        adNewShape(2).Y = CSng(adNewYInMapCoordinates - PlotRadius * 1.25 / 2)
        'convert display coordinates
        For lCounter = 0 To lNumberOfPoints - 1
            ConvertMapXYCoordinatesToGraphicsBoxCoordinatesA(adNewShape(lCounter), alNewShape(lCounter))

        Next
        ' lTop and lRight receive pixel X values, and lLeft and lBottom pixel Y values, for a
        ' square of half-side 0.25 PlotRadius. Pixel Y grows downward, so lBottom is the smaller
        ' Y.
        ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(adNewXInMapCoordinates - (PlotRadius * 0.25), _
         adNewYInMapCoordinates - (PlotRadius * 0.25), lTop, lLeft)
        ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(adNewXInMapCoordinates + (PlotRadius * 0.25), _
         adNewYInMapCoordinates + (PlotRadius * 0.25), lRight, lBottom)

        'draw the data point location
        lDrawingBrush.Color = System.Drawing.Color.Red
        ' Filling first and outlining after keeps the black edge on top of the red fill.
        gobjON.FillPolygon(lDrawingBrush, alNewShape)

        'draw the outlining triangle
        gobjON.DrawPolygon(lDrawingPen, alNewShape)

        lDrawingBrush.Color = System.Drawing.Color.Black
        gobjON.FillEllipse(lDrawingBrush, lTop, lLeft - ((lBottom - lLeft) / 2), lRight - lTop, lBottom - lLeft)
        lDrawingBrush.Dispose()
        lDrawingPen.Dispose()
        gobjON.Dispose()
    End Sub
    ''' <summary>
    ''' Sets alVertexId to the marker under the click, or 0 when there is none. It uses the same
    ''' square markers, sizes and numbering as DrawAPolygonStructureOverTheMap. The structure passed
    ''' in must not be Nothing.
    ''' </summary>
    Public Sub DetermineIfUserClickedInsideAVertex(ByVal aclsClosestPolygonStructure As clsPolygonStructure, ByVal aclsScreenCoordinates As System.Drawing.Point, ByRef alVertexId As Integer)

        Dim lCounter As Integer
        Dim lbMouseWasInsideVertex As Boolean
        'look to see if the user clicked directly inside the vertex area; if not, take no action
        'in order to be in a vertex area, the x and the y coordinates have to fit between a rectangle area around the vertex itself
        Dim lDealingWithThisShape As Boolean
        Dim lX1 As Single
        Dim lY1 As Single
        Dim lX2 As Single
        Dim lY2 As Single
        Dim lV1 As Single
        Dim lW1 As Single
        Dim lV2 As Single
        Dim lW2 As Single
        Dim lCoords As System.Drawing.Point
        Dim lTempCoords(3) As System.Drawing.Point

        alVertexId = 0
        ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(aclsScreenCoordinates, lCoords)
        ' Each hit box is a square of side lNewRad centred on its marker. For example, a marker at
        ' pixel (100, 50) with lNewRad 16 accepts clicks from x 92 to 108 and y 42 to 58, edges
        ' included.
        Dim lNewRad As Single = aclsClosestPolygonStructure.VertexRelativeSize * mvarPictureBox.Width
        Dim MouseIsInThisX As Boolean
        Dim MouseIsInThisY As Boolean
        Dim ldDimen(4) As Double
        Dim lVertexId As Integer
        Dim gobjON As System.Drawing.Graphics
        With aclsClosestPolygonStructure
            If .Style = 1 Then

                'OK, we just need to move through the structure to find the point
                For lCounter = 1 To .NumberOfLines
                    'determine if the mouse is within the bounds of the reqshape
                    ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.FirstX(lCounter), .FirstY(lCounter), lW1, lV1)
                    lY1 = lV1
                    'now, set the left value
                    lX1 = lW1
                    MouseIsInThisX = False
                    MouseIsInThisY = False
                    lVertexId = 0
                    ' ldDimen holds the box edges in pixels: 4 is the upper edge, 2 the lower, 3
                    ' the left and 1 the right. Element 0 is not used.
                    ldDimen(4) = lY1 - (lNewRad / 2)
                    ldDimen(2) = lY1 + (lNewRad / 2)
                    ldDimen(3) = lX1 - (lNewRad / 2)
                    ldDimen(1) = lX1 + (lNewRad / 2)
                    If lCoords.X >= ldDimen(3) And lCoords.X <= ldDimen(1) Then
                        MouseIsInThisX = True
                        If lCoords.Y >= ldDimen(4) And lCoords.Y <= ldDimen(2) Then
                            MouseIsInThisY = True
                            alVertexId = lCounter
                        End If
                    End If
                Next
            End If
            If .Style = 3 Then
                lDealingWithThisShape = True

                ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.FirstX(1), .FirstY(1), lW1, lV1)
                lY1 = lV1
                'now, set the left value
                lX1 = lW1
                ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.SecondX(2), .SecondY(2), lW2, lV2)
                lY2 = lV2
                'now, set the left value
                lX2 = lW2
                ldDimen(4) = lY1 - (lNewRad / 2)
                ldDimen(2) = lY1 + (lNewRad / 2)
                ldDimen(3) = lX1 - (lNewRad / 2)
                ldDimen(1) = lX1 + (lNewRad / 2)
                'corner 1 (upper left)
                If lCoords.X >= ldDimen(3) And lCoords.X <= ldDimen(1) Then
                    If lCoords.Y >= ldDimen(4) And lCoords.Y <= ldDimen(2) Then
                        ' The first corner returns at once. For corners 2 to 4, a later match
                        ' overwrites an earlier one, so where markers overlap the highest matching
                        ' number wins.
                        alVertexId = 1
                        Exit Sub
                    End If
                End If
                ldDimen(4) = lY1 - (lNewRad / 2)
                ldDimen(2) = lY1 + (lNewRad / 2)
                ldDimen(3) = lX2 - (lNewRad / 2)
                ldDimen(1) = lX2 + (lNewRad / 2)
                'corner 2 (upper right)
                If lCoords.X >= ldDimen(3) And lCoords.X <= ldDimen(1) Then
                    If lCoords.Y >= ldDimen(4) And lCoords.Y <= ldDimen(2) Then
                        alVertexId = 2
                    End If
                End If
                ldDimen(4) = lY2 - (lNewRad / 2)
                ldDimen(2) = lY2 + (lNewRad / 2)
                ldDimen(3) = lX2 - (lNewRad / 2)
                ldDimen(1) = lX2 + (lNewRad / 2)
                'corner 3 (lower right)
                If lCoords.X >= ldDimen(3) And lCoords.X <= ldDimen(1) Then
                    If lCoords.Y >= ldDimen(4) And lCoords.Y <= ldDimen(2) Then
                        alVertexId = 3
                    End If
                End If
                ldDimen(4) = lY2 - (lNewRad / 2)
                ldDimen(2) = lY2 + (lNewRad / 2)
                ldDimen(3) = lX1 - (lNewRad / 2)
                ldDimen(1) = lX1 + (lNewRad / 2)
                'corner 4 (lower left)
                If lCoords.X >= ldDimen(3) And lCoords.X <= ldDimen(1) Then
                    If lCoords.Y >= ldDimen(4) And lCoords.Y <= ldDimen(2) Then
                        alVertexId = 4
                    End If
                End If

            End If
            If .Style = 2 Then
                lDealingWithThisShape = True
                ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.FirstX(1), .FirstY(1), lW1, lV1)
                lY1 = lV1
                'now, set the left value
                lX1 = lW1
                ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(.SecondX(2), .SecondY(2), lW2, lV2)
                lY2 = lV2
                'now, set the left value
                lX2 = lW2
                'side 1
                ldDimen(4) = lY1 - (lNewRad / 2)
                ldDimen(2) = lY1 + (lNewRad / 2)
                ldDimen(3) = (lX1 + lX2) / 2 - (lNewRad / 2)
                ldDimen(1) = (lX1 + lX2) / 2 + (lNewRad / 2)
                If lCoords.X >= ldDimen(3) And lCoords.X <= ldDimen(1) Then
                    If lCoords.Y >= ldDimen(4) And lCoords.Y <= ldDimen(2) Then
                        ' Same rule as for the rectangle: side 1 returns at once, and after that
                        ' the highest matching side wins.
                        alVertexId = 1
                        Exit Sub
                    End If
                End If

                'side 2
                ldDimen(4) = (lY1 + lY2) / 2 - (lNewRad / 2)
                ldDimen(2) = (lY1 + lY2) / 2 + (lNewRad / 2)
                ldDimen(3) = lX2 - (lNewRad / 2)
                ldDimen(1) = lX2 + (lNewRad / 2)
                If lCoords.X >= ldDimen(3) And lCoords.X <= ldDimen(1) Then
                    If lCoords.Y >= ldDimen(4) And lCoords.Y <= ldDimen(2) Then
                        alVertexId = 2
                    End If
                End If

                'side 3
                ldDimen(4) = lY2 - (lNewRad / 2)
                ldDimen(2) = lY2 + (lNewRad / 2)
                ldDimen(3) = (lX1 + lX2) / 2 - (lNewRad / 2)
                ldDimen(1) = (lX1 + lX2) / 2 + (lNewRad / 2)
                If lCoords.X >= ldDimen(3) And lCoords.X <= ldDimen(1) Then
                    If lCoords.Y >= ldDimen(4) And lCoords.Y <= ldDimen(2) Then
                        alVertexId = 3
                    End If
                End If

                'side 4
                ldDimen(4) = (lY1 + lY2) / 2 - (lNewRad / 2)
                ldDimen(2) = (lY1 + lY2) / 2 + (lNewRad / 2)
                ldDimen(3) = lX1 - (lNewRad / 2)
                ldDimen(1) = lX1 + (lNewRad / 2)
                If lCoords.X >= ldDimen(3) And lCoords.X <= ldDimen(1) Then
                    If lCoords.Y >= ldDimen(4) And lCoords.Y <= ldDimen(2) Then
                        alVertexId = 4
                    End If
                End If

            End If
        End With
    End Sub

    ''' <summary>
    ''' Outlines the selection around a point as a square of half-side adRadius, in pixels, on a
    ''' temporary graphics object that a repaint erases. For example, Left 100 and Right 500 in an
    ''' 800-pixel box give 2 pixels per unit, so radius 5 draws a 20-pixel square. adRadius and
    ''' aIDColor are passed ByRef but are not changed.
    ''' </summary>
    Public Sub DrawASelectCircleAroundACoreHole(ByVal adNewXInMapCoordinates As Double, ByVal adNewYInMapCoordinates As Double, ByRef adRadius As Double, ByRef aIDColor As System.Drawing.Color)

        'and on that coordinate set
        'create a rectangular box around the location of interest
        'represent that as the "tally" factor
        'but need to drawthe circle twice as wide
        'the following code will draw a circle on the screen that encompasses the selected object in color (so the user knows what is being selected)
        Dim lCounter As Integer
        Dim lLeft As Single
        Dim lRight As Single
        Dim lTop As Single
        Dim lBottom As Single
		Dim lDrawingPen As New Pen(aIDColor)
		Dim gobjON As System.Drawing.Graphics
		gobjON = mvarPictureBox.CreateGraphics 'the graphics canvas
		' This resets GraphicsCanvas to absolute scaling.
		SetGraphicsCanvasScalingForAbsoluteDrawing()
		lDrawingPen.Width = 1 'make the width of the border for the circle a single pixel
		' lTop receives the left pixel X and lBottom the lower pixel Y. The next call puts the
		' right X in lRight and the upper Y in lLeft, which is why lLeft serves as the rectangle's
		' top.
		ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(adNewXInMapCoordinates - adRadius, adNewYInMapCoordinates - adRadius, lTop, lBottom)
		ConvertMapXYCoordinatesToGraphicsBoxCoordinatesB(adNewXInMapCoordinates + adRadius, adNewYInMapCoordinates + adRadius, lRight, lLeft)
		gobjON.DrawRectangle(lDrawingPen, lTop, lLeft, System.Math.Abs(lRight - lTop), System.Math.Abs(lLeft - lBottom))
		lDrawingPen.Dispose()
		gobjON.Dispose()
    End Sub

End Class
