Option Strict Off
Option Explicit On
Partial Class frmSingleProgress
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSingleProgress))
        Me.lblGeneralMessage = New System.Windows.Forms.Label
        Me.lblSubtask = New System.Windows.Forms.Label
        Me.SubTaskProgressBar = New System.Windows.Forms.ProgressBar
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblGeneralMessage
        '
        Me.lblGeneralMessage.AutoSize = True
        Me.lblGeneralMessage.Location = New System.Drawing.Point(24, 16)
        Me.lblGeneralMessage.Name = "lblGeneralMessage"
        Me.lblGeneralMessage.Size = New System.Drawing.Size(45, 18)
        Me.lblGeneralMessage.TabIndex = 0
        Me.lblGeneralMessage.Text = "Label1"
        '
        'lblSubtask
        '
        Me.lblSubtask.AutoSize = True
        Me.lblSubtask.Location = New System.Drawing.Point(16, 64)
        Me.lblSubtask.Name = "lblSubtask"
        Me.lblSubtask.Size = New System.Drawing.Size(45, 18)
        Me.lblSubtask.TabIndex = 1
        Me.lblSubtask.Text = "Label1"
        '
        'SubTaskProgressBar
        '
        Me.SubTaskProgressBar.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.SubTaskProgressBar.Location = New System.Drawing.Point(16, 96)
        Me.SubTaskProgressBar.Name = "SubTaskProgressBar"
        Me.SubTaskProgressBar.Size = New System.Drawing.Size(424, 16)
        Me.SubTaskProgressBar.TabIndex = 2
        '
        'cmdCancel
        '
        Me.cmdCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.cmdCancel.Location = New System.Drawing.Point(464, 96)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 24)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'frmSingleProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(568, 136)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.SubTaskProgressBar)
        Me.Controls.Add(Me.lblSubtask)
        Me.Controls.Add(Me.lblGeneralMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSingleProgress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Processing..."
        Me.ResumeLayout(False)

	End Sub
#End Region 
	Private components As System.ComponentModel.IContainer
    Friend WithEvents lblGeneralMessage As System.Windows.Forms.Label
    Friend WithEvents lblSubtask As System.Windows.Forms.Label
    Friend WithEvents SubTaskProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
