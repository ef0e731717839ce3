<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChemicalSelectionForm
#Region "Windows Form DesignerGenerated Code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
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
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
    Public WithEvents _Command5_1 As System.Windows.Forms.Button
    Public WithEvents _Command2_1 As System.Windows.Forms.Button
    Public WithEvents _List1_1 As System.Windows.Forms.ListBox
    Public WithEvents _Command2_0 As System.Windows.Forms.Button
    Public WithEvents _List1_0 As System.Windows.Forms.ListBox
    Public WithEvents _Command5_0 As System.Windows.Forms.Button
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents _Label2_0 As System.Windows.Forms.Label
    Public WithEvents _Label2_1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public WithEvents Command2 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents Command5 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents List1 As Microsoft.VisualBasic.Compatibility.VB6.ListBoxArray
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChemicalSelectionForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdStepHelp = New System.Windows.Forms.Button
		Me._Command5_1 = New System.Windows.Forms.Button
		Me._Command2_1 = New System.Windows.Forms.Button
		Me._List1_1 = New System.Windows.Forms.ListBox
		Me._Command2_0 = New System.Windows.Forms.Button
		Me._List1_0 = New System.Windows.Forms.ListBox
		Me._Command5_0 = New System.Windows.Forms.Button
		Me._Label1_1 = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me._Label2_0 = New System.Windows.Forms.Label
		Me._Label2_1 = New System.Windows.Forms.Label
		Me.Command2 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.Command5 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.List1 = New Microsoft.VisualBasic.Compatibility.VB6.ListBoxArray(components)
		CType(Me.Command2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Command5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.List1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStepHelp.Location = New System.Drawing.Point(496, 321)
		Me.cmdStepHelp.Name = "cmdStepHelp"
		Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStepHelp.Size = New System.Drawing.Size(72, 31)
		Me.cmdStepHelp.TabIndex = 10
		Me.cmdStepHelp.Text = "Help"
		Me._Command5_1.BackColor = System.Drawing.SystemColors.Control
		Me._Command5_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command5_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command5_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command5.SetIndex(Me._Command5_1, CType(1, Short))
		Me._Command5_1.Location = New System.Drawing.Point(176, 324)
		Me._Command5_1.Name = "_Command5_1"
		Me._Command5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command5_1.Size = New System.Drawing.Size(88, 28)
		Me._Command5_1.TabIndex = 8
		Me._Command5_1.Text = "Cancel"
		Me._Command2_1.BackColor = System.Drawing.SystemColors.Control
		Me._Command2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command2_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.SetIndex(Me._Command2_1, CType(1, Short))
		Me._Command2_1.Location = New System.Drawing.Point(260, 217)
		Me._Command2_1.Name = "_Command2_1"
		Me._Command2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command2_1.Size = New System.Drawing.Size(58, 18)
		Me._Command2_1.TabIndex = 4
		Me._Command2_1.Text = "<<"
		Me._List1_1.BackColor = System.Drawing.SystemColors.Window
		Me._List1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._List1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._List1_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.List1.SetIndex(Me._List1_1, CType(1, Short))
		Me._List1_1.ItemHeight = 16
		Me._List1_1.Location = New System.Drawing.Point(354, 121)
		Me._List1_1.Name = "_List1_1"
		Me._List1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._List1_1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me._List1_1.Size = New System.Drawing.Size(214, 180)
		Me._List1_1.TabIndex = 3
		Me._Command2_0.BackColor = System.Drawing.SystemColors.Control
		Me._Command2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command2_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.SetIndex(Me._Command2_0, CType(0, Short))
		Me._Command2_0.Location = New System.Drawing.Point(260, 176)
		Me._Command2_0.Name = "_Command2_0"
		Me._Command2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command2_0.Size = New System.Drawing.Size(58, 18)
		Me._Command2_0.TabIndex = 2
		Me._Command2_0.Text = ">>"
		Me._List1_0.BackColor = System.Drawing.SystemColors.Window
		Me._List1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._List1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._List1_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.List1.SetIndex(Me._List1_0, CType(0, Short))
		Me._List1_0.ItemHeight = 16
		Me._List1_0.Location = New System.Drawing.Point(38, 119)
		Me._List1_0.Name = "_List1_0"
		Me._List1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._List1_0.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me._List1_0.Size = New System.Drawing.Size(204, 180)
		Me._List1_0.TabIndex = 1
		Me._Command5_0.BackColor = System.Drawing.SystemColors.Control
		Me._Command5_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command5_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command5_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command5.SetIndex(Me._Command5_0, CType(0, Short))
		Me._Command5_0.Location = New System.Drawing.Point(320, 324)
		Me._Command5_0.Name = "_Command5_0"
		Me._Command5_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command5_0.Size = New System.Drawing.Size(88, 28)
		Me._Command5_0.TabIndex = 0
		Me._Command5_0.Text = "Next >>"
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
		Me._Label1_1.Location = New System.Drawing.Point(22, 43)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(566, 52)
		Me._Label1_1.TabIndex = 9
		Me._Label1_1.Text = "WARNING:  If you remove a contaminant now, it cannot be accessed again from this " & _
		"SADA file. If you think you might need to include it later, keep it now and you " & _
		"will have the option to remove it on a temporary basis later."
		Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
		Me._Label1_0.Location = New System.Drawing.Point(19, 14)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(579, 22)
		Me._Label1_0.TabIndex = 7
		Me._Label1_0.Text = "Select which contaminants you would like to remove from further analysis."
		Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
		Me._Label2_0.Location = New System.Drawing.Point(120, 100)
		Me._Label2_0.Name = "_Label2_0"
		Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_0.Size = New System.Drawing.Size(108, 22)
		Me._Label2_0.TabIndex = 6
		Me._Label2_0.Text = "Keep"
		Me._Label2_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.SetIndex(Me._Label2_1, CType(1, Short))
		Me._Label2_1.Location = New System.Drawing.Point(434, 96)
		Me._Label2_1.Name = "_Label2_1"
		Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_1.Size = New System.Drawing.Size(59, 22)
		Me._Label2_1.TabIndex = 5
		Me._Label2_1.Text = "Remove"
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(613, 363)
		Me.Controls.Add(Me.cmdStepHelp)
		Me.Controls.Add(Me._Command5_1)
		Me.Controls.Add(Me._Command2_1)
		Me.Controls.Add(Me._List1_1)
		Me.Controls.Add(Me._Command2_0)
		Me.Controls.Add(Me._List1_0)
		Me.Controls.Add(Me._Command5_0)
		Me.Controls.Add(Me._Label1_1)
		Me.Controls.Add(Me._Label1_0)
		Me.Controls.Add(Me._Label2_0)
		Me.Controls.Add(Me._Label2_1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(319, 138)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmChemicalSelectionForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Contaminant Selection"
		CType(Me.Command2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Command5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.List1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
