Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindLabel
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
        Me.lblSearchFor = New System.Windows.Forms.Label
        Me.cmbLabel = New System.Windows.Forms.ComboBox
        Me.chkWholeLabel = New System.Windows.Forms.CheckBox
        Me.lblResult = New System.Windows.Forms.Label
        Me.cmdFind = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSearchFor
        '
        Me.lblSearchFor.Location = New System.Drawing.Point(12, 9)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(236, 16)
        Me.lblSearchFor.TabIndex = 4
        Me.lblSearchFor.Text = "Find the plotted labels that contain"
        '
        'cmbLabel
        '
        Me.cmbLabel.Location = New System.Drawing.Point(12, 28)
        Me.cmbLabel.Name = "cmbLabel"
        Me.cmbLabel.Size = New System.Drawing.Size(236, 21)
        Me.cmbLabel.TabIndex = 0
        '
        'chkWholeLabel
        '
        Me.chkWholeLabel.Location = New System.Drawing.Point(12, 54)
        Me.chkWholeLabel.Name = "chkWholeLabel"
        Me.chkWholeLabel.Size = New System.Drawing.Size(236, 18)
        Me.chkWholeLabel.TabIndex = 1
        Me.chkWholeLabel.Text = "Match the whole label"
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 76)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(236, 16)
        Me.lblResult.TabIndex = 5
        Me.lblResult.Text = ""
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(12, 98)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(76, 24)
        Me.cmdFind.TabIndex = 2
        Me.cmdFind.Text = "Find"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(172, 98)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(76, 24)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        '
        'frmFindLabel
        '
        Me.AcceptButton = Me.cmdFind
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(260, 134)
        Me.Controls.Add(Me.lblSearchFor)
        Me.Controls.Add(Me.cmbLabel)
        Me.Controls.Add(Me.chkWholeLabel)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.cmdClose)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindLabel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Search Labels"
        Me.ResumeLayout(False)

    End Sub
#End Region
    Public WithEvents lblSearchFor As System.Windows.Forms.Label
    Public WithEvents cmbLabel As System.Windows.Forms.ComboBox
    Public WithEvents chkWholeLabel As System.Windows.Forms.CheckBox
    Public WithEvents lblResult As System.Windows.Forms.Label
    Public WithEvents cmdFind As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
End Class
