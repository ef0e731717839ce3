<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbout
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.pbx3dIcon = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmdLicenseAgreements = New System.Windows.Forms.Button
        Me.lblExactVersionNumber = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'pbx3dIcon
        '
        Me.pbx3dIcon.Image = CType(resources.GetObject("pbx3dIcon.Image"), System.Drawing.Image)
        Me.pbx3dIcon.Location = New System.Drawing.Point(288, 8)
        Me.pbx3dIcon.Name = "pbx3dIcon"
        Me.pbx3dIcon.Size = New System.Drawing.Size(104, 64)
        Me.pbx3dIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbx3dIcon.TabIndex = 0
        Me.pbx3dIcon.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(280, 72)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 88)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(568, 352)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'cmdLicenseAgreements
        '
        Me.cmdLicenseAgreements.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLicenseAgreements.Location = New System.Drawing.Point(408, 496)
        Me.cmdLicenseAgreements.Name = "cmdLicenseAgreements"
        Me.cmdLicenseAgreements.Size = New System.Drawing.Size(144, 32)
        Me.cmdLicenseAgreements.TabIndex = 3
        Me.cmdLicenseAgreements.Text = "License Agreements"
        '
        'lblExactVersionNumber
        '
        Me.lblExactVersionNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExactVersionNumber.Location = New System.Drawing.Point(8, 448)
        Me.lblExactVersionNumber.Name = "lblExactVersionNumber"
        Me.lblExactVersionNumber.Size = New System.Drawing.Size(544, 32)
        Me.lblExactVersionNumber.TabIndex = 4
        Me.lblExactVersionNumber.Text = "Label1"
        Me.lblExactVersionNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(578, 554)
        Me.Controls.Add(Me.lblExactVersionNumber)
        Me.Controls.Add(Me.cmdLicenseAgreements)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pbx3dIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About SADA"
        Me.ResumeLayout(False)

	End Sub
#End Region
    Friend WithEvents lblExactVersionNumber As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdLicenseAgreements As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbx3dIcon As System.Windows.Forms.PictureBox
End Class
