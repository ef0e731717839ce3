Partial Class frmAutoDocumentationNewReport
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAutoDocumentationNewReport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdCanceled = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Dir1 = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.txtReportName = New System.Windows.Forms.TextBox
        Me.txtReportDirectory = New System.Windows.Forms.Label
        Me.txtNewReport = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(104, 360)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(67, 28)
        Me.cmdHelp.TabIndex = 7
        Me.cmdHelp.Tag = "Autodocumentation.htm"
        Me.cmdHelp.Text = "Help"
        '
        'cmdCanceled
        '
        Me.cmdCanceled.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCanceled.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCanceled.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCanceled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCanceled.Location = New System.Drawing.Point(208, 360)
        Me.cmdCanceled.Name = "cmdCanceled"
        Me.cmdCanceled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCanceled.Size = New System.Drawing.Size(89, 27)
        Me.cmdCanceled.TabIndex = 4
        Me.cmdCanceled.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(8, 360)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 27)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'Dir1
        '
        Me.Dir1.BackColor = System.Drawing.SystemColors.Window
        Me.Dir1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Dir1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dir1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Dir1.IntegralHeight = False
        Me.Dir1.Location = New System.Drawing.Point(8, 184)
        Me.Dir1.Name = "Dir1"
        Me.Dir1.Size = New System.Drawing.Size(297, 174)
        Me.Dir1.TabIndex = 2
        '
        'Drive1
        '
        Me.Drive1.BackColor = System.Drawing.SystemColors.Window
        Me.Drive1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Drive1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Drive1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Drive1.Location = New System.Drawing.Point(8, 152)
        Me.Drive1.Name = "Drive1"
        Me.Drive1.Size = New System.Drawing.Size(291, 24)
        Me.Drive1.TabIndex = 1
        '
        'txtReportName
        '
        Me.txtReportName.AcceptsReturn = True
        Me.txtReportName.AutoSize = False
        Me.txtReportName.BackColor = System.Drawing.SystemColors.Window
        Me.txtReportName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReportName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReportName.Location = New System.Drawing.Point(8, 56)
        Me.txtReportName.MaxLength = 0
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReportName.Size = New System.Drawing.Size(289, 25)
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.Text = ""
        '
        'txtReportDirectory
        '
        Me.txtReportDirectory.BackColor = System.Drawing.SystemColors.Control
        Me.txtReportDirectory.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtReportDirectory.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportDirectory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtReportDirectory.Location = New System.Drawing.Point(8, 88)
        Me.txtReportDirectory.Name = "txtReportDirectory"
        Me.txtReportDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReportDirectory.Size = New System.Drawing.Size(289, 56)
        Me.txtReportDirectory.TabIndex = 6
        Me.txtReportDirectory.Text = "Also"
        '
        'txtNewReport
        '
        Me.txtNewReport.BackColor = System.Drawing.SystemColors.Control
        Me.txtNewReport.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtNewReport.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewReport.Location = New System.Drawing.Point(10, 10)
        Me.txtNewReport.Name = "txtNewReport"
        Me.txtNewReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewReport.Size = New System.Drawing.Size(289, 46)
        Me.txtNewReport.TabIndex = 5
        Me.txtNewReport.Text = "Title"
        '
        'frmAutoDocumentationNewReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(322, 402)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCanceled)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Dir1)
        Me.Controls.Add(Me.Drive1)
        Me.Controls.Add(Me.txtReportName)
        Me.Controls.Add(Me.txtReportDirectory)
        Me.Controls.Add(Me.txtNewReport)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(723, 421)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoDocumentationNewReport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add New Report"
        Me.ResumeLayout(False)

    End Sub

    Public ToolTip1 As System.Windows.Forms.ToolTip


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
#End Region 
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents cmdCanceled As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents Dir1 As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents Drive1 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents txtReportName As System.Windows.Forms.TextBox
    Public WithEvents txtReportDirectory As System.Windows.Forms.Label
    Public WithEvents txtNewReport As System.Windows.Forms.Label
End Class
