Option Strict Off
Option Explicit On
''' <summary>
''' Wrapper around a VB Collection of clsDocumentationTracker objects, addressable by position or
''' key. It implements IEnumerable so callers can use For Each.
''' </summary>
Public Class clsDocumentationObjects
    Implements Collections.IEnumerable
    'local variable to hold collection
    Private mCol As Collection

    ''' <summary>
    ''' Stores the passed object itself, not a copy, and returns it. An empty key adds it without a
    ''' key. A key already in use makes Collection.Add throw.
    ''' </summary>
    Public Function Add(ByRef TheDocumentationObject As clsDocumentationTracker, Optional ByRef sKey As String = "") As clsDocumentationTracker

        'create a new object
        Dim objNewMember As clsDocumentationTracker
        objNewMember = TheDocumentationObject


        'set the properties passed into the method
        If Len(sKey) = 0 Then
            mCol.Add(objNewMember)
        Else
            mCol.Add(objNewMember, sKey)
        End If


        'return the object created
        Add = objNewMember
        objNewMember = Nothing

    End Function

    ''' <summary>
    ''' Positions are 1-based. A String argument is looked up as a key.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsDocumentationTracker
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
            Count = mCol.Count
        End Get
    End Property
    Public Function GetEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function
    ''' <summary>
    ''' Removing an item moves the positions of all later items down by one.
    ''' </summary>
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
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
