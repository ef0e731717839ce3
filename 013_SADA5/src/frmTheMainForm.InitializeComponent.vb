Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTheMainForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolBarNate = New System.Windows.Forms.ToolBar
        Me.OpenTool = New System.Windows.Forms.ToolBarButton
        Me.SaveTool = New System.Windows.Forms.ToolBarButton
        Me.PrintTool = New System.Windows.Forms.ToolBarButton
        Me.SaveToFileTool = New System.Windows.Forms.ToolBarButton
        Me.SaveImageToFile = New System.Windows.Forms.ToolBarButton
        Me.CopyTool = New System.Windows.Forms.ToolBarButton
        Me.Separator = New System.Windows.Forms.ToolBarButton
        Me.InformationTool = New System.Windows.Forms.ToolBarButton
        Me.StatisticsTool = New System.Windows.Forms.ToolBarButton
        Me.RiskTool = New System.Windows.Forms.ToolBarButton
        Me.DataRiskTool = New System.Windows.Forms.ToolBarButton
        Me.Separator2 = New System.Windows.Forms.ToolBarButton
        Me.MeasuringTool = New System.Windows.Forms.ToolBarButton
        Me.ZoomInTool = New System.Windows.Forms.ToolBarButton
        Me.ZoomOutTool = New System.Windows.Forms.ToolBarButton
        Me.ShiftPictureTool = New System.Windows.Forms.ToolBarButton
        Me.RestoreTool = New System.Windows.Forms.ToolBarButton
        Me.Separator3 = New System.Windows.Forms.ToolBarButton
        Me.LinePointerTool = New System.Windows.Forms.ToolBarButton
        Me.LineReaderTool = New System.Windows.Forms.ToolBarButton
        Me.ShowVerticalProfile = New System.Windows.Forms.ToolBarButton
        Me.btnCopyPolygon = New System.Windows.Forms.ToolBarButton
        Me.btnPastePolygon = New System.Windows.Forms.ToolBarButton
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New AxComctlLib.AxImageList
        Me.mnuPreviousWorkspaceNames = New Microsoft.VisualBasic.Compatibility.VB6.MenuItemArray(Me.components)
        Me._mnuPreviousWorkspaceNames_0 = New System.Windows.Forms.MenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.FileMenu = New System.Windows.Forms.MenuItem
        Me.NewMenu = New System.Windows.Forms.MenuItem
        Me.OpenWorkspaceMenu = New System.Windows.Forms.MenuItem
        Me.CloseMenu = New System.Windows.Forms.MenuItem
        Me.importbarseparator = New System.Windows.Forms.MenuItem
        Me.mnuImportData = New System.Windows.Forms.MenuItem
        Me.importorseparatorbar2 = New System.Windows.Forms.MenuItem
        Me.SaveWorkspace = New System.Windows.Forms.MenuItem
        Me.SaveAsMenu = New System.Windows.Forms.MenuItem
        Me.SeparatorBar1 = New System.Windows.Forms.MenuItem
        Me.PrintMenu = New System.Windows.Forms.MenuItem
        Me.SeparatorBar3 = New System.Windows.Forms.MenuItem
        Me.Separatorbar0 = New System.Windows.Forms.MenuItem
        Me.ExitMenu = New System.Windows.Forms.MenuItem
        Me.GraphicsMenu = New System.Windows.Forms.MenuItem
        Me.mnuLegendManager = New System.Windows.Forms.MenuItem
        Me.SetCircleRadiusMenu = New System.Windows.Forms.MenuItem
        Me.mnuSetDataPlotCircleRadius = New System.Windows.Forms.MenuItem
        Me.mnuSetHelperDataAnalysisRadius = New System.Windows.Forms.MenuItem
        Me.mnuSetSemivariogramCircleRadius = New System.Windows.Forms.MenuItem
        Me.mnuShow2dView = New System.Windows.Forms.MenuItem
        Me.mnuDefaultView = New System.Windows.Forms.MenuItem
        Me.mnuEngineering = New System.Windows.Forms.MenuItem
        Me.mnuTwodLandscape = New System.Windows.Forms.MenuItem
        Me.mnuTwoDPortrait = New System.Windows.Forms.MenuItem
        Me.mnuTwoDStandard = New System.Windows.Forms.MenuItem
        Me.mnuEngineeringAnnotationsBar = New System.Windows.Forms.MenuItem
        Me.mnuEngineeringAnnotations = New System.Windows.Forms.MenuItem
        Me.mnuViewThreeD = New System.Windows.Forms.MenuItem
        Me.mnuSetVariousColors = New System.Windows.Forms.MenuItem
        Me.mnuAxisColor = New System.Windows.Forms.MenuItem
        Me.mnuLabelColors = New System.Windows.Forms.MenuItem
        Me.mnuNewSampleColor = New System.Windows.Forms.MenuItem
        Me.mnuPolygonColor = New System.Windows.Forms.MenuItem
        Me.mnuPooledDataColor = New System.Windows.Forms.MenuItem
        Me.mnuRemedialColorOptions = New System.Windows.Forms.MenuItem
        Me.mnuRemedialColor_Contaminated = New System.Windows.Forms.MenuItem
        Me.mnuRemedialColor_MightNotBeContaminated = New System.Windows.Forms.MenuItem
        Me.mnuRemedialColor_BlockMightNotBeClean = New System.Windows.Forms.MenuItem
        Me.mnuRemedialColor_Overburden = New System.Windows.Forms.MenuItem
        Me.mnuSearchLabelColor = New System.Windows.Forms.MenuItem
        Me.mnuScreeningBoxColor = New System.Windows.Forms.MenuItem
        Me.mnuSiteboundaryboxColor = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuUnestShowHash = New System.Windows.Forms.MenuItem
        Me.mnuShowHashYes = New System.Windows.Forms.MenuItem
        Me.mnuShowHashNo = New System.Windows.Forms.MenuItem
        Me.mnuUnestShowColor = New System.Windows.Forms.MenuItem
        Me.mnuUnestShowColorYes = New System.Windows.Forms.MenuItem
        Me.mnuUnestShowcolorNO = New System.Windows.Forms.MenuItem
        Me.mnuUnestSetColor = New System.Windows.Forms.MenuItem
        Me.mnuVerticalProfileIDColor = New System.Windows.Forms.MenuItem
        Me.mnuResetControls = New System.Windows.Forms.MenuItem
        Me.mnuDrawVerticalSamplesInOrder = New System.Windows.Forms.MenuItem
        Me.mnuData = New System.Windows.Forms.MenuItem
        Me.mnuImportSampleData = New System.Windows.Forms.MenuItem
        Me.mnuImportGriddedData = New System.Windows.Forms.MenuItem
        Me.mnuElevationData = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuCreateGeobayesianData = New System.Windows.Forms.MenuItem
        Me.mnuCreateProbabilityMap = New System.Windows.Forms.MenuItem
        Me.mnuCreateHabitatQualityMap = New System.Windows.Forms.MenuItem
        Me.mnuCreateGeneralGridMap = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuDataSetManagement = New System.Windows.Forms.MenuItem
        Me.mnuEditData = New System.Windows.Forms.MenuItem
        Me.mnuShowOnlyIncludedContaminants = New System.Windows.Forms.MenuItem
        Me.ContaminantMangerMenu = New System.Windows.Forms.MenuItem
        Me.mnuDeleteDataSets = New System.Windows.Forms.MenuItem
        Me.mnuSetup = New System.Windows.Forms.MenuItem
        Me.mnuHumanHealthRiskSetup = New System.Windows.Forms.MenuItem
        Me.mnuEcologicalRiskSetup = New System.Windows.Forms.MenuItem
        Me.mnuMARSSIMDataAnalysis = New System.Windows.Forms.MenuItem
        Me.mnuCustomAnalysis = New System.Windows.Forms.MenuItem
        Me.mnuHumanHealthRisk = New System.Windows.Forms.MenuItem
        Me.CalculateRBGsMenu = New System.Windows.Forms.MenuItem
        Me.ScreenMenu = New System.Windows.Forms.MenuItem
        Me.DataRiskMenu = New System.Windows.Forms.MenuItem
        Me.mnuConfigureHumanHealth = New System.Windows.Forms.MenuItem
        Me.mnuTargetRisk = New System.Windows.Forms.MenuItem
        Me.mnuHHSetScreeningStatistics = New System.Windows.Forms.MenuItem
        Me.mnuHHSetExposureStatistics = New System.Windows.Forms.MenuItem
        Me.ToxicologicalLinkMenu = New System.Windows.Forms.MenuItem
        Me.mnuDeleteHumanHealthAnalysis = New System.Windows.Forms.MenuItem
        Me.ScenarioParametersMenu = New System.Windows.Forms.MenuItem
        Me.mnuPhysicalParameters = New System.Windows.Forms.MenuItem
        Me.ToxicologicalParametersMenu = New System.Windows.Forms.MenuItem
        Me.mnuEcological = New System.Windows.Forms.MenuItem
        Me.mnuViewBenchmarks = New System.Windows.Forms.MenuItem
        Me.mnuBenchmarkScreen = New System.Windows.Forms.MenuItem
        Me.mnuCalculateRatios = New System.Windows.Forms.MenuItem
        Me.mnuShowBenchmarkHistogram = New System.Windows.Forms.MenuItem
        Me.mnuShowDailyExposureDose = New System.Windows.Forms.MenuItem
        Me.mnuConfigureEcologicalRisk = New System.Windows.Forms.MenuItem
        Me.mnuCheckEcoVersion = New System.Windows.Forms.MenuItem
        Me.mnEcoScreeningStatistics = New System.Windows.Forms.MenuItem
        Me.mnuEcoExposureStatistics = New System.Windows.Forms.MenuItem
        Me.mnusetPhysicalParameters = New System.Windows.Forms.MenuItem
        Me.mnuSetTerrestrialExposureParameters = New System.Windows.Forms.MenuItem
        Me.mnuSetTerrestrialContaminantParameters = New System.Windows.Forms.MenuItem
        Me.mnuSingleContaminantRematch = New System.Windows.Forms.MenuItem
        Me.mnuDeleteEcologicalRisk = New System.Windows.Forms.MenuItem
        Me.mnuEcoBrowse = New System.Windows.Forms.MenuItem
        Me.mnuViewAllBenchmarks = New System.Windows.Forms.MenuItem
        Me.mnuBrowseBenchmarkHistogramFrom = New System.Windows.Forms.MenuItem
        Me.mnuCustom = New System.Windows.Forms.MenuItem
        Me.mnuViewCustomValues = New System.Windows.Forms.MenuItem
        Me.mnuScreenAgainstCustomValues = New System.Windows.Forms.MenuItem
        Me.mnuConfigureCustomAnalysis = New System.Windows.Forms.MenuItem
        Me.mnuCustScreeningStatistics = New System.Windows.Forms.MenuItem
        Me.mnuRematchThisContaminant = New System.Windows.Forms.MenuItem
        Me.mnuDeleteThisCustomAnalysis = New System.Windows.Forms.MenuItem
        Me.mnureports = New System.Windows.Forms.MenuItem
        Me.mnuChangeReport = New System.Windows.Forms.MenuItem
        Me.bar33 = New System.Windows.Forms.MenuItem
        Me.mnuShowReport = New System.Windows.Forms.MenuItem
        Me.mnuBringReportViewerToFront = New System.Windows.Forms.MenuItem
        Me.mnuStatistics = New System.Windows.Forms.MenuItem
        Me.mnuUnivariateStatistics = New System.Windows.Forms.MenuItem
        Me.ShowHistogramMenu = New System.Windows.Forms.MenuItem
        Me.mnuShowCDF = New System.Windows.Forms.MenuItem
        Me.mnuPairedStatistics = New System.Windows.Forms.MenuItem
        Me.mnuSignTest = New System.Windows.Forms.MenuItem
        Me.mnuWilcoxonRankSumTest = New System.Windows.Forms.MenuItem
        Me.mnuNumberOfSamples = New System.Windows.Forms.MenuItem
        Me.mnuSignTestNumberOfSamples = New System.Windows.Forms.MenuItem
        Me.mnuWilcoxonRankNumberofSamples = New System.Windows.Forms.MenuItem
        Me.mnuMARSSIMQuickTools = New System.Windows.Forms.MenuItem
        Me.mnuMARSSIMQuick_Number = New System.Windows.Forms.MenuItem
        Me.mnuMARSSIMQuick_DesignAndTest = New System.Windows.Forms.MenuItem
        Me.mnuMARSSIMQuick_Test = New System.Windows.Forms.MenuItem
        Me.mnuHotspotSearchEfficiency = New System.Windows.Forms.MenuItem
        Me.mnuGISExport = New System.Windows.Forms.MenuItem
        Me.mnuStandardSADAExport = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuPointsToShape = New System.Windows.Forms.MenuItem
        Me.mnuPolygonToShape = New System.Windows.Forms.MenuItem
        Me.mnuModelToASCII = New System.Windows.Forms.MenuItem
        Me.ToolsMenu = New System.Windows.Forms.MenuItem
        Me.InformationMenu = New System.Windows.Forms.MenuItem
        Me.mnuSearchLabels = New System.Windows.Forms.MenuItem
        Me.SeparatorBar11 = New System.Windows.Forms.MenuItem
        Me.mnuAreaOfPolygon = New System.Windows.Forms.MenuItem
        Me.mnuVerticalProfileTools = New System.Windows.Forms.MenuItem
        Me.mnuSetProfileIDMethod = New System.Windows.Forms.MenuItem
        Me.mnuShowAllVerticalProfiles = New System.Windows.Forms.MenuItem
        Me.mnuShowSingleProfileTool = New System.Windows.Forms.MenuItem
        Me.barrrrr = New System.Windows.Forms.MenuItem
        Me.mnuWarningOptions = New System.Windows.Forms.MenuItem
        Me.mnuLayerProblemWarnings = New System.Windows.Forms.MenuItem
        Me.mnuTurnLayerWarningsOff = New System.Windows.Forms.MenuItem
        Me.mnuTurnLayerWarningsOn = New System.Windows.Forms.MenuItem
        Me.mnuSiteBoundaryProblemWarnings = New System.Windows.Forms.MenuItem
        Me.mnuTurnBoundaryWarningsOff = New System.Windows.Forms.MenuItem
        Me.mnuTurnBoundaryWarningsOn = New System.Windows.Forms.MenuItem
        Me.mnuShowOpenDialogueAtStartup = New System.Windows.Forms.MenuItem
        Me.HelpMenu = New System.Windows.Forms.MenuItem
        Me.ContentsandIndexMenu = New System.Windows.Forms.MenuItem
        Me.mnuSADAWebSite = New System.Windows.Forms.MenuItem
        Me.mnuReportAProblem = New System.Windows.Forms.MenuItem
        Me.AboutSADAMenu = New System.Windows.Forms.MenuItem
        Me.PolygonMenu = New System.Windows.Forms.MenuItem
        Me.CopyPolygonMenu = New System.Windows.Forms.MenuItem
        Me.PastePolygonMenu = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.cmbInterviewComboBox = New System.Windows.Forms.ComboBox
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.cmbAnalysisType = New System.Windows.Forms.ComboBox
        Me.cmbMedia = New System.Windows.Forms.ComboBox
        Me.AnalyteComboBox = New System.Windows.Forms.ComboBox
        Me.LabelCombo = New System.Windows.Forms.ComboBox
        Me.cmbLayers = New System.Windows.Forms.ComboBox
        Me.cmbRoseLayers = New System.Windows.Forms.ComboBox
        Me.DefaultLogoImage = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuPreviousWorkspaceNames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolBarNate
        '
        Me.ToolBarNate.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.OpenTool, Me.SaveTool, Me.PrintTool, Me.SaveToFileTool, Me.SaveImageToFile, Me.CopyTool, Me.Separator, Me.InformationTool, Me.StatisticsTool, Me.RiskTool, Me.DataRiskTool, Me.Separator2, Me.MeasuringTool, Me.ZoomInTool, Me.ZoomOutTool, Me.ShiftPictureTool, Me.RestoreTool, Me.Separator3, Me.LinePointerTool, Me.LineReaderTool, Me.ShowVerticalProfile, Me.btnCopyPolygon, Me.btnPastePolygon})
        Me.ToolBarNate.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBarNate.DropDownArrows = True
        Me.ToolBarNate.ImageList = Me.ImageList2
        Me.ToolBarNate.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarNate.Name = "ToolBarNate"
        Me.ToolBarNate.ShowToolTips = True
        Me.ToolBarNate.Size = New System.Drawing.Size(1195, 44)
        Me.ToolBarNate.TabIndex = 14
        '
        'OpenTool
        '
        Me.OpenTool.ImageIndex = 0
        Me.OpenTool.Tag = "OpenTool"
        Me.OpenTool.ToolTipText = "Open File"
        '
        'SaveTool
        '
        Me.SaveTool.ImageIndex = 1
        Me.SaveTool.Tag = "SaveTool"
        Me.SaveTool.ToolTipText = "Save File"
        '
        'PrintTool
        '
        Me.PrintTool.ImageIndex = 4
        Me.PrintTool.Tag = "PrintTool"
        Me.PrintTool.ToolTipText = "Print"
        '
        'SaveToFileTool
        '
        Me.SaveToFileTool.ImageIndex = 6
        Me.SaveToFileTool.Tag = "SaveToFileTool"
        Me.SaveToFileTool.ToolTipText = "Save To File"
        '
        'SaveImageToFile
        '
        Me.SaveImageToFile.ImageIndex = 17
        Me.SaveImageToFile.Tag = "SaveImageToFile"
        Me.SaveImageToFile.ToolTipText = "Save Image To File"
        '
        'CopyTool
        '
        Me.CopyTool.ImageIndex = 5
        Me.CopyTool.Tag = "CopyTool"
        Me.CopyTool.ToolTipText = "Copy"
        '
        'Separator
        '
        Me.Separator.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.Separator.Tag = "Separator"
        '
        'InformationTool
        '
        Me.InformationTool.ImageIndex = 9
        Me.InformationTool.Tag = "InformationTool"
        Me.InformationTool.ToolTipText = "Information"
        '
        'StatisticsTool
        '
        Me.StatisticsTool.ImageIndex = 8
        Me.StatisticsTool.Tag = "StatisticsTool"
        Me.StatisticsTool.ToolTipText = "Statistics"
        '
        'RiskTool
        '
        Me.RiskTool.ImageIndex = 7
        Me.RiskTool.Tag = "ScreenTool"
        Me.RiskTool.ToolTipText = "Screen"
        '
        'DataRiskTool
        '
        Me.DataRiskTool.ImageIndex = 10
        Me.DataRiskTool.Tag = "RiskTool"
        Me.DataRiskTool.ToolTipText = "Risk"
        '
        'Separator2
        '
        Me.Separator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.Separator2.Tag = "Separator2"
        '
        'MeasuringTool
        '
        Me.MeasuringTool.ImageIndex = 12
        Me.MeasuringTool.Tag = "MeasuringTool"
        Me.MeasuringTool.ToolTipText = "Measuring Tool"
        '
        'ZoomInTool
        '
        Me.ZoomInTool.ImageIndex = 2
        Me.ZoomInTool.Tag = "ZoomInTool"
        Me.ZoomInTool.ToolTipText = "Zoom In"
        '
        'ZoomOutTool
        '
        Me.ZoomOutTool.ImageIndex = 3
        Me.ZoomOutTool.Tag = "ZoomOutTool"
        Me.ZoomOutTool.ToolTipText = "Zoom Out"
        '
        'ShiftPictureTool
        '
        Me.ShiftPictureTool.ImageIndex = 13
        Me.ShiftPictureTool.Tag = "ShiftPictureTool"
        Me.ShiftPictureTool.ToolTipText = "Shift Picture"
        '
        'RestoreTool
        '
        Me.RestoreTool.ImageIndex = 11
        Me.RestoreTool.Tag = "RestoreTool"
        Me.RestoreTool.ToolTipText = "Restore Picture"
        '
        'Separator3
        '
        Me.Separator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.Separator3.Tag = "Separator3"
        '
        'LinePointerTool
        '
        Me.LinePointerTool.ImageIndex = 14
        Me.LinePointerTool.Tag = "LinePointerTool"
        Me.LinePointerTool.ToolTipText = "Line Pointer Tool"
        '
        'LineReaderTool
        '
        Me.LineReaderTool.ImageIndex = 15
        Me.LineReaderTool.Tag = "LineReaderTool"
        Me.LineReaderTool.ToolTipText = "Line Query Tool"
        '
        'ShowVerticalProfile
        '
        Me.ShowVerticalProfile.ImageIndex = 16
        Me.ShowVerticalProfile.Tag = "ShowVerticalProfile"
        Me.ShowVerticalProfile.ToolTipText = "Show Vertical Profile"
        '
        'btnCopyPolygon
        '
        Me.btnCopyPolygon.ImageIndex = 18
        Me.btnCopyPolygon.Tag = "CopyPolygon"
        '
        'btnPastePolygon
        '
        Me.btnPastePolygon.ImageIndex = 19
        Me.btnPastePolygon.Tag = "PastePolygon"
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList1
        '
        Me.ImageList1.Enabled = True
        Me.ImageList1.Location = New System.Drawing.Point(266, 136)
        Me.ImageList1.Name = "ImageList1"
        Me.ImageList1.OcxState = CType(resources.GetObject("ImageList1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageList1.Size = New System.Drawing.Size(47, 47)
        Me.ImageList1.TabIndex = 10
        '
        'mnuPreviousWorkspaceNames
        '
        Me.mnuPreviousWorkspaceNames.SetIndex(Me._mnuPreviousWorkspaceNames_0, CType(0, Short))
        '
        '_mnuPreviousWorkspaceNames_0
        '
        Me._mnuPreviousWorkspaceNames_0.Index = 11
        Me._mnuPreviousWorkspaceNames_0.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._mnuPreviousWorkspaceNames_0.Text = ""
        Me._mnuPreviousWorkspaceNames_0.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenu, Me.GraphicsMenu, Me.mnuData, Me.mnuSetup, Me.mnuHumanHealthRisk, Me.mnuEcological, Me.mnuCustom, Me.mnureports, Me.mnuStatistics, Me.mnuGISExport, Me.ToolsMenu, Me.HelpMenu, Me.PolygonMenu})
        '
        'FileMenu
        '
        Me.FileMenu.Index = 0
        Me.FileMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.NewMenu, Me.OpenWorkspaceMenu, Me.CloseMenu, Me.importbarseparator, Me.mnuImportData, Me.importorseparatorbar2, Me.SaveWorkspace, Me.SaveAsMenu, Me.SeparatorBar1, Me.PrintMenu, Me.SeparatorBar3, Me._mnuPreviousWorkspaceNames_0, Me.Separatorbar0, Me.ExitMenu})
        Me.FileMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.FileMenu.Text = "File"
        '
        'NewMenu
        '
        Me.NewMenu.Index = 0
        Me.NewMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.NewMenu.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.NewMenu.Text = "New"
        '
        'OpenWorkspaceMenu
        '
        Me.OpenWorkspaceMenu.Index = 1
        Me.OpenWorkspaceMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.OpenWorkspaceMenu.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.OpenWorkspaceMenu.Text = "Open"
        '
        'CloseMenu
        '
        Me.CloseMenu.Index = 2
        Me.CloseMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.CloseMenu.Text = "Close"
        '
        'importbarseparator
        '
        Me.importbarseparator.Index = 3
        Me.importbarseparator.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.importbarseparator.Text = "-"
        '
        'mnuImportData
        '
        Me.mnuImportData.Index = 4
        Me.mnuImportData.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuImportData.Text = "Import Data . . ."
        Me.mnuImportData.Visible = False
        '
        'importorseparatorbar2
        '
        Me.importorseparatorbar2.Index = 5
        Me.importorseparatorbar2.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.importorseparatorbar2.Text = "-"
        Me.importorseparatorbar2.Visible = False
        '
        'SaveWorkspace
        '
        Me.SaveWorkspace.Index = 6
        Me.SaveWorkspace.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.SaveWorkspace.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.SaveWorkspace.Text = "Save"
        '
        'SaveAsMenu
        '
        Me.SaveAsMenu.Index = 7
        Me.SaveAsMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.SaveAsMenu.Text = "Save As . . ."
        '
        'SeparatorBar1
        '
        Me.SeparatorBar1.Index = 8
        Me.SeparatorBar1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.SeparatorBar1.Text = "-"
        '
        'PrintMenu
        '
        Me.PrintMenu.Index = 9
        Me.PrintMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.PrintMenu.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.PrintMenu.Text = "Print"
        '
        'SeparatorBar3
        '
        Me.SeparatorBar3.Index = 10
        Me.SeparatorBar3.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.SeparatorBar3.Text = "-"
        '
        'Separatorbar0
        '
        Me.Separatorbar0.Index = 12
        Me.Separatorbar0.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.Separatorbar0.Text = "-"
        '
        'ExitMenu
        '
        Me.ExitMenu.Index = 13
        Me.ExitMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ExitMenu.Text = "Exit"
        '
        'GraphicsMenu
        '
        Me.GraphicsMenu.Index = 1
        Me.GraphicsMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLegendManager, Me.SetCircleRadiusMenu, Me.mnuShow2dView, Me.mnuViewThreeD, Me.mnuSetVariousColors, Me.mnuResetControls, Me.mnuDrawVerticalSamplesInOrder})
        Me.GraphicsMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.GraphicsMenu.Text = "Graphics"
        '
        'mnuLegendManager
        '
        Me.mnuLegendManager.Index = 0
        Me.mnuLegendManager.Text = "Legend Manager"
        '
        'SetCircleRadiusMenu
        '
        Me.SetCircleRadiusMenu.Index = 1
        Me.SetCircleRadiusMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetDataPlotCircleRadius, Me.mnuSetHelperDataAnalysisRadius, Me.mnuSetSemivariogramCircleRadius})
        Me.SetCircleRadiusMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.SetCircleRadiusMenu.Text = "Set radius for various plot circles"
        '
        'mnuSetDataPlotCircleRadius
        '
        Me.mnuSetDataPlotCircleRadius.Index = 0
        Me.mnuSetDataPlotCircleRadius.Text = "Data plot circles"
        '
        'mnuSetHelperDataAnalysisRadius
        '
        Me.mnuSetHelperDataAnalysisRadius.Index = 1
        Me.mnuSetHelperDataAnalysisRadius.Text = "Helper data analysis circles"
        '
        'mnuSetSemivariogramCircleRadius
        '
        Me.mnuSetSemivariogramCircleRadius.Index = 2
        Me.mnuSetSemivariogramCircleRadius.Text = "Semivariogram circles"
        '
        'mnuShow2dView
        '
        Me.mnuShow2dView.Index = 2
        Me.mnuShow2dView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDefaultView, Me.mnuEngineering})
        Me.mnuShow2dView.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuShow2dView.Text = "Viewer Settings"
        '
        'mnuDefaultView
        '
        Me.mnuDefaultView.Index = 0
        Me.mnuDefaultView.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuDefaultView.Text = "Default View"
        '
        'mnuEngineering
        '
        Me.mnuEngineering.Index = 1
        Me.mnuEngineering.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTwodLandscape, Me.mnuTwoDPortrait, Me.mnuTwoDStandard, Me.mnuEngineeringAnnotationsBar, Me.mnuEngineeringAnnotations})
        Me.mnuEngineering.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuEngineering.Text = "Engineering"
        '
        'mnuTwodLandscape
        '
        Me.mnuTwodLandscape.Index = 0
        Me.mnuTwodLandscape.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuTwodLandscape.Text = "Landscape"
        '
        'mnuTwoDPortrait
        '
        Me.mnuTwoDPortrait.Index = 1
        Me.mnuTwoDPortrait.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuTwoDPortrait.Text = "Portrait"
        '
        'mnuTwoDStandard
        '
        Me.mnuTwoDStandard.Index = 2
        Me.mnuTwoDStandard.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuTwoDStandard.Text = "Standard"
        '
        'mnuEngineeringAnnotationsBar
        '
        Me.mnuEngineeringAnnotationsBar.Index = 3
        Me.mnuEngineeringAnnotationsBar.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuEngineeringAnnotationsBar.Text = "-"
        '
        'mnuEngineeringAnnotations
        '
        Me.mnuEngineeringAnnotations.Index = 4
        Me.mnuEngineeringAnnotations.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuEngineeringAnnotations.Text = "Annotations"
        '
        'mnuViewThreeD
        '
        Me.mnuViewThreeD.Index = 3
        Me.mnuViewThreeD.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuViewThreeD.Text = "Show 3d View"
        '
        'mnuSetVariousColors
        '
        Me.mnuSetVariousColors.Enabled = False
        Me.mnuSetVariousColors.Index = 4
        Me.mnuSetVariousColors.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAxisColor, Me.mnuLabelColors, Me.mnuNewSampleColor, Me.mnuPolygonColor, Me.mnuPooledDataColor, Me.mnuRemedialColorOptions, Me.mnuSearchLabelColor, Me.mnuScreeningBoxColor, Me.mnuSiteboundaryboxColor, Me.MenuItem3, Me.mnuVerticalProfileIDColor})
        Me.mnuSetVariousColors.Text = "Set Various Colors"
        '
        'mnuAxisColor
        '
        Me.mnuAxisColor.Index = 0
        Me.mnuAxisColor.Text = "Axis Color"
        '
        'mnuLabelColors
        '
        Me.mnuLabelColors.Index = 1
        Me.mnuLabelColors.Text = "Label Colors"
        '
        'mnuNewSampleColor
        '
        Me.mnuNewSampleColor.Index = 2
        Me.mnuNewSampleColor.Text = "New Samples"
        '
        'mnuPolygonColor
        '
        Me.mnuPolygonColor.Index = 3
        Me.mnuPolygonColor.Text = "Polygons"
        '
        'mnuPooledDataColor
        '
        Me.mnuPooledDataColor.Index = 4
        Me.mnuPooledDataColor.Text = "Pooled Data Point Color"
        '
        'mnuRemedialColorOptions
        '
        Me.mnuRemedialColorOptions.Index = 5
        Me.mnuRemedialColorOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRemedialColor_Contaminated, Me.mnuRemedialColor_MightNotBeContaminated, Me.mnuRemedialColor_BlockMightNotBeClean, Me.mnuRemedialColor_Overburden})
        Me.mnuRemedialColorOptions.Text = "Remedial Map Colors"
        '
        'mnuRemedialColor_Contaminated
        '
        Me.mnuRemedialColor_Contaminated.Index = 0
        Me.mnuRemedialColor_Contaminated.Text = "Block is contaminated"
        '
        'mnuRemedialColor_MightNotBeContaminated
        '
        Me.mnuRemedialColor_MightNotBeContaminated.Index = 1
        Me.mnuRemedialColor_MightNotBeContaminated.Text = "Block might not be contaminated"
        '
        'mnuRemedialColor_BlockMightNotBeClean
        '
        Me.mnuRemedialColor_BlockMightNotBeClean.Index = 2
        Me.mnuRemedialColor_BlockMightNotBeClean.Text = "Block might not be clean"
        '
        'mnuRemedialColor_Overburden
        '
        Me.mnuRemedialColor_Overburden.Index = 3
        Me.mnuRemedialColor_Overburden.Text = "Block is part of overburden"
        '
        'mnuSearchLabelColor
        '
        Me.mnuSearchLabelColor.Index = 6
        Me.mnuSearchLabelColor.Text = "Search Label Color"
        '
        'mnuScreeningBoxColor
        '
        Me.mnuScreeningBoxColor.Index = 7
        Me.mnuScreeningBoxColor.Text = "Screening Box"
        '
        'mnuSiteboundaryboxColor
        '
        Me.mnuSiteboundaryboxColor.Index = 8
        Me.mnuSiteboundaryboxColor.Text = "Site Boundary Box"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 9
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUnestShowHash, Me.mnuUnestShowColor, Me.mnuUnestSetColor})
        Me.MenuItem3.Text = "Unestimated Model Values"
        '
        'mnuUnestShowHash
        '
        Me.mnuUnestShowHash.Index = 0
        Me.mnuUnestShowHash.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowHashYes, Me.mnuShowHashNo})
        Me.mnuUnestShowHash.Text = "Show with Hash Mark"
        '
        'mnuShowHashYes
        '
        Me.mnuShowHashYes.Index = 0
        Me.mnuShowHashYes.Text = "Yes"
        '
        'mnuShowHashNo
        '
        Me.mnuShowHashNo.Index = 1
        Me.mnuShowHashNo.Text = "No"
        '
        'mnuUnestShowColor
        '
        Me.mnuUnestShowColor.Index = 1
        Me.mnuUnestShowColor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUnestShowColorYes, Me.mnuUnestShowcolorNO})
        Me.mnuUnestShowColor.Text = "Show Color"
        '
        'mnuUnestShowColorYes
        '
        Me.mnuUnestShowColorYes.Index = 0
        Me.mnuUnestShowColorYes.Text = "Yes"
        '
        'mnuUnestShowcolorNO
        '
        Me.mnuUnestShowcolorNO.Index = 1
        Me.mnuUnestShowcolorNO.Text = "No"
        '
        'mnuUnestSetColor
        '
        Me.mnuUnestSetColor.Index = 2
        Me.mnuUnestSetColor.Text = "Set Color"
        '
        'mnuVerticalProfileIDColor
        '
        Me.mnuVerticalProfileIDColor.Index = 10
        Me.mnuVerticalProfileIDColor.Text = "Vertical Profile ID Color"
        '
        'mnuResetControls
        '
        Me.mnuResetControls.Index = 5
        Me.mnuResetControls.Text = "Reset SADA Windows"
        '
        'mnuDrawVerticalSamplesInOrder
        '
        Me.mnuDrawVerticalSamplesInOrder.Checked = True
        Me.mnuDrawVerticalSamplesInOrder.Index = 6
        Me.mnuDrawVerticalSamplesInOrder.Text = "Draw vertical samples in order"
        '
        'mnuData
        '
        Me.mnuData.Index = 2
        Me.mnuData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImportSampleData, Me.mnuImportGriddedData, Me.mnuElevationData, Me.MenuItem7, Me.mnuCreateGeobayesianData, Me.mnuCreateProbabilityMap, Me.mnuCreateHabitatQualityMap, Me.mnuCreateGeneralGridMap, Me.MenuItem2, Me.mnuDataSetManagement})
        Me.mnuData.Text = "Data"
        '
        'mnuImportSampleData
        '
        Me.mnuImportSampleData.Index = 0
        Me.mnuImportSampleData.Text = "Import Sampled Data"
        '
        'mnuImportGriddedData
        '
        Me.mnuImportGriddedData.Index = 1
        Me.mnuImportGriddedData.Text = "Import Gridded Data"
        '
        'mnuElevationData
        '
        Me.mnuElevationData.Index = 2
        Me.mnuElevationData.Text = "Import Elevation Data"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Text = "-"
        '
        'mnuCreateGeobayesianData
        '
        Me.mnuCreateGeobayesianData.Index = 4
        Me.mnuCreateGeobayesianData.Text = "Create Geobayesian Data"
        Me.mnuCreateGeobayesianData.Visible = False
        '
        'mnuCreateProbabilityMap
        '
        Me.mnuCreateProbabilityMap.Index = 5
        Me.mnuCreateProbabilityMap.Text = "Create Probability Map"
        '
        'mnuCreateHabitatQualityMap
        '
        Me.mnuCreateHabitatQualityMap.Index = 6
        Me.mnuCreateHabitatQualityMap.Text = "Create Habitat Quality Map"
        Me.mnuCreateHabitatQualityMap.Visible = False
        '
        'mnuCreateGeneralGridMap
        '
        Me.mnuCreateGeneralGridMap.Index = 7
        Me.mnuCreateGeneralGridMap.Text = "Create Estimates  Map"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 8
        Me.MenuItem2.Text = "-"
        '
        'mnuDataSetManagement
        '
        Me.mnuDataSetManagement.Index = 9
        Me.mnuDataSetManagement.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditData, Me.mnuShowOnlyIncludedContaminants, Me.ContaminantMangerMenu, Me.mnuDeleteDataSets})
        Me.mnuDataSetManagement.Text = "Data Set Management"
        '
        'mnuEditData
        '
        Me.mnuEditData.Index = 0
        Me.mnuEditData.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuEditData.Text = "Edit sampled data table..."
        '
        'mnuShowOnlyIncludedContaminants
        '
        Me.mnuShowOnlyIncludedContaminants.Index = 1
        Me.mnuShowOnlyIncludedContaminants.Text = "Show only currently registered contaminants"
        '
        'ContaminantMangerMenu
        '
        Me.ContaminantMangerMenu.Index = 2
        Me.ContaminantMangerMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ContaminantMangerMenu.Text = "Choose Included Data Sets"
        '
        'mnuDeleteDataSets
        '
        Me.mnuDeleteDataSets.Index = 3
        Me.mnuDeleteDataSets.Text = "Delete Data Sets"
        '
        'mnuSetup
        '
        Me.mnuSetup.Index = 3
        Me.mnuSetup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHumanHealthRiskSetup, Me.mnuEcologicalRiskSetup, Me.mnuMARSSIMDataAnalysis, Me.mnuCustomAnalysis})
        Me.mnuSetup.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuSetup.Text = "Setup"
        '
        'mnuHumanHealthRiskSetup
        '
        Me.mnuHumanHealthRiskSetup.Index = 0
        Me.mnuHumanHealthRiskSetup.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuHumanHealthRiskSetup.Text = "Human Health Risk"
        '
        'mnuEcologicalRiskSetup
        '
        Me.mnuEcologicalRiskSetup.Index = 1
        Me.mnuEcologicalRiskSetup.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuEcologicalRiskSetup.Text = "Ecological Risk"
        '
        'mnuMARSSIMDataAnalysis
        '
        Me.mnuMARSSIMDataAnalysis.Index = 2
        Me.mnuMARSSIMDataAnalysis.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuMARSSIMDataAnalysis.Text = "MARSSIM Data Analysis"
        '
        'mnuCustomAnalysis
        '
        Me.mnuCustomAnalysis.Index = 3
        Me.mnuCustomAnalysis.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuCustomAnalysis.Text = "Custom . . ."
        '
        'mnuHumanHealthRisk
        '
        Me.mnuHumanHealthRisk.Index = 4
        Me.mnuHumanHealthRisk.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CalculateRBGsMenu, Me.ScreenMenu, Me.DataRiskMenu, Me.mnuConfigureHumanHealth})
        Me.mnuHumanHealthRisk.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuHumanHealthRisk.Text = "Human Health"
        '
        'CalculateRBGsMenu
        '
        Me.CalculateRBGsMenu.Index = 0
        Me.CalculateRBGsMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.CalculateRBGsMenu.Text = "PRG Table"
        '
        'ScreenMenu
        '
        Me.ScreenMenu.Index = 1
        Me.ScreenMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ScreenMenu.Text = "PRG Screen Table"
        '
        'DataRiskMenu
        '
        Me.DataRiskMenu.Index = 2
        Me.DataRiskMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.DataRiskMenu.Text = "Risk Table"
        '
        'mnuConfigureHumanHealth
        '
        Me.mnuConfigureHumanHealth.Index = 3
        Me.mnuConfigureHumanHealth.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTargetRisk, Me.mnuHHSetScreeningStatistics, Me.mnuHHSetExposureStatistics, Me.ToxicologicalLinkMenu, Me.mnuDeleteHumanHealthAnalysis, Me.ScenarioParametersMenu, Me.mnuPhysicalParameters, Me.ToxicologicalParametersMenu})
        Me.mnuConfigureHumanHealth.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuConfigureHumanHealth.Text = "Configure Human Health"
        '
        'mnuTargetRisk
        '
        Me.mnuTargetRisk.Index = 0
        Me.mnuTargetRisk.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuTargetRisk.Text = "Target Risk"
        '
        'mnuHHSetScreeningStatistics
        '
        Me.mnuHHSetScreeningStatistics.Index = 1
        Me.mnuHHSetScreeningStatistics.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuHHSetScreeningStatistics.Text = "Set Screening Statistics"
        '
        'mnuHHSetExposureStatistics
        '
        Me.mnuHHSetExposureStatistics.Index = 2
        Me.mnuHHSetExposureStatistics.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuHHSetExposureStatistics.Text = "Set Exposure Statistics"
        '
        'ToxicologicalLinkMenu
        '
        Me.ToxicologicalLinkMenu.Index = 3
        Me.ToxicologicalLinkMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ToxicologicalLinkMenu.Text = "Rematch A Contaminant"
        '
        'mnuDeleteHumanHealthAnalysis
        '
        Me.mnuDeleteHumanHealthAnalysis.Index = 4
        Me.mnuDeleteHumanHealthAnalysis.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuDeleteHumanHealthAnalysis.Text = "Delete Human Health Analysis"
        '
        'ScenarioParametersMenu
        '
        Me.ScenarioParametersMenu.Index = 5
        Me.ScenarioParametersMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ScenarioParametersMenu.Text = "Scenario Parameters"
        '
        'mnuPhysicalParameters
        '
        Me.mnuPhysicalParameters.Index = 6
        Me.mnuPhysicalParameters.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuPhysicalParameters.Text = "Physical Parameters"
        '
        'ToxicologicalParametersMenu
        '
        Me.ToxicologicalParametersMenu.Index = 7
        Me.ToxicologicalParametersMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ToxicologicalParametersMenu.Text = "Toxicological Parameters"
        '
        'mnuEcological
        '
        Me.mnuEcological.Index = 5
        Me.mnuEcological.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewBenchmarks, Me.mnuBenchmarkScreen, Me.mnuCalculateRatios, Me.mnuShowBenchmarkHistogram, Me.mnuShowDailyExposureDose, Me.mnuConfigureEcologicalRisk, Me.mnuEcoBrowse})
        Me.mnuEcological.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuEcological.Text = "Ecological"
        '
        'mnuViewBenchmarks
        '
        Me.mnuViewBenchmarks.Index = 0
        Me.mnuViewBenchmarks.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuViewBenchmarks.Text = "Benchmark Table"
        '
        'mnuBenchmarkScreen
        '
        Me.mnuBenchmarkScreen.Index = 1
        Me.mnuBenchmarkScreen.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuBenchmarkScreen.Text = "Benchmark Screens"
        '
        'mnuCalculateRatios
        '
        Me.mnuCalculateRatios.Index = 2
        Me.mnuCalculateRatios.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuCalculateRatios.Text = "Benchmark Ratios"
        '
        'mnuShowBenchmarkHistogram
        '
        Me.mnuShowBenchmarkHistogram.Index = 3
        Me.mnuShowBenchmarkHistogram.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuShowBenchmarkHistogram.Text = "Benchmark Histogram"
        '
        'mnuShowDailyExposureDose
        '
        Me.mnuShowDailyExposureDose.Index = 4
        Me.mnuShowDailyExposureDose.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuShowDailyExposureDose.Text = "Show Daily Exposure Dose"
        '
        'mnuConfigureEcologicalRisk
        '
        Me.mnuConfigureEcologicalRisk.Index = 5
        Me.mnuConfigureEcologicalRisk.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCheckEcoVersion, Me.mnEcoScreeningStatistics, Me.mnuEcoExposureStatistics, Me.mnusetPhysicalParameters, Me.mnuSetTerrestrialExposureParameters, Me.mnuSetTerrestrialContaminantParameters, Me.mnuSingleContaminantRematch, Me.mnuDeleteEcologicalRisk})
        Me.mnuConfigureEcologicalRisk.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuConfigureEcologicalRisk.Text = "Configure Ecological Risk"
        '
        'mnuCheckEcoVersion
        '
        Me.mnuCheckEcoVersion.Index = 0
        Me.mnuCheckEcoVersion.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuCheckEcoVersion.Text = "Check Ecological Version"
        '
        'mnEcoScreeningStatistics
        '
        Me.mnEcoScreeningStatistics.Index = 1
        Me.mnEcoScreeningStatistics.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnEcoScreeningStatistics.Text = "Set Screening Statistics"
        '
        'mnuEcoExposureStatistics
        '
        Me.mnuEcoExposureStatistics.Index = 2
        Me.mnuEcoExposureStatistics.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuEcoExposureStatistics.Text = "Set Exposure Statistics"
        '
        'mnusetPhysicalParameters
        '
        Me.mnusetPhysicalParameters.Index = 3
        Me.mnusetPhysicalParameters.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnusetPhysicalParameters.Text = "Set Physical Parameters"
        '
        'mnuSetTerrestrialExposureParameters
        '
        Me.mnuSetTerrestrialExposureParameters.Index = 4
        Me.mnuSetTerrestrialExposureParameters.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuSetTerrestrialExposureParameters.Text = "Set Terrestrial Exposure Parameters"
        '
        'mnuSetTerrestrialContaminantParameters
        '
        Me.mnuSetTerrestrialContaminantParameters.Index = 5
        Me.mnuSetTerrestrialContaminantParameters.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuSetTerrestrialContaminantParameters.Text = "Set Terrestrial Contaminant Parameters"
        '
        'mnuSingleContaminantRematch
        '
        Me.mnuSingleContaminantRematch.Index = 6
        Me.mnuSingleContaminantRematch.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuSingleContaminantRematch.Text = "Rematch A Contaminant"
        '
        'mnuDeleteEcologicalRisk
        '
        Me.mnuDeleteEcologicalRisk.Index = 7
        Me.mnuDeleteEcologicalRisk.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuDeleteEcologicalRisk.Text = "Delete Ecological Risk"
        '
        'mnuEcoBrowse
        '
        Me.mnuEcoBrowse.Index = 6
        Me.mnuEcoBrowse.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewAllBenchmarks, Me.mnuBrowseBenchmarkHistogramFrom})
        Me.mnuEcoBrowse.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuEcoBrowse.Text = "Browse"
        '
        'mnuViewAllBenchmarks
        '
        Me.mnuViewAllBenchmarks.Index = 0
        Me.mnuViewAllBenchmarks.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuViewAllBenchmarks.Text = "Benchmark Table From ..."
        '
        'mnuBrowseBenchmarkHistogramFrom
        '
        Me.mnuBrowseBenchmarkHistogramFrom.Index = 1
        Me.mnuBrowseBenchmarkHistogramFrom.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuBrowseBenchmarkHistogramFrom.Text = "Benchmark Histogram From ..."
        '
        'mnuCustom
        '
        Me.mnuCustom.Index = 6
        Me.mnuCustom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewCustomValues, Me.mnuScreenAgainstCustomValues, Me.mnuConfigureCustomAnalysis})
        Me.mnuCustom.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuCustom.Text = "Custom"
        '
        'mnuViewCustomValues
        '
        Me.mnuViewCustomValues.Index = 0
        Me.mnuViewCustomValues.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuViewCustomValues.Text = "Custom Values Table"
        '
        'mnuScreenAgainstCustomValues
        '
        Me.mnuScreenAgainstCustomValues.Index = 1
        Me.mnuScreenAgainstCustomValues.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuScreenAgainstCustomValues.Text = "Custom Screen Table"
        '
        'mnuConfigureCustomAnalysis
        '
        Me.mnuConfigureCustomAnalysis.Index = 2
        Me.mnuConfigureCustomAnalysis.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCustScreeningStatistics, Me.mnuRematchThisContaminant, Me.mnuDeleteThisCustomAnalysis})
        Me.mnuConfigureCustomAnalysis.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuConfigureCustomAnalysis.Text = "Configure Custom Analysis"
        '
        'mnuCustScreeningStatistics
        '
        Me.mnuCustScreeningStatistics.Index = 0
        Me.mnuCustScreeningStatistics.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuCustScreeningStatistics.Text = "Set Screening Statistics"
        '
        'mnuRematchThisContaminant
        '
        Me.mnuRematchThisContaminant.Index = 1
        Me.mnuRematchThisContaminant.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuRematchThisContaminant.Text = "Rematch A Contaminant"
        '
        'mnuDeleteThisCustomAnalysis
        '
        Me.mnuDeleteThisCustomAnalysis.Index = 2
        Me.mnuDeleteThisCustomAnalysis.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuDeleteThisCustomAnalysis.Text = "Delete This Analysis"
        '
        'mnureports
        '
        Me.mnureports.Index = 7
        Me.mnureports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuChangeReport, Me.bar33, Me.mnuShowReport, Me.mnuBringReportViewerToFront})
        Me.mnureports.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnureports.Text = "Reports"
        '
        'mnuChangeReport
        '
        Me.mnuChangeReport.Index = 0
        Me.mnuChangeReport.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuChangeReport.Text = "Report Manager"
        '
        'bar33
        '
        Me.bar33.Index = 1
        Me.bar33.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.bar33.Text = "-"
        '
        'mnuShowReport
        '
        Me.mnuShowReport.Index = 2
        Me.mnuShowReport.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuShowReport.Text = "Show Report Viewer"
        '
        'mnuBringReportViewerToFront
        '
        Me.mnuBringReportViewerToFront.Index = 3
        Me.mnuBringReportViewerToFront.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuBringReportViewerToFront.Text = "Bring Report Viewer To Front"
        '
        'mnuStatistics
        '
        Me.mnuStatistics.Index = 8
        Me.mnuStatistics.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUnivariateStatistics, Me.ShowHistogramMenu, Me.mnuShowCDF, Me.mnuPairedStatistics, Me.mnuNumberOfSamples, Me.mnuMARSSIMQuickTools, Me.mnuHotspotSearchEfficiency})
        Me.mnuStatistics.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuStatistics.Text = "Statistics"
        '
        'mnuUnivariateStatistics
        '
        Me.mnuUnivariateStatistics.Index = 0
        Me.mnuUnivariateStatistics.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuUnivariateStatistics.Text = "Univariate"
        '
        'ShowHistogramMenu
        '
        Me.ShowHistogramMenu.Index = 1
        Me.ShowHistogramMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ShowHistogramMenu.Text = "Show Histogram"
        '
        'mnuShowCDF
        '
        Me.mnuShowCDF.Index = 2
        Me.mnuShowCDF.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuShowCDF.Text = "Show CDF"
        '
        'mnuPairedStatistics
        '
        Me.mnuPairedStatistics.Index = 3
        Me.mnuPairedStatistics.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSignTest, Me.mnuWilcoxonRankSumTest})
        Me.mnuPairedStatistics.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuPairedStatistics.Text = "Statistical Tests"
        '
        'mnuSignTest
        '
        Me.mnuSignTest.Index = 0
        Me.mnuSignTest.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuSignTest.Text = "Sign Test vs Decision Criteria"
        '
        'mnuWilcoxonRankSumTest
        '
        Me.mnuWilcoxonRankSumTest.Index = 1
        Me.mnuWilcoxonRankSumTest.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuWilcoxonRankSumTest.Text = "Wilcoxon Rank Sum Test"
        '
        'mnuNumberOfSamples
        '
        Me.mnuNumberOfSamples.Index = 4
        Me.mnuNumberOfSamples.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSignTestNumberOfSamples, Me.mnuWilcoxonRankNumberofSamples})
        Me.mnuNumberOfSamples.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuNumberOfSamples.Text = "Number Of Samples"
        '
        'mnuSignTestNumberOfSamples
        '
        Me.mnuSignTestNumberOfSamples.Index = 0
        Me.mnuSignTestNumberOfSamples.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuSignTestNumberOfSamples.Text = "Sign Test"
        '
        'mnuWilcoxonRankNumberofSamples
        '
        Me.mnuWilcoxonRankNumberofSamples.Index = 1
        Me.mnuWilcoxonRankNumberofSamples.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuWilcoxonRankNumberofSamples.Text = "Wilcoxon Rank Sum"
        '
        'mnuMARSSIMQuickTools
        '
        Me.mnuMARSSIMQuickTools.Index = 5
        Me.mnuMARSSIMQuickTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMARSSIMQuick_Number, Me.mnuMARSSIMQuick_DesignAndTest, Me.mnuMARSSIMQuick_Test})
        Me.mnuMARSSIMQuickTools.Text = "MARSSIM Quick Calculations"
        '
        'mnuMARSSIMQuick_Number
        '
        Me.mnuMARSSIMQuick_Number.Index = 0
        Me.mnuMARSSIMQuick_Number.Text = "Design Check"
        '
        'mnuMARSSIMQuick_DesignAndTest
        '
        Me.mnuMARSSIMQuick_DesignAndTest.Index = 1
        Me.mnuMARSSIMQuick_DesignAndTest.Text = "Design Check + MARSSIM Test"
        '
        'mnuMARSSIMQuick_Test
        '
        Me.mnuMARSSIMQuick_Test.Index = 2
        Me.mnuMARSSIMQuick_Test.Text = " MARSSIM Test"
        '
        'mnuHotspotSearchEfficiency
        '
        Me.mnuHotspotSearchEfficiency.Index = 6
        Me.mnuHotspotSearchEfficiency.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuHotspotSearchEfficiency.Text = "3d Hot Spot Search Efficiency"
        '
        'mnuGISExport
        '
        Me.mnuGISExport.Index = 9
        Me.mnuGISExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuStandardSADAExport, Me.MenuItem4, Me.mnuPointsToShape, Me.mnuPolygonToShape, Me.mnuModelToASCII})
        Me.mnuGISExport.Text = "Export"
        '
        'mnuStandardSADAExport
        '
        Me.mnuStandardSADAExport.Index = 0
        Me.mnuStandardSADAExport.Text = "Standard SADA Export"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'mnuPointsToShape
        '
        Me.mnuPointsToShape.Index = 2
        Me.mnuPointsToShape.Text = "Points To Shape"
        '
        'mnuPolygonToShape
        '
        Me.mnuPolygonToShape.Index = 3
        Me.mnuPolygonToShape.Text = "Polygons To Shape"
        '
        'mnuModelToASCII
        '
        Me.mnuModelToASCII.Index = 4
        Me.mnuModelToASCII.Text = "Model To ASCII Raster"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.Index = 10
        Me.ToolsMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.InformationMenu, Me.mnuSearchLabels, Me.SeparatorBar11, Me.mnuAreaOfPolygon, Me.mnuVerticalProfileTools, Me.mnuShowSingleProfileTool, Me.barrrrr, Me.mnuWarningOptions, Me.mnuShowOpenDialogueAtStartup})
        Me.ToolsMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ToolsMenu.Text = "Tools"
        '
        'InformationMenu
        '
        Me.InformationMenu.Index = 0
        Me.InformationMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.InformationMenu.Text = "Information"
        '
        'mnuSearchLabels
        '
        Me.mnuSearchLabels.Index = 1
        Me.mnuSearchLabels.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuSearchLabels.Text = "Search Labels"
        '
        'SeparatorBar11
        '
        Me.SeparatorBar11.Index = 2
        Me.SeparatorBar11.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.SeparatorBar11.Text = "-"
        '
        'mnuAreaOfPolygon
        '
        Me.mnuAreaOfPolygon.Index = 3
        Me.mnuAreaOfPolygon.Text = "Area Of Polygons"
        '
        'mnuVerticalProfileTools
        '
        Me.mnuVerticalProfileTools.Index = 4
        Me.mnuVerticalProfileTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetProfileIDMethod, Me.mnuShowAllVerticalProfiles})
        Me.mnuVerticalProfileTools.Text = "Show All Vertical Profiles"
        '
        'mnuSetProfileIDMethod
        '
        Me.mnuSetProfileIDMethod.Index = 0
        Me.mnuSetProfileIDMethod.Text = "Set Profile ID Method"
        '
        'mnuShowAllVerticalProfiles
        '
        Me.mnuShowAllVerticalProfiles.Index = 1
        Me.mnuShowAllVerticalProfiles.Text = "Show Profiles"
        '
        'mnuShowSingleProfileTool
        '
        Me.mnuShowSingleProfileTool.Index = 5
        Me.mnuShowSingleProfileTool.Text = "Single Vertical Profile Tool"
        '
        'barrrrr
        '
        Me.barrrrr.Index = 6
        Me.barrrrr.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.barrrrr.Text = "-"
        '
        'mnuWarningOptions
        '
        Me.mnuWarningOptions.Index = 7
        Me.mnuWarningOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLayerProblemWarnings, Me.mnuSiteBoundaryProblemWarnings})
        Me.mnuWarningOptions.Text = "Warning Options"
        '
        'mnuLayerProblemWarnings
        '
        Me.mnuLayerProblemWarnings.Index = 0
        Me.mnuLayerProblemWarnings.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTurnLayerWarningsOff, Me.mnuTurnLayerWarningsOn})
        Me.mnuLayerProblemWarnings.Text = "Layer Problems"
        '
        'mnuTurnLayerWarningsOff
        '
        Me.mnuTurnLayerWarningsOff.Index = 0
        Me.mnuTurnLayerWarningsOff.Text = "Turn Warnings Off"
        '
        'mnuTurnLayerWarningsOn
        '
        Me.mnuTurnLayerWarningsOn.Index = 1
        Me.mnuTurnLayerWarningsOn.Text = "Turn Warnings On"
        '
        'mnuSiteBoundaryProblemWarnings
        '
        Me.mnuSiteBoundaryProblemWarnings.Index = 1
        Me.mnuSiteBoundaryProblemWarnings.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTurnBoundaryWarningsOff, Me.mnuTurnBoundaryWarningsOn})
        Me.mnuSiteBoundaryProblemWarnings.Text = "Site Boundary Problems"
        '
        'mnuTurnBoundaryWarningsOff
        '
        Me.mnuTurnBoundaryWarningsOff.Index = 0
        Me.mnuTurnBoundaryWarningsOff.Text = "Turn Warnings Off"
        '
        'mnuTurnBoundaryWarningsOn
        '
        Me.mnuTurnBoundaryWarningsOn.Index = 1
        Me.mnuTurnBoundaryWarningsOn.Text = "Turn Warnings On"
        '
        'mnuShowOpenDialogueAtStartup
        '
        Me.mnuShowOpenDialogueAtStartup.Index = 8
        Me.mnuShowOpenDialogueAtStartup.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuShowOpenDialogueAtStartup.Text = "Show open dialogue at startup"
        '
        'HelpMenu
        '
        Me.HelpMenu.Index = 11
        Me.HelpMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ContentsandIndexMenu, Me.mnuSADAWebSite, Me.mnuReportAProblem, Me.AboutSADAMenu})
        Me.HelpMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.HelpMenu.Text = "Help"
        '
        'ContentsandIndexMenu
        '
        Me.ContentsandIndexMenu.Index = 0
        Me.ContentsandIndexMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ContentsandIndexMenu.Text = "Help"
        '
        'mnuSADAWebSite
        '
        Me.mnuSADAWebSite.Index = 1
        Me.mnuSADAWebSite.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuSADAWebSite.Text = "SADA Web Site"
        '
        'mnuReportAProblem
        '
        Me.mnuReportAProblem.Index = 2
        Me.mnuReportAProblem.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.mnuReportAProblem.Text = "Report A Problem"
        '
        'AboutSADAMenu
        '
        Me.AboutSADAMenu.Index = 3
        Me.AboutSADAMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.AboutSADAMenu.Text = "About SADA"
        '
        'PolygonMenu
        '
        Me.PolygonMenu.Index = 12
        Me.PolygonMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CopyPolygonMenu, Me.PastePolygonMenu})
        Me.PolygonMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.PolygonMenu.Text = "Polygon"
        Me.PolygonMenu.Visible = False
        '
        'CopyPolygonMenu
        '
        Me.CopyPolygonMenu.Index = 0
        Me.CopyPolygonMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.CopyPolygonMenu.Text = "Copy Polygon"
        '
        'PastePolygonMenu
        '
        Me.PastePolygonMenu.Index = 1
        Me.PastePolygonMenu.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.PastePolygonMenu.Text = "Paste Polygon"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 607)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1195, 26)
        Me.StatusBar1.TabIndex = 12
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Width = 200
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Width = 200
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel3.Width = 779
        '
        'ToolBar2
        '
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.Location = New System.Drawing.Point(0, 44)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(1195, 42)
        Me.ToolBar2.TabIndex = 18
        '
        'cmbInterviewComboBox
        '
        Me.cmbInterviewComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpNavigator(Me.cmbInterviewComboBox, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.cmbInterviewComboBox.Location = New System.Drawing.Point(8, 52)
        Me.cmbInterviewComboBox.Name = "cmbInterviewComboBox"
        Me.HelpProvider1.SetShowHelp(Me.cmbInterviewComboBox, True)
        Me.cmbInterviewComboBox.Size = New System.Drawing.Size(441, 24)
        Me.cmbInterviewComboBox.TabIndex = 19
        '
        'ToolBar1
        '
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Location = New System.Drawing.Point(0, 86)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(1195, 42)
        Me.ToolBar1.TabIndex = 21
        '
        'cmbAnalysisType
        '
        Me.cmbAnalysisType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnalysisType.Location = New System.Drawing.Point(10, 95)
        Me.cmbAnalysisType.Name = "cmbAnalysisType"
        Me.cmbAnalysisType.Size = New System.Drawing.Size(246, 24)
        Me.cmbAnalysisType.TabIndex = 22
        '
        'cmbMedia
        '
        Me.cmbMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMedia.Location = New System.Drawing.Point(263, 95)
        Me.cmbMedia.Name = "cmbMedia"
        Me.cmbMedia.Size = New System.Drawing.Size(192, 24)
        Me.cmbMedia.TabIndex = 23
        '
        'AnalyteComboBox
        '
        Me.AnalyteComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AnalyteComboBox.Location = New System.Drawing.Point(458, 93)
        Me.AnalyteComboBox.Name = "AnalyteComboBox"
        Me.AnalyteComboBox.Size = New System.Drawing.Size(216, 24)
        Me.AnalyteComboBox.TabIndex = 24
        '
        'LabelCombo
        '
        Me.LabelCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LabelCombo.Location = New System.Drawing.Point(679, 93)
        Me.LabelCombo.Name = "LabelCombo"
        Me.LabelCombo.Size = New System.Drawing.Size(121, 24)
        Me.LabelCombo.TabIndex = 25
        '
        'cmbLayers
        '
        Me.cmbLayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLayers.Location = New System.Drawing.Point(809, 93)
        Me.cmbLayers.Name = "cmbLayers"
        Me.cmbLayers.Size = New System.Drawing.Size(121, 24)
        Me.cmbLayers.TabIndex = 26
        '
        'cmbRoseLayers
        '
        Me.cmbRoseLayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRoseLayers.Location = New System.Drawing.Point(935, 95)
        Me.cmbRoseLayers.Name = "cmbRoseLayers"
        Me.cmbRoseLayers.Size = New System.Drawing.Size(129, 24)
        Me.cmbRoseLayers.TabIndex = 28
        '
        'DefaultLogoImage
        '
        Me.DefaultLogoImage.ImageSize = New System.Drawing.Size(255, 200)
        Me.DefaultLogoImage.ImageStream = CType(resources.GetObject("DefaultLogoImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.DefaultLogoImage.TransparentColor = System.Drawing.Color.Transparent
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\AllProjectFiles\Official SADA 5 Development\Main Development\SADAV5HelpFile.chm"
        '
        'frmTheMainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(1195, 633)
        Me.Controls.Add(Me.cmbRoseLayers)
        Me.Controls.Add(Me.cmbLayers)
        Me.Controls.Add(Me.LabelCombo)
        Me.Controls.Add(Me.AnalyteComboBox)
        Me.Controls.Add(Me.cmbMedia)
        Me.Controls.Add(Me.cmbAnalysisType)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.cmbInterviewComboBox)
        Me.Controls.Add(Me.ToolBar2)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ImageList1)
        Me.Controls.Add(Me.ToolBarNate)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(62, 412)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmTheMainForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SADA"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ImageList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuPreviousWorkspaceNames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
