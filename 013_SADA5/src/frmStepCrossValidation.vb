' An MDI child step window where the user chooses how cross-validation error is plotted (signed,
' absolute or percentage) and starts the cross-validation mapping. The three option buttons and a
' clsCrossValidationInformation object are synced in both directions, with a flag cleared while
' values are pushed into the form. A shared default instance is created lazily and recreated after
' disposal, and closing is always cancelled so that instance lives on. Moving or resizing the
' window passes its bounds to gclsStepForms so every step window shares one size and location.
Option Strict Off
Option Explicit On


Partial Public Class frmStepCrossValidation
#Region "Variable Definition Section"
    Private Const mclHelpContextID As Integer = 3512
#End Region

    ''' <summary>
    ''' False while code sets controls programmatically, so event code that checks it can ignore
    ''' those changes.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
    ''' <summary>
    ''' Stays True until the constructor has run InitializeComponent and set MdiParent.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set the parent form for the child window
        MdiParent = gfrmTheMainForm

        SuppressAllFormsResizeEvent = False
    End Sub

    Private Shared m_vb6FormDefInstance As frmStepCrossValidation
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmStepCrossValidation
        Get
            ' A disposed instance is replaced too, so callers never get a dead form back.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' True only while the constructor runs, marking a creation made through
                ' DefInstance.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmStepCrossValidation()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmStepCrossValidation)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub cmdCrossValidate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCrossValidate.Click
        Dim lclsErrorReport As clsErrorReport
        Dim lclsConstants As New clsSADAConstants
        Dim lObtainPictureContent As Integer

        ' Nothing happens while the initial setup is still in progress.
        If Not gclsSelectionState.InitialSetup Then

            lObtainPictureContent = clsPictureTypes.CrossValidationMap

            ' The error report is handed over unassigned and its ErrorID is read afterwards, so
            ' this call must supply it.
            Call gfrmTheMainForm.InitiateMajorMappingFunctions(lObtainPictureContent, lclsErrorReport, _
                                                        gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)

            If lclsErrorReport.ErrorID = lclsErrorReport.ErrorConstants.NoErrors Then

                ' The current picture content changes only on success, so a failed mapping leaves
                ' the previous picture type recorded.
                glPictureContent = lObtainPictureContent

            End If

            ' Runs whether or not mapping succeeded, enabling document formats for whatever
            ' picture content is now current.
            gfrmStepsWindow.SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)

        End If

        lclsConstants = Nothing

    End Sub

    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ShowHelpFile((Me), Me.cmdHelp.Tag)
    End Sub

    Private Sub frmStepCrossValidation_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmStepCrossValidation_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub frmStepCrossValidation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Cancelling every close keeps the form alive so DefInstance and its selections survive.
        e.Cancel = True

    End Sub

    '==========================================================================
    '==========================HALFWAY==FUNCTIONS==============================
    '==========================================================================
    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef aclsCrossValidationInformation As clsCrossValidationInformation)

        'NOTE: THESE ARE SELECTION APPROPRIATE PARAMETERS

        mbThisFormIsPermittedToRespondToEvents = False

        ' Exactly one of the three options is expected to be True, since they act as a radio
        ' group.
        optPlotError.Checked = aclsCrossValidationInformation.PlotError
        optPlotAbsoluteError.Checked = aclsCrossValidationInformation.PlotAbsoluteError
        optPlotPercentageError.Checked = aclsCrossValidationInformation.PlotPercentageError

        mbThisFormIsPermittedToRespondToEvents = True

    End Sub

    Public Sub UpdateFormWithSelectionSpecificParameters()

        mbThisFormIsPermittedToRespondToEvents = False

        mbThisFormIsPermittedToRespondToEvents = True

    End Sub

    Public Sub HalfwayLoadParameters(ByRef aclsCrossValidationInformation As clsCrossValidationInformation)

        ' Reverse of UpdateFormWithSelectionPersistentParameters: the form's current choice is
        ' written back into the information object.
        With aclsCrossValidationInformation
            .PlotError = optPlotError.Checked
            .PlotAbsoluteError = optPlotAbsoluteError.Checked
            .PlotPercentageError = optPlotPercentageError.Checked
        End With

    End Sub

    '==========================================================================
    '==========================ENABLE==FUNCTIONS================================
    '==========================================================================
    Public Sub SetEnabledPropertiesForControls(ByRef abNoCanvasEventInProgress As Boolean)

        ' Passing False locks every input, including the run button, while a canvas event is in
        ' progress.
        optPlotError.Enabled = abNoCanvasEventInProgress
        optPlotAbsoluteError.Enabled = abNoCanvasEventInProgress
        optPlotPercentageError.Enabled = abNoCanvasEventInProgress
        cmdCrossValidate.Enabled = abNoCanvasEventInProgress

    End Sub

    Private Sub frmStepCrossValidation_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Resize can fire before the step-form collection exists, for example during construction,
        ' so it is skipped then.
        If gclsStepForms Is Nothing Then Exit Sub

        Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)

    End Sub

    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

        ' Same guard as the resize handler, since a move changes the shared location in the same
        ' way.
        If gclsStepForms Is Nothing Then Exit Sub

        Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)

    End Sub

End Class
