<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSiteBoundariesHelp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSiteBoundariesHelp))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkDontWarn = New System.Windows.Forms.CheckBox()
        Me.cmdKeep = New System.Windows.Forms.Button()
        Me.cmdAdjust = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 120)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Information"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(416, 80)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Your currently selected data seem to partially or completely fall outside your cu" & _
            "rrent site boundaries.  If you wish, SADA can adjust the site boundaries to matc" & _
            "h the current data set better."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 232)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Visual Example (not necessarily your exact situation)"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(416, 192)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'chkDontWarn
        '
        Me.chkDontWarn.Location = New System.Drawing.Point(16, 376)
        Me.chkDontWarn.Name = "chkDontWarn"
        Me.chkDontWarn.Size = New System.Drawing.Size(296, 24)
        Me.chkDontWarn.TabIndex = 2
        Me.chkDontWarn.Text = "Do not warn me in the future for this data set."
        '
        'cmdKeep
        '
        Me.cmdKeep.Location = New System.Drawing.Point(16, 416)
        Me.cmdKeep.Name = "cmdKeep"
        Me.cmdKeep.Size = New System.Drawing.Size(432, 32)
        Me.cmdKeep.TabIndex = 3
        Me.cmdKeep.Text = "Keep the site boundaries"
        '
        'cmdAdjust
        '
        Me.cmdAdjust.Location = New System.Drawing.Point(16, 464)
        Me.cmdAdjust.Name = "cmdAdjust"
        Me.cmdAdjust.Size = New System.Drawing.Size(432, 32)
        Me.cmdAdjust.TabIndex = 4
        Me.cmdAdjust.Text = "Adjust the site boundaries to the data for me"
        '
        'frmSiteBoundariesHelp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(458, 514)
        Me.Controls.Add(Me.cmdAdjust)
        Me.Controls.Add(Me.cmdKeep)
        Me.Controls.Add(Me.chkDontWarn)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSiteBoundariesHelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "You might need to look at your site boundaries..."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkDontWarn As System.Windows.Forms.CheckBox
    Friend WithEvents cmdKeep As System.Windows.Forms.Button
    Friend WithEvents cmdAdjust As System.Windows.Forms.Button
End Class
