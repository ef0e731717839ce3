' Lets the user save the simulation or spatial model result currently on screen under a new name,
' delete a stored simulation result, and turn the displayed map into a user-defined map. SetupForm
' fills the simulation combo box from the stored results. The save button reads the name with
' LoadTheForm, validates it with CheckForm, saves it, and then refreshes this form and the other
' step forms. All of these steps share state through global objects such as glPictureContent,
' gclsStoredModelResults, gcolLayerDesigns and gclsStepForms. Close requests are always cancelled,
' so one instance of the form stays alive.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Public Class frmStepSaveModelResult
	Inherits System.Windows.Forms.Form
    ''SADA Module
    ''Purpose: Store GUI level section of SADA code that is used for Save Model Result
    ''Date Last Modified:  September 29, 2003
    Private mclsSADAConstants As New clsSADAConstants
    '
    Public mbThisFormIsPermittedToRespondToEvents As Boolean


#Region "Form Variables and Form Preparation Routines"
    ''' <summary>
    ''' Field initializers run before the rest of the constructor, so SuppressAllFormsResizeEvent is
    ''' True while InitializeComponent builds the controls. It is set to False only after that, once
    ''' the form has also been made an MDI child of the main form.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub

#End Region


#Region "Housekeeping Code Relating to the Form"
    ''' <summary>
    ''' Only forwards to PopulateSimulationAndModelComboBoxes. The database is passed through
    ''' because the alphabetizing routine used there needs it.
    ''' </summary>
    Public Sub SetupForm(ByRef adbDatabase As DAO.Database, ByRef aclsStoredModelResults As clsStoredModelResults)
        'Purpose: Populate frmStepSaveModelResult Form
        'Date Last Modified: September 29, 2003
        'Form variables used: none
        'Created variables used: gclsStoredModelResults.SimpleSpatialModelResults() - List of all model results
        'Method: Will call the subroutine PopulateSimulationAndModelComboBoxes()
        PopulateSimulationAndModelComboBoxes(adbDatabase, aclsStoredModelResults)

    End Sub

    Public SuppressAllFormsResizeEvent As Boolean = True
    ''' <summary>
    ''' Copies this form's bounds to every step window so they all keep one size and position. The
    ''' Nothing check skips this while gclsStepForms has not been assigned, for example when resize
    ''' events fire before the step forms exist.
    ''' </summary>
    Private Sub ThisFormJustGotResized(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not gclsStepForms Is Nothing Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as the resize handler, so moving this form also moves all the other step
    ''' windows.
    ''' </summary>
    Private Sub ThisFormJustGotMovede(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If Not gclsStepForms Is Nothing Then
            gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

#End Region 'Housekeeping Code Relating to the Form

#Region "Interaction with Wizard Form"
    ''' <summary>
    ''' Sets asResultName from the combo box only when a simulation map is showing; otherwise the
    ''' caller's value is left as it was. An unset String then reaches CheckForm, which compares it
    ''' equal to "" and rejects it as an empty name.
    ''' </summary>
    Public Sub LoadTheForm(ByVal alPictureContent As Integer, ByRef asResultName As String)
        Dim mclsSADAConstants As New clsSADAConstants
        If alPictureContent = clsPictureTypes.GeostatisticalSimulationMap Then asResultName = Me.cmbSimulationResult.Text
        mclsSADAConstants = Nothing
    End Sub
    ''' <summary>
    ''' Rejects the name on the first failed check, in this order: wrong picture type for the
    ''' interview, empty name, the reserved name, and a duplicate name. Each rejection shows a
    ''' message and returns a clone of a report whose ErrorID is -1. When every check passes,
    ''' aclsErrorReport is not touched, so the caller's report keeps the ErrorID it already had.
    ''' </summary>
    Public Sub CheckForm(ByRef asModelName As String, ByVal alPictureContent As Integer, ByVal alInterviewID As Integer, ByRef aclsErrorReport As clsErrorReport, ByRef aclsStoredModelResults As clsStoredModelResults)
        'Purpose: Check Save Model Result Form
        'Date Last Modified: September 29, 2003
        'Created variables used: gclsStoredModelResults.ModelResults(),gasModelChoiceComboBoxToModelResultArray(),gcolLayerDesigns(),pclsSelectionState.interview
        'If everything okay returns asModelName as the new model result name
        'Else returns the error report with ErrorID = -1
        Dim bNameAlreadyUsed As Boolean
        Dim asResultNames() As String
        Dim aclsErrorReportTemp As New clsErrorReport
        Dim mclsSADAConstants As New clsSADAConstants
        Dim aiSIRSResults() As Integer

        ' The failure report is filled in once and cloned for each early exit, so the caller never
        ' holds a reference to this local object.
        aclsErrorReportTemp.ErrorDescription = "Invalid parameter"
        aclsErrorReportTemp.ErrorID = -1
        ' A simulation interview requires a simulation map to be showing. Any other interview
        ' requires an estimation map.
        If alInterviewID = clsInterviewTypes.GeostatisticalSimulationInterview Then
            If alPictureContent <> clsPictureTypes.GeostatisticalSimulationMap Then
                MsgBox("You do not currently have a simulation showing.")
                aclsErrorReport = aclsErrorReportTemp.Clone
                Exit Sub
            End If
        Else
            If alPictureContent <> clsPictureTypes.EstimationMap Then
                MsgBox("You do not currently have a model showing.")
                aclsErrorReport = aclsErrorReportTemp.Clone
                Exit Sub
            End If
        End If

        If asModelName = "" Then
            MsgBox("You must enter a valid result name.")
            aclsErrorReport = aclsErrorReportTemp.Clone
            Exit Sub
        End If
        ' TemporarySimulation is refused only when a simulation map is showing. For other picture
        ' types that name passes this check.
        If alPictureContent = clsPictureTypes.GeostatisticalSimulationMap Then
            If asModelName = "TemporarySimulation" Then
                MsgBox("You cannot use the name TemporarySimulation. Please choose another.")
                aclsErrorReport = aclsErrorReportTemp.Clone
                Exit Sub
            End If
        End If

        'Now check if the result name is already used by loop through each result to find it
        On Error Resume Next
        ' Under On Error Resume Next, a failing UBound (for example on an array that was never
        ' filled) skips its assignment. The count then stays 0 and the loop is not entered.
        bNameAlreadyUsed = False
        Dim i As Integer
        Dim lNumberOfSimulationResults As Integer
        aclsStoredModelResults.SimulationResults.ReturnListOfResultNames(asResultNames)
        ' The name arrays are treated as 1-based, so UBound equals the count. For example, names
        ' stored in slots 1 to 3 give UBound 3, and the loop checks all three names; slot 0 is
        ' never compared.
        lNumberOfSimulationResults = UBound(asResultNames)
        If lNumberOfSimulationResults > 0 Then
            For i = 1 To lNumberOfSimulationResults
                If asModelName = asResultNames(i) Then
                    bNameAlreadyUsed = True
                    Exit For
                End If
            Next i
        End If
        ' The spatial model results are searched only if the name was not found among the
        ' simulation results, which makes a name unique across both stores.
        If bNameAlreadyUsed = False Then
            ' Resetting to 0 matters because of Resume Next. If the following UBound fails, the
            ' count must not keep the simulation count, or the loop would read stale or missing
            ' entries.
            lNumberOfSimulationResults = 0
            aclsStoredModelResults.SimpleSpatialModelResults.ReturnListOfResultNames(asResultNames, aiSIRSResults)
            lNumberOfSimulationResults = UBound(asResultNames)
            If lNumberOfSimulationResults > 0 Then
                For i = 1 To lNumberOfSimulationResults
                    If asModelName = asResultNames(i) Then
                        bNameAlreadyUsed = True
                        Exit For
                    End If
                Next i
            End If
        End If
        ' A duplicate returns ErrorID -1 like the other checks, but with the description "User
        ' canceled" in place of "Invalid parameter".
        If bNameAlreadyUsed = True Then
            MsgBox("You have already saved a result under this name You must first delete the previous simulation result with the same name.", MsgBoxStyle.OkOnly)
            aclsErrorReportTemp.ErrorDescription = "User canceled"
            aclsErrorReportTemp.ErrorID = -1
            aclsErrorReport = aclsErrorReportTemp.Clone
            Exit Sub
        End If
        mclsSADAConstants = Nothing

    End Sub
    ''' <summary>
    ''' Clears the simulation combo box and refills it in alphabetical order with every simulation
    ''' result that is not marked temporary. Spatial model results are not added to the box. Because
    ''' On Error Resume Next is active, a failure anywhere leaves the box cleared or partly filled
    ''' instead of raising an error.
    ''' </summary>
    Public Sub PopulateSimulationAndModelComboBoxes(ByRef adbDatabase As DAO.Database, ByRef aclsStoredModelResults As clsStoredModelResults)
        'Purpose: Populate the simulation and model result combo boxes
        'Date Last Modified: September 29, 2003
        'Form variables used: None
        'Variables created in form: aclsStoredModelResults.SimulationResults(), aclsStoredModelResults.SimpleSpatialModelResults()
        Dim i As Integer
        Dim aclsErrorReport As New clsErrorReport
        Dim mclsSADAConstants As New clsSADAConstants
        Dim asSortedNames() As String
        On Error Resume Next
        Dim lNumberOfSimulationResults As Integer
        Dim asResultNames() As String
        aclsStoredModelResults.SimulationResults.ReturnListOfResultNames(asResultNames)

        ' If ReturnListOfResultNames leaves the array unset, UBound fails and the count stays 0.
        ' The box is then only cleared.
        lNumberOfSimulationResults = UBound(asResultNames)
        With cmbSimulationResult
            .Items.Clear()

            If lNumberOfSimulationResults > 0 Then
                Call SimpleAlphabetizeRoutine(adbDatabase, asResultNames, asSortedNames)

                For i = 1 To UBound(asSortedNames)

                    ' Each sorted name is looked up again by key so its temporary flag can be
                    ' read. Temporary results stay hidden, so they cannot be picked for deletion.
                    If aclsStoredModelResults.SimulationResults(asSortedNames(i)).BasicParameters.IsATemporaryResult = False Then
                        .Items.Add(asSortedNames(i))
                    End If

                Next i
            End If

        End With
    End Sub
