Option Strict Off
Option Explicit On

Public Class colCheckBoxes
	Implements System.Collections.IEnumerable
    'local variable to hold collection
    Private mCol As Collection

	
	''' <summary>
	''' Stores a reference to the form's own control, so changes made through this collection reach
	''' the form.
	''' </summary>
	Public Function Add(ByRef aclsCheckBox As System.Windows.Forms.CheckBox, ByRef sKey As String) As System.Windows.Forms.CheckBox
		mCol.Add(aclsCheckBox, sKey)
		Add = aclsCheckBox
	End Function
	
	''' <summary>
	''' Returns Nothing on a miss.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As System.Windows.Forms.CheckBox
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
	
	Public Sub Remove(ByRef vntIndexKey As Object)
		mCol.Remove(vntIndexKey)
	End Sub
	
	Public Sub New()
		mCol = New Collection
	End Sub
End Class
