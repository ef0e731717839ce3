Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Web
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmTheMainForm
	Inherits System.Windows.Forms.Form

	Public Event MenuModified As MenuModifiedEventHandler

	Private mclsSADAConstants As New clsSADAConstants()
	Private mbExitMenuClicked As Boolean = False

	Public Sub New()
		InitializeComponent()
		If m_vb6FormDefInstance Is Nothing Then m_vb6FormDefInstance = Me
		modGlobalVariables.gfrmTheMainForm = m_vb6FormDefInstance
		modGeneralModeling.Main()
	End Sub

	<STAThread()> _
	Public Shared Sub Main()
		Application.Run(New frmTheMainForm)
	End Sub

	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Public WithEvents ImageList1 As AxComctlLib.AxImageList
	Public WithEvents mnuPreviousWorkspaceNames As Microsoft.VisualBasic.Compatibility.VB6.MenuItemArray
	Public WithEvents NewMenu As System.Windows.Forms.MenuItem
	Public WithEvents OpenWorkspaceMenu As System.Windows.Forms.MenuItem
	Public WithEvents CloseMenu As System.Windows.Forms.MenuItem
	Public WithEvents importbarseparator As System.Windows.Forms.MenuItem
	Public WithEvents mnuImportData As System.Windows.Forms.MenuItem
	Public WithEvents importorseparatorbar2 As System.Windows.Forms.MenuItem
	Public WithEvents SaveWorkspace As System.Windows.Forms.MenuItem
	Public WithEvents SaveAsMenu As System.Windows.Forms.MenuItem
	Public WithEvents SeparatorBar1 As System.Windows.Forms.MenuItem
	Public WithEvents PrintMenu As System.Windows.Forms.MenuItem
	Public WithEvents SeparatorBar3 As System.Windows.Forms.MenuItem
	Public WithEvents _mnuPreviousWorkspaceNames_0 As System.Windows.Forms.MenuItem
	Public WithEvents Separatorbar0 As System.Windows.Forms.MenuItem
	Public WithEvents ExitMenu As System.Windows.Forms.MenuItem
	Public WithEvents FileMenu As System.Windows.Forms.MenuItem
	Public WithEvents SetCircleRadiusMenu As System.Windows.Forms.MenuItem
	Public WithEvents mnuDefaultView As System.Windows.Forms.MenuItem
	Public WithEvents mnuTwodLandscape As System.Windows.Forms.MenuItem
	Public WithEvents mnuTwoDPortrait As System.Windows.Forms.MenuItem
	Public WithEvents mnuTwoDStandard As System.Windows.Forms.MenuItem
	Public WithEvents mnuEngineeringAnnotationsBar As System.Windows.Forms.MenuItem
	Public WithEvents mnuEngineeringAnnotations As System.Windows.Forms.MenuItem
	Public WithEvents mnuEngineering As System.Windows.Forms.MenuItem
	Public WithEvents mnuShow2dView As System.Windows.Forms.MenuItem
	Public WithEvents mnuViewThreeD As System.Windows.Forms.MenuItem
	Public WithEvents GraphicsMenu As System.Windows.Forms.MenuItem
	Public WithEvents mnuHumanHealthRiskSetup As System.Windows.Forms.MenuItem
	Public WithEvents mnuEcologicalRiskSetup As System.Windows.Forms.MenuItem
	Public WithEvents mnuMARSSIMDataAnalysis As System.Windows.Forms.MenuItem
	Public WithEvents mnuCustomAnalysis As System.Windows.Forms.MenuItem
	Public WithEvents mnuSetup As System.Windows.Forms.MenuItem
	Public WithEvents CalculateRBGsMenu As System.Windows.Forms.MenuItem
	Public WithEvents ScreenMenu As System.Windows.Forms.MenuItem
	Public WithEvents DataRiskMenu As System.Windows.Forms.MenuItem
	Public WithEvents mnuTargetRisk As System.Windows.Forms.MenuItem
	Public WithEvents mnuHHSetScreeningStatistics As System.Windows.Forms.MenuItem
	Public WithEvents mnuHHSetExposureStatistics As System.Windows.Forms.MenuItem
	Public WithEvents ToxicologicalLinkMenu As System.Windows.Forms.MenuItem
	Public WithEvents mnuDeleteHumanHealthAnalysis As System.Windows.Forms.MenuItem
	Public WithEvents ScenarioParametersMenu As System.Windows.Forms.MenuItem
	Public WithEvents mnuPhysicalParameters As System.Windows.Forms.MenuItem

End Class
