' Lets the user pick the co-analytes used for the current chemical and a spatial tolerance for
' them, and stores both in a clsGeospatialParameters. UpdateFormWithSelectionSpecificParameters
' fills the media combo box and the checked list box, pre-checking analytes already in
' CoAnalyteList. HalfwayLoadForm later writes the checked state back into CoAnalyteList. It maps
' list positions to table indexers through mlTableIndexersCorrespondingToAlphabetizedNames, which
' is passed ByRef to the list-filling routines and read back 1-based. While the form changes its
' own controls, mbThisFormIsPermittedToRespondToEvents is cleared so the handlers skip their work;
' changing media saves the current checks before the list is refilled.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Public Class frmStepChooseHelperAnalytes
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to False while the form changes its own controls so the handlers that test it do
    ''' nothing; every such block must set it back to True, or the media combo box stops reacting.
    ''' </summary>
    Public mbThisFormIsPermittedToRespondToEvents As Boolean
    ''' <summary>
    ''' Starts True and is only set False at the end of the constructor, so it stays True while the
    ''' designer controls are built and the MdiParent is set.
    ''' </summary>
    Public SuppressAllFormsResizeEvent As Boolean = True
    ''' <summary>
    ''' Item i of lstCoAnalytes (0-based) matches element i+1; for example, the third item (index 2)
    ''' takes its table indexer from element 3.
    ''' </summary>
    Dim mlTableIndexersCorrespondingToAlphabetizedNames() As Integer
    Dim mclsSADAConstants As New clsSADAConstants

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
		MdiParent = gfrmTheMainForm
        SuppressAllFormsResizeEvent = False
    End Sub

#End Region

