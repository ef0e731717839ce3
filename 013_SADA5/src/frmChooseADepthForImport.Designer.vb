<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChooseADepthForImport
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdStepHelp As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents lblChooseADepthMessage As System.Windows.Forms.Label

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChooseADepthForImport))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdStepHelp = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.lblChooseADepthMessage = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cmdStepHelp
		'
		Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStepHelp.Location = New System.Drawing.Point(288, 118)
		Me.cmdStepHelp.Name = "cmdStepHelp"
		Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStepHelp.Size = New System.Drawing.Size(74, 22)
		Me.cmdStepHelp.TabIndex = 3
		Me.cmdStepHelp.Text = "Help"
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(28, 117)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(100, 21)
		Me.Command1.TabIndex = 2
		Me.Command1.Text = "OK"
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.AutoSize = False
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(30, 79)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(335, 29)
		Me.Text1.TabIndex = 1
		Me.Text1.Text = "Text1"
		'
		'lblChooseADepthMessage
		'
		Me.lblChooseADepthMessage.BackColor = System.Drawing.SystemColors.Control
		Me.lblChooseADepthMessage.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChooseADepthMessage.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblChooseADepthMessage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblChooseADepthMessage.Location = New System.Drawing.Point(24, 14)
		Me.lblChooseADepthMessage.Name = "lblChooseADepthMessage"
		Me.lblChooseADepthMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChooseADepthMessage.Size = New System.Drawing.Size(338, 51)
		Me.lblChooseADepthMessage.TabIndex = 0
		Me.lblChooseADepthMessage.Text = "Label1"
		'
		'frmChooseADepthForImport
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(386, 144)
		Me.Controls.Add(cmdStepHelp)
		Me.Controls.Add(Command1)
		Me.Controls.Add(Text1)
		Me.Controls.Add(lblChooseADepthMessage)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(445, 103)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmChooseADepthForImport"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Choose a Depth"
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
