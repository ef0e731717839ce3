Partial Class frmStepExportToFile
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
    Friend WithEvents cmdExportToFile As System.Windows.Forms.Button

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepExportToFile))
        Me.cmdExportToFile = New System.Windows.Forms.Button
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdExportToFile
        '
        Me.cmdExportToFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExportToFile.Location = New System.Drawing.Point(8, 16)
        Me.cmdExportToFile.Name = "cmdExportToFile"
        Me.cmdExportToFile.Size = New System.Drawing.Size(200, 24)
        Me.cmdExportToFile.TabIndex = 9
        Me.cmdExportToFile.Text = "Export To File"
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(224, 16)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(80, 24)
        Me.cmdStepHelp.TabIndex = 100
        Me.cmdStepHelp.Tag = "Export_To_file_step_"
        Me.cmdStepHelp.Text = "Help"
        '
        'frmStepExportToFile
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(456, 572)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.cmdExportToFile)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepExportToFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Save Modeling Results"
        Me.ResumeLayout(False)

    End Sub
End Class
