<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerticalProfileSelectionMethod
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optByXY As System.Windows.Forms.RadioButton
    Friend WithEvents cmbFields As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents optByID As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVerticalProfileSelectionMethod))
        Me.Label1 = New System.Windows.Forms.Label
        Me.optByXY = New System.Windows.Forms.RadioButton
        Me.optByID = New System.Windows.Forms.RadioButton
        Me.cmbFields = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(576, 96)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "When you use the tool for showing all the vertical profiles at once, SADA needs a" & _
            " way to recognize boreholes or coreholes. This can be done in two ways. First, S" & _
            "ADA can analyze the x,y value of each sample and make distinctions between boreh" & _
            "oles. The second way is to specify a meta-field that identifies the boreholes by" & _
            " a label. Please choose a method here."
        '
        'optByXY
        '
        Me.optByXY.Location = New System.Drawing.Point(32, 120)
        Me.optByXY.Name = "optByXY"
        Me.optByXY.Size = New System.Drawing.Size(328, 32)
        Me.optByXY.TabIndex = 1
        Me.optByXY.Text = "By coordinate values (x,y)"
        '
        'optByID
        '
        Me.optByID.Location = New System.Drawing.Point(32, 176)
        Me.optByID.Name = "optByID"
        Me.optByID.Size = New System.Drawing.Size(80, 32)
        Me.optByID.TabIndex = 2
        Me.optByID.Text = "By ID"
        '
        'cmbFields
        '
        Me.cmbFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFields.Location = New System.Drawing.Point(128, 184)
        Me.cmbFields.Name = "cmbFields"
        Me.cmbFields.Size = New System.Drawing.Size(232, 24)
        Me.cmbFields.TabIndex = 3
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(384, 224)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 32)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(488, 224)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(96, 32)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Tag = "Vertical_Profile_Tools.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmVerticalProfileSelectionMethod
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(592, 260)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmbFields)
        Me.Controls.Add(Me.optByID)
        Me.Controls.Add(Me.optByXY)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVerticalProfileSelectionMethod"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Method For Recognizing Vertical Profiles"
        Me.ResumeLayout(False)

    End Sub

End Class
