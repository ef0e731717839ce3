Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Public Class colLabels
	Implements System.Collections.IEnumerable
	'local variable to hold collection
	Private mCol As Collection
	
	''' <summary>
	''' Windows Forms labels keyed by sKey. A duplicate key raises an error.
	''' </summary>
	Public Function Add(ByRef aclsLabel As System.Windows.Forms.Label, ByVal sKey As String) As System.Windows.Forms.Label
		mCol.Add(aclsLabel, sKey)
		
		'return the object added
		Add = aclsLabel
	End Function
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As String) As System.Windows.Forms.Label
		Get 
			' Item takes a String, so it always looks up by key, even for "1", and never by
			' position. A missing key gives Nothing.
			On Error Resume Next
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
