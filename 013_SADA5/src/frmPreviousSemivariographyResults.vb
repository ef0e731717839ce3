Option Strict Off
Option Explicit On

''' <summary>
''' Lists the keys of variography sets that hold a valid stored result for the current cutoff, and
''' deletes the chosen result from both the in-memory collection and the project database.
''' </summary>
Public Class frmPreviousSemivariographyResults
    Inherits System.Windows.Forms.Form

    Private mclsSADAConstants As New clsSADAConstants
    Private mcolVariographySets As colVariographySets
    Private mclsCurrentVariographyCutoff As clsVariographyCutoff
    Private mdRoseValues(,,,) As Double
    Private mcolRoseParameters As colRoseParameters

    Private mdbSADAFile As DAO.Database
    Private mlPictureContent As Integer
    '-----------------------------------------------------------------
    'PURPOSE: A SUBORDINATE ROUTINE TO SHOW THIS FORM.
    'CALLS TO:
    'RECEIVES: 'A COPY OF THE VARIOGRAPHY DATA OBJECT
    '	       A COPY OF THE CUTOFF DATA OBJECT
    '	       A COPY OF THE CURRENTLY SHOWING PICTURE CONTENT
    '	       A COPY OF THE SADA DB FILE
    '	       A COPY OF THE ROSE VALUES ARRAY
    '	       A COPY OF THE ROSE PARAMETERS COLLECTION OBJECT
    'RETURNS: 'NR
    'DATE CREATED: 'JULY 14, 1999
    'DATE LAST MODIFIED: 'OCTOBER 25, 1999
    '-----------------------------------------------------------------
    Sub ShowTheForm(ByRef aclsCurrentVariographyCutoff As clsVariographyCutoff, ByRef acolVariographySets As colVariographySets, ByRef alCurrentPictureContent As Integer, ByRef adbSADAFile As DAO.Database, ByRef adRoseValues(,,,) As Double, ByRef acolRoseParameters As colRoseParameters)

        'ENABLE THE SAVE RESULTS BUTTON ONLY IF WE ARE showing ONE OF TWO PICTURES
        'Otherwise disable the cmdSave button.
        cmdSave.Enabled = alCurrentPictureContent = 5 Or alCurrentPictureContent = 34
        ' Delete stays disabled until the user selects a row.
        cmdDelete.Enabled = False
        mlPictureContent = alCurrentPictureContent

        mcolVariographySets = acolVariographySets
        mclsCurrentVariographyCutoff = aclsCurrentVariographyCutoff

        mdbSADAFile = adbSADAFile

        ' The stored rose values are replaced only when an array is passed, so a Nothing argument
        ' keeps the values already held.
        If (adRoseValues Is Nothing) = False Then
            mdRoseValues = adRoseValues
        End If

        mcolRoseParameters = acolRoseParameters
        PopulateListBox(mcolVariographySets, mclsCurrentVariographyCutoff, mdbSADAFile)

        ' ShowDialog blocks until the OK handler hides the form.
        ShowDialog()

    End Sub
    '-----------------------------------------------------------------
    'PURPOSE: A SUBORDINATE ROUTINE TO POPULATE THE LISTBOX WITH STORED VARIOGRAPHIES
    'CALLS TO: NR
    'RECEIVES: 'A COPY OF THE COLLECTION OF VARIOGRAPHY SETS
    '          'A COPY OF THE currently selected VARIOGRAPHY CUTOFF.
    '           A COPY OF THE sada database FILE
    'RETURNS: 'NR
    'DATE CREATED: 'Aug. 2003
    'DATE LAST MODIFIED: 'AUGUST 18, 2003
    '-----------------------------------------------------------------
    Sub PopulateListBox(ByRef acolVariographySets As colVariographySets, ByRef aclsCurrentVariographyCutoff As clsVariographyCutoff, ByRef adbSADAFile As DAO.Database)
        Dim clsVariographySet As clsVariographySet
        Dim lCount As Integer
        Dim saNew() As String
        Dim saAlphabetized() As String
        Dim lLoop As Integer
        ' The list is cleared first, so refilling it after a delete does not duplicate keys.
        lstPreviousResults.Items.Clear()

        For Each clsVariographySet In acolVariographySets


            If clsVariographySet.ContainsAValidStoredResultForGivenVariographyCutoff(aclsCurrentVariographyCutoff) Then
                lCount = lCount + 1
                ' The array is 1-based and slot 0 is never filled. For example, three matching
                ' sets give saNew(1) to saNew(3) with an upper bound of 3.
                ReDim Preserve saNew(lCount)
                saNew(lCount) = clsVariographySet.Key
            End If
        Next

        ' With no matches saNew is never dimensioned, so the sort is skipped and the list stays
        ' empty.
        If lCount > 0 Then

            SimpleAlphabetizeRoutine(adbSADAFile, saNew, saAlphabetized)

            ' This reads indices 1 to lCount, the same 1-based layout as saNew.
            For lLoop = 1 To lCount
                lstPreviousResults.Items.Add(saAlphabetized(lLoop))
            Next lLoop
        End If


    End Sub

    Private Sub lstPreviousResults_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPreviousResults.SelectedValueChanged
        ' SelectedIndex is -1 when nothing is selected.
        cmdDelete.Enabled = lstPreviousResults.SelectedIndex >= 0
    End Sub
    '-----------------------------------------------------------------
    'PURPOSE: TO DELETE A PREVIOUSLY COMPUTED VARIOGRAPHY RESULT
    'CALLS TO: NR
    'RECEIVES: NR
    'RETURNS: NR
    'DATE CREATED:
    'DATE LAST MODIFIED: June, 2012 to use UI changes to delete the reference result.
    '-----------------------------------------------------------------
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        If lstPreviousResults.Items.Count > 0 Then

            If lstPreviousResults.SelectedIndex >= 0 Then
                If MsgBox("Are you sure you want to delete this result?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    With mcolVariographySets
                        .Remove(0, 0, lstPreviousResults.SelectedItem)
                    End With

                    ' SelectedItem still holds the key here. The list must be refilled only after
                    ' both removals, because clearing it drops the selection.
                    DeleteAVariographyResultFromTheDatabase(gclsDataQueryTools.SADAFile, lstPreviousResults.SelectedItem)

                    PopulateListBox(mcolVariographySets, mclsCurrentVariographyCutoff, mdbSADAFile)
                End If
            End If
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Hiding ends ShowDialog but keeps the form instance alive.
        Me.Hide()
    End Sub
End Class
