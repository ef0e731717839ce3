Option Strict Off
Option Explicit On
Partial Class frmStepPostProcessSimulations
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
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
#End Region
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents frameContiguousRegions As System.Windows.Forms.GroupBox
    Public WithEvents lblMaximumContiguousVolume As System.Windows.Forms.Label
    Public WithEvents txtMaximumContiguousVolume As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.frameContiguousRegions = New System.Windows.Forms.GroupBox
        Me.lblMaximumContiguousVolume = New System.Windows.Forms.Label
        Me.txtMaximumContiguousVolume = New System.Windows.Forms.TextBox
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.frameContiguousRegions.SuspendLayout()
        Me.SuspendLayout()
        '
        'frameContiguousRegions
        '
        Me.frameContiguousRegions.BackColor = System.Drawing.Color.White
        Me.frameContiguousRegions.Controls.Add(Me.lblMaximumContiguousVolume)
        Me.frameContiguousRegions.Controls.Add(Me.txtMaximumContiguousVolume)
        Me.frameContiguousRegions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameContiguousRegions.Location = New System.Drawing.Point(11, 15)
        Me.frameContiguousRegions.Name = "frameContiguousRegions"
        Me.frameContiguousRegions.Size = New System.Drawing.Size(222, 90)
        Me.frameContiguousRegions.TabIndex = 0
        Me.frameContiguousRegions.TabStop = False
        Me.frameContiguousRegions.Text = "Contiguous Exceedance Regions"
        '
        'lblMaximumContiguousVolume
        '
        Me.lblMaximumContiguousVolume.BackColor = System.Drawing.Color.White
        Me.lblMaximumContiguousVolume.Location = New System.Drawing.Point(10, 22)
        Me.lblMaximumContiguousVolume.Name = "lblMaximumContiguousVolume"
        Me.lblMaximumContiguousVolume.Size = New System.Drawing.Size(204, 30)
        Me.lblMaximumContiguousVolume.TabIndex = 2
        Me.lblMaximumContiguousVolume.Text = "Largest volume a contiguous region above the decision criteria may have"
        '
        'txtMaximumContiguousVolume
        '
        Me.txtMaximumContiguousVolume.Location = New System.Drawing.Point(10, 58)
        Me.txtMaximumContiguousVolume.Name = "txtMaximumContiguousVolume"
        Me.txtMaximumContiguousVolume.Size = New System.Drawing.Size(100, 20)
        Me.txtMaximumContiguousVolume.TabIndex = 1
        Me.txtMaximumContiguousVolume.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtMaximumContiguousVolume, "Each realization whose contiguous region above the criteria is larger than this volume counts as exceeding.")
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(160, 114)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(73, 26)
        Me.cmdHelp.TabIndex = 3
        Me.cmdHelp.Tag = "Post_Process_Simulations.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmStepPostProcessSimulations
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(272, 603)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.frameContiguousRegions)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(673, 186)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepPostProcessSimulations"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Post Process Simulations"
        Me.frameContiguousRegions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
