Partial Class frmStepSimulationChoice
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
    Public WithEvents cmbInterpolationMethod As System.Windows.Forms.ComboBox
    Friend WithEvents grboxModelingOptions2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumberOfGeostatisticalSimulations As System.Windows.Forms.Label
    Friend WithEvents txtNumberOfGeostatisticalSimulations As System.Windows.Forms.TextBox
    Friend WithEvents lblMiddleOption As System.Windows.Forms.Label
    Friend WithEvents lblUpperTailOption As System.Windows.Forms.Label
    Friend WithEvents lblMinimumDataValue As System.Windows.Forms.Label
    Friend WithEvents lblMaxDataValue As System.Windows.Forms.Label
    Friend WithEvents txtMinDataValue As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxDataValue As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdvanced As System.Windows.Forms.Button
    Friend WithEvents grpAdvanceSimulationOptions As System.Windows.Forms.GroupBox
    Friend WithEvents cmbUpperTailOption As System.Windows.Forms.ComboBox
    Friend WithEvents txtUpperTailParameter As System.Windows.Forms.TextBox
    Friend WithEvents cmbMiddleOption As System.Windows.Forms.ComboBox
    Friend WithEvents txtMiddleParameter As System.Windows.Forms.TextBox
    Friend WithEvents cmbLowerTailOption As System.Windows.Forms.ComboBox
    Friend WithEvents lblLowerTailOption As System.Windows.Forms.Label
    Friend WithEvents txtLowerTailParameter As System.Windows.Forms.TextBox
    Friend WithEvents cmbMinDataOption As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMaxDataOption As System.Windows.Forms.ComboBox
    Friend WithEvents lblwpar As System.Windows.Forms.Label
    Friend WithEvents lblCustom As System.Windows.Forms.Label
    Friend WithEvents grpStoredResults As System.Windows.Forms.GroupBox
    Friend WithEvents cmbStoredModels As System.Windows.Forms.ComboBox
    Friend WithEvents lblStoredModel As System.Windows.Forms.Label
    Friend WithEvents txtMinimumSimulatedValue As System.Windows.Forms.TextBox
    Friend WithEvents txtMaximumSimulatedValue As System.Windows.Forms.TextBox
    Friend WithEvents lblMinSimVal As System.Windows.Forms.Label
    Friend WithEvents lblMaximumSimulatedValue As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepSimulationChoice))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.cmbInterpolationMethod = New System.Windows.Forms.ComboBox
        Me.cmdAdvanced = New System.Windows.Forms.Button
        Me.grboxModelingOptions2 = New System.Windows.Forms.GroupBox
        Me.txtNumberOfGeostatisticalSimulations = New System.Windows.Forms.TextBox
        Me.lblNumberOfGeostatisticalSimulations = New System.Windows.Forms.Label
        Me.grpAdvanceSimulationOptions = New System.Windows.Forms.GroupBox
        Me.lblMinSimVal = New System.Windows.Forms.Label
        Me.txtMaximumSimulatedValue = New System.Windows.Forms.TextBox
        Me.txtMinimumSimulatedValue = New System.Windows.Forms.TextBox
        Me.lblCustom = New System.Windows.Forms.Label
        Me.lblwpar = New System.Windows.Forms.Label
        Me.cmbMaxDataOption = New System.Windows.Forms.ComboBox
        Me.cmbMinDataOption = New System.Windows.Forms.ComboBox
        Me.txtMaxDataValue = New System.Windows.Forms.TextBox
        Me.txtMinDataValue = New System.Windows.Forms.TextBox
        Me.cmbUpperTailOption = New System.Windows.Forms.ComboBox
        Me.txtUpperTailParameter = New System.Windows.Forms.TextBox
        Me.cmbMiddleOption = New System.Windows.Forms.ComboBox
        Me.txtMiddleParameter = New System.Windows.Forms.TextBox
        Me.cmbLowerTailOption = New System.Windows.Forms.ComboBox
        Me.lblMaxDataValue = New System.Windows.Forms.Label
        Me.lblMinimumDataValue = New System.Windows.Forms.Label
        Me.lblUpperTailOption = New System.Windows.Forms.Label
        Me.lblMiddleOption = New System.Windows.Forms.Label
        Me.lblLowerTailOption = New System.Windows.Forms.Label
        Me.txtLowerTailParameter = New System.Windows.Forms.TextBox
        Me.lblMaximumSimulatedValue = New System.Windows.Forms.Label
        Me.grpStoredResults = New System.Windows.Forms.GroupBox
        Me.lblStoredModel = New System.Windows.Forms.Label
        Me.cmbStoredModels = New System.Windows.Forms.ComboBox
        Me.grboxModelingOptions2.SuspendLayout()
        Me.grpAdvanceSimulationOptions.SuspendLayout()
        Me.grpStoredResults.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(266, 10)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(63, 22)
        Me.cmdStepHelp.TabIndex = 1
        Me.cmdStepHelp.Tag = "Select_Simulation_method.htm"
        Me.cmdStepHelp.Text = "Help"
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
        'cmdAdvanced
        '
        Me.cmdAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdvanced.Location = New System.Drawing.Point(248, 424)
        Me.cmdAdvanced.Name = "cmdAdvanced"
        Me.cmdAdvanced.Size = New System.Drawing.Size(88, 32)
        Me.cmdAdvanced.TabIndex = 3
        Me.cmdAdvanced.Text = "Advanced"
        '
        'grboxModelingOptions2
        '
        Me.grboxModelingOptions2.Controls.Add(Me.txtNumberOfGeostatisticalSimulations)
        Me.grboxModelingOptions2.Controls.Add(Me.lblNumberOfGeostatisticalSimulations)
        Me.grboxModelingOptions2.Controls.Add(Me.lblMaximumSimulatedValue)
        Me.grboxModelingOptions2.Controls.Add(Me.lblMinSimVal)
        Me.grboxModelingOptions2.Controls.Add(Me.txtMaximumSimulatedValue)
        Me.grboxModelingOptions2.Controls.Add(Me.txtMinimumSimulatedValue)
        Me.grboxModelingOptions2.Location = New System.Drawing.Point(8, 41)
        Me.grboxModelingOptions2.Name = "grboxModelingOptions2"
        Me.grboxModelingOptions2.Size = New System.Drawing.Size(328, 135)
        Me.grboxModelingOptions2.TabIndex = 4
        Me.grboxModelingOptions2.TabStop = False
        Me.grboxModelingOptions2.Text = "Basic Parameters"
        '
        'txtNumberOfGeostatisticalSimulations
        '
        Me.txtNumberOfGeostatisticalSimulations.Location = New System.Drawing.Point(256, 32)
        Me.txtNumberOfGeostatisticalSimulations.Name = "txtNumberOfGeostatisticalSimulations"
        Me.txtNumberOfGeostatisticalSimulations.Size = New System.Drawing.Size(64, 23)
        Me.txtNumberOfGeostatisticalSimulations.TabIndex = 1
        Me.txtNumberOfGeostatisticalSimulations.Text = ""
        '
        'lblNumberOfGeostatisticalSimulations
        '
        Me.lblNumberOfGeostatisticalSimulations.Location = New System.Drawing.Point(8, 32)
        Me.lblNumberOfGeostatisticalSimulations.Name = "lblNumberOfGeostatisticalSimulations"
        Me.lblNumberOfGeostatisticalSimulations.Size = New System.Drawing.Size(144, 16)
        Me.lblNumberOfGeostatisticalSimulations.TabIndex = 0
        Me.lblNumberOfGeostatisticalSimulations.Text = "Number of Simulations"
        '
        'grpAdvanceSimulationOptions
        '
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.lblCustom)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.lblwpar)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.cmbMaxDataOption)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.cmbMinDataOption)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.txtMaxDataValue)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.txtMinDataValue)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.cmbUpperTailOption)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.txtUpperTailParameter)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.cmbMiddleOption)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.txtMiddleParameter)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.cmbLowerTailOption)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.lblMaxDataValue)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.lblMinimumDataValue)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.lblUpperTailOption)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.lblMiddleOption)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.lblLowerTailOption)
        Me.grpAdvanceSimulationOptions.Controls.Add(Me.txtLowerTailParameter)
        Me.grpAdvanceSimulationOptions.Location = New System.Drawing.Point(8, 184)
        Me.grpAdvanceSimulationOptions.Name = "grpAdvanceSimulationOptions"
        Me.grpAdvanceSimulationOptions.Size = New System.Drawing.Size(328, 232)
        Me.grpAdvanceSimulationOptions.TabIndex = 6
        Me.grpAdvanceSimulationOptions.TabStop = False
        Me.grpAdvanceSimulationOptions.Text = "Advanced Parameters"
        '
        'lblMinSimVal
        '
        Me.lblMinSimVal.Location = New System.Drawing.Point(8, 64)
        Me.lblMinSimVal.Name = "lblMinSimVal"
        Me.lblMinSimVal.Size = New System.Drawing.Size(232, 16)
        Me.lblMinSimVal.TabIndex = 21
        Me.lblMinSimVal.Text = "Minimum Permitted Simulation Value"
        '
        'txtMaximumSimulatedValue
        '
        Me.txtMaximumSimulatedValue.Location = New System.Drawing.Point(256, 96)
        Me.txtMaximumSimulatedValue.Name = "txtMaximumSimulatedValue"
        Me.txtMaximumSimulatedValue.Size = New System.Drawing.Size(64, 23)
        Me.txtMaximumSimulatedValue.TabIndex = 20
        Me.txtMaximumSimulatedValue.Text = ""
        '
        'txtMinimumSimulatedValue
        '
        Me.txtMinimumSimulatedValue.Location = New System.Drawing.Point(256, 64)
        Me.txtMinimumSimulatedValue.Name = "txtMinimumSimulatedValue"
        Me.txtMinimumSimulatedValue.Size = New System.Drawing.Size(64, 23)
        Me.txtMinimumSimulatedValue.TabIndex = 19
        Me.txtMinimumSimulatedValue.Text = ""
        '
        'lblCustom
        '
        Me.lblCustom.Location = New System.Drawing.Point(256, 144)
        Me.lblCustom.Name = "lblCustom"
        Me.lblCustom.Size = New System.Drawing.Size(56, 16)
        Me.lblCustom.TabIndex = 18
        Me.lblCustom.Text = "custom"
        '
        'lblwpar
        '
        Me.lblwpar.Location = New System.Drawing.Point(256, 24)
        Me.lblwpar.Name = "lblwpar"
        Me.lblwpar.Size = New System.Drawing.Size(48, 16)
        Me.lblwpar.TabIndex = 17
        Me.lblwpar.Text = "Parm"
        '
        'cmbMaxDataOption
        '
        Me.cmbMaxDataOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaxDataOption.Items.AddRange(New Object() {"Max of Data", "Custom"})
        Me.cmbMaxDataOption.Location = New System.Drawing.Point(152, 192)
        Me.cmbMaxDataOption.Name = "cmbMaxDataOption"
        Me.cmbMaxDataOption.Size = New System.Drawing.Size(88, 24)
        Me.cmbMaxDataOption.TabIndex = 16
        '
        'cmbMinDataOption
        '
        Me.cmbMinDataOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinDataOption.Items.AddRange(New Object() {"Min of Data", "Custom"})
        Me.cmbMinDataOption.Location = New System.Drawing.Point(152, 160)
        Me.cmbMinDataOption.Name = "cmbMinDataOption"
        Me.cmbMinDataOption.Size = New System.Drawing.Size(88, 24)
        Me.cmbMinDataOption.TabIndex = 15
        '
        'txtMaxDataValue
        '
        Me.txtMaxDataValue.Location = New System.Drawing.Point(248, 192)
        Me.txtMaxDataValue.Name = "txtMaxDataValue"
        Me.txtMaxDataValue.Size = New System.Drawing.Size(64, 23)
        Me.txtMaxDataValue.TabIndex = 12
        Me.txtMaxDataValue.Text = ""
        '
        'txtMinDataValue
        '
        Me.txtMinDataValue.Location = New System.Drawing.Point(248, 160)
        Me.txtMinDataValue.Name = "txtMinDataValue"
        Me.txtMinDataValue.Size = New System.Drawing.Size(64, 23)
        Me.txtMinDataValue.TabIndex = 11
        Me.txtMinDataValue.Text = ""
        '
        'cmbUpperTailOption
        '
        Me.cmbUpperTailOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUpperTailOption.Items.AddRange(New Object() {"Linear", "Power", "Tabulated", "Hyperbolic"})
        Me.cmbUpperTailOption.Location = New System.Drawing.Point(152, 104)
        Me.cmbUpperTailOption.Name = "cmbUpperTailOption"
        Me.cmbUpperTailOption.Size = New System.Drawing.Size(88, 24)
        Me.cmbUpperTailOption.TabIndex = 10
        '
        'txtUpperTailParameter
        '
        Me.txtUpperTailParameter.Location = New System.Drawing.Point(248, 104)
        Me.txtUpperTailParameter.Name = "txtUpperTailParameter"
        Me.txtUpperTailParameter.Size = New System.Drawing.Size(64, 23)
        Me.txtUpperTailParameter.TabIndex = 9
        Me.txtUpperTailParameter.Text = ""
        '
        'cmbMiddleOption
        '
        Me.cmbMiddleOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMiddleOption.Items.AddRange(New Object() {"Linear", "Power", "Tabulated"})
        Me.cmbMiddleOption.Location = New System.Drawing.Point(152, 72)
        Me.cmbMiddleOption.Name = "cmbMiddleOption"
        Me.cmbMiddleOption.Size = New System.Drawing.Size(88, 24)
        Me.cmbMiddleOption.TabIndex = 8
        '
        'txtMiddleParameter
        '
        Me.txtMiddleParameter.Location = New System.Drawing.Point(248, 72)
        Me.txtMiddleParameter.Name = "txtMiddleParameter"
        Me.txtMiddleParameter.Size = New System.Drawing.Size(64, 23)
        Me.txtMiddleParameter.TabIndex = 7
        Me.txtMiddleParameter.Text = ""
        '
        'cmbLowerTailOption
        '
        Me.cmbLowerTailOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLowerTailOption.Items.AddRange(New Object() {"Linear", "Power", "Tabulated"})
        Me.cmbLowerTailOption.Location = New System.Drawing.Point(152, 40)
        Me.cmbLowerTailOption.Name = "cmbLowerTailOption"
        Me.cmbLowerTailOption.Size = New System.Drawing.Size(88, 24)
        Me.cmbLowerTailOption.TabIndex = 6
        '
        'lblMaxDataValue
        '
        Me.lblMaxDataValue.Location = New System.Drawing.Point(16, 192)
        Me.lblMaxDataValue.Name = "lblMaxDataValue"
        Me.lblMaxDataValue.Size = New System.Drawing.Size(112, 25)
        Me.lblMaxDataValue.TabIndex = 5
        Me.lblMaxDataValue.Text = "Max Data Value"
        '
        'lblMinimumDataValue
        '
        Me.lblMinimumDataValue.Location = New System.Drawing.Point(16, 160)
        Me.lblMinimumDataValue.Name = "lblMinimumDataValue"
        Me.lblMinimumDataValue.Size = New System.Drawing.Size(104, 25)
        Me.lblMinimumDataValue.TabIndex = 4
        Me.lblMinimumDataValue.Text = "Min Data Value"
        '
        'lblUpperTailOption
        '
        Me.lblUpperTailOption.Location = New System.Drawing.Point(16, 104)
        Me.lblUpperTailOption.Name = "lblUpperTailOption"
        Me.lblUpperTailOption.Size = New System.Drawing.Size(120, 16)
        Me.lblUpperTailOption.TabIndex = 3
        Me.lblUpperTailOption.Text = "Upper Tail Option"
        '
        'lblMiddleOption
        '
        Me.lblMiddleOption.Location = New System.Drawing.Point(16, 72)
        Me.lblMiddleOption.Name = "lblMiddleOption"
        Me.lblMiddleOption.Size = New System.Drawing.Size(112, 16)
        Me.lblMiddleOption.TabIndex = 2
        Me.lblMiddleOption.Text = "Middle Option"
        '
        'lblLowerTailOption
        '
        Me.lblLowerTailOption.Location = New System.Drawing.Point(16, 40)
        Me.lblLowerTailOption.Name = "lblLowerTailOption"
        Me.lblLowerTailOption.Size = New System.Drawing.Size(120, 16)
        Me.lblLowerTailOption.TabIndex = 1
        Me.lblLowerTailOption.Text = "Lower Tail Option"
        '
        'txtLowerTailParameter
        '
        Me.txtLowerTailParameter.Location = New System.Drawing.Point(248, 40)
        Me.txtLowerTailParameter.Name = "txtLowerTailParameter"
        Me.txtLowerTailParameter.Size = New System.Drawing.Size(64, 23)
        Me.txtLowerTailParameter.TabIndex = 0
        Me.txtLowerTailParameter.Text = ""
        '
        'lblMaximumSimulatedValue
        '
        Me.lblMaximumSimulatedValue.Location = New System.Drawing.Point(8, 96)
        Me.lblMaximumSimulatedValue.Name = "lblMaximumSimulatedValue"
        Me.lblMaximumSimulatedValue.Size = New System.Drawing.Size(240, 23)
        Me.lblMaximumSimulatedValue.TabIndex = 22
        Me.lblMaximumSimulatedValue.Text = "Maximum Permitted Simulation Value"
        '
        'grpStoredResults
        '
        Me.grpStoredResults.Controls.Add(Me.lblStoredModel)
        Me.grpStoredResults.Controls.Add(Me.cmbStoredModels)
        Me.grpStoredResults.Location = New System.Drawing.Point(8, 40)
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
        'frmStepSimulationChoice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(376, 603)
        Me.Controls.Add(Me.grpStoredResults)
        Me.Controls.Add(Me.grpAdvanceSimulationOptions)
        Me.Controls.Add(Me.grboxModelingOptions2)
        Me.Controls.Add(Me.cmdAdvanced)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.cmbInterpolationMethod)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(167, 176)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepSimulationChoice"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Simulators"
        Me.grboxModelingOptions2.ResumeLayout(False)
        Me.grpAdvanceSimulationOptions.ResumeLayout(False)
        Me.grpStoredResults.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
