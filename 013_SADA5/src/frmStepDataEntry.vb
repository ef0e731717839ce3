' A step window where the user chooses how sampled data are queried: all dates or a date range,
' how duplicates and non-detects are reduced, and whether values are assumed log-normal or plotted
' as logs. Each handler writes its choice into the shared query settings (gclsDataQueryTools) or
' picture properties. It then either re-runs the query through gfrmStepsWindow.NewDataQuery or
' asks the main form to refresh its menus and Add-to-Report button. Outside code loads the
' controls through the UpdateFormWith... and SetUp... methods, which clear
' mbThisFormIsPermittedToRespondToEvents first so their own control changes start no queries.
' Close requests are cancelled, and moves or resizes are handed to gclsStepForms, whose returned
' bounds are applied back to this form.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Public Class frmStepDataEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Single shared instance handed out by DefInstance; it is rebuilt on demand whenever it is
    ''' Nothing or has been disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmStepDataEntry
    ''' <summary>
    ''' True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Private Const mclHelpContextID As Integer = 1007
    ''' <summary>
    ''' Gate checked by every handler. It starts False so that events raised while the controls are
    ''' first filled are ignored. The UpdateFormWith... methods set it False during their control
    ''' changes and True again afterwards.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
    Private mclsSADAConstants As New clsSADAConstants
    Public SuppressAllFormsResizeEvent As Boolean = True

    ''' <summary>
    ''' The getter returns the shared form and creates a new one when none exists or the previous
    ''' one was disposed. The setter replaces the stored instance as given.
    ''' </summary>
    Public Shared Property DefInstance() As frmStepDataEntry
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmStepDataEntry()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmStepDataEntry)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub chkIncludeOnlyRegisteredContaminants_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Private Sub chkAssumeLogNormal_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAssumeLogNormal.CheckStateChanged
        If mbThisFormIsPermittedToRespondToEvents = True Then
            If TheSADAFileName <> vbNullString Then
                ' The log-transform flag is kept per chemical, keyed by ChemicalID, and is True
                ' only when the box is fully checked (CheckState 1).
                gclsDataQueryTools.LogTransformed(ChemicalID) = (chkAssumeLogNormal.CheckState = 1)
                If chkAssumeLogNormal.CheckState = 1 Then
                    Dim lIndex As Integer
                    ' Log-normal needs every sampled value of the primary information set to be
                    ' positive. The scan covers indices 1..NumberOfData and stops at the first
                    ' value <= 0. For values 3.2, 0, 5 it stops at the second one.
                    For lIndex = 1 To gcolInformationSets.PrimaryInformationSet().StandardSampledData.NumberOfData
                        If gcolInformationSets.PrimaryInformationSet().StandardSampledData.SampledValue(lIndex) <= 0 Then
                            MsgBox("You may not assume a log normal distribution as some data values are less than or equal to zero.  SADA is now turning off this assumption.")
                            ' Unchecking here raises this handler again. Because the box is now
                            ' unchecked, that nested call only stores False and refreshes the main
                            ' form, without scanning again.
                            chkAssumeLogNormal.CheckState = 0
                            gclsDataQueryTools.LogTransformed(ChemicalID) = (chkAssumeLogNormal.CheckState <> 0)
                            Exit For
                        End If
                    Next
                End If
                ' The AND means the report button can only stay enabled or become disabled here,
                ' never re-enabled. It is disabled when the current picture's auto-documentation
                ' depends on the log-normal setting.
                gfrmTheMainForm.mbEnableTheAddToReportButton = gfrmTheMainForm.mbEnableTheAddToReportButton And Not gfrmTheMainForm.AChangeInAssumeLogNormalWouldAffectAutoDocumentation(glPictureContent)
                gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
            End If
        End If
    End Sub

    Private Sub chkUseOnlySelectedData_Click()
        gfrmTheMainForm.mbEnableTheAddToReportButton = gfrmTheMainForm.mbEnableTheAddToReportButton And Not gfrmTheMainForm.InterpolationChangeWouldAffectAutoDocumetation(glPictureContent)
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
    End Sub

    Private Sub cmbRecentDates_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRecentDates.SelectedIndexChanged
        Dim lCharacterIndex As Integer
        Dim sEndDate As String
        Dim sStartingDate As String
        Dim sSelectedText As String

        If mbThisFormIsPermittedToRespondToEvents Then
            ' The tooltip mirrors the full selected range text.
            ToolTip1.SetToolTip(cmbRecentDates, cmbRecentDates.Text)
            sSelectedText = cmbRecentDates.Text
            ' Index 0 holds the default range, whose text carries six extra trailing characters.
            ' These are removed so the end date can be read from the last word.
            If cmbRecentDates.SelectedIndex = 0 Then
                sSelectedText = VB.Left(sSelectedText, Len(sSelectedText) - 6)
            End If
            ' The start date is every character before the first space. For "1/5/2001 to 3/9/2004"
            ' this gives "1/5/2001".
            For lCharacterIndex = 1 To Len(sSelectedText)
                If Mid(sSelectedText, lCharacterIndex, 1) = " " Then
                    Exit For
                Else
                    sStartingDate = sStartingDate & Mid(sSelectedText, lCharacterIndex, 1)
                End If
            Next
            ' The end date is read backwards up to the last space. The same example gives
            ' "3/9/2004". The middle word "to" is never used.
            For lCharacterIndex = Len(sSelectedText) To 1 Step -1
                If Mid(sSelectedText, lCharacterIndex, 1) = " " Then
                    Exit For
                Else
                    sEndDate = Mid(sSelectedText, lCharacterIndex, 1) & sEndDate
                End If
            Next
            ' A new query runs only when the dates actually changed and querying by date is on.
            ' Otherwise the dates are just stored so they apply once the date-range option is
            ' chosen.
            If ((sStartingDate <> gclsDataQueryTools.QueryParameters.StartingDate) Or _
                       (sEndDate <> gclsDataQueryTools.QueryParameters.EndingDate)) And _
                       gclsDataQueryTools.QueryParameters.QueryByDate Then
                gclsDataQueryTools.QueryParameters.StartingDate = sStartingDate
                gclsDataQueryTools.QueryParameters.EndingDate = sEndDate
                gfrmStepsWindow.NewDataQuery()
            Else
                gclsDataQueryTools.QueryParameters.StartingDate = sStartingDate
                gclsDataQueryTools.QueryParameters.EndingDate = sEndDate
            End If
        End If
    End Sub

    ''' <summary>
    ''' The help topic comes from the button's Tag.
    ''' </summary>
    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

    Private Sub Command6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command6.Click
        Dim bLimitToRangeOfInformationSets As Boolean
        Dim dateIntervalChangeDialog As frmDateIntervalChange
        Dim sOriginalStartingDate As String
        Dim sOriginalEndingDate As String

        If mbThisFormIsPermittedToRespondToEvents Then

            dateIntervalChangeDialog = New frmDateIntervalChange

            ' The current dates go into locals that are handed to the date dialog with the overall
            ' minimum and maximum. The code below treats those locals as the dialog's chosen
            ' dates, and bLimitToRangeOfInformationSets as whether to apply them.
            sOriginalStartingDate = gclsDataQueryTools.QueryParameters.StartingDate
            sOriginalEndingDate = gclsDataQueryTools.QueryParameters.EndingDate
            dateIntervalChangeDialog.ShowDateChangeForm(gsMinimumStartingDate, gsMaximumEndingDate, sOriginalStartingDate, sOriginalEndingDate, bLimitToRangeOfInformationSets)

            ' The dates are applied the same way as in the combo box handler: re-query only if
            ' they changed and date querying is on.
            If bLimitToRangeOfInformationSets Then
                If ((sOriginalStartingDate <> gclsDataQueryTools.QueryParameters.StartingDate) Or _
                    (sOriginalEndingDate <> gclsDataQueryTools.QueryParameters.EndingDate)) And _
                    gclsDataQueryTools.QueryParameters.QueryByDate Then
                    gclsDataQueryTools.QueryParameters.StartingDate = sOriginalStartingDate
                    gclsDataQueryTools.QueryParameters.EndingDate = sOriginalEndingDate
                    gfrmStepsWindow.NewDataQuery()
                Else
                    gclsDataQueryTools.QueryParameters.StartingDate = sOriginalStartingDate
                    gclsDataQueryTools.QueryParameters.EndingDate = sOriginalEndingDate
                End If
                ' The range is first recorded in the combo box, then the whole list is copied into
                ' gsRecentDataQueries so the two stay in step.
                Call UpdateRecentDateComboBox(gclsDataQueryTools.QueryParameters.StartingDate, gclsDataQueryTools.QueryParameters.EndingDate)
                Call UpdateRecentQueryDateArray(gsRecentDataQueries)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds "start to end" from DateValue, so the text follows the current short-date format. An
    ''' exact text match is selected; otherwise the range is appended and selected. Changing
    ''' SelectedIndex raises cmbRecentDates_SelectedIndexChanged, which parses the text back and may
    ''' re-query if events are permitted.
    ''' </summary>
    Public Sub UpdateRecentDateComboBox(ByRef asStartingDate As String, ByRef asEndingDate As String)

        Dim lIndex As Integer
        Dim sDateRange As String
        Dim bEntryIsInTheList As Boolean

        sDateRange = DateValue(asStartingDate) & " to " & DateValue(asEndingDate)
        bEntryIsInTheList = False
        For lIndex = 0 To cmbRecentDates.Items.Count - 1
            If sDateRange = CStr(cmbRecentDates.Items(lIndex)) Then
                bEntryIsInTheList = True
                cmbRecentDates.SelectedIndex = lIndex
                Exit For
            End If
        Next
        If Not bEntryIsInTheList Then
            cmbRecentDates.Items.Add(sDateRange)
            cmbRecentDates.SelectedIndex = cmbRecentDates.Items.Count - 1
        End If

    End Sub

    ''' <summary>
    ''' The array is read as 1-based, so element 0 is skipped. If the array was never dimensioned,
    ''' UBound fails under On Error Resume Next, nend becomes 0 and the list is left empty.
    ''' Otherwise the default range at index 0 is selected.
    ''' </summary>
    Public Sub FillRecentTimeIntervalComboBox(ByRef asRecentTimeIntervals() As String)

        Dim lIndex As Integer
        Dim nend As Integer

        On Error Resume Next

        nend = UBound(asRecentTimeIntervals, 1)
        If Err.Number > 0 Then
            nend = 0
        End If
        cmbRecentDates.Items.Clear()
        For lIndex = 1 To nend
            cmbRecentDates.Items.Add(asRecentTimeIntervals(lIndex))
        Next
        If nend > 0 Then
            cmbRecentDates.SelectedIndex = 0
        End If

    End Sub

    Private Sub Command7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command7.Click

        Dim liSelectedIndex As Integer
        If mbThisFormIsPermittedToRespondToEvents Then

            ' Index 0 (the default range) cannot be deleted, and -1 (no selection) does nothing.
            liSelectedIndex = cmbRecentDates.SelectedIndex
            If liSelectedIndex > 0 Then
                cmbRecentDates.Items.RemoveAt(liSelectedIndex)
                ' The same position stays selected, or the new last entry when the last one was
                ' removed. For example, with 4 items, removing index 3 leaves 3 items and selects
                ' Min(2, 3) = 2.
                cmbRecentDates.SelectedIndex = Min(cmbRecentDates.Items.Count - 1, liSelectedIndex)
                Call UpdateRecentQueryDateArray(gsRecentDataQueries)
            ElseIf liSelectedIndex = 0 Then
                MsgBox("You cannot delete the default date range.")
            End If

        End If

    End Sub

    ''' <summary>
    ''' An option is enabled only when its data field is available, and "most recent detect" needs
    ''' both the detect and date fields. Reduction codes are 0 all, 1 only detected, 2 most recent
    ''' detect and 3 most recent. Value codes are 0 maximum, 1 average and 2 minimum, the same codes
    ''' the option handlers send back. A code outside these ranges leaves the buttons unchanged. On
    ''' Error Resume Next lets a failing property read skip just that step.
    ''' </summary>
    Public Sub SetUpDuplicatesFrame(ByRef aclsDuplicatesData As clsDuplicatesData, ByRef aclsSADAConstants As clsSADAConstants)

        On Error Resume Next

        optDuplicateData_UseOnlyDetected.Enabled = aclsDuplicatesData.DetectOptionIsAvailable
        optDuplicateData_UseMostRecentDetect.Enabled = aclsDuplicatesData.DetectOptionIsAvailable And aclsDuplicatesData.DateOptionIsAvailable
        optDuplicateData_UseMostRecent.Enabled = aclsDuplicatesData.DateOptionIsAvailable

        If aclsDuplicatesData.DuplicateReductionOption = 2 Then
            optDuplicateData_UseMostRecentDetect.Checked = True
        End If

        If aclsDuplicatesData.DuplicateReductionOption = 0 Then
            optDuplicateData_UseAll.Checked = True
        End If
        If aclsDuplicatesData.DuplicateReductionOption = 1 Then
            optDuplicateData_UseOnlyDetected.Checked = True
        End If
        If aclsDuplicatesData.DuplicateReductionOption = 3 Then
            optDuplicateData_UseMostRecent.Checked = True
        End If
        If aclsDuplicatesData.ValueOption = 0 Then
            optDuplicateTie_UseMaximum.Checked = True
        End If
        If aclsDuplicatesData.ValueOption = 2 Then
            optDuplicateTie_UseMinimum.Checked = True
        End If
        If aclsDuplicatesData.ValueOption = 1 Then
            optDuplicateTie_UseAverage.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' The non-detect options and their frame follow the detection-field flag. Choice codes are 0
    ''' use zero, 1 use half and 2 use full. Any other value leaves the current button checked.
    ''' </summary>
    Public Sub SetUpNonDetectsFrame(ByRef abDetectionFieldIsAvailable As Boolean, ByRef alNonDetectChoice As Integer, ByRef aclsSADAConstants As clsSADAConstants)

        optNonDetects_UseZero.Enabled = abDetectionFieldIsAvailable
        optNonDetects_UseHalf.Enabled = abDetectionFieldIsAvailable
        optNonDetects_UseFull.Enabled = abDetectionFieldIsAvailable
        NonDetectFrame.Enabled = abDetectionFieldIsAvailable
        If alNonDetectChoice = 0 Then
            optNonDetects_UseZero.Checked = True
        End If
        If alNonDetectChoice = 1 Then
            optNonDetects_UseHalf.Checked = True
        End If
        If alNonDetectChoice = 2 Then
            optNonDetects_UseFull.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' ReDim without Preserve discards the old contents and sizes the array 0..Count. Entries fill
    ''' slots 1..Count and slot 0 stays empty, matching the 1-based read in
    ''' FillRecentTimeIntervalComboBox. An empty list leaves only slot 0.
    ''' </summary>
    Public Sub UpdateRecentQueryDateArray(ByRef asRecentQueryDates() As String)
        Dim iIndex As Integer
        ReDim asRecentQueryDates(cmbRecentDates.Items.Count)
        For iIndex = 0 To cmbRecentDates.Items.Count - 1
            asRecentQueryDates(iIndex + 1) = CStr(cmbRecentDates.Items(iIndex))
        Next iIndex
    End Sub

    Private Sub frmStepDataEntry_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmStepDataEntry_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
    End Sub

    Private Sub ANonDetectOptionChanged(ByRef alNondetectOption As Integer)

        Dim cTempNonDetectData As clsSADAConstants

        If mbThisFormIsPermittedToRespondToEvents Then
            cTempNonDetectData = New clsSADAConstants()
            ' Primary data column 6 is the one that also enables the non-detect frame. When it is
            ' -1, the choice is not saved and no query runs.
            If gclsDataQueryTools.PrimaryDataColumn(6) <> -1 Then
                Call UpdateNonDetectsOption(gclsDataQueryTools.SADAFile, alNondetectOption)
                gfrmStepsWindow.NewDataQuery()
            End If
            cTempNonDetectData = Nothing
        End If

    End Sub

    Private Sub optAllDates_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAllDates.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            ' CheckedChanged fires both for the button being checked and for the one being
            ' cleared, so only the newly checked button acts. A query runs only if date querying
            ' was on and a chemical is selected.
            If eventSender.Checked Then
                If ChemicalID > 0 Then
                    If gclsDataQueryTools.QueryParameters.QueryByDate = True Then
                        gclsDataQueryTools.QueryParameters.QueryByDate = False
                        gfrmStepsWindow.NewDataQuery()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub optDateRange_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDateRange.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            If eventSender.Checked Then
                If ChemicalID > 0 Then
                    ' Choosing a date range always switches date querying on and re-queries, using
                    ' whatever dates are stored.
                    gclsDataQueryTools.QueryParameters.QueryByDate = True
                    gfrmStepsWindow.NewDataQuery()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the duplicate-reduction code from the option handlers and re-runs the query.
    ''' </summary>
    Private Sub DuplicateOptionWasSelected(ByRef alDuplicateOption As Integer)
        If mbThisFormIsPermittedToRespondToEvents Then
            gclsDataQueryTools.DuplicatesData.DuplicateReductionOption = alDuplicateOption
            gfrmStepsWindow.NewDataQuery()
        End If
    End Sub

    ''' <summary>
    ''' Stores the duplicate tie-value code (0 maximum, 1 average, 2 minimum) and re-runs the query.
    ''' </summary>
    Private Sub ADuplicateValueOptionChanged(ByRef alValueOption As Integer)
        If mbThisFormIsPermittedToRespondToEvents Then
            gclsDataQueryTools.DuplicatesData.ValueOption = alValueOption
            gfrmStepsWindow.NewDataQuery()
        End If
    End Sub

    Private Sub frmStepDataEntry_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close request is cancelled, so this instance and its control state survive.
        e.Cancel = True
    End Sub

    Private Sub optDuplicateData_UseAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDuplicateData_UseAll.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call DuplicateOptionWasSelected(0)
        End If
    End Sub

    Private Sub optDuplicateData_UseOnlyDetected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDuplicateData_UseOnlyDetected.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call DuplicateOptionWasSelected(1)
        End If
    End Sub

    Private Sub optDuplicateData_UseMostRecent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDuplicateData_UseMostRecent.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call DuplicateOptionWasSelected(3)
        End If
    End Sub

    Private Sub optDuplicateData_UseMostRecentDetect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDuplicateData_UseMostRecentDetect.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call DuplicateOptionWasSelected(2)
        End If
    End Sub

    Private Sub optDuplicateTie_UseMaximum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDuplicateTie_UseMaximum.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call ADuplicateValueOptionChanged(0)
        End If
    End Sub

    Private Sub optDuplicateTie_UseAverage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDuplicateTie_UseAverage.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call ADuplicateValueOptionChanged(1)
        End If
    End Sub

    Private Sub optDuplicateTie_UseMinimum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDuplicateTie_UseMinimum.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call ADuplicateValueOptionChanged(2)
        End If
    End Sub

    Private Sub optNonDetects_UseZero_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNonDetects_UseZero.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call ANonDetectOptionChanged(0)
        End If
    End Sub

    Private Sub optNonDetects_UseHalf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNonDetects_UseHalf.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call ANonDetectOptionChanged(1)
        End If
    End Sub

    Private Sub optNonDetects_UseFull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNonDetects_UseFull.CheckedChanged
        If mbThisFormIsPermittedToRespondToEvents Then
            Call ANonDetectOptionChanged(2)
        End If
    End Sub

    ''' <summary>
    ''' All input controls are off while a canvas event is in progress or the file has no hard data.
    ''' Column 8 being -1 disables the date controls and both most-recent duplicate options. Column
    ''' 6 being -1 disables the non-detect options and the detect-based duplicate options. For
    ''' example, with column 8 = -1 and column 6 mapped, only "use all" and "only detected" stay
    ''' enabled among the duplicate options.
    ''' </summary>
    Public Sub SetEnabledPropertiesForControls(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsCanvasEvents As clsCanvasEvents, ByRef abSADAFileHasHardData As Boolean, ByRef alChemicalID As Integer)
        Dim bEnterComponentOfFormIsEnabled As Boolean
        Dim clsConstants As New clsSADAConstants

        bEnterComponentOfFormIsEnabled = Not aclsCanvasEvents.CanvasEventInProgress And abSADAFileHasHardData

        With Me
            .Frame3.Enabled = bEnterComponentOfFormIsEnabled
            .DateFrame.Enabled = bEnterComponentOfFormIsEnabled And Not (aclsDataQueryTools.PrimaryDataColumn(8) = -1)
            .optAllDates.Enabled = bEnterComponentOfFormIsEnabled And .DateFrame.Enabled
            .optDateRange.Enabled = bEnterComponentOfFormIsEnabled And .DateFrame.Enabled
            .cmbRecentDates.Enabled = bEnterComponentOfFormIsEnabled And .DateFrame.Enabled
            .Command6.Enabled = bEnterComponentOfFormIsEnabled And .DateFrame.Enabled
            .Command7.Enabled = bEnterComponentOfFormIsEnabled And .DateFrame.Enabled
            .NonDetectFrame.Enabled = bEnterComponentOfFormIsEnabled And Not (aclsDataQueryTools.PrimaryDataColumn(6) = -1)
            Me.optNonDetects_UseZero.Enabled = bEnterComponentOfFormIsEnabled And .NonDetectFrame.Enabled
            Me.optNonDetects_UseFull.Enabled = bEnterComponentOfFormIsEnabled And .NonDetectFrame.Enabled
            Me.optNonDetects_UseHalf.Enabled = bEnterComponentOfFormIsEnabled And .NonDetectFrame.Enabled

            Me.optDuplicateData_UseAll.Enabled = bEnterComponentOfFormIsEnabled
            Me.optDuplicateData_UseMostRecent.Enabled = bEnterComponentOfFormIsEnabled And Not (aclsDataQueryTools.PrimaryDataColumn(8) = -1)
            Me.optDuplicateData_UseOnlyDetected.Enabled = bEnterComponentOfFormIsEnabled And Not (aclsDataQueryTools.PrimaryDataColumn(6) = -1)
            Me.optDuplicateData_UseMostRecentDetect.Enabled = _
                bEnterComponentOfFormIsEnabled And _
                    Not (aclsDataQueryTools.PrimaryDataColumn(8) = -1) And _
                    Not (aclsDataQueryTools.PrimaryDataColumn(6) = -1)

            Me.optDuplicateTie_UseAverage.Enabled = bEnterComponentOfFormIsEnabled
            Me.optDuplicateTie_UseMaximum.Enabled = bEnterComponentOfFormIsEnabled
            Me.optDuplicateTie_UseMinimum.Enabled = bEnterComponentOfFormIsEnabled

            ' Log-normal also requires a media type other than the user-defined model and a
            ' chemical index no larger than the number of contaminants.
            .chkAssumeLogNormal.Enabled = bEnterComponentOfFormIsEnabled And _
                    Not (aclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel) And _
                    alChemicalID <= aclsDataQueryTools.NumberOfContaminants

        End With
        clsConstants = Nothing

    End Sub

    Private Sub optAllDates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllDates.Click
    End Sub

    ''' <summary>
    ''' Events are blocked while the stored settings are copied into the controls, so none of the
    ''' option handlers starts a query here. Recent dates are loaded only when the date column (8)
    ''' is mapped. If neither date option is set, "all dates" is checked.
    ''' </summary>
    Public Sub UpdateFormWithSelectionPersistentParameters(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef abDetectionFieldIsAvailable As Boolean, ByRef alNonDetectChoice As Integer, ByRef asRecentDataQueries() As String, ByRef abShowDataPlotWithLogValues As Boolean)

        Dim clsConstants As clsSADAConstants

        clsConstants = New clsSADAConstants

        mbThisFormIsPermittedToRespondToEvents = False

        chkShowLogValues.Checked = abShowDataPlotWithLogValues

        SetUpDuplicatesFrame(aclsDataQueryTools.DuplicatesData, clsConstants)
        Call SetUpNonDetectsFrame(abDetectionFieldIsAvailable, alNonDetectChoice, clsConstants)
        If aclsDataQueryTools.PrimaryDataColumn(8) <> -1 Then
            FillRecentTimeIntervalComboBox(asRecentDataQueries)
        End If
        If optAllDates.Checked = False And optDateRange.Checked = False Then
            optAllDates.Checked = True
        End If
        mbThisFormIsPermittedToRespondToEvents = True

        clsConstants = Nothing

    End Sub

    ''' <summary>
    ''' Blocking events keeps the zero-value check and the main-form refresh in
    ''' chkAssumeLogNormal_CheckStateChanged from running when the checkbox is only loaded from
    ''' stored data.
    ''' </summary>
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef abLogTransformed As Boolean)

        mbThisFormIsPermittedToRespondToEvents = False
        chkAssumeLogNormal.Checked = abLogTransformed
        mbThisFormIsPermittedToRespondToEvents = True

    End Sub

    ''' <summary>
    ''' The current bounds go to gclsStepForms, and whatever the four variables hold afterwards is
    ''' applied to this form. Any assignment that changes a bound raises Resize or LocationChanged
    ''' again, which repeats the same hand-off.
    ''' </summary>
    Private Sub frmStepDataEntry_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        If gclsStepForms Is Nothing = False Then
            'This is the actual code to affect the resize...
            With gclsStepForms
                Dim lLeft, lTop, lWidth, lHeight As Integer
                lLeft = Me.Left
                lTop = Me.Top
                lWidth = Me.Width
                lHeight = Me.Height
                Call .SetStepFormWindowSizeAndLocationForAllStepWindows(lLeft, lTop, lWidth, lHeight)

                Me.Height = lHeight
                Me.Width = lWidth
                Me.Top = lTop
                Me.Left = lLeft
            End With
        End If

    End Sub

    ''' <summary>
    ''' Moves are handled like resizes: bounds go to gclsStepForms and the values it leaves are
    ''' applied back.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

        If gclsStepForms Is Nothing = False Then
            With gclsStepForms
                Dim lLeft, lTop, lWidth, lHeight As Integer
                lLeft = Me.Left
                lTop = Me.Top
                lWidth = Me.Width
                lHeight = Me.Height
                Call .SetStepFormWindowSizeAndLocationForAllStepWindows(lLeft, lTop, lWidth, lHeight)
                Me.Height = lHeight
                Me.Width = lWidth
                Me.Top = lTop
                Me.Left = lLeft
            End With
        End If

    End Sub

    ''' <summary>
    ''' The plot-in-log-values flag is always stored. The picture is rebuilt only when the data plot
    ''' is on screen, and only then is the report-button rule and menu refresh applied.
    ''' </summary>
    Private Sub chkShowLogValues_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowLogValues.CheckStateChanged
        Dim clsErrReport As New clsErrorReport

        If mbThisFormIsPermittedToRespondToEvents = True Then
            If TheSADAFileName <> vbNullString Then
                gclsPictureProperties.ShowDataPlotWithLogValues = (chkShowLogValues.CheckState = 1)
                If glPictureContent = clsPictureTypes.DataPlot Then
                    gfrmTheMainForm.InitiateMajorMappingFunctions(clsPictureTypes.DataPlot, clsErrReport, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
                    gfrmTheMainForm.mbEnableTheAddToReportButton = gfrmTheMainForm.mbEnableTheAddToReportButton And Not gfrmTheMainForm.AChangeInAssumeLogNormalWouldAffectAutoDocumentation(glPictureContent)
                    gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
                End If
            End If
        End If
    End Sub

    Private Sub frmStepDataEntry_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
    End Sub

    Private Sub chkShowLogValues_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowLogValues.CheckedChanged
    End Sub
End Class
