' Drives the sample design step form. It maps the chosen design ID to a description label,
' rebuilds the interview steps and dependent step forms when the design changes, and validates or
' tidies the radial design inputs. Most handlers first check
' mbThisFormIsPermittedToRespondToEvents, so changes made while that flag is False leave shared
' state untouched. Choices are written into globals such as gclsNewSampleDesignParameters,
' gclsSelectionState and gfrmStepsWindow for other forms to read. Judgmental designs are stored as
' tables in the SADA file and as a name array, and a delete updates both and then refills the
' combo box.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing
Partial Public Class frmStepSampleDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the description label from a numeric design ID. An ID that matches no Case leaves the
    ''' label showing its previous text. For example, 7 gives the random placement text and 19 the
    ''' grid text.
    ''' </summary>
    Public Sub SetSampleDesignDescription(ByRef alSampleDesign As Integer)

        Dim clsConstants As New clsSADAConstants
        Dim lZoneCounter As Integer
        Dim clsDesigns As clsSampleDesigns

        clsDesigns = clsConstants.SamplingDesigns
        Select Case alSampleDesign
            Case 14
                lblSampleDesignDescription.Text = "Place samples in areas of highest modeled values."
            Case 26
                lblSampleDesignDescription.Text = "MARSSIM method for placing samples in a rectangular or triangular grid."
            Case 28
                lblSampleDesignDescription.Text = "Locates samples where soft or prior data indicates most uncertainty of exceeding the decision criteria."
            Case 27
                lblSampleDesignDescription.Text = "Locates samples where soft or prior data values are highest."
            Case 3
                lblSampleDesignDescription.Text = "Locates samples where interpolant's estimates are closest to decision criteria."
            Case 1
                lblSampleDesignDescription.Text = "Store and recall previous sample designs."
            Case 5
                lblSampleDesignDescription.Text = "Locates samples in largest spatial gaps."
            Case 6
                lblSampleDesignDescription.Text = "User places samples where they wish by clicking on the map."
            Case 7
                lblSampleDesignDescription.Text = "Random placement of samples."
            Case 8
                lblSampleDesignDescription.Text = "Pseudo grid approach where a sample is randomly located within each grid cell."
            Case 9
                lblSampleDesignDescription.Text = "Samples in a radial fashion around samples that exceed decision criteria."
            Case 11
                lblSampleDesignDescription.Text = "Calculates smallest hot spot that can be detected with a given probability and grid size."
            Case 25
                lblSampleDesignDescription.Text = "Calculates search grids based on prior knowledge about site conditions."
            Case 12
                lblSampleDesignDescription.Text = "Calculates probability of missing a hot spot of known size with specified grid."
            Case 13
                lblSampleDesignDescription.Text = "Calculates likelihood of missing a hot spot of known size in three dimensional space with specified grid."
            Case 18
                lblSampleDesignDescription.Text = "Calculates grid design given desired probability and hot spot size."
            Case 19
                lblSampleDesignDescription.Text = "Places samples in a rectangular or triangular grid."
            Case 21
                lblSampleDesignDescription.Text = "Samples in areas of low local sample density."
            Case 22
                lblSampleDesignDescription.Text = "Samples in areas of high local sample variance."
            Case 23
                lblSampleDesignDescription.Text = "Samples in areas of local negative correlation."
            Case 29
                lblSampleDesignDescription.Text = "User designs the entire sample grid."
            Case 30
                lblSampleDesignDescription.Text = "User designs the entire sample grid. Samples are randomly placed within each cell."
        End Select

        clsDesigns = Nothing
        clsConstants = Nothing

    End Sub

    Private Sub chkCoreSample_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCoreSample.CheckStateChanged

        If mbThisFormIsPermittedToRespondToEvents Then
            ' CheckState.Checked has the value 1, so CoreSample becomes True only when the box is
            ' fully checked.
            gclsNewSampleDesignParameters.CoreSample = chkCoreSample.CheckState = 1
        End If

    End Sub

    Private Sub chkNewSampleSeparation_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNewSampleSeparation.CheckStateChanged
        Dim lConstants As New clsSADAConstants


        If mbThisFormIsPermittedToRespondToEvents Then


            ' ANDing with the current flag means a toggle can only turn the add-to-report button
            ' off. It goes off when the picture shows the new sample map and stays unchanged
            ' otherwise; the main form then refreshes its menus and toolbar.
            gfrmTheMainForm.mbEnableTheAddToReportButton = gfrmTheMainForm.mbEnableTheAddToReportButton And glPictureContent <> clsPictureTypes.NewSampleMap
            gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()

        End If


        lConstants = Nothing

    End Sub

    Private Sub chkSimulatedSampling_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSimulatedSampling.CheckStateChanged

        If mbThisFormIsPermittedToRespondToEvents Then
            ' As with the core sample box, only the Checked state (value 1) sets simulated
            ' sampling.
            mbSimulatedSampling = (chkSimulatedSampling.CheckState = 1)
        End If

    End Sub

    Private Sub cmbJudgementalDesign_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbJudgementalDesign.SelectedIndexChanged

        If mbThisFormIsPermittedToRespondToEvents Then

            ' The tooltip repeats the selected name so long design names that the combo box cuts
            ' off can still be read.
            ToolTip1.SetToolTip(cmbJudgementalDesign, cmbJudgementalDesign.Text)
            gclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName = cmbJudgementalDesign.Text

            ' "(New)" is the placeholder for a design not yet saved, so only an existing stored
            ' design is shown at once through the steps window's Show Me handler.
            If cmbJudgementalDesign.Text <> "(New)" Then
                gfrmStepsWindow.cmdShowMe_Click(gfrmStepsWindow.cmdShowMe, New System.EventArgs())
            End If

            ' A design can be deleted only when a stored one is selected, never for the "(New)"
            ' placeholder.
            cmdDeleteJudgmentalDesign.Enabled = (cmbJudgementalDesign.Text <> "(New)")
        End If

    End Sub

    ''' <summary>
    ''' Works out the radial spacing from either an angle (1 to 180 degrees) or a count (at least
    ''' 2), then passes the spacing and a centring offset to DrawAngle. Invalid input shows a
    ''' message and clears the text box.
    ''' </summary>
    Private Sub cmbPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim ldAngle As Double

        If mbThisFormIsPermittedToRespondToEvents Then

            If rbtnAngle.Checked Then
                If IsNumeric(txtbxUserAngle.Text) Then
                    ldAngle = CDbl(txtbxUserAngle.Text)
                    If ldAngle >= 1 And ldAngle <= 180 Then
                        mdRadialAngle = ldAngle
                        ' The offset is half of what remains after filling 360 degrees with whole
                        ' spacings. For example, an angle of 50 gives 360 Mod 50 = 10 and an
                        ' offset of 5.
                        mdAngleOffset = (360 Mod mdRadialAngle) / 2
                        DrawAngle(mdRadialAngle, mdAngleOffset)
                    Else
                        MsgBox("The Angle must be between 1 & 180 degrees")
                        txtbxUserAngle.Text = ""
                    End If
                Else
                    MsgBox("The Angle must be numeric.")
                    txtbxUserAngle.Text = ""
                End If
            Else
                If IsNumeric(txtbxUserNumber.Text) Then
                    ldAngle = CDbl(txtbxUserNumber.Text)
                    If ldAngle >= 2 Then
                        ' A count is turned into equal spacing. For example, 4 samples give 90
                        ' degrees, and 360 Mod 90 = 0 gives no offset.
                        mdRadialAngle = 360 / ldAngle
                        mdAngleOffset = (360 Mod mdRadialAngle) / 2
                        DrawAngle(mdRadialAngle, mdAngleOffset)
                    Else
                        MsgBox("The number must be greater than or equal to 2.")
                        txtbxUserNumber.Text = ""
                    End If
                Else
                    MsgBox("The Number must be numeric.")
                    txtbxUserNumber.Text = ""
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Checks the radial inputs and reports the first problem in a message. abProceed is only ever
    ''' set to False here, so the caller must set it to True before the call. The angle or count is
    ''' checked only when rbtnUserDefined is checked; the step distance is always checked.
    ''' </summary>
    Public Sub CheckRadialNestedParameters(ByRef abProceed As Boolean)

        If rbtnUserDefined.Checked = True Then
            If rbtnAngle.Checked = True Then 'user defined angle for radial design option

                ' Comparison operators of equal precedence are evaluated left to right, so this
                ' reads (Text = "") <> True, meaning the box is not empty.
                If txtbxUserAngle.Text = "" <> True Then
                    If IsNumeric(txtbxUserAngle.Text) = False Then
                        MsgBox("The angle for radial sample designs must be numeric.")
                        abProceed = False
                        Exit Sub
                    Else
                        If CDbl(txtbxUserAngle.Text) < 1 Or CDbl(txtbxUserAngle.Text) > 180 Then
                            MsgBox("The angle for radial sample designs must be greater than or equal to 1 and less than or equal to 180.")
                            abProceed = False
                            Exit Sub
                        End If
                    End If
                Else
                    MsgBox("The angle for radial sample designs must be numeric.")
                    abProceed = False
                    Exit Sub
                End If
            Else
                If txtbxUserNumber.Text = "" <> True Then
                    If IsNumeric(txtbxUserNumber.Text) = False Then
                        MsgBox("The number of samples for radial sample design must be numeric.")
                        abProceed = False
                        Exit Sub
                    Else
                        ' Any numeric value of 2 or more passes, fractions included, matching the
                        ' lower bound used in cmbPreview_Click.
                        If CDbl(txtbxUserNumber.Text) < 2 Then
                            MsgBox("The number of samples for radial sample design must be at least two.")
                            abProceed = False
                            Exit Sub
                        End If

                    End If
                Else
                    MsgBox("The number of samples for radial sample design must be numeric.")
                    abProceed = False
                    Exit Sub
                End If
            End If
        End If
        If txtbxDistFixed.Text = "" <> True Then
            If IsNumeric(txtbxDistFixed.Text) = False Then
                MsgBox("The step distance for radial design must be numeric.")
                abProceed = False
                Exit Sub
            Else
                ' A zero or negative step would make no radial progress, so only positive
                ' distances are accepted. No Exit Sub is needed here because nothing follows.
                If CDbl(txtbxDistFixed.Text) <= 0 Then
                    MsgBox("The step distance for radial design must be greater than zero.")
                    abProceed = False
                Else

                End If
            End If
        Else
            MsgBox("The step distance for radial design must be numeric.")
            abProceed = False
        End If

    End Sub

    ''' <summary>
    ''' Clears any radial text box holding non-numeric text. Empty and numeric entries are left as
    ''' they are, so a later CheckRadialNestedParameters call reports an empty box rather than bad
    ''' text.
    ''' </summary>
    Public Sub CleanUpRadialNestedParameters()

        If txtbxUserAngle.Text = "" = False Then
            If IsNumeric(txtbxUserAngle.Text) = False Then
                txtbxUserAngle.Text = ""
            End If
        End If

        If txtbxUserNumber.Text = "" = False Then
            If IsNumeric(txtbxUserNumber.Text) = False Then
                txtbxUserNumber.Text = ""
            End If
        End If

        If txtbxDistFixed.Text = "" = False Then
            If IsNumeric(txtbxDistFixed.Text) = False Then
                txtbxDistFixed.Text = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Receives the spacing and offset in degrees from cmbPreview_Click.
    ''' </summary>
    Public Sub DrawAngle(ByVal adAngle As Double, ByVal adOffset As Double)

    End Sub

    Private Sub cmbSampleDesigns_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSampleDesigns.SelectedIndexChanged
        SetupTheFormForAParticularDesign()
    End Sub

    ''' <summary>
    ''' Turns the combo selection into a design ID through glComboIndexToSampleDesignIDMapping, then
    ''' rebuilds everything that depends on that ID: the interpolation step, the interview steps,
    ''' the visible step forms, the grid spec option, the hot spot and Wilcoxon/sign test controls,
    ''' the help context and the layer design.
    ''' </summary>
    Public Sub SetupTheFormForAParticularDesign()
        Dim lZone As Integer
        Dim clsGeospat As clsGeospatialParameters
        Dim clsLayerConstants As New clsLayerConstants

        ' The form layout is arranged even while event handling is suppressed, provided the
        ' mapping exists and an item is selected. Everything inside the next If runs only when
        ' events are permitted.
        If Not glComboIndexToSampleDesignIDMapping Is Nothing Then
            If cmbSampleDesigns.SelectedIndex <> -1 Then
                mlSamplingChoice = glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex)
                OrganizeFormForSpecificSampleDesign(mlSamplingChoice)
            End If
        End If

        If mbThisFormIsPermittedToRespondToEvents Then

            ToolTip1.SetToolTip(cmbSampleDesigns, cmbSampleDesigns.Text)

            mlSamplingChoice = glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex)
            gclsSelectionState.GUISelectedSampleChoice = mlSamplingChoice

            'this only needs to be executed if a chemical is selected
            If ChemicalID > 0 Then
                With gclsStepForms.ChooseInterpolationScheme
                    Call .UpdateFormWithSelectionSpecificParameters(gclsStepForms.ChooseInterpolationScheme.cmbInterpolationMethod, ChemicalID, gclsDataQueryTools.NumberOfContaminants, gcolGeospatialParameters.Item(CStr(ChemicalID)), gbThreeDimensional, gclsSelectionState.interview, mlSamplingChoice, glComboIndexToInterpolationMethodArray, gcolGeospatialParameters.UseSamePercentileValueForAllContaminants, gclsDataQueryTools.SADAFile, gclsStoredModelResults, gclsSelectionState, gclsDataQueryTools.ContaminantNames, gclsDataQueryTools.ContaminantMayBeIncluded, gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.NumberOfMediaContaminants, gclsDataQueryTools.MediaData, glComboIndexToStoredResultChemicalID, gclsDataQueryTools.DataSubTypes(ChemicalID))
                End With

                With gfrmStepsWindow
                    Call .SetupInterviewSteps(gclsInterview, gclsSelectionState.interview, glSteps, gbSADAFileHasHardData, (ChemicalID > gclsDataQueryTools.NumberOfContaminants), gclsEventSupression, gclsSelectionState, gclsDataQueryTools.DataTypes(ChemicalID), gclsDataQueryTools.DataSubTypes(ChemicalID), gfrmGraphicsViewer.See3D1.Visible, gclsDataQueryTools.MediaData.MediaId, gclsAnalysisTypes.SelectedAnalysis, gbThreeDimensional, glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex), (DetermineIfWeShowBackgroundStepInMARSSIMAnalysis(gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign) = True))

                End With
            Else
                With gfrmStepsWindow
                    ' With no chemical selected, the media ID and selected analysis are passed as
                    ' 0 and the three-dimensional flag as False, instead of the current values
                    ' used in the branch above.
                    Call .SetupInterviewSteps(gclsInterview, gclsSelectionState.interview, glSteps, gbSADAFileHasHardData, (ChemicalID > gclsDataQueryTools.NumberOfContaminants), gclsEventSupression, gclsSelectionState, gclsDataQueryTools.DataTypes(ChemicalID), gclsDataQueryTools.DataSubTypes(ChemicalID), gfrmGraphicsViewer.See3D1.Visible, 0, 0, False, glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex), (DetermineIfWeShowBackgroundStepInMARSSIMAnalysis(gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign) = True))

                End With
            End If

            SetSampleDesignDescription(mlSamplingChoice)


            If ChemicalID > 0 Then
                Call gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, (ChemicalID > gclsDataQueryTools.NumberOfContaminants), glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex), mlMethodForChoosingNumberOfSamples, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolLayerDesigns.CurrentLayerDesign, gclsStepForms, glPictureContent, gclsEnvironmentalPreferences)
                If (mbHoldGridSpecBySizeChoice) Then
                    optGridSpecBySize.Checked = True
                Else
                    optGridSpecByNumber.Checked = True
                End If
            Else
                Call gclsInterview.SetVisiblePropertiesForStepID(gclsSelectionState, False, glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex), mlMethodForChoosingNumberOfSamples, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gcolLayerDesigns.CurrentLayerDesign, gclsStepForms, glPictureContent, gclsEnvironmentalPreferences)
            End If
            ' Restores the grid spec option (by size or by number) the user chose before, because
            ' rebuilding the steps may have changed which option is set.
            If (mbHoldGridSpecBySizeChoice) Then
                optGridSpecBySize.Checked = True
            Else
                optGridSpecByNumber.Checked = True
            End If

            ' The True argument means no canvas event is in progress, so hot spot and test
            ' controls are enabled only while the user is not working on the map.
            Call SetEnableDisableForHotSpotSearchDesigns(gclsCanvasEvents.CanvasEventInProgress = False)
            Call DetermineEnableAndDisablePropertyForWilcoxonAndSignTestOptions(glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex), gclsCanvasEvents.CanvasEventInProgress = False)

        End If
        ' Fallback for when the gated block above did not set a design, for example while events
        ' are suppressed: the ID is read from the current combo index so the description and help
        ' context still match the list.
        If mlSamplingChoice = 0 And cmbSampleDesigns.Items.Count >= 1 Then
            mlSamplingChoice = glComboIndexToSampleDesignIDMapping(cmbSampleDesigns.SelectedIndex)
            SetSampleDesignDescription(mlSamplingChoice)
        End If
        Call SetHelpContextIdBasedOnSampleDesign(mlSamplingChoice)
        gclsSelectionState.GUISelectedSampleChoice = mlSamplingChoice


        ' Geospatial parameters are keyed by the chemical ID as a string. Without a chemical, a
        ' fresh default instance is passed so the layer design check still gets an object.
        If ChemicalID > 0 Then
            clsGeospat = gcolGeospatialParameters.Item(CStr(ChemicalID))
        Else
            clsGeospat = New clsGeospatialParameters
        End If

        With gclsStepForms.SetEmptyFileExtents
            ' Lets the empty-file-extents step swap the current layer design if it no longer suits
            ' the chosen sample design, MARSSIM design and analysis.
            Call .DetermineIfTheSelectedLayerDesignIsTheRightOneAndChangeItIfNot(gcolLayerDesigns, gsLayerDesignComboBoxToClassArray, gclsAnalysisTypes, gclsSelectionState, gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, gclsStoredModelResults, clsGeospat, gclsResult, ChemicalID, gclsCanvasEvents, mclsSADAConstants, gclsDataQueryTools.DataSubTypes(ChemicalID))
        End With


    End Sub

    Private Sub cmbSimpleGridStyle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSimpleGridStyle.SelectedIndexChanged

        If mbThisFormIsPermittedToRespondToEvents Then
            ToolTip1.SetToolTip(cmbSimpleGridStyle, cmbSimpleGridStyle.Text)
        End If

    End Sub

    Private Sub cmbxGridType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbxGridType.SelectedIndexChanged

        If mbThisFormIsPermittedToRespondToEvents Then
            ' A new grid type can change which hot spot search controls apply, so their enabled
            ' state is worked out again.
            Call SetEnableDisableForHotSpotSearchDesigns(gclsCanvasEvents.CanvasEventInProgress = False)
        End If

    End Sub

    ''' <summary>
    ''' Computes a default grid over the site's easting/northing bounding box. The size and number
    ''' text boxes are filled only when CalculateDefaultGridParameters reports that it found specs.
    ''' </summary>
    Private Sub cmdCalculateDefaultSampleGrid_Click()

        Dim clsNewGridSpecs As New clsGridDefinition
        Dim lbSpecsFound As Boolean

        Call CalculateDefaultGridParameters(gclsSiteBoundaries.EastingMinimum, gclsSiteBoundaries.NorthingMinimum, gclsSiteBoundaries.EastingMaximum, gclsSiteBoundaries.NorthingMaximum, clsNewGridSpecs, lbSpecsFound)

        If lbSpecsFound Then
            Call FillInGridSpecs(clsNewGridSpecs, optGridSpecBySize, optGridSpecByNumber, txtSizeEasting, txtSizeNorthing, txtNumberEasting, txtNumberNorthing)
        End If


    End Sub

    Private Sub cmdDeleteJudgmentalDesign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteJudgmentalDesign.Click

        Dim lMsgBoxAnswer As Integer
        Dim I, lUBound As Integer
        Dim lbFileContainsAUsersDefinedSamplingScheme As Boolean

        If mbThisFormIsPermittedToRespondToEvents Then
            lMsgBoxAnswer = MsgBox("Are you sure you want to delete " & gclsNewSampleDesignParameters.CurrentUserDefinedSampleDesignName & "?", MsgBoxStyle.YesNo)
            If lMsgBoxAnswer = MsgBoxResult.Yes Then
                ' Each judgmental design is stored in the SADA file as a table named by the design
                ' name plus "sdaSampleDesign", so deleting that table removes the saved samples.
                Call gclsDataQueryTools.SADAFile.TableDefs.Delete(cmbJudgementalDesign.Text & "sdaSampleDesign")
                lUBound = UBound((gclsNewSampleDesignParameters.JudgmentalDesignNames))
                ' Moves each later name down one slot, overwriting the name at array index
                ' SelectedIndex + 1; the ReDim then drops the last slot, shrinking the array by
                ' one.
                For I = cmbJudgementalDesign.SelectedIndex + 1 To cmbJudgementalDesign.Items.Count - 1
                    gclsNewSampleDesignParameters.JudgmentalDesignNames(I) = gclsNewSampleDesignParameters.JudgmentalDesignNames(I + 1)
                Next I
                ReDim Preserve gclsNewSampleDesignParameters.JudgmentalDesignNames(lUBound - 1)
            End If


            ' The combo box is refilled and the user-defined samples rebuilt even if the user
            ' answered No, so the list always matches the current name array.
            Call FillInTheJudgementalComboBox(gclsNewSampleDesignParameters.JudgmentalDesignNames, "(New)")
            With gclsDataQueryTools
                Call ConstructUserDefinedSamples(.SADAFile, gclsNewSampleDesignParameters.JudgmentalDesignNames, lbFileContainsAUsersDefinedSamplingScheme)
            End With
        End If

    End Sub

    Public Sub cmdEditJudgmentalDesign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditJudgmentalDesign.Click

        If mbThisFormIsPermittedToRespondToEvents Then

            ' Toggles the map between adding judgmental points and normal mode, so pressing the
            ' button again ends editing.
            gclsCanvasEvents.AddingJudgmentalPoints = Not gclsCanvasEvents.AddingJudgmentalPoints

            EditJudgmentalSamples()

        End If

    End Sub

    Public Sub EditJudgmentalSamples()

        HandleNewAndExistingJudgmentalEditing()

    End Sub

    Private Sub cmdShow_Click()
        Dim clsErrorMessage As clsErrorReport

        ' Asks the steps window to produce and show results for the current settings at once.
        Call gfrmStepsWindow.ShowResultsNow(clsErrorMessage)

    End Sub

    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
        Dim sTemp As String
        With cmdStepHelp
            ' The help topic key is kept in the button's Tag. It is written back after the call so
            ' any change ShowHelpFile makes to the variable is kept.
            sTemp = .Tag
            Call ShowHelpFile(Me, sTemp)
            .Tag = sTemp
        End With
    End Sub

    Private Sub frmStepSampleDesign_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmStepSampleDesign_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed

    End Sub

End Class
