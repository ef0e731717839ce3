Partial Class frmStepDrawGriddedData

    'UPGRADE_WARNING: Form overrides dispose to clean up component list. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A198B4AD-63EA-476F-BD8A-1F6D965364D4"'
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblTypeOfData As System.Windows.Forms.Label
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepDrawGriddedData))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTypeOfData = New System.Windows.Forms.Label
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTypeOfData
        '
        Me.lblTypeOfData.Location = New System.Drawing.Point(8, 16)
        Me.lblTypeOfData.Name = "lblTypeOfData"
        Me.lblTypeOfData.Size = New System.Drawing.Size(320, 32)
        Me.lblTypeOfData.TabIndex = 0
        Me.lblTypeOfData.Text = "Gridded Data Type:"
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(248, 56)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(72, 32)
        Me.cmdStepHelp.TabIndex = 12
        Me.cmdStepHelp.Tag = "See_The_Model.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'frmStepDrawGriddedData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(352, 603)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.lblTypeOfData)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(460, 298)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepDrawGriddedData"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "View Gridded Data"
        Me.ResumeLayout(False)

    End Sub
#End Region 
    End Class
