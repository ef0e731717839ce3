Option Strict Off
Option Explicit On
Public Class colAxisFormats
	Implements System.Collections.IEnumerable
    'local variable to hold collection
    Private mCol As Collection

	
	Public Function Add(ByRef aclsAxisFormats As clsAxisFormats, ByRef sKey As String) As clsAxisFormats
		' The item's Key is kept equal to its collection key.
		aclsAxisFormats.Key = sKey
		mCol.Add(aclsAxisFormats, sKey)
		Add = aclsAxisFormats
	End Function
	
	''' <summary>
	''' Accepts either a key or a 1-based position, and returns Nothing on a miss.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsAxisFormats
		Get
			'UPGRADE_WARNING: Couldn't resolve default property of object mCol(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			On Error Resume Next
			'UPGRADE_WARNING: Couldn't resolve default property of object mCol(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Item = mCol.Item(vntIndexKey)

		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get
			Count = mCol.Count()
		End Get
	End Property
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	''' <summary>
	''' Accepts either a key or a 1-based position.
	''' </summary>
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
	End Sub
	Public Sub New()
		Class_Initialize_Renamed()
	End Sub
End Class
