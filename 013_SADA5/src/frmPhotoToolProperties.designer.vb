Partial Class frmPhotoToolProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblShiftSize As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtShift As System.Windows.Forms.TextBox
    Friend WithEvents txtExpandShrink As System.Windows.Forms.TextBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtRotation As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdEdit As Button
    Friend WithEvents lblColorPallette As Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPhotoToolProperties))
        Me.lblShiftSize = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtShift = New System.Windows.Forms.TextBox()
        Me.txtExpandShrink = New System.Windows.Forms.TextBox()
        Me.txtRotation = New System.Windows.Forms.TextBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.lblColorPallette = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'lblShiftSize
        '
        Me.lblShiftSize.Location = New System.Drawing.Point(8, 16)
        Me.lblShiftSize.Name = "lblShiftSize"
        Me.lblShiftSize.Size = New System.Drawing.Size(112, 16)
        Me.lblShiftSize.TabIndex = 0
        Me.lblShiftSize.Text = "Shift"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Expand/Shrink"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Rotation (deg)"
        '
        'txtShift
        '
        Me.txtShift.Location = New System.Drawing.Point(168, 8)
        Me.txtShift.Name = "txtShift"
        Me.txtShift.Size = New System.Drawing.Size(80, 22)
        Me.txtShift.TabIndex = 3
        Me.txtShift.Text = ""
        '
        'txtExpandShrink
        '
        Me.txtExpandShrink.Location = New System.Drawing.Point(168, 40)
        Me.txtExpandShrink.Name = "txtExpandShrink"
        Me.txtExpandShrink.Size = New System.Drawing.Size(80, 22)
        Me.txtExpandShrink.TabIndex = 4
        Me.txtExpandShrink.Text = ""
        '
        'txtRotation
        '
        Me.txtRotation.Location = New System.Drawing.Point(168, 72)
        Me.txtRotation.Name = "txtRotation"
        Me.txtRotation.Size = New System.Drawing.Size(80, 22)
        Me.txtRotation.TabIndex = 5
        Me.txtRotation.Text = ""
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(8, 160)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(64, 24)
        Me.cmdHelp.TabIndex = 6
        Me.cmdHelp.Tag = "Set_GIS_Overlays_Step.htm"
        Me.cmdHelp.Text = "Help"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(184, 160)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 24)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Pinpoint color"
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(200, 104)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(48, 24)
        Me.cmdEdit.TabIndex = 11
        Me.cmdEdit.Text = "Edit"
        '
        'lblColorPallette
        '
        Me.lblColorPallette.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColorPallette.Location = New System.Drawing.Point(160, 104)
        Me.lblColorPallette.Name = "lblColorPallette"
        Me.lblColorPallette.Size = New System.Drawing.Size(32, 24)
        Me.lblColorPallette.TabIndex = 10
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        '
        'frmPhotoToolProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(264, 192)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.lblColorPallette)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.txtRotation)
        Me.Controls.Add(Me.txtExpandShrink)
        Me.Controls.Add(Me.txtShift)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblShiftSize)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmPhotoToolProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Photo tool properties"
        Me.ResumeLayout(False)

    End Sub

End Class
