Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEngineeringAnnotations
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
        Me.lblAnnotations = New System.Windows.Forms.Label
        Me.lstAnnotations = New System.Windows.Forms.ListBox
        Me.grpElement = New System.Windows.Forms.GroupBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblValue = New System.Windows.Forms.Label
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.chkShow = New System.Windows.Forms.CheckBox
        Me.cmdFont = New System.Windows.Forms.Button
        Me.lblFontDescription = New System.Windows.Forms.Label
        Me.grpLayout = New System.Windows.Forms.GroupBox
        Me.lblAnnotationOption = New System.Windows.Forms.Label
        Me.cmbAnnotationOption = New System.Windows.Forms.ComboBox
        Me.lblPercentWidthVertical = New System.Windows.Forms.Label
        Me.txtPercentWidthVertical = New System.Windows.Forms.TextBox
        Me.lblPercentHeightHorizontal = New System.Windows.Forms.Label
        Me.txtPercentHeightHorizontal = New System.Windows.Forms.TextBox
        Me.lblPercentHeightUpperRight = New System.Windows.Forms.Label
        Me.txtPercentHeightUpperRight = New System.Windows.Forms.TextBox
        Me.lblPercentHeightMemo = New System.Windows.Forms.Label
        Me.txtPercentHeightMemo = New System.Windows.Forms.TextBox
        Me.grpViewer = New System.Windows.Forms.GroupBox
        Me.chkSetViewerSize = New System.Windows.Forms.CheckBox
        Me.lblViewerWidth = New System.Windows.Forms.Label
        Me.txtViewerWidth = New System.Windows.Forms.TextBox
        Me.lblViewerHeight = New System.Windows.Forms.Label
        Me.txtViewerHeight = New System.Windows.Forms.TextBox
        Me.grpLogo = New System.Windows.Forms.GroupBox
        Me.cmdLogo = New System.Windows.Forms.Button
        Me.cmdRemoveLogo = New System.Windows.Forms.Button
        Me.lblLogoFit = New System.Windows.Forms.Label
        Me.cmbLogoFit = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgOpenLogo = New System.Windows.Forms.OpenFileDialog
        Me.grpElement.SuspendLayout()
        Me.grpLayout.SuspendLayout()
        Me.grpViewer.SuspendLayout()
        Me.grpLogo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAnnotations
        '
        Me.lblAnnotations.Location = New System.Drawing.Point(12, 9)
        Me.lblAnnotations.Name = "lblAnnotations"
        Me.lblAnnotations.Size = New System.Drawing.Size(170, 16)
        Me.lblAnnotations.Text = "Annotations"
        '
        'lstAnnotations
        '
        Me.lstAnnotations.Location = New System.Drawing.Point(12, 28)
        Me.lstAnnotations.Name = "lstAnnotations"
        Me.lstAnnotations.Size = New System.Drawing.Size(170, 264)
        '
        'grpElement
        '
        Me.grpElement.Location = New System.Drawing.Point(192, 9)
        Me.grpElement.Name = "grpElement"
        Me.grpElement.Size = New System.Drawing.Size(356, 150)
        Me.grpElement.Text = "Selected annotation"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(10, 22)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(80, 16)
        Me.lblDescription.Text = "Description"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(96, 19)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(250, 20)
        Me.txtDescription.Text = ""
        '
        'lblValue
        '
        Me.lblValue.Location = New System.Drawing.Point(10, 48)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(80, 16)
        Me.lblValue.Text = "Text"
        '
        'txtValue
        '
        Me.txtValue.Multiline = True
        Me.txtValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtValue.Location = New System.Drawing.Point(96, 45)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(250, 50)
        Me.txtValue.Text = ""
        '
        'chkShow
        '
        Me.chkShow.Location = New System.Drawing.Point(96, 100)
        Me.chkShow.Name = "chkShow"
        Me.chkShow.Size = New System.Drawing.Size(120, 18)
        Me.chkShow.Text = "Show"
        '
        'cmdFont
        '
        Me.cmdFont.Location = New System.Drawing.Point(10, 120)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(80, 24)
        Me.cmdFont.Text = "Font..."
        '
        'lblFontDescription
        '
        Me.lblFontDescription.Location = New System.Drawing.Point(96, 124)
        Me.lblFontDescription.Name = "lblFontDescription"
        Me.lblFontDescription.Size = New System.Drawing.Size(250, 16)
        Me.lblFontDescription.Text = ""
        '
        'grpLayout
        '
        Me.grpLayout.Location = New System.Drawing.Point(192, 164)
        Me.grpLayout.Name = "grpLayout"
        Me.grpLayout.Size = New System.Drawing.Size(356, 128)
        Me.grpLayout.Text = "Layout"
        '
        'lblAnnotationOption
        '
        Me.lblAnnotationOption.Location = New System.Drawing.Point(10, 22)
        Me.lblAnnotationOption.Name = "lblAnnotationOption"
        Me.lblAnnotationOption.Size = New System.Drawing.Size(110, 16)
        Me.lblAnnotationOption.Text = "Panels"
        '
        'cmbAnnotationOption
        '
        Me.cmbAnnotationOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnnotationOption.Location = New System.Drawing.Point(126, 19)
        Me.cmbAnnotationOption.Name = "cmbAnnotationOption"
        Me.cmbAnnotationOption.Size = New System.Drawing.Size(220, 21)
        '
        'lblPercentWidthVertical
        '
        Me.lblPercentWidthVertical.Location = New System.Drawing.Point(10, 48)
        Me.lblPercentWidthVertical.Name = "lblPercentWidthVertical"
        Me.lblPercentWidthVertical.Size = New System.Drawing.Size(250, 16)
        Me.lblPercentWidthVertical.Text = "Width of the right panels (% of the viewer)"
        '
        'txtPercentWidthVertical
        '
        Me.txtPercentWidthVertical.Location = New System.Drawing.Point(286, 45)
        Me.txtPercentWidthVertical.Name = "txtPercentWidthVertical"
        Me.txtPercentWidthVertical.Size = New System.Drawing.Size(60, 20)
        Me.txtPercentWidthVertical.Text = ""
        '
        'lblPercentHeightHorizontal
        '
        Me.lblPercentHeightHorizontal.Location = New System.Drawing.Point(10, 72)
        Me.lblPercentHeightHorizontal.Name = "lblPercentHeightHorizontal"
        Me.lblPercentHeightHorizontal.Size = New System.Drawing.Size(250, 16)
        Me.lblPercentHeightHorizontal.Text = "Height of the bottom panel (% of the viewer)"
        '
        'txtPercentHeightHorizontal
        '
        Me.txtPercentHeightHorizontal.Location = New System.Drawing.Point(286, 69)
        Me.txtPercentHeightHorizontal.Name = "txtPercentHeightHorizontal"
        Me.txtPercentHeightHorizontal.Size = New System.Drawing.Size(60, 20)
        Me.txtPercentHeightHorizontal.Text = ""
        '
        'lblPercentHeightUpperRight
        '
        Me.lblPercentHeightUpperRight.Location = New System.Drawing.Point(10, 96)
        Me.lblPercentHeightUpperRight.Name = "lblPercentHeightUpperRight"
        Me.lblPercentHeightUpperRight.Size = New System.Drawing.Size(250, 16)
        Me.lblPercentHeightUpperRight.Text = "Height of the upper right panel (%)"
        '
        'txtPercentHeightUpperRight
        '
        Me.txtPercentHeightUpperRight.Location = New System.Drawing.Point(286, 93)
        Me.txtPercentHeightUpperRight.Name = "txtPercentHeightUpperRight"
        Me.txtPercentHeightUpperRight.Size = New System.Drawing.Size(60, 20)
        Me.txtPercentHeightUpperRight.Text = ""
        '
        'lblPercentHeightMemo
        '
        Me.lblPercentHeightMemo.Location = New System.Drawing.Point(10, 120)
        Me.lblPercentHeightMemo.Name = "lblPercentHeightMemo"
        Me.lblPercentHeightMemo.Size = New System.Drawing.Size(250, 16)
        Me.lblPercentHeightMemo.Text = "Height of the memo (% of the bottom panel)"
        '
        'txtPercentHeightMemo
        '
        Me.txtPercentHeightMemo.Location = New System.Drawing.Point(286, 117)
        Me.txtPercentHeightMemo.Name = "txtPercentHeightMemo"
        Me.txtPercentHeightMemo.Size = New System.Drawing.Size(60, 20)
        Me.txtPercentHeightMemo.Text = ""
        '
        'grpViewer
        '
        Me.grpViewer.Location = New System.Drawing.Point(12, 298)
        Me.grpViewer.Name = "grpViewer"
        Me.grpViewer.Size = New System.Drawing.Size(260, 80)
        Me.grpViewer.Text = "Graphics viewer size"
        '
        'chkSetViewerSize
        '
        Me.chkSetViewerSize.Location = New System.Drawing.Point(10, 20)
        Me.chkSetViewerSize.Name = "chkSetViewerSize"
        Me.chkSetViewerSize.Size = New System.Drawing.Size(240, 18)
        Me.chkSetViewerSize.Text = "Set the viewer to this size (pixels)"
        '
        'lblViewerWidth
        '
        Me.lblViewerWidth.Location = New System.Drawing.Point(10, 48)
        Me.lblViewerWidth.Name = "lblViewerWidth"
        Me.lblViewerWidth.Size = New System.Drawing.Size(40, 16)
        Me.lblViewerWidth.Text = "Width"
        '
        'txtViewerWidth
        '
        Me.txtViewerWidth.Location = New System.Drawing.Point(54, 45)
        Me.txtViewerWidth.Name = "txtViewerWidth"
        Me.txtViewerWidth.Size = New System.Drawing.Size(60, 20)
        Me.txtViewerWidth.Text = ""
        '
        'lblViewerHeight
        '
        Me.lblViewerHeight.Location = New System.Drawing.Point(126, 48)
        Me.lblViewerHeight.Name = "lblViewerHeight"
        Me.lblViewerHeight.Size = New System.Drawing.Size(44, 16)
        Me.lblViewerHeight.Text = "Height"
        '
        'txtViewerHeight
        '
        Me.txtViewerHeight.Location = New System.Drawing.Point(174, 45)
        Me.txtViewerHeight.Name = "txtViewerHeight"
        Me.txtViewerHeight.Size = New System.Drawing.Size(60, 20)
        Me.txtViewerHeight.Text = ""
        '
        'grpLogo
        '
        Me.grpLogo.Location = New System.Drawing.Point(282, 298)
        Me.grpLogo.Name = "grpLogo"
        Me.grpLogo.Size = New System.Drawing.Size(266, 80)
        Me.grpLogo.Text = "Logo"
        '
        'cmdLogo
        '
        Me.cmdLogo.Location = New System.Drawing.Point(10, 18)
        Me.cmdLogo.Name = "cmdLogo"
        Me.cmdLogo.Size = New System.Drawing.Size(120, 24)
        Me.cmdLogo.Text = "Choose image..."
        '
        'cmdRemoveLogo
        '
        Me.cmdRemoveLogo.Location = New System.Drawing.Point(136, 18)
        Me.cmdRemoveLogo.Name = "cmdRemoveLogo"
        Me.cmdRemoveLogo.Size = New System.Drawing.Size(120, 24)
        Me.cmdRemoveLogo.Text = "No logo"
        '
        'lblLogoFit
        '
        Me.lblLogoFit.Location = New System.Drawing.Point(10, 52)
        Me.lblLogoFit.Name = "lblLogoFit"
        Me.lblLogoFit.Size = New System.Drawing.Size(40, 16)
        Me.lblLogoFit.Text = "Fit"
        '
        'cmbLogoFit
        '
        Me.cmbLogoFit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLogoFit.Location = New System.Drawing.Point(54, 49)
        Me.cmbLogoFit.Name = "cmbLogoFit"
        Me.cmbLogoFit.Size = New System.Drawing.Size(202, 21)
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(372, 390)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(468, 390)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 24)
        Me.cmdCancel.Text = "Cancel"
        '
        'dlgOpenLogo
        '
        Me.dlgOpenLogo.Filter = "Images (*.bmp;*.jpg;*.gif;*.png)|*.bmp;*.jpg;*.gif;*.png|All Files (*.*)|*.*"
        Me.grpElement.Controls.Add(Me.lblDescription)
        Me.grpElement.Controls.Add(Me.txtDescription)
        Me.grpElement.Controls.Add(Me.lblValue)
        Me.grpElement.Controls.Add(Me.txtValue)
        Me.grpElement.Controls.Add(Me.chkShow)
        Me.grpElement.Controls.Add(Me.cmdFont)
        Me.grpElement.Controls.Add(Me.lblFontDescription)
        Me.grpLayout.Controls.Add(Me.lblAnnotationOption)
        Me.grpLayout.Controls.Add(Me.cmbAnnotationOption)
        Me.grpLayout.Controls.Add(Me.lblPercentWidthVertical)
        Me.grpLayout.Controls.Add(Me.txtPercentWidthVertical)
        Me.grpLayout.Controls.Add(Me.lblPercentHeightHorizontal)
        Me.grpLayout.Controls.Add(Me.txtPercentHeightHorizontal)
        Me.grpLayout.Controls.Add(Me.lblPercentHeightUpperRight)
        Me.grpLayout.Controls.Add(Me.txtPercentHeightUpperRight)
        Me.grpLayout.Controls.Add(Me.lblPercentHeightMemo)
        Me.grpLayout.Controls.Add(Me.txtPercentHeightMemo)
        Me.grpViewer.Controls.Add(Me.chkSetViewerSize)
        Me.grpViewer.Controls.Add(Me.lblViewerWidth)
        Me.grpViewer.Controls.Add(Me.txtViewerWidth)
        Me.grpViewer.Controls.Add(Me.lblViewerHeight)
        Me.grpViewer.Controls.Add(Me.txtViewerHeight)
        Me.grpLogo.Controls.Add(Me.cmdLogo)
        Me.grpLogo.Controls.Add(Me.cmdRemoveLogo)
        Me.grpLogo.Controls.Add(Me.lblLogoFit)
        Me.grpLogo.Controls.Add(Me.cmbLogoFit)
        '
        'frmEngineeringAnnotations
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(560, 426)
        Me.Controls.Add(Me.lblAnnotations)
        Me.Controls.Add(Me.lstAnnotations)
        Me.Controls.Add(Me.grpElement)
        Me.Controls.Add(Me.grpLayout)
        Me.Controls.Add(Me.grpViewer)
        Me.Controls.Add(Me.grpLogo)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEngineeringAnnotations"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Engineering Annotations"
        Me.grpElement.ResumeLayout(False)
        Me.grpLayout.ResumeLayout(False)
        Me.grpViewer.ResumeLayout(False)
        Me.grpLogo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
    Public WithEvents lblAnnotations As System.Windows.Forms.Label
    Public WithEvents lstAnnotations As System.Windows.Forms.ListBox
    Public WithEvents grpElement As System.Windows.Forms.GroupBox
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents txtDescription As System.Windows.Forms.TextBox
    Public WithEvents lblValue As System.Windows.Forms.Label
    Public WithEvents txtValue As System.Windows.Forms.TextBox
    Public WithEvents chkShow As System.Windows.Forms.CheckBox
    Public WithEvents cmdFont As System.Windows.Forms.Button
    Public WithEvents lblFontDescription As System.Windows.Forms.Label
    Public WithEvents grpLayout As System.Windows.Forms.GroupBox
    Public WithEvents lblAnnotationOption As System.Windows.Forms.Label
    Public WithEvents cmbAnnotationOption As System.Windows.Forms.ComboBox
    Public WithEvents lblPercentWidthVertical As System.Windows.Forms.Label
    Public WithEvents txtPercentWidthVertical As System.Windows.Forms.TextBox
    Public WithEvents lblPercentHeightHorizontal As System.Windows.Forms.Label
    Public WithEvents txtPercentHeightHorizontal As System.Windows.Forms.TextBox
    Public WithEvents lblPercentHeightUpperRight As System.Windows.Forms.Label
    Public WithEvents txtPercentHeightUpperRight As System.Windows.Forms.TextBox
    Public WithEvents lblPercentHeightMemo As System.Windows.Forms.Label
    Public WithEvents txtPercentHeightMemo As System.Windows.Forms.TextBox
    Public WithEvents grpViewer As System.Windows.Forms.GroupBox
    Public WithEvents chkSetViewerSize As System.Windows.Forms.CheckBox
    Public WithEvents lblViewerWidth As System.Windows.Forms.Label
    Public WithEvents txtViewerWidth As System.Windows.Forms.TextBox
    Public WithEvents lblViewerHeight As System.Windows.Forms.Label
    Public WithEvents txtViewerHeight As System.Windows.Forms.TextBox
    Public WithEvents grpLogo As System.Windows.Forms.GroupBox
    Public WithEvents cmdLogo As System.Windows.Forms.Button
    Public WithEvents cmdRemoveLogo As System.Windows.Forms.Button
    Public WithEvents lblLogoFit As System.Windows.Forms.Label
    Public WithEvents cmbLogoFit As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgOpenLogo As System.Windows.Forms.OpenFileDialog
End Class
