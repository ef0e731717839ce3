Partial Class frmControlPanel
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmControlPanel))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.pbxInterview = New System.Windows.Forms.Panel
        Me.cmdShowMe = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me._lblStep_20 = New System.Windows.Forms.Label
        Me._lblStep_19 = New System.Windows.Forms.Label
        Me._lblStep_18 = New System.Windows.Forms.Label
        Me._lblStep_17 = New System.Windows.Forms.Label
        Me._lblStep_16 = New System.Windows.Forms.Label
        Me._lblStep_15 = New System.Windows.Forms.Label
        Me._lblStep_14 = New System.Windows.Forms.Label
        Me._lblStep_13 = New System.Windows.Forms.Label
        Me._lblStep_12 = New System.Windows.Forms.Label
        Me._lblStep_11 = New System.Windows.Forms.Label
        Me._lblStep_10 = New System.Windows.Forms.Label
        Me._lblStep_9 = New System.Windows.Forms.Label
        Me._lblStep_8 = New System.Windows.Forms.Label
        Me._lblStep_7 = New System.Windows.Forms.Label
        Me._lblStep_6 = New System.Windows.Forms.Label
        Me._lblStep_5 = New System.Windows.Forms.Label
        Me._lblStep_4 = New System.Windows.Forms.Label
        Me._lblStep_3 = New System.Windows.Forms.Label
        Me._lblStep_2 = New System.Windows.Forms.Label
        Me._lblStep_1 = New System.Windows.Forms.Label
        Me.cmdCopyToClipboard = New System.Windows.Forms.Button
        Me.PrintOnlyCommonDialog = New AxMSComDlg.AxCommonDialog
        Me.CommonDialog1 = New AxMSComDlg.AxCommonDialog
        Me.GeneralProgressBar = New AxComctlLib.AxProgressBar
        Me.LoadProgressBar = New AxComctlLib.AxProgressBar
        Me.lblProgressLabel = New System.Windows.Forms.Label
        Me.ImageList2 = New AxComctlLib.AxImageList
        Me.pbxInterview.SuspendLayout()
        CType(Me.PrintOnlyCommonDialog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GeneralProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LoadProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageList2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(64, 464)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(64, 24)
        Me.cmdHelp.TabIndex = 30
        Me.cmdHelp.Text = "Help"
        '
        'pbxInterview
        '
        Me.pbxInterview.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.pbxInterview.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pbxInterview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxInterview.Controls.Add(Me.cmdShowMe)
        Me.pbxInterview.Controls.Add(Me.cmdNext)
        Me.pbxInterview.Controls.Add(Me.cmdBack)
        Me.pbxInterview.Controls.Add(Me._lblStep_20)
        Me.pbxInterview.Controls.Add(Me._lblStep_19)
        Me.pbxInterview.Controls.Add(Me._lblStep_18)
        Me.pbxInterview.Controls.Add(Me._lblStep_17)
        Me.pbxInterview.Controls.Add(Me._lblStep_16)
        Me.pbxInterview.Controls.Add(Me._lblStep_15)
        Me.pbxInterview.Controls.Add(Me._lblStep_14)
        Me.pbxInterview.Controls.Add(Me._lblStep_13)
        Me.pbxInterview.Controls.Add(Me._lblStep_12)
        Me.pbxInterview.Controls.Add(Me._lblStep_11)
        Me.pbxInterview.Controls.Add(Me._lblStep_10)
        Me.pbxInterview.Controls.Add(Me._lblStep_9)
        Me.pbxInterview.Controls.Add(Me._lblStep_8)
        Me.pbxInterview.Controls.Add(Me._lblStep_7)
        Me.pbxInterview.Controls.Add(Me._lblStep_6)
        Me.pbxInterview.Controls.Add(Me._lblStep_5)
        Me.pbxInterview.Controls.Add(Me._lblStep_4)
        Me.pbxInterview.Controls.Add(Me._lblStep_3)
        Me.pbxInterview.Controls.Add(Me._lblStep_2)
        Me.pbxInterview.Controls.Add(Me._lblStep_1)
        Me.pbxInterview.Controls.Add(Me.cmdHelp)
        Me.pbxInterview.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxInterview.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxInterview.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxInterview.Location = New System.Drawing.Point(0, 0)
        Me.pbxInterview.Name = "pbxInterview"
        Me.pbxInterview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxInterview.Size = New System.Drawing.Size(208, 824)
        Me.pbxInterview.TabIndex = 5
        Me.pbxInterview.TabStop = True
        '
        'cmdShowMe
        '
        Me.cmdShowMe.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowMe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShowMe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowMe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShowMe.Location = New System.Drawing.Point(0, 496)
        Me.cmdShowMe.Name = "cmdShowMe"
        Me.cmdShowMe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShowMe.Size = New System.Drawing.Size(192, 26)
        Me.cmdShowMe.TabIndex = 8
        Me.cmdShowMe.Text = "Show The Results"
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(128, 464)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(65, 24)
        Me.cmdNext.TabIndex = 7
        Me.cmdNext.Text = "Next >>"
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBack.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBack.Location = New System.Drawing.Point(0, 464)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBack.Size = New System.Drawing.Size(65, 24)
        Me.cmdBack.TabIndex = 6
        Me.cmdBack.Text = "<<Back"
        '
        '_lblStep_20
        '
        Me._lblStep_20.AutoSize = True
        Me._lblStep_20.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_20.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_20.Location = New System.Drawing.Point(0, 374)
        Me._lblStep_20.Name = "_lblStep_20"
        Me._lblStep_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_20.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_20.TabIndex = 29
        Me._lblStep_20.Text = "Steps"
        Me._lblStep_20.Visible = False
        '
        '_lblStep_19
        '
        Me._lblStep_19.AutoSize = True
        Me._lblStep_19.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_19.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_19.Location = New System.Drawing.Point(0, 354)
        Me._lblStep_19.Name = "_lblStep_19"
        Me._lblStep_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_19.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_19.TabIndex = 28
        Me._lblStep_19.Text = "Steps"
        Me._lblStep_19.Visible = False
        '
        '_lblStep_18
        '
        Me._lblStep_18.AutoSize = True
        Me._lblStep_18.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_18.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_18.Location = New System.Drawing.Point(0, 335)
        Me._lblStep_18.Name = "_lblStep_18"
        Me._lblStep_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_18.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_18.TabIndex = 27
        Me._lblStep_18.Text = "Steps"
        Me._lblStep_18.Visible = False
        '
        '_lblStep_17
        '
        Me._lblStep_17.AutoSize = True
        Me._lblStep_17.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_17.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_17.Location = New System.Drawing.Point(0, 315)
        Me._lblStep_17.Name = "_lblStep_17"
        Me._lblStep_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_17.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_17.TabIndex = 26
        Me._lblStep_17.Text = "Steps"
        Me._lblStep_17.Visible = False
        '
        '_lblStep_16
        '
        Me._lblStep_16.AutoSize = True
        Me._lblStep_16.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_16.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_16.Location = New System.Drawing.Point(0, 295)
        Me._lblStep_16.Name = "_lblStep_16"
        Me._lblStep_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_16.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_16.TabIndex = 25
        Me._lblStep_16.Text = "Steps"
        Me._lblStep_16.Visible = False
        '
        '_lblStep_15
        '
        Me._lblStep_15.AutoSize = True
        Me._lblStep_15.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_15.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_15.Location = New System.Drawing.Point(0, 276)
        Me._lblStep_15.Name = "_lblStep_15"
        Me._lblStep_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_15.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_15.TabIndex = 24
        Me._lblStep_15.Text = "Steps"
        Me._lblStep_15.Visible = False
        '
        '_lblStep_14
        '
        Me._lblStep_14.AutoSize = True
        Me._lblStep_14.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_14.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_14.Location = New System.Drawing.Point(0, 256)
        Me._lblStep_14.Name = "_lblStep_14"
        Me._lblStep_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_14.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_14.TabIndex = 23
        Me._lblStep_14.Text = "Steps"
        Me._lblStep_14.Visible = False
        '
        '_lblStep_13
        '
        Me._lblStep_13.AutoSize = True
        Me._lblStep_13.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_13.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_13.Location = New System.Drawing.Point(0, 236)
        Me._lblStep_13.Name = "_lblStep_13"
        Me._lblStep_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_13.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_13.TabIndex = 22
        Me._lblStep_13.Text = "Steps"
        Me._lblStep_13.Visible = False
        '
        '_lblStep_12
        '
        Me._lblStep_12.AutoSize = True
        Me._lblStep_12.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_12.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_12.Location = New System.Drawing.Point(0, 217)
        Me._lblStep_12.Name = "_lblStep_12"
        Me._lblStep_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_12.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_12.TabIndex = 21
        Me._lblStep_12.Text = "Steps"
        Me._lblStep_12.Visible = False
        '
        '_lblStep_11
        '
        Me._lblStep_11.AutoSize = True
        Me._lblStep_11.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_11.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_11.Location = New System.Drawing.Point(0, 197)
        Me._lblStep_11.Name = "_lblStep_11"
        Me._lblStep_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_11.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_11.TabIndex = 20
        Me._lblStep_11.Text = "Steps"
        Me._lblStep_11.Visible = False
        '
        '_lblStep_10
        '
        Me._lblStep_10.AutoSize = True
        Me._lblStep_10.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_10.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_10.Location = New System.Drawing.Point(0, 177)
        Me._lblStep_10.Name = "_lblStep_10"
        Me._lblStep_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_10.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_10.TabIndex = 19
        Me._lblStep_10.Text = "Steps"
        Me._lblStep_10.Visible = False
        '
        '_lblStep_9
        '
        Me._lblStep_9.AutoSize = True
        Me._lblStep_9.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_9.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_9.Location = New System.Drawing.Point(0, 158)
        Me._lblStep_9.Name = "_lblStep_9"
        Me._lblStep_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_9.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_9.TabIndex = 18
        Me._lblStep_9.Text = "Steps"
        Me._lblStep_9.Visible = False
        '
        '_lblStep_8
        '
        Me._lblStep_8.AutoSize = True
        Me._lblStep_8.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_8.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_8.Location = New System.Drawing.Point(0, 138)
        Me._lblStep_8.Name = "_lblStep_8"
        Me._lblStep_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_8.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_8.TabIndex = 17
        Me._lblStep_8.Text = "Steps"
        Me._lblStep_8.Visible = False
        '
        '_lblStep_7
        '
        Me._lblStep_7.AutoSize = True
        Me._lblStep_7.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_7.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_7.Location = New System.Drawing.Point(0, 118)
        Me._lblStep_7.Name = "_lblStep_7"
        Me._lblStep_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_7.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_7.TabIndex = 16
        Me._lblStep_7.Text = "Steps"
        Me._lblStep_7.Visible = False
        '
        '_lblStep_6
        '
        Me._lblStep_6.AutoSize = True
        Me._lblStep_6.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_6.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_6.Location = New System.Drawing.Point(0, 98)
        Me._lblStep_6.Name = "_lblStep_6"
        Me._lblStep_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_6.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_6.TabIndex = 15
        Me._lblStep_6.Text = "Steps"
        Me._lblStep_6.Visible = False
        '
        '_lblStep_5
        '
        Me._lblStep_5.AutoSize = True
        Me._lblStep_5.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_5.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_5.Location = New System.Drawing.Point(0, 79)
        Me._lblStep_5.Name = "_lblStep_5"
        Me._lblStep_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_5.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_5.TabIndex = 14
        Me._lblStep_5.Text = "Steps"
        Me._lblStep_5.Visible = False
        '
        '_lblStep_4
        '
        Me._lblStep_4.AutoSize = True
        Me._lblStep_4.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_4.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_4.Location = New System.Drawing.Point(0, 59)
        Me._lblStep_4.Name = "_lblStep_4"
        Me._lblStep_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_4.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_4.TabIndex = 13
        Me._lblStep_4.Text = "Steps"
        Me._lblStep_4.Visible = False
        '
        '_lblStep_3
        '
        Me._lblStep_3.AutoSize = True
        Me._lblStep_3.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_3.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_3.Location = New System.Drawing.Point(0, 39)
        Me._lblStep_3.Name = "_lblStep_3"
        Me._lblStep_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_3.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_3.TabIndex = 12
        Me._lblStep_3.Text = "Steps"
        Me._lblStep_3.Visible = False
        '
        '_lblStep_2
        '
        Me._lblStep_2.AutoSize = True
        Me._lblStep_2.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_2.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_2.Location = New System.Drawing.Point(0, 20)
        Me._lblStep_2.Name = "_lblStep_2"
        Me._lblStep_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_2.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_2.TabIndex = 11
        Me._lblStep_2.Text = "Steps"
        Me._lblStep_2.Visible = False
        '
        '_lblStep_1
        '
        Me._lblStep_1.AutoSize = True
        Me._lblStep_1.BackColor = System.Drawing.Color.Transparent
        Me._lblStep_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStep_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblStep_1.ForeColor = System.Drawing.Color.Yellow
        Me._lblStep_1.Location = New System.Drawing.Point(0, 0)
        Me._lblStep_1.Name = "_lblStep_1"
        Me._lblStep_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStep_1.Size = New System.Drawing.Size(42, 19)
        Me._lblStep_1.TabIndex = 10
        Me._lblStep_1.Text = "Steps"
        Me._lblStep_1.Visible = False
        '
        'cmdCopyToClipboard
        '
        Me.cmdCopyToClipboard.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCopyToClipboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCopyToClipboard.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopyToClipboard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopyToClipboard.Location = New System.Drawing.Point(232, 648)
        Me.cmdCopyToClipboard.Name = "cmdCopyToClipboard"
        Me.cmdCopyToClipboard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCopyToClipboard.Size = New System.Drawing.Size(89, 25)
        Me.cmdCopyToClipboard.TabIndex = 1
        Me.cmdCopyToClipboard.Text = "Copy Image"
        '
        'PrintOnlyCommonDialog
        '
        Me.PrintOnlyCommonDialog.Enabled = True
        Me.PrintOnlyCommonDialog.Location = New System.Drawing.Point(246, 465)
        Me.PrintOnlyCommonDialog.Name = "PrintOnlyCommonDialog"
        Me.PrintOnlyCommonDialog.OcxState = CType(resources.GetObject("PrintOnlyCommonDialog.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PrintOnlyCommonDialog.Size = New System.Drawing.Size(40, 40)
        Me.PrintOnlyCommonDialog.TabIndex = 31
        '
        'CommonDialog1
        '
        Me.CommonDialog1.Enabled = True
        Me.CommonDialog1.Location = New System.Drawing.Point(238, 533)
        Me.CommonDialog1.Name = "CommonDialog1"
        Me.CommonDialog1.OcxState = CType(resources.GetObject("CommonDialog1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CommonDialog1.Size = New System.Drawing.Size(40, 40)
        Me.CommonDialog1.TabIndex = 32
        '
        'GeneralProgressBar
        '
        Me.GeneralProgressBar.Location = New System.Drawing.Point(0, 0)
        Me.GeneralProgressBar.Name = "GeneralProgressBar"
        Me.GeneralProgressBar.OcxState = CType(resources.GetObject("GeneralProgressBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.GeneralProgressBar.Size = New System.Drawing.Size(74, 17)
        Me.GeneralProgressBar.TabIndex = 3
        Me.GeneralProgressBar.Visible = False
        '
        'LoadProgressBar
        '
        Me.LoadProgressBar.Location = New System.Drawing.Point(0, 0)
        Me.LoadProgressBar.Name = "LoadProgressBar"
        Me.LoadProgressBar.OcxState = CType(resources.GetObject("LoadProgressBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LoadProgressBar.Size = New System.Drawing.Size(150, 11)
        Me.LoadProgressBar.TabIndex = 4
        '
        'lblProgressLabel
        '
        Me.lblProgressLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblProgressLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProgressLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgressLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProgressLabel.Location = New System.Drawing.Point(0, 0)
        Me.lblProgressLabel.Name = "lblProgressLabel"
        Me.lblProgressLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgressLabel.Size = New System.Drawing.Size(55, 26)
        Me.lblProgressLabel.TabIndex = 2
        Me.lblProgressLabel.Text = "Label2"
        Me.lblProgressLabel.Visible = False
        '
        'ImageList2
        '
        Me.ImageList2.Enabled = True
        Me.ImageList2.Location = New System.Drawing.Point(278, 581)
        Me.ImageList2.Name = "ImageList2"
        Me.ImageList2.OcxState = CType(resources.GetObject("ImageList2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageList2.Size = New System.Drawing.Size(47, 47)
        Me.ImageList2.TabIndex = 33
        '
        'frmControlPanel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(210, 826)
        Me.Controls.Add(Me.pbxInterview)
        Me.Controls.Add(Me.cmdCopyToClipboard)
        Me.Controls.Add(Me.PrintOnlyCommonDialog)
        Me.Controls.Add(Me.CommonDialog1)
        Me.Controls.Add(Me.GeneralProgressBar)
        Me.Controls.Add(Me.LoadProgressBar)
        Me.Controls.Add(Me.lblProgressLabel)
        Me.Controls.Add(Me.ImageList2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(628, 160)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmControlPanel"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Steps"
        Me.pbxInterview.ResumeLayout(False)
        CType(Me.PrintOnlyCommonDialog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GeneralProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LoadProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageList2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
