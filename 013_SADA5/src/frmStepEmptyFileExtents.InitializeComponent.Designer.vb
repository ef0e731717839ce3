Partial Class frmStepEmptyFileExtents
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepEmptyFileExtents))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkUseOnlySelectedData = New System.Windows.Forms.CheckBox
        Me.cmdSnap = New System.Windows.Forms.Button
        Me.cmdApplyExtents = New System.Windows.Forms.Button
        Me.cmdDrawExtent = New System.Windows.Forms.Button
        Me.frameElevation = New System.Windows.Forms.GroupBox
        Me.cmbElevationSelection = New System.Windows.Forms.ComboBox
        Me.pbxSiteExtents = New System.Windows.Forms.PictureBox
        Me.pbxPolygons = New System.Windows.Forms.PictureBox
        Me.pbxLayers = New System.Windows.Forms.PictureBox
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.SpaceDefinitionsFrame = New System.Windows.Forms.GroupBox
        Me.chkReconfigureAsYouDraw = New System.Windows.Forms.CheckBox
        Me.cmdDeleteSelection = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(components)
        Me.cmdDeletePolygonLevel = New System.Windows.Forms.Button
        Me.cmdAddPolygonLevel = New System.Windows.Forms.Button
        Me.cmbPolygonLevels = New System.Windows.Forms.ComboBox
        Me.chkShowOnlyActivePolygons = New System.Windows.Forms.CheckBox
        Me.cmdEditSpaceDefinitions = New System.Windows.Forms.Button
        Me.lstPolygonsOnThisLayer = New System.Windows.Forms.ListBox
        Me.framePolygonDrawingTools = New System.Windows.Forms.GroupBox
        Me.optDrawingTools_Polygon = New System.Windows.Forms.RadioButton
        Me.optDrawingTools_Ellipse = New System.Windows.Forms.RadioButton
        Me.optDrawingTools_Rectangle = New System.Windows.Forms.RadioButton
        Me._lblClickToEdit_1 = New System.Windows.Forms.Label
        Me.lblSubregionCaption = New System.Windows.Forms.Label
        Me.frameLayeringBox = New System.Windows.Forms.GroupBox
        Me.optInterpolateLayerInTheMiddle = New System.Windows.Forms.RadioButton
        Me.optInterpolateLayerAtTheTop = New System.Windows.Forms.RadioButton
        Me.cmdDeleteLayer = New System.Windows.Forms.Button
        Me.cmdAddLayer = New System.Windows.Forms.Button
        Me.cmbLayerDesigns = New System.Windows.Forms.ComboBox
        Me.IntervaList = New System.Windows.Forms.ListBox
        Me._lblClickToEdit_2 = New System.Windows.Forms.Label
        Me.lblInterpolateCaption = New System.Windows.Forms.Label
        Me._lblVerticalLayerSummaries_1 = New System.Windows.Forms.Label
        Me._lblVerticalLayerSummaries_0 = New System.Windows.Forms.Label
        Me.EmptyPlotExtentFrame = New System.Windows.Forms.GroupBox
        Me.txtMaxNorthingExtent = New System.Windows.Forms.TextBox
        Me.txtMinNorthingExtent = New System.Windows.Forms.TextBox
        Me.txtMaxEastingExtent = New System.Windows.Forms.TextBox
        Me.txtMinEastingExtent = New System.Windows.Forms.TextBox
        Me.lblMaxExtent = New System.Windows.Forms.Label
        Me.lblMinExtent = New System.Windows.Forms.Label
        Me.lblNorthingExtent = New System.Windows.Forms.Label
        Me.lblEastingExtent = New System.Windows.Forms.Label
        Me.grpStoredSiteBoundaries = New System.Windows.Forms.GroupBox
        Me.pbxSiteboundarySummary = New System.Windows.Forms.Panel
        Me.lblLockedChartTopLine = New System.Windows.Forms.Label
        Me.lblLockedNorthingMaximum = New System.Windows.Forms.Label
        Me.lblLockedEastingMaximum = New System.Windows.Forms.Label
        Me.lblLockedNorthingMinimum = New System.Windows.Forms.Label
        Me.lblLockedEastingMinimum = New System.Windows.Forms.Label
        Me.lblLockedChartLeftLine = New System.Windows.Forms.Label
        Me.lblLockedChartRightLine = New System.Windows.Forms.Label
        Me.lblLockedChartBottomLine = New System.Windows.Forms.Label
        Me.lblLockedMaximum = New System.Windows.Forms.Label
        Me.lblLockedMinimum = New System.Windows.Forms.Label
        Me.lblLockedNorthernBoundary = New System.Windows.Forms.Label
        Me.lblLockedEasternBoundaries = New System.Windows.Forms.Label
        Me.grpStoredVerticalLayers = New System.Windows.Forms.GroupBox
        Me.pbxVerticalSummary = New System.Windows.Forms.Panel
        Me.lblLayeringName = New System.Windows.Forms.Label
        Me.cmdEditLayerDesignCaption = New System.Windows.Forms.Button
        Me.lstVerticalLayerSummary = New System.Windows.Forms.ListBox
        Me._lblClickToEdit_3 = New System.Windows.Forms.Label
        Me.grpStoredPolygons = New System.Windows.Forms.GroupBox
        Me.pbxPolygonSummary = New System.Windows.Forms.Panel
        Me.cmdEditPolygonCaption = New System.Windows.Forms.Button
        Me.lstPolygonSummary = New System.Windows.Forms.ListBox
        Me._lblClickToEdit_0 = New System.Windows.Forms.Label
        Me.lblLockedPolygonCaption = New System.Windows.Forms.Label
        Me._lblPolygonSummary_2 = New System.Windows.Forms.Label
        Me.chkHideSiteBoundary = New System.Windows.Forms.CheckBox
        Me.frameElevation.SuspendLayout()
        Me.SpaceDefinitionsFrame.SuspendLayout()
        Me.framePolygonDrawingTools.SuspendLayout()
        Me.frameLayeringBox.SuspendLayout()
        Me.EmptyPlotExtentFrame.SuspendLayout()
        Me.grpStoredSiteBoundaries.SuspendLayout()
        Me.pbxSiteboundarySummary.SuspendLayout()
        Me.grpStoredVerticalLayers.SuspendLayout()
        Me.pbxVerticalSummary.SuspendLayout()
        Me.grpStoredPolygons.SuspendLayout()
        Me.pbxPolygonSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkUseOnlySelectedData
        '
        Me.chkUseOnlySelectedData.BackColor = System.Drawing.Color.White
        Me.chkUseOnlySelectedData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseOnlySelectedData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseOnlySelectedData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOnlySelectedData.Location = New System.Drawing.Point(4, 272)
        Me.chkUseOnlySelectedData.Name = "chkUseOnlySelectedData"
        Me.chkUseOnlySelectedData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseOnlySelectedData.Size = New System.Drawing.Size(320, 25)
        Me.chkUseOnlySelectedData.TabIndex = 32
        Me.chkUseOnlySelectedData.Text = "Use only selected data during interpolation."
        Me.ToolTip1.SetToolTip(Me.chkUseOnlySelectedData, "Option to only use data selected within the polyong boundaries during estimation." & _
                    "")
        '
        'cmdSnap
        '
        Me.cmdSnap.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSnap.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSnap.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSnap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSnap.Location = New System.Drawing.Point(245, 80)
        Me.cmdSnap.Name = "cmdSnap"
        Me.cmdSnap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSnap.Size = New System.Drawing.Size(84, 25)
        Me.cmdSnap.TabIndex = 31
        Me.cmdSnap.Text = "Snap"
        Me.ToolTip1.SetToolTip(Me.cmdSnap, "SADA will snap the site boundary to the current data or model extents. Press Show" & _
                    " The Results to view full effect.")
        '
        'cmdApplyExtents
        '
        Me.cmdApplyExtents.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApplyExtents.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApplyExtents.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApplyExtents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApplyExtents.Location = New System.Drawing.Point(245, 28)
        Me.cmdApplyExtents.Name = "cmdApplyExtents"
        Me.cmdApplyExtents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApplyExtents.Size = New System.Drawing.Size(84, 25)
        Me.cmdApplyExtents.TabIndex = 6
        Me.cmdApplyExtents.Text = "Apply"
        Me.ToolTip1.SetToolTip(Me.cmdApplyExtents, "Applies the site boundary parameters found in the text boxes.  Press Show The Res" & _
                    "ults to view full effect.")
        '
        'cmdDrawExtent
        '
        Me.cmdDrawExtent.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrawExtent.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDrawExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDrawExtent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrawExtent.Location = New System.Drawing.Point(245, 54)
        Me.cmdDrawExtent.Name = "cmdDrawExtent"
        Me.cmdDrawExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDrawExtent.Size = New System.Drawing.Size(84, 25)
        Me.cmdDrawExtent.TabIndex = 5
        Me.cmdDrawExtent.Text = "Draw"
        Me.ToolTip1.SetToolTip(Me.cmdDrawExtent, "Press Draw then with your mouse draw a rectangular site boundary.  Press Show The" & _
                    " Results to view full effect.")
        '
        'frameElevation
        '
        Me.frameElevation.BackColor = System.Drawing.Color.White
        Me.frameElevation.Controls.Add(Me.cmbElevationSelection)
        Me.frameElevation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameElevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.frameElevation.Location = New System.Drawing.Point(4, 656)
        Me.frameElevation.Name = "frameElevation"
        Me.frameElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameElevation.Size = New System.Drawing.Size(337, 57)
        Me.frameElevation.TabIndex = 60
        Me.frameElevation.TabStop = False
        Me.frameElevation.Text = "Elevation Grid"
        '
        'cmbElevationSelection
        '
        Me.cmbElevationSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElevationSelection.Location = New System.Drawing.Point(8, 25)
        Me.cmbElevationSelection.Name = "cmbElevationSelection"
        Me.cmbElevationSelection.Size = New System.Drawing.Size(312, 24)
        Me.cmbElevationSelection.TabIndex = 71
        '
        'pbxSiteExtents
        '
        Me.pbxSiteExtents.BackColor = System.Drawing.SystemColors.Window
        Me.pbxSiteExtents.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxSiteExtents.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxSiteExtents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxSiteExtents.Image = CType(resources.GetObject("pbxSiteExtents.Image"), System.Drawing.Image)
        Me.pbxSiteExtents.Location = New System.Drawing.Point(352, 25)
        Me.pbxSiteExtents.Name = "pbxSiteExtents"
        Me.pbxSiteExtents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxSiteExtents.Size = New System.Drawing.Size(76, 70)
        Me.pbxSiteExtents.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxSiteExtents.TabIndex = 36
        Me.pbxSiteExtents.TabStop = False
        '
        'pbxPolygons
        '
        Me.pbxPolygons.BackColor = System.Drawing.SystemColors.Window
        Me.pbxPolygons.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxPolygons.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxPolygons.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxPolygons.Image = CType(resources.GetObject("pbxPolygons.Image"), System.Drawing.Image)
        Me.pbxPolygons.Location = New System.Drawing.Point(352, 421)
        Me.pbxPolygons.Name = "pbxPolygons"
        Me.pbxPolygons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxPolygons.Size = New System.Drawing.Size(86, 87)
        Me.pbxPolygons.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxPolygons.TabIndex = 35
        Me.pbxPolygons.TabStop = False
        '
        'pbxLayers
        '
        Me.pbxLayers.BackColor = System.Drawing.SystemColors.Window
        Me.pbxLayers.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxLayers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxLayers.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxLayers.Image = CType(resources.GetObject("pbxLayers.Image"), System.Drawing.Image)
        Me.pbxLayers.Location = New System.Drawing.Point(352, 180)
        Me.pbxLayers.Name = "pbxLayers"
        Me.pbxLayers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxLayers.Size = New System.Drawing.Size(88, 74)
        Me.pbxLayers.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxLayers.TabIndex = 34
        Me.pbxLayers.TabStop = False
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(344, 651)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(63, 22)
        Me.cmdStepHelp.TabIndex = 33
        Me.cmdStepHelp.Tag = "Set_Up_The_Site.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'SpaceDefinitionsFrame
        '
        Me.SpaceDefinitionsFrame.BackColor = System.Drawing.Color.White
        Me.SpaceDefinitionsFrame.Controls.Add(Me.chkReconfigureAsYouDraw)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.cmdDeleteSelection)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.chkUseOnlySelectedData)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.cmdDeletePolygonLevel)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.cmdAddPolygonLevel)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.cmbPolygonLevels)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.chkShowOnlyActivePolygons)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.cmdEditSpaceDefinitions)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.lstPolygonsOnThisLayer)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.framePolygonDrawingTools)
        Me.SpaceDefinitionsFrame.Controls.Add(Me._lblClickToEdit_1)
        Me.SpaceDefinitionsFrame.Controls.Add(Me.lblSubregionCaption)
        Me.SpaceDefinitionsFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpaceDefinitionsFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SpaceDefinitionsFrame.Location = New System.Drawing.Point(8, 304)
        Me.SpaceDefinitionsFrame.Name = "SpaceDefinitionsFrame"
        Me.SpaceDefinitionsFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SpaceDefinitionsFrame.Size = New System.Drawing.Size(336, 340)
        Me.SpaceDefinitionsFrame.TabIndex = 16
        Me.SpaceDefinitionsFrame.TabStop = False
        Me.SpaceDefinitionsFrame.Text = "Polygons"
        '
        'chkReconfigureAsYouDraw
        '
        Me.chkReconfigureAsYouDraw.BackColor = System.Drawing.Color.White
        Me.chkReconfigureAsYouDraw.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReconfigureAsYouDraw.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReconfigureAsYouDraw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReconfigureAsYouDraw.Location = New System.Drawing.Point(4, 316)
        Me.chkReconfigureAsYouDraw.Name = "chkReconfigureAsYouDraw"
        Me.chkReconfigureAsYouDraw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReconfigureAsYouDraw.Size = New System.Drawing.Size(312, 18)
        Me.chkReconfigureAsYouDraw.TabIndex = 58
        Me.chkReconfigureAsYouDraw.Text = "Update map when you draw shapes (slower)"
        '
        'cmdDeleteSelection
        '
        Me.cmdDeleteSelection.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteSelection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteSelection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteSelection.ImageIndex = 0
        Me.cmdDeleteSelection.ImageList = Me.ImageList1
        Me.cmdDeleteSelection.Location = New System.Drawing.Point(228, 128)
        Me.cmdDeleteSelection.Name = "cmdDeleteSelection"
        Me.cmdDeleteSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteSelection.Size = New System.Drawing.Size(76, 41)
        Me.cmdDeleteSelection.TabIndex = 57
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmdDeletePolygonLevel
        '
        Me.cmdDeletePolygonLevel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeletePolygonLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeletePolygonLevel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeletePolygonLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeletePolygonLevel.Location = New System.Drawing.Point(226, 68)
        Me.cmdDeletePolygonLevel.Name = "cmdDeletePolygonLevel"
        Me.cmdDeletePolygonLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeletePolygonLevel.Size = New System.Drawing.Size(76, 22)
        Me.cmdDeletePolygonLevel.TabIndex = 26
        Me.cmdDeletePolygonLevel.Text = "Delete"
        '
        'cmdAddPolygonLevel
        '
        Me.cmdAddPolygonLevel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddPolygonLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddPolygonLevel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddPolygonLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddPolygonLevel.Location = New System.Drawing.Point(227, 37)
        Me.cmdAddPolygonLevel.Name = "cmdAddPolygonLevel"
        Me.cmdAddPolygonLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddPolygonLevel.Size = New System.Drawing.Size(77, 22)
        Me.cmdAddPolygonLevel.TabIndex = 25
        Me.cmdAddPolygonLevel.Text = "Add"
        '
        'cmbPolygonLevels
        '
        Me.cmbPolygonLevels.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPolygonLevels.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPolygonLevels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPolygonLevels.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPolygonLevels.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPolygonLevels.Location = New System.Drawing.Point(7, 38)
        Me.cmbPolygonLevels.Name = "cmbPolygonLevels"
        Me.cmbPolygonLevels.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPolygonLevels.Size = New System.Drawing.Size(202, 24)
        Me.cmbPolygonLevels.TabIndex = 24
        '
        'chkShowOnlyActivePolygons
        '
        Me.chkShowOnlyActivePolygons.BackColor = System.Drawing.Color.White
        Me.chkShowOnlyActivePolygons.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowOnlyActivePolygons.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowOnlyActivePolygons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowOnlyActivePolygons.Location = New System.Drawing.Point(4, 296)
        Me.chkShowOnlyActivePolygons.Name = "chkShowOnlyActivePolygons"
        Me.chkShowOnlyActivePolygons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowOnlyActivePolygons.Size = New System.Drawing.Size(252, 18)
        Me.chkShowOnlyActivePolygons.TabIndex = 23
        Me.chkShowOnlyActivePolygons.Text = "Show only included polygons"
        '
        'cmdEditSpaceDefinitions
        '
        Me.cmdEditSpaceDefinitions.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditSpaceDefinitions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditSpaceDefinitions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditSpaceDefinitions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditSpaceDefinitions.Location = New System.Drawing.Point(226, 98)
        Me.cmdEditSpaceDefinitions.Name = "cmdEditSpaceDefinitions"
        Me.cmdEditSpaceDefinitions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditSpaceDefinitions.Size = New System.Drawing.Size(76, 23)
        Me.cmdEditSpaceDefinitions.TabIndex = 22
        Me.cmdEditSpaceDefinitions.Text = "Draw"
        '
        'lstPolygonsOnThisLayer
        '
        Me.lstPolygonsOnThisLayer.BackColor = System.Drawing.SystemColors.Window
        Me.lstPolygonsOnThisLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPolygonsOnThisLayer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPolygonsOnThisLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPolygonsOnThisLayer.ItemHeight = 16
        Me.lstPolygonsOnThisLayer.Location = New System.Drawing.Point(4, 192)
        Me.lstPolygonsOnThisLayer.Name = "lstPolygonsOnThisLayer"
        Me.lstPolygonsOnThisLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPolygonsOnThisLayer.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstPolygonsOnThisLayer.Size = New System.Drawing.Size(296, 68)
        Me.lstPolygonsOnThisLayer.TabIndex = 21
        '
        'framePolygonDrawingTools
        '
        Me.framePolygonDrawingTools.BackColor = System.Drawing.Color.White
        Me.framePolygonDrawingTools.Controls.Add(Me.optDrawingTools_Polygon)
        Me.framePolygonDrawingTools.Controls.Add(Me.optDrawingTools_Ellipse)
        Me.framePolygonDrawingTools.Controls.Add(Me.optDrawingTools_Rectangle)
        Me.framePolygonDrawingTools.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.framePolygonDrawingTools.ForeColor = System.Drawing.SystemColors.ControlText
        Me.framePolygonDrawingTools.Location = New System.Drawing.Point(8, 68)
        Me.framePolygonDrawingTools.Name = "framePolygonDrawingTools"
        Me.framePolygonDrawingTools.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.framePolygonDrawingTools.Size = New System.Drawing.Size(196, 96)
        Me.framePolygonDrawingTools.TabIndex = 17
        Me.framePolygonDrawingTools.TabStop = False
        Me.framePolygonDrawingTools.Text = "Drawing Tools"
        '
        'optDrawingTools_Polygon
        '
        Me.optDrawingTools_Polygon.BackColor = System.Drawing.Color.White
        Me.optDrawingTools_Polygon.Checked = True
        Me.optDrawingTools_Polygon.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDrawingTools_Polygon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDrawingTools_Polygon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDrawingTools_Polygon.Location = New System.Drawing.Point(8, 20)
        Me.optDrawingTools_Polygon.Name = "optDrawingTools_Polygon"
        Me.optDrawingTools_Polygon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDrawingTools_Polygon.Size = New System.Drawing.Size(146, 21)
        Me.optDrawingTools_Polygon.TabIndex = 20
        Me.optDrawingTools_Polygon.TabStop = True
        Me.optDrawingTools_Polygon.Text = "Polygon"
        '
        'optDrawingTools_Ellipse
        '
        Me.optDrawingTools_Ellipse.BackColor = System.Drawing.Color.White
        Me.optDrawingTools_Ellipse.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDrawingTools_Ellipse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDrawingTools_Ellipse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDrawingTools_Ellipse.Location = New System.Drawing.Point(8, 48)
        Me.optDrawingTools_Ellipse.Name = "optDrawingTools_Ellipse"
        Me.optDrawingTools_Ellipse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDrawingTools_Ellipse.Size = New System.Drawing.Size(146, 16)
        Me.optDrawingTools_Ellipse.TabIndex = 19
        Me.optDrawingTools_Ellipse.TabStop = True
        Me.optDrawingTools_Ellipse.Text = "Ellipse"
        '
        'optDrawingTools_Rectangle
        '
        Me.optDrawingTools_Rectangle.BackColor = System.Drawing.Color.White
        Me.optDrawingTools_Rectangle.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDrawingTools_Rectangle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDrawingTools_Rectangle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDrawingTools_Rectangle.Location = New System.Drawing.Point(8, 73)
        Me.optDrawingTools_Rectangle.Name = "optDrawingTools_Rectangle"
        Me.optDrawingTools_Rectangle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDrawingTools_Rectangle.Size = New System.Drawing.Size(146, 21)
        Me.optDrawingTools_Rectangle.TabIndex = 18
        Me.optDrawingTools_Rectangle.TabStop = True
        Me.optDrawingTools_Rectangle.Text = "Rectangle"
        '
        '_lblClickToEdit_1
        '
        Me._lblClickToEdit_1.BackColor = System.Drawing.Color.White
        Me._lblClickToEdit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblClickToEdit_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblClickToEdit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblClickToEdit_1.Location = New System.Drawing.Point(4, 169)
        Me._lblClickToEdit_1.Name = "_lblClickToEdit_1"
        Me._lblClickToEdit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblClickToEdit_1.Size = New System.Drawing.Size(297, 18)
        Me._lblClickToEdit_1.TabIndex = 56
        Me._lblClickToEdit_1.Text = "Polygon names (Double click to edit)"
        '
        'lblSubregionCaption
        '
        Me.lblSubregionCaption.BackColor = System.Drawing.Color.White
        Me.lblSubregionCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubregionCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubregionCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubregionCaption.Location = New System.Drawing.Point(5, 18)
        Me.lblSubregionCaption.Name = "lblSubregionCaption"
        Me.lblSubregionCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubregionCaption.Size = New System.Drawing.Size(320, 19)
        Me.lblSubregionCaption.TabIndex = 30
        Me.lblSubregionCaption.Text = "Polygons found on layer"
        '
        'frameLayeringBox
        '
        Me.frameLayeringBox.BackColor = System.Drawing.Color.White
        Me.frameLayeringBox.Controls.Add(Me.optInterpolateLayerInTheMiddle)
        Me.frameLayeringBox.Controls.Add(Me.optInterpolateLayerAtTheTop)
        Me.frameLayeringBox.Controls.Add(Me.cmdDeleteLayer)
        Me.frameLayeringBox.Controls.Add(Me.cmdAddLayer)
        Me.frameLayeringBox.Controls.Add(Me.cmbLayerDesigns)
        Me.frameLayeringBox.Controls.Add(Me.IntervaList)
        Me.frameLayeringBox.Controls.Add(Me._lblClickToEdit_2)
        Me.frameLayeringBox.Controls.Add(Me.lblInterpolateCaption)
        Me.frameLayeringBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameLayeringBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameLayeringBox.Location = New System.Drawing.Point(8, 124)
        Me.frameLayeringBox.Name = "frameLayeringBox"
        Me.frameLayeringBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameLayeringBox.Size = New System.Drawing.Size(336, 176)
        Me.frameLayeringBox.TabIndex = 11
        Me.frameLayeringBox.TabStop = False
        Me.frameLayeringBox.Text = "Set Vertical Layers"
        '
        'optInterpolateLayerInTheMiddle
        '
        Me.optInterpolateLayerInTheMiddle.BackColor = System.Drawing.Color.White
        Me.optInterpolateLayerInTheMiddle.Checked = True
        Me.optInterpolateLayerInTheMiddle.Cursor = System.Windows.Forms.Cursors.Default
        Me.optInterpolateLayerInTheMiddle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optInterpolateLayerInTheMiddle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optInterpolateLayerInTheMiddle.Location = New System.Drawing.Point(108, 144)
        Me.optInterpolateLayerInTheMiddle.Name = "optInterpolateLayerInTheMiddle"
        Me.optInterpolateLayerInTheMiddle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optInterpolateLayerInTheMiddle.Size = New System.Drawing.Size(122, 26)
        Me.optInterpolateLayerInTheMiddle.TabIndex = 28
        Me.optInterpolateLayerInTheMiddle.TabStop = True
        Me.optInterpolateLayerInTheMiddle.Text = "In the middle"
        '
        'optInterpolateLayerAtTheTop
        '
        Me.optInterpolateLayerAtTheTop.BackColor = System.Drawing.Color.White
        Me.optInterpolateLayerAtTheTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.optInterpolateLayerAtTheTop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optInterpolateLayerAtTheTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optInterpolateLayerAtTheTop.Location = New System.Drawing.Point(7, 144)
        Me.optInterpolateLayerAtTheTop.Name = "optInterpolateLayerAtTheTop"
        Me.optInterpolateLayerAtTheTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optInterpolateLayerAtTheTop.Size = New System.Drawing.Size(89, 26)
        Me.optInterpolateLayerAtTheTop.TabIndex = 27
        Me.optInterpolateLayerAtTheTop.TabStop = True
        Me.optInterpolateLayerAtTheTop.Text = "At the top"
        '
        'cmdDeleteLayer
        '
        Me.cmdDeleteLayer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteLayer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteLayer.Location = New System.Drawing.Point(220, 49)
        Me.cmdDeleteLayer.Name = "cmdDeleteLayer"
        Me.cmdDeleteLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteLayer.Size = New System.Drawing.Size(64, 22)
        Me.cmdDeleteLayer.TabIndex = 15
        Me.cmdDeleteLayer.Text = "Delete"
        '
        'cmdAddLayer
        '
        Me.cmdAddLayer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddLayer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddLayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddLayer.Location = New System.Drawing.Point(220, 21)
        Me.cmdAddLayer.Name = "cmdAddLayer"
        Me.cmdAddLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddLayer.Size = New System.Drawing.Size(66, 22)
        Me.cmdAddLayer.TabIndex = 14
        Me.cmdAddLayer.Text = "Add"
        '
        'cmbLayerDesigns
        '
        Me.cmbLayerDesigns.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLayerDesigns.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLayerDesigns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayerDesigns.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLayerDesigns.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLayerDesigns.Location = New System.Drawing.Point(10, 21)
        Me.cmbLayerDesigns.Name = "cmbLayerDesigns"
        Me.cmbLayerDesigns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbLayerDesigns.Size = New System.Drawing.Size(208, 24)
        Me.cmbLayerDesigns.TabIndex = 13
        '
        'IntervaList
        '
        Me.IntervaList.BackColor = System.Drawing.SystemColors.Window
        Me.IntervaList.Cursor = System.Windows.Forms.Cursors.Default
        Me.IntervaList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntervaList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IntervaList.ItemHeight = 16
        Me.IntervaList.Location = New System.Drawing.Point(4, 72)
        Me.IntervaList.Name = "IntervaList"
        Me.IntervaList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IntervaList.Size = New System.Drawing.Size(314, 52)
        Me.IntervaList.TabIndex = 12
        '
        '_lblClickToEdit_2
        '
        Me._lblClickToEdit_2.BackColor = System.Drawing.Color.White
        Me._lblClickToEdit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblClickToEdit_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblClickToEdit_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblClickToEdit_2.Location = New System.Drawing.Point(10, 54)
        Me._lblClickToEdit_2.Name = "_lblClickToEdit_2"
        Me._lblClickToEdit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblClickToEdit_2.Size = New System.Drawing.Size(217, 19)
        Me._lblClickToEdit_2.TabIndex = 58
        Me._lblClickToEdit_2.Text = "Layers (Double click to edit)"
        '
        'lblInterpolateCaption
        '
        Me.lblInterpolateCaption.BackColor = System.Drawing.Color.White
        Me.lblInterpolateCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInterpolateCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInterpolateCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInterpolateCaption.Location = New System.Drawing.Point(4, 128)
        Me.lblInterpolateCaption.Name = "lblInterpolateCaption"
        Me.lblInterpolateCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInterpolateCaption.Size = New System.Drawing.Size(253, 19)
        Me.lblInterpolateCaption.TabIndex = 29
        Me.lblInterpolateCaption.Text = "Interpolate and Place New Samples"
        '
        '_lblVerticalLayerSummaries_1
        '
        Me._lblVerticalLayerSummaries_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._lblVerticalLayerSummaries_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblVerticalLayerSummaries_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblVerticalLayerSummaries_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblVerticalLayerSummaries_1.Location = New System.Drawing.Point(2, 96)
        Me._lblVerticalLayerSummaries_1.Name = "_lblVerticalLayerSummaries_1"
        Me._lblVerticalLayerSummaries_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblVerticalLayerSummaries_1.Size = New System.Drawing.Size(253, 18)
        Me._lblVerticalLayerSummaries_1.TabIndex = 48
        Me._lblVerticalLayerSummaries_1.Text = "Interpolate in the middle"
        '
        '_lblVerticalLayerSummaries_0
        '
        Me._lblVerticalLayerSummaries_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._lblVerticalLayerSummaries_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblVerticalLayerSummaries_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblVerticalLayerSummaries_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblVerticalLayerSummaries_0.Location = New System.Drawing.Point(4, 0)
        Me._lblVerticalLayerSummaries_0.Name = "_lblVerticalLayerSummaries_0"
        Me._lblVerticalLayerSummaries_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblVerticalLayerSummaries_0.Size = New System.Drawing.Size(171, 34)
        Me._lblVerticalLayerSummaries_0.TabIndex = 47
        Me._lblVerticalLayerSummaries_0.Text = "Layer Name"
        '
        'EmptyPlotExtentFrame
        '
        Me.EmptyPlotExtentFrame.BackColor = System.Drawing.Color.White
        Me.EmptyPlotExtentFrame.Controls.Add(Me.chkHideSiteBoundary)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.cmdSnap)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.cmdApplyExtents)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.cmdDrawExtent)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.txtMaxNorthingExtent)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.txtMinNorthingExtent)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.txtMaxEastingExtent)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.txtMinEastingExtent)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.lblMaxExtent)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.lblMinExtent)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.lblNorthingExtent)
        Me.EmptyPlotExtentFrame.Controls.Add(Me.lblEastingExtent)
        Me.EmptyPlotExtentFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyPlotExtentFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmptyPlotExtentFrame.Location = New System.Drawing.Point(8, 0)
        Me.EmptyPlotExtentFrame.Name = "EmptyPlotExtentFrame"
        Me.EmptyPlotExtentFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EmptyPlotExtentFrame.Size = New System.Drawing.Size(336, 121)
        Me.EmptyPlotExtentFrame.TabIndex = 0
        Me.EmptyPlotExtentFrame.TabStop = False
        Me.EmptyPlotExtentFrame.Text = "Site Boundary"
        '
        'txtMaxNorthingExtent
        '
        Me.txtMaxNorthingExtent.AcceptsReturn = True
        Me.txtMaxNorthingExtent.AutoSize = False
        Me.txtMaxNorthingExtent.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxNorthingExtent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxNorthingExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxNorthingExtent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxNorthingExtent.Location = New System.Drawing.Point(156, 69)
        Me.txtMaxNorthingExtent.MaxLength = 0
        Me.txtMaxNorthingExtent.Name = "txtMaxNorthingExtent"
        Me.txtMaxNorthingExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxNorthingExtent.Size = New System.Drawing.Size(80, 23)
        Me.txtMaxNorthingExtent.TabIndex = 4
        Me.txtMaxNorthingExtent.Text = ""
        '
        'txtMinNorthingExtent
        '
        Me.txtMinNorthingExtent.AcceptsReturn = True
        Me.txtMinNorthingExtent.AutoSize = False
        Me.txtMinNorthingExtent.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinNorthingExtent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMinNorthingExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinNorthingExtent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMinNorthingExtent.Location = New System.Drawing.Point(67, 69)
        Me.txtMinNorthingExtent.MaxLength = 0
        Me.txtMinNorthingExtent.Name = "txtMinNorthingExtent"
        Me.txtMinNorthingExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMinNorthingExtent.Size = New System.Drawing.Size(83, 23)
        Me.txtMinNorthingExtent.TabIndex = 3
        Me.txtMinNorthingExtent.Text = ""
        '
        'txtMaxEastingExtent
        '
        Me.txtMaxEastingExtent.AcceptsReturn = True
        Me.txtMaxEastingExtent.AutoSize = False
        Me.txtMaxEastingExtent.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxEastingExtent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxEastingExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxEastingExtent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxEastingExtent.Location = New System.Drawing.Point(156, 42)
        Me.txtMaxEastingExtent.MaxLength = 0
        Me.txtMaxEastingExtent.Name = "txtMaxEastingExtent"
        Me.txtMaxEastingExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxEastingExtent.Size = New System.Drawing.Size(82, 23)
        Me.txtMaxEastingExtent.TabIndex = 2
        Me.txtMaxEastingExtent.Text = ""
        '
        'txtMinEastingExtent
        '
        Me.txtMinEastingExtent.AcceptsReturn = True
        Me.txtMinEastingExtent.AutoSize = False
        Me.txtMinEastingExtent.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinEastingExtent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMinEastingExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinEastingExtent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMinEastingExtent.Location = New System.Drawing.Point(68, 41)
        Me.txtMinEastingExtent.MaxLength = 0
        Me.txtMinEastingExtent.Name = "txtMinEastingExtent"
        Me.txtMinEastingExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMinEastingExtent.Size = New System.Drawing.Size(81, 23)
        Me.txtMinEastingExtent.TabIndex = 1
        Me.txtMinEastingExtent.Text = ""
        '
        'lblMaxExtent
        '
        Me.lblMaxExtent.BackColor = System.Drawing.Color.White
        Me.lblMaxExtent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxExtent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxExtent.Location = New System.Drawing.Point(168, 23)
        Me.lblMaxExtent.Name = "lblMaxExtent"
        Me.lblMaxExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxExtent.Size = New System.Drawing.Size(64, 19)
        Me.lblMaxExtent.TabIndex = 10
        Me.lblMaxExtent.Text = "Maximum"
        '
        'lblMinExtent
        '
        Me.lblMinExtent.BackColor = System.Drawing.Color.White
        Me.lblMinExtent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinExtent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinExtent.Location = New System.Drawing.Point(72, 21)
        Me.lblMinExtent.Name = "lblMinExtent"
        Me.lblMinExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinExtent.Size = New System.Drawing.Size(76, 18)
        Me.lblMinExtent.TabIndex = 9
        Me.lblMinExtent.Text = "Minimum"
        '
        'lblNorthingExtent
        '
        Me.lblNorthingExtent.BackColor = System.Drawing.Color.White
        Me.lblNorthingExtent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorthingExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNorthingExtent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorthingExtent.Location = New System.Drawing.Point(6, 70)
        Me.lblNorthingExtent.Name = "lblNorthingExtent"
        Me.lblNorthingExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorthingExtent.Size = New System.Drawing.Size(58, 22)
        Me.lblNorthingExtent.TabIndex = 8
        Me.lblNorthingExtent.Text = "Northing"
        '
        'lblEastingExtent
        '
        Me.lblEastingExtent.BackColor = System.Drawing.Color.White
        Me.lblEastingExtent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEastingExtent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEastingExtent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEastingExtent.Location = New System.Drawing.Point(7, 43)
        Me.lblEastingExtent.Name = "lblEastingExtent"
        Me.lblEastingExtent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEastingExtent.Size = New System.Drawing.Size(54, 22)
        Me.lblEastingExtent.TabIndex = 7
        Me.lblEastingExtent.Text = "Easting"
        '
        'grpStoredSiteBoundaries
        '
        Me.grpStoredSiteBoundaries.Controls.Add(Me.pbxSiteboundarySummary)
        Me.grpStoredSiteBoundaries.Location = New System.Drawing.Point(8, 0)
        Me.grpStoredSiteBoundaries.Name = "grpStoredSiteBoundaries"
        Me.grpStoredSiteBoundaries.Size = New System.Drawing.Size(336, 121)
        Me.grpStoredSiteBoundaries.TabIndex = 61
        Me.grpStoredSiteBoundaries.TabStop = False
        Me.grpStoredSiteBoundaries.Text = "Stored Site Boundaries"
        '
        'pbxSiteboundarySummary
        '
        Me.pbxSiteboundarySummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pbxSiteboundarySummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedChartTopLine)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedNorthingMaximum)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedEastingMaximum)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedNorthingMinimum)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedEastingMinimum)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedChartLeftLine)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedChartRightLine)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedChartBottomLine)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedMaximum)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedMinimum)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedNorthernBoundary)
        Me.pbxSiteboundarySummary.Controls.Add(Me.lblLockedEasternBoundaries)
        Me.pbxSiteboundarySummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxSiteboundarySummary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxSiteboundarySummary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxSiteboundarySummary.Location = New System.Drawing.Point(4, 20)
        Me.pbxSiteboundarySummary.Name = "pbxSiteboundarySummary"
        Me.pbxSiteboundarySummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxSiteboundarySummary.Size = New System.Drawing.Size(320, 91)
        Me.pbxSiteboundarySummary.TabIndex = 38
        Me.pbxSiteboundarySummary.TabStop = True
        '
        'lblLockedChartTopLine
        '
        Me.lblLockedChartTopLine.BackColor = System.Drawing.SystemColors.WindowText
        Me.lblLockedChartTopLine.Location = New System.Drawing.Point(6, 23)
        Me.lblLockedChartTopLine.Name = "lblLockedChartTopLine"
        Me.lblLockedChartTopLine.Size = New System.Drawing.Size(286, 2)
        Me.lblLockedChartTopLine.TabIndex = 0
        '
        'lblLockedNorthingMaximum
        '
        Me.lblLockedNorthingMaximum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLockedNorthingMaximum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedNorthingMaximum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedNorthingMaximum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockedNorthingMaximum.Location = New System.Drawing.Point(166, 60)
        Me.lblLockedNorthingMaximum.Name = "lblLockedNorthingMaximum"
        Me.lblLockedNorthingMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLockedNorthingMaximum.Size = New System.Drawing.Size(76, 19)
        Me.lblLockedNorthingMaximum.TabIndex = 45
        Me.lblLockedNorthingMaximum.Text = "North Max"
        '
        'lblLockedEastingMaximum
        '
        Me.lblLockedEastingMaximum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLockedEastingMaximum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedEastingMaximum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedEastingMaximum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockedEastingMaximum.Location = New System.Drawing.Point(166, 30)
        Me.lblLockedEastingMaximum.Name = "lblLockedEastingMaximum"
        Me.lblLockedEastingMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLockedEastingMaximum.Size = New System.Drawing.Size(76, 18)
        Me.lblLockedEastingMaximum.TabIndex = 44
        Me.lblLockedEastingMaximum.Text = "East Max"
        '
        'lblLockedNorthingMinimum
        '
        Me.lblLockedNorthingMinimum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLockedNorthingMinimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedNorthingMinimum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedNorthingMinimum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockedNorthingMinimum.Location = New System.Drawing.Point(72, 60)
        Me.lblLockedNorthingMinimum.Name = "lblLockedNorthingMinimum"
        Me.lblLockedNorthingMinimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLockedNorthingMinimum.Size = New System.Drawing.Size(77, 19)
        Me.lblLockedNorthingMinimum.TabIndex = 43
        Me.lblLockedNorthingMinimum.Text = "North Min"
        '
        'lblLockedEastingMinimum
        '
        Me.lblLockedEastingMinimum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLockedEastingMinimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedEastingMinimum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedEastingMinimum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockedEastingMinimum.Location = New System.Drawing.Point(72, 30)
        Me.lblLockedEastingMinimum.Name = "lblLockedEastingMinimum"
        Me.lblLockedEastingMinimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLockedEastingMinimum.Size = New System.Drawing.Size(77, 18)
        Me.lblLockedEastingMinimum.TabIndex = 42
        Me.lblLockedEastingMinimum.Text = "East Min"
        '
        'lblLockedChartLeftLine
        '
        Me.lblLockedChartLeftLine.BackColor = System.Drawing.SystemColors.WindowText
        Me.lblLockedChartLeftLine.Location = New System.Drawing.Point(67, 9)
        Me.lblLockedChartLeftLine.Name = "lblLockedChartLeftLine"
        Me.lblLockedChartLeftLine.Size = New System.Drawing.Size(1, 77)
        Me.lblLockedChartLeftLine.TabIndex = 46
        '
        'lblLockedChartRightLine
        '
        Me.lblLockedChartRightLine.BackColor = System.Drawing.SystemColors.WindowText
        Me.lblLockedChartRightLine.Location = New System.Drawing.Point(160, 9)
        Me.lblLockedChartRightLine.Name = "lblLockedChartRightLine"
        Me.lblLockedChartRightLine.Size = New System.Drawing.Size(1, 77)
        Me.lblLockedChartRightLine.TabIndex = 47
        '
        'lblLockedChartBottomLine
        '
        Me.lblLockedChartBottomLine.BackColor = System.Drawing.SystemColors.WindowText
        Me.lblLockedChartBottomLine.Location = New System.Drawing.Point(8, 52)
        Me.lblLockedChartBottomLine.Name = "lblLockedChartBottomLine"
        Me.lblLockedChartBottomLine.Size = New System.Drawing.Size(286, 1)
        Me.lblLockedChartBottomLine.TabIndex = 48
        '
        'lblLockedMaximum
        '
        Me.lblLockedMaximum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLockedMaximum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedMaximum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedMaximum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockedMaximum.Location = New System.Drawing.Point(168, 9)
        Me.lblLockedMaximum.Name = "lblLockedMaximum"
        Me.lblLockedMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLockedMaximum.Size = New System.Drawing.Size(68, 18)
        Me.lblLockedMaximum.TabIndex = 41
        Me.lblLockedMaximum.Text = "Maximum"
        '
        'lblLockedMinimum
        '
        Me.lblLockedMinimum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLockedMinimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedMinimum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedMinimum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockedMinimum.Location = New System.Drawing.Point(80, 9)
        Me.lblLockedMinimum.Name = "lblLockedMinimum"
        Me.lblLockedMinimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLockedMinimum.Size = New System.Drawing.Size(68, 17)
        Me.lblLockedMinimum.TabIndex = 40
        Me.lblLockedMinimum.Text = "Minimum"
        '
        'lblLockedNorthernBoundary
        '
        Me.lblLockedNorthernBoundary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLockedNorthernBoundary.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedNorthernBoundary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedNorthernBoundary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockedNorthernBoundary.Location = New System.Drawing.Point(8, 60)
        Me.lblLockedNorthernBoundary.Name = "lblLockedNorthernBoundary"
        Me.lblLockedNorthernBoundary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLockedNorthernBoundary.Size = New System.Drawing.Size(59, 19)
        Me.lblLockedNorthernBoundary.TabIndex = 39
        Me.lblLockedNorthernBoundary.Text = "Northing"
        '
        'lblLockedEasternBoundaries
        '
        Me.lblLockedEasternBoundaries.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLockedEasternBoundaries.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedEasternBoundaries.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedEasternBoundaries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockedEasternBoundaries.Location = New System.Drawing.Point(8, 28)
        Me.lblLockedEasternBoundaries.Name = "lblLockedEasternBoundaries"
        Me.lblLockedEasternBoundaries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLockedEasternBoundaries.Size = New System.Drawing.Size(56, 19)
        Me.lblLockedEasternBoundaries.TabIndex = 38
        Me.lblLockedEasternBoundaries.Text = "Easting"
        '
        'grpStoredVerticalLayers
        '
        Me.grpStoredVerticalLayers.Controls.Add(Me.pbxVerticalSummary)
        Me.grpStoredVerticalLayers.Location = New System.Drawing.Point(8, 124)
        Me.grpStoredVerticalLayers.Name = "grpStoredVerticalLayers"
        Me.grpStoredVerticalLayers.Size = New System.Drawing.Size(336, 180)
        Me.grpStoredVerticalLayers.TabIndex = 62
        Me.grpStoredVerticalLayers.TabStop = False
        Me.grpStoredVerticalLayers.Text = "Stored Vertical Layers"
        '
        'pbxVerticalSummary
        '
        Me.pbxVerticalSummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pbxVerticalSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxVerticalSummary.Controls.Add(Me.lblLayeringName)
        Me.pbxVerticalSummary.Controls.Add(Me.cmdEditLayerDesignCaption)
        Me.pbxVerticalSummary.Controls.Add(Me.lstVerticalLayerSummary)
        Me.pbxVerticalSummary.Controls.Add(Me._lblClickToEdit_3)
        Me.pbxVerticalSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxVerticalSummary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxVerticalSummary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxVerticalSummary.Location = New System.Drawing.Point(8, 25)
        Me.pbxVerticalSummary.Name = "pbxVerticalSummary"
        Me.pbxVerticalSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxVerticalSummary.Size = New System.Drawing.Size(320, 149)
        Me.pbxVerticalSummary.TabIndex = 47
        Me.pbxVerticalSummary.TabStop = True
        '
        'lblLayeringName
        '
        Me.lblLayeringName.Location = New System.Drawing.Point(8, 9)
        Me.lblLayeringName.Name = "lblLayeringName"
        Me.lblLayeringName.Size = New System.Drawing.Size(200, 23)
        Me.lblLayeringName.TabIndex = 60
        Me.lblLayeringName.Text = "Label1"
        '
        'cmdEditLayerDesignCaption
        '
        Me.cmdEditLayerDesignCaption.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditLayerDesignCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditLayerDesignCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditLayerDesignCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditLayerDesignCaption.Location = New System.Drawing.Point(227, 4)
        Me.cmdEditLayerDesignCaption.Name = "cmdEditLayerDesignCaption"
        Me.cmdEditLayerDesignCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditLayerDesignCaption.Size = New System.Drawing.Size(73, 22)
        Me.cmdEditLayerDesignCaption.TabIndex = 50
        Me.cmdEditLayerDesignCaption.Text = "Rename"
        '
        'lstVerticalLayerSummary
        '
        Me.lstVerticalLayerSummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lstVerticalLayerSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstVerticalLayerSummary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstVerticalLayerSummary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstVerticalLayerSummary.ItemHeight = 16
        Me.lstVerticalLayerSummary.Location = New System.Drawing.Point(4, 59)
        Me.lstVerticalLayerSummary.Name = "lstVerticalLayerSummary"
        Me.lstVerticalLayerSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstVerticalLayerSummary.Size = New System.Drawing.Size(309, 52)
        Me.lstVerticalLayerSummary.TabIndex = 49
        '
        '_lblClickToEdit_3
        '
        Me._lblClickToEdit_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._lblClickToEdit_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblClickToEdit_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblClickToEdit_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblClickToEdit_3.Location = New System.Drawing.Point(6, 39)
        Me._lblClickToEdit_3.Name = "_lblClickToEdit_3"
        Me._lblClickToEdit_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblClickToEdit_3.Size = New System.Drawing.Size(274, 19)
        Me._lblClickToEdit_3.TabIndex = 59
        Me._lblClickToEdit_3.Text = "Layers (Double click to partially edit)"
        '
        'grpStoredPolygons
        '
        Me.grpStoredPolygons.Controls.Add(Me.pbxPolygonSummary)
        Me.grpStoredPolygons.Location = New System.Drawing.Point(8, 304)
        Me.grpStoredPolygons.Name = "grpStoredPolygons"
        Me.grpStoredPolygons.Size = New System.Drawing.Size(336, 290)
        Me.grpStoredPolygons.TabIndex = 63
        Me.grpStoredPolygons.TabStop = False
        Me.grpStoredPolygons.Text = "Stored Polygons"
        '
        'pbxPolygonSummary
        '
        Me.pbxPolygonSummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pbxPolygonSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxPolygonSummary.Controls.Add(Me.cmdEditPolygonCaption)
        Me.pbxPolygonSummary.Controls.Add(Me.lstPolygonSummary)
        Me.pbxPolygonSummary.Controls.Add(Me._lblClickToEdit_0)
        Me.pbxPolygonSummary.Controls.Add(Me.lblLockedPolygonCaption)
        Me.pbxPolygonSummary.Controls.Add(Me._lblPolygonSummary_2)
        Me.pbxPolygonSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxPolygonSummary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxPolygonSummary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxPolygonSummary.Location = New System.Drawing.Point(4, 25)
        Me.pbxPolygonSummary.Name = "pbxPolygonSummary"
        Me.pbxPolygonSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxPolygonSummary.Size = New System.Drawing.Size(324, 243)
        Me.pbxPolygonSummary.TabIndex = 58
        Me.pbxPolygonSummary.TabStop = True
        '
        'cmdEditPolygonCaption
        '
        Me.cmdEditPolygonCaption.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditPolygonCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditPolygonCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditPolygonCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditPolygonCaption.Location = New System.Drawing.Point(234, 9)
        Me.cmdEditPolygonCaption.Name = "cmdEditPolygonCaption"
        Me.cmdEditPolygonCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditPolygonCaption.Size = New System.Drawing.Size(79, 22)
        Me.cmdEditPolygonCaption.TabIndex = 55
        Me.cmdEditPolygonCaption.Text = "Rename"
        '
        'lstPolygonSummary
        '
        Me.lstPolygonSummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lstPolygonSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPolygonSummary.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPolygonSummary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPolygonSummary.ItemHeight = 16
        Me.lstPolygonSummary.Location = New System.Drawing.Point(4, 87)
        Me.lstPolygonSummary.Name = "lstPolygonSummary"
        Me.lstPolygonSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPolygonSummary.Size = New System.Drawing.Size(292, 36)
        Me.lstPolygonSummary.TabIndex = 52
        '
        '_lblClickToEdit_0
        '
        Me._lblClickToEdit_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._lblClickToEdit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblClickToEdit_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblClickToEdit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblClickToEdit_0.Location = New System.Drawing.Point(5, 66)
        Me._lblClickToEdit_0.Name = "_lblClickToEdit_0"
        Me._lblClickToEdit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblClickToEdit_0.Size = New System.Drawing.Size(259, 19)
        Me._lblClickToEdit_0.TabIndex = 57
        Me._lblClickToEdit_0.Text = "Polygon Names (Double click to edit)"
        '
        'lblLockedPolygonCaption
        '
        Me.lblLockedPolygonCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLockedPolygonCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedPolygonCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLockedPolygonCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockedPolygonCaption.Location = New System.Drawing.Point(1, 6)
        Me.lblLockedPolygonCaption.Name = "lblLockedPolygonCaption"
        Me.lblLockedPolygonCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLockedPolygonCaption.Size = New System.Drawing.Size(240, 40)
        Me.lblLockedPolygonCaption.TabIndex = 54
        Me.lblLockedPolygonCaption.Text = "Polygon Level Name"
        '
        '_lblPolygonSummary_2
        '
        Me._lblPolygonSummary_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._lblPolygonSummary_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPolygonSummary_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPolygonSummary_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPolygonSummary_2.Location = New System.Drawing.Point(2, 178)
        Me._lblPolygonSummary_2.Name = "_lblPolygonSummary_2"
        Me._lblPolygonSummary_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPolygonSummary_2.Size = New System.Drawing.Size(190, 23)
        Me._lblPolygonSummary_2.TabIndex = 53
        Me._lblPolygonSummary_2.Text = "Use only selected data"
        '
        'chkHideSiteBoundary
        '
        Me.chkHideSiteBoundary.Location = New System.Drawing.Point(8, 96)
        Me.chkHideSiteBoundary.Name = "chkHideSiteBoundary"
        Me.chkHideSiteBoundary.Size = New System.Drawing.Size(224, 16)
        Me.chkHideSiteBoundary.TabIndex = 32
        Me.chkHideSiteBoundary.Text = "Hide site boundary"
        '
        'frmStepEmptyFileExtents
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(453, 655)
        Me.Controls.Add(Me.frameElevation)
        Me.Controls.Add(Me.pbxSiteExtents)
        Me.Controls.Add(Me.pbxPolygons)
        Me.Controls.Add(Me.pbxLayers)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.SpaceDefinitionsFrame)
        Me.Controls.Add(Me.frameLayeringBox)
        Me.Controls.Add(Me.EmptyPlotExtentFrame)
        Me.Controls.Add(Me.grpStoredSiteBoundaries)
        Me.Controls.Add(Me.grpStoredVerticalLayers)
        Me.Controls.Add(Me.grpStoredPolygons)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(569, 200)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepEmptyFileExtents"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Setup the site"
        Me.frameElevation.ResumeLayout(False)
        Me.SpaceDefinitionsFrame.ResumeLayout(False)
        Me.framePolygonDrawingTools.ResumeLayout(False)
        Me.frameLayeringBox.ResumeLayout(False)
        Me.EmptyPlotExtentFrame.ResumeLayout(False)
        Me.grpStoredSiteBoundaries.ResumeLayout(False)
        Me.pbxSiteboundarySummary.ResumeLayout(False)
        Me.grpStoredVerticalLayers.ResumeLayout(False)
        Me.pbxVerticalSummary.ResumeLayout(False)
        Me.grpStoredPolygons.ResumeLayout(False)
        Me.pbxPolygonSummary.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
