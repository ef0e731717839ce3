Option Strict Off
Option Explicit On

Partial Friend Class frmEvaluateHotSpotSearchEfficiency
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEvaluateHotSpotSearchEfficiency))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSimulation = New System.Windows.Forms.TextBox
        Me.mnuCancel = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.txtEllipseZ = New System.Windows.Forms.TextBox
        Me.txtEllipseY = New System.Windows.Forms.TextBox
        Me.txtEllipseX = New System.Windows.Forms.TextBox
        Me._lblLabels_2 = New System.Windows.Forms.Label
        Me._lblLabels_1 = New System.Windows.Forms.Label
        Me._lblLabels_0 = New System.Windows.Forms.Label
        Me.lblLabels = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblResults = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtZMaxAngle = New System.Windows.Forms.TextBox
        Me.cmdHelp = New System.Windows.Forms.Button
        CType(Me.lblLabels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSimulation
        '
        Me.txtSimulation.AcceptsReturn = True
        Me.txtSimulation.AutoSize = False
        Me.txtSimulation.BackColor = System.Drawing.SystemColors.Window
        Me.txtSimulation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSimulation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSimulation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSimulation.Location = New System.Drawing.Point(240, 168)
        Me.txtSimulation.MaxLength = 0
        Me.txtSimulation.Name = "txtSimulation"
        Me.txtSimulation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSimulation.Size = New System.Drawing.Size(81, 24)
        Me.txtSimulation.TabIndex = 8
        Me.txtSimulation.Text = ""
        '
        'mnuCancel
        '
        Me.mnuCancel.BackColor = System.Drawing.SystemColors.Control
        Me.mnuCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.mnuCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mnuCancel.Location = New System.Drawing.Point(240, 408)
        Me.mnuCancel.Name = "mnuCancel"
        Me.mnuCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mnuCancel.Size = New System.Drawing.Size(104, 32)
        Me.mnuCancel.TabIndex = 7
        Me.mnuCancel.Text = "Quit"
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(16, 408)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(102, 31)
        Me.Command1.TabIndex = 6
        Me.Command1.Text = "OK"
        '
        'txtEllipseZ
        '
        Me.txtEllipseZ.AcceptsReturn = True
        Me.txtEllipseZ.AutoSize = False
        Me.txtEllipseZ.BackColor = System.Drawing.SystemColors.Window
        Me.txtEllipseZ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEllipseZ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEllipseZ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEllipseZ.Location = New System.Drawing.Point(216, 56)
        Me.txtEllipseZ.MaxLength = 0
        Me.txtEllipseZ.Name = "txtEllipseZ"
        Me.txtEllipseZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEllipseZ.Size = New System.Drawing.Size(81, 23)
        Me.txtEllipseZ.TabIndex = 2
        Me.txtEllipseZ.Text = ""
        '
        'txtEllipseY
        '
        Me.txtEllipseY.AcceptsReturn = True
        Me.txtEllipseY.AutoSize = False
        Me.txtEllipseY.BackColor = System.Drawing.SystemColors.Window
        Me.txtEllipseY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEllipseY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEllipseY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEllipseY.Location = New System.Drawing.Point(112, 56)
        Me.txtEllipseY.MaxLength = 0
        Me.txtEllipseY.Name = "txtEllipseY"
        Me.txtEllipseY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEllipseY.Size = New System.Drawing.Size(81, 23)
        Me.txtEllipseY.TabIndex = 1
        Me.txtEllipseY.Text = ""
        '
        'txtEllipseX
        '
        Me.txtEllipseX.AcceptsReturn = True
        Me.txtEllipseX.AutoSize = False
        Me.txtEllipseX.BackColor = System.Drawing.SystemColors.Window
        Me.txtEllipseX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEllipseX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEllipseX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEllipseX.Location = New System.Drawing.Point(8, 56)
        Me.txtEllipseX.MaxLength = 0
        Me.txtEllipseX.Name = "txtEllipseX"
        Me.txtEllipseX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEllipseX.Size = New System.Drawing.Size(82, 24)
        Me.txtEllipseX.TabIndex = 0
        Me.txtEllipseX.Text = ""
        '
        '_lblLabels_2
        '
        Me._lblLabels_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabels.SetIndex(Me._lblLabels_2, CType(2, Short))
        Me._lblLabels_2.Location = New System.Drawing.Point(224, 32)
        Me._lblLabels_2.Name = "_lblLabels_2"
        Me._lblLabels_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_2.Size = New System.Drawing.Size(68, 16)
        Me._lblLabels_2.TabIndex = 5
        Me._lblLabels_2.Text = "Z Radius"
        '
        '_lblLabels_1
        '
        Me._lblLabels_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabels.SetIndex(Me._lblLabels_1, CType(1, Short))
        Me._lblLabels_1.Location = New System.Drawing.Point(120, 32)
        Me._lblLabels_1.Name = "_lblLabels_1"
        Me._lblLabels_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_1.Size = New System.Drawing.Size(69, 16)
        Me._lblLabels_1.TabIndex = 4
        Me._lblLabels_1.Text = "Y Radius"
        '
        '_lblLabels_0
        '
        Me._lblLabels_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabels_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabels.SetIndex(Me._lblLabels_0, CType(0, Short))
        Me._lblLabels_0.Location = New System.Drawing.Point(16, 32)
        Me._lblLabels_0.Name = "_lblLabels_0"
        Me._lblLabels_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_0.Size = New System.Drawing.Size(68, 16)
        Me._lblLabels_0.TabIndex = 3
        Me._lblLabels_0.Text = "X Radius"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._lblLabels_1)
        Me.GroupBox1.Controls.Add(Me._lblLabels_0)
        Me.GroupBox1.Controls.Add(Me.txtEllipseZ)
        Me.GroupBox1.Controls.Add(Me.txtEllipseY)
        Me.GroupBox1.Controls.Add(Me.txtEllipseX)
        Me.GroupBox1.Controls.Add(Me._lblLabels_2)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 104)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "3d Hotspot Ellipsoidal Shape"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 128)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 24)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Maximum angle of rotation for z."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblResults)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 224)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 176)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Results"
        '
        'lblResults
        '
        Me.lblResults.Location = New System.Drawing.Point(8, 24)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(280, 136)
        Me.lblResults.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 24)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Number of Simulations (e.g. >1000)"
        '
        'txtZMaxAngle
        '
        Me.txtZMaxAngle.AcceptsReturn = True
        Me.txtZMaxAngle.AutoSize = False
        Me.txtZMaxAngle.BackColor = System.Drawing.SystemColors.Window
        Me.txtZMaxAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZMaxAngle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZMaxAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZMaxAngle.Location = New System.Drawing.Point(240, 128)
        Me.txtZMaxAngle.MaxLength = 0
        Me.txtZMaxAngle.Name = "txtZMaxAngle"
        Me.txtZMaxAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZMaxAngle.Size = New System.Drawing.Size(81, 24)
        Me.txtZMaxAngle.TabIndex = 13
        Me.txtZMaxAngle.Text = ""
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(128, 408)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(102, 31)
        Me.cmdHelp.TabIndex = 14
        Me.cmdHelp.Tag = "3d_Hot_Spot_Search_Efficiency.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmEvaluateHotSpotSearchEfficiency
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(370, 482)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.txtZMaxAngle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtSimulation)
        Me.Controls.Add(Me.mnuCancel)
        Me.Controls.Add(Me.Command1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(393, 143)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEvaluateHotSpotSearchEfficiency"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "3d Hotspot Search"
        CType(Me.lblLabels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtSimulation As System.Windows.Forms.TextBox
    Public WithEvents mnuCancel As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents txtEllipseZ As System.Windows.Forms.TextBox
    Public WithEvents txtEllipseY As System.Windows.Forms.TextBox
    Public WithEvents txtEllipseX As System.Windows.Forms.TextBox
    Public WithEvents _lblLabels_2 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_1 As System.Windows.Forms.Label
    Public WithEvents _lblLabels_0 As System.Windows.Forms.Label
    Public WithEvents lblLabels As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtZMaxAngle As System.Windows.Forms.TextBox
    Public WithEvents cmdHelp As System.Windows.Forms.Button

#End Region
End Class
