Partial Class frmStepSetGISLayers
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
    Public WithEvents chkShowSpatialAxesWithGIS As System.Windows.Forms.CheckBox
    Public WithEvents chkHideLayers As System.Windows.Forms.CheckBox
    Public WithEvents cmdApplyGISLayers As System.Windows.Forms.Button
    Public WithEvents cmdRemoveGISLayer As System.Windows.Forms.Button
    Public WithEvents cmdAddGISLayer As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmdTwoPointGeocoding As System.Windows.Forms.Button
    Friend WithEvents grpPhotoManual As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPinDown As System.Windows.Forms.Button
    Friend WithEvents cmdShrinkAll As System.Windows.Forms.Button
    Friend WithEvents cmdExpandAll As System.Windows.Forms.Button
    Friend WithEvents cmdShrinkHeight As System.Windows.Forms.Button
    Friend WithEvents cmdExpandHeight As System.Windows.Forms.Button
    Friend WithEvents cmdShiftDown As System.Windows.Forms.Button
    Friend WithEvents cmdShiftRight As System.Windows.Forms.Button
    Friend WithEvents cmdShrink As System.Windows.Forms.Button
    Friend WithEvents cmdExpand As System.Windows.Forms.Button
    Friend WithEvents cmdSpinRight As System.Windows.Forms.Button
    Friend WithEvents cmdShiftUp As System.Windows.Forms.Button
    Friend WithEvents cmdShiftLeft As System.Windows.Forms.Button
    Friend WithEvents cmdSpinLeft As System.Windows.Forms.Button
    Friend WithEvents cmdThreePointCoding As System.Windows.Forms.Button
    Friend WithEvents cmdRestorePhoto As System.Windows.Forms.Button
    Friend WithEvents lstGISLayers As System.Windows.Forms.CheckedListBox
    Friend WithEvents grpPhotoGeocoding As System.Windows.Forms.GroupBox
    Friend WithEvents grpPhotoAutomatic As System.Windows.Forms.GroupBox
    Public WithEvents cmdShiftLayerUp As System.Windows.Forms.Button
    Public WithEvents cmdShiftLayerDown As System.Windows.Forms.Button
    Public WithEvents cmdProperties As System.Windows.Forms.Button
    Public WithEvents cmdPhotoToolProperties As System.Windows.Forms.Button
    Friend WithEvents cmdPinPointTranslation As System.Windows.Forms.Button
    Friend WithEvents cmdRotateAndStretch As System.Windows.Forms.Button
    Friend WithEvents chkShowPin As System.Windows.Forms.CheckBox
    Friend WithEvents cmdZoomToLayer As System.Windows.Forms.Button
    Friend WithEvents trkPhotoTransparency As System.Windows.Forms.TrackBar
    Friend WithEvents lblTransparency As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
	' NOTE: The following procedure is required by the Windows Form Designer
	' It can be modified using the Windows Form Designer. 
	' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepSetGISLayers))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkShowSpatialAxesWithGIS = New System.Windows.Forms.CheckBox
        Me.chkHideLayers = New System.Windows.Forms.CheckBox
        Me.cmdApplyGISLayers = New System.Windows.Forms.Button
        Me.cmdRemoveGISLayer = New System.Windows.Forms.Button
        Me.cmdAddGISLayer = New System.Windows.Forms.Button
        Me.cmdThreePointCoding = New System.Windows.Forms.Button
        Me.cmdTwoPointGeocoding = New System.Windows.Forms.Button
        Me.cmdRestorePhoto = New System.Windows.Forms.Button
        Me.cmdPinDown = New System.Windows.Forms.Button
        Me.cmdShrinkAll = New System.Windows.Forms.Button
        Me.cmdExpandAll = New System.Windows.Forms.Button
        Me.cmdShrinkHeight = New System.Windows.Forms.Button
        Me.cmdExpandHeight = New System.Windows.Forms.Button
        Me.cmdShiftDown = New System.Windows.Forms.Button
        Me.cmdShiftRight = New System.Windows.Forms.Button
        Me.cmdShrink = New System.Windows.Forms.Button
        Me.cmdExpand = New System.Windows.Forms.Button
        Me.cmdSpinRight = New System.Windows.Forms.Button
        Me.cmdShiftUp = New System.Windows.Forms.Button
        Me.cmdShiftLeft = New System.Windows.Forms.Button
        Me.cmdSpinLeft = New System.Windows.Forms.Button
        Me.lstGISLayers = New System.Windows.Forms.CheckedListBox
        Me.cmdShiftLayerUp = New System.Windows.Forms.Button
        Me.cmdShiftLayerDown = New System.Windows.Forms.Button
        Me.cmdProperties = New System.Windows.Forms.Button
        Me.cmdPhotoToolProperties = New System.Windows.Forms.Button
        Me.cmdPinPointTranslation = New System.Windows.Forms.Button
        Me.cmdRotateAndStretch = New System.Windows.Forms.Button
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.grpPhotoGeocoding = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTransparency = New System.Windows.Forms.Label
        Me.trkPhotoTransparency = New System.Windows.Forms.TrackBar
        Me.grpPhotoAutomatic = New System.Windows.Forms.GroupBox
        Me.grpPhotoManual = New System.Windows.Forms.GroupBox
        Me.chkShowPin = New System.Windows.Forms.CheckBox
        Me.cmdZoomToLayer = New System.Windows.Forms.Button
        Me.grpPhotoGeocoding.SuspendLayout()
        CType(Me.trkPhotoTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPhotoAutomatic.SuspendLayout()
        Me.grpPhotoManual.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkShowSpatialAxesWithGIS
        '
        Me.chkShowSpatialAxesWithGIS.BackColor = System.Drawing.Color.White
        Me.chkShowSpatialAxesWithGIS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowSpatialAxesWithGIS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSpatialAxesWithGIS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowSpatialAxesWithGIS.Location = New System.Drawing.Point(8, 329)
        Me.chkShowSpatialAxesWithGIS.Name = "chkShowSpatialAxesWithGIS"
        Me.chkShowSpatialAxesWithGIS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowSpatialAxesWithGIS.Size = New System.Drawing.Size(264, 19)
        Me.chkShowSpatialAxesWithGIS.TabIndex = 14
        Me.chkShowSpatialAxesWithGIS.Text = "Show spatial axes with GIS"
        Me.ToolTip1.SetToolTip(Me.chkShowSpatialAxesWithGIS, "Overlay xy axis on top of the GIS view")
        '
        'chkHideLayers
        '
        Me.chkHideLayers.BackColor = System.Drawing.Color.White
        Me.chkHideLayers.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHideLayers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHideLayers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHideLayers.Location = New System.Drawing.Point(8, 304)
        Me.chkHideLayers.Name = "chkHideLayers"
        Me.chkHideLayers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHideLayers.Size = New System.Drawing.Size(96, 20)
        Me.chkHideLayers.TabIndex = 12
        Me.chkHideLayers.Text = "Hide layers"
        Me.ToolTip1.SetToolTip(Me.chkHideLayers, "Hide all layers and return to normal xy plot")
        '
        'cmdApplyGISLayers
        '
        Me.cmdApplyGISLayers.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApplyGISLayers.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApplyGISLayers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApplyGISLayers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApplyGISLayers.Location = New System.Drawing.Point(8, 256)
        Me.cmdApplyGISLayers.Name = "cmdApplyGISLayers"
        Me.cmdApplyGISLayers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApplyGISLayers.Size = New System.Drawing.Size(64, 25)
        Me.cmdApplyGISLayers.TabIndex = 11
        Me.cmdApplyGISLayers.Text = "Apply"
        Me.ToolTip1.SetToolTip(Me.cmdApplyGISLayers, "Refresh GIS layers")
        '
        'cmdRemoveGISLayer
        '
        Me.cmdRemoveGISLayer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemoveGISLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemoveGISLayer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveGISLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemoveGISLayer.Location = New System.Drawing.Point(80, 256)
        Me.cmdRemoveGISLayer.Name = "cmdRemoveGISLayer"
        Me.cmdRemoveGISLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemoveGISLayer.Size = New System.Drawing.Size(64, 25)
        Me.cmdRemoveGISLayer.TabIndex = 10
        Me.cmdRemoveGISLayer.Text = "Remove"
        Me.ToolTip1.SetToolTip(Me.cmdRemoveGISLayer, "Remove currently selected GIS Layer")
        '
        'cmdAddGISLayer
        '
        Me.cmdAddGISLayer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddGISLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddGISLayer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddGISLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddGISLayer.Location = New System.Drawing.Point(160, 256)
        Me.cmdAddGISLayer.Name = "cmdAddGISLayer"
        Me.cmdAddGISLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddGISLayer.Size = New System.Drawing.Size(64, 25)
        Me.cmdAddGISLayer.TabIndex = 9
        Me.cmdAddGISLayer.Text = "Add"
        Me.ToolTip1.SetToolTip(Me.cmdAddGISLayer, "Add a new GIS Layer")
        '
        'cmdThreePointCoding
        '
        Me.cmdThreePointCoding.BackColor = System.Drawing.SystemColors.Control
        Me.cmdThreePointCoding.Image = CType(resources.GetObject("cmdThreePointCoding.Image"), System.Drawing.Image)
        Me.cmdThreePointCoding.Location = New System.Drawing.Point(72, 192)
        Me.cmdThreePointCoding.Name = "cmdThreePointCoding"
        Me.cmdThreePointCoding.Size = New System.Drawing.Size(16, 16)
        Me.cmdThreePointCoding.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.cmdThreePointCoding, "Three point geocoding - orientation of photograph by graphically specifying three locations")
        '
        'cmdTwoPointGeocoding
        '
        Me.cmdTwoPointGeocoding.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTwoPointGeocoding.Image = CType(resources.GetObject("cmdTwoPointGeocoding.Image"), System.Drawing.Image)
        Me.cmdTwoPointGeocoding.Location = New System.Drawing.Point(16, 32)
        Me.cmdTwoPointGeocoding.Name = "cmdTwoPointGeocoding"
        Me.cmdTwoPointGeocoding.Size = New System.Drawing.Size(48, 41)
        Me.cmdTwoPointGeocoding.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.cmdTwoPointGeocoding, "Rubbersheeting- orientation of photograph by graphically specifying location of two points.")
        '
        'cmdRestorePhoto
        '
        Me.cmdRestorePhoto.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRestorePhoto.Image = CType(resources.GetObject("cmdRestorePhoto.Image"), System.Drawing.Image)
        Me.cmdRestorePhoto.Location = New System.Drawing.Point(48, 73)
        Me.cmdRestorePhoto.Name = "cmdRestorePhoto"
        Me.cmdRestorePhoto.Size = New System.Drawing.Size(40, 39)
        Me.cmdRestorePhoto.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.cmdRestorePhoto, "Restore photograph")
        '
        'cmdPinDown
        '
        Me.cmdPinDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPinDown.Image = CType(resources.GetObject("cmdPinDown.Image"), System.Drawing.Image)
        Me.cmdPinDown.Location = New System.Drawing.Point(176, 73)
        Me.cmdPinDown.Name = "cmdPinDown"
        Me.cmdPinDown.Size = New System.Drawing.Size(40, 39)
        Me.cmdPinDown.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.cmdPinDown, "Pindown center of rotation on the photograph")
        '
        'cmdShrinkAll
        '
        Me.cmdShrinkAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShrinkAll.Image = CType(resources.GetObject("cmdShrinkAll.Image"), System.Drawing.Image)
        Me.cmdShrinkAll.Location = New System.Drawing.Point(136, 112)
        Me.cmdShrinkAll.Name = "cmdShrinkAll"
        Me.cmdShrinkAll.Size = New System.Drawing.Size(40, 41)
        Me.cmdShrinkAll.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.cmdShrinkAll, "Shrink photograph height and width equally")
        '
        'cmdExpandAll
        '
        Me.cmdExpandAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExpandAll.Image = CType(resources.GetObject("cmdExpandAll.Image"), System.Drawing.Image)
        Me.cmdExpandAll.Location = New System.Drawing.Point(136, 32)
        Me.cmdExpandAll.Name = "cmdExpandAll"
        Me.cmdExpandAll.Size = New System.Drawing.Size(40, 41)
        Me.cmdExpandAll.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.cmdExpandAll, "Expand photograph height and width equally")
        '
        'cmdShrinkHeight
        '
        Me.cmdShrinkHeight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShrinkHeight.Image = CType(resources.GetObject("cmdShrinkHeight.Image"), System.Drawing.Image)
        Me.cmdShrinkHeight.Location = New System.Drawing.Point(176, 112)
        Me.cmdShrinkHeight.Name = "cmdShrinkHeight"
        Me.cmdShrinkHeight.Size = New System.Drawing.Size(40, 41)
        Me.cmdShrinkHeight.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.cmdShrinkHeight, "Shrink photograph height")
        '
        'cmdExpandHeight
        '
        Me.cmdExpandHeight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExpandHeight.Image = CType(resources.GetObject("cmdExpandHeight.Image"), System.Drawing.Image)
        Me.cmdExpandHeight.Location = New System.Drawing.Point(176, 32)
        Me.cmdExpandHeight.Name = "cmdExpandHeight"
        Me.cmdExpandHeight.Size = New System.Drawing.Size(40, 41)
        Me.cmdExpandHeight.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.cmdExpandHeight, "Expand height of photograph")
        '
        'cmdShiftDown
        '
        Me.cmdShiftDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShiftDown.Image = CType(resources.GetObject("cmdShiftDown.Image"), System.Drawing.Image)
        Me.cmdShiftDown.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdShiftDown.Location = New System.Drawing.Point(48, 112)
        Me.cmdShiftDown.Name = "cmdShiftDown"
        Me.cmdShiftDown.Size = New System.Drawing.Size(40, 41)
        Me.cmdShiftDown.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.cmdShiftDown, "Shift photograph down")
        '
        'cmdShiftRight
        '
        Me.cmdShiftRight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShiftRight.Image = CType(resources.GetObject("cmdShiftRight.Image"), System.Drawing.Image)
        Me.cmdShiftRight.Location = New System.Drawing.Point(88, 73)
        Me.cmdShiftRight.Name = "cmdShiftRight"
        Me.cmdShiftRight.Size = New System.Drawing.Size(40, 39)
        Me.cmdShiftRight.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.cmdShiftRight, "Shift photograph right")
        '
        'cmdShrink
        '
        Me.cmdShrink.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShrink.Image = CType(resources.GetObject("cmdShrink.Image"), System.Drawing.Image)
        Me.cmdShrink.Location = New System.Drawing.Point(216, 112)
        Me.cmdShrink.Name = "cmdShrink"
        Me.cmdShrink.Size = New System.Drawing.Size(40, 41)
        Me.cmdShrink.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.cmdShrink, "Shrink photograph width")
        '
        'cmdExpand
        '
        Me.cmdExpand.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExpand.Image = CType(resources.GetObject("cmdExpand.Image"), System.Drawing.Image)
        Me.cmdExpand.Location = New System.Drawing.Point(216, 32)
        Me.cmdExpand.Name = "cmdExpand"
        Me.cmdExpand.Size = New System.Drawing.Size(40, 41)
        Me.cmdExpand.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.cmdExpand, "Expand width of photograph")
        '
        'cmdSpinRight
        '
        Me.cmdSpinRight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpinRight.Image = CType(resources.GetObject("cmdSpinRight.Image"), System.Drawing.Image)
        Me.cmdSpinRight.Location = New System.Drawing.Point(136, 73)
        Me.cmdSpinRight.Name = "cmdSpinRight"
        Me.cmdSpinRight.Size = New System.Drawing.Size(40, 39)
        Me.cmdSpinRight.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.cmdSpinRight, "Rotate photograph clockwise")
        '
        'cmdShiftUp
        '
        Me.cmdShiftUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShiftUp.Image = CType(resources.GetObject("cmdShiftUp.Image"), System.Drawing.Image)
        Me.cmdShiftUp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdShiftUp.Location = New System.Drawing.Point(48, 32)
        Me.cmdShiftUp.Name = "cmdShiftUp"
        Me.cmdShiftUp.Size = New System.Drawing.Size(40, 41)
        Me.cmdShiftUp.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.cmdShiftUp, "Shift photograph up")
        '
        'cmdShiftLeft
        '
        Me.cmdShiftLeft.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShiftLeft.Image = CType(resources.GetObject("cmdShiftLeft.Image"), System.Drawing.Image)
        Me.cmdShiftLeft.Location = New System.Drawing.Point(8, 73)
        Me.cmdShiftLeft.Name = "cmdShiftLeft"
        Me.cmdShiftLeft.Size = New System.Drawing.Size(40, 39)
        Me.cmdShiftLeft.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.cmdShiftLeft, "Shift photograph left")
        '
        'cmdSpinLeft
        '
        Me.cmdSpinLeft.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpinLeft.Image = CType(resources.GetObject("cmdSpinLeft.Image"), System.Drawing.Image)
        Me.cmdSpinLeft.Location = New System.Drawing.Point(216, 73)
        Me.cmdSpinLeft.Name = "cmdSpinLeft"
        Me.cmdSpinLeft.Size = New System.Drawing.Size(40, 39)
        Me.cmdSpinLeft.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.cmdSpinLeft, "Spin photograph counter clockwise")
        '
        'lstGISLayers
        '
        Me.lstGISLayers.Location = New System.Drawing.Point(8, 9)
        Me.lstGISLayers.Name = "lstGISLayers"
        Me.lstGISLayers.Size = New System.Drawing.Size(400, 220)
        Me.lstGISLayers.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.lstGISLayers, "Currently opened GIS Layers")
        '
        'cmdShiftLayerUp
        '
        Me.cmdShiftLayerUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShiftLayerUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShiftLayerUp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShiftLayerUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShiftLayerUp.Image = CType(resources.GetObject("cmdShiftLayerUp.Image"), System.Drawing.Image)
        Me.cmdShiftLayerUp.Location = New System.Drawing.Point(336, 256)
        Me.cmdShiftLayerUp.Name = "cmdShiftLayerUp"
        Me.cmdShiftLayerUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShiftLayerUp.Size = New System.Drawing.Size(32, 25)
        Me.cmdShiftLayerUp.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.cmdShiftLayerUp, "Move currently selected layer higher in the draw order")
        '
        'cmdShiftLayerDown
        '
        Me.cmdShiftLayerDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShiftLayerDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShiftLayerDown.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShiftLayerDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShiftLayerDown.Image = CType(resources.GetObject("cmdShiftLayerDown.Image"), System.Drawing.Image)
        Me.cmdShiftLayerDown.Location = New System.Drawing.Point(376, 256)
        Me.cmdShiftLayerDown.Name = "cmdShiftLayerDown"
        Me.cmdShiftLayerDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShiftLayerDown.Size = New System.Drawing.Size(32, 25)
        Me.cmdShiftLayerDown.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.cmdShiftLayerDown, "Move currently selected layer lower in the draw order")
        '
        'cmdProperties
        '
        Me.cmdProperties.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProperties.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProperties.Location = New System.Drawing.Point(240, 256)
        Me.cmdProperties.Name = "cmdProperties"
        Me.cmdProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProperties.Size = New System.Drawing.Size(88, 25)
        Me.cmdProperties.TabIndex = 34
        Me.cmdProperties.Text = "Properties"
        Me.ToolTip1.SetToolTip(Me.cmdProperties, "View/Edit GIS layer properties")
        '
        'cmdPhotoToolProperties
        '
        Me.cmdPhotoToolProperties.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPhotoToolProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPhotoToolProperties.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPhotoToolProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPhotoToolProperties.Location = New System.Drawing.Point(280, 192)
        Me.cmdPhotoToolProperties.Name = "cmdPhotoToolProperties"
        Me.cmdPhotoToolProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPhotoToolProperties.Size = New System.Drawing.Size(88, 25)
        Me.cmdPhotoToolProperties.TabIndex = 44
        Me.cmdPhotoToolProperties.Text = "Properties"
        Me.ToolTip1.SetToolTip(Me.cmdPhotoToolProperties, "View/Edit GIS layer properties")
        '
        'cmdPinPointTranslation
        '
        Me.cmdPinPointTranslation.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPinPointTranslation.Image = CType(resources.GetObject("cmdPinPointTranslation.Image"), System.Drawing.Image)
        Me.cmdPinPointTranslation.Location = New System.Drawing.Point(16, 73)
        Me.cmdPinPointTranslation.Name = "cmdPinPointTranslation"
        Me.cmdPinPointTranslation.Size = New System.Drawing.Size(48, 39)
        Me.cmdPinPointTranslation.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.cmdPinPointTranslation, "Shifts key point in photograph to new location and makes this new location the pin point.")
        '
        'cmdRotateAndStretch
        '
        Me.cmdRotateAndStretch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRotateAndStretch.Image = CType(resources.GetObject("cmdRotateAndStretch.Image"), System.Drawing.Image)
        Me.cmdRotateAndStretch.Location = New System.Drawing.Point(16, 112)
        Me.cmdRotateAndStretch.Name = "cmdRotateAndStretch"
        Me.cmdRotateAndStretch.Size = New System.Drawing.Size(48, 41)
        Me.cmdRotateAndStretch.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.cmdRotateAndStretch, "Rotates and stretches/compresses photo about the pinpoint by moving another key point on the photograph to a new location.")
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(344, 288)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(64, 25)
        Me.cmdStepHelp.TabIndex = 13
        Me.cmdStepHelp.Tag = "Set_GIS_Overlays_Step.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpPhotoGeocoding
        '
        Me.grpPhotoGeocoding.Controls.Add(Me.Label2)
        Me.grpPhotoGeocoding.Controls.Add(Me.Label1)
        Me.grpPhotoGeocoding.Controls.Add(Me.lblTransparency)
        Me.grpPhotoGeocoding.Controls.Add(Me.trkPhotoTransparency)
        Me.grpPhotoGeocoding.Controls.Add(Me.cmdPhotoToolProperties)
        Me.grpPhotoGeocoding.Controls.Add(Me.grpPhotoAutomatic)
        Me.grpPhotoGeocoding.Controls.Add(Me.grpPhotoManual)
        Me.grpPhotoGeocoding.Location = New System.Drawing.Point(8, 352)
        Me.grpPhotoGeocoding.Name = "grpPhotoGeocoding"
        Me.grpPhotoGeocoding.Size = New System.Drawing.Size(416, 336)
        Me.grpPhotoGeocoding.TabIndex = 30
        Me.grpPhotoGeocoding.TabStop = False
        Me.grpPhotoGeocoding.Text = "Photographic Geocoding"
        Me.grpPhotoGeocoding.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(320, 304)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 25)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Solid"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(104, 304)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 25)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Clear"
        '
        'lblTransparency
        '
        Me.lblTransparency.Location = New System.Drawing.Point(112, 233)
        Me.lblTransparency.Name = "lblTransparency"
        Me.lblTransparency.Size = New System.Drawing.Size(264, 16)
        Me.lblTransparency.TabIndex = 46
        Me.lblTransparency.Text = "Transparency"
        Me.lblTransparency.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'trkPhotoTransparency
        '
        Me.trkPhotoTransparency.Location = New System.Drawing.Point(104, 249)
        Me.trkPhotoTransparency.Name = "trkPhotoTransparency"
        Me.trkPhotoTransparency.Size = New System.Drawing.Size(264, 56)
        Me.trkPhotoTransparency.TabIndex = 45
        Me.trkPhotoTransparency.Value = 10
        '
        'grpPhotoAutomatic
        '
        Me.grpPhotoAutomatic.Controls.Add(Me.cmdRotateAndStretch)
        Me.grpPhotoAutomatic.Controls.Add(Me.cmdPinPointTranslation)
        Me.grpPhotoAutomatic.Controls.Add(Me.cmdThreePointCoding)
        Me.grpPhotoAutomatic.Controls.Add(Me.cmdTwoPointGeocoding)
        Me.grpPhotoAutomatic.Location = New System.Drawing.Point(8, 16)
        Me.grpPhotoAutomatic.Name = "grpPhotoAutomatic"
        Me.grpPhotoAutomatic.Size = New System.Drawing.Size(96, 160)
        Me.grpPhotoAutomatic.TabIndex = 43
        Me.grpPhotoAutomatic.TabStop = False
        Me.grpPhotoAutomatic.Text = "Translation"
        '
        'grpPhotoManual
        '
        Me.grpPhotoManual.Controls.Add(Me.chkShowPin)
        Me.grpPhotoManual.Controls.Add(Me.cmdRestorePhoto)
        Me.grpPhotoManual.Controls.Add(Me.cmdPinDown)
        Me.grpPhotoManual.Controls.Add(Me.cmdShrinkAll)
        Me.grpPhotoManual.Controls.Add(Me.cmdExpandAll)
        Me.grpPhotoManual.Controls.Add(Me.cmdShrinkHeight)
        Me.grpPhotoManual.Controls.Add(Me.cmdExpandHeight)
        Me.grpPhotoManual.Controls.Add(Me.cmdShiftDown)
        Me.grpPhotoManual.Controls.Add(Me.cmdShiftRight)
        Me.grpPhotoManual.Controls.Add(Me.cmdShrink)
        Me.grpPhotoManual.Controls.Add(Me.cmdExpand)
        Me.grpPhotoManual.Controls.Add(Me.cmdSpinRight)
        Me.grpPhotoManual.Controls.Add(Me.cmdShiftUp)
        Me.grpPhotoManual.Controls.Add(Me.cmdShiftLeft)
        Me.grpPhotoManual.Controls.Add(Me.cmdSpinLeft)
        Me.grpPhotoManual.Location = New System.Drawing.Point(112, 16)
        Me.grpPhotoManual.Name = "grpPhotoManual"
        Me.grpPhotoManual.Size = New System.Drawing.Size(264, 208)
        Me.grpPhotoManual.TabIndex = 42
        Me.grpPhotoManual.TabStop = False
        Me.grpPhotoManual.Text = "Manual"
        '
        'chkShowPin
        '
        Me.chkShowPin.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowPin.Location = New System.Drawing.Point(16, 176)
        Me.chkShowPin.Name = "chkShowPin"
        Me.chkShowPin.Size = New System.Drawing.Size(136, 25)
        Me.chkShowPin.TabIndex = 55
        Me.chkShowPin.Text = "Show pin"
        '
        'cmdZoomToLayer
        '
        Me.cmdZoomToLayer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZoomToLayer.Location = New System.Drawing.Point(160, 288)
        Me.cmdZoomToLayer.Name = "cmdZoomToLayer"
        Me.cmdZoomToLayer.Size = New System.Drawing.Size(168, 25)
        Me.cmdZoomToLayer.TabIndex = 35
        Me.cmdZoomToLayer.Text = "Zoom To Layer"
        '
        'frmStepSetGISLayers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(435, 646)
        Me.Controls.Add(Me.cmdZoomToLayer)
        Me.Controls.Add(Me.cmdProperties)
        Me.Controls.Add(Me.cmdShiftLayerDown)
        Me.Controls.Add(Me.cmdShiftLayerUp)
        Me.Controls.Add(Me.lstGISLayers)
        Me.Controls.Add(Me.grpPhotoGeocoding)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.cmdAddGISLayer)
        Me.Controls.Add(Me.cmdRemoveGISLayer)
        Me.Controls.Add(Me.chkShowSpatialAxesWithGIS)
        Me.Controls.Add(Me.chkHideLayers)
        Me.Controls.Add(Me.cmdApplyGISLayers)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(267, 242)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepSetGISLayers"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "GIS Overlays"
        Me.grpPhotoGeocoding.ResumeLayout(False)
        CType(Me.trkPhotoTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPhotoAutomatic.ResumeLayout(False)
        Me.grpPhotoManual.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
