Partial Class frmStepGridSpecs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
    Public WithEvents cmdShowGrid As System.Windows.Forms.Button
    Public WithEvents txtNumberNorthing As System.Windows.Forms.TextBox
    Public WithEvents txtNumberEasting As System.Windows.Forms.TextBox
    Public WithEvents txtSizeNorthing As System.Windows.Forms.TextBox
    Public WithEvents txtSizeEasting As System.Windows.Forms.TextBox
    Public WithEvents lblNorthing As System.Windows.Forms.Label
    Public WithEvents lblEasting As System.Windows.Forms.Label
    Public WithEvents frameGridSpec As System.Windows.Forms.GroupBox
    Public WithEvents optSpecifyGridByNumber As System.Windows.Forms.RadioButton
    Public WithEvents optSpecifyGridBySize As System.Windows.Forms.RadioButton
    Public WithEvents cmdDefault As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepGridSpecs))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNumberNorthing = New System.Windows.Forms.TextBox
        Me.txtNumberEasting = New System.Windows.Forms.TextBox
        Me.txtSizeNorthing = New System.Windows.Forms.TextBox
        Me.txtSizeEasting = New System.Windows.Forms.TextBox
        Me.frameGridSpec = New System.Windows.Forms.GroupBox
        Me.cmdDefault = New System.Windows.Forms.Button
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.cmdShowGrid = New System.Windows.Forms.Button
        Me.optSpecifyGridByNumber = New System.Windows.Forms.RadioButton
        Me.optSpecifyGridBySize = New System.Windows.Forms.RadioButton
        Me.lblNorthing = New System.Windows.Forms.Label
        Me.lblEasting = New System.Windows.Forms.Label
        Me.frameGridSpec.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNumberNorthing
        '
        Me.txtNumberNorthing.AcceptsReturn = True
        Me.txtNumberNorthing.AutoSize = False
        Me.txtNumberNorthing.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumberNorthing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumberNorthing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberNorthing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumberNorthing.Location = New System.Drawing.Point(216, 48)
        Me.txtNumberNorthing.MaxLength = 0
        Me.txtNumberNorthing.Name = "txtNumberNorthing"
        Me.txtNumberNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberNorthing.Size = New System.Drawing.Size(88, 23)
        Me.txtNumberNorthing.TabIndex = 2
        Me.txtNumberNorthing.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtNumberNorthing, "Number of cells in the northing direction.")
        '
        'txtNumberEasting
        '
        Me.txtNumberEasting.AcceptsReturn = True
        Me.txtNumberEasting.AutoSize = False
        Me.txtNumberEasting.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumberEasting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumberEasting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberEasting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumberEasting.Location = New System.Drawing.Point(120, 48)
        Me.txtNumberEasting.MaxLength = 0
        Me.txtNumberEasting.Name = "txtNumberEasting"
        Me.txtNumberEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberEasting.Size = New System.Drawing.Size(90, 23)
        Me.txtNumberEasting.TabIndex = 1
        Me.txtNumberEasting.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtNumberEasting, "Number of cells in the easting direction.")
        '
        'txtSizeNorthing
        '
        Me.txtSizeNorthing.AcceptsReturn = True
        Me.txtSizeNorthing.AutoSize = False
        Me.txtSizeNorthing.BackColor = System.Drawing.SystemColors.Window
        Me.txtSizeNorthing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSizeNorthing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSizeNorthing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSizeNorthing.Location = New System.Drawing.Point(216, 80)
        Me.txtSizeNorthing.MaxLength = 0
        Me.txtSizeNorthing.Name = "txtSizeNorthing"
        Me.txtSizeNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSizeNorthing.Size = New System.Drawing.Size(88, 23)
        Me.txtSizeNorthing.TabIndex = 4
        Me.txtSizeNorthing.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtSizeNorthing, "Size of grid cell in the northing direction")
        '
        'txtSizeEasting
        '
        Me.txtSizeEasting.AcceptsReturn = True
        Me.txtSizeEasting.AutoSize = False
        Me.txtSizeEasting.BackColor = System.Drawing.SystemColors.Window
        Me.txtSizeEasting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSizeEasting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSizeEasting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSizeEasting.Location = New System.Drawing.Point(120, 80)
        Me.txtSizeEasting.MaxLength = 0
        Me.txtSizeEasting.Name = "txtSizeEasting"
        Me.txtSizeEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSizeEasting.Size = New System.Drawing.Size(90, 23)
        Me.txtSizeEasting.TabIndex = 3
        Me.txtSizeEasting.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtSizeEasting, "Size of grid cell in the easting direction")
        '
        'frameGridSpec
        '
        Me.frameGridSpec.BackColor = System.Drawing.Color.White
        Me.frameGridSpec.Controls.Add(Me.cmdDefault)
        Me.frameGridSpec.Controls.Add(Me.cmdStepHelp)
        Me.frameGridSpec.Controls.Add(Me.cmdShowGrid)
        Me.frameGridSpec.Controls.Add(Me.txtNumberNorthing)
        Me.frameGridSpec.Controls.Add(Me.txtNumberEasting)
        Me.frameGridSpec.Controls.Add(Me.txtSizeNorthing)
        Me.frameGridSpec.Controls.Add(Me.txtSizeEasting)
        Me.frameGridSpec.Controls.Add(Me.optSpecifyGridByNumber)
        Me.frameGridSpec.Controls.Add(Me.optSpecifyGridBySize)
        Me.frameGridSpec.Controls.Add(Me.lblNorthing)
        Me.frameGridSpec.Controls.Add(Me.lblEasting)
        Me.frameGridSpec.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameGridSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameGridSpec.Location = New System.Drawing.Point(8, 9)
        Me.frameGridSpec.Name = "frameGridSpec"
        Me.frameGridSpec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameGridSpec.Size = New System.Drawing.Size(368, 147)
        Me.frameGridSpec.TabIndex = 0
        Me.frameGridSpec.TabStop = False
        Me.frameGridSpec.Text = "Grid Specifications"
        '
        'cmdDefault
        '
        Me.cmdDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefault.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefault.Location = New System.Drawing.Point(8, 112)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefault.Size = New System.Drawing.Size(104, 25)
        Me.cmdDefault.TabIndex = 11
        Me.cmdDefault.TabStop = False
        Me.cmdDefault.Text = "Default"
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(120, 112)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(96, 25)
        Me.cmdStepHelp.TabIndex = 10
        Me.cmdStepHelp.TabStop = False
        Me.cmdStepHelp.Tag = "Set_Grid_Specs.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'cmdShowGrid
        '
        Me.cmdShowGrid.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShowGrid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShowGrid.Location = New System.Drawing.Point(224, 112)
        Me.cmdShowGrid.Name = "cmdShowGrid"
        Me.cmdShowGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShowGrid.Size = New System.Drawing.Size(78, 25)
        Me.cmdShowGrid.TabIndex = 9
        Me.cmdShowGrid.TabStop = False
        Me.cmdShowGrid.Text = "Show Grid"
        '
        'optSpecifyGridByNumber
        '
        Me.optSpecifyGridByNumber.BackColor = System.Drawing.Color.White
        Me.optSpecifyGridByNumber.Checked = True
        Me.optSpecifyGridByNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSpecifyGridByNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSpecifyGridByNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSpecifyGridByNumber.Location = New System.Drawing.Point(17, 48)
        Me.optSpecifyGridByNumber.Name = "optSpecifyGridByNumber"
        Me.optSpecifyGridByNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSpecifyGridByNumber.Size = New System.Drawing.Size(102, 25)
        Me.optSpecifyGridByNumber.TabIndex = 2
        Me.optSpecifyGridByNumber.Text = "Number"
        '
        'optSpecifyGridBySize
        '
        Me.optSpecifyGridBySize.BackColor = System.Drawing.Color.White
        Me.optSpecifyGridBySize.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSpecifyGridBySize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSpecifyGridBySize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSpecifyGridBySize.Location = New System.Drawing.Point(17, 78)
        Me.optSpecifyGridBySize.Name = "optSpecifyGridBySize"
        Me.optSpecifyGridBySize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSpecifyGridBySize.Size = New System.Drawing.Size(102, 27)
        Me.optSpecifyGridBySize.TabIndex = 1
        Me.optSpecifyGridBySize.Text = "Size"
        '
        'lblNorthing
        '
        Me.lblNorthing.BackColor = System.Drawing.Color.White
        Me.lblNorthing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorthing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNorthing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorthing.Location = New System.Drawing.Point(224, 25)
        Me.lblNorthing.Name = "lblNorthing"
        Me.lblNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorthing.Size = New System.Drawing.Size(69, 17)
        Me.lblNorthing.TabIndex = 5
        Me.lblNorthing.Text = "Northing"
        '
        'lblEasting
        '
        Me.lblEasting.BackColor = System.Drawing.Color.White
        Me.lblEasting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEasting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEasting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEasting.Location = New System.Drawing.Point(126, 26)
        Me.lblEasting.Name = "lblEasting"
        Me.lblEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEasting.Size = New System.Drawing.Size(68, 18)
        Me.lblEasting.TabIndex = 4
        Me.lblEasting.Text = "Easting"
        '
        'frmStepGridSpecs
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(376, 686)
        Me.Controls.Add(Me.frameGridSpec)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(585, 175)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepGridSpecs"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Grid Specifications"
        Me.frameGridSpec.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
