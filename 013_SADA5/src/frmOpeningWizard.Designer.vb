<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOpeningWizard
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents CommonDialog1 As AxMSComDlg.AxCommonDialog
	Public WithEvents chkDoNotShowMeThis As System.Windows.Forms.CheckBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents lstFileListBox As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents optOpenExistingFile As System.Windows.Forms.RadioButton
	Public WithEvents optNew As System.Windows.Forms.RadioButton
	Public WithEvents lblAppPath As System.Windows.Forms.Label
	Public WithEvents frameOpenOptions As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOpeningWizard))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.CommonDialog1 = New AxMSComDlg.AxCommonDialog
        Me.chkDoNotShowMeThis = New System.Windows.Forms.CheckBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.frameOpenOptions = New System.Windows.Forms.GroupBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.lstFileListBox = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.optOpenExistingFile = New System.Windows.Forms.RadioButton
        Me.optNew = New System.Windows.Forms.RadioButton
        Me.lblAppPath = New System.Windows.Forms.Label
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameOpenOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'CommonDialog1
        '
        Me.CommonDialog1.Enabled = True
        Me.CommonDialog1.Location = New System.Drawing.Point(310, 52)
        Me.CommonDialog1.Name = "CommonDialog1"
        Me.CommonDialog1.OcxState = CType(resources.GetObject("CommonDialog1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CommonDialog1.Size = New System.Drawing.Size(40, 40)
        Me.CommonDialog1.TabIndex = 0
        '
        'chkDoNotShowMeThis
        '
        Me.chkDoNotShowMeThis.BackColor = System.Drawing.SystemColors.Control
        Me.chkDoNotShowMeThis.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDoNotShowMeThis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoNotShowMeThis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoNotShowMeThis.Location = New System.Drawing.Point(10, 286)
        Me.chkDoNotShowMeThis.Name = "chkDoNotShowMeThis"
        Me.chkDoNotShowMeThis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDoNotShowMeThis.Size = New System.Drawing.Size(205, 22)
        Me.chkDoNotShowMeThis.TabIndex = 6
        Me.chkDoNotShowMeThis.Text = "Don't show me this again"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(114, 321)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(90, 26)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(7, 322)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(90, 26)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'frameOpenOptions
        '
        Me.frameOpenOptions.BackColor = System.Drawing.SystemColors.Control
        Me.frameOpenOptions.Controls.Add(Me.cmdBrowse)
        Me.frameOpenOptions.Controls.Add(Me.lstFileListBox)
        Me.frameOpenOptions.Controls.Add(Me.optOpenExistingFile)
        Me.frameOpenOptions.Controls.Add(Me.optNew)
        Me.frameOpenOptions.Controls.Add(Me.lblAppPath)
        Me.frameOpenOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameOpenOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameOpenOptions.Location = New System.Drawing.Point(10, 10)
        Me.frameOpenOptions.Name = "frameOpenOptions"
        Me.frameOpenOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameOpenOptions.Size = New System.Drawing.Size(380, 271)
        Me.frameOpenOptions.TabIndex = 0
        Me.frameOpenOptions.TabStop = False
        Me.frameOpenOptions.Text = "SADA Files"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(266, 238)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(90, 25)
        Me.cmdBrowse.TabIndex = 8
        Me.cmdBrowse.Text = "Browse"
        '
        'lstFileListBox
        '
        Me.lstFileListBox.BackColor = System.Drawing.SystemColors.Window
        Me.lstFileListBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFileListBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFileListBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFileListBox.Location = New System.Drawing.Point(22, 113)
        Me.lstFileListBox.Name = "lstFileListBox"
        Me.lstFileListBox.Pattern = "*.sda"
        Me.lstFileListBox.Size = New System.Drawing.Size(334, 100)
        Me.lstFileListBox.TabIndex = 7
        '
        'optOpenExistingFile
        '
        Me.optOpenExistingFile.BackColor = System.Drawing.SystemColors.Control
        Me.optOpenExistingFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOpenExistingFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpenExistingFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOpenExistingFile.Location = New System.Drawing.Point(16, 53)
        Me.optOpenExistingFile.Name = "optOpenExistingFile"
        Me.optOpenExistingFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOpenExistingFile.Size = New System.Drawing.Size(331, 27)
        Me.optOpenExistingFile.TabIndex = 2
        Me.optOpenExistingFile.TabStop = True
        Me.optOpenExistingFile.Text = "Open existing file"
        '
        'optNew
        '
        Me.optNew.BackColor = System.Drawing.SystemColors.Control
        Me.optNew.Checked = True
        Me.optNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNew.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNew.Location = New System.Drawing.Point(16, 23)
        Me.optNew.Name = "optNew"
        Me.optNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNew.Size = New System.Drawing.Size(207, 27)
        Me.optNew.TabIndex = 1
        Me.optNew.TabStop = True
        Me.optNew.Text = "Create a new file"
        '
        'lblAppPath
        '
        Me.lblAppPath.BackColor = System.Drawing.SystemColors.Control
        Me.lblAppPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAppPath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAppPath.Location = New System.Drawing.Point(23, 87)
        Me.lblAppPath.Name = "lblAppPath"
        Me.lblAppPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAppPath.Size = New System.Drawing.Size(336, 24)
        Me.lblAppPath.TabIndex = 9
        Me.lblAppPath.Text = "Label1"
        '
        'frmOpeningWizard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(396, 359)
        Me.Controls.Add(Me.CommonDialog1)
        Me.Controls.Add(Me.chkDoNotShowMeThis)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.frameOpenOptions)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(415, 278)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpeningWizard"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome to SADA"
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameOpenOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
