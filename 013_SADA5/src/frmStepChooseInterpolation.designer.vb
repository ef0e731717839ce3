Partial Class frmStepChooseInterpolation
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

    'Required by the SADA Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the SADA Windows Form Designer
    'It can be modified using the SADA Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepChooseInterpolation))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblInverseDistancePower = New System.Windows.Forms.Label
        Me.frameIKParameters = New System.Windows.Forms.GroupBox
        Me.chkUseForAllContaminants = New System.Windows.Forms.CheckBox
        Me.txtPercentile = New System.Windows.Forms.TextBox
        Me.optEstimateUsingPercentile = New System.Windows.Forms.RadioButton
        Me.optEstimateUsingMean = New System.Windows.Forms.RadioButton
        Me._lblIKParameters_3 = New System.Windows.Forms.Label
        Me._lblIKParameters_2 = New System.Windows.Forms.Label
        Me._lblIKParameters_0 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmbInterpolationMethod = New System.Windows.Forms.ComboBox
        Me.grpStoredResults = New System.Windows.Forms.GroupBox
        Me.lblStoredModel = New System.Windows.Forms.Label
        Me.cmbStoredModels = New System.Windows.Forms.ComboBox
        Me.grpInversePower = New System.Windows.Forms.GroupBox
        Me.txtInverseDistancePower = New System.Windows.Forms.TextBox
        Me.grpNNExaggerations = New System.Windows.Forms.GroupBox
        Me.lblVerticalExaggeration = New System.Windows.Forms.Label
        Me.lblNorthingExaggeration = New System.Windows.Forms.Label
        Me.lblEastingExaggeration = New System.Windows.Forms.Label
        Me.txtZExaggeration = New System.Windows.Forms.TextBox
        Me.txtYExaggeration = New System.Windows.Forms.TextBox
        Me.txtXExaggeration = New System.Windows.Forms.TextBox
        Me.grpTypeOfCoKriging = New System.Windows.Forms.GroupBox
        Me.cmbCokrigingOption = New System.Windows.Forms.ComboBox
        Me.grpCokrigingTransform = New System.Windows.Forms.GroupBox
        Me.optUnitCokrigingTransform = New System.Windows.Forms.RadioButton
        Me.optNoCokrigingTransform = New System.Windows.Forms.RadioButton
        Me.grpIntrinisicOption = New System.Windows.Forms.GroupBox
        Me.cmbIntrinsicModel = New System.Windows.Forms.ComboBox
        Me.frameIKParameters.SuspendLayout()
        Me.grpStoredResults.SuspendLayout()
        Me.grpInversePower.SuspendLayout()
        Me.grpNNExaggerations.SuspendLayout()
        Me.grpTypeOfCoKriging.SuspendLayout()
        Me.grpCokrigingTransform.SuspendLayout()
        Me.grpIntrinisicOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInverseDistancePower
        '
        Me.lblInverseDistancePower.BackColor = System.Drawing.Color.Transparent
        Me.lblInverseDistancePower.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInverseDistancePower.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInverseDistancePower.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInverseDistancePower.Location = New System.Drawing.Point(8, 32)
        Me.lblInverseDistancePower.Name = "lblInverseDistancePower"
        Me.lblInverseDistancePower.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInverseDistancePower.Size = New System.Drawing.Size(108, 25)
        Me.lblInverseDistancePower.TabIndex = 24
        Me.lblInverseDistancePower.Text = "IDW Power"
        Me.ToolTip1.SetToolTip(Me.lblInverseDistancePower, "Power parameter for inverse distance method.")
        '
        'frameIKParameters
        '
        Me.frameIKParameters.BackColor = System.Drawing.Color.White
        Me.frameIKParameters.Controls.Add(Me.chkUseForAllContaminants)
        Me.frameIKParameters.Controls.Add(Me.txtPercentile)
        Me.frameIKParameters.Controls.Add(Me.optEstimateUsingPercentile)
        Me.frameIKParameters.Controls.Add(Me.optEstimateUsingMean)
        Me.frameIKParameters.Controls.Add(Me._lblIKParameters_3)
        Me.frameIKParameters.Controls.Add(Me._lblIKParameters_2)
        Me.frameIKParameters.Controls.Add(Me._lblIKParameters_0)
        Me.frameIKParameters.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameIKParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameIKParameters.Location = New System.Drawing.Point(8, 41)
        Me.frameIKParameters.Name = "frameIKParameters"
        Me.frameIKParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameIKParameters.Size = New System.Drawing.Size(330, 262)
        Me.frameIKParameters.TabIndex = 2
        Me.frameIKParameters.TabStop = False
        Me.frameIKParameters.Text = "Modeling Options"
        '
        'chkUseForAllContaminants
        '
        Me.chkUseForAllContaminants.BackColor = System.Drawing.Color.White
        Me.chkUseForAllContaminants.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseForAllContaminants.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseForAllContaminants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseForAllContaminants.Location = New System.Drawing.Point(32, 213)
        Me.chkUseForAllContaminants.Name = "chkUseForAllContaminants"
        Me.chkUseForAllContaminants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseForAllContaminants.Size = New System.Drawing.Size(286, 26)
        Me.chkUseForAllContaminants.TabIndex = 9
        Me.chkUseForAllContaminants.Text = "Use this percentile for all data sets"
        '
        'txtPercentile
        '
        Me.txtPercentile.AcceptsReturn = True
        Me.txtPercentile.AutoSize = False
        Me.txtPercentile.BackColor = System.Drawing.SystemColors.Window
        Me.txtPercentile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPercentile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPercentile.Location = New System.Drawing.Point(100, 190)
        Me.txtPercentile.MaxLength = 0
        Me.txtPercentile.Name = "txtPercentile"
        Me.txtPercentile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPercentile.Size = New System.Drawing.Size(51, 23)
        Me.txtPercentile.TabIndex = 6
        Me.txtPercentile.Text = ""
        '
        'optEstimateUsingPercentile
        '
        Me.optEstimateUsingPercentile.BackColor = System.Drawing.Color.White
        Me.optEstimateUsingPercentile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEstimateUsingPercentile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEstimateUsingPercentile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEstimateUsingPercentile.Location = New System.Drawing.Point(7, 187)
        Me.optEstimateUsingPercentile.Name = "optEstimateUsingPercentile"
        Me.optEstimateUsingPercentile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEstimateUsingPercentile.Size = New System.Drawing.Size(161, 19)
        Me.optEstimateUsingPercentile.TabIndex = 5
        Me.optEstimateUsingPercentile.TabStop = True
        Me.optEstimateUsingPercentile.Text = "Percentile"
        '
        'optEstimateUsingMean
        '
        Me.optEstimateUsingMean.BackColor = System.Drawing.Color.White
        Me.optEstimateUsingMean.Checked = True
        Me.optEstimateUsingMean.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEstimateUsingMean.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEstimateUsingMean.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEstimateUsingMean.Location = New System.Drawing.Point(7, 167)
        Me.optEstimateUsingMean.Name = "optEstimateUsingMean"
        Me.optEstimateUsingMean.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEstimateUsingMean.Size = New System.Drawing.Size(161, 19)
        Me.optEstimateUsingMean.TabIndex = 4
        Me.optEstimateUsingMean.TabStop = True
        Me.optEstimateUsingMean.Text = "Mean"
        '
        '_lblIKParameters_3
        '
        Me._lblIKParameters_3.BackColor = System.Drawing.Color.White
        Me._lblIKParameters_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblIKParameters_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblIKParameters_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblIKParameters_3.Location = New System.Drawing.Point(11, 123)
        Me._lblIKParameters_3.Name = "_lblIKParameters_3"
        Me._lblIKParameters_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblIKParameters_3.Size = New System.Drawing.Size(313, 37)
        Me._lblIKParameters_3.TabIndex = 8
        Me._lblIKParameters_3.Text = "Percentile returns the values associated with the specified ccdf percentile."
        '
        '_lblIKParameters_2
        '
        Me._lblIKParameters_2.BackColor = System.Drawing.Color.White
        Me._lblIKParameters_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblIKParameters_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblIKParameters_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblIKParameters_2.Location = New System.Drawing.Point(11, 62)
        Me._lblIKParameters_2.Name = "_lblIKParameters_2"
        Me._lblIKParameters_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblIKParameters_2.Size = New System.Drawing.Size(313, 60)
        Me._lblIKParameters_2.TabIndex = 7
        Me._lblIKParameters_2.Text = "The mean is the kriging estimate for ordinary kriging and the E-type estimate for" & _
            " indicator kriging. "
        '
        '_lblIKParameters_0
        '
        Me._lblIKParameters_0.BackColor = System.Drawing.Color.White
        Me._lblIKParameters_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblIKParameters_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblIKParameters_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblIKParameters_0.Location = New System.Drawing.Point(7, 16)
        Me._lblIKParameters_0.Name = "_lblIKParameters_0"
        Me._lblIKParameters_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblIKParameters_0.Size = New System.Drawing.Size(313, 47)
        Me._lblIKParameters_0.TabIndex = 3
        Me._lblIKParameters_0.Text = "Geostatistics provides two options for estimating the value at any given point."
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(266, 10)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(63, 22)
        Me.cmdHelp.TabIndex = 1
        Me.cmdHelp.Tag = "Interpolation_Methods.htm"
        Me.cmdHelp.Text = "Help"
        '
        'cmbInterpolationMethod
        '
        Me.cmbInterpolationMethod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbInterpolationMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbInterpolationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInterpolationMethod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbInterpolationMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbInterpolationMethod.Location = New System.Drawing.Point(8, 10)
        Me.cmbInterpolationMethod.Name = "cmbInterpolationMethod"
        Me.cmbInterpolationMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbInterpolationMethod.Size = New System.Drawing.Size(239, 24)
        Me.cmbInterpolationMethod.TabIndex = 0
        '
        'grpStoredResults
        '
        Me.grpStoredResults.Controls.Add(Me.lblStoredModel)
        Me.grpStoredResults.Controls.Add(Me.cmbStoredModels)
        Me.grpStoredResults.Location = New System.Drawing.Point(8, 41)
        Me.grpStoredResults.Name = "grpStoredResults"
        Me.grpStoredResults.Size = New System.Drawing.Size(328, 96)
        Me.grpStoredResults.TabIndex = 7
        Me.grpStoredResults.TabStop = False
        Me.grpStoredResults.Text = "Stored Models"
        '
        'lblStoredModel
        '
        Me.lblStoredModel.Location = New System.Drawing.Point(8, 25)
        Me.lblStoredModel.Name = "lblStoredModel"
        Me.lblStoredModel.Size = New System.Drawing.Size(296, 39)
        Me.lblStoredModel.TabIndex = 1
        Me.lblStoredModel.Text = "Please select from recently stored model for this contaminant."
        '
        'cmbStoredModels
        '
        Me.cmbStoredModels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStoredModels.Location = New System.Drawing.Point(8, 64)
        Me.cmbStoredModels.Name = "cmbStoredModels"
        Me.cmbStoredModels.Size = New System.Drawing.Size(304, 24)
        Me.cmbStoredModels.TabIndex = 0
        '
        'grpInversePower
        '
        Me.grpInversePower.Controls.Add(Me.txtInverseDistancePower)
        Me.grpInversePower.Controls.Add(Me.lblInverseDistancePower)
        Me.grpInversePower.Location = New System.Drawing.Point(8, 41)
        Me.grpInversePower.Name = "grpInversePower"
        Me.grpInversePower.Size = New System.Drawing.Size(328, 80)
        Me.grpInversePower.TabIndex = 8
        Me.grpInversePower.TabStop = False
        Me.grpInversePower.Text = "Inverse Distance Parameter"
        '
        'txtInverseDistancePower
        '
        Me.txtInverseDistancePower.AcceptsReturn = True
        Me.txtInverseDistancePower.AutoSize = False
        Me.txtInverseDistancePower.BackColor = System.Drawing.SystemColors.Window
        Me.txtInverseDistancePower.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInverseDistancePower.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInverseDistancePower.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInverseDistancePower.Location = New System.Drawing.Point(112, 32)
        Me.txtInverseDistancePower.MaxLength = 0
        Me.txtInverseDistancePower.Name = "txtInverseDistancePower"
        Me.txtInverseDistancePower.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInverseDistancePower.Size = New System.Drawing.Size(85, 20)
        Me.txtInverseDistancePower.TabIndex = 23
        Me.txtInverseDistancePower.Text = ""
        '
        'grpNNExaggerations
        '
        Me.grpNNExaggerations.Controls.Add(Me.lblVerticalExaggeration)
        Me.grpNNExaggerations.Controls.Add(Me.lblNorthingExaggeration)
        Me.grpNNExaggerations.Controls.Add(Me.lblEastingExaggeration)
        Me.grpNNExaggerations.Controls.Add(Me.txtZExaggeration)
        Me.grpNNExaggerations.Controls.Add(Me.txtYExaggeration)
        Me.grpNNExaggerations.Controls.Add(Me.txtXExaggeration)
        Me.grpNNExaggerations.Location = New System.Drawing.Point(8, 41)
        Me.grpNNExaggerations.Name = "grpNNExaggerations"
        Me.grpNNExaggerations.Size = New System.Drawing.Size(328, 103)
        Me.grpNNExaggerations.TabIndex = 9
        Me.grpNNExaggerations.TabStop = False
        Me.grpNNExaggerations.Text = "Distance Exaggerations"
        '
        'lblVerticalExaggeration
        '
        Me.lblVerticalExaggeration.Location = New System.Drawing.Point(16, 73)
        Me.lblVerticalExaggeration.Name = "lblVerticalExaggeration"
        Me.lblVerticalExaggeration.Size = New System.Drawing.Size(176, 23)
        Me.lblVerticalExaggeration.TabIndex = 5
        Me.lblVerticalExaggeration.Text = "Vertical Direction"
        '
        'lblNorthingExaggeration
        '
        Me.lblNorthingExaggeration.Location = New System.Drawing.Point(16, 48)
        Me.lblNorthingExaggeration.Name = "lblNorthingExaggeration"
        Me.lblNorthingExaggeration.Size = New System.Drawing.Size(176, 25)
        Me.lblNorthingExaggeration.TabIndex = 4
        Me.lblNorthingExaggeration.Text = "Northing Direction"
        '
        'lblEastingExaggeration
        '
        Me.lblEastingExaggeration.Location = New System.Drawing.Point(16, 25)
        Me.lblEastingExaggeration.Name = "lblEastingExaggeration"
        Me.lblEastingExaggeration.Size = New System.Drawing.Size(176, 23)
        Me.lblEastingExaggeration.TabIndex = 3
        Me.lblEastingExaggeration.Text = "Easting Direction"
        '
        'txtZExaggeration
        '
        Me.txtZExaggeration.Location = New System.Drawing.Point(208, 73)
        Me.txtZExaggeration.Name = "txtZExaggeration"
        Me.txtZExaggeration.Size = New System.Drawing.Size(88, 23)
        Me.txtZExaggeration.TabIndex = 2
        Me.txtZExaggeration.Text = ""
        '
        'txtYExaggeration
        '
        Me.txtYExaggeration.Location = New System.Drawing.Point(208, 48)
        Me.txtYExaggeration.Name = "txtYExaggeration"
        Me.txtYExaggeration.Size = New System.Drawing.Size(88, 23)
        Me.txtYExaggeration.TabIndex = 1
        Me.txtYExaggeration.Text = ""
        '
        'txtXExaggeration
        '
        Me.txtXExaggeration.Location = New System.Drawing.Point(208, 25)
        Me.txtXExaggeration.Name = "txtXExaggeration"
        Me.txtXExaggeration.Size = New System.Drawing.Size(88, 23)
        Me.txtXExaggeration.TabIndex = 0
        Me.txtXExaggeration.Text = ""
        '
        'grpTypeOfCoKriging
        '
        Me.grpTypeOfCoKriging.Controls.Add(Me.cmbCokrigingOption)
        Me.grpTypeOfCoKriging.Location = New System.Drawing.Point(8, 313)
        Me.grpTypeOfCoKriging.Name = "grpTypeOfCoKriging"
        Me.grpTypeOfCoKriging.Size = New System.Drawing.Size(328, 64)
        Me.grpTypeOfCoKriging.TabIndex = 10
        Me.grpTypeOfCoKriging.TabStop = False
        Me.grpTypeOfCoKriging.Text = "Type of Cokriging"
        '
        'cmbCokrigingOption
        '
        Me.cmbCokrigingOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCokrigingOption.Items.AddRange(New Object() {"Intrinsic Coregionalization (Easy)", "Linear Coregionalization (Common)", "Markov Model 1 (Gridded/colocated 2ndary data)"})
        Me.cmbCokrigingOption.Location = New System.Drawing.Point(8, 25)
        Me.cmbCokrigingOption.Name = "cmbCokrigingOption"
        Me.cmbCokrigingOption.Size = New System.Drawing.Size(312, 24)
        Me.cmbCokrigingOption.TabIndex = 5
        '
        'grpCokrigingTransform
        '
        Me.grpCokrigingTransform.Controls.Add(Me.optUnitCokrigingTransform)
        Me.grpCokrigingTransform.Controls.Add(Me.optNoCokrigingTransform)
        Me.grpCokrigingTransform.Location = New System.Drawing.Point(8, 384)
        Me.grpCokrigingTransform.Name = "grpCokrigingTransform"
        Me.grpCokrigingTransform.Size = New System.Drawing.Size(328, 80)
        Me.grpCokrigingTransform.TabIndex = 11
        Me.grpCokrigingTransform.TabStop = False
        Me.grpCokrigingTransform.Text = "Data Transform"
        '
        'optUnitCokrigingTransform
        '
        Me.optUnitCokrigingTransform.Checked = True
        Me.optUnitCokrigingTransform.Location = New System.Drawing.Point(16, 25)
        Me.optUnitCokrigingTransform.Name = "optUnitCokrigingTransform"
        Me.optUnitCokrigingTransform.Size = New System.Drawing.Size(288, 23)
        Me.optUnitCokrigingTransform.TabIndex = 5
        Me.optUnitCokrigingTransform.TabStop = True
        Me.optUnitCokrigingTransform.Text = "Unit transform (0 mean, variance 1)"
        '
        'optNoCokrigingTransform
        '
        Me.optNoCokrigingTransform.Location = New System.Drawing.Point(16, 48)
        Me.optNoCokrigingTransform.Name = "optNoCokrigingTransform"
        Me.optNoCokrigingTransform.Size = New System.Drawing.Size(288, 25)
        Me.optNoCokrigingTransform.TabIndex = 4
        Me.optNoCokrigingTransform.Text = "No transform"
        '
        'grpIntrinisicOption
        '
        Me.grpIntrinisicOption.Controls.Add(Me.cmbIntrinsicModel)
        Me.grpIntrinisicOption.Location = New System.Drawing.Point(8, 473)
        Me.grpIntrinisicOption.Name = "grpIntrinisicOption"
        Me.grpIntrinisicOption.Size = New System.Drawing.Size(328, 64)
        Me.grpIntrinisicOption.TabIndex = 12
        Me.grpIntrinisicOption.TabStop = False
        Me.grpIntrinisicOption.Text = "Intrinsic Model Variable for Correlation Modeling"
        '
        'cmbIntrinsicModel
        '
        Me.cmbIntrinsicModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntrinsicModel.Items.AddRange(New Object() {"Primary", "Secondary"})
        Me.cmbIntrinsicModel.Location = New System.Drawing.Point(8, 25)
        Me.cmbIntrinsicModel.Name = "cmbIntrinsicModel"
        Me.cmbIntrinsicModel.Size = New System.Drawing.Size(312, 24)
        Me.cmbIntrinsicModel.TabIndex = 5
        '
        'frmStepChooseInterpolation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(416, 603)
        Me.Controls.Add(Me.grpIntrinisicOption)
        Me.Controls.Add(Me.grpCokrigingTransform)
        Me.Controls.Add(Me.grpTypeOfCoKriging)
        Me.Controls.Add(Me.grpNNExaggerations)
        Me.Controls.Add(Me.grpInversePower)
        Me.Controls.Add(Me.grpStoredResults)
        Me.Controls.Add(Me.frameIKParameters)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmbInterpolationMethod)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(167, 176)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepChooseInterpolation"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Interpolators"
        Me.frameIKParameters.ResumeLayout(False)
        Me.grpStoredResults.ResumeLayout(False)
        Me.grpInversePower.ResumeLayout(False)
        Me.grpNNExaggerations.ResumeLayout(False)
        Me.grpTypeOfCoKriging.ResumeLayout(False)
        Me.grpCokrigingTransform.ResumeLayout(False)
        Me.grpIntrinisicOption.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents chkUseForAllContaminants As System.Windows.Forms.CheckBox
    Public WithEvents txtPercentile As System.Windows.Forms.TextBox
    Public WithEvents _lblIKParameters_3 As System.Windows.Forms.Label
    Public WithEvents _lblIKParameters_2 As System.Windows.Forms.Label
    Public WithEvents _lblIKParameters_0 As System.Windows.Forms.Label
    Public WithEvents frameIKParameters As System.Windows.Forms.GroupBox
    Public WithEvents cmbInterpolationMethod As System.Windows.Forms.ComboBox
    Public WithEvents optEstimateUsingPercentile As System.Windows.Forms.RadioButton
    Friend WithEvents grpInversePower As System.Windows.Forms.GroupBox
    Public WithEvents optEstimateUsingMean As System.Windows.Forms.RadioButton
    Friend WithEvents txtXExaggeration As System.Windows.Forms.TextBox
    Public WithEvents lblInverseDistancePower As System.Windows.Forms.Label
    Friend WithEvents grpStoredResults As System.Windows.Forms.GroupBox
    Friend WithEvents cmbStoredModels As System.Windows.Forms.ComboBox
    Friend WithEvents lblStoredModel As System.Windows.Forms.Label
    Public WithEvents txtInverseDistancePower As System.Windows.Forms.TextBox
    Friend WithEvents grpNNExaggerations As System.Windows.Forms.GroupBox
    Friend WithEvents txtYExaggeration As System.Windows.Forms.TextBox
    Friend WithEvents txtZExaggeration As System.Windows.Forms.TextBox
    Friend WithEvents lblEastingExaggeration As System.Windows.Forms.Label
    Friend WithEvents lblNorthingExaggeration As System.Windows.Forms.Label
    Friend WithEvents lblVerticalExaggeration As System.Windows.Forms.Label
    Friend WithEvents grpTypeOfCoKriging As System.Windows.Forms.GroupBox
    Friend WithEvents optNoCokrigingTransform As System.Windows.Forms.RadioButton
    Friend WithEvents optUnitCokrigingTransform As System.Windows.Forms.RadioButton
    Friend WithEvents cmbCokrigingOption As System.Windows.Forms.ComboBox
    Friend WithEvents grpCokrigingTransform As System.Windows.Forms.GroupBox
    Friend WithEvents grpIntrinisicOption As System.Windows.Forms.GroupBox
    Friend WithEvents cmbIntrinsicModel As System.Windows.Forms.ComboBox
    Public WithEvents cmdHelp As System.Windows.Forms.Button
#End Region
End Class
