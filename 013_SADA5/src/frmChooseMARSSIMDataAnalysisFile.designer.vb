<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmChooseMARSSIMDataAnalysisFile
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChooseMARSSIMDataAnalysisFile))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdBrowse = New System.Windows.Forms.Button
		Me.txtMARSSIMDataAnalysisFileName = New System.Windows.Forms.TextBox
		Me.CommonDialog1 = New AxMSComDlg.AxCommonDialog
		Me.Label1 = New System.Windows.Forms.Label
		CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(193, 95)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(85, 27)
		Me.cmdCancel.TabIndex = 4
		Me.cmdCancel.Text = "Cancel"
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(25, 95)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(85, 27)
		Me.cmdOK.TabIndex = 3
		Me.cmdOK.Text = "OK"
		Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBrowse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBrowse.Location = New System.Drawing.Point(294, 52)
		Me.cmdBrowse.Name = "cmdBrowse"
		Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBrowse.Size = New System.Drawing.Size(68, 27)
		Me.cmdBrowse.TabIndex = 1
		Me.cmdBrowse.Text = "Browse"
		Me.txtMARSSIMDataAnalysisFileName.AcceptsReturn = True
		Me.txtMARSSIMDataAnalysisFileName.AutoSize = False
		Me.txtMARSSIMDataAnalysisFileName.BackColor = System.Drawing.SystemColors.Window
		Me.txtMARSSIMDataAnalysisFileName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMARSSIMDataAnalysisFileName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMARSSIMDataAnalysisFileName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMARSSIMDataAnalysisFileName.Location = New System.Drawing.Point(17, 52)
		Me.txtMARSSIMDataAnalysisFileName.MaxLength = 0
		Me.txtMARSSIMDataAnalysisFileName.Name = "txtMARSSIMDataAnalysisFileName"
		Me.txtMARSSIMDataAnalysisFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMARSSIMDataAnalysisFileName.Size = New System.Drawing.Size(270, 27)
		Me.txtMARSSIMDataAnalysisFileName.TabIndex = 0
		Me.txtMARSSIMDataAnalysisFileName.Text = ""
		Me.CommonDialog1.Enabled = True
		Me.CommonDialog1.Location = New System.Drawing.Point(302, 86)
		Me.CommonDialog1.Name = "CommonDialog1"
		Me.CommonDialog1.OcxState = CType(resources.GetObject("CommonDialog1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.CommonDialog1.Size = New System.Drawing.Size(40, 40)
		Me.CommonDialog1.TabIndex = 5
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(17, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(329, 44)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "Please locate your MARSSIM Data analysis database (Usually called MARSSIM.mdb)"
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(379, 134)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(cmdBrowse)
		Me.Controls.Add(txtMARSSIMDataAnalysisFileName)
		Me.Controls.Add(CommonDialog1)
		Me.Controls.Add(Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(202, 462)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmChooseMARSSIMDataAnalysisFile"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Setup MARSSIM Data Analysis"
		CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).EndInit()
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
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents txtMARSSIMDataAnalysisFileName As System.Windows.Forms.TextBox
	Public WithEvents CommonDialog1 As AxMSComDlg.AxCommonDialog
	Public WithEvents Label1 As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
End Class
