<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFieldMatching
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFieldMatching))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.cmdResetAll = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdDone = New System.Windows.Forms.Button
		Me.cmdUnaccept = New System.Windows.Forms.Button
		Me.cmdAcceptAll = New System.Windows.Forms.Button
		Me.lstAcceptedMatches = New System.Windows.Forms.ListBox
		Me.cmbSecondSetOfNames = New System.Windows.Forms.ComboBox
		Me.cmbFirstSetOfNames = New System.Windows.Forms.ComboBox
		Me.cmdAccept = New System.Windows.Forms.Button
		Me.lblMatchesTo = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelp.Location = New System.Drawing.Point(625, 154)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHelp.Size = New System.Drawing.Size(95, 24)
		Me.cmdHelp.TabIndex = 10
		Me.cmdHelp.Tag = "Import_New_Data_Over_Existing_Date.htm"
		Me.cmdHelp.Text = "Help"
		Me.cmdResetAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdResetAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdResetAll.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdResetAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdResetAll.Location = New System.Drawing.Point(624, 117)
		Me.cmdResetAll.Name = "cmdResetAll"
		Me.cmdResetAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdResetAll.Size = New System.Drawing.Size(94, 26)
		Me.cmdResetAll.TabIndex = 9
		Me.cmdResetAll.Text = "Reset All"
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(626, 263)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(94, 26)
		Me.cmdCancel.TabIndex = 8
		Me.cmdCancel.Text = "Cancel"
		Me.cmdDone.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDone.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDone.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDone.Location = New System.Drawing.Point(626, 222)
		Me.cmdDone.Name = "cmdDone"
		Me.cmdDone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDone.Size = New System.Drawing.Size(94, 25)
		Me.cmdDone.TabIndex = 7
		Me.cmdDone.Text = "Done"
		Me.cmdUnaccept.BackColor = System.Drawing.SystemColors.Control
		Me.cmdUnaccept.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUnaccept.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdUnaccept.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUnaccept.Location = New System.Drawing.Point(625, 85)
		Me.cmdUnaccept.Name = "cmdUnaccept"
		Me.cmdUnaccept.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUnaccept.Size = New System.Drawing.Size(94, 26)
		Me.cmdUnaccept.TabIndex = 6
		Me.cmdUnaccept.Text = "Unaccept"
		Me.cmdAcceptAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAcceptAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAcceptAll.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAcceptAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAcceptAll.Location = New System.Drawing.Point(625, 48)
		Me.cmdAcceptAll.Name = "cmdAcceptAll"
		Me.cmdAcceptAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAcceptAll.Size = New System.Drawing.Size(94, 26)
		Me.cmdAcceptAll.TabIndex = 5
		Me.cmdAcceptAll.Text = "Accept All"
		Me.lstAcceptedMatches.BackColor = System.Drawing.SystemColors.Window
		Me.lstAcceptedMatches.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstAcceptedMatches.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstAcceptedMatches.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstAcceptedMatches.ItemHeight = 16
		Me.lstAcceptedMatches.Location = New System.Drawing.Point(16, 42)
		Me.lstAcceptedMatches.Name = "lstAcceptedMatches"
		Me.lstAcceptedMatches.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstAcceptedMatches.Size = New System.Drawing.Size(598, 228)
		Me.lstAcceptedMatches.TabIndex = 4
		Me.cmbSecondSetOfNames.BackColor = System.Drawing.SystemColors.Window
		Me.cmbSecondSetOfNames.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbSecondSetOfNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSecondSetOfNames.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbSecondSetOfNames.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbSecondSetOfNames.Location = New System.Drawing.Point(380, 11)
		Me.cmbSecondSetOfNames.Name = "cmbSecondSetOfNames"
		Me.cmbSecondSetOfNames.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbSecondSetOfNames.Size = New System.Drawing.Size(230, 24)
		Me.cmbSecondSetOfNames.TabIndex = 2
		Me.cmbFirstSetOfNames.BackColor = System.Drawing.SystemColors.Window
		Me.cmbFirstSetOfNames.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFirstSetOfNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFirstSetOfNames.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbFirstSetOfNames.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbFirstSetOfNames.Location = New System.Drawing.Point(14, 10)
		Me.cmbFirstSetOfNames.Name = "cmbFirstSetOfNames"
		Me.cmbFirstSetOfNames.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbFirstSetOfNames.Size = New System.Drawing.Size(250, 24)
		Me.cmbFirstSetOfNames.TabIndex = 1
		Me.cmdAccept.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAccept.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAccept.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAccept.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAccept.Location = New System.Drawing.Point(623, 9)
		Me.cmdAccept.Name = "cmdAccept"
		Me.cmdAccept.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAccept.Size = New System.Drawing.Size(95, 25)
		Me.cmdAccept.TabIndex = 0
		Me.cmdAccept.Text = "Accept"
		Me.lblMatchesTo.BackColor = System.Drawing.SystemColors.Control
		Me.lblMatchesTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMatchesTo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMatchesTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMatchesTo.Location = New System.Drawing.Point(278, 10)
		Me.lblMatchesTo.Name = "lblMatchesTo"
		Me.lblMatchesTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMatchesTo.Size = New System.Drawing.Size(82, 24)
		Me.lblMatchesTo.TabIndex = 3
		Me.lblMatchesTo.Text = "matches to"
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(738, 310)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdResetAll)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdDone)
        Me.Controls.Add(Me.cmdUnaccept)
        Me.Controls.Add(Me.cmdAcceptAll)
        Me.Controls.Add(Me.lstAcceptedMatches)
        Me.Controls.Add(Me.cmbSecondSetOfNames)
        Me.Controls.Add(Me.cmbFirstSetOfNames)
        Me.Controls.Add(Me.cmdAccept)
        Me.Controls.Add(Me.lblMatchesTo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(-4, 199)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFieldMatching"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Column Matching"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmdResetAll As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdDone As System.Windows.Forms.Button
	Public WithEvents cmdUnaccept As System.Windows.Forms.Button
	Public WithEvents cmdAcceptAll As System.Windows.Forms.Button
	Public WithEvents lstAcceptedMatches As System.Windows.Forms.ListBox
	Public WithEvents cmbSecondSetOfNames As System.Windows.Forms.ComboBox
	Public WithEvents cmbFirstSetOfNames As System.Windows.Forms.ComboBox
	Public WithEvents cmdAccept As System.Windows.Forms.Button
	Public WithEvents lblMatchesTo As System.Windows.Forms.Label
	Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
End Class
