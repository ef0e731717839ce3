Option Strict Off
Option Explicit On
Partial Class frmStepEcologicalFramework
    Inherits System.Windows.Forms.Form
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
#End Region
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents optEcoDecisionBenchmarkBased As System.Windows.Forms.RadioButton
    Public WithEvents optEcoDecisionDoseBased As System.Windows.Forms.RadioButton
    Public WithEvents txtDoseCriteria As System.Windows.Forms.TextBox
    Public WithEvents fEcoDecisionFrame As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepEcologicalFramework))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.optEcoDecisionBenchmarkBased = New System.Windows.Forms.RadioButton
        Me.optEcoDecisionDoseBased = New System.Windows.Forms.RadioButton
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.fEcoDecisionFrame = New System.Windows.Forms.GroupBox
        Me.txtDoseCriteria = New System.Windows.Forms.TextBox
        Me.fEcoDecisionFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'optEcoDecisionBenchmarkBased
        '
        Me.optEcoDecisionBenchmarkBased.BackColor = System.Drawing.Color.White
        Me.optEcoDecisionBenchmarkBased.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEcoDecisionBenchmarkBased.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEcoDecisionBenchmarkBased.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEcoDecisionBenchmarkBased.Location = New System.Drawing.Point(10, 30)
        Me.optEcoDecisionBenchmarkBased.Name = "optEcoDecisionBenchmarkBased"
        Me.optEcoDecisionBenchmarkBased.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEcoDecisionBenchmarkBased.Size = New System.Drawing.Size(200, 16)
        Me.optEcoDecisionBenchmarkBased.TabIndex = 3
        Me.optEcoDecisionBenchmarkBased.TabStop = True
        Me.optEcoDecisionBenchmarkBased.Text = "Based on Benchmark"
        Me.ToolTip1.SetToolTip(Me.optEcoDecisionBenchmarkBased, "Site Scale:  Clean enough blocks so that the decision criteria is met for the sit" & _
                "e as a whole.")
        '
        'optEcoDecisionDoseBased
        '
        Me.optEcoDecisionDoseBased.BackColor = System.Drawing.Color.White
        Me.optEcoDecisionDoseBased.Checked = True
        Me.optEcoDecisionDoseBased.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEcoDecisionDoseBased.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEcoDecisionDoseBased.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEcoDecisionDoseBased.Location = New System.Drawing.Point(10, 59)
        Me.optEcoDecisionDoseBased.Name = "optEcoDecisionDoseBased"
        Me.optEcoDecisionDoseBased.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEcoDecisionDoseBased.Size = New System.Drawing.Size(123, 16)
        Me.optEcoDecisionDoseBased.TabIndex = 2
        Me.optEcoDecisionDoseBased.TabStop = True
        Me.optEcoDecisionDoseBased.Text = "Based on Dose"
        Me.ToolTip1.SetToolTip(Me.optEcoDecisionDoseBased, "Block Scale:  Clean every block that does not pass the decision criteria.")
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(160, 114)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(73, 26)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Tag = "Set_Eco_Framework.htm"
        Me.cmdHelp.Text = "Help"
        '
        'fEcoDecisionFrame
        '
        Me.fEcoDecisionFrame.BackColor = System.Drawing.Color.White
        Me.fEcoDecisionFrame.Controls.Add(Me.optEcoDecisionBenchmarkBased)
        Me.fEcoDecisionFrame.Controls.Add(Me.optEcoDecisionDoseBased)
        Me.fEcoDecisionFrame.Controls.Add(Me.txtDoseCriteria)
        Me.fEcoDecisionFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fEcoDecisionFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fEcoDecisionFrame.Location = New System.Drawing.Point(11, 15)
        Me.fEcoDecisionFrame.Name = "fEcoDecisionFrame"
        Me.fEcoDecisionFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fEcoDecisionFrame.Size = New System.Drawing.Size(222, 90)
        Me.fEcoDecisionFrame.TabIndex = 0
        Me.fEcoDecisionFrame.TabStop = False
        Me.fEcoDecisionFrame.Text = "Eco Decisions"
        '
        'txtDoseCriteria
        '
        Me.txtDoseCriteria.AcceptsReturn = True
        Me.txtDoseCriteria.AutoSize = False
        Me.txtDoseCriteria.BackColor = System.Drawing.SystemColors.Window
        Me.txtDoseCriteria.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDoseCriteria.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDoseCriteria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDoseCriteria.Location = New System.Drawing.Point(154, 59)
        Me.txtDoseCriteria.MaxLength = 0
        Me.txtDoseCriteria.Name = "txtDoseCriteria"
        Me.txtDoseCriteria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDoseCriteria.Size = New System.Drawing.Size(62, 23)
        Me.txtDoseCriteria.TabIndex = 1
        Me.txtDoseCriteria.Text = ""
        '
        'frmStepEcologicalFramework
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(272, 603)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.fEcoDecisionFrame)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(673, 186)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepEcologicalFramework"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ecological Framework"
        Me.fEcoDecisionFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
