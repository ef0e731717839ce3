' Keeps one yes/no choice on a remedial design object in step with two option buttons on a step
' window kept inside the main MDI form. UpdateSelectionPersistentParameters copies the design's
' flag into the buttons and HalfwayLoadTheParameters writes it back, so the object is read first
' and written last. Closing is cancelled, so the window survives being closed and keeps its
' settings. Any move or resize passes the window's bounds to the shared step-form object, which
' applies them to all step windows.
Option Strict Off
Option Explicit On

Partial Public Class frmStepDecisionThreshold
    Inherits System.Windows.Forms.Form


    ''SUPRESSES
    Public mbThisFormIsPermittedToRespondToEvents As Boolean


    Public SuppressAllFormsResizeEvent As Boolean

    Public Sub New()
        MyBase.New()
        ' Raised only while the designer controls are built and the MDI parent is set, then
        ' cleared.
        SuppressAllFormsResizeEvent = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub

    Public Sub UpdateSelectionPersistentParameters(ByRef aclsRemedialDesign As clsRemedialDesign)

        optSingleRemedialDecision.Checked = Not aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate
        ' Deriving the second button from the first leaves exactly one checked; a design flag of
        ' True checks the depth option only.
        optDepthVariableCriteria.Checked = Not optSingleRemedialDecision.Checked

    End Sub

    Public Sub HalfwayLoadTheParameters(ByRef aclsRemedialDesign As clsRemedialDesign)
        ' Only the depth button is read, because the single-decision button is always its
        ' opposite; depth checked stores True.
        aclsRemedialDesign.MakeDecisionsByDepthIfAppropriate = optDepthVariableCriteria.Checked
        Exit Sub

    End Sub

    Private Sub frmStepDecisionThreshold_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling every close keeps the same instance and its control state alive.
        e.Cancel = True
    End Sub

    Private Sub frmStepDecisionThreshold_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Skips propagation while the shared step-form object is Nothing.
        If Not gclsStepForms Is Nothing Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    '################################################################
    Private Sub ThisFormJustGotMovede(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

        'UPDATE THE SIZE AND LOCATION OF ALL STEP WINDOWS
        If Not gclsStepForms Is Nothing Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If

    End Sub

    Private Sub cmdStepHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        'UPGRADE_WARNING: Couldn't resolve default property of object cmdHelp.Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        modHelpManagement.ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

End Class
