<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMARSSIMQuickCheckQuestions
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	Friend WithEvents grpClassification As System.Windows.Forms.GroupBox
	Friend WithEvents grpAreaInformation As System.Windows.Forms.GroupBox
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents optClass1 As System.Windows.Forms.RadioButton
	Friend WithEvents optClass2 As System.Windows.Forms.RadioButton
	Friend WithEvents optClass3 As System.Windows.Forms.RadioButton
	Friend WithEvents optSADACalculates As System.Windows.Forms.RadioButton
	Friend WithEvents txtUserArea As System.Windows.Forms.TextBox
	Friend WithEvents cmdHelp As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents optWRSTest As System.Windows.Forms.RadioButton
	Friend WithEvents optSignTest As System.Windows.Forms.RadioButton
	Friend WithEvents optUserGivesArea As System.Windows.Forms.RadioButton
	Friend WithEvents grpSamplingGridType As System.Windows.Forms.GroupBox
	Friend WithEvents cmbGridType As System.Windows.Forms.ComboBox

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMARSSIMQuickCheckQuestions))
		Me.grpClassification = New System.Windows.Forms.GroupBox
		Me.optClass3 = New System.Windows.Forms.RadioButton
		Me.optClass2 = New System.Windows.Forms.RadioButton
		Me.optClass1 = New System.Windows.Forms.RadioButton
		Me.grpAreaInformation = New System.Windows.Forms.GroupBox
		Me.txtUserArea = New System.Windows.Forms.TextBox
		Me.optUserGivesArea = New System.Windows.Forms.RadioButton
		Me.optSADACalculates = New System.Windows.Forms.RadioButton
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.optWRSTest = New System.Windows.Forms.RadioButton
		Me.optSignTest = New System.Windows.Forms.RadioButton
		Me.grpSamplingGridType = New System.Windows.Forms.GroupBox
		Me.cmbGridType = New System.Windows.Forms.ComboBox
		Me.grpClassification.SuspendLayout()
		Me.grpAreaInformation.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.grpSamplingGridType.SuspendLayout()
		Me.SuspendLayout()
		Me.grpClassification.Controls.Add(Me.optClass3)
		Me.grpClassification.Controls.Add(Me.optClass2)
		Me.grpClassification.Controls.Add(Me.optClass1)
		Me.grpClassification.Location = New System.Drawing.Point(16, 16)
		Me.grpClassification.Name = "grpClassification"
		Me.grpClassification.Size = New System.Drawing.Size(432, 136)
		Me.grpClassification.TabIndex = 0
		Me.grpClassification.TabStop = False
		Me.grpClassification.Text = "Classification"
		Me.optClass3.Location = New System.Drawing.Point(16, 88)
		Me.optClass3.Name = "optClass3"
		Me.optClass3.Size = New System.Drawing.Size(336, 32)
		Me.optClass3.TabIndex = 2
		Me.optClass3.Text = "Class III: Contamination Is Not Suspected"
		Me.optClass2.Location = New System.Drawing.Point(16, 56)
		Me.optClass2.Name = "optClass2"
		Me.optClass2.Size = New System.Drawing.Size(336, 32)
		Me.optClass2.TabIndex = 1
		Me.optClass2.Text = "Class II: Contamination Is Suspected"
		Me.optClass1.Checked = True
		Me.optClass1.Location = New System.Drawing.Point(16, 24)
		Me.optClass1.Name = "optClass1"
		Me.optClass1.Size = New System.Drawing.Size(272, 32)
		Me.optClass1.TabIndex = 0
		Me.optClass1.TabStop = True
		Me.optClass1.Text = "Class I: Contamination Is Present"
		Me.grpAreaInformation.Controls.Add(Me.txtUserArea)
		Me.grpAreaInformation.Controls.Add(Me.optUserGivesArea)
		Me.grpAreaInformation.Controls.Add(Me.optSADACalculates)
		Me.grpAreaInformation.Location = New System.Drawing.Point(16, 352)
		Me.grpAreaInformation.Name = "grpAreaInformation"
		Me.grpAreaInformation.Size = New System.Drawing.Size(432, 112)
		Me.grpAreaInformation.TabIndex = 1
		Me.grpAreaInformation.TabStop = False
		Me.grpAreaInformation.Text = "Site Information"
		Me.txtUserArea.Location = New System.Drawing.Point(192, 32)
		Me.txtUserArea.Name = "txtUserArea"
		Me.txtUserArea.Size = New System.Drawing.Size(160, 22)
		Me.txtUserArea.TabIndex = 2
		Me.txtUserArea.Text = ""
		Me.optUserGivesArea.Checked = True
		Me.optUserGivesArea.Location = New System.Drawing.Point(16, 24)
		Me.optUserGivesArea.Name = "optUserGivesArea"
		Me.optUserGivesArea.Size = New System.Drawing.Size(168, 40)
		Me.optUserGivesArea.TabIndex = 1
		Me.optUserGivesArea.TabStop = True
		Me.optUserGivesArea.Text = "Use provided area -->"
		Me.optSADACalculates.Location = New System.Drawing.Point(16, 64)
		Me.optSADACalculates.Name = "optSADACalculates"
		Me.optSADACalculates.Size = New System.Drawing.Size(368, 40)
		Me.optSADACalculates.TabIndex = 0
		Me.optSADACalculates.Text = "Calculate Area Based on Current Site Setup"
        Me.cmdOK.Location = New System.Drawing.Point(208, 520)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(104, 32)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "Next >>"
        Me.cmdCancel.Location = New System.Drawing.Point(320, 520)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 32)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdHelp.Location = New System.Drawing.Point(8, 520)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(104, 32)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Tag = "MARSSIM_Quick_Calculation_Tools.htm"
        Me.cmdHelp.Text = "Help"
        Me.GroupBox1.Controls.Add(Me.optWRSTest)
        Me.GroupBox1.Controls.Add(Me.optSignTest)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 248)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(432, 96)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Background Data"
        Me.optWRSTest.Location = New System.Drawing.Point(16, 56)
        Me.optWRSTest.Name = "optWRSTest"
        Me.optWRSTest.Size = New System.Drawing.Size(272, 32)
        Me.optWRSTest.TabIndex = 2
        Me.optWRSTest.Text = "There is background data (WRS Test)"
        Me.optSignTest.Checked = True
        Me.optSignTest.Location = New System.Drawing.Point(16, 24)
        Me.optSignTest.Name = "optSignTest"
        Me.optSignTest.Size = New System.Drawing.Size(272, 32)
        Me.optSignTest.TabIndex = 1
        Me.optSignTest.TabStop = True
        Me.optSignTest.Text = "There is no background data (sign test)"
        Me.grpSamplingGridType.Controls.Add(Me.cmbGridType)
        Me.grpSamplingGridType.Location = New System.Drawing.Point(16, 160)
        Me.grpSamplingGridType.Name = "grpSamplingGridType"
        Me.grpSamplingGridType.Size = New System.Drawing.Size(424, 72)
        Me.grpSamplingGridType.TabIndex = 6
        Me.grpSamplingGridType.TabStop = False
        Me.grpSamplingGridType.Text = "Sampling Grid Type (Class I and II only)"
        Me.cmbGridType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGridType.Location = New System.Drawing.Point(16, 32)
        Me.cmbGridType.Name = "cmbGridType"
        Me.cmbGridType.Size = New System.Drawing.Size(288, 24)
        Me.cmbGridType.TabIndex = 0
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(474, 570)
        Me.Controls.Add(Me.grpSamplingGridType)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grpAreaInformation)
        Me.Controls.Add(Me.grpClassification)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMARSSIMQuickCheckQuestions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MARSSIM Quick Check Questions"
        Me.grpClassification.ResumeLayout(False)
        Me.grpAreaInformation.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpSamplingGridType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
