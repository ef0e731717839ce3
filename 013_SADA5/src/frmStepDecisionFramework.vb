Option Strict Off
Option Explicit On
''' <summary>
''' Step 26, the decision criteria: block or site scale decisions (clsRemedialDesign
''' DecisionFrameworkScale, the clsGeospatialConstants scales), and the engineering values: the
''' backfill concentration that replaces a removed block at site scale (per contaminant), the
''' density that turns volumes into masses, and whether to add overburden with its benching angle.
''' An empty box stands for the missing-value marker (-999).
''' </summary>
Public Class frmStepDecisionFramework
    Inherits System.Windows.Forms.Form
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    Public SuppressAllFormsResizeEvent As Boolean
    Private mclsSADAConstants As New clsSADAConstants
    Private mbNoCanvasEventInProgress As Boolean = True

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

    Private Sub frmStepDecisionFramework_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = True
    End Sub

    Private Sub chkCalculateOverburden_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCalculateOverburden.CheckedChanged
        Call SetEnabledPropertiesForControls(mbNoCanvasEventInProgress)
    End Sub

    Private Sub optSiteScale_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSiteScale.CheckedChanged
        Call SetEnabledPropertiesForControls(mbNoCanvasEventInProgress)
    End Sub

    ''' <summary>
    ''' The backfill concentration is used only at site scale and the benching angle only when the
    ''' overburden is calculated, so each is enabled only then.
    ''' </summary>
    Public Sub SetEnabledPropertiesForControls(ByRef abNoCanvasEventInProgress As Boolean)
        mbNoCanvasEventInProgress = abNoCanvasEventInProgress
        frameDecisionScale.Enabled = abNoCanvasEventInProgress
        optBlockScale.Enabled = abNoCanvasEventInProgress
        optSiteScale.Enabled = abNoCanvasEventInProgress
        frameEngineeringConsiderations.Enabled = abNoCanvasEventInProgress
        lblBackfillConcentration.Enabled = abNoCanvasEventInProgress And optSiteScale.Checked
        txtPostRemedial.Enabled = lblBackfillConcentration.Enabled
        lblDensity.Enabled = abNoCanvasEventInProgress
        txtDensity.Enabled = abNoCanvasEventInProgress
        chkCalculateOverburden.Enabled = abNoCanvasEventInProgress
        lblBenchingAngle.Enabled = abNoCanvasEventInProgress And chkCalculateOverburden.Checked
        txtBenchingAngle.Enabled = lblBenchingAngle.Enabled
    End Sub

    Public Sub CleanupTheForm()
        If HalfwayCheckPassesForDoubleParameter(txtPostRemedial.Text) = False Then txtPostRemedial.Text = ""
        If HalfwayCheckPassesForDoubleParameter(txtDensity.Text) = False Then txtDensity.Text = ""
        If HalfwayCheckPassesForDoubleParameter(txtBenchingAngle.Text) = False Then txtBenchingAngle.Text = ""
    End Sub

    ''' <summary>
    ''' A user-defined model (media 8) has no backfill concentration or density, so those are left
    ''' as they are for it.
    ''' </summary>
    Public Sub HalfwayLoadParameters(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alChemicalId As Integer, ByRef alMediaId As Integer)
        Call CleanupTheForm()
        With aclsRemedialDesign
            If optBlockScale.Checked Then .DecisionFrameworkScale = clsGeospatialConstants.BlockScale
            If optSiteScale.Checked Then .DecisionFrameworkScale = clsGeospatialConstants.SiteScale
            If alMediaId <> clsMediaTypes.UserDefinedModel Then
                If txtPostRemedial.Text <> "" Then
                    .PostRemediationConcentration(alChemicalId) = CDbl(txtPostRemedial.Text)
                Else
                    .PostRemediationConcentration(alChemicalId) = mclsSADAConstants.MissingParameterValue
                End If
                If txtDensity.Text <> "" Then .Density = CDbl(txtDensity.Text)
            End If
            .CalculateOverBurden = chkCalculateOverburden.Checked
            If txtBenchingAngle.Text <> "" Then
                .BenchingAngle = CDbl(txtBenchingAngle.Text)
            Else
                .BenchingAngle = mclsSADAConstants.MissingParameterValue
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each failed check shows a message and returns abOk False. The backfill concentration is
    ''' needed only at site scale for a single contaminant; a user-defined model needs neither it
    ''' nor the density. The benching angle must lie in 0 to 75 when the overburden is calculated.
    ''' The interpolation method, picture and mean/percentile choice passed by the steps window play
    ''' no part in these checks.
    ''' </summary>
    Public Sub CheckParameters(ByRef abOk As Boolean, ByVal abPooledContaminants As Boolean, ByVal abUserDefinedModel As Boolean, ByVal alInterpolationMethod As Integer, ByVal alPictureContent As Integer, ByVal alMeanOrPercentileEstimate As Integer)
        Call CleanupTheForm()
        abOk = False

        If Not (optBlockScale.Checked Or optSiteScale.Checked) Then
            MsgBox("You must choose whether decisions are made at block scale or at site scale.")
            Exit Sub
        End If

        If Not abUserDefinedModel Then
            If optSiteScale.Checked And Not abPooledContaminants Then
                If Not IsNumeric(txtPostRemedial.Text) Then
                    MsgBox("Site scale decisions replace each removed block with backfill. You must enter the backfill concentration.")
                    Exit Sub
                End If
                If CDbl(txtPostRemedial.Text) < 0 Then
                    MsgBox("The backfill concentration may not be negative.")
                    Exit Sub
                End If
            End If
            If Not IsNumeric(txtDensity.Text) Then
                MsgBox("You must enter a valid number for the density.")
                Exit Sub
            End If
            If CDbl(txtDensity.Text) <= 0 Then
                MsgBox("You must enter a density greater than zero.")
                Exit Sub
            End If
        End If

        If chkCalculateOverburden.Checked Then
            If Not IsNumeric(txtBenchingAngle.Text) Then
                MsgBox("You must enter a benching angle between 0 and 75 to calculate the overburden.")
                Exit Sub
            End If
            If CDbl(txtBenchingAngle.Text) < 0 Or CDbl(txtBenchingAngle.Text) > 75 Then
                MsgBox("Benching angle should be between 0 and 75.")
                Exit Sub
            End If
        End If

        abOk = True
    End Sub

    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef aclsRemedialDesign As clsRemedialDesign, ByRef alChemicalID As Integer)
        mbThisFormIsPermittedToRespondToEvents = False
        If aclsRemedialDesign.PostRemediationConcentration(alChemicalID) <> mclsSADAConstants.MissingParameterValue Then
            txtPostRemedial.Text = CStr(aclsRemedialDesign.PostRemediationConcentration(alChemicalID))
        Else
            txtPostRemedial.Text = ""
        End If
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef aclsRemedialDesign As clsRemedialDesign)
        mbThisFormIsPermittedToRespondToEvents = False
        With aclsRemedialDesign
            optSiteScale.Checked = (.DecisionFrameworkScale = clsGeospatialConstants.SiteScale)
            optBlockScale.Checked = Not optSiteScale.Checked
            If .Density <> mclsSADAConstants.MissingParameterValue Then
                txtDensity.Text = CStr(.Density)
            Else
                txtDensity.Text = ""
            End If
            chkCalculateOverburden.Checked = .CalculateOverBurden
            If .BenchingAngle <> mclsSADAConstants.MissingParameterValue Then
                txtBenchingAngle.Text = CStr(.BenchingAngle)
            Else
                txtBenchingAngle.Text = ""
            End If
        End With
        Call SetEnabledPropertiesForControls(mbNoCanvasEventInProgress)
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    Private Sub frmStepDecisionFramework_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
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
