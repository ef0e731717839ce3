' Partial form code for the map viewer. It keeps a shared default instance, stores the plot and
' zoom extents and the estimated-value range, and pairs each picture box with a bitmap and a
' Graphics drawn on it. ZoomMap relies on those pairs to redraw, and ClearMyselfOut rebuilds them.
' Polygon dragging converts screen points to map coordinates through TheMap and rewrites the line
' endpoints of a clsPolygonStructure in place. It hands the possibly renumbered vertex back to the
' caller by reference. The form also gives the 3-D viewer the database, table and field names it
' uses for saved views.
Option Strict Off
Option Explicit On

Imports System.Security.Permissions
Imports ThreeD.ThreeD_MarshalByRef
Imports SADA5.Constants
Imports ThreeD

Partial Friend Class frmMap
	Inherits System.Windows.Forms.Form
	Implements ThreeD.IHasDBForSavingViews

	''' <summary>
	''' A disposed instance is replaced on the next read, so callers always get a usable form. The
	''' flag is True only while that constructor runs.
	''' </summary>
	Public Shared Property DefInstance() As frmMap
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmMap()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmMap)
			' Assigning Nothing makes the next read of DefInstance construct a fresh form.
			m_vb6FormDefInstance = Value
		End Set
	End Property

	Public Property mDefaultLegendBitmap() As Bitmap
		Get
			mDefaultLegendBitmap = mbmpDefaultLegendBitmap
		End Get
		Set(ByVal Value As Bitmap)
			mbmpDefaultLegendBitmap = Value
		End Set
	End Property

	Public ReadOnly Property PlotTimeEastingMinimum() As Double
		Get
			PlotTimeEastingMinimum = mdvarPlotTimeEastingMinimum
		End Get
	End Property

	''' <summary>
	''' This property writes the same field that PlotTimeEastingMinimum reads, so a value set here
	''' is read back through that property.
	''' </summary>
	Public WriteOnly Property PlotTimeEastingMininum() As Double
		Set(ByVal Value As Double)
			mdvarPlotTimeEastingMinimum = Value
		End Set
	End Property

	Private Sub UseDoubleBuffer()
		Dim lStyles As ControlStyles
		' All three styles are set together so that painting happens in WM_PAINT into a back
		' buffer. UpdateStyles applies them to the existing window.
		lStyles = ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer Or ControlStyles.UserPaint
		Call SetStyle(lStyles, True)
		Call UpdateStyles()

	End Sub

	''' <summary>
	''' Reallocating every bitmap discards what was drawn, and the 3-D view state and its menu check
	''' are both reset to off.
	''' </summary>
	Public Sub ClearMyselfOut()

		Call AllocateBitmap()

		gfrmTheMainForm.mnuViewThreeD.Checked = False
		gbViewThreeDimensional = False

	End Sub

	''' <summary>
	''' Each Graphics is taken from the bitmap allocated on the line before it. Moving one ahead of
	''' its AllocateBitmapNew call would leave it drawing on the previous image.
	''' </summary>
	Public Sub AllocateBitmap()

		' The old Graphics belongs to the bitmap that is about to be replaced, so it is disposed
		' first. The Nothing check covers the first call, when no Graphics exists yet.
		If Not mTwoDViewerGraphics Is Nothing Then mTwoDViewerGraphics.Dispose()
		Call AllocateBitmapNew(mTwoDViewerBitmap, GraphicsPicturebox, True)
		mTwoDViewerGraphics = Graphics.FromImage(mTwoDViewerBitmap)
		If Not mDefaultLegendGraphics Is Nothing Then mDefaultLegendGraphics.Dispose()
		' mDefaultLegendBitmap is a property, so when AllocateBitmapNew takes the argument ByRef,
		' Visual Basic writes the new bitmap back through its setter.
		Call AllocateBitmapNew(mDefaultLegendBitmap, pbxDefaultViewLegendBox, True)
		mDefaultLegendGraphics = Graphics.FromImage(mDefaultLegendBitmap)

		' The five annotation areas follow the same dispose, allocate and wrap steps, each bitmap
		' paired with its own picture box.
		If Not mEngineeringAnnotationsHorizontalGraphics Is Nothing Then mEngineeringAnnotationsHorizontalGraphics.Dispose()
		Call AllocateBitmapNew(mEngineeringAnnotationsHorizontalBitmap, pbxAnnotationBottom, True)

		mEngineeringAnnotationsHorizontalGraphics = Graphics.FromImage(mEngineeringAnnotationsHorizontalBitmap)

		If Not mEngineeringAnnotationsRightUpperGraphics Is Nothing Then mEngineeringAnnotationsRightUpperGraphics.Dispose()
		Call AllocateBitmapNew(mEngineeringAnnotationsRightUpperBitmap, pbxAnnotationRightUpper, True)

		mEngineeringAnnotationsRightUpperGraphics = Graphics.FromImage(mEngineeringAnnotationsRightUpperBitmap)

		If Not mEngineeringAnnotationsRightLowerGraphics Is Nothing Then mEngineeringAnnotationsRightLowerGraphics.Dispose()
		Call AllocateBitmapNew(mEngineeringAnnotationsRightLowerBitmap, pbxAnnotationRightLower, True)

		mEngineeringAnnotationsRightLowerGraphics = Graphics.FromImage(mEngineeringAnnotationsRightLowerBitmap)

		If Not mEngineeringAnnotationsLowerCornerGraphics Is Nothing Then mEngineeringAnnotationsLowerCornerGraphics.Dispose()
		Call AllocateBitmapNew(mEngineeringAnnotationsLowerCornerBitMap, pbxLowerRightCorner, True)

		mEngineeringAnnotationsLowerCornerGraphics = Graphics.FromImage(mEngineeringAnnotationsLowerCornerBitMap)

		If Not mEngineeringAnnotationsMemoContentGraphics Is Nothing Then mEngineeringAnnotationsMemoContentGraphics.Dispose()
		Call AllocateBitmapNew(mEngineeringAnnotationsMemoContentBitmap, pbxMemo, True)

		mEngineeringAnnotationsMemoContentGraphics = Graphics.FromImage(mEngineeringAnnotationsMemoContentBitmap)

	End Sub

	''' <summary>
	''' The size and position are read from gfrmGraphicsViewer, not from this instance, so any
	''' frmMap records the same viewer's layout. A Nothing argument returns without changing
	''' anything.
	''' </summary>
	Public Sub SetWindowParametersInPictureProperties(ByRef aclsPictureProperties As clsPictureProperties)

		If aclsPictureProperties Is Nothing Then Exit Sub

		' Size and position are recorded only when the window is not minimized, so a minimized
		' window does not overwrite the last restored layout.
		If Not gfrmGraphicsViewer.WindowState = System.Windows.Forms.FormWindowState.Minimized Then

			aclsPictureProperties.MapFormHeight = gfrmGraphicsViewer.Height
			aclsPictureProperties.MapFormWidth = gfrmGraphicsViewer.Width
			aclsPictureProperties.MapFormLeft = gfrmGraphicsViewer.Left
			aclsPictureProperties.MapFormTop = gfrmGraphicsViewer.Top

		End If

	End Sub

	Private Sub cmdDoneWithJudgmental_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' The same button both starts and ends adding judgmental points, and the sample design
		' editor is called in either case.
		gclsCanvasEvents.AddingJudgmentalPoints = Not gclsCanvasEvents.AddingJudgmentalPoints
		With gclsStepForms.ChooseSampleDesign
			Call .EditJudgmentalSamples()
		End With

	End Sub

	''' <summary>
	''' The database, table and field names returned here tell the 3-D viewer where saved views are
	''' stored. They must match the project database schema.
	''' </summary>
	Public Function getDB() As DAO.Database Implements ThreeD.IHasDBForSavingViews.getDB
		Return gclsDataQueryTools.SADAFile
	End Function
	Public Function getFieldNameViewData() As String Implements ThreeD.IHasDBForSavingViews.getFieldNameViewData
		Return "See3D_ViewData"
	End Function
	Public Function getFieldNameViewName() As String Implements ThreeD.IHasDBForSavingViews.getFieldNameViewName
		Return "See3D_ViewName"
	End Function
	Public Function getTableNameForViews() As String Implements ThreeD.IHasDBForSavingViews.getTableNameForViews
		Return "See3D_Views"
	End Function
	Public Sub MoveThePolygonLinesDuringEditing(ByVal aTheMap As clsMapStructure, ByRef aclsPolygonStructure As clsPolygonStructure, ByRef alVertexID As Integer, ByVal aclsScreenCoordinates As Point)

		Dim aclsMapCoordinates As PointF

		' This overload only converts screen pixels to map units and then delegates to the PointF
		' overload, which does all the editing.
		Call aTheMap.ConvertScreenXYCoordinatesToMapCoordinates(aclsScreenCoordinates, aclsMapCoordinates)

		Call MoveThePolygonLinesDuringEditing(aTheMap, aclsPolygonStructure, alVertexID, aclsMapCoordinates)

	End Sub

	Public Sub MoveThePolygonLinesDuringEditing(ByVal aTheMap As clsMapStructure, ByRef aclsPolygonStructure As clsPolygonStructure, ByRef alVertexID As Integer, ByVal aclsMapCoordinates As PointF)

		Dim dNewX, dNewY As Single
		Dim ldTestX As Single
		Dim ldTestY As Single

		Dim newEasting As Single = aclsMapCoordinates.X
		Dim newNorthing As Single = aclsMapCoordinates.Y

		With aclsPolygonStructure

			' Vertex i starts line i and ends line i-1. Vertex 1 wraps to the end of the last
			' line, so the outline stays closed.
			If .Style = 1 Then
				.FirstX(alVertexID) = newEasting
				.FirstY(alVertexID) = newNorthing
				If alVertexID > 1 Then
					.SecondX(alVertexID - 1) = newEasting
					.SecondY(alVertexID - 1) = newNorthing
				Else
					.SecondX(.NumberOfLines) = newEasting
					.SecondY(.NumberOfLines) = newNorthing
				End If
			End If

			' Vertices 1 to 4 run top-left, top-right, bottom-right and bottom-left. The X pass
			' and then the Y pass run in sequence, and a vertex renumbered by the X pass stays on
			' the same top or bottom edge, so the Y pass then moves it under its new number.
			If .Style = 3 Then

				' Dragging a left corner past the right edge swaps the edges and hands the drag to
				' the matching right corner. This keeps FirstX no greater than SecondX. For
				' example, with left 0 and right 10, dragging vertex 1 to 12 gives left 10, right
				' 12 and vertex 2.
				If alVertexID = 1 Or alVertexID = 4 Then
					If newEasting >= .SecondX(1) Then

						.FirstX(1) = .SecondX(1)
						.FirstX(2) = .SecondX(2)
						.SecondX(1) = newEasting
						.SecondX(2) = newEasting

						' These two Ifs cannot chain, because neither result equals the value the
						' other one tests.
						If alVertexID = 1 Then alVertexID = 2
						If alVertexID = 4 Then alVertexID = 3

					Else
						.FirstX(1) = newEasting
						.FirstX(2) = newEasting

					End If
				End If

				' This mirrors the left-corner case for the right edge. For example, with left 0
				' and right 10, dragging vertex 2 to -3 gives left -3, right 0 and vertex 1.
				If alVertexID = 2 Or alVertexID = 3 Then
					If newEasting <= .FirstX(1) Then

						.SecondX(1) = .FirstX(1)
						.SecondX(2) = .FirstX(2)
						.FirstX(1) = newEasting
						.FirstX(2) = newEasting

						If alVertexID = 2 Then alVertexID = 1
						If alVertexID = 3 Then alVertexID = 4

					Else
						.SecondX(1) = newEasting
						.SecondX(2) = newEasting

					End If
				End If

				' The top edge must stay above the bottom one. For example, with top 10 and bottom
				' 0, dragging vertex 1 to -2 gives top 0, bottom -2 and vertex 4.
				If alVertexID = 1 Or alVertexID = 2 Then
					If newNorthing <= .FirstY(2) Then

						.FirstY(1) = .FirstY(2)
						.SecondY(1) = .SecondY(2)
						.FirstY(2) = newNorthing
						.SecondY(2) = newNorthing

						If alVertexID = 1 Then alVertexID = 4
						If alVertexID = 2 Then alVertexID = 3

					Else
						.FirstY(1) = newNorthing
						.SecondY(1) = newNorthing

					End If
				End If

				' This mirrors the top-edge case. Pulling a bottom corner to or above the top edge
				' swaps the lines and turns vertex 3 into 2 and vertex 4 into 1.
				If alVertexID = 3 Or alVertexID = 4 Then
					If newNorthing >= .FirstY(1) Then

						.FirstY(2) = .FirstY(1)
						.SecondY(2) = .SecondY(1)
						.FirstY(1) = newNorthing
						.SecondY(1) = newNorthing

						If alVertexID = 3 Then alVertexID = 2
						If alVertexID = 4 Then alVertexID = 1

					Else
						.FirstY(2) = newNorthing
						.SecondY(2) = newNorthing

					End If
				End If

			End If

			' In the Else branch for vertex 1 or 3, the dragged easting becomes the midpoint and
			' the left edge stays put. For example, FirstX 0 dragged to 4 gives SecondX 8.
			' Vertices 2 and 4 treat the northing the same way around FirstY(2).
			If .Style = 2 Then

				If alVertexID = 1 Or alVertexID = 3 Or alVertexID = 2 Then

					If newEasting <= .FirstX(1) Then

						' Only vertex 2, the right edge, changes anything on this branch. Reaching
						' the left edge swaps the edges and hands the drag to vertex 4.
						If alVertexID = 2 Then
							.SecondX(1) = .FirstX(1)
							.SecondX(2) = .FirstX(2)

							If alVertexID = 1 Or alVertexID = 3 Then
								.FirstX(1) = newEasting
								.FirstX(2) = newEasting
							End If

							.FirstX(1) = newEasting
							.FirstX(2) = newEasting

							alVertexID = 4

						End If

					Else
						If alVertexID = 1 Or alVertexID = 3 Then
							.SecondX(1) = newEasting + System.Math.Abs(.FirstX(1) - newEasting)
							.SecondX(2) = newEasting + System.Math.Abs(.FirstX(1) - newEasting)
						End If
						If alVertexID = 2 Then
							' Vertex 2 moves the right edge directly, without the midpoint rule.
							.SecondX(1) = newEasting
							.SecondX(2) = newEasting
						End If

					End If

				End If

				' Vertex 4 moves the left edge, and crossing the right edge hands the drag to
				' vertex 2. A vertex 2 renamed 4 just above also passes through here in the same
				' call, with its easting already stored as the left edge.
				If alVertexID = 4 Then
					If newEasting >= .SecondX(1) Then

						.FirstX(1) = .SecondX(1)
						.FirstX(2) = .SecondX(2)
						.SecondX(1) = newEasting
						.SecondX(2) = newEasting
						alVertexID = 2

					Else
						.FirstX(1) = newEasting
						.FirstX(2) = newEasting

					End If
				End If

				' In the Y pass only vertex 1 moves the top edge directly. Reaching the bottom
				' edge swaps the lines and hands the drag to vertex 3.
				If alVertexID = 1 Or alVertexID = 2 Or alVertexID = 4 Then
					If newNorthing <= .FirstY(2) Then

						If alVertexID = 1 Then
							.FirstY(1) = .FirstY(2)
							.SecondY(1) = .SecondY(2)

							If alVertexID = 2 Or alVertexID = 4 Then
								.FirstY(2) = newNorthing
								.SecondY(2) = newNorthing
							End If
							.FirstY(2) = newNorthing
							.SecondY(2) = newNorthing
							alVertexID = 3
						End If

					Else
						If alVertexID = 1 Then
							.FirstY(1) = newNorthing
							.SecondY(1) = newNorthing
						End If
						If alVertexID = 2 Or alVertexID = 4 Then
							' The Else branch is reached only when newNorthing is above FirstY(2).
							' For example, a bottom of 0 dragged to 4 puts the top at 8.
							.FirstY(1) = newNorthing + System.Math.Abs(newNorthing - .FirstY(2))
							.SecondY(1) = newNorthing + System.Math.Abs(newNorthing - .FirstY(2))
						End If

					End If

				End If

				' Vertex 3 moves the bottom edge, and reaching the top edge swaps the lines and
				' hands the drag to vertex 1.
				If alVertexID = 3 Then
					If newNorthing >= .FirstY(1) Then

						.FirstY(2) = .FirstY(1)
						.SecondY(2) = .SecondY(1)
						.FirstY(1) = newNorthing
						.SecondY(1) = newNorthing
						alVertexID = 1

					Else
						.FirstY(2) = newNorthing
						.SecondY(2) = newNorthing

					End If
				End If

			End If
		End With
	End Sub

	Public Property GISViewWasZoomed() As Boolean
		Get
			GISViewWasZoomed = mdvarGISViewWasZoomed
		End Get
		Set(ByVal Value As Boolean)
			mdvarGISViewWasZoomed = Value
		End Set
	End Property

	''' <summary>
	''' The PictureScale properties and the plot-time extents below only store and return their
	''' fields, with no checks on range or order.
	''' </summary>
	Public Property PictureScaleHeight() As Double
		Get
			PictureScaleHeight = mdvarPictureScaleHeight
		End Get
		Set(ByVal Value As Double)
			mdvarPictureScaleHeight = Value
		End Set
	End Property

	Public Property PictureScaleLeft() As Double
		Get
			PictureScaleLeft = mdvarPictureScaleLeft
		End Get
		Set(ByVal Value As Double)
			mdvarPictureScaleLeft = Value
		End Set
	End Property

	Public Property PictureScaleTop() As Double
		Get
			PictureScaleTop = mdvarPictureScaleTop
		End Get
		Set(ByVal Value As Double)
			mdvarPictureScaleTop = Value
		End Set
	End Property

	Public Property PictureScaleWidth() As Double
		Get
			PictureScaleWidth = mdvarPictureScaleWidth
		End Get
		Set(ByVal Value As Double)
			mdvarPictureScaleWidth = Value
		End Set
	End Property

	Public Property PlotTimeNorthingMinimum() As Double
		Get
			PlotTimeNorthingMinimum = mdvarPlotTimeNorthingMinimum
		End Get
		Set(ByVal Value As Double)
			mdvarPlotTimeNorthingMinimum = Value
		End Set
	End Property

	Public Property PlotTimeNorthingMaximum() As Double
		Get
			PlotTimeNorthingMaximum = mdvarPlotTimeNorthingMaximum
		End Get
		Set(ByVal Value As Double)
			mdvarPlotTimeNorthingMaximum = Value
		End Set
	End Property

	Public Property PlotTimeEastingMaximum() As Double
		Get
			PlotTimeEastingMaximum = mdvarPlotTimeEastingMaximum
		End Get
		Set(ByVal Value As Double)
			mdvarPlotTimeEastingMaximum = Value
		End Set
	End Property

	Public Sub AddJudgementalVertices(ByRef alNumberofNewSamples As Integer, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alCoreID() As Integer, ByRef acolUserSamples As colUserSamples, ByRef abThreeDimensional As Boolean)
		Dim i As Integer
		Dim lclsNewUserSample As clsUserSample
		' The arrays are read from index 1 to alNumberofNewSamples, so each one needs at least
		' alNumberofNewSamples + 1 elements. Keys restart at 1 on every call.
		For i = 1 To alNumberofNewSamples

			lclsNewUserSample = New clsUserSample

			lclsNewUserSample.Easting = adNewX(i)
			lclsNewUserSample.Northing = adNewY(i)
			lclsNewUserSample.Depth = adNewZ(i)

			' The sample's Key and its collection key are both the loop index, so within one call
			' they match.
			lclsNewUserSample.Key = i

			lclsNewUserSample.CoreID = alCoreID(i)

			acolUserSamples.Add(lclsNewUserSample, i)

		Next

	End Sub

	''' <summary>
	''' The estimated and absolute extremes are held as given; nothing here keeps the minimum below
	''' the maximum.
	''' </summary>
	Public Property MaximumEstimatedValue() As Double
		Get
			MaximumEstimatedValue = mdMaximumEstimatedValue
		End Get
		Set(ByVal Value As Double)
			mdMaximumEstimatedValue = Value
		End Set
	End Property

	Public Property MinimumEstimatedValue() As Double
		Get
			MinimumEstimatedValue = mdMinimumEstimatedValue
		End Get
		Set(ByVal Value As Double)
			mdMinimumEstimatedValue = Value
		End Set
	End Property

	Public Property AbsoluteMaximum() As Double
		Get
			AbsoluteMaximum = mdAbsoluteMaximum
		End Get
		Set(ByVal Value As Double)
			mdAbsoluteMaximum = Value
		End Set
	End Property

	Public Property AbsoluteMinimum() As Double
		Get
			AbsoluteMinimum = mdAbsoluteMinimum
		End Get
		Set(ByVal Value As Double)
			mdAbsoluteMinimum = Value
		End Set
	End Property

	Public Sub MoveTheCostLines(ByRef aclsGraphStructure As clsGraphStructure, ByRef adScreenCoordinates As Point)
		Dim alNumberOfPoints As Integer
		Dim adPlotX As Double
		Dim adPlotY As Double
		Dim adScaleXY As Double
		Dim ldScreenX, ldScreenY As Double
		Dim lrRowcount As Integer
		Dim lrCount As Integer
		Dim ChartCoordinatesPointF As PointF = New PointF
		Dim ldScreenPoint As Point = New Point

		Call aclsGraphStructure.TranslateScreenCoordinatesIntoRealWorldCoordinates(adScreenCoordinates, ChartCoordinatesPointF)

	End Sub

	Public Sub ZoomMap(ByVal ClickPoint As Point, ByVal ZoomIn As Boolean)

		' This overload zooms the panel on gfrmGraphicsViewer, not necessarily on this instance.
		Call ZoomMap(ClickPoint, ZoomIn, gfrmGraphicsViewer.pbxTwoDViewer)

	End Sub

	''' <summary>
	''' Zooms the map in (a view half as wide and high) or out (twice) about the clicked screen
	''' point, and redraws the viewer that holds the panel.
	''' </summary>
	Private Sub ZoomMap(ByVal ClickPoint As Point, ByVal ZoomIn As Boolean, ByVal aPanel As System.Windows.Forms.Panel)
		' The viewer is the form that contains aPanel. It supplies the picture box, bitmaps and
		' Graphics for the redraw, while the coordinates and extents come from this instance's
		' TheMap.
		Dim lfrmViewer As frmMap = CType(aPanel.FindForm, frmMap)
		Dim lMapPoint As PointF
		Dim ldHalfShare As Double
		Dim lXMin, lXMax, lYMin, lYMax As Double
		Dim lTop, lHeight, lWidth, lLeft As Double

		TheMap.ConvertScreenXYCoordinatesToMapCoordinates(ClickPoint, lMapPoint)
		' ldHalfShare is the share of the current extent placed on each side of the click. For
		' example, with Width 100 and a click at X 40, zooming in gives 15 to 65 and zooming out
		' gives -60 to 140.
		If ZoomIn Then ldHalfShare = 0.25 Else ldHalfShare = 1
		lXMin = lMapPoint.X - ldHalfShare * TheMap.Width
		lXMax = lMapPoint.X + ldHalfShare * TheMap.Width
		lYMin = lMapPoint.Y - ldHalfShare * TheMap.Height
		lYMax = lMapPoint.Y + ldHalfShare * TheMap.Height
		' The new extents are centred on the clicked map point, so that point stays in the middle
		' of the view.
		DetermineGISPictureScaling(lfrmViewer.GraphicsPicturebox, lXMin, lXMax, lYMin, lYMax, lTop, lHeight, lWidth, lLeft)
		gclsPictureProperties.ZoomScaleTop = lTop
		gclsPictureProperties.ZoomScaleHeight = lHeight
		gclsPictureProperties.ZoomScaleWidth = lWidth
		gclsPictureProperties.ZoomScaleLeft = lLeft
		gclsPictureProperties.ThePictureIsZoomed = True
		' The bitmaps and Graphics passed in are the pairs that AllocateBitmap set up on the
		' viewer form.
		MasterGraphControl(TheMap, TheGraph, lfrmViewer, lfrmViewer.GraphicsPicturebox, lfrmViewer.mTwoDViewerBitmap, lfrmViewer.mTwoDViewerGraphics, lfrmViewer.pbxDefaultViewLegendBox, lfrmViewer.mDefaultLegendGraphics, lfrmViewer.mDefaultLegendBitmap, Nothing, gfrmTheMainForm.StatusBar1, False)

	End Sub

	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMap))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.pbxTwoDViewer = New System.Windows.Forms.Panel
		Me.pnlSimulationViews = New System.Windows.Forms.Panel
		Me.txtSimulationNumber = New System.Windows.Forms.TextBox
		Me.cmdNextSimulation = New System.Windows.Forms.Button
		Me.cmdPreviousSimulation = New System.Windows.Forms.Button
		Me.GraphicsPicturebox = New System.Windows.Forms.PictureBox
		Me.pbxDefaultViewLegendBox = New System.Windows.Forms.PictureBox
		Me.lblGeneralMessage = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
		Me.pbxAnnotationRightLower = New System.Windows.Forms.PictureBox
		Me.pbxAnnotationBottom = New System.Windows.Forms.PictureBox
		Me.pbxAnnotationRightUpper = New System.Windows.Forms.PictureBox
		Me.pbxLowerRightCorner = New System.Windows.Forms.PictureBox
		Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
		Me.See3D1 = New AxThreeD.AxSee3D
		Me.pbxMemo = New System.Windows.Forms.PictureBox
		Me.pbxTwoDViewer.SuspendLayout()
		Me.pnlSimulationViews.SuspendLayout()
		CType(Me.lblGeneralMessage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.See3D1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'pbxTwoDViewer
		'
		Me.pbxTwoDViewer.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.pbxTwoDViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pbxTwoDViewer.Controls.Add(Me.pnlSimulationViews)
		Me.pbxTwoDViewer.Controls.Add(Me.GraphicsPicturebox)
		Me.pbxTwoDViewer.Cursor = System.Windows.Forms.Cursors.Default
		Me.pbxTwoDViewer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pbxTwoDViewer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pbxTwoDViewer.Location = New System.Drawing.Point(88, 40)
		Me.pbxTwoDViewer.Name = "pbxTwoDViewer"
		Me.pbxTwoDViewer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pbxTwoDViewer.Size = New System.Drawing.Size(696, 536)
		Me.pbxTwoDViewer.TabIndex = 1
		Me.pbxTwoDViewer.TabStop = True
		'
		'pnlSimulationViews
		'
		Me.pnlSimulationViews.BackColor = System.Drawing.Color.White
		Me.pnlSimulationViews.Controls.Add(Me.txtSimulationNumber)
		Me.pnlSimulationViews.Controls.Add(Me.cmdNextSimulation)
		Me.pnlSimulationViews.Controls.Add(Me.cmdPreviousSimulation)
		Me.pnlSimulationViews.Location = New System.Drawing.Point(0, 0)
		Me.pnlSimulationViews.Name = "pnlSimulationViews"
		Me.pnlSimulationViews.Size = New System.Drawing.Size(152, 40)
		Me.pnlSimulationViews.TabIndex = 24
		Me.pnlSimulationViews.Visible = False
		'
		'txtSimulationNumber
		'
		Me.txtSimulationNumber.Location = New System.Drawing.Point(48, 8)
		Me.txtSimulationNumber.Name = "txtSimulationNumber"
		Me.txtSimulationNumber.Size = New System.Drawing.Size(56, 23)
		Me.txtSimulationNumber.TabIndex = 26
		Me.txtSimulationNumber.Text = "1"
		'
		'cmdNextSimulation
		'
		Me.cmdNextSimulation.BackColor = System.Drawing.Color.LightGray
		Me.cmdNextSimulation.Location = New System.Drawing.Point(112, 8)
		Me.cmdNextSimulation.Name = "cmdNextSimulation"
		Me.cmdNextSimulation.Size = New System.Drawing.Size(32, 24)
		Me.cmdNextSimulation.TabIndex = 25
		Me.cmdNextSimulation.Text = ">"
		'
		'cmdPreviousSimulation
		'
		Me.cmdPreviousSimulation.BackColor = System.Drawing.Color.LightGray
		Me.cmdPreviousSimulation.Location = New System.Drawing.Point(8, 8)
		Me.cmdPreviousSimulation.Name = "cmdPreviousSimulation"
		Me.cmdPreviousSimulation.Size = New System.Drawing.Size(32, 24)
		Me.cmdPreviousSimulation.TabIndex = 24
		Me.cmdPreviousSimulation.Text = "<"
		'
		'GraphicsPicturebox
		'
		Me.GraphicsPicturebox.BackColor = System.Drawing.Color.White
		Me.GraphicsPicturebox.Location = New System.Drawing.Point(16, 16)
		Me.GraphicsPicturebox.Name = "GraphicsPicturebox"
		Me.GraphicsPicturebox.Size = New System.Drawing.Size(648, 488)
		Me.GraphicsPicturebox.TabIndex = 19
		Me.GraphicsPicturebox.TabStop = False
		'
		'pbxDefaultViewLegendBox
		'
		Me.pbxDefaultViewLegendBox.BackColor = System.Drawing.Color.White
		Me.pbxDefaultViewLegendBox.Location = New System.Drawing.Point(-24, 144)
		Me.pbxDefaultViewLegendBox.Name = "pbxDefaultViewLegendBox"
		Me.pbxDefaultViewLegendBox.Size = New System.Drawing.Size(136, 488)
		Me.pbxDefaultViewLegendBox.TabIndex = 20
		Me.pbxDefaultViewLegendBox.TabStop = False
		'
		'pbxAnnotationRightLower
		'
		Me.pbxAnnotationRightLower.BackColor = System.Drawing.Color.White
		Me.pbxAnnotationRightLower.Location = New System.Drawing.Point(0, 32)
		Me.pbxAnnotationRightLower.Name = "pbxAnnotationRightLower"
		Me.pbxAnnotationRightLower.Size = New System.Drawing.Size(136, 488)
		Me.pbxAnnotationRightLower.TabIndex = 21
		Me.pbxAnnotationRightLower.TabStop = False
		'
		'pbxAnnotationBottom
		'
		Me.pbxAnnotationBottom.BackColor = System.Drawing.Color.White
		Me.pbxAnnotationBottom.Location = New System.Drawing.Point(664, 108)
		Me.pbxAnnotationBottom.Name = "pbxAnnotationBottom"
		Me.pbxAnnotationBottom.Size = New System.Drawing.Size(136, 488)
		Me.pbxAnnotationBottom.TabIndex = 22
		Me.pbxAnnotationBottom.TabStop = False
		Me.pbxAnnotationBottom.Visible = False
		'
		'pbxAnnotationRightUpper
		'
		Me.pbxAnnotationRightUpper.BackColor = System.Drawing.Color.White
		Me.pbxAnnotationRightUpper.Location = New System.Drawing.Point(752, 104)
		Me.pbxAnnotationRightUpper.Name = "pbxAnnotationRightUpper"
		Me.pbxAnnotationRightUpper.Size = New System.Drawing.Size(136, 488)
		Me.pbxAnnotationRightUpper.TabIndex = 23
		Me.pbxAnnotationRightUpper.TabStop = False
		Me.pbxAnnotationRightUpper.Visible = False
		'
		'pbxLowerRightCorner
		'
		Me.pbxLowerRightCorner.BackColor = System.Drawing.Color.White
		Me.pbxLowerRightCorner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pbxLowerRightCorner.Location = New System.Drawing.Point(888, 464)
		Me.pbxLowerRightCorner.Name = "pbxLowerRightCorner"
		Me.pbxLowerRightCorner.Size = New System.Drawing.Size(136, 80)
		Me.pbxLowerRightCorner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pbxLowerRightCorner.TabIndex = 24
		Me.pbxLowerRightCorner.TabStop = False
		Me.pbxLowerRightCorner.Visible = False
		'
		'See3D1
		'
		Me.See3D1.Enabled = True
		Me.See3D1.Location = New System.Drawing.Point(872, 32)
		Me.See3D1.Name = "See3D1"
		Me.See3D1.OcxState = CType(resources.GetObject("See3D1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.See3D1.Size = New System.Drawing.Size(1451, 1092)
		Me.See3D1.TabIndex = 27
		'
		'pbxMemo
		'
		Me.pbxMemo.BackColor = System.Drawing.Color.White
		Me.pbxMemo.Location = New System.Drawing.Point(120, 584)
		Me.pbxMemo.Name = "pbxMemo"
		Me.pbxMemo.Size = New System.Drawing.Size(472, 56)
		Me.pbxMemo.TabIndex = 28
		Me.pbxMemo.TabStop = False
		'
		'frmMap
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1464, 704)
		Me.Controls.Add(Me.pbxMemo)
		Me.Controls.Add(Me.pbxLowerRightCorner)
		Me.Controls.Add(Me.pbxAnnotationRightUpper)
		Me.Controls.Add(Me.pbxAnnotationBottom)
		Me.Controls.Add(Me.pbxAnnotationRightLower)
		Me.Controls.Add(Me.pbxTwoDViewer)
		Me.Controls.Add(Me.pbxDefaultViewLegendBox)
		Me.Controls.Add(Me.See3D1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(357, 147)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMap"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Plot"
		Me.pbxTwoDViewer.ResumeLayout(False)
		Me.pnlSimulationViews.ResumeLayout(False)
		CType(Me.lblGeneralMessage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.See3D1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
