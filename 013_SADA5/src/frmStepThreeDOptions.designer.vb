Partial Class frmStepThreeDOptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		clipPlaneFromIndex = New ThreeD.CLIP_PLANES(3) {}
		CLIP_PLANES_X = ThreeD.CLIP_PLANES.CLIP_PLANE_X
		CLIP_PLANES_Y = ThreeD.CLIP_PLANES.CLIP_PLANE_Y
		CLIP_PLANES_Z = ThreeD.CLIP_PLANES.CLIP_PLANE_Z
		Index_Checkboxes_IncludeAxis = New Integer(3) {}
		Index_Checkboxes_NumberAtZMin = New Integer(3) {}
		Index_Checkboxes_NumberAtZMax = New Integer(3) {}
		Index_CheckBoxes_DetailedInclude = New Integer(3, 4) {}
		Index_Label_AxesInfo_DetailedInclude = New Integer(3) {}
		tabViews = New System.Windows.Forms.TabPage(CAPTION_VIEWS)
		tabBasicOptions = New System.Windows.Forms.TabPage(CAPTION_BASIC)
		tabLabels = New System.Windows.Forms.TabPage(CAPTION_LABELS)
		TabScaling = New System.Windows.Forms.TabPage(CAPTION_SCALING)
		TabRotation = New System.Windows.Forms.TabPage(CAPTION_ROTATION)
		TabTranslation = New System.Windows.Forms.TabPage(CAPTION_TRANSLATION)
		TabPerspective = New System.Windows.Forms.TabPage(CAPTION_PERSPECTIVE)
		TabAxes = New System.Windows.Forms.TabPage(CAPTION_AXES)
		TabMirrors = New System.Windows.Forms.TabPage(CAPTION_MIRRORS)
		TabDataPoints = New System.Windows.Forms.TabPage(CAPTION_POINTS)
		TabClippingPlanes_PlanarOnly = New System.Windows.Forms.TabPage(CAPTION_SLICING)
		tabClippingPlanes_Other = New System.Windows.Forms.TabPage("Slicing - Arbitrary Planes")
		TabElevationGrids = New System.Windows.Forms.TabPage(CAPTION_ELEVATION_GRIDS)
		Tab2DValueGrids = New System.Windows.Forms.TabPage(CAPTION_2D_VALUE_GRIDS)
		tabHinges = New System.Windows.Forms.TabPage(CAPTION_HINGES)
		Index_Angles = New Integer(3) {}
		Index_Translations = New Integer(3) {}
		Index_Scaling = New Integer(4) {}
		Index_AngleMove = New Integer(3) {}
		Index_TranslateDiff = New Integer(3) {}
		Index_Perspective = New Integer(4) {}
		strPerspective = New String(4) {}
		index_checkbox_clippingPlanes_Draw = New Integer(2) {}
		index_label_ClippingPlanes_ColumnTitles = New Integer(3) {}
		index_txtbox_clippingPlanes_Value = New Integer(2, 3) {}
		strletter = New String(10) {}
		SuppressAllFormsResizeEvent = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
        Me.MdiParent = SADA5.modGlobalVariables.gfrmTheMainForm
        Form_Initialize_Renamed()
		SuppressAllFormsResizeEvent = False
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			Static o As Boolean
			If Not o Then
				Form_Terminate_Renamed()
				o = True
			End If
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Public WithEvents cmbPointSize As System.Windows.Forms.ComboBox
	Public WithEvents cmd_ExportViewToFile As System.Windows.Forms.Button
	Public WithEvents cmd_LoadViewFromFile As System.Windows.Forms.Button
	Public WithEvents driveViews As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
	Public WithEvents dirViewsDirectories As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents cmdViews_DeleteSelectedView As System.Windows.Forms.Button
	Public WithEvents chkViewsUpdateAutomatically As System.Windows.Forms.CheckBox
	Public WithEvents cmdViews_SaveCurrentView As System.Windows.Forms.Button
	Public WithEvents cmdViews_ChangeDir As System.Windows.Forms.Button
	Public WithEvents cmdViews_LoadSelectedView As System.Windows.Forms.Button
	Public WithEvents txtViews_CommentForSelectedView As System.Windows.Forms.TextBox
	Public WithEvents listAvailableViews As System.Windows.Forms.ListBox
	Public WithEvents lblSaveViews_Directory As System.Windows.Forms.Label
	Public WithEvents lblSaveViews_Views As System.Windows.Forms.Label
	Public WithEvents lblViews_WhenSaved As System.Windows.Forms.Label
	Public WithEvents lblSaveViews_Comment As System.Windows.Forms.Label
	Public WithEvents lblViews_CurrentViewFile As System.Windows.Forms.Label
	Public WithEvents lblCurrentViewDirectory As System.Windows.Forms.Label
	Public WithEvents frameLoadSaveViews As System.Windows.Forms.Panel
	Public WithEvents cmdTestLoadView As System.Windows.Forms.Button
	Public WithEvents cmdTestSaveView As System.Windows.Forms.Button
	Public WithEvents cmdApplyShellOptions As System.Windows.Forms.Button
	Public WithEvents txtIsoLevel As System.Windows.Forms.TextBox
	Public WithEvents cmb_SingleIsosurface_NumberLevelsForBoundary As System.Windows.Forms.ComboBox
	Public WithEvents txtSingleIsosurface_MaxLevelForBoundary As System.Windows.Forms.TextBox
	Public WithEvents upDownIsoLevel As AxComCtl2.AxUpDown
	Public WithEvents lblIsoLevel As System.Windows.Forms.Label
	Public WithEvents Label15 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents frameSingleShellOptions As System.Windows.Forms.GroupBox
	Public WithEvents frameShellOptions As System.Windows.Forms.Panel
	Public WithEvents _txtBoxChairCut_start_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoxChairCut_start_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoxChairCut_start_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoxChairCut_start_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoxChairCut_start_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoxChairCut_start_0 As System.Windows.Forms.TextBox
	Public WithEvents _sliderBoxChairCut_start_0 As AxComctlLib.AxSlider
	Public WithEvents _sliderBoxChairCut_start_1 As AxComctlLib.AxSlider
	Public WithEvents _sliderBoxChairCut_start_2 As AxComctlLib.AxSlider
	Public WithEvents _sliderBoxChairCut_start_3 As AxComctlLib.AxSlider
	Public WithEvents _sliderBoxChairCut_start_4 As AxComctlLib.AxSlider
	Public WithEvents _sliderBoxChairCut_start_5 As AxComctlLib.AxSlider
	Public WithEvents _Label12_4 As System.Windows.Forms.Label
	Public WithEvents _Label12_3 As System.Windows.Forms.Label
	Public WithEvents _Label12_2 As System.Windows.Forms.Label
	Public WithEvents _Label12_1 As System.Windows.Forms.Label
	Public WithEvents _Label12_0 As System.Windows.Forms.Label
	Public WithEvents frameChairStartParms As System.Windows.Forms.GroupBox
	Public WithEvents chkMultiShellMode As System.Windows.Forms.CheckBox
	Public WithEvents _txtShells_Max_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtShells_Min_1 As System.Windows.Forms.TextBox
	Public WithEvents _cmbNumberShells_1 As System.Windows.Forms.ComboBox
#End Region 
End Class
