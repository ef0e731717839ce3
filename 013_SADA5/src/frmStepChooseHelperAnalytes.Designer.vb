<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStepChooseHelperAnalytes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpCoAnalytes As System.Windows.Forms.GroupBox
    Friend WithEvents lblSpatialTolerance As System.Windows.Forms.Label
    Friend WithEvents txtSpatialTolerance As System.Windows.Forms.TextBox
    Friend WithEvents cmbCoAnalytesMedia As System.Windows.Forms.ComboBox
    Friend WithEvents lstCoAnalytes As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepChooseHelperAnalytes))
        Me.grpCoAnalytes = New System.Windows.Forms.GroupBox
        Me.lblSpatialTolerance = New System.Windows.Forms.Label
        Me.txtSpatialTolerance = New System.Windows.Forms.TextBox
        Me.cmbCoAnalytesMedia = New System.Windows.Forms.ComboBox
        Me.lstCoAnalytes = New System.Windows.Forms.CheckedListBox
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpCoAnalytes.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCoAnalytes
        '
        Me.grpCoAnalytes.Controls.Add(Me.lblSpatialTolerance)
        Me.grpCoAnalytes.Controls.Add(Me.txtSpatialTolerance)
        Me.grpCoAnalytes.Controls.Add(Me.cmbCoAnalytesMedia)
        Me.grpCoAnalytes.Controls.Add(Me.lstCoAnalytes)
        Me.grpCoAnalytes.Location = New System.Drawing.Point(0, 393)
        Me.grpCoAnalytes.Name = "grpCoAnalytes"
        Me.grpCoAnalytes.Size = New System.Drawing.Size(392, 240)
        Me.grpCoAnalytes.TabIndex = 9
        Me.grpCoAnalytes.TabStop = False
        Me.grpCoAnalytes.Text = "Helper Data"
        '
        'lblSpatialTolerance
        '
        Me.lblSpatialTolerance.Location = New System.Drawing.Point(16, 208)
        Me.lblSpatialTolerance.Name = "lblSpatialTolerance"
        Me.lblSpatialTolerance.Size = New System.Drawing.Size(184, 25)
        Me.lblSpatialTolerance.TabIndex = 4
        Me.lblSpatialTolerance.Text = "Spatial Tolerance"
        '
        'txtSpatialTolerance
        '
        Me.txtSpatialTolerance.Location = New System.Drawing.Point(272, 208)
        Me.txtSpatialTolerance.Name = "txtSpatialTolerance"
        Me.txtSpatialTolerance.Size = New System.Drawing.Size(96, 22)
        Me.txtSpatialTolerance.TabIndex = 2
        Me.txtSpatialTolerance.Text = ""
        '
        'cmbCoAnalytesMedia
        '
        Me.cmbCoAnalytesMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCoAnalytesMedia.Location = New System.Drawing.Point(16, 24)
        Me.cmbCoAnalytesMedia.Name = "cmbCoAnalytesMedia"
        Me.cmbCoAnalytesMedia.Size = New System.Drawing.Size(352, 24)
        Me.cmbCoAnalytesMedia.TabIndex = 1
        '
        'lstCoAnalytes
        '
        Me.lstCoAnalytes.CheckOnClick = True
        Me.lstCoAnalytes.Location = New System.Drawing.Point(16, 56)
        Me.lstCoAnalytes.Name = "lstCoAnalytes"
        Me.lstCoAnalytes.Size = New System.Drawing.Size(352, 106)
        Me.lstCoAnalytes.TabIndex = 0
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Location = New System.Drawing.Point(320, 648)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(72, 25)
        Me.cmdHelp.TabIndex = 10
        Me.cmdHelp.Tag = "Choose_Helper_data.htm"
        Me.cmdHelp.Text = "Help"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 376)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(360, 88)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Most of the time helper data is not located at exactly the same location.  Assess" & _
            "ing helper data is best when helping data and our primary data are at least for a" & _
            " few cases located at the same spot. The spatial tolerance allows you decide how " & _
            "close is close enough to be the same location."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 193)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(360, 103)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "If you believe that other data found in this SADA file is somehow related to this " & _
            "data set and might assist in modeling please check that data below now. In the n" & _
            "ext step, we'll see how much or in what way it may be able help."
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(360, 89)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "For example, elevation data might help with rainfall estimates, gamma surveys migh" & _
            "t help with rad measurements. Sometimes, one contaminant might serve as a surroga" & _
            "te for another. "
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(368, 80)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "You have selected a type of cokriging as your interpolation method. Cokriging allo" & _
            "ws you to consider other types of data that might help you better model values y" & _
            "ou are really interested in. "
        '
        'frmStepChooseHelperAnalytes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(456, 722)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.grpCoAnalytes)
        Me.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(167, 176)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepChooseHelperAnalytes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = ""
        Me.Text = "Choose your helper data"
        Me.grpCoAnalytes.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
