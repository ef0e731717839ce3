' Holds the grid-specification step window, where a grid is defined either by cell size or by cell
' count along easting and northing. Its public methods pass the form's option buttons and four
' text boxes to shared grid routines that fill, clear, load and check them.
' mbThisFormIsPermittedToRespondToEvents is cleared while values are filled in programmatically.
' Any resize or move is copied to the other step windows once construction has finished. The form
' cannot be closed, so the same instance stays alive between uses.
Option Strict Off
Option Explicit On
Partial Public Class frmStepGridSpecs
	Inherits System.Windows.Forms.Form
	
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmStepGridSpecs
	Public Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Returns the cached instance, creating a new one when none exists or the old one is disposed.
	''' m_InitializingDefInstance is True only while that constructor runs.
	''' </summary>
	Public Shared Property DefInstance() As frmStepGridSpecs
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmStepGridSpecs()
                m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmStepGridSpecs)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	Private Const mclHelpContextID As Integer = 3502
	
    ''' <summary>
    ''' cmdShowGrid_Click acts only while this is True. UpdateFormWithSelectionPersistentParameters
    ''' clears it while FillInGridSpecs writes into the controls.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
    ''' <summary>
    ''' Stays True until the constructor finishes, so resize or move events raised by
    ''' InitializeComponent or by setting MdiParent are not broadcast to the other step windows.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub

	Private Sub cmdShowGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShowGrid.Click
		If mbThisFormIsPermittedToRespondToEvents Then
			' Passes the previous picture content. Afterwards, the Steps window's format controls
			' are re-enabled from the current glPictureContent and the null-picture flag.
			gfrmTheMainForm.InitiateMajorMappingFunctions(clsPictureTypes.GridMap, Nothing, (gcolResultDocuments.TemporaryLogFile), glPreviousPictureContent)
			gfrmStepsWindow.SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)
		End If
	End Sub
	
	Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
		ShowHelpFile(Me, cmdStepHelp.Tag)
	End Sub
	
    Private Sub frmStepGridSpecs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub frmStepGridSpecs_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close request is cancelled, so closing never disposes the form and DefInstance
        ' keeps returning the same window.
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Resize and move share one handler body, so either change pushes this window's full rectangle
    ''' to every step window and keeps them aligned.
    ''' </summary>
    Private Sub ThisFormJustGotResized(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not gclsStepForms Is Nothing AndAlso Not SuppressAllFormsResizeEvent Then
            ' Send this window's current left, top, width, height to the other step windows.
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub
    Private Sub ThisFormJustGotMovede(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If Not gclsStepForms Is Nothing AndAlso Not SuppressAllFormsResizeEvent Then
            ' Send this window's current left, top, width, height to the other step windows.
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub
    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef aclsGridDefinition As clsGridDefinition)
        ' Begin by freezing control events.
        mbThisFormIsPermittedToRespondToEvents = False
        FillInGridSpecs(aclsGridDefinition, optSpecifyGridBySize, optSpecifyGridByNumber, txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing)
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub
    Public Sub UpdateFormWithSelectionSpecificParameters()
        ' Begin by freezing control events.
        mbThisFormIsPermittedToRespondToEvents = False
        mbThisFormIsPermittedToRespondToEvents = True
    End Sub
    Public Sub CleanupTheForm()
        CleanUpGridSpecs(txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing)
    End Sub
    Public Sub HalfwayLoad(ByRef aclsGridDefinition As clsGridDefinition, ByRef abOk As Boolean)
        ' The text boxes are cleared before HalfwayLoadGridSpecs reads them and reports through
        ' abOk.
        Call CleanupTheForm()
        Call HalfwayLoadGridSpecs(txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing, aclsGridDefinition, abOk)
    End Sub
    Public Sub LoadTheform(ByRef aclsGridDefinition As clsGridDefinition, ByRef aclsSiteBoundaries As clsDataSpatialExtent)
        ' Passes only whether size mode is selected, together with all four text boxes, so both
        ' size and count values reach LoadGridSpecs.
        LoadGridSpecs(optSpecifyGridBySize.Checked, txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing, aclsGridDefinition, aclsSiteBoundaries)
    End Sub
    Public Sub CheckForm(ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsSelectionState As clsSelectionState, ByRef alSamplingChoice As Integer, ByRef abOK As Boolean, ByRef alDataSubType As Integer, ByRef abUserChangedSiteBoundaries As Boolean)
        Dim lclsConstants As New clsSADAConstants
        ' abOK starts True. When the current grid is not the one defined on this form, no check
        ' runs and the result stays True.
        abOK = True
        ' Determine which grid to create.
        If CurrentGridShouldBeTheOneDefinedOnTheGridStepForm(aclsSelectionState, alSamplingChoice, alDataSubType) Then
            CheckGridSpecs(optSpecifyGridBySize.Checked, txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing, aclsSiteBoundaries, abOK, abUserChangedSiteBoundaries, aclsSelectionState.WarnUserInThisFileAboutDenseGrids, True)
        End If
    End Sub
    ''' <summary>
    ''' All inputs and both axis labels follow one flag, so the form is either fully editable or
    ''' fully locked while a canvas event runs.
    ''' </summary>
    Public Sub SetControlsEnabledProperty(ByRef abNoCanvasEventInProgress As Boolean)
        With Me
            .cmdShowGrid.Enabled = abNoCanvasEventInProgress
            .optSpecifyGridBySize.Enabled = abNoCanvasEventInProgress
            .optSpecifyGridByNumber.Enabled = abNoCanvasEventInProgress
            .txtNumberEasting.Enabled = abNoCanvasEventInProgress
            .txtNumberNorthing.Enabled = abNoCanvasEventInProgress
            .txtSizeEasting.Enabled = abNoCanvasEventInProgress
            .txtSizeNorthing.Enabled = abNoCanvasEventInProgress
            .lblEasting.Enabled = abNoCanvasEventInProgress
            .lblNorthing.Enabled = abNoCanvasEventInProgress
        End With
    End Sub

    Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click
        If MsgBox("SADA will now calculate a reasonably dense grid to get you started. Would you like to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Uses the global gclsSiteBoundaries rather than an extent passed in by a caller.
            CalculateDefaultGridValues(gclsSiteBoundaries)
        End If

    End Sub

    ''' <summary>
    ''' Sets both counts to 50 and each size to range / 50. For example, an easting range of 1000
    ''' gives 20, shown as "20.00" by the "Fixed" format.
    ''' </summary>
    Public Sub CalculateDefaultGridValues(ByRef aclsSiteBoundaries As clsDataSpatialExtent)
        Const lNumber As Integer = 50
        Dim dNorthingRange As Double
        Dim dEastingRange As Double
        Dim dGridEastingSpacing As Double
        Dim dGridNorthingSpacing As Double

        txtNumberEasting.Text = CStr(lNumber)
        txtNumberNorthing.Text = CStr(lNumber)

        dEastingRange = aclsSiteBoundaries.EastingRange
        dNorthingRange = aclsSiteBoundaries.NorthingRange

        dGridEastingSpacing = dEastingRange / lNumber
        dGridNorthingSpacing = dNorthingRange / lNumber

        ' Spacings below 0.01 use CStr because "Fixed" keeps only two decimals. For example, a
        ' range of 0.3 gives 0.006, which "Fixed" would round to "0.01" but CStr keeps as "0.006".
        If dGridEastingSpacing < 0.01 Then
            txtSizeEasting.Text = CStr(dGridEastingSpacing)
        Else
            txtSizeEasting.Text = Format(dGridEastingSpacing, "Fixed")
        End If
        ' Uses the same small-value rule as easting, so each axis is formatted independently. One
        ' axis can show two decimals while the other shows full precision.
        If dGridNorthingSpacing < 0.01 Then
            txtSizeNorthing.Text = CStr(dGridNorthingSpacing)
        Else
            txtSizeNorthing.Text = Format(dGridNorthingSpacing, "Fixed")
        End If

    End Sub

End Class
