' Drives the interview step where the user picks a simulation method and its tail, middle and
' data-limit options for the current chemical. UpdateFormWithSelectionSpecificParameters fills the
' stored-result and method combo boxes through FillInTheSimulationMethodComboBox and copies stored
' values into the text boxes, showing MissingParameterValue as a blank. HalfwayCheck,
' HalfwayLoadSimulationParameters and CheckSimulationForm work the other way: they clear
' unparseable text, write the form back into the geospatial parameters, and validate before the
' step is accepted. Combo positions are mapped to method codes through a 1-based array, so the
' code reads it at SelectedIndex + 1. The selection state's GUISelectedSimulationChoice carries
' the chosen method between these methods.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports DAO
Public Class frmStepSimulationChoice
	Inherits System.Windows.Forms.Form
    'This form lets user choose among simulation methods.

    Const mclHelpContextID As Int32 = 3503


    ''' <summary>
    ''' False while the update methods below fill the controls, and set back to True once they
    ''' finish.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean = False
    Dim mclsSADAConstants As New clsSADAConstants 'CLASS THAT HAS CONSTANTS
    ''' <summary>
    ''' Stays True until the constructor has run InitializeComponent and attached the form to the
    ''' main form.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean = True
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmStepSimulationChoice
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Returns one shared instance and creates a new form if there is none yet or the last one was
    ''' disposed.
    ''' </summary>
    Public Shared Property DefInstance() As frmStepSimulationChoice
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' True only while the constructor below runs.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmStepSimulationChoice
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmStepSimulationChoice)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Keeps every step window at the same size and position, so switching steps does not make the
    ''' window jump.
    ''' </summary>
    Private Sub ThisFormJustGotResized(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Dim Left As Int32
        Dim Top As Int32
        Dim Width As Int32
        Dim Height As Int32

        ' Skipped while the step-forms collection does not exist yet, for example while the step
        ' forms are still being built.
        If gclsStepForms IsNot Nothing Then
            Left = Me.Left
            Top = Me.Top
            Width = Me.Width
            Height = Me.Height

            ' The current bounds are handed to the collection, which applies them to all step
            ' windows.
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Left, Top, Width, Height)

            ' Writes the four values back to this form, so any change the call made to its
            ' arguments also reaches this window.
            Me.Height = Height
            Me.Width = Width
            Me.Top = Top
            Me.Left = Left
        End If

    End Sub


    ''' <summary>
    ''' Same synchronisation as the resize handler, run when the form is moved instead of resized.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

        Dim Left As Int32
        Dim Top As Int32
        Dim Width As Int32
        Dim Height As Int32

        If gclsStepForms IsNot Nothing Then
            Left = Me.Left
            Top = Me.Top
            Width = Me.Width
            Height = Me.Height

            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Left, Top, Width, Height)

            Me.Height = Height
            Me.Width = Width
            Me.Top = Top
            Me.Left = Left
        End If

    End Sub

    ''' <summary>
    ''' abOk comes back True only if every check that applies passes. Each failed check shows one
    ''' message and leaves at once, so the user sees only the first problem.
    ''' </summary>
    Public Sub CheckSimulationForm(ByRef abOk As Boolean)

        Dim clsSADAConstants As New clsSADAConstants
        Dim bWrongInteger As Boolean

        ' Set to False first, so that every early Exit Sub below reports a failure.
        abOk = False

        ' Only the two methods that the messages call Gaussian and indicator simulation have
        ' parameters to check. Any other mapped choice, such as a stored result or the "Not
        ' applicable" entry, goes straight to abOk = True.
        If glComboIndexToSimulationMethodArray(cmbInterpolationMethod.SelectedIndex + 1) = clsSADAConstants.SimulationMethods.Type8SimulationChoiceForGuiComboBox Or glComboIndexToSimulationMethodArray(cmbInterpolationMethod.SelectedIndex + 1) = clsSADAConstants.SimulationMethods.Type7SimulationChoiceForGuiComboBox Then

                ' In the tail and data option combos, index 1 is the choice that needs a typed
                ' value. The upper tail also needs one at index 3.
                ' SetEnabledPropertiesForIKTailControls enables the text boxes under the same
                ' rules.
                If cmbLowerTailOption.SelectedIndex = 1 Then
                    If txtLowerTailParameter.Text = "" Then
                        MsgBox("When using power model for the lower tail, you must enter a valid lower tail parameter value for the simulation model under the advanced options on the Choose Interpolation step.")
                        Exit Sub
                    End If
                End If

                ' The middle option is only checked for the indicator method, matching
                ' SetEnabledPropertiesForControls, which enables the middle combo only for that
                ' method.
                If glComboIndexToSimulationMethodArray(cmbInterpolationMethod.SelectedIndex + 1) = clsSADAConstants.SimulationMethods.Type8SimulationChoiceForGuiComboBox Then
                    If cmbMiddleOption.SelectedIndex = 1 Then
                        If txtMiddleParameter.Text = "" Then
                            MsgBox("When using power model for the lower tail, you must enter a valid middle parameter value for the simulation model under the advanced options on the Choose Interpolation step.")
                            Exit Sub
                        End If
                    End If
                End If


                If cmbUpperTailOption.SelectedIndex = 1 Then
                    If txtUpperTailParameter.Text = "" Then
                        MsgBox("When using power model for the upper tail, you must enter a valid lower tail parameter value for the simulation model under the advanced options on the Choose Interpolation step.")
                        Exit Sub
                    End If
                End If

                If cmbUpperTailOption.SelectedIndex = 3 Then
                    If txtUpperTailParameter.Text = "" Then
                        MsgBox("When using hyperbolic model for the upper tail, you must enter a upper lower tail parameter value for the simulation model under the advanced options on the Choose Interpolation step.")
                        Exit Sub
                    End If
                End If

                If cmbMaxDataOption.SelectedIndex = 1 Then
                    If txtMaxDataValue.Text = "" Then
                        MsgBox("When choosing a custom maximum data value, You must enter a valid maximum data value. This is found under simulation under the advanced options on the Choose Interpolation step.")
                        Exit Sub
                    End If
                End If

                ' The Gaussian method needs both simulated-value bounds, with the maximum strictly
                ' above the minimum. For example, max "10" and min "10" gives 10 <= 10, which is
                ' rejected.
                If glComboIndexToSimulationMethodArray(cmbInterpolationMethod.SelectedIndex + 1) = clsSADAConstants.SimulationMethods.Type7SimulationChoiceForGuiComboBox Then
                    If txtMaximumSimulatedValue.Text = "" Then
                        MsgBox("You must enter a numerical value for the maximum simulated value when doing Gaussian simulation.")
                        Exit Sub
                    ElseIf txtMinimumSimulatedValue.Text = "" Then
                        MsgBox("You must enter a numerical value for the minimum simulated value when doing Gaussian simulation.")
                        Exit Sub
                    ElseIf CDbl(txtMaximumSimulatedValue.Text) <= CDbl(txtMinimumSimulatedValue.Text) Then
                        MsgBox("Your maximum simulated value must be greater than your minimum simulated value.")
                        Exit Sub
                    End If
                End If

                If cmbMinDataOption.SelectedIndex = 1 Then
                    If txtMinDataValue.Text = "" Then
                        MsgBox("When choosing a custom minimum data value, You must enter a valid minium data value. This is found under simulation under the advanced options on the Choose Interpolation step.")
                        Exit Sub
                    End If
                End If

                ' A blank count and a count of zero or less are both flagged. For example, "0"
                ' makes CInt return 0, which sets bWrongInteger.
                bWrongInteger = False
                If txtNumberOfGeostatisticalSimulations.Text = "" Then
                    bWrongInteger = True
                Else
                    If CInt(txtNumberOfGeostatisticalSimulations.Text) <= 0 Then
                        bWrongInteger = True
                    End If
                End If
                If bWrongInteger Then
                    MsgBox("You must enter an integer value for the number of simulations.")
                    Exit Sub
                End If

                If CInt(txtNumberOfGeostatisticalSimulations.Text) <= 0 Then
                    MsgBox("You must enter a value greater than zero for the number of simulations.")
                    Exit Sub
                End If

            End If


        abOk = True


    End Sub

    ''' <summary>
    ''' Rebuilds the combo boxes for the current chemical, then shows its stored geospatial
    ''' parameters. The option combos take the stored option numbers directly as list positions, and
    ''' a missing value shows as an empty box.
    ''' </summary>
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef acmbInterpolations As System.Windows.Forms.ComboBox, ByRef alChemicalID As Int32, ByRef alNumberOfContaminants As Int32, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alComboIndexToSimulationMethodArray() As Int32, ByRef adbSADAFile As DAO.Database, ByRef aclsStoredModelResult As clsStoredModelResults, ByRef aclsSelectionState As clsSelectionState, ByRef aclsSADAConstants As clsSADAConstants)

        Dim iII As Int32
        Dim bMatchMade As Boolean
        Dim iMax As Int32
        ' Cleared for the duration of the fill, because each assignment below can raise a
        ' SelectedIndexChanged event.
        mbThisFormIsPermittedToRespondToEvents = False

        ' Runs first, because it builds the method mapping and may change ChosenSimulationScheme
        ' before the selection at the end of this method reads it.
        FillInTheSimulationMethodComboBox(adbSADAFile, aclsStoredModelResult, cmbStoredModels, acmbInterpolations, alChemicalID, alNumberOfContaminants, aclsGeospatialParameters, alComboIndexToSimulationMethodArray, aclsSelectionState)

        If aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations <> aclsSADAConstants.MissingParameterValue Then
            txtNumberOfGeostatisticalSimulations.Text = CStr(aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations)
        Else
            txtNumberOfGeostatisticalSimulations.Text = ""
        End If
        cmbMaxDataOption.SelectedIndex = aclsGeospatialParameters.MaximumDataSimulationOption
        cmbMinDataOption.SelectedIndex = aclsGeospatialParameters.MinimumDataSimulationOption
        cmbLowerTailOption.SelectedIndex = aclsGeospatialParameters.LowerTailSimulationOption
        cmbMiddleOption.SelectedIndex = aclsGeospatialParameters.MiddleSimulationOption
        cmbUpperTailOption.SelectedIndex = aclsGeospatialParameters.UpperTailSimulationOption

        If aclsGeospatialParameters.MinimumDataSimulationValue <> aclsSADAConstants.MissingParameterValue Then
            txtMinDataValue.Text = CStr(aclsGeospatialParameters.MinimumDataSimulationValue)
        Else
            txtMinDataValue.Text = ""
        End If

        If aclsGeospatialParameters.MaximumDataSimulationValue <> aclsSADAConstants.MissingParameterValue Then
            txtMaxDataValue.Text = CStr(aclsGeospatialParameters.MaximumDataSimulationValue)
        Else
            txtMaxDataValue.Text = ""
        End If


        If aclsGeospatialParameters.LowerTailSimulationParameter <> aclsSADAConstants.MissingParameterValue Then
            txtLowerTailParameter.Text = CStr(aclsGeospatialParameters.LowerTailSimulationParameter)
        Else
            txtLowerTailParameter.Text = ""
        End If

        If aclsGeospatialParameters.MiddleSimulationParameter <> aclsSADAConstants.MissingParameterValue Then
            txtMiddleParameter.Text = CStr(aclsGeospatialParameters.MiddleSimulationParameter)
        Else
            txtMiddleParameter.Text = ""
        End If

        If aclsGeospatialParameters.UpperTailSimulationParameter <> aclsSADAConstants.MissingParameterValue Then
            txtUpperTailParameter.Text = CStr(aclsGeospatialParameters.UpperTailSimulationParameter)
        Else
            txtUpperTailParameter.Text = ""
        End If

        If aclsGeospatialParameters.HighestPermittedSimulatedValue <> aclsSADAConstants.MissingParameterValue Then
            txtMaximumSimulatedValue.Text = CStr(aclsGeospatialParameters.HighestPermittedSimulatedValue)
        Else
            txtMaximumSimulatedValue.Text = ""
        End If

        If aclsGeospatialParameters.LowestPermittedSimulatedValue <> aclsSADAConstants.MissingParameterValue Then
            txtMinimumSimulatedValue.Text = CStr(aclsGeospatialParameters.LowestPermittedSimulatedValue)
        Else
            txtMinimumSimulatedValue.Text = ""
        End If
        ' Restored before the final method selection, so the change that selection makes is
        ' treated as a normal selection change.
        mbThisFormIsPermittedToRespondToEvents = True
        ' From here to the end of the method any runtime error is skipped, so an empty or
        ' undimensioned mapping array leaves the selection unchanged instead of failing.
        On Error Resume Next
        bMatchMade = False
        ' Searches the 1-based mapping for the stored scheme, and combo position equals array
        ' index minus one. For example, with map(1)=Type7 and map(2)=Type8, a stored Type8 selects
        ' position 1.
        iMax = glComboIndexToSimulationMethodArray.GetUpperBound(0)
        For iII = 1 To iMax
            If glComboIndexToSimulationMethodArray(iII) = aclsGeospatialParameters.ChosenSimulationScheme Then
                acmbInterpolations.SelectedIndex = iII - 1
                bMatchMade = True
                Exit For
            End If
        Next iII
        ' An unknown scheme falls back to the first entry in the list.
        If bMatchMade = False Then acmbInterpolations.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Refreshes only the settings that apply to every selection, which for now is the
    ''' Advanced/Hide button text from the environmental preferences.
    ''' </summary>
    Public Sub UpdateFormWithSelectionPersistentParameters()
        mbThisFormIsPermittedToRespondToEvents = False

        SetAdvancedButtonText(gclsEnvironmentalPreferences)

        mbThisFormIsPermittedToRespondToEvents = True
    End Sub
    Public Sub HalfwayCheck()
        'Clears each text box whose value does not pass the check.

        If HalfwayCheckPassesForDoubleParameter(txtMaximumSimulatedValue.Text) = False Then txtMaximumSimulatedValue.Text = ""
        ' Each simulation-value box is tested as a double. A box that fails is blanked, so the
        ' load below stores MissingParameterValue for it.
        If HalfwayCheckPassesForDoubleParameter(txtMinimumSimulatedValue.Text) = False Then txtMinimumSimulatedValue.Text = ""

        ' The simulation count is the only box tested as an integer. All the other boxes hold
        ' real-valued parameters.
        If HalfwayCheckPassesForIntegerParameter(txtNumberOfGeostatisticalSimulations.Text) = False Then txtNumberOfGeostatisticalSimulations.Text = ""
        If HalfwayCheckPassesForDoubleParameter(txtLowerTailParameter.Text) = False Then txtLowerTailParameter.Text = ""
        If HalfwayCheckPassesForDoubleParameter(txtMaxDataValue.Text) = False Then txtMaxDataValue.Text = ""
        If HalfwayCheckPassesForDoubleParameter(txtMiddleParameter.Text) = False Then txtMiddleParameter.Text = ""
        If HalfwayCheckPassesForDoubleParameter(txtMinDataValue.Text) = False Then txtMinDataValue.Text = ""
        If HalfwayCheckPassesForDoubleParameter(txtUpperTailParameter.Text) = False Then txtUpperTailParameter.Text = ""

    End Sub

    ''' <summary>
    ''' Copies the form into aclsGeospatialParameters. Each empty text box becomes
    ''' MissingParameterValue, and any other text is assigned as-is and converted implicitly under
    ''' Option Strict Off.
    ''' </summary>
    Public Sub HalfwayLoadSimulationParameters(ByRef alChemicalID As Int32, ByRef alNumberOfContaminants As Int32, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsSelectionState As clsSelectionState, ByRef aclsStoredModels As clsStoredModelResults)
        Dim clsSADAConstants As New clsSADAConstants
        ' The stored result name is always recorded, even when it is blank. The result object is
        ' only looked up by name when a name is selected.
        aclsGeospatialParameters.StoredSimulationResultName = cmbStoredModels.Text
        If cmbStoredModels.Text <> "" Then
            aclsGeospatialParameters.StoredSimulation = aclsStoredModels.SimulationResults.Item(aclsGeospatialParameters.StoredSimulationResultName)
        End If
        ' The scheme comes from the selection state, not from the combo.
        ' ReadInTheSimulationMethodFromTheComboBox must therefore already have recorded the
        ' current combo choice.
        aclsGeospatialParameters.ChosenSimulationScheme = aclsSelectionState.GUISelectedSimulationChoice

        If txtNumberOfGeostatisticalSimulations.Text <> "" Then
            aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations = CLng(txtNumberOfGeostatisticalSimulations.Text)
        Else
            aclsGeospatialParameters.NumberOfRequestedGeostatisticalSimulations = clsSADAConstants.MissingParameterValue
        End If

        If txtLowerTailParameter.Text <> "" Then
            aclsGeospatialParameters.LowerTailSimulationParameter = txtLowerTailParameter.Text
        Else
            aclsGeospatialParameters.LowerTailSimulationParameter = clsSADAConstants.MissingParameterValue
        End If
        If txtUpperTailParameter.Text <> "" Then
            aclsGeospatialParameters.UpperTailSimulationParameter = txtUpperTailParameter.Text
        Else
            aclsGeospatialParameters.UpperTailSimulationParameter = clsSADAConstants.MissingParameterValue
        End If
        If txtMiddleParameter.Text <> "" Then
            aclsGeospatialParameters.MiddleSimulationParameter = txtMiddleParameter.Text
        Else
            aclsGeospatialParameters.MiddleSimulationParameter = clsSADAConstants.MissingParameterValue
        End If
        If txtMaxDataValue.Text <> "" Then
            aclsGeospatialParameters.MaximumDataSimulationValue = txtMaxDataValue.Text
        Else
            aclsGeospatialParameters.MaximumDataSimulationValue = clsSADAConstants.MissingParameterValue
        End If
        If txtMinDataValue.Text <> "" Then
            aclsGeospatialParameters.MinimumDataSimulationValue = txtMinDataValue.Text
        Else
            aclsGeospatialParameters.MinimumDataSimulationValue = clsSADAConstants.MissingParameterValue
        End If
        If txtMinimumSimulatedValue.Text <> "" Then
            aclsGeospatialParameters.LowestPermittedSimulatedValue = txtMinimumSimulatedValue.Text
        Else
            aclsGeospatialParameters.LowestPermittedSimulatedValue = clsSADAConstants.MissingParameterValue
        End If
        If txtMaximumSimulatedValue.Text <> "" Then
            aclsGeospatialParameters.HighestPermittedSimulatedValue = txtMaximumSimulatedValue.Text
        Else
            aclsGeospatialParameters.HighestPermittedSimulatedValue = clsSADAConstants.MissingParameterValue
        End If
        ' Option combos are stored as raw list positions, which is the form
        ' UpdateFormWithSelectionSpecificParameters reads back.
        aclsGeospatialParameters.LowerTailSimulationOption = cmbLowerTailOption.SelectedIndex
        aclsGeospatialParameters.MiddleSimulationOption = cmbMiddleOption.SelectedIndex
        aclsGeospatialParameters.UpperTailSimulationOption = cmbUpperTailOption.SelectedIndex
        aclsGeospatialParameters.MaximumDataSimulationOption = cmbMaxDataOption.SelectedIndex
        aclsGeospatialParameters.MinimumDataSimulationOption = cmbMinDataOption.SelectedIndex
        clsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Reacts only to user changes. While the initial setup runs, or while the steps window is
    ''' filling forms, the handler returns at once.
    ''' </summary>
    Private Sub cmbInterpolationMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbInterpolationMethod.SelectedIndexChanged

        If gclsSelectionState.InitialSetup Or gfrmStepsWindow.mbFillingInTheForm Then Exit Sub
        ' Records the new method in the selection state before the forms and interview steps below
        ' are rebuilt from that state.
        ReadInTheSimulationMethodFromTheComboBox(gclsSelectionState, glComboIndexToSimulationMethodArray)
        ' The correlation form's transforms follow the simulation method, as they follow the interview.
        Call gclsStepForms.SetCorrelationModelingParameters.FillInTheFormWithSelectionSpecificParameters(ChemicalID, gclsDataQueryTools.NumberOfContaminants, gcolGeospatialParameters(CStr(ChemicalID)), glCorrelationModelStructureIDIndex, glCutoffCounter, gcolVariographySets, gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.MediaType, gclsDataQueryTools.DataSubTypes, gclsDataQueryTools.SADAFile, gclsSelectionState, gclsCanvasEvents, glPictureContent, NumberOfModelLines)
        ' Combining with And means the Add-to-Report button can only be switched off here, never
        ' back on. It is switched off when the change would affect the auto-documentation of the
        ' current picture.
        gfrmTheMainForm.mbEnableTheAddToReportButton = gfrmTheMainForm.mbEnableTheAddToReportButton And Not gfrmTheMainForm.InterpolationChangeWouldAffectAutoDocumetation(glPictureContent)
        gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

        ' The interview steps are rebuilt, because the set of visible steps can depend on the
        ' simulation choice recorded above.
        gfrmStepsWindow.SetupInterviewSteps(gclsInterview, gclsSelectionState.interview, glSteps, gbSADAFileHasHardData, ChemicalID > gclsDataQueryTools.NumberOfContaminants, gclsEventSupression, gclsSelectionState, gclsDataQueryTools.DataTypes(ChemicalID), gclsDataQueryTools.DataSubTypes(ChemicalID), gfrmGraphicsViewer.See3D1.Visible, gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis, gbThreeDimensional, glComboIndexToSampleDesignIDMapping(gclsStepForms.ChooseSampleDesign.cmbSampleDesigns.SelectedIndex), modMiscellaneousCode.DetermineIfWeShowBackgroundStepInMARSSIMAnalysis(gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign))

        gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, ChemicalID > gclsDataQueryTools.NumberOfContaminants, 0, gclsStepForms.ChooseSampleDesign.mlMethodForChoosingNumberOfSamples, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolLayerDesigns.CurrentLayerDesign, gclsStepForms, glPictureContent, gclsEnvironmentalPreferences)

        'User's changed the simulation method: must update the enabled controls.

        SetEnabledPropertiesForControls(gclsCanvasEvents, glComboIndexToSimulationMethodArray)
    End Sub

    ''' <summary>
    ''' Fills the stored-result combo with the names of the simulation results kept for
    ''' alChemicalID, sorted, and selects the first one. The combo is always emptied first.
    ''' </summary>
    Public Sub FillInTheStoredResultsComboBox(ByRef adbSADAFile As DAO.Database, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alChemicalID As Int32, ByRef acmbStoredModelComboBox As System.Windows.Forms.ComboBox)

        Dim iTemp As Object
        Dim lUB As Int32
        Dim clsSADAConstants As New clsSADAConstants
        Dim asResults() As String
        Dim asAlphabetizedListOfResults() As String

        'Turn error handling off in case we're going to query for something that's not going to be
        'there.  This is kludgey it will persist past this method and could bite us later on in
        'non-intuitive ways.
        On Error Resume Next

        ' The result list is 1-based, and slot 0 is not shown.
        aclsStoredModelResults.SimulationResults.ReturnListOfResultNamesForAGivenChemicalID(asAlphabetizedListOfResults, alChemicalID)

        ' If no list came back, GetUpperBound raises an error that the handler above skips. lUB
        ' then stays 0 and the combo stays empty.
        lUB = asAlphabetizedListOfResults.GetUpperBound(0)

        acmbStoredModelComboBox.Items.Clear()

        ' A list whose upper bound is 0 has no usable names, so nothing is added and no selection
        ' is made.
        If lUB > 0 Then
            Call SimpleAlphabetizeRoutine(adbSADAFile, asAlphabetizedListOfResults, asResults)
            For iTemp = 1 To lUB
                acmbStoredModelComboBox.Items.Add(asResults(iTemp))
            Next iTemp
            acmbStoredModelComboBox.SelectedIndex = 0
        End If


        clsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Only acts when the stored-result method is chosen. If the remembered result name is missing
    ''' or is not in the freshly filled combo, it tells the user and switches the scheme to the
    ''' method the message calls indicator simulation.
    ''' </summary>
    Public Sub DealWithAvailableStoredModelsAndTheGeospatialClass(ByRef alInterviewType As Int32, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acmbStoredModelComboBox As System.Windows.Forms.ComboBox)
        Dim clsSADAConstants As New clsSADAConstants
        Dim lIndex As Int32
        Dim strInformationString As String

        If aclsGeospatialParameters.ChosenSimulationScheme = clsSADAConstants.SimulationMethods.Type6SimulationChoiceForGuiComboBox Then

            strInformationString = "You had selected a stored simulation result that is not available under the current interview or may have been deleted: switching to indicator simulation."

            ' Nothing and an empty name get the general message. A real name that has gone missing
            ' gets a message that quotes it. For example, "RunA" absent from the combo is reported
            ' by name.
            If aclsGeospatialParameters.StoredSimulationResultName Is Nothing Then
                MsgBox(strInformationString)
                aclsGeospatialParameters.ChosenSimulationScheme = clsSADAConstants.SimulationMethods.Type8SimulationChoiceForGuiComboBox
            Else
                If aclsGeospatialParameters.StoredSimulationResultName = "" Then
                    MsgBox(strInformationString)
                    aclsGeospatialParameters.ChosenSimulationScheme = clsSADAConstants.SimulationMethods.Type8SimulationChoiceForGuiComboBox
                Else

                    strInformationString = "You had selected a stored simulation result called " & aclsGeospatialParameters.StoredSimulationResultName & ". This stored result is not available under the current interview or may have been deleted: switching to indicator simulation."

                    If Not acmbStoredModelComboBox.Items.Contains(aclsGeospatialParameters.StoredSimulationResultName) Then
                        MsgBox(strInformationString)
                        aclsGeospatialParameters.ChosenSimulationScheme = clsSADAConstants.SimulationMethods.Type8SimulationChoiceForGuiComboBox
                    End If
                End If
            End If

            ' Rechecked after the branches above: a surviving stored choice selects its own name,
            ' and a switched choice selects the first stored result if there is one.
            If aclsGeospatialParameters.ChosenSimulationScheme = clsSADAConstants.SimulationMethods.Type6SimulationChoiceForGuiComboBox Then
                lIndex = acmbStoredModelComboBox.Items.IndexOf(aclsGeospatialParameters.StoredSimulationResultName)
                acmbStoredModelComboBox.SelectedIndex = lIndex
            Else
                If acmbStoredModelComboBox.Items.Count > 0 Then acmbStoredModelComboBox.SelectedIndex = 0
            End If
        End If
        clsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Builds the 1-based map from combo position to method code for this chemical and fills the
    ''' method combo with matching labels. It then selects the entry for the stored scheme and
    ''' mirrors it into the selection state.
    ''' </summary>
    Public Sub FillInTheSimulationMethodComboBox(ByRef adbSADAFile As DAO.Database, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef acmbStoredModelComboBox As System.Windows.Forms.ComboBox, ByRef acmbSimulations As System.Windows.Forms.ComboBox, ByRef alChemicalID As Int32, ByRef alNumberOfContaminants As Int32, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alComboIndexToSimulationMethodArray() As Int32, ByRef aclsSelectionState As clsSelectionState)


        Dim II As Int32
        Dim bSimulationMatched As Boolean
        Dim bStoredResultsAreAvailable As Boolean
        Dim msLabels(8) As String
        Dim clsSADAConstants As New clsSADAConstants
        Dim lMax As Int32
        ' Order matters: the stored-result combo must be filled and the stored scheme checked
        ' against it before stored results are counted as available below.
        FillInTheStoredResultsComboBox(adbSADAFile, aclsStoredModelResults, aclsGeospatialParameters, alChemicalID, acmbStoredModelComboBox)

        Call DealWithAvailableStoredModelsAndTheGeospatialClass(28, aclsGeospatialParameters, acmbStoredModelComboBox)

        bStoredResultsAreAvailable = acmbStoredModelComboBox.Items.Count > 0

        ' The labels are indexed by method code, so each combo entry is msLabels at the value of
        ' the method placed at that position.
        msLabels(7) = "Sequential Gaussian Simulation"
        msLabels(8) = "Sequential Indicator Simulation"

        msLabels(6) = "Use stored result"

        acmbSimulations.Items.Clear()

        ' A chemical ID above the number of contaminants gets a single "Not applicable" entry
        ' mapped to code 0.
        If alChemicalID > alNumberOfContaminants Then
            lMax = 1
            ReDim alComboIndexToSimulationMethodArray(lMax)
            alComboIndexToSimulationMethodArray(1) = 0
            acmbSimulations.Items.Add("Not applicable")
            acmbSimulations.SelectedIndex = 0
        Else
            ' Real contaminants get two methods, or three when stored results exist. For example,
            ' with stored results, map(1..3) holds Type7, Type8, Type6 and the combo shows three
            ' labels.
            lMax = 2
            If bStoredResultsAreAvailable Then lMax = 3
            ReDim alComboIndexToSimulationMethodArray(lMax)




            alComboIndexToSimulationMethodArray(1) = clsSADAConstants.SimulationMethods.Type7SimulationChoiceForGuiComboBox
            alComboIndexToSimulationMethodArray(2) = clsSADAConstants.SimulationMethods.Type8SimulationChoiceForGuiComboBox
            If bStoredResultsAreAvailable Then alComboIndexToSimulationMethodArray(3) = clsSADAConstants.SimulationMethods.Type6SimulationChoiceForGuiComboBox

            For II = 1 To lMax
                acmbSimulations.Items.Add(msLabels(alComboIndexToSimulationMethodArray(II)))
            Next II
        End If

        bSimulationMatched = False
        ' Finds the first map entry equal to the stored scheme, selects combo position II - 1, and
        ' copies the scheme into the selection state.
        For II = 1 To lMax
            If aclsGeospatialParameters.ChosenSimulationScheme = alComboIndexToSimulationMethodArray(II) Then
                acmbSimulations.SelectedIndex = II - 1
                bSimulationMatched = True
                aclsSelectionState.GUISelectedSimulationChoice = aclsGeospatialParameters.ChosenSimulationScheme
                Exit For
            End If
        Next II

        'Could produce incorrect result immediately after program startup,
        'if the initialization data does not include a valid setting.
        If bSimulationMatched = False And alChemicalID <= alNumberOfContaminants Then

            ' Only real contaminants get this warning and fall back to map(1). For the "Not
            ' applicable" entry, position 0 is already selected above.
            Call MsgBox("You current choice (" & msLabels(aclsGeospatialParameters.ChosenSimulationScheme) & ") cannot be used with this analysis. Switching to the first valid modeling scheme (" & msLabels(alComboIndexToSimulationMethodArray(1)) & "). You may wish to switch to another valid model. Look under the step choose interpolation method (this step not visible for variance mapping as OK is the only valid interpolant).")
            'Shift to first element of the list.
            acmbSimulations.SelectedIndex = 0
            aclsSelectionState.GUISelectedSimulationChoice = alComboIndexToSimulationMethodArray(1)
        End If

    End Sub

    Public Sub ReadInTheSimulationMethodFromTheComboBox(ByRef aclsSelectionState As clsSelectionState, ByRef alComboIndexToSimulationMethodArray() As Int32)
        'The GUI-selected simulation choice of the selection state
        'is assigned (w/ discrete values) through this method.

        aclsSelectionState.GUISelectedSimulationChoice = alComboIndexToSimulationMethodArray(cmbInterpolationMethod.SelectedIndex + 1)
    End Sub

	Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
        ' The help topic is taken from the button's Tag.
        Call ShowHelpFile(Me, cmdStepHelp.Tag)
    End Sub

    Private Sub frmStepInterpolationChoice_Load(ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub frmStepInterpolationChoice_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Hide the window instead of closing it.

        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Enables the simulation controls. Every input is locked while a canvas event is in progress,
    ''' and the middle option is only available for the indicator method.
    ''' </summary>
    Public Sub SetEnabledPropertiesForControls(ByRef aclsCanvasEvents As clsCanvasEvents, ByRef alComboIndexToSimulationChoiceArray() As Int32)

        Dim clsSADAConstants As New clsSADAConstants

        'Enable or disable simulation controls.

        With Me
            .cmbInterpolationMethod.Enabled = Not aclsCanvasEvents.CanvasEventInProgress
            .cmbLowerTailOption.Enabled = Not aclsCanvasEvents.CanvasEventInProgress
            ' The middle combo must be set before SetEnabledPropertiesForIKTailControls runs,
            ' because that method reads .cmbMiddleOption.Enabled.
            .cmbMiddleOption.Enabled = Not aclsCanvasEvents.CanvasEventInProgress And alComboIndexToSimulationChoiceArray(cmbInterpolationMethod.SelectedIndex + 1) = clsSADAConstants.SimulationMethods.Type8SimulationChoiceForGuiComboBox
            .cmbUpperTailOption.Enabled = Not aclsCanvasEvents.CanvasEventInProgress
            .lblLowerTailOption.Enabled = Not aclsCanvasEvents.CanvasEventInProgress
            .lblMiddleOption.Enabled = Not aclsCanvasEvents.CanvasEventInProgress And alComboIndexToSimulationChoiceArray(cmbInterpolationMethod.SelectedIndex + 1) = clsSADAConstants.SimulationMethods.Type8SimulationChoiceForGuiComboBox
            .lblUpperTailOption.Enabled = Not aclsCanvasEvents.CanvasEventInProgress
            ' This label is enabled in every case, whatever the canvas state or method.
            .lblwpar.Enabled = True
            SetEnabledPropertiesForIKTailControls(aclsCanvasEvents)
        End With

        clsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Enables each parameter text box only when its option combo asks for a typed value: index 1
    ''' for all of them, and also index 3 for the upper tail. These are the same cases
    ''' CheckSimulationForm requires to be filled.
    ''' </summary>
    Public Sub SetEnabledPropertiesForIKTailControls(ByRef aclsCanvasEvents As clsCanvasEvents)

        Dim clsSADAConstants As New clsSADAConstants

        With Me
            .grpAdvanceSimulationOptions.Enabled = Not aclsCanvasEvents.CanvasEventInProgress
            .txtLowerTailParameter.Enabled = Not aclsCanvasEvents.CanvasEventInProgress And cmbLowerTailOption.SelectedIndex = 1
            ' The middle text box needs its combo enabled, index 1 chosen and the indicator method
            ' selected, with the method read through the global map.
            .txtMiddleParameter.Enabled = .cmbMiddleOption.Enabled And Not aclsCanvasEvents.CanvasEventInProgress And cmbMiddleOption.SelectedIndex = 1 And glComboIndexToSimulationMethodArray(cmbInterpolationMethod.SelectedIndex + 1) = clsSADAConstants.SimulationMethods.Type8SimulationChoiceForGuiComboBox
            .txtUpperTailParameter.Enabled = Not aclsCanvasEvents.CanvasEventInProgress And (cmbUpperTailOption.SelectedIndex = 1 Or cmbUpperTailOption.SelectedIndex = 3)
            .txtMinDataValue.Enabled = Not aclsCanvasEvents.CanvasEventInProgress And cmbMinDataOption.SelectedIndex = 1
            .txtMaxDataValue.Enabled = Not aclsCanvasEvents.CanvasEventInProgress And cmbMaxDataOption.SelectedIndex = 1

        End With

        clsSADAConstants = Nothing
    End Sub
    ''' <summary>
    ''' Toggles whether the advanced options are shown, then recomputes step visibility, because the
    ''' environmental preferences passed in carry that setting.
    ''' </summary>
    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click

        'EnvironmentalPreferences
        gclsEnvironmentalPreferences.ShowAdvancedSimulationOptions = Not gclsEnvironmentalPreferences.ShowAdvancedSimulationOptions
        SetAdvancedButtonText(gclsEnvironmentalPreferences)

        gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, ChemicalID > gclsDataQueryTools.NumberOfContaminants, 0, gclsStepForms.ChooseSampleDesign.mlMethodForChoosingNumberOfSamples, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolLayerDesigns.CurrentLayerDesign, gclsStepForms, glPictureContent, gclsEnvironmentalPreferences)
    End Sub

    ' aclsEnvironmentalPreferences is actually clsEnvironmentalPrefernces but used this way to allow us to declare it in the dev environment without
    ' having a reference to that DLL
    Private Sub SetAdvancedButtonText(ByVal aclsEnvironmentalPreferences)
        ' The button reads "Hide" while the advanced options are shown and "Advanced" while they
        ' are hidden.
        If aclsEnvironmentalPreferences.ShowAdvancedSimulationOptions Then
            cmdAdvanced.Text = "Hide"
        Else
            cmdAdvanced.Text = "Advanced"
        End If
    End Sub

    ''' <summary>
    ''' Changing any option combo re-runs the tail enabling, so its text box becomes editable as
    ''' soon as the option needs a value.
    ''' </summary>
    Private Sub cmbLowerTailOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLowerTailOption.SelectedIndexChanged
        SetEnabledPropertiesForIKTailControls(gclsCanvasEvents)
    End Sub

    Private Sub cmbMiddleOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMiddleOption.SelectedIndexChanged
        SetEnabledPropertiesForIKTailControls(gclsCanvasEvents)
    End Sub

    Private Sub cmbUpperTailOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUpperTailOption.SelectedIndexChanged
        SetEnabledPropertiesForIKTailControls(gclsCanvasEvents)
    End Sub

    Private Sub cmbMinDataOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMinDataOption.SelectedIndexChanged
        SetEnabledPropertiesForIKTailControls(gclsCanvasEvents)
    End Sub

    ''' <summary>
    ''' Picking position 1 here enables the custom maximum data value box, which CheckSimulationForm
    ''' then requires to be filled.
    ''' </summary>
    Private Sub cmbMaxDataOption_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMaxDataOption.SelectedIndexChanged
        SetEnabledPropertiesForIKTailControls(gclsCanvasEvents)
    End Sub
End Class
