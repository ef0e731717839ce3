Partial Class frmLicenseAgreements
  Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
  Dim components As System.ComponentModel.IContainer

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
    If Disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(Disposing)
  End Sub

<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLicenseAgreements))
    Me.Label1 = New System.Windows.Forms.Label
    Me.PictureBox1 = New System.Windows.Forms.PictureBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.pbxStanford = New System.Windows.Forms.PictureBox
    Me.Button1 = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(8, 16)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(424, 32)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "SADA License Agreement"
    '
    'PictureBox1
    '
    Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(16, 56)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(608, 600)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox1.TabIndex = 1
    Me.PictureBox1.TabStop = False
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(16, 664)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(424, 32)
    Me.Label2.TabIndex = 2
    Me.Label2.Text = "GSLIB Agreement"
    '
    'Label3
    '
    Me.Label3.Location = New System.Drawing.Point(16, 696)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(608, 48)
    Me.Label3.TabIndex = 3
    Me.Label3.Text = "Some of SADA's geostatisical routines including kriging, simulation, and variogra" & _
        "phy were based on the Stanford Code ""Geostatistical  Software Library "" or GSLIB" & _
        ". Use of code in this way is permitted as long as the following license remains " & _
        "in tact."
    '
    'pbxStanford
    '
    Me.pbxStanford.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pbxStanford.Image = CType(resources.GetObject("pbxStanford.Image"), System.Drawing.Image)
    Me.pbxStanford.Location = New System.Drawing.Point(16, 744)
    Me.pbxStanford.Name = "pbxStanford"
    Me.pbxStanford.Size = New System.Drawing.Size(608, 256)
    Me.pbxStanford.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.pbxStanford.TabIndex = 4
    Me.pbxStanford.TabStop = False
    '
    'Button1
    '
    Me.Button1.BackColor = System.Drawing.SystemColors.Control
    Me.Button1.Location = New System.Drawing.Point(512, 1008)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(80, 32)
    Me.Button1.TabIndex = 5
    Me.Button1.Text = "OK"
    '
    'frmLicenseAgreements
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
    Me.AutoScroll = True
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(645, 768)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.pbxStanford)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.Label1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmLicenseAgreements"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "License Agreements"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents pbxStanford As System.Windows.Forms.PictureBox
  Friend WithEvents Button1 As System.Windows.Forms.Button
#End Region
End Class
