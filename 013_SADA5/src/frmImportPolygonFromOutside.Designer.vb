Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportPolygonFromOutside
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblPolygonLevels = New System.Windows.Forms.Label
        Me.lstPolygonLevels = New System.Windows.Forms.ListBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblPolygonLevels
        '
        Me.lblPolygonLevels.Location = New System.Drawing.Point(12, 9)
        Me.lblPolygonLevels.Name = "lblPolygonLevels"
        Me.lblPolygonLevels.Size = New System.Drawing.Size(256, 30)
        Me.lblPolygonLevels.TabIndex = 3
        Me.lblPolygonLevels.Text = "Choose the polygon layer to import."
        '
        'lstPolygonLevels
        '
        Me.lstPolygonLevels.Location = New System.Drawing.Point(12, 42)
        Me.lstPolygonLevels.Name = "lstPolygonLevels"
        Me.lstPolygonLevels.Size = New System.Drawing.Size(256, 121)
        Me.lstPolygonLevels.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(12, 174)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(76, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(192, 174)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(76, 24)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        '
        'frmImportPolygonFromOutside
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(280, 210)
        Me.Controls.Add(Me.lblPolygonLevels)
        Me.Controls.Add(Me.lstPolygonLevels)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportPolygonFromOutside"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Polygon Layer"
        Me.ResumeLayout(False)

    End Sub
#End Region
    Public WithEvents lblPolygonLevels As System.Windows.Forms.Label
    Public WithEvents lstPolygonLevels As System.Windows.Forms.ListBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
End Class
