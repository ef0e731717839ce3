Option Strict Off
Option Explicit On
Public Class colCollectionOfLineCollections
	Implements System.Collections.IEnumerable
    'local variable to hold collection
    Private mCol As Collection
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Function Remove(ByRef alIndex As Integer) As Object
		' The Integer is read as a 1-based position, not as a key.
		mCol.Remove(alIndex)
	End Function
	
	Public Function Count() As Object
		Count = mCol.Count
	End Function
	
	Public Function Add(ByRef acolLines As SADA5.colLines, ByRef asKey As String) As SADA5.colLines
		' The item's Key is kept equal to its collection key.
		acolLines.Key = asKey
		mCol.Add(acolLines, asKey)
		Add = acolLines
	End Function
	
	''' <summary>
	''' Accepts either a string key or a 1-based position. A miss leaves the result as Nothing
	''' because errors are ignored.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As SADA5.colLines
		Get
			'UPGRADE_WARNING: Couldn't resolve default property of object mCol(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			On Error Resume Next
			'UPGRADE_WARNING: Couldn't resolve default property of object mCol(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Item = mCol.Item(vntIndexKey)

		End Get
	End Property
	
	Public Sub New()
		mCol = New Collection
	End Sub
End Class
