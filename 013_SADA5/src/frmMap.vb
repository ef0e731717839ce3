' Declares the state of a Windows Forms MDI child form that hosts a 3D ActiveX viewer, picture
' boxes, panels, simulation navigation buttons and a print document. Alongside the controls, it
' holds paired off-screen Bitmap and Graphics fields, along with doubles for plot extents, picture
' scale and drag positions. The constructor builds the designer controls, then attaches the form
' to the main MDI form. Dispose releases the designer component container before the base form
' cleans up.
Option Strict Off
Option Explicit On

Imports ThreeD

Partial Friend Class frmMap
	Inherits System.Windows.Forms.Form
    Implements IHasDBForSavingViews
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these controls' events;
    ''' reassigning a field moves the bindings to the new object.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents See3D1 As AxThreeD.AxSee3D
    Friend WithEvents pbxAnnotationBottom As System.Windows.Forms.PictureBox
    Friend WithEvents cmdNextSimulation As System.Windows.Forms.Button
    Friend WithEvents pbxAnnotationRightLower As System.Windows.Forms.PictureBox
    Friend WithEvents pbxAnnotationRightUpper As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLowerRightCorner As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents txtSimulationNumber As System.Windows.Forms.TextBox
    Friend WithEvents pbxDefaultViewLegendBox As System.Windows.Forms.PictureBox
    Friend WithEvents GraphicsPicturebox As System.Windows.Forms.PictureBox
    Public WithEvents lblGeneralMessage As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents pbxMemo As System.Windows.Forms.PictureBox
    Public WithEvents pbxTwoDViewer As System.Windows.Forms.Panel
    Friend WithEvents cmdPreviousSimulation As System.Windows.Forms.Button
    Friend WithEvents pnlSimulationViews As System.Windows.Forms.Panel
    ''' <summary>
    ''' Bitmaps and Graphics objects are declared in pairs and start as Nothing, and the Dispose
    ''' override below does not touch them.
    ''' </summary>
    Public mTwoDViewerBitmap As System.Drawing.Bitmap 'Holds the model GISviews, legend and QuickReview diagrams
    Public mTwoDViewerGraphics As System.Drawing.Graphics
    Private mbmpDefaultLegendBitmap As System.Drawing.Bitmap 'Holds the default view's Legend picture
    Public mDefaultLegendGraphics As System.Drawing.Graphics
    Public mSimpleTwoDViewerBitmapForShifting As System.Drawing.Bitmap 'holds the GISViews, doesn't hold the QuickReview diagrams or Legend
    Public mEngineeringAnnotationsRightUpperBitmap As System.Drawing.Bitmap
    Public mEngineeringAnnotationsRightUpperGraphics As System.Drawing.Graphics
    Public mEngineeringAnnotationsRightLowerBitmap As System.Drawing.Bitmap
    Public mEngineeringAnnotationsRightLowerGraphics As System.Drawing.Graphics
    Public mEngineeringAnnotationsHorizontalBitmap As System.Drawing.Bitmap
    Public mEngineeringAnnotationsHorizontalGraphics As System.Drawing.Graphics
    Public mEngineeringAnnotationsMemoContentBitmap As System.Drawing.Bitmap
    Public mEngineeringAnnotationsMemoContentGraphics As System.Drawing.Graphics
    Public mEngineeringAnnotationsLowerCornerGraphics As System.Drawing.Graphics
    Public mEngineeringAnnotationsLowerCornerBitMap As System.Drawing.Bitmap
    ''' <summary>
    ''' New on these structure types gives zero coordinates and an empty rectangle, so they can be
    ''' read before any mouse handling assigns them.
    ''' </summary>
    Private mReversibleLineFirstScreenPoint As New System.Drawing.Point
    Private mReversibleLineSecondScreenPoint As New System.Drawing.Point
    Private mReversibleRectangle As New System.Drawing.Rectangle
    ''' <summary>
    ''' Each form instance creates its own helper objects when it is constructed, before the
    ''' constructor body runs.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants
    Private mclsSpatialMapper As New clsSpatialMapper
    Private mclsPaintBucketFills As New clsPaintBucketFills
    Private mbUserModelEditClickToggle As Boolean

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Shared fields belong to the class rather than to an instance, so every frmMap sees the same
    ''' values.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMap
    Private Shared m_InitializingDefInstance As Boolean
    Private OriginalMouseDownX As Double
    Private OriginalMouseDownY As Double
    Private mdvarPlotTimeEastingMinimum As Double
    Private mdvarPlotTimeEastingMaximum As Double
    Private mdvarPlotTimeNorthingMinimum As Double
    Private mdvarPlotTimeNorthingMaximum As Double
    Private mdvarPictureScaleLeft As Double
    Private mdvarPictureScaleHeight As Double
    Private mdvarPictureScaleWidth As Double
    Private mdvarPictureScaleTop As Double
    Private mdvarGISViewWasZoomed As Boolean
    Private mdDragDropX As Double
    Private mdDragDropY As Double
    Private mbMovingTheLegend As Boolean
    Private mlPictureContent As Integer
    Private mdAbsoluteMaximum As Double
    Private mdAbsoluteMinimum As Double
    Private mdMaximumEstimatedValue As Double
    Private mdMinimumEstimatedValue As Double

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = gfrmTheMainForm    'puts the correct title bar onIt
    End Sub

	'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call; on the finalizer path the managed
        ' component container is left alone.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths and releases the form's window handle and child
        ' controls.
        MyBase.Dispose(Disposing)
    End Sub
End Class
