' Checks the correlation model grid and handles the controls of the correlation-modeling step
' form. One routine checks a single model column of the correlation model grid. The event handlers
' deal with the cutoff, direction, cutoff-editor, rose, help and autofit controls. The handlers
' that change the cutoff call LoadFormParameters while glCutoffCounter still holds the cutoff on
' display, and only then move glCutoffCounter and refill the cone form from gcolVariographySets.
' The flag mbThisFormIsPermittedToRespondToEvents is shared state: the cutoff handler does nothing
' while it is False, and the cutoff-editor handler clears it while the cutoff combo is refilled.
' Direction index 3 blocks the rose and autofit actions, and ClearTheForm resets the form to that
' index with blank grids.
Partial Public Class frmStepCorrelationModeling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks rows 0 to 6 of grid column alModelColumn in a fixed order (major range, minor range,
    ''' angle, contribution, Z angle, Z range, rotation) and stops at the first bad cell: it sets
    ''' ErrorID to -1, shows the message and exits. ErrorID is written only on failure, so a caller
    ''' must start from its no-error value to recognise a pass. On an early exit the appended
    ''' location stays in ErrorLocation; only a full pass trims it.
    ''' </summary>
    Public Sub CheckCorrelationModelParametersForParticularModel(ByRef alModelColumn As Integer, ByRef abThreeDimensional As Boolean, ByRef aclsErrorReport As clsErrorReport)

        Dim lsTemp As String

        '=========================================================================
        ' Purpose: sub to check that range, azimuth, and dip parameters for the 
        '          specified correlation model are within the limits.  If not, return
        '          a warning message and the appropriate error id so that "OK" has not
        '          been chosen on the form yet.

        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation _
            & "\CheckCorrelationModelParametersForParticularModel"
        ' Each cell goes through the same three tests in order (empty, then IsNumeric, then a
        ' range test), so CDbl is only reached on text that IsNumeric accepted.
        lsTemp = grdCorrelationModelParameters.Item(CShort(0), CShort(alModelColumn))
        If lsTemp = vbNullString Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Empty value for correlation model major range."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        If Not IsNumeric(lsTemp) Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Non numeric value exists for correlation model major range."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        ' Zero is rejected as well as negatives: a major range of 0 fails here, while 0.001
        ' passes.
        If CDbl(lsTemp) <= 0 Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Major range for correlation model must be greater than zero."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        lsTemp = grdCorrelationModelParameters.Item(CShort(1), CShort(alModelColumn))
        If lsTemp = vbNullString Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Empty value for correlation model minor range."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        If Not IsNumeric(lsTemp) Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Non numeric value exists for correlation model minor range."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        If CDbl(lsTemp) <= 0 Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Minor range for correlation model must be greater than zero."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        ' Both cells were already proven numeric above, so they are re-read and converted
        ' directly. Equal ranges pass: major 100 with minor 150 fails here, but major 100 with
        ' minor 100 passes.
        If CDbl(grdCorrelationModelParameters.Item(CShort(1), CShort(alModelColumn))) > CDbl(grdCorrelationModelParameters.Item(CShort(0), CShort(alModelColumn))) Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Minor range must be less than or equal to major range for a given model."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If

        lsTemp = grdCorrelationModelParameters.Item(CShort(2), CShort(alModelColumn))
        If lsTemp = vbNullString Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is an empty value for correlation model parameter Angle."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        If Not IsNumeric(lsTemp) Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is a non-numeric value for correlation model parameter Angle."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        ' Both bounds are inclusive: 0 and 180 pass, while -1 or 180.5 fail.
        If CDbl(lsTemp) < 0 Or CDbl(lsTemp) > 180 Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Correlation model angles must be between 0 and 180 degrees."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If

        lsTemp = grdCorrelationModelParameters.Item(CShort(3), CShort(alModelColumn))
        If lsTemp = vbNullString Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is an empty value for correlation model parameter Contribution."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        If Not IsNumeric(lsTemp) Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is a non-numeric value for correlation model parameter Contribution."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        ' As with the ranges, a contribution of exactly 0 fails.
        If CDbl(lsTemp) <= 0 Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Correlation model contribution must be greater than 0."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If

        lsTemp = grdCorrelationModelParameters.Item(CShort(4), CShort(alModelColumn))
        If lsTemp = vbNullString Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is an empty value for correlation model parameter Z Angle."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        If Not IsNumeric(lsTemp) Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is a non-numeric value for correlation model parameter Z Angle."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        ' The Z angle uses the opposite sign from the other angles: -90 and both ends, 0 and -180,
        ' pass, while 10 or -181 fail.
        If CDbl(lsTemp) > 0 Or CDbl(lsTemp) < -180 Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Correlation model Z angles must be between 0 and -180 degrees."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If

        lsTemp = grdCorrelationModelParameters.Item(CShort(5), CShort(alModelColumn))
        If lsTemp = vbNullString Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is an empty value for correlation model parameter Z Range."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        If Not IsNumeric(lsTemp) Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is a non-numeric value for correlation model parameter Z Range."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        ' The Z range follows the same strictly positive rule as the horizontal ranges.
        If CDbl(lsTemp) <= 0 Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Correlation model Z Range must be greater than zero."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If

        lsTemp = grdCorrelationModelParameters.Item(CShort(6), CShort(alModelColumn))
        If lsTemp = vbNullString Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is an empty value for correlation model parameter Rotation."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        If Not IsNumeric(lsTemp) Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "There is a non-numeric value for correlation model parameter Rotation."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If
        ' Rotation has the same inclusive 0 to 180 range as the angle in row 2.
        If CDbl(lsTemp) < 0 Or CDbl(lsTemp) > 180 Then
            aclsErrorReport.ErrorID = -1
            aclsErrorReport.ErrorDescription = "Correlation model Rotation must be between 0 and 180 degrees."
            MsgBox(aclsErrorReport.ErrorDescription)
            Exit Sub
        End If

        ' Reached only when every row passed; it removes as many characters from the end of
        ' ErrorLocation as g_csEOLError holds.
        aclsErrorReport.ErrorLocation = _
            Microsoft.VisualBasic.Left(aclsErrorReport.ErrorLocation, Len(aclsErrorReport.ErrorLocation) - Len(g_csEOLError))

    End Sub

    ''' <summary>
    ''' Does nothing while mbThisFormIsPermittedToRespondToEvents is False, so code that refills
    ''' cmbCutoff can keep this handler from running.
    ''' </summary>
    Private Sub cmbCutoff_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCutoff.SelectedIndexChanged

        '=====================================================================
        ' Purpose: Reload the semivariogram parameters for the cutoff selected.
        If mbThisFormIsPermittedToRespondToEvents = True Then
            ' Called while glCutoffCounter still holds the cutoff that was on display. Afterwards
            ' the zero-based combo index plus 1 is looked up in the one-based map, so selecting
            ' the first item (index 0) reads element 1.
            LoadFormParameters(gcolVariographySets, gclsStepForms, True, glCutoffCounter, glCorrelationModelStructureIDIndex, _
                mlPrimaryVariableID, mlSecondaryVariableID, mclsSADAConstants)
            'Identify new cutoff index.
            glCutoffCounter = mlComboIndexToIndicatorCutoffIndex_OneBased(cmbCutoff.SelectedIndex + 1)
            'Reset form values.
            FillInVariographyCurrentVariographyParameters( _
                gcolVariographySets, _
                glCutoffCounter, _
                gclsSelectionState, _
                mlPrimaryVariableID, _
                mlSecondaryVariableID, _
                glCorrelationModelStructureIDIndex, _
                gbShowNumberOfPairedPoints, _
                gbShowZeroValuedPoints, _
                gbShowZeroPairedPoints, _
                mclsSADAConstants)

            ' Runs after the parameters are refilled, using the new glCutoffCounter and the SADA
            ' file held by gclsDataQueryTools.
            FillInValidSemiVariographyResults( _
                gcolVariographySets, _
                mlPrimaryVariableID, _
                mlSecondaryVariableID, _
                glCutoffCounter, _
                gclsDataQueryTools.SADAFile)
        End If

    End Sub


    ''' <summary>
    ''' Looks up the variography set for the primary and secondary variable IDs and hands it, with
    ''' the cutoff, the structure indexes and the three display flags, to FillInConeForm, which
    ''' fills the form from it.
    ''' </summary>
    Public Sub FillInVariographyCurrentVariographyParameters( _
        ByRef acolVariographySets As colVariographySets, _
        ByRef alCutoffCounter As Integer, _
        ByRef aclsSelectionState As clsSelectionState, _
        ByRef alPrimaryVariableID As Integer, _
        ByRef alSecondaryVariableId As Integer, _
        ByRef alCorrelationModelStructureIDIndex() As Integer, _
        ByRef abShowNumberOfPairedPoints As Boolean, _
        ByRef abShowZeroValuedPoints As Boolean, _
        ByRef abShowZeroPairedPoints As Boolean, _
        ByRef aclsSADAConstants As clsSADAConstants)

        '=================================================================
        ' Purpose: this routine fills in the current variogram parameters
        '   in the form object, and the current variography parameters
        '   object.  The unique definition is requested.  The cone object
        '   sometimes resets the contents of the variogram parameters object to
        '   be the parameters in the default (isotropic) direction.  In fitting,
        '   we want the parameters that match the parameters of the cone object.
        With Me
            .FillInConeForm(alCutoffCounter, alCorrelationModelStructureIDIndex, abShowNumberOfPairedPoints, _
                abShowZeroValuedPoints, abShowZeroPairedPoints, acolVariographySets(alPrimaryVariableID, alSecondaryVariableId, ""), aclsSADAConstants)
        End With

    End Sub

    ''' <summary>
    ''' Index 2 and index 3 both disable cmdRose, and every other index enables it; so when
    ''' ClearTheForm changes the direction to index 3, the rose button ends up disabled.
    ''' </summary>
    Private Sub cmbDirection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDirection.SelectedIndexChanged

        '=================================================================
        ' Purpose: Rose diagram button may only be clicked if a
        '          variogram direction is selected.
        If cmbDirection.SelectedIndex = 2 Or cmbDirection.SelectedIndex = 3 Then
            cmdRose.Enabled = False
        Else
            cmdRose.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Opens the cutoff editor on the current variable pair's variography set, then rebuilds the
    ''' cutoff combo and the cone form from that set once the editor is unloaded.
    ''' </summary>
    Private Sub cmdEditIndicatorCutoffs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditIndicatorCutoffs.Click

        '=================================================================
        ' Purpose: Show the Edit Indicator Cutoffs form

        Dim lclsDataSpatialExtent As New clsDataSpatialExtent
        Dim lclsStoredResult As New clsStoredModelResults
        Dim lclsInformationSet As clsInformationSet

        Dim lclsIndicatorVariographyInfo As clsVariographyCutoff
        Dim lfrmIndicatorCutoffEditor As frmIndicatorCutoffEditor

        'There may be an error here where cutoffs can be added, but cmbcutoffs may not
        '  have matched.  Exit sub if mlComboIndexTo...() is empty.
        If cmbCutoff.Items.Count = 0 Then Exit Sub

        ' Called before the editor can change the cutoffs, while glCutoffCounter still names the
        ' cutoff on display.
        LoadFormParameters(gcolVariographySets, gclsStepForms, True, glCutoffCounter, glCorrelationModelStructureIDIndex, _
                mlPrimaryVariableID, mlSecondaryVariableID, mclsSADAConstants)

        lfrmIndicatorCutoffEditor = New frmIndicatorCutoffEditor

        ' For the two update interviews, the sampled data come from loading the currently selected
        ' secondary chemical into a fresh information set; every other interview reuses the
        ' primary information set that is already loaded.
        If gclsSelectionState.interview = clsInterviewTypes.UpdateProbabilityInterview Or gclsSelectionState.interview = clsInterviewTypes.UpdateGeobayesianVarianceInterview Then
            ' In other programs last loaded primary variable was left loaded;
            ' In this program the indicator variable is loaded instead.
            lclsInformationSet = New clsInformationSet

            lclsIndicatorVariographyInfo = gcolVariographySets.Item(CurrentlySelectedPrimaryChemicalID, CurrentlySelectedSecondaryChemicalID, vbNullString).Item(glCutoffCounter)
            LoadANewContaminant(gclsDataQueryTools, CurrentlySelectedSecondaryChemicalID, True, 0, Nothing, lclsDataSpatialExtent, gclsStoredModelResults, lclsInformationSet)
        Else
            'For most other programs the information set is already the last information set loaded.
            lclsInformationSet = gcolInformationSets.PrimaryInformationSet()
        End If


        ' The editor receives the easting, northing, depth, value and include arrays of the chosen
        ' information set, plus the state of the use-only-selected-data checkbox on the
        ' SetEmptyFileExtents form.
        lfrmIndicatorCutoffEditor.ShowCutoffEditor(gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, vbNullString), _
                                                         lclsInformationSet.StandardSampledData.Easting, _
                                                         lclsInformationSet.StandardSampledData.Northing, _
                                                         lclsInformationSet.StandardSampledData.Depth, _
                                                         lclsInformationSet.StandardSampledData.SampledValue, _
                                                         lclsInformationSet.StandardSampledData.Include, gclsStepForms.SetEmptyFileExtents.chkUseOnlySelectedData.Checked)
        lfrmIndicatorCutoffEditor.UnloadTheForm()
        ' Refilling cmbCutoff can raise its SelectedIndexChanged event. Clearing the flag stops
        ' cmbCutoff_SelectedIndexChanged from calling LoadFormParameters and reloading in the
        ' middle of the refill, and the flag is set back straight after.
        mbThisFormIsPermittedToRespondToEvents = False
        FillInCutoffs(gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, vbNullString), mlComboIndexToIndicatorCutoffIndex_OneBased, glCutoffCounter, gclsSelectionState, mclsSADAConstants)
        mbThisFormIsPermittedToRespondToEvents = True


        'Changing indicator transforms
        FillInConeForm(glCutoffCounter, glCorrelationModelStructureIDIndex, _
                     gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, vbNullString), mclsSADAConstants)
    End Sub

    ''' <summary>
    ''' Exits during initial setup or when either variable combo is empty; otherwise it asks the
    ''' main form to run mapping function 34.
    ''' </summary>
    Private Sub cmdRose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRose.Click

        '=================================================================
        ' Purpose: Load the MajorMappingFunctions method.
        '   DirectionalStatisticsStep is within all primary analysis functions

        If gclsSelectionState.InitialSetup = True Then
            Exit Sub
        End If

        Dim lclsErrorReport As clsErrorReport
        Dim llMapFunctionSelection As Integer

        If cmbSecondVariable.Items.Count = 0 Or cmbFirstVariable.Items.Count = 0 Then
            Exit Sub
        End If


        llMapFunctionSelection = 34

        gfrmTheMainForm.InitiateMajorMappingFunctions(llMapFunctionSelection, lclsErrorReport, _
            gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
        ' Refreshes the steps window's document format controls from glPictureContent, which this
        ' handler does not change.
        gfrmStepsWindow.SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)

    End Sub

    ''' <summary>
    ''' Opens help with the value held in cmdHelp.Tag.
    ''' </summary>
    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click

        '***************************************************
        ' Purpose: load help
        ShowHelpFile(Me, cmdHelp.Tag)

    End Sub

    '*********************************************************
    'Properties:  autofit correlation model
    Private Sub cmdVariogramAutoFit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVariogramAutoFit.Click

        '=====================================================================
        ' Purposes:  response to press of Autofit button.  Display the correlation autofit
        '            form and implement DEFT to perform the variography.
        Dim llMapFunctionSelection As Integer
        Dim lclsErrorReport As clsErrorReport
        Dim lfrmCorrelationAutofit As frmCorrelationAutofit
        Dim lbCancel As Boolean
        Dim lclsSADAConstants As New clsSADAConstants
        Dim loDirectionCodes As cSADADirectionCodes

        ' Both variable combos must have items; after that, direction index 3 is refused with a
        ' message and any other index goes on to the fit.
        If cmbSecondVariable.Items.Count = 0 Or cmbFirstVariable.Items.Count = 0 Then
            Exit Sub
        End If
        If cmbDirection.SelectedIndex = 3 Then
            MsgBox("At least one variogram direction must be chosen to perform the autofit routine.")
        Else

            ' Nothing runs during initial setup. lbCancel starts False and is read after ShowForm
            ' returns, so the autofit form must set it to stop the fit.
            If gclsSelectionState.InitialSetup = False Then
                lfrmCorrelationAutofit = New frmCorrelationAutofit
                lbCancel = False
                lfrmCorrelationAutofit.ShowForm(gbAutoFitBoth, gbAutoFitModels, True, True, True, True, lbCancel)
                If Not lbCancel Then

                    ' gbAutoFitVariogramValues is True only around the call to mapping function 5
                    ' and is set back to False once the steps window is refreshed.
                    gbAutoFitVariogramValues = True
                    llMapFunctionSelection = 5
                    gfrmTheMainForm.InitiateMajorMappingFunctions(llMapFunctionSelection, lclsErrorReport, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
                    ' glPictureContent becomes 5 only when the error report shows NoErrors; after
                    ' an error it keeps its previous value when the steps window is refreshed.
                    If lclsErrorReport.ErrorID = lclsErrorReport.ErrorConstants.NoErrors Then glPictureContent = llMapFunctionSelection
                    gfrmStepsWindow.SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)

                    gbAutoFitVariogramValues = False
                End If
            End If

            lclsSADAConstants = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Empties the variable, cutoff and previous-semivariography combos, puts the direction on
    ''' index 3 and both model combos on their first entries, and blanks the nugget and both
    ''' parameter grids.
    ''' </summary>
    Public Sub ClearTheForm()
        '============================================================
        Dim liRowCounter As Integer
        Dim liColCounter As Integer
        '--------------------------------------------------------------------------
        '   Initialize and clear correlation structure combo boxes.
        cmbFirstVariable.Items.Clear()
        cmbSecondVariable.Items.Clear()
        cmbCutoff.Items.Clear()
        cmbPreviousSemivariography.Items.Clear()
        cmbDirection.SelectedIndex = 3 ' selects "isotropic direction"
        cmbFirstCorrelationModel.SelectedIndex = 0 'selects the first "correlation model" in the list, because this is on display long term, and must be filled in.
        cmbSecondCorrelationModel.SelectedIndex = 0
        ' Nugget effect.
        txtNugget.Text = vbNullString
        ' Reset variography parameters on screen.
        For liRowCounter = 1 To grdVariographyParameters.DataRowCount - 1
            ' This loop starts at row 1 and column 1, so row 0 and column 0 of the variography
            ' grid keep their contents.
            For liColCounter = 1 To grdVariographyParameters.DataColCount - 1
                grdVariographyParameters.Item(CShort(liRowCounter), CShort(liColCounter)) = vbNullString
            Next liColCounter
        Next liRowCounter
        ' The model grid is cleared from row 0 but from column 1, so column 0 is kept. Afterwards
        ' every model column fails CheckCorrelationModelParametersForParticularModel with an empty
        ' major range until it is filled in again.
        For liRowCounter = 0 To grdCorrelationModelParameters.DataRowCount - 1
            For liColCounter = 1 To grdCorrelationModelParameters.DataColCount - 1
                grdCorrelationModelParameters.Item(CShort(liRowCounter), CShort(liColCounter)) = vbNullString
            Next liColCounter
        Next liRowCounter

    End Sub

End Class
