Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColumnDefinitionsForm2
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
        Me.lblExplanation = New System.Windows.Forms.Label
        Me.lblNameColumn = New System.Windows.Forms.Label
        Me.cmbNameColumn = New System.Windows.Forms.ComboBox
        Me.lblCASColumn = New System.Windows.Forms.Label
        Me.cmbCASColumn = New System.Windows.Forms.ComboBox
        Me.lblEastingColumn = New System.Windows.Forms.Label
        Me.cmbEastingColumn = New System.Windows.Forms.ComboBox
        Me.lblNorthingColumn = New System.Windows.Forms.Label
        Me.cmbNorthingColumn = New System.Windows.Forms.ComboBox
        Me.lblDepthColumn = New System.Windows.Forms.Label
        Me.cmbDepthColumn = New System.Windows.Forms.ComboBox
        Me.lblValueColumn = New System.Windows.Forms.Label
        Me.cmbValueColumn = New System.Windows.Forms.ComboBox
        Me.lblDetectColumn = New System.Windows.Forms.Label
        Me.cmbDetectColumn = New System.Windows.Forms.ComboBox
        Me.lblMediaColumn = New System.Windows.Forms.Label
        Me.cmbMediaColumn = New System.Windows.Forms.ComboBox
        Me.lblDateColumn = New System.Windows.Forms.Label
        Me.cmbDateColumn = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblExplanation
        '
        Me.lblExplanation.Location = New System.Drawing.Point(12, 6)
        Me.lblExplanation.Name = "lblExplanation"
        Me.lblExplanation.Size = New System.Drawing.Size(296, 30)
        Me.lblExplanation.TabIndex = 19
        Me.lblExplanation.Text = "Choose the column of your file that holds each item. Name, Easting, Northing and Value are required."
        '
        'lblNameColumn
        '
        Me.lblNameColumn.Location = New System.Drawing.Point(12, 43)
        Me.lblNameColumn.Name = "lblNameColumn"
        Me.lblNameColumn.Size = New System.Drawing.Size(110, 16)
        Me.lblNameColumn.TabIndex = 20
        Me.lblNameColumn.Text = "Name (analyte)"
        '
        'cmbNameColumn
        '
        Me.cmbNameColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNameColumn.Location = New System.Drawing.Point(128, 40)
        Me.cmbNameColumn.Name = "cmbNameColumn"
        Me.cmbNameColumn.Size = New System.Drawing.Size(180, 21)
        Me.cmbNameColumn.TabIndex = 0
        '
        'lblCASColumn
        '
        Me.lblCASColumn.Location = New System.Drawing.Point(12, 69)
        Me.lblCASColumn.Name = "lblCASColumn"
        Me.lblCASColumn.Size = New System.Drawing.Size(110, 16)
        Me.lblCASColumn.TabIndex = 21
        Me.lblCASColumn.Text = "CAS number"
        '
        'cmbCASColumn
        '
        Me.cmbCASColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCASColumn.Location = New System.Drawing.Point(128, 66)
        Me.cmbCASColumn.Name = "cmbCASColumn"
        Me.cmbCASColumn.Size = New System.Drawing.Size(180, 21)
        Me.cmbCASColumn.TabIndex = 1
        '
        'lblEastingColumn
        '
        Me.lblEastingColumn.Location = New System.Drawing.Point(12, 95)
        Me.lblEastingColumn.Name = "lblEastingColumn"
        Me.lblEastingColumn.Size = New System.Drawing.Size(110, 16)
        Me.lblEastingColumn.TabIndex = 22
        Me.lblEastingColumn.Text = "Easting (X)"
        '
        'cmbEastingColumn
        '
        Me.cmbEastingColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEastingColumn.Location = New System.Drawing.Point(128, 92)
        Me.cmbEastingColumn.Name = "cmbEastingColumn"
        Me.cmbEastingColumn.Size = New System.Drawing.Size(180, 21)
        Me.cmbEastingColumn.TabIndex = 2
        '
        'lblNorthingColumn
        '
        Me.lblNorthingColumn.Location = New System.Drawing.Point(12, 121)
        Me.lblNorthingColumn.Name = "lblNorthingColumn"
        Me.lblNorthingColumn.Size = New System.Drawing.Size(110, 16)
        Me.lblNorthingColumn.TabIndex = 23
        Me.lblNorthingColumn.Text = "Northing (Y)"
        '
        'cmbNorthingColumn
        '
        Me.cmbNorthingColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNorthingColumn.Location = New System.Drawing.Point(128, 118)
        Me.cmbNorthingColumn.Name = "cmbNorthingColumn"
        Me.cmbNorthingColumn.Size = New System.Drawing.Size(180, 21)
        Me.cmbNorthingColumn.TabIndex = 3
        '
        'lblDepthColumn
        '
        Me.lblDepthColumn.Location = New System.Drawing.Point(12, 147)
        Me.lblDepthColumn.Name = "lblDepthColumn"
        Me.lblDepthColumn.Size = New System.Drawing.Size(110, 16)
        Me.lblDepthColumn.TabIndex = 24
        Me.lblDepthColumn.Text = "Depth (Z)"
        '
        'cmbDepthColumn
        '
        Me.cmbDepthColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepthColumn.Location = New System.Drawing.Point(128, 144)
        Me.cmbDepthColumn.Name = "cmbDepthColumn"
        Me.cmbDepthColumn.Size = New System.Drawing.Size(180, 21)
        Me.cmbDepthColumn.TabIndex = 4
        '
        'lblValueColumn
        '
        Me.lblValueColumn.Location = New System.Drawing.Point(12, 173)
        Me.lblValueColumn.Name = "lblValueColumn"
        Me.lblValueColumn.Size = New System.Drawing.Size(110, 16)
        Me.lblValueColumn.TabIndex = 25
        Me.lblValueColumn.Text = "Value"
        '
        'cmbValueColumn
        '
        Me.cmbValueColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbValueColumn.Location = New System.Drawing.Point(128, 170)
        Me.cmbValueColumn.Name = "cmbValueColumn"
        Me.cmbValueColumn.Size = New System.Drawing.Size(180, 21)
        Me.cmbValueColumn.TabIndex = 5
        '
        'lblDetectColumn
        '
        Me.lblDetectColumn.Location = New System.Drawing.Point(12, 199)
        Me.lblDetectColumn.Name = "lblDetectColumn"
        Me.lblDetectColumn.Size = New System.Drawing.Size(110, 16)
        Me.lblDetectColumn.TabIndex = 26
        Me.lblDetectColumn.Text = "Detect flag"
        '
        'cmbDetectColumn
        '
        Me.cmbDetectColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDetectColumn.Location = New System.Drawing.Point(128, 196)
        Me.cmbDetectColumn.Name = "cmbDetectColumn"
        Me.cmbDetectColumn.Size = New System.Drawing.Size(180, 21)
        Me.cmbDetectColumn.TabIndex = 6
        '
        'lblMediaColumn
        '
        Me.lblMediaColumn.Location = New System.Drawing.Point(12, 225)
        Me.lblMediaColumn.Name = "lblMediaColumn"
        Me.lblMediaColumn.Size = New System.Drawing.Size(110, 16)
        Me.lblMediaColumn.TabIndex = 27
        Me.lblMediaColumn.Text = "Media"
        '
        'cmbMediaColumn
        '
        Me.cmbMediaColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMediaColumn.Location = New System.Drawing.Point(128, 222)
        Me.cmbMediaColumn.Name = "cmbMediaColumn"
        Me.cmbMediaColumn.Size = New System.Drawing.Size(180, 21)
        Me.cmbMediaColumn.TabIndex = 7
        '
        'lblDateColumn
        '
        Me.lblDateColumn.Location = New System.Drawing.Point(12, 251)
        Me.lblDateColumn.Name = "lblDateColumn"
        Me.lblDateColumn.Size = New System.Drawing.Size(110, 16)
        Me.lblDateColumn.TabIndex = 28
        Me.lblDateColumn.Text = "Date"
        '
        'cmbDateColumn
        '
        Me.cmbDateColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateColumn.Location = New System.Drawing.Point(128, 248)
        Me.cmbDateColumn.Name = "cmbDateColumn"
        Me.cmbDateColumn.Size = New System.Drawing.Size(180, 21)
        Me.cmbDateColumn.TabIndex = 8
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(128, 284)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(76, 24)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(232, 284)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(76, 24)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "Cancel"
        '
        'frmColumnDefinitionsForm2
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(320, 320)
        Me.Controls.Add(Me.lblExplanation)
        Me.Controls.Add(Me.lblNameColumn)
        Me.Controls.Add(Me.cmbNameColumn)
        Me.Controls.Add(Me.lblCASColumn)
        Me.Controls.Add(Me.cmbCASColumn)
        Me.Controls.Add(Me.lblEastingColumn)
        Me.Controls.Add(Me.cmbEastingColumn)
        Me.Controls.Add(Me.lblNorthingColumn)
        Me.Controls.Add(Me.cmbNorthingColumn)
        Me.Controls.Add(Me.lblDepthColumn)
        Me.Controls.Add(Me.cmbDepthColumn)
        Me.Controls.Add(Me.lblValueColumn)
        Me.Controls.Add(Me.cmbValueColumn)
        Me.Controls.Add(Me.lblDetectColumn)
        Me.Controls.Add(Me.cmbDetectColumn)
        Me.Controls.Add(Me.lblMediaColumn)
        Me.Controls.Add(Me.cmbMediaColumn)
        Me.Controls.Add(Me.lblDateColumn)
        Me.Controls.Add(Me.cmbDateColumn)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmColumnDefinitionsForm2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Column Definitions"
        Me.ResumeLayout(False)

    End Sub
