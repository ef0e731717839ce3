<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStepEditUserModel
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents grpUserModelAttributes As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnOne As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnTwo As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnThree As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnFour As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnFive As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSix As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSeven As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEight As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnNine As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnTen As System.Windows.Forms.RadioButton
    Friend WithEvents lblOne As System.Windows.Forms.Label
    Friend WithEvents lblTwo As System.Windows.Forms.Label
    Friend WithEvents lblThree As System.Windows.Forms.Label
    Friend WithEvents lblFour As System.Windows.Forms.Label
    Friend WithEvents lblFive As System.Windows.Forms.Label
    Friend WithEvents lblSix As System.Windows.Forms.Label
    Friend WithEvents lblSeven As System.Windows.Forms.Label
    Friend WithEvents lblEight As System.Windows.Forms.Label
    Friend WithEvents lblNine As System.Windows.Forms.Label
    Friend WithEvents lblTen As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdPaint As System.Windows.Forms.Button
    Friend WithEvents grpPaintTools As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSmallBrush As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnMediumBrush As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLargeBrush As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnPaintBucket As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnXLargeBrush As System.Windows.Forms.RadioButton
    Friend WithEvents cmdUndo As System.Windows.Forms.Button
    Friend WithEvents chkPaintOnAllLayers As System.Windows.Forms.CheckBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepEditUserModel))
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.grpUserModelAttributes = New System.Windows.Forms.GroupBox
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.lblTen = New System.Windows.Forms.Label
        Me.lblNine = New System.Windows.Forms.Label
        Me.lblEight = New System.Windows.Forms.Label
        Me.lblSeven = New System.Windows.Forms.Label
        Me.lblSix = New System.Windows.Forms.Label
        Me.lblFive = New System.Windows.Forms.Label
        Me.lblFour = New System.Windows.Forms.Label
        Me.lblThree = New System.Windows.Forms.Label
        Me.lblTwo = New System.Windows.Forms.Label
        Me.lblOne = New System.Windows.Forms.Label
        Me.rbtnTen = New System.Windows.Forms.RadioButton
        Me.rbtnNine = New System.Windows.Forms.RadioButton
        Me.rbtnEight = New System.Windows.Forms.RadioButton
        Me.rbtnSeven = New System.Windows.Forms.RadioButton
        Me.rbtnSix = New System.Windows.Forms.RadioButton
        Me.rbtnFive = New System.Windows.Forms.RadioButton
        Me.rbtnFour = New System.Windows.Forms.RadioButton
        Me.rbtnThree = New System.Windows.Forms.RadioButton
        Me.rbtnTwo = New System.Windows.Forms.RadioButton
        Me.rbtnOne = New System.Windows.Forms.RadioButton
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdPaint = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.grpPaintTools = New System.Windows.Forms.GroupBox
        Me.chkPaintOnAllLayers = New System.Windows.Forms.CheckBox
        Me.rbtnPaintBucket = New System.Windows.Forms.RadioButton
        Me.rbtnXLargeBrush = New System.Windows.Forms.RadioButton
        Me.rbtnLargeBrush = New System.Windows.Forms.RadioButton
        Me.rbtnMediumBrush = New System.Windows.Forms.RadioButton
        Me.rbtnSmallBrush = New System.Windows.Forms.RadioButton
        Me.cmdUndo = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpUserModelAttributes.SuspendLayout()
        Me.grpPaintTools.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Location = New System.Drawing.Point(184, 488)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(64, 32)
        Me.cmdHelp.TabIndex = 0
        Me.cmdHelp.Tag = "Edit_My_Model_step_.htm"
        Me.cmdHelp.Text = "Help"
        '
        'grpUserModelAttributes
        '
        Me.grpUserModelAttributes.Controls.Add(Me.cmdDelete)
        Me.grpUserModelAttributes.Controls.Add(Me.lblTen)
        Me.grpUserModelAttributes.Controls.Add(Me.lblNine)
        Me.grpUserModelAttributes.Controls.Add(Me.lblEight)
        Me.grpUserModelAttributes.Controls.Add(Me.lblSeven)
        Me.grpUserModelAttributes.Controls.Add(Me.lblSix)
        Me.grpUserModelAttributes.Controls.Add(Me.lblFive)
        Me.grpUserModelAttributes.Controls.Add(Me.lblFour)
        Me.grpUserModelAttributes.Controls.Add(Me.lblThree)
        Me.grpUserModelAttributes.Controls.Add(Me.lblTwo)
        Me.grpUserModelAttributes.Controls.Add(Me.lblOne)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnTen)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnNine)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnEight)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnSeven)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnSix)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnFive)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnFour)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnThree)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnTwo)
        Me.grpUserModelAttributes.Controls.Add(Me.rbtnOne)
        Me.grpUserModelAttributes.Controls.Add(Me.cmdEdit)
        Me.grpUserModelAttributes.Controls.Add(Me.cmdNew)
        Me.grpUserModelAttributes.Location = New System.Drawing.Point(8, 8)
        Me.grpUserModelAttributes.Name = "grpUserModelAttributes"
        Me.grpUserModelAttributes.Size = New System.Drawing.Size(240, 272)
        Me.grpUserModelAttributes.TabIndex = 1
        Me.grpUserModelAttributes.TabStop = False
        Me.grpUserModelAttributes.Text = "Values"
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Location = New System.Drawing.Point(144, 120)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(80, 33)
        Me.cmdDelete.TabIndex = 21
        Me.cmdDelete.Text = "Delete"
        '
        'lblTen
        '
        Me.lblTen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTen.Location = New System.Drawing.Point(16, 240)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.Size = New System.Drawing.Size(16, 16)
        Me.lblTen.TabIndex = 19
        '
        'lblNine
        '
        Me.lblNine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNine.Location = New System.Drawing.Point(16, 216)
        Me.lblNine.Name = "lblNine"
        Me.lblNine.Size = New System.Drawing.Size(16, 17)
        Me.lblNine.TabIndex = 18
        '
        'lblEight
        '
        Me.lblEight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEight.Location = New System.Drawing.Point(16, 193)
        Me.lblEight.Name = "lblEight"
        Me.lblEight.Size = New System.Drawing.Size(16, 15)
        Me.lblEight.TabIndex = 17
        '
        'lblSeven
        '
        Me.lblSeven.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSeven.Location = New System.Drawing.Point(16, 168)
        Me.lblSeven.Name = "lblSeven"
        Me.lblSeven.Size = New System.Drawing.Size(16, 16)
        Me.lblSeven.TabIndex = 16
        '
        'lblSix
        '
        Me.lblSix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSix.Location = New System.Drawing.Point(16, 144)
        Me.lblSix.Name = "lblSix"
        Me.lblSix.Size = New System.Drawing.Size(16, 16)
        Me.lblSix.TabIndex = 15
        '
        'lblFive
        '
        Me.lblFive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFive.Location = New System.Drawing.Point(16, 120)
        Me.lblFive.Name = "lblFive"
        Me.lblFive.Size = New System.Drawing.Size(16, 16)
        Me.lblFive.TabIndex = 14
        '
        'lblFour
        '
        Me.lblFour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFour.Location = New System.Drawing.Point(16, 96)
        Me.lblFour.Name = "lblFour"
        Me.lblFour.Size = New System.Drawing.Size(16, 17)
        Me.lblFour.TabIndex = 13
        '
        'lblThree
        '
        Me.lblThree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblThree.Location = New System.Drawing.Point(16, 73)
        Me.lblThree.Name = "lblThree"
        Me.lblThree.Size = New System.Drawing.Size(16, 15)
        Me.lblThree.TabIndex = 12
        '
        'lblTwo
        '
        Me.lblTwo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTwo.Location = New System.Drawing.Point(16, 48)
        Me.lblTwo.Name = "lblTwo"
        Me.lblTwo.Size = New System.Drawing.Size(16, 16)
        Me.lblTwo.TabIndex = 11
        '
        'lblOne
        '
        Me.lblOne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOne.Location = New System.Drawing.Point(16, 24)
        Me.lblOne.Name = "lblOne"
        Me.lblOne.Size = New System.Drawing.Size(16, 16)
        Me.lblOne.TabIndex = 10
        '
        'rbtnTen
        '
        Me.rbtnTen.Location = New System.Drawing.Point(40, 240)
        Me.rbtnTen.Name = "rbtnTen"
        Me.rbtnTen.Size = New System.Drawing.Size(96, 24)
        Me.rbtnTen.TabIndex = 9
        '
        'rbtnNine
        '
        Me.rbtnNine.Location = New System.Drawing.Point(40, 216)
        Me.rbtnNine.Name = "rbtnNine"
        Me.rbtnNine.Size = New System.Drawing.Size(96, 24)
        Me.rbtnNine.TabIndex = 8
        '
        'rbtnEight
        '
        Me.rbtnEight.Location = New System.Drawing.Point(40, 193)
        Me.rbtnEight.Name = "rbtnEight"
        Me.rbtnEight.Size = New System.Drawing.Size(96, 23)
        Me.rbtnEight.TabIndex = 7
        '
        'rbtnSeven
        '
        Me.rbtnSeven.Location = New System.Drawing.Point(40, 168)
        Me.rbtnSeven.Name = "rbtnSeven"
        Me.rbtnSeven.Size = New System.Drawing.Size(96, 25)
        Me.rbtnSeven.TabIndex = 6
        '
        'rbtnSix
        '
        Me.rbtnSix.Location = New System.Drawing.Point(40, 144)
        Me.rbtnSix.Name = "rbtnSix"
        Me.rbtnSix.Size = New System.Drawing.Size(96, 24)
        Me.rbtnSix.TabIndex = 5
        '
        'rbtnFive
        '
        Me.rbtnFive.Location = New System.Drawing.Point(40, 120)
        Me.rbtnFive.Name = "rbtnFive"
        Me.rbtnFive.Size = New System.Drawing.Size(96, 24)
        Me.rbtnFive.TabIndex = 4
        '
        'rbtnFour
        '
        Me.rbtnFour.Location = New System.Drawing.Point(40, 96)
        Me.rbtnFour.Name = "rbtnFour"
        Me.rbtnFour.Size = New System.Drawing.Size(96, 24)
        Me.rbtnFour.TabIndex = 3
        '
        'rbtnThree
        '
        Me.rbtnThree.Location = New System.Drawing.Point(40, 73)
        Me.rbtnThree.Name = "rbtnThree"
        Me.rbtnThree.Size = New System.Drawing.Size(96, 23)
        Me.rbtnThree.TabIndex = 2
        '
        'rbtnTwo
        '
        Me.rbtnTwo.Location = New System.Drawing.Point(40, 48)
        Me.rbtnTwo.Name = "rbtnTwo"
        Me.rbtnTwo.Size = New System.Drawing.Size(96, 25)
        Me.rbtnTwo.TabIndex = 1
        '
        'rbtnOne
        '
        Me.rbtnOne.Checked = True
        Me.rbtnOne.Location = New System.Drawing.Point(40, 24)
        Me.rbtnOne.Name = "rbtnOne"
        Me.rbtnOne.Size = New System.Drawing.Size(96, 24)
        Me.rbtnOne.TabIndex = 0
        Me.rbtnOne.TabStop = True
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEdit.Location = New System.Drawing.Point(144, 73)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(80, 31)
        Me.cmdEdit.TabIndex = 3
        Me.cmdEdit.Text = "Edit"
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNew.Location = New System.Drawing.Point(144, 24)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(80, 32)
        Me.cmdNew.TabIndex = 20
        Me.cmdNew.Text = "New"
        '
        'cmdPaint
        '
        Me.cmdPaint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPaint.Location = New System.Drawing.Point(8, 488)
        Me.cmdPaint.Name = "cmdPaint"
        Me.cmdPaint.Size = New System.Drawing.Size(64, 32)
        Me.cmdPaint.TabIndex = 2
        Me.cmdPaint.Text = "Paint"
        '
        'grpPaintTools
        '
        Me.grpPaintTools.Controls.Add(Me.chkPaintOnAllLayers)
        Me.grpPaintTools.Controls.Add(Me.rbtnPaintBucket)
        Me.grpPaintTools.Controls.Add(Me.rbtnXLargeBrush)
        Me.grpPaintTools.Controls.Add(Me.rbtnLargeBrush)
        Me.grpPaintTools.Controls.Add(Me.rbtnMediumBrush)
        Me.grpPaintTools.Controls.Add(Me.rbtnSmallBrush)
        Me.grpPaintTools.Location = New System.Drawing.Point(8, 288)
        Me.grpPaintTools.Name = "grpPaintTools"
        Me.grpPaintTools.Size = New System.Drawing.Size(240, 192)
        Me.grpPaintTools.TabIndex = 3
        Me.grpPaintTools.TabStop = False
        Me.grpPaintTools.Text = "Tools"
        '
        'chkPaintOnAllLayers
        '
        Me.chkPaintOnAllLayers.Location = New System.Drawing.Point(8, 160)
        Me.chkPaintOnAllLayers.Name = "chkPaintOnAllLayers"
        Me.chkPaintOnAllLayers.Size = New System.Drawing.Size(192, 24)
        Me.chkPaintOnAllLayers.TabIndex = 5
        Me.chkPaintOnAllLayers.Text = "Apply to all layers"
        Me.ToolTip1.SetToolTip(Me.chkPaintOnAllLayers, "If this is checked, then painting applies to all layers above and below current l" & _
                "ayer.")
        '
        'rbtnPaintBucket
        '
        Me.rbtnPaintBucket.Location = New System.Drawing.Point(8, 120)
        Me.rbtnPaintBucket.Name = "rbtnPaintBucket"
        Me.rbtnPaintBucket.Size = New System.Drawing.Size(136, 24)
        Me.rbtnPaintBucket.TabIndex = 4
        Me.rbtnPaintBucket.Text = "Paint Bucket"
        '
        'rbtnXLargeBrush
        '
        Me.rbtnXLargeBrush.Location = New System.Drawing.Point(8, 96)
        Me.rbtnXLargeBrush.Name = "rbtnXLargeBrush"
        Me.rbtnXLargeBrush.Size = New System.Drawing.Size(136, 24)
        Me.rbtnXLargeBrush.TabIndex = 3
        Me.rbtnXLargeBrush.Text = "X-Large Brush"
        '
        'rbtnLargeBrush
        '
        Me.rbtnLargeBrush.Location = New System.Drawing.Point(8, 73)
        Me.rbtnLargeBrush.Name = "rbtnLargeBrush"
        Me.rbtnLargeBrush.Size = New System.Drawing.Size(128, 23)
        Me.rbtnLargeBrush.TabIndex = 2
        Me.rbtnLargeBrush.Text = "Large Brush"
        '
        'rbtnMediumBrush
        '
        Me.rbtnMediumBrush.Location = New System.Drawing.Point(8, 48)
        Me.rbtnMediumBrush.Name = "rbtnMediumBrush"
        Me.rbtnMediumBrush.Size = New System.Drawing.Size(128, 25)
        Me.rbtnMediumBrush.TabIndex = 1
        Me.rbtnMediumBrush.Text = "Medium Brush"
        '
        'rbtnSmallBrush
        '
        Me.rbtnSmallBrush.Checked = True
        Me.rbtnSmallBrush.Location = New System.Drawing.Point(8, 24)
        Me.rbtnSmallBrush.Name = "rbtnSmallBrush"
        Me.rbtnSmallBrush.Size = New System.Drawing.Size(128, 24)
        Me.rbtnSmallBrush.TabIndex = 0
        Me.rbtnSmallBrush.TabStop = True
        Me.rbtnSmallBrush.Text = "Small Brush"
        '
        'cmdUndo
        '
        Me.cmdUndo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUndo.Location = New System.Drawing.Point(96, 488)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.Size = New System.Drawing.Size(64, 32)
        Me.cmdUndo.TabIndex = 4
        Me.cmdUndo.Text = "Undo"
        '
        'frmStepEditUserModel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(320, 683)
        Me.Controls.Add(Me.cmdUndo)
        Me.Controls.Add(Me.grpPaintTools)
        Me.Controls.Add(Me.grpUserModelAttributes)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdPaint)
        Me.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepEditUserModel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Edit User Model"
        Me.grpUserModelAttributes.ResumeLayout(False)
        Me.grpPaintTools.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
