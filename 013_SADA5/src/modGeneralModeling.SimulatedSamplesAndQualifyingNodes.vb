' Supports sample-design simulation on a layered grid. It turns a winning cell or a free
' coordinate into new sample locations, either a single point or a vertical core, with values
' drawn from the last simulated map or from a one-cell re-estimate. It also keeps a boolean mask
' and a count of grid nodes still eligible for sampling. Grid nodes share one 1-based numbering
' (layer by layer, then row, then column) across the map, the included-block flags, the
' qualification mask and the rows of the DAO results table. IdentifyQualifyingSampleNodes builds
' or narrows the mask against existing data, and IdentifyNewlyDisqualifiedNodes narrows it further
' against newly placed samples, each adjusting the shared count.
Option Strict Off
Option Explicit On

Imports SADA5.modPolygonalCode

Partial Module modGeneralModeling

    ''' <summary>
    ''' Turns the winning grid cell into one or more new sample records. Locations come from the
    ''' cell centre: one point at the layer's vertical interpolation point, or a core of vertical
    ''' positions. Values come from adLastSimulatedMap or from a one-cell re-estimate. Each location
    ''' whose value is not -1E20 is appended to the adNewSample arrays, with
    ''' alNumberOfSuccessfulCoreSamples as their count.
    ''' </summary>
    Public Sub SimulateASampleOnAGrid(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef adLastSimulatedMap() As Double, ByRef alSamplingChoice As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef acolVariographySets As colVariographySets, ByRef abLogTransformed As Boolean, ByRef abThreeDimensional As Boolean, ByRef alWinningXLocation As Integer, ByRef alWinningYLocation As Integer, ByRef alWinningZLocation As Integer, ByRef abCoreSample As Boolean, ByRef abIncludeBlock() As Boolean, ByRef adCurrentSampleX() As Double, ByRef adCurrentSampleY() As Double, ByRef adCurrentSampleZ() As Double, ByRef adCurrentSampleData() As Double, ByRef abSetupDataFile As Boolean, ByRef abPooledData As Boolean, ByRef alNumberOfSuccessfulCoreSamples As Integer, ByRef adNewSampleX() As Double, ByRef adNewSampleY() As Double, ByRef adNewSampleZ() As Double, ByRef adNewSampleData() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef alChemicalID As Integer, ByRef afrmProgressForm As frmAdvancedProgress)
        Dim aclsSADAConstants As New clsSADAConstants
        Dim lCounter As Integer
        Dim lNumZCoordinates As Integer
        Dim lSamplingLocationIndex As Integer
        Dim lCurrentSamplingZLocationNodeIndex As Integer
        ' Linear node index used by adLastSimulatedMap and abIncludeBlock, counting whole layers
        ' first, then rows, then columns. With NumberOfX 10, NumberOfY 5 and winning cell (3, 2,
        ' 2) it is 1*50 + 1*10 + 3 = 63.
        Dim lCurrentZLocationNodeIndex As Integer = (alWinningZLocation - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY + (alWinningYLocation - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX + alWinningXLocation
        Dim dZ() As Double
        Dim dX() As Double
        Dim dY() As Double
        Dim dVerticalPortionOfEstimateOfAverage() As Double
        Dim dVerticalPortionOfEstimateOfInverseVariance() As Double
        Dim lBlockIndexer As Integer
        Dim bCoreSampleCurrentlyBeingSimulated() As Boolean
        Dim lLayerIndexer As Integer
        Dim colLocalLayers As clsGeospatialParameters
        Dim clsLayer As clsLayer
        Dim lCurrentSpatialLocationIndex As Integer
        Dim dTemporaryResults() As Double
        Dim lNumYRows As Integer
        Dim lTempVariable1 As Integer
        Dim lTempVariable2 As Integer
        Dim lTempVariable3 As Integer
        Dim lLayerBlock As Integer
        Dim dEstimate() As Double
        Dim colNewLayers As colLayer
        Dim lBlockId As Integer
        Dim iLayerBlockIndexer As Integer
        Dim dCoreX As Double
        Dim dTecX As Double
        Dim dTecY As Double

        If abCoreSample Then
            ' dCoreX receives the cell-centre X and dTecX the cell-centre Y. Both are
            ' passed in as the horizontal position of the core.
            dCoreX = (aclsGeospatialParameters.GridDefinition.Xbegin + (alWinningXLocation - 1) * aclsGeospatialParameters.GridDefinition.XSize) + (aclsGeospatialParameters.GridDefinition.XSize / 2)
            dTecX = (aclsGeospatialParameters.GridDefinition.Ybegin + (alWinningYLocation - 1) * aclsGeospatialParameters.GridDefinition.YSize) + (aclsGeospatialParameters.GridDefinition.YSize / 2)
            ' The core's positions and their count come back through dX, dY, dZ and
            ' lNumZCoordinates, and the value array is sized from that count.
            CalculateVerticalCoreLocationsGivenHorizontalCoordinatesForASingleCore(dCoreX, dTecX, aclsGeospatialParameters.Layers, dX, dY, dZ, lNumZCoordinates)
            ReDim dVerticalPortionOfEstimateOfAverage(lNumZCoordinates)
            ' Flags are kept per layer, not per returned coordinate. A layer counts only if it is
            ' interpolated and its block in this column is included.
            ReDim bCoreSampleCurrentlyBeingSimulated(aclsGeospatialParameters.Layers.Count)
            For lCounter = 1 To aclsGeospatialParameters.Layers.Count
                If aclsGeospatialParameters.Layers.Item(lCounter).Interpolate Then
                    ' Same node formula with the layer number in place of the winning Z, so the
                    ' core reads the block directly below the winning cell in every layer.
                    lLayerBlock = ((lCounter - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY + ((alWinningYLocation - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX) + alWinningXLocation)
                    bCoreSampleCurrentlyBeingSimulated(lCounter) = abIncludeBlock(lLayerBlock)
                Else
                    bCoreSampleCurrentlyBeingSimulated(lCounter) = False
                End If
            Next lCounter
        Else
            ' A single sample is one location at the cell centre, held in 1-based arrays of one
            ' entry.
            lNumZCoordinates = 1
            ReDim dX(lNumZCoordinates)
            ReDim dY(lNumZCoordinates)
            ReDim dZ(lNumZCoordinates)
            ReDim dVerticalPortionOfEstimateOfAverage(lNumZCoordinates)
            ReDim bCoreSampleCurrentlyBeingSimulated(lNumZCoordinates)
            dX(1) = aclsGeospatialParameters.GridDefinition.Xbegin + (alWinningXLocation - 1) * aclsGeospatialParameters.GridDefinition.XSize + (aclsGeospatialParameters.GridDefinition.XSize / 2)
            dY(1) = aclsGeospatialParameters.GridDefinition.Ybegin + (alWinningYLocation - 1) * aclsGeospatialParameters.GridDefinition.YSize + (aclsGeospatialParameters.GridDefinition.YSize / 2)
            ' Z is the winning layer's vertical interpolation point, not a cell boundary.
            dZ(1) = aclsGeospatialParameters.Layers.Item(alWinningZLocation).VerticalInterpolationPoint
            bCoreSampleCurrentlyBeingSimulated(1) = True
        End If

        ' For a user-defined model the stored value becomes an indicator: above 0.5 gives 1, 0.5
        ' or below gives 0, and -1E20 or -999 give -1E20 so the location is dropped later. A
        ' stored 0.7 gives 1; a stored 0.5 gives 0.
        If aclsDataQueryTools.MediaData.MediaId = clsMediaTypes.UserDefinedModel Then
            lBlockIndexer = 0
            If abCoreSample Then
                ' Entries are filled in layer order, one per included block of an interpolated
                ' layer. The final loop pairs entry n with dX(n), dY(n) and dZ(n).
                For lCounter = 1 To aclsGeospatialParameters.Layers.Count
                    If aclsGeospatialParameters.Layers.Item(lCounter).Interpolate Then
                        lLayerBlock = ((lCounter - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY + ((alWinningYLocation - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX) + alWinningXLocation)
                        If abIncludeBlock(lLayerBlock) Then
                            lBlockIndexer = lBlockIndexer + 1
                            If adLastSimulatedMap(lLayerBlock) <> -1.0E+20# And adLastSimulatedMap(lLayerBlock) <> -999 Then
                                If adLastSimulatedMap(lLayerBlock) > 0.5 Then
                                    dVerticalPortionOfEstimateOfAverage(lBlockIndexer) = 1
                                Else
                                    dVerticalPortionOfEstimateOfAverage(lBlockIndexer) = 0
                                End If
                            Else
                                dVerticalPortionOfEstimateOfAverage(lBlockIndexer) = -1.0E+20#
                            End If
                        End If
                    End If
                Next lCounter
            Else
                If adLastSimulatedMap(lCurrentZLocationNodeIndex) <> -1.0E+20# And adLastSimulatedMap(lCurrentZLocationNodeIndex) <> -999 Then
                    If adLastSimulatedMap(lCurrentZLocationNodeIndex) > 0.5 Then
                        dVerticalPortionOfEstimateOfAverage(1) = 1
                    Else
                        dVerticalPortionOfEstimateOfAverage(1) = 0
                    End If
                Else
                    dVerticalPortionOfEstimateOfAverage(1) = -1.0E+20#
                End If
            End If
        Else
            ' With pooled data no entry is set, so each stays 0 from its ReDim. Every location
            ' then passes the -1E20 filter below, and adNewSampleData is not written.
            If Not abPooledData Then
                ' These designs take a fresh estimate at the cell instead of the raw map value.
                ' The simple AOC boundary design joins them only under indicator kriging.
                If alSamplingChoice = clsSampleDesigns.AOCBoundaryDesign Or alSamplingChoice = clsSampleDesigns.MoransISampleDesign Or alSamplingChoice = clsSampleDesigns.GearysCSampleDesign Or (alSamplingChoice = clsSampleDesigns.SimpleAOCBoundaryDesign And aclsGeospatialParameters.ChosenInterpolationScheme = clsGeospatialConstants.IndicatorKriging) Then
                    ' A separate parameter set copies the search and scheme settings onto a 1 by 1
                    ' grid, so the contour routine is run for this cell alone.
                    colLocalLayers = New clsGeospatialParameters
                    ' The local grid starts half a cell before dX(1) and dY(1). For a single point
                    ' with Xbegin 0 and XSize 10, cell 3 has centre 25 and the local grid starts
                    ' at 20.
                    dTecX = dX(1) - aclsGeospatialParameters.GridDefinition.XSize / 2
                    dTecY = dY(1) - aclsGeospatialParameters.GridDefinition.YSize / 2

                    colLocalLayers.InverseDistancePower = aclsGeospatialParameters.InverseDistancePower
                    colLocalLayers.MajorAxisHorizontalSearchAngle = aclsGeospatialParameters.MajorAxisHorizontalSearchAngle
                    colLocalLayers.MajorAxisVerticalSearchAngle = aclsGeospatialParameters.MajorAxisVerticalSearchAngle
                    colLocalLayers.MaximumData = aclsGeospatialParameters.MaximumData
                    colLocalLayers.MinimumData = aclsGeospatialParameters.MinimumData
                    colLocalLayers.Octant = aclsGeospatialParameters.Octant
                    colLocalLayers.RotationAngleAboutMajorAxis = aclsGeospatialParameters.RotationAngleAboutMajorAxis
                    colLocalLayers.SearchRadiusAlongMajorAxis = aclsGeospatialParameters.SearchRadiusAlongMajorAxis
                    colLocalLayers.SearchRadiusAlongMinorAxis = aclsGeospatialParameters.SearchRadiusAlongMinorAxis
                    colLocalLayers.VerticalSearchRadius = aclsGeospatialParameters.VerticalSearchRadius
                    colLocalLayers.GridDefinition.NumberOfX = 1
                    colLocalLayers.GridDefinition.NumberOfY = 1
                    colLocalLayers.GridDefinition.Xbegin = dTecX
                    colLocalLayers.GridDefinition.XSize = aclsGeospatialParameters.GridDefinition.XSize
                    colLocalLayers.GridDefinition.Ybegin = dTecY
                    colLocalLayers.GridDefinition.YSize = aclsGeospatialParameters.GridDefinition.YSize
                    colLocalLayers.ChosenInterpolationScheme = aclsGeospatialParameters.ChosenInterpolationScheme
                    colLocalLayers.ChosenSimulationScheme = aclsGeospatialParameters.ChosenSimulationScheme
                    ' A core shares the caller's whole layer collection. A single point gets a
                    ' clone of its layer, renumbered to ZOrder 1, as the only layer of the local
                    ' grid.
                    If abCoreSample Then
                        colLocalLayers.Layers = aclsGeospatialParameters.Layers
                    Else
                        colNewLayers = New colLayer
                        clsLayer = aclsGeospatialParameters.Layers.Item(alWinningZLocation).Clone
                        clsLayer.ZOrder = 1
                        colNewLayers.AddExistingLayer(clsLayer)
                        colLocalLayers.Layers = colNewLayers
                    End If

                    ' Scheme 5 skips estimation and takes the stored map value as it is, sentinels
                    ' included. A core takes the value of each included layer; a single point cuts
                    ' the array back to one entry.
                    If aclsGeospatialParameters.ChosenInterpolationScheme = 5 Then
                        ' Only included blocks of interpolated layers take an entry, in the same
                        ' order as the user-defined model branch.
                        If abCoreSample Then
                            lBlockIndexer = 0
                            For lCounter = 1 To aclsGeospatialParameters.Layers.Count
                                If aclsGeospatialParameters.Layers.Item(lCounter).Interpolate Then
                                    lLayerBlock = ((lCounter - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY + ((alWinningYLocation - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX) + alWinningXLocation)
                                    If abIncludeBlock(lLayerBlock) Then
                                        lBlockIndexer = lBlockIndexer + 1
                                        dVerticalPortionOfEstimateOfAverage(lBlockIndexer) = adLastSimulatedMap(lLayerBlock)
                                    End If
                                End If
                            Next lCounter
                        Else
                            ReDim dVerticalPortionOfEstimateOfAverage(1)
                            dVerticalPortionOfEstimateOfAverage(1) = adLastSimulatedMap(lCurrentZLocationNodeIndex)
                        End If
                    Else
                        ' Runs the estimate over the one-cell grid with the current samples,
                        ' passing the value array to receive the result for this cell.
                        ProduceRawContourMap(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, colLocalLayers, adCurrentSampleData, adCurrentSampleX, adCurrentSampleY, adCurrentSampleZ, acolVariographySets, abLogTransformed, abThreeDimensional, 1, 1, abSetupDataFile, dVerticalPortionOfEstimateOfAverage, dVerticalPortionOfEstimateOfInverseVariance, False, 0, 0, dEstimate, dTemporaryResults, bCoreSampleCurrentlyBeingSimulated, False, aclsErrorReport, alChemicalID, afrmProgressForm, False, Nothing, 0)
                        ' On an error the method returns before the output loop, so
                        ' alNumberOfSuccessfulCoreSamples and the new sample arrays keep their
                        ' incoming contents.
                        If aclsErrorReport.ErrorID <> 0 Then Exit Sub
                    End If
                Else
                    ' Every other design except Ripley's K copies the map value and folds the -999
                    ' marker into -1E20. Ripley's K sets nothing here, so its entries stay 0 and
                    ' every location is kept with value 0.
                    If (alSamplingChoice <> clsSampleDesigns.RipleysKSampleDesign) Then
                        If abCoreSample Then
                            lBlockIndexer = 0
                            For lCounter = 1 To aclsGeospatialParameters.Layers.Count
                                If aclsGeospatialParameters.Layers.Item(lCounter).Interpolate Then
                                    lLayerBlock = ((lCounter - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY + ((alWinningYLocation - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX) + alWinningXLocation)
                                    If abIncludeBlock(lLayerBlock) Then
                                        lBlockIndexer = lBlockIndexer + 1
                                        If adLastSimulatedMap(lLayerBlock) <> -1.0E+20# And adLastSimulatedMap(lLayerBlock) <> -999 Then
                                            dVerticalPortionOfEstimateOfAverage(lBlockIndexer) = adLastSimulatedMap(lLayerBlock)
                                        Else
                                            dVerticalPortionOfEstimateOfAverage(lBlockIndexer) = -1.0E+20#
                                        End If
                                    End If
                                End If
                            Next lCounter
                        Else
                            If adLastSimulatedMap(lCurrentZLocationNodeIndex) <> -1.0E+20# And adLastSimulatedMap(lCurrentZLocationNodeIndex) <> -999 Then
                                dVerticalPortionOfEstimateOfAverage(1) = adLastSimulatedMap(lCurrentZLocationNodeIndex)
                            Else
                                dVerticalPortionOfEstimateOfAverage(1) = -1.0E+20#
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The count is rebuilt from zero. It is both the number of kept locations and the upper
        ' bound of the output arrays.
        alNumberOfSuccessfulCoreSamples = 0

        For lCurrentSamplingZLocationNodeIndex = 1 To lNumZCoordinates
            ' -1E20 is the only value that drops a location; any other number, including 0, is
            ' kept.
            If dVerticalPortionOfEstimateOfAverage(lCurrentSamplingZLocationNodeIndex) <> -1.0E+20# Then
                alNumberOfSuccessfulCoreSamples = alNumberOfSuccessfulCoreSamples + 1
                ' The output arrays grow by one per kept location with Preserve. If no location is
                ' kept they are never resized and hold whatever the caller passed in, so only the
                ' count can be relied on.
                ReDim Preserve adNewSampleX(alNumberOfSuccessfulCoreSamples)
                ReDim Preserve adNewSampleY(alNumberOfSuccessfulCoreSamples)
                ReDim Preserve adNewSampleZ(alNumberOfSuccessfulCoreSamples)
                ReDim Preserve adNewSampleData(alNumberOfSuccessfulCoreSamples)
                adNewSampleX(alNumberOfSuccessfulCoreSamples) = dX(lCurrentSamplingZLocationNodeIndex)
                adNewSampleY(alNumberOfSuccessfulCoreSamples) = dY(lCurrentSamplingZLocationNodeIndex)
                adNewSampleZ(alNumberOfSuccessfulCoreSamples) = dZ(lCurrentSamplingZLocationNodeIndex)
                ' With pooled data the data slot is not written and keeps whatever the resize
                ' leaves in it.
                If Not abPooledData Then
                    adNewSampleData(alNumberOfSuccessfulCoreSamples) = dVerticalPortionOfEstimateOfAverage(lCurrentSamplingZLocationNodeIndex)
                End If
            End If
        Next lCurrentSamplingZLocationNodeIndex

        aclsSADAConstants = Nothing
    End Sub

    ''' <summary>
    ''' Places a sample at arbitrary coordinates, either one point or a core of vertical positions
    ''' under (X, Y). A location is kept when it lies in an interpolated layer, inside the site
    ''' boundary, inside that layer's polygons when it has any, and is not already among the
    ''' adCurrentNewSample arrays. Kept locations go to the adNewCoreSample arrays, with
    ''' alNumberOfSuccessfulCoreSamples as their count. No values are assigned.
    ''' </summary>
    Public Sub SimulateASampleOffAGrid(ByRef acolLayers As colLayer, ByRef adSingleNewSampleX As Double, ByRef adSingleNewSampleY As Double, ByRef adSingleNewSampleZ As Double, ByRef abCoreSample As Boolean, ByRef alNumberOfSuccessfulCoreSamples As Integer, ByRef adCurrentNewSampleX() As Double, ByRef adCurrentNewSampleY() As Double, ByRef adCurrentNewSampleZ() As Double, ByRef adNewCoreSampleX() As Double, ByRef adNewCoreSampleY() As Double, ByRef adNewCoreSampleZ() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants, Optional ByRef afrmProgressForm As frmProgress = Nothing)
        ' Errors are skipped statement by statement, so a failing step leaves its variable as it
        ' was and the method carries on.
        On Error Resume Next

        Dim lCounter As Integer
        Dim psLayer As colLayer
        Dim iLayerIndexer As Integer
        Dim clsLayer As clsLayer
        Dim lCurrentLayer As Integer
        Dim dZ() As Double
        Dim dX() As Double
        Dim dY() As Double
        Dim lNumOfSamplingVectors As Integer
        Dim bCoreSampleCurrentlyBeingSimulated() As Boolean
        Dim dVerticalCoordinate As Double
        Dim lNumberOfCurrentNewSampleNodes As Integer
        Dim lSampleNodeIndex As Integer
        Dim lNewSampleNodeIndex As Integer
        Dim lNumZCoordinates As Integer
        Dim lSamplingLocationIndex As Integer
        Dim lCurrentZLocationNodeIndex As Integer

        ' When adCurrentNewSampleX is Nothing, the UBound error is skipped and the count stays 0,
        ' so the duplicate check below compares against nothing.
        lNumberOfCurrentNewSampleNodes = UBound(adCurrentNewSampleX)

        If abCoreSample Then
            CalculateVerticalCoreLocationsGivenHorizontalCoordinatesForASingleCore(adSingleNewSampleX, adSingleNewSampleY, acolLayers, dX, dY, dZ, lNumZCoordinates)
        Else
            lNumZCoordinates = 1
            ReDim dX(lNumZCoordinates)
            ReDim dY(lNumZCoordinates)
            ReDim dZ(lNumZCoordinates)
            ReDim bCoreSampleCurrentlyBeingSimulated(lNumZCoordinates)
            dX(1) = adSingleNewSampleX
            dY(1) = adSingleNewSampleY
            dZ(1) = adSingleNewSampleZ
        End If

        ' Flags are recreated for both branches and start False until the tests below set them.
        ReDim bCoreSampleCurrentlyBeingSimulated(lNumZCoordinates)

        For lSamplingLocationIndex = 1 To lNumZCoordinates
            ' Each location is judged by the layer that holds its Z, so one part of a core can
            ' pass while another fails.
            clsLayer = acolLayers.LayerWherePointIsFound(dZ(lSamplingLocationIndex))
            If clsLayer.Interpolate Then
                If acolLayers.InsideSiteBoundary(dX(lSamplingLocationIndex), dY(lSamplingLocationIndex)) Then
                    If Not clsLayer.PolygonLevel Is Nothing Then
                        ' The polygon test takes Y before X.
                        If IsAnIncludedPointBasedOnCurrentPolygonStructures(dY(lSamplingLocationIndex), dX(lSamplingLocationIndex), clsLayer.PolygonLevel) Then
                            bCoreSampleCurrentlyBeingSimulated(lSamplingLocationIndex) = True
                        Else
                            bCoreSampleCurrentlyBeingSimulated(lSamplingLocationIndex) = False
                        End If
                    Else
                        bCoreSampleCurrentlyBeingSimulated(lSamplingLocationIndex) = True
                    End If
                Else
                    bCoreSampleCurrentlyBeingSimulated(lSamplingLocationIndex) = False
                End If
            Else
                bCoreSampleCurrentlyBeingSimulated(lSamplingLocationIndex) = False
            End If
        Next lSamplingLocationIndex

        'Eliminate any core samples dX, dY, dZ coordinates that are already part of the model
        For lSamplingLocationIndex = 1 To lNumZCoordinates
            ' A match needs exact equality of all three coordinates. A point differing by any
            ' amount, or sharing X and Y at another Z, stays.
            If bCoreSampleCurrentlyBeingSimulated(lSamplingLocationIndex) Then
                For lNewSampleNodeIndex = 1 To lNumberOfCurrentNewSampleNodes
                    If dX(lSamplingLocationIndex) = adCurrentNewSampleX(lNewSampleNodeIndex) Then
                        If dY(lSamplingLocationIndex) = adCurrentNewSampleY(lNewSampleNodeIndex) Then
                            If dZ(lSamplingLocationIndex) = adCurrentNewSampleZ(lNewSampleNodeIndex) Then
                                bCoreSampleCurrentlyBeingSimulated(lSamplingLocationIndex) = False
                            End If
                        End If
                    End If
                Next lNewSampleNodeIndex
            End If
        Next lSamplingLocationIndex

        ' As in the on-grid method, if no location is kept the output arrays are left as passed in
        ' and only the count of 0 is set.
        alNumberOfSuccessfulCoreSamples = 0

        For lSampleNodeIndex = 1 To lNumZCoordinates
            If bCoreSampleCurrentlyBeingSimulated(lSampleNodeIndex) Then
                alNumberOfSuccessfulCoreSamples = alNumberOfSuccessfulCoreSamples + 1
                ReDim Preserve adNewCoreSampleX(alNumberOfSuccessfulCoreSamples)
                ReDim Preserve adNewCoreSampleY(alNumberOfSuccessfulCoreSamples)
                ReDim Preserve adNewCoreSampleZ(alNumberOfSuccessfulCoreSamples)
                adNewCoreSampleX(alNumberOfSuccessfulCoreSamples) = dX(lSampleNodeIndex)
                adNewCoreSampleY(alNumberOfSuccessfulCoreSamples) = dY(lSampleNodeIndex)
                adNewCoreSampleZ(alNumberOfSuccessfulCoreSamples) = dZ(lSampleNodeIndex)
            End If

        Next lSampleNodeIndex

    End Sub


    ''' <summary>
    ''' Projects the remaining time by assuming each component takes the average time of those
    ''' already finished, and returns it as hours:minutes:seconds. For example, 30 seconds elapsed
    ''' with 1 of 4 done gives an estimated total of 120 s, 90 s left, and "0:1:30".
    ''' </summary>
    Public Function TimeEstimator(ByRef adStartTime As Date, ByRef adNowTime As Date, ByRef alComponentsComplete As Integer, ByRef alTotalNumberOfComponents As Integer) As String
        Dim dComplete As Double
        Dim dHours As Double
        Dim dMinutes As Double
        Dim dSeconds As Double
        Dim lActualTimeSoFar As Integer
        Dim lEstimatedTotalTime As Integer
        Dim lRemainingTime As Integer

        ' Zero or negative progress returns a placeholder and avoids a division by zero.
        If alComponentsComplete <= 0 Then
            TimeEstimator = "Calculating ..."
        Else
            ' DateDiff counts whole seconds between the two times.
            lActualTimeSoFar = CInt(DateDiff(DateInterval.Second, adStartTime, adNowTime))
            lEstimatedTotalTime = CInt(((alTotalNumberOfComponents * lActualTimeSoFar) / alComponentsComplete))
            lRemainingTime = lEstimatedTotalTime - lActualTimeSoFar
            ' Each unit comes from the fractional part of the unit above it, and Int truncates, so
            ' nothing is rounded up.
            dHours = lRemainingTime / 3600
            dMinutes = (dHours - Int(dHours)) * 60
            dSeconds = (dMinutes - Int(dMinutes)) * 60

            ' Only seconds are padded to two digits. Five seconds shows as 05, while two minutes
            ' shows as 2 and hours are never padded.
            If dSeconds < 10 Then
                TimeEstimator = CStr(Int(dHours)) & ":" & CStr(Int(dMinutes)) & ":0" & CStr(Int(dSeconds))
            Else
                TimeEstimator = CStr(Int(dHours)) & ":" & CStr(Int(dMinutes)) & ":" & CStr(Int(dSeconds))
            End If
        End If

    End Function

    ''' <summary>
    ''' Reads a Y value for adIndependentValue from line alLineId of the graph. It finds the first
    ''' pair of consecutive points whose X range holds the value and interpolates between them, with
    ''' X allowed to rise or fall along the line. Returns -1E20 when no pair brackets the value,
    ''' which includes lines with fewer than two points.
    ''' </summary>
    Public Function ValueFromEmpiricalOneToOneGraph(ByRef aclsGraph As clsGraphStructure, ByRef alLineId As Integer, ByRef adIndependentValue As Double) As Double
        Dim lRowIndexer As Integer
        Dim dX0 As Double, dXPlus1 As Double, dY0 As Double, dYPlus1 As Double
        Dim lClosestHiLo As Integer
        Dim lClosestLoHi As Integer

        ValueFromEmpiricalOneToOneGraph = -1.0E+20#

        ' Pairs are tested in order and the first match wins. For points (0,0), (10,5) and
        ' (20,20), the value 10 uses the first pair and 15 uses the second.
        For lRowIndexer = 1 To aclsGraph.NumberOfValues(alLineId) - 1
            dXPlus1 = aclsGraph.XValues(alLineId, lRowIndexer + 1)
            dX0 = aclsGraph.XValues(alLineId, lRowIndexer)
            dYPlus1 = aclsGraph.YValues(alLineId, lRowIndexer + 1)
            dY0 = aclsGraph.YValues(alLineId, lRowIndexer)
            ' Bounds are inclusive at both ends in either direction, so a pair with equal X values
            ' matches only that exact X.
            If dX0 >= dXPlus1 Then
                If (adIndependentValue >= dXPlus1) And (adIndependentValue <= dX0) Then
                    lClosestHiLo = lRowIndexer + 1
                    lClosestLoHi = lRowIndexer
                    Exit For
                End If
            Else
                If (adIndependentValue >= dX0) And (adIndependentValue <= dXPlus1) Then
                    lClosestHiLo = lRowIndexer + 1
                    lClosestLoHi = lRowIndexer
                    Exit For
                End If
            End If
        Next lRowIndexer

        ' Both indices stay 0 when no pair matched. After Exit For, dX0, dXPlus1, dY0 and dYPlus1
        ' still hold the bracketing pair used for the interpolation.
        If lClosestHiLo = 0 Or lClosestLoHi = 0 Then
            Exit Function
        ElseIf Not (lClosestHiLo = lClosestLoHi) Then
            ValueFromEmpiricalOneToOneGraph = funcLinearInterpolation(dXPlus1, dX0, dYPlus1, dY0, CDbl(adIndependentValue))
        Else
            ValueFromEmpiricalOneToOneGraph = dYPlus1
        End If

    End Function

    ''' <summary>
    ''' Appends one column to adSinglePointValues for each of alNumberOfNewSamplesToRetrieve nodes
    ''' in column (alXLocation, alYLocation), at the layers given by alZLocations. Each column holds
    ''' the first alNumberUsedInEstimation fields of that node's row in the "Results Table". Array
    ''' row n holds field n-1, and array column alTotalNumberOfSamplesSoFar + c holds the c-th new
    ''' sample.
    ''' </summary>
    Public Sub RetrieveSinglePointValuesFromTheResultsTable(ByRef alNumberUsedInEstimation As Integer, ByRef alChemicalIdsUsedInEstimation() As Integer, ByRef alTotalNumberOfSamplesSoFar As Integer, ByRef alNumberOfNewSamplesToRetrieve As Integer, ByRef adSinglePointValues(,) As Double, ByRef alXLocation As Integer, ByRef alYLocation As Integer, ByRef alZLocations() As Integer, ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef alNumZ As Integer, ByRef alErrorID As Integer)
        On Error GoTo ErrHandler
        Dim lCounter As Integer
        Dim dbs As DAO.Database
        Dim tblResults As DAO.Recordset
        Dim lResultsIndex As Integer
        Dim lReferenceIndex As Integer
        ' ReDim Preserve may change only the last bound. The first bound must therefore already
        ' equal alNumberUsedInEstimation unless the array is still Nothing; otherwise the error
        ' handler runs and sets alErrorID.
        ReDim Preserve adSinglePointValues(alNumberUsedInEstimation, alTotalNumberOfSamplesSoFar + alNumberOfNewSamplesToRetrieve)
        ' The database comes from the global gclsDataQueryTools. This method opens and closes only
        ' the recordset, never the database.
        dbs = gclsDataQueryTools.SADAFile
        tblResults = dbs.OpenRecordset("Results Table")
        ' Seek on a table-type recordset needs a named index, and rows are located by node number
        ' through TableIndexer.
        tblResults.Index = "TableIndexer"

        For lCounter = 1 To alNumberOfNewSamplesToRetrieve
            ' Same node numbering as the grid methods. With alNumX 10, alNumY 5, X 3, Y 2 and
            ' layer 4, the row is 3*50 + 10 + 3 = 163.
            lResultsIndex = (alZLocations(lCounter) - 1) * alNumX * alNumY + (alYLocation - 1) * alNumX + alXLocation
            tblResults.Seek("=", lResultsIndex)
            For lReferenceIndex = 1 To alNumberUsedInEstimation
                adSinglePointValues(lReferenceIndex, alTotalNumberOfSamplesSoFar + lCounter) = CDbl(tblResults.Fields(lReferenceIndex - 1).Value)
            Next lReferenceIndex
        Next lCounter
        ' From here closing errors are ignored and Err is cleared, so a successful run leaves
        ' alErrorID unchanged.
        On Error Resume Next

        tblResults.Close()

        Err.Clear()
        Exit Sub

