Partial Class frmStepThreeDOptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
       Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepThreeDOptions))
		Me._frmIsoshells_1.Controls.Add(_lblNumberShells_1)
		Me._frmIsoshells_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._frmIsoshells_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmIsoshells.SetIndex(_frmIsoshells_1, CType(1, Short))
		Me._frmIsoshells_1.Location = New System.Drawing.Point(370, 20)
		Me._frmIsoshells_1.Name = "_frmIsoshells_1"
		Me._frmIsoshells_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._frmIsoshells_1.Size = New System.Drawing.Size(138, 173)
		Me._frmIsoshells_1.TabIndex = 177
		Me._frmIsoshells_1.TabStop = False
		Me._frmIsoshells_1.Text = "Multiple Shells"
		Me.chkMultiShellMode.BackColor = System.Drawing.SystemColors.Control
		Me.chkMultiShellMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMultiShellMode.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMultiShellMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMultiShellMode.Location = New System.Drawing.Point(5, 25)
		Me.chkMultiShellMode.Name = "chkMultiShellMode"
		Me.chkMultiShellMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMultiShellMode.Size = New System.Drawing.Size(128, 28)
		Me.chkMultiShellMode.TabIndex = 184
		Me.chkMultiShellMode.Text = "Multi-Shell Mode"
		Me._txtShells_Max_1.AcceptsReturn = True
		Me._txtShells_Max_1.AutoSize = False
		Me._txtShells_Max_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtShells_Max_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtShells_Max_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtShells_Max_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtShells_Max.SetIndex(_txtShells_Max_1, CType(1, Short))
		Me._txtShells_Max_1.Location = New System.Drawing.Point(50, 98)
		Me._txtShells_Max_1.MaxLength = 0
		Me._txtShells_Max_1.Name = "_txtShells_Max_1"
		Me._txtShells_Max_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtShells_Max_1.Size = New System.Drawing.Size(62, 26)
		Me._txtShells_Max_1.TabIndex = 180
		Me._txtShells_Max_1.Text = "Text1"
		Me._txtShells_Min_1.AcceptsReturn = True
		Me._txtShells_Min_1.AutoSize = False
		Me._txtShells_Min_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtShells_Min_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtShells_Min_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtShells_Min_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtShells_Min.SetIndex(_txtShells_Min_1, CType(1, Short))
		Me._txtShells_Min_1.Location = New System.Drawing.Point(50, 69)
		Me._txtShells_Min_1.MaxLength = 0
		Me._txtShells_Min_1.Name = "_txtShells_Min_1"
		Me._txtShells_Min_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtShells_Min_1.Size = New System.Drawing.Size(62, 26)
		Me._txtShells_Min_1.TabIndex = 179
		Me._txtShells_Min_1.Text = "Text1"
		Me._cmbNumberShells_1.BackColor = System.Drawing.SystemColors.Window
		Me._cmbNumberShells_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmbNumberShells_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cmbNumberShells_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmbNumberShells_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbNumberShells.SetIndex(_cmbNumberShells_1, CType(1, Short))
		Me._cmbNumberShells_1.Location = New System.Drawing.Point(50, 128)
		Me._cmbNumberShells_1.Name = "_cmbNumberShells_1"
		Me._cmbNumberShells_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmbNumberShells_1.Size = New System.Drawing.Size(62, 24)
		Me._cmbNumberShells_1.TabIndex = 178
		Me._lblShells_Max_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblShells_Max_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShells_Max_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblShells_Max_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShells_Max.SetIndex(_lblShells_Max_1, CType(1, Short))
		Me._lblShells_Max_1.Location = New System.Drawing.Point(7, 98)
		Me._lblShells_Max_1.Name = "_lblShells_Max_1"
		Me._lblShells_Max_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShells_Max_1.Size = New System.Drawing.Size(33, 16)
		Me._lblShells_Max_1.TabIndex = 183
		Me._lblShells_Max_1.Text = "Max"
		Me._lblShells_Min_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblShells_Min_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShells_Min_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblShells_Min_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShells_Min.SetIndex(_lblShells_Min_1, CType(1, Short))
		Me._lblShells_Min_1.Location = New System.Drawing.Point(5, 71)
		Me._lblShells_Min_1.Name = "_lblShells_Min_1"
		Me._lblShells_Min_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShells_Min_1.Size = New System.Drawing.Size(32, 16)
		Me._lblShells_Min_1.TabIndex = 182
		Me._lblShells_Min_1.Text = "Min"
		Me._lblNumberShells_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblNumberShells_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNumberShells_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblNumberShells_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNumberShells.SetIndex(_lblNumberShells_1, CType(1, Short))
		Me._lblNumberShells_1.Location = New System.Drawing.Point(7, 130)
		Me._lblNumberShells_1.Name = "_lblNumberShells_1"
		Me._lblNumberShells_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNumberShells_1.Size = New System.Drawing.Size(42, 19)
		Me._lblNumberShells_1.TabIndex = 181
		Me._lblNumberShells_1.Text = "#Shells"
		Me._frmIsoshells_0.BackColor = System.Drawing.SystemColors.Control
		Me._frmIsoshells_0.Controls.Add(_cmbNumberShells_0)
		Me._frmIsoshells_0.Controls.Add(_txtShells_Min_0)
		Me._frmIsoshells_0.Controls.Add(_txtShells_Max_0)
		Me._frmIsoshells_0.Controls.Add(_lblNumberShells_0)
		Me._frmIsoshells_0.Controls.Add(_lblShells_Min_0)
		Me._frmIsoshells_0.Controls.Add(_lblShells_Max_0)
		Me._frmIsoshells_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._frmIsoshells_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmIsoshells.SetIndex(_frmIsoshells_0, CType(0, Short))
		Me._frmIsoshells_0.Location = New System.Drawing.Point(70, 202)
		Me._frmIsoshells_0.Name = "_frmIsoshells_0"
		Me._frmIsoshells_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._frmIsoshells_0.Size = New System.Drawing.Size(301, 65)
		Me._frmIsoshells_0.TabIndex = 169
		Me._frmIsoshells_0.TabStop = False
		Me._frmIsoshells_0.Text = "Border Levels"
		Me._cmbNumberShells_0.BackColor = System.Drawing.SystemColors.Window
		Me._cmbNumberShells_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmbNumberShells_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cmbNumberShells_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmbNumberShells_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbNumberShells.SetIndex(_cmbNumberShells_0, CType(0, Short))
		Me._cmbNumberShells_0.Location = New System.Drawing.Point(235, 20)
		Me._cmbNumberShells_0.Name = "_cmbNumberShells_0"
		Me._cmbNumberShells_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmbNumberShells_0.Size = New System.Drawing.Size(61, 24)
		Me._cmbNumberShells_0.TabIndex = 172
		Me._txtShells_Min_0.AcceptsReturn = True
		Me._txtShells_Min_0.AutoSize = False
		Me._txtShells_Min_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtShells_Min_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtShells_Min_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtShells_Min_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtShells_Min.SetIndex(_txtShells_Min_0, CType(0, Short))
		Me._txtShells_Min_0.Location = New System.Drawing.Point(31, 22)
		Me._txtShells_Min_0.MaxLength = 0
		Me._txtShells_Min_0.Name = "_txtShells_Min_0"
		Me._txtShells_Min_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtShells_Min_0.Size = New System.Drawing.Size(61, 26)
		Me._txtShells_Min_0.TabIndex = 171
		Me._txtShells_Min_0.Text = "Text1"
		Me._txtShells_Max_0.AcceptsReturn = True
		Me._txtShells_Max_0.AutoSize = False
		Me._txtShells_Max_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtShells_Max_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtShells_Max_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtShells_Max_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtShells_Max.SetIndex(_txtShells_Max_0, CType(0, Short))
		Me._txtShells_Max_0.Location = New System.Drawing.Point(127, 22)
		Me._txtShells_Max_0.MaxLength = 0
		Me._txtShells_Max_0.Name = "_txtShells_Max_0"
		Me._txtShells_Max_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtShells_Max_0.Size = New System.Drawing.Size(61, 26)
		Me._txtShells_Max_0.TabIndex = 170
		Me._txtShells_Max_0.Text = "Text1"
		Me._lblNumberShells_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblNumberShells_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNumberShells_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblNumberShells_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNumberShells.SetIndex(_lblNumberShells_0, CType(0, Short))
		Me._lblNumberShells_0.Location = New System.Drawing.Point(194, 25)
		Me._lblNumberShells_0.Name = "_lblNumberShells_0"
		Me._lblNumberShells_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNumberShells_0.Size = New System.Drawing.Size(42, 18)
		Me._lblNumberShells_0.TabIndex = 175
		Me._lblNumberShells_0.Text = "#Shells"
		Me._lblShells_Min_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblShells_Min_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShells_Min_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblShells_Min_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShells_Min.SetIndex(_lblShells_Min_0, CType(0, Short))
		Me._lblShells_Min_0.Location = New System.Drawing.Point(5, 27)
		Me._lblShells_Min_0.Name = "_lblShells_Min_0"
		Me._lblShells_Min_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShells_Min_0.Size = New System.Drawing.Size(32, 16)
		Me._lblShells_Min_0.TabIndex = 174
		Me._lblShells_Min_0.Text = "Min"
		Me._lblShells_Max_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblShells_Max_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShells_Max_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblShells_Max_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShells_Max.SetIndex(_lblShells_Max_0, CType(0, Short))
		Me._lblShells_Max_0.Location = New System.Drawing.Point(98, 27)
		Me._lblShells_Max_0.Name = "_lblShells_Max_0"
		Me._lblShells_Max_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShells_Max_0.Size = New System.Drawing.Size(33, 16)
		Me._lblShells_Max_0.TabIndex = 173
		Me._lblShells_Max_0.Text = "Max"
		Me.cmdApplyTestHingeAngles.BackColor = System.Drawing.SystemColors.Control
		Me.cmdApplyTestHingeAngles.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdApplyTestHingeAngles.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdApplyTestHingeAngles.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApplyTestHingeAngles.Location = New System.Drawing.Point(552, index_frame_TextureOptions_WhichPlaneToPasteTextureOn)
		Me.cmdApplyTestHingeAngles.Name = "cmdApplyTestHingeAngles"
		Me.cmdApplyTestHingeAngles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdApplyTestHingeAngles.Size = New System.Drawing.Size(203, 31)
		Me.cmdApplyTestHingeAngles.TabIndex = 167
		Me.cmdApplyTestHingeAngles.Text = "OLD Apply Test Hinges - &Apply"
		Me.cmdApplyTestHingeAngles.Visible = False
		Me.Frame7.BackColor = System.Drawing.SystemColors.Control
		Me.Frame7.Controls.Add(optionCutsNone)
		Me.Frame7.Controls.Add(optionDoBoxCut)
		Me.Frame7.Controls.Add(optionDoHingeCut)
		Me.Frame7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame7.Location = New System.Drawing.Point(7, 17)
		Me.Frame7.Name = "Frame7"
		Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame7.Size = New System.Drawing.Size(65, 240)
		Me.Frame7.TabIndex = 162
		Me.optionCutsNone.BackColor = System.Drawing.SystemColors.Control
		Me.optionCutsNone.Cursor = System.Windows.Forms.Cursors.Default
		Me.optionCutsNone.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optionCutsNone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optionCutsNone.Location = New System.Drawing.Point(-2, -5)
		Me.optionCutsNone.Name = "optionCutsNone"
		Me.optionCutsNone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optionCutsNone.Size = New System.Drawing.Size(63, 33)
		Me.optionCutsNone.TabIndex = 168
		Me.optionCutsNone.TabStop = True
		Me.optionCutsNone.Text = "None"
		Me.optionDoBoxCut.BackColor = System.Drawing.SystemColors.Control
		Me.optionDoBoxCut.Cursor = System.Windows.Forms.Cursors.Default
		Me.optionDoBoxCut.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optionDoBoxCut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optionDoBoxCut.Location = New System.Drawing.Point(0, 165)
		Me.optionDoBoxCut.Name = "optionDoBoxCut"
		Me.optionDoBoxCut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optionDoBoxCut.Size = New System.Drawing.Size(67, 36)
		Me.optionDoBoxCut.TabIndex = 164
		Me.optionDoBoxCut.TabStop = True
		Me.optionDoBoxCut.Text = "Border"
		Me.frameBoxCutProperties.BackColor = System.Drawing.SystemColors.Control
		Me.frameBoxCutProperties.Controls.Add(_frameBoxChairWhich_0)
		Me.frameBoxCutProperties.Controls.Add(txtBoxChair_x_length)
		Me.frameBoxCutProperties.Controls.Add(_frameBoxChairWhich_2)
		Me.frameBoxCutProperties.Controls.Add(_frameBoxChairWhich_1)
		Me.frameBoxCutProperties.Controls.Add(txtBoxChair_z_length)
		Me.frameBoxCutProperties.Controls.Add(txtBoxChair_y_length)
		Me.frameBoxCutProperties.Controls.Add(_sliderBoxChairCut_Length_1)
		Me.frameBoxCutProperties.Controls.Add(_sliderBoxChairCut_Length_2)
		Me.frameBoxCutProperties.Controls.Add(_sliderBoxChairCut_Length_0)
		Me.frameBoxCutProperties.Controls.Add(_Label11_2)
		Me.frameBoxCutProperties.Controls.Add(_Label11_1)
		Me.frameBoxCutProperties.Controls.Add(_Label11_0)
		Me.frameBoxCutProperties.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frameBoxCutProperties.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameBoxCutProperties.Location = New System.Drawing.Point(70, 20)
		Me.frameBoxCutProperties.Name = "frameBoxCutProperties"
		Me.frameBoxCutProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameBoxCutProperties.Size = New System.Drawing.Size(298, 168)
		Me.frameBoxCutProperties.TabIndex = 141
		Me.frameBoxCutProperties.TabStop = False
		Me.frameBoxCutProperties.Text = "Box Cut Properties"
		Me._frameBoxChairWhich_0.BackColor = System.Drawing.SystemColors.Control
		Me._frameBoxChairWhich_0.Controls.Add(_optBoxChairAtWhich_0)
		Me._frameBoxChairWhich_0.Controls.Add(_optBoxChairAtWhich_1)
		Me._frameBoxChairWhich_0.Controls.Add(_Label10_0)
		Me._frameBoxChairWhich_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._frameBoxChairWhich_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameBoxChairWhich.SetIndex(_frameBoxChairWhich_0, CType(0, Short))
		Me._frameBoxChairWhich_0.Location = New System.Drawing.Point(10, 34)
		Me._frameBoxChairWhich_0.Name = "_frameBoxChairWhich_0"
		Me._frameBoxChairWhich_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._frameBoxChairWhich_0.Size = New System.Drawing.Size(90, 46)
		Me._frameBoxChairWhich_0.TabIndex = 153
		Me._frameBoxChairWhich_0.TabStop = False
		Me._optBoxChairAtWhich_0.BackColor = System.Drawing.SystemColors.Control
		Me._optBoxChairAtWhich_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBoxChairAtWhich_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optBoxChairAtWhich_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBoxChairAtWhich.SetIndex(_optBoxChairAtWhich_0, CType(0, Short))
		Me._optBoxChairAtWhich_0.Location = New System.Drawing.Point(25, 12)
		Me._optBoxChairAtWhich_0.Name = "_optBoxChairAtWhich_0"
		Me._optBoxChairAtWhich_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBoxChairAtWhich_0.Size = New System.Drawing.Size(21, 26)
		Me._optBoxChairAtWhich_0.TabIndex = 155
		Me._optBoxChairAtWhich_0.TabStop = True
		Me._optBoxChairAtWhich_1.BackColor = System.Drawing.SystemColors.Control
		Me._optBoxChairAtWhich_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBoxChairAtWhich_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optBoxChairAtWhich_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBoxChairAtWhich.SetIndex(_optBoxChairAtWhich_1, CType(1, Short))
		Me._optBoxChairAtWhich_1.Location = New System.Drawing.Point(60, 12)
		Me._optBoxChairAtWhich_1.Name = "_optBoxChairAtWhich_1"
		Me._optBoxChairAtWhich_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBoxChairAtWhich_1.Size = New System.Drawing.Size(20, 26)
		Me._optBoxChairAtWhich_1.TabIndex = 154
		Me._optBoxChairAtWhich_1.TabStop = True
		Me._Label10_0.AutoSize = True
		Me._Label10_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label10_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label10_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.SetIndex(_Label10_0, CType(0, Short))
		Me._Label10_0.Location = New System.Drawing.Point(7, 15)
		Me._Label10_0.Name = "_Label10_0"
		Me._Label10_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label10_0.Size = New System.Drawing.Size(12, 19)
		Me._Label10_0.TabIndex = 156
		Me._Label10_0.Text = "x"
		Me.txtBoxChair_x_length.AcceptsReturn = True
		Me.txtBoxChair_x_length.AutoSize = False
		Me.txtBoxChair_x_length.BackColor = System.Drawing.SystemColors.Window
		Me.txtBoxChair_x_length.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBoxChair_x_length.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBoxChair_x_length.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBoxChair_x_length.Location = New System.Drawing.Point(98, 44)
		Me.txtBoxChair_x_length.MaxLength = 0
		Me.txtBoxChair_x_length.Name = "txtBoxChair_x_length"
		Me.txtBoxChair_x_length.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBoxChair_x_length.Size = New System.Drawing.Size(88, 31)
		Me.txtBoxChair_x_length.TabIndex = 152
		Me.txtBoxChair_x_length.Text = "Text1"
		Me._frameBoxChairWhich_2.BackColor = System.Drawing.SystemColors.Control
		Me._frameBoxChairWhich_2.Controls.Add(_optBoxChairAtWhich_5)
		Me._frameBoxChairWhich_2.Controls.Add(_optBoxChairAtWhich_4)
		Me._frameBoxChairWhich_2.Controls.Add(_Label10_2)
		Me._frameBoxChairWhich_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._frameBoxChairWhich_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameBoxChairWhich.SetIndex(_frameBoxChairWhich_2, CType(2, Short))
		Me._frameBoxChairWhich_2.Location = New System.Drawing.Point(10, 121)
		Me._frameBoxChairWhich_2.Name = "_frameBoxChairWhich_2"
		Me._frameBoxChairWhich_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._frameBoxChairWhich_2.Size = New System.Drawing.Size(90, 45)
		Me._frameBoxChairWhich_2.TabIndex = 148
		Me._frameBoxChairWhich_2.TabStop = False
		Me._optBoxChairAtWhich_5.BackColor = System.Drawing.SystemColors.Control
		Me._optBoxChairAtWhich_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBoxChairAtWhich_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optBoxChairAtWhich_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBoxChairAtWhich.SetIndex(_optBoxChairAtWhich_5, CType(5, Short))
		Me._optBoxChairAtWhich_5.Location = New System.Drawing.Point(62, 12)
		Me._optBoxChairAtWhich_5.Name = "_optBoxChairAtWhich_5"
		Me._optBoxChairAtWhich_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBoxChairAtWhich_5.Size = New System.Drawing.Size(21, 26)
		Me._optBoxChairAtWhich_5.TabIndex = index_frame_TextureOptions
		Me._optBoxChairAtWhich_5.TabStop = True
		Me._optBoxChairAtWhich_4.BackColor = System.Drawing.SystemColors.Control
		Me._optBoxChairAtWhich_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBoxChairAtWhich_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optBoxChairAtWhich_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBoxChairAtWhich.SetIndex(_optBoxChairAtWhich_4, CType(4, Short))
		Me._optBoxChairAtWhich_4.Location = New System.Drawing.Point(25, 12)
		Me._optBoxChairAtWhich_4.Name = "_optBoxChairAtWhich_4"
		Me._optBoxChairAtWhich_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBoxChairAtWhich_4.Size = New System.Drawing.Size(21, 26)
		Me._optBoxChairAtWhich_4.TabIndex = 149
		Me._optBoxChairAtWhich_4.TabStop = True
		Me._Label10_2.AutoSize = True
		Me._Label10_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label10_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label10_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.SetIndex(_Label10_2, CType(2, Short))
		Me._Label10_2.Location = New System.Drawing.Point(10, 15)
		Me._Label10_2.Name = "_Label10_2"
		Me._Label10_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label10_2.Size = New System.Drawing.Size(12, 19)
		Me._Label10_2.TabIndex = 151
		Me._Label10_2.Text = "z"
		Me._frameBoxChairWhich_1.BackColor = System.Drawing.SystemColors.Control
		Me._frameBoxChairWhich_1.Controls.Add(_optBoxChairAtWhich_3)
		Me._frameBoxChairWhich_1.Controls.Add(_optBoxChairAtWhich_2)
		Me._frameBoxChairWhich_1.Controls.Add(_Label10_1)
		Me._frameBoxChairWhich_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._frameBoxChairWhich_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameBoxChairWhich.SetIndex(_frameBoxChairWhich_1, CType(1, Short))
		Me._frameBoxChairWhich_1.Location = New System.Drawing.Point(10, 76)
		Me._frameBoxChairWhich_1.Name = "_frameBoxChairWhich_1"
		Me._frameBoxChairWhich_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._frameBoxChairWhich_1.Size = New System.Drawing.Size(90, 46)
		Me._frameBoxChairWhich_1.TabIndex = 144
		Me._frameBoxChairWhich_1.TabStop = False
		Me._optBoxChairAtWhich_3.BackColor = System.Drawing.SystemColors.Control
		Me._optBoxChairAtWhich_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBoxChairAtWhich_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optBoxChairAtWhich_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBoxChairAtWhich.SetIndex(_optBoxChairAtWhich_3, CType(3, Short))
		Me._optBoxChairAtWhich_3.Location = New System.Drawing.Point(61, 12)
		Me._optBoxChairAtWhich_3.Name = "_optBoxChairAtWhich_3"
		Me._optBoxChairAtWhich_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBoxChairAtWhich_3.Size = New System.Drawing.Size(21, 26)
		Me._optBoxChairAtWhich_3.TabIndex = 146
		Me._optBoxChairAtWhich_3.TabStop = True
		Me._optBoxChairAtWhich_2.BackColor = System.Drawing.SystemColors.Control
		Me._optBoxChairAtWhich_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBoxChairAtWhich_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optBoxChairAtWhich_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBoxChairAtWhich.SetIndex(_optBoxChairAtWhich_2, CType(2, Short))
		Me._optBoxChairAtWhich_2.Location = New System.Drawing.Point(26, 12)
		Me._optBoxChairAtWhich_2.Name = "_optBoxChairAtWhich_2"
		Me._optBoxChairAtWhich_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBoxChairAtWhich_2.Size = New System.Drawing.Size(21, 26)
		Me._optBoxChairAtWhich_2.TabIndex = 145
		Me._optBoxChairAtWhich_2.TabStop = True
		Me._Label10_1.AutoSize = True
		Me._Label10_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label10_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label10_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.SetIndex(_Label10_1, CType(1, Short))
		Me._Label10_1.Location = New System.Drawing.Point(10, 15)
		Me._Label10_1.Name = "_Label10_1"
		Me._Label10_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label10_1.Size = New System.Drawing.Size(12, 19)
		Me._Label10_1.TabIndex = 147
		Me._Label10_1.Text = "y"
		Me.txtBoxChair_z_length.AcceptsReturn = True
		Me.txtBoxChair_z_length.AutoSize = False
		Me.txtBoxChair_z_length.BackColor = System.Drawing.SystemColors.Window
		Me.txtBoxChair_z_length.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBoxChair_z_length.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBoxChair_z_length.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBoxChair_z_length.Location = New System.Drawing.Point(98, 130)
		Me.txtBoxChair_z_length.MaxLength = 0
		Me.txtBoxChair_z_length.Name = "txtBoxChair_z_length"
		Me.txtBoxChair_z_length.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBoxChair_z_length.Size = New System.Drawing.Size(88, 31)
		Me.txtBoxChair_z_length.TabIndex = 143
		Me.txtBoxChair_z_length.Text = "Text1"
		Me.txtBoxChair_y_length.AcceptsReturn = True
		Me.txtBoxChair_y_length.AutoSize = False
		Me.txtBoxChair_y_length.BackColor = System.Drawing.SystemColors.Window
		Me.txtBoxChair_y_length.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBoxChair_y_length.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBoxChair_y_length.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBoxChair_y_length.Location = New System.Drawing.Point(98, 87)
		Me.txtBoxChair_y_length.MaxLength = 0
		Me.txtBoxChair_y_length.Name = "txtBoxChair_y_length"
		Me.txtBoxChair_y_length.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBoxChair_y_length.Size = New System.Drawing.Size(88, 31)
		Me.txtBoxChair_y_length.TabIndex = 142
		Me.txtBoxChair_y_length.Text = "Text1"
		Me._sliderBoxChairCut_Length_1.ContainingControl = Me
		Me.sliderBoxChairCut_Length.SetIndex(_sliderBoxChairCut_Length_1, CType(1, Short))
		Me._sliderBoxChairCut_Length_1.Location = New System.Drawing.Point(190, 86)
		Me._sliderBoxChairCut_Length_1.Name = "_sliderBoxChairCut_Length_1"
		Me._sliderBoxChairCut_Length_1.OcxState = CType(resources.GetObject("_sliderBoxChairCut_Length_1.OcxState"), System.Windows.Forms.AxHost.State)
		Me._sliderBoxChairCut_Length_1.Size = New System.Drawing.Size(104, 24)
		Me._sliderBoxChairCut_Length_1.TabIndex = 157
		Me._sliderBoxChairCut_Length_2.ContainingControl = Me
		Me.sliderBoxChairCut_Length.SetIndex(_sliderBoxChairCut_Length_2, CType(2, Short))
		Me._sliderBoxChairCut_Length_2.Location = New System.Drawing.Point(190, 126)
		Me._sliderBoxChairCut_Length_2.Name = "_sliderBoxChairCut_Length_2"
		Me._sliderBoxChairCut_Length_2.OcxState = CType(resources.GetObject("_sliderBoxChairCut_Length_2.OcxState"), System.Windows.Forms.AxHost.State)
		Me._sliderBoxChairCut_Length_2.Size = New System.Drawing.Size(104, 23)
		Me._sliderBoxChairCut_Length_2.TabIndex = 158
		Me._sliderBoxChairCut_Length_0.ContainingControl = Me
		Me.sliderBoxChairCut_Length.SetIndex(_sliderBoxChairCut_Length_0, CType(0, Short))
		Me._sliderBoxChairCut_Length_0.Location = New System.Drawing.Point(190, 47)
		Me._sliderBoxChairCut_Length_0.Name = "_sliderBoxChairCut_Length_0"
		Me._sliderBoxChairCut_Length_0.OcxState = CType(resources.GetObject("_sliderBoxChairCut_Length_0.OcxState"), System.Windows.Forms.AxHost.State)
		Me._sliderBoxChairCut_Length_0.Size = New System.Drawing.Size(104, 26)
		Me._sliderBoxChairCut_Length_0.TabIndex = 159
		Me._Label11_2.AutoSize = True
		Me._Label11_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label11_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label11_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label11_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.SetIndex(_Label11_2, CType(2, Short))
		Me._Label11_2.Location = New System.Drawing.Point(125, 20)
		Me._Label11_2.Name = "_Label11_2"
		Me._Label11_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label11_2.Size = New System.Drawing.Size(134, 19)
		Me._Label11_2.TabIndex = 176
		Me._Label11_2.Text = "Length from Min/Max"
		Me.Frame6.BackColor = System.Drawing.SystemColors.Control
		Me.Frame6.Controls.Add(txtHinge_Z)
		Me.Frame6.Controls.Add(txtHinge_Y)
		Me.Frame6.Controls.Add(_sliderHingeCut_1)
		Me.Frame6.Controls.Add(_sliderHingeCut_2)
		Me.Frame6.Controls.Add(Label9)
		Me.Frame6.Controls.Add(Label8)
		Me.Frame6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame6.Location = New System.Drawing.Point(571, 204)
		Me.Frame6.Name = "Frame6"
		Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame6.Size = New System.Drawing.Size(321, 95)
		Me.Frame6.TabIndex = 134
		Me.Frame6.TabStop = False
		Me.txtHinge_Z.AcceptsReturn = True
		Me.txtHinge_Z.AutoSize = False
		Me.txtHinge_Z.BackColor = System.Drawing.SystemColors.Window
		Me.txtHinge_Z.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHinge_Z.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHinge_Z.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHinge_Z.Location = New System.Drawing.Point(77, 59)
		Me.txtHinge_Z.MaxLength = 0
		Me.txtHinge_Z.Name = "txtHinge_Z"
		Me.txtHinge_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHinge_Z.Size = New System.Drawing.Size(107, 31)
		Me.txtHinge_Z.TabIndex = 136
		Me.txtHinge_Z.Text = "Text1"
		Me.txtHinge_Y.AcceptsReturn = True
		Me.txtHinge_Y.AutoSize = False
		Me.txtHinge_Y.BackColor = System.Drawing.SystemColors.Window
		Me.txtHinge_Y.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHinge_Y.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHinge_Y.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHinge_Y.Location = New System.Drawing.Point(77, 20)
		Me.txtHinge_Y.MaxLength = 0
		Me.txtHinge_Y.Name = "txtHinge_Y"
		Me.txtHinge_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHinge_Y.Size = New System.Drawing.Size(107, 30)
		Me.txtHinge_Y.TabIndex = 135
		Me.txtHinge_Y.Text = "Text1"
		Me._sliderHingeCut_1.ContainingControl = Me
		Me.sliderHingeCut.SetIndex(_sliderHingeCut_1, CType(1, Short))
		Me._sliderHingeCut_1.Location = New System.Drawing.Point(194, 25)
		Me._sliderHingeCut_1.Name = "_sliderHingeCut_1"
		Me._sliderHingeCut_1.OcxState = CType(resources.GetObject("_sliderHingeCut_1.OcxState"), System.Windows.Forms.AxHost.State)
		Me._sliderHingeCut_1.Size = New System.Drawing.Size(124, 18)
		Me._sliderHingeCut_1.TabIndex = 137
		Me._sliderHingeCut_2.ContainingControl = Me
		Me.sliderHingeCut.SetIndex(_sliderHingeCut_2, CType(2, Short))
		Me._sliderHingeCut_2.Location = New System.Drawing.Point(194, 66)
		Me._sliderHingeCut_2.Name = "_sliderHingeCut_2"
		Me._sliderHingeCut_2.OcxState = CType(resources.GetObject("_sliderHingeCut_2.OcxState"), System.Windows.Forms.AxHost.State)
		Me._sliderHingeCut_2.Size = New System.Drawing.Size(124, 19)
		Me._sliderHingeCut_2.TabIndex = 138
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(txt_Test_Hinge_angle_2)
		Me.Frame1.Controls.Add(txt_Test_Hinge_angle_1)
		Me.Frame1.Controls.Add(_lblHinge_Test_0)
		Me.Frame1.Controls.Add(_lblHinge_Test_1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(739, 20)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(417, 208)
		Me.Frame1.TabIndex = 101
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Frame1"
		Me.txt_Test_Hinge_angle_2.AcceptsReturn = True
		Me.txt_Test_Hinge_angle_2.AutoSize = False
		Me.txt_Test_Hinge_angle_2.BackColor = System.Drawing.SystemColors.Window
		Me.txt_Test_Hinge_angle_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_Test_Hinge_angle_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	End Sub
#End Region 
End Class
