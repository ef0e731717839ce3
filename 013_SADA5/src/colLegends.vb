Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Public Class colLegends
	Implements System.Collections.IEnumerable
	'local variable to hold collection
	Private mCol As Collection
	
	Public Function Add(Optional ByRef Legend As clsLegend = Nothing, Optional ByRef sKey As String = "") As clsLegend
		'create a new object
		Dim objNewMember As clsLegend
		Dim Add_Renamed As clsLegend
		' With no legend passed, a new default clsLegend is created and stored.
		If Legend Is Nothing Then
			objNewMember = New clsLegend
		Else
			objNewMember = Legend
		End If
		
		'set the properties passed into the method
		If Len(sKey) = 0 Then
			mCol.Add(objNewMember)
		Else
			mCol.Add(objNewMember, sKey)
		End If
		
		'return the object created
		Add_Renamed = objNewMember
		objNewMember = Nothing
		
		Add = Add_Renamed
	End Function
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsLegend
		Get 
			' Not trapped: an unknown key or index raises an error.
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
	
	
	Public Sub Remove(ByRef vntIndexKey As Object)
		'used when removing an element from the collection
		'vntIndexKey contains either the Index or Key, which is why
		'it is declared as a Variant
		'Syntax: x.Remove(xyz)
		
		mCol.Remove(vntIndexKey)
	End Sub
	
	
	Public Sub New()
		MyBase.New()
		mCol = New Collection
	End Sub
End Class
