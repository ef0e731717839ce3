Partial Class frmStepDataEntry
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepDataEntry))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.chkAssumeLogNormal = New System.Windows.Forms.CheckBox
        Me.DateFrame = New System.Windows.Forms.GroupBox
        Me.Command7 = New System.Windows.Forms.Button
        Me.cmbRecentDates = New System.Windows.Forms.ComboBox
        Me.optAllDates = New System.Windows.Forms.RadioButton
        Me.Command6 = New System.Windows.Forms.Button
        Me.optDateRange = New System.Windows.Forms.RadioButton
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.optDuplicateTie_UseMinimum = New System.Windows.Forms.RadioButton
        Me.optDuplicateTie_UseAverage = New System.Windows.Forms.RadioButton
        Me.optDuplicateTie_UseMaximum = New System.Windows.Forms.RadioButton
        Me.optDuplicateData_UseAll = New System.Windows.Forms.RadioButton
        Me.optDuplicateData_UseOnlyDetected = New System.Windows.Forms.RadioButton
        Me.optDuplicateData_UseMostRecent = New System.Windows.Forms.RadioButton
        Me.optDuplicateData_UseMostRecentDetect = New System.Windows.Forms.RadioButton
        Me.NonDetectFrame = New System.Windows.Forms.GroupBox
        Me.optNonDetects_UseFull = New System.Windows.Forms.RadioButton
        Me.optNonDetects_UseHalf = New System.Windows.Forms.RadioButton
        Me.optNonDetects_UseZero = New System.Windows.Forms.RadioButton
        Me.chkShowLogValues = New System.Windows.Forms.CheckBox
        Me.DateFrame.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.NonDetectFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(8, 505)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(62, 21)
        Me.cmdHelp.TabIndex = 21
        Me.cmdHelp.Tag = "See_the_Data_Step.htm"
        Me.cmdHelp.Text = "Help"
        '
        'chkAssumeLogNormal
        '
        Me.chkAssumeLogNormal.BackColor = System.Drawing.Color.White
        Me.chkAssumeLogNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAssumeLogNormal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAssumeLogNormal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAssumeLogNormal.Location = New System.Drawing.Point(8, 432)
        Me.chkAssumeLogNormal.Name = "chkAssumeLogNormal"
        Me.chkAssumeLogNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAssumeLogNormal.Size = New System.Drawing.Size(264, 20)
        Me.chkAssumeLogNormal.TabIndex = 19
        Me.chkAssumeLogNormal.Text = "Assume lognormal for risk modeling"
        '
        'DateFrame
        '
        Me.DateFrame.BackColor = System.Drawing.Color.White
        Me.DateFrame.Controls.Add(Me.Command7)
        Me.DateFrame.Controls.Add(Me.cmbRecentDates)
        Me.DateFrame.Controls.Add(Me.optAllDates)
        Me.DateFrame.Controls.Add(Me.Command6)
        Me.DateFrame.Controls.Add(Me.optDateRange)
        Me.DateFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateFrame.Location = New System.Drawing.Point(8, 10)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DateFrame.Size = New System.Drawing.Size(261, 100)
        Me.DateFrame.TabIndex = 13
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Date Query"
        '
        'Command7
        '
        Me.Command7.BackColor = System.Drawing.SystemColors.Control
        Me.Command7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command7.Location = New System.Drawing.Point(192, 69)
        Me.Command7.Name = "Command7"
        Me.Command7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command7.Size = New System.Drawing.Size(59, 21)
        Me.Command7.TabIndex = 18
        Me.Command7.Text = "Delete"
        '
        'cmbRecentDates
        '
        Me.cmbRecentDates.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRecentDates.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRecentDates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRecentDates.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRecentDates.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRecentDates.Location = New System.Drawing.Point(96, 39)
        Me.cmbRecentDates.Name = "cmbRecentDates"
        Me.cmbRecentDates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRecentDates.Size = New System.Drawing.Size(155, 24)
        Me.cmbRecentDates.TabIndex = 17
        '
        'optAllDates
        '
        Me.optAllDates.BackColor = System.Drawing.Color.White
        Me.optAllDates.Checked = True
        Me.optAllDates.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAllDates.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAllDates.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAllDates.Location = New System.Drawing.Point(10, 17)
        Me.optAllDates.Name = "optAllDates"
        Me.optAllDates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAllDates.Size = New System.Drawing.Size(68, 21)
        Me.optAllDates.TabIndex = 16
        Me.optAllDates.TabStop = True
        Me.optAllDates.Text = "All"
        '
        'Command6
        '
        Me.Command6.BackColor = System.Drawing.SystemColors.Control
        Me.Command6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command6.Location = New System.Drawing.Point(115, 69)
        Me.Command6.Name = "Command6"
        Me.Command6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command6.Size = New System.Drawing.Size(59, 21)
        Me.Command6.TabIndex = 15
        Me.Command6.Text = "Add"
        '
        'optDateRange
        '
        Me.optDateRange.BackColor = System.Drawing.Color.White
        Me.optDateRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDateRange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDateRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDateRange.Location = New System.Drawing.Point(10, 39)
        Me.optDateRange.Name = "optDateRange"
        Me.optDateRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDateRange.Size = New System.Drawing.Size(76, 21)
        Me.optDateRange.TabIndex = 14
        Me.optDateRange.TabStop = True
        Me.optDateRange.Text = "Interval"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.White
        Me.Frame3.Controls.Add(Me.Frame4)
        Me.Frame3.Controls.Add(Me.optDuplicateData_UseAll)
        Me.Frame3.Controls.Add(Me.optDuplicateData_UseOnlyDetected)
        Me.Frame3.Controls.Add(Me.optDuplicateData_UseMostRecent)
        Me.Frame3.Controls.Add(Me.optDuplicateData_UseMostRecentDetect)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(10, 117)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(259, 212)
        Me.Frame3.TabIndex = 4
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Duplicate Data"
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.optDuplicateTie_UseMinimum)
        Me.Frame4.Controls.Add(Me.optDuplicateTie_UseAverage)
        Me.Frame4.Controls.Add(Me.optDuplicateTie_UseMaximum)
        Me.Frame4.Location = New System.Drawing.Point(10, 112)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(230, 89)
        Me.Frame4.TabIndex = 10
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Tie Breakers"
        '
        'optDuplicateTie_UseMinimum
        '
        Me.optDuplicateTie_UseMinimum.BackColor = System.Drawing.Color.White
        Me.optDuplicateTie_UseMinimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplicateTie_UseMinimum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDuplicateTie_UseMinimum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplicateTie_UseMinimum.Location = New System.Drawing.Point(8, 64)
        Me.optDuplicateTie_UseMinimum.Name = "optDuplicateTie_UseMinimum"
        Me.optDuplicateTie_UseMinimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplicateTie_UseMinimum.Size = New System.Drawing.Size(134, 16)
        Me.optDuplicateTie_UseMinimum.TabIndex = 15
        Me.optDuplicateTie_UseMinimum.TabStop = True
        Me.optDuplicateTie_UseMinimum.Text = "Use minimum"
        '
        'optDuplicateTie_UseAverage
        '
        Me.optDuplicateTie_UseAverage.BackColor = System.Drawing.Color.White
        Me.optDuplicateTie_UseAverage.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplicateTie_UseAverage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDuplicateTie_UseAverage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplicateTie_UseAverage.Location = New System.Drawing.Point(8, 41)
        Me.optDuplicateTie_UseAverage.Name = "optDuplicateTie_UseAverage"
        Me.optDuplicateTie_UseAverage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplicateTie_UseAverage.Size = New System.Drawing.Size(126, 21)
        Me.optDuplicateTie_UseAverage.TabIndex = 14
        Me.optDuplicateTie_UseAverage.TabStop = True
        Me.optDuplicateTie_UseAverage.Text = "Use average"
        '
        'optDuplicateTie_UseMaximum
        '
        Me.optDuplicateTie_UseMaximum.BackColor = System.Drawing.Color.White
        Me.optDuplicateTie_UseMaximum.Checked = True
        Me.optDuplicateTie_UseMaximum.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplicateTie_UseMaximum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDuplicateTie_UseMaximum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplicateTie_UseMaximum.Location = New System.Drawing.Point(8, 20)
        Me.optDuplicateTie_UseMaximum.Name = "optDuplicateTie_UseMaximum"
        Me.optDuplicateTie_UseMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplicateTie_UseMaximum.Size = New System.Drawing.Size(116, 21)
        Me.optDuplicateTie_UseMaximum.TabIndex = 13
        Me.optDuplicateTie_UseMaximum.TabStop = True
        Me.optDuplicateTie_UseMaximum.Text = "Use maximum"
        '
        'optDuplicateData_UseAll
        '
        Me.optDuplicateData_UseAll.BackColor = System.Drawing.Color.White
        Me.optDuplicateData_UseAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplicateData_UseAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDuplicateData_UseAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplicateData_UseAll.Location = New System.Drawing.Point(10, 18)
        Me.optDuplicateData_UseAll.Name = "optDuplicateData_UseAll"
        Me.optDuplicateData_UseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplicateData_UseAll.Size = New System.Drawing.Size(135, 21)
        Me.optDuplicateData_UseAll.TabIndex = 8
        Me.optDuplicateData_UseAll.TabStop = True
        Me.optDuplicateData_UseAll.Text = "Use all values."
        '
        'optDuplicateData_UseOnlyDetected
        '
        Me.optDuplicateData_UseOnlyDetected.BackColor = System.Drawing.Color.White
        Me.optDuplicateData_UseOnlyDetected.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplicateData_UseOnlyDetected.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDuplicateData_UseOnlyDetected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplicateData_UseOnlyDetected.Location = New System.Drawing.Point(10, 39)
        Me.optDuplicateData_UseOnlyDetected.Name = "optDuplicateData_UseOnlyDetected"
        Me.optDuplicateData_UseOnlyDetected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplicateData_UseOnlyDetected.Size = New System.Drawing.Size(183, 21)
        Me.optDuplicateData_UseOnlyDetected.TabIndex = 7
        Me.optDuplicateData_UseOnlyDetected.TabStop = True
        Me.optDuplicateData_UseOnlyDetected.Text = "Use only detected values."
        '
        'optDuplicateData_UseMostRecent
        '
        Me.optDuplicateData_UseMostRecent.BackColor = System.Drawing.Color.White
        Me.optDuplicateData_UseMostRecent.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplicateData_UseMostRecent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDuplicateData_UseMostRecent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplicateData_UseMostRecent.Location = New System.Drawing.Point(10, 59)
        Me.optDuplicateData_UseMostRecent.Name = "optDuplicateData_UseMostRecent"
        Me.optDuplicateData_UseMostRecent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplicateData_UseMostRecent.Size = New System.Drawing.Size(222, 21)
        Me.optDuplicateData_UseMostRecent.TabIndex = 6
        Me.optDuplicateData_UseMostRecent.TabStop = True
        Me.optDuplicateData_UseMostRecent.Text = "Use most recent value."
        '
        'optDuplicateData_UseMostRecentDetect
        '
        Me.optDuplicateData_UseMostRecentDetect.BackColor = System.Drawing.Color.White
        Me.optDuplicateData_UseMostRecentDetect.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplicateData_UseMostRecentDetect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDuplicateData_UseMostRecentDetect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplicateData_UseMostRecentDetect.Location = New System.Drawing.Point(10, 79)
        Me.optDuplicateData_UseMostRecentDetect.Name = "optDuplicateData_UseMostRecentDetect"
        Me.optDuplicateData_UseMostRecentDetect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplicateData_UseMostRecentDetect.Size = New System.Drawing.Size(238, 21)
        Me.optDuplicateData_UseMostRecentDetect.TabIndex = 5
        Me.optDuplicateData_UseMostRecentDetect.TabStop = True
        Me.optDuplicateData_UseMostRecentDetect.Text = "Use most recent detected value."
        '
        'NonDetectFrame
        '
        Me.NonDetectFrame.BackColor = System.Drawing.Color.White
        Me.NonDetectFrame.Controls.Add(Me.optNonDetects_UseFull)
        Me.NonDetectFrame.Controls.Add(Me.optNonDetects_UseHalf)
        Me.NonDetectFrame.Controls.Add(Me.optNonDetects_UseZero)
        Me.NonDetectFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NonDetectFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NonDetectFrame.Location = New System.Drawing.Point(8, 336)
        Me.NonDetectFrame.Name = "NonDetectFrame"
        Me.NonDetectFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NonDetectFrame.Size = New System.Drawing.Size(258, 90)
        Me.NonDetectFrame.TabIndex = 0
        Me.NonDetectFrame.TabStop = False
        Me.NonDetectFrame.Text = "Non Detects"
        '
        'optNonDetects_UseFull
        '
        Me.optNonDetects_UseFull.BackColor = System.Drawing.Color.White
        Me.optNonDetects_UseFull.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNonDetects_UseFull.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNonDetects_UseFull.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNonDetects_UseFull.Location = New System.Drawing.Point(10, 59)
        Me.optNonDetects_UseFull.Name = "optNonDetects_UseFull"
        Me.optNonDetects_UseFull.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNonDetects_UseFull.Size = New System.Drawing.Size(193, 21)
        Me.optNonDetects_UseFull.TabIndex = 3
        Me.optNonDetects_UseFull.TabStop = True
        Me.optNonDetects_UseFull.Text = "Use the full detection limit."
        '
        'optNonDetects_UseHalf
        '
        Me.optNonDetects_UseHalf.BackColor = System.Drawing.Color.White
        Me.optNonDetects_UseHalf.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNonDetects_UseHalf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNonDetects_UseHalf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNonDetects_UseHalf.Location = New System.Drawing.Point(10, 39)
        Me.optNonDetects_UseHalf.Name = "optNonDetects_UseHalf"
        Me.optNonDetects_UseHalf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNonDetects_UseHalf.Size = New System.Drawing.Size(193, 21)
        Me.optNonDetects_UseHalf.TabIndex = 2
        Me.optNonDetects_UseHalf.TabStop = True
        Me.optNonDetects_UseHalf.Text = "Use half the detection limit."
        '
        'optNonDetects_UseZero
        '
        Me.optNonDetects_UseZero.BackColor = System.Drawing.Color.White
        Me.optNonDetects_UseZero.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNonDetects_UseZero.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNonDetects_UseZero.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNonDetects_UseZero.Location = New System.Drawing.Point(11, 20)
        Me.optNonDetects_UseZero.Name = "optNonDetects_UseZero"
        Me.optNonDetects_UseZero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNonDetects_UseZero.Size = New System.Drawing.Size(193, 21)
        Me.optNonDetects_UseZero.TabIndex = 1
        Me.optNonDetects_UseZero.TabStop = True
        Me.optNonDetects_UseZero.Text = "Use zero"
        '
        'chkShowLogValues
        '
        Me.chkShowLogValues.BackColor = System.Drawing.Color.White
        Me.chkShowLogValues.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowLogValues.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowLogValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowLogValues.Location = New System.Drawing.Point(8, 457)
        Me.chkShowLogValues.Name = "chkShowLogValues"
        Me.chkShowLogValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowLogValues.Size = New System.Drawing.Size(280, 19)
        Me.chkShowLogValues.TabIndex = 22
        Me.chkShowLogValues.Text = "Show data plot with natural log values"
        '
        'frmStepDataEntry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(296, 600)
        Me.Controls.Add(Me.chkShowLogValues)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.chkAssumeLogNormal)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.NonDetectFrame)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(513, 186)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepDataEntry"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Data Query"
        Me.DateFrame.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.NonDetectFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents chkAssumeLogNormal As System.Windows.Forms.CheckBox
    Public WithEvents DateFrame As System.Windows.Forms.GroupBox
    Public WithEvents Command7 As System.Windows.Forms.Button
    Public WithEvents cmbRecentDates As System.Windows.Forms.ComboBox
    Public WithEvents optAllDates As System.Windows.Forms.RadioButton
    Public WithEvents Command6 As System.Windows.Forms.Button
    Public WithEvents optDateRange As System.Windows.Forms.RadioButton
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents optDuplicateData_UseAll As System.Windows.Forms.RadioButton
    Public WithEvents optDuplicateData_UseOnlyDetected As System.Windows.Forms.RadioButton
    Public WithEvents optDuplicateData_UseMostRecent As System.Windows.Forms.RadioButton
    Public WithEvents optDuplicateData_UseMostRecentDetect As System.Windows.Forms.RadioButton
    Public WithEvents NonDetectFrame As System.Windows.Forms.GroupBox
    Public WithEvents optNonDetects_UseFull As System.Windows.Forms.RadioButton
    Public WithEvents optNonDetects_UseHalf As System.Windows.Forms.RadioButton
    Public WithEvents optNonDetects_UseZero As System.Windows.Forms.RadioButton
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents optDuplicateTie_UseMinimum As System.Windows.Forms.RadioButton
    Public WithEvents optDuplicateTie_UseAverage As System.Windows.Forms.RadioButton
    Public WithEvents optDuplicateTie_UseMaximum As System.Windows.Forms.RadioButton
    Public WithEvents chkShowLogValues As System.Windows.Forms.CheckBox
#End Region
End Class
