<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmStepMapAlgebra
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepMapAlgebra))
        Me.cmbStoreModels = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbActionToTake = New System.Windows.Forms.ComboBox
        Me.cmdCalculateTwoModels = New System.Windows.Forms.Button
        Me.txtParameter = New System.Windows.Forms.TextBox
        Me.lblParameter = New System.Windows.Forms.Label
        Me.grpTwoMaps = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblThisMapFunctions = New System.Windows.Forms.Label
        Me.cmbThisMapFunctions = New System.Windows.Forms.ComboBox
        Me.cmdCalculateOneModel = New System.Windows.Forms.Button
        Me.grpCutting = New System.Windows.Forms.GroupBox
        Me.txtUpperCuttingValue = New System.Windows.Forms.TextBox
        Me.txtLowerCuttingValue = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblLowerCut = New System.Windows.Forms.Label
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.grpTwoMaps.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpCutting.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbStoreModels
        '
        Me.cmbStoreModels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStoreModels.Location = New System.Drawing.Point(8, 57)
        Me.cmbStoreModels.Name = "cmbStoreModels"
        Me.cmbStoreModels.Size = New System.Drawing.Size(272, 24)
        Me.cmbStoreModels.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 33)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Choose second map"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 32)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Choose an action to take"
        '
        'cmbActionToTake
        '
        Me.cmbActionToTake.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbActionToTake.Location = New System.Drawing.Point(8, 128)
        Me.cmbActionToTake.Name = "cmbActionToTake"
        Me.cmbActionToTake.Size = New System.Drawing.Size(272, 24)
        Me.cmbActionToTake.TabIndex = 3
        '
        'cmdCalculateTwoModels
        '
        Me.cmdCalculateTwoModels.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCalculateTwoModels.Location = New System.Drawing.Point(192, 168)
        Me.cmdCalculateTwoModels.Name = "cmdCalculateTwoModels"
        Me.cmdCalculateTwoModels.Size = New System.Drawing.Size(88, 32)
        Me.cmdCalculateTwoModels.TabIndex = 4
        Me.cmdCalculateTwoModels.Text = "Calculate"
        '
        'txtParameter
        '
        Me.txtParameter.Location = New System.Drawing.Point(112, 104)
        Me.txtParameter.Name = "txtParameter"
        Me.txtParameter.Size = New System.Drawing.Size(72, 22)
        Me.txtParameter.TabIndex = 5
        Me.txtParameter.Text = ""
        '
        'lblParameter
        '
        Me.lblParameter.Location = New System.Drawing.Point(8, 104)
        Me.lblParameter.Name = "lblParameter"
        Me.lblParameter.Size = New System.Drawing.Size(96, 24)
        Me.lblParameter.TabIndex = 6
        Me.lblParameter.Text = "Parameter"
        Me.lblParameter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpTwoMaps
        '
        Me.grpTwoMaps.Controls.Add(Me.Label1)
        Me.grpTwoMaps.Controls.Add(Me.cmbStoreModels)
        Me.grpTwoMaps.Controls.Add(Me.Label2)
        Me.grpTwoMaps.Controls.Add(Me.cmbActionToTake)
        Me.grpTwoMaps.Controls.Add(Me.cmdCalculateTwoModels)
        Me.grpTwoMaps.Location = New System.Drawing.Point(16, 192)
        Me.grpTwoMaps.Name = "grpTwoMaps"
        Me.grpTwoMaps.Size = New System.Drawing.Size(312, 216)
        Me.grpTwoMaps.TabIndex = 7
        Me.grpTwoMaps.TabStop = False
        Me.grpTwoMaps.Text = "Two Map Functions"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblThisMapFunctions)
        Me.GroupBox1.Controls.Add(Me.cmbThisMapFunctions)
        Me.GroupBox1.Controls.Add(Me.cmdCalculateOneModel)
        Me.GroupBox1.Controls.Add(Me.lblParameter)
        Me.GroupBox1.Controls.Add(Me.txtParameter)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 169)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Current Map Functions"
        '
        'lblThisMapFunctions
        '
        Me.lblThisMapFunctions.Location = New System.Drawing.Point(8, 32)
        Me.lblThisMapFunctions.Name = "lblThisMapFunctions"
        Me.lblThisMapFunctions.Size = New System.Drawing.Size(264, 31)
        Me.lblThisMapFunctions.TabIndex = 7
        Me.lblThisMapFunctions.Text = "Choose an action to take"
        '
        'cmbThisMapFunctions
        '
        Me.cmbThisMapFunctions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbThisMapFunctions.Location = New System.Drawing.Point(8, 63)
        Me.cmbThisMapFunctions.Name = "cmbThisMapFunctions"
        Me.cmbThisMapFunctions.Size = New System.Drawing.Size(272, 24)
        Me.cmbThisMapFunctions.TabIndex = 8
        '
        'cmdCalculateOneModel
        '
        Me.cmdCalculateOneModel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCalculateOneModel.Location = New System.Drawing.Point(200, 96)
        Me.cmdCalculateOneModel.Name = "cmdCalculateOneModel"
        Me.cmdCalculateOneModel.Size = New System.Drawing.Size(88, 32)
        Me.cmdCalculateOneModel.TabIndex = 9
        Me.cmdCalculateOneModel.Text = "Calculate"
        '
        'grpCutting
        '
        Me.grpCutting.Controls.Add(Me.txtUpperCuttingValue)
        Me.grpCutting.Controls.Add(Me.txtLowerCuttingValue)
        Me.grpCutting.Controls.Add(Me.Label3)
        Me.grpCutting.Controls.Add(Me.lblLowerCut)
        Me.grpCutting.Location = New System.Drawing.Point(16, 417)
        Me.grpCutting.Name = "grpCutting"
        Me.grpCutting.Size = New System.Drawing.Size(312, 126)
        Me.grpCutting.TabIndex = 9
        Me.grpCutting.TabStop = False
        Me.grpCutting.Text = "Threshold Cutting"
        '
        'txtUpperCuttingValue
        '
        Me.txtUpperCuttingValue.Location = New System.Drawing.Point(8, 96)
        Me.txtUpperCuttingValue.Name = "txtUpperCuttingValue"
        Me.txtUpperCuttingValue.Size = New System.Drawing.Size(136, 22)
        Me.txtUpperCuttingValue.TabIndex = 12
        Me.txtUpperCuttingValue.Text = ""
        '
        'txtLowerCuttingValue
        '
        Me.txtLowerCuttingValue.Location = New System.Drawing.Point(8, 40)
        Me.txtLowerCuttingValue.Name = "txtLowerCuttingValue"
        Me.txtLowerCuttingValue.Size = New System.Drawing.Size(136, 22)
        Me.txtLowerCuttingValue.TabIndex = 11
        Me.txtLowerCuttingValue.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Upper Cutting Value"
        '
        'lblLowerCut
        '
        Me.lblLowerCut.Location = New System.Drawing.Point(8, 24)
        Me.lblLowerCut.Name = "lblLowerCut"
        Me.lblLowerCut.Size = New System.Drawing.Size(128, 16)
        Me.lblLowerCut.TabIndex = 9
        Me.lblLowerCut.Text = "Lower Cutting Value"
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(248, 552)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(80, 32)
        Me.cmdStepHelp.TabIndex = 10
        Me.cmdStepHelp.Tag = "Select_Map_Function.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Location = New System.Drawing.Point(24, 552)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(112, 32)
        Me.cmdReset.TabIndex = 11
        Me.cmdReset.Text = "Reset"
        '
        'frmStepMapAlgebra
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(544, 656)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.grpCutting)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpTwoMaps)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepMapAlgebra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Map Algebra"
        Me.grpTwoMaps.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpCutting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbActionToTake As System.Windows.Forms.ComboBox
    Friend WithEvents grpTwoMaps As System.Windows.Forms.GroupBox
    Friend WithEvents lblThisMapFunctions As System.Windows.Forms.Label
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cmbThisMapFunctions As System.Windows.Forms.ComboBox
    Friend WithEvents lblParameter As System.Windows.Forms.Label
    Friend WithEvents txtParameter As System.Windows.Forms.TextBox
    Friend WithEvents cmdCalculateTwoModels As System.Windows.Forms.Button
    Friend WithEvents cmdCalculateOneModel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpCutting As System.Windows.Forms.GroupBox
    Friend WithEvents cmbStoreModels As System.Windows.Forms.ComboBox
    Friend WithEvents txtUpperCuttingValue As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLowerCuttingValue As System.Windows.Forms.TextBox
    Friend WithEvents lblLowerCut As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
#End Region
End Class
