Option Strict Off
Option Explicit On
Partial Class frmStepSaveModelResult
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

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepSaveModelResult))
        Me.cmdSaveModelResults = New System.Windows.Forms.Button
        Me.cmdDeleteSimulationResult = New System.Windows.Forms.Button
        Me.cmdSaveSimulationResult = New System.Windows.Forms.Button
        Me.cmbSimulationResult = New System.Windows.Forms.ComboBox
        Me.lblSimulationResult = New System.Windows.Forms.Label
        Me.cmdConvertToUserDefined = New System.Windows.Forms.Button
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdSaveModelResults
        '
        Me.cmdSaveModelResults.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveModelResults.Location = New System.Drawing.Point(8, 16)
        Me.cmdSaveModelResults.Name = "cmdSaveModelResults"
        Me.cmdSaveModelResults.Size = New System.Drawing.Size(152, 24)
        Me.cmdSaveModelResults.TabIndex = 3
        Me.cmdSaveModelResults.Text = "Save Model Result"
        '
        'cmdDeleteSimulationResult
        '
        Me.cmdDeleteSimulationResult.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteSimulationResult.Location = New System.Drawing.Point(304, 48)
        Me.cmdDeleteSimulationResult.Name = "cmdDeleteSimulationResult"
        Me.cmdDeleteSimulationResult.Size = New System.Drawing.Size(80, 24)
        Me.cmdDeleteSimulationResult.TabIndex = 8
        Me.cmdDeleteSimulationResult.Text = "Delete"
        '
        'cmdSaveSimulationResult
        '
        Me.cmdSaveSimulationResult.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveSimulationResult.Location = New System.Drawing.Point(216, 48)
        Me.cmdSaveSimulationResult.Name = "cmdSaveSimulationResult"
        Me.cmdSaveSimulationResult.Size = New System.Drawing.Size(80, 24)
        Me.cmdSaveSimulationResult.TabIndex = 7
        Me.cmdSaveSimulationResult.Text = "Store"
        '
        'cmbSimulationResult
        '
        Me.cmbSimulationResult.Location = New System.Drawing.Point(160, 8)
        Me.cmbSimulationResult.Name = "cmbSimulationResult"
        Me.cmbSimulationResult.Size = New System.Drawing.Size(224, 24)
        Me.cmbSimulationResult.TabIndex = 6
        '
        'lblSimulationResult
        '
        Me.lblSimulationResult.Location = New System.Drawing.Point(8, 16)
        Me.lblSimulationResult.Name = "lblSimulationResult"
        Me.lblSimulationResult.Size = New System.Drawing.Size(144, 24)
        Me.lblSimulationResult.TabIndex = 5
        Me.lblSimulationResult.Text = "Simulation Result"
        '
        'cmdConvertToUserDefined
        '
        Me.cmdConvertToUserDefined.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConvertToUserDefined.Location = New System.Drawing.Point(8, 48)
        Me.cmdConvertToUserDefined.Name = "cmdConvertToUserDefined"
        Me.cmdConvertToUserDefined.Size = New System.Drawing.Size(200, 24)
        Me.cmdConvertToUserDefined.TabIndex = 9
        Me.cmdConvertToUserDefined.Text = "Convert To Editable Model"
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(8, 96)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(62, 23)
        Me.cmdStepHelp.TabIndex = 100
        Me.cmdStepHelp.Tag = "Manage_Model_Results.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'frmStepSaveModelResult
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(456, 572)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.cmdConvertToUserDefined)
        Me.Controls.Add(Me.cmdDeleteSimulationResult)
        Me.Controls.Add(Me.cmdSaveSimulationResult)
        Me.Controls.Add(Me.cmbSimulationResult)
        Me.Controls.Add(Me.lblSimulationResult)
        Me.Controls.Add(Me.cmdSaveModelResults)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepSaveModelResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Save Modeling Results"
        Me.ResumeLayout(False)

    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents cmdSaveModelResults As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteSimulationResult As System.Windows.Forms.Button
    Friend WithEvents cmdSaveSimulationResult As System.Windows.Forms.Button
    Friend WithEvents cmbSimulationResult As System.Windows.Forms.ComboBox
    Friend WithEvents lblSimulationResult As System.Windows.Forms.Label
    Friend WithEvents cmdConvertToUserDefined As System.Windows.Forms.Button
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
#End Region 
End Class
