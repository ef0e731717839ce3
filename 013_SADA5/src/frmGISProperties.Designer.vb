<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGISProperties
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbGISLayers As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents grpBoxLayer As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDrawWidth As System.Windows.Forms.ComboBox
    Friend WithEvents lblLineThickness As System.Windows.Forms.Label
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents lblColorPallette As System.Windows.Forms.Label
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents grpBoxPhoto As System.Windows.Forms.GroupBox
    Friend WithEvents lblMapDimensionValue As System.Windows.Forms.Label
    Friend WithEvents lblMaDimensionText As System.Windows.Forms.Label
    Friend WithEvents lblRotationAngleValue As System.Windows.Forms.Label
    Friend WithEvents lblAngleText As System.Windows.Forms.Label
    Friend WithEvents lblUpperLeftText As System.Windows.Forms.Label
    Friend WithEvents lblUpperLeftCoordinates As System.Windows.Forms.Label
    Friend WithEvents grpBoxFilename As System.Windows.Forms.GroupBox
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents grpTypeOfLayer As System.Windows.Forms.GroupBox
    Friend WithEvents lblLayerType As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGISProperties))
        Me.cmbGISLayers = New System.Windows.Forms.ComboBox()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.grpBoxLayer = New System.Windows.Forms.GroupBox()
        Me.cmbDrawWidth = New System.Windows.Forms.ComboBox()
        Me.lblLineThickness = New System.Windows.Forms.Label()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.lblColorPallette = New System.Windows.Forms.Label()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.grpBoxPhoto = New System.Windows.Forms.GroupBox()
        Me.lblMapDimensionValue = New System.Windows.Forms.Label()
        Me.lblMaDimensionText = New System.Windows.Forms.Label()
        Me.lblRotationAngleValue = New System.Windows.Forms.Label()
        Me.lblAngleText = New System.Windows.Forms.Label()
        Me.lblUpperLeftText = New System.Windows.Forms.Label()
        Me.lblUpperLeftCoordinates = New System.Windows.Forms.Label()
        Me.grpBoxFilename = New System.Windows.Forms.GroupBox()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.grpTypeOfLayer = New System.Windows.Forms.GroupBox()
        Me.lblLayerType = New System.Windows.Forms.Label()
        Me.grpBoxLayer.SuspendLayout()
        Me.grpBoxPhoto.SuspendLayout()
        Me.grpBoxFilename.SuspendLayout()
        Me.grpTypeOfLayer.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbGISLayers
        '
        Me.cmbGISLayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGISLayers.Location = New System.Drawing.Point(8, 8)
        Me.cmbGISLayers.Name = "cmbGISLayers"
        Me.cmbGISLayers.Size = New System.Drawing.Size(352, 24)
        Me.cmbGISLayers.TabIndex = 0
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(272, 312)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(88, 24)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Text = "OK"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        '
        'grpBoxLayer
        '
        Me.grpBoxLayer.Controls.Add(Me.cmbDrawWidth)
        Me.grpBoxLayer.Controls.Add(Me.lblLineThickness)
        Me.grpBoxLayer.Controls.Add(Me.cmdEdit)
        Me.grpBoxLayer.Controls.Add(Me.lblColorPallette)
        Me.grpBoxLayer.Controls.Add(Me.lblColor)
        Me.grpBoxLayer.Location = New System.Drawing.Point(8, 192)
        Me.grpBoxLayer.Name = "grpBoxLayer"
        Me.grpBoxLayer.Size = New System.Drawing.Size(352, 112)
        Me.grpBoxLayer.TabIndex = 16
        Me.grpBoxLayer.TabStop = False
        Me.grpBoxLayer.Text = "Layer Properties"
        '
        'cmbDrawWidth
        '
        Me.cmbDrawWidth.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.cmbDrawWidth.Location = New System.Drawing.Point(96, 64)
        Me.cmbDrawWidth.Name = "cmbDrawWidth"
        Me.cmbDrawWidth.Size = New System.Drawing.Size(88, 24)
        Me.cmbDrawWidth.TabIndex = 11
        '
        'lblLineThickness
        '
        Me.lblLineThickness.Location = New System.Drawing.Point(8, 64)
        Me.lblLineThickness.Name = "lblLineThickness"
        Me.lblLineThickness.Size = New System.Drawing.Size(80, 24)
        Me.lblLineThickness.TabIndex = 10
        Me.lblLineThickness.Text = "Draw width"
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(128, 32)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(48, 24)
        Me.cmdEdit.TabIndex = 9
        Me.cmdEdit.Text = "Edit"
        '
        'lblColorPallette
        '
        Me.lblColorPallette.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColorPallette.Location = New System.Drawing.Point(88, 32)
        Me.lblColorPallette.Name = "lblColorPallette"
        Me.lblColorPallette.Size = New System.Drawing.Size(32, 24)
        Me.lblColorPallette.TabIndex = 8
        '
        'lblColor
        '
        Me.lblColor.Location = New System.Drawing.Point(8, 32)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(80, 24)
        Me.lblColor.TabIndex = 7
        Me.lblColor.Text = "Color"
        '
        'grpBoxPhoto
        '
        Me.grpBoxPhoto.Controls.Add(Me.lblMapDimensionValue)
        Me.grpBoxPhoto.Controls.Add(Me.lblMaDimensionText)
        Me.grpBoxPhoto.Controls.Add(Me.lblRotationAngleValue)
        Me.grpBoxPhoto.Controls.Add(Me.lblAngleText)
        Me.grpBoxPhoto.Controls.Add(Me.lblUpperLeftText)
        Me.grpBoxPhoto.Controls.Add(Me.lblUpperLeftCoordinates)
        Me.grpBoxPhoto.Location = New System.Drawing.Point(8, 192)
        Me.grpBoxPhoto.Name = "grpBoxPhoto"
        Me.grpBoxPhoto.Size = New System.Drawing.Size(352, 112)
        Me.grpBoxPhoto.TabIndex = 17
        Me.grpBoxPhoto.TabStop = False
        Me.grpBoxPhoto.Text = "Current Photo Orientation"
        '
        'lblMapDimensionValue
        '
        Me.lblMapDimensionValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMapDimensionValue.Location = New System.Drawing.Point(128, 72)
        Me.lblMapDimensionValue.Name = "lblMapDimensionValue"
        Me.lblMapDimensionValue.Size = New System.Drawing.Size(216, 24)
        Me.lblMapDimensionValue.TabIndex = 20
        Me.lblMapDimensionValue.Text = "Map dimension value"
        '
        'lblMaDimensionText
        '
        Me.lblMaDimensionText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMaDimensionText.Location = New System.Drawing.Point(8, 72)
        Me.lblMaDimensionText.Name = "lblMaDimensionText"
        Me.lblMaDimensionText.Size = New System.Drawing.Size(120, 24)
        Me.lblMaDimensionText.TabIndex = 19
        Me.lblMaDimensionText.Text = "Map width/height"
        '
        'lblRotationAngleValue
        '
        Me.lblRotationAngleValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRotationAngleValue.Location = New System.Drawing.Point(128, 48)
        Me.lblRotationAngleValue.Name = "lblRotationAngleValue"
        Me.lblRotationAngleValue.Size = New System.Drawing.Size(216, 24)
        Me.lblRotationAngleValue.TabIndex = 18
        Me.lblRotationAngleValue.Text = "Rotation Angle Value"
        '
        'lblAngleText
        '
        Me.lblAngleText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAngleText.Location = New System.Drawing.Point(8, 48)
        Me.lblAngleText.Name = "lblAngleText"
        Me.lblAngleText.Size = New System.Drawing.Size(120, 24)
        Me.lblAngleText.TabIndex = 17
        Me.lblAngleText.Text = "Rotation Angle"
        '
        'lblUpperLeftText
        '
        Me.lblUpperLeftText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUpperLeftText.Location = New System.Drawing.Point(8, 24)
        Me.lblUpperLeftText.Name = "lblUpperLeftText"
        Me.lblUpperLeftText.Size = New System.Drawing.Size(120, 24)
        Me.lblUpperLeftText.TabIndex = 16
        Me.lblUpperLeftText.Text = "Upper left corner"
        '
        'lblUpperLeftCoordinates
        '
        Me.lblUpperLeftCoordinates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUpperLeftCoordinates.Location = New System.Drawing.Point(128, 24)
        Me.lblUpperLeftCoordinates.Name = "lblUpperLeftCoordinates"
        Me.lblUpperLeftCoordinates.Size = New System.Drawing.Size(216, 24)
        Me.lblUpperLeftCoordinates.TabIndex = 15
        Me.lblUpperLeftCoordinates.Text = "upper left corner"
        '
        'grpBoxFilename
        '
        Me.grpBoxFilename.Controls.Add(Me.lblFileName)
        Me.grpBoxFilename.Location = New System.Drawing.Point(8, 40)
        Me.grpBoxFilename.Name = "grpBoxFilename"
        Me.grpBoxFilename.Size = New System.Drawing.Size(352, 72)
        Me.grpBoxFilename.TabIndex = 18
        Me.grpBoxFilename.TabStop = False
        Me.grpBoxFilename.Text = "Filename"
        '
        'lblFileName
        '
        Me.lblFileName.Location = New System.Drawing.Point(8, 24)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(324, 40)
        Me.lblFileName.TabIndex = 2
        Me.lblFileName.Text = "Label1"
        '
        'grpTypeOfLayer
        '
        Me.grpTypeOfLayer.Controls.Add(Me.lblLayerType)
        Me.grpTypeOfLayer.Location = New System.Drawing.Point(8, 120)
        Me.grpTypeOfLayer.Name = "grpTypeOfLayer"
        Me.grpTypeOfLayer.Size = New System.Drawing.Size(352, 72)
        Me.grpTypeOfLayer.TabIndex = 19
        Me.grpTypeOfLayer.TabStop = False
        Me.grpTypeOfLayer.Text = "Layer Type"
        '
        'lblLayerType
        '
        Me.lblLayerType.Location = New System.Drawing.Point(8, 24)
        Me.lblLayerType.Name = "lblLayerType"
        Me.lblLayerType.Size = New System.Drawing.Size(324, 40)
        Me.lblLayerType.TabIndex = 3
        Me.lblLayerType.Text = "Label1"
        '
        'frmGISProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(368, 352)
        Me.Controls.Add(Me.grpTypeOfLayer)
        Me.Controls.Add(Me.grpBoxFilename)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmbGISLayers)
        Me.Controls.Add(Me.grpBoxLayer)
        Me.Controls.Add(Me.grpBoxPhoto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGISProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Layer Properties"
        Me.grpBoxLayer.ResumeLayout(False)
        Me.grpBoxPhoto.ResumeLayout(False)
        Me.grpBoxFilename.ResumeLayout(False)
        Me.grpTypeOfLayer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
