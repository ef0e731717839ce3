Partial Class frmMARSSIMDataAnalysisMatchup
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMARSSIMDataAnalysisMatchup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdSkip = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lstSoilContaminants = New System.Windows.Forms.ListBox
        Me.lblExplanation = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSkip
        '
        Me.cmdSkip.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSkip.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSkip.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSkip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSkip.Location = New System.Drawing.Point(193, 362)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSkip.Size = New System.Drawing.Size(85, 27)
        Me.cmdSkip.TabIndex = 5
        Me.cmdSkip.Text = "Skip"
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(344, 362)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(86, 27)
        Me.Command1.TabIndex = 3
        Me.Command1.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(59, 362)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(85, 27)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'lstSoilContaminants
        '
        Me.lstSoilContaminants.BackColor = System.Drawing.SystemColors.Window
        Me.lstSoilContaminants.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSoilContaminants.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSoilContaminants.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSoilContaminants.ItemHeight = 16
        Me.lstSoilContaminants.Location = New System.Drawing.Point(17, 103)
        Me.lstSoilContaminants.Name = "lstSoilContaminants"
        Me.lstSoilContaminants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSoilContaminants.Size = New System.Drawing.Size(463, 228)
        Me.lstSoilContaminants.TabIndex = 0
        '
        'lblExplanation
        '
        Me.lblExplanation.BackColor = System.Drawing.SystemColors.Control
        Me.lblExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExplanation.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExplanation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExplanation.Location = New System.Drawing.Point(17, 9)
        Me.lblExplanation.Name = "lblExplanation"
        Me.lblExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExplanation.Size = New System.Drawing.Size(379, 27)
        Me.lblExplanation.TabIndex = 4
        Me.lblExplanation.Text = "MARSSIM sample design name"
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(17, 69)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(287, 18)
        Me._Label1_0.TabIndex = 1
        Me._Label1_0.Text = "Choose one of your soil contaminants."
        '
        'frmMARSSIMDataAnalysisMatchup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(507, 412)
        Me.Controls.Add(Me.cmdSkip)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lstSoilContaminants)
        Me.Controls.Add(Me.lblExplanation)
        Me.Controls.Add(Me._Label1_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(254, 143)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMARSSIMDataAnalysisMatchup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Choose  Soil Contaminant "
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Public WithEvents cmdSkip As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lstSoilContaminants As System.Windows.Forms.ListBox
    Public WithEvents lblExplanation As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region
End Class
