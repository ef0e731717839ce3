<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStepAssessHelperData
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
    Friend WithEvents cmbHelperAnalytes As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdShowMe As System.Windows.Forms.Button
    Friend WithEvents grpCorrelationMeasurements As System.Windows.Forms.GroupBox
    Friend WithEvents lblSpearman As System.Windows.Forms.Label
    Friend WithEvents lblSpearmanValue As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfPairs As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfPairsValue As System.Windows.Forms.Label
    Friend WithEvents lblPearsonR As System.Windows.Forms.Label
    Friend WithEvents lblPearsonRValue As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cmdHelp As System.Windows.Forms.Button

#Region " Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepAssessHelperData))
        Me.cmbHelperAnalytes = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdShowMe = New System.Windows.Forms.Button
        Me.grpCorrelationMeasurements = New System.Windows.Forms.GroupBox
        Me.lblPearsonRValue = New System.Windows.Forms.Label
        Me.lblPearsonR = New System.Windows.Forms.Label
        Me.lblNumberOfPairsValue = New System.Windows.Forms.Label
        Me.lblNumberOfPairs = New System.Windows.Forms.Label
        Me.lblSpearmanValue = New System.Windows.Forms.Label
        Me.lblSpearman = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.grpCorrelationMeasurements.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbHelperAnalytes
        '
        Me.cmbHelperAnalytes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHelperAnalytes.Location = New System.Drawing.Point(16, 40)
        Me.cmbHelperAnalytes.Name = "cmbHelperAnalytes"
        Me.cmbHelperAnalytes.Size = New System.Drawing.Size(360, 24)
        Me.cmbHelperAnalytes.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Please select a helper data set"
        '
        'cmdShowMe
        '
        Me.cmdShowMe.BackColor = System.Drawing.SystemColors.ControlLight
        Me.HelpProvider1.SetHelpNavigator(Me.cmdShowMe, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider1.SetHelpString(Me.cmdShowMe, "Assess_Helper_Data.htm")
        Me.cmdShowMe.Location = New System.Drawing.Point(256, 240)
        Me.cmdShowMe.Name = "cmdShowMe"
        Me.HelpProvider1.SetShowHelp(Me.cmdShowMe, True)
        Me.cmdShowMe.Size = New System.Drawing.Size(120, 25)
        Me.cmdShowMe.TabIndex = 2
        Me.cmdShowMe.Text = "Show Me"
        '
        'grpCorrelationMeasurements
        '
        Me.grpCorrelationMeasurements.Controls.Add(Me.lblPearsonRValue)
        Me.grpCorrelationMeasurements.Controls.Add(Me.lblPearsonR)
        Me.grpCorrelationMeasurements.Controls.Add(Me.lblNumberOfPairsValue)
        Me.grpCorrelationMeasurements.Controls.Add(Me.lblNumberOfPairs)
        Me.grpCorrelationMeasurements.Controls.Add(Me.lblSpearmanValue)
        Me.grpCorrelationMeasurements.Controls.Add(Me.lblSpearman)
        Me.grpCorrelationMeasurements.Location = New System.Drawing.Point(16, 73)
        Me.grpCorrelationMeasurements.Name = "grpCorrelationMeasurements"
        Me.grpCorrelationMeasurements.Size = New System.Drawing.Size(360, 160)
        Me.grpCorrelationMeasurements.TabIndex = 4
        Me.grpCorrelationMeasurements.TabStop = False
        Me.grpCorrelationMeasurements.Text = "Correlation Measurements"
        '
        'lblPearsonRValue
        '
        Me.lblPearsonRValue.Location = New System.Drawing.Point(120, 113)
        Me.lblPearsonRValue.Name = "lblPearsonRValue"
        Me.lblPearsonRValue.Size = New System.Drawing.Size(112, 23)
        Me.lblPearsonRValue.TabIndex = 5
        '
        'lblPearsonR
        '
        Me.lblPearsonR.Location = New System.Drawing.Point(8, 113)
        Me.lblPearsonR.Name = "lblPearsonR"
        Me.lblPearsonR.Size = New System.Drawing.Size(112, 23)
        Me.lblPearsonR.TabIndex = 4
        Me.lblPearsonR.Text = "Pearson R:"
        '
        'lblNumberOfPairsValue
        '
        Me.lblNumberOfPairsValue.Location = New System.Drawing.Point(120, 33)
        Me.lblNumberOfPairsValue.Name = "lblNumberOfPairsValue"
        Me.lblNumberOfPairsValue.Size = New System.Drawing.Size(112, 23)
        Me.lblNumberOfPairsValue.TabIndex = 3
        '
        'lblNumberOfPairs
        '
        Me.lblNumberOfPairs.Location = New System.Drawing.Point(8, 33)
        Me.lblNumberOfPairs.Name = "lblNumberOfPairs"
        Me.lblNumberOfPairs.Size = New System.Drawing.Size(112, 23)
        Me.lblNumberOfPairs.TabIndex = 2
        Me.lblNumberOfPairs.Text = "Number of Pairs:"
        '
        'lblSpearmanValue
        '
        Me.lblSpearmanValue.Location = New System.Drawing.Point(120, 73)
        Me.lblSpearmanValue.Name = "lblSpearmanValue"
        Me.lblSpearmanValue.Size = New System.Drawing.Size(112, 23)
        Me.lblSpearmanValue.TabIndex = 1
        '
        'lblSpearman
        '
        Me.lblSpearman.Location = New System.Drawing.Point(8, 73)
        Me.lblSpearman.Name = "lblSpearman"
        Me.lblSpearman.Size = New System.Drawing.Size(112, 23)
        Me.lblSpearman.TabIndex = 0
        Me.lblSpearman.Text = "Spearman Rank:"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "SADAV5HelpFile.chm"
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Location = New System.Drawing.Point(16, 240)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(120, 24)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Tag = "Assess_Helper_Data.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmStepAssessHelperData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(140, 590)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.grpCorrelationMeasurements)
        Me.Controls.Add(Me.cmdShowMe)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbHelperAnalytes)
        Me.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider1.SetHelpString(Me, "Assess_Helper_Data.htm")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(167, 176)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepAssessHelperData"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = ""
        Me.Text = "Assess Helper Data"
        Me.grpCorrelationMeasurements.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
