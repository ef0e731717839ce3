Imports Microsoft.VisualBasic.Compatibility
Partial Class frmStepSampleDesign
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
		InitializeComponent()
        Me.MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
	End Sub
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtSizeEasting As System.Windows.Forms.TextBox
	Public WithEvents txtSizeNorthing As System.Windows.Forms.TextBox
	Public WithEvents txtNumberEasting As System.Windows.Forms.TextBox
	Public WithEvents txtNumberNorthing As System.Windows.Forms.TextBox
	Public WithEvents lblEasting As System.Windows.Forms.Label
	Public WithEvents lblNorthing As System.Windows.Forms.Label
	Public WithEvents frameGridSpec As System.Windows.Forms.GroupBox
	Public WithEvents txtRandomSeedForAllDesigns As System.Windows.Forms.TextBox
	Public WithEvents lblRandomSeedExplanation As System.Windows.Forms.Label
	Public WithEvents lblRandomSeedForAllRandomDesigns As System.Windows.Forms.Label
	Public WithEvents frameRandomSeed As System.Windows.Forms.GroupBox
	Public WithEvents cmdStepHelp As System.Windows.Forms.Button
	Public WithEvents txtRandomSeedForTieBreaker As System.Windows.Forms.TextBox
	Public WithEvents lblRandomSeed As System.Windows.Forms.Label
	Public WithEvents frameTieBreakOptions As System.Windows.Forms.GroupBox
	Public WithEvents cmbSimpleGridStyle As System.Windows.Forms.ComboBox
	Public WithEvents frameSimpleGridStyle As System.Windows.Forms.GroupBox
	Public WithEvents rbtnUserDefined As System.Windows.Forms.RadioButton
	Public WithEvents rbtnCorners As System.Windows.Forms.RadioButton
	Public WithEvents rbtnNeighbors As System.Windows.Forms.RadioButton
	Public WithEvents rbtnBoth As System.Windows.Forms.RadioButton
	Public WithEvents frameType As System.Windows.Forms.GroupBox
	Public WithEvents rbtnAngle As System.Windows.Forms.RadioButton
	Friend WithEvents cmdDelete As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtSubCellPercentage As System.Windows.Forms.TextBox
	Friend WithEvents grpUnalignmentConstraints As System.Windows.Forms.GroupBox
	Friend WithEvents cmdRefreshEllipse As System.Windows.Forms.Button
	Friend WithEvents cmdSaveResultAs As System.Windows.Forms.Button
	Friend WithEvents cmdShowStoredResult As System.Windows.Forms.Button
	Friend WithEvents cmbStoredDesigns As System.Windows.Forms.ComboBox
	Friend WithEvents grpStoredDesigns As System.Windows.Forms.GroupBox
	Friend WithEvents rbtnAxisLength As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnShapeArea As System.Windows.Forms.RadioButton
	Friend WithEvents cmbSampleDesigns As System.Windows.Forms.ComboBox
#End Region
	Private Shared m_vb6FormDefInstance As frmStepSampleDesign
	Private Shared m_InitializingDefInstance As Boolean
	Private Const mclHelpContextID As Integer = 6501
	Public mbSimulatedSampling As Boolean
	Public mclsElipGrid As clsElipGrid
	Private mdMissingVal As Double
	Public mlSamplingChoice As Integer
	Public mbInitialSampleDesigns As Boolean
	Public mlMethodForChoosingNumberOfSamples As Integer
	Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
	Public SuppressAllFormsResizeEvent As Boolean = True
	Private mbHoldGridSpecBySizeChoice As Boolean
	Private mdXBegin As Double
	Private mdYBegin As Double
	Private mdXRange As Double
	Private mdYRange As Double
	Private mdSampleArea As Double
	Private mdRangeRatio As Double
	Private mdActualProbability As Double
	Private mbNumOfSamples As Boolean
	Private mbSampleArea As Boolean
	Public mdRadialAngle As Double
	Public mdAngleOffset As Double
	Private mdDistance As Double
	Private mclsSADAConstants As New clsSADAConstants()
End Class
