<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeSoftModel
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
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents cmdStepHelp As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmbChemicalName As System.Windows.Forms.ComboBox
	Public WithEvents cmbMediaType As System.Windows.Forms.ComboBox
	Public WithEvents txtThreshold As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChangeSoftModel))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdStepHelp = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.cmdOk = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cmbChemicalName = New System.Windows.Forms.ComboBox
		Me.cmbMediaType = New System.Windows.Forms.ComboBox
		Me.txtThreshold = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStepHelp.Location = New System.Drawing.Point(198, 196)
		Me.cmdStepHelp.Name = "cmdStepHelp"
		Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStepHelp.Size = New System.Drawing.Size(62, 22)
		Me.cmdStepHelp.TabIndex = 9
		Me.cmdStepHelp.Text = "Help"
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(85, 197)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(69, 21)
		Me.Command1.TabIndex = 7
		Me.Command1.Text = "Cancel"
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(13, 197)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(69, 20)
		Me.cmdOk.TabIndex = 6
		Me.cmdOk.Text = "OK"
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(cmbChemicalName)
		Me.Frame1.Controls.Add(cmbMediaType)
		Me.Frame1.Controls.Add(txtThreshold)
		Me.Frame1.Controls.Add(Label1)
		Me.Frame1.Controls.Add(Label3)
		Me.Frame1.Controls.Add(Label4)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(10, 20)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(250, 168)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Data Selection"
		Me.cmbChemicalName.BackColor = System.Drawing.SystemColors.Window
		Me.cmbChemicalName.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbChemicalName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbChemicalName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbChemicalName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbChemicalName.Location = New System.Drawing.Point(88, 69)
		Me.cmbChemicalName.Name = "cmbChemicalName"
		Me.cmbChemicalName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbChemicalName.Size = New System.Drawing.Size(155, 24)
		Me.cmbChemicalName.TabIndex = 3
		Me.cmbMediaType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbMediaType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbMediaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMediaType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbMediaType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbMediaType.Location = New System.Drawing.Point(88, 32)
		Me.cmbMediaType.Name = "cmbMediaType"
		Me.cmbMediaType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbMediaType.Size = New System.Drawing.Size(155, 24)
		Me.cmbMediaType.TabIndex = 2
		Me.txtThreshold.AcceptsReturn = True
		Me.txtThreshold.AutoSize = False
		Me.txtThreshold.BackColor = System.Drawing.SystemColors.Window
		Me.txtThreshold.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtThreshold.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtThreshold.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtThreshold.Location = New System.Drawing.Point(88, 118)
		Me.txtThreshold.MaxLength = 0
		Me.txtThreshold.Name = "txtThreshold"
		Me.txtThreshold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtThreshold.Size = New System.Drawing.Size(155, 24)
		Me.txtThreshold.TabIndex = 1
		Me.txtThreshold.Text = ""
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(10, 118)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(70, 21)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "Threshold"
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(10, 30)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(58, 20)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Media"
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(10, 69)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(58, 21)
		Me.Label4.TabIndex = 4
		Me.Label4.Text = "Name"
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(291, 225)
		Me.Controls.Add(cmdStepHelp)
		Me.Controls.Add(Command1)
		Me.Controls.Add(cmdOk)
		Me.Controls.Add(Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(287, 132)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmChangeSoftModel"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Data Support"
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
