<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmContaminantInclusionForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmContaminantInclusionForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.cmbMediaTypes = New System.Windows.Forms.ComboBox
		Me.Command2 = New System.Windows.Forms.Button
		Me.cmdInclude = New System.Windows.Forms.Button
		Me.cmdUninclude = New System.Windows.Forms.Button
		Me.ListOfIncludedContaminants = New System.Windows.Forms.ListBox
		Me.ListOfUnincludedContaminants = New System.Windows.Forms.ListBox
		Me._Label1_1 = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me.Command1 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		CType(Me.Command1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelp.Location = New System.Drawing.Point(152, 464)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHelp.Size = New System.Drawing.Size(97, 23)
		Me.cmdHelp.TabIndex = 8
		Me.cmdHelp.Tag = "Data_Set_Management.htm"
		Me.cmdHelp.Text = "Help"
		Me.cmbMediaTypes.BackColor = System.Drawing.SystemColors.Window
		Me.cmbMediaTypes.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbMediaTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMediaTypes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbMediaTypes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbMediaTypes.Location = New System.Drawing.Point(10, 10)
		Me.cmbMediaTypes.Name = "cmbMediaTypes"
		Me.cmbMediaTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbMediaTypes.Size = New System.Drawing.Size(342, 24)
		Me.cmbMediaTypes.TabIndex = 6
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(24, 464)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(101, 24)
		Me.Command2.TabIndex = 5
		Me.Command2.Text = "OK"
		Me.cmdInclude.BackColor = System.Drawing.SystemColors.Control
		Me.cmdInclude.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdInclude.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdInclude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.SetIndex(Me.cmdInclude, CType(1, Short))
		Me.cmdInclude.Location = New System.Drawing.Point(355, 246)
		Me.cmdInclude.Name = "cmdInclude"
		Me.cmdInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdInclude.Size = New System.Drawing.Size(54, 20)
		Me.cmdInclude.TabIndex = 4
		Me.cmdInclude.Text = "<<"
		Me.cmdUninclude.BackColor = System.Drawing.SystemColors.Control
		Me.cmdUninclude.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUninclude.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdUninclude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.SetIndex(Me.cmdUninclude, CType(0, Short))
		Me.cmdUninclude.Location = New System.Drawing.Point(355, 177)
		Me.cmdUninclude.Name = "cmdUninclude"
		Me.cmdUninclude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUninclude.Size = New System.Drawing.Size(54, 19)
		Me.cmdUninclude.TabIndex = 3
		Me.cmdUninclude.Text = ">>"
		Me.ListOfIncludedContaminants.BackColor = System.Drawing.SystemColors.Window
		Me.ListOfIncludedContaminants.Cursor = System.Windows.Forms.Cursors.Default
		Me.ListOfIncludedContaminants.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ListOfIncludedContaminants.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ListOfIncludedContaminants.ItemHeight = 16
		Me.ListOfIncludedContaminants.Location = New System.Drawing.Point(10, 79)
		Me.ListOfIncludedContaminants.Name = "ListOfIncludedContaminants"
		Me.ListOfIncludedContaminants.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ListOfIncludedContaminants.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.ListOfIncludedContaminants.Size = New System.Drawing.Size(337, 356)
		Me.ListOfIncludedContaminants.TabIndex = 1
		Me.ListOfUnincludedContaminants.BackColor = System.Drawing.SystemColors.Window
		Me.ListOfUnincludedContaminants.Cursor = System.Windows.Forms.Cursors.Default
		Me.ListOfUnincludedContaminants.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ListOfUnincludedContaminants.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ListOfUnincludedContaminants.ItemHeight = 16
		Me.ListOfUnincludedContaminants.Location = New System.Drawing.Point(413, 79)
		Me.ListOfUnincludedContaminants.Name = "ListOfUnincludedContaminants"
		Me.ListOfUnincludedContaminants.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ListOfUnincludedContaminants.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.ListOfUnincludedContaminants.Size = New System.Drawing.Size(339, 356)
		Me.ListOfUnincludedContaminants.TabIndex = 0
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
		Me._Label1_1.Location = New System.Drawing.Point(413, 49)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(285, 24)
		Me._Label1_1.TabIndex = 7
		Me._Label1_1.Text = "Data Set Is Hidden"
		Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
		Me._Label1_0.Location = New System.Drawing.Point(10, 49)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(333, 24)
		Me._Label1_0.TabIndex = 2
		Me._Label1_0.Text = "Data Set Is Available"
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.AutoScroll = True
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(762, 500)
		Me.Controls.Add(cmdHelp)
		Me.Controls.Add(cmbMediaTypes)
		Me.Controls.Add(Command2)
		Me.Controls.Add(cmdInclude)
		Me.Controls.Add(cmdUninclude)
		Me.Controls.Add(ListOfIncludedContaminants)
		Me.Controls.Add(ListOfUnincludedContaminants)
		Me.Controls.Add(_Label1_1)
		Me.Controls.Add(_Label1_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(122, 304)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmContaminantInclusionForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Data Set Manager"
		CType(Me.Command1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region 
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmbMediaTypes As System.Windows.Forms.ComboBox
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents ListOfIncludedContaminants As System.Windows.Forms.ListBox
	Public WithEvents ListOfUnincludedContaminants As System.Windows.Forms.ListBox
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents Command1 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents cmdInclude As System.Windows.Forms.Button
	Public WithEvents cmdUninclude As System.Windows.Forms.Button
    Public ToolTip1 As System.Windows.Forms.ToolTip
	
End Class
