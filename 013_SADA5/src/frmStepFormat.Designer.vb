<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStepFormat
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepFormat))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.CommonDialog1 = New AxMSComDlg.AxCommonDialog
        Me.FormatFrame = New System.Windows.Forms.GroupBox
        Me.FormatOptionsFrame = New System.Windows.Forms.GroupBox
        Me.txtAxisLabelRotation = New System.Windows.Forms.TextBox
        Me.lblAxisLabelRotation = New System.Windows.Forms.Label
        Me.cmdEditFont = New System.Windows.Forms.Button
        Me.TitleTextBox = New System.Windows.Forms.TextBox
        Me.cmbNumberFormat = New System.Windows.Forms.ComboBox
        Me.lblFontLabel = New System.Windows.Forms.Label
        Me.lblFont = New System.Windows.Forms.Label
        Me.lblCaption = New System.Windows.Forms.Label
        Me.lblNumberFormat = New System.Windows.Forms.Label
        Me.FormatObjectFrame = New System.Windows.Forms.GroupBox
        Me.optMainTitle = New System.Windows.Forms.RadioButton
        Me.optVerticalTitle = New System.Windows.Forms.RadioButton
        Me.optHorizontalTitle = New System.Windows.Forms.RadioButton
        Me.optLegend = New System.Windows.Forms.RadioButton
        Me.optVerticalAxis = New System.Windows.Forms.RadioButton
        Me.optHorizontalAxis = New System.Windows.Forms.RadioButton
        Me.cmdEditLegend = New System.Windows.Forms.Button
        Me.cmdApplyFormat = New System.Windows.Forms.Button
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.grpCostPictureFormat = New System.Windows.Forms.GroupBox
        Me.chkDrawLinesInColor = New System.Windows.Forms.CheckBox
        Me.chkShowCumulativeCosts = New System.Windows.Forms.CheckBox
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FormatFrame.SuspendLayout()
        Me.FormatOptionsFrame.SuspendLayout()
        Me.FormatObjectFrame.SuspendLayout()
        Me.grpCostPictureFormat.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(7, 475)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(51, 17)
        Me.cmdStepHelp.TabIndex = 18
        Me.cmdStepHelp.Tag = "Format_Picture_Step_1.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'CommonDialog1
        '
        Me.CommonDialog1.Enabled = True
        Me.CommonDialog1.Location = New System.Drawing.Point(280, 468)
        Me.CommonDialog1.Name = "CommonDialog1"
        Me.CommonDialog1.OcxState = CType(resources.GetObject("CommonDialog1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CommonDialog1.Size = New System.Drawing.Size(32, 32)
        Me.CommonDialog1.TabIndex = 19
        '
        'FormatFrame
        '
        Me.FormatFrame.BackColor = System.Drawing.Color.White
        Me.FormatFrame.Controls.Add(Me.FormatOptionsFrame)
        Me.FormatFrame.Controls.Add(Me.FormatObjectFrame)
        Me.FormatFrame.Controls.Add(Me.cmdApplyFormat)
        Me.FormatFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormatFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormatFrame.Location = New System.Drawing.Point(6, 8)
        Me.FormatFrame.Name = "FormatFrame"
        Me.FormatFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FormatFrame.Size = New System.Drawing.Size(244, 389)
        Me.FormatFrame.TabIndex = 0
        Me.FormatFrame.TabStop = False
        Me.FormatFrame.Text = "Format"
        '
        'FormatOptionsFrame
        '
        Me.FormatOptionsFrame.BackColor = System.Drawing.Color.White
        Me.FormatOptionsFrame.Controls.Add(Me.txtAxisLabelRotation)
        Me.FormatOptionsFrame.Controls.Add(Me.lblAxisLabelRotation)
        Me.FormatOptionsFrame.Controls.Add(Me.cmdEditFont)
        Me.FormatOptionsFrame.Controls.Add(Me.TitleTextBox)
        Me.FormatOptionsFrame.Controls.Add(Me.cmbNumberFormat)
        Me.FormatOptionsFrame.Controls.Add(Me.lblFontLabel)
        Me.FormatOptionsFrame.Controls.Add(Me.lblFont)
        Me.FormatOptionsFrame.Controls.Add(Me.lblCaption)
        Me.FormatOptionsFrame.Controls.Add(Me.lblNumberFormat)
        Me.FormatOptionsFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormatOptionsFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormatOptionsFrame.Location = New System.Drawing.Point(4, 195)
        Me.FormatOptionsFrame.Name = "FormatOptionsFrame"
        Me.FormatOptionsFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FormatOptionsFrame.Size = New System.Drawing.Size(225, 137)
        Me.FormatOptionsFrame.TabIndex = 10
        Me.FormatOptionsFrame.TabStop = False
        Me.FormatOptionsFrame.Text = "Format"
        '
        'txtAxisLabelRotation
        '
        Me.txtAxisLabelRotation.AcceptsReturn = True
        Me.txtAxisLabelRotation.AutoSize = False
        Me.txtAxisLabelRotation.BackColor = System.Drawing.SystemColors.Window
        Me.txtAxisLabelRotation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAxisLabelRotation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAxisLabelRotation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAxisLabelRotation.Location = New System.Drawing.Point(160, 98)
        Me.txtAxisLabelRotation.MaxLength = 0
        Me.txtAxisLabelRotation.Name = "txtAxisLabelRotation"
        Me.txtAxisLabelRotation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAxisLabelRotation.Size = New System.Drawing.Size(53, 19)
        Me.txtAxisLabelRotation.TabIndex = 18
        Me.txtAxisLabelRotation.TabStop = False
        Me.txtAxisLabelRotation.Text = ""
        '
        'lblAxisLabelRotation
        '
        Me.lblAxisLabelRotation.BackColor = System.Drawing.Color.White
        Me.lblAxisLabelRotation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAxisLabelRotation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxisLabelRotation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAxisLabelRotation.Location = New System.Drawing.Point(7, 98)
        Me.lblAxisLabelRotation.Name = "lblAxisLabelRotation"
        Me.lblAxisLabelRotation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAxisLabelRotation.Size = New System.Drawing.Size(126, 19)
        Me.lblAxisLabelRotation.TabIndex = 19
        Me.lblAxisLabelRotation.Text = "Axis Label Angle"
        '
        'cmdEditFont
        '
        Me.cmdEditFont.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditFont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditFont.Location = New System.Drawing.Point(186, 43)
        Me.cmdEditFont.Name = "cmdEditFont"
        Me.cmdEditFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditFont.Size = New System.Drawing.Size(25, 22)
        Me.cmdEditFont.TabIndex = 12
        Me.cmdEditFont.TabStop = False
        Me.cmdEditFont.Text = "..."
        '
        'TitleTextBox
        '
        Me.TitleTextBox.AcceptsReturn = True
        Me.TitleTextBox.AutoSize = False
        Me.TitleTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TitleTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TitleTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TitleTextBox.Location = New System.Drawing.Point(66, 19)
        Me.TitleTextBox.MaxLength = 0
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.TitleTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TitleTextBox.Size = New System.Drawing.Size(145, 19)
        Me.TitleTextBox.TabIndex = 13
        Me.TitleTextBox.TabStop = False
        Me.TitleTextBox.Text = ""
        '
        'cmbNumberFormat
        '
        Me.cmbNumberFormat.BackColor = System.Drawing.SystemColors.Window
        Me.cmbNumberFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNumberFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumberFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNumberFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNumberFormat.Location = New System.Drawing.Point(65, 69)
        Me.cmbNumberFormat.Name = "cmbNumberFormat"
        Me.cmbNumberFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbNumberFormat.Size = New System.Drawing.Size(147, 22)
        Me.cmbNumberFormat.TabIndex = 11
        Me.cmbNumberFormat.TabStop = False
        '
        'lblFontLabel
        '
        Me.lblFontLabel.BackColor = System.Drawing.Color.White
        Me.lblFontLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFontLabel.Location = New System.Drawing.Point(8, 46)
        Me.lblFontLabel.Name = "lblFontLabel"
        Me.lblFontLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontLabel.Size = New System.Drawing.Size(48, 19)
        Me.lblFontLabel.TabIndex = 17
        Me.lblFontLabel.Text = "Font"
        '
        'lblFont
        '
        Me.lblFont.BackColor = System.Drawing.Color.White
        Me.lblFont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFont.Location = New System.Drawing.Point(66, 44)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFont.Size = New System.Drawing.Size(117, 21)
        Me.lblFont.TabIndex = 16
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.White
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCaption.Location = New System.Drawing.Point(7, 19)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(57, 19)
        Me.lblCaption.TabIndex = 15
        Me.lblCaption.Text = "Caption"
        '
        'lblNumberFormat
        '
        Me.lblNumberFormat.BackColor = System.Drawing.Color.White
        Me.lblNumberFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumberFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumberFormat.Location = New System.Drawing.Point(8, 71)
        Me.lblNumberFormat.Name = "lblNumberFormat"
        Me.lblNumberFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumberFormat.Size = New System.Drawing.Size(56, 19)
        Me.lblNumberFormat.TabIndex = 14
        Me.lblNumberFormat.Text = "Number"
        '
        'FormatObjectFrame
        '
        Me.FormatObjectFrame.BackColor = System.Drawing.Color.White
        Me.FormatObjectFrame.Controls.Add(Me.optMainTitle)
        Me.FormatObjectFrame.Controls.Add(Me.optVerticalTitle)
        Me.FormatObjectFrame.Controls.Add(Me.optHorizontalTitle)
        Me.FormatObjectFrame.Controls.Add(Me.optLegend)
        Me.FormatObjectFrame.Controls.Add(Me.optVerticalAxis)
        Me.FormatObjectFrame.Controls.Add(Me.optHorizontalAxis)
        Me.FormatObjectFrame.Controls.Add(Me.cmdEditLegend)
        Me.FormatObjectFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormatObjectFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormatObjectFrame.Location = New System.Drawing.Point(4, 15)
        Me.FormatObjectFrame.Name = "FormatObjectFrame"
        Me.FormatObjectFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FormatObjectFrame.Size = New System.Drawing.Size(164, 161)
        Me.FormatObjectFrame.TabIndex = 2
        Me.FormatObjectFrame.TabStop = False
        '
        'optMainTitle
        '
        Me.optMainTitle.BackColor = System.Drawing.Color.White
        Me.optMainTitle.Checked = True
        Me.optMainTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMainTitle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMainTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMainTitle.Location = New System.Drawing.Point(9, 14)
        Me.optMainTitle.Name = "optMainTitle"
        Me.optMainTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMainTitle.Size = New System.Drawing.Size(111, 21)
        Me.optMainTitle.TabIndex = 9
        Me.optMainTitle.TabStop = True
        Me.optMainTitle.Text = "Picture Title"
        '
        'optVerticalTitle
        '
        Me.optVerticalTitle.BackColor = System.Drawing.Color.White
        Me.optVerticalTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVerticalTitle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVerticalTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVerticalTitle.Location = New System.Drawing.Point(8, 48)
        Me.optVerticalTitle.Name = "optVerticalTitle"
        Me.optVerticalTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVerticalTitle.Size = New System.Drawing.Size(121, 21)
        Me.optVerticalTitle.TabIndex = 8
        Me.optVerticalTitle.Text = "Vertical Title"
        '
        'optHorizontalTitle
        '
        Me.optHorizontalTitle.BackColor = System.Drawing.Color.White
        Me.optHorizontalTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHorizontalTitle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHorizontalTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHorizontalTitle.Location = New System.Drawing.Point(8, 32)
        Me.optHorizontalTitle.Name = "optHorizontalTitle"
        Me.optHorizontalTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHorizontalTitle.Size = New System.Drawing.Size(128, 21)
        Me.optHorizontalTitle.TabIndex = 7
        Me.optHorizontalTitle.Text = "Horizontal Title"
        '
        'optLegend
        '
        Me.optLegend.BackColor = System.Drawing.Color.White
        Me.optLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLegend.Location = New System.Drawing.Point(8, 112)
        Me.optLegend.Name = "optLegend"
        Me.optLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLegend.Size = New System.Drawing.Size(121, 21)
        Me.optLegend.TabIndex = 6
        Me.optLegend.Text = "Legend"
        '
        'optVerticalAxis
        '
        Me.optVerticalAxis.BackColor = System.Drawing.Color.White
        Me.optVerticalAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVerticalAxis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVerticalAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVerticalAxis.Location = New System.Drawing.Point(8, 96)
        Me.optVerticalAxis.Name = "optVerticalAxis"
        Me.optVerticalAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVerticalAxis.Size = New System.Drawing.Size(129, 21)
        Me.optVerticalAxis.TabIndex = 5
        Me.optVerticalAxis.Text = "Vertical Axis"
        '
        'optHorizontalAxis
        '
        Me.optHorizontalAxis.BackColor = System.Drawing.Color.White
        Me.optHorizontalAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHorizontalAxis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHorizontalAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHorizontalAxis.Location = New System.Drawing.Point(7, 80)
        Me.optHorizontalAxis.Name = "optHorizontalAxis"
        Me.optHorizontalAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHorizontalAxis.Size = New System.Drawing.Size(145, 21)
        Me.optHorizontalAxis.TabIndex = 4
        Me.optHorizontalAxis.Text = "Horizontal Axis"
        '
        'cmdEditLegend
        '
        Me.cmdEditLegend.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditLegend.Location = New System.Drawing.Point(75, 112)
        Me.cmdEditLegend.Name = "cmdEditLegend"
        Me.cmdEditLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditLegend.Size = New System.Drawing.Size(31, 15)
        Me.cmdEditLegend.TabIndex = 3
        Me.cmdEditLegend.Text = "Edit"
        '
        'cmdApplyFormat
        '
        Me.cmdApplyFormat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApplyFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApplyFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApplyFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApplyFormat.Location = New System.Drawing.Point(73, 345)
        Me.cmdApplyFormat.Name = "cmdApplyFormat"
        Me.cmdApplyFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApplyFormat.Size = New System.Drawing.Size(79, 17)
        Me.cmdApplyFormat.TabIndex = 1
        Me.cmdApplyFormat.TabStop = False
        Me.cmdApplyFormat.Text = "Apply"
        '
        'grpCostPictureFormat
        '
        Me.grpCostPictureFormat.Controls.Add(Me.chkDrawLinesInColor)
        Me.grpCostPictureFormat.Controls.Add(Me.chkShowCumulativeCosts)
        Me.grpCostPictureFormat.Location = New System.Drawing.Point(7, 403)
        Me.grpCostPictureFormat.Name = "grpCostPictureFormat"
        Me.grpCostPictureFormat.Size = New System.Drawing.Size(246, 65)
        Me.grpCostPictureFormat.TabIndex = 20
        Me.grpCostPictureFormat.TabStop = False
        Me.grpCostPictureFormat.Text = "Cost Plot Options"
        '
        'chkDrawLinesInColor
        '
        Me.chkDrawLinesInColor.Location = New System.Drawing.Point(13, 39)
        Me.chkDrawLinesInColor.Name = "chkDrawLinesInColor"
        Me.chkDrawLinesInColor.Size = New System.Drawing.Size(214, 20)
        Me.chkDrawLinesInColor.TabIndex = 1
        Me.chkDrawLinesInColor.Text = "Draw in same color as remedial map"
        '
        'chkShowCumulativeCosts
        '
        Me.chkShowCumulativeCosts.Location = New System.Drawing.Point(13, 20)
        Me.chkShowCumulativeCosts.Name = "chkShowCumulativeCosts"
        Me.chkShowCumulativeCosts.Size = New System.Drawing.Size(214, 19)
        Me.chkShowCumulativeCosts.TabIndex = 0
        Me.chkShowCumulativeCosts.Text = "Show Cumulative Costs"
        '
        'frmStepFormat
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(285, 455)
        Me.Controls.Add(Me.grpCostPictureFormat)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.CommonDialog1)
        Me.Controls.Add(Me.FormatFrame)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(285, 186)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepFormat"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Format"
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FormatFrame.ResumeLayout(False)
        Me.FormatOptionsFrame.ResumeLayout(False)
        Me.FormatObjectFrame.ResumeLayout(False)
        Me.grpCostPictureFormat.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdStepHelp As System.Windows.Forms.Button
	Public WithEvents CommonDialog1 As AxMSComDlg.AxCommonDialog
    Public WithEvents TitleTextBox As System.Windows.Forms.TextBox
    Public WithEvents cmdEditFont As System.Windows.Forms.Button
    Public WithEvents cmbNumberFormat As System.Windows.Forms.ComboBox
    Public WithEvents lblFontLabel As System.Windows.Forms.Label
    Public WithEvents lblFont As System.Windows.Forms.Label
    Public WithEvents lblCaption As System.Windows.Forms.Label
    Public WithEvents lblNumberFormat As System.Windows.Forms.Label
    Public WithEvents FormatOptionsFrame As System.Windows.Forms.GroupBox
    Public WithEvents cmdEditLegend As System.Windows.Forms.Button
    Public WithEvents FormatObjectFrame As System.Windows.Forms.GroupBox
    Public WithEvents cmdApplyFormat As System.Windows.Forms.Button
    Public WithEvents FormatFrame As System.Windows.Forms.GroupBox
    Public WithEvents optMainTitle As System.Windows.Forms.RadioButton
    Public WithEvents optVerticalTitle As System.Windows.Forms.RadioButton
    Public WithEvents optHorizontalTitle As System.Windows.Forms.RadioButton
    Public WithEvents optLegend As System.Windows.Forms.RadioButton
    Public WithEvents optVerticalAxis As System.Windows.Forms.RadioButton
    Public WithEvents optHorizontalAxis As System.Windows.Forms.RadioButton
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Public WithEvents lblAxisLabelRotation As System.Windows.Forms.Label
    Public WithEvents txtAxisLabelRotation As System.Windows.Forms.TextBox
    Friend WithEvents grpCostPictureFormat As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowCumulativeCosts As System.Windows.Forms.CheckBox
    Friend WithEvents chkDrawLinesInColor As System.Windows.Forms.CheckBox
#End Region 
End Class
