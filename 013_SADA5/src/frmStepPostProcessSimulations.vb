' Keeps one setting, the maximum contiguous volume, in step between a text box and a
' clsGeospatialParameters object. HalfwayLoad reads the box into the object, and
' UpdateFormWithSelectionSpecificParameters writes the object into the box. An empty box and the
' missing-value marker stand for each other in both directions, so the setting survives a round
' trip. Size and position changes are passed on to all step windows.
Option Strict Off
Option Explicit On
''' <summary>
''' Step 45, post-processing of geostatistical simulations: the largest volume a contiguous region
''' above the decision criteria may have before a realization counts as exceeding
''' (clsGeospatialParameters.MaximumContiguousVolume, read by the contiguous region calculation).
''' An empty box stands for the missing-value marker.
''' </summary>
Public Class frmStepPostProcessSimulations
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Cleared in the constructor and while UpdateFormWithSelectionSpecificParameters writes the
    ''' box. It is set again only at the end of that method.
    ''' </summary>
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
        Call ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

    Private Sub frmStepPostProcessSimulations_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Every close request is cancelled, so the Closing event never lets this form close.
        e.Cancel = True
    End Sub

    Public Sub CleanUpTheForm()
        ' Text that fails the halfway check is blanked, so HalfwayLoad stores the missing-value
        ' marker instead of converting it.
        If HalfwayCheckPassesForDoubleParameter(txtMaximumContiguousVolume.Text) = False Then txtMaximumContiguousVolume.Text = ""
    End Sub

    Public Sub HalfwayLoad(ByRef aclsGeospatialParameters As clsGeospatialParameters)
        Call CleanUpTheForm()
        ' Because CleanUpTheForm runs first, CDbl only sees text that passed the halfway check.
        If txtMaximumContiguousVolume.Text <> "" Then
            aclsGeospatialParameters.MaximumContiguousVolume = CDbl(txtMaximumContiguousVolume.Text)
        Else
            aclsGeospatialParameters.MaximumContiguousVolume = mclsSADAConstants.MissingParameterValue
        End If
    End Sub

    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef aclsGeospatialParameters As clsGeospatialParameters)
        mbThisFormIsPermittedToRespondToEvents = False
        If aclsGeospatialParameters.MaximumContiguousVolume <> mclsSADAConstants.MissingParameterValue Then
            txtMaximumContiguousVolume.Text = CStr(aclsGeospatialParameters.MaximumContiguousVolume)
        Else
            txtMaximumContiguousVolume.Text = ""
        End If
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    Private Sub frmStepPostProcessSimulations_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Moving or resizing this form applies the same left, top, width and height to all step
        ' windows.
        If gclsStepForms Is Nothing = False Then
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    Private Sub ThisFormJustGotMoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If gclsStepForms Is Nothing = False Then
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub
End Class
