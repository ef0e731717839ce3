<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditHTMLReport
	Inherits System.Windows.Forms.Form
	
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Friend WithEvents btnPrint As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnSaveToFile As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnRefresh As System.Windows.Forms.ToolBarButton
	Friend WithEvents HTMLSource As System.Windows.Forms.RichTextBox
	Friend WithEvents cmbAvailableReports As System.Windows.Forms.ComboBox
	Friend WithEvents NetWebBrowser As AxSHDocVw.AxWebBrowser
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEditHTMLReport))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.ToolBar1 = New System.Windows.Forms.ToolBar
		Me.btnPrint = New System.Windows.Forms.ToolBarButton
		Me.btnSaveToFile = New System.Windows.Forms.ToolBarButton
		Me.btnRefresh = New System.Windows.Forms.ToolBarButton
		Me.HTMLSource = New System.Windows.Forms.RichTextBox
		Me.cmbAvailableReports = New System.Windows.Forms.ComboBox
		Me.NetWebBrowser = New AxSHDocVw.AxWebBrowser
		CType(Me.NetWebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ImageList1
		'
		Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		'
		'ToolBar1
		'
		Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnPrint, Me.btnSaveToFile, Me.btnRefresh})
		Me.ToolBar1.DropDownArrows = True
		Me.ToolBar1.ImageList = Me.ImageList1
		Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
		Me.ToolBar1.Name = "ToolBar1"
		Me.ToolBar1.ShowToolTips = True
		Me.ToolBar1.Size = New System.Drawing.Size(1102, 44)
		Me.ToolBar1.TabIndex = 3
		'
		'btnPrint
		'
		Me.btnPrint.ImageIndex = 0
		Me.btnPrint.Tag = "Print"
		'
		'btnSaveToFile
		'
		Me.btnSaveToFile.ImageIndex = 2
		Me.btnSaveToFile.Tag = "SaveToFile"
		'
		'btnRefresh
		'
		Me.btnRefresh.ImageIndex = 1
		Me.btnRefresh.Tag = "Refresh"
		'
		'HTMLSource
		'
		Me.HTMLSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.HTMLSource.Location = New System.Drawing.Point(8, 528)
		Me.HTMLSource.Name = "HTMLSource"
		Me.HTMLSource.Size = New System.Drawing.Size(1072, 104)
		Me.HTMLSource.TabIndex = 4
		Me.HTMLSource.Text = ""
		'
		'cmbAvailableReports
		'
		Me.cmbAvailableReports.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbAvailableReports.Location = New System.Drawing.Point(154, 10)
		Me.cmbAvailableReports.Name = "cmbAvailableReports"
		Me.cmbAvailableReports.Size = New System.Drawing.Size(295, 24)
		Me.cmbAvailableReports.TabIndex = 6
		'
		'NetWebBrowser
		'
		Me.NetWebBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.NetWebBrowser.Enabled = True
		Me.NetWebBrowser.Location = New System.Drawing.Point(7, 48)
		Me.NetWebBrowser.OcxState = CType(resources.GetObject("NetWebBrowser.OcxState"), System.Windows.Forms.AxHost.State)
		Me.NetWebBrowser.Size = New System.Drawing.Size(1076, 472)
		Me.NetWebBrowser.TabIndex = 7
		'
		'frmEditHTMLReport
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.AutoScroll = True
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1102, 647)
		Me.Controls.Add(Me.NetWebBrowser)
		Me.Controls.Add(Me.cmbAvailableReports)
		Me.Controls.Add(Me.HTMLSource)
		Me.Controls.Add(Me.ToolBar1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(16, 33)
		Me.Name = "frmEditHTMLReport"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "HTML Report Viewer"
		CType(Me.NetWebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
