<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSequentialGaussianManager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents prgSimulation As System.Windows.Forms.ProgressBar
    Friend WithEvents lblOverallSimulation As System.Windows.Forms.Label
    Friend WithEvents prgBlocks As System.Windows.Forms.ProgressBar
    Friend WithEvents lblCurrentSimulation As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSequentialGaussianManager))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.prgSimulation = New System.Windows.Forms.ProgressBar()
        Me.lblOverallSimulation = New System.Windows.Forms.Label()
        Me.prgBlocks = New System.Windows.Forms.ProgressBar()
        Me.lblCurrentSimulation = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(258, 107)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 35)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        '
        'prgSimulation
        '
        Me.prgSimulation.Location = New System.Drawing.Point(18, 36)
        Me.prgSimulation.Name = "prgSimulation"
        Me.prgSimulation.Size = New System.Drawing.Size(348, 17)
        Me.prgSimulation.TabIndex = 6
        '
        'lblOverallSimulation
        '
        Me.lblOverallSimulation.AutoSize = True
        Me.lblOverallSimulation.Location = New System.Drawing.Point(22, 14)
        Me.lblOverallSimulation.Name = "lblOverallSimulation"
        Me.lblOverallSimulation.Size = New System.Drawing.Size(167, 18)
        Me.lblOverallSimulation.TabIndex = 7
        Me.lblOverallSimulation.Text = "Overall simulation progress"
        '
        'prgBlocks
        '
        Me.prgBlocks.Location = New System.Drawing.Point(18, 82)
        Me.prgBlocks.Name = "prgBlocks"
        Me.prgBlocks.Size = New System.Drawing.Size(348, 22)
        Me.prgBlocks.TabIndex = 8
        '
        'lblCurrentSimulation
        '
        Me.lblCurrentSimulation.AutoSize = True
        Me.lblCurrentSimulation.Location = New System.Drawing.Point(18, 59)
        Me.lblCurrentSimulation.Name = "lblCurrentSimulation"
        Me.lblCurrentSimulation.Size = New System.Drawing.Size(169, 18)
        Me.lblCurrentSimulation.TabIndex = 9
        Me.lblCurrentSimulation.Text = "Current simulation progress"
        '
        'frmSequentialGaussianManager
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(380, 159)
        Me.Controls.Add(Me.lblCurrentSimulation)
        Me.Controls.Add(Me.lblOverallSimulation)
        Me.Controls.Add(Me.prgBlocks)
        Me.Controls.Add(Me.prgSimulation)
        Me.Controls.Add(Me.cmdCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSequentialGaussianManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sequential Gaussian Simulation"
        Me.ResumeLayout(False)

    End Sub

End Class
