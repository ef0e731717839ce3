''' <summary>
''' Groups clsRegion objects by integer level in a Hashtable whose values are arrays that start at
''' index 1, with slot 0 left empty. add creates each region with a running ID and appends it to the
''' array for its level. The query and summary methods read those arrays back to list levels and add
''' up volumes. The storeIndicesOfBlocks flag is passed to each new region, while in this class the
''' diagonals flag only appears in the summary text.
''' </summary>
Public Class clsContiguousRegions

    Private hashTableOfRegions_key_is_level_Value_is_Array As New Hashtable
    Private m_DiagonalsAreNeighbors As Boolean = False
    Private m_nextIndex As Integer = 0
    Private m_StoreIndicesOfBlocks As Boolean = False

    Public Function getSummaryInfo() As String
        Dim i As Long
        Dim sReport As String
        Dim levels() As Integer
        Dim regions() As clsRegion
        Dim ii As Long
        levels = getLevels()
        sReport = sReport & "Diagonals are neighbors: " & m_DiagonalsAreNeighbors
        sReport = sReport & vbCrLf & "Total Volume: " & getTotalVolume()
        ' Because slot 0 is a placeholder, UBound equals the level count; for levels 3 and 7 the
        ' array is (0, 3, 7), so UBound is 2.
        sReport = sReport & vbCrLf & "Number Levels: " & UBound(levels)

        For i = 1 To UBound(levels)
            sReport = sReport & vbCrLf & vbTab & "Info for level: '" & levels(i) & "'"
            sReport = sReport & vbCrLf & vbTab & vbTab & "Volume: " & getTotalVolumeforLevel(levels(i))
            regions = getRegionsAtLevel(levels(i))
            sReport = sReport & vbCrLf & vbTab & vbTab & "Number regions " & UBound(regions)
            For ii = 1 To UBound(regions)
                sReport = sReport & vbCrLf & vbTab & vbTab & "Region " & ii & " volume : " & regions(ii).volume
            Next
        Next
        Return sReport
    End Function

    Public Function getLevels() As Integer()
        Dim objEnum As IDictionaryEnumerator
        Dim obj As Integer
        Dim iLevels() As Integer
        ReDim iLevels(0)
        ' Hashtable enumeration order is not defined, so levels come back in no guaranteed order.
        objEnum = hashTableOfRegions_key_is_level_Value_is_Array.GetEnumerator()
        While objEnum.MoveNext()
            obj = objEnum.Key
            ReDim Preserve iLevels(UBound(iLevels) + 1)
            iLevels(UBound(iLevels)) = obj
        End While

        Return iLevels
    End Function
    Public Function getTotalVolumeforLevel(ByVal level As Integer) As Double
        Dim regions() As clsRegion
        Dim totaVolume As Double = 0
        ' Item returns Nothing for a level that was never added, and the method then returns 0.
        regions = hashTableOfRegions_key_is_level_Value_is_Array.Item(level)
        If Not regions Is Nothing Then
            Dim i As Long
            For i = 1 To UBound(regions)
                totaVolume = totaVolume + regions(i).volume
            Next
        End If
        Return totaVolume
    End Function

    Public Function getTotalVolume() As Double
        Dim i As Long
        Dim objEnum As IDictionaryEnumerator
        Dim obj As String
        Dim regions() As clsRegion
        Dim totalVolume As Double = 0
        objEnum = hashTableOfRegions_key_is_level_Value_is_Array.GetEnumerator()

        While objEnum.MoveNext()
            obj = objEnum.Key
            regions = objEnum.Value
            ' add always stores arrays with slot 0 plus at least one region, so this loop starting
            ' at 1 never reads the empty slot.
            For i = 1 To UBound(regions)
                totalVolume = totalVolume + regions(i).volume
            Next
        End While

        Return totalVolume
    End Function

    Public Sub New(ByVal storeIndicesOfBlocks As Boolean, ByVal diagonalsAreNeighbors As Boolean)
        m_StoreIndicesOfBlocks = storeIndicesOfBlocks
        m_DiagonalsAreNeighbors = diagonalsAreNeighbors
    End Sub

    Public Property storeIndicesOfBlocks() As Boolean
        Get
            Return m_StoreIndicesOfBlocks
        End Get
        Set(ByVal Value As Boolean)
            m_StoreIndicesOfBlocks = Value
        End Set
    End Property

    Public Function getRegionsAtLevel(ByVal level As Integer) As clsRegion()
        Dim regions() As clsRegion
        regions = hashTableOfRegions_key_is_level_Value_is_Array.Item(level)
        If regions Is Nothing Then
            ' For an unknown level the caller gets a single empty slot, so its loops from 1 to
            ' UBound run zero times.
            ReDim regions(0)
        End If
        Return regions
    End Function

    Public Function add(ByVal level As Integer) As clsRegion
        Dim addingToExistingArray As Boolean
        Dim regions() As clsRegion
        ' IDs come from one counter shared by all levels, so regions are numbered 1, 2, 3 in the
        ' order they are added, whatever their level.
        m_nextIndex += 1
        Dim tempRegion As New clsRegion(m_StoreIndicesOfBlocks, level)
        With tempRegion
            .Level = level
            .ID = m_nextIndex
        End With

        regions = hashTableOfRegions_key_is_level_Value_is_Array.Item(level)
        addingToExistingArray = True
        If regions Is Nothing Then
            ReDim regions(0)
            addingToExistingArray = False
        End If
        Dim index As Long
        index = UBound(regions)
        ' Grows the array by one; for the first region at a level, regions(0) becomes regions(0 To
        ' 1) and the region goes in index 1.
        ReDim Preserve regions(index + 1)
        Dim lNewItemIndex As Long
        lNewItemIndex = UBound(regions)
        regions(lNewItemIndex) = tempRegion
        ' ReDim Preserve produced a new array, so the Hashtable entry must be replaced, and
        ' Hashtable.Add throws on a duplicate key unless the old entry is removed first.
        If addingToExistingArray Then
            hashTableOfRegions_key_is_level_Value_is_Array.Remove(level)
        End If
        hashTableOfRegions_key_is_level_Value_is_Array.Add(level, regions)
        Return tempRegion
    End Function

End Class
