Partial Class frmStepSearchNeighborhood
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepSearchNeighborhood))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSearchNeighborhoodMaxData = New System.Windows.Forms.Label
        Me.lblSearchNeighborhoodMinData = New System.Windows.Forms.Label
        Me.cmdDefault = New System.Windows.Forms.Button
        Me.lblMaximumHelperData = New System.Windows.Forms.Label
        Me.lblMinHelperData = New System.Windows.Forms.Label
        Me.SearchDesignFrame = New System.Windows.Forms.GroupBox
        Me.txtNumberOfSimulatedNodesToUse = New System.Windows.Forms.TextBox
        Me.lblNumberOfSimulatedNodesToUse = New System.Windows.Forms.Label
        Me.txtMaxHelperData = New System.Windows.Forms.TextBox
        Me.txtMinHelperData = New System.Windows.Forms.TextBox
        Me.txtSearchNeighborhoodMinData = New System.Windows.Forms.TextBox
        Me.txtSearchNeighborhoodMaxData = New System.Windows.Forms.TextBox
        Me.grpRadii = New System.Windows.Forms.GroupBox
        Me.txtSearchNeighborhoodMinorRadius = New System.Windows.Forms.TextBox
        Me.txtSearchNeighborhoodVerticalRadius = New System.Windows.Forms.TextBox
        Me.txtSearchNeighborhoodMajorRadius = New System.Windows.Forms.TextBox
        Me.lblSearchNeighborhoodMinorRadius = New System.Windows.Forms.Label
        Me.lblSearchNeighborhoodMajorRadius = New System.Windows.Forms.Label
        Me.lblSearchNeighborhoodVerticalRadius = New System.Windows.Forms.Label
        Me.grpSearchAngles = New System.Windows.Forms.GroupBox
        Me.txtSearchNeighborhoodXYAngle = New System.Windows.Forms.TextBox
        Me.txtSearchNeighborhoodZAngle = New System.Windows.Forms.TextBox
        Me.txtSearchNeighborhoodRotation = New System.Windows.Forms.TextBox
        Me.lblSearchNeighborhoodRotation = New System.Windows.Forms.Label
        Me.lblSearchNeighborhoodZAngle = New System.Windows.Forms.Label
        Me.lblSearchNeighborhoodXYAngle = New System.Windows.Forms.Label
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.grpBoxPooled = New System.Windows.Forms.GroupBox
        Me.MultipleModelGrid = New AxMSFlexGridLib.AxMSFlexGrid
        Me.SearchDesignFrame.SuspendLayout()
        Me.grpRadii.SuspendLayout()
        Me.grpSearchAngles.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxPooled.SuspendLayout()
        CType(Me.MultipleModelGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSearchNeighborhoodMaxData
        '
        Me.lblSearchNeighborhoodMaxData.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchNeighborhoodMaxData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchNeighborhoodMaxData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchNeighborhoodMaxData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.SetIndex(Me.lblSearchNeighborhoodMaxData, CType(8, Short))
        Me.lblSearchNeighborhoodMaxData.Location = New System.Drawing.Point(7, 46)
        Me.lblSearchNeighborhoodMaxData.Name = "lblSearchNeighborhoodMaxData"
        Me.lblSearchNeighborhoodMaxData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchNeighborhoodMaxData.Size = New System.Drawing.Size(200, 19)
        Me.lblSearchNeighborhoodMaxData.TabIndex = 16
        Me.lblSearchNeighborhoodMaxData.Text = "Maximum Number of Sampled Data"
        Me.ToolTip1.SetToolTip(Me.lblSearchNeighborhoodMaxData, "Maximum data needed to estimate a block value.")
        '
        'lblSearchNeighborhoodMinData
        '
        Me.lblSearchNeighborhoodMinData.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchNeighborhoodMinData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchNeighborhoodMinData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchNeighborhoodMinData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.SetIndex(Me.lblSearchNeighborhoodMinData, CType(7, Short))
        Me.lblSearchNeighborhoodMinData.Location = New System.Drawing.Point(7, 20)
        Me.lblSearchNeighborhoodMinData.Name = "lblSearchNeighborhoodMinData"
        Me.lblSearchNeighborhoodMinData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchNeighborhoodMinData.Size = New System.Drawing.Size(200, 19)
        Me.lblSearchNeighborhoodMinData.TabIndex = 15
        Me.lblSearchNeighborhoodMinData.Text = "Minimum Number of Sampled Data "
        Me.ToolTip1.SetToolTip(Me.lblSearchNeighborhoodMinData, "Minimum data required in estimating a block value.")
        '
        'cmdDefault
        '
        Me.cmdDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefault.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefault.Location = New System.Drawing.Point(240, 390)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefault.Size = New System.Drawing.Size(68, 20)
        Me.cmdDefault.TabIndex = 12
        Me.cmdDefault.Text = "Default"
        Me.ToolTip1.SetToolTip(Me.cmdDefault, "SADA will now roughly calculate a default set of search parameters from which to" & _
                " begin your effort from. These values should not necessarily be considered the o" & _
                "ptimal values.")
        '
        'lblMaximumHelperData
        '
        Me.lblMaximumHelperData.BackColor = System.Drawing.Color.Transparent
        Me.lblMaximumHelperData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaximumHelperData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaximumHelperData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMaximumHelperData.Location = New System.Drawing.Point(7, 98)
        Me.lblMaximumHelperData.Name = "lblMaximumHelperData"
        Me.lblMaximumHelperData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaximumHelperData.Size = New System.Drawing.Size(220, 19)
        Me.lblMaximumHelperData.TabIndex = 24
        Me.lblMaximumHelperData.Text = "Maximum Number of Helper Data"
        Me.ToolTip1.SetToolTip(Me.lblMaximumHelperData, "Maximum helper data needed to estimate a block value.")
        '
        'lblMinHelperData
        '
        Me.lblMinHelperData.BackColor = System.Drawing.Color.Transparent
        Me.lblMinHelperData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinHelperData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinHelperData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMinHelperData.Location = New System.Drawing.Point(7, 72)
        Me.lblMinHelperData.Name = "lblMinHelperData"
        Me.lblMinHelperData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinHelperData.Size = New System.Drawing.Size(186, 19)
        Me.lblMinHelperData.TabIndex = 23
        Me.lblMinHelperData.Text = "Minimum Number of Helper Data"
        Me.ToolTip1.SetToolTip(Me.lblMinHelperData, "Minimum helper data required in estimating a block value.")
        '
        'SearchDesignFrame
        '
        Me.SearchDesignFrame.BackColor = System.Drawing.Color.White
        Me.SearchDesignFrame.Controls.Add(Me.txtNumberOfSimulatedNodesToUse)
        Me.SearchDesignFrame.Controls.Add(Me.lblNumberOfSimulatedNodesToUse)
        Me.SearchDesignFrame.Controls.Add(Me.txtMaxHelperData)
        Me.SearchDesignFrame.Controls.Add(Me.txtMinHelperData)
        Me.SearchDesignFrame.Controls.Add(Me.lblMaximumHelperData)
        Me.SearchDesignFrame.Controls.Add(Me.lblMinHelperData)
        Me.SearchDesignFrame.Controls.Add(Me.txtSearchNeighborhoodMinData)
        Me.SearchDesignFrame.Controls.Add(Me.txtSearchNeighborhoodMaxData)
        Me.SearchDesignFrame.Controls.Add(Me.lblSearchNeighborhoodMaxData)
        Me.SearchDesignFrame.Controls.Add(Me.lblSearchNeighborhoodMinData)
        Me.SearchDesignFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchDesignFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchDesignFrame.Location = New System.Drawing.Point(7, 228)
        Me.SearchDesignFrame.Name = "SearchDesignFrame"
        Me.SearchDesignFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SearchDesignFrame.Size = New System.Drawing.Size(305, 156)
        Me.SearchDesignFrame.TabIndex = 0
        Me.SearchDesignFrame.TabStop = False
        Me.SearchDesignFrame.Text = "Number of Data To Use"
        Me.ToolTip1.SetToolTip(Me.SearchDesignFrame, "Number of data within the neighborhood to use")
        '
        'txtNumberOfSimulatedNodesToUse
        '
        Me.txtNumberOfSimulatedNodesToUse.Location = New System.Drawing.Point(227, 124)
        Me.txtNumberOfSimulatedNodesToUse.Name = "txtNumberOfSimulatedNodesToUse"
        Me.txtNumberOfSimulatedNodesToUse.Size = New System.Drawing.Size(66, 20)
        Me.txtNumberOfSimulatedNodesToUse.TabIndex = 28
        Me.txtNumberOfSimulatedNodesToUse.Text = ""
        '
        'lblNumberOfSimulatedNodesToUse
        '
        Me.lblNumberOfSimulatedNodesToUse.Location = New System.Drawing.Point(7, 124)
        Me.lblNumberOfSimulatedNodesToUse.Name = "lblNumberOfSimulatedNodesToUse"
        Me.lblNumberOfSimulatedNodesToUse.Size = New System.Drawing.Size(200, 13)
        Me.lblNumberOfSimulatedNodesToUse.TabIndex = 27
        Me.lblNumberOfSimulatedNodesToUse.Text = "Number of Simulated Nodes"
        '
        'txtMaxHelperData
        '
        Me.txtMaxHelperData.AcceptsReturn = True
        Me.txtMaxHelperData.AutoSize = False
        Me.txtMaxHelperData.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxHelperData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxHelperData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxHelperData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxHelperData.Location = New System.Drawing.Point(227, 98)
        Me.txtMaxHelperData.MaxLength = 0
        Me.txtMaxHelperData.Name = "txtMaxHelperData"
        Me.txtMaxHelperData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxHelperData.Size = New System.Drawing.Size(68, 16)
        Me.txtMaxHelperData.TabIndex = 26
        Me.txtMaxHelperData.Text = ""
        '
        'txtMinHelperData
        '
        Me.txtMinHelperData.AcceptsReturn = True
        Me.txtMinHelperData.AutoSize = False
        Me.txtMinHelperData.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinHelperData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMinHelperData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinHelperData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMinHelperData.Location = New System.Drawing.Point(227, 72)
        Me.txtMinHelperData.MaxLength = 0
        Me.txtMinHelperData.Name = "txtMinHelperData"
        Me.txtMinHelperData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMinHelperData.Size = New System.Drawing.Size(68, 16)
        Me.txtMinHelperData.TabIndex = 25
        Me.txtMinHelperData.Text = ""
        '
        'txtSearchNeighborhoodMinData
        '
        Me.txtSearchNeighborhoodMinData.AcceptsReturn = True
        Me.txtSearchNeighborhoodMinData.AutoSize = False
        Me.txtSearchNeighborhoodMinData.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchNeighborhoodMinData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchNeighborhoodMinData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchNeighborhoodMinData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchNeighborhoodMinData.Location = New System.Drawing.Point(227, 20)
        Me.txtSearchNeighborhoodMinData.MaxLength = 0
        Me.txtSearchNeighborhoodMinData.Name = "txtSearchNeighborhoodMinData"
        Me.txtSearchNeighborhoodMinData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchNeighborhoodMinData.Size = New System.Drawing.Size(68, 16)
        Me.txtSearchNeighborhoodMinData.TabIndex = 7
        Me.txtSearchNeighborhoodMinData.Text = ""
        '
        'txtSearchNeighborhoodMaxData
        '
        Me.txtSearchNeighborhoodMaxData.AcceptsReturn = True
        Me.txtSearchNeighborhoodMaxData.AutoSize = False
        Me.txtSearchNeighborhoodMaxData.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchNeighborhoodMaxData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchNeighborhoodMaxData.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchNeighborhoodMaxData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchNeighborhoodMaxData.Location = New System.Drawing.Point(227, 46)
        Me.txtSearchNeighborhoodMaxData.MaxLength = 0
        Me.txtSearchNeighborhoodMaxData.Name = "txtSearchNeighborhoodMaxData"
        Me.txtSearchNeighborhoodMaxData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchNeighborhoodMaxData.Size = New System.Drawing.Size(68, 16)
        Me.txtSearchNeighborhoodMaxData.TabIndex = 8
        Me.txtSearchNeighborhoodMaxData.Text = ""
        '
        'grpRadii
        '
        Me.grpRadii.Controls.Add(Me.txtSearchNeighborhoodMinorRadius)
        Me.grpRadii.Controls.Add(Me.txtSearchNeighborhoodVerticalRadius)
        Me.grpRadii.Controls.Add(Me.txtSearchNeighborhoodMajorRadius)
        Me.grpRadii.Controls.Add(Me.lblSearchNeighborhoodMinorRadius)
        Me.grpRadii.Controls.Add(Me.lblSearchNeighborhoodMajorRadius)
        Me.grpRadii.Controls.Add(Me.lblSearchNeighborhoodVerticalRadius)
        Me.grpRadii.Location = New System.Drawing.Point(7, 7)
        Me.grpRadii.Name = "grpRadii"
        Me.grpRadii.Size = New System.Drawing.Size(306, 104)
        Me.grpRadii.TabIndex = 13
        Me.grpRadii.TabStop = False
        Me.grpRadii.Text = "Search Radius"
        Me.ToolTip1.SetToolTip(Me.grpRadii, "Determines how far out the neighborhood search extends in the horizontal and vert" & _
                "ical directions.")
        '
        'txtSearchNeighborhoodMinorRadius
        '
        Me.txtSearchNeighborhoodMinorRadius.AcceptsReturn = True
        Me.txtSearchNeighborhoodMinorRadius.AutoSize = False
        Me.txtSearchNeighborhoodMinorRadius.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchNeighborhoodMinorRadius.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchNeighborhoodMinorRadius.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchNeighborhoodMinorRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchNeighborhoodMinorRadius.Location = New System.Drawing.Point(222, 44)
        Me.txtSearchNeighborhoodMinorRadius.MaxLength = 0
        Me.txtSearchNeighborhoodMinorRadius.Name = "txtSearchNeighborhoodMinorRadius"
        Me.txtSearchNeighborhoodMinorRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchNeighborhoodMinorRadius.Size = New System.Drawing.Size(70, 16)
        Me.txtSearchNeighborhoodMinorRadius.TabIndex = 22
        Me.txtSearchNeighborhoodMinorRadius.Text = ""
        '
        'txtSearchNeighborhoodVerticalRadius
        '
        Me.txtSearchNeighborhoodVerticalRadius.AcceptsReturn = True
        Me.txtSearchNeighborhoodVerticalRadius.AutoSize = False
        Me.txtSearchNeighborhoodVerticalRadius.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchNeighborhoodVerticalRadius.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchNeighborhoodVerticalRadius.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchNeighborhoodVerticalRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchNeighborhoodVerticalRadius.Location = New System.Drawing.Point(222, 70)
        Me.txtSearchNeighborhoodVerticalRadius.MaxLength = 0
        Me.txtSearchNeighborhoodVerticalRadius.Name = "txtSearchNeighborhoodVerticalRadius"
        Me.txtSearchNeighborhoodVerticalRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchNeighborhoodVerticalRadius.Size = New System.Drawing.Size(70, 16)
        Me.txtSearchNeighborhoodVerticalRadius.TabIndex = 23
        Me.txtSearchNeighborhoodVerticalRadius.Text = ""
        '
        'txtSearchNeighborhoodMajorRadius
        '
        Me.txtSearchNeighborhoodMajorRadius.AcceptsReturn = True
        Me.txtSearchNeighborhoodMajorRadius.AutoSize = False
        Me.txtSearchNeighborhoodMajorRadius.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchNeighborhoodMajorRadius.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchNeighborhoodMajorRadius.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchNeighborhoodMajorRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchNeighborhoodMajorRadius.Location = New System.Drawing.Point(222, 18)
        Me.txtSearchNeighborhoodMajorRadius.MaxLength = 0
        Me.txtSearchNeighborhoodMajorRadius.Name = "txtSearchNeighborhoodMajorRadius"
        Me.txtSearchNeighborhoodMajorRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchNeighborhoodMajorRadius.Size = New System.Drawing.Size(68, 15)
        Me.txtSearchNeighborhoodMajorRadius.TabIndex = 21
        Me.txtSearchNeighborhoodMajorRadius.Text = ""
        '
        'lblSearchNeighborhoodMinorRadius
        '
        Me.lblSearchNeighborhoodMinorRadius.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchNeighborhoodMinorRadius.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchNeighborhoodMinorRadius.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchNeighborhoodMinorRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSearchNeighborhoodMinorRadius.Location = New System.Drawing.Point(9, 44)
        Me.lblSearchNeighborhoodMinorRadius.Name = "lblSearchNeighborhoodMinorRadius"
        Me.lblSearchNeighborhoodMinorRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchNeighborhoodMinorRadius.Size = New System.Drawing.Size(193, 15)
        Me.lblSearchNeighborhoodMinorRadius.TabIndex = 26
        Me.lblSearchNeighborhoodMinorRadius.Text = "Search Radius in the Minor Direction"
        Me.ToolTip1.SetToolTip(Me.lblSearchNeighborhoodMinorRadius, "Radius in the Minor Direction (XY Angle + 90)")
        '
        'lblSearchNeighborhoodMajorRadius
        '
        Me.lblSearchNeighborhoodMajorRadius.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchNeighborhoodMajorRadius.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchNeighborhoodMajorRadius.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchNeighborhoodMajorRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSearchNeighborhoodMajorRadius.Location = New System.Drawing.Point(11, 18)
        Me.lblSearchNeighborhoodMajorRadius.Name = "lblSearchNeighborhoodMajorRadius"
        Me.lblSearchNeighborhoodMajorRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchNeighborhoodMajorRadius.Size = New System.Drawing.Size(191, 19)
        Me.lblSearchNeighborhoodMajorRadius.TabIndex = 25
        Me.lblSearchNeighborhoodMajorRadius.Text = "Search Radius in the Major Direction"
        Me.ToolTip1.SetToolTip(Me.lblSearchNeighborhoodMajorRadius, "Radius in the principle direction (XY Angle)")
        '
        'lblSearchNeighborhoodVerticalRadius
        '
        Me.lblSearchNeighborhoodVerticalRadius.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchNeighborhoodVerticalRadius.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchNeighborhoodVerticalRadius.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchNeighborhoodVerticalRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSearchNeighborhoodVerticalRadius.Location = New System.Drawing.Point(9, 70)
        Me.lblSearchNeighborhoodVerticalRadius.Name = "lblSearchNeighborhoodVerticalRadius"
        Me.lblSearchNeighborhoodVerticalRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchNeighborhoodVerticalRadius.Size = New System.Drawing.Size(193, 15)
        Me.lblSearchNeighborhoodVerticalRadius.TabIndex = 24
        Me.lblSearchNeighborhoodVerticalRadius.Text = "Vertical Search Radius"
        Me.ToolTip1.SetToolTip(Me.lblSearchNeighborhoodVerticalRadius, "Vertical radius")
        '
        'grpSearchAngles
        '
        Me.grpSearchAngles.Controls.Add(Me.txtSearchNeighborhoodXYAngle)
        Me.grpSearchAngles.Controls.Add(Me.txtSearchNeighborhoodZAngle)
        Me.grpSearchAngles.Controls.Add(Me.txtSearchNeighborhoodRotation)
        Me.grpSearchAngles.Controls.Add(Me.lblSearchNeighborhoodRotation)
        Me.grpSearchAngles.Controls.Add(Me.lblSearchNeighborhoodZAngle)
        Me.grpSearchAngles.Controls.Add(Me.lblSearchNeighborhoodXYAngle)
        Me.grpSearchAngles.Location = New System.Drawing.Point(7, 122)
        Me.grpSearchAngles.Name = "grpSearchAngles"
        Me.grpSearchAngles.Size = New System.Drawing.Size(306, 97)
        Me.grpSearchAngles.TabIndex = 14
        Me.grpSearchAngles.TabStop = False
        Me.grpSearchAngles.Text = "Search Angles"
        Me.ToolTip1.SetToolTip(Me.grpSearchAngles, "Specifies how the search neighborhood is oriented or rotated about its axis.")
        '
        'txtSearchNeighborhoodXYAngle
        '
        Me.txtSearchNeighborhoodXYAngle.AcceptsReturn = True
        Me.txtSearchNeighborhoodXYAngle.AutoSize = False
        Me.txtSearchNeighborhoodXYAngle.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchNeighborhoodXYAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchNeighborhoodXYAngle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchNeighborhoodXYAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchNeighborhoodXYAngle.Location = New System.Drawing.Point(227, 20)
        Me.txtSearchNeighborhoodXYAngle.MaxLength = 0
        Me.txtSearchNeighborhoodXYAngle.Name = "txtSearchNeighborhoodXYAngle"
        Me.txtSearchNeighborhoodXYAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchNeighborhoodXYAngle.Size = New System.Drawing.Size(68, 16)
        Me.txtSearchNeighborhoodXYAngle.TabIndex = 20
        Me.txtSearchNeighborhoodXYAngle.Text = ""
        '
        'txtSearchNeighborhoodZAngle
        '
        Me.txtSearchNeighborhoodZAngle.AcceptsReturn = True
        Me.txtSearchNeighborhoodZAngle.AutoSize = False
        Me.txtSearchNeighborhoodZAngle.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchNeighborhoodZAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchNeighborhoodZAngle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchNeighborhoodZAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchNeighborhoodZAngle.Location = New System.Drawing.Point(227, 46)
        Me.txtSearchNeighborhoodZAngle.MaxLength = 0
        Me.txtSearchNeighborhoodZAngle.Name = "txtSearchNeighborhoodZAngle"
        Me.txtSearchNeighborhoodZAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchNeighborhoodZAngle.Size = New System.Drawing.Size(69, 16)
        Me.txtSearchNeighborhoodZAngle.TabIndex = 21
        Me.txtSearchNeighborhoodZAngle.Text = ""
        '
        'txtSearchNeighborhoodRotation
        '
        Me.txtSearchNeighborhoodRotation.AcceptsReturn = True
        Me.txtSearchNeighborhoodRotation.AutoSize = False
        Me.txtSearchNeighborhoodRotation.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchNeighborhoodRotation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchNeighborhoodRotation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchNeighborhoodRotation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchNeighborhoodRotation.Location = New System.Drawing.Point(227, 72)
        Me.txtSearchNeighborhoodRotation.MaxLength = 0
        Me.txtSearchNeighborhoodRotation.Name = "txtSearchNeighborhoodRotation"
        Me.txtSearchNeighborhoodRotation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchNeighborhoodRotation.Size = New System.Drawing.Size(69, 16)
        Me.txtSearchNeighborhoodRotation.TabIndex = 22
        Me.txtSearchNeighborhoodRotation.Text = ""
        '
        'lblSearchNeighborhoodRotation
        '
        Me.lblSearchNeighborhoodRotation.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchNeighborhoodRotation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchNeighborhoodRotation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchNeighborhoodRotation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSearchNeighborhoodRotation.Location = New System.Drawing.Point(7, 72)
        Me.lblSearchNeighborhoodRotation.Name = "lblSearchNeighborhoodRotation"
        Me.lblSearchNeighborhoodRotation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchNeighborhoodRotation.Size = New System.Drawing.Size(206, 19)
        Me.lblSearchNeighborhoodRotation.TabIndex = 25
        Me.lblSearchNeighborhoodRotation.Text = "Rotation About Vertical Axis (advanced)"
        Me.ToolTip1.SetToolTip(Me.lblSearchNeighborhoodRotation, "This is the rotation in degrees of the search neighborhood about the vertical axi" & _
                "s. This is fairly advanced and rarely used. The default value is zero. ")
        '
        'lblSearchNeighborhoodZAngle
        '
        Me.lblSearchNeighborhoodZAngle.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchNeighborhoodZAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchNeighborhoodZAngle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchNeighborhoodZAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSearchNeighborhoodZAngle.Location = New System.Drawing.Point(7, 46)
        Me.lblSearchNeighborhoodZAngle.Name = "lblSearchNeighborhoodZAngle"
        Me.lblSearchNeighborhoodZAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchNeighborhoodZAngle.Size = New System.Drawing.Size(200, 15)
        Me.lblSearchNeighborhoodZAngle.TabIndex = 24
        Me.lblSearchNeighborhoodZAngle.Text = "Vertical Search Angle"
        Me.ToolTip1.SetToolTip(Me.lblSearchNeighborhoodZAngle, "Dip of the search neighborhood below the plane.")
        '
        'lblSearchNeighborhoodXYAngle
        '
        Me.lblSearchNeighborhoodXYAngle.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchNeighborhoodXYAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchNeighborhoodXYAngle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchNeighborhoodXYAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSearchNeighborhoodXYAngle.Location = New System.Drawing.Point(7, 20)
        Me.lblSearchNeighborhoodXYAngle.Name = "lblSearchNeighborhoodXYAngle"
        Me.lblSearchNeighborhoodXYAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchNeighborhoodXYAngle.Size = New System.Drawing.Size(200, 15)
        Me.lblSearchNeighborhoodXYAngle.TabIndex = 23
        Me.lblSearchNeighborhoodXYAngle.Text = "Horizontal Search Angle"
        Me.ToolTip1.SetToolTip(Me.lblSearchNeighborhoodXYAngle, "Angle of the search neighborhood in the horizontal plane.")
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(7, 390)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(68, 20)
        Me.cmdStepHelp.TabIndex = 11
        Me.cmdStepHelp.Tag = "Search_Neighborhood.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'grpBoxPooled
        '
        Me.grpBoxPooled.Controls.Add(Me.MultipleModelGrid)
        Me.grpBoxPooled.Location = New System.Drawing.Point(7, 7)
        Me.grpBoxPooled.Name = "grpBoxPooled"
        Me.grpBoxPooled.Size = New System.Drawing.Size(306, 182)
        Me.grpBoxPooled.TabIndex = 15
        Me.grpBoxPooled.TabStop = False
        Me.grpBoxPooled.Text = "Pooled Data Parameters"
        '
        'MultipleModelGrid
        '
        Me.MultipleModelGrid.ContainingControl = Me
        Me.MultipleModelGrid.Location = New System.Drawing.Point(7, 20)
        Me.MultipleModelGrid.Name = "MultipleModelGrid"
        Me.MultipleModelGrid.OcxState = CType(resources.GetObject("MultipleModelGrid.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MultipleModelGrid.Size = New System.Drawing.Size(286, 162)
        Me.MultipleModelGrid.TabIndex = 13
        '
        'frmStepSearchNeighborhood
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(346, 472)
        Me.Controls.Add(Me.grpSearchAngles)
        Me.Controls.Add(Me.grpRadii)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.SearchDesignFrame)
        Me.Controls.Add(Me.grpBoxPooled)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(149, 233)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepSearchNeighborhood"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Search Neighborhood"
        Me.SearchDesignFrame.ResumeLayout(False)
        Me.grpRadii.ResumeLayout(False)
        Me.grpSearchAngles.ResumeLayout(False)
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxPooled.ResumeLayout(False)
        CType(Me.MultipleModelGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
	Public WithEvents SearchDesignFrame As System.Windows.Forms.GroupBox
	Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtSearchNeighborhoodMinData As System.Windows.Forms.TextBox
	Public WithEvents txtSearchNeighborhoodMaxData As System.Windows.Forms.TextBox
	Public WithEvents lblSearchNeighborhoodMaxData As System.Windows.Forms.Label
	Public WithEvents lblSearchNeighborhoodMinData As System.Windows.Forms.Label
	Public WithEvents cmdDefault As System.Windows.Forms.Button
	Public WithEvents lblMaximumHelperData As System.Windows.Forms.Label
	Public WithEvents lblMinHelperData As System.Windows.Forms.Label
	Public WithEvents txtMinHelperData As System.Windows.Forms.TextBox
	Public WithEvents txtMaxHelperData As System.Windows.Forms.TextBox
	Friend WithEvents grpRadii As System.Windows.Forms.GroupBox
	Public WithEvents txtSearchNeighborhoodMinorRadius As System.Windows.Forms.TextBox
	Public WithEvents txtSearchNeighborhoodVerticalRadius As System.Windows.Forms.TextBox
	Public WithEvents txtSearchNeighborhoodMajorRadius As System.Windows.Forms.TextBox
	Public WithEvents lblSearchNeighborhoodMinorRadius As System.Windows.Forms.Label
	Public WithEvents lblSearchNeighborhoodMajorRadius As System.Windows.Forms.Label
	Public WithEvents lblSearchNeighborhoodVerticalRadius As System.Windows.Forms.Label
	Friend WithEvents grpSearchAngles As System.Windows.Forms.GroupBox
	Public WithEvents txtSearchNeighborhoodXYAngle As System.Windows.Forms.TextBox
	Public WithEvents txtSearchNeighborhoodZAngle As System.Windows.Forms.TextBox
	Public WithEvents txtSearchNeighborhoodRotation As System.Windows.Forms.TextBox
	Public WithEvents lblSearchNeighborhoodRotation As System.Windows.Forms.Label
	Public WithEvents lblSearchNeighborhoodZAngle As System.Windows.Forms.Label
	Public WithEvents lblSearchNeighborhoodXYAngle As System.Windows.Forms.Label
	Friend WithEvents grpBoxPooled As System.Windows.Forms.GroupBox
    Public WithEvents MultipleModelGrid As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents txtNumberOfSimulatedNodesToUse As System.Windows.Forms.TextBox
    Friend WithEvents lblNumberOfSimulatedNodesToUse As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
#End Region
End Class
