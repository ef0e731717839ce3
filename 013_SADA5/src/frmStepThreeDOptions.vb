' Holds the state of a Windows Forms options dialog for a 3D view: short display captions for its
' option areas, tab pages with Boolean flags named for showing them, and integer indexes that
' locate controls inside control arrays. Several index groups are Const values that alias one
' another, so changing one silently moves another. The index fields declared with Dim read 0 until
' something assigns them. Boolean flags such as mbThisFormIsPermittedToRespondToEvents and
' SuppressAllFormsResizeEvent are Public, so code outside the form can switch them.
Partial Public Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

#Region "Controls"

    ' even if we reset all of our variables and close all of our forms
    ' we DO NOT kill the variable here....
    'we use this to transfer values between the control and the form

#End Region

    ''' <summary>
    ''' In the usual Windows Forms pattern, components that need disposing with the form, such as
    ''' the ToolTip, are registered in this container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' MainMenu is the older Windows Forms menu type; it is kept as a Public field like ToolTip1.
    ''' </summary>
    Public MainMenu1 As System.Windows.Forms.MainMenu

#Region "6 member variables -- first text in the code"
    ''' <summary>
    ''' Each caption's name pairs it with a tab page declared further down, for example
    ''' CAPTION_HINGES with tabHinges, whose text "ChairCut/Shells" matches the ChairCut/Shell
    ''' declarations region.
    ''' </summary>
    Const CAPTION_HINGES As String = "ChairCut/Shells"
    Const CAPTION_2D_VALUE_GRIDS As String = "2D Grids"
    Const CAPTION_ELEVATION_GRIDS As String = "Elev. Grids"
    Const CAPTION_SLICING As String = "Slicing"

    Const CAPTION_PERSPECTIVE As String = "Perspective"
    Const CAPTION_TRANSLATION As String = "Translation"
    Const CAPTION_ROTATION As String = "Rotation"
    Const CAPTION_LABELS As String = "Labels"
    Const CAPTION_MIRRORS As String = "Mirrors"
    Const CAPTION_SCALING As String = "Scaling"
    Const CAPTION_BASIC As String = "Basic"
    Const CAPTION_POINTS As String = "Points"
    Const CAPTION_AXES As String = "Axes"
    Const CAPTION_VIEWS As String = "Views"

    Private numberTextBoxControlsLoaded As Integer
    Private mvar_views_CurrentDirectory As String
    Private mvarviews_UpdateviewAutomatically As Boolean

    ''' <summary>
    ''' Being Public, this flag can be cleared by other forms as well as by this one; like every
    ''' Boolean field it starts False.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    Public SuppressAllFormsResizeEvent As Boolean

    ' managing rapid firing of 'CView3D Changed' event
    ' (so that the section within each Change Event doesn't fire so much)
    ' (which makes that area of the (often long and slow) code run a bit
    ' (cluncky
    Private bCurrentlyDoingSomethingThatMayFireCView3dChanged_ButIgnore As Boolean

#End Region

#Region "                        Decls Section"
#Region "            MINIMUM LEVEL Decls, variables"
#Region "                A. Mirror Point Level STUFF"

    ''' <summary>
    ''' Named for the click event of chkPointRange_SyncWithLevel. Like the other Boolean fields it
    ''' starts False until code sets it.
    ''' </summary>
    Private ignore_chkPointRange_SyncWithLevel_Click As Boolean

#End Region
#End Region
#End Region

#Region "BYREF VARIABLES"

    Private mvarbIsAlwaysOnTop As Boolean
    Private mvarbDoingSomethingThatMightFireCheckBoxClickButIgnore As Boolean

    ''' <summary>
    ''' Dim in a class body declares a Private field, so these two text boxes are reachable only
    ''' inside the form and start as Nothing. Their indexes are held separately further down.
    ''' </summary>
    Dim txtTexture_NumberTimesTextureWidthFitsinBoundingCube As System.Windows.Forms.TextBox
    Dim txtTexture_NumberTimesTextureHeightFitsinBoundingCube As System.Windows.Forms.TextBox


    'mvarbCurrentlyArrangingControls means that we're doing alot of things
    'where the control's property is being set (to the saved value), and then
    'the value that is currently on the screen is to be loaded into the table.
    'so therefore, if there are controls that would have to do value
    'sanity checks when properties are set, we don't do them (here at least)
    'and if we know that the screen values just loaded makes a control
    'value bigger than the control, then we have to reset the control
    'that is tied to the textbox (i.e. multishell number control) etc.
    Private mvarbCurrentlyArrangingControls As Boolean
#End Region


