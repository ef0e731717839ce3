Partial Class frmUserDefinedDecisionCriteria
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUserDefinedDecisionCriteria))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.txtUserDefinedDecisionCriteria = New System.Windows.Forms.TextBox
		Me.lblUserDefinedCriteria = New System.Windows.Forms.Label
		Me.cmbDecisionCriteria = New System.Windows.Forms.ComboBox
		Me.SuspendLayout()
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(328, 56)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 24)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "Cancel"
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(200, 56)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(81, 24)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "OK"
		Me.txtUserDefinedDecisionCriteria.AcceptsReturn = True
		Me.txtUserDefinedDecisionCriteria.AutoSize = False
		Me.txtUserDefinedDecisionCriteria.BackColor = System.Drawing.SystemColors.Window
		Me.txtUserDefinedDecisionCriteria.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUserDefinedDecisionCriteria.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUserDefinedDecisionCriteria.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUserDefinedDecisionCriteria.Location = New System.Drawing.Point(200, 16)
		Me.txtUserDefinedDecisionCriteria.MaxLength = 0
		Me.txtUserDefinedDecisionCriteria.Name = "txtUserDefinedDecisionCriteria"
		Me.txtUserDefinedDecisionCriteria.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUserDefinedDecisionCriteria.Size = New System.Drawing.Size(208, 24)
		Me.txtUserDefinedDecisionCriteria.TabIndex = 1
		Me.txtUserDefinedDecisionCriteria.Text = ""
		Me.lblUserDefinedCriteria.BackColor = System.Drawing.SystemColors.Control
		Me.lblUserDefinedCriteria.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUserDefinedCriteria.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUserDefinedCriteria.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUserDefinedCriteria.Location = New System.Drawing.Point(8, 17)
		Me.lblUserDefinedCriteria.Name = "lblUserDefinedCriteria"
		Me.lblUserDefinedCriteria.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUserDefinedCriteria.Size = New System.Drawing.Size(184, 47)
		Me.lblUserDefinedCriteria.TabIndex = 0
		Me.lblUserDefinedCriteria.Text = "Enter your criteria here"
		Me.cmbDecisionCriteria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbDecisionCriteria.Location = New System.Drawing.Point(200, 16)
		Me.cmbDecisionCriteria.Name = "cmbDecisionCriteria"
		Me.cmbDecisionCriteria.Size = New System.Drawing.Size(208, 24)
		Me.cmbDecisionCriteria.TabIndex = 4
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(426, 93)
		Me.Controls.Add(cmbDecisionCriteria)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(txtUserDefinedDecisionCriteria)
		Me.Controls.Add(lblUserDefinedCriteria)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(279, 171)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmUserDefinedDecisionCriteria"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "User Defined Decision Criteria"
		Me.ResumeLayout(False)
	End Sub
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents txtUserDefinedDecisionCriteria As System.Windows.Forms.TextBox
    Public WithEvents lblUserDefinedCriteria As System.Windows.Forms.Label
    Friend WithEvents cmbDecisionCriteria As System.Windows.Forms.ComboBox
    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
End Class
