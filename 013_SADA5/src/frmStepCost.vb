' A step form that collects two per-unit costs, one for contaminated media and one for overburden,
' and moves them between its text boxes and a clsCostingClass entry indexed by chemical id.
' CheckParameters first calls CleanupTheForm to blank any text that fails the halfway check, then
' requires both values to be numeric and above zero. HalfwayLoadParameters stores a blank box as
' MissingParameterValue, and UpdateFormWithSelectionSpecificParameters turns that value back into
' a blank box. Moves and resizes are passed to gclsStepForms so that every step window shares one
' size and location.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class frmStepCost
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts False and becomes True only after one of the two UpdateFormWith methods finishes
    ''' setting the form.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean

    ''' <summary>
    ''' Stays True only while the constructor runs InitializeComponent and sets the MDI parent.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean

    Private mclsSADAConstants As clsSADAConstants
    Private Const mclHelpContextID As Integer = 2506

    Public Sub New()
        MyBase.New()
        mclsSADAConstants = New clsSADAConstants

        mbThisFormIsPermittedToRespondToEvents = False
        SuppressAllFormsResizeEvent = True

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = gfrmTheMainForm

        SuppressAllFormsResizeEvent = False

    End Sub

    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

    Private Sub frmStepCost_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmStepCost_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub frmStepCost_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close request is cancelled, so closing the window never ends this form instance.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' The parameter is untyped under Option Strict Off, so a Boolean passed in enables or disables
    ''' all five cost controls together.
    ''' </summary>
    Public Sub SetEnabledPropertyForControls(ByRef abNoCanvasEventInProgress)
        lblCost.Enabled = abNoCanvasEventInProgress
        lblCostExplanation.Enabled = abNoCanvasEventInProgress
        txtCostPerContaminatedUnitVolume.Enabled = abNoCanvasEventInProgress
        txtCostPerOverburdenUnitVolume.Enabled = abNoCanvasEventInProgress
        CostInformationFrame.Enabled = abNoCanvasEventInProgress
    End Sub

    Public Sub CleanupTheForm()
        If HalfwayCheckPassesForDoubleParameter(txtCostPerContaminatedUnitVolume.Text) = False Then txtCostPerContaminatedUnitVolume.Text = ""
        If HalfwayCheckPassesForDoubleParameter(txtCostPerOverburdenUnitVolume.Text) = False Then txtCostPerOverburdenUnitVolume.Text = ""
    End Sub

    ''' <summary>
    ''' Only the first failure is reported. For example, "0" passes IsNumeric but fails the
    ''' greater-than-zero test, which shows the cost/block message and returns abOk as False.
    ''' </summary>
    Public Sub CheckParameters(ByRef abOk As Boolean)

        Call CleanupTheForm()

        abOk = True

        If Not IsNumeric(txtCostPerContaminatedUnitVolume.Text) Then
            MsgBox("You must enter a valid cost/unit number for contaminated media removal cost.")
            abOk = False
            Exit Sub
        Else
            If CDbl(txtCostPerContaminatedUnitVolume.Text) <= 0.0# Then
                MsgBox("You must enter a cost/block greater than zero for contaminated media removal cost.")
                abOk = False
                Exit Sub
            End If
        End If

        If Not IsNumeric(txtCostPerOverburdenUnitVolume.Text) Then
            MsgBox("You must enter a valid cost/unit number for overburden media removal and management cost.")
            abOk = False
            Exit Sub
        Else
            If CDbl(txtCostPerOverburdenUnitVolume.Text) <= 0.0# Then
                MsgBox("You must enter a cost/block greater than zero for overburden media removal and management cost.")
                abOk = False
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Non-blank text goes through CDbl, which raises an exception for text it cannot convert.
    ''' CleanupTheForm or CheckParameters should have blanked or rejected such text before this
    ''' runs.
    ''' </summary>
    Public Sub HalfwayLoadParameters(ByRef aclsCostingClass As clsCostingClass, ByRef alChemicalId As Integer)
        If txtCostPerContaminatedUnitVolume.Text <> "" Then
            aclsCostingClass.CostPerContaminatedUnit(alChemicalId) = CDbl(txtCostPerContaminatedUnitVolume.Text)
        Else
            aclsCostingClass.CostPerContaminatedUnit(alChemicalId) = mclsSADAConstants.MissingParameterValue
        End If
        If txtCostPerOverburdenUnitVolume.Text <> "" Then
            aclsCostingClass.CostPerOverBurdenUnit(alChemicalId) = CDbl(txtCostPerOverburdenUnitVolume.Text)
        Else
            aclsCostingClass.CostPerOverBurdenUnit(alChemicalId) = mclsSADAConstants.MissingParameterValue
        End If
    End Sub

    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef aclsCostingClass As clsCostingClass, ByRef alChemicalID As Integer)
        mbThisFormIsPermittedToRespondToEvents = False
        ' A stored MissingParameterValue is shown as an empty box, which HalfwayLoadParameters
        ' turns back into MissingParameterValue.
        If aclsCostingClass.CostPerContaminatedUnit(alChemicalID) <> mclsSADAConstants.MissingParameterValue Then
            txtCostPerContaminatedUnitVolume.Text = CStr(aclsCostingClass.CostPerContaminatedUnit(alChemicalID))
        Else
            txtCostPerContaminatedUnitVolume.Text = ""
        End If
        If aclsCostingClass.CostPerOverBurdenUnit(alChemicalID) <> mclsSADAConstants.MissingParameterValue Then
            txtCostPerOverburdenUnitVolume.Text = CStr(aclsCostingClass.CostPerOverBurdenUnit(alChemicalID))
        Else
            txtCostPerOverburdenUnitVolume.Text = ""
        End If
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    ''' <summary>
    ''' No persistent parameters are set here. The method only clears the event flag and sets it
    ''' again.
    ''' </summary>
    Public Sub UpdateFormWithSelectionPersistentParameters()
        mbThisFormIsPermittedToRespondToEvents = False
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub


    Private Sub frmStepCost_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' gclsStepForms may not exist yet when early resize events fire, so the call is skipped
        ' until it does.
        If Not gclsStepForms Is Nothing Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        ' Moving the form passes the same geometry as resizing does, so the other step windows
        ' follow its position as well as its size.
        If Not gclsStepForms Is Nothing Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

End Class
