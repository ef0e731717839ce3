' A step window for the ecological decision settings, shown as an MDI child. The user picks
' benchmark-based (1) or dose-based (2) decisions and types a dose criterion. In the numeric
' value, -999 stands for "no criterion" and an empty text box shows it. Callers load the form with
' the two UpdateForm methods, set which controls are enabled, validate with CheckParameters and
' read values back with HalfwayLoadParameters. Like the other step forms, it will not close and it
' shares its size and position with all step windows.
Option Strict Off
Option Explicit On
Public Class frmStepEcologicalFramework
    Inherits System.Windows.Forms.Form
    Private Const mclHelpContextID As Integer = 2502
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    Public SuppressAllFormsResizeEvent As Boolean
    Private mclsSADAConstants As New clsSADAConstants

    Public Sub New()
        MyBase.New()
        mbThisFormIsPermittedToRespondToEvents = False
        SuppressAllFormsResizeEvent = True
        Call InitializeComponent()
        Me.MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub
    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ' The help topic comes from the button's Tag.
        Call ShowHelpFile(Me, cmdHelp.Tag)
    End Sub
    Private Sub frmStepEcologicalFramework_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub frmStepEcologicalFramework_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed

    End Sub
    Private Sub frmStepEcologicalFramework_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = True
    End Sub
    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef alEcologicalDecisionCriteria As Integer)

        Dim lclsSADAConstants As New clsSADAConstants

        ' The flag is lowered while the options are set from code and raised again afterwards.
        ' This marks the change as not made by the user.
        mbThisFormIsPermittedToRespondToEvents = False
        ' A value of 1 checks the benchmark option and 2 checks the dose option. Any other value
        ' leaves both unchecked.
        optEcoDecisionBenchmarkBased.Checked = (alEcologicalDecisionCriteria = 1)
        optEcoDecisionDoseBased.Checked = (alEcologicalDecisionCriteria = 2)
        mbThisFormIsPermittedToRespondToEvents = True
        lclsSADAConstants = Nothing

    End Sub
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef adEcologicalDoseCriteria As Double)
        mbThisFormIsPermittedToRespondToEvents = False
        ' The sentinel -999 shows as an empty box. Any other value, such as 0.5, is shown as its
        ' text because Option Strict is Off.
        If adEcologicalDoseCriteria <> -999 Then
            txtDoseCriteria.Text = adEcologicalDoseCriteria
        Else
            txtDoseCriteria.Text = ""
        End If
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub
    Public Sub SetEnabledPropertyForControls(ByRef abNoCanvasEventInProgress As Boolean, abContaminantIsRegisteredForEcology As Boolean, alMediaId As Integer)
        With Me
            ' The frame is enabled only when all three conditions hold. For example, soil with a
            ' registered contaminant is still disabled while a canvas event is in progress. The
            ' option buttons and text box follow the frame.
            .fEcoDecisionFrame.Enabled = abNoCanvasEventInProgress And abContaminantIsRegisteredForEcology And alMediaId = clsMediaTypes.Soil
            .optEcoDecisionBenchmarkBased.Enabled = .fEcoDecisionFrame.Enabled
            .optEcoDecisionDoseBased.Enabled = .fEcoDecisionFrame.Enabled
            .txtDoseCriteria.Enabled = .fEcoDecisionFrame.Enabled
        End With
    End Sub
    Public Sub CleanUpTheForm()
        With txtDoseCriteria
            ' Text that fails the halfway check is cleared. HalfwayLoadParameters then sees an
            ' empty box and stores -999.
            If HalfwayCheckPassesForDoubleParameter(.Text) = False Then txtDoseCriteria.Text = ""
        End With
    End Sub
    Public Sub HalfwayLoadParameters(ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef adEcologicalDoseCriteria As Double, ByRef aclsSADAConstants As clsSADAConstants)
        ' If neither option is checked, DecisionBasis keeps its previous value.
        If optEcoDecisionBenchmarkBased.Checked Then aclsEcologicalRiskParameters.DecisionBasis = 1
        If optEcoDecisionDoseBased.Checked Then aclsEcologicalRiskParameters.DecisionBasis = 2
        If txtDoseCriteria.Text <> "" Then
            ' An empty box maps back to the -999 sentinel, matching how
            ' UpdateFormWithSelectionSpecificParameters displays it.
            adEcologicalDoseCriteria = CDbl(txtDoseCriteria.Text)
        Else
            adEcologicalDoseCriteria = -999
        End If
    End Sub
    Public Sub CheckParameters(ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsMediaData As clsMediaData, ByRef abOk As Boolean)

        Dim lclsSADAConstants As New clsSADAConstants

        ' Only an ecological analysis on soil with the dose option checked is validated. The
        ' checks stop at the first failure: "abc" fails as non-numeric, "0" or "-2" fails as not
        ' positive, and "1.5" passes.
        abOk = True

        If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.Ecological And aclsMediaData.MediaId = clsMediaTypes.Soil Then
            If optEcoDecisionDoseBased.Checked = True Then
                If txtDoseCriteria.Text = "" Then
                    MsgBox("You must enter a valid numerical dose criteria when using dose based decision modeling.")
                    abOk = False
                    Exit Sub
                End If
                If Not IsNumeric(txtDoseCriteria.Text) Then
                    MsgBox("You must enter a valid numerical dose criteria when using dose based decision modeling.")
                    abOk = False
                    Exit Sub
                End If
                ' CDbl is reached only after IsNumeric has passed, so the conversion here cannot
                ' fail on text like "abc".
                If CDbl(txtDoseCriteria.Text) <= 0 Then
                    MsgBox("You must enter a valid positive numerical dose criteria when using dose based decision modeling.")
                    abOk = False
                    Exit Sub
                End If
            Else
            End If
        Else
        End If
    End Sub
    Private Sub frmStepEcologicalFramework_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' This uses the same Nothing guard and geometry sync as the location handler.
        If gclsStepForms Is Nothing = False Then
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If gclsStepForms Is Nothing = False Then
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

End Class
