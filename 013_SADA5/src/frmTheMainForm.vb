' Declares the controls, menus and form-level state of the main window. The toolbar buttons, menu
' items, combo boxes and status bar panels are WithEvents fields, so event handlers in the class
' can bind to them with Handles clauses. Private and shared fields hold references to helper
' editor and viewer forms, a default-instance slot, and several flags and indexes that the form's
' methods read and set. Option Strict Off lets code in this class use late binding and implicit
' narrowing conversions.
Option Strict Off
Option Explicit On


#Region "Imports"
Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32

#End Region

Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each toolbar button is WithEvents, but a ToolBarButton raises no click event of its own.
    ''' Presses arrive through the owning ToolBar's ButtonClick event, whose arguments carry the
    ''' pressed button, so a handler can tell the buttons apart by comparing that button against
    ''' these fields.
    ''' </summary>
    Friend WithEvents Separator As System.Windows.Forms.ToolBarButton
    Friend WithEvents Separator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MeasuringTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents Separator3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarNate As System.Windows.Forms.ToolBar
    Friend WithEvents OpenTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents StatisticsTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents PrintTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents InformationTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents ZoomInTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents ZoomOutTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents ShiftPictureTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents RestoreTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents SaveTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents DataRiskTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents RiskTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents LinePointerTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents LineReaderTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents SaveImageToFile As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Legacy MenuItem objects raise Click when chosen and Popup before their submenu opens.
    ''' Declaring them WithEvents lets Handles clauses bind to those events.
    ''' </summary>
    Friend WithEvents mnuLegendManager As System.Windows.Forms.MenuItem
    Friend WithEvents ShowVerticalProfile As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As Windows.Forms.ToolBar
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' Because these combo boxes are WithEvents, a change of choice can be caught through
    ''' SelectedIndexChanged.
    ''' </summary>
    Friend WithEvents cmbInterviewComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AnalyteComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LabelCombo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLayers As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAnalysisType As System.Windows.Forms.ComboBox
    Friend WithEvents mnuImportSampleData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportGriddedData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuElevationData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateGeobayesianData As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateProbabilityMap As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateHabitatQualityMap As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateGeneralGridMap As System.Windows.Forms.MenuItem
    Friend WithEvents mnuData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuResetControls As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPolygonColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewSampleColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScreeningBoxColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetVariousColors As System.Windows.Forms.MenuItem
    Friend WithEvents cmbRoseLayers As System.Windows.Forms.ComboBox
    Friend WithEvents mnuSetDataPlotCircleRadius As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetHelperDataAnalysisRadius As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetSemivariogramCircleRadius As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMARSSIMQuick_Number As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMARSSIMQuick_DesignAndTest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMARSSIMQuick_Test As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMARSSIMQuickTools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAreaOfPolygon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowSingleProfileTool As System.Windows.Forms.MenuItem
    Friend WithEvents cmbMedia As Windows.Forms.ComboBox
    Friend WithEvents mnuWarningOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLayerProblemWarnings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTurnLayerWarningsOff As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTurnLayerWarningsOn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSiteBoundaryProblemWarnings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTurnBoundaryWarningsOff As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTurnBoundaryWarningsOn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowOnlyIncludedContaminants As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemedialColorOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemedialColor_Contaminated As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemedialColor_MightNotBeContaminated As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemedialColor_BlockMightNotBeClean As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemedialColor_Overburden As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDataSetManagement As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeleteDataSets As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Declared Public without WithEvents, so code outside the form can set tooltip text, but no
    ''' Handles clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DefaultLogoImage As System.Windows.Forms.ImageList
    Friend WithEvents mnuPointsToShape As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPolygonToShape As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModelToASCII As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAxisColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSiteboundaryboxColor As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' A plain Dim at class level makes this field Private. Like every Integer field, it starts at
    ''' 0 until code sets it.
    ''' </summary>
    Dim mlHoldPictureContentWhilesHistogramIsBeingDisplayed As Integer

    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnestShowHash As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnestShowColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnestShowColorYes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnestShowcolorNO As System.Windows.Forms.MenuItem
    Friend WithEvents SaveToFileTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuUnestSetColor As System.Windows.Forms.MenuItem
    Friend WithEvents CopyTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuShowHashYes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowHashNo As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents mnuLabelColors As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGISExport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVerticalProfileTools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetProfileIDMethod As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowAllVerticalProfiles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVerticalProfileIDColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSearchLabelColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPooledDataColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDrawVerticalSamplesInOrder As System.Windows.Forms.MenuItem
    Friend WithEvents btnCopyPolygon As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnPastePolygon As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuStandardSADAExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' A StatusBar shows its panels' text only while ShowPanels is True. Otherwise it shows its own
    ''' Text.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel

    ''' <summary>
    ''' Designer container. Under the usual Windows Forms pattern, components added to it are
    ''' disposed along with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public and not WithEvents, so other code can reach the menu bar, while its items keep their
    ''' own event bindings.
    ''' </summary>
    Public MainMenu1 As System.Windows.Forms.MainMenu

    ''' <summary>
    ''' Shared fields belong to the class, not to any one form, so only one instance reference and
    ''' its Boolean flag exist for the whole application domain.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmTheMainForm
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Reference to a helper editor form from the FSERAv5 namespace. It stays Nothing until
    ''' assigned, and using it before then raises a NullReferenceException.
    ''' </summary>
    Private mhScenarioParameterEditor As FSERAv5.ScenarioParameterEditor

    Private mhToxicologicalEditor As FSERAv5.ToxicologicalEditor

    ''' <summary>
    ''' Class-level Boolean fields start False, so this flag is off until code sets it.
    ''' </summary>
    Dim mvarBackingUpToCorrectAnErrorInControlPanel As Boolean

    ''' <summary>
    ''' Public, so other forms can read or set this flag directly.
    ''' </summary>
    Public mbEnableTheAddToReportButton As Boolean
    ''' <summary>
    ''' This flag starts False and the index starts at 0, because class-level fields are
    ''' default-initialized.
    ''' </summary>
    Dim mbReversingAnalysisType As Boolean
    Dim mlCurrentAnalysisTypeIndex As Integer
    ''' <summary>
    ''' A Const is fixed at compile time and inlined wherever it is used, so it cannot be changed at
    ''' run time.
    ''' </summary>
    Const mclHelpContextID As Integer = 4003

    ''' <summary>
    ''' Viewer forms held privately. Like the editors, they are Nothing until created.
    ''' </summary>
    Private mCustomAnalysisViewer As FSERAv5.ViewCustomValues
    Private mCustomScreenViewer As FSERAv5.CustomScreen

    ''' <summary>
    ''' Binds Win32 ShellExecute through its ANSI entry point, so String arguments are marshalled as
    ''' ANSI text. hwnd is the owner window handle, lpOperation the verb, lpFile the target, and
    ''' nShowCmd the window show state. A result above 32 means success, and smaller values are
    ''' error codes.
    ''' </summary>
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
End Class
