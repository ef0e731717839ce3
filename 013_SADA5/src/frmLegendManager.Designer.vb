Partial Class frmLegendManager
#Region "Windows Form Designer generated code "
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLegendManager))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.label8 = New System.Windows.Forms.Label
        Me.grpOutOfRangeColors = New System.Windows.Forms.GroupBox
        Me.lblNumbersGreaterThanMaximum = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblNumbersLessThanMinimum = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.chkEvenSpacing = New System.Windows.Forms.CheckBox
        Me.cmbLegends = New System.Windows.Forms.ComboBox
        Me.pbxLegend = New System.Windows.Forms.PictureBox
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.txtFixedContinousMaximum = New System.Windows.Forms.TextBox
        Me.txtFixedContinousMinimum = New System.Windows.Forms.TextBox
        Me.lblFixedContinuousMaximum = New System.Windows.Forms.Label
        Me.lblMinFixedContinuous = New System.Windows.Forms.Label
        Me.grpFixedLimits = New System.Windows.Forms.GroupBox
        Me.chkFixedLegend = New System.Windows.Forms.CheckBox
        Me.grpTransparency = New System.Windows.Forms.GroupBox
        Me.trkTransparency = New System.Windows.Forms.TrackBar
        Me.grpNumberNotFoundColor = New System.Windows.Forms.GroupBox
        Me.lblNumbersNotFound = New System.Windows.Forms.Label
        Me.lstCategoryList = New System.Windows.Forms.ListBox
        Me.grpBoxEditCategories = New System.Windows.Forms.GroupBox
        Me.cmdColor = New System.Windows.Forms.Button
        Me.cmdDeleteCategory = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.grpOutOfRangeColors.SuspendLayout()
        Me.grpFixedLimits.SuspendLayout()
        Me.grpTransparency.SuspendLayout()
        CType(Me.trkTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNumberNotFoundColor.SuspendLayout()
        Me.grpBoxEditCategories.SuspendLayout()
        Me.SuspendLayout()
        '
        'label8
        '
        Me.label8.BackColor = System.Drawing.SystemColors.Control
        Me.label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label8.Location = New System.Drawing.Point(8, 24)
        Me.label8.Name = "label8"
        Me.label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label8.Size = New System.Drawing.Size(152, 16)
        Me.label8.TabIndex = 32
        Me.label8.Text = "Color Unfound numbers"
        Me.ToolTip1.SetToolTip(Me.label8, "This is the color used for numbers not found in your categorical legend.")
        '
        'grpOutOfRangeColors
        '
        Me.grpOutOfRangeColors.BackColor = System.Drawing.SystemColors.Control
        Me.grpOutOfRangeColors.Controls.Add(Me.lblNumbersGreaterThanMaximum)
        Me.grpOutOfRangeColors.Controls.Add(Me.Label2)
        Me.grpOutOfRangeColors.Controls.Add(Me.lblNumbersLessThanMinimum)
        Me.grpOutOfRangeColors.Controls.Add(Me.Label1)
        Me.grpOutOfRangeColors.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOutOfRangeColors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpOutOfRangeColors.Location = New System.Drawing.Point(128, 256)
        Me.grpOutOfRangeColors.Name = "grpOutOfRangeColors"
        Me.grpOutOfRangeColors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpOutOfRangeColors.Size = New System.Drawing.Size(208, 88)
        Me.grpOutOfRangeColors.TabIndex = 26
        Me.grpOutOfRangeColors.TabStop = False
        Me.grpOutOfRangeColors.Text = "Out of range colors"
        '
        'lblNumbersGreaterThanMaximum
        '
        Me.lblNumbersGreaterThanMaximum.BackColor = System.Drawing.Color.Red
        Me.lblNumbersGreaterThanMaximum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumbersGreaterThanMaximum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumbersGreaterThanMaximum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumbersGreaterThanMaximum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNumbersGreaterThanMaximum.Location = New System.Drawing.Point(152, 56)
        Me.lblNumbersGreaterThanMaximum.Name = "lblNumbersGreaterThanMaximum"
        Me.lblNumbersGreaterThanMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumbersGreaterThanMaximum.Size = New System.Drawing.Size(18, 18)
        Me.lblNumbersGreaterThanMaximum.TabIndex = 35
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "More than maximum"
        '
        'lblNumbersLessThanMinimum
        '
        Me.lblNumbersLessThanMinimum.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNumbersLessThanMinimum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumbersLessThanMinimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumbersLessThanMinimum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumbersLessThanMinimum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNumbersLessThanMinimum.Location = New System.Drawing.Point(152, 24)
        Me.lblNumbersLessThanMinimum.Name = "lblNumbersLessThanMinimum"
        Me.lblNumbersLessThanMinimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumbersLessThanMinimum.Size = New System.Drawing.Size(18, 19)
        Me.lblNumbersLessThanMinimum.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Less than minimum"
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(230, 488)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(59, 31)
        Me.cmdHelp.TabIndex = 25
        Me.cmdHelp.Tag = "Legend_Manager.htm"
        Me.cmdHelp.Text = "Help"
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Location = New System.Drawing.Point(8, 488)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(59, 31)
        Me.cmdApply.TabIndex = 24
        Me.cmdApply.Text = "Apply"
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(156, 488)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(59, 31)
        Me.cmdDelete.TabIndex = 23
        Me.cmdDelete.Text = "Delete"
        '
        'chkEvenSpacing
        '
        Me.chkEvenSpacing.BackColor = System.Drawing.SystemColors.Control
        Me.chkEvenSpacing.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEvenSpacing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEvenSpacing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEvenSpacing.Location = New System.Drawing.Point(128, 136)
        Me.chkEvenSpacing.Name = "chkEvenSpacing"
        Me.chkEvenSpacing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEvenSpacing.Size = New System.Drawing.Size(160, 19)
        Me.chkEvenSpacing.TabIndex = 4
        Me.chkEvenSpacing.Text = "Use even categories."
        '
        'cmbLegends
        '
        Me.cmbLegends.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLegends.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbLegends.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLegends.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLegends.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLegends.Location = New System.Drawing.Point(8, 8)
        Me.cmbLegends.Name = "cmbLegends"
        Me.cmbLegends.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbLegends.Size = New System.Drawing.Size(328, 24)
        Me.cmbLegends.TabIndex = 1
        '
        'pbxLegend
        '
        Me.pbxLegend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLegend.Location = New System.Drawing.Point(8, 40)
        Me.pbxLegend.Name = "pbxLegend"
        Me.pbxLegend.Size = New System.Drawing.Size(104, 432)
        Me.pbxLegend.TabIndex = 28
        Me.pbxLegend.TabStop = False
        '
        'txtFixedContinousMaximum
        '
        Me.txtFixedContinousMaximum.AcceptsReturn = True
        Me.txtFixedContinousMaximum.AutoSize = False
        Me.txtFixedContinousMaximum.BackColor = System.Drawing.SystemColors.Window
        Me.txtFixedContinousMaximum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFixedContinousMaximum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFixedContinousMaximum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFixedContinousMaximum.Location = New System.Drawing.Point(120, 56)
        Me.txtFixedContinousMaximum.MaxLength = 0
        Me.txtFixedContinousMaximum.Name = "txtFixedContinousMaximum"
        Me.txtFixedContinousMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFixedContinousMaximum.Size = New System.Drawing.Size(51, 24)
        Me.txtFixedContinousMaximum.TabIndex = 35
        Me.txtFixedContinousMaximum.Text = ""
        '
        'txtFixedContinousMinimum
        '
        Me.txtFixedContinousMinimum.AcceptsReturn = True
        Me.txtFixedContinousMinimum.AutoSize = False
        Me.txtFixedContinousMinimum.BackColor = System.Drawing.SystemColors.Window
        Me.txtFixedContinousMinimum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFixedContinousMinimum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFixedContinousMinimum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFixedContinousMinimum.Location = New System.Drawing.Point(120, 24)
        Me.txtFixedContinousMinimum.MaxLength = 0
        Me.txtFixedContinousMinimum.Name = "txtFixedContinousMinimum"
        Me.txtFixedContinousMinimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFixedContinousMinimum.Size = New System.Drawing.Size(51, 24)
        Me.txtFixedContinousMinimum.TabIndex = 34
        Me.txtFixedContinousMinimum.Text = ""
        '
        'lblFixedContinuousMaximum
        '
        Me.lblFixedContinuousMaximum.BackColor = System.Drawing.SystemColors.Control
        Me.lblFixedContinuousMaximum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFixedContinuousMaximum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFixedContinuousMaximum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFixedContinuousMaximum.Location = New System.Drawing.Point(8, 56)
        Me.lblFixedContinuousMaximum.Name = "lblFixedContinuousMaximum"
        Me.lblFixedContinuousMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFixedContinuousMaximum.Size = New System.Drawing.Size(80, 19)
        Me.lblFixedContinuousMaximum.TabIndex = 33
        Me.lblFixedContinuousMaximum.Text = "Upper limit"
        '
        'lblMinFixedContinuous
        '
        Me.lblMinFixedContinuous.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinFixedContinuous.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinFixedContinuous.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinFixedContinuous.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinFixedContinuous.Location = New System.Drawing.Point(8, 24)
        Me.lblMinFixedContinuous.Name = "lblMinFixedContinuous"
        Me.lblMinFixedContinuous.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinFixedContinuous.Size = New System.Drawing.Size(88, 19)
        Me.lblMinFixedContinuous.TabIndex = 32
        Me.lblMinFixedContinuous.Text = "Lower limit"
        '
        'grpFixedLimits
        '
        Me.grpFixedLimits.Controls.Add(Me.txtFixedContinousMaximum)
        Me.grpFixedLimits.Controls.Add(Me.lblFixedContinuousMaximum)
        Me.grpFixedLimits.Controls.Add(Me.lblMinFixedContinuous)
        Me.grpFixedLimits.Controls.Add(Me.txtFixedContinousMinimum)
        Me.grpFixedLimits.Location = New System.Drawing.Point(128, 160)
        Me.grpFixedLimits.Name = "grpFixedLimits"
        Me.grpFixedLimits.Size = New System.Drawing.Size(208, 88)
        Me.grpFixedLimits.TabIndex = 36
        Me.grpFixedLimits.TabStop = False
        Me.grpFixedLimits.Text = "Fixed Legend Limits"
        '
        'chkFixedLegend
        '
        Me.chkFixedLegend.BackColor = System.Drawing.SystemColors.Control
        Me.chkFixedLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixedLegend.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixedLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFixedLegend.Location = New System.Drawing.Point(128, 136)
        Me.chkFixedLegend.Name = "chkFixedLegend"
        Me.chkFixedLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixedLegend.Size = New System.Drawing.Size(161, 18)
        Me.chkFixedLegend.TabIndex = 36
        Me.chkFixedLegend.Text = "Use a fixed legend"
        '
        'grpTransparency
        '
        Me.grpTransparency.Controls.Add(Me.trkTransparency)
        Me.grpTransparency.Location = New System.Drawing.Point(128, 40)
        Me.grpTransparency.Name = "grpTransparency"
        Me.grpTransparency.Size = New System.Drawing.Size(208, 88)
        Me.grpTransparency.TabIndex = 39
        Me.grpTransparency.TabStop = False
        Me.grpTransparency.Text = "Transparency"
        '
        'trkTransparency
        '
        Me.trkTransparency.Location = New System.Drawing.Point(8, 24)
        Me.trkTransparency.Name = "trkTransparency"
        Me.trkTransparency.Size = New System.Drawing.Size(192, 56)
        Me.trkTransparency.TabIndex = 2
        Me.trkTransparency.Value = 10
        '
        'grpNumberNotFoundColor
        '
        Me.grpNumberNotFoundColor.BackColor = System.Drawing.SystemColors.Control
        Me.grpNumberNotFoundColor.Controls.Add(Me.lblNumbersNotFound)
        Me.grpNumberNotFoundColor.Controls.Add(Me.label8)
        Me.grpNumberNotFoundColor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpNumberNotFoundColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpNumberNotFoundColor.Location = New System.Drawing.Point(128, 128)
        Me.grpNumberNotFoundColor.Name = "grpNumberNotFoundColor"
        Me.grpNumberNotFoundColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpNumberNotFoundColor.Size = New System.Drawing.Size(208, 56)
        Me.grpNumberNotFoundColor.TabIndex = 40
        Me.grpNumberNotFoundColor.TabStop = False
        Me.grpNumberNotFoundColor.Text = "Missing Values Color"
        '
        'lblNumbersNotFound
        '
        Me.lblNumbersNotFound.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNumbersNotFound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumbersNotFound.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumbersNotFound.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumbersNotFound.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNumbersNotFound.Location = New System.Drawing.Point(184, 24)
        Me.lblNumbersNotFound.Name = "lblNumbersNotFound"
        Me.lblNumbersNotFound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumbersNotFound.Size = New System.Drawing.Size(18, 19)
        Me.lblNumbersNotFound.TabIndex = 33
        '
        'lstCategoryList
        '
        Me.lstCategoryList.BackColor = System.Drawing.SystemColors.Window
        Me.lstCategoryList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCategoryList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCategoryList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCategoryList.ItemHeight = 16
        Me.lstCategoryList.Location = New System.Drawing.Point(8, 24)
        Me.lstCategoryList.Name = "lstCategoryList"
        Me.lstCategoryList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCategoryList.Size = New System.Drawing.Size(120, 164)
        Me.lstCategoryList.TabIndex = 41
        '
        'grpBoxEditCategories
        '
        Me.grpBoxEditCategories.Controls.Add(Me.cmdColor)
        Me.grpBoxEditCategories.Controls.Add(Me.cmdDeleteCategory)
        Me.grpBoxEditCategories.Controls.Add(Me.cmdEdit)
        Me.grpBoxEditCategories.Controls.Add(Me.cmdNew)
        Me.grpBoxEditCategories.Controls.Add(Me.lstCategoryList)
        Me.grpBoxEditCategories.Location = New System.Drawing.Point(120, 256)
        Me.grpBoxEditCategories.Name = "grpBoxEditCategories"
        Me.grpBoxEditCategories.Size = New System.Drawing.Size(208, 216)
        Me.grpBoxEditCategories.TabIndex = 42
        Me.grpBoxEditCategories.TabStop = False
        Me.grpBoxEditCategories.Text = "Edit Intervals/Categories"
        '
        'cmdColor
        '
        Me.cmdColor.Location = New System.Drawing.Point(136, 88)
        Me.cmdColor.Name = "cmdColor"
        Me.cmdColor.Size = New System.Drawing.Size(56, 24)
        Me.cmdColor.TabIndex = 45
        Me.cmdColor.Text = "Color"
        '
        'cmdDeleteCategory
        '
        Me.cmdDeleteCategory.Location = New System.Drawing.Point(136, 120)
        Me.cmdDeleteCategory.Name = "cmdDeleteCategory"
        Me.cmdDeleteCategory.Size = New System.Drawing.Size(56, 24)
        Me.cmdDeleteCategory.TabIndex = 44
        Me.cmdDeleteCategory.Text = "Delete"
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(136, 56)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(56, 24)
        Me.cmdEdit.TabIndex = 43
        Me.cmdEdit.Text = "Edit"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(136, 24)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(56, 24)
        Me.cmdNew.TabIndex = 42
        Me.cmdNew.Text = "New"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(82, 488)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(59, 31)
        Me.cmdClose.TabIndex = 43
        Me.cmdClose.Text = "Close"
        '
        'frmLegendManager
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(354, 530)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.grpBoxEditCategories)
        Me.Controls.Add(Me.grpNumberNotFoundColor)
        Me.Controls.Add(Me.grpTransparency)
        Me.Controls.Add(Me.grpFixedLimits)
        Me.Controls.Add(Me.grpOutOfRangeColors)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.chkEvenSpacing)
        Me.Controls.Add(Me.cmbLegends)
        Me.Controls.Add(Me.pbxLegend)
        Me.Controls.Add(Me.chkFixedLegend)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(278, 243)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLegendManager"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Legends"
        Me.grpOutOfRangeColors.ResumeLayout(False)
        Me.grpFixedLimits.ResumeLayout(False)
        Me.grpTransparency.ResumeLayout(False)
        CType(Me.trkTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNumberNotFoundColor.ResumeLayout(False)
        Me.grpBoxEditCategories.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
    Public WithEvents lblNumbersGreaterThanMaximum As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblNumbersLessThanMinimum As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents chkEvenSpacing As System.Windows.Forms.CheckBox
    Public WithEvents cmbLegends As System.Windows.Forms.ComboBox
    Friend WithEvents pbxLegend As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Public WithEvents txtFixedContinousMaximum As System.Windows.Forms.TextBox
    Public WithEvents txtFixedContinousMinimum As System.Windows.Forms.TextBox
    Public WithEvents lblFixedContinuousMaximum As System.Windows.Forms.Label
    Public WithEvents lblMinFixedContinuous As System.Windows.Forms.Label
    Public WithEvents chkFixedLegend As System.Windows.Forms.CheckBox
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents grpFixedLimits As System.Windows.Forms.GroupBox
    Public WithEvents grpOutOfRangeColors As System.Windows.Forms.GroupBox
    Friend WithEvents grpTransparency As System.Windows.Forms.GroupBox
    Friend WithEvents trkTransparency As System.Windows.Forms.TrackBar
    Public WithEvents grpNumberNotFoundColor As System.Windows.Forms.GroupBox
    Public WithEvents label8 As System.Windows.Forms.Label
    Public WithEvents lblNumbersNotFound As System.Windows.Forms.Label
    Public WithEvents lstCategoryList As System.Windows.Forms.ListBox
    Friend WithEvents grpBoxEditCategories As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdColor As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteCategory As System.Windows.Forms.Button
End Class
