Partial Class frmNewLayerDesign
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNewLayerDesign))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmbFinished = New System.Windows.Forms.Button
		Me.cmbOK = New System.Windows.Forms.Button
		Me.cmbxBasedOn = New System.Windows.Forms.ComboBox
		Me.txtbxNewName = New System.Windows.Forms.TextBox
		Me.txtBasedOn = New System.Windows.Forms.Label
		Me.txtNewName = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmbFinished.BackColor = System.Drawing.SystemColors.Control
		Me.cmbFinished.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFinished.Font = New System.Drawing.Font("Arial", CType(8, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbFinished.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmbFinished.Location = New System.Drawing.Point(176, 144)
		Me.cmbFinished.Name = "cmbFinished"
		Me.cmbFinished.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbFinished.Size = New System.Drawing.Size(97, 30)
		Me.cmbFinished.TabIndex = 5
		Me.cmbFinished.Text = "Cancel"
		Me.cmbOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmbOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOK.Font = New System.Drawing.Font("Arial", CType(8, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmbOK.Location = New System.Drawing.Point(10, 144)
		Me.cmbOK.Name = "cmbOK"
		Me.cmbOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOK.Size = New System.Drawing.Size(106, 31)
		Me.cmbOK.TabIndex = 4
		Me.cmbOK.Text = "Create"
		Me.cmbxBasedOn.BackColor = System.Drawing.SystemColors.Window
		Me.cmbxBasedOn.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbxBasedOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbxBasedOn.Font = New System.Drawing.Font("Arial", CType(8, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbxBasedOn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbxBasedOn.Location = New System.Drawing.Point(10, 108)
		Me.cmbxBasedOn.Name = "cmbxBasedOn"
		Me.cmbxBasedOn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbxBasedOn.Size = New System.Drawing.Size(262, 24)
		Me.cmbxBasedOn.TabIndex = 3
		Me.txtbxNewName.AcceptsReturn = True
		Me.txtbxNewName.AutoSize = False
		Me.txtbxNewName.BackColor = System.Drawing.SystemColors.Window
		Me.txtbxNewName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtbxNewName.Font = New System.Drawing.Font("Arial", CType(8, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtbxNewName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtbxNewName.Location = New System.Drawing.Point(10, 39)
		Me.txtbxNewName.MaxLength = 0
		Me.txtbxNewName.Name = "txtbxNewName"
		Me.txtbxNewName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtbxNewName.Size = New System.Drawing.Size(262, 24)
		Me.txtbxNewName.TabIndex = 1
		Me.txtbxNewName.Text = ""
		Me.txtBasedOn.BackColor = System.Drawing.SystemColors.Control
		Me.txtBasedOn.Cursor = System.Windows.Forms.Cursors.Default
		Me.txtBasedOn.Font = New System.Drawing.Font("Arial", CType(8, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBasedOn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtBasedOn.Location = New System.Drawing.Point(10, 79)
		Me.txtBasedOn.Name = "txtBasedOn"
		Me.txtBasedOn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBasedOn.Size = New System.Drawing.Size(202, 21)
		Me.txtBasedOn.TabIndex = 2
		Me.txtBasedOn.Text = "Based On :"
		Me.txtNewName.BackColor = System.Drawing.SystemColors.Control
		Me.txtNewName.Cursor = System.Windows.Forms.Cursors.Default
		Me.txtNewName.Font = New System.Drawing.Font("Arial", CType(8, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNewName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtNewName.Location = New System.Drawing.Point(10, 10)
		Me.txtNewName.Name = "txtNewName"
		Me.txtNewName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNewName.Size = New System.Drawing.Size(270, 21)
		Me.txtNewName.TabIndex = 0
		Me.txtNewName.Text = "Name of the New Layering Scheme :"
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(290, 190)
		Me.Controls.Add(cmbFinished)
		Me.Controls.Add(cmbOK)
		Me.Controls.Add(cmbxBasedOn)
		Me.Controls.Add(txtbxNewName)
		Me.Controls.Add(txtBasedOn)
		Me.Controls.Add(txtNewName)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", CType(8, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(350, 61)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNewLayerDesign"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Create New"
		Me.ResumeLayout(False)

	End Sub
   Public WithEvents cmbFinished As System.Windows.Forms.Button
   Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmbOK As System.Windows.Forms.Button
   Public WithEvents cmbxBasedOn As System.Windows.Forms.ComboBox
   Public WithEvents txtbxNewName As System.Windows.Forms.TextBox
   Public WithEvents txtBasedOn As System.Windows.Forms.Label
	Public WithEvents txtNewName As System.Windows.Forms.Label
	'UPGRADE_NOTE: frmNewLayerDesign.Dispose method was modified to remove not clearing components to resolve Visual Basic run-time issue. See 'ms-help://MS.MSDNQTR.2003FEB.1033/vbup/1054.htm' for more information.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
#End Region 
End Class
