Partial Class frmAdvancedProgress
    Inherits System.Windows.Forms.Form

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

    Public WithEvents pbFirstBar As System.Windows.Forms.ProgressBar
    Public WithEvents pbSecondBar As System.Windows.Forms.ProgressBar
    Public WithEvents pbThirdBar As System.Windows.Forms.ProgressBar
    Public WithEvents pbFourthBar As System.Windows.Forms.ProgressBar
    Public WithEvents pbFifthBar As System.Windows.Forms.ProgressBar
    Private WithEvents lblFirstLabel As System.Windows.Forms.Label
    Private WithEvents lblSecondLabel As System.Windows.Forms.Label
    Private WithEvents lblThirdLabel As System.Windows.Forms.Label
    Private WithEvents lblFourthLabel As System.Windows.Forms.Label
    Private WithEvents lblFifthLabel As System.Windows.Forms.Label
    Private WithEvents lblGeneralMessage As System.Windows.Forms.Label
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmdGoodEnough As System.Windows.Forms.Button
    Friend WithEvents cmdSkip As System.Windows.Forms.Button
    Friend WithEvents pbxProgress As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLegend As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAdvancedProgress))
        Me.pbFirstBar = New System.Windows.Forms.ProgressBar
        Me.pbSecondBar = New System.Windows.Forms.ProgressBar
        Me.pbThirdBar = New System.Windows.Forms.ProgressBar
        Me.pbFourthBar = New System.Windows.Forms.ProgressBar
        Me.pbFifthBar = New System.Windows.Forms.ProgressBar
        Me.lblFirstLabel = New System.Windows.Forms.Label
        Me.lblSecondLabel = New System.Windows.Forms.Label
        Me.lblThirdLabel = New System.Windows.Forms.Label
        Me.lblFourthLabel = New System.Windows.Forms.Label
        Me.lblFifthLabel = New System.Windows.Forms.Label
        Me.lblGeneralMessage = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdGoodEnough = New System.Windows.Forms.Button
        Me.cmdSkip = New System.Windows.Forms.Button
        Me.pbxProgress = New System.Windows.Forms.PictureBox
        Me.pbxLegend = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'pbFirstBar
        '
        Me.pbFirstBar.Location = New System.Drawing.Point(8, 56)
        Me.pbFirstBar.Name = "pbFirstBar"
        Me.pbFirstBar.Size = New System.Drawing.Size(408, 16)
        Me.pbFirstBar.TabIndex = 0
        Me.pbFirstBar.Visible = False
        '
        'pbSecondBar
        '
        Me.pbSecondBar.Location = New System.Drawing.Point(8, 128)
        Me.pbSecondBar.Name = "pbSecondBar"
        Me.pbSecondBar.Size = New System.Drawing.Size(408, 16)
        Me.pbSecondBar.TabIndex = 1
        Me.pbSecondBar.Visible = False
        '
        'pbThirdBar
        '
        Me.pbThirdBar.Location = New System.Drawing.Point(8, 208)
        Me.pbThirdBar.Name = "pbThirdBar"
        Me.pbThirdBar.Size = New System.Drawing.Size(408, 16)
        Me.pbThirdBar.TabIndex = 2
        Me.pbThirdBar.Visible = False
        '
        'pbFourthBar
        '
        Me.pbFourthBar.Location = New System.Drawing.Point(8, 288)
        Me.pbFourthBar.Name = "pbFourthBar"
        Me.pbFourthBar.Size = New System.Drawing.Size(408, 16)
        Me.pbFourthBar.TabIndex = 3
        Me.pbFourthBar.Visible = False
        '
        'pbFifthBar
        '
        Me.pbFifthBar.Location = New System.Drawing.Point(8, 368)
        Me.pbFifthBar.Name = "pbFifthBar"
        Me.pbFifthBar.Size = New System.Drawing.Size(408, 16)
        Me.pbFifthBar.TabIndex = 4
        Me.pbFifthBar.Visible = False
        '
        'lblFirstLabel
        '
        Me.lblFirstLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblFirstLabel.Location = New System.Drawing.Point(8, 8)
        Me.lblFirstLabel.Name = "lblFirstLabel"
        Me.lblFirstLabel.Size = New System.Drawing.Size(408, 40)
        Me.lblFirstLabel.TabIndex = 5
        Me.lblFirstLabel.Text = "lblFirstLabel"
        Me.lblFirstLabel.Visible = False
        '
        'lblSecondLabel
        '
        Me.lblSecondLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblSecondLabel.Location = New System.Drawing.Point(8, 80)
        Me.lblSecondLabel.Name = "lblSecondLabel"
        Me.lblSecondLabel.Size = New System.Drawing.Size(408, 40)
        Me.lblSecondLabel.TabIndex = 6
        Me.lblSecondLabel.Text = "lblSecondLabel"
        Me.lblSecondLabel.Visible = False
        '
        'lblThirdLabel
        '
        Me.lblThirdLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblThirdLabel.Location = New System.Drawing.Point(8, 160)
        Me.lblThirdLabel.Name = "lblThirdLabel"
        Me.lblThirdLabel.Size = New System.Drawing.Size(408, 40)
        Me.lblThirdLabel.TabIndex = 7
        Me.lblThirdLabel.Text = "lblThirdLabel"
        Me.lblThirdLabel.Visible = False
        '
        'lblFourthLabel
        '
        Me.lblFourthLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblFourthLabel.Location = New System.Drawing.Point(8, 240)
        Me.lblFourthLabel.Name = "lblFourthLabel"
        Me.lblFourthLabel.Size = New System.Drawing.Size(408, 40)
        Me.lblFourthLabel.TabIndex = 8
        Me.lblFourthLabel.Text = "lblFourthLabel"
        Me.lblFourthLabel.Visible = False
        '
        'lblFifthLabel
        '
        Me.lblFifthLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblFifthLabel.Location = New System.Drawing.Point(8, 320)
        Me.lblFifthLabel.Name = "lblFifthLabel"
        Me.lblFifthLabel.Size = New System.Drawing.Size(408, 40)
        Me.lblFifthLabel.TabIndex = 9
        Me.lblFifthLabel.Text = "lblFifthLabel"
        Me.lblFifthLabel.Visible = False
        '
        'lblGeneralMessage
        '
        Me.lblGeneralMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lblGeneralMessage.Location = New System.Drawing.Point(8, 400)
        Me.lblGeneralMessage.Name = "lblGeneralMessage"
        Me.lblGeneralMessage.Size = New System.Drawing.Size(416, 40)
        Me.lblGeneralMessage.TabIndex = 10
        Me.lblGeneralMessage.Text = "lblGeneralMessage"
        Me.lblGeneralMessage.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCancel.Location = New System.Drawing.Point(304, 456)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(120, 32)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(250, 250)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmdGoodEnough
        '
        Me.cmdGoodEnough.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdGoodEnough.Location = New System.Drawing.Point(120, 456)
        Me.cmdGoodEnough.Name = "cmdGoodEnough"
        Me.cmdGoodEnough.Size = New System.Drawing.Size(144, 32)
        Me.cmdGoodEnough.TabIndex = 12
        Me.cmdGoodEnough.Text = "Good Enough"
        Me.cmdGoodEnough.Visible = False
        '
        'cmdSkip
        '
        Me.cmdSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSkip.Location = New System.Drawing.Point(8, 456)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.Size = New System.Drawing.Size(104, 32)
        Me.cmdSkip.TabIndex = 13
        Me.cmdSkip.Text = "Skip"
        Me.cmdSkip.Visible = False
        '
        'pbxProgress
        '
        Me.pbxProgress.BackColor = System.Drawing.Color.White
        Me.pbxProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxProgress.Location = New System.Drawing.Point(440, 8)
        Me.pbxProgress.Name = "pbxProgress"
        Me.pbxProgress.Size = New System.Drawing.Size(488, 432)
        Me.pbxProgress.TabIndex = 14
        Me.pbxProgress.TabStop = False
        '
        'pbxLegend
        '
        Me.pbxLegend.BackColor = System.Drawing.Color.White
        Me.pbxLegend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLegend.Location = New System.Drawing.Point(928, 8)
        Me.pbxLegend.Name = "pbxLegend"
        Me.pbxLegend.Size = New System.Drawing.Size(96, 432)
        Me.pbxLegend.TabIndex = 15
        Me.pbxLegend.TabStop = False
        '
        'frmAdvancedProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(1034, 506)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.pbxLegend)
        Me.Controls.Add(Me.pbxProgress)
        Me.Controls.Add(Me.cmdSkip)
        Me.Controls.Add(Me.cmdGoodEnough)
        Me.Controls.Add(Me.lblGeneralMessage)
        Me.Controls.Add(Me.lblFifthLabel)
        Me.Controls.Add(Me.lblFourthLabel)
        Me.Controls.Add(Me.lblThirdLabel)
        Me.Controls.Add(Me.lblSecondLabel)
        Me.Controls.Add(Me.lblFirstLabel)
        Me.Controls.Add(Me.pbFifthBar)
        Me.Controls.Add(Me.pbFourthBar)
        Me.Controls.Add(Me.pbThirdBar)
        Me.Controls.Add(Me.pbSecondBar)
        Me.Controls.Add(Me.pbFirstBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdvancedProgress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAdvancedProgress"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
