Partial Public Class frmStepCrossValidation
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

#Region "Declarations used by the Windows Form Designer"
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdCrossValidate As System.Windows.Forms.Button
    Public WithEvents frameCrossValidation As System.Windows.Forms.GroupBox
    Public WithEvents optPlotError As System.Windows.Forms.RadioButton
    Public WithEvents optPlotAbsoluteError As System.Windows.Forms.RadioButton
    Public WithEvents optPlotPercentageError As System.Windows.Forms.RadioButton
    Public WithEvents cmdHelp As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepCrossValidation))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.frameCrossValidation = New System.Windows.Forms.GroupBox()
        Me.cmdCrossValidate = New System.Windows.Forms.Button()
        Me.optPlotError = New System.Windows.Forms.RadioButton()
        Me.optPlotAbsoluteError = New System.Windows.Forms.RadioButton()
        Me.optPlotPercentageError = New System.Windows.Forms.RadioButton()
        Me.frameCrossValidation.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(8, 159)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(72, 25)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Tag = "Cross_Validation_Step.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frameCrossValidation
        '
        Me.frameCrossValidation.BackColor = System.Drawing.Color.White
        Me.frameCrossValidation.Controls.Add(Me.cmdCrossValidate)
        Me.frameCrossValidation.Controls.Add(Me.optPlotError)
        Me.frameCrossValidation.Controls.Add(Me.optPlotAbsoluteError)
        Me.frameCrossValidation.Controls.Add(Me.optPlotPercentageError)
        Me.frameCrossValidation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameCrossValidation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameCrossValidation.Location = New System.Drawing.Point(5, 9)
        Me.frameCrossValidation.Name = "frameCrossValidation"
        Me.frameCrossValidation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameCrossValidation.Size = New System.Drawing.Size(221, 145)
        Me.frameCrossValidation.TabIndex = 0
        Me.frameCrossValidation.TabStop = False
        Me.frameCrossValidation.Text = "Cross Validation"
        '
        'cmdCrossValidate
        '
        Me.cmdCrossValidate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCrossValidate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCrossValidate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCrossValidate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCrossValidate.Location = New System.Drawing.Point(17, 103)
        Me.cmdCrossValidate.Name = "cmdCrossValidate"
        Me.cmdCrossValidate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCrossValidate.Size = New System.Drawing.Size(108, 29)
        Me.cmdCrossValidate.TabIndex = 4
        Me.cmdCrossValidate.Text = "Cross Validate"
        '
        'optPlotError
        '
        Me.optPlotError.BackColor = System.Drawing.Color.White
        Me.optPlotError.Checked = True
        Me.optPlotError.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPlotError.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlotError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlotError.Location = New System.Drawing.Point(18, 28)
        Me.optPlotError.Name = "optPlotError"
        Me.optPlotError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPlotError.Size = New System.Drawing.Size(143, 24)
        Me.optPlotError.TabIndex = 3
        Me.optPlotError.TabStop = True
        Me.optPlotError.Text = "Plot error"
        '
        'optPlotAbsoluteError
        '
        Me.optPlotAbsoluteError.BackColor = System.Drawing.Color.White
        Me.optPlotAbsoluteError.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPlotAbsoluteError.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlotAbsoluteError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlotAbsoluteError.Location = New System.Drawing.Point(18, 50)
        Me.optPlotAbsoluteError.Name = "optPlotAbsoluteError"
        Me.optPlotAbsoluteError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPlotAbsoluteError.Size = New System.Drawing.Size(143, 24)
        Me.optPlotAbsoluteError.TabIndex = 2
        Me.optPlotAbsoluteError.TabStop = True
        Me.optPlotAbsoluteError.Text = "Plot absolute error"
        '
        'optPlotPercentageError
        '
        Me.optPlotPercentageError.BackColor = System.Drawing.Color.White
        Me.optPlotPercentageError.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPlotPercentageError.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlotPercentageError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlotPercentageError.Location = New System.Drawing.Point(19, 73)
        Me.optPlotPercentageError.Name = "optPlotPercentageError"
        Me.optPlotPercentageError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPlotPercentageError.Size = New System.Drawing.Size(169, 23)
        Me.optPlotPercentageError.TabIndex = 1
        Me.optPlotPercentageError.TabStop = True
        Me.optPlotPercentageError.Text = "Plot percentage error"
        '
        'frmStepCrossValidation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(140, 582)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.frameCrossValidation)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(464, 242)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepCrossValidation"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cross Validation"
        Me.frameCrossValidation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
