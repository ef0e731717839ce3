Partial Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepThreeDOptions))
        Me.txt_Test_Hinge_angle_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Test_Hinge_angle_2.Location = New System.Drawing.Point(130, 96)
        Me.txt_Test_Hinge_angle_2.MaxLength = 0
        Me.txt_Test_Hinge_angle_2.Name = "txt_Test_Hinge_angle_2"
        Me.txt_Test_Hinge_angle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Test_Hinge_angle_2.Size = New System.Drawing.Size(135, 41)
        Me.txt_Test_Hinge_angle_2.TabIndex = 103
        Me.txt_Test_Hinge_angle_2.Text = "Text1"
        Me.txt_Test_Hinge_angle_1.AcceptsReturn = True
        Me.txt_Test_Hinge_angle_1.AutoSize = False
        Me.txt_Test_Hinge_angle_1.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Test_Hinge_angle_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Test_Hinge_angle_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Test_Hinge_angle_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Test_Hinge_angle_1.Location = New System.Drawing.Point(130, 27)
        Me.txt_Test_Hinge_angle_1.MaxLength = 0
        Me.txt_Test_Hinge_angle_1.Name = "txt_Test_Hinge_angle_1"
        Me.txt_Test_Hinge_angle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Test_Hinge_angle_1.Size = New System.Drawing.Size(135, 41)
        Me.txt_Test_Hinge_angle_1.TabIndex = 102
        Me.txt_Test_Hinge_angle_1.Text = "Text1"
        Me._lblHinge_Test_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblHinge_Test_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHinge_Test_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHinge_Test_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHinge_Test.SetIndex(Me._lblHinge_Test_0, CType(0, Short))
        Me._lblHinge_Test_0.Location = New System.Drawing.Point(24, 106)
        Me._lblHinge_Test_0.Name = "_lblHinge_Test_0"
        Me._lblHinge_Test_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHinge_Test_0.Size = New System.Drawing.Size(107, 31)
        Me._lblHinge_Test_0.TabIndex = 105
        Me._lblHinge_Test_0.Text = "angle_2 (degrees)"
        Me._lblHinge_Test_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblHinge_Test_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHinge_Test_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblHinge_Test_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHinge_Test.SetIndex(Me._lblHinge_Test_1, CType(1, Short))
        Me._lblHinge_Test_1.Location = New System.Drawing.Point(24, 37)
        Me._lblHinge_Test_1.Name = "_lblHinge_Test_1"
        Me._lblHinge_Test_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHinge_Test_1.Size = New System.Drawing.Size(107, 31)
        Me._lblHinge_Test_1.TabIndex = 104
        Me._lblHinge_Test_1.Text = "angle_1 (degrees)"
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.AcceptsReturn = True
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.AutoSize = False
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.Location = New System.Drawing.Point(616, 180)
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.MaxLength = 0
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.Name = "txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube"
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.Size = New System.Drawing.Size(53, 25)
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.TabIndex = 97
        Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube.Text = "Text1"
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.AcceptsReturn = True
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.AutoSize = False
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.Location = New System.Drawing.Point(552, 182)
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.MaxLength = 0
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.Name = "txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube"
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.Size = New System.Drawing.Size(51, 21)
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.TabIndex = 96
        Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube.Text = "Text1"
        Me.chkBoxChairCutUseTexture.BackColor = System.Drawing.SystemColors.Control
        Me.chkBoxChairCutUseTexture.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBoxChairCutUseTexture.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBoxChairCutUseTexture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBoxChairCutUseTexture.Location = New System.Drawing.Point(554, 96)
        Me.chkBoxChairCutUseTexture.Name = "chkBoxChairCutUseTexture"
        Me.chkBoxChairCutUseTexture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBoxChairCutUseTexture.Size = New System.Drawing.Size(81, 19)
        Me.chkBoxChairCutUseTexture.TabIndex = 95
        Me.chkBoxChairCutUseTexture.Text = "Use Texture"
        Me.cmdTexture.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTexture.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTexture.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTexture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTexture.Location = New System.Drawing.Point(552, 20)
        Me.cmdTexture.Name = "cmdTexture"
        Me.cmdTexture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTexture.Size = New System.Drawing.Size(103, 21)
        Me.cmdTexture.TabIndex = 94
        Me.cmdTexture.Text = "Pick T&exture"
        Me.lblHingeOptionsDisabled.BackColor = System.Drawing.SystemColors.Control
        Me.lblHingeOptionsDisabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHingeOptionsDisabled.Font = New System.Drawing.Font("Arial", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHingeOptionsDisabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHingeOptionsDisabled.Location = New System.Drawing.Point(17, 420)
        Me.lblHingeOptionsDisabled.Name = "lblHingeOptionsDisabled"
        Me.lblHingeOptionsDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHingeOptionsDisabled.Size = New System.Drawing.Size(446, 66)
        Me.lblHingeOptionsDisabled.TabIndex = 205
        Me.lblHingeOptionsDisabled.Text = "NOTE: The options on this page are disabled because blocks and isosurfaces are d" & _
        "isabled."
        Me.lblHingeOptionsDisabled.Visible = False
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(192, 174)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "hey1"
        Me.FrameClipping.BackColor = System.Drawing.SystemColors.Control
        Me.FrameClipping.Controls.Add(Me._frameClipping_ForDimension_2)
        Me.FrameClipping.Controls.Add(Me._frameClipping_ForDimension_1)
        Me.FrameClipping.Controls.Add(Me._frameClipping_ForDimension_0)
        Me.FrameClipping.Controls.Add(Me.Label7)
        Me.FrameClipping.Controls.Add(Me.Label6)
        Me.FrameClipping.Controls.Add(Me.Label5)
        Me.FrameClipping.Controls.Add(Me.Label4)
        Me.FrameClipping.Controls.Add(Me.Label2)
        Me.FrameClipping.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrameClipping.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameClipping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameClipping.Location = New System.Drawing.Point(372, 12)
        Me.FrameClipping.Name = "FrameClipping"
        Me.FrameClipping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameClipping.Size = New System.Drawing.Size(491, 266)
        Me.FrameClipping.TabIndex = 61
        Me.FrameClipping.Text = "Clipping"
        Me._frameClipping_ForDimension_2.BackColor = System.Drawing.SystemColors.Control
        Me._frameClipping_ForDimension_2.Controls.Add(Me._frameClipping_WhichSideOfValue_2)
        Me._frameClipping_ForDimension_2.Controls.Add(Me._txtClipping_2)
        Me._frameClipping_ForDimension_2.Controls.Add(Me._chkClipping_2)
        Me._frameClipping_ForDimension_2.Controls.Add(Me._sliderClipping_2)
        Me._frameClipping_ForDimension_2.Controls.Add(Me._Label3_2)
        Me._frameClipping_ForDimension_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._frameClipping_ForDimension_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frameClipping_ForDimension_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameClipping_ForDimension.SetIndex(Me._frameClipping_ForDimension_2, CType(2, Short))
        Me._frameClipping_ForDimension_2.Location = New System.Drawing.Point(17, 155)
        Me._frameClipping_ForDimension_2.Name = "_frameClipping_ForDimension_2"
        Me._frameClipping_ForDimension_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frameClipping_ForDimension_2.Size = New System.Drawing.Size(457, 53)
        Me._frameClipping_ForDimension_2.TabIndex = 83
        Me._frameClipping_WhichSideOfValue_2.BackColor = System.Drawing.SystemColors.Control
        Me._frameClipping_WhichSideOfValue_2.Controls.Add(Me._optClipping_LowerSideOfValue_2)
        Me._frameClipping_WhichSideOfValue_2.Controls.Add(Me._optClipping_UpperSideOfValue_2)
        Me._frameClipping_WhichSideOfValue_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._frameClipping_WhichSideOfValue_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frameClipping_WhichSideOfValue_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameClipping_WhichSideOfValue.SetIndex(Me._frameClipping_WhichSideOfValue_2, CType(2, Short))
        Me._frameClipping_WhichSideOfValue_2.Location = New System.Drawing.Point(202, 7)
        Me._frameClipping_WhichSideOfValue_2.Name = "_frameClipping_WhichSideOfValue_2"
        Me._frameClipping_WhichSideOfValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frameClipping_WhichSideOfValue_2.Size = New System.Drawing.Size(118, 36)
        Me._frameClipping_WhichSideOfValue_2.TabIndex = 86
        Me._optClipping_LowerSideOfValue_2.BackColor = System.Drawing.SystemColors.Control
        Me._optClipping_LowerSideOfValue_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optClipping_LowerSideOfValue_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optClipping_LowerSideOfValue_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClipping_LowerSideOfValue.SetIndex(Me._optClipping_LowerSideOfValue_2, CType(2, Short))
        Me._optClipping_LowerSideOfValue_2.Location = New System.Drawing.Point(7, 7)
        Me._optClipping_LowerSideOfValue_2.Name = "_optClipping_LowerSideOfValue_2"
        Me._optClipping_LowerSideOfValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optClipping_LowerSideOfValue_2.Size = New System.Drawing.Size(23, 21)
        Me._optClipping_LowerSideOfValue_2.TabIndex = 88
        Me._optClipping_LowerSideOfValue_2.TabStop = True
        Me._optClipping_UpperSideOfValue_2.BackColor = System.Drawing.SystemColors.Control
        Me._optClipping_UpperSideOfValue_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optClipping_UpperSideOfValue_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optClipping_UpperSideOfValue_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClipping_UpperSideOfValue.SetIndex(Me._optClipping_UpperSideOfValue_2, CType(2, Short))
        Me._optClipping_UpperSideOfValue_2.Location = New System.Drawing.Point(82, 7)
        Me._optClipping_UpperSideOfValue_2.Name = "_optClipping_UpperSideOfValue_2"
        Me._optClipping_UpperSideOfValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optClipping_UpperSideOfValue_2.Size = New System.Drawing.Size(25, 21)
        Me._optClipping_UpperSideOfValue_2.TabIndex = 87
        Me._optClipping_UpperSideOfValue_2.TabStop = True
        Me._txtClipping_2.AcceptsReturn = True
        Me._txtClipping_2.AutoSize = False
        Me._txtClipping_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtClipping_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtClipping_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtClipping_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtClipping.SetIndex(Me._txtClipping_2, CType(2, Short))
        Me._txtClipping_2.Location = New System.Drawing.Point(91, 12)
        Me._txtClipping_2.MaxLength = 0
        Me._txtClipping_2.Name = "_txtClipping_2"
        Me._txtClipping_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtClipping_2.Size = New System.Drawing.Size(81, 24)
        Me._txtClipping_2.TabIndex = 85
        Me._txtClipping_2.Text = "Text1"
        Me._chkClipping_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkClipping_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkClipping_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkClipping_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkClipping.SetIndex(Me._chkClipping_2, CType(2, Short))
        Me._chkClipping_2.Location = New System.Drawing.Point(53, 15)
        Me._chkClipping_2.Name = "_chkClipping_2"
        Me._chkClipping_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkClipping_2.Size = New System.Drawing.Size(18, 21)
        Me._chkClipping_2.TabIndex = 84
        Me._sliderClipping_2.ContainingControl = Me
        Me.sliderClipping.SetIndex(Me._sliderClipping_2, CType(2, Short))
        Me._sliderClipping_2.Location = New System.Drawing.Point(82, 37)
        Me._sliderClipping_2.Name = "_sliderClipping_2"
        Me._sliderClipping_2.OcxState = CType(resources.GetObject("_sliderClipping_2.OcxState"), System.Windows.Forms.AxHost.State)
        Me._sliderClipping_2.Size = New System.Drawing.Size(97, 16)
        Me._sliderClipping_2.TabIndex = 89
        Me._Label3_2.AutoSize = True
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(17, 17)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(12, 19)
        Me._Label3_2.TabIndex = 90
        Me._Label3_2.Text = "z"
        Me._frameClipping_ForDimension_1.BackColor = System.Drawing.SystemColors.Control
        Me._frameClipping_ForDimension_1.Controls.Add(Me._chkClipping_1)
        Me._frameClipping_ForDimension_1.Controls.Add(Me._txtClipping_1)
        Me._frameClipping_ForDimension_1.Controls.Add(Me._frameClipping_WhichSideOfValue_1)
        Me._frameClipping_ForDimension_1.Controls.Add(Me._sliderClipping_1)
        Me._frameClipping_ForDimension_1.Controls.Add(Me._Label3_1)
        Me._frameClipping_ForDimension_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._frameClipping_ForDimension_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frameClipping_ForDimension_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameClipping_ForDimension.SetIndex(Me._frameClipping_ForDimension_1, CType(1, Short))
        Me._frameClipping_ForDimension_1.Location = New System.Drawing.Point(17, 106)
        Me._frameClipping_ForDimension_1.Name = "_frameClipping_ForDimension_1"
        Me._frameClipping_ForDimension_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frameClipping_ForDimension_1.Size = New System.Drawing.Size(457, 53)
        Me._frameClipping_ForDimension_1.TabIndex = 75
        Me._chkClipping_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkClipping_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkClipping_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkClipping_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkClipping.SetIndex(Me._chkClipping_1, CType(1, Short))
        Me._chkClipping_1.Location = New System.Drawing.Point(53, 15)
        Me._chkClipping_1.Name = "_chkClipping_1"
        Me._chkClipping_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkClipping_1.Size = New System.Drawing.Size(18, 21)
        Me._chkClipping_1.TabIndex = 80
        Me._txtClipping_1.AcceptsReturn = True
        Me._txtClipping_1.AutoSize = False
        Me._txtClipping_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtClipping_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtClipping_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtClipping_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtClipping.SetIndex(Me._txtClipping_1, CType(1, Short))
        Me._txtClipping_1.Location = New System.Drawing.Point(91, 12)
        Me._txtClipping_1.MaxLength = 0
        Me._txtClipping_1.Name = "_txtClipping_1"
        Me._txtClipping_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtClipping_1.Size = New System.Drawing.Size(81, 24)
        Me._txtClipping_1.TabIndex = 79
        Me._txtClipping_1.Text = "Text1"
        Me._frameClipping_WhichSideOfValue_1.BackColor = System.Drawing.SystemColors.Control
        Me._frameClipping_WhichSideOfValue_1.Controls.Add(Me._optClipping_UpperSideOfValue_1)
        Me._frameClipping_WhichSideOfValue_1.Controls.Add(Me._optClipping_LowerSideOfValue_1)
        Me._frameClipping_WhichSideOfValue_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._frameClipping_WhichSideOfValue_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frameClipping_WhichSideOfValue_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameClipping_WhichSideOfValue.SetIndex(Me._frameClipping_WhichSideOfValue_1, CType(1, Short))
        Me._frameClipping_WhichSideOfValue_1.Location = New System.Drawing.Point(202, 7)
        Me._frameClipping_WhichSideOfValue_1.Name = "_frameClipping_WhichSideOfValue_1"
        Me._frameClipping_WhichSideOfValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frameClipping_WhichSideOfValue_1.Size = New System.Drawing.Size(118, 36)
        Me._frameClipping_WhichSideOfValue_1.TabIndex = 76
        Me._optClipping_UpperSideOfValue_1.BackColor = System.Drawing.SystemColors.Control
        Me._optClipping_UpperSideOfValue_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optClipping_UpperSideOfValue_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optClipping_UpperSideOfValue_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClipping_UpperSideOfValue.SetIndex(Me._optClipping_UpperSideOfValue_1, CType(1, Short))
        Me._optClipping_UpperSideOfValue_1.Location = New System.Drawing.Point(82, 7)
        Me._optClipping_UpperSideOfValue_1.Name = "_optClipping_UpperSideOfValue_1"
        Me._optClipping_UpperSideOfValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optClipping_UpperSideOfValue_1.Size = New System.Drawing.Size(25, 21)
        Me._optClipping_UpperSideOfValue_1.TabIndex = 78
        Me._optClipping_UpperSideOfValue_1.TabStop = True
        Me._optClipping_LowerSideOfValue_1.BackColor = System.Drawing.SystemColors.Control
        Me._optClipping_LowerSideOfValue_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optClipping_LowerSideOfValue_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optClipping_LowerSideOfValue_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClipping_LowerSideOfValue.SetIndex(Me._optClipping_LowerSideOfValue_1, CType(1, Short))
        Me._optClipping_LowerSideOfValue_1.Location = New System.Drawing.Point(7, 7)
        Me._optClipping_LowerSideOfValue_1.Name = "_optClipping_LowerSideOfValue_1"
        Me._optClipping_LowerSideOfValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optClipping_LowerSideOfValue_1.Size = New System.Drawing.Size(23, 21)
        Me._optClipping_LowerSideOfValue_1.TabIndex = 77
        Me._optClipping_LowerSideOfValue_1.TabStop = True
        Me._sliderClipping_1.ContainingControl = Me
        Me.sliderClipping.SetIndex(Me._sliderClipping_1, CType(1, Short))
        Me._sliderClipping_1.Location = New System.Drawing.Point(82, 37)
        Me._sliderClipping_1.Name = "_sliderClipping_1"
        Me._sliderClipping_1.OcxState = CType(resources.GetObject("_sliderClipping_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me._sliderClipping_1.Size = New System.Drawing.Size(97, 16)
        Me._sliderClipping_1.TabIndex = 81
        Me._Label3_1.AutoSize = True
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(17, 17)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(12, 19)
        Me._Label3_1.TabIndex = 82
        Me._Label3_1.Text = "y"
        Me._frameClipping_ForDimension_0.BackColor = System.Drawing.SystemColors.Control
        Me._frameClipping_ForDimension_0.Controls.Add(Me._frameClipping_WhichSideOfValue_0)
        Me._frameClipping_ForDimension_0.Controls.Add(Me._txtClipping_0)
        Me._frameClipping_ForDimension_0.Controls.Add(Me._chkClipping_0)
        Me._frameClipping_ForDimension_0.Controls.Add(Me._sliderClipping_0)
        Me._frameClipping_ForDimension_0.Controls.Add(Me._Label3_0)
        Me._frameClipping_ForDimension_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._frameClipping_ForDimension_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frameClipping_ForDimension_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameClipping_ForDimension.SetIndex(Me._frameClipping_ForDimension_0, CType(0, Short))
        Me._frameClipping_ForDimension_0.Location = New System.Drawing.Point(17, 59)
        Me._frameClipping_ForDimension_0.Name = "_frameClipping_ForDimension_0"
        Me._frameClipping_ForDimension_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frameClipping_ForDimension_0.Size = New System.Drawing.Size(457, 53)
        Me._frameClipping_ForDimension_0.TabIndex = 67
        Me._frameClipping_WhichSideOfValue_0.BackColor = System.Drawing.SystemColors.Control
        Me._frameClipping_WhichSideOfValue_0.Controls.Add(Me._optClipping_LowerSideOfValue_0)
        Me._frameClipping_WhichSideOfValue_0.Controls.Add(Me._optClipping_UpperSideOfValue_0)
        Me._frameClipping_WhichSideOfValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._frameClipping_WhichSideOfValue_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frameClipping_WhichSideOfValue_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameClipping_WhichSideOfValue.SetIndex(Me._frameClipping_WhichSideOfValue_0, CType(0, Short))
        Me._frameClipping_WhichSideOfValue_0.Location = New System.Drawing.Point(202, 7)
        Me._frameClipping_WhichSideOfValue_0.Name = "_frameClipping_WhichSideOfValue_0"
        Me._frameClipping_WhichSideOfValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frameClipping_WhichSideOfValue_0.Size = New System.Drawing.Size(118, 36)
        Me._frameClipping_WhichSideOfValue_0.TabIndex = 72
        Me._optClipping_LowerSideOfValue_0.BackColor = System.Drawing.SystemColors.Control
        Me._optClipping_LowerSideOfValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optClipping_LowerSideOfValue_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optClipping_LowerSideOfValue_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClipping_LowerSideOfValue.SetIndex(Me._optClipping_LowerSideOfValue_0, CType(0, Short))
        Me._optClipping_LowerSideOfValue_0.Location = New System.Drawing.Point(7, 7)
        Me._optClipping_LowerSideOfValue_0.Name = "_optClipping_LowerSideOfValue_0"
        Me._optClipping_LowerSideOfValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optClipping_LowerSideOfValue_0.Size = New System.Drawing.Size(23, 21)
        Me._optClipping_LowerSideOfValue_0.TabIndex = 74
        Me._optClipping_LowerSideOfValue_0.TabStop = True
        Me._optClipping_UpperSideOfValue_0.BackColor = System.Drawing.SystemColors.Control
        Me._optClipping_UpperSideOfValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optClipping_UpperSideOfValue_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optClipping_UpperSideOfValue_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optClipping_UpperSideOfValue.SetIndex(Me._optClipping_UpperSideOfValue_0, CType(0, Short))
        Me._optClipping_UpperSideOfValue_0.Location = New System.Drawing.Point(82, 7)
        Me._optClipping_UpperSideOfValue_0.Name = "_optClipping_UpperSideOfValue_0"
        Me._optClipping_UpperSideOfValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optClipping_UpperSideOfValue_0.Size = New System.Drawing.Size(25, 21)
        Me._optClipping_UpperSideOfValue_0.TabIndex = 73
        Me._optClipping_UpperSideOfValue_0.TabStop = True
        Me._txtClipping_0.AcceptsReturn = True
        Me._txtClipping_0.AutoSize = False
        Me._txtClipping_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtClipping_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtClipping_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtClipping_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtClipping.SetIndex(Me._txtClipping_0, CType(0, Short))
        Me._txtClipping_0.Location = New System.Drawing.Point(91, 12)
        Me._txtClipping_0.MaxLength = 0
        Me._txtClipping_0.Name = "_txtClipping_0"
        Me._txtClipping_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtClipping_0.Size = New System.Drawing.Size(81, 24)
        Me._txtClipping_0.TabIndex = 70
        Me._txtClipping_0.Text = "Text1"
        Me._chkClipping_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkClipping_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkClipping_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkClipping_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkClipping.SetIndex(Me._chkClipping_0, CType(0, Short))
        Me._chkClipping_0.Location = New System.Drawing.Point(53, 15)
        Me._chkClipping_0.Name = "_chkClipping_0"
        Me._chkClipping_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkClipping_0.Size = New System.Drawing.Size(18, 21)
        Me._chkClipping_0.TabIndex = 68
        Me._sliderClipping_0.ContainingControl = Me
        Me.sliderClipping.SetIndex(Me._sliderClipping_0, CType(0, Short))
        Me._sliderClipping_0.Location = New System.Drawing.Point(82, 37)
        Me._sliderClipping_0.Name = "_sliderClipping_0"
        Me._sliderClipping_0.OcxState = CType(resources.GetObject("_sliderClipping_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me._sliderClipping_0.Size = New System.Drawing.Size(97, 16)
        Me._sliderClipping_0.TabIndex = 71
        Me._Label3_0.AutoSize = True
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(17, 17)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(12, 19)
        Me._Label3_0.TabIndex = 69
        Me._Label3_0.Text = "x"
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(257, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(75, 24)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "Slice"
        Me.frame2DValueGrid.BackColor = System.Drawing.SystemColors.Control
        Me.frame2DValueGrid.Controls.Add(Me.cmd2DValueGridDelete)
        Me.frame2DValueGrid.Controls.Add(Me.chk2DValueGrid_TransparencyBasedOnValue)
        Me.frame2DValueGrid.Controls.Add(Me.list2DValueGrids)
        Me.frame2DValueGrid.Controls.Add(Me.chkDraw2dValueGrid)
        Me.frame2DValueGrid.Controls.Add(Me.cmbPointSize)
        Me.frame2DValueGrid.Controls.Add(Me._txt_Labels_0)
        Me.frame2DValueGrid.Controls.Add(Me._lbl_Labels_0)
        Me.frame2DValueGrid.Controls.Add(Me._lblClippingPlanes_0)
        Me.frame2DValueGrid.Controls.Add(Me._lblClippingPlanesName_0)
        Me.frame2DValueGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.frame2DValueGrid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frame2DValueGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame2DValueGrid.Location = New System.Drawing.Point(730, 84)
        Me.frame2DValueGrid.Name = "frame2DValueGrid"
        Me.frame2DValueGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame2DValueGrid.Size = New System.Drawing.Size(438, 64)
        Me.frame2DValueGrid.TabIndex = 57
        Me.frame2DValueGrid.Text = "frameElevationGrid"
        Me.cmd2DValueGridDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmd2DValueGridDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd2DValueGridDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd2DValueGridDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd2DValueGridDelete.Location = New System.Drawing.Point(206, 49)
        Me.cmd2DValueGridDelete.Name = "cmd2DValueGridDelete"
        Me.cmd2DValueGridDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd2DValueGridDelete.Size = New System.Drawing.Size(87, 24)
        Me.cmd2DValueGridDelete.TabIndex = 92
        Me.cmd2DValueGridDelete.Text = "Delete Grid"
        Me.chk2DValueGrid_TransparencyBasedOnValue.BackColor = System.Drawing.SystemColors.Control
        Me.chk2DValueGrid_TransparencyBasedOnValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk2DValueGrid_TransparencyBasedOnValue.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk2DValueGrid_TransparencyBasedOnValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk2DValueGrid_TransparencyBasedOnValue.Location = New System.Drawing.Point(14, 130)
        Me.chk2DValueGrid_TransparencyBasedOnValue.Name = "chk2DValueGrid_TransparencyBasedOnValue"
        Me.chk2DValueGrid_TransparencyBasedOnValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk2DValueGrid_TransparencyBasedOnValue.Size = New System.Drawing.Size(215, 24)
        Me.chk2DValueGrid_TransparencyBasedOnValue.TabIndex = 60
        Me.chk2DValueGrid_TransparencyBasedOnValue.Text = "Transparency Based on Value"
        Me.list2DValueGrids.BackColor = System.Drawing.SystemColors.Window
        Me.list2DValueGrids.Cursor = System.Windows.Forms.Cursors.Default
        Me.list2DValueGrids.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.list2DValueGrids.ForeColor = System.Drawing.SystemColors.WindowText
        Me.list2DValueGrids.ItemHeight = 16
        Me.list2DValueGrids.Location = New System.Drawing.Point(5, 22)
        Me.list2DValueGrids.Name = "list2DValueGrids"
        Me.list2DValueGrids.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.list2DValueGrids.Size = New System.Drawing.Size(174, 4)
        Me.list2DValueGrids.TabIndex = 59
        Me.chkDraw2dValueGrid.BackColor = System.Drawing.SystemColors.Control
        Me.chkDraw2dValueGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDraw2dValueGrid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDraw2dValueGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDraw2dValueGrid.Location = New System.Drawing.Point(14, 96)
        Me.chkDraw2dValueGrid.Name = "chkDraw2dValueGrid"
        Me.chkDraw2dValueGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDraw2dValueGrid.Size = New System.Drawing.Size(182, 23)
        Me.chkDraw2dValueGrid.TabIndex = 58
        Me.chkDraw2dValueGrid.Text = "Draw Grid"
        Me._txt_Labels_0.AcceptsReturn = True
        Me._txt_Labels_0.AutoSize = False
        Me._txt_Labels_0.BackColor = System.Drawing.SystemColors.Window
        Me._txt_Labels_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txt_Labels_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txt_Labels_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Labels.SetIndex(Me._txt_Labels_0, CType(0, Short))
        Me._txt_Labels_0.Location = New System.Drawing.Point(398, 44)
        Me._txt_Labels_0.MaxLength = 0
        Me._txt_Labels_0.Name = "_txt_Labels_0"
        Me._txt_Labels_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txt_Labels_0.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me._txt_Labels_0.Size = New System.Drawing.Size(64, 26)
        Me._txt_Labels_0.TabIndex = 38
        Me._txt_Labels_0.Text = "labels"
        Me._txt_Labels_0.Visible = False
        Me._txt_Labels_0.WordWrap = False
        Me._lbl_Labels_0.AutoSize = True
        Me._lbl_Labels_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_Labels_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_Labels_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_Labels_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Labels.SetIndex(Me._lbl_Labels_0, CType(0, Short))
        Me._lbl_Labels_0.Location = New System.Drawing.Point(331, 44)
        Me._lbl_Labels_0.Name = "_lbl_Labels_0"
        Me._lbl_Labels_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_Labels_0.Size = New System.Drawing.Size(41, 19)
        Me._lbl_Labels_0.TabIndex = 37
        Me._lbl_Labels_0.Text = "labels"
        Me._lbl_Labels_0.Visible = False
        Me._lblClippingPlanes_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblClippingPlanes_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblClippingPlanes_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub
End Class
