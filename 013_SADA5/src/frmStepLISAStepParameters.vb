' Holds the parameters for one step: a search radius text box and three option buttons that set a
' model choice of 1, 2 or 3. UpdateFormWithSelectionSpecificParameters fills the controls from a
' clsGeospatialParameters object, and HalfwayLoad writes them back. HalfwayCheck and CheckForm
' validate the radius before loading. The window cannot be closed by the user, and every move or
' resize is sent to the shared step-form object so all step windows keep one size and position.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Partial Public Class frmStepLISAStepParameters
	Inherits System.Windows.Forms.Form
	Const mclHelpContextID As Integer = 3516

	'members for the form initiation interface
	Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
	''' <summary>
	''' True while the constructor runs and cleared once the form is built and attached to the main
	''' form.
	''' </summary>
	Public SuppressAllFormsResizeEvent As Boolean = True



	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		Me.MdiParent = gfrmTheMainForm
		SuppressAllFormsResizeEvent = False
	End Sub
	Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
		ShowHelpFile(Me, cmdStepHelp.Tag)
	End Sub

    ''' <summary>
    ''' Reads the current bounds, passes them to the shared step-form object, then reapplies the
    ''' same four variables, so any adjustment made through them is applied to this form.
    ''' </summary>
    Private Sub ThisFormJustGotResized(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not gclsStepForms Is Nothing Then
            Dim lWidth As Integer
            Dim lHeight As Integer
            Dim lLeft As Integer
            Dim lTop As Integer
            With Me
                lLeft = .Left
                lTop = .Top
                lWidth = .Width
                lHeight = .Height
            End With
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(lLeft, lTop, lWidth, lHeight)
            With Me
                .Height = lHeight
                .Width = lWidth
                .Top = lTop
                .Left = lLeft
            End With
        End If
    End Sub
    ''' <summary>
    ''' Repeats the resize logic for moves, so dragging the window also updates every step window.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If Not gclsStepForms Is Nothing Then
            Dim lWidth As Integer
            Dim lHeight As Integer
            Dim lLeft As Integer
            Dim lTop As Integer
            With Me
                lLeft = .Left
                lTop = .Top
                lWidth = .Width
                lHeight = .Height
            End With
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(lLeft, lTop, lWidth, lHeight)
            With Me
                .Height = lHeight
                .Width = lWidth
                .Top = lTop
                .Left = lLeft
            End With
        End If
    End Sub
    Private Sub frmStepLISAStepParameters_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
	End Sub

	Private Sub frmStepLISAStepParameters_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
	End Sub

	''' <summary>
	''' Cancelling every close keeps the form instance alive, so it can be hidden and reused.
	''' </summary>
	Private Sub frmStepLISAStepParameters_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
		e.Cancel = True
	End Sub

	''' <summary>
	''' Pass False while a canvas event is running to lock all inputs; pass True to unlock them.
	''' </summary>
	Public Sub SetEnablePropertyForControls(ByRef abNoCanvasEventInProgress As Boolean)
		With Me
			.optGearysC.Enabled = abNoCanvasEventInProgress
			.optMoransI.Enabled = abNoCanvasEventInProgress
			.optRipleysK.Enabled = abNoCanvasEventInProgress
			.txtLISASearchRadius.Enabled = abNoCanvasEventInProgress
			.frameLISAChoice.Enabled = abNoCanvasEventInProgress
			.lblLISASearchRadius.Enabled = abNoCanvasEventInProgress
			.lblLISAMainCaption.Enabled = abNoCanvasEventInProgress
		End With
	End Sub

	Public Sub UpdateFormWithSelectionSpecificParameters(ByRef aclsGeospatialParameters As clsGeospatialParameters)
		' Cleared while the controls are set from code, then set again at the end.
		mbThisFormIsPermittedToRespondToEvents = False

		With aclsGeospatialParameters
			' -999 marks an unset radius and shows as an empty box.
			If Not (.LISASearchRadius = -999) Then
				txtLISASearchRadius.Text = CStr(.LISASearchRadius)
			Else
				txtLISASearchRadius.Text = ""
			End If
			' A value other than 1, 2 or 3 leaves the option buttons as they were.
			If (.LISAModelChoice = 1) Then
				optMoransI.Checked = True
			End If
			If (.LISAModelChoice = 2) Then
				optRipleysK.Checked = True
			End If
			If (.LISAModelChoice = 3) Then
				optGearysC.Checked = True
			End If
		End With

		mbThisFormIsPermittedToRespondToEvents = True
	End Sub

	Public Sub UpdateFormWithSelectionPersistentParameters()
		mbThisFormIsPermittedToRespondToEvents = False

		mbThisFormIsPermittedToRespondToEvents = True
	End Sub

	''' <summary>
	''' Only rejects text that is not numeric; a blank box passes, and so does "0", which CheckForm
	''' later rejects.
	''' </summary>
	Public Sub HalfwayCheck(ByRef abOk As Boolean)
		abOk = True

		If (StrComp(txtLISASearchRadius.Text, "") <> 0) Then
			If (IsNumeric(txtLISASearchRadius.Text) = False) Then
				MsgBox("You must enter a valid search for radius for the LISA model.")
				abOk = False
			Else
			End If
		Else
		End If
	End Sub

	Public Sub HalfwayLoad(ByRef aclsGeospatialParameters As clsGeospatialParameters)
		With aclsGeospatialParameters
			' A blank box leaves the stored radius unchanged instead of writing -999.
			If (StrComp(txtLISASearchRadius.Text, "") <> 0) Then
				.LISASearchRadius = CDbl(txtLISASearchRadius.Text)
			End If
			' If no option is checked, the stored model choice is kept.
			If (optMoransI.Checked = True) Then
				.LISAModelChoice = 1
			End If
			If (optRipleysK.Checked = True) Then
				.LISAModelChoice = 2
			End If
			If (optGearysC.Checked = True) Then
				.LISAModelChoice = 3
			End If
		End With
	End Sub

	''' <summary>
	''' Stricter than HalfwayCheck: the radius must be present and greater than zero.
	''' </summary>
	Public Sub CheckForm(ByRef abOk As Boolean)
		abOk = True
		If (StrComp(txtLISASearchRadius.Text, "") = 0) Then
			MsgBox("You must enter a valid search for radius for the LISA model.")
			abOk = False
		Else
			If Not (CDbl(txtLISASearchRadius.Text) > 0) Then
				MsgBox("You must enter a valid search for radius for the LISA model.")
				abOk = False
			Else
			End If
		End If
	End Sub

	Private Sub frmStepLISAStepParameters_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
	End Sub
End Class
