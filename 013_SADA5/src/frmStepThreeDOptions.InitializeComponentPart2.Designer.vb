Partial Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepThreeDOptions))
        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
        Me.cmd_ExportViewToFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ExportViewToFile.Size = New System.Drawing.Size(183, 26)
        Me.cmd_ExportViewToFile.TabIndex = 204
        Me.cmd_ExportViewToFile.Text = "Export Selected View to File"
        Me.cmd_LoadViewFromFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_LoadViewFromFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_LoadViewFromFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_LoadViewFromFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_LoadViewFromFile.Location = New System.Drawing.Point(571, 62)
        Me.cmd_LoadViewFromFile.Name = "cmd_LoadViewFromFile"
        Me.cmd_LoadViewFromFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_LoadViewFromFile.Size = New System.Drawing.Size(167, 25)
        Me.cmd_LoadViewFromFile.TabIndex = 203
        Me.cmd_LoadViewFromFile.Text = "Import a View from File"
        Me.driveViews.BackColor = System.Drawing.SystemColors.Window
        Me.driveViews.Cursor = System.Windows.Forms.Cursors.Default
        Me.driveViews.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.driveViews.ForeColor = System.Drawing.SystemColors.WindowText
        Me.driveViews.Location = New System.Drawing.Point(5, 7)
        Me.driveViews.Name = "driveViews"
        Me.driveViews.Size = New System.Drawing.Size(75, 24)
        Me.driveViews.TabIndex = 199
        Me.dirViewsDirectories.BackColor = System.Drawing.SystemColors.Window
        Me.dirViewsDirectories.Cursor = System.Windows.Forms.Cursors.Default
        Me.dirViewsDirectories.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dirViewsDirectories.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dirViewsDirectories.IntegralHeight = False
        Me.dirViewsDirectories.Location = New System.Drawing.Point(2, 58)
        Me.dirViewsDirectories.Name = "dirViewsDirectories"
        Me.dirViewsDirectories.Size = New System.Drawing.Size(239, 173)
        Me.dirViewsDirectories.TabIndex = 198
        Me.cmdViews_DeleteSelectedView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViews_DeleteSelectedView.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViews_DeleteSelectedView.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViews_DeleteSelectedView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViews_DeleteSelectedView.Location = New System.Drawing.Point(240, 5)
        Me.cmdViews_DeleteSelectedView.Name = "cmdViews_DeleteSelectedView"
        Me.cmdViews_DeleteSelectedView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViews_DeleteSelectedView.Size = New System.Drawing.Size(133, 26)
        Me.cmdViews_DeleteSelectedView.TabIndex = 197
        Me.cmdViews_DeleteSelectedView.Text = "&Delete Selected View"
        Me.chkViewsUpdateAutomatically.BackColor = System.Drawing.SystemColors.Control
        Me.chkViewsUpdateAutomatically.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkViewsUpdateAutomatically.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkViewsUpdateAutomatically.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkViewsUpdateAutomatically.Location = New System.Drawing.Point(593, 295)
        Me.chkViewsUpdateAutomatically.Name = "chkViewsUpdateAutomatically"
        Me.chkViewsUpdateAutomatically.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkViewsUpdateAutomatically.Size = New System.Drawing.Size(231, 18)
        Me.chkViewsUpdateAutomatically.TabIndex = 196
        Me.chkViewsUpdateAutomatically.Text = "Update View Automatically"
        Me.chkViewsUpdateAutomatically.Visible = False
        Me.cmdViews_SaveCurrentView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViews_SaveCurrentView.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViews_SaveCurrentView.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViews_SaveCurrentView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViews_SaveCurrentView.Location = New System.Drawing.Point(379, 5)
        Me.cmdViews_SaveCurrentView.Name = "cmdViews_SaveCurrentView"
        Me.cmdViews_SaveCurrentView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViews_SaveCurrentView.Size = New System.Drawing.Size(138, 26)
        Me.cmdViews_SaveCurrentView.TabIndex = 195
        Me.cmdViews_SaveCurrentView.Text = "&Save Current View"
        Me.cmdViews_ChangeDir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViews_ChangeDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViews_ChangeDir.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViews_ChangeDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViews_ChangeDir.Location = New System.Drawing.Point(614, 342)
        Me.cmdViews_ChangeDir.Name = "cmdViews_ChangeDir"
        Me.cmdViews_ChangeDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViews_ChangeDir.Size = New System.Drawing.Size(71, 28)
        Me.cmdViews_ChangeDir.TabIndex = 194
        Me.cmdViews_ChangeDir.Text = "&ChangeDir"
        Me.cmdViews_ChangeDir.Visible = False
        Me.cmdViews_LoadSelectedView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViews_LoadSelectedView.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViews_LoadSelectedView.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViews_LoadSelectedView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViews_LoadSelectedView.Location = New System.Drawing.Point(101, 5)
        Me.cmdViews_LoadSelectedView.Name = "cmdViews_LoadSelectedView"
        Me.cmdViews_LoadSelectedView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViews_LoadSelectedView.Size = New System.Drawing.Size(133, 26)
        Me.cmdViews_LoadSelectedView.TabIndex = 193
        Me.cmdViews_LoadSelectedView.Text = "&Load Selected View"
        Me.txtViews_CommentForSelectedView.AcceptsReturn = True
        Me.txtViews_CommentForSelectedView.AutoSize = False
        Me.txtViews_CommentForSelectedView.BackColor = System.Drawing.SystemColors.Window
        Me.txtViews_CommentForSelectedView.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtViews_CommentForSelectedView.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtViews_CommentForSelectedView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtViews_CommentForSelectedView.Location = New System.Drawing.Point(314, 167)
        Me.txtViews_CommentForSelectedView.MaxLength = 0
        Me.txtViews_CommentForSelectedView.Multiline = True
        Me.txtViews_CommentForSelectedView.Name = "txtViews_CommentForSelectedView"
        Me.txtViews_CommentForSelectedView.ReadOnly = True
        Me.txtViews_CommentForSelectedView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtViews_CommentForSelectedView.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtViews_CommentForSelectedView.Size = New System.Drawing.Size(244, 83)
        Me.txtViews_CommentForSelectedView.TabIndex = 192
        Me.txtViews_CommentForSelectedView.Text = "Text1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtViews_CommentForSelectedView.WordWrap = False
        Me.listAvailableViews.BackColor = System.Drawing.SystemColors.Window
        Me.listAvailableViews.Cursor = System.Windows.Forms.Cursors.Default
        Me.listAvailableViews.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listAvailableViews.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listAvailableViews.ItemHeight = 16
        Me.listAvailableViews.Location = New System.Drawing.Point(247, 59)
        Me.listAvailableViews.Name = "listAvailableViews"
        Me.listAvailableViews.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.listAvailableViews.Size = New System.Drawing.Size(311, 100)
        Me.listAvailableViews.TabIndex = 188
        Me.lblSaveViews_Directory.AutoSize = True
        Me.lblSaveViews_Directory.BackColor = System.Drawing.SystemColors.Control
        Me.lblSaveViews_Directory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaveViews_Directory.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaveViews_Directory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSaveViews_Directory.Location = New System.Drawing.Point(5, 39)
        Me.lblSaveViews_Directory.Name = "lblSaveViews_Directory"
        Me.lblSaveViews_Directory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaveViews_Directory.Size = New System.Drawing.Size(65, 19)
        Me.lblSaveViews_Directory.TabIndex = 202
        Me.lblSaveViews_Directory.Text = "Directory"
        Me.lblSaveViews_Views.AutoSize = True
        Me.lblSaveViews_Views.BackColor = System.Drawing.SystemColors.Control
        Me.lblSaveViews_Views.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaveViews_Views.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaveViews_Views.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSaveViews_Views.Location = New System.Drawing.Point(247, 42)
        Me.lblSaveViews_Views.Name = "lblSaveViews_Views"
        Me.lblSaveViews_Views.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaveViews_Views.Size = New System.Drawing.Size(168, 19)
        Me.lblSaveViews_Views.TabIndex = 201
        Me.lblSaveViews_Views.Text = "Saved Views in Directory"
        Me.lblViews_WhenSaved.AutoSize = True
        Me.lblViews_WhenSaved.BackColor = System.Drawing.SystemColors.Control
        Me.lblViews_WhenSaved.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblViews_WhenSaved.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblViews_WhenSaved.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblViews_WhenSaved.Location = New System.Drawing.Point(252, 256)
        Me.lblViews_WhenSaved.Name = "lblViews_WhenSaved"
        Me.lblViews_WhenSaved.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblViews_WhenSaved.Size = New System.Drawing.Size(0, 19)
        Me.lblViews_WhenSaved.TabIndex = 200
        Me.lblSaveViews_Comment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSaveViews_Comment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSaveViews_Comment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaveViews_Comment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSaveViews_Comment.Location = New System.Drawing.Point(250, 165)
        Me.lblSaveViews_Comment.Name = "lblSaveViews_Comment"
        Me.lblSaveViews_Comment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSaveViews_Comment.Size = New System.Drawing.Size(61, 17)
        Me.lblSaveViews_Comment.TabIndex = 191
        Me.lblSaveViews_Comment.Text = "Comment"
        Me.lblViews_CurrentViewFile.AutoSize = True
        Me.lblViews_CurrentViewFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblViews_CurrentViewFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblViews_CurrentViewFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblViews_CurrentViewFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblViews_CurrentViewFile.Location = New System.Drawing.Point(571, 138)
        Me.lblViews_CurrentViewFile.Name = "lblViews_CurrentViewFile"
        Me.lblViews_CurrentViewFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblViews_CurrentViewFile.Size = New System.Drawing.Size(60, 19)
        Me.lblViews_CurrentViewFile.TabIndex = 190
        Me.lblViews_CurrentViewFile.Text = "View file:"
        Me.lblCurrentViewDirectory.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrentViewDirectory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentViewDirectory.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentViewDirectory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrentViewDirectory.Location = New System.Drawing.Point(600, 263)
        Me.lblCurrentViewDirectory.Name = "lblCurrentViewDirectory"
        Me.lblCurrentViewDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentViewDirectory.Size = New System.Drawing.Size(630, 26)
        Me.lblCurrentViewDirectory.TabIndex = 189
        Me.lblCurrentViewDirectory.Text = "Saved Views in Directory blah"
        Me.lblCurrentViewDirectory.Visible = False
        Me.cmdTestLoadView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTestLoadView.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestLoadView.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTestLoadView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestLoadView.Location = New System.Drawing.Point(780, 228)
        Me.cmdTestLoadView.Name = "cmdTestLoadView"
        Me.cmdTestLoadView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestLoadView.Size = New System.Drawing.Size(111, 25)
        Me.cmdTestLoadView.TabIndex = 186
        Me.cmdTestLoadView.Text = "Test Load View"
        Me.cmdTestLoadView.Visible = False
        Me.cmdTestSaveView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTestSaveView.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestSaveView.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTestSaveView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestSaveView.Location = New System.Drawing.Point(662, 232)
        Me.cmdTestSaveView.Name = "cmdTestSaveView"
        Me.cmdTestSaveView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestSaveView.Size = New System.Drawing.Size(115, 25)
        Me.cmdTestSaveView.TabIndex = 185
        Me.cmdTestSaveView.Text = "Test Save View"
        Me.cmdTestSaveView.Visible = False
        Me.cmdApplyShellOptions.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApplyShellOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApplyShellOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApplyShellOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApplyShellOptions.Location = New System.Drawing.Point(188, 264)
        Me.cmdApplyShellOptions.Name = "cmdApplyShellOptions"
        Me.cmdApplyShellOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApplyShellOptions.Size = New System.Drawing.Size(119, 32)
        Me.cmdApplyShellOptions.TabIndex = 165
        Me.cmdApplyShellOptions.Text = "&Update Plot"
        Me.frameShellOptions.BackColor = System.Drawing.SystemColors.Control
        Me.frameShellOptions.Controls.Add(Me.frameSingleShellOptions)
        Me.frameShellOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameShellOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameShellOptions.Location = New System.Drawing.Point(456, 69)
        Me.frameShellOptions.Name = "frameShellOptions"
        Me.frameShellOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameShellOptions.Size = New System.Drawing.Size(148, 205)
        Me.frameShellOptions.TabIndex = 124
        Me.frameShellOptions.Text = "Shell Options"
        Me.frameSingleShellOptions.BackColor = System.Drawing.SystemColors.Control
        Me.frameSingleShellOptions.Controls.Add(Me.txtIsoLevel)
        Me.frameSingleShellOptions.Controls.Add(Me.cmb_SingleIsosurface_NumberLevelsForBoundary)
        Me.frameSingleShellOptions.Controls.Add(Me.txtSingleIsosurface_MaxLevelForBoundary)
        Me.frameSingleShellOptions.Controls.Add(Me.upDownIsoLevel)
        Me.frameSingleShellOptions.Controls.Add(Me.lblIsoLevel)
        Me.frameSingleShellOptions.Controls.Add(Me.Label15)
        Me.frameSingleShellOptions.Controls.Add(Me.Label14)
        Me.frameSingleShellOptions.Controls.Add(Me.Label13)
        Me.frameSingleShellOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameSingleShellOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameSingleShellOptions.Location = New System.Drawing.Point(5, 20)
        Me.frameSingleShellOptions.Name = "frameSingleShellOptions"
        Me.frameSingleShellOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameSingleShellOptions.Size = New System.Drawing.Size(140, 183)
        Me.frameSingleShellOptions.TabIndex = 125
        Me.frameSingleShellOptions.TabStop = False
        Me.frameSingleShellOptions.Text = "SingleShell"
        Me.txtIsoLevel.AcceptsReturn = True
        Me.txtIsoLevel.AutoSize = False
        Me.txtIsoLevel.BackColor = System.Drawing.SystemColors.Window
        Me.txtIsoLevel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIsoLevel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIsoLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIsoLevel.Location = New System.Drawing.Point(14, 42)
        Me.txtIsoLevel.MaxLength = 0
        Me.txtIsoLevel.Name = "txtIsoLevel"
        Me.txtIsoLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIsoLevel.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtIsoLevel.Size = New System.Drawing.Size(93, 26)
        Me.txtIsoLevel.TabIndex = 132
        Me.txtIsoLevel.Text = "Text1"
        Me.txtIsoLevel.WordWrap = False
        Me.upDownIsoLevel.ContainingControl = Me
        Me.upDownIsoLevel.Location = New System.Drawing.Point(108, 37)
        Me.upDownIsoLevel.Name = "upDownIsoLevel"
        Me.upDownIsoLevel.OcxState = CType(resources.GetObject("upDownIsoLevel.OcxState"), System.Windows.Forms.AxHost.State)
        Me.upDownIsoLevel.Size = New System.Drawing.Size(21, 33)
        Me.upDownIsoLevel.TabIndex = 131
        Me.lblIsoLevel.BackColor = System.Drawing.SystemColors.Control
        Me.lblIsoLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIsoLevel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsoLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIsoLevel.Location = New System.Drawing.Point(14, 22)
        Me.lblIsoLevel.Name = "lblIsoLevel"
        Me.lblIsoLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIsoLevel.Size = New System.Drawing.Size(54, 19)
        Me.lblIsoLevel.TabIndex = 133
        Me.lblIsoLevel.Text = "IsoLevel"
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(12, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(90, 19)
        Me.Label13.TabIndex = 126
        Me.Label13.Text = "Border Levels"
        Me.frameChairStartParms.BackColor = System.Drawing.SystemColors.Control
        Me.frameChairStartParms.Controls.Add(Me._txtBoxChairCut_start_5)
        Me.frameChairStartParms.Controls.Add(Me._txtBoxChairCut_start_4)
        Me.frameChairStartParms.Controls.Add(Me._txtBoxChairCut_start_3)
        Me.frameChairStartParms.Controls.Add(Me._txtBoxChairCut_start_2)
        Me.frameChairStartParms.Controls.Add(Me._txtBoxChairCut_start_1)
        Me.frameChairStartParms.Controls.Add(Me._txtBoxChairCut_start_0)
        Me.frameChairStartParms.Controls.Add(Me._sliderBoxChairCut_start_0)
        Me.frameChairStartParms.Controls.Add(Me._sliderBoxChairCut_start_1)
        Me.frameChairStartParms.Controls.Add(Me._sliderBoxChairCut_start_2)
        Me.frameChairStartParms.Controls.Add(Me._sliderBoxChairCut_start_3)
        Me.frameChairStartParms.Controls.Add(Me._sliderBoxChairCut_start_4)
        Me.frameChairStartParms.Controls.Add(Me._sliderBoxChairCut_start_5)
        Me.frameChairStartParms.Controls.Add(Me._Label12_4)
        Me.frameChairStartParms.Controls.Add(Me._Label12_3)
        Me.frameChairStartParms.Controls.Add(Me._Label12_2)
        Me.frameChairStartParms.Controls.Add(Me._Label12_1)
        Me.frameChairStartParms.Controls.Add(Me._Label12_0)
        Me.frameChairStartParms.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameChairStartParms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameChairStartParms.Location = New System.Drawing.Point(912, 248)
        Me.frameChairStartParms.Name = "frameChairStartParms"
        Me.frameChairStartParms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameChairStartParms.Size = New System.Drawing.Size(231, 171)
        Me.frameChairStartParms.TabIndex = 106
        Me.frameChairStartParms.TabStop = False
        Me.frameChairStartParms.Text = "Chair Start pos"
        Me._txtBoxChairCut_start_5.AcceptsReturn = True
        Me._txtBoxChairCut_start_5.AutoSize = False
        Me._txtBoxChairCut_start_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtBoxChairCut_start_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBoxChairCut_start_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtBoxChairCut_start_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxChairCut_start.SetIndex(Me._txtBoxChairCut_start_5, CType(5, Short))
        Me._txtBoxChairCut_start_5.Location = New System.Drawing.Point(126, 126)
        Me._txtBoxChairCut_start_5.MaxLength = 0
        Me._txtBoxChairCut_start_5.Name = "_txtBoxChairCut_start_5"
        Me._txtBoxChairCut_start_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBoxChairCut_start_5.Size = New System.Drawing.Size(73, 19)
        Me._txtBoxChairCut_start_5.TabIndex = 119
        Me._txtBoxChairCut_start_5.Text = "Text1"
        Me._txtBoxChairCut_start_4.AcceptsReturn = True
        Me._txtBoxChairCut_start_4.AutoSize = False
        Me._txtBoxChairCut_start_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtBoxChairCut_start_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBoxChairCut_start_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtBoxChairCut_start_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxChairCut_start.SetIndex(Me._txtBoxChairCut_start_4, CType(4, Short))
        Me._txtBoxChairCut_start_4.Location = New System.Drawing.Point(42, 126)
        Me._txtBoxChairCut_start_4.MaxLength = 0
        Me._txtBoxChairCut_start_4.Name = "_txtBoxChairCut_start_4"
        Me._txtBoxChairCut_start_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBoxChairCut_start_4.Size = New System.Drawing.Size(73, 19)
        Me._txtBoxChairCut_start_4.TabIndex = 118
        Me._txtBoxChairCut_start_4.Text = "Text1"
        Me._txtBoxChairCut_start_3.AcceptsReturn = True
        Me._txtBoxChairCut_start_3.AutoSize = False
        Me._txtBoxChairCut_start_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtBoxChairCut_start_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBoxChairCut_start_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtBoxChairCut_start_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxChairCut_start.SetIndex(Me._txtBoxChairCut_start_3, CType(3, Short))
        Me._txtBoxChairCut_start_3.Location = New System.Drawing.Point(128, 84)
        Me._txtBoxChairCut_start_3.MaxLength = 0
        Me._txtBoxChairCut_start_3.Name = "_txtBoxChairCut_start_3"
        Me._txtBoxChairCut_start_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBoxChairCut_start_3.Size = New System.Drawing.Size(73, 19)
        Me._txtBoxChairCut_start_3.TabIndex = 117
        Me._txtBoxChairCut_start_3.Text = "Text1"
        Me._txtBoxChairCut_start_2.AcceptsReturn = True
        Me._txtBoxChairCut_start_2.AutoSize = False
        Me._txtBoxChairCut_start_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtBoxChairCut_start_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBoxChairCut_start_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtBoxChairCut_start_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxChairCut_start.SetIndex(Me._txtBoxChairCut_start_2, CType(2, Short))
        Me._txtBoxChairCut_start_2.Location = New System.Drawing.Point(42, 84)
        Me._txtBoxChairCut_start_2.MaxLength = 0
        Me._txtBoxChairCut_start_2.Name = "_txtBoxChairCut_start_2"
        Me._txtBoxChairCut_start_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBoxChairCut_start_2.Size = New System.Drawing.Size(73, 19)
        Me._txtBoxChairCut_start_2.TabIndex = 116
        Me._txtBoxChairCut_start_2.Text = "Text1"
        Me._txtBoxChairCut_start_1.AcceptsReturn = True
        Me._txtBoxChairCut_start_1.AutoSize = False
        Me._txtBoxChairCut_start_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtBoxChairCut_start_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBoxChairCut_start_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtBoxChairCut_start_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxChairCut_start.SetIndex(Me._txtBoxChairCut_start_1, CType(1, Short))
        Me._txtBoxChairCut_start_1.Location = New System.Drawing.Point(128, 46)
        Me._txtBoxChairCut_start_1.MaxLength = 0
        Me._txtBoxChairCut_start_1.Name = "_txtBoxChairCut_start_1"
        Me._txtBoxChairCut_start_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBoxChairCut_start_1.Size = New System.Drawing.Size(73, 19)
        Me._txtBoxChairCut_start_1.TabIndex = 115
        Me._txtBoxChairCut_start_1.Text = "Text1"
        Me._txtBoxChairCut_start_0.AcceptsReturn = True
        Me._txtBoxChairCut_start_0.AutoSize = False
        Me._txtBoxChairCut_start_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtBoxChairCut_start_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBoxChairCut_start_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtBoxChairCut_start_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxChairCut_start.SetIndex(Me._txtBoxChairCut_start_0, CType(0, Short))
        Me._txtBoxChairCut_start_0.Location = New System.Drawing.Point(42, 46)
        Me._txtBoxChairCut_start_0.MaxLength = 0
        Me._txtBoxChairCut_start_0.Name = "_txtBoxChairCut_start_0"
        Me._txtBoxChairCut_start_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBoxChairCut_start_0.Size = New System.Drawing.Size(73, 19)
        Me._txtBoxChairCut_start_0.TabIndex = 114
        Me._txtBoxChairCut_start_0.Text = "Text1"
        Me._sliderBoxChairCut_start_0.ContainingControl = Me
        Me.sliderBoxChairCut_start.SetIndex(Me._sliderBoxChairCut_start_0, CType(0, Short))
        Me._sliderBoxChairCut_start_0.Location = New System.Drawing.Point(36, 66)
        Me._sliderBoxChairCut_start_0.Name = "_sliderBoxChairCut_start_0"
        Me._sliderBoxChairCut_start_0.OcxState = CType(resources.GetObject("_sliderBoxChairCut_start_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me._sliderBoxChairCut_start_0.Size = New System.Drawing.Size(83, 13)
        Me._sliderBoxChairCut_start_0.TabIndex = 107
        Me._sliderBoxChairCut_start_1.ContainingControl = Me
        Me.sliderBoxChairCut_start.SetIndex(Me._sliderBoxChairCut_start_1, CType(1, Short))
        Me._sliderBoxChairCut_start_1.Location = New System.Drawing.Point(122, 66)
        Me._sliderBoxChairCut_start_1.Name = "_sliderBoxChairCut_start_1"
        Me._sliderBoxChairCut_start_1.OcxState = CType(resources.GetObject("_sliderBoxChairCut_start_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me._sliderBoxChairCut_start_1.Size = New System.Drawing.Size(83, 13)
        Me._sliderBoxChairCut_start_1.TabIndex = 108
        Me._sliderBoxChairCut_start_2.ContainingControl = Me
        Me.sliderBoxChairCut_start.SetIndex(Me._sliderBoxChairCut_start_2, CType(2, Short))
        Me._sliderBoxChairCut_start_2.Location = New System.Drawing.Point(38, 104)
        Me._sliderBoxChairCut_start_2.Name = "_sliderBoxChairCut_start_2"
        Me._sliderBoxChairCut_start_2.OcxState = CType(resources.GetObject("_sliderBoxChairCut_start_2.OcxState"), System.Windows.Forms.AxHost.State)
        Me._sliderBoxChairCut_start_2.Size = New System.Drawing.Size(83, 13)
        Me._sliderBoxChairCut_start_2.TabIndex = 109
        Me._sliderBoxChairCut_start_3.ContainingControl = Me
        Me.sliderBoxChairCut_start.SetIndex(Me._sliderBoxChairCut_start_3, CType(3, Short))
        Me._sliderBoxChairCut_start_3.Location = New System.Drawing.Point(124, 104)
        Me._sliderBoxChairCut_start_3.Name = "_sliderBoxChairCut_start_3"
        Me._sliderBoxChairCut_start_3.OcxState = CType(resources.GetObject("_sliderBoxChairCut_start_3.OcxState"), System.Windows.Forms.AxHost.State)
        Me._sliderBoxChairCut_start_3.Size = New System.Drawing.Size(83, 13)
        Me._sliderBoxChairCut_start_3.TabIndex = 110
        Me._sliderBoxChairCut_start_4.ContainingControl = Me
        Me.sliderBoxChairCut_start.SetIndex(Me._sliderBoxChairCut_start_4, CType(4, Short))
        Me._sliderBoxChairCut_start_4.Location = New System.Drawing.Point(38, 146)
        Me._sliderBoxChairCut_start_4.Name = "_sliderBoxChairCut_start_4"
        Me._sliderBoxChairCut_start_4.OcxState = CType(resources.GetObject("_sliderBoxChairCut_start_4.OcxState"), System.Windows.Forms.AxHost.State)
        Me._sliderBoxChairCut_start_4.Size = New System.Drawing.Size(83, 13)
        Me._sliderBoxChairCut_start_4.TabIndex = 111
        Me._sliderBoxChairCut_start_5.ContainingControl = Me
        Me.sliderBoxChairCut_start.SetIndex(Me._sliderBoxChairCut_start_5, CType(5, Short))
        Me._sliderBoxChairCut_start_5.Location = New System.Drawing.Point(124, 146)
        Me._sliderBoxChairCut_start_5.Name = "_sliderBoxChairCut_start_5"
        Me._sliderBoxChairCut_start_5.OcxState = CType(resources.GetObject("_sliderBoxChairCut_start_5.OcxState"), System.Windows.Forms.AxHost.State)
        Me._sliderBoxChairCut_start_5.Size = New System.Drawing.Size(83, 13)
        Me._sliderBoxChairCut_start_5.TabIndex = 112
        Me._Label12_4.AutoSize = True
        Me._Label12_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label12_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label12_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label12_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.SetIndex(Me._Label12_4, CType(4, Short))
        Me._Label12_4.Location = New System.Drawing.Point(144, 24)
        Me._Label12_4.Name = "_Label12_4"
        Me._Label12_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label12_4.Size = New System.Drawing.Size(31, 19)
        Me._Label12_4.TabIndex = 123
        Me._Label12_4.Text = "Max"
        Me._Label12_3.AutoSize = True
        Me._Label12_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label12_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label12_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label12_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.SetIndex(Me._Label12_3, CType(3, Short))
        Me._Label12_3.Location = New System.Drawing.Point(62, 24)
        Me._Label12_3.Name = "_Label12_3"
        Me._Label12_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label12_3.Size = New System.Drawing.Size(27, 19)
        Me._Label12_3.TabIndex = 122
        Me._Label12_3.Text = "Min"
        Me._Label12_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label12_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label12_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label12_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.SetIndex(Me._Label12_2, CType(2, Short))
        Me._Label12_2.Location = New System.Drawing.Point(12, 126)
        Me._Label12_2.Name = "_Label12_2"
        Me._Label12_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label12_2.Size = New System.Drawing.Size(5, 13)
        Me._Label12_2.TabIndex = 121
        Me._Label12_2.Text = "z"
        Me._Label12_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label12_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label12_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label12_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.SetIndex(Me._Label12_1, CType(1, Short))
        Me._Label12_1.Location = New System.Drawing.Point(12, 86)
        Me._Label12_1.Name = "_Label12_1"
        Me._Label12_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label12_1.Size = New System.Drawing.Size(5, 13)
        Me._Label12_1.TabIndex = 120
        Me._Label12_1.Text = "y"
        Me._Label12_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label12_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label12_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label12_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.SetIndex(Me._Label12_0, CType(0, Short))
        Me._Label12_0.Location = New System.Drawing.Point(12, 48)
        Me._Label12_0.Name = "_Label12_0"
        Me._Label12_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label12_0.Size = New System.Drawing.Size(5, 13)
        Me._Label12_0.TabIndex = 113
        Me._Label12_0.Text = "x"
        Me.frameAllCutOptions.BackColor = System.Drawing.SystemColors.Control
        Me.frameAllCutOptions.Controls.Add(Me._frmIsoshells_1)
        Me.frameAllCutOptions.Controls.Add(Me._frmIsoshells_0)
        Me.frameAllCutOptions.Controls.Add(Me.cmdApplyTestHingeAngles)
        Me.frameAllCutOptions.Controls.Add(Me.chkUseBoxChairCutOLD)
        Me.frameAllCutOptions.Controls.Add(Me.Frame7)
        Me.frameAllCutOptions.Controls.Add(Me.frameBoxCutProperties)
        Me.frameAllCutOptions.Controls.Add(Me.Frame6)
        Me.frameAllCutOptions.Controls.Add(Me.Frame1)
        Me.frameAllCutOptions.Controls.Add(Me.chkUseHingeCutOLD)
        Me.frameAllCutOptions.Controls.Add(Me.chkShowAllHingeLevels)
        Me.frameAllCutOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameAllCutOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameAllCutOptions.Location = New System.Drawing.Point(10, 330)
        Me.frameAllCutOptions.Name = "frameAllCutOptions"
        Me.frameAllCutOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameAllCutOptions.Size = New System.Drawing.Size(516, 278)
        Me.frameAllCutOptions.TabIndex = 1
        Me.frameAllCutOptions.Text = "Cuts"
        Me._frmIsoshells_1.BackColor = System.Drawing.SystemColors.Control
        Me._frmIsoshells_1.Controls.Add(Me.chkMultiShellMode)
        Me._frmIsoshells_1.Controls.Add(Me._txtShells_Max_1)
        Me._frmIsoshells_1.Controls.Add(Me._txtShells_Min_1)
        Me._frmIsoshells_1.Controls.Add(Me._cmbNumberShells_1)
        Me._frmIsoshells_1.Controls.Add(Me._lblShells_Max_1)
        Me._frmIsoshells_1.Controls.Add(Me._lblShells_Min_1)
    End Sub

End Class
