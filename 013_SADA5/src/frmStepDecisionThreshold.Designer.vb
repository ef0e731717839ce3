Partial Class frmStepDecisionThreshold

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepDecisionThreshold))
        Me.grpDecisionThreshold = New System.Windows.Forms.GroupBox
        Me.lbllittlehelp = New System.Windows.Forms.Label
        Me.optDepthVariableCriteria = New System.Windows.Forms.RadioButton
        Me.optSingleRemedialDecision = New System.Windows.Forms.RadioButton
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.grpDecisionThreshold.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDecisionThreshold
        '
        Me.grpDecisionThreshold.Controls.Add(Me.lbllittlehelp)
        Me.grpDecisionThreshold.Controls.Add(Me.optDepthVariableCriteria)
        Me.grpDecisionThreshold.Controls.Add(Me.optSingleRemedialDecision)
        Me.grpDecisionThreshold.Location = New System.Drawing.Point(8, 16)
        Me.grpDecisionThreshold.Name = "grpDecisionThreshold"
        Me.grpDecisionThreshold.Size = New System.Drawing.Size(304, 240)
        Me.grpDecisionThreshold.TabIndex = 10
        Me.grpDecisionThreshold.TabStop = False
        Me.grpDecisionThreshold.Text = "Decision Threshold"
        '
        'lbllittlehelp
        '
        Me.lbllittlehelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllittlehelp.Location = New System.Drawing.Point(24, 88)
        Me.lbllittlehelp.Name = "lbllittlehelp"
        Me.lbllittlehelp.Size = New System.Drawing.Size(272, 136)
        Me.lbllittlehelp.TabIndex = 2
        Me.lbllittlehelp.Text = "When you select this option, SADA uses the depth dependent remedial criteria spec" & _
            "ified in the vertical layer design you have currently selected. To see these valu" & _
            "es go to the setup the site step and edit the layer design."
        '
        'optDepthVariableCriteria
        '
        Me.optDepthVariableCriteria.Location = New System.Drawing.Point(16, 57)
        Me.optDepthVariableCriteria.Name = "optDepthVariableCriteria"
        Me.optDepthVariableCriteria.Size = New System.Drawing.Size(216, 31)
        Me.optDepthVariableCriteria.TabIndex = 1
        Me.optDepthVariableCriteria.Text = "Depth Variable Criteria"
        '
        'optSingleRemedialDecision
        '
        Me.optSingleRemedialDecision.Checked = True
        Me.optSingleRemedialDecision.Location = New System.Drawing.Point(16, 24)
        Me.optSingleRemedialDecision.Name = "optSingleRemedialDecision"
        Me.optSingleRemedialDecision.Size = New System.Drawing.Size(192, 24)
        Me.optSingleRemedialDecision.TabIndex = 0
        Me.optSingleRemedialDecision.TabStop = True
        Me.optSingleRemedialDecision.Text = "Single Decision Criteria"
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(240, 264)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(72, 32)
        Me.cmdHelp.TabIndex = 11
        Me.cmdHelp.Tag = "Set_Decision_Threshold_Type.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmStepDecisionThreshold
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(336, 616)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.grpDecisionThreshold)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepDecisionThreshold"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Decision Threshold Criteria"
        Me.grpDecisionThreshold.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
    Friend WithEvents grpDecisionThreshold As System.Windows.Forms.GroupBox
    Friend WithEvents optDepthVariableCriteria As System.Windows.Forms.RadioButton
    Friend WithEvents optSingleRemedialDecision As System.Windows.Forms.RadioButton
    Friend WithEvents lbllittlehelp As System.Windows.Forms.Label
    Public WithEvents cmdHelp As System.Windows.Forms.Button
End Class
