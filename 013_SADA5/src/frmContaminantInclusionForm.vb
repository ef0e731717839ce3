' Lets the user choose, for each media type, which contaminants may be included, by moving names
' between an included and an unincluded list box. ShowTheForm works on a clone of the query tools,
' fills the media combo box and shows the form modally. After the dialog closes, it copies the
' inclusion flags back to the caller's object. Choosing a media type or pressing a move button
' calls UpdateInclusionBoxes, which splits that media's non-deleted contaminants by their
' inclusion flag, sorts each group and refills both lists. The sorted names and their parallel
' token-id arrays, kept in fields, map a list row back to the contaminant whose flag a move button
' changes.
Option Strict Off
Option Explicit On

Imports SADA5.modGeneral

Friend Class frmContaminantInclusionForm
	Inherits System.Windows.Forms.Form
	
	Private Const mclHelpContextID As Integer = 1019
	
	Private MediaIndex As Short
	
	'This array is used as a flag to determine whether a specific media type's
	' data is to be repooled.  If repooling is done, flag is set to True.
	'It is only cleared when the form is closed down.
	'It exists solely to allow the program to know when repooling is done and
	'to prevent the program from doing repooling if it's already done, when
	'possible without user intervention.
	'
	'RepoolData is indexed by media-type id and indicates repool condition
	Private RepoolData(13) As Boolean
	Private testconfigure As Short
	
	
	''' <summary>
	''' Maps a combo box position to a media-type id, so position 0 holds the id of the first
	''' available media type.
	''' </summary>
	Private mlMediaIdIndex() As Integer


    ''' <summary>
    ''' Sorted included names, 1-based, with the token id for each name at the same position in the
    ''' next array; list row p matches element p+1.
    ''' </summary>
    Private msAlphabetizedIncludeNames() As String
    Private mlTableIndexersCorrespondingToAlphabetizedIncludeNames() As Integer
    Private mlNumberOfAlphabetizedIncludeNames As Integer

    ''' <summary>
    ''' Same layout as the included arrays, for contaminants whose inclusion flag is False.
    ''' </summary>
    Private msAlphabetizedUnIncludeNames() As String
    Private mlTableIndexersCorrespondingToAlphabetizedUnIncludeNames() As Integer
    Private mlNumberOfAlphabetizedUnIncludeNames As Integer

    ''' <summary>
    ''' Filled through ByRef by UpdateInclusionBoxes with the sizes of the two lists.
    ''' </summary>
    Private mlIncludedCounter As Integer
	Private mlUnIncludedCounter As Integer
	
	''' <summary>
	''' Working copy that the list buttons edit, so the caller's object changes only through the
	''' copy-back in ShowTheForm.
	''' </summary>
	Private mclsDataQueryTools As clsDataQueryTools
	''' <summary>
	''' Indexed by contaminant token id, the same ids that MediaTypeContaminantArray returns.
	''' </summary>
	Private msContaminantNames() As String
	
	Public Sub New()
		MyBase.New()
		Dim MediaTypes As New clsMediaTypes
		InitializeComponent()
	End Sub
	
	Public Sub ShowTheForm(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantNames() As String, ByRef afrmOwner As System.Windows.Forms.Form)
		
		' Edits go to the clone while the dialog is open.
		mclsDataQueryTools = aclsDataQueryTools.Clone
		msContaminantNames = asContaminantNames
		' Filling the combo box selects its first entry, which fills both lists before the form
		' appears.
		Call LoadMediaComboBox(mlMediaIdIndex, mclsDataQueryTools.MediaData)
		Me.ShowDialog(afrmOwner)
		' Runs only after the dialog has closed, which Command2 causes by hiding the form.
		aclsDataQueryTools.ContaminantMayBeIncluded = mclsDataQueryTools.ContaminantMayBeIncluded
		
	End Sub
	
	Public Sub LoadMediaComboBox(ByRef alMediaIdIndex() As Integer, ByRef aclsMediaData As clsMediaData)
		
		' Because the array is passed ByRef, this ReDim resizes the field itself, and the writes
		' to mlMediaIdIndex below land in the same array.
		ReDim alMediaIdIndex(13)
		Dim DropDownCounter As Integer
		Dim MediaId As Integer
		
		DropDownCounter = 0
		cmbMediaTypes.Items.Clear()
		' Only available media get an entry, so combo positions are packed; for example, if only
		' ids 2 and 5 are available, positions 0 and 1 map to 2 and 5.
		For MediaId = 1 To clsMediaTypes.NumberOfMediaTypes
			If aclsMediaData.MediaIsAvailable(MediaId) Then
				DropDownCounter = DropDownCounter + 1
				mlMediaIdIndex(DropDownCounter - 1) = MediaId
				cmbMediaTypes.Items.Add(aclsMediaData.Name(MediaId))
			End If
		Next MediaId
		' Expects at least one available media type; the change of selection raises
		' SelectedIndexChanged, which loads the lists.
		cmbMediaTypes.SelectedIndex = 0
		
	End Sub
	
	Public Sub UpdateInclusionBoxes(ByRef Index As Integer, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alIncludedCounter As Integer, ByRef alUnIncludedCounter As Integer, ByRef asContaminantNames() As String, ByRef asAlphabetizedIncludeNames() As String, ByRef alTableIndexersCorrespondingToAlphabetizedIncludeNames() As Integer, ByRef asAlphabetizedUnIncludeNames() As String, ByRef alTableIndexersCorrespondingToAlphabetizedUnIncludeNames() As Integer)
        ' update the Include/Exclude form controls to reflect
        '       the status of the client's media/contaminant data


        ' description of internal variables:
        '   i       counter
        '   temp    a/c temp variable
        Dim i As Integer '/c countervariables
        Dim temp As Integer '/ temporary variable
        Dim liIndex As Integer
        Dim liIndexUnselected As Integer
        Dim ListBoxTopIndex As Integer
        Dim ListBoxTopIndexUnIncluded As Integer
        Dim lNumberOfUninclude As Integer
        Dim msAlphabetizedInclude() As String
        Dim msAlphabetizedUnInclude() As String
        Dim aliIncludedTokenIndices() As Integer
        Dim aliUnIncludedTokenIndices() As Integer

        ' Errors are skipped so the rebuild can go on; for instance, an index of -1 restored when
        ' nothing was selected is passed over.
        On Error Resume Next
        ' Selection and scroll position are saved now, before the lists are cleared, and restored
        ' at the end.
        liIndex = ListOfIncludedContaminants.SelectedIndex
        liIndexUnselected = ListOfUnincludedContaminants.SelectedIndex

        ListBoxTopIndex = ListOfIncludedContaminants.TopIndex
        ListBoxTopIndexUnIncluded = ListOfUnincludedContaminants.TopIndex

        aclsDataQueryTools.NumberOfIncludedContaminants(Index) = 0

        ' The first pass counts included, non-deleted contaminants and the second counts
        ' unincluded ones; both counts size the arrays before they are filled.
        For i = 1 To aclsDataQueryTools.NumberOfMediaContaminants(Index)
            temp = aclsDataQueryTools.MediaTypeContaminantArray(Index, i)
            If aclsDataQueryTools.ContaminantMayBeIncluded(temp) And aclsDataQueryTools.ContaminantIsDeleted(temp) = False Then
                aclsDataQueryTools.NumberOfIncludedContaminants(Index) = aclsDataQueryTools.NumberOfIncludedContaminants(Index) + 1
            End If
        Next i

        For i = 1 To aclsDataQueryTools.NumberOfMediaContaminants(Index)
            temp = aclsDataQueryTools.MediaTypeContaminantArray(Index, i)
            If aclsDataQueryTools.ContaminantMayBeIncluded(temp) = False And aclsDataQueryTools.ContaminantIsDeleted(temp) = False Then
                lNumberOfUninclude = lNumberOfUninclude + 1
            End If
        Next i

        ' Sized to the count so that slots 1 to count exist; slot 0 stays unused. For example, 3
        ' included contaminants give elements 0 to 3.
        ReDim msAlphabetizedInclude(aclsDataQueryTools.NumberOfIncludedContaminants(Index)), aliIncludedTokenIndices(aclsDataQueryTools.NumberOfIncludedContaminants(Index))
        ReDim msAlphabetizedUnInclude(lNumberOfUninclude), aliUnIncludedTokenIndices(lNumberOfUninclude)

        alIncludedCounter = 0
        alUnIncludedCounter = 0

        ' compile lists of included/excluded contaminants
        For i = 1 To aclsDataQueryTools.NumberOfMediaContaminants(Index)
            temp = aclsDataQueryTools.MediaTypeContaminantArray(Index, i)
            ' Deleted contaminants go into neither list.
            If aclsDataQueryTools.ContaminantIsDeleted(temp) = False Then
                'find contaminant token number
                If aclsDataQueryTools.ContaminantMayBeIncluded(temp) Then
                    alIncludedCounter = alIncludedCounter + 1
                    ' add contaminant name and corresponding id number
                    ' to the respective subarrays of contaminantarray
                    msAlphabetizedInclude(alIncludedCounter) = asContaminantNames(temp)
                    aliIncludedTokenIndices(alIncludedCounter) = temp
                Else
                    alUnIncludedCounter = alUnIncludedCounter + 1
                    ' add contaminant name and corresponding id number
                    ' to the respective subarrays of contaminantarray
                    msAlphabetizedUnInclude(alUnIncludedCounter) = asContaminantNames(temp)
                    aliUnIncludedTokenIndices(alUnIncludedCounter) = temp
                End If
            End If
        Next i

        ' The sort yields the sorted names and their token ids in matching positions; the move
        ' buttons rely on that pairing.
        AlphabetizeAListOfNamesContaminantNamesSimpleForm(aclsDataQueryTools.SADAFile, msAlphabetizedInclude, aliIncludedTokenIndices, asAlphabetizedIncludeNames, alTableIndexersCorrespondingToAlphabetizedIncludeNames)
        AlphabetizeAListOfNamesContaminantNamesSimpleForm(aclsDataQueryTools.SADAFile, msAlphabetizedUnInclude, aliUnIncludedTokenIndices, asAlphabetizedUnIncludeNames, alTableIndexersCorrespondingToAlphabetizedUnIncludeNames)

        ListOfIncludedContaminants.Items.Clear()
        ListOfUnincludedContaminants.Items.Clear()

        ' Stores the count of names actually placed in the included list.
        aclsDataQueryTools.NumberOfIncludedContaminants(Index) = alIncludedCounter

        For i = 1 To alIncludedCounter
            ListOfIncludedContaminants.Items.Add(asAlphabetizedIncludeNames(i))
        Next i

        For i = 1 To alUnIncludedCounter
            ListOfUnincludedContaminants.Items.Add(asAlphabetizedUnIncludeNames(i))
        Next i

        ' Setting the following properties outside the for... loop
        ' prevents the "uneven scroll bar" bug in the list box.
        On Error Resume Next
        ListOfIncludedContaminants.TopIndex = ListBoxTopIndex
        ListOfUnincludedContaminants.TopIndex = ListBoxTopIndexUnIncluded
        ' A saved row past the end of a shorter list, or -1, errors and is skipped under On Error
        ' Resume Next.
        ListOfIncludedContaminants.SetSelected(liIndex, True)
        ListOfUnincludedContaminants.SetSelected(liIndexUnselected, True)

    End Sub
	
	Private Sub cmbMediaTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMediaTypes.SelectedIndexChanged
		
		' Rebuilds both lists for the media id at the chosen combo position.
		Call UpdateInclusionBoxes(mlMediaIdIndex(cmbMediaTypes.SelectedIndex), mclsDataQueryTools, mlIncludedCounter, mlUnIncludedCounter, msContaminantNames, msAlphabetizedIncludeNames, mlTableIndexersCorrespondingToAlphabetizedIncludeNames, msAlphabetizedUnIncludeNames, mlTableIndexersCorrespondingToAlphabetizedUnIncludeNames)
		
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		' The button's tag is passed to ShowHelpFile and then stored back on the button.
		Dim sTag As String = CStr(cmdHelp.Tag)
		Call ShowHelpFile(Me, sTag)
		cmdHelp.Tag = sTag
	End Sub
	
	' array: used to include or uninclude
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		' Position 0 of the button array moves the selected included names to the unincluded list,
		' and position 1 moves the selected unincluded names back.
		Dim Index As Short = Command1.GetIndex(eventSender)
        ' description of internal variables:
        ' LocationsSelected    counter for the "Selected" loop when
        '               working with "Included" items
        Dim MediaTypeTokenIndex As Integer
        Dim LocationsSelected As Integer
        Dim IndexIncludedLists As Integer
        Dim LocationsUnselected As Integer
        MediaTypeTokenIndex = mlMediaIdIndex(cmbMediaTypes.SelectedIndex)

        ' Marks this media type's data as needing repooling.
        RepoolData(MediaTypeTokenIndex) = True

        If Index = 0 Then
            LocationsSelected = 0
            For IndexIncludedLists = 0 To ListOfIncludedContaminants.Items.Count - 1
                If ListOfIncludedContaminants.GetSelected(IndexIncludedLists) Then
                    LocationsSelected = LocationsSelected + 1
                End If
            Next IndexIncludedLists
            For IndexIncludedLists = 0 To ListOfIncludedContaminants.Items.Count - 1
                If ListOfIncludedContaminants.GetSelected(IndexIncludedLists) Then
                    ' List row p maps to element p+1 of the 1-based token array; for example,
                    ' selected row 0 clears the flag of the token at position 1.
                    mclsDataQueryTools.ContaminantMayBeIncluded(mlTableIndexersCorrespondingToAlphabetizedIncludeNames(IndexIncludedLists + 1)) = False
                End If
            Next IndexIncludedLists
        End If

        If Index = 1 Then
            For LocationsUnselected = 0 To ListOfUnincludedContaminants.Items.Count - 1
                If ListOfUnincludedContaminants.GetSelected(LocationsUnselected) Then
                    ' Same mapping as above, setting the flag of each selected unincluded
                    ' contaminant.
                    mclsDataQueryTools.ContaminantMayBeIncluded(mlTableIndexersCorrespondingToAlphabetizedUnIncludeNames(LocationsUnselected + 1)) = True
                End If
            Next LocationsUnselected
        End If
        ' The lists are rebuilt only after all flags are set, because clearing them earlier would
        ' lose the row-to-token mapping.
        Call UpdateInclusionBoxes(mlMediaIdIndex(cmbMediaTypes.SelectedIndex), mclsDataQueryTools, mlIncludedCounter, mlUnIncludedCounter, msContaminantNames, msAlphabetizedIncludeNames, mlTableIndexersCorrespondingToAlphabetizedIncludeNames, msAlphabetizedUnIncludeNames, mlTableIndexersCorrespondingToAlphabetizedUnIncludeNames)
    End Sub
	
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		' Hiding the form ends ShowDialog, which lets ShowTheForm copy the flags back.
		Me.Hide()
	End Sub
End Class
