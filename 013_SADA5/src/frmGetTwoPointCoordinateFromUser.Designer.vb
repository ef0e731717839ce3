<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGetTwoPointCoordinateFromUser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtNorthing As System.Windows.Forms.TextBox
    Friend WithEvents lblNorthing As System.Windows.Forms.Label
    Friend WithEvents txtEasting As System.Windows.Forms.TextBox
    Friend WithEvents lblEasting As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGetTwoPointCoordinateFromUser))
        Me.txtEasting = New System.Windows.Forms.TextBox
        Me.txtNorthing = New System.Windows.Forms.TextBox
        Me.lblEasting = New System.Windows.Forms.Label
        Me.lblNorthing = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtEasting
        '
        Me.txtEasting.Location = New System.Drawing.Point(80, 16)
        Me.txtEasting.Name = "txtEasting"
        Me.txtEasting.Size = New System.Drawing.Size(112, 22)
        Me.txtEasting.TabIndex = 0
        Me.txtEasting.Text = ""
        '
        'txtNorthing
        '
        Me.txtNorthing.Location = New System.Drawing.Point(80, 48)
        Me.txtNorthing.Name = "txtNorthing"
        Me.txtNorthing.Size = New System.Drawing.Size(112, 22)
        Me.txtNorthing.TabIndex = 1
        Me.txtNorthing.Text = ""
        '
        'lblEasting
        '
        Me.lblEasting.Location = New System.Drawing.Point(8, 16)
        Me.lblEasting.Name = "lblEasting"
        Me.lblEasting.Size = New System.Drawing.Size(64, 24)
        Me.lblEasting.TabIndex = 2
        Me.lblEasting.Text = "Easting"
        '
        'lblNorthing
        '
        Me.lblNorthing.Location = New System.Drawing.Point(8, 48)
        Me.lblNorthing.Name = "lblNorthing"
        Me.lblNorthing.Size = New System.Drawing.Size(64, 24)
        Me.lblNorthing.TabIndex = 3
        Me.lblNorthing.Text = "Northing"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(48, 80)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 24)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(128, 80)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(64, 24)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'frmGetTwoPointCoordinateFromUser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(224, 128)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblNorthing)
        Me.Controls.Add(Me.lblEasting)
        Me.Controls.Add(Me.txtNorthing)
        Me.Controls.Add(Me.txtEasting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGetTwoPointCoordinateFromUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Coordinates"
        Me.ResumeLayout(False)

    End Sub

End Class
