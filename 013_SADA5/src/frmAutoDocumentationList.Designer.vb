Partial Class frmAutoDocumentationList
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAutoDocumentationList))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmbDeleteReport = New System.Windows.Forms.Button
        Me.cmbNewReport = New System.Windows.Forms.Button
        Me.CommonDialog1 = New AxMSComDlg.AxCommonDialog
        Me.cmbOK = New System.Windows.Forms.Button
        Me.cmbxReportWizard = New System.Windows.Forms.ComboBox
        Me.txtReportWizard = New System.Windows.Forms.Label
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOpen
        '
        Me.cmdOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOpen.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, CType(3, System.Drawing.GraphicsUnit), CType(0, Byte))
        Me.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.Location = New System.Drawing.Point(84, 69)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpen.Size = New System.Drawing.Size(68, 26)
        Me.cmdOpen.TabIndex = 5
        Me.cmdOpen.Text = "Open"
        Me.ToolTip1.SetToolTip(Me.cmdOpen, "Open an existing report")
        '
        'cmbDeleteReport
        '
        Me.cmbDeleteReport.BackColor = System.Drawing.SystemColors.Control
        Me.cmbDeleteReport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDeleteReport.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, CType(3, System.Drawing.GraphicsUnit), CType(0, Byte))
        Me.cmbDeleteReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbDeleteReport.Location = New System.Drawing.Point(160, 69)
        Me.cmbDeleteReport.Name = "cmbDeleteReport"
        Me.cmbDeleteReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDeleteReport.Size = New System.Drawing.Size(68, 27)
        Me.cmbDeleteReport.TabIndex = 2
        Me.cmbDeleteReport.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.cmbDeleteReport, "Closes report")
        '
        'cmbNewReport
        '
        Me.cmbNewReport.BackColor = System.Drawing.SystemColors.Control
        Me.cmbNewReport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNewReport.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, CType(3, System.Drawing.GraphicsUnit), CType(0, Byte))
        Me.cmbNewReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbNewReport.Location = New System.Drawing.Point(8, 69)
        Me.cmbNewReport.Name = "cmbNewReport"
        Me.cmbNewReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbNewReport.Size = New System.Drawing.Size(69, 26)
        Me.cmbNewReport.TabIndex = 1
        Me.cmbNewReport.Text = "New"
        Me.ToolTip1.SetToolTip(Me.cmbNewReport, "Create a new report")
        '
        'CommonDialog1
        '
        Me.CommonDialog1.Enabled = True
        Me.CommonDialog1.Location = New System.Drawing.Point(260, 0)
        Me.CommonDialog1.Name = "CommonDialog1"
        Me.CommonDialog1.OcxState = CType(resources.GetObject("CommonDialog1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CommonDialog1.Size = New System.Drawing.Size(40, 40)
        Me.CommonDialog1.TabIndex = 0
        '
        'cmbOK
        '
        Me.cmbOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmbOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, CType(3, System.Drawing.GraphicsUnit), CType(0, Byte))
        Me.cmbOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbOK.Location = New System.Drawing.Point(235, 69)
        Me.cmbOK.Name = "cmbOK"
        Me.cmbOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbOK.Size = New System.Drawing.Size(60, 28)
        Me.cmbOK.TabIndex = 4
        Me.cmbOK.Text = "OK"
        '
        'cmbxReportWizard
        '
        Me.cmbxReportWizard.BackColor = System.Drawing.SystemColors.Window
        Me.cmbxReportWizard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbxReportWizard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxReportWizard.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, CType(3, System.Drawing.GraphicsUnit), CType(0, Byte))
        Me.cmbxReportWizard.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbxReportWizard.Location = New System.Drawing.Point(8, 34)
        Me.cmbxReportWizard.Name = "cmbxReportWizard"
        Me.cmbxReportWizard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbxReportWizard.Size = New System.Drawing.Size(288, 24)
        Me.cmbxReportWizard.TabIndex = 0
        '
        'txtReportWizard
        '
        Me.txtReportWizard.BackColor = System.Drawing.SystemColors.Control
        Me.txtReportWizard.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtReportWizard.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, CType(3, System.Drawing.GraphicsUnit), CType(0, Byte))
        Me.txtReportWizard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtReportWizard.Location = New System.Drawing.Point(8, 9)
        Me.txtReportWizard.Name = "txtReportWizard"
        Me.txtReportWizard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReportWizard.Size = New System.Drawing.Size(203, 21)
        Me.txtReportWizard.TabIndex = 3
        Me.txtReportWizard.Text = "Select the Active Report :"
        '
        'frmAutoDocumentationList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(306, 105)
        Me.Controls.Add(CommonDialog1)
        Me.Controls.Add(cmdOpen)
        Me.Controls.Add(cmbOK)
        Me.Controls.Add(cmbDeleteReport)
        Me.Controls.Add(cmbNewReport)
        Me.Controls.Add(cmbxReportWizard)
        Me.Controls.Add(txtReportWizard)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, CType(3, System.Drawing.GraphicsUnit), CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(518, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoDocumentationList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Viewer"
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents CommonDialog1 As AxMSComDlg.AxCommonDialog
    Public WithEvents cmdOpen As System.Windows.Forms.Button
    Public WithEvents cmbOK As System.Windows.Forms.Button
    Public WithEvents cmbDeleteReport As System.Windows.Forms.Button
    Public WithEvents cmbNewReport As System.Windows.Forms.Button
    Public WithEvents cmbxReportWizard As System.Windows.Forms.ComboBox
    Public WithEvents txtReportWizard As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Dim components As System.ComponentModel.IContainer
#End Region
End Class
