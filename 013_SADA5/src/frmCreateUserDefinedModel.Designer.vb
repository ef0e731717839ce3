<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCreateUserDefinedModel
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCreateUserDefinedModel))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.txtSizeEasting = New System.Windows.Forms.TextBox
        Me.txtSizeNorthing = New System.Windows.Forms.TextBox
        Me.txtNumberEasting = New System.Windows.Forms.TextBox
        Me.txtNumberNorthing = New System.Windows.Forms.TextBox
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdCancelButton = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me._Frame2_7 = New System.Windows.Forms.GroupBox
        Me._optGridSpec_0 = New System.Windows.Forms.RadioButton
        Me._optGridSpec_1 = New System.Windows.Forms.RadioButton
        Me.lblEasting = New System.Windows.Forms.Label
        Me.lblNorthing = New System.Windows.Forms.Label
        Me.IntervaList = New System.Windows.Forms.ListBox
        Me.cmbLayerDesigns = New System.Windows.Forms.ComboBox
        Me._Label2_0 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame2 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.optGridSpec = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
        Me.grpVerticalLayers = New System.Windows.Forms.GroupBox
        Me._Frame2_7.SuspendLayout()
        CType(Me.Frame2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optGridSpec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVerticalLayers.SuspendLayout()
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
        Me.txtSizeEasting.Location = New System.Drawing.Point(112, 60)
        Me.txtSizeEasting.MaxLength = 0
        Me.txtSizeEasting.Name = "txtSizeEasting"
        Me.txtSizeEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSizeEasting.Size = New System.Drawing.Size(60, 24)
        Me.txtSizeEasting.TabIndex = 21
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
        Me.txtSizeNorthing.Location = New System.Drawing.Point(184, 60)
        Me.txtSizeNorthing.MaxLength = 0
        Me.txtSizeNorthing.Name = "txtSizeNorthing"
        Me.txtSizeNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSizeNorthing.Size = New System.Drawing.Size(60, 24)
        Me.txtSizeNorthing.TabIndex = 20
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
        Me.txtNumberEasting.Location = New System.Drawing.Point(112, 34)
        Me.txtNumberEasting.MaxLength = 0
        Me.txtNumberEasting.Name = "txtNumberEasting"
        Me.txtNumberEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberEasting.Size = New System.Drawing.Size(60, 20)
        Me.txtNumberEasting.TabIndex = 17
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
        Me.txtNumberNorthing.Location = New System.Drawing.Point(184, 34)
        Me.txtNumberNorthing.MaxLength = 0
        Me.txtNumberNorthing.Name = "txtNumberNorthing"
        Me.txtNumberNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberNorthing.Size = New System.Drawing.Size(60, 20)
        Me.txtNumberNorthing.TabIndex = 16
        Me.txtNumberNorthing.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtNumberNorthing, "Number of cells in the northing direction.")
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(272, 352)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(80, 24)
        Me.cmdHelp.TabIndex = 15
        Me.cmdHelp.Tag = "User_Defined_Models_Standard_and_Probability_Estimates.htm"
        Me.cmdHelp.Text = "Help"
        '
        'cmdCancelButton
        '
        Me.cmdCancelButton.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelButton.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelButton.Location = New System.Drawing.Point(176, 352)
        Me.cmdCancelButton.Name = "cmdCancelButton"
        Me.cmdCancelButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelButton.Size = New System.Drawing.Size(88, 24)
        Me.cmdCancelButton.TabIndex = 10
        Me.cmdCancelButton.Text = "Cancel"
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(80, 352)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(87, 24)
        Me.Command1.TabIndex = 9
        Me.Command1.Text = "OK"
        '
        '_Frame2_7
        '
        Me._Frame2_7.BackColor = System.Drawing.SystemColors.Control
        Me._Frame2_7.Controls.Add(Me._optGridSpec_0)
        Me._Frame2_7.Controls.Add(Me._optGridSpec_1)
        Me._Frame2_7.Controls.Add(Me.txtSizeEasting)
        Me._Frame2_7.Controls.Add(Me.txtSizeNorthing)
        Me._Frame2_7.Controls.Add(Me.txtNumberEasting)
        Me._Frame2_7.Controls.Add(Me.txtNumberNorthing)
        Me._Frame2_7.Controls.Add(Me.lblEasting)
        Me._Frame2_7.Controls.Add(Me.lblNorthing)
        Me._Frame2_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame2_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.SetIndex(Me._Frame2_7, CType(7, Short))
        Me._Frame2_7.Location = New System.Drawing.Point(8, 48)
        Me._Frame2_7.Name = "_Frame2_7"
        Me._Frame2_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame2_7.Size = New System.Drawing.Size(347, 112)
        Me._Frame2_7.TabIndex = 8
        Me._Frame2_7.TabStop = False
        Me._Frame2_7.Text = "Grid"
        '
        '_optGridSpec_0
        '
        Me._optGridSpec_0.BackColor = System.Drawing.SystemColors.Control
        Me._optGridSpec_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optGridSpec_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optGridSpec_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGridSpec.SetIndex(Me._optGridSpec_0, CType(0, Short))
        Me._optGridSpec_0.Location = New System.Drawing.Point(8, 60)
        Me._optGridSpec_0.Name = "_optGridSpec_0"
        Me._optGridSpec_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optGridSpec_0.Size = New System.Drawing.Size(69, 19)
        Me._optGridSpec_0.TabIndex = 23
        Me._optGridSpec_0.TabStop = True
        Me._optGridSpec_0.Text = "Size"
        '
        '_optGridSpec_1
        '
        Me._optGridSpec_1.BackColor = System.Drawing.SystemColors.Control
        Me._optGridSpec_1.Checked = True
        Me._optGridSpec_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optGridSpec_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optGridSpec_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGridSpec.SetIndex(Me._optGridSpec_1, CType(1, Short))
        Me._optGridSpec_1.Location = New System.Drawing.Point(8, 34)
        Me._optGridSpec_1.Name = "_optGridSpec_1"
        Me._optGridSpec_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optGridSpec_1.Size = New System.Drawing.Size(88, 19)
        Me._optGridSpec_1.TabIndex = 22
        Me._optGridSpec_1.TabStop = True
        Me._optGridSpec_1.Text = "Number"
        '
        'lblEasting
        '
        Me.lblEasting.BackColor = System.Drawing.SystemColors.Control
        Me.lblEasting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEasting.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEasting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEasting.Location = New System.Drawing.Point(120, 17)
        Me.lblEasting.Name = "lblEasting"
        Me.lblEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEasting.Size = New System.Drawing.Size(60, 19)
        Me.lblEasting.TabIndex = 19
        Me.lblEasting.Text = "Easting"
        '
        'lblNorthing
        '
        Me.lblNorthing.BackColor = System.Drawing.SystemColors.Control
        Me.lblNorthing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorthing.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNorthing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorthing.Location = New System.Drawing.Point(192, 17)
        Me.lblNorthing.Name = "lblNorthing"
        Me.lblNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorthing.Size = New System.Drawing.Size(68, 19)
        Me.lblNorthing.TabIndex = 18
        Me.lblNorthing.Text = "Northing"
        '
        'IntervaList
        '
        Me.IntervaList.BackColor = System.Drawing.SystemColors.Window
        Me.IntervaList.Cursor = System.Windows.Forms.Cursors.Default
        Me.IntervaList.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntervaList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IntervaList.ItemHeight = 16
        Me.IntervaList.Location = New System.Drawing.Point(72, 64)
        Me.IntervaList.Name = "IntervaList"
        Me.IntervaList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IntervaList.Size = New System.Drawing.Size(254, 100)
        Me.IntervaList.TabIndex = 13
        '
        'cmbLayerDesigns
        '
        Me.cmbLayerDesigns.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLayerDesigns.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLayerDesigns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayerDesigns.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLayerDesigns.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLayerDesigns.Location = New System.Drawing.Point(72, 32)
        Me.cmbLayerDesigns.Name = "cmbLayerDesigns"
        Me.cmbLayerDesigns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbLayerDesigns.Size = New System.Drawing.Size(252, 24)
        Me.cmbLayerDesigns.TabIndex = 12
        '
        '_Label2_0
        '
        Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
        Me._Label2_0.Location = New System.Drawing.Point(8, 32)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(59, 21)
        Me._Label2_0.TabIndex = 14
        Me._Label2_0.Text = "Layers"
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.AutoSize = False
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(84, 10)
        Me.txtName.MaxLength = 0
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(260, 23)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(19, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(45, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'grpVerticalLayers
        '
        Me.grpVerticalLayers.Controls.Add(Me.cmbLayerDesigns)
        Me.grpVerticalLayers.Controls.Add(Me._Label2_0)
        Me.grpVerticalLayers.Controls.Add(Me.IntervaList)
        Me.grpVerticalLayers.Location = New System.Drawing.Point(8, 168)
        Me.grpVerticalLayers.Name = "grpVerticalLayers"
        Me.grpVerticalLayers.Size = New System.Drawing.Size(344, 176)
        Me.grpVerticalLayers.TabIndex = 16
        Me.grpVerticalLayers.TabStop = False
        Me.grpVerticalLayers.Text = "Vertical Layers"
        '
        'frmCreateUserDefinedModel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(366, 402)
        Me.Controls.Add(Me.grpVerticalLayers)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancelButton)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me._Frame2_7)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(605, 275)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateUserDefinedModel"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Professional Judgment Data"
        Me._Frame2_7.ResumeLayout(False)
        CType(Me.Frame2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optGridSpec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVerticalLayers.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmdCancelButton As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents _optGridSpec_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optGridSpec_1 As System.Windows.Forms.RadioButton
	Public WithEvents txtSizeEasting As System.Windows.Forms.TextBox
	Public WithEvents txtSizeNorthing As System.Windows.Forms.TextBox
	Public WithEvents txtNumberEasting As System.Windows.Forms.TextBox
	Public WithEvents txtNumberNorthing As System.Windows.Forms.TextBox
	Public WithEvents IntervaList As System.Windows.Forms.ListBox
	Public WithEvents cmbLayerDesigns As System.Windows.Forms.ComboBox
	Public WithEvents lblEasting As System.Windows.Forms.Label
	Public WithEvents lblNorthing As System.Windows.Forms.Label
	Public WithEvents _Label2_0 As System.Windows.Forms.Label
	Public WithEvents _Frame2_7 As System.Windows.Forms.GroupBox
	Public WithEvents txtName As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame2 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents optGridSpec As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Friend WithEvents grpVerticalLayers As System.Windows.Forms.GroupBox
    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
End Class
