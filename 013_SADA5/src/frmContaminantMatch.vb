' Runs a dialog in which the user pairs each new contaminant (name and CAS number) with one of a
' list of matchup choices, or with none. The caller sizes and fills parallel arrays through the
' indexed properties, using entries 1 to n, and then calls ShowTheForm. Each contaminant sits in
' one of three rows, chosen by its smart-match result. That row's Combo1 lists its unregistered
' contaminants, and its Combo2 lists "(None)" followed by every choice, so a Combo2 index is also
' an index into the choice arrays. The Command1 buttons record choices in mbOfficiallyRegistered
' and mlRegisteredContaminantIndex, UpdateComboBoxes rebuilds a row and the registered list after
' each change, and the caller reads the results once the dialog hides.
Option Strict Off

Option Explicit On
Friend Class frmContaminantMatch
	Inherits System.Windows.Forms.Form
	Private Const mclHelpContextID As Integer = 1006 'Help Context ID
	Private mbPromptForTermination As Boolean 'TRUE if the dialog should prompt the user before terminating matching operations.
	Private mbSetupComplete As Boolean
	''' <summary>
	''' Row (0 to 2) currently being worked on. The combo and label events and the refresh loops set
	''' it, and DetermineUniqueChemicalid, RetrieveMatch and the buttons read it.
	''' </summary>
	Private mlCurrentCombo As Integer
	''' <summary>
	''' Maps a List1 position plus one to a contaminant index. Element 0 is unused, and
	''' UpdateComboBoxes rebuilds the array on every call.
	''' </summary>
	Private llListBoxID() As Integer
	'These variables are used to determine which contaminant names will be
	'conveyed in this dialog
	Private msContaminantsToBeRegistered() As String
	Private msCasNumbersForContaminantsToBeRegistered() As String
	''' <summary>
	''' Row number (0 to 2) for each contaminant. Row 0 is the row where RetrieveMatch preselects
	''' "(None)" instead of a recommendation.
	''' </summary>
	Private mlSmartMatchResults() As Integer
	Private mlSmartMatchIndexRecommendations() As Integer
	Private mbOfficiallyRegistered() As Boolean
	''' <summary>
	''' Combo2 index chosen for each registered contaminant, which is also an index into
	''' msContaminantMatchupChoices. Unregister sets it to -1.
	''' </summary>
	Private mlRegisteredContaminantIndex() As Integer
	Private mlNumberOfContaminantsToMatch As Integer
	Private mlNumberOfMatchupChoices As Integer
	Private msContaminantMatchupChoices() As String
	Private msCasNumbersForContaminantMatchupChoices() As String
	Private mbNeverBeenSetup As Boolean 'TRUE if the form has NEVER been setup (not just initialized)
	Private mbCompletedRegistration As Boolean 'TRUE if the user completed the register step in the form
	Private mbUnloadNoMatterWhat As Boolean 'Determined if the form closes no matter what the user says
	
	''' <summary>
	''' Setter grows the array with ReDim Preserve when the index is past the end, and getter
	''' returns "" for such an index. The other indexed properties below follow the same pattern.
	''' </summary>
	Default Public Property CASNumbersForContaminantNamesToBeRegistered(ByVal alIndex As Integer) As String
		Set(ByVal Value As String)
			If alIndex > UBound(msCasNumbersForContaminantsToBeRegistered) Then
				ReDim Preserve msCasNumbersForContaminantsToBeRegistered(alIndex)
			End If
			msCasNumbersForContaminantsToBeRegistered(alIndex) = Value
		End Set
		Get
			CASNumbersForContaminantNamesToBeRegistered = ""
			If alIndex <= UBound(msCasNumbersForContaminantsToBeRegistered) Then
				CASNumbersForContaminantNamesToBeRegistered = msCasNumbersForContaminantsToBeRegistered(alIndex)
			End If
		End Get
	End Property
	
	Public ReadOnly Property CompletedRegistration() As Boolean
		Get
			CompletedRegistration = mbCompletedRegistration
		End Get
	End Property
	
	Public Property NumberOfContaminantsToMatch() As Integer
		Get
			Err.Clear()
			On Error Resume Next
			
			' Returns the upper bound, which equals the count last set because ReDim(n) gives
			' indices 0 to n. On Error turns the failure of UBound on an unsized array into 0.
			NumberOfContaminantsToMatch = UBound(msContaminantsToBeRegistered)
			If Err.Number > 0 Then
				NumberOfContaminantsToMatch = 0
			End If
		End Get
		Set(ByVal Value As Integer)
			' Non-positive values are ignored. ReDim without Preserve wipes all six
			' per-contaminant arrays, so the count must be set before any names, CAS numbers or
			' match values. For example, setting 3 gives indices 0 to 3, and entries 1 to 3 are
			' used.
			If Value > 0 Then
				mlNumberOfContaminantsToMatch = Value
				ReDim mlRegisteredContaminantIndex(mlNumberOfContaminantsToMatch)
				ReDim mbOfficiallyRegistered(mlNumberOfContaminantsToMatch)
				ReDim msContaminantsToBeRegistered(mlNumberOfContaminantsToMatch)
				ReDim msCasNumbersForContaminantsToBeRegistered(mlNumberOfContaminantsToMatch)
				ReDim mlSmartMatchResults(mlNumberOfContaminantsToMatch)
				ReDim mlSmartMatchIndexRecommendations(mlNumberOfContaminantsToMatch)
			End If
		End Set
	End Property
	
	Public Property NumberOfMatchupChoices() As Integer
		Get
			Err.Clear()
			On Error Resume Next
			
			NumberOfMatchupChoices = UBound(msContaminantMatchupChoices)
			If Err.Number > 0 Then
				NumberOfMatchupChoices = 0
			End If
		End Get
		Set(ByVal Value As Integer)
			If Value > 0 Then
				' Index 0 of the choice arrays is never shown, because item 0 of every Combo2 is
				' "(None)".
				mlNumberOfMatchupChoices = Value
				ReDim msContaminantMatchupChoices(mlNumberOfMatchupChoices)
				ReDim msCasNumbersForContaminantMatchupChoices(mlNumberOfMatchupChoices)
			End If
		End Set
	End Property
	
	Public Property RegisteredContaminantIndex(ByVal alIndex As Integer) As Integer
		Get
			RegisteredContaminantIndex = 0
			If alIndex <= UBound(mlRegisteredContaminantIndex) Then
				RegisteredContaminantIndex = mlRegisteredContaminantIndex(alIndex)
			End If
		End Get
		Set(ByVal Value As Integer)
			If alIndex > UBound(mlRegisteredContaminantIndex) Then
				ReDim Preserve mlRegisteredContaminantIndex(alIndex)
			End If
			mlRegisteredContaminantIndex(alIndex) = Value
		End Set
	End Property
	
	Public Property SmartMatchIndexRecommendations(ByVal alIndex As Integer) As Integer
		Get
			Dim clsSADAConstants As New clsSADAConstants
			
			' Out-of-range reads return MissingParameterValue rather than 0, because 0 is a
			' meaningful value here (row 0 or "(None)").
			SmartMatchIndexRecommendations = clsSADAConstants.MissingParameterValue
			If alIndex <= UBound(mlSmartMatchIndexRecommendations) Then
				SmartMatchIndexRecommendations = mlSmartMatchIndexRecommendations(alIndex)
			End If
			
			clsSADAConstants = Nothing
		End Get
		Set(ByVal Value As Integer)
			If alIndex > UBound(mlSmartMatchIndexRecommendations) Then
				ReDim Preserve mlSmartMatchIndexRecommendations(alIndex)
			End If
			mlSmartMatchIndexRecommendations(alIndex) = Value
		End Set
	End Property
	
	Public Property SmartMatchResults(ByVal alIndex As Integer) As Integer
		Get
			Dim clsSADAConstants As New clsSADAConstants
			
			SmartMatchResults = clsSADAConstants.MissingParameterValue
			If alIndex <= UBound(mlSmartMatchResults) Then
				SmartMatchResults = mlSmartMatchResults(alIndex)
			End If
			
			clsSADAConstants = Nothing
		End Get
		Set(ByVal Value As Integer)
			If alIndex > UBound(mlSmartMatchResults) Then
				ReDim Preserve mlSmartMatchResults(alIndex)
			End If
			mlSmartMatchResults(alIndex) = Value
		End Set
	End Property
	
	Public Property OfficiallyRegistered(ByVal alIndex As Integer) As Boolean
		Get
			OfficiallyRegistered = False
			If alIndex <= UBound(mbOfficiallyRegistered) Then
				OfficiallyRegistered = mbOfficiallyRegistered(alIndex)
			End If
		End Get
		Set(ByVal Value As Boolean)
			If alIndex > UBound(mbOfficiallyRegistered) Then
				ReDim Preserve mbOfficiallyRegistered(alIndex)
			End If
			mbOfficiallyRegistered(alIndex) = Value
		End Set
	End Property
	
	Public Property ContaminantNamesToBeRegistered(ByVal alIndex As Integer) As String
		Get
			ContaminantNamesToBeRegistered = ""
			If alIndex <= UBound(msContaminantsToBeRegistered) Then
				ContaminantNamesToBeRegistered = msContaminantsToBeRegistered(alIndex)
			End If
		End Get
		Set(ByVal Value As String)
			If alIndex > UBound(msContaminantsToBeRegistered) Then
				ReDim Preserve msContaminantsToBeRegistered(alIndex)
			End If
			msContaminantsToBeRegistered(alIndex) = Value
		End Set
	End Property
	
	Public Property ContaminantMatchUpChoices(ByVal alIndex As Integer) As String
		Get
			ContaminantMatchUpChoices = ""
			If alIndex <= UBound(msContaminantMatchupChoices) Then
				ContaminantMatchUpChoices = msContaminantMatchupChoices(alIndex)
			End If
		End Get
		Set(ByVal Value As String)
			If alIndex > UBound(msContaminantMatchupChoices) Then
				ReDim Preserve msContaminantMatchupChoices(alIndex)
			End If
			msContaminantMatchupChoices(alIndex) = Value
		End Set
	End Property
	
	Public Property CasNumbersForContaminantMatchUpChoices(ByVal alIndex As Integer) As String
		Get
			CasNumbersForContaminantMatchUpChoices = ""
			If alIndex <= UBound(msCasNumbersForContaminantMatchupChoices) Then
				CasNumbersForContaminantMatchUpChoices = msCasNumbersForContaminantMatchupChoices(alIndex)
			End If
		End Get
		Set(ByVal Value As String)
			If alIndex > UBound(msCasNumbersForContaminantMatchupChoices) Then
				ReDim Preserve msCasNumbersForContaminantMatchupChoices(alIndex)
			End If
			msCasNumbersForContaminantMatchupChoices(alIndex) = Value
		End Set
	End Property
	
	''' <summary>
	''' Leaves the choice arrays untouched. After this call the count getter reports 0, and
	''' NumberOfContaminantsToMatch must be set again before any per-contaminant indexed property is
	''' used.
	''' </summary>
	Public Sub ClearAndResetAllRegistrationProperties()
		'Purpose:
		'   Clears the registration arrays associated with this dialog.
		mlRegisteredContaminantIndex = Nothing
		mbOfficiallyRegistered = Nothing
		msContaminantsToBeRegistered = Nothing
		msCasNumbersForContaminantsToBeRegistered = Nothing
		mlSmartMatchResults = Nothing
		mlSmartMatchIndexRecommendations = Nothing
	End Sub
	
	Public Sub InitialFormSetup()
		'Purpose:
		'   Sets up the initial stuff for the form (cosmetics?)
		Dim llCombo As Integer
		' mbCompletedRegistration stays False while the lists are filled, so SelectedIndexChanged
		' events raised during the filling do not run SetTheBoxUp or RetrieveMatch on half-built
		' lists.
		mbNeverBeenSetup = False
		mbPromptForTermination = True
		mbCompletedRegistration = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		For llCombo = 0 To 2
			Combo1(llCombo).Refresh()
			Combo2(llCombo).Refresh()
		Next llCombo
		For llCombo = 2 To 5
			Label1(llCombo).Refresh()
		Next llCombo
		Me.List1.Refresh()
		For llCombo = 0 To 3
			Command1(llCombo).Refresh()
		Next llCombo
		For llCombo = 0 To 2
			Combo1(llCombo).Refresh()
			Combo1(llCombo).Items.Clear()
		Next llCombo
		For llCombo = 0 To 2
			Combo2(llCombo).Items.Clear()
			' "(None)" goes at item 0 and the choices follow in array order, so item k of Combo2
			' shows msContaminantMatchupChoices(k).
			Combo2(llCombo).Items.Add("(None)")
			Dim lFirstEntry As Integer = 1
			Dim lLastEntry As Integer = UBound(msContaminantMatchupChoices)
			Dim lEntries As Integer
			For lEntries = lFirstEntry To lLastEntry
				Combo2(llCombo).Items.Add(msContaminantMatchupChoices(lEntries) & " (" & msCasNumbersForContaminantMatchupChoices(lEntries) & ")")
			Next lEntries
		Next llCombo
		' Set before the final loop so that selecting the first contaminant of each row applies
		' highlighting, buttons and the recommended match. It stays True unless QuitConversion
		' clears it, and the caller reads it through CompletedRegistration.
		mbCompletedRegistration = True
		For llCombo = 0 To 2
			' mlCurrentCombo is passed ByRef, and UpdateComboBoxes may redirect it to another row
			' when this row is empty. llCombo is a separate counter, so rows 0, 1 and 2 are all
			' still rebuilt.
			mlCurrentCombo = llCombo
			UpdateComboBoxes(mlCurrentCombo)
		Next llCombo
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	Public Sub ShowTheForm()
		Call InitialFormSetup()
		' ShowDialog blocks until Finish, QuitConversion or Closing hides the form. The caller
		' then reads the registration properties.
		Me.ShowDialog()
	End Sub
	
	Public Sub ControlRegisterButtons(ByRef Index As Integer)
		' Moves the Picture1 marker level with the active row. In rows 1 and 2 both register
		' buttons need a real choice. In row 0 only single registration is offered, and only when
		' a choice other than "(None)" is selected.
		Picture1.Top = Combo1(mlCurrentCombo).Top
		If Index > 0 Then
			If Combo2(Index).SelectedIndex = 0 Then
				Command1(0).Enabled = False
				Command1(1).Enabled = False
			Else
				Command1(0).Enabled = True
				Command1(1).Enabled = True
			End If
		Else
			Command1(1).Enabled = False
			If Combo2(Index).SelectedIndex = 0 Then
				Command1(0).Enabled = False
				Command1(0).Text = "Register"
			Else
				Command1(0).Enabled = True
			End If
		End If
	End Sub
	
	''' <summary>
	''' Turns the Combo1 position into an array index by counting unregistered contaminants of the
	''' current row. Example: rows [0,1,2,1,1] with entry 2 registered put entries 4 and 5 in
	''' Combo1(1), so SelectedIndex 1 stops the count at 5. SelectedIndex -1 returns 0.
	''' </summary>
	Public Sub DetermineUniqueChemicalid(ByRef alUniqueChemicalid As Integer)
		'Purpose:
		'   Determines the unique chemicalid associated with Combo1(mlCurrentCombo).Listindex
		'   on Combo1(mlCurrentCombo).
		Dim llActualEntries As Integer
		alUniqueChemicalid = 0
		llActualEntries = 0
		Do While llActualEntries < Combo1(mlCurrentCombo).SelectedIndex + 1
			alUniqueChemicalid = alUniqueChemicalid + 1
			If mbOfficiallyRegistered(alUniqueChemicalid) = False Then
				If mlSmartMatchResults(alUniqueChemicalid) = mlCurrentCombo Then
					llActualEntries = llActualEntries + 1
				End If
			End If
		Loop 
	End Sub
	
	Public Sub Finish()
		'Purpose:
		'   Terminates the form and returns control back to the calling module.
		mbPromptForTermination = False
		' Turns the prompt off before hiding, so a later close does not ask for confirmation.
		' mbCompletedRegistration keeps its True value.
		Me.Hide()
	End Sub
	
	Public Sub RetrieveMatch()
		'Purpose:
		'   Retrieves an old contaminant that matches a new contaminant
		Dim lUniqueChemicalid As Integer
		Call DetermineUniqueChemicalid(lUniqueChemicalid)
		' Rows 1 and 2 preselect the recommended choice, while row 0 always starts at "(None)".
		If mlCurrentCombo > 0 Then
			Combo2(mlCurrentCombo).SelectedIndex = mlSmartMatchIndexRecommendations(lUniqueChemicalid)
		Else
			Combo2(mlCurrentCombo).SelectedIndex = 0
		End If
	End Sub
	
	Public Sub SetTheBoxUp()
		'Purpose:
		'   Creates the illusion that the comboboxes are either active or not depending on which part
		'   of the form you are working with.
		Dim llLoop As Integer
		' Label1(2), Label1(3) and Label1(4) head rows 0, 1 and 2. The active row is drawn blue
		' and the others black.
		For llLoop = 2 To 4
			If llLoop - 2 = mlCurrentCombo Then
				Label1(llLoop).ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255))
				Combo1(llLoop - 2).ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255))
				Combo2(llLoop - 2).ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255))
			Else
				Label1(llLoop).ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
				Combo1(llLoop - 2).ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
				Combo2(llLoop - 2).ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
			End If
		Next llLoop
		Call ControlRegisterButtons(mlCurrentCombo)
	End Sub
	
	Public Sub UnloadNoMatterWhat()
		' This flag lets the Closing handler allow the close instead of cancelling it.
		mbUnloadNoMatterWhat = True
		Call Me.Close()
	End Sub
	
	Public Sub Unregister()
		'Purpose:
		'   Unregisters what is selected in the list box
		Dim llEntries As Integer
		Dim llPointer As Integer
		Dim llUniqueChemicalid As Integer
		Dim lEntries As Integer
		
		For llPointer = 0 To List1.Items.Count - 1
			If List1.GetSelected(llPointer) = True Then
				' List1 positions start at 0 while llListBoxID is 1-based, hence the plus one.
				llUniqueChemicalid = llListBoxID(llPointer + 1)
				mbOfficiallyRegistered(llUniqueChemicalid) = False
				mlRegisteredContaminantIndex(llUniqueChemicalid) = -1
				' A row's Combo2 is cleared when that row empties. If the unregistered contaminant
				' returns to such a row, all three Combo2 lists are refilled, which also resets
				' the selections in the other rows.
				If Combo2(mlSmartMatchResults(llUniqueChemicalid)).Items.Count = 0 Then
					For llEntries = 0 To 2
						Combo2(llEntries).Items.Clear()
						Combo2(llEntries).Items.Add("(None)")
						Dim lFirstEntry As Integer = 1
						Dim lLastEntry As Integer = UBound(msContaminantMatchupChoices)
						For lEntries = lFirstEntry To lLastEntry
							Combo2(llEntries).Items.Add(msContaminantMatchupChoices(lEntries) & " (" & msCasNumbersForContaminantMatchupChoices(lEntries) & ")")
						Next lEntries
					Next llEntries
				End If
			End If
		Next llPointer
		' Each row is rebuilt so the returned contaminants reappear in their own rows.
		For llEntries = 0 To 2
			mlCurrentCombo = llEntries
			UpdateComboBoxes(mlCurrentCombo)
		Next llEntries
	End Sub
	
	''' <summary>
	''' Rebuilds Combo1 of one row and the whole registered list. If the row is empty, it disables
	''' the row and moves alComboId (ByRef, so the caller's variable changes too) to the highest row
	''' that still has entries. It then selects that row's first contaminant.
	''' </summary>
	Public Sub UpdateComboBoxes(ByRef alComboId As Integer)
		Dim llActualEntries As Integer
		Dim llEntries As Integer
		Dim llEntry As Integer
		Dim llUseThisKey As Boolean
		Combo1(alComboId).Items.Clear()
		' List1 and llListBoxID are rebuilt from every contaminant on each call, whatever the row.
		List1.Items.Clear()
		llActualEntries = 0
		For llEntries = 1 To mlNumberOfContaminantsToMatch
			If mbOfficiallyRegistered(llEntries) = False Then
				If mlSmartMatchResults(llEntries) = alComboId Then
					Combo1(mlSmartMatchResults(llEntries)).Items.Add(msContaminantsToBeRegistered(llEntries) & " (" & msCasNumbersForContaminantsToBeRegistered(llEntries) & ")")
				End If
			Else
				' Shows the contaminant followed by "as" and the chosen choice, looked up through
				' the stored Combo2 index.
				List1.Items.Add(msContaminantsToBeRegistered(llEntries) & " (" & msCasNumbersForContaminantsToBeRegistered(llEntries) & ") as " & msContaminantMatchupChoices(mlRegisteredContaminantIndex(llEntries)) & " (" & msCasNumbersForContaminantMatchupChoices(mlRegisteredContaminantIndex(llEntries)) & ")")
				llActualEntries = llActualEntries + 1
				ReDim Preserve llListBoxID(llActualEntries)
				llListBoxID(llActualEntries) = llEntries
			End If
		Next llEntries
		'Determine if the combo box has any entries left....
		llUseThisKey = False
		If Combo1(alComboId).Items.Count = 0 Then
			Combo1(alComboId).Enabled = False
			Combo2(alComboId).Items.Clear()
			Combo2(alComboId).Enabled = False
			' Search order runs from row 2 down to row 0. If no row has entries left, nothing is
			' selected.
			For llEntry = 2 To 0 Step -1
				If Combo1(llEntry).Enabled = True AndAlso Combo1(llEntry).Items.Count > 0 Then
					llUseThisKey = True
					alComboId = llEntry
					Exit For
				End If
			Next llEntry
		Else
			llUseThisKey = True
			Combo1(alComboId).Enabled = True
			Combo2(alComboId).Enabled = True
		End If
		If llUseThisKey = True Then
			Combo1(alComboId).SelectedIndex = 0
			' The handler is also called directly, so the colours, buttons and recommended match
			' are applied to the row now in alComboId.
			Call combo1_SelectedIndexChanged(Combo1(alComboId), New System.EventArgs())
		End If
	End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ' The help topic is taken from cmdHelp.Tag.
        Call ShowHelpFile(Me, cmdHelp.Tag)
    End Sub

	Private Sub combo1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.SelectedIndexChanged
		' Combo1 is a control array, and GetIndex gives the row number of the control that raised
		' the event.
		Dim Index As Short = Combo1.GetIndex(eventSender)
		mlCurrentCombo = Index
		If mbCompletedRegistration = True Then
			Call SetTheBoxUp()
			Call RetrieveMatch()
		End If
	End Sub

    Private Sub combo1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.Enter
        Dim Index As Short = Combo1.GetIndex(eventSender)
        ' Focusing a row's Combo1 is treated like a selection, so Combo2 is reset to that
        ' contaminant's recommendation.
        Call combo1_SelectedIndexChanged(Me.Combo1(Index), New System.EventArgs())
    End Sub

	Private Sub Combo2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo2.SelectedIndexChanged
		Dim Index As Short = Combo2.GetIndex(eventSender)
		' Changing Combo2 only updates highlighting and buttons, so the user's pick is kept.
		mlCurrentCombo = Index
		If mbCompletedRegistration = True Then
			Call SetTheBoxUp()
		End If
	End Sub

    Private Sub Combo2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo2.Enter
        Dim Index As Short = Combo2.GetIndex(eventSender)
        mlCurrentCombo = Index
        If mbCompletedRegistration = True Then
            Call SetTheBoxUp()
        End If
    End Sub

	''' <summary>
	''' Button roles are 0 register selected, 1 register the whole row, 2 finish, 3 unregister the
	''' list selection and 4 quit. The checks are separate Ifs on one index, so only one branch
	''' runs.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim Index As Short = Command1.GetIndex(eventSender)
		If Index = 4 Then
			Call QuitConversion()
		End If
		Dim llIndex As Integer
		If Index = 0 Then
			Dim llUniqueChemicalid As Integer
			Call DetermineUniqueChemicalid(llUniqueChemicalid)
			' Registering with "(None)" moves the contaminant into row 0 and rebuilds row 0 first.
			' The current row is rebuilt next so the contaminant disappears from it.
			If Combo2(mlCurrentCombo).SelectedIndex > 0 Then
				mbOfficiallyRegistered(llUniqueChemicalid) = True
				mlRegisteredContaminantIndex(llUniqueChemicalid) = Combo2(mlCurrentCombo).SelectedIndex
			Else
				mlSmartMatchResults(llUniqueChemicalid) = 0
				Call UpdateComboBoxes(0)
			End If
			Call UpdateComboBoxes(mlCurrentCombo)
		End If
		Dim lUniqueChemicalid As Integer
		If Index = 1 Then
			Call DetermineUniqueChemicalid(lUniqueChemicalid)
			' The selected contaminant gets the user's choice. Every other unregistered
			' contaminant in the same row gets its own recommended index.
			mbOfficiallyRegistered(lUniqueChemicalid) = True
			mlRegisteredContaminantIndex(lUniqueChemicalid) = Combo2(mlCurrentCombo).SelectedIndex
			For llIndex = 1 To mlNumberOfContaminantsToMatch
				If mbOfficiallyRegistered(llIndex) = False Then
					If mlSmartMatchResults(llIndex) = mlCurrentCombo Then
						mbOfficiallyRegistered(llIndex) = True
						mlRegisteredContaminantIndex(llIndex) = mlSmartMatchIndexRecommendations(llIndex)
					End If
				End If
			Next llIndex
			Call UpdateComboBoxes(mlCurrentCombo)
		End If
		If Index = 2 Then
			Call Finish()
		End If
		If Index = 3 Then
			Call Unregister()
		End If
	End Sub
	
	Public Sub QuitConversion()
		'Purpose:
		'   Warns the user before exiting the conversion process.
		Dim lResult As Integer
		lResult = MsgBox("Are you sure you want to terminate matching operations now?", MsgBoxStyle.YesNo)
		If lResult = MsgBoxResult.Yes Then
			' Answering Yes clears mbCompletedRegistration so the caller can tell matching was
			' abandoned. Answering No leaves the dialog open unchanged.
			mbCompletedRegistration = False
			mbPromptForTermination = False
			Call Me.Hide()
		End If
	End Sub
	
	Private Sub frmContaminantMatch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Each load turns the termination prompt back on.
		mbNeverBeenSetup = True
		mbPromptForTermination = True
	End Sub
	
	Private Sub frmContaminantMatch_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
	End Sub
	
	Private Sub Label1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label1.Click
		Dim Index As Short = Label1.GetIndex(eventSender)
		' Clicking a row heading activates that row as if its Combo2 had gained focus.
		If Index >= 2 And Index <= 4 Then
			Call Combo2_Enter(Combo2(Index - 2), New System.EventArgs())
		End If
	End Sub
	
	Private Sub frmContaminantMatch_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim Cancel As Boolean = eventArgs.Cancel
		' The close is cancelled unless UnloadNoMatterWhat was used. The form either asks through
		' QuitConversion or simply hides, so the object stays alive for the caller to read and to
		' show again.
		If mbUnloadNoMatterWhat = False Then
			If mbPromptForTermination = True Then
				Call QuitConversion()
			Else
				Call Me.Hide()
			End If
			Cancel = True
		End If
        eventArgs.Cancel = Cancel
	End Sub
End Class
