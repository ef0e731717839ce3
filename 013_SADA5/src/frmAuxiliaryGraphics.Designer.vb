<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAuxiliaryGraphics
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
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pbxGraphics As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLegendBox As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnAdvanceBackWards As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnAdvanceForwards As System.Windows.Forms.ToolBarButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdShowMeWhere As System.Windows.Forms.Button
    Friend WithEvents cmbShowMeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents cmdIDCOlor As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAuxiliaryGraphics))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnPrint = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.btnAdvanceBackWards = New System.Windows.Forms.ToolBarButton
        Me.btnAdvanceForwards = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pbxGraphics = New System.Windows.Forms.PictureBox
        Me.pbxLegendBox = New System.Windows.Forms.PictureBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.cmdShowMeWhere = New System.Windows.Forms.Button
        Me.cmbShowMeCombo = New System.Windows.Forms.ComboBox
        Me.cmdIDCOlor = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnPrint, Me.ToolBarButton1, Me.ToolBarButton2, Me.btnAdvanceBackWards, Me.btnAdvanceForwards})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(696, 44)
        Me.ToolBar1.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.ImageIndex = 2
        Me.btnPrint.Tag = "Print"
        Me.btnPrint.ToolTipText = "Print"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Tag = "CopyToFile"
        Me.ToolBarButton1.ToolTipText = "Save to file"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Tag = "CopyToClipBoard"
        Me.ToolBarButton2.ToolTipText = "Copy to clipboard"
        '
        'btnAdvanceBackWards
        '
        Me.btnAdvanceBackWards.ImageIndex = 3
        Me.btnAdvanceBackWards.Tag = "Rewind"
        Me.btnAdvanceBackWards.ToolTipText = "Move vertical profiles backwards"
        '
        'btnAdvanceForwards
        '
        Me.btnAdvanceForwards.ImageIndex = 4
        Me.btnAdvanceForwards.Tag = "Advance"
        Me.btnAdvanceForwards.ToolTipText = "Move vertical profiles forward"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pbxGraphics
        '
        Me.pbxGraphics.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxGraphics.BackColor = System.Drawing.Color.White
        Me.pbxGraphics.Location = New System.Drawing.Point(8, 48)
        Me.pbxGraphics.Name = "pbxGraphics"
        Me.pbxGraphics.Size = New System.Drawing.Size(576, 496)
        Me.pbxGraphics.TabIndex = 1
        Me.pbxGraphics.TabStop = False
        '
        'pbxLegendBox
        '
        Me.pbxLegendBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxLegendBox.BackColor = System.Drawing.Color.White
        Me.pbxLegendBox.Location = New System.Drawing.Point(576, 48)
        Me.pbxLegendBox.Name = "pbxLegendBox"
        Me.pbxLegendBox.Size = New System.Drawing.Size(112, 496)
        Me.pbxLegendBox.TabIndex = 2
        Me.pbxLegendBox.TabStop = False
        '
        'cmdShowMeWhere
        '
        Me.cmdShowMeWhere.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdShowMeWhere.Location = New System.Drawing.Point(336, 560)
        Me.cmdShowMeWhere.Name = "cmdShowMeWhere"
        Me.cmdShowMeWhere.Size = New System.Drawing.Size(184, 32)
        Me.cmdShowMeWhere.TabIndex = 3
        Me.cmdShowMeWhere.TabStop = False
        Me.cmdShowMeWhere.Text = "Show Me On The Map"
        '
        'cmbShowMeCombo
        '
        Me.cmbShowMeCombo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbShowMeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShowMeCombo.Location = New System.Drawing.Point(528, 560)
        Me.cmbShowMeCombo.Name = "cmbShowMeCombo"
        Me.cmbShowMeCombo.Size = New System.Drawing.Size(152, 24)
        Me.cmbShowMeCombo.TabIndex = 4
        '
        'cmdIDCOlor
        '
        Me.cmdIDCOlor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIDCOlor.Location = New System.Drawing.Point(16, 560)
        Me.cmdIDCOlor.Name = "cmdIDCOlor"
        Me.cmdIDCOlor.Size = New System.Drawing.Size(104, 32)
        Me.cmdIDCOlor.TabIndex = 5
        Me.cmdIDCOlor.Text = "Map ID Color"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(128, 560)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 32)
        Me.Label1.TabIndex = 6
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(216, 560)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(104, 32)
        Me.cmdHelp.TabIndex = 7
        Me.cmdHelp.Tag = "Vertical_Profile_Tools.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmAuxiliaryGraphics
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(696, 600)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdIDCOlor)
        Me.Controls.Add(Me.cmbShowMeCombo)
        Me.Controls.Add(Me.cmdShowMeWhere)
        Me.Controls.Add(Me.pbxLegendBox)
        Me.Controls.Add(Me.pbxGraphics)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAuxiliaryGraphics"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
End Class
