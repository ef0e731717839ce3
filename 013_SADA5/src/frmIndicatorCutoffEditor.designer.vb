<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndicatorCutoffEditor
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmIndicatorCutoffEditor))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Command1 = New System.Windows.Forms.Button
		Me.cmdOk = New System.Windows.Forms.Button
		Me.cmdNew = New System.Windows.Forms.Button
		Me.cmdEdit = New System.Windows.Forms.Button
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.List1 = New System.Windows.Forms.ListBox
		Me.lblExplanation = New System.Windows.Forms.Label
		Me.cmdRecommend = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(232, 160)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(96, 32)
		Me.Command1.TabIndex = 5
		Me.Command1.Text = "Check CDF"
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(232, 248)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(96, 32)
		Me.cmdOk.TabIndex = 4
		Me.cmdOk.Text = "OK"
		'
		'cmdNew
		'
		Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNew.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNew.Location = New System.Drawing.Point(232, 40)
		Me.cmdNew.Name = "cmdNew"
		Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNew.Size = New System.Drawing.Size(96, 32)
		Me.cmdNew.TabIndex = 3
		Me.cmdNew.Text = "New"
		'
		'cmdEdit
		'
		Me.cmdEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEdit.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEdit.Location = New System.Drawing.Point(232, 80)
		Me.cmdEdit.Name = "cmdEdit"
		Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEdit.Size = New System.Drawing.Size(96, 32)
		Me.cmdEdit.TabIndex = 2
		Me.cmdEdit.Text = "Edit"
		'
		'cmdDelete
		'
		Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDelete.Location = New System.Drawing.Point(232, 120)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.Size = New System.Drawing.Size(96, 32)
		Me.cmdDelete.TabIndex = 1
		Me.cmdDelete.Text = "Delete"
		'
		'List1
		'
		Me.List1.BackColor = System.Drawing.SystemColors.Window
		Me.List1.Cursor = System.Windows.Forms.Cursors.Default
		Me.List1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.List1.ItemHeight = 16
		Me.List1.Location = New System.Drawing.Point(8, 40)
		Me.List1.Name = "List1"
		Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.List1.Size = New System.Drawing.Size(216, 244)
		Me.List1.TabIndex = 0
		'
		'lblExplanation
		'
		Me.lblExplanation.BackColor = System.Drawing.SystemColors.Control
		Me.lblExplanation.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblExplanation.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExplanation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblExplanation.Location = New System.Drawing.Point(1, 2)
		Me.lblExplanation.Name = "lblExplanation"
		Me.lblExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblExplanation.Size = New System.Drawing.Size(311, 30)
		Me.lblExplanation.TabIndex = 6
		Me.lblExplanation.Text = "Cutoff (number of data points at or below cutoff)"
		'
		'cmdRecommend
		'
		Me.cmdRecommend.Location = New System.Drawing.Point(232, 200)
		Me.cmdRecommend.Name = "cmdRecommend"
		Me.cmdRecommend.Size = New System.Drawing.Size(96, 40)
		Me.cmdRecommend.TabIndex = 7
		Me.cmdRecommend.Text = "Recommend"
		'
		'frmIndicatorCutoffEditor
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(354, 298)
		Me.Controls.Add(Me.cmdRecommend)
		Me.Controls.Add(Me.Command1)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdNew)
		Me.Controls.Add(Me.cmdEdit)
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.List1)
		Me.Controls.Add(Me.lblExplanation)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(633, 243)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmIndicatorCutoffEditor"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Indicator Transform Cutoffs"
		Me.ResumeLayout(False)

	End Sub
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
Public WithEvents Command1 As System.Windows.Forms.Button
Public WithEvents cmdOk As System.Windows.Forms.Button
Public WithEvents cmdNew As System.Windows.Forms.Button
Public WithEvents cmdEdit As System.Windows.Forms.Button
Public WithEvents cmdDelete As System.Windows.Forms.Button
Public WithEvents List1 As System.Windows.Forms.ListBox
Public WithEvents lblExplanation As System.Windows.Forms.Label
    Friend WithEvents cmdRecommend As System.Windows.Forms.Button
#End Region 
End Class
