<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCorrelationAutofit
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCorrelationAutofit))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.rbtnBoth = New System.Windows.Forms.RadioButton
        Me.rbtnSingle = New System.Windows.Forms.RadioButton
        Me.cmbCancel = New System.Windows.Forms.Button
        Me.cmbOK = New System.Windows.Forms.Button
        Me.chkbxGaussian = New System.Windows.Forms.CheckBox
        Me.chkbxExponential = New System.Windows.Forms.CheckBox
        Me.chkbxSpherical = New System.Windows.Forms.CheckBox
        Me.txtAutofitStuct = New System.Windows.Forms.Label
        Me.txtCorrelationAutoFit = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(236, 238)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(74, 27)
        Me.cmdHelp.TabIndex = 9
        Me.cmdHelp.Tag = "Correlation_Modeling_step_.htm"
        Me.cmdHelp.Text = "Help"
        '
        'rbtnBoth
        '
        Me.rbtnBoth.BackColor = System.Drawing.SystemColors.Control
        Me.rbtnBoth.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnBoth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnBoth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnBoth.Location = New System.Drawing.Point(192, 49)
        Me.rbtnBoth.Name = "rbtnBoth"
        Me.rbtnBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnBoth.Size = New System.Drawing.Size(116, 21)
        Me.rbtnBoth.TabIndex = 8
        Me.rbtnBoth.TabStop = True
        Me.rbtnBoth.Text = "Both Structures"
        '
        'rbtnSingle
        '
        Me.rbtnSingle.BackColor = System.Drawing.SystemColors.Control
        Me.rbtnSingle.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbtnSingle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnSingle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbtnSingle.Location = New System.Drawing.Point(38, 49)
        Me.rbtnSingle.Name = "rbtnSingle"
        Me.rbtnSingle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbtnSingle.Size = New System.Drawing.Size(126, 21)
        Me.rbtnSingle.TabIndex = 7
        Me.rbtnSingle.TabStop = True
        Me.rbtnSingle.Text = "Single Structure"
        '
        'cmbCancel
        '
        Me.cmbCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmbCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCancel.Location = New System.Drawing.Point(133, 236)
        Me.cmbCancel.Name = "cmbCancel"
        Me.cmbCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCancel.Size = New System.Drawing.Size(88, 29)
        Me.cmbCancel.TabIndex = 5
        Me.cmbCancel.Text = "Cancel"
        '
        'cmbOK
        '
        Me.cmbOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmbOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbOK.Location = New System.Drawing.Point(38, 236)
        Me.cmbOK.Name = "cmbOK"
        Me.cmbOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbOK.Size = New System.Drawing.Size(88, 27)
        Me.cmbOK.TabIndex = 4
        Me.cmbOK.Text = "OK"
        '
        'chkbxGaussian
        '
        Me.chkbxGaussian.BackColor = System.Drawing.SystemColors.Control
        Me.chkbxGaussian.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkbxGaussian.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbxGaussian.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkbxGaussian.Location = New System.Drawing.Point(29, 197)
        Me.chkbxGaussian.Name = "chkbxGaussian"
        Me.chkbxGaussian.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkbxGaussian.Size = New System.Drawing.Size(279, 31)
        Me.chkbxGaussian.TabIndex = 2
        Me.chkbxGaussian.Text = "Gaussian"
        '
        'chkbxExponential
        '
        Me.chkbxExponential.BackColor = System.Drawing.SystemColors.Control
        Me.chkbxExponential.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkbxExponential.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbxExponential.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkbxExponential.Location = New System.Drawing.Point(29, 167)
        Me.chkbxExponential.Name = "chkbxExponential"
        Me.chkbxExponential.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkbxExponential.Size = New System.Drawing.Size(279, 21)
        Me.chkbxExponential.TabIndex = 1
        Me.chkbxExponential.Text = "Exponential"
        '
        'chkbxSpherical
        '
        Me.chkbxSpherical.BackColor = System.Drawing.SystemColors.Control
        Me.chkbxSpherical.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkbxSpherical.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbxSpherical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkbxSpherical.Location = New System.Drawing.Point(29, 128)
        Me.chkbxSpherical.Name = "chkbxSpherical"
        Me.chkbxSpherical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkbxSpherical.Size = New System.Drawing.Size(279, 31)
        Me.chkbxSpherical.TabIndex = 0
        Me.chkbxSpherical.Text = "Spherical"
        '
        'txtAutofitStuct
        '
        Me.txtAutofitStuct.BackColor = System.Drawing.SystemColors.Control
        Me.txtAutofitStuct.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtAutofitStuct.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutofitStuct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAutofitStuct.Location = New System.Drawing.Point(29, 20)
        Me.txtAutofitStuct.Name = "txtAutofitStuct"
        Me.txtAutofitStuct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAutofitStuct.Size = New System.Drawing.Size(289, 21)
        Me.txtAutofitStuct.TabIndex = 6
        Me.txtAutofitStuct.Text = "Choose the number of correlation structures to use."
        '
        'txtCorrelationAutoFit
        '
        Me.txtCorrelationAutoFit.BackColor = System.Drawing.SystemColors.Control
        Me.txtCorrelationAutoFit.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtCorrelationAutoFit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCorrelationAutoFit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCorrelationAutoFit.Location = New System.Drawing.Point(29, 98)
        Me.txtCorrelationAutoFit.Name = "txtCorrelationAutoFit"
        Me.txtCorrelationAutoFit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCorrelationAutoFit.Size = New System.Drawing.Size(279, 31)
        Me.txtCorrelationAutoFit.TabIndex = 3
        Me.txtCorrelationAutoFit.Text = "Select the models to be considered during Autofit"
        '
        'frmCorrelationAutofit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(351, 294)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.rbtnBoth)
        Me.Controls.Add(Me.rbtnSingle)
        Me.Controls.Add(Me.cmbCancel)
        Me.Controls.Add(Me.cmbOK)
        Me.Controls.Add(Me.chkbxGaussian)
        Me.Controls.Add(Me.chkbxExponential)
        Me.Controls.Add(Me.chkbxSpherical)
        Me.Controls.Add(Me.txtAutofitStuct)
        Me.Controls.Add(Me.txtCorrelationAutoFit)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(257, 332)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCorrelationAutofit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Correlation Autofit"
        Me.ResumeLayout(False)

    End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents rbtnBoth As System.Windows.Forms.RadioButton
	Public WithEvents rbtnSingle As System.Windows.Forms.RadioButton
	Public WithEvents cmbCancel As System.Windows.Forms.Button
	Public WithEvents cmbOK As System.Windows.Forms.Button
	Public WithEvents chkbxGaussian As System.Windows.Forms.CheckBox
	Public WithEvents chkbxExponential As System.Windows.Forms.CheckBox
	Public WithEvents chkbxSpherical As System.Windows.Forms.CheckBox
	Public WithEvents txtAutofitStuct As System.Windows.Forms.Label
	Public WithEvents txtCorrelationAutoFit As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
#End Region
End Class
