' Step window whose buttons hand work to shared global forms and objects: it runs results through
' the steps window, shows or reloads the temporary log, and redraws the graphics viewer. It is an
' MDI child of the main form and never closes. Every move or resize sends its bounds to
' gclsStepForms, so the step windows can share one size and position.
Option Strict Off
Option Explicit On
Public Class frmStepExecute
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    Public SuppressAllFormsResizeEvent As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Set the MDI parent of this form
        Me.MdiParent = gfrmTheMainForm

        ' The flag is True while InitializeComponent runs and the MDI parent is set, and is
        ' cleared only once construction has finished.
        SuppressAllFormsResizeEvent = False
    End Sub
    Private Sub frmStepExecute_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close request is cancelled, so this window stays open and its instance stays
        ' usable.
        e.Cancel = True
    End Sub
    Private Sub cmdExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecute.Click
        Dim p_clsErrorReport As clsErrorReport
        ' Execution is delegated entirely to the steps window's ShowResultsNow; this form keeps no
        ' result state of its own.
        Call gfrmStepsWindow.ShowResultsNow(p_clsErrorReport)
    End Sub
    Public Sub OpenInWord()
    End Sub

    Private Sub cmdViewLarger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewLarger.Click

        ' View Larger checks that the log exists and says so if it does not.
        If System.IO.File.Exists(gcolResultDocuments.TemporaryLogFile) = True Then
            Dim p_frmViewLogLarger As New frmViewLogLarger
            ' A new viewer is created on each click and given the same temporary log path that the
            ' Refresh button loads.
            p_frmViewLogLarger.ShowTheForm(gcolResultDocuments.TemporaryLogFile, gfrmTheMainForm)
        Else
            MsgBox("No log exists.")
        End If

    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' Any error from loading the log, such as a missing file, is reported to the user.
        Try
            ' Each click reads the file again from the same path, so the viewer shows what has
            ' been written to the log so far.
            ReportViewer.Load(gcolResultDocuments.TemporaryLogFile)
        Catch ex As Exception
            MsgBox("The log could not be loaded: " & ex.Message)
        End Try

    End Sub
    Private Sub cmdRefreshGraphics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshGraphics.Click
        With gfrmGraphicsViewer
            ' Redraws TheMap and TheGraph into the graphics viewer's own picture box, bitmap,
            ' graphics object and legend box. One optional argument is left out, and status goes
            ' to the main form's status bar.
            Call MasterGraphControl(TheMap, TheGraph, gfrmGraphicsViewer, _
                                    .GraphicsPicturebox, _
                                    .mTwoDViewerBitmap, _
                                    .mTwoDViewerGraphics, _
                                    .pbxDefaultViewLegendBox, _
                                    .mDefaultLegendGraphics, _
                                    .mDefaultLegendBitmap, , _
                                    gfrmTheMainForm.StatusBar1, _
                                    False)
        End With
    End Sub

    Private Sub frmStepExecute_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' The Nothing check skips events that are raised before gclsStepForms exists; otherwise
        ' this form's current left, top, width and height are passed on for all step windows.
        If gclsStepForms Is Nothing = False Then
            With gclsStepForms
                .SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
            End With
        End If

    End Sub

    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

        ' This mirrors the resize handler, so dragging the window without resizing it also updates
        ' the shared bounds.
        If gclsStepForms Is Nothing = False Then
            With gclsStepForms
                .SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
            End With
        End If

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        ' The help topic comes from the button's Tag, so it is set in the designer rather than in
        ' code.
        Call ShowHelpFile(Me, cmdHelp.Tag)

    End Sub
End Class
