Option Strict Off
Option Explicit On

''' <summary>
''' Keyed wrapper over a VB Collection of annotation elements. Add stores each element under its own
''' Key, so keys must be unique.
''' </summary>
Public Class colAnnotationElements
	Implements System.Collections.IEnumerable

	Private mCol As Collection

	Public Function Add(ByRef asDescription As String, ByRef asKey As String, ByRef abShow As Boolean, ByRef asValue As String) As clsAnnotationElements
		'create a new object
		Dim objNewMember As clsAnnotationElements
		objNewMember = New clsAnnotationElements


		'set the properties passed into the method
		objNewMember.Description = asDescription
        objNewMember.Key = asKey
        objNewMember.Show = abShow
		objNewMember.Value = asValue
		' If an element with the same Key is already stored, Collection.Add throws and the new
		' element is not kept.
		mCol.Add(objNewMember, objNewMember.Key)


		'return the object created
		Add = objNewMember
        objNewMember = Nothing
    End Function

	''' <summary>
	''' Numeric positions in a VB Collection start at 1, not 0; a string argument is looked up as a
	''' key.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsAnnotationElements
		Get
			'used when referencing an element in the collection
			'vntIndexKey contains either the Index or Key to the collection,
			'this is why it is declared as a Variant
			'Syntax: Set foo = x.Item(xyz) or Set foo = x.Item(5)
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			'used when retrieving the number of elements in the
			'collection. Syntax: Debug.Print x.Count
			Count = mCol.Count()
		End Get
	End Property


	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		'this property allows you to enumerate
		'this collection with the For...Each syntax
		GetEnumerator = mCol.GetEnumerator
	End Function

	Public Sub Remove(ByRef vntIndexKey As Object)
		'used when removing an element from the collection
		'vntIndexKey contains either the Index or Key, which is why
		'it is declared as a Variant
		'Syntax: x.Remove(xyz)
		
		mCol.Remove(vntIndexKey)
    End Sub

    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        mCol = New Collection
    End Sub
    ''' <summary>
    ''' The constructor must create mCol, because every other member uses it directly.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
