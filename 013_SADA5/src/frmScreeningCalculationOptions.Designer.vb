Partial Class frmScreeningCalculationOptions
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmScreeningCalculationOptions))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.optMean = New System.Windows.Forms.RadioButton
		Me.optMaximumValue = New System.Windows.Forms.RadioButton
		Me.optMinOfMaxDetectAndUCL95 = New System.Windows.Forms.RadioButton
		Me.optUCL95 = New System.Windows.Forms.RadioButton
		Me.optMaximumDetectedValue = New System.Windows.Forms.RadioButton
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Text = "Screening Calculation Options"
		Me.ClientSize = New System.Drawing.Size(314, 362)
		Me.Location = New System.Drawing.Point(650, 118)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "frmScreeningCalculationOptions"
		Me.cmdHelp.Text = "Help"
		Me.cmdHelp.Size = New System.Drawing.Size(78, 31)
		Me.cmdHelp.Location = New System.Drawing.Point(192, 312)
		Me.cmdHelp.TabIndex = 9
		Me.cmdHelp.Tag = "Set_Statistics.htm"
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.Size = New System.Drawing.Size(78, 30)
		Me.cmdCancel.Location = New System.Drawing.Point(96, 312)
		Me.cmdCancel.TabIndex = 8
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdOK.Text = "OK"
		Me.cmdOK.Size = New System.Drawing.Size(78, 30)
		Me.cmdOK.Location = New System.Drawing.Point(8, 312)
		Me.cmdOK.TabIndex = 7
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Name = "cmdOK"
		Me.optMean.Text = "Mean**"
		Me.optMean.Size = New System.Drawing.Size(241, 30)
		Me.optMean.Location = New System.Drawing.Point(16, 184)
		Me.optMean.TabIndex = 4
		Me.optMean.TabStop = True
		Me.optMean.BackColor = System.Drawing.SystemColors.Control
		Me.optMean.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optMean.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMean.Cursor = System.Windows.Forms.Cursors.Default
		Me.optMean.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optMean.Name = "optMean"
		Me.optMaximumValue.Text = "Maximum Value"
		Me.optMaximumValue.Size = New System.Drawing.Size(241, 31)
		Me.optMaximumValue.Location = New System.Drawing.Point(16, 56)
		Me.optMaximumValue.TabIndex = 3
		Me.optMaximumValue.TabStop = True
		Me.optMaximumValue.BackColor = System.Drawing.SystemColors.Control
		Me.optMaximumValue.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optMaximumValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMaximumValue.Cursor = System.Windows.Forms.Cursors.Default
		Me.optMaximumValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optMaximumValue.Name = "optMaximumValue"
		Me.optMinOfMaxDetectAndUCL95.Text = "Minimum of Max Detect and UCL95**"
		Me.optMinOfMaxDetectAndUCL95.Size = New System.Drawing.Size(280, 31)
		Me.optMinOfMaxDetectAndUCL95.Location = New System.Drawing.Point(16, 152)
		Me.optMinOfMaxDetectAndUCL95.TabIndex = 2
		Me.optMinOfMaxDetectAndUCL95.TabStop = True
		Me.optMinOfMaxDetectAndUCL95.BackColor = System.Drawing.SystemColors.Control
		Me.optMinOfMaxDetectAndUCL95.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optMinOfMaxDetectAndUCL95.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMinOfMaxDetectAndUCL95.Cursor = System.Windows.Forms.Cursors.Default
		Me.optMinOfMaxDetectAndUCL95.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optMinOfMaxDetectAndUCL95.Name = "optMinOfMaxDetectAndUCL95"
		Me.optUCL95.Text = "UCL95**"
		Me.optUCL95.Size = New System.Drawing.Size(251, 31)
		Me.optUCL95.Location = New System.Drawing.Point(16, 120)
		Me.optUCL95.TabIndex = 1
		Me.optUCL95.TabStop = True
		Me.optUCL95.BackColor = System.Drawing.SystemColors.Control
		Me.optUCL95.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optUCL95.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optUCL95.Cursor = System.Windows.Forms.Cursors.Default
		Me.optUCL95.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optUCL95.Name = "optUCL95"
		Me.optMaximumDetectedValue.Text = "Maximum Detected Value**"
		Me.optMaximumDetectedValue.Size = New System.Drawing.Size(251, 31)
		Me.optMaximumDetectedValue.Location = New System.Drawing.Point(16, 88)
		Me.optMaximumDetectedValue.TabIndex = 0
		Me.optMaximumDetectedValue.TabStop = True
		Me.optMaximumDetectedValue.BackColor = System.Drawing.SystemColors.Control
		Me.optMaximumDetectedValue.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optMaximumDetectedValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMaximumDetectedValue.Cursor = System.Windows.Forms.Cursors.Default
		Me.optMaximumDetectedValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optMaximumDetectedValue.Name = "optMaximumDetectedValue"
		Me.Label2.Text = "set dynamically...."
		Me.Label2.Size = New System.Drawing.Size(342, 41)
		Me.Label2.Location = New System.Drawing.Point(10, 0)
		Me.Label2.TabIndex = 6
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Name = "Label2"
		Me.Label1.Text = "**If a detection ID field has been specified during setup, then these values wi" & _
		"ll be zero when current calculation contains no detected data."
		Me.Label1.Size = New System.Drawing.Size(304, 70)
		Me.Label1.Location = New System.Drawing.Point(8, 232)
		Me.Label1.TabIndex = 5
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Name = "Label1"
		Me.Controls.Add(cmdHelp)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(optMean)
		Me.Controls.Add(optMaximumValue)
		Me.Controls.Add(optMinOfMaxDetectAndUCL95)
		Me.Controls.Add(optUCL95)
		Me.Controls.Add(optMaximumDetectedValue)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label1)
		Me.ResumeLayout(False)
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents optMean As System.Windows.Forms.RadioButton
	Public WithEvents optMaximumValue As System.Windows.Forms.RadioButton
	Public WithEvents optMinOfMaxDetectAndUCL95 As System.Windows.Forms.RadioButton
	Public WithEvents optUCL95 As System.Windows.Forms.RadioButton
	Public WithEvents optMaximumDetectedValue As System.Windows.Forms.RadioButton
#End Region 
End Class
