' Stores point objects keyed by the string form of an integer index. Add and Remove both convert
' the index with CStr. Item returns Nothing for a missing entry.
Option Strict Off
Option Explicit On

Public Class colPoints
	Implements System.Collections.IEnumerable
		
	Private mCol As Collection
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Function Remove(ByRef alIndex As Integer) As Object
		mCol.Remove(CStr(alIndex))
	End Function
	
	Public Function Add(ByRef aPoint As clsPoint, ByRef alIndex As Integer) As clsPoint
		' Index 7 is stored under key "7". Reusing an index raises a duplicate-key error.
		mCol.Add(aPoint, CStr(alIndex))
		Add = aPoint
	End Function
	
	Public Sub New()
		mCol = New Collection
	End Sub
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsPoint
		Get 
			On Error Resume Next
			' Item("7") finds the point added with index 7, while Item(7) returns the seventh
			' point by position.
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property
End Class
