' Stores line objects in a Collection under caller-given string keys. Add also writes that key
' onto the line itself. Item returns Nothing rather than raising when the key or index is not
' found.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Public Class colLines
	Implements System.Collections.IEnumerable
	
	'local variable to hold collection
	Private mCol As Collection
	Public Key As String
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Function Remove(ByRef lskey As String) As Object
		mCol.Remove(lskey)
	End Function
	
	Public Function Count() As Object
		Count = mCol.Count
	End Function
	
	Public Function Add(ByRef aclsLine As clsLine, ByRef asKey As String) As clsLine
		' The line carries its own collection key, so a holder of the line can pass line.Key to
		' Remove.
		aclsLine.Key = asKey
		mCol.Add(aclsLine, asKey)
		Add = aclsLine
	End Function
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsLine
		Get 
			' A missing key or an out-of-range position skips the assignment, leaving the result
			' Nothing.
			On Error Resume Next
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property
	
	Public Sub New()
		MyBase.New()
		mCol = New Collection
	End Sub
End Class