#Region "POINT RANGE STUFF Decl"
#Region "           MINIMUM LEVEL Decls, variables"
    Private mvarHaveLoadedPointRangeInfoOnce As Boolean
    ''' <summary>
    ''' The Between_Lower and Between_Upper pair reuses the values 0 and 1 that AtLeast and AtMost
    ''' also use, so the two groups must index different arrays. The four-way group runs 0 to 3, so
    ''' an array for it needs an upper bound of 3.
    ''' </summary>
    Private Const index_PointRangeBetween_Lower As Short = 0
    Private Const index_PointRangeBetween_Upper As Short = 1
    Private Const index_PointRange_AtLeast As Short = 0
    Private Const index_PointRange_AtMost As Short = 1
    Private Const index_PointRange_Between As Short = 2
    Private Const index_PointRange_All As Short = 3

#End Region

#End Region

#Region "SLICING STUFF  Decl"
    ''' <summary>
    ''' The values 0, 1 and 2 are reused below as the box-chair length slider indexes, so
    ''' renumbering an axis here also renumbers those sliders.
    ''' </summary>
    Private Const index_Clipping_X As Short = 0
    Private Const index_Clipping_Y As Short = 1
    Private Const index_Clipping_Z As Short = 2
    ''' <summary>
    ''' The array is declared without bounds, so it stays Nothing until code sizes it; reading an
    ''' element before then raises an exception.
    ''' </summary>
    Private clipPlaneFromIndex() As ThreeD.CLIP_PLANES
    Private CLIP_PLANES_X As ThreeD.CLIP_PLANES
    Private CLIP_PLANES_Y As ThreeD.CLIP_PLANES
    Private CLIP_PLANES_Z As ThreeD.CLIP_PLANES

#End Region

#Region "AXES LABELS STUFF Decls"
    ''' <summary>
    ''' These label indexes start at 1, not 0. An array addressed by them needs an upper bound of at
    ''' least 6, and element 0 is not named by any of them.
    ''' </summary>
    Private Const index_labels_MainTitle As Short = 1
    Private Const index_labels_SubTitle As Short = 2
    Private Const index_labels_X_Axis As Short = 3
    Private Const index_labels_Y_Axis As Short = 4
    Private Const index_labels_Z_Axis As Short = 5
    Private Const index_labels_Axes_Font_Scale As Short = 6

#End Region

#Region "TEXTURE STUFF Decl"

    ''' <summary>
    ''' The three planes take 0 to 2 in the order xy, xz, yz.
    ''' </summary>
    Private Const index_opt_WhichAxisToPasteTextureOn_xy As Integer = 0
    Private Const index_opt_WhichAxisToPasteTextureOn_xz As Integer = 1
    Private Const index_opt_WhichAxisToPasteTextureOn_yz As Integer = 2

    Private Const index_frame_TextureOptions As Integer = 150
    Private Const index_frame_TextureOptions_WhichPlaneToPasteTextureOn As Integer = 160

#End Region

#Region "Axes information text boxes"
    'Slight variation whereby all text boxes are in an array
    Private txtAxesInfo(,) As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Unlike the two-dimensional txtAxesInfo, the check boxes form a single row.
    ''' </summary>
    Private chkAxesInfoarr() As System.Windows.Forms.CheckBox

#End Region

#Region "                    PRIVATE VARS Decl"
    Private mvarbControlsSetUp As Boolean
    Private mvarbAdvancedEnabled As Boolean

    Private mvarbAllowBorderShellStuff As Boolean
    Private mvarbAllowMultipleIsosurfaceShells As Boolean

    Private mvarbViewingViewofView As Boolean

    Private mvarclsImageTexture As ThreeD.clsImageTextureSee3D

    Private mvarfrmListenertobeActivatedInSomeCases As System.Windows.Forms.Form

    Private strValueinTextBox() As String

#End Region

#Region "Checkbox Index Decls"
    ''' <summary>
    ''' These are variables, not constants. Until each is assigned they all read 0 and would address
    ''' the same array element.
    ''' </summary>
    Dim Index_CheckBoxes_bClosestAxesOnly As Integer

    Dim i_Index_CheckBoxes As Integer
    Dim Index_RedrawGISMapWhenMoving As Integer
    Dim Index_RedrawCubesWhenMoving As Integer
    Dim Index_HideViewofView As Integer
    Dim Index_TransparencyBasedonValue As Integer
    Dim Index_AutoChange_ZFar As Integer
    Dim Index_Checkbox_Transparency As Integer
    Dim Index_Checkbox_Isosurface As Integer
    Dim Index_Checkbox_DrawCubesMoving As Integer
    Dim Index_Checkbox_DrawMapMoving As Integer
    Dim Index_Checkbox_DrawNorthArrow As Integer

#End Region

#Region "                  FRAMES Decl (Dim s)"
    ''' <summary>
    ''' The three arrays are unsized, so each is Nothing until code gives it bounds.
    ''' </summary>
    Dim Index_Checkboxes_IncludeAxis() As Integer
    Dim Index_Checkboxes_NumberAtZMin() As Integer
    Dim Index_Checkboxes_NumberAtZMax() As Integer

    Dim Index_Label_InfoForDetailedInclude As Integer
    ''' <summary>
    ''' Two-dimensional, so each lookup needs two indexes, unlike the one-dimensional arrays around
    ''' it.
    ''' </summary>
    Dim Index_CheckBoxes_DetailedInclude(,) As Integer
    Dim Index_Label_AxesInfo_DetailedInclude() As Integer


    Dim Index_MinView As Integer
    Dim Index_MaxView As Integer

    Dim i_Frame As Integer

    Dim i_Frame_BasicOptions As Integer
    Dim i_Frame_Labels As Integer
    Dim i_Frame_Angles As Integer
    Dim i_Frame_Translations As Integer
    Dim i_Frame_Scaling As Integer
    Dim i_Frame_Perspective As Integer
    Dim i_Frame_Axes As Integer
    Dim i_Frame_Mirrors As Integer
    Dim Index_Checkbox_UseMirrors As Integer