#Region " FORM CONTENT "


    Public Sub CleanUpTheForm()
        ' Text that fails the check is blanked, so CheckForm reports it as missing and
        ' HalfwayLoadForm skips its CDbl conversion.
        If Not (HalfwayCheckPassesForDoubleParameter(txtSpatialTolerance.Text)) Then txtSpatialTolerance.Text = ""
    End Sub

    ''' <summary>
    ''' abOk is only ever set to False, so the caller must set it True beforehand; each failure
    ''' shows the same message.
    ''' </summary>
    Public Sub CheckForm(ByRef abOk As Boolean)

        CleanUpTheForm()
        Dim lsMessage As String
        lsMessage = "You must specify a spatial tolerance for co-analytes on the Interpolation Step window. If you do not wish to use the spatial tolerance options, enter zero."
        If txtSpatialTolerance.Text = "" Then
            MsgBox(lsMessage)
            abOk = False
        ElseIf Not IsNumeric(txtSpatialTolerance.Text) Then
            MsgBox(lsMessage)
            abOk = False
        ElseIf CDbl(txtSpatialTolerance.Text) < 0 Then
            MsgBox(lsMessage)
            abOk = False
        Else
        End If
    End Sub

    Public Sub LoadForm(ByRef aclsGeospatialParameters As clsGeospatialParameters)
        Call HalfwayLoadForm(aclsGeospatialParameters)
    End Sub

    ''' <summary>
    ''' Adds each checked analyte that is not yet in CoAnalyteList by appending it at position
    ''' NumberOfCoAnalytes+1, and removes each unchecked one that is present by shifting later
    ''' entries left. Because of the search first, no duplicates are added. The list keeps the order
    ''' in which analytes were added, not the order of the list box. For example, with [5,8,12] and
    ''' 8 unchecked, 8 is found at position 2, 12 moves to position 2, and the count drops to 2.
    ''' </summary>
    Public Sub HalfwayLoadForm(ByRef aclsGeospatialParameters As clsGeospatialParameters)

        CleanUpTheForm()

        Dim lIndex As Integer
        Dim lCounter As Integer
        Dim lTableIndexerForCoAnalyte As Integer
        Dim lbListBoxItemWasUnchecked As Boolean
        Dim lbThisCoAnalyteIsCurrentlyIncluded As Boolean
        Dim lCoAnalyteIndexInCoAnalyteList As Integer
        Dim lRow As Integer
        Dim lColumn As Integer


        For lCounter = 0 To lstCoAnalytes.Items.Count - 1
            'find out what contaminant it is now
            lTableIndexerForCoAnalyte = mlTableIndexersCorrespondingToAlphabetizedNames(lCounter + 1)
            If lstCoAnalytes.GetItemChecked(lCounter) Then
                lbThisCoAnalyteIsCurrentlyIncluded = False
                For lIndex = 1 To aclsGeospatialParameters.NumberOfCoAnalytes
                    If aclsGeospatialParameters.CoAnalyteList(lIndex) = lTableIndexerForCoAnalyte Then lbThisCoAnalyteIsCurrentlyIncluded = True : Exit For
                Next lIndex
                'if it's not included, add it now
                If Not (lbThisCoAnalyteIsCurrentlyIncluded) Then
                    aclsGeospatialParameters.NumberOfCoAnalytes = aclsGeospatialParameters.NumberOfCoAnalytes + 1
                    ' CoAnalyteList is 1-based and must already have room for one more entry.
                    aclsGeospatialParameters.CoAnalyteList(aclsGeospatialParameters.NumberOfCoAnalytes) = lTableIndexerForCoAnalyte
                End If
            End If
            If Not (lstCoAnalytes.GetItemChecked(lCounter)) Then
                lbThisCoAnalyteIsCurrentlyIncluded = False
                For lIndex = 1 To aclsGeospatialParameters.NumberOfCoAnalytes
                    If aclsGeospatialParameters.CoAnalyteList(lIndex) = lTableIndexerForCoAnalyte Then lbThisCoAnalyteIsCurrentlyIncluded = True : lCoAnalyteIndexInCoAnalyteList = lIndex : Exit For
                Next lIndex
                If lbThisCoAnalyteIsCurrentlyIncluded Then
                    'this needs to be removed from the co-analyte list
                    For lIndex = lCoAnalyteIndexInCoAnalyteList To aclsGeospatialParameters.NumberOfCoAnalytes - 1
                        aclsGeospatialParameters.CoAnalyteList(lIndex) = aclsGeospatialParameters.CoAnalyteList(lIndex + 1)
                    Next lIndex
                    aclsGeospatialParameters.NumberOfCoAnalytes = aclsGeospatialParameters.NumberOfCoAnalytes - 1
                End If
            End If
        Next lCounter
        ' A blank box, including one blanked by CleanUpTheForm, leaves the stored tolerance
        ' unchanged.
        If txtSpatialTolerance.Text <> "" Then
            aclsGeospatialParameters.SpatialToleranceForCovariates = CDbl(txtSpatialTolerance.Text)
        End If
    End Sub

#End Region

#Region " FORM INITIALIZATION "

    Public Sub UpdateFormWithSelectionPersistentParameters()
        'turn off events triggered by visual changes for now
        mbThisFormIsPermittedToRespondToEvents = False

        mbThisFormIsPermittedToRespondToEvents = True
    End Sub

    ''' <summary>
    ''' The media combo box is filled first, because the media id read from its selection chooses
    ''' the per-media contaminant count passed to the list fill.
    ''' </summary>
    Public Sub UpdateFormWithSelectionSpecificParameters(ByRef alNumberOfContaminants As Integer, ByRef alChemicalId As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adbSADAFile As DAO.Database, ByRef asContaminantNames() As String, ByRef abContaminantIsIncluded() As Boolean, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alNumberOfMediaContaminants() As Integer, ByRef aclsMediaData As clsMediaData)

        Dim lsSQL As String
        Dim lRecordset As DAO.Recordset
        Dim lcolContaminantNames As Collection
        Dim lColumn_Renamed As Integer
        Dim lCoAnalyteName As String
        Dim lIndex As Integer
        Dim laContaminantName() As String
        Dim lMediaIdentifier As Integer
        Dim lMediaIdentifier2 As Integer
        Dim lMedia As String
        Dim lOption As String
        Dim lForm As System.Windows.Forms.Form

        Dim lTheNumberOfContaminantsForThisMedia As Integer
        Dim lContaminantIndex As Integer
        Dim lMediaTypeCounter As Integer
        Dim lContaminantSubIndex As Integer
        Dim lIterator As Integer
        Dim laColumnsInParsedFieldName() As String
        Dim lbFirstPartOfAFieldName As Boolean
        Dim lTableNameLength As Integer
        Dim lFieldName As String
        Dim lTableName As String
        Dim lTableNameWithQuotes As String
        Dim lDistinctMedia As String
        Dim lCounter As Integer
        Dim lYP1 As Integer
        Dim lYP2 As Integer
        Dim lXP1 As Integer
        Dim lMediaId As Integer
        Dim lIndexer As Integer
        Dim lText As String
        Dim lbOK As Boolean
        Dim lvComboBoxIndex As Object
        Dim lsMediaName As String

        Dim lclsSADAConstants As New clsSADAConstants

        'turn off events triggered by visual changes for now
        mbThisFormIsPermittedToRespondToEvents = False

        'now, turn our focus to the co-analytes
        Call FillMediaComboBox(cmbCoAnalytesMedia, aclsMediaData, False, Nothing)
        lMediaId = MediaIdFromComboBoxIndex(cmbCoAnalytesMedia, aclsMediaData, False)

        Dim labCurrentCoAnalytes() As Boolean
        ' The flags are indexed by table indexer, so every CoAnalyteList entry must lie between 0
        ' and alNumberOfContaminants.
        ReDim labCurrentCoAnalytes(alNumberOfContaminants)
        For lIndex = 1 To aclsGeospatialParameters.NumberOfCoAnalytes
            labCurrentCoAnalytes(aclsGeospatialParameters.CoAnalyteList(lIndex)) = True
        Next lIndex

        Call FillInTheAnalyteCheckedListBox(adbSADAFile, alNumberOfMediaContaminants(lMediaId), abContaminantIsIncluded, alMediaTypeContaminantArray, lMediaId, asContaminantNames, mlTableIndexersCorrespondingToAlphabetizedNames, lstCoAnalytes, False, labCurrentCoAnalytes, Nothing, alChemicalId)

        ' The stored tolerance is shown as text, so a zero tolerance appears as "0" and passes
        ' CheckForm.
        txtSpatialTolerance.Text = CStr(aclsGeospatialParameters.SpatialToleranceForCovariates)
        mbThisFormIsPermittedToRespondToEvents = True
        lclsSADAConstants = Nothing
    End Sub

    Private Sub cmbCoAnalytesMedia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCoAnalytesMedia.SelectedIndexChanged

        ' Ignored while the form itself is filling the combo box, such as during
        ' UpdateFormWithSelectionSpecificParameters.
        If mbThisFormIsPermittedToRespondToEvents Then
            'turn off events triggered by visual changes for now
            mbThisFormIsPermittedToRespondToEvents = False

            ' The current checks are saved first, since they belong to the previously shown media
            ' and would be lost when the list is refilled.
            Call HalfwayLoadForm(gcolGeospatialParameters.Item(CStr(ChemicalID)))
            Dim lMediaId As Integer = MediaIdFromComboBoxIndex(cmbCoAnalytesMedia, gclsDataQueryTools.MediaData, False)
            ' The list is refilled for the new media, and items already in CoAnalyteList are
            ' pre-checked.
            Call FillInAnalyteListBox(gclsDataQueryTools, gclsDataQueryTools.NumberOfMediaContaminants(lMediaId), gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.ContaminantNames, mlTableIndexersCorrespondingToAlphabetizedNames, ChemicalID, lMediaId, gcolGeospatialParameters.Item(CStr(ChemicalID)))
            glCutoffCounter = 0
            mbThisFormIsPermittedToRespondToEvents = True
        End If
    End Sub

    ''' <summary>
    ''' Turns CoAnalyteList into a lookup array of flags by table indexer and refills lstCoAnalytes
    ''' for alMediaId, which rebuilds the index map passed in.
    ''' </summary>
    Public Sub FillInAnalyteListBox(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alNumberOfMediaContaminants As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef asContaminantNames() As String, ByRef alTableIndexersCorrespondingToAlphabetizedNames() As Integer, ByRef alChemicalId As Integer, ByRef alMediaId As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters)

        Dim lIndex As Integer

        Dim labCurrentCoAnalytes() As Boolean
        ReDim labCurrentCoAnalytes(aclsDataQueryTools.NumberOfContaminants)
        For lIndex = 1 To aclsGeospatialParameters.NumberOfCoAnalytes
            labCurrentCoAnalytes(aclsGeospatialParameters.CoAnalyteList(lIndex)) = True
        Next lIndex

        Call FillInTheAnalyteCheckedListBox(aclsDataQueryTools.SADAFile, alNumberOfMediaContaminants, abContaminantIsIncluded, alMediaTypeContaminantArray, alMediaId, asContaminantNames, alTableIndexersCorrespondingToAlphabetizedNames, lstCoAnalytes, False, labCurrentCoAnalytes, Nothing, alChemicalId)
    End Sub

    Private Sub lstCoAnalytes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCoAnalytes.SelectedIndexChanged

        Dim lIndex As Integer
        Dim lCounter As Integer

        ' Under these two interview types only one co-analyte is kept; for all other interviews,
        ' clicking does nothing here.
        If gclsSelectionState.interview = clsInterviewTypes.UpdateProbabilityInterview Or gclsSelectionState.interview = clsInterviewTypes.UpdateGeobayesianVarianceInterview Then
            ' With the count at zero, HalfwayLoadForm finds nothing to remove and only appends the
            ' items that remain checked.
            gcolGeospatialParameters.Item(CStr(ChemicalID)).NumberOfCoAnalytes = 0

            Dim lListBoxSelectedIndex As Integer
            lListBoxSelectedIndex = lstCoAnalytes.SelectedIndex
            'set all other item to unchecked
            For lCounter = 0 To lstCoAnalytes.Items.Count - 1
                If lCounter <> lListBoxSelectedIndex Then
                    ' Every item except the one just selected is unchecked before the checks are
                    ' saved.
                    lstCoAnalytes.SetItemCheckState(lCounter, CheckState.Unchecked)
                End If
            Next lCounter
            Call HalfwayLoadForm(gcolGeospatialParameters.Item(CStr(ChemicalID)))
            ' If nothing was saved because the selected item is unchecked, it is checked again, so
            ' one item always shows as checked.
            If gcolGeospatialParameters.Item(CStr(ChemicalID)).NumberOfCoAnalytes = 0 Then
                lstCoAnalytes.SetItemCheckState(lListBoxSelectedIndex, CheckState.Checked)
            End If

        End If

    End Sub

    Private Sub lstCoAnalytes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCoAnalytes.DoubleClick
        Dim lMediaId As Integer = MediaIdFromComboBoxIndex(cmbCoAnalytesMedia, gclsDataQueryTools.MediaData, False)
        ' Unlike the media change, this refills the list from the stored CoAnalyteList without
        ' saving the current checks first, so the display returns to the stored selection.
        Call FillInAnalyteListBox(gclsDataQueryTools, gclsDataQueryTools.NumberOfMediaContaminants(lMediaId), gclsDataQueryTools.ContaminantIsIncluded, gclsDataQueryTools.MediaTypeContaminantArray, gclsDataQueryTools.ContaminantNames, mlTableIndexersCorrespondingToAlphabetizedNames, ChemicalID, lMediaId, gcolGeospatialParameters.Item(CStr(ChemicalID)))
    End Sub

    Private Sub frmStepChooseHelperAnalytes_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing is always cancelled, so this form instance stays alive.
        e.Cancel = True
    End Sub

    Private Sub frmStepChooseHelperAnalytes_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Resizing one step window applies the same bounds to all step windows; the check skips
        ' this when gclsStepForms is not set yet.
        If gclsStepForms IsNot Nothing Then gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
    End Sub

    Private Sub ThisFormJustGotMovede(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        ' Moving the window likewise keeps all step windows at the same position and size.
        If gclsStepForms IsNot Nothing Then gclsStepForms.SetStepFormWindowSizeAndLocationForAllStepWindows(Me.Left, Me.Top, Me.Width, Me.Height)
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The button's Tag is passed to ShowHelpFile as the help reference.
        Call ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

#End Region

End Class
