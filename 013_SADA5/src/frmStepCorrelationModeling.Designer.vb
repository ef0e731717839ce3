Partial Class frmStepCorrelationModeling
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepCorrelationModeling))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDefaultSemiParameters = New System.Windows.Forms.Button
        Me.cmdShowCorrelationModeling = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.CorrelationModelingFrame = New System.Windows.Forms.GroupBox
        Me.cmdGraphicalEdit = New System.Windows.Forms.Button
        Me.txtNugget = New System.Windows.Forms.TextBox
        Me.cmbFirstCorrelationModel = New System.Windows.Forms.ComboBox
        Me.cmbSecondCorrelationModel = New System.Windows.Forms.ComboBox
        Me.lblNugget = New System.Windows.Forms.Label
        Me.lblCorrelationModel = New System.Windows.Forms.Label
        Me.grdCorrelationModelParameters = New AxBeeGrid10.AxSGGrid
        Me.cmdVariogramAutoFit = New System.Windows.Forms.Button
        Me.ExperimentalVariographyFrame = New System.Windows.Forms.GroupBox
        Me.cmdPreviousVariographyManager = New System.Windows.Forms.Button
        Me.cmbPreviousSemivariography = New System.Windows.Forms.ComboBox
        Me.lblRecallResult = New System.Windows.Forms.Label
        Me.cmdRose = New System.Windows.Forms.Button
        Me.cmbDirection = New System.Windows.Forms.ComboBox
        Me.grdVariographyParameters = New AxBeeGrid10.AxSGGrid
        Me.lblExperimentalVariogram = New System.Windows.Forms.Label
        Me.TypeOfVariogramFrame = New System.Windows.Forms.GroupBox
        Me.lblAnalyte = New System.Windows.Forms.Label
        Me.lblVariographyType = New System.Windows.Forms.Label
        Me.lblMedia = New System.Windows.Forms.Label
        Me.cmbSecondVariable = New System.Windows.Forms.ComboBox
        Me.cmbFirstVariable = New System.Windows.Forms.ComboBox
        Me.cmbCutoff = New System.Windows.Forms.ComboBox
        Me.cmdEditIndicatorCutoffs = New System.Windows.Forms.Button
        Me.CorrelationModelingFrame.SuspendLayout()
        CType(Me.grdCorrelationModelParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExperimentalVariographyFrame.SuspendLayout()
        CType(Me.grdVariographyParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TypeOfVariogramFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdDefaultSemiParameters
        '
        Me.cmdDefaultSemiParameters.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefaultSemiParameters.Location = New System.Drawing.Point(8, 328)
        Me.cmdDefaultSemiParameters.Name = "cmdDefaultSemiParameters"
        Me.cmdDefaultSemiParameters.Size = New System.Drawing.Size(104, 23)
        Me.cmdDefaultSemiParameters.TabIndex = 19
        Me.cmdDefaultSemiParameters.Text = "Recommend"
        Me.ToolTip1.SetToolTip(Me.cmdDefaultSemiParameters, "Will calculate some reasonable parameter values to begin exploring experimental v" & _
                "ariograms with.")
        '
        'cmdShowCorrelationModeling
        '
        Me.cmdShowCorrelationModeling.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowCorrelationModeling.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShowCorrelationModeling.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowCorrelationModeling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShowCorrelationModeling.Location = New System.Drawing.Point(318, 745)
        Me.cmdShowCorrelationModeling.Name = "cmdShowCorrelationModeling"
        Me.cmdShowCorrelationModeling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShowCorrelationModeling.Size = New System.Drawing.Size(82, 24)
        Me.cmdShowCorrelationModeling.TabIndex = 18
        Me.cmdShowCorrelationModeling.Text = "Show Me"
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(318, 714)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 24)
        Me.cmdHelp.TabIndex = 17
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Tag = "Correlation_Modeling_step_.htm"
        Me.cmdHelp.Text = "Help"
        '
        'CorrelationModelingFrame
        '
        Me.CorrelationModelingFrame.BackColor = System.Drawing.Color.White
        Me.CorrelationModelingFrame.Controls.Add(Me.cmdGraphicalEdit)
        Me.CorrelationModelingFrame.Controls.Add(Me.txtNugget)
        Me.CorrelationModelingFrame.Controls.Add(Me.cmbFirstCorrelationModel)
        Me.CorrelationModelingFrame.Controls.Add(Me.cmbSecondCorrelationModel)
        Me.CorrelationModelingFrame.Controls.Add(Me.lblNugget)
        Me.CorrelationModelingFrame.Controls.Add(Me.lblCorrelationModel)
        Me.CorrelationModelingFrame.Controls.Add(Me.grdCorrelationModelParameters)
        Me.CorrelationModelingFrame.Controls.Add(Me.cmdVariogramAutoFit)
        Me.CorrelationModelingFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CorrelationModelingFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CorrelationModelingFrame.Location = New System.Drawing.Point(6, 480)
        Me.CorrelationModelingFrame.Name = "CorrelationModelingFrame"
        Me.CorrelationModelingFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CorrelationModelingFrame.Size = New System.Drawing.Size(312, 288)
        Me.CorrelationModelingFrame.TabIndex = 9
        Me.CorrelationModelingFrame.TabStop = False
        Me.CorrelationModelingFrame.Text = "Model Semi-variography Values"
        '
        'cmdGraphicalEdit
        '
        Me.cmdGraphicalEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGraphicalEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGraphicalEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGraphicalEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGraphicalEdit.Location = New System.Drawing.Point(8, 256)
        Me.cmdGraphicalEdit.Name = "cmdGraphicalEdit"
        Me.cmdGraphicalEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGraphicalEdit.Size = New System.Drawing.Size(128, 25)
        Me.cmdGraphicalEdit.TabIndex = 18
        Me.cmdGraphicalEdit.Text = "Graphical Edit"
        '
        'txtNugget
        '
        Me.txtNugget.AcceptsReturn = True
        Me.txtNugget.AutoSize = False
        Me.txtNugget.BackColor = System.Drawing.SystemColors.Window
        Me.txtNugget.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNugget.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNugget.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNugget.Location = New System.Drawing.Point(224, 232)
        Me.txtNugget.MaxLength = 0
        Me.txtNugget.Name = "txtNugget"
        Me.txtNugget.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNugget.Size = New System.Drawing.Size(68, 25)
        Me.txtNugget.TabIndex = 17
        Me.txtNugget.Text = ""
        '
        'cmbFirstCorrelationModel
        '
        Me.cmbFirstCorrelationModel.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFirstCorrelationModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFirstCorrelationModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFirstCorrelationModel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFirstCorrelationModel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFirstCorrelationModel.Items.AddRange(New Object() {"Not Used", "Major"})
        Me.cmbFirstCorrelationModel.Location = New System.Drawing.Point(112, 25)
        Me.cmbFirstCorrelationModel.Name = "cmbFirstCorrelationModel"
        Me.cmbFirstCorrelationModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFirstCorrelationModel.Size = New System.Drawing.Size(96, 24)
        Me.cmbFirstCorrelationModel.TabIndex = 11
        '
        'cmbSecondCorrelationModel
        '
        Me.cmbSecondCorrelationModel.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSecondCorrelationModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSecondCorrelationModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSecondCorrelationModel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSecondCorrelationModel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSecondCorrelationModel.Items.AddRange(New Object() {"Not Used", "Minor"})
        Me.cmbSecondCorrelationModel.Location = New System.Drawing.Point(208, 25)
        Me.cmbSecondCorrelationModel.Name = "cmbSecondCorrelationModel"
        Me.cmbSecondCorrelationModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSecondCorrelationModel.Size = New System.Drawing.Size(88, 24)
        Me.cmbSecondCorrelationModel.TabIndex = mclVariographyZBand
        '
        'lblNugget
        '
        Me.lblNugget.BackColor = System.Drawing.Color.White
        Me.lblNugget.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNugget.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNugget.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNugget.Location = New System.Drawing.Point(160, 232)
        Me.lblNugget.Name = "lblNugget"
        Me.lblNugget.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNugget.Size = New System.Drawing.Size(56, 23)
        Me.lblNugget.TabIndex = 16
        Me.lblNugget.Text = "Nugget"
        '
        'lblCorrelationModel
        '
        Me.lblCorrelationModel.BackColor = System.Drawing.Color.White
        Me.lblCorrelationModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCorrelationModel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorrelationModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCorrelationModel.Location = New System.Drawing.Point(16, 25)
        Me.lblCorrelationModel.Name = "lblCorrelationModel"
        Me.lblCorrelationModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCorrelationModel.Size = New System.Drawing.Size(80, 21)
        Me.lblCorrelationModel.TabIndex = 15
        Me.lblCorrelationModel.Text = "Model"
        '
        'grdCorrelationModelParameters
        '
        Me.grdCorrelationModelParameters.ContainingControl = Me
        Me.grdCorrelationModelParameters.Location = New System.Drawing.Point(8, 56)
        Me.grdCorrelationModelParameters.Name = "grdCorrelationModelParameters"
        Me.grdCorrelationModelParameters.OcxState = CType(resources.GetObject("grdCorrelationModelParameters.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdCorrelationModelParameters.Size = New System.Drawing.Size(292, 168)
        Me.grdCorrelationModelParameters.TabIndex = 14
        '
        'cmdVariogramAutoFit
        '
        Me.cmdVariogramAutoFit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVariogramAutoFit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVariogramAutoFit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVariogramAutoFit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVariogramAutoFit.Location = New System.Drawing.Point(8, 232)
        Me.cmdVariogramAutoFit.Name = "cmdVariogramAutoFit"
        Me.cmdVariogramAutoFit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVariogramAutoFit.Size = New System.Drawing.Size(128, 25)
        Me.cmdVariogramAutoFit.TabIndex = 13
        Me.cmdVariogramAutoFit.Text = "Recommend"
        '
        'ExperimentalVariographyFrame
        '
        Me.ExperimentalVariographyFrame.BackColor = System.Drawing.Color.White
        Me.ExperimentalVariographyFrame.Controls.Add(Me.cmdPreviousVariographyManager)
        Me.ExperimentalVariographyFrame.Controls.Add(Me.cmbPreviousSemivariography)
        Me.ExperimentalVariographyFrame.Controls.Add(Me.lblRecallResult)
        Me.ExperimentalVariographyFrame.Controls.Add(Me.cmdRose)
        Me.ExperimentalVariographyFrame.Controls.Add(Me.cmbDirection)
        Me.ExperimentalVariographyFrame.Controls.Add(Me.grdVariographyParameters)
        Me.ExperimentalVariographyFrame.Controls.Add(Me.lblExperimentalVariogram)
        Me.ExperimentalVariographyFrame.Controls.Add(Me.cmdDefaultSemiParameters)
        Me.ExperimentalVariographyFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExperimentalVariographyFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExperimentalVariographyFrame.Location = New System.Drawing.Point(6, 114)
        Me.ExperimentalVariographyFrame.Name = "ExperimentalVariographyFrame"
        Me.ExperimentalVariographyFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExperimentalVariographyFrame.Size = New System.Drawing.Size(306, 360)
        Me.ExperimentalVariographyFrame.TabIndex = 4
        Me.ExperimentalVariographyFrame.TabStop = False
        Me.ExperimentalVariographyFrame.Text = "Explore Experimental Semi-variography"
        '
        'cmdPreviousVariographyManager
        '
        Me.cmdPreviousVariographyManager.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviousVariographyManager.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPreviousVariographyManager.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPreviousVariographyManager.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPreviousVariographyManager.Location = New System.Drawing.Point(224, 25)
        Me.cmdPreviousVariographyManager.Name = "cmdPreviousVariographyManager"
        Me.cmdPreviousVariographyManager.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPreviousVariographyManager.Size = New System.Drawing.Size(72, 25)
        Me.cmdPreviousVariographyManager.TabIndex = 11
        Me.cmdPreviousVariographyManager.Text = "Edit"
        '
        'cmbPreviousSemivariography
        '
        Me.cmbPreviousSemivariography.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPreviousSemivariography.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPreviousSemivariography.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPreviousSemivariography.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPreviousSemivariography.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPreviousSemivariography.Items.AddRange(New Object() {"Major", "Minor", "Both", "Not Used"})
        Me.cmbPreviousSemivariography.Location = New System.Drawing.Point(120, 25)
        Me.cmbPreviousSemivariography.Name = "cmbPreviousSemivariography"
        Me.cmbPreviousSemivariography.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPreviousSemivariography.Size = New System.Drawing.Size(96, 24)
        Me.cmbPreviousSemivariography.TabIndex = mclVariographyZBand
        '
        'lblRecallResult
        '
        Me.lblRecallResult.BackColor = System.Drawing.Color.White
        Me.lblRecallResult.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecallResult.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecallResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecallResult.Location = New System.Drawing.Point(8, 25)
        Me.lblRecallResult.Name = "lblRecallResult"
        Me.lblRecallResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecallResult.Size = New System.Drawing.Size(112, 21)
        Me.lblRecallResult.TabIndex = 9
        Me.lblRecallResult.Text = "Previous Results"
        '
        'cmdRose
        '
        Me.cmdRose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRose.Location = New System.Drawing.Point(224, 57)
        Me.cmdRose.Name = "cmdRose"
        Me.cmdRose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRose.Size = New System.Drawing.Size(72, 25)
        Me.cmdRose.TabIndex = 6
        Me.cmdRose.Text = "Rose"
        '
        'cmbDirection
        '
        Me.cmbDirection.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDirection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDirection.Items.AddRange(New Object() {"Major", "Minor", "Both", "Not Used"})
        Me.cmbDirection.Location = New System.Drawing.Point(120, 57)
        Me.cmbDirection.Name = "cmbDirection"
        Me.cmbDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDirection.Size = New System.Drawing.Size(96, 24)
        Me.cmbDirection.TabIndex = 5
        '
        'grdVariographyParameters
        '
        Me.grdVariographyParameters.ContainingControl = Me
        Me.grdVariographyParameters.Location = New System.Drawing.Point(8, 89)
        Me.grdVariographyParameters.Name = "grdVariographyParameters"
        Me.grdVariographyParameters.OcxState = CType(resources.GetObject("grdVariographyParameters.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdVariographyParameters.Size = New System.Drawing.Size(241, 237)
        Me.grdVariographyParameters.TabIndex = 7
        '
        'lblExperimentalVariogram
        '
        Me.lblExperimentalVariogram.BackColor = System.Drawing.Color.White
        Me.lblExperimentalVariogram.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExperimentalVariogram.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExperimentalVariogram.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExperimentalVariogram.Location = New System.Drawing.Point(8, 57)
        Me.lblExperimentalVariogram.Name = "lblExperimentalVariogram"
        Me.lblExperimentalVariogram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExperimentalVariogram.Size = New System.Drawing.Size(96, 21)
        Me.lblExperimentalVariogram.TabIndex = 8
        Me.lblExperimentalVariogram.Text = "Use Direction"
        '
        'TypeOfVariogramFrame
        '
        Me.TypeOfVariogramFrame.BackColor = System.Drawing.Color.White
        Me.TypeOfVariogramFrame.Controls.Add(Me.lblAnalyte)
        Me.TypeOfVariogramFrame.Controls.Add(Me.lblVariographyType)
        Me.TypeOfVariogramFrame.Controls.Add(Me.lblMedia)
        Me.TypeOfVariogramFrame.Controls.Add(Me.cmbSecondVariable)
        Me.TypeOfVariogramFrame.Controls.Add(Me.cmbFirstVariable)
        Me.TypeOfVariogramFrame.Controls.Add(Me.cmbCutoff)
        Me.TypeOfVariogramFrame.Controls.Add(Me.cmdEditIndicatorCutoffs)
        Me.TypeOfVariogramFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TypeOfVariogramFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TypeOfVariogramFrame.Location = New System.Drawing.Point(8, 0)
        Me.TypeOfVariogramFrame.Name = "TypeOfVariogramFrame"
        Me.TypeOfVariogramFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TypeOfVariogramFrame.Size = New System.Drawing.Size(304, 102)
        Me.TypeOfVariogramFrame.TabIndex = 1
        Me.TypeOfVariogramFrame.TabStop = False
        Me.TypeOfVariogramFrame.Text = "Choose Data"
        '
        'lblAnalyte
        '
        Me.lblAnalyte.Location = New System.Drawing.Point(8, 41)
        Me.lblAnalyte.Name = "lblAnalyte"
        Me.lblAnalyte.Size = New System.Drawing.Size(112, 23)
        Me.lblAnalyte.TabIndex = 25
        Me.lblAnalyte.Text = "Second Variable"
        '
        'lblVariographyType
        '
        Me.lblVariographyType.Location = New System.Drawing.Point(8, 73)
        Me.lblVariographyType.Name = "lblVariographyType"
        Me.lblVariographyType.Size = New System.Drawing.Size(112, 23)
        Me.lblVariographyType.TabIndex = 24
        Me.lblVariographyType.Text = "Data Transforms"
        '
        'lblMedia
        '
        Me.lblMedia.Location = New System.Drawing.Point(8, 16)
        Me.lblMedia.Name = "lblMedia"
        Me.lblMedia.Size = New System.Drawing.Size(112, 25)
        Me.lblMedia.TabIndex = 23
        Me.lblMedia.Text = "First Variable"
        '
        'cmbSecondVariable
        '
        Me.cmbSecondVariable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSecondVariable.Location = New System.Drawing.Point(120, 41)
        Me.cmbSecondVariable.Name = "cmbSecondVariable"
        Me.cmbSecondVariable.Size = New System.Drawing.Size(176, 24)
        Me.cmbSecondVariable.TabIndex = 22
        '
        'cmbFirstVariable
        '
        Me.cmbFirstVariable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFirstVariable.Location = New System.Drawing.Point(120, 16)
        Me.cmbFirstVariable.Name = "cmbFirstVariable"
        Me.cmbFirstVariable.Size = New System.Drawing.Size(176, 24)
        Me.cmbFirstVariable.TabIndex = 21
        '
        'cmbCutoff
        '
        Me.cmbCutoff.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCutoff.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCutoff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCutoff.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCutoff.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCutoff.Location = New System.Drawing.Point(120, 73)
        Me.cmbCutoff.Name = "cmbCutoff"
        Me.cmbCutoff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCutoff.Size = New System.Drawing.Size(96, 24)
        Me.cmbCutoff.TabIndex = 3
        '
        'cmdEditIndicatorCutoffs
        '
        Me.cmdEditIndicatorCutoffs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditIndicatorCutoffs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditIndicatorCutoffs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditIndicatorCutoffs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditIndicatorCutoffs.Location = New System.Drawing.Point(224, 73)
        Me.cmdEditIndicatorCutoffs.Name = "cmdEditIndicatorCutoffs"
        Me.cmdEditIndicatorCutoffs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditIndicatorCutoffs.Size = New System.Drawing.Size(72, 25)
        Me.cmdEditIndicatorCutoffs.TabIndex = 2
        Me.cmdEditIndicatorCutoffs.Text = "Edit"
        '
        'frmStepCorrelationModeling
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(496, 774)
        Me.Controls.Add(Me.cmdShowCorrelationModeling)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.ExperimentalVariographyFrame)
        Me.Controls.Add(Me.TypeOfVariogramFrame)
        Me.Controls.Add(Me.CorrelationModelingFrame)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(213, 146)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepCorrelationModeling"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Correlation Modeling"
        Me.CorrelationModelingFrame.ResumeLayout(False)
        CType(Me.grdCorrelationModelParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExperimentalVariographyFrame.ResumeLayout(False)
        CType(Me.grdVariographyParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TypeOfVariogramFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
