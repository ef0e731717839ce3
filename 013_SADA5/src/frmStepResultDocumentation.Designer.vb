Partial Class frmStepResultDocumentation
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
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
    Friend WithEvents cmbReports As System.Windows.Forms.ComboBox
    Friend WithEvents chkSiteExtents As System.Windows.Forms.CheckBox
    Friend WithEvents chkGISLayers As System.Windows.Forms.CheckBox
    Friend WithEvents chkVariographyParameters As System.Windows.Forms.CheckBox
    Friend WithEvents chkCorrelationModel As System.Windows.Forms.CheckBox
    Friend WithEvents chkSearchNeighborhoods As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpatialModelParameters As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrid As System.Windows.Forms.CheckBox
    Friend WithEvents chkRisk_CustomModel As System.Windows.Forms.CheckBox
    Friend WithEvents chkDecisionCriteria As System.Windows.Forms.CheckBox
    Friend WithEvents chkSampleDesign As System.Windows.Forms.CheckBox
    Friend WithEvents chkResults As System.Windows.Forms.CheckBox
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Public WithEvents cmdStepHelp As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStepResultDocumentation))
        Me.cmbReports = New System.Windows.Forms.ComboBox
        Me.chkSiteExtents = New System.Windows.Forms.CheckBox
        Me.chkGISLayers = New System.Windows.Forms.CheckBox
        Me.chkVariographyParameters = New System.Windows.Forms.CheckBox
        Me.chkCorrelationModel = New System.Windows.Forms.CheckBox
        Me.chkSearchNeighborhoods = New System.Windows.Forms.CheckBox
        Me.chkSpatialModelParameters = New System.Windows.Forms.CheckBox
        Me.chkGrid = New System.Windows.Forms.CheckBox
        Me.chkRisk_CustomModel = New System.Windows.Forms.CheckBox
        Me.chkDecisionCriteria = New System.Windows.Forms.CheckBox
        Me.chkSampleDesign = New System.Windows.Forms.CheckBox
        Me.chkResults = New System.Windows.Forms.CheckBox
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdStepHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmbReports
        '
        Me.cmbReports.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReports.Location = New System.Drawing.Point(8, 8)
        Me.cmbReports.Name = "cmbReports"
        Me.cmbReports.Size = New System.Drawing.Size(272, 24)
        Me.cmbReports.TabIndex = 0
        '
        'chkSiteExtents
        '
        Me.chkSiteExtents.Location = New System.Drawing.Point(8, 48)
        Me.chkSiteExtents.Name = "chkSiteExtents"
        Me.chkSiteExtents.Size = New System.Drawing.Size(272, 24)
        Me.chkSiteExtents.TabIndex = 1
        Me.chkSiteExtents.Text = "Site Extents/Polygons"
        '
        'chkGISLayers
        '
        Me.chkGISLayers.Location = New System.Drawing.Point(8, 72)
        Me.chkGISLayers.Name = "chkGISLayers"
        Me.chkGISLayers.Size = New System.Drawing.Size(272, 24)
        Me.chkGISLayers.TabIndex = 2
        Me.chkGISLayers.Text = "GIS Layers"
        '
        'chkVariographyParameters
        '
        Me.chkVariographyParameters.Location = New System.Drawing.Point(8, 96)
        Me.chkVariographyParameters.Name = "chkVariographyParameters"
        Me.chkVariographyParameters.Size = New System.Drawing.Size(272, 24)
        Me.chkVariographyParameters.TabIndex = 3
        Me.chkVariographyParameters.Text = "Variography Parameters"
        '
        'chkCorrelationModel
        '
        Me.chkCorrelationModel.Location = New System.Drawing.Point(8, 120)
        Me.chkCorrelationModel.Name = "chkCorrelationModel"
        Me.chkCorrelationModel.Size = New System.Drawing.Size(272, 24)
        Me.chkCorrelationModel.TabIndex = 4
        Me.chkCorrelationModel.Text = "Correlation Models"
        '
        'chkSearchNeighborhoods
        '
        Me.chkSearchNeighborhoods.Location = New System.Drawing.Point(8, 144)
        Me.chkSearchNeighborhoods.Name = "chkSearchNeighborhoods"
        Me.chkSearchNeighborhoods.Size = New System.Drawing.Size(272, 24)
        Me.chkSearchNeighborhoods.TabIndex = 5
        Me.chkSearchNeighborhoods.Text = "Search Neighborhoods"
        '
        'chkSpatialModelParameters
        '
        Me.chkSpatialModelParameters.Location = New System.Drawing.Point(8, 168)
        Me.chkSpatialModelParameters.Name = "chkSpatialModelParameters"
        Me.chkSpatialModelParameters.Size = New System.Drawing.Size(272, 24)
        Me.chkSpatialModelParameters.TabIndex = 6
        Me.chkSpatialModelParameters.Text = "Spatial Model Parameters"
        '
        'chkGrid
        '
        Me.chkGrid.Location = New System.Drawing.Point(8, 192)
        Me.chkGrid.Name = "chkGrid"
        Me.chkGrid.Size = New System.Drawing.Size(272, 24)
        Me.chkGrid.TabIndex = 7
        Me.chkGrid.Text = "Grid"
        '
        'chkRisk_CustomModel
        '
        Me.chkRisk_CustomModel.Location = New System.Drawing.Point(8, 216)
        Me.chkRisk_CustomModel.Name = "chkRisk_CustomModel"
        Me.chkRisk_CustomModel.Size = New System.Drawing.Size(272, 24)
        Me.chkRisk_CustomModel.TabIndex = 8
        Me.chkRisk_CustomModel.Text = "Risk/Custom Model"
        '
        'chkDecisionCriteria
        '
        Me.chkDecisionCriteria.Location = New System.Drawing.Point(8, 240)
        Me.chkDecisionCriteria.Name = "chkDecisionCriteria"
        Me.chkDecisionCriteria.Size = New System.Drawing.Size(272, 24)
        Me.chkDecisionCriteria.TabIndex = 9
        Me.chkDecisionCriteria.Text = "Decision Criteria"
        '
        'chkSampleDesign
        '
        Me.chkSampleDesign.Location = New System.Drawing.Point(8, 264)
        Me.chkSampleDesign.Name = "chkSampleDesign"
        Me.chkSampleDesign.Size = New System.Drawing.Size(272, 24)
        Me.chkSampleDesign.TabIndex = 10
        Me.chkSampleDesign.Text = "Sample Design"
        '
        'chkResults
        '
        Me.chkResults.Location = New System.Drawing.Point(8, 288)
        Me.chkResults.Name = "chkResults"
        Me.chkResults.Size = New System.Drawing.Size(272, 24)
        Me.chkResults.TabIndex = 11
        Me.chkResults.Text = "Results"
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Location = New System.Drawing.Point(16, 320)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(72, 32)
        Me.cmdApply.TabIndex = 12
        Me.cmdApply.Text = "Apply"
        '
        'cmdStepHelp
        '
        Me.cmdStepHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStepHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStepHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStepHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStepHelp.Location = New System.Drawing.Point(208, 320)
        Me.cmdStepHelp.Name = "cmdStepHelp"
        Me.cmdStepHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStepHelp.Size = New System.Drawing.Size(72, 32)
        Me.cmdStepHelp.TabIndex = 13
        Me.cmdStepHelp.Tag = "Autodocumentation_Step.htm"
        Me.cmdStepHelp.Text = "Help"
        '
        'frmStepResultDocumentation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(480, 613)
        Me.Controls.Add(Me.cmdStepHelp)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.chkResults)
        Me.Controls.Add(Me.chkSampleDesign)
        Me.Controls.Add(Me.chkDecisionCriteria)
        Me.Controls.Add(Me.chkRisk_CustomModel)
        Me.Controls.Add(Me.chkGrid)
        Me.Controls.Add(Me.chkSpatialModelParameters)
        Me.Controls.Add(Me.chkSearchNeighborhoods)
        Me.Controls.Add(Me.chkCorrelationModel)
        Me.Controls.Add(Me.chkVariographyParameters)
        Me.Controls.Add(Me.chkGISLayers)
        Me.Controls.Add(Me.chkSiteExtents)
        Me.Controls.Add(Me.cmbReports)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStepResultDocumentation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Documentation"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
