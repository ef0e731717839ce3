' Fills the correlation-modeling step form in two layers.
' FillInTheFormWithSelectionPersistentParameters writes the fixed row labels and edit locks of the
' two parameter grids. FillInTheFormWithSelectionSpecificParameters works out which chemical ids
' take part for the current interview and method, keeps them 1-based in mlChemicalIdsInvolved with
' their media ids, and sets mlPrimaryVariableID and mlSecondaryVariableID. From those ids it fills
' the variable combos, the model-type combos and, when the primary id is within the contaminant
' count, the cutoff, cone and variography views from the matching variography set.
' LoadFormParameters later loads a set's parameters, but only once both variable combos hold
' items. The fill routines hold mbThisFormIsPermittedToRespondToEvents False while they change
' controls and set it True at their end.
Partial Public Class frmStepCorrelationModeling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index of the ZBand label in grdVariographyParameters; it follows the ten labelled rows 0
    ''' to 9, so the label, its black colour and its editable data cells all use this one index.
    ''' </summary>
    Private Const mclVariographyZBand As Int32 = 10

    ''' <summary>
    ''' Chooses the chemicals involved from the selection state, then fills the combos and grids
    ''' from them; an id of zero or less leaves the form untouched.
    ''' </summary>
    Public Sub FillInTheFormWithSelectionSpecificParameters(ByRef alChemicalId As Integer, ByRef alNumberOfContaminants As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef alCutoffCounter As Integer, ByRef acolVariographySets As colVariographySets, ByRef abShowNumberOfPairedPoints As Boolean, ByRef abShowZeroValuedPoints As Boolean, ByRef abShowZeroPairedPoints As Boolean, ByRef asContaminantNames() As String, ByRef alMediaIDs() As Integer, ByRef alDataSubTypes() As Integer, ByRef adbSADAFile As DAO.Database, ByRef aclsSelectionState As clsSelectionState, ByRef aclsCanvasEvents As clsCanvasEvents, ByRef alPictureContent As Integer, ByRef alNumberOfModelLines As Integer)

        Dim llCounter1 As Int32
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsInterviewTypes As clsInterviewTypes
        Dim llCounter2 As Int32
        Dim llNumberOfChemicalsInvolved As Int32
        Dim lclsVariographySet As clsVariographySet
        Dim lcmbComboBox As System.Windows.Forms.ComboBox
        Dim llNumberOfCorrelationModels As Int32
        Dim llNumberOfCorrelationParameters As Int32
        Dim lbShowNumberOfPairedPoints As Boolean
        Dim lbShowZeroValuedPoints As Boolean
        Dim lbShowZeroPairedPoints As Boolean
        Dim llNumberOfZValues As Integer
        Dim llTotalNumberVariographyParameters As Integer
        Dim llNumberOfVariableNames As Integer
        Dim llNumberOfVariographyParametersWithoutLagColumns As Integer

        ' This check runs before the event flag is changed, so an early return here leaves that
        ' flag as it was.
        If alChemicalId <= 0 Then
            Exit Sub
        End If
            ' Held False until the last line, so changes the fill makes to combos and grids run
            ' while the flag reads False.
            mbThisFormIsPermittedToRespondToEvents = False

            ' Arrays are reference types, so this keeps the caller's array rather than a copy; it
            ' is indexed by chemical id when the model options are chosen below.
            mlDataSubTypes = alDataSubTypes

            lclsInterviewTypes = lclsSADAConstants.InterviewTypes

            With lclsSADAConstants.GeospatialConstants

                ' Each branch rebuilds mlChemicalIdsInvolved and mlMediaIdsForChemicalsInvolved as
                ' 1-based arrays whose slot 0 stays unused. If no case matches, both arrays and
                ' the variable ids keep the values from the previous call.
                Select Case aclsSelectionState.interview

                    Case clsInterviewTypes.GeostatisticalSimulationInterview

                        ' Both simulation choices model the selected chemical alone against
                        ' itself, so primary and secondary ids are the same.
                        Select Case aclsSelectionState.GUISelectedSimulationChoice

                            Case clsGeospatialConstants.GaussianSimulation

                                ' ReDim to 1 gives slots 0 and 1; the chemical goes in slot 1, and
                                ' its media id is looked up by chemical id, so alMediaIDs must
                                ' reach every id used.
                                llNumberOfChemicalsInvolved = 1
                                ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = alChemicalId
                                mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(alChemicalId)
                                mlPrimaryVariableID = alChemicalId
                                mlSecondaryVariableID = alChemicalId

                            Case clsGeospatialConstants.IndicatorSimulation
                                llNumberOfChemicalsInvolved = 1
                                ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = alChemicalId
                                mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(alChemicalId)
                                mlPrimaryVariableID = alChemicalId
                                mlSecondaryVariableID = alChemicalId

                        End Select     'GUISelectedSimulationChoice

                    ' All these interview types share one set of rules, chosen by the
                    ' interpolation method.
                    Case clsInterviewTypes.EstimationInterview, clsInterviewTypes.VarianceInterview, clsInterviewTypes.ProbabilityInterview, clsInterviewTypes.ContouredRiskInterview, clsInterviewTypes.DoseInterview, clsInterviewTypes.RemedialInterview, clsInterviewTypes.UpdateProbabilityInterview, clsInterviewTypes.UpdateGeobayesianVarianceInterview, clsInterviewTypes.CostBenefitPlotInterview, clsInterviewTypes.NewSampleInterview, clsInterviewTypes.MARSSIMDefineElevatedAreaInterview

                        Select Case aclsSelectionState.GUISelectedInterpolationChoice

                            ' Ordinary and indicator kriging use only the selected chemical, just
                            ' as the simulation branches do.
                            Case clsGeospatialConstants.Ordinarykriging
                                llNumberOfChemicalsInvolved = 1
                                ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = alChemicalId
                                mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(alChemicalId)
                                mlPrimaryVariableID = alChemicalId
                                mlSecondaryVariableID = alChemicalId

                            Case clsGeospatialConstants.IndicatorKriging
                                llNumberOfChemicalsInvolved = 1
                                ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = alChemicalId
                                mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(alChemicalId)
                                mlPrimaryVariableID = alChemicalId
                                mlSecondaryVariableID = alChemicalId

                            ' The cokriging model choice is tested by its raw number; the branches
                            ' differ in whether the selected chemical or the first helper takes
                            ' part.
                            Case clsGeospatialConstants.Cokriging
                                Select Case aclsSelectionState.GUISelectedCokrigingModelChoice

                                    ' This choice needs exactly one helper; zero or several clear
                                    ' the form, re-enable controls and return before the combos
                                    ' are filled.
                                    Case 3
                                        If aclsGeospatialParameters.NumberOfCoAnalytes = 0 Then
                                            MsgBox("You need to choose a helper data first. No functions will be available.")
                                            Call ClearTheForm()
                                            Call SetEnabledPropertyForControls(aclsCanvasEvents, True, True, alPictureContent, alNumberOfModelLines)
                                            Exit Sub
                                        ElseIf aclsGeospatialParameters.NumberOfCoAnalytes > 1 Then
                                            MsgBox("You can only choose one helper data set when using Markov Model 2. No functions will be available.")
                                            Call ClearTheForm()
                                            Call SetEnabledPropertyForControls(aclsCanvasEvents, True, True, alPictureContent, alNumberOfModelLines)
                                            Exit Sub

                                        Else
                                            ' Here the helper, not the selected chemical, becomes
                                            ' the only involved variable and both the primary and
                                            ' secondary id.
                                            llNumberOfChemicalsInvolved = 1
                                            ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                            ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                            mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = aclsGeospatialParameters.CoAnalyteList(1)
                                            mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(aclsGeospatialParameters.CoAnalyteList(1))
                                            mlPrimaryVariableID = aclsGeospatialParameters.CoAnalyteList(1)
                                            mlSecondaryVariableID = aclsGeospatialParameters.CoAnalyteList(1)
                                        End If

                                    ' Uses the selected chemical alone, with no helper check.
                                    Case 2
                                        llNumberOfChemicalsInvolved = 1
                                        ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                        ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                        mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = alChemicalId
                                        mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(alChemicalId)
                                        mlPrimaryVariableID = alChemicalId
                                        mlSecondaryVariableID = alChemicalId

                                    Case 0
                                        ' An intrinsic variable choice of 0 uses the selected
                                        ' chemical; any other value needs exactly one helper,
                                        ' which then replaces it.
                                        If aclsSelectionState.GUISelectedIntrinsicVariableChoice = 0 Then
                                            llNumberOfChemicalsInvolved = 1
                                            ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                            ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                            mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = alChemicalId
                                            mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(alChemicalId)
                                            mlPrimaryVariableID = alChemicalId
                                            mlSecondaryVariableID = alChemicalId

                                        Else
                                            If aclsGeospatialParameters.NumberOfCoAnalytes = 0 Then
                                                MsgBox("You need to choose a helper data first. No functions will be available.")
                                                Call ClearTheForm()
                                                Call SetEnabledPropertyForControls(aclsCanvasEvents, True, True, alPictureContent, alNumberOfModelLines)
                                                Exit Sub

                                            ElseIf aclsGeospatialParameters.NumberOfCoAnalytes > 1 Then
                                                MsgBox("You can only choose one helper data for the intrinsic model. No functions will be available.")
                                                Call ClearTheForm()
                                                Call SetEnabledPropertyForControls(aclsCanvasEvents, True, True, alPictureContent, alNumberOfModelLines)
                                                Exit Sub

                                            Else
                                                llNumberOfChemicalsInvolved = 1
                                                ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                                ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                                mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = aclsGeospatialParameters.CoAnalyteList(1)
                                                mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(aclsGeospatialParameters.CoAnalyteList(1))
                                                mlPrimaryVariableID = aclsGeospatialParameters.CoAnalyteList(1)
                                                mlSecondaryVariableID = aclsGeospatialParameters.CoAnalyteList(1)
                                            End If 'if no coanalytes else not=1
                                        End If 'GUISelectedIntrinsicVariableChoice

                                    ' Needs at least one helper. The selected chemical takes slot
                                    ' 1 and every helper is appended after it, e.g. chemical 4
                                    ' with helpers 7 and 9 gives ids (_, 4, 7, 9).
                                    Case 1
                                        llNumberOfChemicalsInvolved = 1
                                        If aclsGeospatialParameters.NumberOfCoAnalytes = 0 Then
                                            MsgBox("You need to choose a helper data first. No functions will be available.")
                                            Call ClearTheForm()
                                            Call SetEnabledPropertyForControls(aclsCanvasEvents, True, True, alPictureContent, alNumberOfModelLines)
                                            Exit Sub
                                        Else
                                            ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                            ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                            mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = alChemicalId
                                            mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(alChemicalId)
                                            ' This test sits inside the branch for choice 1, so
                                            ' the loop over the helpers runs whenever this branch
                                            ' is reached.
                                            If aclsSelectionState.GUISelectedCokrigingModelChoice = 1 Then
                                                For llCounter1 = 1 To aclsGeospatialParameters.NumberOfCoAnalytes
                                                    llNumberOfChemicalsInvolved = llNumberOfChemicalsInvolved + 1
                                                    ' ReDim Preserve grows both arrays by one slot per
                                                    ' helper while keeping the entries already stored.
                                                    ReDim Preserve mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                                    ReDim Preserve mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                                    mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = aclsGeospatialParameters.CoAnalyteList(llCounter1)
                                                    mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(aclsGeospatialParameters.CoAnalyteList(llCounter1))
                                                Next llCounter1
                                            End If
                                            ' The selected chemical stays both primary and
                                            ' secondary even though helpers are listed in the
                                            ' combos.
                                            mlPrimaryVariableID = alChemicalId
                                            mlSecondaryVariableID = alChemicalId
                                        End If
                                End Select

                            ' With no helper the arrays shrink to slot 0 only and the variable ids
                            ' are left unchanged; with helpers the first one in CoAnalyteList is
                            ' used.
                            Case clsGeospatialConstants.MarkovBayes
                                If aclsGeospatialParameters.NumberOfCoAnalytes = 0 Then
                                    llNumberOfChemicalsInvolved = 0
                                    ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                    ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                End If
                                If aclsGeospatialParameters.NumberOfCoAnalytes > 0 Then
                                    llNumberOfChemicalsInvolved = 1
                                    ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                    ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                    mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = aclsGeospatialParameters.CoAnalyteList(1)
                                    mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(aclsGeospatialParameters.CoAnalyteList(1))
                                    mlPrimaryVariableID = aclsGeospatialParameters.CoAnalyteList(1)
                                    mlSecondaryVariableID = aclsGeospatialParameters.CoAnalyteList(1)
                                    ' Several helpers still proceed with the first one; the
                                    ' message only tells the user.
                                    If aclsGeospatialParameters.NumberOfCoAnalytes > 1 Then
                                        MsgBox("You have too many helper data sets selected. For Markov-Bayes only one helper set is used. SADA is taking the first helper set it found. Please return to choose helper data and select another if this choice isn't correct.")
                                    End If
                                End If

                            ' Works like the Markov-Bayes branch, but a missing helper also brings
                            ' up a message; the method still goes on with empty arrays.
                            Case clsGeospatialConstants.GeoBayesianUpdate
                                If aclsGeospatialParameters.NumberOfCoAnalytes = 0 Then
                                    llNumberOfChemicalsInvolved = 0
                                    ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                    ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                    MsgBox("You need to choose a helper data set. Please go to the step Choose Helper Data and select one.")
                                End If
                                If aclsGeospatialParameters.NumberOfCoAnalytes > 0 Then
                                    llNumberOfChemicalsInvolved = 1
                                    ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                    ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                    mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = aclsGeospatialParameters.CoAnalyteList(1)
                                    mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(aclsGeospatialParameters.CoAnalyteList(1))
                                    mlPrimaryVariableID = aclsGeospatialParameters.CoAnalyteList(1)
                                    mlSecondaryVariableID = aclsGeospatialParameters.CoAnalyteList(1)
                                    If aclsGeospatialParameters.NumberOfCoAnalytes > 1 Then
                                        MsgBox("You have too many helper data sets selected. For Geobayesian updating only one helper set is used. SADA is taking the first helper set it found. Please got to choose helper data and select another if this choice isn't correct.")
                                    End If
                                End If

                        End Select '.GUISelectedInterpolationChoice

                    ' Lists the selected chemical first and then every helper, with the selected
                    ' chemical as both primary and secondary id.
                    Case clsInterviewTypes.OrdinaryCorrelationInterview

                            llNumberOfChemicalsInvolved = 1
                            ReDim mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                            ReDim mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                            mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = alChemicalId
                            mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(alChemicalId)
                            For llCounter1 = 1 To aclsGeospatialParameters.NumberOfCoAnalytes
                                llNumberOfChemicalsInvolved = llNumberOfChemicalsInvolved + 1
                                ReDim Preserve mlChemicalIdsInvolved(llNumberOfChemicalsInvolved)
                                ReDim Preserve mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved)
                                mlChemicalIdsInvolved(llNumberOfChemicalsInvolved) = aclsGeospatialParameters.CoAnalyteList(llCounter1)
                                mlMediaIdsForChemicalsInvolved(llNumberOfChemicalsInvolved) = alMediaIDs(aclsGeospatialParameters.CoAnalyteList(llCounter1))
                            Next llCounter1
                            mlPrimaryVariableID = alChemicalId
                            mlSecondaryVariableID = alChemicalId

                End Select     'current interview

            End With

            ' Both variable combos get the same list and share mlComboToIndexArray, so combo
            ' position k maps to chemical id mlComboToIndexArray(k + 1).
            Call FillInChemicalsInvolvedComboBoxes(cmbFirstVariable, mlChemicalIdsInvolved, asContaminantNames, mlComboToIndexArray)

            Call FillInChemicalsInvolvedComboBoxes(cmbSecondVariable, mlChemicalIdsInvolved, asContaminantNames, mlComboToIndexArray)

            ' FillInCorrelationModelOptions adds to this combo without clearing it, so it must be
            ' cleared first or repeated fills would stack duplicate entries.
            cmbFirstCorrelationModel.Items.Clear()

            ' The data subtype of the primary chemical decides which model types are offered.
            Call FillInCorrelationModelOptions(mlDataSubTypes(mlPrimaryVariableID), alCorrelationModelStructureIDIndex, lclsSADAConstants)

            ' Only a primary id within the contaminant count has a variography set to show;
            ' otherwise the grids are blanked.
            If mlPrimaryVariableID <= alNumberOfContaminants Then

                ' Sets are looked up by primary id, secondary id and an empty third key; the same
                ' key is used for the cutoff and cone fills.
                lclsVariographySet = acolVariographySets(mlPrimaryVariableID, mlSecondaryVariableID, "")
                Call FillInCutoffs(lclsVariographySet, mlComboIndexToIndicatorCutoffIndex_OneBased, alCutoffCounter, aclsSelectionState, lclsSADAConstants)

                lclsVariographySet = acolVariographySets(mlPrimaryVariableID, mlSecondaryVariableID, "")
                ' The show flags passed in decide what the cone view displays for the chosen
                ' cutoff.
                Call FillInConeForm(alCutoffCounter, alCorrelationModelStructureIDIndex, abShowNumberOfPairedPoints, abShowZeroValuedPoints, abShowZeroPairedPoints, lclsVariographySet, lclsSADAConstants)

                ' Receives the whole collection and the database so the valid results for this
                ' primary and secondary pair can be found.
                Call FillInValidSemiVariographyResults(acolVariographySets, mlPrimaryVariableID, mlSecondaryVariableID, alCutoffCounter, adbSADAFile)
            Else
                ' Rows run 1 to DataRowCount but are addressed from 0; columns start at 1, so the
                ' labels in column 0 survive the blanking.
                For llCounter1 = 1 To grdVariographyParameters.DataRowCount
                    For llCounter2 = 1 To grdVariographyParameters.DataColCount - 1
                        grdVariographyParameters.Array.Value(llCounter1 - 1, llCounter2) = ""
                    Next llCounter2
                Next llCounter1

                'Reset the correlation model parameters
                For llCounter1 = 1 To grdCorrelationModelParameters.DataRowCount
                    ' Same blanking for the model grid, again keeping the label column.
                    For llCounter2 = 1 To grdCorrelationModelParameters.DataColCount - 1
                        grdCorrelationModelParameters.Array.Value(llCounter1 - 1, llCounter2) = ""
                    Next llCounter2
                Next llCounter1

                ' The grids are refreshed only after all cells are blanked, so the display updates
                ' once per grid.
                grdCorrelationModelParameters.RefreshGroups()
                grdVariographyParameters.RefreshGroups()

                ' The nugget is cleared too, so no value from an earlier chemical stays on screen.
                txtNugget.Text = ""
            End If      'chemAID

            ' Reached only when no helper check has returned early.
            mbThisFormIsPermittedToRespondToEvents = True

    End Sub

    ''' <summary>
    ''' Offers model types for the primary chemical's subtype and records in
    ''' alCorrelationModelStructureIDIndex which structure id each combo position stands for.
    ''' Position 0 is always Not Used; later positions map to ids.
    ''' </summary>
    Public Sub FillInCorrelationModelOptions(ByRef abSubtypeForPrimaryChemical As Integer, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef aclsSADAConstants As clsSADAConstants)

        ' Subtype 3 gets one model: position 1, Exponential, maps to structure id 2.
        If abSubtypeForPrimaryChemical = 3 Then


            ' Slot 1 is the only mapped position; a ReDim without Preserve drops any earlier
            ' mapping.
            ReDim alCorrelationModelStructureIDIndex(1)
            alCorrelationModelStructureIDIndex(1) = 2
            cmbFirstCorrelationModel.Items.Add("Not Used")
            cmbFirstCorrelationModel.Items.Add("Exponential")

            ' The second combo is cleared here, unlike the first one, which the caller clears.
            cmbSecondCorrelationModel.Items.Clear()
            cmbSecondCorrelationModel.Items.Add("Not Used")


        Else

            ' Other subtypes map positions 1 to 3 to ids 1 to 3, so Exponential is id 2 in both
            ' layouts.
            ReDim alCorrelationModelStructureIDIndex(3)
            alCorrelationModelStructureIDIndex(1) = 1
            alCorrelationModelStructureIDIndex(2) = 2
            alCorrelationModelStructureIDIndex(3) = 3
            cmbFirstCorrelationModel.Items.Add("Not Used")
            cmbFirstCorrelationModel.Items.Add("Spherical")
            cmbFirstCorrelationModel.Items.Add("Exponential")
            cmbFirstCorrelationModel.Items.Add("Gaussian")

            cmbSecondCorrelationModel.Items.Clear()
            cmbSecondCorrelationModel.Items.Add("Not Used")
            cmbSecondCorrelationModel.Items.Add("Spherical")
            cmbSecondCorrelationModel.Items.Add("Exponential")
            cmbSecondCorrelationModel.Items.Add("Gaussian")
        End If

    End Sub

    ''' <summary>
    ''' Lists the names of the involved chemicals in the combo and records each one's chemical id by
    ''' its 1-based position.
    ''' </summary>
    Public Sub FillInChemicalsInvolvedComboBoxes(ByRef acmbComboBox As System.Windows.Forms.ComboBox, ByRef alChemicalIDsInvolved() As Integer, ByRef asContaminantNames() As String, ByRef alComboToIndexArray() As Integer)

        Dim llCounter As Int32
        Dim llNumberOfArraysToStore As Integer

        ' Any failure, such as a name or id index out of range, lands in the trap and leaves the
        ' combo empty.
        On Error GoTo Err_Trap

        ' The map gets the same upper bound as the id array, so slot k matches id slot k and slot
        ' 0 stays unused.
        llNumberOfArraysToStore = alChemicalIDsInvolved.GetUpperBound(0)
        ReDim alComboToIndexArray(llNumberOfArraysToStore)

        acmbComboBox.Items.Clear()
        For llCounter = 1 To alChemicalIDsInvolved.GetUpperBound(0)
            ' Names are indexed by chemical id, so asContaminantNames must reach the largest
            ' involved id.
            acmbComboBox.Items.Add(asContaminantNames(alChemicalIDsInvolved(llCounter)))
            alComboToIndexArray(llCounter) = alChemicalIDsInvolved(llCounter)
        Next llCounter

        ' With only slot 0 in the id array nothing is added, and setting index 0 on an empty combo
        ' raises an error, which the trap handles.
        acmbComboBox.SelectedIndex = 0
        Exit Sub


' Clearing here leaves an empty combo, which makes LoadFormParameters return early.
Err_Trap:
        acmbComboBox.Items.Clear()

    End Sub

    ''' <summary>
    ''' Writes the row labels that do not depend on the selection and sets which cells the user may
    ''' edit.
    ''' </summary>
    Public Sub FillInTheFormWithSelectionPersistentParameters(ByRef aclsSADAConstants As clsSADAConstants)

        Dim llRow As Int32

        ' Held False so the grid changes below run with the flag off; set back True at the end.
        mbThisFormIsPermittedToRespondToEvents = False

        'Correlation Model Parameters Grid
        grdCorrelationModelParameters.Array.Value(0, 0) = "Major Range"
        grdCorrelationModelParameters.Array.Value(1, 0) = "Minor Range"
        grdCorrelationModelParameters.Array.Value(2, 0) = "Angle"
        grdCorrelationModelParameters.Array.Value(3, 0) = "Contribution"
        grdCorrelationModelParameters.Array.Value(4, 0) = "Z Angle"
        grdCorrelationModelParameters.Array.Value(5, 0) = "Z Range"
        grdCorrelationModelParameters.Array.Value(6, 0) = "Rotation"

        ' Refreshed before the read-only settings so the new labels are on screen.
        grdCorrelationModelParameters.RefreshGroups()
        ' The label cells in column 0 are locked so the row names cannot be edited.
        grdCorrelationModelParameters.CellAt(0, 0).ReadOnly = True
        grdCorrelationModelParameters.CellAt(1, 0).ReadOnly = True
        grdCorrelationModelParameters.CellAt(2, 0).ReadOnly = True
        grdCorrelationModelParameters.CellAt(3, 0).ReadOnly = True
        grdCorrelationModelParameters.CellAt(4, 0).ReadOnly = True
        grdCorrelationModelParameters.CellAt(5, 0).ReadOnly = True
        grdCorrelationModelParameters.CellAt(6, 0).ReadOnly = True

        ' The Z Angle, Z Range and Rotation labels are coloured black, and their value cells in
        ' columns 1 and 2 are made editable below.
        CType(grdCorrelationModelParameters.CellAt(4, 0).Style, BeeGrid10.IsgStyle).ForeColor = Convert.ToUInt32(RGB(0, 0, 0))

        CType(grdCorrelationModelParameters.CellAt(5, 0).Style, BeeGrid10.IsgStyle).ForeColor = Convert.ToUInt32(RGB(0, 0, 0))

        CType(grdCorrelationModelParameters.CellAt(6, 0).Style, BeeGrid10.IsgStyle).ForeColor = Convert.ToUInt32(RGB(0, 0, 0))

        ' Column 1 holds the values of the first structure.
        grdCorrelationModelParameters.CellAt(4, 1).ReadOnly = False
        grdCorrelationModelParameters.CellAt(5, 1).ReadOnly = False
        grdCorrelationModelParameters.CellAt(6, 1).ReadOnly = False

        ' Column 2 holds the values of the second structure.
        grdCorrelationModelParameters.CellAt(4, 2).ReadOnly = False
        grdCorrelationModelParameters.CellAt(5, 2).ReadOnly = False
        grdCorrelationModelParameters.CellAt(6, 2).ReadOnly = False

        'Variography Parameters Grid
        grdVariographyParameters.Array.Value(0, 0) = "Name"
        ' Rows 0 to 10 of this grid are labelled in order, with the last one taken from
        ' mclVariographyZBand.
        grdVariographyParameters.Array.Value(1, 0) = "Caption"
        grdVariographyParameters.Array.Value(2, 0) = "Lag Number"
        grdVariographyParameters.Array.Value(3, 0) = "Lag Distance"
        grdVariographyParameters.Array.Value(4, 0) = "Lag Tol"
        grdVariographyParameters.Array.Value(5, 0) = "Angle"
        grdVariographyParameters.Array.Value(6, 0) = "Tol"
        grdVariographyParameters.Array.Value(7, 0) = "Band"
        grdVariographyParameters.Array.Value(8, 0) = "Dip"
        grdVariographyParameters.Array.Value(9, 0) = "ZTol"
        grdVariographyParameters.Array.Value(mclVariographyZBand, 0) = "ZBand"

        ' The Dip, ZTol and ZBand labels are coloured black, as the matching rows of the model
        ' grid are.
        CType(grdVariographyParameters.CellAt(8, 0).Style, BeeGrid10.IsgStyle).ForeColor = Convert.ToUInt32(RGB(0, 0, 0))

        CType(grdVariographyParameters.CellAt(9, 0).Style, BeeGrid10.IsgStyle).ForeColor = Convert.ToUInt32(RGB(0, 0, 0))

        CType(grdVariographyParameters.CellAt(mclVariographyZBand, 0).Style, BeeGrid10.IsgStyle).ForeColor = Convert.ToUInt32(RGB(0, 0, 0))

        ' The Name row cannot be edited in either data column.
        grdVariographyParameters.CellAt(0, 1).ReadOnly = True
        grdVariographyParameters.CellAt(0, 2).ReadOnly = True
        ' Dip, ZTol and ZBand cells are editable in both data columns.
        grdVariographyParameters.CellAt(8, 1).ReadOnly = False
        grdVariographyParameters.CellAt(8, 2).ReadOnly = False
        grdVariographyParameters.CellAt(9, 1).ReadOnly = False
        grdVariographyParameters.CellAt(9, 2).ReadOnly = False
        grdVariographyParameters.CellAt(mclVariographyZBand, 1).ReadOnly = False
        grdVariographyParameters.CellAt(mclVariographyZBand, 2).ReadOnly = False

        ' Every label cell in column 0 is locked, whatever the grid's row count.
        For llRow = 0 To grdVariographyParameters.DataRowCount - 1
            grdVariographyParameters.CellAt(llRow, 0).ReadOnly = True
        Next

        ' Data-column locks are set again after the loop; the loop only touches column 0.
        grdVariographyParameters.CellAt(0, 1).ReadOnly = True
        grdVariographyParameters.CellAt(0, 2).ReadOnly = True

        grdVariographyParameters.CellAt(8, 1).ReadOnly = False
        grdVariographyParameters.CellAt(8, 2).ReadOnly = False
        grdVariographyParameters.CellAt(9, 1).ReadOnly = False
        grdVariographyParameters.CellAt(9, 2).ReadOnly = False
        grdVariographyParameters.CellAt(mclVariographyZBand, 1).ReadOnly = False
        grdVariographyParameters.CellAt(mclVariographyZBand, 2).ReadOnly = False

        ' Turned back on now that all grid changes are done.
        mbThisFormIsPermittedToRespondToEvents = True

    End Sub

    ''' <summary>
    ''' Loads one variography set's parameters into the form, by primary and secondary id.
    ''' </summary>
    Public Sub LoadFormParameters(ByRef acolVariographySets As colVariographySets, ByRef aclsStepForms As clsStepForms, ByRef abThreeDimensionalFramework As Boolean, ByRef alCutoffCounter As Integer, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef alPrimaryVariableID As Integer, ByRef alSecondaryVariableID As Integer, ByRef aclsSADAConstants As clsSADAConstants)

        'First, make sure that everything is loaded.
        If cmbFirstVariable.Items.Count = 0 Then Exit Sub
        ' Empty combos mean no chemicals were listed, so there is nothing to load.
        If cmbSecondVariable.Items.Count = 0 Then Exit Sub

        Dim lclsVariographySet As clsVariographySet
        ' Looked up with the same three-part key used when the form was filled.
        lclsVariographySet = acolVariographySets(alPrimaryVariableID, alSecondaryVariableID, "")

        ' The form is cleaned before loading, so no values from a prior set remain.
        Call CleanUpTheForm()
        ' Variography parameters are loaded before the model parameters, and both use the same set
        ' and cutoff counter.
        Call LoadVariographyParameters(lclsVariographySet, aclsStepForms, abThreeDimensionalFramework, alCutoffCounter, alPrimaryVariableID, alSecondaryVariableID)
        ' The structure id map from FillInCorrelationModelOptions is passed so the stored model
        ' types can be matched to combo positions.
        Call LoadCorrelationModelParameters(lclsVariographySet, alCutoffCounter, alCorrelationModelStructureIDIndex, aclsSADAConstants)

    End Sub

End Class
