<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmGetInfoForSaveView
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Public ToolTip1 As System.Windows.Forms.ToolTip

	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGetInfoForSaveView))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip1.Active = True
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSaveView = New System.Windows.Forms.Button()
        Me.txtCommentForView = New System.Windows.Forms.TextBox()
        Me.txtNameForView = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Text = "Save View"
        Me.ClientSize = New System.Drawing.Size(434, 247)
        Me.Location = New System.Drawing.Point(4, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmGetInfoForSaveView"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Size = New System.Drawing.Size(145, 25)
        Me.cmdCancel.Location = New System.Drawing.Point(166, 194)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdSaveView.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSaveView.Text = "&Save View"
        Me.cmdSaveView.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveView.Size = New System.Drawing.Size(145, 25)
        Me.cmdSaveView.Location = New System.Drawing.Point(8, 194)
        Me.cmdSaveView.TabIndex = 4
        Me.cmdSaveView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveView.CausesValidation = True
        Me.cmdSaveView.Enabled = True
        Me.cmdSaveView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveView.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveView.TabStop = True
        Me.cmdSaveView.Name = "cmdSaveView"
        Me.txtCommentForView.AutoSize = False
        Me.txtCommentForView.Size = New System.Drawing.Size(271, 127)
        Me.txtCommentForView.Location = New System.Drawing.Point(104, 56)
        Me.txtCommentForView.Multiline = True
        Me.txtCommentForView.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCommentForView.WordWrap = False
        Me.txtCommentForView.TabIndex = 3
        Me.txtCommentForView.Text = "Text1"
        Me.txtCommentForView.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommentForView.AcceptsReturn = True
        Me.txtCommentForView.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtCommentForView.BackColor = System.Drawing.SystemColors.Window
        Me.txtCommentForView.CausesValidation = True
        Me.txtCommentForView.Enabled = True
        Me.txtCommentForView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCommentForView.HideSelection = True
        Me.txtCommentForView.ReadOnly = False
        Me.txtCommentForView.MaxLength = 0
        Me.txtCommentForView.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCommentForView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCommentForView.TabStop = True
        Me.txtCommentForView.Visible = True
        Me.txtCommentForView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtCommentForView.Name = "txtCommentForView"
        Me.txtNameForView.AutoSize = False
        Me.txtNameForView.Size = New System.Drawing.Size(269, 25)
        Me.txtNameForView.Location = New System.Drawing.Point(104, 10)
        Me.txtNameForView.TabIndex = 1
        Me.txtNameForView.Text = "Text1"
        Me.txtNameForView.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNameForView.AcceptsReturn = True
        Me.txtNameForView.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtNameForView.BackColor = System.Drawing.SystemColors.Window
        Me.txtNameForView.CausesValidation = True
        Me.txtNameForView.Enabled = True
        Me.txtNameForView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNameForView.HideSelection = True
        Me.txtNameForView.ReadOnly = False
        Me.txtNameForView.MaxLength = 0
        Me.txtNameForView.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNameForView.Multiline = False
        Me.txtNameForView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNameForView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNameForView.TabStop = True
        Me.txtNameForView.Visible = True
        Me.txtNameForView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNameForView.Name = "txtNameForView"
        Me.Label2.Text = "Comment"
        Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Size = New System.Drawing.Size(74, 24)
        Me.Label2.Location = New System.Drawing.Point(14, 58)
        Me.Label2.TabIndex = 2
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Enabled = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        Me.Label1.Text = "Name for view"
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(74, 24)
        Me.Label1.Location = New System.Drawing.Point(14, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Enabled = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        Me.Controls.Add(cmdCancel)
        Me.Controls.Add(cmdSaveView)
        Me.Controls.Add(txtCommentForView)
        Me.Controls.Add(txtNameForView)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
    End Sub
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdSaveView As System.Windows.Forms.Button
    Public WithEvents txtCommentForView As System.Windows.Forms.TextBox
    Public WithEvents txtNameForView As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
End Class
