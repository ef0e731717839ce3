Partial Class frmStepThreeDOptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepThreeDOptions))
		Me._txtControl_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtControl.SetIndex(_txtControl_0, CType(0, Short))
		Me._txtControl_0.Location = New System.Drawing.Point(1210, 443)
		Me._txtControl_0.MaxLength = 0
		Me._txtControl_0.Name = "_txtControl_0"
		Me._txtControl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtControl_0.Size = New System.Drawing.Size(102, 36)
		Me._txtControl_0.TabIndex = 0
		Me._txtControl_0.Text = "Text1"
		Me.UpDownControl.SetIndex(_UpDownControl_0, CType(0, Short))
		Me._UpDownControl_0.Location = New System.Drawing.Point(643, 335)
		Me._UpDownControl_0.Name = "_UpDownControl_0"
		Me._UpDownControl_0.OcxState = CType(resources.GetObject("_UpDownControl_0.OcxState"), System.Windows.Forms.AxHost.State)
		Me._UpDownControl_0.Size = New System.Drawing.Size(21, 87)
		Me._UpDownControl_0.TabIndex = 29
		Me.lblNumberOfMirrors.BackColor = System.Drawing.SystemColors.Control
		Me.lblNumberOfMirrors.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNumberOfMirrors.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNumberOfMirrors.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNumberOfMirrors.Location = New System.Drawing.Point(1018, 453)
		Me.lblNumberOfMirrors.Name = "lblNumberOfMirrors"
		Me.lblNumberOfMirrors.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNumberOfMirrors.Size = New System.Drawing.Size(111, 33)
		Me.lblNumberOfMirrors.TabIndex = 32
		Me.lblNumberOfMirrors.Text = "Label1"
		Me.lblForSizing.AutoSize = True
		Me.lblForSizing.BackColor = System.Drawing.SystemColors.Control
		Me.lblForSizing.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblForSizing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblForSizing.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblForSizing.Location = New System.Drawing.Point(1066, 458)
		Me.lblForSizing.Name = "lblForSizing"
		Me.lblForSizing.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblForSizing.Size = New System.Drawing.Size(46, 19)
		Me.lblForSizing.TabIndex = 9
		Me.lblForSizing.Text = "Label1"
		Me._lblAxesRowNames_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAxesRowNames_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAxesRowNames_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAxesRowNames_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAxesRowNames.SetIndex(_lblAxesRowNames_0, CType(0, Short))
		Me._lblAxesRowNames_0.Location = New System.Drawing.Point(1090, 482)
		Me._lblAxesRowNames_0.Name = "_lblAxesRowNames_0"
		Me._lblAxesRowNames_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAxesRowNames_0.Size = New System.Drawing.Size(39, 21)
		Me._lblAxesRowNames_0.TabIndex = 8
		Me._lblAxesRowNames_0.Text = "Label1"
		Me._lblAxesRowNames_0.Visible = False
		Me._lblControl_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblControl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblControl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblControl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblControl.SetIndex(_lblControl_0, CType(0, Short))
		Me._lblControl_0.Location = New System.Drawing.Point(1166, 300)
		Me._lblControl_0.Name = "_lblControl_0"
		Me._lblControl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblControl_0.Size = New System.Drawing.Size(78, 21)
		Me._lblControl_0.TabIndex = 1
		Me._lblControl_0.Text = "Label1"
		Me._lblControl_0.Visible = False
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrint, Me.mnuExportImage, Me.mnuFormat})
		Me.mnuPrint.Index = 0
		Me.mnuPrint.Text = "&Print"
		Me.mnuPrint.Visible = False
		Me.mnuExportImage.Index = 1
		Me.mnuExportImage.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopytoClipboard, Me.mnuSaveImagetoFile})
		Me.mnuExportImage.Text = "&Export Image"
		Me.mnuExportImage.Visible = False
		Me.mnuCopytoClipboard.Index = 0
		Me.mnuCopytoClipboard.Text = "CopytoClipboard"
		Me.mnuSaveImagetoFile.Index = 1
		Me.mnuSaveImagetoFile.Text = "Save to File"
		Me.mnuFormat.Index = 2
		Me.mnuFormat.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTitleFont, Me.mnuNumberDigits, Me.mnuAxesFontScale, Me.mnuAxesFontColor})
		Me.mnuFormat.Text = "&Format"
		Me.mnuFormat.Visible = False
		Me.mnuTitleFont.Index = 0
		Me.mnuTitleFont.Text = "Title Font"
		Me.mnuNumberDigits.Index = 1
		Me.mnuNumberDigits.Text = "Number digits"
		Me.mnuAxesFontScale.Index = 2
		Me.mnuAxesFontScale.Text = "Axes Font Scale"
		Me.mnuAxesFontColor.Index = 3
		Me.mnuAxesFontColor.Text = "Axes Font Color"
		Me.TabPage2.Location = New System.Drawing.Point(4, 22)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Size = New System.Drawing.Size(392, 174)
		Me.TabPage2.TabIndex = 1
		Me.TabPage2.Text = "TabPage2"
		Me.tabStripOptionsNet.Location = New System.Drawing.Point(667, 30)
		Me.tabStripOptionsNet.Name = "tabStripOptionsNet"
		Me.tabStripOptionsNet.SelectedIndex = 0
		Me.tabStripOptionsNet.Size = New System.Drawing.Size(240, 152)
		Me.tabStripOptionsNet.TabIndex = 208
		Me.frameChairCutsAndShells.Location = New System.Drawing.Point(307, 20)
		Me.frameChairCutsAndShells.Name = "frameChairCutsAndShells"
		Me.frameChairCutsAndShells.Size = New System.Drawing.Size(319, 51)
		Me.frameChairCutsAndShells.TabIndex = 209
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.AutoScroll = True
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(955, 679)
		Me.Controls.Add(Me.frameLoadSaveViews)
		Me.Controls.Add(Me.frameMirrors)
		Me.Controls.Add(Me.frameAllCutOptions)
		Me.Controls.Add(Me.frameShellOptions)
		Me.Controls.Add(Me.frameChairCutsAndShells)
		Me.Controls.Add(Me.tabStripOptionsNet)
		Me.Controls.Add(Me.FrameClipping)
		Me.Controls.Add(Me.frame2DValueGrid)
		Me.Controls.Add(Me.frameElevationGrid)
		Me.Controls.Add(Me.frmPointRanges)
		Me.Controls.Add(Me.listPointGroups)
		Me.Controls.Add(Me.cmdZoomIn)
		Me.Controls.Add(Me.cmdZoomOut)
		Me.Controls.Add(Me.cmdNumberDigits)
		Me.Controls.Add(Me.cmdBackgroundColor)
		Me.Controls.Add(Me._frameControl_150)
		Me.Controls.Add(Me.frameButtons)
		Me.Controls.Add(Me._chkAxesInfo_0)
		Me.Controls.Add(Me._txtControlAxes_0)
		Me.Controls.Add(Me._txtControl_0)
		Me.Controls.Add(Me.lblForSizing)
		Me.Controls.Add(Me.CommonDialog1)
		Me.Controls.Add(Me.cmdViewofView)
		Me.Controls.Add(Me._chkboxControl_0)
		Me.Controls.Add(Me._frameControl_0)
		Me.Controls.Add(Me._UpDownControl_0)
		Me.Controls.Add(Me.lblNumberOfMirrors)
		Me.Controls.Add(Me._lblAxesRowNames_0)
		Me.Controls.Add(Me._lblControl_0)
		Me.Controls.Add(Me.lblPlaneReminder)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(364, 298)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmStepThreeDOptions"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Options - 3D"
		Me.frameLoadSaveViews.ResumeLayout(False)
		Me.frameShellOptions.ResumeLayout(False)
		Me.frameSingleShellOptions.ResumeLayout(False)
		CType(Me.upDownIsoLevel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frameChairStartParms.ResumeLayout(False)
		CType(Me._sliderBoxChairCut_start_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._sliderBoxChairCut_start_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._sliderBoxChairCut_start_2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._sliderBoxChairCut_start_3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._sliderBoxChairCut_start_4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._sliderBoxChairCut_start_5, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frameAllCutOptions.ResumeLayout(False)
		Me._frmIsoshells_1.ResumeLayout(False)
		Me._frmIsoshells_0.ResumeLayout(False)
		Me.Frame7.ResumeLayout(False)
		Me.frameBoxCutProperties.ResumeLayout(False)
		Me._frameBoxChairWhich_0.ResumeLayout(False)
		Me._frameBoxChairWhich_2.ResumeLayout(False)
		Me._frameBoxChairWhich_1.ResumeLayout(False)
		CType(Me._sliderBoxChairCut_Length_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._sliderBoxChairCut_Length_2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._sliderBoxChairCut_Length_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame6.ResumeLayout(False)
		CType(Me._sliderHingeCut_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._sliderHingeCut_2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me.FrameClipping.ResumeLayout(False)
		Me._frameClipping_ForDimension_2.ResumeLayout(False)
		Me._frameClipping_WhichSideOfValue_2.ResumeLayout(False)
		CType(Me._sliderClipping_2, System.ComponentModel.ISupportInitialize).EndInit()
		Me._frameClipping_ForDimension_1.ResumeLayout(False)
		Me._frameClipping_WhichSideOfValue_1.ResumeLayout(False)
		CType(Me._sliderClipping_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me._frameClipping_ForDimension_0.ResumeLayout(False)
		Me._frameClipping_WhichSideOfValue_0.ResumeLayout(False)
		CType(Me._sliderClipping_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frame2DValueGrid.ResumeLayout(False)
		Me.frameElevationGrid.ResumeLayout(False)
		Me.frmPointRanges.ResumeLayout(False)
		Me._frameControl_150.ResumeLayout(False)
		Me._frameControl_160.ResumeLayout(False)
		Me.frameMirrors.ResumeLayout(False)
		Me.frameButtons.ResumeLayout(False)
		CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._UpDownControl_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.UpDownControl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkAxesInfo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkClipping, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkboxControl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbNumberShells, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.frameBoxChairWhich, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.frameClipping_ForDimension, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.frameClipping_WhichSideOfValue, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.frameControl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.frmIsoshells, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAxesRowNames, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblClippingPlanes, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblClippingPlanesName, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblControl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblHinge_Test, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblNumberShells, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblShells_Max, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblShells_Min, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lbl_Labels, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optBoxChairAtWhich, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optClipping_LowerSideOfValue, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optClipping_UpperSideOfValue, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optPointRange, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optTexture, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sliderBoxChairCut_Length, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sliderBoxChairCut_start, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sliderClipping, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sliderHingeCut, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtBoxChairCut_start, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtClipping, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtControl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtControlAxes, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPointRange_Between, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtShells_Max, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtShells_Min, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txt_Labels, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
