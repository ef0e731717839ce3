Option Strict Off
Option Explicit On
Partial Class frmDeleteContaminants
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmbAvailableMedia As System.Windows.Forms.ComboBox
    Friend WithEvents lstContaminants As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDeleteContaminants))
        Me.lstContaminants = New System.Windows.Forms.CheckedListBox
        Me.cmbAvailableMedia = New System.Windows.Forms.ComboBox
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstContaminants
        '
        Me.lstContaminants.Location = New System.Drawing.Point(24, 64)
        Me.lstContaminants.Name = "lstContaminants"
        Me.lstContaminants.Size = New System.Drawing.Size(352, 327)
        Me.lstContaminants.TabIndex = 0
        '
        'cmbAvailableMedia
        '
        Me.cmbAvailableMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAvailableMedia.Location = New System.Drawing.Point(24, 24)
        Me.cmbAvailableMedia.Name = "cmbAvailableMedia"
        Me.cmbAvailableMedia.Size = New System.Drawing.Size(352, 24)
        Me.cmbAvailableMedia.TabIndex = 1
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(272, 408)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(104, 24)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.TabStop = False
        Me.cmdDelete.Text = "Delete"
        '
        'frmDeleteContaminants
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(432, 456)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmbAvailableMedia)
        Me.Controls.Add(Me.lstContaminants)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDeleteContaminants"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Data Sets"
        Me.ResumeLayout(False)

    End Sub

End Class
