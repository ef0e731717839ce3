<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTargetRisk
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdStepHelp As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents txtTargetRisk As System.Windows.Forms.TextBox
	Public WithEvents txtTargetHealthIndex As System.Windows.Forms.TextBox
	Public WithEvents lblTR As System.Windows.Forms.Label
	Public WithEvents lblTHI As System.Windows.Forms.Label
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTargetRisk))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdStepHelp = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.txtTargetRisk = New System.Windows.Forms.TextBox
		Me.txtTargetHealthIndex = New System.Windows.Forms.TextBox
		Me.lblTR = New System.Windows.Forms.Label
		Me.lblTHI = New System.Windows.Forms.Label
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStepHelp.Location = New System.Drawing.Point(296, 96)
		Me.cmdStepHelp.Name = "cmdStepHelp"
		Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStepHelp.Size = New System.Drawing.Size(72, 32)
		Me.cmdStepHelp.TabIndex = 5
		Me.cmdStepHelp.Tag = "Setting_Target_Risk_Hazard_Index.htm"
		Me.cmdStepHelp.Text = "Help"
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(120, 96)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(72, 32)
		Me.Command1.TabIndex = 4
		Me.Command1.Text = "OK"
		Me.txtTargetRisk.AcceptsReturn = True
		Me.txtTargetRisk.AutoSize = False
		Me.txtTargetRisk.BackColor = System.Drawing.SystemColors.Window
		Me.txtTargetRisk.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTargetRisk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTargetRisk.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTargetRisk.Location = New System.Drawing.Point(264, 48)
		Me.txtTargetRisk.MaxLength = 0
		Me.txtTargetRisk.Name = "txtTargetRisk"
		Me.txtTargetRisk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTargetRisk.Size = New System.Drawing.Size(128, 24)
		Me.txtTargetRisk.TabIndex = 1
		Me.txtTargetRisk.Text = ""
		Me.txtTargetHealthIndex.AcceptsReturn = True
		Me.txtTargetHealthIndex.AutoSize = False
		Me.txtTargetHealthIndex.BackColor = System.Drawing.SystemColors.Window
		Me.txtTargetHealthIndex.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTargetHealthIndex.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTargetHealthIndex.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTargetHealthIndex.Location = New System.Drawing.Point(264, 8)
		Me.txtTargetHealthIndex.MaxLength = 0
		Me.txtTargetHealthIndex.Name = "txtTargetHealthIndex"
		Me.txtTargetHealthIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTargetHealthIndex.Size = New System.Drawing.Size(128, 23)
		Me.txtTargetHealthIndex.TabIndex = 0
		Me.txtTargetHealthIndex.Text = ""
		Me.lblTR.BackColor = System.Drawing.SystemColors.Control
		Me.lblTR.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTR.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTR.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTR.Location = New System.Drawing.Point(32, 48)
		Me.lblTR.Name = "lblTR"
		Me.lblTR.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTR.Size = New System.Drawing.Size(228, 24)
		Me.lblTR.TabIndex = 3
		Me.lblTR.Text = "Target Risk (Carcinogens)"
		Me.lblTR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblTHI.BackColor = System.Drawing.SystemColors.Control
		Me.lblTHI.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTHI.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTHI.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTHI.Location = New System.Drawing.Point(16, 8)
		Me.lblTHI.Name = "lblTHI"
		Me.lblTHI.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTHI.Size = New System.Drawing.Size(244, 23)
		Me.lblTHI.TabIndex = 2
		Me.lblTHI.Text = "Target Health Index (Noncarcinogens)"
		Me.lblTHI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(208, 96)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(72, 32)
		Me.cmdCancel.TabIndex = 6
		Me.cmdCancel.Text = "Cancel"
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(410, 146)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(cmdStepHelp)
		Me.Controls.Add(Command1)
		Me.Controls.Add(txtTargetRisk)
		Me.Controls.Add(txtTargetHealthIndex)
		Me.Controls.Add(lblTR)
		Me.Controls.Add(lblTHI)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(140, 403)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTargetRisk"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Target Values"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
