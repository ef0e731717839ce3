<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataViewer2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Grid As AxBeeGrid10.AxSGGrid
    Friend WithEvents grpBoxGeneralMessage As System.Windows.Forms.GroupBox
    Friend WithEvents lblGeneralMessage As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblErrorMessage As System.Windows.Forms.Label
    Friend WithEvents grpErrorMessage As System.Windows.Forms.GroupBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDataViewer2))
        Me.Grid = New AxBeeGrid10.AxSGGrid
        Me.grpBoxGeneralMessage = New System.Windows.Forms.GroupBox
        Me.lblGeneralMessage = New System.Windows.Forms.Label
        Me.grpErrorMessage = New System.Windows.Forms.GroupBox
        Me.lblErrorMessage = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxGeneralMessage.SuspendLayout()
        Me.grpErrorMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid.Location = New System.Drawing.Point(8, 112)
        Me.Grid.Name = "Grid"
        Me.Grid.OcxState = CType(resources.GetObject("Grid.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Grid.Size = New System.Drawing.Size(984, 512)
        Me.Grid.TabIndex = 15
        '
        'grpBoxGeneralMessage
        '
        Me.grpBoxGeneralMessage.Controls.Add(Me.lblGeneralMessage)
        Me.grpBoxGeneralMessage.Location = New System.Drawing.Point(8, 8)
        Me.grpBoxGeneralMessage.Name = "grpBoxGeneralMessage"
        Me.grpBoxGeneralMessage.Size = New System.Drawing.Size(536, 96)
        Me.grpBoxGeneralMessage.TabIndex = 17
        Me.grpBoxGeneralMessage.TabStop = False
        '
        'lblGeneralMessage
        '
        Me.lblGeneralMessage.Location = New System.Drawing.Point(8, 24)
        Me.lblGeneralMessage.Name = "lblGeneralMessage"
        Me.lblGeneralMessage.Size = New System.Drawing.Size(520, 64)
        Me.lblGeneralMessage.TabIndex = 17
        '
        'grpErrorMessage
        '
        Me.grpErrorMessage.Controls.Add(Me.lblErrorMessage)
        Me.grpErrorMessage.Location = New System.Drawing.Point(552, 8)
        Me.grpErrorMessage.Name = "grpErrorMessage"
        Me.grpErrorMessage.Size = New System.Drawing.Size(440, 96)
        Me.grpErrorMessage.TabIndex = 18
        Me.grpErrorMessage.TabStop = False
        Me.grpErrorMessage.Text = "Cell Status (place mouse over any cell)"
        '
        'lblErrorMessage
        '
        Me.lblErrorMessage.Location = New System.Drawing.Point(8, 24)
        Me.lblErrorMessage.Name = "lblErrorMessage"
        Me.lblErrorMessage.Size = New System.Drawing.Size(424, 64)
        Me.lblErrorMessage.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(856, 640)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(120, 32)
        Me.cmdOK.TabIndex = 19
        Me.cmdOK.Text = "OK"
        '
        'frmDataViewer2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(1010, 680)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grpErrorMessage)
        Me.Controls.Add(Me.grpBoxGeneralMessage)
        Me.Controls.Add(Me.Grid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataViewer2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data View"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxGeneralMessage.ResumeLayout(False)
        Me.grpErrorMessage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
