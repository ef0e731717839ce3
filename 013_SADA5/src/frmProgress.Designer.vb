<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmProgress
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmProgress))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.MainTaskProgressBar = New AxComctlLib.AxProgressBar
        Me.SubTaskProgressBar = New AxComctlLib.AxProgressBar
        Me.ParentTaskProgressBar = New AxComctlLib.AxProgressBar
        Me.lblParentTask = New System.Windows.Forms.Label
        Me.lblGeneralMessage = New System.Windows.Forms.Label
        Me.lblSubtask = New System.Windows.Forms.Label
        Me.lblMainTask = New System.Windows.Forms.Label
        CType(Me.MainTaskProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubTaskProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ParentTaskProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(256, 150)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(87, 28)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'MainTaskProgressBar
        '
        Me.MainTaskProgressBar.Location = New System.Drawing.Point(5, 73)
        Me.MainTaskProgressBar.Name = "MainTaskProgressBar"
        Me.MainTaskProgressBar.OcxState = CType(resources.GetObject("MainTaskProgressBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MainTaskProgressBar.Size = New System.Drawing.Size(347, 18)
        Me.MainTaskProgressBar.TabIndex = 0
        '
        'SubTaskProgressBar
        '
        Me.SubTaskProgressBar.Location = New System.Drawing.Point(7, 123)
        Me.SubTaskProgressBar.Name = "SubTaskProgressBar"
        Me.SubTaskProgressBar.OcxState = CType(resources.GetObject("SubTaskProgressBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SubTaskProgressBar.Size = New System.Drawing.Size(342, 19)
        Me.SubTaskProgressBar.TabIndex = 1
        '
        'ParentTaskProgressBar
        '
        Me.ParentTaskProgressBar.Location = New System.Drawing.Point(4, 26)
        Me.ParentTaskProgressBar.Name = "ParentTaskProgressBar"
        Me.ParentTaskProgressBar.OcxState = CType(resources.GetObject("ParentTaskProgressBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ParentTaskProgressBar.Size = New System.Drawing.Size(346, 18)
        Me.ParentTaskProgressBar.TabIndex = 6
        '
        'lblParentTask
        '
        Me.lblParentTask.AutoSize = True
        Me.lblParentTask.BackColor = System.Drawing.SystemColors.Control
        Me.lblParentTask.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParentTask.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParentTask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParentTask.Location = New System.Drawing.Point(6, 4)
        Me.lblParentTask.Name = "lblParentTask"
        Me.lblParentTask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParentTask.Size = New System.Drawing.Size(89, 19)
        Me.lblParentTask.TabIndex = 7
        Me.lblParentTask.Text = "lblParentTask"
        '
        'lblGeneralMessage
        '
        Me.lblGeneralMessage.AutoSize = True
        Me.lblGeneralMessage.BackColor = System.Drawing.SystemColors.Control
        Me.lblGeneralMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeneralMessage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneralMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralMessage.Location = New System.Drawing.Point(11, 158)
        Me.lblGeneralMessage.Name = "lblGeneralMessage"
        Me.lblGeneralMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeneralMessage.Size = New System.Drawing.Size(123, 19)
        Me.lblGeneralMessage.TabIndex = 5
        Me.lblGeneralMessage.Text = "lblGeneralMessage"
        '
        'lblSubtask
        '
        Me.lblSubtask.AutoSize = True
        Me.lblSubtask.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubtask.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubtask.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubtask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubtask.Location = New System.Drawing.Point(7, 103)
        Me.lblSubtask.Name = "lblSubtask"
        Me.lblSubtask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubtask.Size = New System.Drawing.Size(68, 19)
        Me.lblSubtask.TabIndex = 3
        Me.lblSubtask.Text = "lblSubtask"
        '
        'lblMainTask
        '
        Me.lblMainTask.AutoSize = True
        Me.lblMainTask.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainTask.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMainTask.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainTask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMainTask.Location = New System.Drawing.Point(5, 53)
        Me.lblMainTask.Name = "lblMainTask"
        Me.lblMainTask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMainTask.Size = New System.Drawing.Size(78, 19)
        Me.lblMainTask.TabIndex = 2
        Me.lblMainTask.Text = "lblMainTask"
        '
        'frmProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(367, 225)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.MainTaskProgressBar)
        Me.Controls.Add(Me.SubTaskProgressBar)
        Me.Controls.Add(Me.ParentTaskProgressBar)
        Me.Controls.Add(Me.lblParentTask)
        Me.Controls.Add(Me.lblGeneralMessage)
        Me.Controls.Add(Me.lblSubtask)
        Me.Controls.Add(Me.lblMainTask)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(478, 368)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProgress"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interpolating..."
        CType(Me.MainTaskProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubTaskProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ParentTaskProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents MainTaskProgressBar As AxComctlLib.AxProgressBar
    Public WithEvents SubTaskProgressBar As AxComctlLib.AxProgressBar
    Public WithEvents ParentTaskProgressBar As AxComctlLib.AxProgressBar
    Public WithEvents lblParentTask As System.Windows.Forms.Label
    Public WithEvents lblGeneralMessage As System.Windows.Forms.Label
    Public WithEvents lblSubtask As System.Windows.Forms.Label
    Public WithEvents lblMainTask As System.Windows.Forms.Label
#End Region 
End Class
