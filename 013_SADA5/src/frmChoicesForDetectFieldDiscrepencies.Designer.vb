<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChoicesForDetectFieldDiscrepencies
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
	Public WithEvents optReturn As System.Windows.Forms.RadioButton
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents optPopulateWithNonDetects As System.Windows.Forms.RadioButton
	Public WithEvents optPopulateWithDetects As System.Windows.Forms.RadioButton
	Public WithEvents optStopProcess As System.Windows.Forms.RadioButton
	Public WithEvents lblMessage As System.Windows.Forms.Label

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChoicesForDetectFieldDiscrepencies))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdStepHelp = New System.Windows.Forms.Button
		Me.optReturn = New System.Windows.Forms.RadioButton
		Me.cmdOK = New System.Windows.Forms.Button
		Me.optPopulateWithNonDetects = New System.Windows.Forms.RadioButton
		Me.optPopulateWithDetects = New System.Windows.Forms.RadioButton
		Me.optStopProcess = New System.Windows.Forms.RadioButton
		Me.lblMessage = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cmdStepHelp
		'
		Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStepHelp.Location = New System.Drawing.Point(216, 250)
		Me.cmdStepHelp.Name = "cmdStepHelp"
		Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStepHelp.Size = New System.Drawing.Size(72, 30)
		Me.cmdStepHelp.TabIndex = 6
		Me.cmdStepHelp.Tag = "Import_New_Data_Over_Existing_Data.htm"
		Me.cmdStepHelp.Text = "Help"
		'
		'optReturn
		'
		Me.optReturn.BackColor = System.Drawing.SystemColors.Control
		Me.optReturn.Cursor = System.Windows.Forms.Cursors.Default
		Me.optReturn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optReturn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optReturn.Location = New System.Drawing.Point(8, 127)
		Me.optReturn.Name = "optReturn"
		Me.optReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optReturn.Size = New System.Drawing.Size(234, 31)
		Me.optReturn.TabIndex = 5
		Me.optReturn.TabStop = True
		Me.optReturn.Text = "Return To column matching"
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(73, 251)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(81, 29)
		Me.cmdOK.TabIndex = 4
		Me.cmdOK.Text = "OK"
		'
		'optPopulateWithNonDetects
		'
		Me.optPopulateWithNonDetects.BackColor = System.Drawing.SystemColors.Control
		Me.optPopulateWithNonDetects.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPopulateWithNonDetects.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPopulateWithNonDetects.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPopulateWithNonDetects.Location = New System.Drawing.Point(10, 187)
		Me.optPopulateWithNonDetects.Name = "optPopulateWithNonDetects"
		Me.optPopulateWithNonDetects.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPopulateWithNonDetects.Size = New System.Drawing.Size(234, 31)
		Me.optPopulateWithNonDetects.TabIndex = 3
		Me.optPopulateWithNonDetects.TabStop = True
		Me.optPopulateWithNonDetects.Text = "Assume all are non-detects."
		'
		'optPopulateWithDetects
		'
		Me.optPopulateWithDetects.BackColor = System.Drawing.SystemColors.Control
		Me.optPopulateWithDetects.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPopulateWithDetects.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPopulateWithDetects.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPopulateWithDetects.Location = New System.Drawing.Point(10, 155)
		Me.optPopulateWithDetects.Name = "optPopulateWithDetects"
		Me.optPopulateWithDetects.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPopulateWithDetects.Size = New System.Drawing.Size(234, 31)
		Me.optPopulateWithDetects.TabIndex = 2
		Me.optPopulateWithDetects.TabStop = True
		Me.optPopulateWithDetects.Text = "Assume all are detected."
		'
		'optStopProcess
		'
		Me.optStopProcess.BackColor = System.Drawing.SystemColors.Control
		Me.optStopProcess.Checked = True
		Me.optStopProcess.Cursor = System.Windows.Forms.Cursors.Default
		Me.optStopProcess.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optStopProcess.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStopProcess.Location = New System.Drawing.Point(8, 98)
		Me.optStopProcess.Name = "optStopProcess"
		Me.optStopProcess.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optStopProcess.Size = New System.Drawing.Size(225, 26)
		Me.optStopProcess.TabIndex = 1
		Me.optStopProcess.TabStop = True
		Me.optStopProcess.Text = "Stop import process"
		'
		'lblMessage
		'
		Me.lblMessage.BackColor = System.Drawing.SystemColors.Control
		Me.lblMessage.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMessage.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMessage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMessage.Location = New System.Drawing.Point(8, 10)
		Me.lblMessage.Name = "lblMessage"
		Me.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMessage.Size = New System.Drawing.Size(333, 74)
		Me.lblMessage.TabIndex = 0
		Me.lblMessage.Text = "Label1"
		'
		'frmChoicesForDetectFieldDiscrepencies
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(348, 296)
		Me.Controls.Add(cmdStepHelp)
		Me.Controls.Add(optReturn)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(optPopulateWithNonDetects)
		Me.Controls.Add(optPopulateWithDetects)
		Me.Controls.Add(optStopProcess)
		Me.Controls.Add(lblMessage)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(207, 362)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmChoicesForDetectFieldDiscrepencies"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Resolving Detect Columns"
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
