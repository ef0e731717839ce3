<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMARSSIMQuickTestQuestions
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optWRSTest As System.Windows.Forms.RadioButton
    Friend WithEvents optSignTest As System.Windows.Forms.RadioButton
    Friend WithEvents grpClassification As System.Windows.Forms.GroupBox
    Friend WithEvents optClass3 As System.Windows.Forms.RadioButton
    Friend WithEvents optClass2 As System.Windows.Forms.RadioButton
    Friend WithEvents optClass1 As System.Windows.Forms.RadioButton
    Friend WithEvents grpDCGL As System.Windows.Forms.GroupBox
    Friend WithEvents txtDCGL As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDCGLEMC As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLBGR As System.Windows.Forms.TextBox
    Friend WithEvents grpStatistics As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSigma As System.Windows.Forms.TextBox
    Friend WithEvents grpSampleSize As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNumberOfSamples As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmbAlpha As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBeta As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMARSSIMQuickTestQuestions))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optWRSTest = New System.Windows.Forms.RadioButton
        Me.optSignTest = New System.Windows.Forms.RadioButton
        Me.grpClassification = New System.Windows.Forms.GroupBox
        Me.optClass3 = New System.Windows.Forms.RadioButton
        Me.optClass2 = New System.Windows.Forms.RadioButton
        Me.optClass1 = New System.Windows.Forms.RadioButton
        Me.grpDCGL = New System.Windows.Forms.GroupBox
        Me.txtLBGR = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDCGLEMC = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDCGL = New System.Windows.Forms.TextBox
        Me.grpStatistics = New System.Windows.Forms.GroupBox
        Me.cmbBeta = New System.Windows.Forms.ComboBox
        Me.cmbAlpha = New System.Windows.Forms.ComboBox
        Me.txtSigma = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.grpSampleSize = New System.Windows.Forms.GroupBox
        Me.txtNumberOfSamples = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.grpClassification.SuspendLayout()
        Me.grpDCGL.SuspendLayout()
        Me.grpStatistics.SuspendLayout()
        Me.grpSampleSize.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optWRSTest)
        Me.GroupBox1.Controls.Add(Me.optSignTest)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 152)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 96)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Background Data"
        '
        'optWRSTest
        '
        Me.optWRSTest.Location = New System.Drawing.Point(16, 56)
        Me.optWRSTest.Name = "optWRSTest"
        Me.optWRSTest.Size = New System.Drawing.Size(272, 32)
        Me.optWRSTest.TabIndex = 2
        Me.optWRSTest.Text = "There is background data (WRS Test)"
        '
        'optSignTest
        '
        Me.optSignTest.Checked = True
        Me.optSignTest.Location = New System.Drawing.Point(16, 24)
        Me.optSignTest.Name = "optSignTest"
        Me.optSignTest.Size = New System.Drawing.Size(272, 32)
        Me.optSignTest.TabIndex = 1
        Me.optSignTest.TabStop = True
        Me.optSignTest.Text = "There is no background data (sign test)"
        '
        'grpClassification
        '
        Me.grpClassification.Controls.Add(Me.optClass3)
        Me.grpClassification.Controls.Add(Me.optClass2)
        Me.grpClassification.Controls.Add(Me.optClass1)
        Me.grpClassification.Location = New System.Drawing.Point(24, 8)
        Me.grpClassification.Name = "grpClassification"
        Me.grpClassification.Size = New System.Drawing.Size(304, 136)
        Me.grpClassification.TabIndex = 6
        Me.grpClassification.TabStop = False
        Me.grpClassification.Text = "Classification"
        '
        'optClass3
        '
        Me.optClass3.Location = New System.Drawing.Point(16, 88)
        Me.optClass3.Name = "optClass3"
        Me.optClass3.Size = New System.Drawing.Size(272, 32)
        Me.optClass3.TabIndex = 2
        Me.optClass3.Text = "Class III: Contamination Is Not Suspected"
        '
        'optClass2
        '
        Me.optClass2.Location = New System.Drawing.Point(16, 56)
        Me.optClass2.Name = "optClass2"
        Me.optClass2.Size = New System.Drawing.Size(272, 32)
        Me.optClass2.TabIndex = 1
        Me.optClass2.Text = "Class II: Contamination Is Suspected"
        '
        'optClass1
        '
        Me.optClass1.Checked = True
        Me.optClass1.Location = New System.Drawing.Point(16, 24)
        Me.optClass1.Name = "optClass1"
        Me.optClass1.Size = New System.Drawing.Size(272, 32)
        Me.optClass1.TabIndex = 0
        Me.optClass1.TabStop = True
        Me.optClass1.Text = "Class I: Contamination Is Present"
        '
        'grpDCGL
        '
        Me.grpDCGL.Controls.Add(Me.txtLBGR)
        Me.grpDCGL.Controls.Add(Me.Label3)
        Me.grpDCGL.Controls.Add(Me.txtDCGLEMC)
        Me.grpDCGL.Controls.Add(Me.Label2)
        Me.grpDCGL.Controls.Add(Me.Label1)
        Me.grpDCGL.Controls.Add(Me.txtDCGL)
        Me.grpDCGL.Location = New System.Drawing.Point(24, 256)
        Me.grpDCGL.Name = "grpDCGL"
        Me.grpDCGL.Size = New System.Drawing.Size(304, 136)
        Me.grpDCGL.TabIndex = 8
        Me.grpDCGL.TabStop = False
        Me.grpDCGL.Text = "DCGL Information"
        '
        'txtLBGR
        '
        Me.txtLBGR.Location = New System.Drawing.Point(160, 96)
        Me.txtLBGR.Name = "txtLBGR"
        Me.txtLBGR.Size = New System.Drawing.Size(96, 22)
        Me.txtLBGR.TabIndex = 5
        Me.txtLBGR.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "LBGR"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDCGLEMC
        '
        Me.txtDCGLEMC.Location = New System.Drawing.Point(160, 64)
        Me.txtDCGLEMC.Name = "txtDCGLEMC"
        Me.txtDCGLEMC.Size = New System.Drawing.Size(96, 22)
        Me.txtDCGLEMC.TabIndex = 3
        Me.txtDCGLEMC.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "DCGL EMC Value"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "DCGL Value"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDCGL
        '
        Me.txtDCGL.Location = New System.Drawing.Point(160, 32)
        Me.txtDCGL.Name = "txtDCGL"
        Me.txtDCGL.Size = New System.Drawing.Size(96, 22)
        Me.txtDCGL.TabIndex = 0
        Me.txtDCGL.Text = ""
        '
        'grpStatistics
        '
        Me.grpStatistics.Controls.Add(Me.cmbBeta)
        Me.grpStatistics.Controls.Add(Me.cmbAlpha)
        Me.grpStatistics.Controls.Add(Me.txtSigma)
        Me.grpStatistics.Controls.Add(Me.Label6)
        Me.grpStatistics.Controls.Add(Me.Label5)
        Me.grpStatistics.Controls.Add(Me.Label4)
        Me.grpStatistics.Location = New System.Drawing.Point(24, 400)
        Me.grpStatistics.Name = "grpStatistics"
        Me.grpStatistics.Size = New System.Drawing.Size(304, 120)
        Me.grpStatistics.TabIndex = 9
        Me.grpStatistics.TabStop = False
        Me.grpStatistics.Text = "Statistical Parameters"
        '
        'cmbBeta
        '
        Me.cmbBeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBeta.Items.AddRange(New Object() {".01", ".025", ".05", ".1", ".25", ".5"})
        Me.cmbBeta.Location = New System.Drawing.Point(160, 56)
        Me.cmbBeta.Name = "cmbBeta"
        Me.cmbBeta.Size = New System.Drawing.Size(96, 24)
        Me.cmbBeta.TabIndex = 9
        '
        'cmbAlpha
        '
        Me.cmbAlpha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlpha.Items.AddRange(New Object() {".01", ".025", ".05", ".1", ".25", ".5"})
        Me.cmbAlpha.Location = New System.Drawing.Point(160, 24)
        Me.cmbAlpha.Name = "cmbAlpha"
        Me.cmbAlpha.Size = New System.Drawing.Size(96, 24)
        Me.cmbAlpha.TabIndex = 8
        '
        'txtSigma
        '
        Me.txtSigma.Location = New System.Drawing.Point(160, 88)
        Me.txtSigma.Name = "txtSigma"
        Me.txtSigma.Size = New System.Drawing.Size(96, 22)
        Me.txtSigma.TabIndex = 7
        Me.txtSigma.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 24)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Sigma"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(40, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 24)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Beta"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 24)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Alpha"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpSampleSize
        '
        Me.grpSampleSize.Controls.Add(Me.txtNumberOfSamples)
        Me.grpSampleSize.Controls.Add(Me.Label7)
        Me.grpSampleSize.Location = New System.Drawing.Point(24, 536)
        Me.grpSampleSize.Name = "grpSampleSize"
        Me.grpSampleSize.Size = New System.Drawing.Size(304, 64)
        Me.grpSampleSize.TabIndex = 10
        Me.grpSampleSize.TabStop = False
        Me.grpSampleSize.Text = "Sample Size Required by MARSSIM"
        '
        'txtNumberOfSamples
        '
        Me.txtNumberOfSamples.Location = New System.Drawing.Point(160, 21)
        Me.txtNumberOfSamples.Name = "txtNumberOfSamples"
        Me.txtNumberOfSamples.Size = New System.Drawing.Size(96, 22)
        Me.txtNumberOfSamples.TabIndex = 8
        Me.txtNumberOfSamples.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 24)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Number of Samples"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(144, 608)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 32)
        Me.cmdOK.TabIndex = 11
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(240, 608)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 32)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(24, 608)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(88, 32)
        Me.cmdHelp.TabIndex = 13
        Me.cmdHelp.Tag = "MARSSIM_Quick_Calculation_Tools.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmMARSSIMQuickTestQuestions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(354, 666)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grpSampleSize)
        Me.Controls.Add(Me.grpStatistics)
        Me.Controls.Add(Me.grpDCGL)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpClassification)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMARSSIMQuickTestQuestions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MARSSIM Quick Test Questions"
        Me.GroupBox1.ResumeLayout(False)
        Me.grpClassification.ResumeLayout(False)
        Me.grpDCGL.ResumeLayout(False)
        Me.grpStatistics.ResumeLayout(False)
        Me.grpSampleSize.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
