Option Strict Off
Option Explicit On
Partial Class frmPageSetup
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPageSetup))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.frameOrientation = New System.Windows.Forms.GroupBox
		Me._optOrientation_1 = New System.Windows.Forms.RadioButton
		Me._optOrientation_0 = New System.Windows.Forms.RadioButton
		Me.cmbCancel = New System.Windows.Forms.Button
		Me.cmbOK = New System.Windows.Forms.Button
		Me.cmbxAvailablePrinters = New System.Windows.Forms.ComboBox
		Me.txtAvailablePrinters = New System.Windows.Forms.Label
		Me.optOrientation = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.frameOrientation.SuspendLayout()
		CType(Me.optOrientation, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.frameOrientation.BackColor = System.Drawing.SystemColors.Control
		Me.frameOrientation.Controls.Add(Me._optOrientation_1)
		Me.frameOrientation.Controls.Add(Me._optOrientation_0)
		Me.frameOrientation.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frameOrientation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameOrientation.Location = New System.Drawing.Point(18, 69)
		Me.frameOrientation.Name = "frameOrientation"
		Me.frameOrientation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameOrientation.Size = New System.Drawing.Size(191, 89)
		Me.frameOrientation.TabIndex = 4
		Me.frameOrientation.TabStop = False
		Me.frameOrientation.Text = "Orientation"
		Me._optOrientation_1.BackColor = System.Drawing.SystemColors.Control
		Me._optOrientation_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optOrientation_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optOrientation_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOrientation.SetIndex(Me._optOrientation_1, CType(1, Short))
		Me._optOrientation_1.Location = New System.Drawing.Point(10, 49)
		Me._optOrientation_1.Name = "_optOrientation_1"
		Me._optOrientation_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optOrientation_1.Size = New System.Drawing.Size(97, 16)
		Me._optOrientation_1.TabIndex = 6
		Me._optOrientation_1.TabStop = True
		Me._optOrientation_1.Text = "Landscape"
		Me._optOrientation_0.BackColor = System.Drawing.SystemColors.Control
		Me._optOrientation_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optOrientation_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optOrientation_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOrientation.SetIndex(Me._optOrientation_0, CType(0, Short))
		Me._optOrientation_0.Location = New System.Drawing.Point(10, 22)
		Me._optOrientation_0.Name = "_optOrientation_0"
		Me._optOrientation_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optOrientation_0.Size = New System.Drawing.Size(97, 16)
		Me._optOrientation_0.TabIndex = 5
		Me._optOrientation_0.TabStop = True
		Me._optOrientation_0.Text = "Portrait"
		Me.cmbCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmbCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmbCancel.Location = New System.Drawing.Point(109, 164)
		Me.cmbCancel.Name = "cmbCancel"
		Me.cmbCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbCancel.Size = New System.Drawing.Size(72, 28)
		Me.cmbCancel.TabIndex = 2
		Me.cmbCancel.Text = "Cancel"
		Me.cmbOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmbOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmbOK.Location = New System.Drawing.Point(18, 162)
		Me.cmbOK.Name = "cmbOK"
		Me.cmbOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOK.Size = New System.Drawing.Size(73, 30)
		Me.cmbOK.TabIndex = 1
		Me.cmbOK.Text = "OK"
		Me.cmbxAvailablePrinters.BackColor = System.Drawing.SystemColors.Window
		Me.cmbxAvailablePrinters.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbxAvailablePrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbxAvailablePrinters.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbxAvailablePrinters.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbxAvailablePrinters.Location = New System.Drawing.Point(19, 30)
		Me.cmbxAvailablePrinters.Name = "cmbxAvailablePrinters"
		Me.cmbxAvailablePrinters.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbxAvailablePrinters.Size = New System.Drawing.Size(179, 24)
		Me.cmbxAvailablePrinters.TabIndex = 0
		Me.txtAvailablePrinters.BackColor = System.Drawing.SystemColors.Control
		Me.txtAvailablePrinters.Cursor = System.Windows.Forms.Cursors.Default
		Me.txtAvailablePrinters.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAvailablePrinters.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtAvailablePrinters.Location = New System.Drawing.Point(19, 10)
		Me.txtAvailablePrinters.Name = "txtAvailablePrinters"
		Me.txtAvailablePrinters.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAvailablePrinters.Size = New System.Drawing.Size(184, 21)
		Me.txtAvailablePrinters.TabIndex = 3
		Me.txtAvailablePrinters.Text = "Choose an Available Printer :"
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(264, 231)
		Me.Controls.Add(Me.frameOrientation)
		Me.Controls.Add(Me.cmbCancel)
		Me.Controls.Add(Me.cmbOK)
		Me.Controls.Add(Me.cmbxAvailablePrinters)
		Me.Controls.Add(Me.txtAvailablePrinters)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(296, 165)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPageSetup"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Printer Setup"
		Me.frameOrientation.ResumeLayout(False)
		CType(Me.optOrientation, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents _optOrientation_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optOrientation_0 As System.Windows.Forms.RadioButton
	Public WithEvents frameOrientation As System.Windows.Forms.GroupBox
    Public WithEvents cmbCancel As System.Windows.Forms.Button
    Public WithEvents cmbOK As System.Windows.Forms.Button
    Public WithEvents cmbxAvailablePrinters As System.Windows.Forms.ComboBox
	Public WithEvents txtAvailablePrinters As System.Windows.Forms.Label
	Public WithEvents optOrientation As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region 
End Class
