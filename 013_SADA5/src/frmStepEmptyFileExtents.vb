' Declares the controls and state of a form that opens as a child window of the main form held in
' gfrmTheMainForm. The constructor builds the controls first, then sets the parent and clears
' SuppressAllFormsResizeEvent. Dispose frees the designer's component container before the base
' form cleans up. The other fields hold class-wide instance tracking, an event flag and lookup
' data for the combo boxes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmStepEmptyFileExtents
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.
		Me.MdiParent = gfrmTheMainForm
		' The field initializer sets this True before the constructor body runs, so it stays True
		' while InitializeComponent builds the controls and only becomes False once setup is done.
		SuppressAllFormsResizeEvent = False
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' When Disposing is False, as on the finalizer path, the component container is left alone
		' and only the base class cleanup runs.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtMaxNorthingExtent As System.Windows.Forms.TextBox
	Public WithEvents cmdStepHelp As System.Windows.Forms.Button
	Public WithEvents txtMinNorthingExtent As System.Windows.Forms.TextBox
	Public WithEvents _lblVerticalLayerSummaries_1 As System.Windows.Forms.Label
	Public WithEvents txtMaxEastingExtent As System.Windows.Forms.TextBox
	Public WithEvents _lblVerticalLayerSummaries_0 As System.Windows.Forms.Label
	Public WithEvents SpaceDefinitionsFrame As System.Windows.Forms.GroupBox
	Public WithEvents cmdDrawExtent As System.Windows.Forms.Button
	Public WithEvents cmdDeleteLayer As System.Windows.Forms.Button
	Public WithEvents lblSubregionCaption As System.Windows.Forms.Label
	Public WithEvents cmdAddLayer As System.Windows.Forms.Button
	Public WithEvents _lblClickToEdit_1 As System.Windows.Forms.Label
	Public WithEvents framePolygonDrawingTools As System.Windows.Forms.GroupBox
	Public WithEvents cmbLayerDesigns As System.Windows.Forms.ComboBox
	Public WithEvents lstPolygonsOnThisLayer As System.Windows.Forms.ListBox
	Public WithEvents IntervaList As System.Windows.Forms.ListBox
	Public WithEvents cmdEditSpaceDefinitions As System.Windows.Forms.Button
	Public WithEvents chkShowOnlyActivePolygons As System.Windows.Forms.CheckBox
	Public WithEvents _lblClickToEdit_2 As System.Windows.Forms.Label
	Public WithEvents cmdAddPolygonLevel As System.Windows.Forms.Button
	Public WithEvents cmdDeletePolygonLevel As System.Windows.Forms.Button
	Public WithEvents chkUseOnlySelectedData As System.Windows.Forms.CheckBox
	Public WithEvents cmbPolygonLevels As System.Windows.Forms.ComboBox
	Public WithEvents cmdApplyExtents As System.Windows.Forms.Button
	Public WithEvents pbxLayers As System.Windows.Forms.PictureBox
	Public WithEvents cmdSnap As System.Windows.Forms.Button
	Public WithEvents pbxPolygons As System.Windows.Forms.PictureBox
	Public WithEvents frameLayeringBox As System.Windows.Forms.GroupBox
	Public WithEvents pbxSiteExtents As System.Windows.Forms.PictureBox
	Public WithEvents frameElevation As System.Windows.Forms.GroupBox
	Public WithEvents lblInterpolateCaption As System.Windows.Forms.Label
#End Region
	''' <summary>
	''' Both of these are Shared, so one value exists for the whole class rather than one per open
	''' form.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmStepEmptyFileExtents
	Private Shared m_InitializingDefInstance As Boolean
	Const mclHelpContextID As Integer = 1059
	''' <summary>
	''' Public and starting False, so other code must set it before the form acts on this flag.
	''' </summary>
	Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
	Public SuppressAllFormsResizeEvent As Boolean = True

	Private msLastLayerDesignChosen As String
	''' <summary>
	''' Declared without bounds, so it stays Nothing until it is sized with ReDim.
	''' </summary>
	Private mlComboIndexToElevationModelID() As Integer
	Private mclsSADAConstants As New clsSADAConstants

End Class
