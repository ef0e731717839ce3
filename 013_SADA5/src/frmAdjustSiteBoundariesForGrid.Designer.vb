<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdjustSiteBoundariesForGrid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmbEWShrink As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNSAdjust As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAdjustSiteBoundariesForGrid))
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpEW = New System.Windows.Forms.GroupBox
        Me.cmbEWAdjust = New System.Windows.Forms.ComboBox
        Me.cmbEWShrink = New System.Windows.Forms.ComboBox
        Me.grpNS = New System.Windows.Forms.GroupBox
        Me.cmbNSAdjust = New System.Windows.Forms.ComboBox
        Me.cmbNSShrink = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.grpEW.SuspendLayout()
        Me.grpNS.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(544, 72)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The cell size you have selected won't divide evenly into your site boundaries. SA" & _
            "DA can either expand the site boundaries or contract them so that your requested" & _
            " cell size works. If the cell size already divides ok into either the E-W  or N-" & _
            "S direction then this group of options will be disabled."
        '
        'grpEW
        '
        Me.grpEW.Controls.Add(Me.cmbEWAdjust)
        Me.grpEW.Controls.Add(Me.cmbEWShrink)
        Me.grpEW.Location = New System.Drawing.Point(24, 96)
        Me.grpEW.Name = "grpEW"
        Me.grpEW.Size = New System.Drawing.Size(184, 104)
        Me.grpEW.TabIndex = 1
        Me.grpEW.TabStop = False
        Me.grpEW.Text = "East-West"
        '
        'cmbEWAdjust
        '
        Me.cmbEWAdjust.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEWAdjust.Items.AddRange(New Object() {"Adjust east boundary", "Adjust west boundary"})
        Me.cmbEWAdjust.Location = New System.Drawing.Point(8, 60)
        Me.cmbEWAdjust.Name = "cmbEWAdjust"
        Me.cmbEWAdjust.Size = New System.Drawing.Size(160, 24)
        Me.cmbEWAdjust.TabIndex = 1
        '
        'cmbEWShrink
        '
        Me.cmbEWShrink.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEWShrink.Items.AddRange(New Object() {"Shrink", "Expand"})
        Me.cmbEWShrink.Location = New System.Drawing.Point(8, 24)
        Me.cmbEWShrink.Name = "cmbEWShrink"
        Me.cmbEWShrink.Size = New System.Drawing.Size(160, 24)
        Me.cmbEWShrink.TabIndex = 0
        '
        'grpNS
        '
        Me.grpNS.Controls.Add(Me.cmbNSAdjust)
        Me.grpNS.Controls.Add(Me.cmbNSShrink)
        Me.grpNS.Location = New System.Drawing.Point(224, 96)
        Me.grpNS.Name = "grpNS"
        Me.grpNS.Size = New System.Drawing.Size(184, 104)
        Me.grpNS.TabIndex = 2
        Me.grpNS.TabStop = False
        Me.grpNS.Text = "North-South"
        '
        'cmbNSAdjust
        '
        Me.cmbNSAdjust.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNSAdjust.Items.AddRange(New Object() {"Adjust north boundary", "Adjust south boundary"})
        Me.cmbNSAdjust.Location = New System.Drawing.Point(8, 60)
        Me.cmbNSAdjust.Name = "cmbNSAdjust"
        Me.cmbNSAdjust.Size = New System.Drawing.Size(160, 24)
        Me.cmbNSAdjust.TabIndex = 2
        '
        'cmbNSShrink
        '
        Me.cmbNSShrink.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNSShrink.Items.AddRange(New Object() {"Shrink", "Expand"})
        Me.cmbNSShrink.Location = New System.Drawing.Point(8, 24)
        Me.cmbNSShrink.Name = "cmbNSShrink"
        Me.cmbNSShrink.Size = New System.Drawing.Size(160, 24)
        Me.cmbNSShrink.TabIndex = 1
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(424, 112)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(104, 24)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(424, 144)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 24)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'frmAdjustSiteBoundariesForGrid
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(578, 218)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grpNS)
        Me.Controls.Add(Me.grpEW)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdjustSiteBoundariesForGrid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Adjust site boundaries for the grid cell size"
        Me.grpEW.ResumeLayout(False)
        Me.grpNS.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpNS As System.Windows.Forms.GroupBox
    Friend WithEvents grpEW As System.Windows.Forms.GroupBox
    Friend WithEvents cmbEWAdjust As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNSShrink As System.Windows.Forms.ComboBox
End Class
