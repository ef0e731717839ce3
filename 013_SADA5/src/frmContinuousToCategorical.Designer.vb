<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContinuousToCategorical
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents cmbConverterChart As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstConversion As System.Windows.Forms.ListBox
    Friend WithEvents txtEverythingElse As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents grpConversions As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmContinuousToCategorical))
        Me.cmbConverterChart = New System.Windows.Forms.ComboBox
        Me.lstConversion = New System.Windows.Forms.ListBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtEverythingElse = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.grpConversions = New System.Windows.Forms.GroupBox
        Me.grpConversions.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbConverterChart
        '
        Me.cmbConverterChart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConverterChart.Location = New System.Drawing.Point(24, 16)
        Me.cmbConverterChart.Name = "cmbConverterChart"
        Me.cmbConverterChart.Size = New System.Drawing.Size(152, 24)
        Me.cmbConverterChart.TabIndex = 0
        '
        'lstConversion
        '
        Me.lstConversion.ItemHeight = 16
        Me.lstConversion.Location = New System.Drawing.Point(16, 24)
        Me.lstConversion.Name = "lstConversion"
        Me.lstConversion.Size = New System.Drawing.Size(360, 308)
        Me.lstConversion.TabIndex = 1
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(120, 336)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(80, 24)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "Add"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(208, 336)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(80, 24)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "Delete"
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(296, 336)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(80, 24)
        Me.cmdEdit.TabIndex = 4
        Me.cmdEdit.Text = "Edit"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 384)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 24)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Everything else will be equal to:"
        '
        'txtEverythingElse
        '
        Me.txtEverythingElse.Location = New System.Drawing.Point(224, 384)
        Me.txtEverythingElse.Name = "txtEverythingElse"
        Me.txtEverythingElse.Size = New System.Drawing.Size(152, 22)
        Me.txtEverythingElse.TabIndex = 6
        Me.txtEverythingElse.Text = ""
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(224, 488)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(336, 488)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 24)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(184, 16)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(96, 24)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Save As"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(288, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Delete"
        '
        'grpConversions
        '
        Me.grpConversions.Controls.Add(Me.lstConversion)
        Me.grpConversions.Controls.Add(Me.cmdAdd)
        Me.grpConversions.Controls.Add(Me.cmdDelete)
        Me.grpConversions.Controls.Add(Me.cmdEdit)
        Me.grpConversions.Controls.Add(Me.Label1)
        Me.grpConversions.Controls.Add(Me.txtEverythingElse)
        Me.grpConversions.Location = New System.Drawing.Point(24, 48)
        Me.grpConversions.Name = "grpConversions"
        Me.grpConversions.Size = New System.Drawing.Size(400, 424)
        Me.grpConversions.TabIndex = 11
        Me.grpConversions.TabStop = False
        Me.grpConversions.Text = "Conversion Table"
        '
        'frmContinuousToCategorical
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(440, 528)
        Me.Controls.Add(Me.grpConversions)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmbConverterChart)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContinuousToCategorical"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Continuous to Categorical Converter"
        Me.grpConversions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
