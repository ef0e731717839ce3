''' <summary>
''' Lets the user pair each name in a first list with a name from a second list, or with no match,
''' and review or undo accepted pairs before confirming. ShowTheForm copies the caller's arrays into
''' the form's fields, fills two combo boxes and an accepted-matches list, and shows the form
''' modally. After Done it copies the match ids and accepted flags back; after Cancel it leaves them
''' untouched. All arrays are used from index 1, and a match id of 0 means no match. Accept, Accept
''' All, Reset All and Unaccept each change the shared flag and id arrays first, then rebuild all
''' three lists from them and reset the button states, so on-screen list positions must be turned
''' back into name ids through the NameIDGivenListIndex functions.
''' </summary>
Friend Class frmFieldMatching
	Inherits System.Windows.Forms.Form

	Private Const mclHelpContextID As Integer = 1006

	''' <summary>
	''' Second-name id matched to each first name, indexed by first-name id; 0 means no match.
	''' </summary>
	Dim mlMatchIds() As Integer
	''' <summary>
	''' Match ids as passed to ShowTheForm, kept so Reset All can restore them.
	''' </summary>
	Dim mlMatchIdReset() As Integer
	Dim mbAcceptedMatches() As Boolean ' which matches have been accepted by the user
	Dim mbUsedSecondSetNames() As Boolean ' which of the 2nd set of names have been matched (to speed code)
	Dim msFirstSetOfNames() As String
	Dim msSecondSetOfNames() As String
	''' <summary>
	''' Set by Done and cleared by Cancel; ShowTheForm copies results back to the caller only when
	''' it is True.
	''' </summary>
	Dim mbOk As Boolean

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' Both indexes are positions in the combo boxes, not name ids, so they are converted through
	''' the current accepted and used flags before any array is updated.
	''' </summary>
	Public Sub AcceptNameMatch(ByRef alFirstBoxListIndex As Integer, ByRef alSecondBoxListIndex As Integer, ByRef abAcceptedMatches() As Boolean, ByRef abUsedSecondNames() As Boolean, ByRef alMatchIds() As Integer, ByRef asFirstNames() As String, ByRef asSecondNames() As String)
		Dim lFirstBoxNameId As Integer
		Dim lSecondBoxNameId As Integer
		Dim lCtr As Integer
		Dim lAnswer As Integer
		
		' Else branch: index 0 is "(No Match)", so the first name is accepted with match id 0 and
		' no second name is marked used.
		If alSecondBoxListIndex <> 0 Then ' not (No Match) selected in Second list
			lFirstBoxNameId = NameIDGivenListIndexInFirstBox(alFirstBoxListIndex, abAcceptedMatches)
			lSecondBoxNameId = NameIDGivenListIndexInSecondBox(alSecondBoxListIndex, abUsedSecondNames)
			
			' A second-box index of -1 (nothing selected) skips the lookup loop and also comes
			' back as id 0, so the first name is stored as unmatched and left unaccepted.
			If lSecondBoxNameId = 0 Then ' not (No Match) in 1st box, no match in 2nd box
				alMatchIds(lFirstBoxNameId) = lSecondBoxNameId
				abAcceptedMatches(lFirstBoxNameId) = False
				abUsedSecondNames(lSecondBoxNameId) = False
				
			Else ' not a no match on either box
				' Any other first name already holding this second name must give it up; on No the
				' method returns before any array is changed, so the current first name stays
				' unaccepted.
				For lCtr = 1 To UBound(alMatchIds)
					If alMatchIds(lCtr) = lSecondBoxNameId And lCtr <> lFirstBoxNameId Then
						lAnswer = MsgBox(asFirstNames(lCtr) & " is currently matched to " & asSecondNames(lSecondBoxNameId) & ". You can rematch " & asSecondNames(lSecondBoxNameId) & " to " & asFirstNames(lFirstBoxNameId) & " but " & asFirstNames(lCtr) & " will be set to (No Match). Do you wish to continue?", MsgBoxStyle.YesNo)
						If lAnswer = MsgBoxResult.Yes Then
							alMatchIds(lCtr) = 0
						Else
							Exit Sub
						End If
					End If
				Next lCtr
				alMatchIds(lFirstBoxNameId) = lSecondBoxNameId
				abAcceptedMatches(lFirstBoxNameId) = True
				abUsedSecondNames(lSecondBoxNameId) = True
			End If
		Else
			lFirstBoxNameId = NameIDGivenListIndexInFirstBox(alFirstBoxListIndex, abAcceptedMatches)
			abAcceptedMatches(lFirstBoxNameId) = True
			alMatchIds(lFirstBoxNameId) = 0
		End If
		
	End Sub
	
	''' <summary>
	''' Turns a position in the first combo box into a first-name id by counting only unaccepted
	''' names, the ones the box shows. Example: accepted flags T, F, F for ids 1 to 3 and list index
	''' 1 give id 3. An index of -1 skips the loop and returns 1.
	''' </summary>
	Public Function NameIDGivenListIndexInFirstBox(ByRef alListIndex As Integer, ByRef abAcceptedMatches() As Boolean) As Integer
		Dim Index As Integer
		Dim ctr As Integer
		
		ctr = 0
		Index = 1 ' does not include (No Match)
		Do While ctr <> alListIndex + 1
			
			If Not abAcceptedMatches(Index) Then ctr = ctr + 1
			If ctr <> alListIndex + 1 Then Index = Index + 1
			
		Loop 
		
		NameIDGivenListIndexInFirstBox = Index
		
	End Function

	''' <summary>
	''' Same counting as the first-box lookup but over accepted names, which matches the listbox
	''' because PopulateAcceptedMatchesBox adds accepted names in id order.
	''' </summary>
	Public Function NameIDGivenListIndexInMatchedBox(ByRef alListIndex As Integer, ByRef abAcceptedMatches() As Boolean) As Integer
		Dim Index As Integer
		Dim ctr As Integer
		
		ctr = 0
		Index = 1 ' does not include (No Match)
		Do While ctr <> alListIndex + 1
			
			If abAcceptedMatches(Index) Then ctr = ctr + 1
			If ctr <> alListIndex + 1 Then Index = Index + 1
			
		Loop 
		
		NameIDGivenListIndexInMatchedBox = Index
		
	End Function
	
	''' <summary>
	''' The counter starts at 1 because list position 0 is "(No Match)". Example: used flags F, T, F
	''' for ids 1 to 3 and list index 2 skip id 2 and return id 3.
	''' </summary>
	Public Function NameIDGivenListIndexInSecondBox(ByRef alListIndex As Integer, ByRef abUsedSecondNames() As Boolean) As Integer
		Dim lCtr As Integer
		Dim lIndex As Integer
		
		lCtr = 1
		lIndex = 1 ' does not count (No Match)
		
		Do While lCtr < alListIndex + 1
			
			If Not abUsedSecondNames(lIndex) Then lCtr = lCtr + 1
			If lCtr < alListIndex + 1 Then lIndex = lIndex + 1
			
		Loop 
		' The counter never moved, so index 0 or -1 was passed and the result is id 0.
		If lCtr = 1 Then lIndex = 0 ' they selected (No Match)
		
		NameIDGivenListIndexInSecondBox = lIndex
		
	End Function
	
	''' <summary>
	''' Turns a suggested second-name id into its combo box position by counting unused names up to
	''' that id; the count equals the position because "(No Match)" sits at 0. Example: used flags
	''' T, F, F and id 3 give position 2. Returns 0 ("(No Match)") when the id is 0, past the end of
	''' the array, or already used.
	''' </summary>
	Public Function ListIndexToHighlightInSecondBox(ByRef alMatchID As Integer, ByRef abUsedSecondNames() As Boolean) As Integer
		Dim lCtr As Integer
		Dim lIndex As Integer
		
		lIndex = - 1
		
		If alMatchID = 0 Then ' no match
			lCtr = 0
		Else
			lCtr = 0
			For lIndex = 1 To alMatchID
				If lIndex > UBound(abUsedSecondNames) Then ' can occur if the last match is no match ;-)
					lCtr = 0
					Exit For ' nothing to highligh
				End If
				
				If lIndex = alMatchID And abUsedSecondNames(lIndex) Then ' suggested name already taken
					lCtr = 0
					Exit For
				End If
				
				If Not abUsedSecondNames(lIndex) Then lCtr = lCtr + 1
				
			Next lIndex
		End If
		
		ListIndexToHighlightInSecondBox = lCtr
		
	End Function
	
	''' <summary>
	''' Lists every accepted first name with its matched second name, or "- No Match" when its id is
	''' 0.
	''' </summary>
	Public Sub PopulateAcceptedMatchesBox(ByRef asFirstNames() As String, ByRef asSecondNames() As String, ByRef abAcceptedMatches() As Boolean, ByRef alMatchIds() As Integer)
		Dim lIndex As Integer
		
		lstAcceptedMatches.Items.Clear()
		For lIndex = 1 To UBound(asFirstNames)
			If abAcceptedMatches(lIndex) Then
				If alMatchIds(lIndex) > 0 Then
					lstAcceptedMatches.Items.Add(asFirstNames(lIndex) & "-" & asSecondNames(alMatchIds(lIndex)))
				Else
					lstAcceptedMatches.Items.Add(asFirstNames(lIndex) & "- No Match")
				End If
			End If
		Next lIndex
		
	End Sub
	
	Public Sub PopulateComboBoxes(ByRef asNames() As String, ByRef abHideName() As Boolean, ByRef aComboBox As System.Windows.Forms.ComboBox)
		Dim ctr As Integer
		
		aComboBox.Items.Clear()
		' UBound raises an error on an array that was never sized; that case leaves the box empty
		' and disabled.
		On Error Resume Next
		Dim MaxLoopExitValue1 As Integer = UBound(asNames)
		If Err.Number > 0 Then
			aComboBox.Enabled = False
			Exit Sub
		End If
		' Only the second box gets "(No Match)", which is why its positions are offset by one in
		' the lookup functions.
		If aComboBox Is cmbSecondSetOfNames Then
			aComboBox.Items.Add("(No Match)")
		End If
		For ctr = 1 To MaxLoopExitValue1
			If Not abHideName(ctr) Then
				aComboBox.Items.Add(asNames(ctr))
			End If
		Next ctr
		
		aComboBox.Enabled = aComboBox.Items.Count > 0
		
	End Sub
	
	''' <summary>
	''' Accepted flags are all cleared, not restored, so names accepted on entry return to the first
	''' box with their original suggested match.
	''' </summary>
	Public Sub ResetAllMatches(ByRef alMatchIds() As Integer, ByRef alResetMatchIds() As Integer, ByRef abAcceptedMatches() As Boolean, ByRef abUsedSecondNames() As Boolean)
		Dim lIndex As Integer
		Dim lMaxIndex, lMaxSecondIndex As Integer
		
		lMaxIndex = UBound(alMatchIds)
		For lIndex = 1 To lMaxIndex
			alMatchIds(lIndex) = alResetMatchIds(lIndex)
		Next lIndex
		
		lMaxIndex = UBound(abAcceptedMatches)
		For lIndex = 1 To lMaxIndex
			abAcceptedMatches(lIndex) = False
		Next lIndex
		
		lMaxSecondIndex = UBound(abUsedSecondNames)
		For lIndex = 1 To lMaxSecondIndex
			abUsedSecondNames(lIndex) = False
		Next lIndex
		
	End Sub
	
	''' <summary>
	''' Done is available only once every first name has been accepted and the first box is empty;
	''' Unaccept needs a selected row in the accepted list.
	''' </summary>
	Public Sub SetEnabledProperties(ByRef alFirstListBoxListCount As Integer, ByRef alMatchedListIndex As Integer)
		cmdDone.Enabled = alFirstListBoxListCount = 0
		cmdAcceptAll.Enabled = alFirstListBoxListCount > 0
		cmdAccept.Enabled = alFirstListBoxListCount > 0
		cmdUnaccept.Enabled = Not alMatchedListIndex = -1
		cmbSecondSetOfNames.Enabled = alFirstListBoxListCount > 0
	End Sub
	
	Public Sub ShowTheForm(ByRef asSecondSetOfNames() As String, ByRef asFirstSetOfNames() As String, ByRef alMatchingIDs() As Integer, ByRef abMatchWasAccepted() As Boolean, ByRef abOk As Boolean)
		Dim lMaxIndex1, lMaxIndex2 As Integer
		Dim lIndex As Integer
		
		On Error Resume Next
		' these should each be the same number
		lMaxIndex1 = UBound(asFirstSetOfNames)
		lMaxIndex2 = UBound(asSecondSetOfNames)
		
		' Arrays are sized to the upper bound so index 1 through that bound lines up with the
		' caller's arrays.
		ReDim mlMatchIds(lMaxIndex1)
		ReDim mlMatchIdReset(lMaxIndex1)
		ReDim mbAcceptedMatches(lMaxIndex1)
		ReDim msFirstSetOfNames(lMaxIndex1)
		ReDim msSecondSetOfNames(lMaxIndex2)
		ReDim mbUsedSecondSetNames(lMaxIndex2)
		
		For lIndex = 1 To lMaxIndex1
			mlMatchIds(lIndex) = alMatchingIDs(lIndex)
			mlMatchIdReset(lIndex) = alMatchingIDs(lIndex)
			msFirstSetOfNames(lIndex) = asFirstSetOfNames(lIndex)
			mbAcceptedMatches(lIndex) = abMatchWasAccepted(lIndex)
			' A second name already taken by an accepted match is marked used so it is hidden from
			' the second box.
			If abMatchWasAccepted(lIndex) Then
				mbUsedSecondSetNames(alMatchingIDs(lIndex)) = True
			End If
		Next lIndex
		
		For lIndex = 1 To lMaxIndex2
			msSecondSetOfNames(lIndex) = asSecondSetOfNames(lIndex)
		Next lIndex
		
		PopulateComboBoxes(asFirstSetOfNames, mbAcceptedMatches, cmbFirstSetOfNames)
		PopulateComboBoxes(asSecondSetOfNames, mbUsedSecondSetNames, cmbSecondSetOfNames)
		PopulateAcceptedMatchesBox(asFirstSetOfNames, asSecondSetOfNames, mbAcceptedMatches, mlMatchIds)
		' With no unaccepted first names left, the second box is set to "(No Match)" and locked.
		If cmbFirstSetOfNames.Items.Count > 0 Then
			cmbFirstSetOfNames.SelectedIndex = 0
		Else
			cmbSecondSetOfNames.SelectedIndex = 0
			cmbSecondSetOfNames.Enabled = False
		End If
		SetEnabledProperties(cmbFirstSetOfNames.Items.Count, lstAcceptedMatches.SelectedIndex)
		
		' Runs modally; Done or Cancel hides the form, which returns control here.
		Me.ShowDialog()
		
		abOk = mbOk
		If mbOk Then
			For lIndex = 1 To lMaxIndex1
				alMatchingIDs(lIndex) = mlMatchIds(lIndex)
				abMatchWasAccepted(lIndex) = mbAcceptedMatches(lIndex)
			Next lIndex
		End If
		
	End Sub
	
	Private Sub cmbFirstSetOfNames_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFirstSetOfNames.SelectedIndexChanged
		Dim lFirstNameID As Integer
		
		' Proposes the stored match for the selected first name, or "(No Match)" if that name is
		' unavailable.
		lFirstNameID = NameIDGivenListIndexInFirstBox(cmbFirstSetOfNames.SelectedIndex, mbAcceptedMatches)
		' make matching guess for user
		cmbSecondSetOfNames.SelectedIndex = ListIndexToHighlightInSecondBox(mlMatchIds(lFirstNameID), mbUsedSecondSetNames)
		
	End Sub
	
	Private Sub cmdAccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAccept.Click
		' After the arrays change, every list is rebuilt so positions match the new flags before
		' the next selection is read.
		AcceptNameMatch(cmbFirstSetOfNames.SelectedIndex, cmbSecondSetOfNames.SelectedIndex, mbAcceptedMatches, mbUsedSecondSetNames, mlMatchIds, msFirstSetOfNames, msSecondSetOfNames)
		PopulateComboBoxes(msFirstSetOfNames, mbAcceptedMatches, cmbFirstSetOfNames)
		PopulateComboBoxes(msSecondSetOfNames, mbUsedSecondSetNames, cmbSecondSetOfNames)
		PopulateAcceptedMatchesBox(msFirstSetOfNames, msSecondSetOfNames, mbAcceptedMatches, mlMatchIds)
		If cmbFirstSetOfNames.Items.Count > 0 Then
			cmbFirstSetOfNames.SelectedIndex = 0
		Else
			cmbSecondSetOfNames.SelectedIndex = 0
		End If
		SetEnabledProperties(cmbFirstSetOfNames.Items.Count, lstAcceptedMatches.SelectedIndex)
	End Sub

	Private Sub cmdAcceptAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAcceptAll.Click
		Dim lIndex1, lIndex2, lNameID As Integer
		
		' The current selection is accepted first, so a manual choice in the second box takes
		' precedence over the suggestion for that name.
		AcceptNameMatch(cmbFirstSetOfNames.SelectedIndex, cmbSecondSetOfNames.SelectedIndex, mbAcceptedMatches, mbUsedSecondSetNames, mlMatchIds, msFirstSetOfNames, msSecondSetOfNames)
		PopulateComboBoxes(msFirstSetOfNames, mbAcceptedMatches, cmbFirstSetOfNames)
		PopulateComboBoxes(msSecondSetOfNames, mbUsedSecondSetNames, cmbSecondSetOfNames)
		PopulateAcceptedMatchesBox(msFirstSetOfNames, msSecondSetOfNames, mbAcceptedMatches, mlMatchIds)
		
		lIndex1 = 0
		' Each pass accepts the next remaining name with its suggested match, which removes it
		' from the first box; a name whose rematch is declined stays and is stepped past.
		Do While cmbFirstSetOfNames.Items.Count > lIndex1
			lNameID = NameIDGivenListIndexInFirstBox(lIndex1, mbAcceptedMatches)
			lIndex2 = ListIndexToHighlightInSecondBox(mlMatchIds(lNameID), mbUsedSecondSetNames)
			AcceptNameMatch(lIndex1, lIndex2, mbAcceptedMatches, mbUsedSecondSetNames, mlMatchIds, msFirstSetOfNames, msSecondSetOfNames)
			' An accepted name drops out of the first box, so the same position now holds the next
			' name; only a declined rematch needs the position to move on.
			If Not mbAcceptedMatches(lNameID) Then lIndex1 = lIndex1 + 1
			PopulateComboBoxes(msFirstSetOfNames, mbAcceptedMatches, cmbFirstSetOfNames)
			PopulateComboBoxes(msSecondSetOfNames, mbUsedSecondSetNames, cmbSecondSetOfNames)
			PopulateAcceptedMatchesBox(msFirstSetOfNames, msSecondSetOfNames, mbAcceptedMatches, mlMatchIds)
		Loop 
		
		If cmbFirstSetOfNames.Items.Count > 0 Then
			cmbFirstSetOfNames.SelectedIndex = 0
		Else
			cmbSecondSetOfNames.SelectedIndex = 0
		End If
		SetEnabledProperties(cmbFirstSetOfNames.Items.Count, lstAcceptedMatches.SelectedIndex)
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		mbOk = False
		' Leaves the caller's arrays unchanged because ShowTheForm copies back only when the flag
		' is True.
		Me.Hide()
	End Sub

	Private Sub cmdDone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDone.Click
		mbOk = True
		Me.Hide()
	End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Dim sFileName As String
        With cmdHelp
            ' Tag holds the help file name; it is written back after the call so the button keeps
            ' whatever value the variable holds afterwards.
            sFileName = .Tag
            ShowHelpFile(Me, sFileName)
            .Tag = sFileName
        End With
    End Sub

	Private Sub cmdResetAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResetAll.Click
		ResetAllMatches(mlMatchIds, mlMatchIdReset, mbAcceptedMatches, mbUsedSecondSetNames)
		PopulateComboBoxes(msFirstSetOfNames, mbAcceptedMatches, cmbFirstSetOfNames)
		PopulateComboBoxes(msSecondSetOfNames, mbUsedSecondSetNames, cmbSecondSetOfNames)
		PopulateAcceptedMatchesBox(msFirstSetOfNames, msSecondSetOfNames, mbAcceptedMatches, mlMatchIds)
		If cmbFirstSetOfNames.Items.Count > 0 Then
			cmbFirstSetOfNames.SelectedIndex = 0
		Else
			cmbSecondSetOfNames.SelectedIndex = 0
		End If
		SetEnabledProperties(cmbFirstSetOfNames.Items.Count, lstAcceptedMatches.SelectedIndex)
	End Sub

	Private Sub cmdUnaccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnaccept.Click
		Dim lAcceptedMatchesListIndex As Integer
		Dim lAcceptedMatchesNameId As Integer
		
		If lstAcceptedMatches.SelectedIndex = - 1 Then
			Return
		End If
		
		' The list position is turned into a first-name id through the accepted flags, since the
		' listbox shows only accepted names.
		lAcceptedMatchesNameId = NameIDGivenListIndexInMatchedBox(lstAcceptedMatches.SelectedIndex, mbAcceptedMatches)
		lAcceptedMatchesListIndex = lAcceptedMatchesNameId
		
		mbAcceptedMatches(lAcceptedMatchesListIndex) = False
		' Frees the second name so it reappears in the second box; for a "No Match" entry this
		' writes index 0, which no list reads.
		mbUsedSecondSetNames(mlMatchIds(lAcceptedMatchesListIndex)) = False
		
		PopulateComboBoxes(msFirstSetOfNames, mbAcceptedMatches, cmbFirstSetOfNames)
		PopulateComboBoxes(msSecondSetOfNames, mbUsedSecondSetNames, cmbSecondSetOfNames)
		PopulateAcceptedMatchesBox(msFirstSetOfNames, msSecondSetOfNames, mbAcceptedMatches, mlMatchIds)
		If cmbFirstSetOfNames.Items.Count > 0 Then
			cmbFirstSetOfNames.SelectedIndex = 0
		Else
			cmbSecondSetOfNames.SelectedIndex = 0
		End If
		SetEnabledProperties(cmbFirstSetOfNames.Items.Count, lstAcceptedMatches.SelectedIndex)
		
	End Sub
	
	Private Sub lstAcceptedMatches_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstAcceptedMatches.SelectedIndexChanged
		' Refreshes button states so Unaccept follows whether a row is selected.
		SetEnabledProperties(cmbFirstSetOfNames.Items.Count, lstAcceptedMatches.SelectedIndex)
	End Sub
End Class
