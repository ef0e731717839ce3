Partial Class frmPolygonStructureData
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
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
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtName As System.Windows.Forms.TextBox
	Friend WithEvents chkIncludePolygon As System.Windows.Forms.CheckBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkPolygonIsExclusionary As System.Windows.Forms.CheckBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents grdMetaData As AxBeeGrid10.AxSGGrid
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPolygonStructureData))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.chkIncludePolygon = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.chkPolygonIsExclusionary = New System.Windows.Forms.CheckBox
        Me.grdMetaData = New AxBeeGrid10.AxSGGrid
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        CType(Me.grdMetaData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(72, 16)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(456, 22)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = ""
        '
        'chkIncludePolygon
        '
        Me.chkIncludePolygon.Location = New System.Drawing.Point(8, 48)
        Me.chkIncludePolygon.Name = "chkIncludePolygon"
        Me.chkIncludePolygon.Size = New System.Drawing.Size(200, 24)
        Me.chkIncludePolygon.TabIndex = 2
        Me.chkIncludePolygon.Text = "Polygon is turned on"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Comments"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(336, 480)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 32)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(440, 480)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 32)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "Cancel"
        '
        'chkPolygonIsExclusionary
        '
        Me.chkPolygonIsExclusionary.Location = New System.Drawing.Point(8, 72)
        Me.chkPolygonIsExclusionary.Name = "chkPolygonIsExclusionary"
        Me.chkPolygonIsExclusionary.Size = New System.Drawing.Size(200, 24)
        Me.chkPolygonIsExclusionary.TabIndex = 11
        Me.chkPolygonIsExclusionary.Text = "Polygon is Exclusionary"
        '
        'grdMetaData
        '
        Me.grdMetaData.Location = New System.Drawing.Point(8, 120)
        Me.grdMetaData.Name = "grdMetaData"
        Me.grdMetaData.OcxState = CType(resources.GetObject("grdMetaData.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdMetaData.Size = New System.Drawing.Size(520, 328)
        Me.grdMetaData.TabIndex = 12
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(8, 480)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(96, 32)
        Me.cmdHelp.TabIndex = 13
        Me.cmdHelp.Tag = "Set_Up_The_Site.htm"
        Me.cmdHelp.Text = "Help"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(232, 480)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(96, 32)
        Me.cmdDelete.TabIndex = 14
        Me.cmdDelete.Text = "Delete"
        '
        'frmPolygonStructureData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(538, 528)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.grdMetaData)
        Me.Controls.Add(Me.chkPolygonIsExclusionary)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkIncludePolygon)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPolygonStructureData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Polygon Data"
        CType(Me.grdMetaData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
#End Region 
End Class
