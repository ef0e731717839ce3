<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNameYourMARSSIMDesign
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNameYourMARSSIMDesign))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lstCurrentNames = New System.Windows.Forms.ListBox
        Me.txtNewName = New System.Windows.Forms.TextBox
        Me._lblNewName_2 = New System.Windows.Forms.Label
        Me._lblNewName_1 = New System.Windows.Forms.Label
        Me._lblNewName_0 = New System.Windows.Forms.Label
        Me.lblNewName = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        CType(Me.lblNewName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(319, 353)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(111, 27)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(193, 353)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(111, 27)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'lstCurrentNames
        '
        Me.lstCurrentNames.BackColor = System.Drawing.SystemColors.Window
        Me.lstCurrentNames.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCurrentNames.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCurrentNames.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCurrentNames.ItemHeight = 16
        Me.lstCurrentNames.Location = New System.Drawing.Point(193, 172)
        Me.lstCurrentNames.Name = "lstCurrentNames"
        Me.lstCurrentNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCurrentNames.Size = New System.Drawing.Size(237, 148)
        Me.lstCurrentNames.TabIndex = 1
        '
        'txtNewName
        '
        Me.txtNewName.AcceptsReturn = True
        Me.txtNewName.AutoSize = False
        Me.txtNewName.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewName.Location = New System.Drawing.Point(193, 95)
        Me.txtNewName.MaxLength = 0
        Me.txtNewName.Name = "txtNewName"
        Me.txtNewName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewName.Size = New System.Drawing.Size(237, 27)
        Me.txtNewName.TabIndex = 0
        Me.txtNewName.Text = ""
        '
        '_lblNewName_2
        '
        Me._lblNewName_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblNewName_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblNewName_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblNewName_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewName.SetIndex(Me._lblNewName_2, CType(2, Short))
        Me._lblNewName_2.Location = New System.Drawing.Point(17, 17)
        Me._lblNewName_2.Name = "_lblNewName_2"
        Me._lblNewName_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblNewName_2.Size = New System.Drawing.Size(387, 70)
        Me._lblNewName_2.TabIndex = 6
        Me._lblNewName_2.Text = "By naming this design SADA locks the design and remembers your specific paramete" & _
        "rs as well as the number and location of samples. With locked designs you can c" & _
        "ontinue your analysis when data are imported. "
        '
        '_lblNewName_1
        '
        Me._lblNewName_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblNewName_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblNewName_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblNewName_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewName.SetIndex(Me._lblNewName_1, CType(1, Short))
        Me._lblNewName_1.Location = New System.Drawing.Point(17, 190)
        Me._lblNewName_1.Name = "_lblNewName_1"
        Me._lblNewName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblNewName_1.Size = New System.Drawing.Size(161, 42)
        Me._lblNewName_1.TabIndex = 3
        Me._lblNewName_1.Text = "Existing MARSSIM Designs"
        '
        '_lblNewName_0
        '
        Me._lblNewName_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblNewName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblNewName_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblNewName_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewName.SetIndex(Me._lblNewName_0, CType(0, Short))
        Me._lblNewName_0.Location = New System.Drawing.Point(25, 95)
        Me._lblNewName_0.Name = "_lblNewName_0"
        Me._lblNewName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblNewName_0.Size = New System.Drawing.Size(161, 27)
        Me._lblNewName_0.TabIndex = 2
        Me._lblNewName_0.Text = "Name of this Design"
        '
        'frmNameYourMARSSIMDesign
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(440, 462)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lstCurrentNames)
        Me.Controls.Add(Me.txtNewName)
        Me.Controls.Add(Me._lblNewName_2)
        Me.Controls.Add(Me._lblNewName_1)
        Me.Controls.Add(Me._lblNewName_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(447, 147)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNameYourMARSSIMDesign"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Name Your MARSSIM Sample Design"
        CType(Me.lblNewName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lstCurrentNames As System.Windows.Forms.ListBox
    Public WithEvents txtNewName As System.Windows.Forms.TextBox
    Public WithEvents _lblNewName_2 As System.Windows.Forms.Label
    Public WithEvents _lblNewName_1 As System.Windows.Forms.Label
    Public WithEvents _lblNewName_0 As System.Windows.Forms.Label
    Public WithEvents lblNewName As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
#End Region
End Class
