Option Strict Off
Option Explicit On
Partial Class frmModelStorageAndExtractionProgress
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
    End Sub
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
    Public WithEvents lblGeneralMessage As System.Windows.Forms.Label
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents SubTaskProgressBar As AxComctlLib.AxProgressBar
    Public WithEvents lblSubtask As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmModelStorageAndExtractionProgress))
        Me.lblGeneralMessage = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SubTaskProgressBar = New AxComctlLib.AxProgressBar()
        Me.lblSubtask = New System.Windows.Forms.Label()
        CType(Me.SubTaskProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblGeneralMessage
        '
        Me.lblGeneralMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lblGeneralMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeneralMessage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneralMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralMessage.Location = New System.Drawing.Point(8, 16)
        Me.lblGeneralMessage.Name = "lblGeneralMessage"
        Me.lblGeneralMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeneralMessage.Size = New System.Drawing.Size(384, 64)
        Me.lblGeneralMessage.TabIndex = 8
        Me.lblGeneralMessage.Text = "lblGeneralMessage"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(296, 128)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(87, 28)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        '
        'SubTaskProgressBar
        '
        Me.SubTaskProgressBar.Location = New System.Drawing.Point(8, 104)
        Me.SubTaskProgressBar.Name = "SubTaskProgressBar"
        Me.SubTaskProgressBar.OcxState = CType(resources.GetObject("SubTaskProgressBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SubTaskProgressBar.Size = New System.Drawing.Size(376, 18)
        Me.SubTaskProgressBar.TabIndex = 5
        '
        'lblSubtask
        '
        Me.lblSubtask.AutoSize = True
        Me.lblSubtask.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubtask.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubtask.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubtask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubtask.Location = New System.Drawing.Point(8, 80)
        Me.lblSubtask.Name = "lblSubtask"
        Me.lblSubtask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubtask.Size = New System.Drawing.Size(68, 19)
        Me.lblSubtask.TabIndex = 6
        Me.lblSubtask.Text = "lblSubtask"
        '
        'frmModelStorageAndExtractionProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(410, 162)
        Me.Controls.Add(Me.lblGeneralMessage)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.SubTaskProgressBar)
        Me.Controls.Add(Me.lblSubtask)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmModelStorageAndExtractionProgress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmModelStorageAndExtractionProgress"
        CType(Me.SubTaskProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
