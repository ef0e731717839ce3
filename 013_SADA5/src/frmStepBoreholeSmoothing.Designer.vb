<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStepBoreholeSmoothing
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepBoreholeSmoothing))
        Me.txtAveragingWindowSize = New System.Windows.Forms.TextBox
        Me.txtIntervalSize = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtHorizontalAveragingTolerance = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblExtrapolation = New System.Windows.Forms.Label
        Me.lblUnIncludedData = New System.Windows.Forms.Label
        Me.cmbStartOptions = New System.Windows.Forms.ComboBox
        Me.cmbExtrapolationOption = New System.Windows.Forms.ComboBox
        Me.cmbUnincludedOption = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'txtAveragingWindowSize
        '
        Me.txtAveragingWindowSize.Location = New System.Drawing.Point(216, 57)
        Me.txtAveragingWindowSize.Name = "txtAveragingWindowSize"
        Me.txtAveragingWindowSize.Size = New System.Drawing.Size(216, 22)
        Me.txtAveragingWindowSize.TabIndex = 0
        Me.txtAveragingWindowSize.Text = ""
        '
        'txtIntervalSize
        '
        Me.txtIntervalSize.Location = New System.Drawing.Point(216, 24)
        Me.txtIntervalSize.Name = "txtIntervalSize"
        Me.txtIntervalSize.Size = New System.Drawing.Size(216, 22)
        Me.txtIntervalSize.TabIndex = 1
        Me.txtIntervalSize.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Average every ...."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Moving Window Size"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(48, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Horizontal Tolerance"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHorizontalAveragingTolerance
        '
        Me.txtHorizontalAveragingTolerance.Location = New System.Drawing.Point(216, 88)
        Me.txtHorizontalAveragingTolerance.Name = "txtHorizontalAveragingTolerance"
        Me.txtHorizontalAveragingTolerance.Size = New System.Drawing.Size(216, 22)
        Me.txtHorizontalAveragingTolerance.TabIndex = 5
        Me.txtHorizontalAveragingTolerance.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 272)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(424, 304)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "The ""Average every..."" is the vertical spacing of averaged points down the boreh" & _
        "ole.  The moving window size defines how far above and below the averaging poin" & _
        "ts SADA will look to find real data to average. The horizontal tolerance allows" & _
        " it to consider the fact that sometimes borehole x and y values are not always " & _
        "reported with exactly the same values at each location. Start smoothing - the m" & _
        "oving window average can begin at the top of the top most layer or at the top o" & _
        "f each borehole.  Extrapolation - for each averaging point you can require that" & _
        " before the point is averaged it must have data above and below it.  Alternativ" & _
        "ely you can choose to average with data only on one side. For Unincluded Data, " & _
        "these are points excluded by polygons or inactive layers. You can smooth them, " & _
        "drop them entirely, or keep their values as is."
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Location = New System.Drawing.Point(320, 632)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(104, 32)
        Me.cmdHelp.TabIndex = 7
        Me.cmdHelp.Tag = "Set_smoothing_parameters.htm"
        Me.cmdHelp.Text = "Help"
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(56, 120)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(160, 24)
        Me.lblStart.TabIndex = 8
        Me.lblStart.Text = "Start Smoothing"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExtrapolation
        '
        Me.lblExtrapolation.Location = New System.Drawing.Point(56, 152)
        Me.lblExtrapolation.Name = "lblExtrapolation"
        Me.lblExtrapolation.Size = New System.Drawing.Size(160, 24)
        Me.lblExtrapolation.TabIndex = 9
        Me.lblExtrapolation.Text = "Extrapolation Option"
        Me.lblExtrapolation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUnIncludedData
        '
        Me.lblUnIncludedData.Location = New System.Drawing.Point(48, 184)
        Me.lblUnIncludedData.Name = "lblUnIncludedData"
        Me.lblUnIncludedData.Size = New System.Drawing.Size(160, 24)
        Me.lblUnIncludedData.TabIndex = 10
        Me.lblUnIncludedData.Text = "Unincluded Data"
        Me.lblUnIncludedData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbStartOptions
        '
        Me.cmbStartOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartOptions.Items.AddRange(New Object() {"Start At Top Layer", "Start At Top Of Borehole"})
        Me.cmbStartOptions.Location = New System.Drawing.Point(216, 120)
        Me.cmbStartOptions.Name = "cmbStartOptions"
        Me.cmbStartOptions.Size = New System.Drawing.Size(216, 24)
        Me.cmbStartOptions.TabIndex = 11
        '
        'cmbExtrapolationOption
        '
        Me.cmbExtrapolationOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExtrapolationOption.Items.AddRange(New Object() {"Must Have Data Above and Below", "Must Have Data Either Above or Below"})
        Me.cmbExtrapolationOption.Location = New System.Drawing.Point(216, 152)
        Me.cmbExtrapolationOption.Name = "cmbExtrapolationOption"
        Me.cmbExtrapolationOption.Size = New System.Drawing.Size(216, 24)
        Me.cmbExtrapolationOption.TabIndex = 12
        '
        'cmbUnincludedOption
        '
        Me.cmbUnincludedOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnincludedOption.Items.AddRange(New Object() {"Smooth Unincluded Data", "Drop Unincluded Data", "Preserve Unincluded Data AS IS"})
        Me.cmbUnincludedOption.Location = New System.Drawing.Point(216, 184)
        Me.cmbUnincludedOption.Name = "cmbUnincludedOption"
        Me.cmbUnincludedOption.Size = New System.Drawing.Size(216, 24)
        Me.cmbUnincludedOption.TabIndex = 13
        '
        'frmStepBoreholeSmoothing
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(448, 723)
        Me.Controls.Add(Me.cmbUnincludedOption)
        Me.Controls.Add(Me.cmbExtrapolationOption)
        Me.Controls.Add(Me.cmbStartOptions)
        Me.Controls.Add(Me.lblUnIncludedData)
        Me.Controls.Add(Me.lblExtrapolation)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtHorizontalAveragingTolerance)
        Me.Controls.Add(Me.txtIntervalSize)
        Me.Controls.Add(Me.txtAveragingWindowSize)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepBoreholeSmoothing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Borehole Smoothing Parameters"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblUnIncludedData As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblExtrapolation As System.Windows.Forms.Label
    Friend WithEvents txtAveragingWindowSize As System.Windows.Forms.TextBox
    Friend WithEvents cmbStartOptions As System.Windows.Forms.ComboBox
    Friend WithEvents cmbExtrapolationOption As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnincludedOption As System.Windows.Forms.ComboBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtIntervalSize As System.Windows.Forms.TextBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents txtHorizontalAveragingTolerance As System.Windows.Forms.TextBox
End Class
