<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBetaDistributionChoices
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBetaDistributionChoices))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdPreview = New System.Windows.Forms.Button
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.lblSigma = New System.Windows.Forms.Label
        Me.lblMu = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pbxProfessionalJudgementEntry = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(365, 263)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(79, 26)
        Me.cmdStepHelp.TabIndex = 11
        Me.cmdStepHelp.Text = "Help"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(365, 226)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(78, 31)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(365, 187)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(78, 31)
        Me.cmdOk.TabIndex = 8
        Me.cmdOk.Text = "Use This"
        '
        'cmdPreview
        '
        Me.cmdPreview.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPreview.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPreview.Location = New System.Drawing.Point(365, 148)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPreview.Size = New System.Drawing.Size(78, 30)
        Me.cmdPreview.TabIndex = 3
        Me.cmdPreview.Text = "Preview"
        '
        'Text2
        '
        Me.Text2.AcceptsReturn = True
        Me.Text2.AutoSize = False
        Me.Text2.BackColor = System.Drawing.SystemColors.Window
        Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text2.Location = New System.Drawing.Point(413, 49)
        Me.Text2.MaxLength = 0
        Me.Text2.Name = "Text2"
        Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text2.Size = New System.Drawing.Size(68, 24)
        Me.Text2.TabIndex = 2
        Me.Text2.Text = ""
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.AutoSize = False
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(413, 20)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(68, 23)
        Me.Text1.TabIndex = 1
        Me.Text1.Text = ""
        '
        'lblSigma
        '
        Me.lblSigma.BackColor = System.Drawing.SystemColors.Control
        Me.lblSigma.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSigma.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSigma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSigma.Location = New System.Drawing.Point(365, 118)
        Me.lblSigma.Name = "lblSigma"
        Me.lblSigma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSigma.Size = New System.Drawing.Size(155, 21)
        Me.lblSigma.TabIndex = 10
        Me.lblSigma.Text = "Sigma"
        '
        'lblMu
        '
        Me.lblMu.BackColor = System.Drawing.SystemColors.Control
        Me.lblMu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMu.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMu.Location = New System.Drawing.Point(365, 89)
        Me.lblMu.Name = "lblMu"
        Me.lblMu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMu.Size = New System.Drawing.Size(155, 21)
        Me.lblMu.TabIndex = 6
        Me.lblMu.Text = "Mu"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(365, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(49, 21)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Beta"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(365, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(49, 21)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Alpha"
        '
        'pbxProfessionalJudgementEntry
        '
        Me.pbxProfessionalJudgementEntry.BackColor = System.Drawing.Color.White
        Me.pbxProfessionalJudgementEntry.Location = New System.Drawing.Point(8, 8)
        Me.pbxProfessionalJudgementEntry.Name = "pbxProfessionalJudgementEntry"
        Me.pbxProfessionalJudgementEntry.Size = New System.Drawing.Size(344, 288)
        Me.pbxProfessionalJudgementEntry.TabIndex = 12
        Me.pbxProfessionalJudgementEntry.TabStop = False
        '
        'frmBetaDistributionChoices
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(535, 305)
        Me.Controls.Add(Me.pbxProfessionalJudgementEntry)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.lblSigma)
        Me.Controls.Add(Me.lblMu)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(185, 159)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBetaDistributionChoices"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Beta Distribution"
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdPreview As System.Windows.Forms.Button
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents lblSigma As System.Windows.Forms.Label
    Public WithEvents lblMu As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbxProfessionalJudgementEntry As System.Windows.Forms.PictureBox
#End Region
End Class
