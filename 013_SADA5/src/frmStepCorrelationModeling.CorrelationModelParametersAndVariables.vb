' Copies the correlation model settings between this form and a variography cutoff object, and
' validates them. The form's inputs are a nugget box, two model combos and a parameter grid, and
' -999 stands for an empty or unset value in both directions. LoadCorrelationModelParameters
' writes the form into the cutoff and FillInCorrelationModelParameters writes the cutoff back into
' the form. The two variable-combo handlers follow a fixed order: save the current pair, switch
' the variable ID, reset the cutoff counter to 0, then refill the cutoffs, parameters and
' stored-result list. The restore routines pull a stored result out of the database into a
' temporary text file, import it and delete the file, and defaults for new semivariogram
' directions come from the site's spatial extent.
Option Strict Off
Option Explicit On

Imports BeeGrid10
Partial Public Class frmStepCorrelationModeling
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Writes the form's values into the cutoff at position alCutoffCounter of the set. In the
    ''' grid, the first index picks the parameter: 0 major range, 1 minor range, 2 horizontal angle,
    ''' 3 contribution, 4 vertical angle, 5 Z range, 6 rotation about major axis. The second index,
    ''' 1 or 2, picks the first or second structure. FillInCorrelationModelParameters reads the same
    ''' cells, so the two methods must change together.
    ''' </summary>
    Public Sub LoadCorrelationModelParameters(ByRef aclsVariographySet As clsVariographySet, ByRef alCutoffCounter As Integer, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef aclsSADAConstants As clsSADAConstants)

        Dim lCurrentVariographyCutoff As clsVariographyCutoff

        ' Both guards return before the cutoff is fetched, so nothing in the set is touched when
        ' either variable list is empty.
        If cmbFirstVariable.Items.Count = 0 Then
            Exit Sub
        End If
        If cmbSecondVariable.Items.Count = 0 Then
            Exit Sub
        End If

        lCurrentVariographyCutoff = aclsVariographySet.Item(alCutoffCounter)

        Dim sNuggetText As String
        sNuggetText = txtNugget.Text
        ' A blank or non-numeric entry is stored as -999, which FillInCorrelationModelParameters
        ' turns back into an empty box. For example, "0.5" is stored as 0.5, while "" or "abc" are
        ' stored as -999.
        If CorrelationParameterIsNumeric(sNuggetText) Then lCurrentVariographyCutoff.Nugget = CDbl(sNuggetText) Else lCurrentVariographyCutoff.Nugget = -999

        Dim sStorage As String
        sStorage = CStr(grdCorrelationModelParameters.Array.Value(0, 1))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationFirst.MajorRange = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationFirst.MajorRange = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(0, 2))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationSecond.MajorRange = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationSecond.MajorRange = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(1, 1))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationFirst.MinorRange = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationFirst.MinorRange = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(1, 2))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationSecond.MinorRange = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationSecond.MinorRange = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(3, 1))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationFirst.Contribution = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationFirst.Contribution = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(3, 2))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationSecond.Contribution = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationSecond.Contribution = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(2, 1))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationFirst.HorizontalAngle = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationFirst.HorizontalAngle = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(2, 2))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationSecond.HorizontalAngle = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationSecond.HorizontalAngle = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(4, 1))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationFirst.VerticalAngle = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationFirst.VerticalAngle = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(4, 2))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationSecond.VerticalAngle = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationSecond.VerticalAngle = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(5, 1))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationFirst.ZRange = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationFirst.ZRange = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(5, 2))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationSecond.ZRange = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationSecond.ZRange = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(6, 1))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis = -999

        sStorage = CStr(grdCorrelationModelParameters.Array.Value(6, 2))
        If CorrelationParameterIsNumeric(sStorage) Then lCurrentVariographyCutoff.CorrelationSecond.RotationAboutMajorAxis = CDbl(sStorage) Else lCurrentVariographyCutoff.CorrelationSecond.RotationAboutMajorAxis = -999

        ' The combo index is mapped through alCorrelationModelStructureIDIndex. If SelectedIndex
        ' is 2, StructureID becomes alCorrelationModelStructureIDIndex(2). With no selection (-1),
        ' the StructureID keeps whatever value the cutoff already held.
        If cmbFirstCorrelationModel.SelectedIndex >= 0 Then
            lCurrentVariographyCutoff.CorrelationFirst.StructureID = alCorrelationModelStructureIDIndex(cmbFirstCorrelationModel.SelectedIndex)
        End If

        If cmbSecondCorrelationModel.SelectedIndex >= 0 Then
            lCurrentVariographyCutoff.CorrelationSecond.StructureID = alCorrelationModelStructureIDIndex(cmbSecondCorrelationModel.SelectedIndex)
        End If
        ' A StructureID of 0 is stored as -999, and FillInCorrelationModelParameters maps -999
        ' back to combo index 0.
        If lCurrentVariographyCutoff.CorrelationFirst.StructureID = 0 Then lCurrentVariographyCutoff.CorrelationFirst.StructureID = -999
        If lCurrentVariographyCutoff.CorrelationSecond.StructureID = 0 Then lCurrentVariographyCutoff.CorrelationSecond.StructureID = -999

        'these are only a 3D model
        lCurrentVariographyCutoff.CorrelationFirst.ThreeDimensionalModel = True
        lCurrentVariographyCutoff.CorrelationSecond.ThreeDimensionalModel = True

    End Sub

    ''' <summary>
    ''' Returns True only for a non-empty string that IsNumeric accepts. The early exits never
    ''' assign the return value, so they yield the Boolean default, False. For example, "" and "x"
    ''' give False, while "12.5" gives True.
    ''' </summary>
    Public Function CorrelationParameterIsNumeric(ByRef asParameter As String) As Boolean
        Dim lbCorrelationParameterIsNumeric As Boolean
        lbCorrelationParameterIsNumeric = False
        If asParameter = "" Then Exit Function
        If Not IsNumeric(asParameter) Then Exit Function
        lbCorrelationParameterIsNumeric = True

        CorrelationParameterIsNumeric = lbCorrelationParameterIsNumeric

    End Function

	''' <summary>
	''' Validates the model choices and the nugget, reporting the result through abOk and the error
	''' report. The routine name is appended to ErrorLocation on entry, and the earlier location is
	''' put back only on the path where a model is chosen and every check passes.
	''' </summary>
	Public Sub CheckCorrelationModelParameters(ByRef abOk As Boolean, ByRef abThreeDimensional As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants)

		Dim lsErrorLocation As String
		Dim lbIsPrimaryModel, lbIsSecondaryModel As Boolean
        Dim i As Integer

		abOk = False

		lsErrorLocation = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = lsErrorLocation & "\" & "CheckCorrelationModelParameters"

        ' An empty variable list sets ErrorID to GeneralError and leaves abOk False.
        If cmbFirstVariable.Items.Count = 0 Then
            MsgBox("You don't have any primary data selected to assess correlation structure.")
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
            abOk = False
            Exit Sub
        End If
        If cmbSecondVariable.Items.Count = 0 Then
            MsgBox("You don't have any secondary data selected to assess correlation structure.")
            aclsErrorReport.ErrorID = aclsErrorReport.ErrorConstants.GeneralError
            abOk = False
            Exit Sub
        End If


		' Combo index 0 counts as "no model", which matches FillInCorrelationModelParameters
		' selecting index 0 for a -999 StructureID.
		lbIsPrimaryModel = (cmbFirstCorrelationModel.SelectedIndex > 0)
		lbIsSecondaryModel = (cmbSecondCorrelationModel.SelectedIndex > 0)

		' ErrorID is cleared here so that the later ErrorID <> 0 tests reflect only the per-model
		' checks.
		aclsErrorReport.ErrorID = 0
		If lbIsPrimaryModel Or lbIsSecondaryModel Then

			' Only "second without first" is rejected. This path sets no ErrorID, so ErrorID stays
			' 0 while abOk is False, and a caller must look at abOk.
			If Not lbIsPrimaryModel And lbIsSecondaryModel Then
				MsgBox("For your correlation models, you cannot choose to use the second (nested) model and not the first model. If you want to use the second (nested) model as the primary model, you'll need to enter those values into the first model boxes.")
				abOk = False
				Exit Sub
			End If

			' The nugget is checked in order: present, then numeric, then not negative. A nugget
			' of exactly 0 passes, because the last test is < 0.
			If txtNugget.Text = "" Then
				aclsErrorReport.ErrorID = -1
				aclsErrorReport.ErrorDescription = "You must enter a nugget value for the correlation model."
				MsgBox(aclsErrorReport.ErrorDescription)
				abOk = False
				Exit Sub
			End If

			If Not (IsNumeric(txtNugget.Text)) Then
				aclsErrorReport.ErrorID = -1
				aclsErrorReport.ErrorDescription = "You must enter a numerical nugget value for the correlation model."
				MsgBox(aclsErrorReport.ErrorDescription)
				abOk = False
				Exit Sub
			End If

			If CDbl(txtNugget.Text) < 0 Then
				aclsErrorReport.ErrorID = -1
				aclsErrorReport.ErrorDescription = "Nugget values must be greater than zero for the correlation model."
				MsgBox(aclsErrorReport.ErrorDescription)
				abOk = False
				Exit Sub
			End If

			' The second structure is checked only when the first check left ErrorID at 0.
			' abThreeDimensional is passed straight through to each per-model check.
			If lbIsPrimaryModel Then
				CheckCorrelationModelParametersForParticularModel(1, abThreeDimensional, aclsErrorReport)
			End If
			If aclsErrorReport.ErrorID <> 0 Then
				Exit Sub
			End If

			If lbIsSecondaryModel Then
                CheckCorrelationModelParametersForParticularModel(2, abThreeDimensional, aclsErrorReport)
			End If
			If aclsErrorReport.ErrorID <> 0 Then
				Exit Sub
			End If

			abOk = True
			aclsErrorReport.ErrorLocation = lsErrorLocation
		Else
			' With neither model selected, validation succeeds without looking at the nugget or
			' the grid.
			abOk = True
		End If 'we're not using a correlation modeling
	End Sub

	''' <summary>
	''' Reverse of LoadCorrelationModelParameters, using the same grid cells: a value equal to -999
	''' becomes an empty cell or box, and any other value is written as is. StructureIDs are turned
	''' back into combo indexes by searching alCorrelationModelStructureIDIndex.
	''' </summary>
	Sub FillInCorrelationModelParameters(ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef alCorrelationModelStructureIDIndex() As Integer, ByRef aclsSADAConstants As clsSADAConstants)
        Dim liCounter3 As Integer
        Dim dDefaultValue As Double

        dDefaultValue = -999

		If aclsVariographyCutoff.Nugget = dDefaultValue Then
			txtNugget.Text = ""
		Else
			txtNugget.Text = CStr(aclsVariographyCutoff.Nugget)
		End If

        If aclsVariographyCutoff.CorrelationFirst.MajorRange = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(0, 1) = ""
        Else
            grdCorrelationModelParameters.Array.Value(0, 1) = aclsVariographyCutoff.CorrelationFirst.MajorRange
        End If

        If aclsVariographyCutoff.CorrelationSecond.MajorRange = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(0, 2) = ""
        Else
            grdCorrelationModelParameters.Array.Value(0, 2) = aclsVariographyCutoff.CorrelationSecond.MajorRange
        End If


        If aclsVariographyCutoff.CorrelationFirst.MinorRange = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(1, 1) = ""
        Else
            grdCorrelationModelParameters.Array.Value(1, 1) = aclsVariographyCutoff.CorrelationFirst.MinorRange
        End If

        If aclsVariographyCutoff.CorrelationSecond.MinorRange = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(1, 2) = ""
        Else
            grdCorrelationModelParameters.Array.Value(1, 2) = aclsVariographyCutoff.CorrelationSecond.MinorRange
        End If

        If aclsVariographyCutoff.CorrelationFirst.Contribution = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(3, 1) = ""
        Else
            grdCorrelationModelParameters.Array.Value(3, 1) = aclsVariographyCutoff.CorrelationFirst.Contribution
        End If

        If aclsVariographyCutoff.CorrelationSecond.Contribution = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(3, 2) = ""
        Else
            grdCorrelationModelParameters.Array.Value(3, 2) = aclsVariographyCutoff.CorrelationSecond.Contribution
        End If


        If aclsVariographyCutoff.CorrelationFirst.HorizontalAngle = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(2, 1) = ""
        Else
            grdCorrelationModelParameters.Array.Value(2, 1) = aclsVariographyCutoff.CorrelationFirst.HorizontalAngle
        End If

        If aclsVariographyCutoff.CorrelationSecond.HorizontalAngle = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(2, 2) = ""
        Else
            grdCorrelationModelParameters.Array.Value(2, 2) = aclsVariographyCutoff.CorrelationSecond.HorizontalAngle
        End If


        If aclsVariographyCutoff.CorrelationFirst.VerticalAngle = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(4, 1) = ""
        Else
            grdCorrelationModelParameters.Array.Value(4, 1) = aclsVariographyCutoff.CorrelationFirst.VerticalAngle
        End If


        If aclsVariographyCutoff.CorrelationSecond.VerticalAngle = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(4, 2) = ""
        Else
            grdCorrelationModelParameters.Array.Value(4, 2) = aclsVariographyCutoff.CorrelationSecond.VerticalAngle
        End If


        If aclsVariographyCutoff.CorrelationFirst.ZRange = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(5, 1) = ""
        Else
            grdCorrelationModelParameters.Array.Value(5, 1) = aclsVariographyCutoff.CorrelationFirst.ZRange
        End If


        If aclsVariographyCutoff.CorrelationSecond.ZRange = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(5, 2) = ""
        Else
            grdCorrelationModelParameters.Array.Value(5, 2) = aclsVariographyCutoff.CorrelationSecond.ZRange
        End If


        If aclsVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(6, 1) = ""
        Else
            grdCorrelationModelParameters.Array.Value(6, 1) = aclsVariographyCutoff.CorrelationFirst.RotationAboutMajorAxis
        End If


        If aclsVariographyCutoff.CorrelationSecond.RotationAboutMajorAxis = dDefaultValue Then
            grdCorrelationModelParameters.Array.Value(6, 2) = ""
        Else
            grdCorrelationModelParameters.Array.Value(6, 2) = aclsVariographyCutoff.CorrelationSecond.RotationAboutMajorAxis
        End If


        ' Linear search from index 1 to UBound, where the first matching entry's position becomes
        ' the combo index. Element 0 is never searched, and a missing ID leaves index 0 ("no
        ' model"). For example, if elements 1 and 2 hold 5 and 7, a StructureID of 7 selects combo
        ' index 2.
        If aclsVariographyCutoff.CorrelationSecond.StructureID = dDefaultValue Then
            cmbSecondCorrelationModel.SelectedIndex = 0
        Else
            Dim iCounter2 As Integer
            Dim iIndexOfCorrelationModel As Integer

            iIndexOfCorrelationModel = 0
            For iCounter2 = 1 To UBound(alCorrelationModelStructureIDIndex)
                If alCorrelationModelStructureIDIndex(iCounter2) = aclsVariographyCutoff.CorrelationSecond.StructureID Then
                    iIndexOfCorrelationModel = iCounter2
                    Exit For
                End If
            Next iCounter2
            cmbSecondCorrelationModel.SelectedIndex = iIndexOfCorrelationModel
        End If

        ' Same lookup as above for the first structure. Both combos are set only after every grid
        ' cell has been filled.
        If aclsVariographyCutoff.CorrelationFirst.StructureID = dDefaultValue Then
            cmbFirstCorrelationModel.SelectedIndex = 0
        Else
            Dim iCounter3 As Integer
            Dim iIndexOfCorrelationModel As Integer

            iIndexOfCorrelationModel = 0
            For iCounter3 = 1 To UBound(alCorrelationModelStructureIDIndex)
                If alCorrelationModelStructureIDIndex(iCounter3) = aclsVariographyCutoff.CorrelationFirst.StructureID Then
                    iIndexOfCorrelationModel = iCounter3
                    Exit For
                End If
            Next iCounter3
            cmbFirstCorrelationModel.SelectedIndex = iIndexOfCorrelationModel
        End If


		grdCorrelationModelParameters.RefreshGroups()
    End Sub

    ''' <summary>
    ''' Sets the media type in the correlation-specific selection state to Soil, then assigns help
    ''' context IDs to every control on the form.
    ''' </summary>
    Private Sub frmStepCorrelationModeling_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Dim lclsMediaTypes As New clsMediaTypes

		mclsCorrelationModelingSpecificSelectionState.MediaType = clsMediaTypes.Soil

		SetHelpContextIDForEveryObjectOnAForm(Me, mclHelpContextID)
    End Sub

    Private Sub frmStepCorrelationModeling_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
    End Sub

    ''' <summary>
    ''' Every close request is cancelled, so closing the window never ends this form instance, and
    ''' its fields and control contents remain.
    ''' </summary>
    Private Sub frmStepCorrelationModeling_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Returns at once while events are suppressed, and does nothing further otherwise.
    ''' </summary>
    Private Sub cmbFirstCorrelationModel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFirstCorrelationModel.SelectedIndexChanged
        If mbThisFormIsPermittedToRespondToEvents = False Then Exit Sub
    End Sub

    Private Sub cmbSecondCorrelationModel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSecondCorrelationModel.SelectedIndexChanged
        If mbThisFormIsPermittedToRespondToEvents = False Then Exit Sub
    End Sub

    Private Sub cmbFirstCorrelationModel_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFirstCorrelationModel.Validated

    End Sub

    Private Sub lblVariographyType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVariographyType.Click

    End Sub

    ''' <summary>
    ''' Returns the secondary variable ID last chosen through cmbSecondVariable.
    ''' </summary>
    Public ReadOnly Property CurrentlySelectedSecondaryChemicalID() As Integer
        Get
            CurrentlySelectedSecondaryChemicalID = mlSecondaryVariableID
        End Get
    End Property

    ''' <summary>
    ''' Returns the primary variable ID last chosen through cmbFirstVariable.
    ''' </summary>
    Public ReadOnly Property CurrentlySelectedPrimaryChemicalID() As Integer
        Get
            CurrentlySelectedPrimaryChemicalID = mlPrimaryVariableID
        End Get
    End Property
    ''' <summary>
    ''' The flag is cleared for the length of the handler, so combo changes made by the refill calls
    ''' below do not run their own handlers. LoadFormParameters runs before mlPrimaryVariableID
    ''' changes, so it receives the previous pair of variable IDs.
    ''' </summary>
    Private Sub cmbFirstVariable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFirstVariable.SelectedIndexChanged

        If mbThisFormIsPermittedToRespondToEvents = False Then Exit Sub
        mbThisFormIsPermittedToRespondToEvents = False

        LoadFormParameters(gcolVariographySets, gclsStepForms, True, glCutoffCounter, glCorrelationModelStructureIDIndex, mlPrimaryVariableID, mlSecondaryVariableID, mclsSADAConstants)

        ' The combo is zero-based while mlComboToIndexArray is read one element higher. For
        ' example, SelectedIndex 2 reads mlComboToIndexArray(3).
        mlPrimaryVariableID = mlComboToIndexArray(cmbFirstVariable.SelectedIndex + 1)

        ' Each new variable pair starts at cutoff 0, and every refill call below uses this reset
        ' counter.
        glCutoffCounter = 0

        ' Controls are enabled according to whether the primary ID is within NumberOfContaminants.
        SetEnabledPropertyForControls(gclsCanvasEvents, (mlPrimaryVariableID <= gclsDataQueryTools.NumberOfContaminants), gbSADAFileHasHardData, glPictureContent, NumberOfModelLines)

        ' The cutoffs are refilled first because the parameter and stored-result refills that
        ' follow read the set at glCutoffCounter.
        FillInCutoffs(gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, ""), mlComboIndexToIndicatorCutoffIndex_OneBased, glCutoffCounter, gclsSelectionState, mclsSADAConstants)

        FillInVariographyCurrentVariographyParameters(gcolVariographySets, glCutoffCounter, mclsCorrelationModelingSpecificSelectionState, mlPrimaryVariableID, mlSecondaryVariableID, glCorrelationModelStructureIDIndex, gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, mclsSADAConstants)
        FillInValidSemiVariographyResults(gcolVariographySets, mlPrimaryVariableID, mlSecondaryVariableID, glCutoffCounter, gclsDataQueryTools.SADAFile)

        mbThisFormIsPermittedToRespondToEvents = True
    End Sub
    ''' <summary>
    ''' Rebuilds cmbPreviousSemivariography. Item 0 is "None", followed by the sorted keys of every
    ''' set that holds a valid stored result for the current cutoff. The key array is one-based with
    ''' element 0 unused. For example, three matching sets give an array of size 4, and the combo
    ''' holds "None" plus three keys at indexes 1 to 3.
    ''' </summary>
    Private Sub FillInValidSemiVariographyResults(ByRef acolVariographySets As colVariographySets, ByRef alPrimaryVariableId As Integer, ByRef alSecondaryVariableID As Integer, ByRef alCutoffCounter As Integer, ByRef adbSADAFile As DAO.Database)
        Dim lclsOutputVariographySet As clsVariographySet
        Dim lCurrentVariographyCutoff As clsVariographyCutoff
        Dim lVariographySet As clsVariographySet
        Dim liNumberOfSets As Integer
        Dim lsSortedKeys() As String        'this is the array of sorted keys
        Dim lsKeysNoBracket() As String     'this is the array of keys to be sorted
        Dim liCounter As Integer
        Dim lfEnum As System.Collections.IEnumerator

        ' The cutoff is taken from the current variable pair's set, and each set in the
        ' collection, including that pair's own set, is tested against it.
        lCurrentVariographyCutoff = acolVariographySets.Item(alPrimaryVariableId, alSecondaryVariableID, "").Item(alCutoffCounter)


        cmbPreviousSemivariography.Items.Clear()

        cmbPreviousSemivariography.Items.Add("None")

        liNumberOfSets = 0

        lfEnum = acolVariographySets.GetEnumerator
        While lfEnum.MoveNext
            lVariographySet = lfEnum.Current
            lclsOutputVariographySet = lVariographySet

            'keep the sets that hold a valid stored result for the current cutoff
            If (lclsOutputVariographySet.ContainsAValidStoredResultForGivenVariographyCutoff(lCurrentVariographyCutoff)) Then

                liNumberOfSets = liNumberOfSets + 1
                ReDim Preserve lsKeysNoBracket(liNumberOfSets)
                lsKeysNoBracket(liNumberOfSets) = lVariographySet.Key

            End If

        End While


        'now, they need to be sorted
        If liNumberOfSets > 0 Then

            ' The sorted keys are read from index 1 to liNumberOfSets, the same one-based layout
            ' used to build the input array.
            SimpleAlphabetizeRoutine(adbSADAFile, lsKeysNoBracket, lsSortedKeys)
            'add all of the valid sets in sorted order
            For liCounter = 1 To liNumberOfSets
                cmbPreviousSemivariography.Items.Add(lsSortedKeys(liCounter))
            Next liCounter

        End If

        ' Selecting index 0 leaves "None" chosen after every rebuild.
        cmbPreviousSemivariography.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Same sequence as the primary handler, but it switches the secondary ID. The enabled state is
    ''' still decided by the primary ID.
    ''' </summary>
    Private Sub cmbSecondVariable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSecondVariable.SelectedIndexChanged
        If mbThisFormIsPermittedToRespondToEvents = False Then Exit Sub
        mbThisFormIsPermittedToRespondToEvents = False

        LoadFormParameters(gcolVariographySets, gclsStepForms, True, glCutoffCounter, glCorrelationModelStructureIDIndex, mlPrimaryVariableID, mlSecondaryVariableID, mclsSADAConstants)


        ' SelectedIndex 0 reads mlComboToIndexArray(1), following the same one-element offset as
        ' the primary combo.
        mlSecondaryVariableID = mlComboToIndexArray(cmbSecondVariable.SelectedIndex + 1)

        glCutoffCounter = 0

        SetEnabledPropertyForControls(gclsCanvasEvents, (mlPrimaryVariableID <= gclsDataQueryTools.NumberOfContaminants), gbSADAFileHasHardData, glPictureContent, NumberOfModelLines)

        FillInCutoffs(gcolVariographySets.Item(mlPrimaryVariableID, mlSecondaryVariableID, ""), mlComboIndexToIndicatorCutoffIndex_OneBased, glCutoffCounter, gclsSelectionState, mclsSADAConstants)

        FillInVariographyCurrentVariographyParameters(gcolVariographySets, glCutoffCounter, mclsCorrelationModelingSpecificSelectionState, mlPrimaryVariableID, mlSecondaryVariableID, glCorrelationModelStructureIDIndex, gbShowNumberOfPairedPoints, gbShowZeroValuedPoints, gbShowZeroPairedPoints, mclsSADAConstants)

        FillInValidSemiVariographyResults(gcolVariographySets, mlPrimaryVariableID, mlSecondaryVariableID, glCutoffCounter, gclsDataQueryTools.SADAFile)

        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    ''' <summary>
    ''' Extracts the "Result" blob from the "Stored Variography Results" row whose "Result Name"
    ''' equals asResultName into a temporary text file. It then imports lag results from that file
    ''' into aclsVariographyCutoff. abOk becomes True only if the file was produced and the import
    ''' reported NoErrors.
    ''' </summary>
    Public Sub RestoreLagResultsForStoredVariographyResult(ByRef asResultName As String, ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef adbSADAFile As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants, ByRef abOk As Boolean)
        Dim lclsErrorReport As New clsErrorReport
        Dim lbBoundaryFileExists As Boolean
        Dim lsTempExportFileName As String

        abOk = False

        lsTempExportFileName = AValidTempExportFileName()
        ExtractBlobDirectlyToTextFile(adbSADAFile, "Stored Variography Results", "Result", "Result Name", asResultName, lsTempExportFileName, lbBoundaryFileExists)
        If lbBoundaryFileExists Then
            ImportVariographyLagResults(lsTempExportFileName, aclsVariographyCutoff, aclsSADAConstants, lclsErrorReport)
            If lclsErrorReport.ErrorID <> lclsErrorReport.ErrorConstants.NoErrors Then
                Kill(lsTempExportFileName)
                Exit Sub
            End If
            ' The temporary file is deleted whether or not the import is clean.
            Kill(lsTempExportFileName)
        Else
            ' No extracted file means there is nothing to import and nothing to delete, so abOk
            ' stays False.
            Exit Sub
        End If
        abOk = True

    End Sub

    ''' <summary>
    ''' Same extraction as the lag restore, but it imports rose values into adRoseValues. Only after
    ''' a clean import is asResultName made the current rose parameter set, so a failed import
    ''' leaves the current set unchanged.
    ''' </summary>
    Public Sub RestoreRoseResultsForStoredVariographyResult(ByRef asResultName As String, ByRef acolRoseParameters As colRoseParameters, ByRef adRoseValues(,,,) As Double, ByRef adbSADAFile As DAO.Database, ByRef aclsSADAConstants As clsSADAConstants, ByRef abOk As Boolean)
        Dim lclsErrorReport As New clsErrorReport
        Dim lbBoundaryFileExists As Boolean
        Dim lsTempExportFileName As String

        abOk = False

        lsTempExportFileName = AValidTempExportFileName()
        ExtractBlobDirectlyToTextFile(adbSADAFile, "Stored Variography Results", "Result", "Result Name", asResultName, lsTempExportFileName, lbBoundaryFileExists)
        If lbBoundaryFileExists Then
            ImportRoseResults(lsTempExportFileName, adRoseValues, aclsSADAConstants, lclsErrorReport)
            If lclsErrorReport.ErrorID <> lclsErrorReport.ErrorConstants.NoErrors Then
                Kill(lsTempExportFileName)
                Exit Sub
            End If
            Kill(lsTempExportFileName)
        Else
            Exit Sub
        End If

        acolRoseParameters.SetCurrentRoseParameterSet(asResultName)

        abOk = True

    End Sub

    ''' <summary>
    ''' The Major and Minor directions get their defaults from the same site extents, so both start
    ''' with identical values.
    ''' </summary>
    Public Sub CalculateDefaultSemiVariogramParameters(ByRef aclsVariographyCutoff As clsVariographyCutoff, ByRef aclsSiteBoundaries As clsDataSpatialExtent)

        SetDefaultParametersForASingleDirection(aclsVariographyCutoff.Major, aclsSiteBoundaries)

        SetDefaultParametersForASingleDirection(aclsVariographyCutoff.Minor, aclsSiteBoundaries)

    End Sub

    ''' <summary>
    ''' Builds default search settings from the site extent. For example, with an easting range of
    ''' 300, a northing range of 600 and a vertical range of 50: the minimum is 300 and the maximum
    ''' is 600, HorizontalBandwidth is 600, LagLength is 300/20*2/3 = 10, LagTolerance is 10 and
    ''' ZBandwidth is Max(1, 5) = 5.
    ''' </summary>
    Public Sub SetDefaultParametersForASingleDirection(ByRef aclsDirection As clsVariographyDirection, ByRef aclsSiteBoundaries As clsDataSpatialExtent)

        Dim dDataEastingRangeAcrossSites, dDataNorthingRangeAcrossSites, dMaxCorrelationLength, dMinCorrelationLength As Double

        dMinCorrelationLength = System.Math.Min(aclsSiteBoundaries.EastingRange, aclsSiteBoundaries.NorthingRange)
        dMaxCorrelationLength = System.Math.Max(aclsSiteBoundaries.EastingRange, aclsSiteBoundaries.NorthingRange)

        aclsDirection.Caption = "Default"

        aclsDirection.HorizontalAngle = 0
        aclsDirection.HorizontalAngleTolerance = 90

        aclsDirection.HorizontalBandwidth = dMaxCorrelationLength

        aclsDirection.LagNumber = 20
        ' With 20 lags, the lags together span two thirds of the shorter extent, as in 20 × 10 =
        ' 200 = 2/3 × 300.
        aclsDirection.LagLength = (dMinCorrelationLength / (aclsDirection.LagNumber)) * 2 / 3
        aclsDirection.LagTolerance = (aclsDirection.LagLength)

        aclsDirection.ZAngle = 0
        aclsDirection.ZAngleTolerance = 90
        ' The floor of 1 keeps ZBandwidth positive for a flat site. For example, a vertical range
        ' of 0 or 5 gives 1.
        aclsDirection.ZBandwidth = System.Math.Max(1, aclsSiteBoundaries.VerticalRange / 10)

    End Sub

End Class
