<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDepthVariableDecisionCriteria
#Region "Windows Form Designer generated code "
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
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents grdDepthVariableCritiera As AxBeeGrid10.AxSGGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDepthVariableDecisionCriteria))
        Me.grdDepthVariableCritiera = New AxBeeGrid10.AxSGGrid()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.grdDepthVariableCritiera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDepthVariableCritiera
        '
        Me.grdDepthVariableCritiera.Location = New System.Drawing.Point(24, 48)
        Me.grdDepthVariableCritiera.Name = "grdDepthVariableCritiera"
        Me.grdDepthVariableCritiera.OcxState = CType(resources.GetObject("grdDepthVariableCritiera.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdDepthVariableCritiera.Size = New System.Drawing.Size(520, 328)
        Me.grdDepthVariableCritiera.TabIndex = 13
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(296, 392)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(112, 40)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(432, 392)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(112, 40)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "Cancel"
        '
        'frmDepthVariableDecisionCriteria
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(682, 448)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grdDepthVariableCritiera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDepthVariableDecisionCriteria"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Review and Edit Your Depth Based Criteria"
        CType(Me.grdDepthVariableCritiera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
