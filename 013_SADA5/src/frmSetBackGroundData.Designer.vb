<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetBackGroundData
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmbBackGroundData As System.Windows.Forms.ComboBox
	Public WithEvents lblSetBackGroundData As System.Windows.Forms.Label

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSetBackGroundData))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmbBackGroundData = New System.Windows.Forms.ComboBox
        Me.lblSetBackGroundData = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(232, 96)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(93, 29)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(128, 96)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(94, 29)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'cmbBackGroundData
        '
        Me.cmbBackGroundData.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBackGroundData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBackGroundData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBackGroundData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBackGroundData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBackGroundData.Location = New System.Drawing.Point(17, 55)
        Me.cmbBackGroundData.Name = "cmbBackGroundData"
        Me.cmbBackGroundData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBackGroundData.Size = New System.Drawing.Size(314, 24)
        Me.cmbBackGroundData.TabIndex = 1
        '
        'lblSetBackGroundData
        '
        Me.lblSetBackGroundData.BackColor = System.Drawing.SystemColors.Control
        Me.lblSetBackGroundData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSetBackGroundData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetBackGroundData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSetBackGroundData.Location = New System.Drawing.Point(24, 8)
        Me.lblSetBackGroundData.Name = "lblSetBackGroundData"
        Me.lblSetBackGroundData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSetBackGroundData.Size = New System.Drawing.Size(327, 32)
        Me.lblSetBackGroundData.TabIndex = 0
        Me.lblSetBackGroundData.Text = "Please choose from the available background data sets."
        '
        'frmSetBackGroundData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(367, 135)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmbBackGroundData)
        Me.Controls.Add(Me.lblSetBackGroundData)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(352, 213)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetBackGroundData"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Background Data"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
