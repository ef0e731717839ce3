Partial Class frmStepLISAStepParameters
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepLISAStepParameters))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.txtLISASearchRadius = New System.Windows.Forms.TextBox
        Me.frameLISAChoice = New System.Windows.Forms.GroupBox
        Me.optGearysC = New System.Windows.Forms.RadioButton
        Me.optRipleysK = New System.Windows.Forms.RadioButton
        Me.optMoransI = New System.Windows.Forms.RadioButton
        Me.lblLISAMainCaption = New System.Windows.Forms.Label
        Me.lblLISASearchRadius = New System.Windows.Forms.Label
        Me.frameLISAChoice.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(6, 187)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(62, 22)
        Me.cmdStepHelp.TabIndex = 7
        Me.cmdStepHelp.Tag = "Set_LISA_Parameters.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'txtLISASearchRadius
        '
        Me.txtLISASearchRadius.AcceptsReturn = True
        Me.txtLISASearchRadius.AutoSize = False
        Me.txtLISASearchRadius.BackColor = System.Drawing.SystemColors.Window
        Me.txtLISASearchRadius.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLISASearchRadius.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLISASearchRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLISASearchRadius.Location = New System.Drawing.Point(168, 155)
        Me.txtLISASearchRadius.MaxLength = 0
        Me.txtLISASearchRadius.Name = "txtLISASearchRadius"
        Me.txtLISASearchRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLISASearchRadius.Size = New System.Drawing.Size(97, 25)
        Me.txtLISASearchRadius.TabIndex = 4
        Me.txtLISASearchRadius.Text = ""
        '
        'frameLISAChoice
        '
        Me.frameLISAChoice.BackColor = System.Drawing.Color.White
        Me.frameLISAChoice.Controls.Add(Me.optGearysC)
        Me.frameLISAChoice.Controls.Add(Me.optRipleysK)
        Me.frameLISAChoice.Controls.Add(Me.optMoransI)
        Me.frameLISAChoice.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameLISAChoice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameLISAChoice.Location = New System.Drawing.Point(7, 38)
        Me.frameLISAChoice.Name = "frameLISAChoice"
        Me.frameLISAChoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameLISAChoice.Size = New System.Drawing.Size(258, 110)
        Me.frameLISAChoice.TabIndex = 0
        Me.frameLISAChoice.TabStop = False
        Me.frameLISAChoice.Text = "Local Index Approach"
        '
        'optGearysC
        '
        Me.optGearysC.BackColor = System.Drawing.Color.White
        Me.optGearysC.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGearysC.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGearysC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGearysC.Location = New System.Drawing.Point(12, 80)
        Me.optGearysC.Name = "optGearysC"
        Me.optGearysC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGearysC.Size = New System.Drawing.Size(168, 22)
        Me.optGearysC.TabIndex = 3
        Me.optGearysC.TabStop = True
        Me.optGearysC.Text = "Geary's C"
        '
        'optRipleysK
        '
        Me.optRipleysK.BackColor = System.Drawing.Color.White
        Me.optRipleysK.Checked = True
        Me.optRipleysK.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRipleysK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRipleysK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRipleysK.Location = New System.Drawing.Point(12, 26)
        Me.optRipleysK.Name = "optRipleysK"
        Me.optRipleysK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRipleysK.Size = New System.Drawing.Size(168, 22)
        Me.optRipleysK.TabIndex = 2
        Me.optRipleysK.TabStop = True
        Me.optRipleysK.Text = "Ripley's K"
        '
        'optMoransI
        '
        Me.optMoransI.BackColor = System.Drawing.Color.White
        Me.optMoransI.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMoransI.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMoransI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMoransI.Location = New System.Drawing.Point(12, 54)
        Me.optMoransI.Name = "optMoransI"
        Me.optMoransI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMoransI.Size = New System.Drawing.Size(168, 22)
        Me.optMoransI.TabIndex = 1
        Me.optMoransI.TabStop = True
        Me.optMoransI.Text = "Moran's I"
        '
        'lblLISAMainCaption
        '
        Me.lblLISAMainCaption.BackColor = System.Drawing.Color.White
        Me.lblLISAMainCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLISAMainCaption.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLISAMainCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLISAMainCaption.Location = New System.Drawing.Point(8, 10)
        Me.lblLISAMainCaption.Name = "lblLISAMainCaption"
        Me.lblLISAMainCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLISAMainCaption.Size = New System.Drawing.Size(294, 23)
        Me.lblLISAMainCaption.TabIndex = 6
        Me.lblLISAMainCaption.Text = "Local Index Of Spatial Association (LISA)"
        '
        'lblLISASearchRadius
        '
        Me.lblLISASearchRadius.BackColor = System.Drawing.Color.White
        Me.lblLISASearchRadius.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLISASearchRadius.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLISASearchRadius.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLISASearchRadius.Location = New System.Drawing.Point(6, 156)
        Me.lblLISASearchRadius.Name = "lblLISASearchRadius"
        Me.lblLISASearchRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLISASearchRadius.Size = New System.Drawing.Size(146, 24)
        Me.lblLISASearchRadius.TabIndex = 5
        Me.lblLISASearchRadius.Text = "Search Radius"
        '
        'frmStepLISAStepParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(140, 539)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.txtLISASearchRadius)
        Me.Controls.Add(Me.frameLISAChoice)
        Me.Controls.Add(Me.lblLISAMainCaption)
        Me.Controls.Add(Me.lblLISASearchRadius)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(652, 206)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepLISAStepParameters"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "LISA"
        Me.frameLISAChoice.ResumeLayout(False)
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
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
    Public WithEvents txtLISASearchRadius As System.Windows.Forms.TextBox
    Public WithEvents frameLISAChoice As System.Windows.Forms.GroupBox
    Public WithEvents lblLISAMainCaption As System.Windows.Forms.Label
    Public WithEvents lblLISASearchRadius As System.Windows.Forms.Label
    Public WithEvents optGearysC As System.Windows.Forms.RadioButton
    Public WithEvents optRipleysK As System.Windows.Forms.RadioButton
    Public WithEvents optMoransI As System.Windows.Forms.RadioButton
#End Region
End Class
