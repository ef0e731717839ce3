<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrossValidationSummary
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
    Friend WithEvents lblMean As System.Windows.Forms.Label
    Friend WithEvents lblAbsoluteMean As System.Windows.Forms.Label
    Friend WithEvents lblMeanSquaredError As System.Windows.Forms.Label
    Friend WithEvents lblUnestimated As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCrossValidationSummary))
        Me.lblMean = New System.Windows.Forms.Label
        Me.lblAbsoluteMean = New System.Windows.Forms.Label
        Me.lblMeanSquaredError = New System.Windows.Forms.Label
        Me.lblUnestimated = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMean
        '
        Me.lblMean.AutoSize = True
        Me.lblMean.Location = New System.Drawing.Point(24, 16)
        Me.lblMean.Name = "lblMean"
        Me.lblMean.Size = New System.Drawing.Size(45, 18)
        Me.lblMean.TabIndex = 0
        Me.lblMean.Text = "Label1"
        Me.lblMean.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAbsoluteMean
        '
        Me.lblAbsoluteMean.AutoSize = True
        Me.lblAbsoluteMean.Location = New System.Drawing.Point(24, 48)
        Me.lblAbsoluteMean.Name = "lblAbsoluteMean"
        Me.lblAbsoluteMean.Size = New System.Drawing.Size(45, 18)
        Me.lblAbsoluteMean.TabIndex = 1
        Me.lblAbsoluteMean.Text = "Label2"
        Me.lblAbsoluteMean.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMeanSquaredError
        '
        Me.lblMeanSquaredError.AutoSize = True
        Me.lblMeanSquaredError.Location = New System.Drawing.Point(24, 80)
        Me.lblMeanSquaredError.Name = "lblMeanSquaredError"
        Me.lblMeanSquaredError.Size = New System.Drawing.Size(45, 18)
        Me.lblMeanSquaredError.TabIndex = 2
        Me.lblMeanSquaredError.Text = "Label3"
        Me.lblMeanSquaredError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnestimated
        '
        Me.lblUnestimated.AutoSize = True
        Me.lblUnestimated.Location = New System.Drawing.Point(24, 112)
        Me.lblUnestimated.Name = "lblUnestimated"
        Me.lblUnestimated.Size = New System.Drawing.Size(45, 18)
        Me.lblUnestimated.TabIndex = 3
        Me.lblUnestimated.Text = "Label4"
        Me.lblUnestimated.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(216, 176)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(72, 24)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(304, 176)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(72, 24)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Tag = "Cross_Validation.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmCrossValidationSummary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(400, 208)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblUnestimated)
        Me.Controls.Add(Me.lblMeanSquaredError)
        Me.Controls.Add(Me.lblAbsoluteMean)
        Me.Controls.Add(Me.lblMean)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCrossValidationSummary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cross Validation Summaries"
        Me.ResumeLayout(False)

    End Sub
End Class