#End Region 'Interaction with Wizard Form

#Region "Saving Model Results"
    ''' <summary>
    ''' Runs the save steps in order: read and check the name, save the result, mark it permanent,
    ''' then refresh the simulation-scheme form, this form and the empty-file-extents form. Finally
    ''' it selects the new result as the stored result in the simulation-scheme form. If the save
    ''' fails, the partial save is deleted and none of the refreshes run.
    ''' </summary>
    Private Sub cmdSaveSimulationResult_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveSimulationResult.Click
        'Purpose: Run the Save Simulation Result Routine
        'Date Last Modified: April 10,2004
        'Created variables used: None
        Dim sResultName As String
        Dim aclsErrorReport As New clsErrorReport
        Dim aclsSADAConstants As New clsSADAConstants
        Dim i As Integer

        Call LoadTheForm(glPictureContent, sResultName)
        Call CheckForm(sResultName, glPictureContent, gclsSelectionState.interview, aclsErrorReport, gclsStoredModelResults)
        ' Any ErrorID other than 0 coming back from CheckForm stops the save before anything is
        ' written.
        If aclsErrorReport.ErrorID <> 0 Then
            Exit Sub
        End If

        'Save the results of the current modeling -  .VerifiedMapResults.
        ' we changed ThisDrillDownCriteria to 5 inline with the new VerifiedMapResults
        With gclsDataQueryTools
            ' The saved values come from the result document keyed by the current picture content.
            ' The grid comes from the geospatial parameters of the current ChemicalID.
            UserRequestedToSaveModelResults(sResultName, .SADAFile, _
                                            gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition, _
                                            gcolLayerDesigns, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues, ChemicalID, gclsStoredModelResults, _
                                            5, aclsErrorReport, True, "")
            'No, it will never cancel (we need to pass because of template matching to other functions)
        End With

        If aclsErrorReport.ErrorID = 0 Then
            ' Clearing the temporary flag is what lets PopulateSimulationAndModelComboBoxes list
            ' this result later.
            gclsStoredModelResults.SimulationResults.Item(sResultName).BasicParameters.IsATemporaryResult = False
            MsgBox("The result has been saved. To view it in the future, select stored model result for you interpolation scheme and select this result.")
        Else
            MsgBox("An error occured while saving. Will attempt to delete partial save.")
            DeleteASimulationResult(gclsStoredModelResults, sResultName, gcolLayerDesigns, gclsDataQueryTools.SADAFile)

            Exit Sub
        End If

        aclsErrorReport = Nothing

        ' The simulation-scheme form is refreshed before the loop below selects the new name in
        ' its cmbStoredModels list.
        Call gclsStepForms.ChooseSimulationScheme.UpdateFormWithSelectionSpecificParameters( _
          gclsStepForms.ChooseSimulationScheme.cmbInterpolationMethod, ChemicalID, _
          gclsDataQueryTools.NumberOfContaminants, gcolGeospatialParameters.Item(CStr(ChemicalID)), _
          glComboIndexToSimulationMethodArray, gclsDataQueryTools.SADAFile, gclsStoredModelResults, _
          gclsSelectionState, mclsSADAConstants)

        Call PopulateSimulationAndModelComboBoxes(gclsDataQueryTools.SADAFile, gclsStoredModelResults)
        Call gclsStepForms.SetEmptyFileExtents.UpdateFormWithSelectionSpecificParameters( _
             gclsSiteBoundaries, gcolLayerDesigns, gcolPolygonLevels, gbShowOnlyIncludedPolygons, _
             gbUseOnlySelectedDataForInterpolation, gclsAnalysisTypes, gclsSelectionState.interview, _
             gclsNewSampleDesignParameters.NewSampleDesignID, gclsDataQueryTools.MediaData, _
             gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, _
             gsLayerDesignComboBoxToClassArray)

        'Below: changed from SimpleSpatialModelResults to SimulationResults
        For i = 1 To glComboIndexToSimulationMethodArray.GetUpperBound(0)

            ' The loop searches the 1-based mapping array for the slot that means "use stored
            ' result".
            If glComboIndexToSimulationMethodArray(i) = clsGeospatialConstants.UseStoredResult Then

                ' The combo box is 0-based while the mapping array starts at 1, hence i - 1. For
                ' example, if slot 3 holds UseStoredResult, SelectedIndex becomes 2.
                gclsStepForms.ChooseSimulationScheme.cmbInterpolationMethod.SelectedIndex = i - 1

                gclsStepForms.ChooseSimulationScheme.cmbStoredModels.SelectedItem = sResultName
                ' After the combo boxes are set, the new result also becomes the current
                ' simulation result. The Sub then exits on the first match.
                gclsStoredModelResults.SimulationResults.SetCurrentSimulationResults(sResultName)
                Exit Sub
            End If


        Next i
        aclsSADAConstants = Nothing

    End Sub
    ''' <summary>
    ''' Handles only spatial model pictures. It writes the displayed map values and their
    ''' include-block flags to a temporary export file in the standard format. It then passes that
    ''' file name to ImportExternalModelDialogue, so the import step reads back what was just
    ''' exported.
    ''' </summary>
    Private Sub cmdSaveModelResults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveModelResults.Click
        'Purpose: Run the Save Results Routine
        'Date Last Modified:  September 29, 2003
        'Created variables used: None
        'Calls: ExportEstimationsStandardFormat(), ImportExternalModelDialogue()
        Dim aclsErrorReport As New clsErrorReport
        Dim mclsSADAConstants As New clsSADAConstants
        Dim sTempFileName As String

        'Save the results of the current modeling -  .VerifiedMapResults.
        If IsSpatialModelResult(glPictureContent) Then
            aclsErrorReport.ErrorLocation = "cmdSaveModelResults_Click"
            ' The temporary file name is generated after switching to the application directory.
            Call GotoApplicationDirectory()
            sTempFileName = AValidTempExportFileName()
            Call ExportEstimationsStandardFormat(sTempFileName, gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition, gcolLayerDesigns.CurrentLayerDesign.Layers, mclsSADAConstants, glPictureContent, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues, gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.IncludeBlock)

            ImportExternalModelDialogue(gclsStoredModelResults, glVerticalChoice, gclsSiteBoundaries, _
                           gcolLayerDesigns, gclsDataQueryTools, gclsAnalysisTypes, gcolLegends, gsLegendKey, _
                           10, 12, sTempFileName, aclsErrorReport, "", False, 0)


        Else
            MsgBox("The current result is not contoured map result.")
        End If

    End Sub
    ''' <summary>
    ''' Deletes the simulation result named in the combo box after three checks: a name is present,
    ''' it matches a listed item exactly, and the user confirms. It then refreshes the dependent
    ''' step forms and this form. If the deleted result was the current one, the display returns to
    ''' the base picture.
    ''' </summary>
    Private Sub cmdDeleteSimulationResult_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteSimulationResult.Click
        'Purpose: Delete a Stored Model result
        'Called from the choose base layer form (the wizard form is in Delete Mode.
        'Date Last Modified: Aug 23, 2005
        Dim sSimulationName As String
        Dim ansYesNo As Integer
        Dim bDeletedResultsWasShowingOnForm As Boolean


        sSimulationName = cmbSimulationResult.Text
        If sSimulationName = "" Then
            MsgBox("You have not selected anything to delete.")
            Exit Sub
        End If
        ' FindStringExact returns -1 for typed text that matches no listed item. This limits
        ' deletion to the non-temporary results the box actually shows.
        If cmbSimulationResult.FindStringExact(sSimulationName) = -1 Then
            MsgBox("This is not a valid model result to delete.")
            Exit Sub
        End If
        ansYesNo = MsgBox("Are you certain you wish to delete the model result " & sSimulationName & "? This cannot be undone.", MsgBoxStyle.YesNo)
        If ansYesNo <> MsgBoxResult.Yes Then Exit Sub

        ' Whether the result is the current one must be recorded before deletion, because after
        ' DeleteASimulationResult it can no longer be looked up.
        If gclsStoredModelResults.SimulationResults.CurrentSimulationResult.BasicParameters.ModelResultsName = sSimulationName Then
            bDeletedResultsWasShowingOnForm = True
        End If


        DeleteASimulationResult(gclsStoredModelResults, sSimulationName, _
                                gcolLayerDesigns, gclsDataQueryTools.SADAFile)

        MsgBox("The result has been deleted.")
        gclsStepForms.ChooseSimulationScheme.UpdateFormWithSelectionSpecificParameters( _
          gclsStepForms.ChooseSimulationScheme.cmbInterpolationMethod, ChemicalID, _
          gclsDataQueryTools.NumberOfContaminants, gcolGeospatialParameters.Item(CStr(ChemicalID)), _
          glComboIndexToSimulationMethodArray, gclsDataQueryTools.SADAFile, gclsStoredModelResults, _
          gclsSelectionState, mclsSADAConstants)


        gclsStepForms.SetEmptyFileExtents.UpdateFormWithSelectionSpecificParameters( _
            gclsSiteBoundaries, gcolLayerDesigns, gcolPolygonLevels, gbShowOnlyIncludedPolygons, _
            gbUseOnlySelectedDataForInterpolation, gclsAnalysisTypes, gclsSelectionState.interview, _
            gclsNewSampleDesignParameters.NewSampleDesignID, gclsDataQueryTools.MediaData, _
            gclsNewSampleDesignParameters.CurrentMARSSIMSampleDesign, _
            gsLayerDesignComboBoxToClassArray)
        Call PopulateSimulationAndModelComboBoxes(gclsDataQueryTools.SADAFile, gclsStoredModelResults)
        If bDeletedResultsWasShowingOnForm Then
            ' Leaving the base picture in place of the deleted result keeps a map on screen that
            ' no longer has stored data behind it from being shown.
            gfrmStepsWindow.ReturnToBasePicture()

        End If
        'can't show the wrong result.

    End Sub
    ''' <summary>
    ''' Works in three steps: delete the record from the database, remove its layer design, then
    ''' remove it from the collection. The first two steps look the entry up by CInt of the given
    ''' string, and the last removes it by the string itself. The layer name must be read before the
    ''' entry is removed.
    ''' </summary>
    Public Sub DeleteAModelResult(ByRef aclsStoredModelResults As clsStoredModelResults, ByRef asResultToDelete As String, ByRef acolLayerDesigns As colLayerDesigns, ByRef adbDatabase As DAO.Database)
        Call aclsStoredModelResults.SimpleSpatialModelResults(CInt(asResultToDelete)).DeleteMySelfFromTheDatabase(adbDatabase)
        Call acolLayerDesigns.Remove(aclsStoredModelResults.SimpleSpatialModelResults(CInt(asResultToDelete)).BasicParameters.LayerName)
        Call aclsStoredModelResults.SimpleSpatialModelResults.Remove(asResultToDelete)
    End Sub
    ''' <summary>
    ''' Uses the same three steps as DeleteAModelResult, but looks up the simulation result by its
    ''' name key. Removal from the collection comes last because the step before it still reads the
    ''' result's LayerName.
    ''' </summary>
    Public Sub DeleteASimulationResult(ByRef aclsStoredModelResults As clsStoredModelResults, ByRef asResultToDelete As String, ByRef acolLayerDesigns As colLayerDesigns, ByRef adbDatabase As DAO.Database)
        Call aclsStoredModelResults.SimulationResults.Item(asResultToDelete).DeleteMySelfFromTheDatabase(adbDatabase)
        Call acolLayerDesigns.Remove(aclsStoredModelResults.SimulationResults.Item(asResultToDelete).BasicParameters.LayerName)
        Call aclsStoredModelResults.SimulationResults.Remove(asResultToDelete)
    End Sub
    ''' <summary>
    ''' Offers a probability map only when every non-missing value lies between 0 and 1. For
    ''' example, values 0.2, missing, 0.9 lead to the Yes/No prompt, while a single 1.3 gives a
    ''' standard user-defined map. lResultType is 1 for standard and becomes 2 when the user answers
    ''' Yes. bShowDialogue is passed at its default of False.
    ''' </summary>
    Private Sub cmdConvertToUserDefined_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConvertToUserDefined.Click
        'Purpose: To convert a computed or interpolated map result into a 
        '   nonvariogram based user defined map for viewing and further statistical testing.
        ' This includes allowing the user to decide to call the map a user defined probabilty map.
        'Adapted from frmMain.cmnuEstimatedResultsConvertToUserDefined_Click
        Dim i As Integer
        Dim bIsProbablityResult As Boolean
        Dim iAns As Integer
        Dim lResultType As Integer
        Dim bShowDialogue As Boolean
        With gclsDataQueryTools
            If ContainsEstimatedValues(glPictureContent, .MediaData.MediaId, 0) Then
                bIsProbablityResult = True

                ' Modified the check to see if the map was a probability map from >=0 & <=1 to ONLY the ND cases between 0 and 1
                For i = 1 To gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues.GetUpperBound(0)
                    ' Cells holding the missing-value marker are skipped, so they do not block the
                    ' probability choice. Slot 0 of the array is never inspected.
                    If gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues(i) <> mclsSADAConstants.MissingCalculatedValue Then
                        If gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues(i) < 0 Or gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues(i) > 1 Then
                            bIsProbablityResult = False
                        End If
                    End If
                Next i
                lResultType = 1

                If bIsProbablityResult = True Then
                    iAns = MsgBox("All of your values are between 0 and 1. Did you want to convert this to a user defined probabilty map instead of a standard user defined map?", MsgBoxStyle.YesNo)
                    If iAns = MsgBoxResult.Yes Then
                        lResultType = 2
                    End If

                End If
                'Need to convert the values into a user defined map
                Call ConvertAModelIntoAUserDefinedModel(gcolResultDocuments.Item(CStr(glPictureContent)).MapResult.FinalMapValues, gcolGeospatialParameters.Item(CStr(ChemicalID)).GridDefinition, gfrmTheMainForm, gcolLayerDesigns.CurrentLayerDesignName, gclsDataQueryTools.ContaminantNames, gclsSiteBoundaries, gcolLayerDesigns, gclsDataQueryTools, gclsDataQueryTools.MediaType, gclsAnalysisTypes, gcolLegends, gsLegendKey, bShowDialogue, mclsSADAConstants, lResultType)
            Else
                MsgBox("You do not currently have a model available.")

            End If
        End With
    End Sub
#End Region 'Saving Model Results
#Region "Form Closing and Help Box Control"

    ''' <summary>
    ''' Every close request is cancelled, so this form instance is never disposed by closing and its
    ''' state survives for later use.
    ''' </summary>
    Private Sub frmStepSaveModelResult_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        eventArgs.Cancel = True
    End Sub
    Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
        'Purpose: Show the help file in the tag property of cmdStepHelp
        'Date Last Modified:  November 1, 2002
        Dim sTag As String

        ' The tag is copied to a local and written back after the call. If ShowHelpFile changes
        ' the string it receives, that change is stored in the tag.
        With cmdStepHelp
            sTag = .Tag
            Call ShowHelpFile(Me, sTag)
            .Tag = sTag
        End With
    End Sub

#End Region 'Help Box Control
End Class
