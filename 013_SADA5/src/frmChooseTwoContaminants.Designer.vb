<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmChooseTwoContaminants
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChooseTwoContaminants))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkChooseColocatedDataOnly = New System.Windows.Forms.CheckBox
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.frameFirstData = New System.Windows.Forms.GroupBox
        Me.cmbFirstDataLayer = New System.Windows.Forms.ComboBox
        Me.cmbFirstDataLayeringScheme = New System.Windows.Forms.ComboBox
        Me.cmbFirstDataContaminants = New System.Windows.Forms.ComboBox
        Me.cmbFirstDataMedia = New System.Windows.Forms.ComboBox
        Me.pnlFirstData = New System.Windows.Forms.Panel
        Me.pbxFirstColorLegend = New System.Windows.Forms.PictureBox
        Me.frameSecondData = New System.Windows.Forms.GroupBox
        Me.cmbSecondDataLayer = New System.Windows.Forms.ComboBox
        Me.cmbSecondDataLayeringScheme = New System.Windows.Forms.ComboBox
        Me.cmbSecondDataContaminants = New System.Windows.Forms.ComboBox
        Me.cmbSecondDataMedia = New System.Windows.Forms.ComboBox
        Me.pnlSecondData = New System.Windows.Forms.Panel
        Me.pbxSecondColorLegendBox = New System.Windows.Forms.PictureBox
        Me.pbxSecondData = New System.Windows.Forms.PictureBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.pbxFirstData = New System.Windows.Forms.PictureBox
        Me.frameFirstData.SuspendLayout()
        Me.pnlFirstData.SuspendLayout()
        Me.frameSecondData.SuspendLayout()
        Me.pnlSecondData.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkChooseColocatedDataOnly
        '
        Me.chkChooseColocatedDataOnly.BackColor = System.Drawing.SystemColors.Control
        Me.chkChooseColocatedDataOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkChooseColocatedDataOnly.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChooseColocatedDataOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkChooseColocatedDataOnly.Location = New System.Drawing.Point(8, 528)
        Me.chkChooseColocatedDataOnly.Name = "chkChooseColocatedDataOnly"
        Me.chkChooseColocatedDataOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkChooseColocatedDataOnly.Size = New System.Drawing.Size(186, 28)
        Me.chkChooseColocatedDataOnly.TabIndex = 18
        Me.chkChooseColocatedDataOnly.Text = "Use colocated data only"
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(744, 520)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(92, 27)
        Me.cmdHelp.TabIndex = 17
        Me.cmdHelp.Tag = "Wilcoxon_Rank_Sum_Paired_Test.htm"
        Me.cmdHelp.Text = "Help"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(600, 520)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(93, 27)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(456, 520)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(93, 27)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "OK"
        '
        'frameFirstData
        '
        Me.frameFirstData.BackColor = System.Drawing.SystemColors.Control
        Me.frameFirstData.Controls.Add(Me.cmbFirstDataLayer)
        Me.frameFirstData.Controls.Add(Me.cmbFirstDataLayeringScheme)
        Me.frameFirstData.Controls.Add(Me.cmbFirstDataContaminants)
        Me.frameFirstData.Controls.Add(Me.cmbFirstDataMedia)
        Me.frameFirstData.Controls.Add(Me.pnlFirstData)
        Me.frameFirstData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameFirstData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameFirstData.Location = New System.Drawing.Point(8, 16)
        Me.frameFirstData.Name = "frameFirstData"
        Me.frameFirstData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameFirstData.Size = New System.Drawing.Size(415, 500)
        Me.frameFirstData.TabIndex = 1
        Me.frameFirstData.TabStop = False
        Me.frameFirstData.Text = "First Data"
        '
        'cmbFirstDataLayer
        '
        Me.cmbFirstDataLayer.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFirstDataLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFirstDataLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFirstDataLayer.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFirstDataLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFirstDataLayer.Location = New System.Drawing.Point(14, 146)
        Me.cmbFirstDataLayer.Name = "cmbFirstDataLayer"
        Me.cmbFirstDataLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFirstDataLayer.Size = New System.Drawing.Size(263, 24)
        Me.cmbFirstDataLayer.TabIndex = 10
        '
        'cmbFirstDataLayeringScheme
        '
        Me.cmbFirstDataLayeringScheme.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFirstDataLayeringScheme.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFirstDataLayeringScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFirstDataLayeringScheme.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFirstDataLayeringScheme.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFirstDataLayeringScheme.Location = New System.Drawing.Point(14, 112)
        Me.cmbFirstDataLayeringScheme.Name = "cmbFirstDataLayeringScheme"
        Me.cmbFirstDataLayeringScheme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFirstDataLayeringScheme.Size = New System.Drawing.Size(263, 24)
        Me.cmbFirstDataLayeringScheme.TabIndex = 8
        '
        'cmbFirstDataContaminants
        '
        Me.cmbFirstDataContaminants.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFirstDataContaminants.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFirstDataContaminants.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFirstDataContaminants.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFirstDataContaminants.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFirstDataContaminants.Location = New System.Drawing.Point(14, 73)
        Me.cmbFirstDataContaminants.Name = "cmbFirstDataContaminants"
        Me.cmbFirstDataContaminants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFirstDataContaminants.Size = New System.Drawing.Size(263, 24)
        Me.cmbFirstDataContaminants.TabIndex = 6
        '
        'cmbFirstDataMedia
        '
        Me.cmbFirstDataMedia.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFirstDataMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFirstDataMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFirstDataMedia.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFirstDataMedia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFirstDataMedia.Location = New System.Drawing.Point(14, 32)
        Me.cmbFirstDataMedia.Name = "cmbFirstDataMedia"
        Me.cmbFirstDataMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFirstDataMedia.Size = New System.Drawing.Size(263, 24)
        Me.cmbFirstDataMedia.TabIndex = 4
        '
        'pnlFirstData
        '
        Me.pnlFirstData.BackColor = System.Drawing.SystemColors.Window
        Me.pnlFirstData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFirstData.Controls.Add(Me.pbxFirstColorLegend)
        Me.pnlFirstData.Controls.Add(Me.pbxFirstData)
        Me.pnlFirstData.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFirstData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFirstData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlFirstData.Location = New System.Drawing.Point(8, 182)
        Me.pnlFirstData.Name = "pnlFirstData"
        Me.pnlFirstData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlFirstData.Size = New System.Drawing.Size(400, 300)
        Me.pnlFirstData.TabIndex = 2
        Me.pnlFirstData.TabStop = True
        '
        'pbxFirstColorLegend
        '
        Me.pbxFirstColorLegend.BackColor = System.Drawing.SystemColors.Window
        Me.pbxFirstColorLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxFirstColorLegend.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxFirstColorLegend.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxFirstColorLegend.Location = New System.Drawing.Point(360, 0)
        Me.pbxFirstColorLegend.Name = "pbxFirstColorLegend"
        Me.pbxFirstColorLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxFirstColorLegend.Size = New System.Drawing.Size(40, 300)
        Me.pbxFirstColorLegend.TabIndex = 15
        Me.pbxFirstColorLegend.TabStop = False
        '
        'frameSecondData
        '
        Me.frameSecondData.BackColor = System.Drawing.SystemColors.Control
        Me.frameSecondData.Controls.Add(Me.cmbSecondDataLayer)
        Me.frameSecondData.Controls.Add(Me.cmbSecondDataLayeringScheme)
        Me.frameSecondData.Controls.Add(Me.cmbSecondDataContaminants)
        Me.frameSecondData.Controls.Add(Me.cmbSecondDataMedia)
        Me.frameSecondData.Controls.Add(Me.pnlSecondData)
        Me.frameSecondData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameSecondData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameSecondData.Location = New System.Drawing.Point(440, 16)
        Me.frameSecondData.Name = "frameSecondData"
        Me.frameSecondData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameSecondData.Size = New System.Drawing.Size(415, 500)
        Me.frameSecondData.TabIndex = 0
        Me.frameSecondData.TabStop = False
        Me.frameSecondData.Text = "Second Data"
        '
        'cmbSecondDataLayer
        '
        Me.cmbSecondDataLayer.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSecondDataLayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSecondDataLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSecondDataLayer.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSecondDataLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSecondDataLayer.Location = New System.Drawing.Point(8, 148)
        Me.cmbSecondDataLayer.Name = "cmbSecondDataLayer"
        Me.cmbSecondDataLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSecondDataLayer.Size = New System.Drawing.Size(263, 24)
        Me.cmbSecondDataLayer.TabIndex = 11
        '
        'cmbSecondDataLayeringScheme
        '
        Me.cmbSecondDataLayeringScheme.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSecondDataLayeringScheme.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSecondDataLayeringScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSecondDataLayeringScheme.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSecondDataLayeringScheme.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSecondDataLayeringScheme.Location = New System.Drawing.Point(8, 113)
        Me.cmbSecondDataLayeringScheme.Name = "cmbSecondDataLayeringScheme"
        Me.cmbSecondDataLayeringScheme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSecondDataLayeringScheme.Size = New System.Drawing.Size(263, 24)
        Me.cmbSecondDataLayeringScheme.TabIndex = 9
        '
        'cmbSecondDataContaminants
        '
        Me.cmbSecondDataContaminants.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSecondDataContaminants.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSecondDataContaminants.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSecondDataContaminants.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSecondDataContaminants.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSecondDataContaminants.Location = New System.Drawing.Point(10, 71)
        Me.cmbSecondDataContaminants.Name = "cmbSecondDataContaminants"
        Me.cmbSecondDataContaminants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSecondDataContaminants.Size = New System.Drawing.Size(262, 24)
        Me.cmbSecondDataContaminants.TabIndex = 7
        '
        'cmbSecondDataMedia
        '
        Me.cmbSecondDataMedia.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSecondDataMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSecondDataMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSecondDataMedia.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSecondDataMedia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSecondDataMedia.Location = New System.Drawing.Point(8, 34)
        Me.cmbSecondDataMedia.Name = "cmbSecondDataMedia"
        Me.cmbSecondDataMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSecondDataMedia.Size = New System.Drawing.Size(263, 24)
        Me.cmbSecondDataMedia.TabIndex = 5
        '
        'pnlSecondData
        '
        Me.pnlSecondData.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSecondData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSecondData.Controls.Add(Me.pbxSecondColorLegendBox)
        Me.pnlSecondData.Controls.Add(Me.pbxSecondData)
        Me.pnlSecondData.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlSecondData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSecondData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlSecondData.Location = New System.Drawing.Point(7, 183)
        Me.pnlSecondData.Name = "pnlSecondData"
        Me.pnlSecondData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSecondData.Size = New System.Drawing.Size(400, 300)
        Me.pnlSecondData.TabIndex = 3
        Me.pnlSecondData.TabStop = True
        '
        'pbxSecondColorLegendBox
        '
        Me.pbxSecondColorLegendBox.BackColor = System.Drawing.SystemColors.Window
        Me.pbxSecondColorLegendBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxSecondColorLegendBox.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxSecondColorLegendBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxSecondColorLegendBox.Location = New System.Drawing.Point(360, 0)
        Me.pbxSecondColorLegendBox.Name = "pbxSecondColorLegendBox"
        Me.pbxSecondColorLegendBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxSecondColorLegendBox.Size = New System.Drawing.Size(40, 300)
        Me.pbxSecondColorLegendBox.TabIndex = 17
        Me.pbxSecondColorLegendBox.TabStop = False
        '
        'pbxSecondData
        '
        Me.pbxSecondData.BackColor = System.Drawing.SystemColors.Window
        Me.pbxSecondData.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxSecondData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbxSecondData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pbxSecondData.Location = New System.Drawing.Point(0, 0)
        Me.pbxSecondData.Name = "pbxSecondData"
        Me.pbxSecondData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbxSecondData.Size = New System.Drawing.Size(360, 300)
        Me.pbxSecondData.TabIndex = 18
        Me.pbxSecondData.TabStop = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 562)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(866, 32)
        Me.StatusBar1.TabIndex = 19
        Me.StatusBar1.Text = "StatusBar2"
        '
        'pbxFirstData
        '
        Me.pbxFirstData.BackColor = System.Drawing.Color.White
        Me.pbxFirstData.Location = New System.Drawing.Point(0, 0)
        Me.pbxFirstData.Name = "pbxFirstData"
        Me.pbxFirstData.Size = New System.Drawing.Size(360, 300)
        Me.pbxFirstData.TabIndex = 20
        Me.pbxFirstData.TabStop = False
        '
        'frmChooseTwoContaminants
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(866, 594)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.chkChooseColocatedDataOnly)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.frameFirstData)
        Me.Controls.Add(Me.frameSecondData)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(406, 170)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChooseTwoContaminants"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Choose Your Two Data Sets"
        Me.frameFirstData.ResumeLayout(False)
        Me.pnlFirstData.ResumeLayout(False)
        Me.frameSecondData.ResumeLayout(False)
        Me.pnlSecondData.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkChooseColocatedDataOnly As System.Windows.Forms.CheckBox
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmbFirstDataLayer As System.Windows.Forms.ComboBox
    Public WithEvents cmbFirstDataLayeringScheme As System.Windows.Forms.ComboBox
    Public WithEvents cmbFirstDataContaminants As System.Windows.Forms.ComboBox
    Public WithEvents cmbFirstDataMedia As System.Windows.Forms.ComboBox
    Public WithEvents pbxFirstColorLegend As System.Windows.Forms.PictureBox
    Public WithEvents frameFirstData As System.Windows.Forms.GroupBox
    Public WithEvents cmbSecondDataLayer As System.Windows.Forms.ComboBox
    Public WithEvents cmbSecondDataLayeringScheme As System.Windows.Forms.ComboBox
    Public WithEvents cmbSecondDataContaminants As System.Windows.Forms.ComboBox
    Public WithEvents cmbSecondDataMedia As System.Windows.Forms.ComboBox
    Public WithEvents frameSecondData As System.Windows.Forms.GroupBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Public WithEvents pbxSecondColorLegendBox As System.Windows.Forms.PictureBox
    Public WithEvents pnlFirstData As System.Windows.Forms.Panel
    Public WithEvents pnlSecondData As System.Windows.Forms.Panel
    Public WithEvents pbxSecondData As System.Windows.Forms.PictureBox
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pbxFirstData As System.Windows.Forms.PictureBox
#End Region
End Class
