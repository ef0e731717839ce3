' Defines the designer fields of a wizard-style control panel form with Back, Next, Show Me, Help
' and Copy to Clipboard buttons, twenty step labels, progress bars and common dialogs. The
' constructor builds the controls, then gathers the twenty step labels into a keyed collection so
' other code can reach a step's label by its number. It then makes the form an MDI child of the
' main form. Dispose frees the designer's component container before handing off to the base form.
Option Strict Off
Option Explicit On

Partial Friend Class frmControlPanel
	Inherits System.Windows.Forms.Form
	
	Private Shared m_vb6FormDefInstance As frmControlPanel
	Private Shared m_InitializingDefInstance As Boolean
	
	Private Const mclHelpContextID As Integer = 4020
	
	Public mbFillingInTheForm As Boolean
	
	''' <summary>
	''' Keyed collection of the twenty step labels, filled in the constructor with the keys "1"
	''' through "20".
	''' </summary>
	Public mcolStepLabels As colLabels
	
	Private mtemp As Integer
	
	Private mclsSADAConstants As New clsSADAConstants
	''' <summary>
	''' Field initializers run right after MyBase.New, so each control panel instance creates its
	''' own progress form before InitializeComponent runs.
	''' </summary>
	Private mfrmAdvancedProgress As New frmAdvancedProgress
	
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' The collection must exist before CreateCollectionOfStepLabels adds to it, and that call
		' must follow InitializeComponent so the label fields are no longer Nothing.
		mcolStepLabels = New SADA5.colLabels
		CreateCollectionOfStepLabels()
		' gfrmTheMainForm must already be assigned when this form is constructed, because the form
		' is placed inside it as an MDI child.
		Me.MdiParent = gfrmTheMainForm
	End Sub
	''' <summary>
	''' Keys are string forms of the step numbers, so a lookup with "7" yields _lblStep_7; the keys
	''' are not zero-based.
	''' </summary>
	Private Sub CreateCollectionOfStepLabels()
		With mcolStepLabels
			.Add(_lblStep_1, CStr(1))
			.Add(_lblStep_2, CStr(2))
			.Add(_lblStep_3, CStr(3))
			.Add(_lblStep_4, CStr(4))
			.Add(_lblStep_5, CStr(5))
			.Add(_lblStep_6, CStr(6))
			.Add(_lblStep_7, CStr(7))
			.Add(_lblStep_8, CStr(8))
			.Add(_lblStep_9, CStr(9))
			.Add(_lblStep_10, CStr(10))
			.Add(_lblStep_11, CStr(11))
			.Add(_lblStep_12, CStr(12))
			.Add(_lblStep_13, CStr(13))
			.Add(_lblStep_14, CStr(14))
			.Add(_lblStep_15, CStr(15))
			.Add(_lblStep_16, CStr(16))
			.Add(_lblStep_17, CStr(17))
			.Add(_lblStep_18, CStr(18))
			.Add(_lblStep_19, CStr(19))
			.Add(_lblStep_20, CStr(20))
		End With
	End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Designer components are released only on an explicit Dispose, while the base form is
        ' always disposed.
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
    Public WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents cmdShowMe As System.Windows.Forms.Button
    Public WithEvents cmdNext As System.Windows.Forms.Button
    Public WithEvents cmdBack As System.Windows.Forms.Button
    Public WithEvents _lblStep_20 As System.Windows.Forms.Label
    Public WithEvents _lblStep_19 As System.Windows.Forms.Label
    Public WithEvents _lblStep_18 As System.Windows.Forms.Label
    Public WithEvents _lblStep_17 As System.Windows.Forms.Label
    Public WithEvents _lblStep_16 As System.Windows.Forms.Label
    Public WithEvents _lblStep_15 As System.Windows.Forms.Label
    Public WithEvents _lblStep_14 As System.Windows.Forms.Label
    Public WithEvents _lblStep_13 As System.Windows.Forms.Label
    Public WithEvents _lblStep_12 As System.Windows.Forms.Label
    Public WithEvents _lblStep_11 As System.Windows.Forms.Label
    Public WithEvents _lblStep_10 As System.Windows.Forms.Label
    Public WithEvents _lblStep_9 As System.Windows.Forms.Label
    Public WithEvents _lblStep_8 As System.Windows.Forms.Label
    Public WithEvents _lblStep_7 As System.Windows.Forms.Label
    Public WithEvents _lblStep_6 As System.Windows.Forms.Label
    Public WithEvents _lblStep_5 As System.Windows.Forms.Label
    Public WithEvents _lblStep_1 As System.Windows.Forms.Label
    Public WithEvents _lblStep_4 As System.Windows.Forms.Label
    Public WithEvents _lblStep_3 As System.Windows.Forms.Label
    Public WithEvents _lblStep_2 As System.Windows.Forms.Label
    Public WithEvents pbxInterview As System.Windows.Forms.Panel
    Public WithEvents cmdCopyToClipboard As System.Windows.Forms.Button
    Public WithEvents PrintOnlyCommonDialog As AxMSComDlg.AxCommonDialog
    Public WithEvents CommonDialog1 As AxMSComDlg.AxCommonDialog
    Public WithEvents GeneralProgressBar As AxComctlLib.AxProgressBar
    Public WithEvents LoadProgressBar As AxComctlLib.AxProgressBar
    Public WithEvents lblProgressLabel As System.Windows.Forms.Label
    Public WithEvents ImageList2 As AxComctlLib.AxImageList
#End Region
End Class
