' Modal dialog that adds a new polygon level to a caller-supplied collection, either by copying an
' unlocked existing level, by starting blank, or by importing a level from a .sda file.
' ShowTheForm stores the collection, clears the OK flag, fills the combo box and blocks on
' ShowDialog. The OK and Import handlers validate the name, add the level to that shared
' collection, record the name, set the flag and hide the form, which lets ShowDialog return.
' ShowTheForm then passes back the new name and flag, or an empty name when no level was added.
Option Strict Off
Option Explicit On
Friend Class frmNewPolygonLevel
	Inherits System.Windows.Forms.Form

Private Const mclHelpContextID As Integer = 1010

Private mcolPolygonLevels As colPolygonLevels

Private mbOK As Boolean

Private msNewName As String


''' <summary>
''' Index 0 is always "(None)", and cmdOK_Click treats that index as "start from a blank level".
''' Locked levels are left out, so they cannot serve as a base.
''' </summary>
Public Sub PopulatePolygonLevelsComboBox(ByRef acolPolygonLevels As colPolygonLevels, ByRef asNameToBaseOn As String)
Dim oPolygonLevel As clsPolygonLevel

    cmbPolygonLevels.Items.Clear()
    cmbPolygonLevels.Items.Add("(None)")

    For Each oPolygonLevel In acolPolygonLevels
	    If Not oPolygonLevel.Locked Then
		    cmbPolygonLevels.Items.Add(oPolygonLevel.Name)
		End If
	Next oPolygonLevel
	
	' An empty base name selects "(None)". Otherwise the entry is chosen by matching its text.
	If asNameToBaseOn = "" Then
	    cmbPolygonLevels.SelectedIndex = 0
	Else
	    cmbPolygonLevels.Text = asNameToBaseOn
	End If

End Sub

Public Sub ShowTheForm(ByRef acolPolygonLevels As colPolygonLevels, ByRef asNewName As String, ByRef asNameToBaseOn As String, ByRef abOk As Boolean)
    
    mcolPolygonLevels = acolPolygonLevels

    ' Reset before showing, so closing the window any other way than OK or Import reports no new
    ' level.
    mbOK = False
    
    PopulatePolygonLevelsComboBox(acolPolygonLevels, asNameToBaseOn)
    
    Me.ShowDialog()

    If mbOK Then
        asNewName = msNewName
    Else
        asNewName = ""
    End If

    abOk = mbOK

End Sub

Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
	
	mbOK = False

	Me.Hide()

End Sub


''' <summary>
''' Checks run in order: empty name, then illegal characters, then duplicate name. Each failure
''' shows a message and leaves the dialog open for another try.
''' </summary>
Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
Dim oPolygonLevel As clsPolygonLevel

If txtNewPolygonLevelName.Text = "" Then
    
    MsgBox("You must enter a valid name.")
    
Else
    
    If Not StringFragmentCanBeValidAsPartOfAnAccessFieldName(txtNewPolygonLevelName.Text) Then
        
        MsgBox("Name contains illegal characters such a period, exclamation point, accent grave(`), equality signs (<,>,=), brackets, quotation, or leading spaces.")
    
    Else
        
        ' The duplicate check walks the whole collection, including locked levels that the combo
        ' box hides.
        For Each oPolygonLevel In mcolPolygonLevels
			If StringsAreTheSame(oPolygonLevel.Name, txtNewPolygonLevelName.Text) Then
			    MsgBox("Polygon layer name already exists. Please choose another.")
			    Exit Sub
			End If
		Next oPolygonLevel
		
		If cmbPolygonLevels.SelectedIndex = 0 Then
		    oPolygonLevel = New clsPolygonLevel
		Else
		    ' The base level is looked up by the name shown in the combo box and cloned into
		    ' oPolygonLevel.
		    mcolPolygonLevels.Item(cmbPolygonLevels.Text).Clone(oPolygonLevel)
		End If
		
		' The new level starts with zero locks whatever the source's count was, and gets the typed
		' name.
		oPolygonLevel.NumberOfLocks = 0
		oPolygonLevel.Name = txtNewPolygonLevelName.Text
		
		mcolPolygonLevels.AddExistingPolygonLevel(oPolygonLevel)
		
		msNewName = txtNewPolygonLevelName.Text
		
        mbOK = True
        
        Me.Hide()
        
    End If
    
End If
    
End Sub

Private Sub frmNewPolygonLevel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    
End Sub
Private Sub frmNewPolygonLevel_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

End Sub
Private Sub frmNewPolygonLevel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

End Sub

''' <summary>
''' Chooses a .sda file and lets frmImportPolygonFromOutside build the level. Cancelling either step
''' returns without changing mbOK, so this dialog stays open.
''' </summary>
Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
    
Dim frmNewName As frmNewName
Dim lbReturn As Boolean
Dim lbCancel As Boolean
Dim lsFile As String
Dim lsNewName As String
Dim ssFilter As String
Dim frmImportPolygonFromOutside As frmImportPolygonFromOutside
Dim oPolygonLevel As clsPolygonLevel
Dim oExistingLevel As clsPolygonLevel
Dim objConstants As clsSADAConstants

frmNewName = New frmNewName
objConstants = New clsSADAConstants
ssFilter = "SADA File (*.sda)|*.sda"

BrowseDialogBox(objConstants.OpenDialogueBox, "*.sda", lsFile, ssFilter, lbReturn, objConstants)
If lbReturn = True Then
    
    frmImportPolygonFromOutside = New frmImportPolygonFromOutside
    frmImportPolygonFromOutside.ShowTheForm(lsFile, oPolygonLevel, lbReturn)
    If lbReturn Then
        
        Err.Clear()
        ' Prompts repeatedly until the name passes the same checks as cmdOK_Click, or the user
        ' cancels.
        While True
            
            frmNewName.ShowTheForm(lsNewName, lbCancel)
            If lbCancel Then
                Exit Sub
            End If
            
            If lsNewName = "" Then
                
                MsgBox("You must enter a valid name.")
                
            Else
                lbReturn = StringFragmentCanBeValidAsPartOfAnAccessFieldName(lsNewName)
                If Not lbReturn Then
                    
                    MsgBox("Name contains illegal characters such a period, exclamation point, accent grave(`), equality signs (<,>,=), brackets, quotation, or leading spaces.")
                    
                Else
                    
                    For Each oExistingLevel In mcolPolygonLevels
                        If StringsAreTheSame(oExistingLevel.Name, lsNewName) Then
                            MsgBox("Polygon layer name already exists. Please choose another.")
                            ' Continue While leaves the For Each and asks for a name again. Exit
                            ' While below is reached only when no existing level matched.
                            Continue While
                        End If
                    Next oExistingLevel
                    
                    Exit While
                End If
            End If
            
        End While
        
        ' Unlike the OK path, the imported level also gets its Caption set to the name, and its
        ' lock count is left as imported.
        oPolygonLevel.Name = lsNewName
        oPolygonLevel.Caption = lsNewName
        mcolPolygonLevels.AddExistingPolygonLevel(oPolygonLevel)
        
        msNewName = lsNewName
        
        mbOK = True
        
        Me.Hide()
        
    End If
End If

End Sub
End Class
