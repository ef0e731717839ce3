Option Strict Off
Option Explicit On

Imports System.Math

Partial Module modGeneralModeling

    ''' <summary>
    ''' Keeps only the core points whose cell has an estimate and gives each one that cell's
    ''' estimated value. All arrays are 1-based. On return, the core arrays and
    ''' alNumberOfSamplesInTheCore describe only the kept points.
    ''' </summary>
    Friend Sub PopulateCoreSampleWithEstimatedValues(ByRef alNumberOfSamplesInTheCore As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adCoreX() As Double, ByRef adCoreY() As Double, ByRef adCoreZ() As Double, ByRef adCoreV() As Double, ByRef adTheEstimatedConcentrationValues() As Double)
        'called by
        '   RandomlyDrawNewSamplePointsToMinimizeAreaOfConcernAndAddThemToListOfActualSampleValues

        Dim lVerticalIndex As Integer
        Dim lGridCellIndex As Integer
        Dim dTempCoreX() As Double
        Dim dTempCoreY() As Double
        Dim dTempCoreV() As Double
        Dim dTempCoreZ() As Double
        Dim lCorrectedNumberOfSamplesInTheCore As Integer
        Dim pclsLayer As clsLayer
        Dim splYaxis As Integer
        Dim splXaxis As Integer
        Dim llayerZOrder As Integer

        lCorrectedNumberOfSamplesInTheCore = 0
        ' Each point maps to the 1-based column whose center is nearest. For example, with Xbegin
        ' 0 and XSize 10, x 25 gives (25 - 5) / 10 = 2, so column 3. CInt rounds halves to even,
        ' so a point on a cell edge follows that rule: x 30 gives 2.5, which rounds to 2, so
        ' column 3.
        For lVerticalIndex = 1 To alNumberOfSamplesInTheCore
            'Convert coordinate values to grid values
            splXaxis = 1 + CInt((adCoreX(lVerticalIndex) - (aclsGeospatialParameters.GridDefinition.Xbegin + aclsGeospatialParameters.GridDefinition.XSize / 2)) / aclsGeospatialParameters.GridDefinition.XSize)
            splYaxis = 1 + CInt((adCoreY(lVerticalIndex) - (aclsGeospatialParameters.GridDefinition.Ybegin + aclsGeospatialParameters.GridDefinition.YSize / 2)) / aclsGeospatialParameters.GridDefinition.YSize)
            ' A core Z must equal a layer's VerticalInterpolationPoint exactly to select that
            ' layer. When several layers match, the last one wins.
            For Each pclsLayer In aclsGeospatialParameters.Layers
                If adCoreZ(lVerticalIndex) = pclsLayer.VerticalInterpolationPoint Then
                    llayerZOrder = pclsLayer.ZOrder
                End If
            Next
            ' Cells are numbered layer by layer, then row by row, then by column, starting at 1.
            ' For example, with NumberOfX 4 and NumberOfY 3, layer 2, row 2, column 3 gives 12 + 4
            ' + 3 = 19.
            lGridCellIndex = (((llayerZOrder - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY) + ((splYaxis - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX) + splXaxis)

            ' -1.0E+20 marks a cell with no estimate, and core points in such cells are dropped.
            If adTheEstimatedConcentrationValues(lGridCellIndex) <> -1.0E+20 Then
                ReDim Preserve dTempCoreX(lCorrectedNumberOfSamplesInTheCore + 1)
                ReDim Preserve dTempCoreY(lCorrectedNumberOfSamplesInTheCore + 1)
                ReDim Preserve dTempCoreZ(lCorrectedNumberOfSamplesInTheCore + 1)
                ReDim Preserve dTempCoreV(lCorrectedNumberOfSamplesInTheCore + 1)
                lCorrectedNumberOfSamplesInTheCore = lCorrectedNumberOfSamplesInTheCore + 1

                dTempCoreX(lCorrectedNumberOfSamplesInTheCore) = adCoreX(lVerticalIndex)
                dTempCoreY(lCorrectedNumberOfSamplesInTheCore) = adCoreY(lVerticalIndex)
                dTempCoreZ(lCorrectedNumberOfSamplesInTheCore) = adCoreZ(lVerticalIndex)
                dTempCoreV(lCorrectedNumberOfSamplesInTheCore) = adTheEstimatedConcentrationValues(lGridCellIndex)
            End If
        Next lVerticalIndex

        ' ReDim without Preserve replaces the caller's arrays, so any earlier values, including
        ' those in adCoreV, are discarded and refilled from the kept points. When no point is
        ' kept, only element 0 remains.
        ReDim adCoreX(lCorrectedNumberOfSamplesInTheCore)
        ReDim adCoreY(lCorrectedNumberOfSamplesInTheCore)
        ReDim adCoreZ(lCorrectedNumberOfSamplesInTheCore)
        ReDim adCoreV(lCorrectedNumberOfSamplesInTheCore)

        For lVerticalIndex = 1 To lCorrectedNumberOfSamplesInTheCore
            adCoreX(lVerticalIndex) = dTempCoreX(lVerticalIndex)
            adCoreY(lVerticalIndex) = dTempCoreY(lVerticalIndex)
            adCoreZ(lVerticalIndex) = dTempCoreZ(lVerticalIndex)
            adCoreV(lVerticalIndex) = dTempCoreV(lVerticalIndex)
        Next
        alNumberOfSamplesInTheCore = lCorrectedNumberOfSamplesInTheCore
    End Sub

    Friend Sub RandomizeWithinABlock(ByRef adCenterX As Double, ByRef adCenterY As Double, ByRef adZ As Double, ByRef adBlockLength As Double, ByRef alNumberOfTries As Integer, ByRef acolLayers As colLayer, ByRef alSeed As Integer, ByRef adRandomX As Double, ByRef adRandomY As Double, ByRef aclsMediaData As clsMediaData)
        'called by
        '   RandomlyDrawNodesFromBlocksUsingUncertaintyDataAcceptingOnlyUnknownNodes
        '   RandomlyDrawNodesFromEachBlockUsingUncertaintyDataTakeAllNodesButTryToMinimizeReDraws
        'calls
        '   DetermineDataInclusion
        'arguments
        '   adCenterX - absolute coordinates of the center of the block 
        '   adCenterY - absolute coordinates of the center of the block
        '   adZ - z coordinate or the depth of the block.  In random sampling, it typically means which node.
        'changes
        '   adRandomX - the absolute coordinate value
        '   adRandomY - the absolute coordinate value
        'algorithm
        '   defines corners of a block by adding/subtracting half the block length to a center coordinate.
        '   while not exceeding the number of tries, draw a candidate within the block and
        '   check that it falls in the discrete layer and the media polygon.
        '   the first candidate that does is returned; otherwise the center of the block is returned.
        ' Program creates data points on a block only if they fall in the area of concern appropriate to the MARRSIM Region

        Dim lXReposition As Integer
        Dim lYReposition As Integer
        Dim dRandomValue As Double
        Dim pclsErrorReportClass As New clsErrorReport
        Dim dCandidateCoordinateX() As Double
        Dim dCandidateCoordinateY() As Double
        Dim lCoinFlipResult As Integer
        Dim bDataInsideLayersOrMediaPolygon As Boolean
        Dim adCandidateCoordinateZ() As Double
        Dim aDataIsInsideLayersAndMediaPolygons() As Boolean
        Dim bCandidateMeetsAllConstraints As Boolean
        Dim dMinimumXCoordinateAvailableToBlock As Double
        Dim dMaximumXCoordinateAvailableToBlock As Double
        Dim dMinimumYCoordinateAvailableToBlock As Double
        Dim dMaximumYCoordinateAvailableToBlock As Double
        Dim lNumberOfTries As Integer

        ' The block is a square of side adBlockLength centered on the given point.
        dMinimumXCoordinateAvailableToBlock = adCenterX - (adBlockLength / 2)
        dMaximumXCoordinateAvailableToBlock = adCenterX + (adBlockLength / 2)
        dMinimumYCoordinateAvailableToBlock = adCenterY - (adBlockLength / 2)
        dMaximumYCoordinateAvailableToBlock = adCenterY + (adBlockLength / 2)

        bCandidateMeetsAllConstraints = False
        lNumberOfTries = 0

        ' DetermineDataInclusion works on arrays, so the single candidate is held at index 1.
        ReDim dCandidateCoordinateX(1)
        ReDim dCandidateCoordinateY(1)
        ReDim adCandidateCoordinateZ(1)
        ReDim aDataIsInsideLayersAndMediaPolygons(1)
        adCandidateCoordinateZ(1) = adZ

        'DETERMINE WHETHER OR NOT A SAMPLING NODE FALLS IN THE MAJOR AREA OF CONCERN
        ' IF IT DOES, PROVISIONALLY DESIGNATE IT NODE FOR USE.
        Do While (bCandidateMeetsAllConstraints = False And lNumberOfTries < alNumberOfTries)

            lNumberOfTries = lNumberOfTries + 1
            ' -999 means no seed. Any other value is passed to Rnd as its argument for the X draw,
            ' while Y always continues the sequence with Rnd().
            If alSeed <> -999 Then
                dRandomValue = Rnd(alSeed)
            Else
                dRandomValue = Rnd()
            End If
            ' Rnd returns a value in [0, 1), so candidates lie from the minimum corner up to, but
            ' not including, the maximum edge. For example, center 50, length 10 and value 0.3
            ' give 45 + 3 = 48.
            dCandidateCoordinateX(1) = dMinimumXCoordinateAvailableToBlock + dRandomValue * adBlockLength
            dRandomValue = Rnd()
            dCandidateCoordinateY(1) = dMinimumYCoordinateAvailableToBlock + dRandomValue * adBlockLength

            Call DetermineDataInclusion(dCandidateCoordinateX, dCandidateCoordinateY, adCandidateCoordinateZ, aDataIsInsideLayersAndMediaPolygons, acolLayers, aclsMediaData.MediaId, pclsErrorReportClass, False)
            If pclsErrorReportClass.ErrorID = 0 Then
                If aDataIsInsideLayersAndMediaPolygons(1) = True Then
                    bCandidateMeetsAllConstraints = True
                    adRandomX = dCandidateCoordinateX(1)
                    adRandomY = dCandidateCoordinateY(1)
                End If
            End If
            ' The error is cleared after every try so that one failed check does not reject later
            ' candidates.
            pclsErrorReportClass.ErrorID = 0
        Loop
        ' The center used as the fallback is not itself checked against the layers or the media
        ' polygon.
        If bCandidateMeetsAllConstraints = False Then
            adRandomX = adCenterX
            adRandomY = adCenterY
        End If
    End Sub

    ' THIS PROCEDURE STARTS WITH AN INITIAL LIST OF PREVIOUSLY SAMPLED VALUES
    ' FROM FILE AND WALDO THAT ARE NOT NECESSARILY USED IN THE CONTAMINATION
    ' ESTIMATION PROBLEM, BUT ARE ALREADY PLACED WHERE THERE IS CURRENTLY ENOUGH
    ' INFORMATION TO MINIMIZE THE AREA OF CONCERN.  THIS PROCEDURE NOW RANDOMLY
    ' PLACES SAMPLES WITHIN THE LARGEST REMAINING AREA OF CONCERN. THE PROCEDURE
    ' REMOVES THIS ARE OF CONCERN PROCEDURE BY ONE SAMPLE, AND THEN UPDATES
    ' THE NODES IN THE AREA WHERE THEY HAVE INCREASED THE LEVEL OF CONFIDENCE IN HOW
    ' THE NODES ARE CURRENTLY BEING ESTIMATED.
    Friend Sub RandomlyDrawNewSamplePointsToMinimizeAreaOfConcernAndAddThemToListOfActualSampleValues(ByRef adbSADAFile As DAO.Database,
                                                                                                       ByRef alNumberOfSamplesToDraw As Integer,
                                                                                                       ByRef alNumberOfAvailableCandidates As Integer,
                                                                                                       ByRef adTheEstimatedConcentrationValues() As Double,
                                                                                                       ByRef abQualifyingSampleNode() As Boolean,
                                                                                                       ByRef aclsGeospatialParameters As clsGeospatialParameters,
                                                                                                       ByRef alNumberOfRealData As Integer,
                                                                                                       ByRef abCoreSample As Boolean,
                                                                                                       ByRef abMinimumDistanceConstraint As Boolean,
                                                                                                       ByRef adMinimumSeparationDistance As Double,
                                                                                                       ByRef adNewX() As Double,
                                                                                                       ByRef adNewY() As Double,
                                                                                                       ByRef adNewZ() As Double,
                                                                                                       ByRef adNewValue() As Double,
                                                                                                       ByRef alNumberOfSamplePointsDrawn As Integer,
                                                                                                       ByRef aclsErrorReport As clsErrorReport)

        Dim lIndex As Integer
        Dim lCoreIteration As Integer
        Dim bUniqueCandidate As Boolean
        Dim bAvailable() As Boolean
        Dim dXValue() As Double
        Dim dYValue() As Double
        Dim dZValue() As Double
        Dim dValue() As Double
        Dim dTempValue As Double
        Dim dTempXValue As Double
        Dim dTempYValue As Double
        Dim dTempZValue As Double
        Dim lSamplesDrawn As Integer
        Dim lNumberOfSamplesInTheCore As Integer
        Dim lUpperBoundOfBooleanArray As Integer
        Dim lGridCellIndex As Integer
        Dim lYReposition As Integer
        Dim lXReposition As Integer
        Dim lZReposition As Integer
        Dim lNumberOfNewSamplesAddedToList As Integer
        Dim lIterationCount As Integer
        Dim lSamplesIterations As Integer
        Dim pclsLayers As colLayer
        Dim pclsGridDefinition As clsGridDefinition

        lSamplesDrawn = 0
        ' The grid arrays are indexed from 1 to UBound. Every cell index built below, up to
        ' NumberOfX * NumberOfY * Layers.Count, must fall inside them.
        lUpperBoundOfBooleanArray = UBound(abQualifyingSampleNode)

        ' Works on a copy so that disqualifying nodes leaves the caller's abQualifyingSampleNode
        ' unchanged. Element 0 is not copied.
        ReDim bAvailable(lUpperBoundOfBooleanArray)
        For lIterationCount = 1 To lUpperBoundOfBooleanArray
            bAvailable(lIterationCount) = abQualifyingSampleNode(lIterationCount)
        Next
        'this bAvailable() no longer records areas of concern for contamination. instead, 
        '   it records areas of great enough uncertainty than samples are desired to be 
        '   inspected for contaminantion there.

        Do While lSamplesDrawn < alNumberOfSamplesToDraw

            lXReposition = GetRandomInt(1, aclsGeospatialParameters.GridDefinition.NumberOfX)
            lYReposition = GetRandomInt(1, aclsGeospatialParameters.GridDefinition.NumberOfY)
            lZReposition = GetRandomInt(1, aclsGeospatialParameters.Layers.Count)
            ' Uses the same layer, row and column cell numbering as
            ' PopulateCoreSampleWithEstimatedValues.
            lGridCellIndex = (((lZReposition - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY) + ((lYReposition - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX) + lXReposition)

            lNumberOfSamplesInTheCore = 0

            If bAvailable(lGridCellIndex) And adTheEstimatedConcentrationValues(lGridCellIndex) <> -1.0E+20 Then
                ' This is the cell center. For example, with Xbegin 0 and XSize 10, column 3 gives
                ' 0 + 20 + 5 = 25, which the conversion in PopulateCoreSampleWithEstimatedValues
                ' maps back to column 3.
                dTempXValue = aclsGeospatialParameters.GridDefinition.Xbegin + ((lXReposition - 1) * aclsGeospatialParameters.GridDefinition.XSize) + (aclsGeospatialParameters.GridDefinition.XSize / 2)
                dTempYValue = aclsGeospatialParameters.GridDefinition.Ybegin + ((lYReposition - 1) * aclsGeospatialParameters.GridDefinition.YSize) + (aclsGeospatialParameters.GridDefinition.YSize / 2)
                ' Layers are looked up by the layer number as a string key.
                dTempZValue = aclsGeospatialParameters.Layers(CStr(lZReposition)).VerticalInterpolationPoint
                dTempValue = adTheEstimatedConcentrationValues(lGridCellIndex)

                If abCoreSample = True Then
                    pclsLayers = aclsGeospatialParameters.Layers
                    Call CalculateVerticalCoreLocationsGivenHorizontalCoordinatesForASingleCore(
                        dTempXValue,
                        dTempYValue,
                        pclsLayers,
                        dXValue,
                        dYValue,
                        dZValue,
                        lNumberOfSamplesInTheCore)
                    ' The core call can shrink lNumberOfSamplesInTheCore to zero when none of the
                    ' core's cells has an estimate. Then nothing is added, but the draw still
                    ' counts.
                    Call PopulateCoreSampleWithEstimatedValues(lNumberOfSamplesInTheCore, aclsGeospatialParameters, dXValue, dYValue, dZValue, dValue, adTheEstimatedConcentrationValues)
                Else
                    ' dXValue and the other arrays may still be longer from an earlier core. Only
                    ' index 1 is read because the count is 1.
                    lNumberOfSamplesInTheCore = 1
                    ReDim Preserve dXValue(lNumberOfSamplesInTheCore)
                    ReDim Preserve dYValue(lNumberOfSamplesInTheCore)
                    ReDim Preserve dZValue(lNumberOfSamplesInTheCore)
                    ReDim Preserve dValue(lNumberOfSamplesInTheCore)
                    dXValue(lNumberOfSamplesInTheCore) = dTempXValue
                    dYValue(lNumberOfSamplesInTheCore) = dTempYValue
                    dZValue(lNumberOfSamplesInTheCore) = dTempZValue
                    dValue(lNumberOfSamplesInTheCore) = dTempValue
                End If
                'IF A COMPOSITE SAMPLE LOCATION ALREADY EXISTS IN WALDO OR IN THE CORE SAMPLE, DON'T PUT IT IN THE LIST AGAIN
                On Error Resume Next
                For lCoreIteration = 1 To lNumberOfSamplesInTheCore
                    bUniqueCandidate = True
                    ' Compares against every real sample plus the new ones added so far, so
                    ' adNewX, adNewY and adNewZ must already hold alNumberOfRealData entries from
                    ' index 1. Equality is exact, so only identical coordinates count as
                    ' duplicates.
                    For lSamplesIterations = 1 To (alNumberOfRealData + lNumberOfNewSamplesAddedToList)
                        If dXValue(lCoreIteration) = adNewX(lSamplesIterations) Then
                            If dYValue(lCoreIteration) = adNewY(lSamplesIterations) Then
                                If dZValue(lCoreIteration) = adNewZ(lSamplesIterations) Then
                                    bUniqueCandidate = False
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    On Error Resume Next
                    If bUniqueCandidate = True Then
                        lNumberOfNewSamplesAddedToList = lNumberOfNewSamplesAddedToList + 1
                        ' New points go after the real data. For example, with 5 real samples and
                        ' 2 already added, the next point goes to index 8.
                        ReDim Preserve adNewX(alNumberOfRealData + lNumberOfNewSamplesAddedToList)
                        ReDim Preserve adNewY(alNumberOfRealData + lNumberOfNewSamplesAddedToList)
                        ReDim Preserve adNewZ(alNumberOfRealData + lNumberOfNewSamplesAddedToList)
                        ReDim Preserve adNewValue(alNumberOfRealData + lNumberOfNewSamplesAddedToList)
                        adNewX(alNumberOfRealData + lNumberOfNewSamplesAddedToList) = dXValue(lCoreIteration)
                        adNewY(alNumberOfRealData + lNumberOfNewSamplesAddedToList) = dYValue(lCoreIteration)
                        adNewZ(alNumberOfRealData + lNumberOfNewSamplesAddedToList) = dZValue(lCoreIteration)
                        adNewValue(alNumberOfRealData + lNumberOfNewSamplesAddedToList) = dValue(lCoreIteration)
                    End If
                Next
                ' lSamplesDrawn counts drawn locations, not list entries. A core adds one entry
                ' per kept point and a duplicate adds none, so alNumberOfSamplePointsDrawn can
                ' differ from alNumberOfSamplesToDraw.
                lSamplesDrawn = lSamplesDrawn + 1
                'REPEAT THIS UNTIL THE CORRECT NUMBER OF SAMPLES HAVE BEEN DRAWN FOR CONTAMINATION MEASUREMENTS
                ' CHANGE BOOLEAN ARRAY TO SHOW THAT THE AREA OF QUESTION IS NO LONGER AVAILABLE TO BE SAMPLED AGAIN
                ' AND CHANGE THE ESTIMATED RATINGS ACCORDING TO THE LEVEL OF UNCERTAINITY CREATED BY A LARGE DISTANCE OF A PLACED SAMPLE FROM THE ESTIMATED UNCERTAINITY LEVEL

                Call IdentifyNewlyDisqualifiedNodes(aclsGeospatialParameters, bAvailable, dXValue, dYValue, dZValue, abMinimumDistanceConstraint, adMinimumSeparationDistance, alNumberOfAvailableCandidates, aclsErrorReport)
                If aclsErrorReport.ErrorID <> 0 Then
                    Exit Sub
                End If

                ' Stops with ErrorID -1 once fewer candidates remain than samples still needed.
                ' For example, with 10 requested, 7 drawn and 2 candidates left, 2 < 3, so the
                ' message shows and the sub returns. alNumberOfSamplePointsDrawn is set only at
                ' the end, so this exit and the one above leave it unchanged.
                If alNumberOfAvailableCandidates < (alNumberOfSamplesToDraw - lSamplesDrawn) Then
                    MsgBox("With the given sampling constraints, SADA is unable to generate " & alNumberOfSamplesToDraw & " samples for simulation. " &
                           "You will need to lower the number of samples, increase the grid density, or reduce relax the sampling constraints such as " &
                           "minimum separation distance.")
                    aclsErrorReport.ErrorID = -1
                    Exit Sub
                End If
            End If
        Loop
        alNumberOfSamplePointsDrawn = lNumberOfNewSamplesAddedToList
    End Sub

    'This sub is for drawing representative samples. It needs to be distinguished from the same named sub 
    '   used for drawing additional samples 
    Friend Sub RandomlyDrawNodesFromAGrid(ByRef alNumberOfSamplesToTryAndDraw As Integer, ByRef adContourValues() As Double, ByRef abQualifyingSampleNode() As Boolean,
                                          ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adNewX() As Double, ByRef adNewY() As Double,
                                          ByRef adNewZ() As Double, ByRef adNewValue() As Double, ByRef aclsErrorReport As clsErrorReport)
        'called by 
        '   CalculateLocationsOfNewSamplesToReduceAreaOfUncertainty
        '   CreateNewSampleDesign - one of who knows how many alternate methods to creating the new design
        'arguments 
        '   alNumberOfSamplesToTryAndDraw - maximum number of samples to be drawn. (note CalculateLocationsOfNewSamplesToReduceAreaOfUncertainty 
        '       specifies this to be the number of samples to draw rather than the number to try and draw.)
        '   abQualifyingSampleNode() - grid dimension of booleans which document if the nodes are qualified to be sampled.
        '       the qualifying definition could change with different algorithms 
        '   adNewX - carries the real x coordinate of the drawn samples.
        '   adNewY - carries the real y coordinate of the drawn samples.
        '   adNewZ - carries the real z coordinate of the drawn samples.
        '   adNewValue - estimated contamination at the samples
        'changes
        '   alNumberOfSamplesToTryAndDraw creates a signal of success when alNumberOfSamplesToTryAndDraw = 0
        '   abQualifyingSampleNode
        '   adNewX
        '   adNewY
        '   adNewZ
        '   adNewValue
        'algorithm
        '   randomly identify a grid location 
        '   if the location is available - if you haven't already drawn it - then record it as a new sample.
        Dim lCount As Integer
        Dim bUniqueCandidate As Boolean
        Dim bAvailable() As Boolean
        Dim bSuccessfullyGenerated As Boolean
        Dim dXValue(1) As Double
        Dim dYValue(1) As Double
        Dim dZValue(1) As Double
        Dim lSamplesDrawn As Integer
        Dim lUpperBoundOfBooleanArray As Integer
        Dim adNodeIsInsideLayersAndMedia() As Boolean
        Dim lZReposition As Integer
        Dim lXReposition As Integer
        Dim lYReposition As Integer
        Dim dPredictedValue As Double
        Dim lGridCellIndex As Integer
        Dim dTempXCoordinate As Double
        Dim dTempYCoordinate As Double
        Dim dTempZCoordinate As Double
        Dim lGridPointCount As Integer
        Dim dDummyDistance As Double
        Dim lNewSampleIndex As Integer
        Dim bIsOutOfBounds As Boolean
        Dim lDummy As Integer
        Dim lCount2 As Integer
        Dim lUniqueEstimateCount As Integer
        Dim lGridCellToClusterCounter As Integer
        Dim lYAxis As Integer
        Dim lXAxis As Integer
        Dim lZAxis As Integer
        Dim lClusterGridCellIndex As Integer
        Dim dTempStdDev As Double
        Dim dTempAverage As Double
        Dim dNumberOfNodesToAverage As Double
        Dim lGridCellCounter As Integer
        Dim dTempValue As Double
        Dim lNumberOfClustersAboveMinimumConstrained As Integer
        Dim bAClusterHasBeenFound As Boolean
        Dim lArraySize As Integer
        Dim bOutOfBounds As Boolean
        Dim bFalse As Boolean
        Dim dMinimumSeparationDistance As Double
        Dim dValue As Double

        lSamplesDrawn = 0
        lUpperBoundOfBooleanArray = UBound(abQualifyingSampleNode)
        ' Works on a copy so that the caller's abQualifyingSampleNode is not changed.
        ReDim bAvailable(lUpperBoundOfBooleanArray)
        For lCount = 1 To lUpperBoundOfBooleanArray
            bAvailable(lCount) = abQualifyingSampleNode(lCount)
        Next

        'Assesses which nodes are available for sampling using initial available nodes.
        'When all available spots get sampled, quit trying
        bSuccessfullyGenerated = False
        If CountDrawableNodes(bAvailable, adContourValues) = 0 Then
            Exit Sub
        End If
        ' Ends when alNumberOfSamplesToTryAndDraw samples are drawn, when no drawable node
        ' remains, or on an error from IdentifyNewlyDisqualifiedNodes. Draws that hit unusable
        ' cells are simply repeated.
        Do While lSamplesDrawn < alNumberOfSamplesToTryAndDraw Or bSuccessfullyGenerated = True

            lXReposition = GetRandomInt(1, aclsGeospatialParameters.GridDefinition.NumberOfX)
            lYReposition = GetRandomInt(1, aclsGeospatialParameters.GridDefinition.NumberOfY)
            lZReposition = GetRandomInt(1, aclsGeospatialParameters.Layers.Count)
            lGridCellIndex = (((lZReposition - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY) + ((lYReposition - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX) + lXReposition)

            ' The scan below can only clear this flag, so stale coordinates left in dXValue by an
            ' earlier draw never add a sample.
            bUniqueCandidate = False
            If adContourValues(lGridCellIndex) <> -1.0E+20 Then
                If bAvailable(lGridCellIndex) = True Then
                    dXValue(1) = aclsGeospatialParameters.GridDefinition.Xbegin + ((lXReposition - 1) * aclsGeospatialParameters.GridDefinition.XSize) + (aclsGeospatialParameters.GridDefinition.XSize / 2)
                    dYValue(1) = aclsGeospatialParameters.GridDefinition.Ybegin + ((lYReposition - 1) * aclsGeospatialParameters.GridDefinition.YSize) + (aclsGeospatialParameters.GridDefinition.YSize / 2)
                    dZValue(1) = aclsGeospatialParameters.Layers(CStr(lZReposition)).VerticalInterpolationPoint
                    bUniqueCandidate = True
                End If
            End If
            ' Exact coordinate match against every sample drawn so far.
            For lCount = 1 To lSamplesDrawn
                If dXValue(1) = adNewX(lCount) Then
                    If dYValue(1) = adNewY(lCount) Then
                        If dZValue(1) = adNewZ(lCount) Then
                            bUniqueCandidate = False
                        End If
                    End If
                End If
            Next

            If bUniqueCandidate = True Then
                lSamplesDrawn = lSamplesDrawn + 1
                ' The output arrays are refilled from index 1 and resized to the number drawn, so
                ' the caller's earlier contents are lost.
                ReDim Preserve adNewX(lSamplesDrawn)
                ReDim Preserve adNewY(lSamplesDrawn)
                ReDim Preserve adNewZ(lSamplesDrawn)
                ReDim Preserve adNewValue(lSamplesDrawn)
                adNewX(lSamplesDrawn) = dXValue(1)
                adNewY(lSamplesDrawn) = dYValue(1)
                adNewZ(lSamplesDrawn) = dZValue(1)
                lGridCellIndex = (((lZReposition - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY) + ((lYReposition - 1) * aclsGeospatialParameters.GridDefinition.NumberOfX) + lXReposition)
                adNewValue(lSamplesDrawn) = adContourValues(lGridCellIndex)

                ' Passes False and 0 so that no minimum separation applies. lDummy receives the
                ' candidate count, which is not used here.
                Call IdentifyNewlyDisqualifiedNodes(aclsGeospatialParameters, bAvailable, dXValue, dYValue, dZValue, False, 0, lDummy, aclsErrorReport)
                If aclsErrorReport.ErrorID <> 0 Then
                    Exit Do
                End If
                If CountDrawableNodes(bAvailable, adContourValues) = 0 Then
                    Exit Do
                End If

                If alNumberOfSamplesToTryAndDraw = 0 Then
                    bSuccessfullyGenerated = True
                End If
            End If
        Loop
    End Sub

    ' Counts the nodes that are still available and have an estimate.
    Private Function CountDrawableNodes(ByRef abAvailable() As Boolean, ByRef adContourValues() As Double) As Integer
        Dim lNode As Integer
        Dim lCount As Integer
        lCount = 0
        For lNode = 1 To Min(UBound(abAvailable), UBound(adContourValues))
            If abAvailable(lNode) And adContourValues(lNode) <> -1.0E+20 Then
                lCount = lCount + 1
            End If
        Next
        Return lCount
    End Function

    ' THIS PROCEDURE GENERATES A RANDOM SAMPLE DESIGN ACROSS THE ENTIRE FACILITY.
    ' IT IS INTENDED TO BE RUN MULTIPLE TIMES IN AN ANALYSIS, WITH ALL OF THE COORDINATE
    ' VALUES FROM EACH ITERATION BEING PASSED FROM ITERATION TO ITERATION, WITH EACH ITERATION HAVING
    ' ITS RANDOM NODE SELECTOR STARTING AT THE ORIGINAL SEED VALUE.  THAS EACH OF THE RANDOM DESIGN MEMBERS
    ' SHOULD BE THE SAME (ASSUMING SEVERAL RANDOM GENERATED SAMPLES WITH THE SAME SEED VALUE ARE DRAWN).
    '
    ' REVISED JUNE 2000 TO ADD VERTICAL RANDOMNESS AS WELL AS HORIZONTAL RANDOMNESS
    ' REVISED AUGUST 2004 TO REMOVE THE Z SPECIFICATION FROM A SAMPLING PEIM. Z IS NOW RANDOM ACROSS ALL LAYERS.
    Friend Sub RandomSampleDesign(ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef alNumPoints As Integer,
                                  ByRef adXmin As Double, ByRef adXmax As Double, ByRef adYmin As Double, ByRef adYmax As Double, ByRef acolLayers As colLayer,
                                  ByRef abCoreDesign As Boolean, ByRef asnlSeed As Single)
        Dim lPointCount As Integer
        Dim bDontUseNode As Boolean
        Dim bIsOutOfBounds As Boolean
        Dim lCor As Integer
        Dim clsCurrentLayer As clsLayer
        Dim pclsSADAConstants As New clsSADAConstants
        Dim pXcoordinate() As Double
        Dim pYcoordinate() As Double
        Dim pZcoordinate() As Double
        Dim dTempXCoor As Double
        Dim dTempYCoor As Double
        Dim dTempZCoor As Double
        Dim lPointCount2 As Integer
        Dim lNumberOfSamplesInTheCore As Integer
        Dim lNumberOfPointsFound As Integer

        Dim strMsg As String
        Dim seed As Single
        Dim asnlCalculatedSeed As Single

        ' Rnd with a negative argument reseeds the generator, so the same asnlSeed always gives
        ' the same design. With -999 the seed is drawn from the current generator instead, in the
        ' range -99 to 0. For example, Rnd() of 0.437 gives -43.
        If asnlSeed = -999 Then
            asnlCalculatedSeed = -1 * Int(100 * Rnd())
        Else
            asnlCalculatedSeed = -1 * Abs(asnlSeed)
        End If
        ' The returned value is not used; the call is made only to reseed.
        seed = Rnd(asnlCalculatedSeed)

        lPointCount = 0
        lNumberOfPointsFound = 0
        ' lPointCount counts accepted horizontal locations. In a core design each one adds one
        ' entry per core point, so the output arrays can be longer than alNumPoints. For example,
        ' 5 locations with 4-point cores give 20 entries.
        Do While lPointCount < alNumPoints
            dTempXCoor = Rnd()
            ' X and Y are uniform over [min, max), because Rnd returns values in [0, 1). Z is
            ' uniform over the layers' vertical range.
            dTempXCoor = dTempXCoor * (adXmax - adXmin) + adXmin
            dTempYCoor = Rnd()
            dTempYCoor = dTempYCoor * (adYmax - adYmin) + adYmin
            dTempZCoor = Rnd() * (acolLayers.VerticalMaximum - acolLayers.VerticalMinimum) + acolLayers.VerticalMinimum
            'Need to identify the layer that will be interpolated.
            For Each clsCurrentLayer In acolLayers
                If clsCurrentLayer.Interpolate = True Then
                    If clsCurrentLayer.PointIsInTheLayer(dTempZCoor) = True Then
                        'Need to see if it is on the plume; if it is, create it. Otherwise, keep looking.
                        If IsAnIncludedPointBasedOnCurrentPolygonStructures(dTempYCoor, dTempXCoor, clsCurrentLayer.PolygonLevel) Then
                            lPointCount = lPointCount + 1
                            If abCoreDesign Then
                                Call CalculateVerticalCoreLocationsGivenHorizontalCoordinatesForASingleCore(dTempXCoor, dTempYCoor, acolLayers, pXcoordinate, pYcoordinate, pZcoordinate, lNumberOfSamplesInTheCore)
                                ReDim Preserve adNewX(lNumberOfPointsFound + lNumberOfSamplesInTheCore)
                                ReDim Preserve adNewY(lNumberOfPointsFound + lNumberOfSamplesInTheCore)
                                ReDim Preserve adNewZ(lNumberOfPointsFound + lNumberOfSamplesInTheCore)
                                ' Core points are appended after those already found. For example,
                                ' with 6 found and a 3-point core, indices 7 to 9 take core points
                                ' 1 to 3.
                                For lPointCount2 = lNumberOfPointsFound + 1 To lNumberOfPointsFound + lNumberOfSamplesInTheCore
                                    adNewX(lPointCount2) = pXcoordinate(lPointCount2 - lNumberOfPointsFound)
                                    adNewY(lPointCount2) = pYcoordinate(lPointCount2 - lNumberOfPointsFound)
                                    adNewZ(lPointCount2) = pZcoordinate(lPointCount2 - lNumberOfPointsFound)
                                Next
                                lNumberOfPointsFound = lNumberOfPointsFound + lNumberOfSamplesInTheCore
                            Else
                                lNumberOfPointsFound = lNumberOfPointsFound + 1
                                ' adNewX, adNewY and adNewZ are refilled from index 1, so the
                                ' caller's earlier contents are overwritten.
                                ReDim Preserve adNewX(lNumberOfPointsFound)
                                ReDim Preserve adNewY(lNumberOfPointsFound)
                                ReDim Preserve adNewZ(lNumberOfPointsFound)
                                adNewX(lNumberOfPointsFound) = dTempXCoor
                                adNewY(lNumberOfPointsFound) = dTempYCoor
                                ' The stored Z is the layer's interpolation point, not the random
                                ' Z, which only chooses the layer.
                                adNewZ(lNumberOfPointsFound) = clsCurrentLayer.VerticalInterpolationPoint
                            End If
                        End If
                    End If
                End If
            Next
        Loop
    End Sub

    ''' <summary>
    ''' Asks the design questions and computes a design as a check. The computed coordinates and
    ''' count are local and are discarded on return.
    ''' </summary>
    Friend Sub MARSSIMSampleDesignQuickCheck(ByRef adbSADAFile As DAO.Database, ByRef aclsCurrentHTMLReport As clsHTMLReport,
                                             ByRef aclsErrorReport As clsErrorReport, ByRef aclsDataSpatialExtent As clsDataSpatialExtent,
                                             ByRef acolLayers As colLayer, ByVal aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign)

        ' this sub is called when the Create MARSSIM Sample Design menu choice is initially selected before the HotSpotProbe data is located

        Dim pclsMARSSIMSampleDesignTest As New clsMARSSIMSampleDesign
        Dim pclsErrorReportLocal As New clsErrorReport
        Dim dNewXdouble() As Double
        Dim dNewYdouble() As Double
        Dim dNewZLayer() As Double
        Dim lNumberOfSamplesNeeded As Integer
        Dim bCancelButtonPushed As Boolean
        Dim midSampleLocation As Double
        Dim MARSSIMMapRegionIndex As Integer
        Dim pfrmMarssimQuickCheckQuestions As New frmMARSSIMQuickCheckQuestions

        ' An unexpected error jumps to L0 and is recorded there. L0 falls through to L1, which
        ' replaces the caller's report with a copy of the local one and displays it.
        On Error GoTo L0
        Call pclsErrorReportLocal.PrepareMeAsLocalErrorReport(aclsErrorReport, "MARSSIMSampleDesignQuickCheck")
        aclsMARSSIMSampleDesign.MARSSIMDesignWasLocked = False 'a flaw in the aclsMARSSIMSampleDesign object's logic always locks out this first design iteration. Use this kluge to correct that flaw here.

        pfrmMarssimQuickCheckQuestions.ShowTheForm(aclsMARSSIMSampleDesign, bCancelButtonPushed, mclsSADAConstants, gfrmTheMainForm)
        If bCancelButtonPushed = True Then
            ' Cancel goes through L1, so the user-canceled message is displayed.
            pclsErrorReportLocal.ErrorID = pclsErrorReportLocal.ErrorConstants.UserCanceled
            pclsErrorReportLocal.ErrorDescription = "User canceled."
            GoTo L1
        End If

        Call CalculateMARSSIMSampleDesign(adbSADAFile, aclsDataSpatialExtent, aclsMARSSIMSampleDesign, acolLayers,
                                          dNewXdouble, dNewYdouble, dNewZLayer, lNumberOfSamplesNeeded,
                                          aclsCurrentHTMLReport, pclsErrorReportLocal, False)

        ' On normal completion the caller's report is left as it was and nothing is displayed.
        ' Errors recorded by CalculateMARSSIMSampleDesign are copied and shown through L1.
        If pclsErrorReportLocal.ThereAreErrors Then GoTo L1
        Exit Sub
L0:
        'unexplained error encountered 
        Call pclsErrorReportLocal.SetMyErrorProperties(Err())
L1:
        aclsErrorReport = pclsErrorReportLocal.Clone()
        Call aclsErrorReport.DisplayErrorMessage()
    End Sub

    ''' <summary>
    ''' Asks the design questions and computes a design. It then lets the user choose data and tests
    ''' that data for an elevated area.
    ''' </summary>
    Friend Sub MARSSIMQuickCheck_DesignAndTest(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef acolHTMLReports As colHTMLReports,
        ByRef aclsErrorReport As clsErrorReport, ByRef aclsDataSpatialExtent As clsDataSpatialExtent, ByRef acolLayers As colLayer,
        ByVal aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef aclsSADAConstants As clsSADAConstants, ByRef afrmOwner As Form)

        Dim pclsMARSSIMSampleDesignTest As New clsMARSSIMSampleDesign
        Dim pclsErrorReportLocal As New clsErrorReport
        Dim dMidXArray() As Double
        Dim dMidYArray() As Double
        Dim dMidZArray() As Double
        Dim lNumberOfDesignSamples As Integer
        Dim lMidNumberOfSamples As Integer
        Dim bUserCancelled As Boolean
        Dim lLowDataArraySize As Integer
        Dim lHiDataArraySize As Integer
        Dim midSampleLocation As Double
        Dim MARSSIMMapRegionIndex As Integer
        Dim bDataGatheringSucceeded As Boolean
        Dim pfrmMarssimQuickCheckQuestions As New frmMARSSIMQuickCheckQuestions
        Dim pfrmMARSSIMQuickDataChoice As frmMARSSIMQuickDataChoice
        Dim bDataChoiceWasMade As Boolean

        On Error GoTo L0
        Call pclsErrorReportLocal.PrepareMeAsLocalErrorReport(aclsErrorReport, "MARSSIMQuickCheck_DesignAndTest")

        aclsMARSSIMSampleDesign.MARSSIMDesignWasLocked = False 'a flaw in the aclsMARSSIMSampleDesign object's logic always locks out this first design iteration. Use this kluge to correct that flaw here.

        pfrmMarssimQuickCheckQuestions.ShowTheForm(aclsMARSSIMSampleDesign, bUserCancelled, mclsSADAConstants, gfrmTheMainForm)
        If bUserCancelled = True Then
            pclsErrorReportLocal.ErrorID = pclsErrorReportLocal.ErrorConstants.UserCanceled
            pclsErrorReportLocal.ErrorDescription = "User canceled."
            GoTo L1
        End If

        Call CalculateMARSSIMSampleDesign(aclsDataQueryTools.SADAFile, aclsDataSpatialExtent, aclsMARSSIMSampleDesign,
                                          acolLayers, dMidXArray, dMidYArray, dMidZArray, lNumberOfDesignSamples, acolHTMLReports.CurrentHTMLReport, pclsErrorReportLocal, False)
        ' The data choice and the elevated-area test run only when the design produced no errors.
        ' Otherwise those errors are copied and shown through L1.
        If pclsErrorReportLocal.NoErrors Then

            pfrmMARSSIMQuickDataChoice = New frmMARSSIMQuickDataChoice
            pfrmMARSSIMQuickDataChoice.ShowTheForm(aclsDataQueryTools, lMidNumberOfSamples, MARSSIMMapRegionIndex, aclsSADAConstants, bDataChoiceWasMade, (aclsMARSSIMSampleDesign.StatisticalTest = 2), afrmOwner)
            If bDataChoiceWasMade Then
                Call DetectAMARSSIMElevatedArea(aclsDataQueryTools, aclsMARSSIMSampleDesign, lMidNumberOfSamples, MARSSIMMapRegionIndex,
                                                aclsDataQueryTools.ContaminantNames, acolLayers, acolHTMLReports.CurrentReportDirectory, acolHTMLReports.CurrentWorkingReportName, bDataChoiceWasMade)
            End If
            ' A declined data choice, or bDataChoiceWasMade still False after the test, is
            ' reported as General Error.
            If bDataChoiceWasMade = False Then
                pclsErrorReportLocal.ErrorID = pclsErrorReportLocal.ErrorConstants.GeneralError
                pclsErrorReportLocal.ErrorDescription = "General Error"
                GoTo L1
            End If
        Else
            GoTo L1
        End If

        Exit Sub
L0:
        Call pclsErrorReportLocal.SetMyErrorProperties(Err())
L1:
        ' Clone replaces the caller's object, because aclsErrorReport is passed ByRef.
        aclsErrorReport = pclsErrorReportLocal.Clone()
        Call aclsErrorReport.DisplayErrorMessage()
    End Sub

    ''' <summary>
    ''' Runs the same data choice and elevated-area test without computing a design.
    ''' </summary>
    Friend Sub MARSSIMQuickTest(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef acolHTMLReports As colHTMLReports,
                                ByRef aclsErrorReport As clsErrorReport, ByRef aclsDataSpatialExtent As clsDataSpatialExtent,
                                ByRef acolLayers As colLayer, ByVal aclsMARSSIMSampleDesign As clsMARSSIMSampleDesign,
                                ByRef aclsSADAConstants As clsSADAConstants, ByRef afrmOwner As Form)

        Dim pfrmMarssimQuickTestQuestions As New frmMARSSIMQuickTestQuestions
        Dim pclsMARSSIMSampleDesignTest As New clsMARSSIMSampleDesign
        Dim pclsErrorReportLocal As New clsErrorReport
        Dim dMidXArray() As Double
        Dim dMidYArray() As Double
        Dim dMidZArray() As Double
        Dim lMidNumberOfSamples As Integer
        Dim bUserCancelled As Boolean
        Dim lLowDataArraySize As Integer
        Dim lHiDataArraySize As Integer
        Dim midSampleLocation As Double
        Dim MARSSIMMapRegionIndex As Integer
        Dim bDataGatheringSucceeded As Boolean
        Dim pfrmMarssimQuickCheckQuestions As New frmMARSSIMQuickCheckQuestions
        Dim pfrmMARSSIMQuickDataChoice As frmMARSSIMQuickDataChoice
        Dim bDataChoiceWasMade As Boolean

        On Error GoTo L0
        Call pclsErrorReportLocal.PrepareMeAsLocalErrorReport(aclsErrorReport, "MARSSIMQuickTest")

        pfrmMarssimQuickTestQuestions = New frmMARSSIMQuickTestQuestions
        Call pfrmMarssimQuickTestQuestions.ShowTheForm(aclsMARSSIMSampleDesign, bUserCancelled, aclsSADAConstants, afrmOwner)
        ' Cancel here returns silently, without the user-canceled report that the other two
        ' quick-check subs give.
        If bUserCancelled Then
            Exit Sub
        End If

        pfrmMARSSIMQuickDataChoice = New frmMARSSIMQuickDataChoice
        Call pfrmMARSSIMQuickDataChoice.ShowTheForm(aclsDataQueryTools, lMidNumberOfSamples, MARSSIMMapRegionIndex, aclsSADAConstants, bDataChoiceWasMade, (aclsMARSSIMSampleDesign.StatisticalTest = 2), afrmOwner)

        If bDataChoiceWasMade Then
            Call DetectAMARSSIMElevatedArea(aclsDataQueryTools, aclsMARSSIMSampleDesign, lMidNumberOfSamples, MARSSIMMapRegionIndex, aclsDataQueryTools.ContaminantNames, acolLayers, acolHTMLReports.CurrentReportDirectory, acolHTMLReports.CurrentWorkingReportName, bDataChoiceWasMade)
        End If
        If bDataChoiceWasMade = False Then
            pclsErrorReportLocal.ErrorID = pclsErrorReportLocal.ErrorConstants.GeneralError
            pclsErrorReportLocal.ErrorDescription = "General Error"
            GoTo L1
        End If
        Exit Sub
L0:
        Call pclsErrorReportLocal.SetMyErrorProperties(Err())
L1:
        aclsErrorReport = pclsErrorReportLocal.Clone()
        Call aclsErrorReport.DisplayErrorMessage()
    End Sub

End Module