#End Region
    Public WithEvents lblExplanation As System.Windows.Forms.Label
    Public WithEvents lblNameColumn As System.Windows.Forms.Label
    Public WithEvents cmbNameColumn As System.Windows.Forms.ComboBox
    Public WithEvents lblCASColumn As System.Windows.Forms.Label
    Public WithEvents cmbCASColumn As System.Windows.Forms.ComboBox
    Public WithEvents lblEastingColumn As System.Windows.Forms.Label
    Public WithEvents cmbEastingColumn As System.Windows.Forms.ComboBox
    Public WithEvents lblNorthingColumn As System.Windows.Forms.Label
    Public WithEvents cmbNorthingColumn As System.Windows.Forms.ComboBox
    Public WithEvents lblDepthColumn As System.Windows.Forms.Label
    Public WithEvents cmbDepthColumn As System.Windows.Forms.ComboBox
    Public WithEvents lblValueColumn As System.Windows.Forms.Label
    Public WithEvents cmbValueColumn As System.Windows.Forms.ComboBox
    Public WithEvents lblDetectColumn As System.Windows.Forms.Label
    Public WithEvents cmbDetectColumn As System.Windows.Forms.ComboBox
    Public WithEvents lblMediaColumn As System.Windows.Forms.Label
    Public WithEvents cmbMediaColumn As System.Windows.Forms.ComboBox
    Public WithEvents lblDateColumn As System.Windows.Forms.Label
    Public WithEvents cmbDateColumn As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
End Class
