' A Windows form that edits the borehole smoothing parameters and moves them to and from a
' clsDataQueryTools object. UpdateFormWithSelectionPersistentParameters fills the three combo
' boxes and writes the stored values into the controls. CheckParameters runs CleanUpForm and then
' validates the text boxes. HalfwayLoadParameters copies the control values back, and a blank box
' becomes MissingParameterValue in both directions. Every close is cancelled, and moving or
' resizing the form passes its bounds through gclsStepForms so all step windows stay in step.
Option Strict Off
Option Explicit On
Public Class frmStepBoreholeSmoothing
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set False while the Update methods write into controls and back to True afterward, so code
    ''' that checks it can tell programmatic changes from user edits.
    ''' </summary>
    Private mbThisFormIsPermittedToRespondToEvents As Boolean
    ''' <summary>
    ''' True during construction and set to False only after InitializeComponent has run.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean = True


    ''' <summary>
    ''' Supplies MissingParameterValue, the value used for a blank parameter when loading and when
    ''' displaying.
    ''' </summary>
    Dim mclsSADAConstants As New clsSADAConstants
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Shows the form as an MDI child of the main form.
        Me.MdiParent = gfrmTheMainForm
        Me.SuppressAllFormsResizeEvent = False

        'Add any initialization after the InitializeComponent() call

    End Sub

    
    ''' <summary>
    ''' Any text that fails HalfwayCheckPassesForDoubleParameter is blanked, so the later IsNumeric
    ''' and CDbl calls only ever see text that passed or an empty box.
    ''' </summary>
    Public Sub CleanUpForm()
        'Clean up the text boxes on this form.
        'Make sure only acceptable numbers representing values go into any textboxes.
        If Not HalfwayCheckPassesForDoubleParameter(txtAveragingWindowSize.Text) Then txtAveragingWindowSize.Text = ""
        If Not HalfwayCheckPassesForDoubleParameter(txtIntervalSize.Text) Then txtIntervalSize.Text = ""
        If Not HalfwayCheckPassesForDoubleParameter(txtHorizontalAveragingTolerance.Text) Then txtHorizontalAveragingTolerance.Text = ""


    End Sub
    Public Sub CheckParameters(ByRef abOk As _
                            Boolean)

        abOk = True
        ' Cleanup runs first, so rejected text is already "" here and fails the IsNumeric test
        ' with the proper message.
        CleanUpForm()
        'Perform the checks which should be done before any loading is done.
        'Check the text boxes on this form.
        If IsNumeric(txtAveragingWindowSize.Text) = False Then
            MsgBox("You must enter a valid averaging window size.")
            abOk = False
        Else
            ' The checks run in a fixed order: window, then interval, then tolerance. Only the
            ' first failure is reported. For example, window "5" and interval "0" give the
            ' interval message, and the tolerance is never checked.
            If CDbl(txtAveragingWindowSize.Text) <= 0 Then
                MsgBox("You must enter a valid averaging window size.")
                abOk = False
            Else
                If IsNumeric(txtIntervalSize.Text) = False Then
                    MsgBox("You must enter a valid vertical interval size.")
                    abOk = False
                Else
                    If CDbl(txtIntervalSize.Text) <= 0 Then
                        MsgBox("You must enter a valid vertical interval size.")
                        abOk = False
                    Else
                        If IsNumeric(txtHorizontalAveragingTolerance.Text) = False Then
                            MsgBox("You must enter a valid horizontal tolerance size.")
                            abOk = False
                        Else
                            ' Unlike the window and interval, a tolerance of zero is accepted;
                            ' only negative values fail.
                            If CDbl(txtHorizontalAveragingTolerance.Text) < 0 Then
                                MsgBox("You must enter a valid horizontal tolerance size.")
                                abOk = False
                            Else

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does no validation of its own, and CDbl raises an error on non-empty text that is not
    ''' numeric. CheckParameters should therefore succeed before this is called.
    ''' </summary>
    Public Sub HalfwayLoadParameters(ByRef aclsDataQueryTools As _
                                      clsDataQueryTools)

        'Perform the checks which should be done before any loading is done.
        'Check the text boxes on this form.
        If txtAveragingWindowSize.Text <> "" Then
            aclsDataQueryTools.VerticalAveragingWindow = CDbl(txtAveragingWindowSize.Text)
        Else
            aclsDataQueryTools.VerticalAveragingWindow = mclsSADAConstants.MissingParameterValue
        End If

        If txtIntervalSize.Text <> "" Then
            aclsDataQueryTools.VerticalAveragingInterval = CDbl(txtIntervalSize.Text)
        Else
            aclsDataQueryTools.VerticalAveragingInterval = mclsSADAConstants.MissingParameterValue
        End If
        If txtHorizontalAveragingTolerance.Text <> "" Then
            aclsDataQueryTools.HorizontalAveragingTolerance = CDbl(txtHorizontalAveragingTolerance.Text)
        Else
            aclsDataQueryTools.HorizontalAveragingTolerance = mclsSADAConstants.MissingParameterValue
        End If
        ' Combo positions are stored as raw indexes; SelectedIndex is -1 when nothing is selected.
        aclsDataQueryTools.VerticalAveraging_Surround = cmbExtrapolationOption.SelectedIndex
        aclsDataQueryTools.VerticalAveragingStart = cmbStartOptions.SelectedIndex
        aclsDataQueryTools.VerticalAveragingUnIncludedDataOption = cmbUnincludedOption.SelectedIndex
    End Sub

    Public Sub UpdateFormWithSelectionSpecificParameters()

        mbThisFormIsPermittedToRespondToEvents = False

        mbThisFormIsPermittedToRespondToEvents = True

    End Sub

    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef aclsDataQueryTools As _
                                                  clsDataQueryTools)

        mbThisFormIsPermittedToRespondToEvents = False

        ' The items are rebuilt on every call. Their order must match the index values held in the
        ' tools object, because those values are assigned straight to SelectedIndex below.
        cmbExtrapolationOption.Items.Clear()
        cmbExtrapolationOption.Items.Add("Data must be above and below")
        cmbExtrapolationOption.Items.Add("Data must be only on one side")

        cmbStartOptions.Items.Clear()
        cmbStartOptions.Items.Add("Start at Top (surface)")
        cmbStartOptions.Items.Add("Start At Borehole Top")

        cmbUnincludedOption.Items.Clear()
        cmbUnincludedOption.Items.Add("Unincluded data are smoothed")
        cmbUnincludedOption.Items.Add("Unincluded data are dropped")
        cmbUnincludedOption.Items.Add("Unincluded data are preserved AS IS")



        ' MissingParameterValue is turned back into a blank box, which reverses the mapping in
        ' HalfwayLoadParameters.
        If aclsDataQueryTools.VerticalAveragingInterval = mclsSADAConstants.MissingParameterValue Then
            txtIntervalSize.Text = ""
        Else
            txtIntervalSize.Text = CStr(aclsDataQueryTools.VerticalAveragingInterval)
        End If

        If aclsDataQueryTools.VerticalAveragingWindow = mclsSADAConstants.MissingParameterValue Then
            txtAveragingWindowSize.Text = ""
        Else
            txtAveragingWindowSize.Text = CStr(aclsDataQueryTools.VerticalAveragingWindow)
        End If


        If aclsDataQueryTools.HorizontalAveragingTolerance = mclsSADAConstants.MissingParameterValue Then
            txtHorizontalAveragingTolerance.Text = ""
        Else
            txtHorizontalAveragingTolerance.Text = CStr(aclsDataQueryTools.HorizontalAveragingTolerance)
        End If

        ' The stored values must fall between -1 and the item count minus one, or setting
        ' SelectedIndex raises an error. For example, an unincluded option of 2 selects the
        ' "preserved AS IS" entry.
        cmbExtrapolationOption.SelectedIndex = aclsDataQueryTools.VerticalAveraging_Surround
        cmbStartOptions.SelectedIndex = aclsDataQueryTools.VerticalAveragingStart
        cmbUnincludedOption.SelectedIndex = aclsDataQueryTools.VerticalAveragingUnIncludedDataOption


        mbThisFormIsPermittedToRespondToEvents = True

    End Sub

    Private Sub frmStepBoreholeSmoothing_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub frmStepBoreholeSmoothing_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Every close request is cancelled, so the form instance and its control values survive.
        eventArgs.Cancel = True

    End Sub

    Private Sub frmStepBoreholeSmoothing_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim llHeight As Integer
        Dim llWidth As Integer
        Dim llTop As Integer
        Dim llLeft As Integer
        ' The locals are read back after the call, so whatever the shared step-form object leaves
        ' in them becomes this form's bounds.
        If Not gclsStepForms Is Nothing Then
            'Cannot use set both at once.
            llLeft = Me.Left
            llTop = Me.Top
            llWidth = Me.Width
            llHeight = Me.Height


            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(llLeft, llTop, llWidth, llHeight)


            ' Changing the size or position here can raise Resize and LocationChanged again for
            ' this form.
            Me.Height = llHeight
            Me.Width = llWidth

            Me.Top = llTop
            Me.Left = llLeft

        End If

    End Sub

    ''' <summary>
    ''' Does the same window synchronisation as the Resize handler, this time when the form is
    ''' moved.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.LocationChanged

        Dim llHeight As Integer
        Dim llWidth As Integer
        Dim llTop As Integer
        Dim llLeft As Integer
        If Not gclsStepForms Is Nothing Then
            'Cannot use set both at once.
            llLeft = Me.Left
            llTop = Me.Top
            llWidth = Me.Width
            llHeight = Me.Height


            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(llLeft, llTop, llWidth, llHeight)

            Me.Height = llHeight
            Me.Width = llWidth
 
            Me.Top = llTop
            Me.Left = llLeft

        End If


    End Sub


    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Dim lscurrent_Link_Name As String
        With cmdHelp
            ' The button's Tag holds the help link name passed to ShowHelpFile, and it is written
            ' back to the Tag after the call.
            lscurrent_Link_Name = CStr(.Tag)
            ShowHelpFile(Me, lscurrent_Link_Name)
            .Tag = lscurrent_Link_Name
        End With
    End Sub

 
End Class
