' Holds a set of sample points as parallel 1-based arrays (coordinates, value, label and flags)
' and can group the samples by the grid block nearest to each one. Clone copies every allocated
' array. The two sizing methods set the per-sample arrays, and SuperBlockSearchSetup then builds
' three lookup arrays from the coordinates. Together these let a caller reach all samples in one
' block without scanning the whole set. NumberOfData is a plain field, so it must be kept in step
' with the array sizes by the caller.
Option Strict Off
Option Explicit On

Public Class clsStandardSampleData

    Public NumberOfData As Integer
    Public ThreeDimensional As Boolean
    Public Easting() As Double
    Public Northing() As Double
    Public Depth() As Double
    Public Include() As Boolean
    Public Detected() As Boolean
    Public Label() As String
    Public SampledValue() As Double
    ''' <summary>
    ''' After SuperBlockSearchSetup, this holds sample numbers listed block by block rather than
    ''' block numbers.
    ''' </summary>
    Public SuperBlockIDs() As Integer
    Public NumberOfSamplesPerSuperBlock() As Integer
    Public SuperBlockStartLocations() As Integer

    Public Function Clone() As clsStandardSampleData

        Clone = New clsStandardSampleData

        ' Each array is copied only if it exists, and it keeps its full upper bound, slot 0
        ' included.
        Clone.NumberOfData = NumberOfData
        Clone.ThreeDimensional = ThreeDimensional

        If Not Easting Is Nothing Then
            ReDim Clone.Easting(Easting.GetUpperBound(0))
            System.Array.Copy(Easting, Clone.Easting, Easting.GetLength(0))
        End If

        If Not Northing Is Nothing Then
            ReDim Clone.Northing(Northing.GetUpperBound(0))
            System.Array.Copy(Northing, Clone.Northing, Northing.GetLength(0))
        End If

        If Not Depth Is Nothing Then
            ReDim Clone.Depth(Depth.GetUpperBound(0))
            System.Array.Copy(Depth, Clone.Depth, Depth.GetLength(0))
        End If

        If Not Include Is Nothing Then
            ReDim Clone.Include(Include.GetUpperBound(0))
            System.Array.Copy(Include, Clone.Include, Include.GetLength(0))
        End If

        If Not Detected Is Nothing Then
            ReDim Clone.Detected(Detected.GetUpperBound(0))
            System.Array.Copy(Detected, Clone.Detected, Detected.GetLength(0))
        End If

        If Not Label Is Nothing Then
            ReDim Clone.Label(Label.GetUpperBound(0))
            System.Array.Copy(Label, Clone.Label, Label.GetLength(0))
        End If

        If Not SampledValue Is Nothing Then
            ReDim Clone.SampledValue(SampledValue.GetUpperBound(0))
            System.Array.Copy(SampledValue, Clone.SampledValue, SampledValue.GetLength(0))
        End If

        If Not SuperBlockIDs Is Nothing Then
            ReDim Clone.SuperBlockIDs(SuperBlockIDs.GetUpperBound(0))
            System.Array.Copy(SuperBlockIDs, Clone.SuperBlockIDs, SuperBlockIDs.GetLength(0))
        End If

        If Not NumberOfSamplesPerSuperBlock Is Nothing Then
            ReDim Clone.NumberOfSamplesPerSuperBlock(NumberOfSamplesPerSuperBlock.GetUpperBound(0))
            System.Array.Copy(NumberOfSamplesPerSuperBlock, Clone.NumberOfSamplesPerSuperBlock, NumberOfSamplesPerSuperBlock.GetLength(0))
        End If

        If Not SuperBlockStartLocations Is Nothing Then
            ReDim Clone.SuperBlockStartLocations(SuperBlockStartLocations.GetUpperBound(0))
            System.Array.Copy(SuperBlockStartLocations, Clone.SuperBlockStartLocations, SuperBlockStartLocations.GetLength(0))
        End If

    End Function

    ''' <summary>
    ''' This reallocates the eight per-sample arrays and clears them. It does not change
    ''' NumberOfData or the two per-block arrays.
    ''' </summary>
    Public Sub SetTheNumberOfData_RedimsAllArrays(ByRef alNumberOfData As Integer)


        ReDim Easting(alNumberOfData)
        ReDim Northing(alNumberOfData)
        ReDim Depth(alNumberOfData)
        ReDim Include(alNumberOfData)
        ReDim Detected(alNumberOfData)
        ReDim Label(alNumberOfData)
        ReDim SampledValue(alNumberOfData)
        ReDim SuperBlockIDs(alNumberOfData)

    End Sub

    ''' <summary>
    ''' Like the method above, but existing entries up to the new bound are kept.
    ''' </summary>
    Public Sub SetTheNumberOfData_RedimPreservesAllArrays(ByRef alNumberOfData As Integer)


        ReDim Preserve Easting(alNumberOfData)
        ReDim Preserve Northing(alNumberOfData)
        ReDim Preserve Depth(alNumberOfData)
        ReDim Preserve Include(alNumberOfData)
        ReDim Preserve Detected(alNumberOfData)
        ReDim Preserve Label(alNumberOfData)
        ReDim Preserve SampledValue(alNumberOfData)
        ReDim Preserve SuperBlockIDs(alNumberOfData)

    End Sub

    Public Sub ReturnAllDataWithinSpecifiedSuperBlockRanges(ByRef alFromLayer As Integer, ByRef alToLayer As Integer, ByRef alFromRow As Integer, ByRef alToRow As Integer, ByRef alFromColumn As Integer, ByRef alToColumn As Integer, ByRef adEasting() As Double, ByRef adNorthing() As Double, ByRef adDepth() As Double, ByRef adValue() As Double, ByRef abInclude() As Boolean)

        Dim llLayer As Integer
        Dim llRow As Integer
        Dim llColumn As Integer
        Dim llSuperBlockID As Integer
        Dim llSuperBlockStartLocation As Integer

    End Sub

    Public Sub SuperBlockSearchSetup(ByRef aclsGridDefinitionUsedInInterpolation As clsGridDefinition, ByRef acolLayersUsedInInterpolation As colLayer)

        Dim llData As Integer
        Dim llLayer As Integer
        Dim llRow As Integer
        Dim llColumn As Integer
        Dim llLayerID As Integer
        Dim llRowID As Integer
        Dim llColumnID As Integer
        Dim llSuperBlockID As Integer

        Dim llGridBlockID As Integer
        Dim llNumberOfGridBlocks As Integer

        Dim lGridBlockSamples(,) As Integer
        Dim llMaxSamplesPerGridBlock As Integer
        Dim llGridBlockCounter As Integer

        Dim llLoop As Integer
        Dim llLoop2 As Integer
        Dim llStartLocation As Integer

        With aclsGridDefinitionUsedInInterpolation

            ' One slot is made for each grid node across all the layers in the given collection.
            ' Block IDs from the nearest-block lookup are used directly as indexes into these
            ' arrays.
            llNumberOfGridBlocks = .NumberOfGridNodes(acolLayersUsedInInterpolation.NumberOfLayers)


            ' The bucket table starts at 50 sample columns per block and widens by 50 whenever any
            ' block overflows. The widening is done with ReDim Preserve, which may only change the
            ' last dimension.
            llMaxSamplesPerGridBlock = 50
            ' A fresh allocation resets every block count to zero, so repeated calls do not add
            ' up.
            ReDim NumberOfSamplesPerSuperBlock(llNumberOfGridBlocks)
            ReDim lGridBlockSamples(llNumberOfGridBlocks, llMaxSamplesPerGridBlock)
            With Me
                'Step 1: Sort the data into boxes
                For llData = 1 To .NumberOfData

                    ' Each sample's nearest block is looked up from its easting, northing and
                    ' depth. The count of that block then gives the sample's column in the bucket
                    ' table.
                    aclsGridDefinitionUsedInInterpolation.CalculateNearestBlockLocationToAPointInSingleArrayGivenXYAndZ(.Easting(llData), .Northing(llData), .Depth(llData), acolLayersUsedInInterpolation, True, llGridBlockID, llLayer, llRow, llColumn)
                    .NumberOfSamplesPerSuperBlock(llGridBlockID) = .NumberOfSamplesPerSuperBlock(llGridBlockID) + 1

                    'Redim array if necessary
                    If .NumberOfSamplesPerSuperBlock(llGridBlockID) > llMaxSamplesPerGridBlock Then
                        llMaxSamplesPerGridBlock = llMaxSamplesPerGridBlock + 50
                        ReDim Preserve lGridBlockSamples(llNumberOfGridBlocks, llMaxSamplesPerGridBlock)
                    End If

                    'Assign the samples to the grid blocks
                    lGridBlockSamples(llGridBlockID, .NumberOfSamplesPerSuperBlock(llGridBlockID)) = llData
                Next
            End With


            'Step 2: Resort the data, now covering one grid block at a time
            ReDim SuperBlockStartLocations(llNumberOfGridBlocks)
            ' This needs NumberOfData to equal the number of samples placed in the buckets,
            ' because every sample takes exactly one slot here.
            ReDim SuperBlockIDs(NumberOfData)
            ' The write position runs from 1. Each non-empty block records where its run of
            ' samples starts.
            llGridBlockCounter = 1
            For llLoop = 1 To llNumberOfGridBlocks
                If NumberOfSamplesPerSuperBlock(llLoop) > 0 Then
                    ' Example: block counts of 2, 0 and 1 give starts of 1, 0 and 3. Empty blocks
                    ' keep a start of 0, and within a block the samples stay in ascending data
                    ' order.
                    SuperBlockStartLocations(llLoop) = llGridBlockCounter
                    For llLoop2 = 1 To NumberOfSamplesPerSuperBlock(llLoop)
                        SuperBlockIDs(llGridBlockCounter) = lGridBlockSamples(llLoop, llLoop2)
                        llGridBlockCounter = llGridBlockCounter + 1
                    Next llLoop2
                End If
            Next llLoop

        End With

    End Sub

End Class
