Partial Class frmEditLayerDesign
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEditLayerDesign))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.frameMyGrid = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me._txtRemedialThreshold_0 = New System.Windows.Forms.TextBox
        Me._cmbxInterpolate_0 = New System.Windows.Forms.ComboBox
        Me._cmbxPolygon_0 = New System.Windows.Forms.ComboBox
        Me._txtbxUpperBound_0 = New System.Windows.Forms.TextBox
        Me._txtbxLowerBound_0 = New System.Windows.Forms.TextBox
        Me.txtLowerBound = New System.Windows.Forms.Label
        Me.txtUpperbound = New System.Windows.Forms.Label
        Me.txtPolyScheme = New System.Windows.Forms.Label
        Me.txtInterpolate = New System.Windows.Forms.Label
        Me.cmbDelete = New System.Windows.Forms.Button
        Me.cmbAdd = New System.Windows.Forms.Button
        Me.cmbCancel = New System.Windows.Forms.Button
        Me.cmbSubmit = New System.Windows.Forms.Button
        Me.cmbUpdate = New System.Windows.Forms.Button
        Me.picArrow = New System.Windows.Forms.PictureBox
        Me.txtInstructions = New System.Windows.Forms.Label
        Me.cmbxInterpolate = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cmbxPolygon = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.lineDepth = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtbxLowerBound = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtbxUpperBound = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtRemedialThreshold = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.frameMyGrid.SuspendLayout()
        CType(Me.cmbxInterpolate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbxPolygon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lineDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtbxLowerBound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtbxUpperBound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRemedialThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(632, 576)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(96, 31)
        Me.cmdHelp.TabIndex = 16
        Me.cmdHelp.Tag = "Set_Up_The_Site.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frameMyGrid
        '
        Me.frameMyGrid.BackColor = System.Drawing.SystemColors.Control
        Me.frameMyGrid.Controls.Add(Me.Label1)
        Me.frameMyGrid.Controls.Add(Me._txtRemedialThreshold_0)
        Me.frameMyGrid.Controls.Add(Me._cmbxInterpolate_0)
        Me.frameMyGrid.Controls.Add(Me._cmbxPolygon_0)
        Me.frameMyGrid.Controls.Add(Me._txtbxUpperBound_0)
        Me.frameMyGrid.Controls.Add(Me._txtbxLowerBound_0)
        Me.frameMyGrid.Controls.Add(Me.txtLowerBound)
        Me.frameMyGrid.Controls.Add(Me.txtUpperbound)
        Me.frameMyGrid.Controls.Add(Me.txtPolyScheme)
        Me.frameMyGrid.Controls.Add(Me.txtInterpolate)
        Me.frameMyGrid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameMyGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameMyGrid.Location = New System.Drawing.Point(24, 16)
        Me.frameMyGrid.Name = "frameMyGrid"
        Me.frameMyGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameMyGrid.Size = New System.Drawing.Size(579, 592)
        Me.frameMyGrid.TabIndex = 10
        Me.frameMyGrid.TabStop = False
        Me.frameMyGrid.Text = "Current Layering Design"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(404, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(136, 20)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Remedial Threshold"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_txtRemedialThreshold_0
        '
        Me._txtRemedialThreshold_0.AcceptsReturn = True
        Me._txtRemedialThreshold_0.AutoSize = False
        Me._txtRemedialThreshold_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtRemedialThreshold_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRemedialThreshold_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtRemedialThreshold_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemedialThreshold.SetIndex(Me._txtRemedialThreshold_0, CType(0, Short))
        Me._txtRemedialThreshold_0.Location = New System.Drawing.Point(404, 48)
        Me._txtRemedialThreshold_0.MaxLength = 0
        Me._txtRemedialThreshold_0.Name = "_txtRemedialThreshold_0"
        Me._txtRemedialThreshold_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRemedialThreshold_0.Size = New System.Drawing.Size(132, 24)
        Me._txtRemedialThreshold_0.TabIndex = 16
        Me._txtRemedialThreshold_0.Text = ""
        '
        '_cmbxInterpolate_0
        '
        Me._cmbxInterpolate_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbxInterpolate_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbxInterpolate_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbxInterpolate_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmbxInterpolate_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbxInterpolate.SetIndex(Me._cmbxInterpolate_0, CType(0, Short))
        Me._cmbxInterpolate_0.Location = New System.Drawing.Point(297, 48)
        Me._cmbxInterpolate_0.Name = "_cmbxInterpolate_0"
        Me._cmbxInterpolate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbxInterpolate_0.Size = New System.Drawing.Size(106, 24)
        Me._cmbxInterpolate_0.TabIndex = 8
        '
        '_cmbxPolygon_0
        '
        Me._cmbxPolygon_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbxPolygon_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbxPolygon_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbxPolygon_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmbxPolygon_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbxPolygon.SetIndex(Me._cmbxPolygon_0, CType(0, Short))
        Me._cmbxPolygon_0.Location = New System.Drawing.Point(200, 48)
        Me._cmbxPolygon_0.Name = "_cmbxPolygon_0"
        Me._cmbxPolygon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbxPolygon_0.Size = New System.Drawing.Size(97, 24)
        Me._cmbxPolygon_0.TabIndex = 7
        '
        '_txtbxUpperBound_0
        '
        Me._txtbxUpperBound_0.AcceptsReturn = True
        Me._txtbxUpperBound_0.AutoSize = False
        Me._txtbxUpperBound_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtbxUpperBound_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtbxUpperBound_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtbxUpperBound_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxUpperBound.SetIndex(Me._txtbxUpperBound_0, CType(0, Short))
        Me._txtbxUpperBound_0.Location = New System.Drawing.Point(112, 48)
        Me._txtbxUpperBound_0.MaxLength = 0
        Me._txtbxUpperBound_0.Name = "_txtbxUpperBound_0"
        Me._txtbxUpperBound_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtbxUpperBound_0.Size = New System.Drawing.Size(88, 24)
        Me._txtbxUpperBound_0.TabIndex = 6
        Me._txtbxUpperBound_0.Text = ""
        '
        '_txtbxLowerBound_0
        '
        Me._txtbxLowerBound_0.AcceptsReturn = True
        Me._txtbxLowerBound_0.AutoSize = False
        Me._txtbxLowerBound_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtbxLowerBound_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtbxLowerBound_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtbxLowerBound_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbxLowerBound.SetIndex(Me._txtbxLowerBound_0, CType(0, Short))
        Me._txtbxLowerBound_0.Location = New System.Drawing.Point(16, 48)
        Me._txtbxLowerBound_0.MaxLength = 0
        Me._txtbxLowerBound_0.Name = "_txtbxLowerBound_0"
        Me._txtbxLowerBound_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtbxLowerBound_0.Size = New System.Drawing.Size(96, 24)
        Me._txtbxLowerBound_0.TabIndex = 5
        Me._txtbxLowerBound_0.Text = ""
        '
        'txtLowerBound
        '
        Me.txtLowerBound.BackColor = System.Drawing.SystemColors.Control
        Me.txtLowerBound.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtLowerBound.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLowerBound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLowerBound.Location = New System.Drawing.Point(16, 28)
        Me.txtLowerBound.Name = "txtLowerBound"
        Me.txtLowerBound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLowerBound.Size = New System.Drawing.Size(97, 20)
        Me.txtLowerBound.TabIndex = 15
        Me.txtLowerBound.Text = "From"
        Me.txtLowerBound.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUpperbound
        '
        Me.txtUpperbound.BackColor = System.Drawing.SystemColors.Control
        Me.txtUpperbound.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtUpperbound.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUpperbound.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUpperbound.Location = New System.Drawing.Point(116, 28)
        Me.txtUpperbound.Name = "txtUpperbound"
        Me.txtUpperbound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUpperbound.Size = New System.Drawing.Size(78, 20)
        Me.txtUpperbound.TabIndex = 14
        Me.txtUpperbound.Text = "To"
        Me.txtUpperbound.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPolyScheme
        '
        Me.txtPolyScheme.BackColor = System.Drawing.SystemColors.Control
        Me.txtPolyScheme.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtPolyScheme.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPolyScheme.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPolyScheme.Location = New System.Drawing.Point(204, 28)
        Me.txtPolyScheme.Name = "txtPolyScheme"
        Me.txtPolyScheme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPolyScheme.Size = New System.Drawing.Size(87, 20)
        Me.txtPolyScheme.TabIndex = 13
        Me.txtPolyScheme.Text = "Polygon"
        Me.txtPolyScheme.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtInterpolate
        '
        Me.txtInterpolate.BackColor = System.Drawing.SystemColors.Control
        Me.txtInterpolate.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtInterpolate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInterpolate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInterpolate.Location = New System.Drawing.Point(300, 28)
        Me.txtInterpolate.Name = "txtInterpolate"
        Me.txtInterpolate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInterpolate.Size = New System.Drawing.Size(97, 20)
        Me.txtInterpolate.TabIndex = 12
        Me.txtInterpolate.Text = "Active"
        Me.txtInterpolate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDelete
        '
        Me.cmbDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmbDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDelete.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbDelete.Location = New System.Drawing.Point(736, 536)
        Me.cmbDelete.Name = "cmbDelete"
        Me.cmbDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDelete.Size = New System.Drawing.Size(96, 31)
        Me.cmbDelete.TabIndex = 2
        Me.cmbDelete.Text = "Delete"
        '
        'cmbAdd
        '
        Me.cmbAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmbAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAdd.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbAdd.Location = New System.Drawing.Point(632, 536)
        Me.cmbAdd.Name = "cmbAdd"
        Me.cmbAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAdd.Size = New System.Drawing.Size(96, 31)
        Me.cmbAdd.TabIndex = 1
        Me.cmbAdd.Text = "Add"
        '
        'cmbCancel
        '
        Me.cmbCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmbCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCancel.Location = New System.Drawing.Point(848, 576)
        Me.cmbCancel.Name = "cmbCancel"
        Me.cmbCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCancel.Size = New System.Drawing.Size(96, 31)
        Me.cmbCancel.TabIndex = 3
        Me.cmbCancel.Text = "Cancel"
        '
        'cmbSubmit
        '
        Me.cmbSubmit.BackColor = System.Drawing.SystemColors.Control
        Me.cmbSubmit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSubmit.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSubmit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSubmit.Location = New System.Drawing.Point(736, 576)
        Me.cmbSubmit.Name = "cmbSubmit"
        Me.cmbSubmit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSubmit.Size = New System.Drawing.Size(96, 31)
        Me.cmbSubmit.TabIndex = 4
        Me.cmbSubmit.Text = "OK"
        '
        'cmbUpdate
        '
        Me.cmbUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmbUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbUpdate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbUpdate.Location = New System.Drawing.Point(848, 536)
        Me.cmbUpdate.Name = "cmbUpdate"
        Me.cmbUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUpdate.Size = New System.Drawing.Size(96, 31)
        Me.cmbUpdate.TabIndex = 0
        Me.cmbUpdate.Text = "Check"
        '
        'picArrow
        '
        Me.picArrow.Cursor = System.Windows.Forms.Cursors.Default
        Me.picArrow.Image = CType(resources.GetObject("picArrow.Image"), System.Drawing.Image)
        Me.picArrow.Location = New System.Drawing.Point(8, 64)
        Me.picArrow.Name = "picArrow"
        Me.picArrow.Size = New System.Drawing.Size(15, 17)
        Me.picArrow.TabIndex = 17
        Me.picArrow.TabStop = False
        '
        'txtInstructions
        '
        Me.txtInstructions.BackColor = System.Drawing.SystemColors.Control
        Me.txtInstructions.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtInstructions.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInstructions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstructions.Location = New System.Drawing.Point(16, 32)
        Me.txtInstructions.Name = "txtInstructions"
        Me.txtInstructions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInstructions.Size = New System.Drawing.Size(336, 32)
        Me.txtInstructions.TabIndex = 11
        Me.txtInstructions.Text = "The table below allows you to control the behavior of each layer in this layering" & _
            " scheme."
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(80, 24)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "From"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(328, 48)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "The top of the layer measured as depth from surface. Points with this exact depth" & _
            " value will be found in this same layer. "
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(328, 80)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "The bottom of the layer measured as depth from surface. Points with this exact de" & _
            "pth value are not in this layer. They will be in the next layer or if there isn'" & _
            "t a deeper layer, they are excluded."
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(80, 24)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "To"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 272)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(336, 48)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "This is the name of the polygon layer you wish to apply to this vertical layer."
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(16, 248)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(80, 24)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Polygon"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(16, 352)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(312, 40)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Turns a vertical layer on or off. If true, then the layer is turned off."
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(16, 320)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(80, 24)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Active"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 416)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(328, 80)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "In some situations, the user is allowed to specify a decision criteria (e.g. scre" & _
            "ening value, cleanup criteria) as a function of depth. This is an opportunity to " & _
            "specify those depth dependent values."
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(16, 392)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(168, 24)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Remedial Threshold"
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.Label2)
        Me.grpDetails.Controls.Add(Me.Label7)
        Me.grpDetails.Controls.Add(Me.Label6)
        Me.grpDetails.Controls.Add(Me.Label10)
        Me.grpDetails.Controls.Add(Me.Label3)
        Me.grpDetails.Controls.Add(Me.Label8)
        Me.grpDetails.Controls.Add(Me.txtInstructions)
        Me.grpDetails.Controls.Add(Me.Label11)
        Me.grpDetails.Controls.Add(Me.Label9)
        Me.grpDetails.Controls.Add(Me.Label5)
        Me.grpDetails.Controls.Add(Me.Label4)
        Me.grpDetails.Location = New System.Drawing.Point(624, 16)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(368, 504)
        Me.grpDetails.TabIndex = 28
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "Details"
        '
        'frmEditLayerDesign
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1042, 626)
        Me.Controls.Add(Me.grpDetails)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmbDelete)
        Me.Controls.Add(Me.cmbAdd)
        Me.Controls.Add(Me.cmbCancel)
        Me.Controls.Add(Me.cmbSubmit)
        Me.Controls.Add(Me.cmbUpdate)
        Me.Controls.Add(Me.picArrow)
        Me.Controls.Add(Me.frameMyGrid)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(194, 192)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditLayerDesign"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Layer Design"
        Me.frameMyGrid.ResumeLayout(False)
        CType(Me.cmbxInterpolate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbxPolygon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lineDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtbxLowerBound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtbxUpperBound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRemedialThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents _cmbxInterpolate_0 As System.Windows.Forms.ComboBox
    Public WithEvents _cmbxPolygon_0 As System.Windows.Forms.ComboBox
	Public WithEvents _txtbxUpperBound_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtbxLowerBound_0 As System.Windows.Forms.TextBox
    Public WithEvents txtLowerBound As System.Windows.Forms.Label
    Public WithEvents txtUpperbound As System.Windows.Forms.Label
    Public WithEvents txtPolyScheme As System.Windows.Forms.Label
    Public WithEvents txtInterpolate As System.Windows.Forms.Label
    Public WithEvents frameMyGrid As System.Windows.Forms.GroupBox
    Public WithEvents cmbDelete As System.Windows.Forms.Button
    Public WithEvents cmbAdd As System.Windows.Forms.Button
    Public WithEvents cmbCancel As System.Windows.Forms.Button
    Public WithEvents cmbSubmit As System.Windows.Forms.Button
    Public WithEvents cmbUpdate As System.Windows.Forms.Button
    Public WithEvents picArrow As System.Windows.Forms.PictureBox
    Public WithEvents txtInstructions As System.Windows.Forms.Label
    Public WithEvents cmbxInterpolate As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cmbxPolygon As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents lineDepth As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtbxLowerBound As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtbxUpperBound As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtRemedialThreshold As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents _txtRemedialThreshold_0 As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
#End Region
End Class
