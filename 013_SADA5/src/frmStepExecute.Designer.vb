Partial Class frmStepExecute
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents cmdExecute As System.Windows.Forms.Button
    Friend WithEvents grpResults As System.Windows.Forms.GroupBox
    Friend WithEvents cmdViewLarger As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdRefreshGraphics As System.Windows.Forms.Button
    Friend WithEvents ReportViewer As AxWebClientCtrl.AxWebClient
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepExecute))
        Me.cmdExecute = New System.Windows.Forms.Button
        Me.grpResults = New System.Windows.Forms.GroupBox
        Me.ReportViewer = New AxWebClientCtrl.AxWebClient
        Me.cmdViewLarger = New System.Windows.Forms.Button
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdRefreshGraphics = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.grpResults.SuspendLayout()
        CType(Me.ReportViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdExecute
        '
        Me.cmdExecute.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExecute.Location = New System.Drawing.Point(8, 8)
        Me.cmdExecute.Name = "cmdExecute"
        Me.cmdExecute.Size = New System.Drawing.Size(176, 32)
        Me.cmdExecute.TabIndex = 4
        Me.cmdExecute.Text = "Show The Results"
        '
        'grpResults
        '
        Me.grpResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpResults.Controls.Add(Me.ReportViewer)
        Me.grpResults.Location = New System.Drawing.Point(8, 56)
        Me.grpResults.Name = "grpResults"
        Me.grpResults.Size = New System.Drawing.Size(408, 440)
        Me.grpResults.TabIndex = 5
        Me.grpResults.TabStop = False
        Me.grpResults.Text = "Log/Results"
        '
        'ReportViewer
        '
        Me.ReportViewer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReportViewer.ContainingControl = Me
        Me.ReportViewer.Location = New System.Drawing.Point(8, 19)
        Me.ReportViewer.Name = "ReportViewer"
        Me.ReportViewer.OcxState = CType(resources.GetObject("ReportViewer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ReportViewer.Size = New System.Drawing.Size(392, 413)
        Me.ReportViewer.TabIndex = 0
        '
        'cmdViewLarger
        '
        Me.cmdViewLarger.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdViewLarger.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewLarger.Location = New System.Drawing.Point(128, 508)
        Me.cmdViewLarger.Name = "cmdViewLarger"
        Me.cmdViewLarger.Size = New System.Drawing.Size(129, 33)
        Me.cmdViewLarger.TabIndex = 6
        Me.cmdViewLarger.Text = "View Larger"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefresh.Location = New System.Drawing.Point(8, 509)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(112, 34)
        Me.cmdRefresh.TabIndex = 7
        Me.cmdRefresh.Text = "Refresh"
        '
        'cmdRefreshGraphics
        '
        Me.cmdRefreshGraphics.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefreshGraphics.Location = New System.Drawing.Point(240, 8)
        Me.cmdRefreshGraphics.Name = "cmdRefreshGraphics"
        Me.cmdRefreshGraphics.Size = New System.Drawing.Size(176, 32)
        Me.cmdRefreshGraphics.TabIndex = 8
        Me.cmdRefreshGraphics.Text = "Refresh Graphics"
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Location = New System.Drawing.Point(264, 508)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(112, 32)
        Me.cmdHelp.TabIndex = 9
        Me.cmdHelp.Tag = "Show_The_Results.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmStepExecute
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(432, 547)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdRefreshGraphics)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdViewLarger)
        Me.Controls.Add(Me.grpResults)
        Me.Controls.Add(Me.cmdExecute)
        Me.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(458, 258)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepExecute"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Results"
        Me.grpResults.ResumeLayout(False)
        CType(Me.ReportViewer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
