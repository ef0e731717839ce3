Partial Class frmStepSampleDesign
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepSampleDesign))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSizeEasting = New System.Windows.Forms.TextBox
        Me.txtSizeNorthing = New System.Windows.Forms.TextBox
        Me.txtNumberEasting = New System.Windows.Forms.TextBox
        Me.txtNumberNorthing = New System.Windows.Forms.TextBox
        Me.chkNewSampleSeparation = New System.Windows.Forms.CheckBox
        Me.cmbStoredDesigns = New System.Windows.Forms.ComboBox
        Me.frameGridSpec = New System.Windows.Forms.GroupBox
        Me.optGridSpecBySize = New System.Windows.Forms.RadioButton
        Me.optGridSpecByNumber = New System.Windows.Forms.RadioButton
        Me.lblEasting = New System.Windows.Forms.Label
        Me.lblNorthing = New System.Windows.Forms.Label
        Me.frameRandomSeed = New System.Windows.Forms.GroupBox
        Me.txtRandomSeedForAllDesigns = New System.Windows.Forms.TextBox
        Me.lblRandomSeedExplanation = New System.Windows.Forms.Label
        Me.lblRandomSeedForAllRandomDesigns = New System.Windows.Forms.Label
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.frameTieBreakOptions = New System.Windows.Forms.GroupBox
        Me.optTieBreaker_MaximizeSpatialCoverage = New System.Windows.Forms.RadioButton
        Me.txtRandomSeedForTieBreaker = New System.Windows.Forms.TextBox
        Me.optTieBreaker_ClosestToCenter = New System.Windows.Forms.RadioButton
        Me.optTieBreaker_Random = New System.Windows.Forms.RadioButton
        Me.lblRandomSeed = New System.Windows.Forms.Label
        Me.frameSimpleGridStyle = New System.Windows.Forms.GroupBox
        Me.cmbSimpleGridStyle = New System.Windows.Forms.ComboBox
        Me.frameRadial = New System.Windows.Forms.GroupBox
        Me.frameType = New System.Windows.Forms.GroupBox
        Me.rbtnUserDefined = New System.Windows.Forms.RadioButton
        Me.rbtnCorners = New System.Windows.Forms.RadioButton
        Me.rbtnNeighbors = New System.Windows.Forms.RadioButton
        Me.rbtnBoth = New System.Windows.Forms.RadioButton
        Me.frameUserDefined = New System.Windows.Forms.GroupBox
        Me.rbtnAngle = New System.Windows.Forms.RadioButton
        Me.rbtnSampleNum = New System.Windows.Forms.RadioButton
        Me.txtbxUserNumber = New System.Windows.Forms.TextBox
        Me.txtbxUserAngle = New System.Windows.Forms.TextBox
        Me.txtbxDistFixed = New System.Windows.Forms.TextBox
        Me.txtDistFixed = New System.Windows.Forms.Label
        Me.SamplingDesignFrame = New System.Windows.Forms.GroupBox
        Me.cmbSampleDesigns = New System.Windows.Forms.ComboBox
        Me.lblSampleDesignDescription = New System.Windows.Forms.Label
        Me.frameCoreSampling = New System.Windows.Forms.GroupBox
        Me.chkShowSamplesOnOtherLayers = New System.Windows.Forms.CheckBox
        Me.chkCoreSample = New System.Windows.Forms.CheckBox
        Me.frameThreeDEllipgrid = New System.Windows.Forms.GroupBox
        Me.txtZMaxAngle = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtThreeDEllipgridNumberOfSimulations = New System.Windows.Forms.TextBox
        Me.frameThreeDEllipgridEllipseSpecifications = New System.Windows.Forms.GroupBox
        Me.txtThreeDEllipgridEllipseZLength = New System.Windows.Forms.TextBox
        Me.txtThreeDEllipgridEllipseYLength = New System.Windows.Forms.TextBox
        Me.txtThreeDEllipgridEllipseXLength = New System.Windows.Forms.TextBox
        Me.lblThreeDEllipgridEllipseYLength = New System.Windows.Forms.Label
        Me.lblThreeDEllipgridEllipseX = New System.Windows.Forms.Label
        Me.lblThreeDEllipgridEllipseZlength = New System.Windows.Forms.Label
        Me.lblThreeDEllipGridNumberOfSimulations = New System.Windows.Forms.Label
        Me.frameElipgrid = New System.Windows.Forms.GroupBox
        Me.frameGridDefinition = New System.Windows.Forms.GroupBox
        Me.txtbxRatio = New System.Windows.Forms.TextBox
        Me.cmbxGridType = New System.Windows.Forms.ComboBox
        Me.txtbxXlength = New System.Windows.Forms.TextBox
        Me.txtbxYLength = New System.Windows.Forms.TextBox
        Me.txtRatio = New System.Windows.Forms.Label
        Me.txtXLength = New System.Windows.Forms.Label
        Me.txtYLength = New System.Windows.Forms.Label
        Me.iGridType = New System.Windows.Forms.PictureBox
        Me.txtGridType = New System.Windows.Forms.Label
        Me.frameProbability = New System.Windows.Forms.GroupBox
        Me.txtbxProbabilityGoal = New System.Windows.Forms.TextBox
        Me.txtProbabilityGoal = New System.Windows.Forms.Label
        Me.txtPercentage = New System.Windows.Forms.Label
        Me.frameHotSpotDefinition = New System.Windows.Forms.GroupBox
        Me.rbtnAxisLength = New System.Windows.Forms.RadioButton
        Me.rbtnShapeArea = New System.Windows.Forms.RadioButton
        Me.txtbxHotSpotArea = New System.Windows.Forms.TextBox
        Me.txtbxHotSpotAxisLength = New System.Windows.Forms.TextBox
        Me.frameShape = New System.Windows.Forms.GroupBox
        Me.cmdRefreshEllipse = New System.Windows.Forms.Button
        Me.pbxElipse = New System.Windows.Forms.PictureBox
        Me.frameGridAngle = New System.Windows.Forms.GroupBox
        Me.rbtnDegree = New System.Windows.Forms.RadioButton
        Me.txtbxDegrees = New System.Windows.Forms.TextBox
        Me.rbtnRandom = New System.Windows.Forms.RadioButton
        Me.frameHotSpotShape = New System.Windows.Forms.GroupBox
        Me.txtbxHotSpotShape = New System.Windows.Forms.TextBox
        Me.txtShape = New System.Windows.Forms.Label
        Me.frameCustomSampleDesigns = New System.Windows.Forms.GroupBox
        Me.cmdDeleteJudgmentalDesign = New System.Windows.Forms.Button
        Me.cmdEditJudgmentalDesign = New System.Windows.Forms.Button
        Me.cmbJudgementalDesign = New System.Windows.Forms.ComboBox
        Me.lblJudgmentalDesignNames = New System.Windows.Forms.Label
        Me.frameNumberOfSamples = New System.Windows.Forms.GroupBox
        Me.chkSimulatedSampling = New System.Windows.Forms.CheckBox
        Me.txtNewSampleSeparationDistance = New System.Windows.Forms.TextBox
        Me.txtNumberOfNewSamples = New System.Windows.Forms.TextBox
        Me.optNumberOfSamples_UserPicks = New System.Windows.Forms.RadioButton
        Me.optNumberOfSamples_SignTest = New System.Windows.Forms.RadioButton
        Me.optNumberOfSamples_Wilcoxon = New System.Windows.Forms.RadioButton
        Me.grpStoredDesigns = New System.Windows.Forms.GroupBox
        Me.cmdShowStoredResult = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdSaveResultAs = New System.Windows.Forms.Button
        Me.grpUnalignmentConstraints = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSubCellPercentage = New System.Windows.Forms.TextBox
        Me.frameGridSpec.SuspendLayout()
        Me.frameRandomSeed.SuspendLayout()
        Me.frameTieBreakOptions.SuspendLayout()
        Me.frameSimpleGridStyle.SuspendLayout()
        Me.frameRadial.SuspendLayout()
        Me.frameType.SuspendLayout()
        Me.frameUserDefined.SuspendLayout()
        Me.SamplingDesignFrame.SuspendLayout()
        Me.frameCoreSampling.SuspendLayout()
        Me.frameThreeDEllipgrid.SuspendLayout()
        Me.frameThreeDEllipgridEllipseSpecifications.SuspendLayout()
        Me.frameElipgrid.SuspendLayout()
        Me.frameGridDefinition.SuspendLayout()
        Me.frameProbability.SuspendLayout()
        Me.frameHotSpotDefinition.SuspendLayout()
        Me.frameShape.SuspendLayout()
        Me.frameGridAngle.SuspendLayout()
        Me.frameHotSpotShape.SuspendLayout()
        Me.frameCustomSampleDesigns.SuspendLayout()
        Me.frameNumberOfSamples.SuspendLayout()
        Me.grpStoredDesigns.SuspendLayout()
        Me.grpUnalignmentConstraints.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSizeEasting
        '
        Me.txtSizeEasting.AcceptsReturn = True
        Me.txtSizeEasting.AutoSize = False
        Me.txtSizeEasting.BackColor = System.Drawing.SystemColors.Window
        Me.txtSizeEasting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSizeEasting.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSizeEasting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSizeEasting.Location = New System.Drawing.Point(118, 78)
        Me.txtSizeEasting.MaxLength = 0
        Me.txtSizeEasting.Name = "txtSizeEasting"
        Me.txtSizeEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSizeEasting.Size = New System.Drawing.Size(60, 23)
        Me.txtSizeEasting.TabIndex = 109
        Me.txtSizeEasting.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtSizeEasting, "Size of grid cell in the easting direction")
        '
        'txtSizeNorthing
        '
        Me.txtSizeNorthing.AcceptsReturn = True
        Me.txtSizeNorthing.AutoSize = False
        Me.txtSizeNorthing.BackColor = System.Drawing.SystemColors.Window
        Me.txtSizeNorthing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSizeNorthing.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSizeNorthing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSizeNorthing.Location = New System.Drawing.Point(185, 78)
        Me.txtSizeNorthing.MaxLength = 0
        Me.txtSizeNorthing.Name = "txtSizeNorthing"
        Me.txtSizeNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSizeNorthing.Size = New System.Drawing.Size(60, 23)
        Me.txtSizeNorthing.TabIndex = 110
        Me.txtSizeNorthing.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtSizeNorthing, "Size of grid cell in the northing direction")
        '
        'txtNumberEasting
        '
        Me.txtNumberEasting.AcceptsReturn = True
        Me.txtNumberEasting.AutoSize = False
        Me.txtNumberEasting.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumberEasting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumberEasting.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberEasting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumberEasting.Location = New System.Drawing.Point(118, 52)
        Me.txtNumberEasting.MaxLength = 0
        Me.txtNumberEasting.Name = "txtNumberEasting"
        Me.txtNumberEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberEasting.Size = New System.Drawing.Size(60, 23)
        Me.txtNumberEasting.TabIndex = 107
        Me.txtNumberEasting.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtNumberEasting, "Number of cells in the easting direction.")
        '
        'txtNumberNorthing
        '
        Me.txtNumberNorthing.AcceptsReturn = True
        Me.txtNumberNorthing.AutoSize = False
        Me.txtNumberNorthing.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumberNorthing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumberNorthing.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberNorthing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumberNorthing.Location = New System.Drawing.Point(185, 52)
        Me.txtNumberNorthing.MaxLength = 0
        Me.txtNumberNorthing.Name = "txtNumberNorthing"
        Me.txtNumberNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberNorthing.Size = New System.Drawing.Size(60, 23)
        Me.txtNumberNorthing.TabIndex = 108
        Me.txtNumberNorthing.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtNumberNorthing, "Number of cells in the northing direction.")
        '
        'chkNewSampleSeparation
        '
        Me.chkNewSampleSeparation.BackColor = System.Drawing.Color.White
        Me.chkNewSampleSeparation.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNewSampleSeparation.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNewSampleSeparation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNewSampleSeparation.Location = New System.Drawing.Point(10, 119)
        Me.chkNewSampleSeparation.Name = "chkNewSampleSeparation"
        Me.chkNewSampleSeparation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNewSampleSeparation.Size = New System.Drawing.Size(163, 23)
        Me.chkNewSampleSeparation.TabIndex = 12
        Me.chkNewSampleSeparation.Text = "Separate by at least"
        Me.ToolTip1.SetToolTip(Me.chkNewSampleSeparation, "Minimum distance to separate new samples from themselves as well as existing samp" & _
                "les.")
        '
        'cmbStoredDesigns
        '
        Me.cmbStoredDesigns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStoredDesigns.Location = New System.Drawing.Point(16, 32)
        Me.cmbStoredDesigns.Name = "cmbStoredDesigns"
        Me.cmbStoredDesigns.Size = New System.Drawing.Size(376, 24)
        Me.cmbStoredDesigns.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbStoredDesigns, "Select previously created and stored sample designs.")
        '
        'frameGridSpec
        '
        Me.frameGridSpec.BackColor = System.Drawing.Color.White
        Me.frameGridSpec.Controls.Add(Me.optGridSpecBySize)
        Me.frameGridSpec.Controls.Add(Me.optGridSpecByNumber)
        Me.frameGridSpec.Controls.Add(Me.txtSizeEasting)
        Me.frameGridSpec.Controls.Add(Me.txtSizeNorthing)
        Me.frameGridSpec.Controls.Add(Me.txtNumberEasting)
        Me.frameGridSpec.Controls.Add(Me.txtNumberNorthing)
        Me.frameGridSpec.Controls.Add(Me.lblEasting)
        Me.frameGridSpec.Controls.Add(Me.lblNorthing)
        Me.frameGridSpec.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameGridSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameGridSpec.Location = New System.Drawing.Point(848, 224)
        Me.frameGridSpec.Name = "frameGridSpec"
        Me.frameGridSpec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameGridSpec.Size = New System.Drawing.Size(270, 112)
        Me.frameGridSpec.TabIndex = 105
        Me.frameGridSpec.TabStop = False
        Me.frameGridSpec.Text = "Sample Grid (extends over entire site)"
        '
        'optGridSpecBySize
        '
        Me.optGridSpecBySize.BackColor = System.Drawing.Color.White
        Me.optGridSpecBySize.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGridSpecBySize.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGridSpecBySize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGridSpecBySize.Location = New System.Drawing.Point(17, 78)
        Me.optGridSpecBySize.Name = "optGridSpecBySize"
        Me.optGridSpecBySize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGridSpecBySize.Size = New System.Drawing.Size(93, 18)
        Me.optGridSpecBySize.TabIndex = 111
        Me.optGridSpecBySize.TabStop = True
        Me.optGridSpecBySize.Text = "Size"
        '
        'optGridSpecByNumber
        '
        Me.optGridSpecByNumber.BackColor = System.Drawing.Color.White
        Me.optGridSpecByNumber.Checked = True
        Me.optGridSpecByNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGridSpecByNumber.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGridSpecByNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGridSpecByNumber.Location = New System.Drawing.Point(17, 52)
        Me.optGridSpecByNumber.Name = "optGridSpecByNumber"
        Me.optGridSpecByNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGridSpecByNumber.Size = New System.Drawing.Size(93, 18)
        Me.optGridSpecByNumber.TabIndex = 110
        Me.optGridSpecByNumber.TabStop = True
        Me.optGridSpecByNumber.Text = "Number"
        '
        'lblEasting
        '
        Me.lblEasting.BackColor = System.Drawing.Color.White
        Me.lblEasting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEasting.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEasting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEasting.Location = New System.Drawing.Point(126, 26)
        Me.lblEasting.Name = "lblEasting"
        Me.lblEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEasting.Size = New System.Drawing.Size(68, 18)
        Me.lblEasting.TabIndex = 113
        Me.lblEasting.Text = "Easting"
        '
        'lblNorthing
        '
        Me.lblNorthing.BackColor = System.Drawing.Color.White
        Me.lblNorthing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorthing.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNorthing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorthing.Location = New System.Drawing.Point(193, 26)
        Me.lblNorthing.Name = "lblNorthing"
        Me.lblNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorthing.Size = New System.Drawing.Size(69, 18)
        Me.lblNorthing.TabIndex = 112
        Me.lblNorthing.Text = "Northing"
        '
        'frameRandomSeed
        '
        Me.frameRandomSeed.BackColor = System.Drawing.Color.White
        Me.frameRandomSeed.Controls.Add(Me.txtRandomSeedForAllDesigns)
        Me.frameRandomSeed.Controls.Add(Me.lblRandomSeedExplanation)
        Me.frameRandomSeed.Controls.Add(Me.lblRandomSeedForAllRandomDesigns)
        Me.frameRandomSeed.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameRandomSeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameRandomSeed.Location = New System.Drawing.Point(845, 118)
        Me.frameRandomSeed.Name = "frameRandomSeed"
        Me.frameRandomSeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameRandomSeed.Size = New System.Drawing.Size(303, 95)
        Me.frameRandomSeed.TabIndex = 101
        Me.frameRandomSeed.TabStop = False
        Me.frameRandomSeed.Text = "Random Seed"
        '
        'txtRandomSeedForAllDesigns
        '
        Me.txtRandomSeedForAllDesigns.AcceptsReturn = True
        Me.txtRandomSeedForAllDesigns.AutoSize = False
        Me.txtRandomSeedForAllDesigns.BackColor = System.Drawing.SystemColors.Window
        Me.txtRandomSeedForAllDesigns.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRandomSeedForAllDesigns.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRandomSeedForAllDesigns.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRandomSeedForAllDesigns.Location = New System.Drawing.Point(108, 20)
        Me.txtRandomSeedForAllDesigns.MaxLength = 0
        Me.txtRandomSeedForAllDesigns.Name = "txtRandomSeedForAllDesigns"
        Me.txtRandomSeedForAllDesigns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRandomSeedForAllDesigns.Size = New System.Drawing.Size(160, 26)
        Me.txtRandomSeedForAllDesigns.TabIndex = 103
        Me.txtRandomSeedForAllDesigns.Text = ""
        '
        'lblRandomSeedExplanation
        '
        Me.lblRandomSeedExplanation.BackColor = System.Drawing.Color.White
        Me.lblRandomSeedExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRandomSeedExplanation.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRandomSeedExplanation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRandomSeedExplanation.Location = New System.Drawing.Point(7, 53)
        Me.lblRandomSeedExplanation.Name = "lblRandomSeedExplanation"
        Me.lblRandomSeedExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRandomSeedExplanation.Size = New System.Drawing.Size(277, 38)
        Me.lblRandomSeedExplanation.TabIndex = 104
        Me.lblRandomSeedExplanation.Text = "If you leave the random seed blank, SADA will choose new random design each time." & _
            ""
        '
        'lblRandomSeedForAllRandomDesigns
        '
        Me.lblRandomSeedForAllRandomDesigns.BackColor = System.Drawing.Color.White
        Me.lblRandomSeedForAllRandomDesigns.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRandomSeedForAllRandomDesigns.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRandomSeedForAllRandomDesigns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRandomSeedForAllRandomDesigns.Location = New System.Drawing.Point(8, 25)
        Me.lblRandomSeedForAllRandomDesigns.Name = "lblRandomSeedForAllRandomDesigns"
        Me.lblRandomSeedForAllRandomDesigns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRandomSeedForAllRandomDesigns.Size = New System.Drawing.Size(96, 17)
        Me.lblRandomSeedForAllRandomDesigns.TabIndex = 102
        Me.lblRandomSeedForAllRandomDesigns.Text = "Random Seed"
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(24, 848)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(62, 23)
        Me.cmdStepHelp.TabIndex = 99
        Me.cmdStepHelp.Tag = "Set_Sampling_Parameters_Step.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'frameTieBreakOptions
        '
        Me.frameTieBreakOptions.BackColor = System.Drawing.Color.White
        Me.frameTieBreakOptions.Controls.Add(Me.optTieBreaker_MaximizeSpatialCoverage)
        Me.frameTieBreakOptions.Controls.Add(Me.txtRandomSeedForTieBreaker)
        Me.frameTieBreakOptions.Controls.Add(Me.optTieBreaker_ClosestToCenter)
        Me.frameTieBreakOptions.Controls.Add(Me.optTieBreaker_Random)
        Me.frameTieBreakOptions.Controls.Add(Me.lblRandomSeed)
        Me.frameTieBreakOptions.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameTieBreakOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameTieBreakOptions.Location = New System.Drawing.Point(496, 16)
        Me.frameTieBreakOptions.Name = "frameTieBreakOptions"
        Me.frameTieBreakOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameTieBreakOptions.Size = New System.Drawing.Size(403, 105)
        Me.frameTieBreakOptions.TabIndex = 94
        Me.frameTieBreakOptions.TabStop = False
        Me.frameTieBreakOptions.Text = "Tie Break Options"
        '
        'optTieBreaker_MaximizeSpatialCoverage
        '
        Me.optTieBreaker_MaximizeSpatialCoverage.BackColor = System.Drawing.Color.White
        Me.optTieBreaker_MaximizeSpatialCoverage.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTieBreaker_MaximizeSpatialCoverage.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTieBreaker_MaximizeSpatialCoverage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTieBreaker_MaximizeSpatialCoverage.Location = New System.Drawing.Point(17, 48)
        Me.optTieBreaker_MaximizeSpatialCoverage.Name = "optTieBreaker_MaximizeSpatialCoverage"
        Me.optTieBreaker_MaximizeSpatialCoverage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTieBreaker_MaximizeSpatialCoverage.Size = New System.Drawing.Size(215, 25)
        Me.optTieBreaker_MaximizeSpatialCoverage.TabIndex = 100
        Me.optTieBreaker_MaximizeSpatialCoverage.TabStop = True
        Me.optTieBreaker_MaximizeSpatialCoverage.Text = "Maximize spatial coverage"
        '
        'txtRandomSeedForTieBreaker
        '
        Me.txtRandomSeedForTieBreaker.AcceptsReturn = True
        Me.txtRandomSeedForTieBreaker.AutoSize = False
        Me.txtRandomSeedForTieBreaker.BackColor = System.Drawing.SystemColors.Window
        Me.txtRandomSeedForTieBreaker.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRandomSeedForTieBreaker.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRandomSeedForTieBreaker.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRandomSeedForTieBreaker.Location = New System.Drawing.Point(240, 25)
        Me.txtRandomSeedForTieBreaker.MaxLength = 0
        Me.txtRandomSeedForTieBreaker.Name = "txtRandomSeedForTieBreaker"
        Me.txtRandomSeedForTieBreaker.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRandomSeedForTieBreaker.Size = New System.Drawing.Size(112, 22)
        Me.txtRandomSeedForTieBreaker.TabIndex = 97
        Me.txtRandomSeedForTieBreaker.Text = ""
        '
        'optTieBreaker_ClosestToCenter
        '
        Me.optTieBreaker_ClosestToCenter.BackColor = System.Drawing.Color.White
        Me.optTieBreaker_ClosestToCenter.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTieBreaker_ClosestToCenter.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTieBreaker_ClosestToCenter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTieBreaker_ClosestToCenter.Location = New System.Drawing.Point(17, 79)
        Me.optTieBreaker_ClosestToCenter.Name = "optTieBreaker_ClosestToCenter"
        Me.optTieBreaker_ClosestToCenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTieBreaker_ClosestToCenter.Size = New System.Drawing.Size(175, 16)
        Me.optTieBreaker_ClosestToCenter.TabIndex = 96
        Me.optTieBreaker_ClosestToCenter.TabStop = True
        Me.optTieBreaker_ClosestToCenter.Text = "Closest to center of site"
        '
        'optTieBreaker_Random
        '
        Me.optTieBreaker_Random.BackColor = System.Drawing.Color.White
        Me.optTieBreaker_Random.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTieBreaker_Random.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTieBreaker_Random.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTieBreaker_Random.Location = New System.Drawing.Point(16, 25)
        Me.optTieBreaker_Random.Name = "optTieBreaker_Random"
        Me.optTieBreaker_Random.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTieBreaker_Random.Size = New System.Drawing.Size(85, 16)
        Me.optTieBreaker_Random.TabIndex = 95
        Me.optTieBreaker_Random.TabStop = True
        Me.optTieBreaker_Random.Text = "Random"
        '
        'lblRandomSeed
        '
        Me.lblRandomSeed.BackColor = System.Drawing.Color.White
        Me.lblRandomSeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRandomSeed.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRandomSeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRandomSeed.Location = New System.Drawing.Point(107, 27)
        Me.lblRandomSeed.Name = "lblRandomSeed"
        Me.lblRandomSeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRandomSeed.Size = New System.Drawing.Size(117, 19)
        Me.lblRandomSeed.TabIndex = 98
        Me.lblRandomSeed.Text = "Seed (optional)"
        '
        'frameSimpleGridStyle
        '
        Me.frameSimpleGridStyle.BackColor = System.Drawing.Color.White
        Me.frameSimpleGridStyle.Controls.Add(Me.cmbSimpleGridStyle)
        Me.frameSimpleGridStyle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameSimpleGridStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameSimpleGridStyle.Location = New System.Drawing.Point(496, 704)
        Me.frameSimpleGridStyle.Name = "frameSimpleGridStyle"
        Me.frameSimpleGridStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameSimpleGridStyle.Size = New System.Drawing.Size(393, 90)
        Me.frameSimpleGridStyle.TabIndex = 91
        Me.frameSimpleGridStyle.TabStop = False
        Me.frameSimpleGridStyle.Text = "Grid Style"
        '
        'cmbSimpleGridStyle
        '
        Me.cmbSimpleGridStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSimpleGridStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSimpleGridStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSimpleGridStyle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSimpleGridStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSimpleGridStyle.Location = New System.Drawing.Point(17, 32)
        Me.cmbSimpleGridStyle.Name = "cmbSimpleGridStyle"
        Me.cmbSimpleGridStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSimpleGridStyle.Size = New System.Drawing.Size(138, 24)
        Me.cmbSimpleGridStyle.TabIndex = 92
        '
        'frameRadial
        '
        Me.frameRadial.BackColor = System.Drawing.Color.White
        Me.frameRadial.Controls.Add(Me.frameType)
        Me.frameRadial.Controls.Add(Me.frameUserDefined)
        Me.frameRadial.Controls.Add(Me.txtbxDistFixed)
        Me.frameRadial.Controls.Add(Me.txtDistFixed)
        Me.frameRadial.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameRadial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameRadial.Location = New System.Drawing.Point(920, 393)
        Me.frameRadial.Name = "frameRadial"
        Me.frameRadial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameRadial.Size = New System.Drawing.Size(405, 295)
        Me.frameRadial.TabIndex = 74
        Me.frameRadial.TabStop = False
        Me.frameRadial.Text = "Radial Sampling"
        '
        'frameType
        '
        Me.frameType.BackColor = System.Drawing.Color.White
        Me.frameType.Controls.Add(Me.rbtnUserDefined)
        Me.frameType.Controls.Add(Me.rbtnCorners)
        Me.frameType.Controls.Add(Me.rbtnNeighbors)
        Me.frameType.Controls.Add(Me.rbtnBoth)
        Me.frameType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameType.Location = New System.Drawing.Point(11, 21)
        Me.frameType.Name = "frameType"
        Me.frameType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameType.Size = New System.Drawing.Size(384, 108)
        Me.frameType.TabIndex = 83
        Me.frameType.TabStop = False
        Me.frameType.Text = "Radial Type"
        '
        'rbtnUserDefined
        '
        Me.rbtnUserDefined.BackColor = System.Drawing.Color.White
        Me.rbtnUserDefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnUserDefined.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnUserDefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnUserDefined.Location = New System.Drawing.Point(10, 80)
        Me.rbtnUserDefined.Name = "rbtnUserDefined"
        Me.rbtnUserDefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnUserDefined.Size = New System.Drawing.Size(106, 21)
        Me.rbtnUserDefined.TabIndex = 87
        Me.rbtnUserDefined.TabStop = True
        Me.rbtnUserDefined.Text = "User Defined"
        '
        'rbtnCorners
        '
        Me.rbtnCorners.BackColor = System.Drawing.Color.White
        Me.rbtnCorners.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnCorners.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnCorners.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnCorners.Location = New System.Drawing.Point(10, 18)
        Me.rbtnCorners.Name = "rbtnCorners"
        Me.rbtnCorners.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnCorners.Size = New System.Drawing.Size(116, 21)
        Me.rbtnCorners.TabIndex = 86
        Me.rbtnCorners.TabStop = True
        Me.rbtnCorners.Text = "Corners"
        '
        'rbtnNeighbors
        '
        Me.rbtnNeighbors.BackColor = System.Drawing.Color.White
        Me.rbtnNeighbors.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnNeighbors.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnNeighbors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnNeighbors.Location = New System.Drawing.Point(10, 38)
        Me.rbtnNeighbors.Name = "rbtnNeighbors"
        Me.rbtnNeighbors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnNeighbors.Size = New System.Drawing.Size(310, 21)
        Me.rbtnNeighbors.TabIndex = 85
        Me.rbtnNeighbors.TabStop = True
        Me.rbtnNeighbors.Text = "Neighbors (Adaptive Cluster Sampling)"
        '
        'rbtnBoth
        '
        Me.rbtnBoth.BackColor = System.Drawing.Color.White
        Me.rbtnBoth.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnBoth.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnBoth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnBoth.Location = New System.Drawing.Point(10, 59)
        Me.rbtnBoth.Name = "rbtnBoth"
        Me.rbtnBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnBoth.Size = New System.Drawing.Size(164, 21)
        Me.rbtnBoth.TabIndex = 84
        Me.rbtnBoth.TabStop = True
        Me.rbtnBoth.Text = "Corners And Neighbors"
        '
        'frameUserDefined
        '
        Me.frameUserDefined.BackColor = System.Drawing.Color.White
        Me.frameUserDefined.Controls.Add(Me.rbtnAngle)
        Me.frameUserDefined.Controls.Add(Me.rbtnSampleNum)
        Me.frameUserDefined.Controls.Add(Me.txtbxUserNumber)
        Me.frameUserDefined.Controls.Add(Me.txtbxUserAngle)
        Me.frameUserDefined.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameUserDefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameUserDefined.Location = New System.Drawing.Point(11, 133)
        Me.frameUserDefined.Name = "frameUserDefined"
        Me.frameUserDefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameUserDefined.Size = New System.Drawing.Size(380, 89)
        Me.frameUserDefined.TabIndex = 78
        Me.frameUserDefined.TabStop = False
        Me.frameUserDefined.Text = "User Defined Type"
        '
        'rbtnAngle
        '
        Me.rbtnAngle.BackColor = System.Drawing.Color.White
        Me.rbtnAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnAngle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnAngle.Location = New System.Drawing.Point(11, 30)
        Me.rbtnAngle.Name = "rbtnAngle"
        Me.rbtnAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnAngle.Size = New System.Drawing.Size(105, 20)
        Me.rbtnAngle.TabIndex = 82
        Me.rbtnAngle.TabStop = True
        Me.rbtnAngle.Text = "By Angle"
        '
        'rbtnSampleNum
        '
        Me.rbtnSampleNum.BackColor = System.Drawing.Color.White
        Me.rbtnSampleNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnSampleNum.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnSampleNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnSampleNum.Location = New System.Drawing.Point(10, 54)
        Me.rbtnSampleNum.Name = "rbtnSampleNum"
        Me.rbtnSampleNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnSampleNum.Size = New System.Drawing.Size(106, 26)
        Me.rbtnSampleNum.TabIndex = 81
        Me.rbtnSampleNum.TabStop = True
        Me.rbtnSampleNum.Text = "By Sample"
        '
        'txtbxUserNumber
        '
        Me.txtbxUserNumber.AcceptsReturn = True
        Me.txtbxUserNumber.AutoSize = False
        Me.txtbxUserNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxUserNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxUserNumber.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxUserNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxUserNumber.Location = New System.Drawing.Point(119, 55)
        Me.txtbxUserNumber.MaxLength = 0
        Me.txtbxUserNumber.Name = "txtbxUserNumber"
        Me.txtbxUserNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxUserNumber.Size = New System.Drawing.Size(87, 20)
        Me.txtbxUserNumber.TabIndex = 80
        Me.txtbxUserNumber.Text = ""
        '
        'txtbxUserAngle
        '
        Me.txtbxUserAngle.AcceptsReturn = True
        Me.txtbxUserAngle.AutoSize = False
        Me.txtbxUserAngle.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxUserAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxUserAngle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxUserAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxUserAngle.Location = New System.Drawing.Point(119, 31)
        Me.txtbxUserAngle.MaxLength = 0
        Me.txtbxUserAngle.Name = "txtbxUserAngle"
        Me.txtbxUserAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxUserAngle.Size = New System.Drawing.Size(87, 19)
        Me.txtbxUserAngle.TabIndex = 79
        Me.txtbxUserAngle.Text = ""
        '
        'txtbxDistFixed
        '
        Me.txtbxDistFixed.AcceptsReturn = True
        Me.txtbxDistFixed.AutoSize = False
        Me.txtbxDistFixed.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxDistFixed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxDistFixed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxDistFixed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxDistFixed.Location = New System.Drawing.Point(217, 226)
        Me.txtbxDistFixed.MaxLength = 0
        Me.txtbxDistFixed.Name = "txtbxDistFixed"
        Me.txtbxDistFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxDistFixed.Size = New System.Drawing.Size(169, 26)
        Me.txtbxDistFixed.TabIndex = 75
        Me.txtbxDistFixed.Text = ""
        '
        'txtDistFixed
        '
        Me.txtDistFixed.BackColor = System.Drawing.Color.White
        Me.txtDistFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtDistFixed.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDistFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDistFixed.Location = New System.Drawing.Point(10, 228)
        Me.txtDistFixed.Name = "txtDistFixed"
        Me.txtDistFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistFixed.Size = New System.Drawing.Size(223, 40)
        Me.txtDistFixed.TabIndex = 88
        Me.txtDistFixed.Text = "Radial distance from sample points"
        '
        'SamplingDesignFrame
        '
        Me.SamplingDesignFrame.BackColor = System.Drawing.Color.White
        Me.SamplingDesignFrame.Controls.Add(Me.cmbSampleDesigns)
        Me.SamplingDesignFrame.Controls.Add(Me.lblSampleDesignDescription)
        Me.SamplingDesignFrame.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SamplingDesignFrame.ForeColor = System.Drawing.Color.Black
        Me.SamplingDesignFrame.Location = New System.Drawing.Point(8, 8)
        Me.SamplingDesignFrame.Name = "SamplingDesignFrame"
        Me.SamplingDesignFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SamplingDesignFrame.Size = New System.Drawing.Size(407, 91)
        Me.SamplingDesignFrame.TabIndex = 5
        Me.SamplingDesignFrame.TabStop = False
        Me.SamplingDesignFrame.Text = "Sample Design"
        '
        'cmbSampleDesigns
        '
        Me.cmbSampleDesigns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSampleDesigns.Location = New System.Drawing.Point(16, 25)
        Me.cmbSampleDesigns.Name = "cmbSampleDesigns"
        Me.cmbSampleDesigns.Size = New System.Drawing.Size(376, 24)
        Me.cmbSampleDesigns.TabIndex = 74
        '
        'lblSampleDesignDescription
        '
        Me.lblSampleDesignDescription.BackColor = System.Drawing.Color.White
        Me.lblSampleDesignDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSampleDesignDescription.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSampleDesignDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSampleDesignDescription.Location = New System.Drawing.Point(17, 52)
        Me.lblSampleDesignDescription.Name = "lblSampleDesignDescription"
        Me.lblSampleDesignDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSampleDesignDescription.Size = New System.Drawing.Size(375, 33)
        Me.lblSampleDesignDescription.TabIndex = 73
        Me.lblSampleDesignDescription.Text = "lblSampleDesignDescription"
        '
        'frameCoreSampling
        '
        Me.frameCoreSampling.BackColor = System.Drawing.Color.White
        Me.frameCoreSampling.Controls.Add(Me.chkShowSamplesOnOtherLayers)
        Me.frameCoreSampling.Controls.Add(Me.chkCoreSample)
        Me.frameCoreSampling.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameCoreSampling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameCoreSampling.Location = New System.Drawing.Point(928, 272)
        Me.frameCoreSampling.Name = "frameCoreSampling"
        Me.frameCoreSampling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameCoreSampling.Size = New System.Drawing.Size(394, 87)
        Me.frameCoreSampling.TabIndex = 71
        Me.frameCoreSampling.TabStop = False
        Me.frameCoreSampling.Text = "Core vs Single Point Sampling"
        '
        'chkShowSamplesOnOtherLayers
        '
        Me.chkShowSamplesOnOtherLayers.BackColor = System.Drawing.Color.White
        Me.chkShowSamplesOnOtherLayers.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowSamplesOnOtherLayers.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSamplesOnOtherLayers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowSamplesOnOtherLayers.Location = New System.Drawing.Point(11, 57)
        Me.chkShowSamplesOnOtherLayers.Name = "chkShowSamplesOnOtherLayers"
        Me.chkShowSamplesOnOtherLayers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowSamplesOnOtherLayers.Size = New System.Drawing.Size(373, 23)
        Me.chkShowSamplesOnOtherLayers.TabIndex = 93
        Me.chkShowSamplesOnOtherLayers.Text = "Show ghost image of new samples found on other layers"
        '
        'chkCoreSample
        '
        Me.chkCoreSample.BackColor = System.Drawing.Color.White
        Me.chkCoreSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCoreSample.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCoreSample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCoreSample.Location = New System.Drawing.Point(11, 27)
        Me.chkCoreSample.Name = "chkCoreSample"
        Me.chkCoreSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCoreSample.Size = New System.Drawing.Size(197, 21)
        Me.chkCoreSample.TabIndex = 72
        Me.chkCoreSample.Text = "Design core samples"
        '
        'frameThreeDEllipgrid
        '
        Me.frameThreeDEllipgrid.BackColor = System.Drawing.Color.White
        Me.frameThreeDEllipgrid.Controls.Add(Me.txtZMaxAngle)
        Me.frameThreeDEllipgrid.Controls.Add(Me.Label1)
        Me.frameThreeDEllipgrid.Controls.Add(Me.txtThreeDEllipgridNumberOfSimulations)
        Me.frameThreeDEllipgrid.Controls.Add(Me.frameThreeDEllipgridEllipseSpecifications)
        Me.frameThreeDEllipgrid.Controls.Add(Me.lblThreeDEllipGridNumberOfSimulations)
        Me.frameThreeDEllipgrid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameThreeDEllipgrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameThreeDEllipgrid.Location = New System.Drawing.Point(696, 448)
        Me.frameThreeDEllipgrid.Name = "frameThreeDEllipgrid"
        Me.frameThreeDEllipgrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameThreeDEllipgrid.Size = New System.Drawing.Size(394, 169)
        Me.frameThreeDEllipgrid.TabIndex = 62
        Me.frameThreeDEllipgrid.TabStop = False
        Me.frameThreeDEllipgrid.Text = "Three dimensional Hotspot Search Parameters"
        '
        'txtZMaxAngle
        '
        Me.txtZMaxAngle.AcceptsReturn = True
        Me.txtZMaxAngle.AutoSize = False
        Me.txtZMaxAngle.BackColor = System.Drawing.SystemColors.Window
        Me.txtZMaxAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZMaxAngle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZMaxAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZMaxAngle.Location = New System.Drawing.Point(216, 137)
        Me.txtZMaxAngle.MaxLength = 0
        Me.txtZMaxAngle.Name = "txtZMaxAngle"
        Me.txtZMaxAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZMaxAngle.Size = New System.Drawing.Size(104, 21)
        Me.txtZMaxAngle.TabIndex = 92
        Me.txtZMaxAngle.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 137)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(190, 21)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Maximum Angle of Z Rotation"
        '
        'txtThreeDEllipgridNumberOfSimulations
        '
        Me.txtThreeDEllipgridNumberOfSimulations.AcceptsReturn = True
        Me.txtThreeDEllipgridNumberOfSimulations.AutoSize = False
        Me.txtThreeDEllipgridNumberOfSimulations.BackColor = System.Drawing.SystemColors.Window
        Me.txtThreeDEllipgridNumberOfSimulations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThreeDEllipgridNumberOfSimulations.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThreeDEllipgridNumberOfSimulations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtThreeDEllipgridNumberOfSimulations.Location = New System.Drawing.Point(216, 112)
        Me.txtThreeDEllipgridNumberOfSimulations.MaxLength = 0
        Me.txtThreeDEllipgridNumberOfSimulations.Name = "txtThreeDEllipgridNumberOfSimulations"
        Me.txtThreeDEllipgridNumberOfSimulations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThreeDEllipgridNumberOfSimulations.Size = New System.Drawing.Size(104, 21)
        Me.txtThreeDEllipgridNumberOfSimulations.TabIndex = 89
        Me.txtThreeDEllipgridNumberOfSimulations.Text = ""
        '
        'frameThreeDEllipgridEllipseSpecifications
        '
        Me.frameThreeDEllipgridEllipseSpecifications.BackColor = System.Drawing.Color.White
        Me.frameThreeDEllipgridEllipseSpecifications.Controls.Add(Me.txtThreeDEllipgridEllipseZLength)
        Me.frameThreeDEllipgridEllipseSpecifications.Controls.Add(Me.txtThreeDEllipgridEllipseYLength)
        Me.frameThreeDEllipgridEllipseSpecifications.Controls.Add(Me.txtThreeDEllipgridEllipseXLength)
        Me.frameThreeDEllipgridEllipseSpecifications.Controls.Add(Me.lblThreeDEllipgridEllipseYLength)
        Me.frameThreeDEllipgridEllipseSpecifications.Controls.Add(Me.lblThreeDEllipgridEllipseX)
        Me.frameThreeDEllipgridEllipseSpecifications.Controls.Add(Me.lblThreeDEllipgridEllipseZlength)
        Me.frameThreeDEllipgridEllipseSpecifications.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameThreeDEllipgridEllipseSpecifications.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameThreeDEllipgridEllipseSpecifications.Location = New System.Drawing.Point(12, 21)
        Me.frameThreeDEllipgridEllipseSpecifications.Name = "frameThreeDEllipgridEllipseSpecifications"
        Me.frameThreeDEllipgridEllipseSpecifications.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameThreeDEllipgridEllipseSpecifications.Size = New System.Drawing.Size(308, 84)
        Me.frameThreeDEllipgridEllipseSpecifications.TabIndex = 63
        Me.frameThreeDEllipgridEllipseSpecifications.TabStop = False
        Me.frameThreeDEllipgridEllipseSpecifications.Text = "Ellipse Size"
        '
        'txtThreeDEllipgridEllipseZLength
        '
        Me.txtThreeDEllipgridEllipseZLength.AcceptsReturn = True
        Me.txtThreeDEllipgridEllipseZLength.AutoSize = False
        Me.txtThreeDEllipgridEllipseZLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtThreeDEllipgridEllipseZLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThreeDEllipgridEllipseZLength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThreeDEllipgridEllipseZLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtThreeDEllipgridEllipseZLength.Location = New System.Drawing.Point(192, 48)
        Me.txtThreeDEllipgridEllipseZLength.MaxLength = 0
        Me.txtThreeDEllipgridEllipseZLength.Name = "txtThreeDEllipgridEllipseZLength"
        Me.txtThreeDEllipgridEllipseZLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThreeDEllipgridEllipseZLength.Size = New System.Drawing.Size(82, 21)
        Me.txtThreeDEllipgridEllipseZLength.TabIndex = 66
        Me.txtThreeDEllipgridEllipseZLength.Text = ""
        '
        'txtThreeDEllipgridEllipseYLength
        '
        Me.txtThreeDEllipgridEllipseYLength.AcceptsReturn = True
        Me.txtThreeDEllipgridEllipseYLength.AutoSize = False
        Me.txtThreeDEllipgridEllipseYLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtThreeDEllipgridEllipseYLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThreeDEllipgridEllipseYLength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThreeDEllipgridEllipseYLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtThreeDEllipgridEllipseYLength.Location = New System.Drawing.Point(92, 48)
        Me.txtThreeDEllipgridEllipseYLength.MaxLength = 0
        Me.txtThreeDEllipgridEllipseYLength.Name = "txtThreeDEllipgridEllipseYLength"
        Me.txtThreeDEllipgridEllipseYLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThreeDEllipgridEllipseYLength.Size = New System.Drawing.Size(82, 21)
        Me.txtThreeDEllipgridEllipseYLength.TabIndex = 65
        Me.txtThreeDEllipgridEllipseYLength.Text = ""
        '
        'txtThreeDEllipgridEllipseXLength
        '
        Me.txtThreeDEllipgridEllipseXLength.AcceptsReturn = True
        Me.txtThreeDEllipgridEllipseXLength.AutoSize = False
        Me.txtThreeDEllipgridEllipseXLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtThreeDEllipgridEllipseXLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThreeDEllipgridEllipseXLength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThreeDEllipgridEllipseXLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtThreeDEllipgridEllipseXLength.Location = New System.Drawing.Point(6, 48)
        Me.txtThreeDEllipgridEllipseXLength.MaxLength = 0
        Me.txtThreeDEllipgridEllipseXLength.Name = "txtThreeDEllipgridEllipseXLength"
        Me.txtThreeDEllipgridEllipseXLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThreeDEllipgridEllipseXLength.Size = New System.Drawing.Size(82, 21)
        Me.txtThreeDEllipgridEllipseXLength.TabIndex = 64
        Me.txtThreeDEllipgridEllipseXLength.Text = ""
        '
        'lblThreeDEllipgridEllipseYLength
        '
        Me.lblThreeDEllipgridEllipseYLength.BackColor = System.Drawing.Color.White
        Me.lblThreeDEllipgridEllipseYLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThreeDEllipgridEllipseYLength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThreeDEllipgridEllipseYLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThreeDEllipgridEllipseYLength.Location = New System.Drawing.Point(95, 20)
        Me.lblThreeDEllipgridEllipseYLength.Name = "lblThreeDEllipgridEllipseYLength"
        Me.lblThreeDEllipgridEllipseYLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThreeDEllipgridEllipseYLength.Size = New System.Drawing.Size(73, 21)
        Me.lblThreeDEllipgridEllipseYLength.TabIndex = 68
        Me.lblThreeDEllipgridEllipseYLength.Text = "Y Radius"
        '
        'lblThreeDEllipgridEllipseX
        '
        Me.lblThreeDEllipgridEllipseX.BackColor = System.Drawing.Color.White
        Me.lblThreeDEllipgridEllipseX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThreeDEllipgridEllipseX.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThreeDEllipgridEllipseX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThreeDEllipgridEllipseX.Location = New System.Drawing.Point(14, 20)
        Me.lblThreeDEllipgridEllipseX.Name = "lblThreeDEllipgridEllipseX"
        Me.lblThreeDEllipgridEllipseX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThreeDEllipgridEllipseX.Size = New System.Drawing.Size(63, 21)
        Me.lblThreeDEllipgridEllipseX.TabIndex = 67
        Me.lblThreeDEllipgridEllipseX.Text = "X Radius"
        '
        'lblThreeDEllipgridEllipseZlength
        '
        Me.lblThreeDEllipgridEllipseZlength.BackColor = System.Drawing.Color.White
        Me.lblThreeDEllipgridEllipseZlength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThreeDEllipgridEllipseZlength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThreeDEllipgridEllipseZlength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThreeDEllipgridEllipseZlength.Location = New System.Drawing.Point(186, 20)
        Me.lblThreeDEllipgridEllipseZlength.Name = "lblThreeDEllipgridEllipseZlength"
        Me.lblThreeDEllipgridEllipseZlength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThreeDEllipgridEllipseZlength.Size = New System.Drawing.Size(73, 37)
        Me.lblThreeDEllipgridEllipseZlength.TabIndex = 69
        Me.lblThreeDEllipgridEllipseZlength.Text = "Z Radius"
        '
        'lblThreeDEllipGridNumberOfSimulations
        '
        Me.lblThreeDEllipGridNumberOfSimulations.BackColor = System.Drawing.Color.White
        Me.lblThreeDEllipGridNumberOfSimulations.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThreeDEllipGridNumberOfSimulations.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThreeDEllipGridNumberOfSimulations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThreeDEllipGridNumberOfSimulations.Location = New System.Drawing.Point(8, 112)
        Me.lblThreeDEllipGridNumberOfSimulations.Name = "lblThreeDEllipGridNumberOfSimulations"
        Me.lblThreeDEllipGridNumberOfSimulations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThreeDEllipGridNumberOfSimulations.Size = New System.Drawing.Size(190, 21)
        Me.lblThreeDEllipGridNumberOfSimulations.TabIndex = 90
        Me.lblThreeDEllipGridNumberOfSimulations.Text = "Number of Simulations"
        '
        'frameElipgrid
        '
        Me.frameElipgrid.BackColor = System.Drawing.Color.White
        Me.frameElipgrid.Controls.Add(Me.frameGridDefinition)
        Me.frameElipgrid.Controls.Add(Me.frameProbability)
        Me.frameElipgrid.Controls.Add(Me.frameHotSpotDefinition)
        Me.frameElipgrid.Controls.Add(Me.frameShape)
        Me.frameElipgrid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameElipgrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameElipgrid.Location = New System.Drawing.Point(8, 224)
        Me.frameElipgrid.Name = "frameElipgrid"
        Me.frameElipgrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameElipgrid.Size = New System.Drawing.Size(416, 553)
        Me.frameElipgrid.TabIndex = 19
        Me.frameElipgrid.TabStop = False
        Me.frameElipgrid.Text = "Hot Spot Search (2d)"
        '
        'frameGridDefinition
        '
        Me.frameGridDefinition.BackColor = System.Drawing.Color.White
        Me.frameGridDefinition.Controls.Add(Me.txtbxRatio)
        Me.frameGridDefinition.Controls.Add(Me.cmbxGridType)
        Me.frameGridDefinition.Controls.Add(Me.txtbxXlength)
        Me.frameGridDefinition.Controls.Add(Me.txtbxYLength)
        Me.frameGridDefinition.Controls.Add(Me.txtRatio)
        Me.frameGridDefinition.Controls.Add(Me.txtXLength)
        Me.frameGridDefinition.Controls.Add(Me.txtYLength)
        Me.frameGridDefinition.Controls.Add(Me.iGridType)
        Me.frameGridDefinition.Controls.Add(Me.txtGridType)
        Me.frameGridDefinition.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameGridDefinition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameGridDefinition.Location = New System.Drawing.Point(16, 32)
        Me.frameGridDefinition.Name = "frameGridDefinition"
        Me.frameGridDefinition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameGridDefinition.Size = New System.Drawing.Size(385, 160)
        Me.frameGridDefinition.TabIndex = 51
        Me.frameGridDefinition.TabStop = False
        Me.frameGridDefinition.Text = "Grid Definition"
        '
        'txtbxRatio
        '
        Me.txtbxRatio.AcceptsReturn = True
        Me.txtbxRatio.AutoSize = False
        Me.txtbxRatio.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxRatio.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxRatio.Location = New System.Drawing.Point(232, 121)
        Me.txtbxRatio.MaxLength = 0
        Me.txtbxRatio.Name = "txtbxRatio"
        Me.txtbxRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxRatio.Size = New System.Drawing.Size(87, 23)
        Me.txtbxRatio.TabIndex = 56
        Me.txtbxRatio.Text = ""
        '
        'cmbxGridType
        '
        Me.cmbxGridType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbxGridType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbxGridType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxGridType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbxGridType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbxGridType.Location = New System.Drawing.Point(10, 39)
        Me.cmbxGridType.Name = "cmbxGridType"
        Me.cmbxGridType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbxGridType.Size = New System.Drawing.Size(116, 24)
        Me.cmbxGridType.TabIndex = 55
        '
        'txtbxXlength
        '
        Me.txtbxXlength.AcceptsReturn = True
        Me.txtbxXlength.AutoSize = False
        Me.txtbxXlength.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxXlength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxXlength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxXlength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxXlength.Location = New System.Drawing.Point(11, 121)
        Me.txtbxXlength.MaxLength = 0
        Me.txtbxXlength.Name = "txtbxXlength"
        Me.txtbxXlength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxXlength.Size = New System.Drawing.Size(97, 23)
        Me.txtbxXlength.TabIndex = 54
        Me.txtbxXlength.Text = ""
        '
        'txtbxYLength
        '
        Me.txtbxYLength.AcceptsReturn = True
        Me.txtbxYLength.AutoSize = False
        Me.txtbxYLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxYLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxYLength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxYLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxYLength.Location = New System.Drawing.Point(116, 121)
        Me.txtbxYLength.MaxLength = 0
        Me.txtbxYLength.Name = "txtbxYLength"
        Me.txtbxYLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxYLength.Size = New System.Drawing.Size(98, 23)
        Me.txtbxYLength.TabIndex = 53
        Me.txtbxYLength.Text = ""
        '
        'txtRatio
        '
        Me.txtRatio.BackColor = System.Drawing.Color.White
        Me.txtRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtRatio.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRatio.Location = New System.Drawing.Point(232, 96)
        Me.txtRatio.Name = "txtRatio"
        Me.txtRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRatio.Size = New System.Drawing.Size(87, 21)
        Me.txtRatio.TabIndex = 61
        Me.txtRatio.Text = "X/Y Ratio"
        '
        'txtXLength
        '
        Me.txtXLength.BackColor = System.Drawing.Color.White
        Me.txtXLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtXLength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtXLength.Location = New System.Drawing.Point(11, 96)
        Me.txtXLength.Name = "txtXLength"
        Me.txtXLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXLength.Size = New System.Drawing.Size(107, 21)
        Me.txtXLength.TabIndex = 60
        Me.txtXLength.Text = "Length of X side"
        '
        'txtYLength
        '
        Me.txtYLength.BackColor = System.Drawing.Color.White
        Me.txtYLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtYLength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtYLength.Location = New System.Drawing.Point(116, 96)
        Me.txtYLength.Name = "txtYLength"
        Me.txtYLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYLength.Size = New System.Drawing.Size(107, 21)
        Me.txtYLength.TabIndex = 59
        Me.txtYLength.Text = "Length of Y side"
        '
        'iGridType
        '
        Me.iGridType.BackColor = System.Drawing.Color.White
        Me.iGridType.Cursor = System.Windows.Forms.Cursors.Default
        Me.iGridType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.iGridType.Image = CType(resources.GetObject("iGridType.Image"), System.Drawing.Image)
        Me.iGridType.Location = New System.Drawing.Point(173, 21)
        Me.iGridType.Name = "iGridType"
        Me.iGridType.Size = New System.Drawing.Size(151, 85)
        Me.iGridType.TabIndex = 62
        Me.iGridType.TabStop = False
        '
        'txtGridType
        '
        Me.txtGridType.BackColor = System.Drawing.Color.White
        Me.txtGridType.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtGridType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGridType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGridType.Location = New System.Drawing.Point(8, 20)
        Me.txtGridType.Name = "txtGridType"
        Me.txtGridType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGridType.Size = New System.Drawing.Size(104, 21)
        Me.txtGridType.TabIndex = 57
        Me.txtGridType.Text = "Grid"
        '
        'frameProbability
        '
        Me.frameProbability.BackColor = System.Drawing.Color.White
        Me.frameProbability.Controls.Add(Me.txtbxProbabilityGoal)
        Me.frameProbability.Controls.Add(Me.txtProbabilityGoal)
        Me.frameProbability.Controls.Add(Me.txtPercentage)
        Me.frameProbability.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameProbability.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameProbability.Location = New System.Drawing.Point(16, 464)
        Me.frameProbability.Name = "frameProbability"
        Me.frameProbability.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameProbability.Size = New System.Drawing.Size(385, 69)
        Me.frameProbability.TabIndex = 47
        Me.frameProbability.TabStop = False
        Me.frameProbability.Text = "Probability"
        '
        'txtbxProbabilityGoal
        '
        Me.txtbxProbabilityGoal.AcceptsReturn = True
        Me.txtbxProbabilityGoal.AutoSize = False
        Me.txtbxProbabilityGoal.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxProbabilityGoal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxProbabilityGoal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxProbabilityGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxProbabilityGoal.Location = New System.Drawing.Point(278, 20)
        Me.txtbxProbabilityGoal.MaxLength = 0
        Me.txtbxProbabilityGoal.Name = "txtbxProbabilityGoal"
        Me.txtbxProbabilityGoal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxProbabilityGoal.Size = New System.Drawing.Size(59, 30)
        Me.txtbxProbabilityGoal.TabIndex = 48
        Me.txtbxProbabilityGoal.Text = ""
        '
        'txtProbabilityGoal
        '
        Me.txtProbabilityGoal.BackColor = System.Drawing.Color.White
        Me.txtProbabilityGoal.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtProbabilityGoal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProbabilityGoal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProbabilityGoal.Location = New System.Drawing.Point(8, 25)
        Me.txtProbabilityGoal.Name = "txtProbabilityGoal"
        Me.txtProbabilityGoal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProbabilityGoal.Size = New System.Drawing.Size(268, 19)
        Me.txtProbabilityGoal.TabIndex = 50
        Me.txtProbabilityGoal.Text = "Probability Sampling will Find the Hot Spot:"
        '
        'txtPercentage
        '
        Me.txtPercentage.BackColor = System.Drawing.Color.White
        Me.txtPercentage.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtPercentage.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPercentage.Location = New System.Drawing.Point(346, 30)
        Me.txtPercentage.Name = "txtPercentage"
        Me.txtPercentage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPercentage.Size = New System.Drawing.Size(30, 20)
        Me.txtPercentage.TabIndex = 49
        Me.txtPercentage.Text = "%"
        '
        'frameHotSpotDefinition
        '
        Me.frameHotSpotDefinition.BackColor = System.Drawing.Color.White
        Me.frameHotSpotDefinition.Controls.Add(Me.rbtnAxisLength)
        Me.frameHotSpotDefinition.Controls.Add(Me.rbtnShapeArea)
        Me.frameHotSpotDefinition.Controls.Add(Me.txtbxHotSpotArea)
        Me.frameHotSpotDefinition.Controls.Add(Me.txtbxHotSpotAxisLength)
        Me.frameHotSpotDefinition.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameHotSpotDefinition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameHotSpotDefinition.Location = New System.Drawing.Point(16, 377)
        Me.frameHotSpotDefinition.Name = "frameHotSpotDefinition"
        Me.frameHotSpotDefinition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameHotSpotDefinition.Size = New System.Drawing.Size(385, 80)
        Me.frameHotSpotDefinition.TabIndex = 38
        Me.frameHotSpotDefinition.TabStop = False
        Me.frameHotSpotDefinition.Text = "Hot Spot Definition"
        '
        'rbtnAxisLength
        '
        Me.rbtnAxisLength.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.rbtnAxisLength.Location = New System.Drawing.Point(8, 48)
        Me.rbtnAxisLength.Name = "rbtnAxisLength"
        Me.rbtnAxisLength.Size = New System.Drawing.Size(160, 25)
        Me.rbtnAxisLength.TabIndex = 48
        Me.rbtnAxisLength.Text = "Major radius length"
        '
        'rbtnShapeArea
        '
        Me.rbtnShapeArea.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.rbtnShapeArea.Checked = True
        Me.rbtnShapeArea.Location = New System.Drawing.Point(8, 25)
        Me.rbtnShapeArea.Name = "rbtnShapeArea"
        Me.rbtnShapeArea.Size = New System.Drawing.Size(160, 23)
        Me.rbtnShapeArea.TabIndex = 47
        Me.rbtnShapeArea.TabStop = True
        Me.rbtnShapeArea.Text = "Area of the hot spot"
        '
        'txtbxHotSpotArea
        '
        Me.txtbxHotSpotArea.AcceptsReturn = True
        Me.txtbxHotSpotArea.AutoSize = False
        Me.txtbxHotSpotArea.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxHotSpotArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxHotSpotArea.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxHotSpotArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxHotSpotArea.Location = New System.Drawing.Point(264, 20)
        Me.txtbxHotSpotArea.MaxLength = 0
        Me.txtbxHotSpotArea.Name = "txtbxHotSpotArea"
        Me.txtbxHotSpotArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxHotSpotArea.Size = New System.Drawing.Size(88, 23)
        Me.txtbxHotSpotArea.TabIndex = 42
        Me.txtbxHotSpotArea.Text = ""
        '
        'txtbxHotSpotAxisLength
        '
        Me.txtbxHotSpotAxisLength.AcceptsReturn = True
        Me.txtbxHotSpotAxisLength.AutoSize = False
        Me.txtbxHotSpotAxisLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxHotSpotAxisLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxHotSpotAxisLength.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxHotSpotAxisLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxHotSpotAxisLength.Location = New System.Drawing.Point(264, 48)
        Me.txtbxHotSpotAxisLength.MaxLength = 0
        Me.txtbxHotSpotAxisLength.Name = "txtbxHotSpotAxisLength"
        Me.txtbxHotSpotAxisLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxHotSpotAxisLength.Size = New System.Drawing.Size(88, 25)
        Me.txtbxHotSpotAxisLength.TabIndex = 40
        Me.txtbxHotSpotAxisLength.Text = ""
        '
        'frameShape
        '
        Me.frameShape.BackColor = System.Drawing.Color.White
        Me.frameShape.Controls.Add(Me.cmdRefreshEllipse)
        Me.frameShape.Controls.Add(Me.pbxElipse)
        Me.frameShape.Controls.Add(Me.frameGridAngle)
        Me.frameShape.Controls.Add(Me.frameHotSpotShape)
        Me.frameShape.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameShape.Location = New System.Drawing.Point(16, 201)
        Me.frameShape.Name = "frameShape"
        Me.frameShape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameShape.Size = New System.Drawing.Size(385, 165)
        Me.frameShape.TabIndex = 29
        Me.frameShape.TabStop = False
        Me.frameShape.Text = "Shape Definition"
        '
        'cmdRefreshEllipse
        '
        Me.cmdRefreshEllipse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefreshEllipse.Location = New System.Drawing.Point(240, 136)
        Me.cmdRefreshEllipse.Name = "cmdRefreshEllipse"
        Me.cmdRefreshEllipse.Size = New System.Drawing.Size(120, 24)
        Me.cmdRefreshEllipse.TabIndex = 38
        Me.cmdRefreshEllipse.Text = "Refresh"
        '
        'pbxElipse
        '
        Me.pbxElipse.BackColor = System.Drawing.Color.White
        Me.pbxElipse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbxElipse.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxElipse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxElipse.ForeColor = System.Drawing.Color.Black
        Me.pbxElipse.Location = New System.Drawing.Point(232, 24)
        Me.pbxElipse.Name = "pbxElipse"
        Me.pbxElipse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxElipse.Size = New System.Drawing.Size(142, 96)
        Me.pbxElipse.TabIndex = 37
        Me.pbxElipse.TabStop = False
        '
        'frameGridAngle
        '
        Me.frameGridAngle.BackColor = System.Drawing.Color.White
        Me.frameGridAngle.Controls.Add(Me.rbtnDegree)
        Me.frameGridAngle.Controls.Add(Me.txtbxDegrees)
        Me.frameGridAngle.Controls.Add(Me.rbtnRandom)
        Me.frameGridAngle.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameGridAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameGridAngle.Location = New System.Drawing.Point(10, 75)
        Me.frameGridAngle.Name = "frameGridAngle"
        Me.frameGridAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameGridAngle.Size = New System.Drawing.Size(174, 83)
        Me.frameGridAngle.TabIndex = 33
        Me.frameGridAngle.TabStop = False
        Me.frameGridAngle.Text = "Hot Spot Orientation "
        '
        'rbtnDegree
        '
        Me.rbtnDegree.BackColor = System.Drawing.Color.White
        Me.rbtnDegree.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnDegree.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnDegree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnDegree.Location = New System.Drawing.Point(10, 48)
        Me.rbtnDegree.Name = "rbtnDegree"
        Me.rbtnDegree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnDegree.Size = New System.Drawing.Size(87, 16)
        Me.rbtnDegree.TabIndex = 36
        Me.rbtnDegree.TabStop = True
        Me.rbtnDegree.Text = "Degrees"
        '
        'txtbxDegrees
        '
        Me.txtbxDegrees.AcceptsReturn = True
        Me.txtbxDegrees.AutoSize = False
        Me.txtbxDegrees.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxDegrees.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxDegrees.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxDegrees.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxDegrees.Location = New System.Drawing.Point(106, 49)
        Me.txtbxDegrees.MaxLength = 0
        Me.txtbxDegrees.Name = "txtbxDegrees"
        Me.txtbxDegrees.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxDegrees.Size = New System.Drawing.Size(58, 24)
        Me.txtbxDegrees.TabIndex = 35
        Me.txtbxDegrees.Text = ""
        '
        'rbtnRandom
        '
        Me.rbtnRandom.BackColor = System.Drawing.Color.White
        Me.rbtnRandom.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnRandom.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnRandom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnRandom.Location = New System.Drawing.Point(11, 20)
        Me.rbtnRandom.Name = "rbtnRandom"
        Me.rbtnRandom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnRandom.Size = New System.Drawing.Size(78, 21)
        Me.rbtnRandom.TabIndex = 34
        Me.rbtnRandom.TabStop = True
        Me.rbtnRandom.Text = "Random"
        '
        'frameHotSpotShape
        '
        Me.frameHotSpotShape.BackColor = System.Drawing.Color.White
        Me.frameHotSpotShape.Controls.Add(Me.txtbxHotSpotShape)
        Me.frameHotSpotShape.Controls.Add(Me.txtShape)
        Me.frameHotSpotShape.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameHotSpotShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameHotSpotShape.Location = New System.Drawing.Point(10, 18)
        Me.frameHotSpotShape.Name = "frameHotSpotShape"
        Me.frameHotSpotShape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameHotSpotShape.Size = New System.Drawing.Size(214, 56)
        Me.frameHotSpotShape.TabIndex = 30
        Me.frameHotSpotShape.TabStop = False
        Me.frameHotSpotShape.Text = "Hot Spot Shape"
        '
        'txtbxHotSpotShape
        '
        Me.txtbxHotSpotShape.AcceptsReturn = True
        Me.txtbxHotSpotShape.AutoSize = False
        Me.txtbxHotSpotShape.BackColor = System.Drawing.SystemColors.Window
        Me.txtbxHotSpotShape.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbxHotSpotShape.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbxHotSpotShape.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxHotSpotShape.Location = New System.Drawing.Point(152, 25)
        Me.txtbxHotSpotShape.MaxLength = 0
        Me.txtbxHotSpotShape.Name = "txtbxHotSpotShape"
        Me.txtbxHotSpotShape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbxHotSpotShape.Size = New System.Drawing.Size(58, 23)
        Me.txtbxHotSpotShape.TabIndex = 31
        Me.txtbxHotSpotShape.Text = "1.0000000"
        '
        'txtShape
        '
        Me.txtShape.BackColor = System.Drawing.Color.White
        Me.txtShape.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtShape.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtShape.Location = New System.Drawing.Point(10, 18)
        Me.txtShape.Name = "txtShape"
        Me.txtShape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShape.Size = New System.Drawing.Size(134, 31)
        Me.txtShape.TabIndex = 32
        Me.txtShape.Text = "Eliptical Shape: 1.0 is a circle"
        '
        'frameCustomSampleDesigns
        '
        Me.frameCustomSampleDesigns.BackColor = System.Drawing.Color.White
        Me.frameCustomSampleDesigns.Controls.Add(Me.cmdDeleteJudgmentalDesign)
        Me.frameCustomSampleDesigns.Controls.Add(Me.cmdEditJudgmentalDesign)
        Me.frameCustomSampleDesigns.Controls.Add(Me.cmbJudgementalDesign)
        Me.frameCustomSampleDesigns.Controls.Add(Me.lblJudgmentalDesignNames)
        Me.frameCustomSampleDesigns.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameCustomSampleDesigns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameCustomSampleDesigns.Location = New System.Drawing.Point(8, 105)
        Me.frameCustomSampleDesigns.Name = "frameCustomSampleDesigns"
        Me.frameCustomSampleDesigns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameCustomSampleDesigns.Size = New System.Drawing.Size(408, 85)
        Me.frameCustomSampleDesigns.TabIndex = 9
        Me.frameCustomSampleDesigns.TabStop = False
        Me.frameCustomSampleDesigns.Text = "Custom Designs"
        '
        'cmdDeleteJudgmentalDesign
        '
        Me.cmdDeleteJudgmentalDesign.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteJudgmentalDesign.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteJudgmentalDesign.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteJudgmentalDesign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteJudgmentalDesign.Location = New System.Drawing.Point(244, 52)
        Me.cmdDeleteJudgmentalDesign.Name = "cmdDeleteJudgmentalDesign"
        Me.cmdDeleteJudgmentalDesign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteJudgmentalDesign.Size = New System.Drawing.Size(60, 27)
        Me.cmdDeleteJudgmentalDesign.TabIndex = 115
        Me.cmdDeleteJudgmentalDesign.Text = "Delete"
        '
        'cmdEditJudgmentalDesign
        '
        Me.cmdEditJudgmentalDesign.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditJudgmentalDesign.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditJudgmentalDesign.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditJudgmentalDesign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditJudgmentalDesign.Location = New System.Drawing.Point(311, 52)
        Me.cmdEditJudgmentalDesign.Name = "cmdEditJudgmentalDesign"
        Me.cmdEditJudgmentalDesign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditJudgmentalDesign.Size = New System.Drawing.Size(60, 27)
        Me.cmdEditJudgmentalDesign.TabIndex = 114
        Me.cmdEditJudgmentalDesign.Text = "Edit"
        '
        'cmbJudgementalDesign
        '
        Me.cmbJudgementalDesign.BackColor = System.Drawing.SystemColors.Window
        Me.cmbJudgementalDesign.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbJudgementalDesign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJudgementalDesign.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbJudgementalDesign.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbJudgementalDesign.Location = New System.Drawing.Point(67, 20)
        Me.cmbJudgementalDesign.Name = "cmbJudgementalDesign"
        Me.cmbJudgementalDesign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbJudgementalDesign.Size = New System.Drawing.Size(303, 24)
        Me.cmbJudgementalDesign.TabIndex = 10
        '
        'lblJudgmentalDesignNames
        '
        Me.lblJudgmentalDesignNames.BackColor = System.Drawing.Color.Transparent
        Me.lblJudgmentalDesignNames.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJudgmentalDesignNames.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJudgmentalDesignNames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJudgmentalDesignNames.Location = New System.Drawing.Point(13, 22)
        Me.lblJudgmentalDesignNames.Name = "lblJudgmentalDesignNames"
        Me.lblJudgmentalDesignNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblJudgmentalDesignNames.Size = New System.Drawing.Size(53, 24)
        Me.lblJudgmentalDesignNames.TabIndex = 11
        Me.lblJudgmentalDesignNames.Text = "Names"
        '
        'frameNumberOfSamples
        '
        Me.frameNumberOfSamples.BackColor = System.Drawing.Color.White
        Me.frameNumberOfSamples.Controls.Add(Me.chkSimulatedSampling)
        Me.frameNumberOfSamples.Controls.Add(Me.txtNewSampleSeparationDistance)
        Me.frameNumberOfSamples.Controls.Add(Me.chkNewSampleSeparation)
        Me.frameNumberOfSamples.Controls.Add(Me.txtNumberOfNewSamples)
        Me.frameNumberOfSamples.Controls.Add(Me.optNumberOfSamples_UserPicks)
        Me.frameNumberOfSamples.Controls.Add(Me.optNumberOfSamples_SignTest)
        Me.frameNumberOfSamples.Controls.Add(Me.optNumberOfSamples_Wilcoxon)
        Me.frameNumberOfSamples.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameNumberOfSamples.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameNumberOfSamples.Location = New System.Drawing.Point(432, 121)
        Me.frameNumberOfSamples.Name = "frameNumberOfSamples"
        Me.frameNumberOfSamples.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameNumberOfSamples.Size = New System.Drawing.Size(404, 176)
        Me.frameNumberOfSamples.TabIndex = 0
        Me.frameNumberOfSamples.TabStop = False
        Me.frameNumberOfSamples.Text = "Number of Samples"
        '
        'chkSimulatedSampling
        '
        Me.chkSimulatedSampling.BackColor = System.Drawing.Color.White
        Me.chkSimulatedSampling.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSimulatedSampling.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSimulatedSampling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSimulatedSampling.Location = New System.Drawing.Point(10, 150)
        Me.chkSimulatedSampling.Name = "chkSimulatedSampling"
        Me.chkSimulatedSampling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSimulatedSampling.Size = New System.Drawing.Size(172, 19)
        Me.chkSimulatedSampling.TabIndex = 70
        Me.chkSimulatedSampling.Text = "Simulated Sampling"
        '
        'txtNewSampleSeparationDistance
        '
        Me.txtNewSampleSeparationDistance.AcceptsReturn = True
        Me.txtNewSampleSeparationDistance.AutoSize = False
        Me.txtNewSampleSeparationDistance.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewSampleSeparationDistance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewSampleSeparationDistance.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewSampleSeparationDistance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewSampleSeparationDistance.Location = New System.Drawing.Point(182, 118)
        Me.txtNewSampleSeparationDistance.MaxLength = 0
        Me.txtNewSampleSeparationDistance.Name = "txtNewSampleSeparationDistance"
        Me.txtNewSampleSeparationDistance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewSampleSeparationDistance.Size = New System.Drawing.Size(59, 20)
        Me.txtNewSampleSeparationDistance.TabIndex = 13
        Me.txtNewSampleSeparationDistance.Text = ""
        '
        'txtNumberOfNewSamples
        '
        Me.txtNumberOfNewSamples.AcceptsReturn = True
        Me.txtNumberOfNewSamples.AutoSize = False
        Me.txtNumberOfNewSamples.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumberOfNewSamples.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumberOfNewSamples.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberOfNewSamples.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumberOfNewSamples.Location = New System.Drawing.Point(139, 26)
        Me.txtNumberOfNewSamples.MaxLength = 0
        Me.txtNumberOfNewSamples.Name = "txtNumberOfNewSamples"
        Me.txtNumberOfNewSamples.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberOfNewSamples.Size = New System.Drawing.Size(78, 23)
        Me.txtNumberOfNewSamples.TabIndex = 4
        Me.txtNumberOfNewSamples.Text = ""
        '
        'optNumberOfSamples_UserPicks
        '
        Me.optNumberOfSamples_UserPicks.BackColor = System.Drawing.Color.White
        Me.optNumberOfSamples_UserPicks.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNumberOfSamples_UserPicks.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNumberOfSamples_UserPicks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNumberOfSamples_UserPicks.Location = New System.Drawing.Point(11, 23)
        Me.optNumberOfSamples_UserPicks.Name = "optNumberOfSamples_UserPicks"
        Me.optNumberOfSamples_UserPicks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNumberOfSamples_UserPicks.Size = New System.Drawing.Size(127, 25)
        Me.optNumberOfSamples_UserPicks.TabIndex = 3
        Me.optNumberOfSamples_UserPicks.TabStop = True
        Me.optNumberOfSamples_UserPicks.Text = "You pick"
        '
        'optNumberOfSamples_SignTest
        '
        Me.optNumberOfSamples_SignTest.BackColor = System.Drawing.Color.White
        Me.optNumberOfSamples_SignTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNumberOfSamples_SignTest.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNumberOfSamples_SignTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNumberOfSamples_SignTest.Location = New System.Drawing.Point(10, 55)
        Me.optNumberOfSamples_SignTest.Name = "optNumberOfSamples_SignTest"
        Me.optNumberOfSamples_SignTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNumberOfSamples_SignTest.Size = New System.Drawing.Size(164, 25)
        Me.optNumberOfSamples_SignTest.TabIndex = 2
        Me.optNumberOfSamples_SignTest.TabStop = True
        Me.optNumberOfSamples_SignTest.Text = "Based on Sign Test"
        '
        'optNumberOfSamples_Wilcoxon
        '
        Me.optNumberOfSamples_Wilcoxon.BackColor = System.Drawing.Color.White
        Me.optNumberOfSamples_Wilcoxon.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNumberOfSamples_Wilcoxon.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNumberOfSamples_Wilcoxon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNumberOfSamples_Wilcoxon.Location = New System.Drawing.Point(10, 82)
        Me.optNumberOfSamples_Wilcoxon.Name = "optNumberOfSamples_Wilcoxon"
        Me.optNumberOfSamples_Wilcoxon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNumberOfSamples_Wilcoxon.Size = New System.Drawing.Size(278, 25)
        Me.optNumberOfSamples_Wilcoxon.TabIndex = 1
        Me.optNumberOfSamples_Wilcoxon.TabStop = True
        Me.optNumberOfSamples_Wilcoxon.Text = "Based on Wilcoxon Rank Sum"
        '
        'grpStoredDesigns
        '
        Me.grpStoredDesigns.Controls.Add(Me.cmdShowStoredResult)
        Me.grpStoredDesigns.Controls.Add(Me.cmdDelete)
        Me.grpStoredDesigns.Controls.Add(Me.cmbStoredDesigns)
        Me.grpStoredDesigns.Location = New System.Drawing.Point(432, 304)
        Me.grpStoredDesigns.Name = "grpStoredDesigns"
        Me.grpStoredDesigns.Size = New System.Drawing.Size(400, 105)
        Me.grpStoredDesigns.TabIndex = 107
        Me.grpStoredDesigns.TabStop = False
        Me.grpStoredDesigns.Text = "Stored Designs"
        '
        'cmdShowStoredResult
        '
        Me.cmdShowStoredResult.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowStoredResult.Location = New System.Drawing.Point(296, 64)
        Me.cmdShowStoredResult.Name = "cmdShowStoredResult"
        Me.cmdShowStoredResult.Size = New System.Drawing.Size(96, 25)
        Me.cmdShowStoredResult.TabIndex = 2
        Me.cmdShowStoredResult.Text = "Show Me"
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Location = New System.Drawing.Point(192, 64)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(96, 25)
        Me.cmdDelete.TabIndex = 1
        Me.cmdDelete.Text = "Delete"
        '
        'cmdSaveResultAs
        '
        Me.cmdSaveResultAs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveResultAs.Location = New System.Drawing.Point(432, 425)
        Me.cmdSaveResultAs.Name = "cmdSaveResultAs"
        Me.cmdSaveResultAs.Size = New System.Drawing.Size(184, 32)
        Me.cmdSaveResultAs.TabIndex = 108
        Me.cmdSaveResultAs.Text = "Store design as..."
        '
        'grpUnalignmentConstraints
        '
        Me.grpUnalignmentConstraints.Controls.Add(Me.txtSubCellPercentage)
        Me.grpUnalignmentConstraints.Controls.Add(Me.Label2)
        Me.grpUnalignmentConstraints.Location = New System.Drawing.Point(440, 488)
        Me.grpUnalignmentConstraints.Name = "grpUnalignmentConstraints"
        Me.grpUnalignmentConstraints.Size = New System.Drawing.Size(240, 80)
        Me.grpUnalignmentConstraints.TabIndex = 109
        Me.grpUnalignmentConstraints.TabStop = False
        Me.grpUnalignmentConstraints.Text = "Unalignment Constraint"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Sub-Cell Size"
        Me.ToolTip1.SetToolTip(Me.Label2, "This is the percent size of the grid cell that the unalignment may vary in. So 50" & _
                "% would mean a centered sub-cell half the size of the prevailing cell size.")
        '
        'txtSubCellPercentage
        '
        Me.txtSubCellPercentage.Location = New System.Drawing.Point(128, 32)
        Me.txtSubCellPercentage.Name = "txtSubCellPercentage"
        Me.txtSubCellPercentage.Size = New System.Drawing.Size(96, 23)
        Me.txtSubCellPercentage.TabIndex = 1
        Me.txtSubCellPercentage.Text = ""
        '
        'frmStepSampleDesign
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(707, 824)
        Me.Controls.Add(Me.grpUnalignmentConstraints)
        Me.Controls.Add(Me.cmdSaveResultAs)
        Me.Controls.Add(Me.grpStoredDesigns)
        Me.Controls.Add(Me.frameGridSpec)
        Me.Controls.Add(Me.frameRandomSeed)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.frameTieBreakOptions)
        Me.Controls.Add(Me.frameSimpleGridStyle)
        Me.Controls.Add(Me.frameRadial)
        Me.Controls.Add(Me.SamplingDesignFrame)
        Me.Controls.Add(Me.frameCoreSampling)
        Me.Controls.Add(Me.frameThreeDEllipgrid)
        Me.Controls.Add(Me.frameElipgrid)
        Me.Controls.Add(Me.frameCustomSampleDesigns)
        Me.Controls.Add(Me.frameNumberOfSamples)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(78, 16)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepSampleDesign"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sample Design"
        Me.frameGridSpec.ResumeLayout(False)
        Me.frameRandomSeed.ResumeLayout(False)
        Me.frameTieBreakOptions.ResumeLayout(False)
        Me.frameSimpleGridStyle.ResumeLayout(False)
        Me.frameRadial.ResumeLayout(False)
        Me.frameType.ResumeLayout(False)
        Me.frameUserDefined.ResumeLayout(False)
        Me.SamplingDesignFrame.ResumeLayout(False)
        Me.frameCoreSampling.ResumeLayout(False)
        Me.frameThreeDEllipgrid.ResumeLayout(False)
        Me.frameThreeDEllipgridEllipseSpecifications.ResumeLayout(False)
        Me.frameElipgrid.ResumeLayout(False)
        Me.frameGridDefinition.ResumeLayout(False)
        Me.frameProbability.ResumeLayout(False)
        Me.frameHotSpotDefinition.ResumeLayout(False)
        Me.frameShape.ResumeLayout(False)
        Me.frameGridAngle.ResumeLayout(False)
        Me.frameHotSpotShape.ResumeLayout(False)
        Me.frameCustomSampleDesigns.ResumeLayout(False)
        Me.frameNumberOfSamples.ResumeLayout(False)
        Me.grpStoredDesigns.ResumeLayout(False)
        Me.grpUnalignmentConstraints.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
