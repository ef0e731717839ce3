Partial Class frmCreationProgress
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCreationProgress))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CreationProgressBar = New AxComctlLib.AxProgressBar
        Me.CreationLabel = New System.Windows.Forms.Label
        CType(Me.CreationProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CreationProgressBar
        '
        Me.CreationProgressBar.Location = New System.Drawing.Point(14, 47)
        Me.CreationProgressBar.Name = "CreationProgressBar"
        Me.CreationProgressBar.OcxState = CType(resources.GetObject("CreationProgressBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CreationProgressBar.Size = New System.Drawing.Size(370, 21)
        Me.CreationProgressBar.TabIndex = 0
        '
        'CreationLabel
        '
        Me.CreationLabel.BackColor = System.Drawing.SystemColors.Control
        Me.CreationLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CreationLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CreationLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CreationLabel.Location = New System.Drawing.Point(19, 1)
        Me.CreationLabel.Name = "CreationLabel"
        Me.CreationLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CreationLabel.Size = New System.Drawing.Size(363, 31)
        Me.CreationLabel.TabIndex = 1
        '
        'frmCreationProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(418, 98)
        Me.ControlBox = False
        Me.Controls.Add(Me.CreationProgressBar)
        Me.Controls.Add(Me.CreationLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(224, 361)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreationProgress"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Creating SADA file . . ."
        Me.TopMost = True
        CType(Me.CreationProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CreationProgressBar As AxComctlLib.AxProgressBar
    Public WithEvents CreationLabel As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
End Class