' Any error during the reads stores its number in alErrorID. Values already copied stay in the
' array.
ErrHandler:
        alErrorID = Err.Number
        ' GoTo -1 clears the active exception so the Resume Next below can take effect while the
        ' recordset is closed.
        On Error GoTo -1
        On Error Resume Next
        If Not tblResults Is Nothing Then tblResults.Close()
        Err.Clear()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Builds or narrows abQualifiedSample, the mask of grid nodes that may take a new sample,
    ''' together with the count alNumberOfQualifyingSampleNodes. A node is dropped when its layer is
    ''' not interpolated, its block is not included, or an existing data point is too close or sits
    ''' at the same X and Y. With abNonConditionalQualification every node starts qualified and the
    ''' count starts at the node total; otherwise the caller's mask and count are only reduced.
    ''' </summary>
    Public Sub IdentifyQualifyingSampleNodes(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abIncludedBlocks() As Boolean, ByRef alNumberOfQualifyingSampleNodes As Integer, ByRef abQualifiedSample() As Boolean, ByRef abMinimumSeparationCriteria As Boolean, ByRef alNumberOfPointers As Integer, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef abIncludePoint() As Boolean, ByRef abNonConditionalQualification As Boolean, ByRef adMinimumSeparationDistance As Double, ByRef aclsErrorReport As clsErrorReport)
        On Error Resume Next

        Dim lNumI As Integer
        Dim lNumJ As Integer
        Dim lNumK As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim dX0 As Double
        Dim dY0 As Double
        Dim dXSize As Double
        Dim dYSize As Double
        Dim dZMinimum As Double
        Dim dZMaximum As Double
        Dim dNewSampleX As Double
        Dim dNewSampleY As Double
        Dim bSelected As Boolean
        Dim lDimension As Integer

        Dim lNumberOfPossibleQualifyingSampleNodes As Integer
        Dim lNumberOfModelNodes As Integer
        Dim lCurrentNumberOfQualifyingSampleNodes As Integer

        ' lDimension is 0 when adX is Nothing or bounded at 0, and in that case the distance test
        ' is skipped.
        If adX Is Nothing Then
            lDimension = 0
        Else
            lDimension = UBound(adX)
        End If

        On Error GoTo ErrHandler

        Dim sLocation As String

        sLocation = aclsErrorReport.ErrorLocation
        ' The method name is appended for error reporting and restored on a normal exit. After an
        ' error it stays appended, so the report points here.
        aclsErrorReport.ErrorLocation = sLocation & "\IdentifyQualifyingSampleNodes"

        lNumI = aclsGeospatialParameters.GridDefinition.NumberOfX
        lNumJ = aclsGeospatialParameters.GridDefinition.NumberOfY
        dX0 = aclsGeospatialParameters.GridDefinition.Xbegin
        dY0 = aclsGeospatialParameters.GridDefinition.Ybegin
        dXSize = aclsGeospatialParameters.GridDefinition.XSize
        dYSize = aclsGeospatialParameters.GridDefinition.YSize

        ' The node total is the upper bound of abIncludedBlocks. Both arrays are indexed by the
        ' running node number, so each needs at least Layers.Count * NumberOfX * NumberOfY
        ' entries.
        lNumberOfModelNodes = UBound(abIncludedBlocks)
        lCurrentNumberOfQualifyingSampleNodes = 0

        If abNonConditionalQualification Then
            alNumberOfQualifyingSampleNodes = lNumberOfModelNodes
            ReDim abQualifiedSample(lNumberOfModelNodes)
        End If

        ' The running counter steps through every node of every layer, interpolated or not. It
        ' therefore equals (k-1)*NX*NY + (j-1)*NX + i, the same numbering as abIncludedBlocks.
        For k = 1 To aclsGeospatialParameters.Layers.Count
            If aclsGeospatialParameters.Layers.Item(k).Interpolate Then
                dZMinimum = aclsGeospatialParameters.Layers.Item(k).ZMinimum
                dZMaximum = aclsGeospatialParameters.Layers.Item(k).ZMaximum
                For j = 1 To lNumJ
                    For i = 1 To lNumI
                        lCurrentNumberOfQualifyingSampleNodes = lCurrentNumberOfQualifyingSampleNodes + 1
                        If abNonConditionalQualification Then abQualifiedSample(lCurrentNumberOfQualifyingSampleNodes) = True
                        ' Nodes already disqualified are skipped, so a repeated call never lowers
                        ' the count twice for one node.
                        If abQualifiedSample(lCurrentNumberOfQualifyingSampleNodes) Then 'check existing
                            If abIncludedBlocks(lCurrentNumberOfQualifyingSampleNodes) Then
                                ' Node centre: with Xbegin 100 and XSize 20, column 3 is centred
                                ' at 100 + 40 + 10 = 150.
                                dNewSampleX = dX0 + (i - 1) * dXSize + dXSize / 2
                                dNewSampleY = dY0 + (j - 1) * dYSize + dYSize / 2
                                If abMinimumSeparationCriteria Then
                                    If lDimension > 0 Then
                                        For l = 1 To alNumberOfPointers
                                            ' And binds tighter than Or. A point counts for the
                                            ' layer when ZMinimum <= Z < ZMaximum, or when the
                                            ' layer is flat and Z equals ZMinimum. In a layer from
                                            ' 0 to 5, Z = 0 counts and Z = 5 does not.
                                            If adZ(l) >= dZMinimum And adZ(l) < dZMaximum Or dZMinimum = dZMaximum And adZ(l) = dZMinimum Then
                                                bSelected = True
                                                ' When interpolation uses only selected data,
                                                ' unselected points cannot block a node.
                                                If abUseOnlySelectedDataForInterpolation Then bSelected = abIncludePoint(l)
                                                If bSelected Then
                                                    ' Distance is horizontal only and the test is
                                                    ' strict. Centre (5, 5) and point (8, 9) are 5
                                                    ' apart, so a minimum of 5 keeps the node and a
                                                    ' minimum of 6 drops it. Exit For stops at the first
                                                    ' blocking point, so the count falls only once.
                                                    If ((dNewSampleX - adX(l)) ^ 2 + (dNewSampleY - adY(l)) ^ 2) ^ 0.5 < adMinimumSeparationDistance Then
                                                        alNumberOfQualifyingSampleNodes = alNumberOfQualifyingSampleNodes - 1
                                                        abQualifiedSample(lCurrentNumberOfQualifyingSampleNodes) = False
                                                        Exit For
                                                    End If
                                                End If
                                            Else
                                                bSelected = True
                                            End If
                                        Next l
                                    Else
                                        bSelected = True
                                    End If
                                Else
                                    ' Without the separation criterion only an exact X and Y match
                                    ' drops a node, and every data point up to alNumberOfPointers
                                    ' is checked whatever its Z.
                                    For l = 1 To alNumberOfPointers
                                        If dNewSampleX = adX(l) And dNewSampleY = adY(l) Then
                                            alNumberOfQualifyingSampleNodes = alNumberOfQualifyingSampleNodes - 1
                                            abQualifiedSample(lCurrentNumberOfQualifyingSampleNodes) = False
                                            Exit For
                                        End If
                                    Next l
                                End If

                            Else
                                ' A node whose block is not included loses qualification and
                                ' lowers the count.
                                abQualifiedSample(lCurrentNumberOfQualifyingSampleNodes) = False
                                alNumberOfQualifyingSampleNodes = alNumberOfQualifyingSampleNodes - 1
                            End If
                        End If
                    Next i
                Next j
            Else
                ' Every node of a non-interpolated layer is disqualified. The count falls only for
                ' nodes that were still qualified, which is all of them in the non-conditional
                ' case.
                For j = 1 To lNumJ
                    For i = 1 To lNumI
                        lCurrentNumberOfQualifyingSampleNodes = lCurrentNumberOfQualifyingSampleNodes + 1
                        If abNonConditionalQualification Or abQualifiedSample(lCurrentNumberOfQualifyingSampleNodes) Then alNumberOfQualifyingSampleNodes = alNumberOfQualifyingSampleNodes - 1
                        abQualifiedSample(lCurrentNumberOfQualifyingSampleNodes) = False
                    Next i
                Next j
            End If
        Next k

        aclsErrorReport.ErrorLocation = sLocation

        Exit Sub
' Error details go to aclsErrorReport. The mask and count keep whatever changes were made before
' the error.
ErrHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        Exit Sub

    End Sub

    ''' <summary>
    ''' Narrows an existing qualification mask after new samples adNewX, adNewY and adNewZ are
    ''' placed. A still-qualified node loses qualification when a new sample lies in its layer and
    ''' either sits exactly at the node centre or, with the separation criterion on, lies
    ''' horizontally closer than adMinimumSeparationDistance. alCurrentNumberOfQualifyingSampleNodes
    ''' falls by one for each node dropped.
    ''' </summary>
    Public Sub IdentifyNewlyDisqualifiedNodes(ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abQualifiedSample() As Boolean, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef abMinimumSeparationDistanceCriteria As Boolean, ByRef adMinimumSeparationDistance As Double, ByRef alCurrentNumberOfQualifyingSampleNodes As Integer, ByRef aclsErrorReport As clsErrorReport)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim iZIndex As Integer

        Dim dX0 As Double
        Dim dY0 As Double
        Dim dXSize As Double
        Dim dYSize As Double
        Dim dXNodeCenter As Double
        Dim dYNodeCenter As Double
        Dim dXLowRight As Double
        Dim dYLowRight As Double

        Dim lNumI As Integer
        Dim lNumJ As Integer
        Dim lChksum As Integer
        Dim lNumberOfPossibleQualifyingSampleNodes As Integer

        Dim lNumberOfNewNodes As Integer

        Dim sLocation As String


        sLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = sLocation & "\IdentifyNewlyDisqualifiedNodes"

        lNumI = aclsGeospatialParameters.GridDefinition.NumberOfX
        lNumJ = aclsGeospatialParameters.GridDefinition.NumberOfY
        dX0 = aclsGeospatialParameters.GridDefinition.Xbegin
        dY0 = aclsGeospatialParameters.GridDefinition.Ybegin
        dXSize = aclsGeospatialParameters.GridDefinition.XSize
        dYSize = aclsGeospatialParameters.GridDefinition.YSize

        On Error Resume Next

        ' With adNewX Nothing the UBound error is skipped and the count stays 0, so no node is
        ' changed.
        lNumberOfNewNodes = UBound(adNewX)
        On Error GoTo ErrHandler

        iZIndex = 0
        ' Every layer is visited whether interpolated or not, in the same layer, row, column
        ' order. abQualifiedSample must therefore have at least Layers.Count * NumberOfX *
        ' NumberOfY entries.
        For k = 1 To aclsGeospatialParameters.Layers.Count
            For j = 1 To lNumJ
                For i = 1 To lNumI
                    iZIndex = iZIndex + 1
                    If abQualifiedSample(iZIndex) Then 'check existing
                        dXNodeCenter = ((dX0 + (i - 1) * dXSize) + dXSize / 2)
                        dYNodeCenter = ((dY0 + (j - 1) * dYSize) + dYSize / 2)
                        For lChksum = 1 To lNumberOfNewNodes
                            ' A new sample only affects nodes of a layer whose PointIsInTheLayer
                            ' accepts the sample's Z.
                            If aclsGeospatialParameters.Layers.Item(k).PointIsInTheLayer(adNewZ(lChksum)) Then
                                ' An exact centre match drops the node even with the separation
                                ' criterion off. With it on, a sample 3 units from a centre drops
                                ' the node when the minimum is 4.
                                If dXNodeCenter = adNewX(lChksum) And dYNodeCenter = adNewY(lChksum) Then
                                    abQualifiedSample(iZIndex) = False
                                    alCurrentNumberOfQualifyingSampleNodes = alCurrentNumberOfQualifyingSampleNodes - 1
                                    Exit For
                                Else
                                    If abMinimumSeparationDistanceCriteria Then
                                        If ((dXNodeCenter - adNewX(lChksum)) ^ 2 + (dYNodeCenter - adNewY(lChksum)) ^ 2) ^ 0.5 < adMinimumSeparationDistance Then
                                            abQualifiedSample(iZIndex) = False
                                            alCurrentNumberOfQualifyingSampleNodes = alCurrentNumberOfQualifyingSampleNodes - 1
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        Next lChksum
                    End If
                Next i
            Next j
        Next k
        aclsErrorReport.ErrorLocation = sLocation
        Exit Sub
' The error number and description go to the report, and ErrorLocation keeps this method's name
' appended.
ErrHandler:
        aclsErrorReport.ErrorDescription = Err.Description
        aclsErrorReport.ErrorID = Err.Number
        Exit Sub

    End Sub
End Module
