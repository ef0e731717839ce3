Option Strict Off
Option Explicit On
Partial Class frmStepDecisionFramework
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
    Public WithEvents frameDecisionScale As System.Windows.Forms.GroupBox
    Public WithEvents optBlockScale As System.Windows.Forms.RadioButton
    Public WithEvents optSiteScale As System.Windows.Forms.RadioButton
    Public WithEvents frameEngineeringConsiderations As System.Windows.Forms.GroupBox
    Public WithEvents lblBackfillConcentration As System.Windows.Forms.Label
    Public WithEvents txtPostRemedial As System.Windows.Forms.TextBox
    Public WithEvents lblDensity As System.Windows.Forms.Label
    Public WithEvents txtDensity As System.Windows.Forms.TextBox
    Public WithEvents chkCalculateOverburden As System.Windows.Forms.CheckBox
    Public WithEvents lblBenchingAngle As System.Windows.Forms.Label
    Public WithEvents txtBenchingAngle As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.frameDecisionScale = New System.Windows.Forms.GroupBox
        Me.optBlockScale = New System.Windows.Forms.RadioButton
        Me.optSiteScale = New System.Windows.Forms.RadioButton
        Me.frameEngineeringConsiderations = New System.Windows.Forms.GroupBox
        Me.lblBackfillConcentration = New System.Windows.Forms.Label
        Me.txtPostRemedial = New System.Windows.Forms.TextBox
        Me.lblDensity = New System.Windows.Forms.Label
        Me.txtDensity = New System.Windows.Forms.TextBox
        Me.chkCalculateOverburden = New System.Windows.Forms.CheckBox
        Me.lblBenchingAngle = New System.Windows.Forms.Label
        Me.txtBenchingAngle = New System.Windows.Forms.TextBox
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.frameDecisionScale.SuspendLayout()
        Me.frameEngineeringConsiderations.SuspendLayout()
        Me.SuspendLayout()
        '
        'frameDecisionScale
        '
        Me.frameDecisionScale.BackColor = System.Drawing.Color.White
        Me.frameDecisionScale.Controls.Add(Me.optBlockScale)
        Me.frameDecisionScale.Controls.Add(Me.optSiteScale)
        Me.frameDecisionScale.Location = New System.Drawing.Point(11, 15)
        Me.frameDecisionScale.Name = "frameDecisionScale"
        Me.frameDecisionScale.Size = New System.Drawing.Size(222, 70)
        Me.frameDecisionScale.TabIndex = 0
        Me.frameDecisionScale.TabStop = False
        Me.frameDecisionScale.Text = "Decision Scale"
        '
        'optBlockScale
        '
        Me.optBlockScale.BackColor = System.Drawing.Color.White
        Me.optBlockScale.Checked = True
        Me.optBlockScale.Location = New System.Drawing.Point(10, 20)
        Me.optBlockScale.Name = "optBlockScale"
        Me.optBlockScale.Size = New System.Drawing.Size(200, 18)
        Me.optBlockScale.TabIndex = 0
        Me.optBlockScale.TabStop = True
        Me.optBlockScale.Text = "Block Scale"
        Me.ToolTip1.SetToolTip(Me.optBlockScale, "Block Scale:  Clean every block that does not pass the decision criteria.")
        '
        'optSiteScale
        '
        Me.optSiteScale.BackColor = System.Drawing.Color.White
        Me.optSiteScale.Location = New System.Drawing.Point(10, 44)
        Me.optSiteScale.Name = "optSiteScale"
        Me.optSiteScale.Size = New System.Drawing.Size(200, 18)
        Me.optSiteScale.TabIndex = 1
        Me.optSiteScale.Text = "Site Scale"
        Me.ToolTip1.SetToolTip(Me.optSiteScale, "Site Scale:  Clean enough blocks so that the decision criteria is met for the site as a whole.")
        '
        'frameEngineeringConsiderations
        '
        Me.frameEngineeringConsiderations.BackColor = System.Drawing.Color.White
        Me.frameEngineeringConsiderations.Controls.Add(Me.lblBackfillConcentration)
        Me.frameEngineeringConsiderations.Controls.Add(Me.txtPostRemedial)
        Me.frameEngineeringConsiderations.Controls.Add(Me.lblDensity)
        Me.frameEngineeringConsiderations.Controls.Add(Me.txtDensity)
        Me.frameEngineeringConsiderations.Controls.Add(Me.chkCalculateOverburden)
        Me.frameEngineeringConsiderations.Controls.Add(Me.lblBenchingAngle)
        Me.frameEngineeringConsiderations.Controls.Add(Me.txtBenchingAngle)
        Me.frameEngineeringConsiderations.Location = New System.Drawing.Point(11, 92)
        Me.frameEngineeringConsiderations.Name = "frameEngineeringConsiderations"
        Me.frameEngineeringConsiderations.Size = New System.Drawing.Size(222, 124)
        Me.frameEngineeringConsiderations.TabIndex = 1
        Me.frameEngineeringConsiderations.TabStop = False
        Me.frameEngineeringConsiderations.Text = "Engineering Considerations"
        '
        'lblBackfillConcentration
        '
        Me.lblBackfillConcentration.BackColor = System.Drawing.Color.White
        Me.lblBackfillConcentration.Location = New System.Drawing.Point(10, 22)
        Me.lblBackfillConcentration.Name = "lblBackfillConcentration"
        Me.lblBackfillConcentration.Size = New System.Drawing.Size(136, 16)
        Me.lblBackfillConcentration.TabIndex = 7
        Me.lblBackfillConcentration.Text = "Backfill concentration"
        '
        'txtPostRemedial
        '
        Me.txtPostRemedial.Location = New System.Drawing.Point(150, 19)
        Me.txtPostRemedial.Name = "txtPostRemedial"
        Me.txtPostRemedial.Size = New System.Drawing.Size(62, 20)
        Me.txtPostRemedial.TabIndex = 0
        Me.txtPostRemedial.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPostRemedial, "The concentration of the clean fill that replaces a removed block (site scale).")
        '
        'lblDensity
        '
        Me.lblDensity.BackColor = System.Drawing.Color.White
        Me.lblDensity.Location = New System.Drawing.Point(10, 48)
        Me.lblDensity.Name = "lblDensity"
        Me.lblDensity.Size = New System.Drawing.Size(136, 16)
        Me.lblDensity.TabIndex = 8
        Me.lblDensity.Text = "Density"
        '
        'txtDensity
        '
        Me.txtDensity.Location = New System.Drawing.Point(150, 45)
        Me.txtDensity.Name = "txtDensity"
        Me.txtDensity.Size = New System.Drawing.Size(62, 20)
        Me.txtDensity.TabIndex = 1
        Me.txtDensity.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDensity, "Mass per unit volume, used to turn the volumes to clean into masses.")
        '
        'chkCalculateOverburden
        '
        Me.chkCalculateOverburden.BackColor = System.Drawing.Color.White
        Me.chkCalculateOverburden.Location = New System.Drawing.Point(10, 72)
        Me.chkCalculateOverburden.Name = "chkCalculateOverburden"
        Me.chkCalculateOverburden.Size = New System.Drawing.Size(200, 18)
        Me.chkCalculateOverburden.TabIndex = 2
        Me.chkCalculateOverburden.Text = "Calculate overburden"
        '
        'lblBenchingAngle
        '
        Me.lblBenchingAngle.BackColor = System.Drawing.Color.White
        Me.lblBenchingAngle.Location = New System.Drawing.Point(10, 98)
        Me.lblBenchingAngle.Name = "lblBenchingAngle"
        Me.lblBenchingAngle.Size = New System.Drawing.Size(136, 16)
        Me.lblBenchingAngle.TabIndex = 9
        Me.lblBenchingAngle.Text = "Benching angle (0 to 75)"
        '
        'txtBenchingAngle
        '
        Me.txtBenchingAngle.Location = New System.Drawing.Point(150, 95)
        Me.txtBenchingAngle.Name = "txtBenchingAngle"
        Me.txtBenchingAngle.Size = New System.Drawing.Size(62, 20)
        Me.txtBenchingAngle.TabIndex = 3
        Me.txtBenchingAngle.Text = ""
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Location = New System.Drawing.Point(160, 224)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(73, 26)
        Me.cmdHelp.TabIndex = 2
        Me.cmdHelp.Tag = "Set_Decision_Criteria.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmStepDecisionFramework
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(272, 603)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.frameEngineeringConsiderations)
        Me.Controls.Add(Me.frameDecisionScale)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(673, 186)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepDecisionFramework"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Decision Framework"
        Me.frameDecisionScale.ResumeLayout(False)
        Me.frameEngineeringConsiderations.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
