Option Strict Off
Option Explicit On

Partial Public Class frmStepCorrelationModeling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Show Me: the experimental semivariogram of the chosen variables with the model on the form.
    ''' </summary>
    Private Sub cmdShowCorrelationModeling_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShowCorrelationModeling.Click
        Dim lclsErrorReport As clsErrorReport

        If gclsSelectionState.InitialSetup = True Then Exit Sub
        If cmbSecondVariable.Items.Count = 0 Or cmbFirstVariable.Items.Count = 0 Then Exit Sub

        gfrmTheMainForm.InitiateMajorMappingFunctions(mclsSADAConstants.CANVAS_VARIOGRAM, lclsErrorReport, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
        gfrmStepsWindow.SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)
    End Sub

    ''' <summary>
    ''' Recommend (experimental semivariography): both directions of the current cutoff get the
    ''' default search parameters of the site extent, and the form shows them.
    ''' </summary>
    Private Sub cmdDefaultSemiParameters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaultSemiParameters.Click
        If cmbSecondVariable.Items.Count = 0 Or cmbFirstVariable.Items.Count = 0 Then Exit Sub

        ' What the form holds is kept first, so only the search parameters change.
        LoadFormParameters(gcolVariographySets, gclsStepForms, True, glCutoffCounter, glCorrelationModelStructureIDIndex, _
                mlPrimaryVariableID, mlSecondaryVariableID, mclsSADAConstants)
        CalculateDefaultSemiVariogramParameters(gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, "").Item(glCutoffCounter), gclsSiteBoundaries)
        FillInConeForm(glCutoffCounter, glCorrelationModelStructureIDIndex, gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, _
                gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, ""), mclsSADAConstants)
    End Sub

    ''' <summary>
    ''' Previous Results: a stored result puts its parameters on the current cutoff and its lag (or
    ''' rose) values in place, so the plot shows it without recalculating; "None" calculates again.
    ''' The direction can be chosen only with "None".
    ''' </summary>
    Private Sub cmbPreviousSemivariography_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPreviousSemivariography.SelectedIndexChanged
        Dim lbOk As Boolean
        Dim lsResultName As String
        Dim lclsVariographyCutoff As clsVariographyCutoff
        Dim lclsStoredVariographySet As clsVariographySet

        If mbThisFormIsPermittedToRespondToEvents = False Then Exit Sub

        If cmbPreviousSemivariography.SelectedIndex > 0 Then
            lsResultName = cmbPreviousSemivariography.Text
            lclsVariographyCutoff = gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, "").Item(glCutoffCounter)
            lclsStoredVariographySet = gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, lsResultName)
            lclsVariographyCutoff.SetClass(lclsStoredVariographySet.ReturnValidStoredCutoff(lclsVariographyCutoff), lclsVariographyCutoff.TransformType)
            If lclsStoredVariographySet.StoreResultPictureType = mclsSADAConstants.PictureTypes.RoseVariographyDiagram Then
                RestoreRoseResultsForStoredVariographyResult(lsResultName, gcolRoseParameters, gdRoseValues, gclsDataQueryTools.SADAFile, mclsSADAConstants, lbOk)
            Else
                RestoreLagResultsForStoredVariographyResult(lsResultName, lclsVariographyCutoff, gclsDataQueryTools.SADAFile, mclsSADAConstants, lbOk)
            End If
            FillInConeForm(glCutoffCounter, glCorrelationModelStructureIDIndex, gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, _
                    gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, ""), mclsSADAConstants)
            If Not lbOk Then cmbPreviousSemivariography.SelectedIndex = 0
        End If

        SetEnabledPropertyForControls(gclsCanvasEvents, (mlPrimaryVariableID <= gclsDataQueryTools.NumberOfContaminants), gbSADAFileHasHardData, glPictureContent, NumberOfModelLines)
    End Sub

    ''' <summary>
    ''' Edit (previous results): the stored results of the current cutoff, where the result on show
    ''' can be saved and old ones deleted; the list is filled again afterwards.
    ''' </summary>
    Private Sub cmdPreviousVariographyManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreviousVariographyManager.Click
        Dim lfrmPreviousSemivariographyResults As frmPreviousSemivariographyResults

        If cmbSecondVariable.Items.Count = 0 Or cmbFirstVariable.Items.Count = 0 Then Exit Sub

        lfrmPreviousSemivariographyResults = New frmPreviousSemivariographyResults
        lfrmPreviousSemivariographyResults.ShowTheForm(gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, "").Item(glCutoffCounter), _
                gcolVariographySets, glPictureContent, gclsDataQueryTools.SADAFile, gdRoseValues, gcolRoseParameters)
        lfrmPreviousSemivariographyResults.Dispose()

        FillInValidSemiVariographyResults(gcolVariographySets, mlPrimaryVariableID, mlSecondaryVariableID, glCutoffCounter, gclsDataQueryTools.SADAFile)
    End Sub

End Class
