''' <summary>
''' Holds user samples under string keys and hands out the next free key and CoreID for new samples.
''' ReturnNewValidKey and ReturnUniqueCoreID each scan every stored sample for its largest value, so
''' they should be called before the new sample is added. ReturnAllNewSamplesAsArrays copies the
''' coordinates and CoreIDs into parallel 1-based arrays in collection order.
''' </summary>
Public Class colUserSamples
    Implements System.Collections.IEnumerable

    'MEMBER VARIABLES
    Private mCol As Collection

    Public Sub ReturnAllNewSamplesAsArrays(ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alCoreID() As Integer)

        Dim liNewSampleNumber As Integer

        ' Resetting the arrays means an empty collection hands back Nothing rather than whatever
        ' the caller passed in.
        adNewX = Nothing
        adNewY = Nothing
        adNewZ = Nothing
        alCoreID = Nothing
        If (mCol.Count > 0) Then
            ' Sizing to Count fills positions 1 to Count and leaves position 0 at zero; three
            ' samples give arrays with upper bound 3.
            ReDim adNewX(mCol.Count)
            ReDim adNewY(mCol.Count)
            ReDim adNewZ(mCol.Count)
            ReDim alCoreID(mCol.Count)

            For Each lclsUserSample As clsUserSample In mCol
                liNewSampleNumber = liNewSampleNumber + 1
                adNewX(liNewSampleNumber) = lclsUserSample.Easting
                adNewY(liNewSampleNumber) = lclsUserSample.Northing
                adNewZ(liNewSampleNumber) = lclsUserSample.Depth
                alCoreID(liNewSampleNumber) = lclsUserSample.CoreID
            Next
        End If

    End Sub

    ''' <summary>
    ''' A key already in use makes Collection.Add raise an error, so new keys usually come from
    ''' ReturnNewValidKey.
    ''' </summary>
    Public Function Add(ByRef aclsUserSample As clsUserSample, ByRef sKey As String) As clsUserSample
        'DESCRIPTION:   This function adds a clsUserSample object
        '               to the current collection.
        mCol.Add(aclsUserSample, sKey)
        Add = aclsUserSample
    End Function

    ''' <summary>
    ''' Unlike the lookups in the other collections, a missing key here raises an error instead of
    ''' returning Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsUserSample
        Get
            'UPGRADE_NOTE: Object Item() may not be destroyed until it is explicitly set to Nothing. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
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

    Public Sub Remove(ByRef asKey As String)
        mCol.Remove(asKey)
    End Sub

    ''' <summary>
    ''' Returns one more than the largest key read as an integer, and never less than 2 once a
    ''' sample exists: keys "1" and "3" give "4", and an empty collection gives "1". Every key must
    ''' convert with CInt or this raises.
    ''' </summary>
    Public Function ReturnNewValidKey() As String
        Dim liNewKey As Integer
        Dim lclsUserSample As clsUserSample

        liNewKey = 1

        If mCol.Count > 0 Then
            For Each lclsUserSample In mCol
                If CInt(lclsUserSample.Key) > liNewKey Then liNewKey = CInt(lclsUserSample.Key)
            Next lclsUserSample

            liNewKey = liNewKey + 1
        Else
            liNewKey = 1
        End If

        ReturnNewValidKey = CStr(liNewKey)

    End Function

    Public Function ReturnUniqueCoreID() As Integer
        Dim lclsUserSample As clsUserSample
        Dim liMaxCoreID As Integer

        ' Starting at -1 makes an empty collection come out as 0 below; CoreIDs 2 and 5 give 6.
        liMaxCoreID = -1

        For Each lclsUserSample In mCol
            liMaxCoreID = Max(liMaxCoreID, lclsUserSample.CoreID)
        Next lclsUserSample

        liMaxCoreID = liMaxCoreID + 1

        ' Turns the 0 from an empty collection, or from every CoreID being -1, into 1.
        If liMaxCoreID = 0 Then liMaxCoreID = 1

        ReturnUniqueCoreID = liMaxCoreID

    End Function

    'UPGRADE_NOTE: Class_Initialize was upgraded to Class_Initialize_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub Class_Initialize_Renamed()
        mCol = New Collection
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
