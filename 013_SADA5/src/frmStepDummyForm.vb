' An MDI child step window that does nothing for clicks or loading: it will not close, and
' whenever it is resized or moved it passes its bounds to the shared step-forms object. That
' object then applies those bounds to every step window.
Option Strict Off
Option Explicit On
Public Class frmStepDummyForm
    Inherits System.Windows.Forms.Form
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    Public SuppressAllFormsResizeEvent As Boolean
    Public Sub New()
        MyBase.New()
        mbThisFormIsPermittedToRespondToEvents = False
        ' This flag is True only while the designer controls are built and the form is attached to
        ' the main MDI form. It is cleared once construction ends.
        SuppressAllFormsResizeEvent = True
        Call InitializeComponent()
        Me.MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub
    Private Sub frmStepDummyForm_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed


    End Sub
    Private Sub frmStepDummyForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Every close request is cancelled, so the close box never closes this instance.
        e.Cancel = True

    End Sub

    Private Sub frmStepDummyForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmStepDummyForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click

    End Sub

    Private Sub frmStepDummyForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The sync is skipped whenever the shared step-forms object is Nothing.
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
