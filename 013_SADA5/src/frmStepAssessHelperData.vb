''' <summary>
''' Shows the co-analytes of the current chemical in a combo box, keeps the chosen one in the global
''' geospatial parameters, and on Show Me asks the main form for the analyte and co-analyte plot,
''' then fills the Spearman, pair-count and Pearson R labels.
''' UpdateFormWithSelectionSpecificParameters rebuilds the list through FillInCoAnalyteList, which
''' sorts "medium: name" labels and fills mlComboIndexToCoAnalyteIndex, the map from combo rows to
''' co-analyte IDs. The respond-to-events flag is off during rebuilds, so only user choices are
''' written back. Moving or resizing the form applies its bounds to all step windows, and closing is
''' always cancelled.
''' </summary>
Public Class frmStepAssessHelperData
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' Setting up the components and assigning MdiParent can raise Resize and LocationChanged,
        ' so the flag stops those handlers from pushing half-built bounds to every step window.
        SuppressAllFormsResizeEvent = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub

#End Region

    ''' <summary>
    ''' False while code changes the combo, so SelectedIndexChanged does not write to the global
    ''' parameters and Show Me does nothing.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    ''' <summary>
    ''' One-based, with element 0 unused: combo row r maps to element r + 1, which holds a
    ''' co-analyte ID. FillInCoAnalyteList replaces it through a ByRef argument.
    ''' </summary>
    Public mlComboIndexToCoAnalyteIndex() As Integer
    Public SuppressAllFormsResizeEvent As Boolean

    Public Sub UpdateFormWithSelectionPersistentParameters()
        mbThisFormIsPermittedToRespondToEvents = False

        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    Public Sub UpdateFormWithSelectionSpecificParameters( _
           ByRef aclsGeospatialParameters As clsGeospatialParameters, _
           ByRef asContaminantNames() As String, _
           ByRef alNumberOfMediaContaminants() As Integer, _
           ByRef alMediaTypeContaminantArray(,) As Integer, _
           ByRef aclsMediaData As clsMediaData, _
           ByRef adbSADAFile As DAO.Database)
        mbThisFormIsPermittedToRespondToEvents = False

        ' The field is passed ByRef, so the Erase and ReDim inside the call replace this form's
        ' map.
        FillInCoAnalyteList(aclsGeospatialParameters, alNumberOfMediaContaminants, asContaminantNames, alMediaTypeContaminantArray, _
                    aclsMediaData, adbSADAFile, mlComboIndexToCoAnalyteIndex)

        Call DetermineEnabledProperties()

        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    Public Sub DetermineEnabledProperties()
        ' An empty list, such as a chemical with no co-analytes, leaves the combo disabled.
        cmbHelperAnalytes.Enabled = cmbHelperAnalytes.Items.Count > 0

    End Sub

    Private Sub FillInCoAnalyteList( _
              ByRef aclsGeospatialParameters As clsGeospatialParameters, _
              ByRef alNumberOfMediaContaminants() As Integer, _
              ByRef asContaminantNames() As String, _
              ByRef alMediaTypeContaminantArray(,) As Integer, _
              ByRef aclsMediaData As clsMediaData, _
              ByRef adbSADAFile As DAO.Database, _
              ByRef alComboBoxToCoAnalyteIndex() As Integer)
        Dim lCoAnalyteListIndex, lMedium As Integer
        Dim asOutgoingCoAnalyteNameArray() As String, alOutgoingCoAnalyteIDArray() As Integer
        Dim bDisplayContaminant() As Boolean
        Dim alIntegerSortedIndexArray() As Integer, alIntegerToBeSortedArray() As Integer
        Dim asStringToBeSortedArray() As String, lCoAnalyteIDIndex As Integer
        Dim lIndexOfCoAnalyteUnderAssessment As Integer

        ' With no co-analytes the map stays erased and the combo stays empty, and the selection
        ' below is skipped.
        Erase alComboBoxToCoAnalyteIndex
        cmbHelperAnalytes.Items.Clear()

        If aclsGeospatialParameters.NumberOfCoAnalytes > 0 _
        Then
            ' Default to the first sorted row if the current co-analyte is not found in the list.
            lIndexOfCoAnalyteUnderAssessment = 1
            ' ReDim to N gives indexes 0 to N, and only 1 to N are used.
            ReDim asStringToBeSortedArray(aclsGeospatialParameters.NumberOfCoAnalytes)
            ReDim alOutgoingCoAnalyteIDArray(aclsGeospatialParameters.NumberOfCoAnalytes)
            ReDim alIntegerToBeSortedArray(aclsGeospatialParameters.NumberOfCoAnalytes)
            ReDim alComboBoxToCoAnalyteIndex(aclsGeospatialParameters.NumberOfCoAnalytes)
            ReDim bDisplayContaminant(aclsGeospatialParameters.NumberOfCoAnalytes)
            For lCoAnalyteListIndex = 1 To aclsGeospatialParameters.NumberOfCoAnalytes
                lCoAnalyteIDIndex = aclsGeospatialParameters.CoAnalyteList(lCoAnalyteListIndex)
                lMedium = DetermineMediaFromMediaTypeContaminantArray(lCoAnalyteIDIndex, alNumberOfMediaContaminants, alMediaTypeContaminantArray)

                ' Builds the sortable label from the medium and the contaminant name, in the form
                ' "medium: name".
                asStringToBeSortedArray(lCoAnalyteListIndex) = aclsMediaData.MediumName(lMedium) & ": " & _
                        asContaminantNames(aclsGeospatialParameters.CoAnalyteList(lCoAnalyteListIndex))
                ' The ID travels with its label, so the sort can return the IDs in label order
                ' into the combo map.
                alIntegerToBeSortedArray(lCoAnalyteListIndex) = aclsGeospatialParameters.CoAnalyteList(lCoAnalyteListIndex)
            Next lCoAnalyteListIndex

            'ALPHABETIZE THE CONTAMINANTS 
            Call AlphabetizeAListOfNamesContaminantNamesSimpleForm(adbSADAFile, _
                       asStringToBeSortedArray, alIntegerToBeSortedArray, _
                       asOutgoingCoAnalyteNameArray, alComboBoxToCoAnalyteIndex)

            ' Rows are added in sorted order, so combo row k - 1 matches map element k.
            For lCoAnalyteListIndex = 1 To aclsGeospatialParameters.NumberOfCoAnalytes
                cmbHelperAnalytes.Items.Add(asOutgoingCoAnalyteNameArray(lCoAnalyteListIndex))

                ' Records the sorted position of the co-analyte already under assessment.
                If aclsGeospatialParameters.CoAnalyteUnderAssessment = alComboBoxToCoAnalyteIndex(lCoAnalyteListIndex) Then
                    lIndexOfCoAnalyteUnderAssessment = lCoAnalyteListIndex
                End If
            Next lCoAnalyteListIndex

            'CLEAN UP 
            lIndexOfCoAnalyteUnderAssessment = lIndexOfCoAnalyteUnderAssessment - 1
            ' Converts the one-based position to a zero-based row. For example, a match at
            ' position 3 gives SelectedIndex 2.
            cmbHelperAnalytes.SelectedIndex = lIndexOfCoAnalyteUnderAssessment
            ' Writing the ID back means that if the previous co-analyte was not in the list, the
            ' first sorted one becomes the co-analyte under assessment.
            aclsGeospatialParameters.CoAnalyteUnderAssessment = alComboBoxToCoAnalyteIndex(lIndexOfCoAnalyteUnderAssessment + 1)
        End If

    End Sub

    Private Sub cmbHelperAnalytes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHelperAnalytes.SelectedIndexChanged
        If mbThisFormIsPermittedToRespondToEvents = True Then
            ' Adds 1 because the map is one-based and SelectedIndex is zero-based.
            gcolGeospatialParameters.Item(ChemicalID).CoAnalyteUnderAssessment() = mlComboIndexToCoAnalyteIndex(cmbHelperAnalytes.SelectedIndex + 1)
        End If
        ' The labels are cleared even when events are suppressed, because their values belong to
        ' the earlier co-analyte until Show Me runs again.
        lblNumberOfPairsValue.Text = ""
        lblSpearmanValue.Text = ""
        lblPearsonRValue.Text = ""
    End Sub

    Private Sub cmdShowMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowMe.Click
        Dim clsSADAConstants As New clsSADAConstants
        Dim clsErrorReport As clsErrorReport

        If mbThisFormIsPermittedToRespondToEvents = True Then
            If cmbHelperAnalytes.Items.Count > 0 Then
                ' Only asks for the plot when the list has entries, so the map holds a selected
                ' ID. The labels below are read after this call.
                Call gfrmTheMainForm.InitiateMajorMappingFunctions(clsPictureTypes.AnalyteAndCoAnalytePlot, clsErrorReport, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)

                'SET THE SPEARMAN AND PEARSON VALUES 
                If gcolGeospatialParameters.Item(ChemicalID).BivariateAssessment.SpearmanCoefficientForCoAnalyteUnderAssessment() <> clsSADAConstants.MissingParameterValue Then
                    lblSpearmanValue.Text = Format(gcolGeospatialParameters.Item(ChemicalID).BivariateAssessment.SpearmanCoefficientForCoAnalyteUnderAssessment(), "#.#####")
                Else
                    lblSpearmanValue.Text = ""
                End If

                If gcolGeospatialParameters.Item(ChemicalID).BivariateAssessment.NumberOfRealDataPairsForCoAnalyteUnderAssessment() <> clsSADAConstants.MissingParameterValue Then
                    lblNumberOfPairsValue.Text = Format(gcolGeospatialParameters.Item(ChemicalID).BivariateAssessment.NumberOfRealDataPairsForCoAnalyteUnderAssessment(), "#.#####")
                Else
                    lblNumberOfPairsValue.Text = ""
                End If

                If gcolGeospatialParameters.Item(ChemicalID).BivariateAssessment.PearsonR() <> clsSADAConstants.MissingParameterValue Then
                    lblPearsonRValue.Text = Format(gcolGeospatialParameters.Item(ChemicalID).BivariateAssessment.PearsonR(), "#.#####")
                Else
                    lblPearsonRValue.Text = ""
                End If

                ' Updates the document format controls for the picture content that is now shown.
                gfrmStepsWindow.SetDocumentFormatEnabledProperties(glPictureContent, gbANullPictureIsPresent)
            End If
        End If
        clsSADAConstants = Nothing
    End Sub

    Private Sub frmStepAssessHelperData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing is always cancelled, so this form instance is never disposed by the user.
        e.Cancel = True
    End Sub

    Private Sub frmStepAssessHelperData_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The guard skips the call while gclsStepForms is not yet set or InitializeComponent runs.
        If gclsStepForms IsNot Nothing AndAlso Not SuppressAllFormsResizeEvent Then
            ' The other step windows follow this window's position and size.
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If

    End Sub

    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged
        If gclsStepForms IsNot Nothing AndAlso Not SuppressAllFormsResizeEvent Then
            Call gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The help topic comes from the Help button's Tag.
        Call ShowHelpFile(Me, cmdHelp.Tag)
    End Sub
End Class
