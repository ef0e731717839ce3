<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRoseDegreeResolution
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRoseDegreeResolution))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.cmbCancel = New System.Windows.Forms.Button
		Me.cmbDrawRose = New System.Windows.Forms.Button
		Me.txtPerIncrement = New System.Windows.Forms.Label
		Me.txtResolution = New System.Windows.Forms.Label
		Me.grpHorizontalSpecifications = New System.Windows.Forms.GroupBox
		Me.cmbHorizontalResolution = New System.Windows.Forms.ComboBox
		Me.grpVerticalResolution = New System.Windows.Forms.GroupBox
		Me.cmbVerticalResolution = New System.Windows.Forms.ComboBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.txtMinimumAngle = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.txtMaximumAngle = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.grpHorizontalSpecifications.SuspendLayout()
		Me.grpVerticalResolution.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelp.Location = New System.Drawing.Point(368, 304)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHelp.Size = New System.Drawing.Size(69, 32)
		Me.cmdHelp.TabIndex = 9
		Me.cmdHelp.Tag = "Rose_Diagram.htm"
		Me.cmdHelp.Text = "Help"
		Me.cmbCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmbCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmbCancel.Location = New System.Drawing.Point(296, 304)
		Me.cmbCancel.Name = "cmbCancel"
		Me.cmbCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbCancel.Size = New System.Drawing.Size(69, 32)
		Me.cmbCancel.TabIndex = 3
		Me.cmbCancel.Text = "Cancel"
		Me.cmbDrawRose.BackColor = System.Drawing.SystemColors.Control
		Me.cmbDrawRose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbDrawRose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbDrawRose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmbDrawRose.Location = New System.Drawing.Point(224, 304)
		Me.cmbDrawRose.Name = "cmbDrawRose"
		Me.cmbDrawRose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbDrawRose.Size = New System.Drawing.Size(64, 32)
		Me.cmbDrawRose.TabIndex = 2
		Me.cmbDrawRose.Text = "OK"
		Me.txtPerIncrement.BackColor = System.Drawing.SystemColors.Control
		Me.txtPerIncrement.Cursor = System.Windows.Forms.Cursors.Default
		Me.txtPerIncrement.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPerIncrement.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtPerIncrement.Location = New System.Drawing.Point(8, 32)
		Me.txtPerIncrement.Name = "txtPerIncrement"
		Me.txtPerIncrement.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPerIncrement.Size = New System.Drawing.Size(144, 24)
		Me.txtPerIncrement.TabIndex = 7
		Me.txtPerIncrement.Text = "Number of Intervals"
		Me.txtPerIncrement.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.txtResolution.BackColor = System.Drawing.SystemColors.Control
		Me.txtResolution.Cursor = System.Windows.Forms.Cursors.Default
		Me.txtResolution.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtResolution.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtResolution.Location = New System.Drawing.Point(10, 10)
		Me.txtResolution.Name = "txtResolution"
		Me.txtResolution.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtResolution.Size = New System.Drawing.Size(494, 30)
		Me.txtResolution.TabIndex = 5
		Me.txtResolution.Text = "Select the horizontal/vertical resolution of your rose diagram."
		Me.grpHorizontalSpecifications.Controls.Add(Me.cmbHorizontalResolution)
		Me.grpHorizontalSpecifications.Controls.Add(Me.txtPerIncrement)
		Me.grpHorizontalSpecifications.Location = New System.Drawing.Point(8, 56)
		Me.grpHorizontalSpecifications.Name = "grpHorizontalSpecifications"
		Me.grpHorizontalSpecifications.Size = New System.Drawing.Size(424, 80)
		Me.grpHorizontalSpecifications.TabIndex = 10
		Me.grpHorizontalSpecifications.TabStop = False
		Me.grpHorizontalSpecifications.Text = "Horizontal Resolution"
		Me.cmbHorizontalResolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbHorizontalResolution.Location = New System.Drawing.Point(160, 32)
		Me.cmbHorizontalResolution.Name = "cmbHorizontalResolution"
		Me.cmbHorizontalResolution.Size = New System.Drawing.Size(112, 24)
		Me.cmbHorizontalResolution.TabIndex = 10
		Me.grpVerticalResolution.Controls.Add(Me.cmbVerticalResolution)
		Me.grpVerticalResolution.Controls.Add(Me.Label7)
		Me.grpVerticalResolution.Controls.Add(Me.Label6)
		Me.grpVerticalResolution.Controls.Add(Me.txtMinimumAngle)
		Me.grpVerticalResolution.Controls.Add(Me.Label5)
		Me.grpVerticalResolution.Controls.Add(Me.Label4)
		Me.grpVerticalResolution.Controls.Add(Me.txtMaximumAngle)
		Me.grpVerticalResolution.Controls.Add(Me.Label3)
		Me.grpVerticalResolution.Location = New System.Drawing.Point(8, 144)
		Me.grpVerticalResolution.Name = "grpVerticalResolution"
		Me.grpVerticalResolution.Size = New System.Drawing.Size(424, 152)
		Me.grpVerticalResolution.TabIndex = 11
		Me.grpVerticalResolution.TabStop = False
		Me.grpVerticalResolution.Text = "Vertical Resolution"
		Me.cmbVerticalResolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbVerticalResolution.Location = New System.Drawing.Point(160, 96)
		Me.cmbVerticalResolution.Name = "cmbVerticalResolution"
		Me.cmbVerticalResolution.Size = New System.Drawing.Size(112, 24)
		Me.cmbVerticalResolution.TabIndex = 20
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(288, 72)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(104, 24)
		Me.Label7.TabIndex = 19
		Me.Label7.Text = "<=Min degrees"
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(288, 32)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(88, 24)
		Me.Label6.TabIndex = 18
		Me.Label6.Text = "<=0 degrees"
		Me.txtMinimumAngle.Location = New System.Drawing.Point(160, 32)
		Me.txtMinimumAngle.Name = "txtMinimumAngle"
		Me.txtMinimumAngle.Size = New System.Drawing.Size(112, 23)
		Me.txtMinimumAngle.TabIndex = 17
		Me.txtMinimumAngle.Text = ""
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 32)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(136, 24)
		Me.Label5.TabIndex = 16
		Me.Label5.Text = "Minimum Dip"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 64)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(136, 24)
		Me.Label4.TabIndex = 15
		Me.Label4.Text = "Maximum Dip"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.txtMaximumAngle.Location = New System.Drawing.Point(160, 64)
		Me.txtMaximumAngle.Name = "txtMaximumAngle"
		Me.txtMaximumAngle.Size = New System.Drawing.Size(112, 23)
		Me.txtMaximumAngle.TabIndex = 14
		Me.txtMaximumAngle.Text = ""
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 96)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(136, 24)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "Number of Intervals"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(458, 354)
		Me.Controls.Add(Me.grpVerticalResolution)
		Me.Controls.Add(Me.grpHorizontalSpecifications)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.cmbCancel)
		Me.Controls.Add(Me.cmbDrawRose)
		Me.Controls.Add(Me.txtResolution)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(190, 87)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRoseDegreeResolution"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Tag = "frmRoseDegreeResolution"
		Me.Text = "Rose Resolution"
		Me.grpHorizontalSpecifications.ResumeLayout(False)
		Me.grpVerticalResolution.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmbCancel As System.Windows.Forms.Button
	Public WithEvents cmbDrawRose As System.Windows.Forms.Button
	Public WithEvents txtPerIncrement As System.Windows.Forms.Label
	Public WithEvents txtResolution As System.Windows.Forms.Label
	Friend WithEvents grpHorizontalSpecifications As System.Windows.Forms.GroupBox
	Friend WithEvents grpVerticalResolution As System.Windows.Forms.GroupBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents cmbHorizontalResolution As System.Windows.Forms.ComboBox
	Friend WithEvents txtMaximumAngle As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtMinimumAngle As System.Windows.Forms.TextBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents cmbVerticalResolution As System.Windows.Forms.ComboBox
#End Region 
End Class