#End Region

#Region "A. Views TAB declarations"
    Private FrameSetViewValueRange As System.Windows.Forms.Panel

    ''' <summary>
    ''' Most Show flags pair with the TabPage field beside them. TabAxes, TabDataPoints,
    ''' TabClippingPlanes_PlanarOnly, tabHinges and tabBasicOptions have no flag of their own, and
    ''' this one sits beside a Panel rather than a TabPage.
    ''' </summary>
    Private mvarShowViewsTab As Boolean

    Private tabBasicOptions As System.Windows.Forms.TabPage
    Private tabLabels As System.Windows.Forms.TabPage
    Private mvarShowLabelTab As Boolean

#Region "b. SCALING TAB declarations"
    Private TabScaling As System.Windows.Forms.TabPage
    Private mvarShowScalingTab As Boolean
#End Region

#Region "c. Rotation TAB declarations"

    Private TabRotation As System.Windows.Forms.TabPage
    Private mvarShowRotationTab As Boolean
#End Region

#Region "d. Translation TAB declarations"
    Private TabTranslation As System.Windows.Forms.TabPage
    Private mvarShowTranslationTab As Boolean
#End Region

#Region "e. Perspective TAB declarations"
    Private TabPerspective As System.Windows.Forms.TabPage
    Private mvarShowPerspectiveTab As Boolean
#End Region

#Region "f. Axes TAB declarations"
    Private TabAxes As System.Windows.Forms.TabPage

#End Region

#Region "j. Mirrors TAB declarations"
    Private TabMirrors As System.Windows.Forms.TabPage
    Private mvarShowMirrorTab As Boolean
#End Region

#Region "25-34 Slicing Tab options"
#Region "a. POINTS/Textured Points TAB declarations"

    Private TabDataPoints As System.Windows.Forms.TabPage

#End Region

#Region "b. Planar Slicing TAB declaration"
    Private TabClippingPlanes_PlanarOnly As System.Windows.Forms.TabPage
#End Region

#Region "c. Other clipping planes"
    ''' <summary>
    ''' This flag is declared next to tabClippingPlanes_Other, and no other Show flag is named for
    ''' slicing.
    ''' </summary>
    Private mvarShowSlicingTab As Boolean
    Private tabClippingPlanes_Other As System.Windows.Forms.TabPage
#End Region

    Private TabElevationGrids As System.Windows.Forms.TabPage 'declaration

    Private mvarShowElevationTab As Boolean

    Private Tab2DValueGrids As System.Windows.Forms.TabPage  'declaration
    Private mvarShow2DValueGridTab As Boolean

    Private tabHinges As System.Windows.Forms.TabPage

#End Region
#End Region

#Region "C                 Rotation TAB Variables"
    Dim Index_AxesInfo As Integer()
    Dim Index_AxesInfo_IncludeAxis As Integer
    ''' <summary>
    ''' The perspective indexes run 1 to 4 in the order field of view, aspect, near plane, far
    ''' plane, so a four-value array indexed by them needs an upper bound of 4.
    ''' </summary>
    Private Const FieldofView As Short = 1
    Private Const Aspect As Short = 2
    Private Const ZNear As Short = 3
    Private Const ZFar As Short = 4

    Dim Index_Angles As Integer()

    Dim Index_Translations As Integer()

    Dim Index_Scaling As Integer()
    Dim Index_AngleMove As Integer()
    Dim Index_TranslateDiff As Integer()

    Dim Index_Alpha_for_Transparency As Integer

    Dim Index_Perspective As Integer()
    ''' <summary>
    ''' Unlike the other index constants this one is a Double. Used as an array index it is
    ''' converted to Integer, and 4.0 converts to exactly 4.
    ''' </summary>
    Private Const index_Scaling_Font As Double = 4

    Dim strPerspective() As String
#End Region

#Region "41 TEXTURE tab (in Points tab) variables"
    Dim index_txtTexture_NumberTimesTextureWidthFitsinBoundingCube As Integer
    Dim index_txtTexture_NumberTimesTextureHeightFitsinBoundingCube As Integer

#End Region

    Dim txt_index_NumberOfMirrorReflections As Integer

#Region "42 DATA POINTS TAB----variables"
    Dim Index_Checkbox_DataPoints_Draw As Integer
    Dim Index_Checkbox_DataPoints_DrawBorelines As Integer
    Dim Index_Checkbox_DataPoints_TransparencyBasedOnValue As Integer

    Dim i_Frame_DataPoints As Integer
    Dim i_Frame_DataPoints_Properties As Integer

    Dim index_label_DataPoints_PointSize_Pixels As Integer
    Dim index_txt_DataPoints_PointSize_Pixels As Integer


#End Region

    Dim i_Frame_Clipping_Planes As Integer
    Dim index_checkbox_clippingPlanes_Draw() As Integer
    Dim index_label_ClippingPlanes_ColumnTitles() As Integer
    ''' <summary>
    ''' Two-dimensional, so each clipping-plane value text box needs two indexes.
    ''' </summary>
    Dim index_txtbox_clippingPlanes_Value(,) As Integer

