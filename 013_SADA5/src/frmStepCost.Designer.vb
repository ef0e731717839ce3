Option Strict Off
Option Explicit On

Partial Class frmStepCost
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepCost))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCostExplanation = New System.Windows.Forms.Label
        Me.lblCost = New System.Windows.Forms.Label
        Me.lblOverbudernCost = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.CostInformationFrame = New System.Windows.Forms.GroupBox
        Me.txtCostPerOverburdenUnitVolume = New System.Windows.Forms.TextBox
        Me.txtCostPerContaminatedUnitVolume = New System.Windows.Forms.TextBox
        Me.CostInformationFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCostExplanation
        '
        Me.lblCostExplanation.BackColor = System.Drawing.Color.White
        Me.lblCostExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCostExplanation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCostExplanation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCostExplanation.Location = New System.Drawing.Point(8, 121)
        Me.lblCostExplanation.Name = "lblCostExplanation"
        Me.lblCostExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCostExplanation.Size = New System.Drawing.Size(394, 64)
        Me.lblCostExplanation.TabIndex = 4
        Me.lblCostExplanation.Text = "Note that your cost is cost/unit volume. For example, if your coordinate system " & _
            "is in feet your cost should be entered as the cost per cubic foot (per square foo" & _
            "t for 2d)."
        Me.ToolTip1.SetToolTip(Me.lblCostExplanation, "The total cost to remediate a single block as defined in the Geospatial Tab.")
        '
        'lblCost
        '
        Me.lblCost.BackColor = System.Drawing.Color.White
        Me.lblCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCost.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCost.Location = New System.Drawing.Point(8, 25)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCost.Size = New System.Drawing.Size(174, 27)
        Me.lblCost.TabIndex = 2
        Me.lblCost.Text = "Contaminated Media Cost"
        Me.ToolTip1.SetToolTip(Me.lblCost, "The total cost to remediate a single unit volume of contaminated media (eg 1 cubi" & _
            "c meter, 1 cubic foot, or whatever your spatial units are in)")
        '
        'lblOverbudernCost
        '
        Me.lblOverbudernCost.BackColor = System.Drawing.Color.White
        Me.lblOverbudernCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOverbudernCost.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverbudernCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOverbudernCost.Location = New System.Drawing.Point(8, 64)
        Me.lblOverbudernCost.Name = "lblOverbudernCost"
        Me.lblOverbudernCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOverbudernCost.Size = New System.Drawing.Size(174, 25)
        Me.lblOverbudernCost.TabIndex = 5
        Me.lblOverbudernCost.Text = "Overburden Cost"
        Me.ToolTip1.SetToolTip(Me.lblOverbudernCost, "The total cost to remove and manage a single unit volume of uncontaminated media " & _
            "(eg 1 cubic meter, 1 cubic foot, or whatever your spatial units are in) in order" & _
            " to reach contaminated zone.")
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(8, 256)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(72, 32)
        Me.cmdHelp.TabIndex = 3
        Me.cmdHelp.Tag = "Set_Cost_Information.htm"
        Me.cmdHelp.Text = "Help"
        '
        'CostInformationFrame
        '
        Me.CostInformationFrame.BackColor = System.Drawing.Color.White
        Me.CostInformationFrame.Controls.Add(Me.txtCostPerOverburdenUnitVolume)
        Me.CostInformationFrame.Controls.Add(Me.lblOverbudernCost)
        Me.CostInformationFrame.Controls.Add(Me.txtCostPerContaminatedUnitVolume)
        Me.CostInformationFrame.Controls.Add(Me.lblCostExplanation)
        Me.CostInformationFrame.Controls.Add(Me.lblCost)
        Me.CostInformationFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CostInformationFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CostInformationFrame.Location = New System.Drawing.Point(7, 9)
        Me.CostInformationFrame.Name = "CostInformationFrame"
        Me.CostInformationFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CostInformationFrame.Size = New System.Drawing.Size(408, 192)
        Me.CostInformationFrame.TabIndex = 0
        Me.CostInformationFrame.TabStop = False
        Me.CostInformationFrame.Text = "Cost per Unit Volume"
        '
        'txtCostPerOverburdenUnitVolume
        '
        Me.txtCostPerOverburdenUnitVolume.AcceptsReturn = True
        Me.txtCostPerOverburdenUnitVolume.AutoSize = False
        Me.txtCostPerOverburdenUnitVolume.BackColor = System.Drawing.Color.White
        Me.txtCostPerOverburdenUnitVolume.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCostPerOverburdenUnitVolume.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCostPerOverburdenUnitVolume.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCostPerOverburdenUnitVolume.Location = New System.Drawing.Point(184, 57)
        Me.txtCostPerOverburdenUnitVolume.MaxLength = 0
        Me.txtCostPerOverburdenUnitVolume.Name = "txtCostPerOverburdenUnitVolume"
        Me.txtCostPerOverburdenUnitVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCostPerOverburdenUnitVolume.Size = New System.Drawing.Size(104, 24)
        Me.txtCostPerOverburdenUnitVolume.TabIndex = 6
        Me.txtCostPerOverburdenUnitVolume.Text = ""
        '
        'txtCostPerContaminatedUnitVolume
        '
        Me.txtCostPerContaminatedUnitVolume.AcceptsReturn = True
        Me.txtCostPerContaminatedUnitVolume.AutoSize = False
        Me.txtCostPerContaminatedUnitVolume.BackColor = System.Drawing.Color.White
        Me.txtCostPerContaminatedUnitVolume.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCostPerContaminatedUnitVolume.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCostPerContaminatedUnitVolume.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCostPerContaminatedUnitVolume.Location = New System.Drawing.Point(184, 25)
        Me.txtCostPerContaminatedUnitVolume.MaxLength = 0
        Me.txtCostPerContaminatedUnitVolume.Name = "txtCostPerContaminatedUnitVolume"
        Me.txtCostPerContaminatedUnitVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCostPerContaminatedUnitVolume.Size = New System.Drawing.Size(104, 24)
        Me.txtCostPerContaminatedUnitVolume.TabIndex = 1
        Me.txtCostPerContaminatedUnitVolume.Text = ""
        '
        'frmStepCost
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(424, 582)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.CostInformationFrame)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(278, 226)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepCost"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cost Parameters"
        Me.CostInformationFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents txtCostPerOverburdenUnitVolume As System.Windows.Forms.TextBox
    Public WithEvents lblOverbudernCost As System.Windows.Forms.Label
    Public WithEvents CostInformationFrame As System.Windows.Forms.GroupBox
    Public WithEvents lblCost As System.Windows.Forms.Label
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents lblCostExplanation As System.Windows.Forms.Label
    Public WithEvents txtCostPerContaminatedUnitVolume As System.Windows.Forms.TextBox
#End Region 
End Class
