' Dialog in which the user splits a set of contaminant entries between a retained list, List1(0),
' and a removed list, List1(1). The caller sets NumberOfContaminants, fills names, media and
' retained flags at indexes 1 to N, then shows the form. Afterwards it reads back
' ContaminantIsRetained and Canceled. The move buttons flip flags and rebuild both lists. OK and
' confirmed cancel hide the form rather than close it, and mvarPromptForTermination decides
' whether a close first asks for confirmation.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmChemicalSelectionForm
	Inherits System.Windows.Forms.Form
	
	'------------------------------------------------------------------------------------
	'--- D A T A
	'------------------------------------------------------------------------------------
	
	'--- Cancel 'flag'
	Private mbCanceled As Boolean
	
	'--- local persistent variables
	Private Const mclHelpContextID As Integer = 1019
	''' <summary>
	''' Upper bound of every 1-based loop; index 0 of the three arrays is allocated but never read
	''' by those loops.
	''' </summary>
	Dim mlNumberOfContaminants As Integer
	Dim msContaminantNames() As String
	Dim mbContaminantIsRetained() As Boolean
	Dim msMediaNames() As String
	Dim mvarPromptForTermination As Boolean
	
	'------------------------------------------------------------------------------------
	'--- P R O P E R T I E S :
	'------------------------------------------------------------------------------------
	
	' Has the user canceled the conversion?
	Public ReadOnly Property Canceled() As Boolean
		Get
			Canceled = mbCanceled
		End Get
	End Property
	
	' Number of Contaminants, which tells us the max index of the three arrays
	Public Property NumberOfContaminants() As Integer
		Get
			NumberOfContaminants = mlNumberOfContaminants
		End Get
		Set(ByVal Value As Integer)
			mlNumberOfContaminants = Value
			' ReDim to Value gives indexes 0 to Value, so entries 1 to Value exist; Preserve keeps
			' existing entries when growing, while shrinking drops the top ones.
			ReDim Preserve msContaminantNames(Value)
			ReDim Preserve mbContaminantIsRetained(Value)
			ReDim Preserve msMediaNames(Value)
		End Set
	End Property
	
	' The name of the contaminant
	Default Public Property ContaminantNames(ByVal Index As Integer) As String
		Get
			ContaminantNames = msContaminantNames(Index)
		End Get
		Set(ByVal Value As String)
			msContaminantNames(Index) = Value
		End Set
	End Property
	
	' The name of the media being selected by
	Public Property MediaNames(ByVal Index As Integer) As String
		Get
			MediaNames = msMediaNames(Index)
		End Get
		Set(ByVal Value As String)
			msMediaNames(Index) = Value
		End Set
	End Property
	
	' The 'mark' indicating whether or not it is retained
	Public Property ContaminantIsRetained(ByVal Index As Integer) As Boolean
		Get
			ContaminantIsRetained = mbContaminantIsRetained(Index)
		End Get
		Set(ByVal Value As Boolean)
			mbContaminantIsRetained(Index) = Value
		End Set
	End Property
	
	'------------------------------------------------------------------------------------
	'--- M E T H O D S
	'------------------------------------------------------------------------------------
	
	' Quit converting db file to SADA file
	Public Sub QuitConversion(Optional ByRef abCancel As Boolean = False)
		
		On Error Resume Next
		
		Dim lResponse As Integer
		
		' Set before asking, so a Closing call passing e.Cancel always cancels the close; on Yes
		' the form is hidden instead.
		abCancel = True
		
		lResponse = MsgBox("Are you sure you want to terminate the conversion process now?  " & "All completed conversion processes will be lost.", MsgBoxStyle.YesNo)
		
		' Only Yes sets Canceled for the caller and disarms the close prompt; No leaves the form
		' open and unchanged.
		If lResponse = vbYes Then
			mvarPromptForTermination = False
			mbCanceled = True
			Me.Hide()
		End If
		
	End Sub
	
	''' <summary>
	''' Disarms the prompt first so Closing does not ask for confirmation during a programmatic
	''' close.
	''' </summary>
	Public Sub UnloadTheForm()
		
		mvarPromptForTermination = False
		
		Me.Close()
		
	End Sub
	
	' Updates the two list boxes
	Public Sub UpdateTheListBoxes()
		
		Dim I As Integer
		Dim lIndex As Integer
		
		List1(0).Items().Clear()
		List1(1).Items().Clear()
		
		lIndex = 0
		' Same 1-based order as the VisibleChanged handler, which Command2_Click relies on to map
		' selections back to the arrays.
		For I = 1 To mlNumberOfContaminants
			If mbContaminantIsRetained(I) Then 'retain list
				' Display text is the name followed directly by the media name, with no separator.
				List1(0).Items.Add(msContaminantNames(I) & msMediaNames(I))
				lIndex = lIndex + 1
			Else 'remove list
				List1(1).Items.Add(msContaminantNames(I) & msMediaNames(I))
			End If
		Next I
		
	End Sub
	
	Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
		With cmdStepHelp
			
			ShowHelpFile(Me, .Tag)
			
		End With
	End Sub
	
	''' <summary>
	''' Maps each selected list position to the array entry at that rank among entries with the
	''' matching flag. For example, with flags T,F,T,T the retained list shows entries 1, 3 and 4.
	''' Selecting positions 0 and 2 first flips entry 1, then targets rank 2+1-1=2 among the
	''' remaining 3 and 4, which flips entry 4.
	''' </summary>
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Dim Index As Short = Command2.GetIndex(eventSender)
		Dim I As Integer
		Dim lIndex2 As Integer
		Dim lSelectedContaminantCount As Integer
		Dim lDeselectedContaminantCount As Integer
		
		' Counts entries already flipped in this pass; subtracting it keeps later positions
		' aligned, because flipped entries no longer match the flag test.
		lDeselectedContaminantCount = 0
		If Index = 0 Then
			For I = 0 To List1(0).Items.Count - 1
				If List1(0).GetSelected(I) Then
					lSelectedContaminantCount = 0
					For lIndex2 = 1 To mlNumberOfContaminants
						If mbContaminantIsRetained(lIndex2) Then
							lSelectedContaminantCount = lSelectedContaminantCount + 1
							If lSelectedContaminantCount = (I + 1 - lDeselectedContaminantCount) Then
								mbContaminantIsRetained(lIndex2) = False
								lDeselectedContaminantCount = lDeselectedContaminantCount + 1
								Exit For
							End If
						End If
					Next lIndex2
				End If
			Next I
		End If
		
		If Index = 1 Then
			For I = 0 To List1(1).Items.Count - 1
				If List1(1).GetSelected(I) Then
					lSelectedContaminantCount = 0
					For lIndex2 = 1 To mlNumberOfContaminants
						If Not mbContaminantIsRetained(lIndex2) Then
							lSelectedContaminantCount = lSelectedContaminantCount + 1
							If lSelectedContaminantCount = (I + 1 - lDeselectedContaminantCount) Then
								mbContaminantIsRetained(lIndex2) = True
								lDeselectedContaminantCount = lDeselectedContaminantCount + 1
								Exit For
							End If
						End If
					Next lIndex2
				End If
			Next I
		End If
		
		' Rebuilds both lists from the updated flags, which also clears the selection.
		UpdateTheListBoxes()
		
	End Sub
	
	Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command5.Click
		Dim Index As Short = Command5.GetIndex(eventSender)
		If Index = 0 Then
			' OK is refused while the retained list is empty.
			If List1(0).Items().Count = 0 Then
				MsgBox("You must include at least one contaminant.")
				Exit Sub
			End If
			' Hide rather than close so the caller can still read the flags; disarming the prompt
			' keeps a later Close from asking.
			mvarPromptForTermination = False
			Me.Hide()
		End If
		
		If Index = 1 Then 'Cancel
			' Cancel goes through the confirmation; the abCancel result is discarded here.
			QuitConversion()
			Exit Sub
		End If
	End Sub
	
	'------------------------------------------------------------------------------------
	'--- E V E N T S :
	'------------------------------------------------------------------------------------
    Private Sub frmChemicalSelectionForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Arms the confirmation, so a close started by the user asks first.
        mvarPromptForTermination = True
    End Sub


    Private Sub frmChemicalSelectionForm_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        Dim I As Integer

        ' Lists are rebuilt only when the form becomes visible, so each Show reflects the arrays
        ' as the caller last set them.
        If Not Me.Visible Then Exit Sub

        List1(0).Items().Clear()
        List1(1).Items().Clear()

        For I = 1 To mlNumberOfContaminants

            If mbContaminantIsRetained(I) Then '--- retain list
                List1(0).Items.Add(msContaminantNames(I) & msMediaNames(I))
            Else '--- remove list
                List1(1).Items.Add(msContaminantNames(I) & msMediaNames(I))
            End If

        Next I
    End Sub
    Private Sub frmChemicalSelectionForm_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed

    End Sub
    Private Sub frmChemicalSelectionForm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If mvarPromptForTermination = True Then
            ' e.Cancel is passed ByRef, so QuitConversion sets it True and the form stays loaded
            ' even when the user confirms.
            QuitConversion(e.Cancel)
        End If

    End Sub
End Class
