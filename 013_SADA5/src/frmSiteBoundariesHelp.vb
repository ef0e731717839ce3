''' <summary>
''' Modal dialog asking whether to adjust the site boundaries. ShowTheForm enables the adjust button
''' only when snapping is allowed and blocks in ShowDialog until a button hides the form. It then
''' returns the adjust choice and the warn-again flag through its ByRef arguments.
''' </summary>
Public Class frmSiteBoundariesHelp
    ''' <summary>
    ''' Only cmdAdjust_Click sets this to True, so closing by Keep reports False.
    ''' </summary>
    Private mbAdjust As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub ShowTheForm(ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsInformationExtent As clsDataSpatialExtent, ByRef abAdjustSiteBoundaries As Boolean, ByRef abSnapIsAllowed As Boolean, ByRef abWarnInTheFuture As Boolean)
        cmdAdjust.Enabled = abSnapIsAllowed
        ' ShowDialog returns once a click handler calls Hide, so the outputs below are read after
        ' the user's choice.
        Me.ShowDialog()
        abAdjustSiteBoundaries = mbAdjust
        abWarnInTheFuture = Not chkDontWarn.Checked
    End Sub

    Private Sub cmdKeep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeep.Click

        Me.Hide()

    End Sub

    Private Sub cmdAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdjust.Click

        mbAdjust = True

        Me.Hide()

    End Sub
End Class
