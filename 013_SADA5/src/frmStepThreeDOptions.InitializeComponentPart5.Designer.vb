Partial Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepThreeDOptions))
        '_lblClippingPlanes_0
        '
        _lblClippingPlanes_0.ForeColor = System.Drawing.SystemColors.ControlText
        lblClippingPlanes.SetIndex(_lblClippingPlanes_0, CType(0, Short))
        _lblClippingPlanes_0.Location = New System.Drawing.Point(336, 74)
        _lblClippingPlanes_0.Name = "_lblClippingPlanes_0"
        _lblClippingPlanes_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblClippingPlanes_0.Size = New System.Drawing.Size(100, 43)
        _lblClippingPlanes_0.TabIndex = 34
        _lblClippingPlanes_0.Text = "Label1"
        '
        '_lblClippingPlanesName_0
        '
        _lblClippingPlanesName_0.BackColor = System.Drawing.SystemColors.Control
        _lblClippingPlanesName_0.Cursor = System.Windows.Forms.Cursors.Default
        _lblClippingPlanesName_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblClippingPlanesName_0.ForeColor = System.Drawing.SystemColors.ControlText
        lblClippingPlanesName.SetIndex(_lblClippingPlanesName_0, CType(0, Short))
        _lblClippingPlanesName_0.Location = New System.Drawing.Point(274, 103)
        _lblClippingPlanesName_0.Name = "_lblClippingPlanesName_0"
        _lblClippingPlanesName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblClippingPlanesName_0.Size = New System.Drawing.Size(78, 41)
        _lblClippingPlanesName_0.TabIndex = 35
        _lblClippingPlanesName_0.Text = "Label1"
        '
        'frameElevationGrid
        '
        frameElevationGrid.BackColor = System.Drawing.SystemColors.Control
        frameElevationGrid.Controls.Add(cmdElevationDeleteGrid)
        frameElevationGrid.Controls.Add(chkDrawElevationGrid)
        frameElevationGrid.Controls.Add(txtElevationGridTransparency)
        frameElevationGrid.Controls.Add(cmdElevationGridColor)
        frameElevationGrid.Controls.Add(listElevationGrids)
        frameElevationGrid.Controls.Add(lblElevationGridTransparency)
        frameElevationGrid.Cursor = System.Windows.Forms.Cursors.Default
        frameElevationGrid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        frameElevationGrid.ForeColor = System.Drawing.SystemColors.ControlText
        frameElevationGrid.Location = New System.Drawing.Point(638, 192)
        frameElevationGrid.Name = "frameElevationGrid"
        frameElevationGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        frameElevationGrid.Size = New System.Drawing.Size(438, 89)
        frameElevationGrid.TabIndex = 51
        frameElevationGrid.Text = "frameElevationGrid"
        '
        'cmdElevationDeleteGrid
        '
        cmdElevationDeleteGrid.BackColor = System.Drawing.SystemColors.Control
        cmdElevationDeleteGrid.Cursor = System.Windows.Forms.Cursors.Default
        cmdElevationDeleteGrid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdElevationDeleteGrid.ForeColor = System.Drawing.SystemColors.ControlText
        cmdElevationDeleteGrid.Location = New System.Drawing.Point(338, 59)
        cmdElevationDeleteGrid.Name = "cmdElevationDeleteGrid"
        cmdElevationDeleteGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdElevationDeleteGrid.Size = New System.Drawing.Size(80, 23)
        cmdElevationDeleteGrid.TabIndex = 91
        cmdElevationDeleteGrid.Text = "Delete Grid"
        '
        'chkDrawElevationGrid
        '
        chkDrawElevationGrid.BackColor = System.Drawing.SystemColors.Control
        chkDrawElevationGrid.Cursor = System.Windows.Forms.Cursors.Default
        chkDrawElevationGrid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkDrawElevationGrid.ForeColor = System.Drawing.SystemColors.ControlText
        chkDrawElevationGrid.Location = New System.Drawing.Point(14, 96)
        chkDrawElevationGrid.Name = "chkDrawElevationGrid"
        chkDrawElevationGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkDrawElevationGrid.Size = New System.Drawing.Size(182, 23)
        chkDrawElevationGrid.TabIndex = 56
        chkDrawElevationGrid.Text = "Draw Grid"
        '
        'txtElevationGridTransparency
        '
        txtElevationGridTransparency.AcceptsReturn = True
        txtElevationGridTransparency.AutoSize = False
        txtElevationGridTransparency.BackColor = System.Drawing.SystemColors.Window
        txtElevationGridTransparency.Cursor = System.Windows.Forms.Cursors.IBeam
        txtElevationGridTransparency.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtElevationGridTransparency.ForeColor = System.Drawing.SystemColors.WindowText
        txtElevationGridTransparency.Location = New System.Drawing.Point(168, 130)
        txtElevationGridTransparency.MaxLength = 0
        txtElevationGridTransparency.Name = "txtElevationGridTransparency"
        txtElevationGridTransparency.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtElevationGridTransparency.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        txtElevationGridTransparency.Size = New System.Drawing.Size(52, 26)
        txtElevationGridTransparency.TabIndex = 54
        txtElevationGridTransparency.Text = "0.67"
        txtElevationGridTransparency.WordWrap = False
        '
        'cmdElevationGridColor
        '
        cmdElevationGridColor.BackColor = System.Drawing.Color.Red
        cmdElevationGridColor.Cursor = System.Windows.Forms.Cursors.Default
        cmdElevationGridColor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdElevationGridColor.ForeColor = System.Drawing.SystemColors.ControlText
        cmdElevationGridColor.Location = New System.Drawing.Point(338, 25)
        cmdElevationGridColor.Name = "cmdElevationGridColor"
        cmdElevationGridColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdElevationGridColor.Size = New System.Drawing.Size(76, 28)
        cmdElevationGridColor.TabIndex = 53
        cmdElevationGridColor.Text = "Grid Color"
        '
        'listElevationGrids
        '
        listElevationGrids.BackColor = System.Drawing.SystemColors.Window
        listElevationGrids.Cursor = System.Windows.Forms.Cursors.Default
        listElevationGrids.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        listElevationGrids.ForeColor = System.Drawing.SystemColors.WindowText
        listElevationGrids.ItemHeight = 16
        listElevationGrids.Location = New System.Drawing.Point(5, 22)
        listElevationGrids.Name = "listElevationGrids"
        listElevationGrids.RightToLeft = System.Windows.Forms.RightToLeft.No
        listElevationGrids.Size = New System.Drawing.Size(174, 4)
        listElevationGrids.TabIndex = 52
        '
        'lblElevationGridTransparency
        '
        lblElevationGridTransparency.AutoSize = True
        lblElevationGridTransparency.BackColor = System.Drawing.SystemColors.Control
        lblElevationGridTransparency.Cursor = System.Windows.Forms.Cursors.Default
        lblElevationGridTransparency.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblElevationGridTransparency.ForeColor = System.Drawing.SystemColors.ControlText
        lblElevationGridTransparency.Location = New System.Drawing.Point(7, 130)
        lblElevationGridTransparency.Name = "lblElevationGridTransparency"
        lblElevationGridTransparency.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblElevationGridTransparency.Size = New System.Drawing.Size(136, 19)
        lblElevationGridTransparency.TabIndex = 55
        lblElevationGridTransparency.Text = "Transparency (0 to 1)"
        '
        'frmPointRanges
        '
        frmPointRanges.BackColor = System.Drawing.SystemColors.Control
        frmPointRanges.Controls.Add(cmdUpdatePlot)
        frmPointRanges.Controls.Add(_optPointRange_3)
        frmPointRanges.Controls.Add(_txtPointRange_Between_1)
        frmPointRanges.Controls.Add(_txtPointRange_Between_0)
        frmPointRanges.Controls.Add(_optPointRange_2)
        frmPointRanges.Controls.Add(txtPointRange_AtMost)
        frmPointRanges.Controls.Add(_optPointRange_1)
        frmPointRanges.Controls.Add(chkPointRange_SyncWithLevel)
        frmPointRanges.Controls.Add(txtPointRange_AtLeast)
        frmPointRanges.Controls.Add(_optPointRange_0)
        frmPointRanges.Controls.Add(Label1)
        frmPointRanges.Cursor = System.Windows.Forms.Cursors.Default
        frmPointRanges.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        frmPointRanges.ForeColor = System.Drawing.SystemColors.ControlText
        frmPointRanges.Location = New System.Drawing.Point(12, 124)
        frmPointRanges.Name = "frmPointRanges"
        frmPointRanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        frmPointRanges.Size = New System.Drawing.Size(392, 162)
        frmPointRanges.TabIndex = 39
        '
        '_optPointRange_3
        '
        _optPointRange_3.BackColor = System.Drawing.SystemColors.Control
        _optPointRange_3.Cursor = System.Windows.Forms.Cursors.Default
        _optPointRange_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optPointRange_3.ForeColor = System.Drawing.SystemColors.ControlText
        optPointRange.SetIndex(_optPointRange_3, CType(3, Short))
        _optPointRange_3.Location = New System.Drawing.Point(10, 5)
        _optPointRange_3.Name = "_optPointRange_3"
        _optPointRange_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optPointRange_3.Size = New System.Drawing.Size(138, 28)
        _optPointRange_3.TabIndex = 49
        _optPointRange_3.TabStop = True
        _optPointRange_3.Text = "Show all points"
        '
        '_txtPointRange_Between_1
        '
        _txtPointRange_Between_1.AcceptsReturn = True
        _txtPointRange_Between_1.AutoSize = False
        _txtPointRange_Between_1.BackColor = System.Drawing.SystemColors.Window
        _txtPointRange_Between_1.Cursor = System.Windows.Forms.Cursors.IBeam
        _txtPointRange_Between_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtPointRange_Between_1.ForeColor = System.Drawing.SystemColors.WindowText
        txtPointRange_Between.SetIndex(_txtPointRange_Between_1, CType(1, Short))
        _txtPointRange_Between_1.Location = New System.Drawing.Point(268, 89)
        _txtPointRange_Between_1.MaxLength = 0
        _txtPointRange_Between_1.Name = "_txtPointRange_Between_1"
        _txtPointRange_Between_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtPointRange_Between_1.Size = New System.Drawing.Size(64, 24)
        _txtPointRange_Between_1.TabIndex = 47
        _txtPointRange_Between_1.Text = "Text1"
        '
        '_txtPointRange_Between_0
        '
        _txtPointRange_Between_0.AcceptsReturn = True
        _txtPointRange_Between_0.AutoSize = False
        _txtPointRange_Between_0.BackColor = System.Drawing.SystemColors.Window
        _txtPointRange_Between_0.Cursor = System.Windows.Forms.Cursors.IBeam
        _txtPointRange_Between_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtPointRange_Between_0.ForeColor = System.Drawing.SystemColors.WindowText
        txtPointRange_Between.SetIndex(_txtPointRange_Between_0, CType(0, Short))
        _txtPointRange_Between_0.Location = New System.Drawing.Point(144, 89)
        _txtPointRange_Between_0.MaxLength = 0
        _txtPointRange_Between_0.Name = "_txtPointRange_Between_0"
        _txtPointRange_Between_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtPointRange_Between_0.Size = New System.Drawing.Size(66, 25)
        _txtPointRange_Between_0.TabIndex = 46
        _txtPointRange_Between_0.Text = "Text1"
        '
        '_optPointRange_2
        '
        _optPointRange_2.BackColor = System.Drawing.SystemColors.Control
        _optPointRange_2.Cursor = System.Windows.Forms.Cursors.Default
        _optPointRange_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optPointRange_2.ForeColor = System.Drawing.SystemColors.ControlText
        optPointRange.SetIndex(_optPointRange_2, CType(2, Short))
        _optPointRange_2.Location = New System.Drawing.Point(10, 86)
        _optPointRange_2.Name = "_optPointRange_2"
        _optPointRange_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optPointRange_2.Size = New System.Drawing.Size(130, 28)
        _optPointRange_2.TabIndex = 45
        _optPointRange_2.TabStop = True
        _optPointRange_2.Text = "Value between"
        '
        'txtPointRange_AtMost
        '
        txtPointRange_AtMost.AcceptsReturn = True
        txtPointRange_AtMost.AutoSize = False
        txtPointRange_AtMost.BackColor = System.Drawing.SystemColors.Window
        txtPointRange_AtMost.Cursor = System.Windows.Forms.Cursors.IBeam
        txtPointRange_AtMost.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtPointRange_AtMost.ForeColor = System.Drawing.SystemColors.WindowText
        txtPointRange_AtMost.Location = New System.Drawing.Point(144, 64)
        txtPointRange_AtMost.MaxLength = 0
        txtPointRange_AtMost.Name = "txtPointRange_AtMost"
        txtPointRange_AtMost.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtPointRange_AtMost.Size = New System.Drawing.Size(66, 25)
        txtPointRange_AtMost.TabIndex = 44
        txtPointRange_AtMost.Text = "Text1"
        '
        '_optPointRange_1
        '
        _optPointRange_1.BackColor = System.Drawing.SystemColors.Control
        _optPointRange_1.Cursor = System.Windows.Forms.Cursors.Default
        _optPointRange_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optPointRange_1.ForeColor = System.Drawing.SystemColors.ControlText
        optPointRange.SetIndex(_optPointRange_1, CType(1, Short))
        _optPointRange_1.Location = New System.Drawing.Point(10, 59)
        _optPointRange_1.Name = "_optPointRange_1"
        _optPointRange_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optPointRange_1.Size = New System.Drawing.Size(130, 28)
        _optPointRange_1.TabIndex = 43
        _optPointRange_1.TabStop = True
        _optPointRange_1.Text = "Value at most"
        '
        'txtPointRange_AtLeast
        '
        txtPointRange_AtLeast.AcceptsReturn = True
        txtPointRange_AtLeast.AutoSize = False
        txtPointRange_AtLeast.BackColor = System.Drawing.SystemColors.Window
        txtPointRange_AtLeast.Cursor = System.Windows.Forms.Cursors.IBeam
        txtPointRange_AtLeast.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtPointRange_AtLeast.ForeColor = System.Drawing.SystemColors.WindowText
        txtPointRange_AtLeast.Location = New System.Drawing.Point(144, 32)
        txtPointRange_AtLeast.MaxLength = 0
        txtPointRange_AtLeast.Name = "txtPointRange_AtLeast"
        txtPointRange_AtLeast.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtPointRange_AtLeast.Size = New System.Drawing.Size(66, 26)
        txtPointRange_AtLeast.TabIndex = 41
        txtPointRange_AtLeast.Text = "Text1"
        '
        '_optPointRange_0
        '
        _optPointRange_0.BackColor = System.Drawing.SystemColors.Control
        _optPointRange_0.Cursor = System.Windows.Forms.Cursors.Default
        _optPointRange_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optPointRange_0.ForeColor = System.Drawing.SystemColors.ControlText
        optPointRange.SetIndex(_optPointRange_0, CType(0, Short))
        _optPointRange_0.Location = New System.Drawing.Point(10, 32)
        _optPointRange_0.Name = "_optPointRange_0"
        _optPointRange_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optPointRange_0.Size = New System.Drawing.Size(130, 28)
        _optPointRange_0.TabIndex = 40
        _optPointRange_0.TabStop = True
        _optPointRange_0.Text = "Value at least"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.SystemColors.Control
        Label1.Cursor = System.Windows.Forms.Cursors.Default
        Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Label1.Location = New System.Drawing.Point(220, 89)
        Label1.Name = "Label1"
        Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label1.Size = New System.Drawing.Size(40, 21)
        Label1.TabIndex = 48
        Label1.Text = "and"
        '
        'listPointGroups
        '
        listPointGroups.BackColor = System.Drawing.SystemColors.Window
        listPointGroups.Cursor = System.Windows.Forms.Cursors.Default
        listPointGroups.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        listPointGroups.ForeColor = System.Drawing.SystemColors.WindowText
        listPointGroups.ItemHeight = 16
        listPointGroups.Location = New System.Drawing.Point(1166, 482)
        listPointGroups.Name = "listPointGroups"
        listPointGroups.RightToLeft = System.Windows.Forms.RightToLeft.No
        listPointGroups.Size = New System.Drawing.Size(174, 4)
        listPointGroups.TabIndex = 33
        '
        'cmdNumberDigits
        '
        cmdNumberDigits.BackColor = System.Drawing.SystemColors.Control
        cmdNumberDigits.Cursor = System.Windows.Forms.Cursors.Default
        cmdNumberDigits.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdNumberDigits.ForeColor = System.Drawing.SystemColors.ControlText
        cmdNumberDigits.Location = New System.Drawing.Point(662, 325)
        cmdNumberDigits.Name = "cmdNumberDigits"
        cmdNumberDigits.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdNumberDigits.Size = New System.Drawing.Size(105, 33)
        cmdNumberDigits.TabIndex = 28
        cmdNumberDigits.Text = "Di&gits:   2"
        '
        '_frameControl_150
        '
        _frameControl_150.BackColor = System.Drawing.SystemColors.Control
        _frameControl_150.Controls.Add(_frameControl_160)
        _frameControl_150.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _frameControl_150.ForeColor = System.Drawing.SystemColors.ControlText
        frameControl.SetIndex(_frameControl_150, CType(index_frame_TextureOptions, Short))
        _frameControl_150.Location = New System.Drawing.Point(1166, 571)
        _frameControl_150.Name = "_frameControl_150"
        _frameControl_150.RightToLeft = System.Windows.Forms.RightToLeft.No
        _frameControl_150.Size = New System.Drawing.Size(482, 225)
        _frameControl_150.TabIndex = 20
        _frameControl_150.Text = "Texture"
        _frameControl_150.Visible = False
        '
        '_frameControl_160
        '
        _frameControl_160.BackColor = System.Drawing.SystemColors.Control
        _frameControl_160.Controls.Add(_optTexture_2)
        _frameControl_160.Controls.Add(_optTexture_1)
        _frameControl_160.Controls.Add(_optTexture_0)
        _frameControl_160.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _frameControl_160.ForeColor = System.Drawing.SystemColors.ControlText
        frameControl.SetIndex(_frameControl_160, CType(index_frame_TextureOptions_WhichPlaneToPasteTextureOn, Short))
        _frameControl_160.Location = New System.Drawing.Point(82, 52)
        _frameControl_160.Name = "_frameControl_160"
        _frameControl_160.RightToLeft = System.Windows.Forms.RightToLeft.No
        _frameControl_160.Size = New System.Drawing.Size(162, 77)
        _frameControl_160.TabIndex = 21
        '
        '_optTexture_2
        '
        _optTexture_2.BackColor = System.Drawing.SystemColors.Control
        _optTexture_2.Cursor = System.Windows.Forms.Cursors.Default
        _optTexture_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optTexture_2.ForeColor = System.Drawing.SystemColors.ControlText
        optTexture.SetIndex(_optTexture_2, CType(2, Short))
        _optTexture_2.Location = New System.Drawing.Point(103, 32)
        _optTexture_2.Name = "_optTexture_2"
        _optTexture_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optTexture_2.Size = New System.Drawing.Size(37, 21)
        _optTexture_2.TabIndex = 24
        _optTexture_2.TabStop = True
        _optTexture_2.Text = "yz"
        '
        '_optTexture_1
        '
        _optTexture_1.BackColor = System.Drawing.SystemColors.Control
        _optTexture_1.Cursor = System.Windows.Forms.Cursors.Default
        _optTexture_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optTexture_1.ForeColor = System.Drawing.SystemColors.ControlText
        optTexture.SetIndex(_optTexture_1, CType(1, Short))
        _optTexture_1.Location = New System.Drawing.Point(10, 47)
        _optTexture_1.Name = "_optTexture_1"
        _optTexture_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optTexture_1.Size = New System.Drawing.Size(75, 21)
        _optTexture_1.TabIndex = 23
        _optTexture_1.TabStop = True
        _optTexture_1.Text = "xz"
        '
        '_optTexture_0
        '
        _optTexture_0.BackColor = System.Drawing.SystemColors.Control
        _optTexture_0.Cursor = System.Windows.Forms.Cursors.Default
        _optTexture_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _optTexture_0.ForeColor = System.Drawing.SystemColors.ControlText
        optTexture.SetIndex(_optTexture_0, CType(0, Short))
        _optTexture_0.Location = New System.Drawing.Point(10, 15)
        _optTexture_0.Name = "_optTexture_0"
        _optTexture_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optTexture_0.Size = New System.Drawing.Size(75, 21)
        _optTexture_0.TabIndex = 22
        _optTexture_0.TabStop = True
        _optTexture_0.Text = "xy"
        '
        'frameMirrors
        '
        frameMirrors.BackColor = System.Drawing.SystemColors.Control
        frameMirrors.Controls.Add(chkShowMirrors)
        frameMirrors.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        frameMirrors.ForeColor = System.Drawing.SystemColors.ControlText
        frameMirrors.Location = New System.Drawing.Point(586, 10)
        frameMirrors.Name = "frameMirrors"
        frameMirrors.RightToLeft = System.Windows.Forms.RightToLeft.No
        frameMirrors.Size = New System.Drawing.Size(205, 114)
        frameMirrors.TabIndex = 25
        frameMirrors.TabStop = False
        frameMirrors.Text = CAPTION_MIRRORS
        '
        'chkShowMirrors
        '
        chkShowMirrors.BackColor = System.Drawing.SystemColors.Control
        chkShowMirrors.Cursor = System.Windows.Forms.Cursors.Default
        chkShowMirrors.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkShowMirrors.ForeColor = System.Drawing.SystemColors.ControlText
        chkShowMirrors.Location = New System.Drawing.Point(17, 30)
        chkShowMirrors.Name = "chkShowMirrors"
        chkShowMirrors.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkShowMirrors.Size = New System.Drawing.Size(83, 28)
        chkShowMirrors.TabIndex = 26
        chkShowMirrors.Text = "Show Mirrors"
        '
        'frameButtons
        '
        frameButtons.BackColor = System.Drawing.SystemColors.Control
        frameButtons.Controls.Add(cmdFontScale)
        frameButtons.Controls.Add(cmdFontColor)
        frameButtons.Controls.Add(cmdTitleFont)
        frameButtons.Controls.Add(cmdDefaultView)
        frameButtons.Controls.Add(cmdSavetoFile)
        frameButtons.Controls.Add(cmdCopytoClipBoard)
        frameButtons.Controls.Add(cmdPrint)
        frameButtons.Controls.Add(cmdAdvanced)
        frameButtons.Controls.Add(cmdImageMovementHelp)
        frameButtons.Cursor = System.Windows.Forms.Cursors.Default
        frameButtons.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        frameButtons.ForeColor = System.Drawing.SystemColors.ControlText
        frameButtons.Location = New System.Drawing.Point(619, 517)
        frameButtons.Name = "frameButtons"
        frameButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        frameButtons.Size = New System.Drawing.Size(532, 223)
        frameButtons.TabIndex = 10
        frameButtons.Visible = False
        '
        'cmdFontScale
        '
        cmdFontScale.BackColor = System.Drawing.SystemColors.Control
        cmdFontScale.Cursor = System.Windows.Forms.Cursors.Default
        cmdFontScale.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdFontScale.ForeColor = System.Drawing.SystemColors.ControlText
        cmdFontScale.Location = New System.Drawing.Point(96, 49)
        cmdFontScale.Name = "cmdFontScale"
        cmdFontScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdFontScale.Size = New System.Drawing.Size(136, 33)
        cmdFontScale.TabIndex = 19
        cmdFontScale.Text = "Axes Font &Scale : 1.00000"
        cmdFontScale.Visible = False
        '
        'cmdFontColor
        '
        cmdFontColor.BackColor = System.Drawing.SystemColors.Control
        cmdFontColor.Cursor = System.Windows.Forms.Cursors.Default
        cmdFontColor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdFontColor.ForeColor = System.Drawing.SystemColors.ControlText
        cmdFontColor.Location = New System.Drawing.Point(293, 148)
        cmdFontColor.Name = "cmdFontColor"
        cmdFontColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdFontColor.Size = New System.Drawing.Size(135, 30)
        cmdFontColor.TabIndex = 18
        cmdFontColor.Text = "Axes Font &Color"
        cmdFontColor.Visible = False
        '
        'cmdTitleFont
        '
        cmdTitleFont.BackColor = System.Drawing.SystemColors.Control
        cmdTitleFont.Cursor = System.Windows.Forms.Cursors.Default
        cmdTitleFont.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdTitleFont.ForeColor = System.Drawing.SystemColors.ControlText
        cmdTitleFont.Location = New System.Drawing.Point(12, 118)
        cmdTitleFont.Name = "cmdTitleFont"
        cmdTitleFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdTitleFont.Size = New System.Drawing.Size(136, 33)
        cmdTitleFont.TabIndex = 17
        cmdTitleFont.Text = "&Title Font"
        '
        'cmdDefaultView
        '
        cmdDefaultView.BackColor = System.Drawing.SystemColors.Control
        cmdDefaultView.Cursor = System.Windows.Forms.Cursors.Default
        cmdDefaultView.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDefaultView.ForeColor = System.Drawing.SystemColors.ControlText
        cmdDefaultView.Location = New System.Drawing.Point(211, 167)
        cmdDefaultView.Name = "cmdDefaultView"
        cmdDefaultView.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdDefaultView.Size = New System.Drawing.Size(136, 31)
        cmdDefaultView.TabIndex = 16
        cmdDefaultView.Text = "&Default View"
        '
        'cmdSavetoFile
        '
        cmdSavetoFile.BackColor = System.Drawing.SystemColors.Control
        cmdSavetoFile.Cursor = System.Windows.Forms.Cursors.Default
        cmdSavetoFile.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdSavetoFile.ForeColor = System.Drawing.SystemColors.ControlText
        cmdSavetoFile.Location = New System.Drawing.Point(266, 118)
        cmdSavetoFile.Name = "cmdSavetoFile"
        cmdSavetoFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdSavetoFile.Size = New System.Drawing.Size(136, 31)
        cmdSavetoFile.TabIndex = 15
        cmdSavetoFile.Text = "Save Image to File"
        cmdSavetoFile.Visible = False
        '
        'cmdCopytoClipBoard
        '
        cmdCopytoClipBoard.BackColor = System.Drawing.SystemColors.Control
        cmdCopytoClipBoard.Cursor = System.Windows.Forms.Cursors.Default
        cmdCopytoClipBoard.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdCopytoClipBoard.ForeColor = System.Drawing.SystemColors.ControlText
        cmdCopytoClipBoard.Location = New System.Drawing.Point(269, 84)
        cmdCopytoClipBoard.Name = "cmdCopytoClipBoard"
        cmdCopytoClipBoard.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdCopytoClipBoard.Size = New System.Drawing.Size(135, 30)
        cmdCopytoClipBoard.TabIndex = 14
        cmdCopytoClipBoard.Text = "Copy to Clipboard"
        cmdCopytoClipBoard.Visible = False
        '
        'cmdPrint
        '
        cmdPrint.BackColor = System.Drawing.SystemColors.Control
        cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        cmdPrint.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        cmdPrint.Location = New System.Drawing.Point(274, 52)
        cmdPrint.Name = "cmdPrint"
        cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdPrint.Size = New System.Drawing.Size(135, 30)
        cmdPrint.TabIndex = 13
        cmdPrint.Text = "Print"
        cmdPrint.Visible = False
        '
        'cmdAdvanced
        '
        cmdAdvanced.BackColor = System.Drawing.SystemColors.Control
        cmdAdvanced.Cursor = System.Windows.Forms.Cursors.Default
        cmdAdvanced.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdAdvanced.ForeColor = System.Drawing.SystemColors.ControlText
        cmdAdvanced.Location = New System.Drawing.Point(58, 10)
        cmdAdvanced.Name = "cmdAdvanced"
        cmdAdvanced.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdAdvanced.Size = New System.Drawing.Size(135, 33)
        cmdAdvanced.TabIndex = 12
        cmdAdvanced.Text = "Hide Adva&nced"
        '
        'cmdImageMovementHelp
        '
        cmdImageMovementHelp.BackColor = System.Drawing.SystemColors.Control
        cmdImageMovementHelp.Cursor = System.Windows.Forms.Cursors.Default
        cmdImageMovementHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdImageMovementHelp.ForeColor = System.Drawing.SystemColors.ControlText
        cmdImageMovementHelp.Location = New System.Drawing.Point(295, 10)
        cmdImageMovementHelp.Name = "cmdImageMovementHelp"
        cmdImageMovementHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdImageMovementHelp.Size = New System.Drawing.Size(136, 31)
        cmdImageMovementHelp.TabIndex = 11
        cmdImageMovementHelp.Text = "Toggle Moving Help"
        cmdImageMovementHelp.Visible = False
        '
        'lblPlaneReminder
        '
        lblPlaneReminder.BackColor = System.Drawing.SystemColors.Control
        lblPlaneReminder.Cursor = System.Windows.Forms.Cursors.Default
        lblPlaneReminder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblPlaneReminder.ForeColor = System.Drawing.SystemColors.ControlText
        lblPlaneReminder.Location = New System.Drawing.Point(10, 34)
        lblPlaneReminder.Name = "lblPlaneReminder"
        lblPlaneReminder.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblPlaneReminder.Size = New System.Drawing.Size(326, 79)
        lblPlaneReminder.TabIndex = 36
        lblPlaneReminder.Text = "Plane formula:  a * x + b * y + c * z  + d = 0" & vbCrLf & "To use plane at height " & _
        "z=H, use a=b=0, c=1, d= - H" & vbCrLf & "To use plane at x=L, use a=1, b=c=0, d= - L" & vbCrLf & "To use plane at y=W, use a" & _
        "=c=0, b=1, d= - W"
        '
        '_chkAxesInfo_0
        '
        _chkAxesInfo_0.BackColor = System.Drawing.SystemColors.Control
        _chkAxesInfo_0.Cursor = System.Windows.Forms.Cursors.Default
        _chkAxesInfo_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _chkAxesInfo_0.ForeColor = System.Drawing.SystemColors.ControlText
        chkAxesInfo.SetIndex(_chkAxesInfo_0, CType(0, Short))
        _chkAxesInfo_0.Location = New System.Drawing.Point(1214, 473)
        _chkAxesInfo_0.Name = "_chkAxesInfo_0"
        _chkAxesInfo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _chkAxesInfo_0.Size = New System.Drawing.Size(35, 21)
        _chkAxesInfo_0.TabIndex = 7
        _chkAxesInfo_0.Visible = False
        '
        '_txtControlAxes_0
        '
        _txtControlAxes_0.AcceptsReturn = True
        _txtControlAxes_0.AutoSize = False
        _txtControlAxes_0.BackColor = System.Drawing.SystemColors.Window
        _txtControlAxes_0.Cursor = System.Windows.Forms.Cursors.IBeam
        _txtControlAxes_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtControlAxes_0.ForeColor = System.Drawing.SystemColors.WindowText
        txtControlAxes.SetIndex(_txtControlAxes_0, CType(0, Short))
        _txtControlAxes_0.Location = New System.Drawing.Point(1138, 463)
        _txtControlAxes_0.MaxLength = 0
        _txtControlAxes_0.Name = "_txtControlAxes_0"
        _txtControlAxes_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtControlAxes_0.Size = New System.Drawing.Size(49, 23)
        _txtControlAxes_0.TabIndex = 6
        _txtControlAxes_0.Text = "Text1"
        _txtControlAxes_0.Visible = False
        '
        'CommonDialog1
        '
        CommonDialog1.Enabled = True
        CommonDialog1.Location = New System.Drawing.Point(605, 443)
        CommonDialog1.Name = "CommonDialog1"
        CommonDialog1.OcxState = CType(resources.GetObject("CommonDialog1.OcxState"), System.Windows.Forms.AxHost.State)
        CommonDialog1.Size = New System.Drawing.Size(40, 40)
        CommonDialog1.TabIndex = 207
        '
        'cmdViewofView
        '
        cmdViewofView.BackColor = System.Drawing.SystemColors.Control
        cmdViewofView.Cursor = System.Windows.Forms.Cursors.Default
        cmdViewofView.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdViewofView.ForeColor = System.Drawing.SystemColors.ControlText
        cmdViewofView.Location = New System.Drawing.Point(701, 20)
        cmdViewofView.Name = "cmdViewofView"
        cmdViewofView.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdViewofView.Size = New System.Drawing.Size(126, 30)
        cmdViewofView.TabIndex = 4
        cmdViewofView.Text = "Modify &View of View"
        cmdViewofView.Visible = False
        '
        '_chkboxControl_0
        '
        _chkboxControl_0.BackColor = System.Drawing.SystemColors.Control
        _chkboxControl_0.Cursor = System.Windows.Forms.Cursors.Default
        _chkboxControl_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _chkboxControl_0.ForeColor = System.Drawing.SystemColors.ControlText
        chkboxControl.SetIndex(_chkboxControl_0, CType(0, Short))
        _chkboxControl_0.Location = New System.Drawing.Point(1166, 340)
        _chkboxControl_0.Name = "_chkboxControl_0"
        _chkboxControl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _chkboxControl_0.Size = New System.Drawing.Size(165, 30)
        _chkboxControl_0.TabIndex = 3
        _chkboxControl_0.Text = "Check1"
        '
        '_frameControl_0
        '
        _frameControl_0.BackColor = System.Drawing.SystemColors.Control
        _frameControl_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _frameControl_0.ForeColor = System.Drawing.SystemColors.ControlText
        frameControl.SetIndex(_frameControl_0, CType(0, Short))
        _frameControl_0.Location = New System.Drawing.Point(566, 25)
        _frameControl_0.Name = "_frameControl_0"
        _frameControl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _frameControl_0.Size = New System.Drawing.Size(130, 152)
        _frameControl_0.TabIndex = 2
        _frameControl_0.Visible = False
        '
        '_txtControl_0
        '
        _txtControl_0.AcceptsReturn = True
        _txtControl_0.AutoSize = False
        _txtControl_0.BackColor = System.Drawing.SystemColors.Window
        _txtControl_0.Cursor = System.Windows.Forms.Cursors.IBeam
        _txtControl_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub
#End Region
End Class
