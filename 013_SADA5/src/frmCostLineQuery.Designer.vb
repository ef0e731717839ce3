Partial Class frmCostLineQuery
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkFormatOption As System.Windows.Forms.CheckBox
    Public WithEvents cmdClearXRow As System.Windows.Forms.Button
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents _txtXValue_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtXValue_1 As System.Windows.Forms.TextBox
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Public WithEvents _txtXValue_0 As System.Windows.Forms.TextBox
    Public WithEvents _Label1_5 As System.Windows.Forms.Label
    Public WithEvents _Label1_4 As System.Windows.Forms.Label
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents txtXValue As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents grdPointInformation As AxMSFlexGridLib.AxMSFlexGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCostLineQuery))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkFormatOption = New System.Windows.Forms.CheckBox
        Me.cmdClearXRow = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me._txtXValue_2 = New System.Windows.Forms.TextBox
        Me._txtXValue_1 = New System.Windows.Forms.TextBox
        Me.cmdApply = New System.Windows.Forms.Button
        Me._txtXValue_0 = New System.Windows.Forms.TextBox
        Me._Label1_5 = New System.Windows.Forms.Label
        Me._Label1_4 = New System.Windows.Forms.Label
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.txtXValue = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.grdPointInformation = New AxMSFlexGridLib.AxMSFlexGrid
        CType(Me.txtXValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPointInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkFormatOption
        '
        Me.chkFormatOption.BackColor = System.Drawing.SystemColors.Control
        Me.chkFormatOption.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFormatOption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFormatOption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFormatOption.Location = New System.Drawing.Point(240, 464)
        Me.chkFormatOption.Name = "chkFormatOption"
        Me.chkFormatOption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFormatOption.Size = New System.Drawing.Size(288, 24)
        Me.chkFormatOption.TabIndex = 12
        Me.chkFormatOption.Text = "Show result with the same format as y axis."
        '
        'cmdClearXRow
        '
        Me.cmdClearXRow.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearXRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearXRow.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearXRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearXRow.Location = New System.Drawing.Point(512, 150)
        Me.cmdClearXRow.Name = "cmdClearXRow"
        Me.cmdClearXRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearXRow.Size = New System.Drawing.Size(94, 27)
        Me.cmdClearXRow.TabIndex = 10
        Me.cmdClearXRow.Text = "Clear Row"
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(520, 328)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(97, 27)
        Me.cmdHelp.TabIndex = 8
        Me.cmdHelp.Tag = "Line_Query_Tool.htm"
        Me.cmdHelp.Text = "Help"
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(520, 288)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(99, 27)
        Me.Command1.TabIndex = 7
        Me.Command1.Text = "Quit"
        '
        '_txtXValue_2
        '
        Me._txtXValue_2.AcceptsReturn = True
        Me._txtXValue_2.AutoSize = False
        Me._txtXValue_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtXValue_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtXValue_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtXValue_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXValue.SetIndex(Me._txtXValue_2, CType(2, Short))
        Me._txtXValue_2.Location = New System.Drawing.Point(403, 150)
        Me._txtXValue_2.MaxLength = 0
        Me._txtXValue_2.Name = "_txtXValue_2"
        Me._txtXValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtXValue_2.Size = New System.Drawing.Size(102, 26)
        Me._txtXValue_2.TabIndex = 15
        Me._txtXValue_2.Text = ""
        '
        '_txtXValue_1
        '
        Me._txtXValue_1.AcceptsReturn = True
        Me._txtXValue_1.AutoSize = False
        Me._txtXValue_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtXValue_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtXValue_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtXValue_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXValue.SetIndex(Me._txtXValue_1, CType(1, Short))
        Me._txtXValue_1.Location = New System.Drawing.Point(281, 150)
        Me._txtXValue_1.MaxLength = 0
        Me._txtXValue_1.Name = "_txtXValue_1"
        Me._txtXValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtXValue_1.Size = New System.Drawing.Size(102, 26)
        Me._txtXValue_1.TabIndex = 14
        Me._txtXValue_1.Text = ""
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Location = New System.Drawing.Point(520, 248)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(98, 27)
        Me.cmdApply.TabIndex = 0
        Me.cmdApply.Text = "Calculate"
        '
        '_txtXValue_0
        '
        Me._txtXValue_0.AcceptsReturn = True
        Me._txtXValue_0.AutoSize = False
        Me._txtXValue_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtXValue_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtXValue_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtXValue_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXValue.SetIndex(Me._txtXValue_0, CType(0, Short))
        Me._txtXValue_0.Location = New System.Drawing.Point(161, 149)
        Me._txtXValue_0.MaxLength = 0
        Me._txtXValue_0.Name = "_txtXValue_0"
        Me._txtXValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtXValue_0.Size = New System.Drawing.Size(102, 26)
        Me._txtXValue_0.TabIndex = 13
        Me._txtXValue_0.Text = ""
        '
        '_Label1_5
        '
        Me._Label1_5.AutoSize = True
        Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_5.Location = New System.Drawing.Point(425, 128)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(71, 19)
        Me._Label1_5.TabIndex = 6
        Me._Label1_5.Text = "Scenario 3"
        '
        '_Label1_4
        '
        Me._Label1_4.AutoSize = True
        Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_4.Location = New System.Drawing.Point(298, 126)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(71, 19)
        Me._Label1_4.TabIndex = 5
        Me._Label1_4.Text = "Scenario 2"
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_3.Location = New System.Drawing.Point(174, 126)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(71, 19)
        Me._Label1_3.TabIndex = 4
        Me._Label1_3.Text = "Scenario 1"
        '
        '_Label1_2
        '
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_2.Location = New System.Drawing.Point(13, 9)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(593, 113)
        Me._Label1_2.TabIndex = 3
        Me._Label1_2.Text = "You can enter any independent (x)  value that is found along the horizontal axis " & _
            "of your graph and SADA will read off that graph the exact value for independent " & _
            "(x) value. Note that in some situations the graph is created by linear interpolat" & _
            "ion through some points. In that case, if you x is not exactly on a point, you wi" & _
            "ll get back the y value of the interpolated line. In that sense, it is an estimat" & _
            "e rather than an exact value."
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Location = New System.Drawing.Point(16, 145)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(133, 24)
        Me._Label1_0.TabIndex = 1
        Me._Label1_0.Text = "X Value"
        '
        'grdPointInformation
        '
        Me.grdPointInformation.Location = New System.Drawing.Point(8, 184)
        Me.grdPointInformation.Name = "grdPointInformation"
        Me.grdPointInformation.OcxState = CType(resources.GetObject("grdPointInformation.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdPointInformation.Size = New System.Drawing.Size(504, 272)
        Me.grdPointInformation.TabIndex = 19
        '
        'frmCostLineQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(658, 514)
        Me.Controls.Add(Me.grdPointInformation)
        Me.Controls.Add(Me.chkFormatOption)
        Me.Controls.Add(Me.cmdClearXRow)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me._txtXValue_2)
        Me.Controls.Add(Me._txtXValue_1)
        Me.Controls.Add(Me._txtXValue_0)
        Me.Controls.Add(Me._Label1_5)
        Me.Controls.Add(Me._Label1_4)
        Me.Controls.Add(Me._Label1_3)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me._Label1_2)
        Me.Controls.Add(Me._Label1_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(97, 313)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCostLineQuery"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Line Inquiry"
        CType(Me.txtXValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPointInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
