Public Class colTitles
    Implements System.Collections.IEnumerable

    'MEMBER VARIABLES
    Private mCol As Collection

    ''' <summary>
    ''' The key is written into the title before the add, so a stored title's Key always equals its
    ''' collection key.
    ''' </summary>
    Public Function Add(ByRef aclsTitle As clsTitles, ByRef sKey As String) As clsTitles
        aclsTitle.Key = sKey
        mCol.Add(aclsTitle, sKey)
        Return aclsTitle
    End Function

    ''' <summary>
    ''' Errors are ignored, so a missing key or an out-of-range index returns Nothing. Numeric
    ''' indexes are 1-based.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsTitles
        Get
            'UPGRADE_NOTE: Object Item() may not be destroyed until it is explicitly set to Nothing. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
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

    ''' <summary>
    ''' Takes a key or a 1-based index. One that is not present raises.
    ''' </summary>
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
