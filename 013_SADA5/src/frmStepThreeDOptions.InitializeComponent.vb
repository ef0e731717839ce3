Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmStepThreeDOptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmbPointSize = New System.Windows.Forms.ComboBox
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary = New System.Windows.Forms.ComboBox
		Me.txtSingleIsosurface_MaxLevelForBoundary = New System.Windows.Forms.TextBox
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.chkUseBoxChairCutOLD = New System.Windows.Forms.CheckBox
		Me.optionDoHingeCut = New System.Windows.Forms.RadioButton
		Me._Label11_1 = New System.Windows.Forms.Label
		Me._Label11_0 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.chkUseHingeCutOLD = New System.Windows.Forms.CheckBox
		Me.chkShowAllHingeLevels = New System.Windows.Forms.CheckBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmdUpdatePlot = New System.Windows.Forms.Button
		Me.chkPointRange_SyncWithLevel = New System.Windows.Forms.CheckBox
		Me.cmdZoomIn = New System.Windows.Forms.Button
		Me.cmdZoomOut = New System.Windows.Forms.Button
		Me.cmdBackgroundColor = New System.Windows.Forms.Button
		Me.frameLoadSaveViews = New System.Windows.Forms.Panel
		Me.cmd_ExportViewToFile = New System.Windows.Forms.Button
		Me.cmd_LoadViewFromFile = New System.Windows.Forms.Button
		Me.driveViews = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
		Me.dirViewsDirectories = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
		Me.cmdViews_DeleteSelectedView = New System.Windows.Forms.Button
		Me.chkViewsUpdateAutomatically = New System.Windows.Forms.CheckBox
		Me.cmdViews_SaveCurrentView = New System.Windows.Forms.Button
		Me.cmdViews_ChangeDir = New System.Windows.Forms.Button
		Me.cmdViews_LoadSelectedView = New System.Windows.Forms.Button
		Me.txtViews_CommentForSelectedView = New System.Windows.Forms.TextBox
		Me.listAvailableViews = New System.Windows.Forms.ListBox
		Me.lblSaveViews_Directory = New System.Windows.Forms.Label
		Me.lblSaveViews_Views = New System.Windows.Forms.Label
		Me.lblViews_WhenSaved = New System.Windows.Forms.Label
		Me.lblSaveViews_Comment = New System.Windows.Forms.Label
		Me.lblViews_CurrentViewFile = New System.Windows.Forms.Label
		Me.lblCurrentViewDirectory = New System.Windows.Forms.Label
		Me.cmdTestLoadView = New System.Windows.Forms.Button
		Me.cmdTestSaveView = New System.Windows.Forms.Button
		Me.cmdApplyShellOptions = New System.Windows.Forms.Button
		Me.frameShellOptions = New System.Windows.Forms.Panel
		Me.frameSingleShellOptions = New System.Windows.Forms.GroupBox
		Me.txtIsoLevel = New System.Windows.Forms.TextBox
		Me.upDownIsoLevel = New AxComCtl2.AxUpDown
		Me.lblIsoLevel = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.frameChairStartParms = New System.Windows.Forms.GroupBox
		Me._txtBoxChairCut_start_5 = New System.Windows.Forms.TextBox
		Me._txtBoxChairCut_start_4 = New System.Windows.Forms.TextBox
		Me._txtBoxChairCut_start_3 = New System.Windows.Forms.TextBox
		Me._txtBoxChairCut_start_2 = New System.Windows.Forms.TextBox
		Me._txtBoxChairCut_start_1 = New System.Windows.Forms.TextBox
		Me._txtBoxChairCut_start_0 = New System.Windows.Forms.TextBox
		Me._sliderBoxChairCut_start_0 = New AxComctlLib.AxSlider
		Me._sliderBoxChairCut_start_1 = New AxComctlLib.AxSlider
		Me._sliderBoxChairCut_start_2 = New AxComctlLib.AxSlider
		Me._sliderBoxChairCut_start_3 = New AxComctlLib.AxSlider
		Me._sliderBoxChairCut_start_4 = New AxComctlLib.AxSlider
		Me._sliderBoxChairCut_start_5 = New AxComctlLib.AxSlider
		Me._Label12_4 = New System.Windows.Forms.Label
		Me._Label12_3 = New System.Windows.Forms.Label
		Me._Label12_2 = New System.Windows.Forms.Label
		Me._Label12_1 = New System.Windows.Forms.Label
		Me._Label12_0 = New System.Windows.Forms.Label
		Me.frameAllCutOptions = New System.Windows.Forms.Panel
		Me._frmIsoshells_1 = New System.Windows.Forms.GroupBox
		Me.chkMultiShellMode = New System.Windows.Forms.CheckBox
		Me._txtShells_Max_1 = New System.Windows.Forms.TextBox
		Me._txtShells_Min_1 = New System.Windows.Forms.TextBox
		Me._cmbNumberShells_1 = New System.Windows.Forms.ComboBox
		Me._lblShells_Max_1 = New System.Windows.Forms.Label
		Me._lblShells_Min_1 = New System.Windows.Forms.Label
		Me._lblNumberShells_1 = New System.Windows.Forms.Label
		Me._frmIsoshells_0 = New System.Windows.Forms.GroupBox
		Me._cmbNumberShells_0 = New System.Windows.Forms.ComboBox
		Me._txtShells_Min_0 = New System.Windows.Forms.TextBox
		Me._txtShells_Max_0 = New System.Windows.Forms.TextBox
		Me._lblNumberShells_0 = New System.Windows.Forms.Label
		Me._lblShells_Min_0 = New System.Windows.Forms.Label
		Me._lblShells_Max_0 = New System.Windows.Forms.Label
		Me.cmdApplyTestHingeAngles = New System.Windows.Forms.Button
		Me.Frame7 = New System.Windows.Forms.Panel
		Me.optionCutsNone = New System.Windows.Forms.RadioButton
		Me.optionDoBoxCut = New System.Windows.Forms.RadioButton
		Me.frameBoxCutProperties = New System.Windows.Forms.GroupBox
		Me._frameBoxChairWhich_0 = New System.Windows.Forms.GroupBox
		Me._optBoxChairAtWhich_0 = New System.Windows.Forms.RadioButton
		Me._optBoxChairAtWhich_1 = New System.Windows.Forms.RadioButton
		Me._Label10_0 = New System.Windows.Forms.Label
		Me.txtBoxChair_x_length = New System.Windows.Forms.TextBox
		Me._frameBoxChairWhich_2 = New System.Windows.Forms.GroupBox
		Me._optBoxChairAtWhich_5 = New System.Windows.Forms.RadioButton
		Me._optBoxChairAtWhich_4 = New System.Windows.Forms.RadioButton
		Me._Label10_2 = New System.Windows.Forms.Label
		Me._frameBoxChairWhich_1 = New System.Windows.Forms.GroupBox
		Me._optBoxChairAtWhich_3 = New System.Windows.Forms.RadioButton
		Me._optBoxChairAtWhich_2 = New System.Windows.Forms.RadioButton
		Me._Label10_1 = New System.Windows.Forms.Label
		Me.txtBoxChair_z_length = New System.Windows.Forms.TextBox
		Me.txtBoxChair_y_length = New System.Windows.Forms.TextBox
		Me._sliderBoxChairCut_Length_1 = New AxComctlLib.AxSlider
		Me._sliderBoxChairCut_Length_2 = New AxComctlLib.AxSlider
		Me._sliderBoxChairCut_Length_0 = New AxComctlLib.AxSlider
		Me._Label11_2 = New System.Windows.Forms.Label
		Me.Frame6 = New System.Windows.Forms.GroupBox
		Me.txtHinge_Z = New System.Windows.Forms.TextBox
		Me.txtHinge_Y = New System.Windows.Forms.TextBox
		Me._sliderHingeCut_1 = New AxComctlLib.AxSlider
		Me._sliderHingeCut_2 = New AxComctlLib.AxSlider
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txt_Test_Hinge_angle_2 = New System.Windows.Forms.TextBox
		Me.txt_Test_Hinge_angle_1 = New System.Windows.Forms.TextBox
		Me._lblHinge_Test_0 = New System.Windows.Forms.Label
		Me._lblHinge_Test_1 = New System.Windows.Forms.Label
		Me.txtBoxChairTexture_NumberTimesTextureHeightFitsinBoundingCube = New System.Windows.Forms.TextBox
		Me.txtBoxChairTexture_NumberTimesTextureWidthFitsinBoundingCube = New System.Windows.Forms.TextBox
		Me.chkBoxChairCutUseTexture = New System.Windows.Forms.CheckBox
		Me.cmdTexture = New System.Windows.Forms.Button
		Me.lblHingeOptionsDisabled = New System.Windows.Forms.Label
		Me.TabPage1 = New System.Windows.Forms.TabPage
		Me.FrameClipping = New System.Windows.Forms.Panel
		Me._frameClipping_ForDimension_2 = New System.Windows.Forms.Panel
		Me._frameClipping_WhichSideOfValue_2 = New System.Windows.Forms.Panel
		Me._optClipping_LowerSideOfValue_2 = New System.Windows.Forms.RadioButton
		Me._optClipping_UpperSideOfValue_2 = New System.Windows.Forms.RadioButton
		Me._txtClipping_2 = New System.Windows.Forms.TextBox
		Me._chkClipping_2 = New System.Windows.Forms.CheckBox
		Me._sliderClipping_2 = New AxComctlLib.AxSlider
		Me._Label3_2 = New System.Windows.Forms.Label
		Me._frameClipping_ForDimension_1 = New System.Windows.Forms.Panel
		Me._chkClipping_1 = New System.Windows.Forms.CheckBox
		Me._txtClipping_1 = New System.Windows.Forms.TextBox
		Me._frameClipping_WhichSideOfValue_1 = New System.Windows.Forms.Panel
		Me._optClipping_UpperSideOfValue_1 = New System.Windows.Forms.RadioButton
		Me._optClipping_LowerSideOfValue_1 = New System.Windows.Forms.RadioButton
		Me._sliderClipping_1 = New AxComctlLib.AxSlider
		Me._Label3_1 = New System.Windows.Forms.Label
		Me._frameClipping_ForDimension_0 = New System.Windows.Forms.Panel
		Me._frameClipping_WhichSideOfValue_0 = New System.Windows.Forms.Panel
		Me._optClipping_LowerSideOfValue_0 = New System.Windows.Forms.RadioButton
		Me._optClipping_UpperSideOfValue_0 = New System.Windows.Forms.RadioButton
		Me._txtClipping_0 = New System.Windows.Forms.TextBox
		Me._chkClipping_0 = New System.Windows.Forms.CheckBox
		Me._sliderClipping_0 = New AxComctlLib.AxSlider
		Me._Label3_0 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.frame2DValueGrid = New System.Windows.Forms.Panel
		Me.cmd2DValueGridDelete = New System.Windows.Forms.Button
		Me.chk2DValueGrid_TransparencyBasedOnValue = New System.Windows.Forms.CheckBox
		Me.list2DValueGrids = New System.Windows.Forms.ListBox
		Me.chkDraw2dValueGrid = New System.Windows.Forms.CheckBox
		Me._txt_Labels_0 = New System.Windows.Forms.TextBox
		Me._lbl_Labels_0 = New System.Windows.Forms.Label
		Me._lblClippingPlanes_0 = New System.Windows.Forms.Label
		Me._lblClippingPlanesName_0 = New System.Windows.Forms.Label
		Me.frameElevationGrid = New System.Windows.Forms.Panel
		Me.cmdElevationDeleteGrid = New System.Windows.Forms.Button
		Me.chkDrawElevationGrid = New System.Windows.Forms.CheckBox
		Me.txtElevationGridTransparency = New System.Windows.Forms.TextBox
		Me.cmdElevationGridColor = New System.Windows.Forms.Button
		Me.listElevationGrids = New System.Windows.Forms.ListBox
		Me.lblElevationGridTransparency = New System.Windows.Forms.Label
		Me.frmPointRanges = New System.Windows.Forms.Panel
		Me._optPointRange_3 = New System.Windows.Forms.RadioButton
		Me._txtPointRange_Between_1 = New System.Windows.Forms.TextBox
		Me._txtPointRange_Between_0 = New System.Windows.Forms.TextBox
		Me._optPointRange_2 = New System.Windows.Forms.RadioButton
		Me.txtPointRange_AtMost = New System.Windows.Forms.TextBox
		Me._optPointRange_1 = New System.Windows.Forms.RadioButton
		Me.txtPointRange_AtLeast = New System.Windows.Forms.TextBox
		Me._optPointRange_0 = New System.Windows.Forms.RadioButton
		Me.Label1 = New System.Windows.Forms.Label
		Me.listPointGroups = New System.Windows.Forms.ListBox
		Me.cmdNumberDigits = New System.Windows.Forms.Button
		Me._frameControl_150 = New System.Windows.Forms.Panel
		Me._frameControl_160 = New System.Windows.Forms.Panel
		Me._optTexture_2 = New System.Windows.Forms.RadioButton
		Me._optTexture_1 = New System.Windows.Forms.RadioButton
		Me._optTexture_0 = New System.Windows.Forms.RadioButton
		Me.frameMirrors = New System.Windows.Forms.GroupBox
		Me.chkShowMirrors = New System.Windows.Forms.CheckBox
		Me.frameButtons = New System.Windows.Forms.Panel
		Me.cmdFontScale = New System.Windows.Forms.Button
		Me.cmdFontColor = New System.Windows.Forms.Button
		Me.cmdTitleFont = New System.Windows.Forms.Button
		Me.cmdDefaultView = New System.Windows.Forms.Button
		Me.cmdSavetoFile = New System.Windows.Forms.Button
		Me.cmdCopytoClipBoard = New System.Windows.Forms.Button
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.cmdAdvanced = New System.Windows.Forms.Button
		Me.cmdImageMovementHelp = New System.Windows.Forms.Button
		Me.lblPlaneReminder = New System.Windows.Forms.Label
		Me._chkAxesInfo_0 = New System.Windows.Forms.CheckBox
		Me._txtControlAxes_0 = New System.Windows.Forms.TextBox
		Me.CommonDialog1 = New AxMSComDlg.AxCommonDialog
		Me.cmdViewofView = New System.Windows.Forms.Button
		Me._chkboxControl_0 = New System.Windows.Forms.CheckBox
		Me._frameControl_0 = New System.Windows.Forms.Panel
		Me._txtControl_0 = New System.Windows.Forms.TextBox
		Me._UpDownControl_0 = New AxComCtl2.AxUpDown
		Me.lblNumberOfMirrors = New System.Windows.Forms.Label
		Me.lblForSizing = New System.Windows.Forms.Label
		Me._lblAxesRowNames_0 = New System.Windows.Forms.Label
		Me._lblControl_0 = New System.Windows.Forms.Label
		Me.Label10 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Label11 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Label12 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.UpDownControl = New AxUpDownArray.AxUpDownArray(components)
		Me.chkAxesInfo = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkClipping = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkboxControl = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.cmbNumberShells = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(components)
		Me.frameBoxChairWhich = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.frameClipping_ForDimension = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(components)
		Me.frameClipping_WhichSideOfValue = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(components)
		Me.frameControl = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(components)
		Me.frmIsoshells = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.lblAxesRowNames = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblClippingPlanes = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblClippingPlanesName = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblControl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblHinge_Test = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblNumberShells = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblShells_Max = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblShells_Min = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lbl_Labels = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.optBoxChairAtWhich = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.optClipping_LowerSideOfValue = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.optClipping_UpperSideOfValue = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.optPointRange = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.optTexture = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.sliderBoxChairCut_Length = New AxSliderArray.AxSliderArray(components)
		Me.sliderBoxChairCut_start = New AxSliderArray.AxSliderArray(components)
		Me.sliderClipping = New AxSliderArray.AxSliderArray(components)
		Me.sliderHingeCut = New AxSliderArray.AxSliderArray(components)
		Me.txtBoxChairCut_start = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.txtClipping = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.txtControl = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.txtControlAxes = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.txtPointRange_Between = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.txtShells_Max = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.txtShells_Min = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.txt_Labels = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.mnuPrint = New System.Windows.Forms.MenuItem
		Me.mnuExportImage = New System.Windows.Forms.MenuItem
		Me.mnuCopytoClipboard = New System.Windows.Forms.MenuItem
		Me.mnuSaveImagetoFile = New System.Windows.Forms.MenuItem
		Me.mnuFormat = New System.Windows.Forms.MenuItem
		Me.mnuTitleFont = New System.Windows.Forms.MenuItem
		Me.mnuNumberDigits = New System.Windows.Forms.MenuItem
		Me.mnuAxesFontScale = New System.Windows.Forms.MenuItem
		Me.mnuAxesFontColor = New System.Windows.Forms.MenuItem
		Me.TabPage2 = New System.Windows.Forms.TabPage
		Me.tabStripOptionsNet = New System.Windows.Forms.TabControl
		Me.frameChairCutsAndShells = New System.Windows.Forms.Panel
		Me.frameLoadSaveViews.SuspendLayout()
		Me.frameShellOptions.SuspendLayout()
		Me.frameSingleShellOptions.SuspendLayout()
		CType(Me.upDownIsoLevel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frameChairStartParms.SuspendLayout()
		CType(Me._sliderBoxChairCut_start_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._sliderBoxChairCut_start_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._sliderBoxChairCut_start_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._sliderBoxChairCut_start_3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._sliderBoxChairCut_start_4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._sliderBoxChairCut_start_5, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frameAllCutOptions.SuspendLayout()
		Me._frmIsoshells_1.SuspendLayout()
		Me._frmIsoshells_0.SuspendLayout()
		Me.Frame7.SuspendLayout()
		Me.frameBoxCutProperties.SuspendLayout()
		Me._frameBoxChairWhich_0.SuspendLayout()
		Me._frameBoxChairWhich_2.SuspendLayout()
		Me._frameBoxChairWhich_1.SuspendLayout()
		CType(Me._sliderBoxChairCut_Length_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._sliderBoxChairCut_Length_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._sliderBoxChairCut_Length_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame6.SuspendLayout()
		CType(Me._sliderHingeCut_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._sliderHingeCut_2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		Me.FrameClipping.SuspendLayout()
		Me._frameClipping_ForDimension_2.SuspendLayout()
		Me._frameClipping_WhichSideOfValue_2.SuspendLayout()
		CType(Me._sliderClipping_2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._frameClipping_ForDimension_1.SuspendLayout()
		Me._frameClipping_WhichSideOfValue_1.SuspendLayout()
		CType(Me._sliderClipping_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._frameClipping_ForDimension_0.SuspendLayout()
		Me._frameClipping_WhichSideOfValue_0.SuspendLayout()
		CType(Me._sliderClipping_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frame2DValueGrid.SuspendLayout()
		Me.frameElevationGrid.SuspendLayout()
		Me.frmPointRanges.SuspendLayout()
		Me._frameControl_150.SuspendLayout()
		Me._frameControl_160.SuspendLayout()
		Me.frameMirrors.SuspendLayout()
		Me.frameButtons.SuspendLayout()
		CType(Me.CommonDialog1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._UpDownControl_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.UpDownControl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkAxesInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkClipping, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkboxControl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbNumberShells, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.frameBoxChairWhich, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.frameClipping_ForDimension, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.frameClipping_WhichSideOfValue, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.frameControl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.frmIsoshells, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAxesRowNames, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblClippingPlanes, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblClippingPlanesName, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblControl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblHinge_Test, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblNumberShells, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblShells_Max, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblShells_Min, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lbl_Labels, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optBoxChairAtWhich, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optClipping_LowerSideOfValue, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optClipping_UpperSideOfValue, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optPointRange, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optTexture, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sliderBoxChairCut_Length, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sliderBoxChairCut_start, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sliderClipping, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sliderHingeCut, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtBoxChairCut_start, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtClipping, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtControl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtControlAxes, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtPointRange_Between, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtShells_Max, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtShells_Min, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txt_Labels, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmbPointSize
		'
		Me.cmbPointSize.BackColor = System.Drawing.SystemColors.Window
		Me.cmbPointSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbPointSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPointSize.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbPointSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbPointSize.Location = New System.Drawing.Point(293, 0)
		Me.cmbPointSize.Name = "cmbPointSize"
		Me.cmbPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbPointSize.Size = New System.Drawing.Size(123, 24)
		Me.cmbPointSize.TabIndex = 206
		Me.ToolTip1.SetToolTip(Me.cmbPointSize, "Select the pixel size for the points for the selected point group.  Note that the" & _
				" maximum size depends on the specifics of your system (e.g, you graphics card).")
		'
		'cmb_SingleIsosurface_NumberLevelsForBoundary
		'
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.BackColor = System.Drawing.SystemColors.Window
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.Location = New System.Drawing.Point(55, 143)
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.Name = "cmb_SingleIsosurface_NumberLevelsForBoundary"
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.Size = New System.Drawing.Size(61, 24)
		Me.cmb_SingleIsosurface_NumberLevelsForBoundary.TabIndex = 129
		Me.ToolTip1.SetToolTip(Me.cmb_SingleIsosurface_NumberLevelsForBoundary, "How many isosurface values to show between the current isosurface level and the m" & _
				"aximum value (as specified in box above)")
		'
		'txtSingleIsosurface_MaxLevelForBoundary
		'
		Me.txtSingleIsosurface_MaxLevelForBoundary.AcceptsReturn = True
		Me.txtSingleIsosurface_MaxLevelForBoundary.AutoSize = False
		Me.txtSingleIsosurface_MaxLevelForBoundary.BackColor = System.Drawing.SystemColors.Window
		Me.txtSingleIsosurface_MaxLevelForBoundary.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSingleIsosurface_MaxLevelForBoundary.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSingleIsosurface_MaxLevelForBoundary.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSingleIsosurface_MaxLevelForBoundary.Location = New System.Drawing.Point(53, 103)
		Me.txtSingleIsosurface_MaxLevelForBoundary.MaxLength = 0
		Me.txtSingleIsosurface_MaxLevelForBoundary.Name = "txtSingleIsosurface_MaxLevelForBoundary"
		Me.txtSingleIsosurface_MaxLevelForBoundary.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSingleIsosurface_MaxLevelForBoundary.Size = New System.Drawing.Size(61, 26)
		Me.txtSingleIsosurface_MaxLevelForBoundary.TabIndex = 127
		Me.txtSingleIsosurface_MaxLevelForBoundary.Text = ""
		Me.ToolTip1.SetToolTip(Me.txtSingleIsosurface_MaxLevelForBoundary, "The maximum value to show when rending the intersection of the surface with the b" & _
				"ounding cube")
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(14, 145)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(42, 19)
		Me.Label15.TabIndex = 130
		Me.Label15.Text = "#Shells"
		Me.ToolTip1.SetToolTip(Me.Label15, "How many isosurface values to show between the current isosurface level and the m" & _
				"aximum value (as specified in box above)")
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(14, 108)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(33, 16)
		Me.Label14.TabIndex = 128
		Me.Label14.Text = "Max"
		Me.ToolTip1.SetToolTip(Me.Label14, "The maximum value to show when rending the intersection of the surface with the b" & _
				"ounding cube")
		'
		'chkUseBoxChairCutOLD
		'
		Me.chkUseBoxChairCutOLD.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseBoxChairCutOLD.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseBoxChairCutOLD.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseBoxChairCutOLD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseBoxChairCutOLD.Location = New System.Drawing.Point(562, 126)
		Me.chkUseBoxChairCutOLD.Name = "chkUseBoxChairCutOLD"
		Me.chkUseBoxChairCutOLD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseBoxChairCutOLD.Size = New System.Drawing.Size(164, 18)
		Me.chkUseBoxChairCutOLD.TabIndex = 166
		Me.chkUseBoxChairCutOLD.Text = "OLD Use Box &Chair Cut"
		Me.ToolTip1.SetToolTip(Me.chkUseBoxChairCutOLD, "Whether or not to apply a chair cut")
		Me.chkUseBoxChairCutOLD.Visible = False
		'
		'optionDoHingeCut
		'
		Me.optionDoHingeCut.BackColor = System.Drawing.SystemColors.Control
		Me.optionDoHingeCut.Cursor = System.Windows.Forms.Cursors.Default
		Me.optionDoHingeCut.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optionDoHingeCut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optionDoHingeCut.Location = New System.Drawing.Point(-2, 74)
		Me.optionDoHingeCut.Name = "optionDoHingeCut"
		Me.optionDoHingeCut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optionDoHingeCut.Size = New System.Drawing.Size(50, 31)
		Me.optionDoHingeCut.TabIndex = 163
		Me.optionDoHingeCut.TabStop = True
		Me.optionDoHingeCut.Text = "Box"
		Me.ToolTip1.SetToolTip(Me.optionDoHingeCut, "Perform a ""box cut"" of the surface from a corner (which corner depends on the Min" & _
				"/Max selections to the right)")
		'
		'_Label11_1
		'
		Me._Label11_1.AutoSize = True
		Me._Label11_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label11_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label11_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label11_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.SetIndex(Me._Label11_1, CType(1, Short))
		Me._Label11_1.Location = New System.Drawing.Point(67, 20)
		Me._Label11_1.Name = "_Label11_1"
		Me._Label11_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label11_1.Size = New System.Drawing.Size(31, 19)
		Me._Label11_1.TabIndex = 161
		Me._Label11_1.Text = "Max"
		Me.ToolTip1.SetToolTip(Me._Label11_1, "Perform the cut relative to the maximum")
		'
		'_Label11_0
		'
		Me._Label11_0.AutoSize = True
		Me._Label11_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label11_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label11_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label11_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.SetIndex(Me._Label11_0, CType(0, Short))
		Me._Label11_0.Location = New System.Drawing.Point(34, 20)
		Me._Label11_0.Name = "_Label11_0"
		Me._Label11_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label11_0.Size = New System.Drawing.Size(27, 19)
		Me._Label11_0.TabIndex = index_frame_TextureOptions_WhichPlaneToPasteTextureOn
		Me._Label11_0.Text = "Min"
		Me.ToolTip1.SetToolTip(Me._Label11_0, "Perform the cut relative to the minimum")
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(10, 64)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(50, 19)
		Me.Label9.TabIndex = 140
		Me.Label9.Text = "Chair Z"
		Me.ToolTip1.SetToolTip(Me.Label9, "If the chair cut is enabled, this is the Z-value at which the cut occurs")
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(10, 25)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(51, 19)
		Me.Label8.TabIndex = 139
		Me.Label8.Text = "Chair Y"
		Me.ToolTip1.SetToolTip(Me.Label8, "If the chair cut is enabled, this is the Y-value at which the cut occurs")
		'
		'chkUseHingeCutOLD
		'
		Me.chkUseHingeCutOLD.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseHingeCutOLD.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseHingeCutOLD.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseHingeCutOLD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseHingeCutOLD.Location = New System.Drawing.Point(545, 47)
		Me.chkUseHingeCutOLD.Name = "chkUseHingeCutOLD"
		Me.chkUseHingeCutOLD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseHingeCutOLD.Size = New System.Drawing.Size(181, 26)
		Me.chkUseHingeCutOLD.TabIndex = 100
		Me.chkUseHingeCutOLD.Text = "OLD &Use (Hinge) Chair Cut"
		Me.ToolTip1.SetToolTip(Me.chkUseHingeCutOLD, "Whether or not to apply a chair cut")
		Me.chkUseHingeCutOLD.Visible = False
		'
		'chkShowAllHingeLevels
		'
		Me.chkShowAllHingeLevels.BackColor = System.Drawing.SystemColors.Control
		Me.chkShowAllHingeLevels.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowAllHingeLevels.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowAllHingeLevels.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkShowAllHingeLevels.Location = New System.Drawing.Point(542, 81)
		Me.chkShowAllHingeLevels.Name = "chkShowAllHingeLevels"
		Me.chkShowAllHingeLevels.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowAllHingeLevels.Size = New System.Drawing.Size(311, 31)
		Me.chkShowAllHingeLevels.TabIndex = 99
		Me.chkShowAllHingeLevels.Text = "&Show all levels even if no isosurface triangles"
		Me.ToolTip1.SetToolTip(Me.chkShowAllHingeLevels, "Whether to show parts of the chair cut for which there is no corresponding isosur" & _
				"face; useful to show where the chair cut location is")
		Me.chkShowAllHingeLevels.Visible = False
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(293, 22)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(43, 33)
		Me.Label7.TabIndex = 66
		Me.Label7.Text = "Below Value"
		Me.ToolTip1.SetToolTip(Me.Label7, "If this option is checked for a given dimension, then portions of the image below" & _
				" the value will not be shown.")
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(216, 20)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(44, 33)
		Me.Label6.TabIndex = 65
		Me.Label6.Text = "Above Value"
		Me.ToolTip1.SetToolTip(Me.Label6, "If this option is checked for a given dimension, then portions of the image above" & _
				" the value will not be shown.")
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(130, 34)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(40, 19)
		Me.Label4.TabIndex = 63
		Me.Label4.Text = "Value"
		Me.ToolTip1.SetToolTip(Me.Label4, "The value at which slicing occurs")
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(53, 34)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(51, 19)
		Me.Label2.TabIndex = 62
		Me.Label2.Text = "Enabled"
		Me.ToolTip1.SetToolTip(Me.Label2, "If checked, then slicing is enabled in the specified dimension.")
		'
		'cmdUpdatePlot
		'
		Me.cmdUpdatePlot.BackColor = System.Drawing.SystemColors.Control
		Me.cmdUpdatePlot.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUpdatePlot.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdUpdatePlot.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUpdatePlot.Location = New System.Drawing.Point(10, 121)
		Me.cmdUpdatePlot.Name = "cmdUpdatePlot"
		Me.cmdUpdatePlot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUpdatePlot.Size = New System.Drawing.Size(126, 28)
		Me.cmdUpdatePlot.TabIndex = 50
		Me.cmdUpdatePlot.Text = "Update Plot"
		Me.ToolTip1.SetToolTip(Me.cmdUpdatePlot, "Update the image based on the specified point range options")
		'
		'chkPointRange_SyncWithLevel
		'
		Me.chkPointRange_SyncWithLevel.BackColor = System.Drawing.SystemColors.Control
		Me.chkPointRange_SyncWithLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPointRange_SyncWithLevel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPointRange_SyncWithLevel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPointRange_SyncWithLevel.Location = New System.Drawing.Point(220, 32)
		Me.chkPointRange_SyncWithLevel.Name = "chkPointRange_SyncWithLevel"
		Me.chkPointRange_SyncWithLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPointRange_SyncWithLevel.Size = New System.Drawing.Size(index_frame_TextureOptions, 28)
		Me.chkPointRange_SyncWithLevel.TabIndex = 42
		Me.chkPointRange_SyncWithLevel.Text = "Sync w/Isolevel"
		Me.ToolTip1.SetToolTip(Me.chkPointRange_SyncWithLevel, "Synchronize the lower bound with the isosurface level specified for the surface")
		'
		'cmdZoomIn
		'
		Me.cmdZoomIn.BackColor = System.Drawing.SystemColors.Control
		Me.cmdZoomIn.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdZoomIn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdZoomIn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdZoomIn.Location = New System.Drawing.Point(662, 364)
		Me.cmdZoomIn.Name = "cmdZoomIn"
		Me.cmdZoomIn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdZoomIn.Size = New System.Drawing.Size(105, 34)
		Me.cmdZoomIn.TabIndex = 31
		Me.cmdZoomIn.Text = "Zoom &In"
		Me.ToolTip1.SetToolTip(Me.cmdZoomIn, "Zoom in (Shift+Down will also zoom in)")
		'
		'cmdZoomOut
		'
		Me.cmdZoomOut.BackColor = System.Drawing.SystemColors.Control
		Me.cmdZoomOut.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdZoomOut.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdZoomOut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdZoomOut.Location = New System.Drawing.Point(672, 404)
		Me.cmdZoomOut.Name = "cmdZoomOut"
		Me.cmdZoomOut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdZoomOut.Size = New System.Drawing.Size(104, 33)
		Me.cmdZoomOut.TabIndex = 30
		Me.cmdZoomOut.Text = "Zoom &Out"
		Me.ToolTip1.SetToolTip(Me.cmdZoomOut, "Zoom out (Shift+Down will also zoom out)")
		'
		'cmdBackgroundColor
		'
		Me.cmdBackgroundColor.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBackgroundColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBackgroundColor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBackgroundColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBackgroundColor.Location = New System.Drawing.Point(662, 286)
		Me.cmdBackgroundColor.Name = "cmdBackgroundColor"
		Me.cmdBackgroundColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBackgroundColor.Size = New System.Drawing.Size(105, 33)
		Me.cmdBackgroundColor.TabIndex = 27
		Me.cmdBackgroundColor.Text = "Bkgd Color"
		Me.ToolTip1.SetToolTip(Me.cmdBackgroundColor, "Set the background color")
		'
		'frameLoadSaveViews
		'
		Me.frameLoadSaveViews.BackColor = System.Drawing.SystemColors.Control
		Me.frameLoadSaveViews.Controls.Add(Me.cmd_ExportViewToFile)
		Me.frameLoadSaveViews.Controls.Add(Me.cmd_LoadViewFromFile)
		Me.frameLoadSaveViews.Controls.Add(Me.driveViews)
		Me.frameLoadSaveViews.Controls.Add(Me.dirViewsDirectories)
		Me.frameLoadSaveViews.Controls.Add(Me.cmdViews_DeleteSelectedView)
		Me.frameLoadSaveViews.Controls.Add(Me.chkViewsUpdateAutomatically)
		Me.frameLoadSaveViews.Controls.Add(Me.cmdViews_SaveCurrentView)
		Me.frameLoadSaveViews.Controls.Add(Me.cmdViews_ChangeDir)
		Me.frameLoadSaveViews.Controls.Add(Me.cmdViews_LoadSelectedView)
		Me.frameLoadSaveViews.Controls.Add(Me.txtViews_CommentForSelectedView)
		Me.frameLoadSaveViews.Controls.Add(Me.listAvailableViews)
		Me.frameLoadSaveViews.Controls.Add(Me.lblSaveViews_Directory)
		Me.frameLoadSaveViews.Controls.Add(Me.lblSaveViews_Views)
		Me.frameLoadSaveViews.Controls.Add(Me.lblViews_WhenSaved)
		Me.frameLoadSaveViews.Controls.Add(Me.lblSaveViews_Comment)
		Me.frameLoadSaveViews.Controls.Add(Me.lblViews_CurrentViewFile)
		Me.frameLoadSaveViews.Controls.Add(Me.lblCurrentViewDirectory)
		Me.frameLoadSaveViews.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameLoadSaveViews.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frameLoadSaveViews.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameLoadSaveViews.Location = New System.Drawing.Point(456, 295)
		Me.frameLoadSaveViews.Name = "frameLoadSaveViews"
		Me.frameLoadSaveViews.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameLoadSaveViews.Size = New System.Drawing.Size(922, 340)
		Me.frameLoadSaveViews.TabIndex = 187
		Me.frameLoadSaveViews.Text = "Frame8"
		'
		'cmd_ExportViewToFile
		'
		Me.cmd_ExportViewToFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_ExportViewToFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_ExportViewToFile.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmd_ExportViewToFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_ExportViewToFile.Location = New System.Drawing.Point(571, 101)
		Me.cmd_ExportViewToFile.Name = "cmd_ExportViewToFile"
		InitializeComponentPart2()
		InitializeComponentPart3()
		InitializeComponentPart4()
		InitializeComponentPart5()
		InitializeComponentPart6()
	End Sub
#End Region 
End Class
