''' <summary>
''' Holds step forms in a string-keyed Collection and separately tracks one current step form. The
''' current form is a plain reference that is neither checked against nor added to the collection.
''' The constructor must create the collection before any other member is used.
''' </summary>
Public Class colStepForms
    Implements System.Collections.IEnumerable

    'MEMBER VARIABLES
    Private mCol As Collection
    Private mfrmCurrentStepForm As Object

    ''' <summary>
    ''' The key goes straight to Collection.Add, so a key already in use raises an error instead of
    ''' replacing the entry.
    ''' </summary>
    Public Function Add(ByRef aForm As Object, ByRef sKey As String) As Object
        'DESCRIPTION:   This function adds a step form
        '               to the current collection.

        mCol.Add(aForm, sKey)

        Add = aForm
    End Function
    Public Property CurrentStepForm() As Object
        Get
            CurrentStepForm = mfrmCurrentStepForm
        End Get
        Set(ByVal value As Object)
            mfrmCurrentStepForm = value
        End Set
    End Property

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As Object
        Get
            ' Resuming past errors makes a missing key or out-of-range index return Nothing
            ' instead of raising.
            On Error Resume Next
            Item = mCol.Item(vntIndexKey)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        'UPGRADE_NOTE: GetEnumerator property was added. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A7AFE6A7-6A4D-4D7C-BE2F-4D5B9EE50C84"'
        Return mCol.GetEnumerator
    End Function

    Public Sub Remove(ByRef vntIndexKey As Object)
        mCol.Remove(vntIndexKey)
    End Sub

    'UPGRADE_NOTE: Class_Initialize was upgraded to Class_Initialize_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub Class_Initialize_Renamed()
        mCol = New Collection
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub


End Class