#Region "T        46. 2D Value Grid TAB---- variables"
    ''' <summary>
    ''' The values 1 and 2 are the same as index_Clipping_Y and index_Clipping_Z. No X hinge index
    ''' is declared here.
    ''' </summary>
    Private Const index_Hinge_Y As Integer = 1
    Private Const index_Hinge_Z As Integer = 2

    ''' <summary>
    ''' Holds a reference to one elevation grid object. It is Nothing until assigned.
    ''' </summary>
    Private mvarWhichElevationGridWhen_txtElevationGridTransparency_GotFocus As ThreeD.CElevationGrid

#End Region

#Region "A.         47. ChairCut/Shell TAB---- variables"
    ''' <summary>
    ''' The six indexes follow the pattern 2 times the axis plus 0 for min or 1 for max, with x, y
    ''' and z as axes 0, 1 and 2. For example, ymax is 2 times 1 plus 1, which is 3, and zmin is 2
    ''' times 2 plus 0, which is 4.
    ''' </summary>
    Const index_opt_box_chair_which_xmin As Short = 0
    Const index_opt_box_chair_which_xmax As Short = 1
    Const index_opt_box_chair_which_ymin As Short = 2
    Const index_opt_box_chair_which_ymax As Short = 3
    Const index_opt_box_chair_which_zmin As Short = 4
    Const index_opt_box_chair_which_zmax As Short = 5

    ''' <summary>
    ''' There is one length slider per axis, so the sliders reuse the clipping axis numbers 0 to 2.
    ''' </summary>
    Const index_slider_boxchair_length_x As Short = index_Clipping_X
    Const index_slider_boxchair_length_y As Short = index_Clipping_Y
    Const index_slider_boxchair_length_z As Short = index_Clipping_Z

    ''' <summary>
    ''' The start sliders use the same min/max layout as the option indexes above, so ymax is again
    ''' 3.
    ''' </summary>
    Const index_slider_boxchair_start_x_min As Short = 0
    Const index_slider_boxchair_start_x_max As Short = 1
    Const index_slider_boxchair_start_y_min As Short = 2
    Const index_slider_boxchair_start_y_max As Short = 3
    Const index_slider_boxchair_start_z_min As Short = 4
    Const index_slider_boxchair_start_z_max As Short = 5

    ''' <summary>
    ''' These text box indexes alias the option button constants, so each text box shares its index
    ''' with the option for the same bound. Renumbering the option constants renumbers the text
    ''' boxes as well.
    ''' </summary>
    Const index_txtbox_boxchair_start_x_min As Short = index_opt_box_chair_which_xmin
    Const index_txtbox_boxchair_start_x_max As Short = index_opt_box_chair_which_xmax
    Const index_txtbox_boxchair_start_y_min As Short = index_opt_box_chair_which_ymin
    Const index_txtbox_boxchair_start_y_max As Short = index_opt_box_chair_which_ymax
    Const index_txtbox_boxchair_start_z_min As Short = index_opt_box_chair_which_zmin
    Const index_txtbox_boxchair_start_z_max As Short = index_opt_box_chair_which_zmax
    ''' <summary>
    ''' The array is unsized, so it is Nothing until code fills it.
    ''' </summary>
    Dim strletter As String()
#End Region

End Class
