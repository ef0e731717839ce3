<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhotoManualOrientation
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPhotoManualOrientation))
        Me.txtUpperEasting = New System.Windows.Forms.TextBox
        Me.txtUpperNorthing = New System.Windows.Forms.TextBox
        Me.txtHorizontalExtent = New System.Windows.Forms.TextBox
        Me.txtVerticalExtent = New System.Windows.Forms.TextBox
        Me.txtRotation = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtUpperEasting
        '
        Me.txtUpperEasting.Location = New System.Drawing.Point(152, 16)
        Me.txtUpperEasting.Name = "txtUpperEasting"
        Me.txtUpperEasting.Size = New System.Drawing.Size(112, 22)
        Me.txtUpperEasting.TabIndex = 0
        Me.txtUpperEasting.Text = ""
        '
        'txtUpperNorthing
        '
        Me.txtUpperNorthing.Location = New System.Drawing.Point(152, 48)
        Me.txtUpperNorthing.Name = "txtUpperNorthing"
        Me.txtUpperNorthing.Size = New System.Drawing.Size(112, 22)
        Me.txtUpperNorthing.TabIndex = 1
        Me.txtUpperNorthing.Text = ""
        '
        'txtHorizontalExtent
        '
        Me.txtHorizontalExtent.Location = New System.Drawing.Point(152, 80)
        Me.txtHorizontalExtent.Name = "txtHorizontalExtent"
        Me.txtHorizontalExtent.Size = New System.Drawing.Size(112, 22)
        Me.txtHorizontalExtent.TabIndex = 2
        Me.txtHorizontalExtent.Text = ""
        '
        'txtVerticalExtent
        '
        Me.txtVerticalExtent.Location = New System.Drawing.Point(152, 112)
        Me.txtVerticalExtent.Name = "txtVerticalExtent"
        Me.txtVerticalExtent.Size = New System.Drawing.Size(112, 22)
        Me.txtVerticalExtent.TabIndex = 3
        Me.txtVerticalExtent.Text = ""
        '
        'txtRotation
        '
        Me.txtRotation.Location = New System.Drawing.Point(152, 144)
        Me.txtRotation.Name = "txtRotation"
        Me.txtRotation.Size = New System.Drawing.Size(112, 22)
        Me.txtRotation.TabIndex = 4
        Me.txtRotation.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 24)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Upper Left Easting"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Upper Left Northing"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 24)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Horizontal Extent"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 24)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Vertical Extent"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 24)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Rotation (Deg)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(120, 224)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(72, 24)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(200, 224)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(72, 24)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "Cancel"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(248, 32)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Note: this operation shifts the pinpoint to the upper left."
        '
        'frmPhotoManualOrientation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(280, 272)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRotation)
        Me.Controls.Add(Me.txtVerticalExtent)
        Me.Controls.Add(Me.txtHorizontalExtent)
        Me.Controls.Add(Me.txtUpperNorthing)
        Me.Controls.Add(Me.txtUpperEasting)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPhotoManualOrientation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manual Orientation"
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
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

#End Region
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtUpperEasting As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUpperNorthing As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtHorizontalExtent As System.Windows.Forms.TextBox
    Friend WithEvents txtVerticalExtent As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRotation As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
