' Modal dialog that lets the user pick one contaminant from those allowed for a chosen media type.
' ShowTheForm copies the caller's arrays into fields, fills the media combo box according to the
' analysis type, and then shows the form modally. Each media selection rebuilds the list through
' UpdateInclusionBoxes, which filters and alphabetizes the names and keeps a parallel array of
' contaminant numbers. OK or a double-click maps the selected row back to a contaminant number and
' hides the form, so ShowDialog returns. Closing is cancelled unless UnloadTheForm was called, so
' the instance is hidden and reused.
Option Strict Off
Option Explicit On


Imports DAO
Imports System.ComponentModel
Friend Class frmShowAllContaminants
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Number of rows put in the list by the last rebuild; the alphabetized arrays below are filled
	''' from element 1 up to this count.
	''' </summary>
	Private mlIncludedCounter As Integer

    Private msAlphabetizedIncludeNames() As String
    ''' <summary>
    ''' Parallel to msAlphabetizedIncludeNames: element i holds the full-list contaminant number of
    ''' list row i-1.
    ''' </summary>
    Private mlTableIndexersCorrespondingToAlphabetizedIncludeNames() As Integer


    Private mdbSADAFile As DAO.Database
    Private msContaminantNames() As String
    ''' <summary>
    ''' Indexed by media id, then by position within that media; each value is a contaminant number
    ''' in msContaminantNames.
    ''' </summary>
    Private mlMediaTypeContaminantArray(,) As Integer
    Private mbContaminantMayBeIncluded() As Boolean
    Private mlMediaId As Integer
    ''' <summary>
    ''' Maps a zero-based combo box position to a media id from 1 to 13.
    ''' </summary>
    Private mlMediaIdIndex() As Integer
    Private mlNumberOfMediaContaminants() As Integer
    Private msSuggestedChemicalName As String
    Private mbOK As Boolean
    Private mlChosenChemicalID As Integer
    ''' <summary>
    ''' Only UnloadTheForm sets this, letting the Closing handler allow a real close.
    ''' </summary>
    Private mbAllowUnload As Boolean

    Public Sub ShowTheForm(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef asContaminantNames() As String, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abContaminantMayBeIncluded() As Boolean, ByRef alSuggestedStartingMediaType As Integer, ByRef aclsAnalysisType As clsAnalysisTypes, ByRef alMediaTypes() As Integer, ByRef alNumberOfMediaContaminants() As Integer, ByRef aclsMediaData As clsMediaData, ByRef alSuggestedStartingChemicalID As Integer, ByRef abOk As Boolean, ByRef alChosenChemicalID As Integer)
        Dim lCount As Integer
        Dim lContaminantCount As Integer
        Dim lMediaCount As Integer
        Dim lNumberOfContaminants As Integer
        Dim lNumberOfSecondaryContaminants As Integer
        Dim lIndex As Integer
        Dim lStartingMediaType As Integer
        Dim objParameter As Object
        Dim lFirstMediaType As Integer
        Dim lLastMediaType As Integer
        Dim lMediaType As Integer
        Dim bContaminantsExist As Boolean
        Dim clsMediaTypes As New clsMediaTypes
        Dim lNumberOfAvailableMedia As Integer

        mdbSADAFile = adbSADAFile
        ' The suggested name is kept so that each list rebuild can try to preselect it.
        msSuggestedChemicalName = asContaminantNames(alSuggestedStartingChemicalID)

        ' Media ids run from 1 to 13, so element 0 is left unused.
        ReDim mlNumberOfMediaContaminants(13)
        For lCount = 1 To 13
            mlNumberOfMediaContaminants(lCount) = alNumberOfMediaContaminants(lCount)
        Next lCount


        ReDim msContaminantNames(alNumberOfContaminants)
        ReDim mbContaminantMayBeIncluded(alNumberOfContaminants)
        For lContaminantCount = 1 To alNumberOfContaminants
            msContaminantNames(lContaminantCount) = asContaminantNames(lContaminantCount)
            mbContaminantMayBeIncluded(lContaminantCount) = abContaminantMayBeIncluded(lContaminantCount)
        Next lContaminantCount

        ' The upper bounds of both dimensions are reused, and row and column 0 are not copied.
        lFirstMediaType = UBound(alMediaTypeContaminantArray, 1)
        lLastMediaType = UBound(alMediaTypeContaminantArray, 2)
        ReDim mlMediaTypeContaminantArray(lFirstMediaType, lLastMediaType)
        For lMediaCount = 1 To lFirstMediaType
            For lIndex = 1 To lLastMediaType
                mlMediaTypeContaminantArray(lMediaCount, lIndex) = alMediaTypeContaminantArray(lMediaCount, lIndex)
            Next lIndex
        Next lMediaCount


        ' Setting the combo's SelectedIndex in LoadMediaComboBox fires SelectedIndexChanged, which
        ' fills the list before the dialog appears.
        LoadMediaComboBox(aclsAnalysisType, aclsMediaData, alSuggestedStartingMediaType)
        ' The instance is hidden and shown again, so the result flag must be reset on each call.
        mbOK = False
        Me.ShowDialog(gfrmTheMainForm)
        abOk = mbOK
        ' The caller's alChosenChemicalID is left untouched on Cancel or on a title-bar close.
        If mbOK = True Then
            alChosenChemicalID = mlChosenChemicalID
        End If

    End Sub

    Public Sub LoadMediaComboBox(ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsMediaData As clsMediaData, ByRef alSuggestedStartingMediaType As Integer)
        Dim lCount As Integer
        Dim lMediaCount As Integer
        Dim clsConstants As New clsSADAConstants
        Dim clsMediaTypeConstants As clsMediaTypes

        Dim lMenuIndex As Integer
        Dim lStartingMenuIndex As Integer

        clsMediaTypeConstants = clsConstants.MediaTypes
        cmbMedia.Items.Clear()
        lMenuIndex = 0
        ' Combo positions start at 0, and lMenuIndex counts entries from 1, so each entry is
        ' stored at lMenuIndex - 1.
        ReDim mlMediaIdIndex(13)

        If aclsAnalysisTypes.SelectedAnalysis = gclsGWAnalysis.SADA_ANALYSIS_ID Then
            For lMediaCount = 1 To 13
                If aclsMediaData.MediaIsAvailable(lMediaCount) = True Then
                    ' The groundwater analysis offers media 1 to 4, soil offers 1, 2 and 4, and
                    ' custom offers every available media except 8 and 10. The three tests are
                    ' separate, so entries from each matching block are appended one after
                    ' another.
                    If lMediaCount = 2 Or lMediaCount = 4 Or lMediaCount = 3 Or lMediaCount = 1 Then
                        If lMediaCount = alSuggestedStartingMediaType Then
                            lStartingMenuIndex = lMenuIndex
                        End If
                        lMenuIndex = lMenuIndex + 1
                        ' This check after the increment decides the stored value, so
                        ' lStartingMenuIndex ends up as the 1-based position of the suggested
                        ' media.
                        If lMediaCount = alSuggestedStartingMediaType Then
                            lStartingMenuIndex = lMenuIndex
                        End If

                        mlMediaIdIndex(lMenuIndex - 1) = lMediaCount
                        cmbMedia.Items.Add(aclsMediaData.MediaName(lMediaCount))
                    End If
                End If
            Next lMediaCount

        End If

        If aclsAnalysisTypes.SelectedAnalysis = gclsSoilAnalysis.SADA_ANALYSIS_ID Then
            For lMediaCount = 1 To 13
                If aclsMediaData.MediaIsAvailable(lMediaCount) = True Then
                    If lMediaCount = 2 Or lMediaCount = 4 Or lMediaCount = 1 Then
                        lMenuIndex = lMenuIndex + 1
                        If lMediaCount = alSuggestedStartingMediaType Then
                            lStartingMenuIndex = lMenuIndex
                        End If
                        mlMediaIdIndex(lMenuIndex - 1) = lMediaCount
                        cmbMedia.Items.Add(aclsMediaData.MediaName(lMediaCount))
                    End If
                End If
            Next lMediaCount


        End If

        If aclsAnalysisTypes.CurrentAnalysisIsCustom = True Then

            For lMediaCount = 1 To 13
                If aclsMediaData.MediaIsAvailable(lMediaCount) = True Then
                    If lMediaCount <> 10 And lMediaCount <> 8 Then
                        lMenuIndex = lMenuIndex + 1
                        If lMediaCount = alSuggestedStartingMediaType Then
                            lStartingMenuIndex = lMenuIndex
                        End If
                        mlMediaIdIndex(lMenuIndex - 1) = lMediaCount
                        cmbMedia.Items.Add(aclsMediaData.MediaName(lMediaCount))
                    End If
                End If
            Next lMediaCount

        End If

        ' Example: soil analysis with media 1, 2 and 4 available and suggested media 4 gives a
        ' position of 3, so SelectedIndex is 2. If the suggested media is not listed, the position
        ' stays 0 and SelectedIndex becomes -1.
        cmbMedia.SelectedIndex = lStartingMenuIndex - 1
        clsMediaTypeConstants = Nothing
    End Sub

    ''' <summary>
    ''' Setting the flag first lets the Closing handler accept this close instead of just hiding the
    ''' form.
    ''' </summary>
    Public Sub UnloadTheForm()
        mbAllowUnload = True
        Me.Close()
    End Sub


    Private Sub cmbMedia_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMedia.SelectedIndexChanged
        mlMediaId = mlMediaIdIndex(cmbMedia.SelectedIndex)
        ' The count for this media tells UpdateInclusionBoxes how many columns of its row in the
        ' media/contaminant array to read.
        UpdateInclusionBoxes(List1, mdbSADAFile, msContaminantNames, mlMediaTypeContaminantArray, mbContaminantMayBeIncluded, mlMediaId, mlNumberOfMediaContaminants(mlMediaId), List1, msSuggestedChemicalName)

    End Sub

    Public Sub UpdateInclusionBoxes(ByRef aListBox As System.Windows.Forms.ListBox, ByRef adbSADAFile As DAO.Database, ByRef asContaminantNames() As String, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abContaminantMayBeIncluded() As Boolean, ByRef alMediaId As Integer, ByRef alNumberOfContaminantsForThisMedia As Integer, ByRef alListBox As System.Windows.Forms.ListBox, ByRef asSuggestedChemicalName As String)
        'maintain listbox contents (i.e. don't let it get empty)
        Dim lMediaContaminantCount As Integer
        Dim lContaminantNumberInTheEntireList As Integer
        Dim alIndexers() As Integer
        Dim asNames() As String
        Dim index As Integer
        Dim StartIndex As Integer

        ' Selection and scroll position are captured before Items.Clear wipes them, so they can be
        ' restored afterwards.
        index = aListBox.SelectedIndex
        StartIndex = aListBox.TopIndex

        ' Arrays grow one element at a time with ReDim Preserve, leaving element 0 unused. If no
        ' contaminant qualifies, asNames and alIndexers are still unallocated when they are passed
        ' on.
        mlIncludedCounter = 0

        For lMediaContaminantCount = 1 To alNumberOfContaminantsForThisMedia
            ' Translates a position within the media into the contaminant's number in the full
            ' list.
            lContaminantNumberInTheEntireList = alMediaTypeContaminantArray(alMediaId, lMediaContaminantCount)
            If abContaminantMayBeIncluded(lContaminantNumberInTheEntireList) = True Then
                mlIncludedCounter = mlIncludedCounter + 1
                ReDim Preserve asNames(mlIncludedCounter)
                ReDim Preserve alIndexers(mlIncludedCounter)
                asNames(mlIncludedCounter) = asContaminantNames(lContaminantNumberInTheEntireList)
                alIndexers(mlIncludedCounter) = lContaminantNumberInTheEntireList
            End If
        Next lMediaContaminantCount
        ' The sorted names and their matching numbers are written into the form fields that
        ' cmdOK_Click and List1_DoubleClick read.
        AlphabetizeAListOfNamesContaminantNamesSimpleForm(adbSADAFile, asNames, alIndexers, msAlphabetizedIncludeNames, mlTableIndexersCorrespondingToAlphabetizedIncludeNames)

        aListBox.Items.Clear()

        'put all of this media type's contaminants in the list box
        For lMediaContaminantCount = 1 To mlIncludedCounter
            aListBox.Items.Add(msAlphabetizedIncludeNames(lMediaContaminantCount))
        Next lMediaContaminantCount

        ' Resume Next stays active for the rest of the method, so a failing TopIndex or Text
        ' assignment only sets Err instead of stopping.
        On Error Resume Next
        aListBox.TopIndex = StartIndex
        If asSuggestedChemicalName <> "" Then aListBox.Text = asSuggestedChemicalName

        ' With no suggested name, or after an error, the earlier selection is restored, or row 0
        ' if nothing was selected. On an empty list, that assignment's error is also suppressed.
        If Err.Number > 0 Or asSuggestedChemicalName = "" Then
            If index = -1 Then
                aListBox.SelectedIndex = 0
            Else
                aListBox.SelectedIndex = index
            End If
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOK = False
        ' Hiding ends ShowDialog, and ShowTheForm then reports mbOK as False.
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If List1.SelectedIndex >= 0 Then
            ' The list is zero-based and the parallel array starts at 1, so the first row reads
            ' element 1.
            mlChosenChemicalID = mlTableIndexersCorrespondingToAlphabetizedIncludeNames(List1.SelectedIndex + 1)
            mbOK = True
            Me.Hide()
        Else
            ' The dialog stays open until a row is chosen or the user cancels.
            MsgBox("You must choose a contaminant.")
        End If

    End Sub
    Private Sub frmShowAllContaminants_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

    End Sub

    ''' <summary>
    ''' Behaves like OK, except that a double-click with no selection does nothing silently.
    ''' </summary>
    Private Sub List1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.DoubleClick
        If List1.SelectedIndex >= 0 Then
            mlChosenChemicalID = mlTableIndexersCorrespondingToAlphabetizedIncludeNames(List1.SelectedIndex + 1)
            mbOK = True
            Me.Hide()
        End If
    End Sub

    Private Sub frmShowAllContaminants_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' A title-bar close is cancelled and the form is only hidden, which ends the modal show
        ' with mbOK still False.
        e.Cancel = Not mbAllowUnload
        Me.Hide()
    End Sub
End Class
