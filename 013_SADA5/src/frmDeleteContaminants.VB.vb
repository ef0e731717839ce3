Option Strict Off
Option Explicit On

Public Class frmDeleteContaminants
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This array is 0-based and indexed by combo position.
    ''' </summary>
    Dim mlMediaComboToIndexArray() As Integer 'maps the indices in the media combo down to their index in the media type array
    Dim mclsDataQueryTools As clsDataQueryTools 'Contains a copy of the sada file; used to locate those contaminants available in a given media type
    ''' <summary>
    ''' These are 1-based table indexers, parallel to the alphabetized list rows.
    ''' </summary>
    Dim mlIDAssociatedWithListBoxSelection As Integer()
    Dim mbSomeWhereDeleted As Boolean 'returns a True value if the operation has succeeded in deleting some codes; if set to false, the truncate table operation may be cancelled
    Dim mclsSADAConstants As clsSADAConstants

#Region "DESIGNER STUFF"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    Public Sub ShowTheForm(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsSADAConstants As clsSADAConstants, ByRef abSomeWhereDeleted As Boolean)
        mclsDataQueryTools = aclsDataQueryTools
        mclsSADAConstants = aclsSADAConstants
        PopulateAvailableMediaBox(aclsDataQueryTools, aclsSADAConstants, mlMediaComboToIndexArray)
        Me.ShowDialog()
        ' ShowDialog blocks until the form closes, so the flag is read only after the dialog ends.
        ' It stays False unless a delete was confirmed.
        abSomeWhereDeleted = mbSomeWhereDeleted 'return the results of this operation
    End Sub

    Public Sub PopulateAvailableMediaBox(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsSADAConstants As clsSADAConstants, ByRef alMediaComboToIndexArray() As Integer)
        'Purpose: This procedure populates the media combo box. It is given the results stored in the
        'arrays built by PopulateContaminantListsForChoices

        Dim i As Integer
        Dim lCounter As Integer

        ' The array is cleared first so that ReDim Preserve starts empty on a repeat call instead
        ' of keeping old entries.
        alMediaComboToIndexArray = Nothing

        Me.cmbAvailableMedia.Items.Clear()

        For i = 1 To clsMediaTypes.NumberOfMediaTypes
            If aclsDataQueryTools.MediaData.MediaIsAvailable(i) = True Then
                lCounter = lCounter + 1
                ' Combo position p maps to media index alMediaComboToIndexArray(p). For example,
                ' if only media 1 and 4 are available the array is {1, 4}, so combo entry 1 is
                ' media 4.
                ReDim Preserve alMediaComboToIndexArray(lCounter - 1)
                alMediaComboToIndexArray(lCounter - 1) = i
                'media types appear in the same order as index values (1 for soil, 2 for fresh water, etc)
                'The base index corresponds to zero while my bases begin with 1 so the most recent media type
                'we've discovered is the one stored in (lCounter - 1)
                Me.cmbAvailableMedia.Items.Add(aclsDataQueryTools.MediaData.Item(i))
            End If
        Next i

        ' Setting SelectedIndex raises SelectedIndexChanged, which fills the list. This must come
        ' after the mapping array is built, since the handler indexes into it. If no media is
        ' available, the list is never filled.
        If Me.cmbAvailableMedia.Items.Count > 0 Then Me.cmbAvailableMedia.SelectedIndex = 0

    End Sub

    Public Sub PopulateContaminantListForGivenMediaType(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alSelectedMediaId As Integer, ByRef alTableIndexersCorrespondingToAlphabetizedNames() As Integer)

        'Purpose: This procedure alphabetizes the contaminant names associated with a given media type
        'and stores those results in a local listbox. It also stores a table indexer corresponding to that
        'response

        Dim lCounter As Integer
        Dim blnContaminantIsGood() As Boolean
        Dim strNamesInAlphabeticalOrder() As String

        Me.lstContaminants.Items.Clear()
        aclsDataQueryTools.ReturnAsArrayContaminantIsNOTDeleted(blnContaminantIsGood)

        AlphabetizeContaminantNamesForGivenMedia(blnContaminantIsGood, aclsDataQueryTools.SADAFile, aclsDataQueryTools.NumberOfMediaContaminants(alSelectedMediaId), aclsDataQueryTools.MediaTypeContaminantArray, alSelectedMediaId, aclsDataQueryTools.ContaminantNames, strNamesInAlphabeticalOrder, alTableIndexersCorrespondingToAlphabetizedNames)

        If Not alTableIndexersCorrespondingToAlphabetizedNames Is Nothing Then
            Me.lstContaminants.Enabled = True
            ' Entry 0 of both arrays is skipped, so list position lCounter - 1 holds name and
            ' indexer lCounter.
            For lCounter = 1 To alTableIndexersCorrespondingToAlphabetizedNames.GetUpperBound(0)
                Me.lstContaminants.Items.Add(strNamesInAlphabeticalOrder(lCounter), False)
            Next lCounter
        Else
            ' A Nothing indexer array means the selected media has no data sets to offer.
            Me.lstContaminants.Enabled = False 'disallow selection of any items in the list if there are no items to select
        End If

    End Sub

    Private Sub cmbAvailableMedia_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAvailableMedia.SelectedIndexChanged
        'Purpose: repopulate the listbox so that it shows only those data set codes which belong to this media type

        PopulateContaminantListForGivenMediaType(mclsDataQueryTools, mlMediaComboToIndexArray(cmbAvailableMedia.SelectedIndex), mlIDAssociatedWithListBoxSelection)

    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        Dim lCounter As Integer
        Dim lResponse As MsgBoxResult

        'Check to see that the user wants to proceed
        lResponse = MsgBox("If you delete these data sets, they will be permanently removed from your SADA file. Do you wish to continue?", MsgBoxStyle.YesNo)

        If lResponse = MsgBoxResult.Yes Then
            For lCounter = 0 To Me.lstContaminants.Items.Count - 1
                If Me.lstContaminants.GetItemChecked(lCounter) = True Then
                    ' List positions start at 0 while the indexer array starts at 1, so list item
                    ' n maps to entry n + 1. For example, the third checked row (position 2)
                    ' deletes the data set in entry 3.
                    mclsDataQueryTools.ContaminantIsDeleted(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = True
                    mclsDataQueryTools.ContaminantMayBeIncluded(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = False
                    mclsDataQueryTools.MediaType(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = 0

                    If mclsDataQueryTools.DataSubTypes(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = clsDataSubTypes.StoredModel Then
                        DeleteAGriddedExternalModel(gclsStoredModelResults.SimpleSpatialModelResults, mlIDAssociatedWithListBoxSelection(lCounter + 1), gclsDataQueryTools, gcolLayerDesigns)
                    End If
                    If mclsDataQueryTools.DataSubTypes(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = clsDataSubTypes.Elevation Then
                        DeleteAGriddedExternalModel(gclsStoredModelResults.ElevationModels, mlIDAssociatedWithListBoxSelection(lCounter + 1), gclsDataQueryTools, gcolLayerDesigns)
                    End If
                    If mclsDataQueryTools.DataSubTypes(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = clsDataSubTypes.StandardEstimates Or mclsDataQueryTools.DataSubTypes(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = clsDataSubTypes.StandardProbability Then
                        DeleteAUserDefinedResult(gclsStoredModelResults.UserDefinedModels, mlIDAssociatedWithListBoxSelection(lCounter + 1), gclsDataQueryTools, gcolLayerDesigns)
                    End If
                    If mclsDataQueryTools.DataSubTypes(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = clsDataSubTypes.PointResults Then
                        DeleteAllSampledValuesForAGivenContamainant(gclsDataQueryTools.SADAFile, mlIDAssociatedWithListBoxSelection(lCounter + 1))
                    End If
                    ' The subtype is reset only after the dispatch above, because each branch
                    ' reads it to choose which stored results to remove.
                    mclsDataQueryTools.DataSubTypes(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = 0 'Not this subtype
                    mclsDataQueryTools.DataSubTypes(mlIDAssociatedWithListBoxSelection(lCounter + 1)) = -1 'initialize
                End If
            Next lCounter
            If Me.lstContaminants.CheckedItems.Count > 0 Then
                MsgBox("Data set(s) have been deleted.")
                ' This is set only when the user confirms with at least one item checked.
                mbSomeWhereDeleted = True 'code has removed some entries from the table
            End If
            'Removed entries by setting 'media is good' to false so they no longer appear on the list of allowable contaminants
            If cmbAvailableMedia.SelectedIndex >= 0 Then PopulateContaminantListForGivenMediaType(mclsDataQueryTools, mlMediaComboToIndexArray(cmbAvailableMedia.SelectedIndex), mlIDAssociatedWithListBoxSelection)
        End If

    End Sub

End Class
