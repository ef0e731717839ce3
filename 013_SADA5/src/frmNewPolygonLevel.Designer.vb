<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewPolygonLevel
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Public Sub New()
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmbPolygonLevels As System.Windows.Forms.ComboBox
	Public WithEvents txtNewPolygonLevelName As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNewPolygonLevel))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmbPolygonLevels = New System.Windows.Forms.ComboBox
		Me.txtNewPolygonLevelName = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmdImport = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(224, 80)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(72, 32)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.Text = "Cancel"
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(128, 80)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 32)
		Me.cmdOK.TabIndex = 4
		Me.cmdOK.Text = "OK"
		Me.cmbPolygonLevels.BackColor = System.Drawing.SystemColors.Window
		Me.cmbPolygonLevels.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbPolygonLevels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPolygonLevels.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbPolygonLevels.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbPolygonLevels.Location = New System.Drawing.Point(106, 38)
		Me.cmbPolygonLevels.Name = "cmbPolygonLevels"
		Me.cmbPolygonLevels.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbPolygonLevels.Size = New System.Drawing.Size(190, 24)
		Me.cmbPolygonLevels.TabIndex = 2
		Me.txtNewPolygonLevelName.AcceptsReturn = True
		Me.txtNewPolygonLevelName.AutoSize = False
		Me.txtNewPolygonLevelName.BackColor = System.Drawing.SystemColors.Window
		Me.txtNewPolygonLevelName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNewPolygonLevelName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNewPolygonLevelName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNewPolygonLevelName.Location = New System.Drawing.Point(106, 7)
		Me.txtNewPolygonLevelName.MaxLength = 0
		Me.txtNewPolygonLevelName.Name = "txtNewPolygonLevelName"
		Me.txtNewPolygonLevelName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNewPolygonLevelName.Size = New System.Drawing.Size(190, 24)
		Me.txtNewPolygonLevelName.TabIndex = 0
		Me.txtNewPolygonLevelName.Text = ""
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(10, 41)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(86, 19)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Based On"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(10, 10)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(86, 20)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "New Name"
		Me.cmdImport.Location = New System.Drawing.Point(8, 80)
		Me.cmdImport.Name = "cmdImport"
		Me.cmdImport.Size = New System.Drawing.Size(88, 32)
		Me.cmdImport.TabIndex = 6
		Me.cmdImport.Text = "Import..."
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(314, 122)
		Me.Controls.Add(Me.cmdImport)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmbPolygonLevels)
		Me.Controls.Add(Me.txtNewPolygonLevelName)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(452, 305)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNewPolygonLevel"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "New Polygon Layer"
		Me.ResumeLayout(False)
	End Sub
	Friend WithEvents cmdImport As System.Windows.Forms.Button
#End Region 
End Class
