<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmPolygonPointEditor
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPolygonPointEditor))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtNorthing = New System.Windows.Forms.TextBox
        Me.txtEasting = New System.Windows.Forms.TextBox
        Me.lblNorthing = New System.Windows.Forms.Label
        Me.lblEasting = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(84, 95)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(68, 27)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(168, 95)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(68, 27)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'txtNorthing
        '
        Me.txtNorthing.AcceptsReturn = True
        Me.txtNorthing.AutoSize = False
        Me.txtNorthing.BackColor = System.Drawing.SystemColors.Window
        Me.txtNorthing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNorthing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNorthing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNorthing.Location = New System.Drawing.Point(84, 52)
        Me.txtNorthing.MaxLength = 0
        Me.txtNorthing.Name = "txtNorthing"
        Me.txtNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNorthing.Size = New System.Drawing.Size(152, 27)
        Me.txtNorthing.TabIndex = 1
        Me.txtNorthing.Text = ""
        '
        'txtEasting
        '
        Me.txtEasting.AcceptsReturn = True
        Me.txtEasting.AutoSize = False
        Me.txtEasting.BackColor = System.Drawing.SystemColors.Window
        Me.txtEasting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEasting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEasting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEasting.Location = New System.Drawing.Point(84, 17)
        Me.txtEasting.MaxLength = 0
        Me.txtEasting.Name = "txtEasting"
        Me.txtEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEasting.Size = New System.Drawing.Size(152, 27)
        Me.txtEasting.TabIndex = 0
        Me.txtEasting.Text = ""
        '
        'lblNorthing
        '
        Me.lblNorthing.BackColor = System.Drawing.SystemColors.Control
        Me.lblNorthing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorthing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNorthing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorthing.Location = New System.Drawing.Point(8, 52)
        Me.lblNorthing.Name = "lblNorthing"
        Me.lblNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorthing.Size = New System.Drawing.Size(86, 18)
        Me.lblNorthing.TabIndex = 3
        Me.lblNorthing.Text = "Northing"
        '
        'lblEasting
        '
        Me.lblEasting.BackColor = System.Drawing.SystemColors.Control
        Me.lblEasting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEasting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEasting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEasting.Location = New System.Drawing.Point(8, 17)
        Me.lblEasting.Name = "lblEasting"
        Me.lblEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEasting.Size = New System.Drawing.Size(86, 19)
        Me.lblEasting.TabIndex = 2
        Me.lblEasting.Text = "Easting"
        '
        'frmPolygonPointEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(247, 132)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtNorthing)
        Me.Controls.Add(Me.txtEasting)
        Me.Controls.Add(Me.lblNorthing)
        Me.Controls.Add(Me.lblEasting)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(459, 323)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPolygonPointEditor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Point"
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
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtNorthing As System.Windows.Forms.TextBox
    Public WithEvents txtEasting As System.Windows.Forms.TextBox
    Public WithEvents lblNorthing As System.Windows.Forms.Label
    Public WithEvents lblEasting As System.Windows.Forms.Label
#End Region
End Class
