' Carries the display settings for a picture: drawing switches, axis titles and number formats,
' axis crossing ranges, zoom scale, data block sizes, and the map form's size and position. Some
' settings are public fields and the rest are properties over private fields, and every setter
' only stores what it is given. The constructor sets a handful of defaults. Clone builds a
' separate copy by creating a fresh instance and assigning every field across, so the copy can be
' changed without affecting the source.
Option Strict Off
Option Explicit On

Public Class clsPictureProperties
    ''' <summary>
    ''' Field initializers like these run before the constructor body. Each new instance, including
    ''' the one Clone creates, therefore starts with 0.000001 and False here before any copying.
    ''' </summary>
    Public PolygonAreaAccuracy As Double = 0.000001
    Public HideSiteBoundaries As Boolean = False
    ''' <summary>
    ''' The constructor sets this one to True, while the other public Boolean switches below keep
    ''' their False default.
    ''' </summary>
    Public DrawVerticalSamplesInOrder As Boolean
    ''' <summary>
    ''' The four edit-box bounds are independent doubles that start at 0, and nothing here keeps a
    ''' minimum below its maximum.
    ''' </summary>
    Public CorrelationEditBoxXMin As Double
    Public CorrelationEditBoxYMin As Double
    Public CorrelationEditBoxXMax As Double
    Public CorrelationEditBoxYMax As Double
    Public UpdateMapWhenDrawingShapes As Boolean
    Public ShowCostsAsCumulative As Boolean
    Public ShowCostLinesInColor As Boolean
    Public ShowDataPlotWithLogValues As Boolean
    Public ThreeDViewerShouldBeShown As Boolean
    Public TwoDViewerShouldBeShown As Boolean
    Public DefaultLegendPictureBoxShouldBeShown As Boolean
    Public AnnotationShouldBeShown As Boolean
    ''' <summary>
    ''' These private fields back the properties further down. Clone reads them directly rather than
    ''' through their getters, which gives the same values because every getter only returns its
    ''' field.
    ''' </summary>
    Private mdHelperDataAnalysisCircleRadius As Double
    Private mdSemivariogramCircleRadius As Double
    Private mbPlotDataAsCircles_BlocksIfFalse As Boolean
    Private mdDataBlockYSize As Double
    Private mdDataBlockXSize As Double
    Private mdDataBlockZSize As Double
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string, until a caller sets them. Readers of
    ''' the title and format properties can therefore receive Nothing.
    ''' </summary>
    Private msCurrentMainTitle As String
    Private msYAxisNumberFormat As String
    Private msCurrentXAxisTitle As String
    Private msCurrentYAxisTitle As String
    Private msCurrentZAxisTitle As String
    Private msCurrentYAxisNumberFormat As String
    Private msCurrentXAxisNumberFormat As String
    Private mdZCrossMin As Double
    Private mdYCrossMin As Double
    Private mdXCrossMin As Double
    Private mdXCrossMax As Double
    Private mdYCrossMax As Double
    Private mdZCrossMax As Double
    Private mdZoomScaleHeight As Double
    Private mdZoomScaleWidth As Double
    Private mdZoomScaleTop As Double
    Private mdZoomScaleLeft As Double
    ''' <summary>
    ''' This field is exposed through DataPlotCircleRadius, whose name differs from the field's, so
    ''' a search for one name will not find the other.
    ''' </summary>
    Private mdDataPlotRadius As Double 'These are the radii to use with data
    Private mlPaperStyle As Integer
    Private mbShowingGIS As Boolean
    Private mbThePictureIsZoomed As Boolean
    Private mdMapFormWidth As Double
    Private mdMapFormHeight As Double
    ''' <summary>
    ''' The constructor sets this to 1 rather than leaving the Integer default of 0.
    ''' </summary>
    Private mlTwoDimensionalViewerState As Integer
    Private mbShowSpatialAxesWithGIS As Boolean
    Private mdMapFormLeft As Double
    Private mdMapFormTop As Double
    ''' <summary>
    ''' This public field has no constructor default, so it starts at 0. Clone copies it along with
    ''' the other public fields.
    ''' </summary>
    Public BasePictureContent As Integer

    ''' <summary>
    ''' Creates a new instance, letting its field initializers and constructor run, then overwrites
    ''' every field with this object's value, so none of the new object's defaults survive. Value
    ''' types are copied outright, and strings are shared references. Because .NET strings are
    ''' immutable, a later assignment on either object leaves the other unchanged. Adding a field to
    ''' the class means adding a line here as well; otherwise the clone keeps that field's default
    ''' instead of the source's value.
    ''' </summary>
    Public Function Clone() As clsPictureProperties
        Dim pProps As New clsPictureProperties

        pProps.HideSiteBoundaries = HideSiteBoundaries
        pProps.DrawVerticalSamplesInOrder = DrawVerticalSamplesInOrder
        pProps.PolygonAreaAccuracy = PolygonAreaAccuracy
        pProps.UpdateMapWhenDrawingShapes = UpdateMapWhenDrawingShapes
        pProps.ShowDataPlotWithLogValues = ShowDataPlotWithLogValues
        pProps.CorrelationEditBoxXMax = CorrelationEditBoxXMax
        pProps.CorrelationEditBoxXMin = CorrelationEditBoxXMin
        pProps.CorrelationEditBoxYMax = CorrelationEditBoxYMax
        pProps.CorrelationEditBoxYMin = CorrelationEditBoxYMin
        pProps.ThreeDViewerShouldBeShown = ThreeDViewerShouldBeShown
        pProps.TwoDViewerShouldBeShown = TwoDViewerShouldBeShown
        pProps.DefaultLegendPictureBoxShouldBeShown = DefaultLegendPictureBoxShouldBeShown
        pProps.AnnotationShouldBeShown = AnnotationShouldBeShown

        pProps.BasePictureContent = BasePictureContent
        pProps.ShowCostsAsCumulative = ShowCostsAsCumulative
        pProps.ShowCostLinesInColor = ShowCostLinesInColor
        ' From here on, private fields are copied through the new object's property setters, which
        ' store each value unchanged.
        pProps.PlotDataAsCircles_BlocksIfFalse = mbPlotDataAsCircles_BlocksIfFalse
        pProps.DataBlockXSize = mdDataBlockXSize
        pProps.DataBlockYSize = mdDataBlockYSize
        pProps.DataBlockZSize = mdDataBlockZSize

        pProps.CurrentMainTitle = msCurrentMainTitle
        pProps.YAxisNumberFormat = msYAxisNumberFormat
        pProps.CurrentXAxisTitle = msCurrentXAxisTitle
        pProps.CurrentYAxisTitle = msCurrentYAxisTitle
        pProps.CurrentZAxisTitle = msCurrentZAxisTitle
        pProps.CurrentYAxisNumberFormat = msCurrentYAxisNumberFormat
        pProps.CurrentXAxisNumberFormat = msCurrentXAxisNumberFormat

        pProps.ZCrossMin = mdZCrossMin
        pProps.YCrossMin = mdYCrossMin
        pProps.XCrossMin = mdXCrossMin
        pProps.XCrossMax = mdXCrossMax
        pProps.YCrossMax = mdYCrossMax
        pProps.ZCrossMax = mdZCrossMax

        pProps.ZoomScaleHeight = mdZoomScaleHeight
        pProps.ZoomScaleWidth = mdZoomScaleWidth
        pProps.ZoomScaleTop = mdZoomScaleTop
        pProps.ZoomScaleLeft = mdZoomScaleLeft

        ' The private mdDataPlotRadius field is reached through the DataPlotCircleRadius property.
        pProps.DataPlotCircleRadius = mdDataPlotRadius

        pProps.PaperStyle = mlPaperStyle
        pProps.ShowingGIS = mbShowingGIS
        pProps.ThePictureIsZoomed = mbThePictureIsZoomed

        pProps.MapFormHeight = mdMapFormHeight
        pProps.MapFormWidth = mdMapFormWidth
        pProps.MapFormLeft = mdMapFormLeft
        pProps.MapFormTop = mdMapFormTop

        pProps.TwoDimensionalViewerState = mlTwoDimensionalViewerState
        pProps.ShowSpatialAxesWithGIS = mbShowSpatialAxesWithGIS
        pProps.MapFormLeft = mdMapFormLeft
        pProps.MapFormTop = mdMapFormTop

        pProps.HelperDataAnalysisCircleRadius = mdHelperDataAnalysisCircleRadius
        pProps.SemivariogramCircleRadius = mdSemivariogramCircleRadius

        Return pProps

    End Function
    ''' <summary>
    ''' Like every property in this class, this setter stores the value as given, with no range or
    ''' sign check, so a zero or negative radius passes through unchanged.
    ''' </summary>
    Public Property SemivariogramCircleRadius() As Double
        Get
            SemivariogramCircleRadius = mdSemivariogramCircleRadius
        End Get
        Set(ByVal Value As Double)
            mdSemivariogramCircleRadius = Value
        End Set
    End Property

    Public Property HelperDataAnalysisCircleRadius() As Double
        Get
            HelperDataAnalysisCircleRadius = mdHelperDataAnalysisCircleRadius
        End Get
        Set(ByVal Value As Double)
            mdHelperDataAnalysisCircleRadius = Value
        End Set
    End Property
    ''' <summary>
    ''' The four map-form values start at -999 from the constructor. A caller that reads one before
    ''' any assignment gets -999, not 0.
    ''' </summary>
    Public Property MapFormHeight() As Double
        Get
            MapFormHeight = mdMapFormHeight

        End Get
        Set(ByVal Value As Double)
            mdMapFormHeight = Value
        End Set
    End Property
    Public Property MapFormLeft() As Double

        Get
            MapFormLeft = mdMapFormLeft
        End Get
        Set(ByVal Value As Double)
            mdMapFormLeft = Value
        End Set
    End Property
    Public Property MapFormTop() As Double
        Get
            MapFormTop = mdMapFormTop
        End Get
        Set(ByVal Value As Double)
            mdMapFormTop = Value
        End Set
    End Property

    Public Property MapFormWidth() As Double
        Get
            MapFormWidth = mdMapFormWidth
        End Get
        Set(ByVal Value As Double)
            mdMapFormWidth = Value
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
    Public Property DataBlockZSize() As Double
        Get
            DataBlockZSize = mdDataBlockZSize
        End Get
        Set(ByVal Value As Double)
            mdDataBlockZSize = Value
        End Set
    End Property
    Public Property CurrentMainTitle() As String
        Get
            CurrentMainTitle = msCurrentMainTitle
        End Get
        Set(ByVal Value As String)
            msCurrentMainTitle = Value
        End Set
    End Property
    Public Property ShowSpatialAxesWithGIS() As Boolean
        Get
            ShowSpatialAxesWithGIS = mbShowSpatialAxesWithGIS
        End Get
        Set(ByVal Value As Boolean)
            mbShowSpatialAxesWithGIS = Value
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
    Public Property YAxisNumberFormat() As String
        Get
            YAxisNumberFormat = msYAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            msYAxisNumberFormat = Value
        End Set
    End Property
    Public Property CurrentXAxisTitle() As String
        Get
            CurrentXAxisTitle = msCurrentXAxisTitle
        End Get
        Set(ByVal Value As String)
            msCurrentXAxisTitle = Value
        End Set
    End Property
    Public Property CurrentYAxisTitle() As String
        Get
            CurrentYAxisTitle = msCurrentYAxisTitle
        End Get
        Set(ByVal Value As String)
            msCurrentYAxisTitle = Value
        End Set
    End Property
    Public Property CurrentZAxisTitle() As String
        Get
            CurrentZAxisTitle = msCurrentZAxisTitle
        End Get
        Set(ByVal Value As String)
            msCurrentZAxisTitle = Value
        End Set
    End Property
    Public Property CurrentYAxisNumberFormat() As String
        Get
            CurrentYAxisNumberFormat = msCurrentYAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            msCurrentYAxisNumberFormat = Value
        End Set
    End Property
    Public Property CurrentXAxisNumberFormat() As String
        Get
            CurrentXAxisNumberFormat = msCurrentXAxisNumberFormat
        End Get
        Set(ByVal Value As String)
            msCurrentXAxisNumberFormat = Value
        End Set
    End Property
    ''' <summary>
    ''' Each axis has an independent minimum and maximum, and setting one never adjusts the other. A
    ''' caller that changes a range must set both values and keep their order itself.
    ''' </summary>
    Public Property ZCrossMin() As Double
        Get
            ZCrossMin = mdZCrossMin
        End Get
        Set(ByVal Value As Double)
            mdZCrossMin = Value
        End Set
    End Property
    Public Property YCrossMin() As Double
        Get
            YCrossMin = mdYCrossMin
        End Get
        Set(ByVal Value As Double)
            mdYCrossMin = Value
        End Set
    End Property
    Public Property XCrossMin() As Double
        Get
            XCrossMin = mdXCrossMin
        End Get
        Set(ByVal Value As Double)
            mdXCrossMin = Value
        End Set
    End Property
    Public Property XCrossMax() As Double
        Get
            XCrossMax = mdXCrossMax
        End Get
        Set(ByVal Value As Double)
            mdXCrossMax = Value
        End Set
    End Property
    Public Property YCrossMax() As Double
        Get
            YCrossMax = mdYCrossMax
        End Get
        Set(ByVal Value As Double)
            mdYCrossMax = Value
        End Set
    End Property
    Public Property ZCrossMax() As Double
        Get
            ZCrossMax = mdZCrossMax
        End Get
        Set(ByVal Value As Double)
            mdZCrossMax = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the zoom scale values does not change ThePictureIsZoomed. That flag is stored
    ''' separately and must be set by the caller.
    ''' </summary>
    Public Property ZoomScaleHeight() As Double
        Get
            ZoomScaleHeight = mdZoomScaleHeight
        End Get
        Set(ByVal Value As Double)
            mdZoomScaleHeight = Value
        End Set
    End Property
    Public Property ZoomScaleWidth() As Double
        Get
            ZoomScaleWidth = mdZoomScaleWidth
        End Get
        Set(ByVal Value As Double)
            mdZoomScaleWidth = Value
        End Set
    End Property
    Public Property ZoomScaleTop() As Double
        Get
            ZoomScaleTop = mdZoomScaleTop
        End Get
        Set(ByVal Value As Double)
            mdZoomScaleTop = Value
        End Set
    End Property
    Public Property ZoomScaleLeft() As Double
        Get
            ZoomScaleLeft = mdZoomScaleLeft
        End Get
        Set(ByVal Value As Double)
            mdZoomScaleLeft = Value
        End Set
    End Property
    Public Property DataPlotCircleRadius() As Double
        Get
            DataPlotCircleRadius = mdDataPlotRadius
        End Get
        Set(ByVal Value As Double)
            mdDataPlotRadius = Value
        End Set
    End Property

    ''' <summary>
    ''' This is stored as a plain Integer, with no check against any fixed set of values.
    ''' </summary>
    Public Property PaperStyle() As Integer
        Get
            PaperStyle = mlPaperStyle
        End Get
        Set(ByVal Value As Integer)
            mlPaperStyle = Value
        End Set
    End Property
    Public Property ShowingGIS() As Boolean
        Get
            ShowingGIS = mbShowingGIS
        End Get
        Set(ByVal Value As Boolean)
            mbShowingGIS = Value
        End Set
    End Property
    Public Property ThePictureIsZoomed() As Boolean
        Get
            ThePictureIsZoomed = mbThePictureIsZoomed
        End Get
        Set(ByVal Value As Boolean)
            mbThePictureIsZoomed = Value
        End Set
    End Property
    ''' <summary>
    ''' Only the settings assigned here and the two field initializers above differ from the
    ''' language defaults of 0, False and Nothing.
    ''' </summary>
    Public Sub New()
        '* defaults
        Dim pSADAConstants As New clsSADAConstants

        DrawVerticalSamplesInOrder = True


        ' All three circle radii start at 1.
        mdDataPlotRadius = 1

        mdHelperDataAnalysisCircleRadius = 1
        mdSemivariogramCircleRadius = 1
        mlTwoDimensionalViewerState = 1

        ' These are assigned through the property setters rather than the fields. Since those
        ' setters only store the value, the effect is the same as a direct field assignment.
        MapFormHeight = -999
        MapFormWidth = -999
        MapFormLeft = -999
        MapFormTop = -999

        pSADAConstants = Nothing


    End Sub

End Class
