''' <summary>
''' Holds the shared state for mouse-driven tools on a map canvas: Boolean flags for panning,
''' zooming, measuring, polygon drawing and editing, judgmental points, two- and three-point
''' geocoding, point translation and similar tools. It also keeps the first and second points of a
''' gesture in screen, picture box and map coordinates, with a Z value for each. The class only
''' stores these values; other code sets and reads them between mouse events. Several read-only
''' properties OR groups of flags together so a caller can ask whether any tool other than a given
''' one is active. Each of the Non... properties leaves out its own tool's flag, so an active tool
''' never counts against itself.
''' </summary>
Public Class clsCanvasEvents
    Public CorrelationModelingSelectionId As Integer
    ''' <summary>
    ''' Public field with no property wrapper; it is ORed into all seven combined in-progress
    ''' properties, so while it is True every one of them reports True.
    ''' </summary>
    Public CorrelationModelingEditToolIsActivated As Boolean
    ''' <summary>
    ''' Unlike the edit-tool flag above, this flag is read by none of the combined properties, so
    ''' setting it alone does not make them report True.
    ''' </summary>
    Public CorrelationModelingEditingisInProgress As Boolean
    ''' <summary>
    ''' These two selection flags are plain public fields and, like the one above, are outside every
    ''' combined property.
    ''' </summary>
    Public APolygonVertexIsSelected As Boolean
    Public AnEntirePolygonIsSelected As Boolean
    ''' <summary>
    ''' Backs PolygonEditingIsOn; it feeds every combined property except
    ''' NonPolygonEventIsInProgress, which leaves it out so polygon editing does not count against
    ''' itself.
    ''' </summary>
    Private mbPolygonEditingIsOn As Boolean

    ''' <summary>
    ''' Each clsCanvasEvents object creates its own clsSADAConstants instance when it is
    ''' constructed; the instance is not shared between objects.
    ''' </summary>
    Public SADAConstants As New clsSADAConstants
    '
    Dim mbShiftingPicture As Boolean
    ''' <summary>
    ''' Feeds every combined property except NonJudgmentalEventInProgress.
    ''' </summary>
    Private mbAddingJudgmentalPoints As Boolean
    ''' <summary>
    ''' The zoom-in and zoom-out flags are each left out of only their own check:
    ''' NonZoomInEventInProgress omits this one and NonZoomOutEventInProgress omits the next.
    ''' </summary>
    Dim mbZoomingIn As Boolean
    Dim mbZoomingOut As Boolean
    ''' <summary>
    ''' Read by every combined property except NonMeasuringEventInProgress; the separate
    ''' mbActualMeasuringInProgress is read by none of them.
    ''' </summary>
    Dim mbMeasuringDistance As Boolean
    ''' <summary>
    ''' Of the two site-extents flags only this one feeds the combined properties, and it feeds all
    ''' seven; mbDrawingSiteExtentsIsUnderway is only stored.
    ''' </summary>
    Dim mbDrawingSiteExtents As Boolean
    Dim mbPinningGISOrthoQuadDown As Boolean
    ''' <summary>
    ''' Public field, unlike most flags here, and like the correlation edit flag it is ORed into all
    ''' seven combined properties.
    ''' </summary>
    Public DrawingCostReaderLines As Boolean
    ''' <summary>
    ''' Neither polygon flag on this and the next line is read by a combined property; those read
    ''' mbPolygonEditingIsOn instead.
    ''' </summary>
    Dim mbIAmEditingAPolygon As Boolean
    Dim mbIAmDrawingAPolygon As Boolean
    Dim mbDrawingSiteExtentsIsUnderway As Boolean
    Dim mbActualMeasuringInProgress As Boolean
    ''' <summary>
    ''' Only stored; the combined properties use mbZoomingIn and mbZoomingOut to report zooming.
    ''' </summary>
    Dim mbZoomingInProgress As Boolean

    Dim mFirstPointInScreenCoordinates As Point 'API Screen (Screen Within a Screen)
    Dim mSecondPointInScreenCoordinates As Point 'API Screen (Screen Within a Screen)

    ''' <summary>
    ''' Integer pixel positions within the picture box control, held beside the screen and map forms
    ''' of the same first and second points; the class does no conversion between the three spaces,
    ''' so whoever sets one pair has to keep the others in step.
    ''' </summary>
    Dim mFirstPointInPictureboxCoordinates As Point

    Dim mSecondPointInPictureboxCoordinates As Point

    ''' <summary>
    ''' Map positions use PointF, so they carry single-precision X and Y; the elevation for each
    ''' point is kept apart as a Double in mdFirstZ and mdSecondZ.
    ''' </summary>
    Dim mFirstPointInMapCoordinates As PointF

    Dim mSecondPointInMapCoordinates As PointF
    '
    Dim mFirstGeocodePointInMapCoordinates As PointF = New PointF
    Dim mSecondGeocodePointInMapCoordinates As PointF = New PointF
    Dim mFirstGeocodePointInScreenCoordinates As New Drawing.Point
    Dim mSecondGeocodePointInScreenCoordinates As New Drawing.Point
    Dim mdFirstZ As Double
    Dim mdSecondZ As Double

    ''' <summary>
    ''' Only stored; the combined properties read mbShiftingPicture, not this flag.
    ''' </summary>
    Dim mbShiftingThePictureInProgress As Boolean
    Dim mbIAmMovingAVertex As Boolean
    Dim mbMovingJudgmentalPoint As Boolean
    ''' <summary>
    ''' Stays 0 until a caller sets it through JudgmentalPointId.
    ''' </summary>
    Dim mlJudgmentalPointId As Integer
    ''' <summary>
    ''' Read by only three combined properties, the judgmental, measuring and polygon checks; the
    ''' shifting, zoom and CanvasEventInProgress checks ignore it.
    ''' </summary>
    Dim mbPointTranslationInProcess As Boolean
    ''' <summary>
    ''' Two-point geocoding feeds CanvasEventInProgress and NonMeasuringEventInProgress, while
    ''' mbThreePointGeocoding feeds only NonMeasuringEventInProgress; the finished-part and
    ''' in-process flags are only stored.
    ''' </summary>
    Dim mbTwoPointGeocoding As Boolean
    Dim mbTwoPointGeocodeFirstPartFinished As Boolean
    Dim mbThreePointGeocodingInProcess As Boolean
    Dim mbThreePointGeocoding As Boolean
    Dim mbThreePointGeocodeFirstPartFinished As Boolean
    Dim mbThreePointGeocodeSecondPartFinished As Boolean
    Dim mbTemporarilySuspendReversibleLineDrawing As Boolean
    Dim mbReversibleLineIsDrawn As Boolean
    ''' <summary>
    ''' Pin-point and rotate-and-stretch translation feed CanvasEventInProgress plus the judgmental,
    ''' measuring and polygon checks, but not the shifting or zoom checks.
    ''' </summary>
    Dim mbPinPointTranslation As Boolean
    Dim mbRotateAndStretchViaPointTranslation As Boolean
    ''' <summary>
    ''' One of the five flags ORed into all seven combined properties, with DrawingCostReaderLines,
    ''' mbDrawingSiteExtents, CorrelationModelingEditToolIsActivated and mbPinningGISOrthoQuadDown.
    ''' </summary>
    Dim mbVerticalProfileSelectionIsOngoing As Boolean

    ''' <summary>
    ''' The user-model mode flag feeds only CanvasEventInProgress, while the in-progress flag below
    ''' feeds the six Non... properties and not CanvasEventInProgress; entering the mode counts as
    ''' canvas activity, and only active editing counts in the Non... checks.
    ''' </summary>
    Dim mbInEditUserModelMode As Boolean
    Dim mbEditingUserModelInProgress As Boolean

    ''' <summary>
    ''' Only stored; no combined property reads it.
    ''' </summary>
    Dim mbReversibleRectangleExists As Boolean

    Public Property ReversibleRectangleExists() As Boolean
        Get
            ReversibleRectangleExists = mbReversibleRectangleExists
        End Get
        Set(ByVal Value As Boolean)
            mbReversibleRectangleExists = Value
        End Set
    End Property

    Public Property InEditUserModelMode() As Boolean
        Get
            InEditUserModelMode = mbInEditUserModelMode
        End Get
        Set(ByVal Value As Boolean)
            mbInEditUserModelMode = Value
        End Set
    End Property
    Public Property EditingUserModelInProgress() As Boolean
        Get
            EditingUserModelInProgress = mbEditingUserModelInProgress
        End Get
        Set(ByVal Value As Boolean)
            mbEditingUserModelInProgress = Value
        End Set
    End Property

    Public Property VerticalProfileSelectionIsOngoing() As Boolean
        Get
            VerticalProfileSelectionIsOngoing = mbVerticalProfileSelectionIsOngoing
        End Get
        Set(ByVal Value As Boolean)
            mbVerticalProfileSelectionIsOngoing = Value
        End Set
    End Property
    '
    Public Property RotateAndStretchViaPointTranslation() As Boolean
        Get
            RotateAndStretchViaPointTranslation = mbRotateAndStretchViaPointTranslation
        End Get
        Set(ByVal Value As Boolean)
            mbRotateAndStretchViaPointTranslation = Value
        End Set
    End Property
    '
    Public Property PinPointTranslation() As Boolean
        Get
            PinPointTranslation = mbPinPointTranslation
        End Get
        Set(ByVal Value As Boolean)
            mbPinPointTranslation = Value
        End Set
    End Property
    '
    Public Property ReversibleLineIsDrawn() As Boolean
        Get
            ReversibleLineIsDrawn = mbReversibleLineIsDrawn
        End Get
        Set(ByVal Value As Boolean)
            mbReversibleLineIsDrawn = Value
        End Set
    End Property
    '
    Public Property TemporarilySuspendReversibleLineDrawing() As Boolean
        Get
            TemporarilySuspendReversibleLineDrawing = mbTemporarilySuspendReversibleLineDrawing
        End Get
        Set(ByVal Value As Boolean)
            mbTemporarilySuspendReversibleLineDrawing = Value
        End Set
    End Property
    '
    Public Property FirstGeocodePointInMapCoordinates() As PointF
        Get
            FirstGeocodePointInMapCoordinates = mFirstGeocodePointInMapCoordinates
        End Get
        Set(ByVal Value As PointF)
            mFirstGeocodePointInMapCoordinates = Value
        End Set
    End Property
    '
    Public Property SecondGeocodePointInMapCoordinates() As PointF
        Get
            SecondGeocodePointInMapCoordinates = mSecondGeocodePointInMapCoordinates
        End Get
        Set(ByVal Value As PointF)
            mSecondGeocodePointInMapCoordinates = Value
        End Set
    End Property

    Public Property FirstGeocodePointInScreenCoordinates() As System.Drawing.Point
        Get
            FirstGeocodePointInScreenCoordinates = mFirstGeocodePointInScreenCoordinates
        End Get
        Set(ByVal Value As System.Drawing.Point)
            mFirstGeocodePointInScreenCoordinates = Value
        End Set
    End Property
    '
    Public Property SecondGeocodePointInScreenCoordinates() As System.Drawing.Point
        Get
            SecondGeocodePointInScreenCoordinates = mSecondGeocodePointInScreenCoordinates
        End Get
        Set(ByVal Value As System.Drawing.Point)
            mSecondGeocodePointInScreenCoordinates = Value
        End Set
    End Property

    ''' <summary>
    ''' Three-point geocoding tracks its steps with two finished-part flags plus ThreePointGeocoding
    ''' and ThreePointGeocodingInProcess; the class does not check their order, so callers set and
    ''' clear each one themselves.
    ''' </summary>
    Public Property ThreePointGeocodeSecondPartFinished() As Boolean
        Get
            ThreePointGeocodeSecondPartFinished = mbThreePointGeocodeSecondPartFinished
        End Get
        Set(ByVal Value As Boolean)
            mbThreePointGeocodeSecondPartFinished = Value
        End Set
    End Property

    Public Property ThreePointGeocodeFirstPartFinished() As Boolean
        Get
            ThreePointGeocodeFirstPartFinished = mbThreePointGeocodeFirstPartFinished
        End Get
        Set(ByVal Value As Boolean)
            mbThreePointGeocodeFirstPartFinished = Value
        End Set
    End Property


    Public Property ThreePointGeocoding() As Boolean
        Get
            ThreePointGeocoding = mbThreePointGeocoding
        End Get
        Set(ByVal Value As Boolean)
            mbThreePointGeocoding = Value
        End Set
    End Property
    Public Property ThreePointGeocodingInProcess() As Boolean
        Get
            ThreePointGeocodingInProcess = mbThreePointGeocodingInProcess
        End Get
        Set(ByVal Value As Boolean)
            mbThreePointGeocodingInProcess = Value
        End Set
    End Property

    ''' <summary>
    ''' Two-point geocoding has a single finished-part flag, alongside TwoPointGeocoding, which is
    ''' the only two-point flag the combined properties read.
    ''' </summary>
    Public Property TwoPointGeocodeFirstPartFinished() As Boolean
        Get
            TwoPointGeocodeFirstPartFinished = mbTwoPointGeocodeFirstPartFinished
        End Get
        Set(ByVal Value As Boolean)
            mbTwoPointGeocodeFirstPartFinished = Value
        End Set
    End Property
    '
    Public Property TwoPointGeocoding() As Boolean
        Get
            TwoPointGeocoding = mbTwoPointGeocoding
        End Get
        Set(ByVal Value As Boolean)
            mbTwoPointGeocoding = Value
        End Set
    End Property

    ''' <summary>
    ''' True when any of eleven flags is set: the five shared by all checks plus user-model editing,
    ''' measuring, both zooms, polygon editing and judgmental points. It leaves out
    ''' mbShiftingPicture, so with only ShiftingPicture True it returns False, and with
    ''' MeasuringDistance also True it returns True. Translation and geocoding flags are not
    ''' included.
    ''' </summary>
    Public ReadOnly Property NonShiftingEventInProgress() As Boolean
        Get
            ' Or rather than OrElse, so every operand is read on each call; all operands are
            ' fields, so nothing else runs.
            NonShiftingEventInProgress = DrawingCostReaderLines Or mbDrawingSiteExtents Or CorrelationModelingEditToolIsActivated Or mbEditingUserModelInProgress _
               Or mbVerticalProfileSelectionIsOngoing Or mbMeasuringDistance Or mbZoomingIn _
            Or mbZoomingOut Or mbPolygonEditingIsOn Or mbAddingJudgmentalPoints Or mbPinningGISOrthoQuadDown
        End Get
    End Property

    ''' <summary>
    ''' Same eleven-flag pattern with mbShiftingPicture in and mbZoomingOut out; with only
    ''' ZoomingOut True it returns False, and with ZoomingIn also True it returns True.
    ''' </summary>
    Public ReadOnly Property NonZoomOutEventInProgress() As Boolean
        Get
            NonZoomOutEventInProgress = DrawingCostReaderLines Or mbDrawingSiteExtents Or CorrelationModelingEditToolIsActivated Or mbEditingUserModelInProgress _
            Or mbVerticalProfileSelectionIsOngoing Or mbShiftingPicture Or mbMeasuringDistance Or mbZoomingIn Or mbPolygonEditingIsOn Or mbAddingJudgmentalPoints Or mbPinningGISOrthoQuadDown
        End Get
    End Property

    ''' <summary>
    ''' Mirror of NonZoomOutEventInProgress: mbZoomingOut is included and mbZoomingIn is left out.
    ''' </summary>
    Public ReadOnly Property NonZoomInEventInProgress() As Boolean
        Get
            NonZoomInEventInProgress = DrawingCostReaderLines Or mbDrawingSiteExtents Or CorrelationModelingEditToolIsActivated Or mbEditingUserModelInProgress _
            Or mbVerticalProfileSelectionIsOngoing Or mbShiftingPicture Or mbMeasuringDistance Or mbZoomingOut Or mbPolygonEditingIsOn Or mbAddingJudgmentalPoints Or mbPinningGISOrthoQuadDown
        End Get
    End Property

    ''' <summary>
    ''' The broadest activity test, ORing fifteen flags and omitting none of its own; it reads
    ''' mbInEditUserModelMode where the other checks read mbEditingUserModelInProgress, and it does
    ''' not read mbThreePointGeocoding or mbPointTranslationInProcess. A new tool flag has to be
    ''' added here and to each relevant Non... property by hand.
    ''' </summary>
    Public ReadOnly Property CanvasEventInProgress() As Boolean
        Get
            CanvasEventInProgress = DrawingCostReaderLines Or mbDrawingSiteExtents Or CorrelationModelingEditToolIsActivated Or mbInEditUserModelMode _
            Or mbShiftingPicture Or mbMeasuringDistance Or mbZoomingIn Or mbZoomingOut Or mbPolygonEditingIsOn Or mbAddingJudgmentalPoints Or mbPinningGISOrthoQuadDown Or mbTwoPointGeocoding Or mbPinPointTranslation Or mbRotateAndStretchViaPointTranslation Or mbVerticalProfileSelectionIsOngoing
        End Get
    End Property
    ''' <summary>
    ''' Fourteen flags: everything in NonShiftingEventInProgress except judgmental points, plus
    ''' shifting and the three point-translation flags.
    ''' </summary>
    Public ReadOnly Property NonJudgmentalEventInProgress() As Boolean
        Get
            NonJudgmentalEventInProgress = DrawingCostReaderLines Or mbDrawingSiteExtents Or CorrelationModelingEditToolIsActivated Or mbEditingUserModelInProgress _
            Or mbVerticalProfileSelectionIsOngoing Or mbShiftingPicture Or mbMeasuringDistance Or mbZoomingIn Or mbZoomingOut Or mbPolygonEditingIsOn Or mbPinningGISOrthoQuadDown Or mbPointTranslationInProcess Or mbPinPointTranslation Or mbRotateAndStretchViaPointTranslation
        End Get
    End Property
    ''' <summary>
    ''' Sixteen flags, the widest of the Non... checks and the only one that reads
    ''' mbThreePointGeocoding; it omits mbMeasuringDistance, so with measuring alone it returns
    ''' False.
    ''' </summary>
    Public ReadOnly Property NonMeasuringEventInProgress() As Boolean
        Get
            NonMeasuringEventInProgress = DrawingCostReaderLines Or mbDrawingSiteExtents Or CorrelationModelingEditToolIsActivated Or mbEditingUserModelInProgress _
            Or mbVerticalProfileSelectionIsOngoing Or mbShiftingPicture Or mbZoomingIn Or mbZoomingOut Or mbPolygonEditingIsOn Or mbAddingJudgmentalPoints _
            Or mbPinningGISOrthoQuadDown Or mbPointTranslationInProcess Or mbPinPointTranslation Or mbRotateAndStretchViaPointTranslation Or mbTwoPointGeocoding Or mbThreePointGeocoding
        End Get
    End Property
    ''' <summary>
    ''' Fourteen flags, matching NonJudgmentalEventInProgress except that judgmental points are in
    ''' and polygon editing is out.
    ''' </summary>
    Public ReadOnly Property NonPolygonEventIsInProgress() As Boolean
        Get
            NonPolygonEventIsInProgress = DrawingCostReaderLines Or mbDrawingSiteExtents Or CorrelationModelingEditToolIsActivated Or mbEditingUserModelInProgress _
            Or mbVerticalProfileSelectionIsOngoing Or mbShiftingPicture Or mbMeasuringDistance Or mbZoomingIn Or mbZoomingOut _
            Or mbAddingJudgmentalPoints Or mbPinningGISOrthoQuadDown Or mbPointTranslationInProcess Or mbPinPointTranslation Or mbRotateAndStretchViaPointTranslation
        End Get
    End Property
    Public Property PointTranslationInProcess() As Boolean
        Get
            PointTranslationInProcess = mbPointTranslationInProcess
        End Get
        Set(ByVal Value As Boolean)
            mbPointTranslationInProcess = Value
        End Set
    End Property
    '---------------------------------------------------------------------
    Public Property PinningGISOrthoQuadDown() As Boolean
        Get
            PinningGISOrthoQuadDown = mbPinningGISOrthoQuadDown
        End Get
        Set(ByVal Value As Boolean)
            mbPinningGISOrthoQuadDown = Value
        End Set
    End Property
    '
    Public Property JudgmentalPointId() As Integer
        Get
            JudgmentalPointId = mlJudgmentalPointId
        End Get
        Set(ByVal Value As Integer)
            mlJudgmentalPointId = Value
        End Set
    End Property

    ''' <summary>
    ''' Moving a judgmental point and moving a vertex are only stored; no combined property reads
    ''' either, so they do not make the Non... checks report True.
    ''' </summary>
    Public Property MovingJudgmentalPoint() As Boolean
        Get
            MovingJudgmentalPoint = mbMovingJudgmentalPoint
        End Get
        Set(ByVal Value As Boolean)
            mbMovingJudgmentalPoint = Value
        End Set
    End Property

    Public Property IAmMovingAVertex() As Boolean
        Get
            IAmMovingAVertex = mbIAmMovingAVertex
        End Get
        Set(ByVal Value As Boolean)
            mbIAmMovingAVertex = Value
        End Set
    End Property

    Public Property ShiftingThePictureInProgress() As Boolean
        Get
            ShiftingThePictureInProgress = mbShiftingThePictureInProgress
        End Get
        Set(ByVal Value As Boolean)
            mbShiftingThePictureInProgress = Value
        End Set
    End Property
    '
    Public Property ZoomingInProgress() As Boolean
        Get
            ZoomingInProgress = mbZoomingInProgress
        End Get
        Set(ByVal Value As Boolean)
            mbZoomingInProgress = Value
        End Set
    End Property
    '
    Public Property SecondPointInMapCoordinates() As PointF
        Get
            SecondPointInMapCoordinates = mSecondPointInMapCoordinates
        End Get
        Set(ByVal Value As PointF)
            mSecondPointInMapCoordinates = Value
        End Set
    End Property
    '
    Public Property FirstPointInMapCoordinates() As PointF
        Get
            FirstPointInMapCoordinates = mFirstPointInMapCoordinates
        End Get
        Set(ByVal Value As PointF)
            mFirstPointInMapCoordinates = Value
        End Set
    End Property
    '
    Public Property FirstPointInPictureboxCoordinates() As System.Drawing.Point
        Get
            FirstPointInPictureboxCoordinates = mFirstPointInPictureboxCoordinates
        End Get
        Set(ByVal Value As System.Drawing.Point)
            mFirstPointInPictureboxCoordinates = Value
        End Set
    End Property
    '
    Public Property SecondPointInPictureboxCoordinates() As System.Drawing.Point
        Get
            SecondPointInPictureboxCoordinates = mSecondPointInPictureboxCoordinates
        End Get
        Set(ByVal Value As System.Drawing.Point)
            mSecondPointInPictureboxCoordinates = Value
        End Set
    End Property
    '
    Public Property DrawingSiteExtentsIsUnderway() As Boolean
        Get
            DrawingSiteExtentsIsUnderway = mbDrawingSiteExtentsIsUnderway
        End Get
        Set(ByVal Value As Boolean)
            mbDrawingSiteExtentsIsUnderway = Value
        End Set
    End Property
    '
    Public Property DrawingSiteExtents() As Boolean
        Get
            DrawingSiteExtents = mbDrawingSiteExtents
        End Get
        Set(ByVal Value As Boolean)
            mbDrawingSiteExtents = Value
        End Set
    End Property
    '---------------------------------
    Public Property ActualMeasuringInProgress() As Boolean
        Get
            ActualMeasuringInProgress = mbActualMeasuringInProgress
        End Get
        Set(ByVal Value As Boolean)
            mbActualMeasuringInProgress = Value
        End Set
    End Property
    '
    Public Property AddingJudgmentalPoints() As Boolean
        Get
            AddingJudgmentalPoints = mbAddingJudgmentalPoints
        End Get
        Set(ByVal Value As Boolean)
            mbAddingJudgmentalPoints = Value
        End Set
    End Property
    '
    Public Property FirstPointInScreenCoordinates() As System.Drawing.Point
        Get
            FirstPointInScreenCoordinates = mFirstPointInScreenCoordinates
        End Get
        Set(ByVal Value As System.Drawing.Point)
            mFirstPointInScreenCoordinates = Value
        End Set
    End Property

    ''' <summary>
    ''' Elevation paired with the first point; no other member of this class reads FirstZ or
    ''' SecondZ.
    ''' </summary>
    Public Property FirstZ() As Double
        Get
            FirstZ = mdFirstZ
        End Get
        Set(ByVal Value As Double)
            mdFirstZ = Value
        End Set
    End Property
    '
    Public Property MeasuringDistance() As Boolean
        Get
            MeasuringDistance = mbMeasuringDistance
        End Get
        Set(ByVal Value As Boolean)
            mbMeasuringDistance = Value
        End Set
    End Property
    '
    Public Property PolygonEditingIsOn() As Boolean
        Get
            PolygonEditingIsOn = mbPolygonEditingIsOn
        End Get
        Set(ByVal Value As Boolean)
            mbPolygonEditingIsOn = Value
        End Set
    End Property
    '
    Public Property SecondPointInScreenCoordinates() As System.Drawing.Point
        Get
            SecondPointInScreenCoordinates = mSecondPointInScreenCoordinates
        End Get
        Set(ByVal Value As System.Drawing.Point)
            mSecondPointInScreenCoordinates = Value
        End Set
    End Property

    Public Property SecondZ() As Double
        Get
            SecondZ = mdSecondZ
        End Get
        Set(ByVal Value As Double)
            mdSecondZ = Value
        End Set
    End Property

    ''' <summary>
    ''' Backing flag for panning; NonShiftingEventInProgress leaves it out, and the other six
    ''' combined properties include it.
    ''' </summary>
    Public Property ShiftingPicture() As Boolean
        Get
            ShiftingPicture = mbShiftingPicture
        End Get
        Set(ByVal Value As Boolean)
            mbShiftingPicture = Value
        End Set
    End Property
    '
    Public Property ZoomingIn() As Boolean
        Get
            ZoomingIn = mbZoomingIn
        End Get
        Set(ByVal Value As Boolean)
            mbZoomingIn = Value
        End Set
    End Property
    '
    Public Property ZoomingOut() As Boolean
        Get
            ZoomingOut = mbZoomingOut
        End Get
        Set(ByVal Value As Boolean)
            mbZoomingOut = Value
        End Set
    End Property
    '
    Public Property IAmEditingAPolygon() As Boolean
        Get
            IAmEditingAPolygon = mbIAmEditingAPolygon
        End Get
        Set(ByVal Value As Boolean)
            mbIAmEditingAPolygon = Value
        End Set
    End Property
    '
    Public Property IAmDrawingAPolygon() As Boolean
        Get
            IAmDrawingAPolygon = mbIAmDrawingAPolygon
        End Get
        Set(ByVal Value As Boolean)
            mbIAmDrawingAPolygon = Value
        End Set
    End Property


    ''' <summary>
    ''' Starts both screen points at the origin (0,0); the picture box and map points are not set
    ''' here and keep their default zero values.
    ''' </summary>
    Public Sub New()
        Dim ScreenPoint As New System.Drawing.Point
        mFirstPointInScreenCoordinates = ScreenPoint
        ScreenPoint = New System.Drawing.Point
        mSecondPointInScreenCoordinates = ScreenPoint
    End Sub

End Class
