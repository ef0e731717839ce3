Option Strict Off
Option Explicit On

''' <summary>
''' Sampling designs keyed by Name. Adding a design whose name is already used raises an error.
''' </summary>
Public Class colMARSSIMSampleDesigns
	Implements System.Collections.IEnumerable
	'local variable to hold collection
	Private mCol As Collection
	
	Public Function Add(ByRef aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign) As Object
		mCol.Add(aclsMARSSIMSampleDesign, aclsMARSSIMSampleDesign.Name)
	End Function
	
	'This Clone() method() was created to provide sensitivity analysis
	'functionality. If you need to analyze multiple designs at once,
	'then you can use this function to generate a new collection
	'of clsMARSSIMSamplingDesigns.
	Public Function Clone() As colMARSSIMSampleDesigns
		Dim colMARSSIMSampleDesigns_Clone As New colMARSSIMSampleDesigns
		Dim clsMARSSIMSampleDesign_Clone As clsMARSSIMSampleDesign
		Dim clsMARSSIMSampleDesign_ToClone As clsMARSSIMSampleDesign
		Dim MARSSIMSampleDesign As clsMARSSIMSampleDesign
		Dim sNewName As String
		
		' Each copy is given its source's name, so the clone's keys match this collection's keys
		' one for one.
		For	Each MARSSIMSampleDesign In mCol
			clsMARSSIMSampleDesign_Clone = New clsMARSSIMSampleDesign
			clsMARSSIMSampleDesign_ToClone = MARSSIMSampleDesign
			sNewName = MARSSIMSampleDesign.Name
			clsMARSSIMSampleDesign_ToClone.Clone(clsMARSSIMSampleDesign_Clone, sNewName)
			colMARSSIMSampleDesigns_Clone.Add(clsMARSSIMSampleDesign_Clone)
		Next MARSSIMSampleDesign
		
		Return colMARSSIMSampleDesigns_Clone
	End Function
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsMARSSIMSampleDesign
		Get 
			' An unknown key or an out-of-range index raises an error here; it is not trapped.
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get 
			Count = mCol.Count
		End Get
	End Property
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Function NumberOfLockedDesigns() As Integer
		
		'Returns the number of Locked Designs in colMARSSIMSampleDesigns based on clsMARSSIMSampleDesign.MARSSIMDesignWasLocked.
		
		Dim clsMARSSIMSampleDesign As clsMARSSIMSampleDesign
		
		' The count starts at zero, so an empty collection returns 0.
		For	Each clsMARSSIMSampleDesign In mCol
			If clsMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
				NumberOfLockedDesigns = NumberOfLockedDesigns + 1
			End If
		Next clsMARSSIMSampleDesign
		
	End Function
	
	Public Function NumberOfLockedDesignReminders() As Integer
		
		'Returns the number of Locked Designs that user wants to be reminded of whether it has been Locked when there is an addition/deletion of a Summary Statistic/Data Set.
		
		Dim clsMARSSIMSampleDesign As clsMARSSIMSampleDesign
		
		' Counts only designs that are both locked and flagged for a reminder, so the result never
		' exceeds NumberOfLockedDesigns.
		For	Each clsMARSSIMSampleDesign In mCol
			If clsMARSSIMSampleDesign.MARSSIMDesignWasLocked Then
				If clsMARSSIMSampleDesign.RemindUserMARSSIMDesignWasLocked Then
					NumberOfLockedDesignReminders = NumberOfLockedDesignReminders + 1
				End If
			End If
		Next clsMARSSIMSampleDesign
		
	End Function
	
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
	End Sub
	
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
