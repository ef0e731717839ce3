''' <summary>
''' Models a regular grid of equal rectangular blocks, stacked in layers that a colLayer collection
''' supplies, and converts between world X/Y/Z coordinates, layer/row/column triples and a 1-based
''' position in a single flat array. ComputeIndex defines that flat layout, with column varying
''' fastest, then row, then layer. DetermineRowColumnAndLayerGivenArrayLocation inverts it, and the
''' point-listing routines walk nodes in the same order so that their output lines up with the
''' index. Index 0 means "no node": neighbour lookups and point-to-block lookups return it for
''' positions outside the grid, and the callers in this class test for it. The six geometry fields
''' start at -999 and must be set through the properties before the results mean anything.
''' </summary>
Public Class clsGridDefinition

    ''' <summary>
    ''' Origin of the grid, which is the minimum X and Y edge of the first block; block centers sit
    ''' half a block size beyond these along each axis.
    ''' </summary>
    Private mdXBegin As Double
    Private mdYBegin As Double
    ''' <summary>
    ''' Block width and height, which every center, edge and lookup formula multiplies or divides
    ''' by.
    ''' </summary>
    Private mdXSize As Double
    Private mdYSize As Double
    ''' <summary>
    ''' Columns (X) and rows (Y) per layer; the layer count is not stored here and is passed in or
    ''' read from a colLayer.
    ''' </summary>
    Private mlNumberOfX As Integer
    Private mlNumberOfY As Integer
    ''' <summary>
    ''' Both flags are only stored, copied by Clone and exposed through properties; no computation
    ''' in this class reads them.
    ''' </summary>
    Private mbGridIsStatic As Boolean
    Private mbGridSpecificationBySize As Boolean
    Private mdElevationValue() As Double
    ''' <summary>
    ''' Source of the MissingParameterValue and MissingCalculatedValue constants that are compared
    ''' against and returned below.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants

    ''' <summary>
    ''' Runs Class_Initialize_Renamed so the six geometry fields hold -999 before any property is
    ''' assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Nodes per layer, as columns times rows; with the -999 defaults both factors are negative, so
    ''' an unconfigured grid yields a positive but meaningless 998001.
    ''' </summary>
    Public Function NumberOfGridNodes() As Integer

        'returns number of nodes in a single layer
        NumberOfGridNodes = mlNumberOfX * mlNumberOfY

    End Function

    ''' <summary>
    ''' Total node count over alNumberOfLayers, which is also the largest index ComputeIndex
    ''' produces for that many layers; for example, 4 columns, 3 rows and 2 layers give 24.
    ''' </summary>
    Public Function NumberOfGridNodes(ByRef alNumberOfLayers As Integer) As Integer

        'returns number of nodes in all layers
        NumberOfGridNodes = mlNumberOfX * mlNumberOfY * alNumberOfLayers

    End Function

    ''' <summary>
    ''' Rows are numbered from the Y origin upward, so row 1 holds the smallest Y and moving south
    ''' subtracts alDegreeOfSeparation from the row. For example, row 2 with degree 2 targets row 0,
    ''' so 0 is returned. The layer is passed through without a range check.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendToMySouth(ByRef alColumnId As Integer, _
                                               ByRef alRowID As Integer, _
                                               ByRef alLayerID As Integer, _
                                               ByRef alDegreeOfSeparation As Integer, _
                                               ByRef alNodeIDOfClosestFriend As Integer)

        ' Zero is the "no neighbour" result; setting it first means every branch that skips the
        ' lookup returns it, in this method and its siblings.
        alNodeIDOfClosestFriend = 0
        If alRowID - alDegreeOfSeparation <= 0 Then 'South of Me outside Grid

            'else determine id in single array
        Else
            ' Layer and column pass through unchanged; ComputeIndex would also give 0 for a row
            ' outside 1..mlNumberOfY, so the test above only avoids that call.
            alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID, _
                                      alRowID - alDegreeOfSeparation, _
                                      alColumnId)

        End If

    End Sub
    ''' <summary>
    ''' Moving north adds the degree to the row, and any row past mlNumberOfY gives 0; for example,
    ''' with 5 rows, row 4 and degree 2 target row 6, which is outside.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendToMyNorth(ByRef alColumnId As Integer, _
                                               ByRef alRowID As Integer, _
                                               ByRef alLayerID As Integer, _
                                               ByRef alDegreeOfSeparation As Integer, _
                                               ByRef alNodeIDOfClosestFriend As Integer)

        alNodeIDOfClosestFriend = 0
        If alRowID + alDegreeOfSeparation > mlNumberOfY Then
            'North of Me outside Grid

            'else determine id in single array
        Else
            alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID, _
                                      alRowID + alDegreeOfSeparation, _
                                      alColumnId)
        End If

    End Sub
    ''' <summary>
    ''' Columns grow with X, so east adds the degree to the column and is bounded by mlNumberOfX.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendToMyEast(ByRef alColumnId As Integer, _
                                               ByRef alRowID As Integer, _
                                               ByRef alLayerID As Integer, _
                                               ByRef alDegreeOfSeparation As Integer, _
                                               ByRef alNodeIDOfClosestFriend As Integer)

        alNodeIDOfClosestFriend = 0
        If alColumnId + alDegreeOfSeparation > mlNumberOfX Then
            'East of Me outside Grid

            'else determine id in single array
        Else
            alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID, _
                                      alRowID, _
                                      alColumnId + alDegreeOfSeparation)
        End If

    End Sub
    ''' <summary>
    ''' Diagonal moves shift row and column by the same degree, so degree 2 from row 3, column 3
    ''' targets row 1, column 5. Either axis leaving the grid is enough to return 0; the column is
    ''' checked first, then the row.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendToMySouthEast(ByRef alColumnId As Integer, _
                                               ByRef alRowID As Integer, _
                                               ByRef alLayerID As Integer, _
                                               ByRef alDegreeOfSeparation As Integer, _
                                               ByRef alNodeIDOfClosestFriend As Integer)
        alNodeIDOfClosestFriend = 0
        If alColumnId + alDegreeOfSeparation > mlNumberOfX Then
            'South East of Me outside Grid
            Exit Sub
        End If
        If alRowID - alDegreeOfSeparation <= 0 Then
            'South East of Me outside Grid
            Exit Sub
        End If
        'else determine id in single array
        alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID, _
                                      alRowID - alDegreeOfSeparation, _
                                      alColumnId + alDegreeOfSeparation)

    End Sub
    ''' <summary>
    ''' Both column and row decrease by the degree, and each must stay at 1 or more; for example,
    ''' column 1 with degree 1 gives column 0, so the method exits with 0 even when the row is
    ''' valid.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendToMySouthWest(ByRef alColumnId As Integer, _
                                               ByRef alRowID As Integer, _
                                               ByRef alLayerID As Integer, _
                                               ByRef alDegreeOfSeparation As Integer, _
                                               ByRef alNodeIDOfClosestFriend As Integer)
        alNodeIDOfClosestFriend = 0
        If alColumnId - alDegreeOfSeparation <= 0 Then
            'South West of Me outside Grid
            Exit Sub
        End If
        If alRowID - alDegreeOfSeparation <= 0 Then
            'South West of Me outside Grid
            Exit Sub
        End If
        'else determine id in single array
        alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID, _
                                      alRowID - alDegreeOfSeparation, _
                                      alColumnId - alDegreeOfSeparation)

    End Sub
    ''' <summary>
    ''' Row and column both increase by the degree, bounded by mlNumberOfY and mlNumberOfX
    ''' respectively.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendToMyNorthEast(ByRef alColumnId As Integer, _
                                               ByRef alRowID As Integer, _
                                               ByRef alLayerID As Integer, _
                                               ByRef alDegreeOfSeparation As Integer, _
                                               ByRef alNodeIDOfClosestFriend As Integer)

        alNodeIDOfClosestFriend = 0
        If alRowID + alDegreeOfSeparation > mlNumberOfY Then
            'North East of Me outside Grid
            Exit Sub
        End If
        If alColumnId + alDegreeOfSeparation > mlNumberOfX Then
            'North East of Me outside Grid
            Exit Sub
        End If
        'else determine id in single array
        alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID, _
                                      alRowID + alDegreeOfSeparation, _
                                      alColumnId + alDegreeOfSeparation)

    End Sub
    ''' <summary>
    ''' West subtracts the degree from the column; a result below 1 gives 0 while the row is left
    ''' unchanged.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendToMyWest(ByRef alColumnId As Integer, _
                                               ByRef alRowID As Integer, _
                                               ByRef alLayerID As Integer, _
                                               ByRef alDegreeOfSeparation As Integer, _
                                               ByRef alNodeIDOfClosestFriend As Integer)

        alNodeIDOfClosestFriend = 0
        If alColumnId - alDegreeOfSeparation <= 0 Then
            'West of Me in outside Grid

            'else determine id in single array
        Else
            alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID, _
                                      alRowID, _
                                      alColumnId - alDegreeOfSeparation)
        End If

    End Sub
    ''' <summary>
    ''' The column decreases and the row increases by the degree; the lower column bound is 1 and
    ''' the upper row bound is mlNumberOfY.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendToMyNorthWest(ByRef alColumnId As Integer, _
                                               ByRef alRowID As Integer, _
                                               ByRef alLayerID As Integer, _
                                               ByRef alDegreeOfSeparation As Integer, _
                                               ByRef alNodeIDOfClosestFriend As Integer)

        alNodeIDOfClosestFriend = 0
        If alColumnId - alDegreeOfSeparation <= 0 Then
            'North West of Me is outside Grid
            Exit Sub
        End If
        If alRowID + alDegreeOfSeparation > mlNumberOfY Then
            'North West of Me outside Grid
            Exit Sub
        End If
        'else determine id in single array
        alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID, _
                                      alRowID + alDegreeOfSeparation, _
                                      alColumnId - alDegreeOfSeparation)

    End Sub
    ''' <summary>
    ''' Layers below carry larger layer IDs, so this adds the degree to the layer. The upper limit
    ''' comes from alNumberOfLayers because the grid keeps no layer count, and ComputeIndex checks
    ''' only row and column, so this test is the only layer bound. For example, layer 3 of 3 with
    ''' degree 1 gives 0.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendBelowMe(ByRef alColumnId As Integer, _
                                             ByRef alRowID As Integer, _
                                             ByRef alLayerID As Integer, _
                                             ByRef alDegreeOfSeparation As Integer, _
                                             ByRef alNumberOfLayers As Integer, _
                                             ByRef alNodeIDOfClosestFriend As Integer)

        alNodeIDOfClosestFriend = 0
        If alLayerID + alDegreeOfSeparation > alNumberOfLayers Then
            'below me is outside grid

            'else determine id in single array
        Else
            ' Only the layer changes, so the result differs from the starting node's index by
            ' degree times the nodes per layer; in a 4 by 3 grid, degree 1 adds 12.
            alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID + alDegreeOfSeparation, _
                                      alRowID, _
                                      alColumnId)
        End If

    End Sub
    ''' <summary>
    ''' Subtracts the degree from the layer, and a result below 1 gives 0. The method takes no layer
    ''' count, so the starting layer must already be valid; only the lower bound is tested.
    ''' </summary>
    Public Sub DetermineIDForClosestFriendAboveMe(ByRef alColumnId As Integer, _
                                         ByRef alRowID As Integer, _
                                         ByRef alLayerID As Integer, _
                                         ByRef alDegreeOfSeparation As Integer, _
                                         ByRef alNodeIDOfClosestFriend As Integer)

        alNodeIDOfClosestFriend = 0
        If alLayerID - alDegreeOfSeparation <= 0 Then
            'above me is outside grid

            'else determine id in single array
        Else
            ' Row and column stay the same, so the index drops by degree times the nodes per
            ' layer.
            alNodeIDOfClosestFriend = BlockLocationInSingleArrayGivenRowAndColumnID(alLayerID - alDegreeOfSeparation, _
                                      alRowID, _
                                      alColumnId)
        End If

    End Sub
    ''' <summary>
    ''' Fills all eight same-layer neighbours at one distance by calling the eight single-direction
    ''' lookups in turn. alNumberOfLayers serves only to check the starting layer. In this signature
    ''' the layer count comes before the degree, unlike in the single-direction methods.
    ''' </summary>
    Public Sub DetermineIDsForAllNodesAroundMeOnSameLayer(ByRef alColumnId As Integer, _
                                                    ByRef alRowID As Integer, _
                                                    ByRef alLayerID As Integer, _
                                                    ByRef alNumberOfLayers As Integer, _
                                                    ByRef alDegreeOfSeparation As Integer, _
                                                    ByRef alEast As Integer, _
                                                    ByRef alWest As Integer, _
                                                    ByRef alNorth As Integer, _
                                                    ByRef alSouth As Integer, _
                                                    ByRef alNorthWest As Integer, _
                                                    ByRef alNorthEast As Integer, _
                                                    ByRef alSouthWest As Integer, _
                                                    ByRef alSouthEast As Integer)

        ' The outputs are cleared first, so an out-of-range layer leaves every direction at 0
        ' rather than at the caller's earlier values.
        alEast = 0
        alWest = 0
        alNorth = 0
        alSouth = 0
        alNorthWest = 0
        alNorthEast = 0
        alSouthWest = 0
        alSouthEast = 0

        ' Layers outside 1..alNumberOfLayers are rejected here because neither the directional
        ' methods nor ComputeIndex check the layer.
        If alLayerID > 0 And alLayerID <= alNumberOfLayers Then
            DetermineIDForClosestFriendToMyEast(alColumnId, _
                                        alRowID, _
                                        alLayerID, _
                                        alDegreeOfSeparation, _
                                        alEast)
            DetermineIDForClosestFriendToMyWest(alColumnId, _
                                        alRowID, _
                                        alLayerID, _
                                        alDegreeOfSeparation, _
                                        alWest)
            DetermineIDForClosestFriendToMyNorth(alColumnId, _
                            alRowID, _
                            alLayerID, _
                            alDegreeOfSeparation, _
                            alNorth)
            DetermineIDForClosestFriendToMySouth(alColumnId, _
                            alRowID, _
                            alLayerID, _
                            alDegreeOfSeparation, _
                            alSouth)
            DetermineIDForClosestFriendToMyNorthEast(alColumnId, _
                            alRowID, _
                            alLayerID, _
                            alDegreeOfSeparation, _
                            alNorthEast)
            DetermineIDForClosestFriendToMyNorthWest(alColumnId, _
                            alRowID, _
                            alLayerID, _
                            alDegreeOfSeparation, _
                            alNorthWest)
            DetermineIDForClosestFriendToMySouthEast(alColumnId, _
                            alRowID, _
                            alLayerID, _
                            alDegreeOfSeparation, _
                            alSouthEast)
            DetermineIDForClosestFriendToMySouthWest(alColumnId, _
                            alRowID, _
                            alLayerID, _
                            alDegreeOfSeparation, _
                            alSouthWest)
        End If

    End Sub
    ''' <summary>
    ''' Output position i matches array location i from ComputeIndex because the loops run layer,
    ''' then row, then column, which is the same order the index formula uses.
    ''' </summary>
    Public Sub ReturnGridNodesAsXYZPoints(ByRef adX() As Double, _
                                     ByRef adY() As Double, _
                                     ByRef adZ() As Double, _
                                     ByRef acolLayers As colLayer, _
                                     Optional ByRef aProgressBar As ProgressBar = Nothing)
        'Populates X, Y, and Z arrays containing XYZ points of all nodes in the grid.
        'Z values within each layer are set to the layer's vertical interpolation point.

        Dim lXIndex As Integer
        Dim lYIndex As Integer
        Dim lLayerId As Integer
        Dim lIndex As Integer
        Dim bDoProgress As Boolean

        'dimension X, Y, and Z arrays
        ReDim adX(mlNumberOfX * mlNumberOfY * acolLayers.NumberOfLayers)
        ReDim adY(mlNumberOfX * mlNumberOfY * acolLayers.NumberOfLayers)
        ReDim adZ(mlNumberOfX * mlNumberOfY * acolLayers.NumberOfLayers)

        ' The bar's Maximum is the node count, which lIndex never exceeds, so setting Value from
        ' lIndex stays within range.
        bDoProgress = Not aProgressBar Is Nothing
        If bDoProgress = True Then
            With aProgressBar
                .Minimum = 0
                .Maximum = mlNumberOfX * mlNumberOfY * acolLayers.NumberOfLayers
            End With
        End If

        'cycle through layers
        For lLayerId = 1 To acolLayers.NumberOfLayers
            For lYIndex = 1 To mlNumberOfY
                ' Example for the formulas below: Xbegin 0, XSize 10 and column 3 give 0 + 20 + 5
                ' = 25, the center of the block spanning 20 to 30.
                For lXIndex = 1 To mlNumberOfX
                    lIndex = lIndex + 1
                    ' Only every 100th node updates the bar, which keeps progress updates
                    ' infrequent.
                    If bDoProgress And lIndex Mod 100 = 0 Then aProgressBar.Value = lIndex
                    'assign X value to mid point of block
                    adX(lIndex) = mdXBegin + (lXIndex - 1) * mdXSize + 0.5 * mdXSize
                    'assign Y value to mid point of block
                    adY(lIndex) = mdYBegin + (lYIndex - 1) * mdYSize + 0.5 * mdYSize
                    'assign z value to vertical interpolation point of layer
                    adZ(lIndex) = acolLayers(CStr(lLayerId)).VerticalInterpolationPoint
                Next lXIndex
            Next lYIndex
        Next lLayerId
        ' Fills the bar even when the node count is not a multiple of 100.
        If bDoProgress Then aProgressBar.Value = aProgressBar.Maximum
    End Sub
    ''' <summary>
    ''' Unlike the full overload, the output is compacted: the k-th included node lands at position
    ''' k, so position no longer equals array location. A caller that needs the mapping must rebuild
    ''' it from abIncludeNode in the same layer-row-column order.
    ''' </summary>
    Public Sub ReturnGridNodesAsXYZPoints(ByRef adX() As Double, _
                                          ByRef adY() As Double, _
                                          ByRef adZ() As Double, _
                                          ByRef acolLayers As colLayer, _
                                          ByRef abIncludeNode() As Boolean, _
                                          ByRef alNumberOfIncludedNodes As Integer, _
                                          Optional ByRef aProgressBar As ProgressBar = Nothing)


        'Populates X, Y, and Z arrays containing XYZ points of selected nodes in the grid.
        'For classification, only nodes contained in the Training data aoi are included
        'Z values within each layer are set to the layer's vertical interpolation point.

        Dim lXIndex As Integer
        Dim lYIndex As Integer
        Dim lLayerId As Integer
        Dim lIndex As Integer
        Dim bDoProgress As Boolean
        Dim ldVerticaInterpolationPoint As Double
        Dim lArrayLocation As Integer

        'initialize output
        adX = Nothing
        adY = Nothing
        adZ = Nothing
        alNumberOfIncludedNodes = 0

        'count number of included
        For lArrayLocation = 1 To mlNumberOfX * mlNumberOfY * acolLayers.NumberOfLayers
            If abIncludeNode(lArrayLocation) = True Then
                alNumberOfIncludedNodes = alNumberOfIncludedNodes + 1
            End If
        Next lArrayLocation

        'set up progress bar
        bDoProgress = Not aProgressBar Is Nothing
        ' Maximum is the full node count, although lIndex only reaches the included count; the bar
        ' therefore stops partway until the final assignment sets it to Maximum.
        If bDoProgress = True Then
            With aProgressBar
                .Minimum = 0
                .Maximum = mlNumberOfX * mlNumberOfY * acolLayers.NumberOfLayers
            End With
        End If

        'dimension X, Y, and Z arrays
        If alNumberOfIncludedNodes > 0 Then
            ReDim adX(alNumberOfIncludedNodes)
            ReDim adY(alNumberOfIncludedNodes)
            ReDim adZ(alNumberOfIncludedNodes)

            'cycle through layers
            For lLayerId = 1 To acolLayers.NumberOfLayers
                'assign z value to vertical interpolation point of layer
                ldVerticaInterpolationPoint = acolLayers(CStr(lLayerId)).VerticalInterpolationPoint
                For lYIndex = 1 To mlNumberOfY
                    For lXIndex = 1 To mlNumberOfX
                        'add node if in training aoi
                        If abIncludeNode(BlockLocationInSingleArrayGivenRowAndColumnID(lLayerId, lYIndex, lXIndex)) = True Then
                            lIndex = lIndex + 1
                            If bDoProgress And lIndex Mod 100 = 0 Then aProgressBar.Value = lIndex
                            'assign X value to mid point of block
                            adX(lIndex) = mdXBegin + (lXIndex - 1) * mdXSize + 0.5 * mdXSize
                            'assign Y value to mid point of block
                            adY(lIndex) = mdYBegin + (lYIndex - 1) * mdYSize + 0.5 * mdYSize
                            adZ(lIndex) = ldVerticaInterpolationPoint
                        End If
                    Next lXIndex
                Next lYIndex
            Next lLayerId
        End If
        If bDoProgress Then aProgressBar.Value = aProgressBar.Maximum

    End Sub

    ''' <summary>
    ''' Single-layer version: positions 1 through columns times rows follow row-then-column order,
    ''' so position i equals the array location of the same node in layer 1.
    ''' </summary>
    Public Sub ReturnGridNodesAsXYPoints(ByRef adX() As Double, _
                                       ByRef adY() As Double)
        'Populates X and Y arrays containing XY points of all nodes in the grid.

        Dim lXIndex As Integer
        Dim lYIndex As Integer
        Dim lIndex As Integer

        'dimension X and Y arrays
        ReDim adX(mlNumberOfX * mlNumberOfY)
        ReDim adY(mlNumberOfX * mlNumberOfY)

        For lYIndex = 1 To mlNumberOfY
            For lXIndex = 1 To mlNumberOfX
                lIndex = lIndex + 1
                'assign X value to mid point of block
                adX(lIndex) = mdXBegin + (lXIndex - 1) * mdXSize + 0.5 * mdXSize
                'assign Y value to mid point of block
                adY(lIndex) = mdYBegin + (lYIndex - 1) * mdYSize + 0.5 * mdYSize
            Next lXIndex
        Next lYIndex

    End Sub


    ''' <summary>
    ''' Builds a coarser grid whose blocks each span alSamplingRate original blocks per axis.
    ''' Columns and rows that do not fill a whole group are dropped from the far end, block sizes
    ''' grow by the rate, and the origin is kept. For example, 103 columns of size 10 at rate 5
    ''' become 20 columns of size 50, covering the first 100 original columns.
    ''' </summary>
    Public Sub CalculateNewGridSpecsBasedOnGridSampling(ByRef alSamplingRate As Integer, _
                                            ByRef aclsNewGridDefinition As clsGridDefinition, _
                                            ByRef abOk As Boolean)
        Dim lXadj As Integer
        Dim lYadj As Integer
        Dim lConstants As New clsSADAConstants

        ' abOk becomes True only after all assignments; a sampling rate of 0 makes the integer Mod
        ' throw a DivideByZeroException before that point.
        abOk = False
        aclsNewGridDefinition = New clsGridDefinition

        'adjust XY to be a whole multiple of alSamplingRate
        lXadj = mlNumberOfX - (mlNumberOfX Mod alSamplingRate)
        ' lXadj is an exact multiple of the rate, so the division has no fraction for CInt to
        ' round.
        aclsNewGridDefinition.NumberOfX = CInt(lXadj / alSamplingRate)
        lYadj = mlNumberOfY - (mlNumberOfY Mod alSamplingRate)
        aclsNewGridDefinition.NumberOfY = CInt(lYadj / alSamplingRate)

        ' The two flags are not set on the new grid, so they keep their False defaults instead of
        ' this grid's values.
        aclsNewGridDefinition.XSize = Me.XSize * alSamplingRate
        aclsNewGridDefinition.YSize = Me.YSize * alSamplingRate

        aclsNewGridDefinition.Xbegin = Me.Xbegin
        aclsNewGridDefinition.Ybegin = Me.Ybegin


        abOk = True
    End Sub

    ''' <summary>
    ''' Returns False as soon as any of the six geometry values equals the missing-parameter
    ''' constant; the two flags are not part of the test.
    ''' </summary>
    Public Function IsFullyParameterized() As Boolean

        IsFullyParameterized = True
        If mdXBegin = mclsSADAConstants.MissingParameterValue Then
            IsFullyParameterized = False
        ElseIf mdYBegin = mclsSADAConstants.MissingParameterValue Then
            IsFullyParameterized = False
        ElseIf mdXSize = mclsSADAConstants.MissingParameterValue Then
            IsFullyParameterized = False
        ElseIf mdYSize = mclsSADAConstants.MissingParameterValue Then
            IsFullyParameterized = False
        ElseIf mlNumberOfX = mclsSADAConstants.MissingParameterValue Then
            IsFullyParameterized = False
        ElseIf mlNumberOfY = mclsSADAConstants.MissingParameterValue Then
            IsFullyParameterized = False

        End If

    End Function

    ''' <summary>
    ''' Measures the point's offset from the center of the first block, rounds it to whole block
    ''' sizes to get a zero-based index, then adds 1. For example, Xbegin 0, XSize 10 and X 37 give
    ''' offset 32, ratio 3.2, index 3 and column 4, the block spanning 30 to 40.
    ''' </summary>
    Public Sub BlockRowAndColumnGivenXAndY(ByRef adX As Double, _
                                           ByRef adY As Double, _
                                           ByRef alRowId As Integer, _
                                           ByRef alColumnID As Integer, _
                                           ByRef abCalculateRowAndColumnEvenIfOutsideGridExtent As Boolean)

        Dim dXoffset As Double
        Dim dYoffset As Double
        Dim lXindex As Integer
        Dim lYIndex As Integer

        ' Both outputs start at 0, which callers read as outside the grid. X is handled before Y,
        ' so an in-range X with an out-of-range Y returns a valid column with row 0, and callers
        ' must test both values.
        alRowId = 0
        alColumnID = 0

        'compute x and y offset
        dXoffset = adX - (mdXBegin + 0.5 * mdXSize)
        ' System.Math.Round sends exact halves to the even number, so a point on a block edge goes
        ' to whichever side has the even index: X 30 gives ratio 2.5, index 2 and column 3, while
        ' X 40 gives ratio 3.5, index 4 and column 5. A zero block size makes the ratio
        ' non-finite, and CInt then throws an OverflowException.
        lXindex = CInt(System.Math.Round(dXoffset / mdXSize))
        ' With the clamping flag set, points left of the grid snap to column 1 and points beyond
        ' the right edge snap to the last column; otherwise the method exits with both outputs at
        ' 0.
        If lXindex < 0 Then
            If abCalculateRowAndColumnEvenIfOutsideGridExtent = False Then
                Exit Sub
            Else
                alColumnID = 1
            End If
        ElseIf lXindex >= mlNumberOfX Then
            If abCalculateRowAndColumnEvenIfOutsideGridExtent = False Then
                Exit Sub
            Else
                alColumnID = mlNumberOfX
            End If
        Else
            alColumnID = lXindex + 1
        End If

        ' Rows are derived the same way from the Y origin, so a larger Y gives a larger row
        ' number.
        dYoffset = adY - (mdYBegin + 0.5 * mdYSize)
        lYIndex = CInt(System.Math.Round(dYoffset / mdYSize))
        If lYIndex < 0 Then
            If abCalculateRowAndColumnEvenIfOutsideGridExtent = False Then
                Exit Sub
            Else
                alRowId = 1
            End If
        ElseIf lYIndex >= mlNumberOfY Then
            If abCalculateRowAndColumnEvenIfOutsideGridExtent = False Then
                Exit Sub
            Else
                alRowId = mlNumberOfY
            End If
        Else
            alRowId = lYIndex + 1
        End If

    End Sub

    ''' <summary>
    ''' Returns the block's rectangle with X and Y at its minimum corner rather than its center,
    ''' converted to Single. Row and column are not range-checked, so values outside the grid give
    ''' rectangles beyond its extent.
    ''' </summary>
    Public Function BlockDefinitionOfSingleBlockGivenRowAndColumnID(ByRef alRow As Integer, _
                                                                    ByRef alColumn As Integer) As System.Drawing.RectangleF

        Dim lRectangleF As New System.Drawing.RectangleF

        'X and Y of the corner of block, and height and width of block
        lRectangleF.X = CSng(mdXBegin + (alColumn - 1) * mdXSize)
        lRectangleF.Y = CSng(mdYBegin + (alRow - 1) * mdYSize)
        lRectangleF.Height = CSng(mdYSize)
        lRectangleF.Width = CSng(mdXSize)

        Return lRectangleF

    End Function
    ''' <summary>
    ''' Returns the 1-based single-array index, or 0 when the row or column is out of range; the
    ''' layer is not checked.
    ''' </summary>
    Public Function BlockLocationInSingleArrayGivenRowAndColumnID(ByRef alLayerId As Integer, _
                                                                  ByRef alRow As Integer, _
                                                                  ByRef alColumn As Integer) As Integer

        BlockLocationInSingleArrayGivenRowAndColumnID = ComputeIndex(Me, alRow, alColumn, alLayerId)

    End Function

    ''' <summary>
    ''' Example: Xbegin 100, XSize 20 and column 1 give 100 + 0 + 10 = 110.
    ''' </summary>
    Public Function NodeXValueGivenColumnID(ByRef alColumnID As Integer) As Double
        'compute x coordinate of center point of cell, given node's column
        NodeXValueGivenColumnID = mdXBegin + (alColumnID - 1) * mdXSize + (mdXSize / 2)
    End Function

    ''' <summary>
    ''' Takes a row ID and applies the same center formula on the Y axis.
    ''' </summary>
    Public Function NodeYValueGivenColumnID(ByRef alRowID As Integer) As Double
        'compute y coordinate of center point of cell, given node's row
        NodeYValueGivenColumnID = mdYBegin + (alRowID - 1) * mdYSize + (mdYSize / 2)
    End Function
    ''' <summary>
    ''' Picks the layer from Z through acolLayers, then the row and column from X and Y through
    ''' BlockRowAndColumnGivenXAndY, and combines them with ComputeIndex. alNodeIndex stays 0
    ''' whenever the point falls outside and clamping is off.
    ''' </summary>
    Public Sub CalculateNearestBlockLocationToAPointInSingleArrayGivenXYAndZ(ByRef adX As Double, _
                                                                             ByRef adY As Double, _
                                                                             ByRef adZ As Double, _
                                                                             ByRef acolLayers As colLayer, _
                                                                             ByRef abCalculateRowAndColumnEvenIfOutsideGridExtent As Boolean, _
                                                                             ByRef alNodeIndex As Integer, _
                                                                             ByRef alNodeLayerID As Integer, _
                                                                             ByRef alNodeRowID As Integer, _
                                                                             ByRef alNodeColumnId As Integer)

        'Returns the array index and the layer, row, and column of the
        'node closest to the point adX, adY, adZ

        Dim clsLayer As clsLayer

        alNodeIndex = 0
        ' The layer ID used for the index is the found layer's ZOrder, so ZOrder has to follow the
        ' same 1-based layer numbering as the single array.
        clsLayer = acolLayers.LayerWherePointIsFound(adZ)
        If clsLayer Is Nothing Then
            ' When clamping, a Z above the collection's VerticalMaximum maps to the last layer,
            ' and any other unmatched Z maps to layer 1.
            If abCalculateRowAndColumnEvenIfOutsideGridExtent = True Then
                If adZ > acolLayers.VerticalMaximum Then
                    alNodeLayerID = acolLayers.NumberOfLayers
                Else
                    alNodeLayerID = 1
                End If
            Else
                ' This exit leaves alNodeLayerID, alNodeRowID and alNodeColumnId holding whatever
                ' the caller passed in; only alNodeIndex has been reset.
                Exit Sub
            End If
        Else
            alNodeLayerID = clsLayer.ZOrder
        End If

        'get X Y location in layer
        BlockRowAndColumnGivenXAndY(adX, adY, alNodeRowID, alNodeColumnId, abCalculateRowAndColumnEvenIfOutsideGridExtent)
        ' Either ID being 0 means the X/Y lookup fell outside without clamping, so the index stays
        ' 0.
        If alNodeRowID = 0 Or alNodeColumnId = 0 Then
        Else
            ' Combines the layer that was found or clamped above with the row and column from X
            ' and Y.
            alNodeIndex = BlockLocationInSingleArrayGivenRowAndColumnID(alNodeLayerID, alNodeRowID, alNodeColumnId)
        End If
    End Sub
    ''' <summary>
    ''' Adds the node center's coordinates: X and Y come from the block-center formula, and Z comes
    ''' from the chosen layer's vertical interpolation point. When no node is found, all three get
    ''' MissingCalculatedValue.
    ''' </summary>
    Public Sub CalculateNearestBlockLocationToAPointInSingleArrayGivenXYAndZ(ByRef adX As Double, _
                                                                             ByRef adY As Double, _
                                                                             ByRef adZ As Double, _
                                                                             ByRef acolLayers As colLayer, _
                                                                             ByRef abCalculateRowAndColumnEvenIfOutsideGridExtent As Boolean, _
                                                                             ByRef alNodeIndex As Integer, _
                                                                             ByRef alNodeLayerID As Integer, _
                                                                             ByRef alNodeRowID As Integer, _
                                                                             ByRef alNodeColumnId As Integer, _
                                                                             ByRef adNodeX As Double, _
                                                                             ByRef adNodeY As Double, _
                                                                             ByRef adNodeZ As Double)


        'Returns the array index and the layer, row, column, X, Y, Z
        'node closest to the point adX, adY, adZ
        CalculateNearestBlockLocationToAPointInSingleArrayGivenXYAndZ(adX, _
                                                                      adY, _
                                                                      adZ, _
                                                                      acolLayers, _
                                                                      abCalculateRowAndColumnEvenIfOutsideGridExtent, _
                                                                      alNodeIndex, _
                                                                      alNodeLayerID, _
                                                                      alNodeRowID, _
                                                                      alNodeColumnId)
        ' alNodeIndex is the only success signal, so a node reached by clamping is treated like an
        ' exact hit.
        If alNodeIndex > 0 Then
            'compute node's X and Y coordinates
            adNodeX = mdXBegin + (alNodeColumnId - 1) * mdXSize + 0.5 * mdXSize
            adNodeY = mdYBegin + (alNodeRowID - 1) * mdYSize + 0.5 * mdYSize
            adNodeZ = acolLayers(CStr(alNodeLayerID)).VerticalInterpolationPoint
        Else
            adNodeX = mclsSADAConstants.MissingCalculatedValue
            adNodeY = mclsSADAConstants.MissingCalculatedValue
            adNodeZ = mclsSADAConstants.MissingCalculatedValue

        End If

    End Sub
    ''' <summary>
    ''' Also returns the straight-line distance from the query point to the node center, computed by
    ''' modMath.DistanceBetweenTwoPoints. With clamping on, a point outside the grid gets its
    ''' distance to the center of the edge node it was snapped to.
    ''' </summary>
    Public Sub CalculateNearestBlockLocationToAPointInSingleArrayGivenXYAndZ(ByRef adX As Double, _
                                                                             ByRef adY As Double, _
                                                                             ByRef adZ As Double, _
                                                                             ByRef acolLayers As colLayer, _
                                                                             ByRef abCalculateRowAndColumnEvenIfOutsideGridExtent As Boolean, _
                                                                             ByRef alNodeIndex As Integer, _
                                                                             ByRef alNodeLayerID As Integer, _
                                                                             ByRef alNodeRowID As Integer, _
                                                                             ByRef alNodeColumnId As Integer, _
                                                                             ByRef adNodeX As Double, _
                                                                             ByRef adNodeY As Double, _
                                                                             ByRef adNodeZ As Double, _
                                                                             ByRef adDistanceBetween As Double)


        'Returns the array index and the layer, row, column, X, Y, Z
        'node closest to the point adX, adY, adZ
        CalculateNearestBlockLocationToAPointInSingleArrayGivenXYAndZ(adX, _
                                                                      adY, _
                                                                      adZ, _
                                                                      acolLayers, _
                                                                      abCalculateRowAndColumnEvenIfOutsideGridExtent, _
                                                                      alNodeIndex, _
                                                                      alNodeLayerID, _
                                                                      alNodeRowID, _
                                                                      alNodeColumnId, _
                                                                      adNodeX, _
                                                                      adNodeY, _
                                                                      adNodeZ)
        If alNodeIndex > 0 Then
            'compute distance between X Y Z and node point
            adDistanceBetween = modMath.DistanceBetweenTwoPoints(adX, adY, adZ, adNodeX, adNodeY, adNodeZ)
        Else
            ' The distance shares the missing-value marker with the coordinates, so a caller can
            ' test any one of them.
            adDistanceBetween = mclsSADAConstants.MissingCalculatedValue
        End If

    End Sub
    ''' <summary>
    ''' Inverts ComputeIndex by removing whole layers and then whole rows; what remains is the
    ''' column. For example, with 4 columns, 3 rows and location 17: 17 minus 12 leaves 5 in layer
    ''' 2, 5 minus 4 leaves 1 in row 2, so column 1, matching (2-1)*12 + (2-1)*4 + 1 = 17.
    ''' </summary>
    Public Sub DetermineRowColumnAndLayerGivenArrayLocation(ByRef alArrayLocation As Integer, _
                                                            ByRef alRowID As Integer, _
                                                            ByRef alColumnID As Integer, _
                                                            ByRef alLayerID As Integer)

        'converts a location in the single array to its layer, row and column
        Dim lRemainder As Integer
        Dim lArrayLocation As Integer
        Dim lLayerID As Integer
        Dim lRowID As Integer
        Dim lColumnID As Integer

        lArrayLocation = alArrayLocation
        lLayerID = 1
        ' Columns and rows must both be positive; with a zero product a positive location never
        ' shrinks and this loop keeps running. A location of 0 or less skips both loops and comes
        ' back as layer 1, row 1, with that value as the column. Locations past the last layer are
        ' not rejected and yield layer numbers beyond the stack.
        Do While lArrayLocation > mlNumberOfX * mlNumberOfY
            lArrayLocation = lArrayLocation - (mlNumberOfX * mlNumberOfY)
            lLayerID = lLayerID + 1
        Loop

        lRowID = 1
        Do While lArrayLocation > mlNumberOfX
            lArrayLocation = lArrayLocation - mlNumberOfX
            lRowID = lRowID + 1
        Loop
        lRemainder = lArrayLocation

        lColumnID = lRemainder
        alRowID = lRowID
        alColumnID = lColumnID
        alLayerID = lLayerID

    End Sub

    ''' <summary>
    ''' Decomposes the location and returns the vertical interpolation point of its layer from
    ''' acolLayer.
    ''' </summary>
    Public Function ZValueGivenArrayLocation(ByRef alArrayLocation As Integer, ByRef acolLayer As colLayer, ByRef adMissingValue As Double) As Double
        'returns z value given Array location
        Dim lXIndex As Integer
        Dim lYIndex As Integer
        Dim lLayerID As Integer

        ' Arguments are matched by position, so lLayerID receives the row, lXIndex the column and
        ' lYIndex the layer; lYIndex is therefore the value used as the layer key below.
        Call DetermineRowColumnAndLayerGivenArrayLocation(alArrayLocation, lLayerID, lXIndex, lYIndex)
        If lYIndex > 0 Then
            ZValueGivenArrayLocation = acolLayer(CStr(lYIndex)).VerticalInterpolationPoint
        Else
            ZValueGivenArrayLocation = adMissingValue
        End If

    End Function
    ''' <summary>
    ''' Row and column come from X and Y, while the layer comes from acolLayers.CurrentLayerZOrder
    ''' rather than from a Z value; ComputeIndex turns a 0 row or column into index 0.
    ''' </summary>
    Public Sub BlockLocationInSingleArrayGivenXAndYAndLayers(ByRef adX As Double, _
                                               ByRef adY As Double, _
                                               ByRef acolLayers As colLayer, _
                                               ByRef alIndex As Integer, _
                                               ByRef abCalculateRowAndColumnEvenIfOutsideGridExtent As Boolean)

        Dim lX As Integer
        Dim lY As Integer

        Call BlockRowAndColumnGivenXAndY(adX, adY, lY, lX, abCalculateRowAndColumnEvenIfOutsideGridExtent)
        alIndex = ComputeIndex(Me, lY, lX, acolLayers.CurrentLayerZOrder)

    End Sub


    ''' <summary>
    ''' Same as the overload above, but never clamps to the grid edge and also returns the row and
    ''' column, which are 0 for points outside the extent.
    ''' </summary>
    Public Sub BlockLocationInSingleArrayGivenXAndYAndLayers(ByRef adX As Double, _
                   ByRef adY As Double, _
                   ByRef acolLayers As colLayer, _
                   ByRef alIndex As Integer, _
                   ByRef alRowId As Integer, _
                   ByRef alColumnId As Integer)

        Call BlockRowAndColumnGivenXAndY(adX, adY, alRowId, alColumnId, False)
        alIndex = ComputeIndex(Me, alRowId, alColumnId, acolLayers.CurrentLayerZOrder)

    End Sub

    ''' <summary>
    ''' The column varies fastest, then the row, then the layer; for example, 4 columns, 3 rows,
    ''' layer 2, row 2 and column 1 give 12 + 4 + 1 = 17. Only row and column are range-checked: a
    ''' layer of 0 or less gives 0 or a negative value, and a layer past the stack gives a value
    ''' beyond the node count.
    ''' </summary>
    Private Function ComputeIndex(ByRef aclsGridDefinition As clsGridDefinition, _
                                  ByRef alRowID As Integer, _
                                  ByRef alColumnID As Integer, _
                                  ByRef alLayerID As Integer) As Integer

        If alRowID > 0 And alRowID <= aclsGridDefinition.NumberOfY And alColumnID > 0 And alColumnID <= aclsGridDefinition.NumberOfX Then
            ComputeIndex = (alLayerID - 1) * aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY + (alRowID - 1) * aclsGridDefinition.NumberOfX + alColumnID
        Else
            'X and Y index out or range
            ComputeIndex = 0
        End If

    End Function

    ''' <summary>
    ''' Copies the six geometry values and both flags into a new instance.
    ''' </summary>
    Public Function Clone() As clsGridDefinition

        Dim lclsGridDefinition As New clsGridDefinition

        lclsGridDefinition.GridIsStatic = mbGridIsStatic
        lclsGridDefinition.GridSpecificationBySize = mbGridSpecificationBySize
        lclsGridDefinition.NumberOfX = mlNumberOfX
        lclsGridDefinition.NumberOfY = mlNumberOfY
        lclsGridDefinition.Xbegin = mdXBegin
        lclsGridDefinition.Ybegin = mdYBegin
        lclsGridDefinition.XSize = mdXSize
        lclsGridDefinition.YSize = mdYSize

        Return lclsGridDefinition

    End Function

    ''' <summary>
    ''' Compares the six geometry values with exact Double equality, so grids derived by arithmetic
    ''' that differs in the last bit count as different; the two flags are ignored.
    ''' </summary>
    Public Function GridsAreEquivalent(ByRef aclsGridDefinition As clsGridDefinition) As Boolean

        GridsAreEquivalent = True
        If aclsGridDefinition.NumberOfX <> mlNumberOfX Then
            GridsAreEquivalent = False
        ElseIf aclsGridDefinition.NumberOfY <> mlNumberOfY Then
            GridsAreEquivalent = False
        ElseIf aclsGridDefinition.Xbegin <> mdXBegin Then
            GridsAreEquivalent = False
        ElseIf aclsGridDefinition.Ybegin <> mdYBegin Then
            GridsAreEquivalent = False
        ElseIf aclsGridDefinition.XSize <> mdXSize Then
            GridsAreEquivalent = False
        ElseIf aclsGridDefinition.YSize <> mdYSize Then
            GridsAreEquivalent = False

        End If
    End Function

    Property GridIsStatic() As Boolean
        Get
            GridIsStatic = mbGridIsStatic
        End Get
        Set(ByVal Value As Boolean)
            mbGridIsStatic = Value
        End Set
    End Property
    Property GridSpecificationBySize() As Boolean
        Get
            GridSpecificationBySize = mbGridSpecificationBySize
        End Get
        Set(ByVal Value As Boolean)
            mbGridSpecificationBySize = Value
        End Set
    End Property
    Property NumberOfY() As Integer
        Get
            NumberOfY = mlNumberOfY
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfY = Value
        End Set
    End Property
    Property NumberOfX() As Integer
        Get
            NumberOfX = mlNumberOfX
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfX = Value
        End Set
    End Property
    Property Xbegin() As Double
        Get
            Xbegin = mdXBegin
        End Get
        Set(ByVal Value As Double)
            mdXBegin = Value
        End Set
    End Property
    ''' <summary>
    ''' Far edge of the last column, not its center; for example, Xbegin 0 with 10 columns of size 5
    ''' gives 50.
    ''' </summary>
    ReadOnly Property XEnd() As Double
        Get
            XEnd = mdXBegin + mlNumberOfX * mdXSize
        End Get
    End Property
    ''' <summary>
    ''' Far edge of the last row, computed the same way from the Y origin.
    ''' </summary>
    ReadOnly Property YEnd() As Double
        Get
            YEnd = mdYBegin + mlNumberOfY * mdYSize
        End Get
    End Property
    Property Ybegin() As Double
        Get
            Ybegin = mdYBegin
        End Get
        Set(ByVal Value As Double)
            mdYBegin = Value
        End Set
    End Property
    Property XSize() As Double
        Get
            XSize = mdXSize
        End Get
        Set(ByVal Value As Double)
            mdXSize = Value
        End Set
    End Property
    Property YSize() As Double
        Get
            YSize = mdYSize
        End Get
        Set(ByVal Value As Double)
            mdYSize = Value
        End Set
    End Property
    ''' <summary>
    ''' Sets the six geometry fields to -999; the two flags keep their False default.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        mdXBegin = -999
        mdYBegin = -999
        mdXSize = -999
        mdYSize = -999
        mlNumberOfX = -999
        mlNumberOfY = -999

    End Sub
End Class
