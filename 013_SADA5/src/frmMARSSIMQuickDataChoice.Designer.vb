<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMARSSIMQuickDataChoice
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
    Friend WithEvents cmbSoilChoices As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbBackgroundChoices As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdHelp As System.Windows.Forms.Button
	Friend WithEvents cmdOk As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMARSSIMQuickDataChoice))
		Me.cmbSoilChoices = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmbBackgroundChoices = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.cmdOk = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'cmbSoilChoices
		'
		Me.cmbSoilChoices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSoilChoices.Location = New System.Drawing.Point(24, 144)
		Me.cmbSoilChoices.Name = "cmbSoilChoices"
		Me.cmbSoilChoices.Size = New System.Drawing.Size(368, 24)
		Me.cmbSoilChoices.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(24, 112)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(264, 24)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Soil Sample Sets"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(24, 184)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(264, 24)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Background Sample Sets"
		'
		'cmbBackgroundChoices
		'
		Me.cmbBackgroundChoices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBackgroundChoices.Location = New System.Drawing.Point(24, 216)
		Me.cmbBackgroundChoices.Name = "cmbBackgroundChoices"
		Me.cmbBackgroundChoices.Size = New System.Drawing.Size(368, 24)
		Me.cmbBackgroundChoices.TabIndex = 3
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(24, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(392, 104)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "You need to select a soil sample data set to perform the test with. Also, if you " & _
			"specified that you have background data, you'll need to choose that now as well." & _
			"  Be advised that the soil data set will be subject to any site boundaries, polygo" & _
			"ns, and layer selections that you currently have in place. On the other hand, the" & _
			" entire background data set will be used."
		'
		'cmdOk
		'
		Me.cmdOk.Location = New System.Drawing.Point(200, 256)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.Size = New System.Drawing.Size(88, 32)
		Me.cmdOk.TabIndex = 5
		Me.cmdOk.Text = "OK"
		'
		'cmdCancel
		'
		Me.cmdCancel.Location = New System.Drawing.Point(304, 256)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(88, 32)
		Me.cmdCancel.TabIndex = 6
		Me.cmdCancel.Text = "Cancel"
		'
		'cmdHelp
		'
		Me.cmdHelp.Location = New System.Drawing.Point(24, 256)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.Size = New System.Drawing.Size(88, 32)
		Me.cmdHelp.TabIndex = 7
		Me.cmdHelp.Tag = "MARSSIM_Quick_Calculation_Tools.htm"
		Me.cmdHelp.Text = "Help"
		'
		'frmMARSSIMQuickDataChoice
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
		Me.AutoScroll = True
		Me.ClientSize = New System.Drawing.Size(434, 314)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.cmbBackgroundChoices)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cmbSoilChoices)
		Me.ForeColor = System.Drawing.Color.Black
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMARSSIMQuickDataChoice"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Select Data Sets To Perform MARSSIM Test"
		Me.ResumeLayout(False)

	End Sub

End Class
