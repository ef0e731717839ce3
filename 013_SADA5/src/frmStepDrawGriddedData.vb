' Shows which kind of data is being drawn as a step window inside the main MDI form. The shared
' DefInstance creates the form on first use and rebuilds it after disposal.
' UpdateFormWithSelectionSpecificParameters looks up the subtype stored for a chemical ID and sets
' a label to its name. Both update methods turn mbThisFormIsPermittedToRespondToEvents off while
' they work and leave it True. Moving or resizing passes the bounds to all step windows, and
' closing is cancelled so the instance persists. The help button picks a page from the primary
' information set's data subtype.
Option Strict Off
Option Explicit On

Partial Public Class frmStepDrawGriddedData
    Inherits System.Windows.Forms.Form

    ''SUPRESSES
    Public mbThisFormIsPermittedToRespondToEvents As Boolean

    '040722
    Dim mclsDataSubTypes As clsDataSubTypes
    '040722

    Public SuppressAllFormsResizeEvent As Boolean

    Private Shared m_vb6FormDefInstance As frmStepDrawGriddedData
    Private Shared m_InitializingDefInstance As Boolean
    Const mclHelpContextID As Integer = 1504

    Public Sub New()
        MyBase.New()

        ' The subtype lookup must exist before any update call, since the label text is taken from
        ' its SubtypeName.
        Me.mclsDataSubTypes = New clsDataSubTypes
        Me.mbThisFormIsPermittedToRespondToEvents = False

        Me.SuppressAllFormsResizeEvent = True

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        Me.MdiParent = gfrmTheMainForm
        Me.SuppressAllFormsResizeEvent = False
    End Sub

    Public Shared Property DefInstance() As frmStepDrawGriddedData
        Get
            ' A disposed instance counts as absent, so a new form is built instead of handing back
            ' an unusable one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmStepDrawGriddedData()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmStepDrawGriddedData)
            ' Assigning Nothing makes the next Get build a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub ffrmStepPriorProbabilityData_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        'UPDATE THE SIZE AND LOCATION OF ALL STEP WINDOWS
        If Not gclsStepForms Is Nothing Then
            ' Skipped while the shared step-form object is Nothing; otherwise every step window
            ' gets this window's left, top, width and height.
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If

    End Sub

    Private Sub frmStepPriorProbabilityData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmStepPriorProbabilityData_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

    End Sub

    ''' <summary>
    ''' Leaves mbThisFormIsPermittedToRespondToEvents True even if it was False beforehand.
    ''' </summary>
    Public Sub UpdateFormWithSelectionPersistentParameters()

        '''''SUPPRESS EVENTS

        Me.mbThisFormIsPermittedToRespondToEvents = False

        '''''NOW TURN EVENT RESPONSSES BACK ON
        Me.mbThisFormIsPermittedToRespondToEvents = True

    End Sub
    '040722
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef alChemicalID As Integer, ByRef alDataSubType() As Integer)
        '''''SUPPRESS EVENTS JIC
        Me.mbThisFormIsPermittedToRespondToEvents = False

        '   SET THE VALUES OF THE LABELS TO REFLECT THE CHEMICAL CONTEXT
        'UPGRADE_WARNING: Couldn't resolve default property of object mclsDataSubTypes.SubtypeName(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If alChemicalID > 0 Then lblTypeOfData.Text = "Data Type: " & mclsDataSubTypes.SubtypeName(alDataSubType(alChemicalID))

        '''''NOW TURN EVENT RESPONSSES BACK ON
        Me.mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    Private Sub frmStepPriorProbabilityData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close keeps DefInstance valid, so the Get does not have to rebuild it.
        e.Cancel = True
        Exit Sub
    End Sub
    Public Sub SetEnabledPropertyForControls(ByRef abNoCanvasEventInProgress As Boolean)

    End Sub

    '################################################################
    Private Sub ThisFormJustGotMovede(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

        'UPDATE THE SIZE AND LOCATION OF ALL STEP WINDOWS
        If Not gclsStepForms Is Nothing Then
            ' Same propagation as on resize, so moving any step window moves them all together.
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If

    End Sub

    Private Sub cmdStepHelp_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStepHelp.Click

        ' Subtypes 1 and 2 share one page and 11 has its own; any other value, such as 5, goes
        ' through Case Else to the page named in the button's Tag.
        Select Case gcolInformationSets.PrimaryInformationSet.DataSubtype
            Case 1, 2
                Call modHelpManagement.ShowHelpFile(Me, "See_my_model.htm")
                Exit Sub
            Case 11
                Call modHelpManagement.ShowHelpFile(Me, "Draw_Elevation.htm")
                Exit Sub
            ' An empty Case Else falls out of the Select so the Tag-based help below runs.
            Case Else
        End Select

        'UPGRADE_WARNING: Couldn't resolve default property of object cmdStepHelp.Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Call modHelpManagement.ShowHelpFile(Me, cmdStepHelp.Tag)

        Exit Sub

    End Sub


End Class
