Option Strict Off
Option Explicit On
Partial Class frmStepSetupMarssimSampling
#Region "Windows Form Designer generated code "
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
#End Region
    Public WithEvents lblMARSSIMSampleDesignList As System.Windows.Forms.Label
    Public WithEvents cmbMARSSIMSampleDesignList As System.Windows.Forms.ComboBox
    Public WithEvents frameSetMarssimClass As System.Windows.Forms.GroupBox
    Public WithEvents optMarssimClassI As System.Windows.Forms.RadioButton
    Public WithEvents optMarssimClassII As System.Windows.Forms.RadioButton
    Public WithEvents optMarssimClassIII As System.Windows.Forms.RadioButton
    Public WithEvents frameSetMARSSIMStatisticalTest As System.Windows.Forms.GroupBox
    Public WithEvents optMARSSIMSignTest As System.Windows.Forms.RadioButton
    Public WithEvents optMARSSIMWRSTest As System.Windows.Forms.RadioButton
    Public WithEvents frameSimpleGridStyle As System.Windows.Forms.GroupBox
    Public WithEvents cmbSimpleGridStyle As System.Windows.Forms.ComboBox
    Public WithEvents frameLockedMARSSIMDescription As System.Windows.Forms.GroupBox
    Public WithEvents lblLockedMARSSIMDescription As System.Windows.Forms.Label
    Public WithEvents cmdShowMe As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.lblMARSSIMSampleDesignList = New System.Windows.Forms.Label
        Me.cmbMARSSIMSampleDesignList = New System.Windows.Forms.ComboBox
        Me.frameSetMarssimClass = New System.Windows.Forms.GroupBox
        Me.optMarssimClassI = New System.Windows.Forms.RadioButton
        Me.optMarssimClassII = New System.Windows.Forms.RadioButton
        Me.optMarssimClassIII = New System.Windows.Forms.RadioButton
        Me.frameSetMARSSIMStatisticalTest = New System.Windows.Forms.GroupBox
        Me.optMARSSIMSignTest = New System.Windows.Forms.RadioButton
        Me.optMARSSIMWRSTest = New System.Windows.Forms.RadioButton
        Me.frameSimpleGridStyle = New System.Windows.Forms.GroupBox
        Me.cmbSimpleGridStyle = New System.Windows.Forms.ComboBox
        Me.frameLockedMARSSIMDescription = New System.Windows.Forms.GroupBox
        Me.lblLockedMARSSIMDescription = New System.Windows.Forms.Label
        Me.cmdShowMe = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.frameSetMarssimClass.SuspendLayout()
        Me.frameSetMARSSIMStatisticalTest.SuspendLayout()
        Me.frameSimpleGridStyle.SuspendLayout()
        Me.frameLockedMARSSIMDescription.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMARSSIMSampleDesignList
        '
        Me.lblMARSSIMSampleDesignList.BackColor = System.Drawing.Color.White
        Me.lblMARSSIMSampleDesignList.Location = New System.Drawing.Point(11, 8)
        Me.lblMARSSIMSampleDesignList.Name = "lblMARSSIMSampleDesignList"
        Me.lblMARSSIMSampleDesignList.Size = New System.Drawing.Size(222, 16)
        Me.lblMARSSIMSampleDesignList.TabIndex = 10
        Me.lblMARSSIMSampleDesignList.Text = "MARSSIM sample design"
        '
        'cmbMARSSIMSampleDesignList
        '
        Me.cmbMARSSIMSampleDesignList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMARSSIMSampleDesignList.Location = New System.Drawing.Point(11, 26)
        Me.cmbMARSSIMSampleDesignList.Name = "cmbMARSSIMSampleDesignList"
        Me.cmbMARSSIMSampleDesignList.Size = New System.Drawing.Size(222, 21)
        Me.cmbMARSSIMSampleDesignList.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbMARSSIMSampleDesignList, "(New) sets up a new design; the others are the locked designs stored in this file.")
        '
        'frameSetMarssimClass
        '
        Me.frameSetMarssimClass.BackColor = System.Drawing.Color.White
        Me.frameSetMarssimClass.Controls.Add(Me.optMarssimClassI)
        Me.frameSetMarssimClass.Controls.Add(Me.optMarssimClassII)
        Me.frameSetMarssimClass.Controls.Add(Me.optMarssimClassIII)
        Me.frameSetMarssimClass.Location = New System.Drawing.Point(11, 56)
        Me.frameSetMarssimClass.Name = "frameSetMarssimClass"
        Me.frameSetMarssimClass.Size = New System.Drawing.Size(222, 88)
        Me.frameSetMarssimClass.TabIndex = 1
        Me.frameSetMarssimClass.TabStop = False
        Me.frameSetMarssimClass.Text = "Classification of the Survey Unit"
        '
        'optMarssimClassI
        '
        Me.optMarssimClassI.BackColor = System.Drawing.Color.White
        Me.optMarssimClassI.Checked = True
        Me.optMarssimClassI.Location = New System.Drawing.Point(10, 20)
        Me.optMarssimClassI.Name = "optMarssimClassI"
        Me.optMarssimClassI.Size = New System.Drawing.Size(200, 18)
        Me.optMarssimClassI.TabIndex = 0
        Me.optMarssimClassI.TabStop = True
        Me.optMarssimClassI.Text = "Class I"
        '
        'optMarssimClassII
        '
        Me.optMarssimClassII.BackColor = System.Drawing.Color.White
        Me.optMarssimClassII.Location = New System.Drawing.Point(10, 42)
        Me.optMarssimClassII.Name = "optMarssimClassII"
        Me.optMarssimClassII.Size = New System.Drawing.Size(200, 18)
        Me.optMarssimClassII.TabIndex = 1
        Me.optMarssimClassII.Text = "Class II"
        '
        'optMarssimClassIII
        '
        Me.optMarssimClassIII.BackColor = System.Drawing.Color.White
        Me.optMarssimClassIII.Location = New System.Drawing.Point(10, 64)
        Me.optMarssimClassIII.Name = "optMarssimClassIII"
        Me.optMarssimClassIII.Size = New System.Drawing.Size(200, 18)
        Me.optMarssimClassIII.TabIndex = 2
        Me.optMarssimClassIII.Text = "Class III (random locations)"
        '
        'frameSetMARSSIMStatisticalTest
        '
        Me.frameSetMARSSIMStatisticalTest.BackColor = System.Drawing.Color.White
        Me.frameSetMARSSIMStatisticalTest.Controls.Add(Me.optMARSSIMSignTest)
        Me.frameSetMARSSIMStatisticalTest.Controls.Add(Me.optMARSSIMWRSTest)
        Me.frameSetMARSSIMStatisticalTest.Location = New System.Drawing.Point(11, 150)
        Me.frameSetMARSSIMStatisticalTest.Name = "frameSetMARSSIMStatisticalTest"
        Me.frameSetMARSSIMStatisticalTest.Size = New System.Drawing.Size(222, 66)
        Me.frameSetMARSSIMStatisticalTest.TabIndex = 2
        Me.frameSetMARSSIMStatisticalTest.TabStop = False
        Me.frameSetMARSSIMStatisticalTest.Text = "Statistical Test"
        '
        'optMARSSIMSignTest
        '
        Me.optMARSSIMSignTest.BackColor = System.Drawing.Color.White
        Me.optMARSSIMSignTest.Checked = True
        Me.optMARSSIMSignTest.Location = New System.Drawing.Point(10, 20)
        Me.optMARSSIMSignTest.Name = "optMARSSIMSignTest"
        Me.optMARSSIMSignTest.Size = New System.Drawing.Size(200, 18)
        Me.optMARSSIMSignTest.TabIndex = 0
        Me.optMARSSIMSignTest.TabStop = True
        Me.optMARSSIMSignTest.Text = "Sign Test"
        Me.ToolTip1.SetToolTip(Me.optMARSSIMSignTest, "The contaminant is not present in background.")
        '
        'optMARSSIMWRSTest
        '
        Me.optMARSSIMWRSTest.BackColor = System.Drawing.Color.White
        Me.optMARSSIMWRSTest.Location = New System.Drawing.Point(10, 42)
        Me.optMARSSIMWRSTest.Name = "optMARSSIMWRSTest"
        Me.optMARSSIMWRSTest.Size = New System.Drawing.Size(200, 18)
        Me.optMARSSIMWRSTest.TabIndex = 1
        Me.optMARSSIMWRSTest.Text = "Wilcoxon Rank Sum Test"
        Me.ToolTip1.SetToolTip(Me.optMARSSIMWRSTest, "The contaminant is present in background.")
        '
        'frameSimpleGridStyle
        '
        Me.frameSimpleGridStyle.BackColor = System.Drawing.Color.White
        Me.frameSimpleGridStyle.Controls.Add(Me.cmbSimpleGridStyle)
        Me.frameSimpleGridStyle.Location = New System.Drawing.Point(11, 222)
        Me.frameSimpleGridStyle.Name = "frameSimpleGridStyle"
        Me.frameSimpleGridStyle.Size = New System.Drawing.Size(222, 50)
        Me.frameSimpleGridStyle.TabIndex = 3
        Me.frameSimpleGridStyle.TabStop = False
        Me.frameSimpleGridStyle.Text = "Grid Type"
        '
        'cmbSimpleGridStyle
        '
        Me.cmbSimpleGridStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSimpleGridStyle.Location = New System.Drawing.Point(10, 19)
        Me.cmbSimpleGridStyle.Name = "cmbSimpleGridStyle"
        Me.cmbSimpleGridStyle.Size = New System.Drawing.Size(200, 21)
        Me.cmbSimpleGridStyle.TabIndex = 0
        '
        'frameLockedMARSSIMDescription
        '
        Me.frameLockedMARSSIMDescription.BackColor = System.Drawing.Color.White
        Me.frameLockedMARSSIMDescription.Controls.Add(Me.lblLockedMARSSIMDescription)
        Me.frameLockedMARSSIMDescription.Location = New System.Drawing.Point(11, 56)
        Me.frameLockedMARSSIMDescription.Name = "frameLockedMARSSIMDescription"
        Me.frameLockedMARSSIMDescription.Size = New System.Drawing.Size(222, 88)
        Me.frameLockedMARSSIMDescription.TabIndex = 4
        Me.frameLockedMARSSIMDescription.TabStop = False
        Me.frameLockedMARSSIMDescription.Text = "Locked Design"
        Me.frameLockedMARSSIMDescription.Visible = False
        '
        'lblLockedMARSSIMDescription
        '
        Me.lblLockedMARSSIMDescription.BackColor = System.Drawing.Color.White
        Me.lblLockedMARSSIMDescription.Location = New System.Drawing.Point(10, 18)
        Me.lblLockedMARSSIMDescription.Name = "lblLockedMARSSIMDescription"
        Me.lblLockedMARSSIMDescription.Size = New System.Drawing.Size(204, 64)
        Me.lblLockedMARSSIMDescription.TabIndex = 0
        Me.lblLockedMARSSIMDescription.Text = ""
        '
        'cmdShowMe
        '
        Me.cmdShowMe.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowMe.Location = New System.Drawing.Point(11, 282)
        Me.cmdShowMe.Name = "cmdShowMe"
        Me.cmdShowMe.Size = New System.Drawing.Size(73, 26)
        Me.cmdShowMe.TabIndex = 5
        Me.cmdShowMe.Text = "Show Me"
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Location = New System.Drawing.Point(86, 282)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(73, 26)
        Me.cmdDelete.TabIndex = 6
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.Visible = False
        Me.ToolTip1.SetToolTip(Me.cmdDelete, "Unlock and delete the selected locked design.")
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Location = New System.Drawing.Point(160, 282)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(73, 26)
        Me.cmdHelp.TabIndex = 7
        Me.cmdHelp.Tag = "MARSSIM_Sampling.htm"
        Me.cmdHelp.Text = "Help"
        '
        'frmStepSetupMarssimSampling
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(272, 603)
        Me.Controls.Add(Me.lblMARSSIMSampleDesignList)
        Me.Controls.Add(Me.cmbMARSSIMSampleDesignList)
        Me.Controls.Add(Me.frameLockedMARSSIMDescription)
        Me.Controls.Add(Me.frameSetMarssimClass)
        Me.Controls.Add(Me.frameSetMARSSIMStatisticalTest)
        Me.Controls.Add(Me.frameSimpleGridStyle)
        Me.Controls.Add(Me.cmdShowMe)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdHelp)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(673, 186)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepSetupMarssimSampling"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "MARSSIM Sampling"
        Me.frameSetMarssimClass.ResumeLayout(False)
        Me.frameSetMARSSIMStatisticalTest.ResumeLayout(False)
        Me.frameSimpleGridStyle.ResumeLayout(False)
        Me.frameLockedMARSSIMDescription.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
