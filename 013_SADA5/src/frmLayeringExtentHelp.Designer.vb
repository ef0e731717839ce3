<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLayeringExtentHelp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pbxDataAboveLayers As System.Windows.Forms.PictureBox
    Friend WithEvents pbxDataBelowLayers As System.Windows.Forms.PictureBox
    Friend WithEvents pbxDataAboveAndBelowLayers As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdSkip As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDataMin As System.Windows.Forms.Label
    Friend WithEvents lblDataMax As System.Windows.Forms.Label
    Friend WithEvents lblShallowestLayerMin As System.Windows.Forms.Label
    Friend WithEvents lblDeepestLayerMax As System.Windows.Forms.Label
    Friend WithEvents lblLayerName As System.Windows.Forms.Label
    Friend WithEvents cmdEditNow As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLayeringExtentHelp))
        Me.pbxDataAboveLayers = New System.Windows.Forms.PictureBox()
        Me.pbxDataBelowLayers = New System.Windows.Forms.PictureBox()
        Me.pbxDataAboveAndBelowLayers = New System.Windows.Forms.PictureBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.cmdSkip = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblLayerName = New System.Windows.Forms.Label()
        Me.lblDeepestLayerMax = New System.Windows.Forms.Label()
        Me.lblShallowestLayerMin = New System.Windows.Forms.Label()
        Me.lblDataMax = New System.Windows.Forms.Label()
        Me.lblDataMin = New System.Windows.Forms.Label()
        Me.cmdEditNow = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbxDataAboveLayers
        '
        Me.pbxDataAboveLayers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbxDataAboveLayers.Image = CType(resources.GetObject("pbxDataAboveLayers.Image"), System.Drawing.Image)
        Me.pbxDataAboveLayers.Location = New System.Drawing.Point(16, 24)
        Me.pbxDataAboveLayers.Name = "pbxDataAboveLayers"
        Me.pbxDataAboveLayers.Size = New System.Drawing.Size(456, 200)
        Me.pbxDataAboveLayers.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxDataAboveLayers.TabIndex = 0
        Me.pbxDataAboveLayers.TabStop = False
        '
        'pbxDataBelowLayers
        '
        Me.pbxDataBelowLayers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbxDataBelowLayers.Image = CType(resources.GetObject("pbxDataBelowLayers.Image"), System.Drawing.Image)
        Me.pbxDataBelowLayers.Location = New System.Drawing.Point(16, 24)
        Me.pbxDataBelowLayers.Name = "pbxDataBelowLayers"
        Me.pbxDataBelowLayers.Size = New System.Drawing.Size(456, 200)
        Me.pbxDataBelowLayers.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxDataBelowLayers.TabIndex = 1
        Me.pbxDataBelowLayers.TabStop = False
        '
        'pbxDataAboveAndBelowLayers
        '
        Me.pbxDataAboveAndBelowLayers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbxDataAboveAndBelowLayers.Image = CType(resources.GetObject("pbxDataAboveAndBelowLayers.Image"), System.Drawing.Image)
        Me.pbxDataAboveAndBelowLayers.Location = New System.Drawing.Point(16, 24)
        Me.pbxDataAboveAndBelowLayers.Name = "pbxDataAboveAndBelowLayers"
        Me.pbxDataAboveAndBelowLayers.Size = New System.Drawing.Size(456, 200)
        Me.pbxDataAboveAndBelowLayers.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxDataAboveAndBelowLayers.TabIndex = 2
        Me.pbxDataAboveAndBelowLayers.TabStop = False
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(16, 32)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(456, 120)
        Me.lblMessage.TabIndex = 3
        Me.lblMessage.Text = "Label1"
        '
        'cmdSkip
        '
        Me.cmdSkip.Location = New System.Drawing.Point(392, 624)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.Size = New System.Drawing.Size(96, 32)
        Me.cmdSkip.TabIndex = 4
        Me.cmdSkip.Text = "OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblMessage)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 160)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Instructions"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pbxDataAboveAndBelowLayers)
        Me.GroupBox2.Controls.Add(Me.pbxDataBelowLayers)
        Me.GroupBox2.Controls.Add(Me.pbxDataAboveLayers)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 176)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(480, 240)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Visual Examples"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(16, 592)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(312, 24)
        Me.CheckBox1.TabIndex = 11
        Me.CheckBox1.Text = "Do not tell me about this again for this data set."
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblLayerName)
        Me.GroupBox3.Controls.Add(Me.lblDeepestLayerMax)
        Me.GroupBox3.Controls.Add(Me.lblShallowestLayerMin)
        Me.GroupBox3.Controls.Add(Me.lblDataMax)
        Me.GroupBox3.Controls.Add(Me.lblDataMin)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 432)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 152)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Details"
        '
        'lblLayerName
        '
        Me.lblLayerName.Location = New System.Drawing.Point(8, 72)
        Me.lblLayerName.Name = "lblLayerName"
        Me.lblLayerName.Size = New System.Drawing.Size(440, 24)
        Me.lblLayerName.TabIndex = 4
        Me.lblLayerName.Text = "name of layer"
        '
        'lblDeepestLayerMax
        '
        Me.lblDeepestLayerMax.Location = New System.Drawing.Point(8, 120)
        Me.lblDeepestLayerMax.Name = "lblDeepestLayerMax"
        Me.lblDeepestLayerMax.Size = New System.Drawing.Size(440, 24)
        Me.lblDeepestLayerMax.TabIndex = 3
        Me.lblDeepestLayerMax.Text = "deepest layer max"
        '
        'lblShallowestLayerMin
        '
        Me.lblShallowestLayerMin.Location = New System.Drawing.Point(8, 96)
        Me.lblShallowestLayerMin.Name = "lblShallowestLayerMin"
        Me.lblShallowestLayerMin.Size = New System.Drawing.Size(440, 24)
        Me.lblShallowestLayerMin.TabIndex = 2
        Me.lblShallowestLayerMin.Text = "shallowest layer min"
        '
        'lblDataMax
        '
        Me.lblDataMax.Location = New System.Drawing.Point(8, 48)
        Me.lblDataMax.Name = "lblDataMax"
        Me.lblDataMax.Size = New System.Drawing.Size(440, 24)
        Me.lblDataMax.TabIndex = 1
        Me.lblDataMax.Text = "Deepest Sample Depth"
        '
        'lblDataMin
        '
        Me.lblDataMin.Location = New System.Drawing.Point(8, 24)
        Me.lblDataMin.Name = "lblDataMin"
        Me.lblDataMin.Size = New System.Drawing.Size(440, 24)
        Me.lblDataMin.TabIndex = 0
        Me.lblDataMin.Text = "Shallowest Sample Depth"
        '
        'cmdEditNow
        '
        Me.cmdEditNow.Location = New System.Drawing.Point(16, 624)
        Me.cmdEditNow.Name = "cmdEditNow"
        Me.cmdEditNow.Size = New System.Drawing.Size(144, 32)
        Me.cmdEditNow.TabIndex = 13
        Me.cmdEditNow.Text = "Edit Layers Now"
        '
        'frmLayeringExtentHelp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(514, 666)
        Me.Controls.Add(Me.cmdEditNow)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSkip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLayeringExtentHelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "You might need to look at your vertical layers...."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
