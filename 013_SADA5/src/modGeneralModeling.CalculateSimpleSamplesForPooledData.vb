' Picks new sample locations on a grid one at a time, each time taking the qualifying node with
' the largest value in a pooled risk derivative map; the module also has helpers for data bounds
' and single-quote detection. The sampling routine first builds inclusion masks and the set of
' qualifying nodes, then calls PooledRiskMap once to fill the derivative map. It then loops: find
' the maximum, break ties with a seeded statistics call, simulate a sample there, append the
' returned points, and drop nodes the new points disqualify. Errors pass through the shared
' clsErrorReport, whose ErrorID is checked after each major call.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Module modGeneralModeling

    ''' <summary>
    ''' Results come back in adNewX/adNewY/adNewZ (one-based, grown per selection),
    ''' adLastSimulatedMap and alNumberofSuccessfulNewSamples. That counter is incremented from
    ''' whatever value the caller passes in, not reset here. abQualifyingNode, adDerivativeMap and
    ''' abIncludeBlock are all read with one linear grid index, where column varies fastest, then
    ''' row, then layer.
    ''' </summary>
    Public Sub CalculateSimpleSamplesForPooledData(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsDataQueryTools As clsDataQueryTools, ByRef alChemicalID As Integer, ByRef aclsRiskParameters As clsRiskParameters, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abThreeDimensional As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef alAnalysisIndexes() As Integer, ByRef alNumberofNewSamples As Integer, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef alNumberOfData As Integer, ByRef asContaminantNames() As String, ByRef abLogTransformed() As Boolean, ByRef acolLayers As colLayer, ByRef acolVariographySets As colVariographySets, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abCoreSample As Boolean, ByRef abMinimumSeparationCriteria As Boolean, ByRef adMinimumSeparationDistance As Double, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef alNewSamplingChoice As Integer, ByRef alNumberofSuccessfulNewSamples As Integer, ByRef aclsSampleDesignParameters As clsSampleDesignParameters, ByRef adLastSimulatedMap() As Double, ByRef abIncludeBlock() As Boolean, ByRef adPointValues() As Double, ByRef abIncludePoint() As Boolean, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgress As frmAdvancedProgress)

        Dim abIncludeNoDataNodes() As Boolean
        Dim adInterpolatedMap() As Double

        Dim adDerivativeMap() As Double

        Dim adTempXData() As Double
        Dim adTempYData() As Double
        Dim adTempZData() As Double

        Dim adNoValues() As Double

        Dim afrmProgress1 As frmProgress

        ' Running count of points already written to adNewX/adNewY/adNewZ; each pass writes its
        ' points just after this offset.
        Dim alNodeCounter As Integer
        Dim alRow As Integer
        Dim alColumn As Integer
        Dim alLayer As Integer
        Dim alArrayIndex As Integer
        Dim alIWork() As Integer
        Dim boolReportStatus As Boolean

        Dim adPooledData() As Double
        Dim adIncludedData() As Double
        Dim adIncludedX() As Double
        Dim adIncludedY() As Double
        Dim adIncludedZ() As Double
        Dim alNumberOfIncludedData As Integer
        Dim alNumberOfIncludedBlocks As Integer
        Dim alNumberOfNewSamplePoints As Integer
        Dim alSelectedIndex As Integer
        ' Number of nodes sharing the current maximum in a scan; only entries 1 to this count of
        ' ladLocalIncludedTie are meaningful.
        Dim alNumberOfTies As Integer

        Dim locconstSADA As New clsSADAConstants

        Dim adSimulation() As Double

        Dim adAllSimulations() As Double

        ' One-based list of linear grid indexes tied at the maximum, rebuilt from scratch whenever
        ' a strictly larger value appears.
        Dim ladLocalIncludedTie() As Integer

        Dim alNumberOfQualifyingNodes As Integer
        Dim abQualifyingNode() As Boolean

        Dim geoINeed As clsGeospatialParameters

        Dim alcounter1 As Integer
        Dim alcounter2 As Integer
        Dim alcounter3 As Integer
        'need to initialize my own variables
        Dim lNumber_of_Layers As Integer
        Dim lNumber_of_Rows As Integer
        Dim lNumber_of_Columns As Integer
        Dim ldxBegin As Double
        Dim ldYBegin As Double
        Dim ldxsize As Double
        Dim ldYsize As Double

        On Error GoTo ErrorHandler

        Dim strLocationHolder As String

        'Record (make a true copy of) the incoming ErrorLocation string. 
        'This is done because the ErrorLocation string that will be 
        'updated and passed through the program as this function executes,
        'should retain its original condition once this function has completed
        'executing.
        strLocationHolder = aclsErrorReport.ErrorLocation

        'Update the ErrorLocation to include the name of this subroutine.
        aclsErrorReport.ErrorLocation = strLocationHolder & "\CalculateSamplesForPooledData"

        ' All grid geometry comes from the geospatial parameters of alChemicalID; the node count
        ' used below is columns times rows times layers.
        lNumber_of_Columns = acolGeospatialParameters.Item(alChemicalID).GridDefinition.NumberOfX
        lNumber_of_Rows = acolGeospatialParameters.Item(alChemicalID).GridDefinition.NumberOfY
        lNumber_of_Layers = acolGeospatialParameters.Item(alChemicalID).Layers.NumberOfLayers
        ldxBegin = acolGeospatialParameters.Item(alChemicalID).GridDefinition.Xbegin
        ldYBegin = acolGeospatialParameters.Item(alChemicalID).GridDefinition.Ybegin
        'Size the last simulated map to the grid.
        ReDim adLastSimulatedMap(lNumber_of_Columns * lNumber_of_Rows * lNumber_of_Layers)
        ldxsize = acolGeospatialParameters.Item(alChemicalID).GridDefinition.XSize
        ldYsize = acolGeospatialParameters.Item(alChemicalID).GridDefinition.YSize
        ' adNoValues is never filled, so it stays all zeros; it is passed as the data values when
        ' the included-point arrays are built, and only their coordinates are used afterwards.
        ReDim adNoValues(alNumberOfData)

        geoINeed = acolGeospatialParameters.Item(alChemicalID)

        Dim stat_Quick As New FSERAv5.Statistics

        ' One entry per layer, from 1 to the layer count, holding that layer's
        ' VerticalInterpolationPoint; the tie breaker receives these as layer positions.
        ReDim adAllSimulations(lNumber_of_Layers)

        For alcounter1 = 1 To lNumber_of_Layers
            adAllSimulations(alcounter1) = geoINeed.Layers.Item(alcounter1).VerticalInterpolationPoint
        Next alcounter1
        ' Fills abIncludeBlock and abIncludeNoDataNodes for this chemical's grid; both masks feed
        ' the qualifying-node step and later calls.
        Call ConfigureSpatialInclusions(13, adX, adY, adZ, acolLayers, acolGeospatialParameters.Item(alChemicalID).GridDefinition, abIncludeBlock, abIncludeNoDataNodes, aclsErrorReport, aclsDataQueryTools.MediaData, 14)

        ' An error from the inclusion step ends the routine at once, leaving ErrorID and
        ' ErrorDescription for the caller.
        If aclsErrorReport.ErrorID <> 0 Then
            If Not afrmProgress1 Is Nothing Then
                afrmProgress1.UnloadTheForm()
            End If
            Exit Sub
        End If

        'The categorical flag is no longer relevant, so pass a value that
        'has no effect in the geostatistics routine.
        Call IdentifyQualifyingSampleNodes(acolGeospatialParameters.Item(alChemicalID), abIncludeBlock, alNumberOfQualifyingNodes, abQualifyingNode, abMinimumSeparationCriteria, alNumberOfData, abUseOnlySelectedDataForInterpolation, adX, adY, adZ, abIncludeNoDataNodes, True, adMinimumSeparationDistance, aclsErrorReport)

        If aclsErrorReport.ErrorID <> 0 Then
            If Not afrmProgress1 Is Nothing Then
                afrmProgress1.UnloadTheForm()
            End If
            Exit Sub
        End If

        ' With no qualifying node there is nothing to pick, so the user is told and control falls
        ' through to the final ErrorLocation restore without selecting any sample.
        If alNumberOfQualifyingNodes <= 0 Then
            MsgBox("Given the conditions of the new sampling scheme, there are no qualifying grid points available to use as new sample locations.")
            If Not afrmProgress1 Is Nothing Then
                afrmProgress1.UnloadTheForm()
            End If

        Else
            ' Sets alNumberOfIncludedData and alIWork from the pooled contaminant selection before
            ' the risk map is built.
            Call BuildThePooledDataChemicalIDArrayForRisk(aclsDataQueryTools.SADAFile, aclsRiskParameters.RadId, aclsRiskParameters.CarcId, alNumberOfMediaContaminants, alMediaTypeContaminantArray, aclsDataQueryTools.MediaData, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, alNumberOfIncludedData, alIWork)

            ReDim adPooledData(alNumberOfIncludedData)
            ' Produces the included coordinate arrays and alNumberOfIncludedBlocks; each pass
            ' appends its new points after this count.
            ProduceArrayOfIncludedPointsFromCompleteSetOfPoints(adNoValues, adX, adY, adZ, abIncludeNoDataNodes, adIncludedData, adIncludedX, adIncludedY, adIncludedZ, abUseOnlySelectedDataForInterpolation, alNumberOfIncludedBlocks, aclsErrorReport)


            'Simulate the sample locations

            alNodeCounter = 0

            ' Computes the pooled risk derivative map once; every selection pass below scans this
            ' map.
            Call PooledRiskMap(aclsResultDocumentation, aclsDataQueryTools, 13, alChemicalID, adX, adY, adZ, asContaminantNames, abUseOnlySelectedDataForInterpolation, acolGeospatialParameters, acolVariographySets, aclsRiskParameters, abContaminantIsIncluded, abContaminantIsRegisteredForCurrentAnalysis, alAnalysisIndexes, adDerivativeMap, abIncludeBlock, adPointValues, abIncludePoint, alNumberOfData, acolLayers, adInterpolatedMap, boolReportStatus, abLogTransformed, aclsRemedialDesign, aclsErrorReport, afrmProgress, aStatusBar, "")

            If aclsErrorReport.ErrorID <> 0 Then
                If Not afrmProgress1 Is Nothing Then
                    afrmProgress1.UnloadTheForm()
                End If
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            ' adLastSimulatedMap gets a copy of the derivative map as it was before any new sample
            ' was chosen, over indexes 1 to the node count.
            For alcounter1 = 1 To (lNumber_of_Columns * lNumber_of_Rows * lNumber_of_Layers)
                adLastSimulatedMap(alcounter1) = adDerivativeMap(alcounter1)
            Next alcounter1

            ' One pass per requested sample; a pass can end the routine early when no qualifying
            ' nodes remain.
            For alcounter3 = 1 To alNumberofNewSamples

                Dim maxDerivative As Double
                ' Starting at -1E20 lets the first qualifying node with any value at or above it
                ' become the initial maximum.
                maxDerivative = -1 * 10 ^ 20
                alArrayIndex = 0

                ' The loop order defines the linear index. For a grid of 10 columns and 5 rows,
                ' layer 2, row 3, column 4 gets index 50 + 20 + 4 = 74.
                For alcounter1 = 1 To lNumber_of_Layers
                    For alcounter2 = 1 To lNumber_of_Rows
                        For alColumn = 1 To lNumber_of_Columns
                            alArrayIndex = alArrayIndex + 1
                            If abQualifyingNode(alArrayIndex) Then

                                ' A strictly larger value restarts the tie list with this node,
                                ' and an equal value appends it, so every node sharing the maximum
                                ' is collected in scan order.
                                If maxDerivative <= adDerivativeMap(alArrayIndex) Then
                                    If maxDerivative < adDerivativeMap(alArrayIndex) Then
                                        maxDerivative = adDerivativeMap(alArrayIndex)
                                        alNumberOfTies = 1
                                        ReDim ladLocalIncludedTie(alNumberOfTies)
                                        ladLocalIncludedTie(1) = alArrayIndex
                                    Else
                                        alNumberOfTies = alNumberOfTies + 1
                                        ReDim Preserve ladLocalIncludedTie(alNumberOfTies)
                                        ladLocalIncludedTie(alNumberOfTies) = alArrayIndex
                                    End If
                                End If
                            End If
                        Next alColumn
                    Next alcounter2
                Next alcounter1
                If alNumberOfTies > 1 Then
                    ' Adding the pass number to TieBreakerSeed gives each pass its own seed: a
                    ' seed of 100 becomes 101 for the first sample and 102 for the second.
                    Call stat_Quick.SampleDesignFindAWinner3D(aclsSampleDesignParameters.TieBreaker, ladLocalIncludedTie, abIncludeBlock, geoINeed.GridDefinition.NumberOfX, geoINeed.GridDefinition.NumberOfY, adAllSimulations, geoINeed.GridDefinition.XSize, geoINeed.GridDefinition.YSize, geoINeed.GridDefinition.Xbegin, geoINeed.GridDefinition.Ybegin, adIncludedX, adIncludedY, adIncludedZ, aclsSampleDesignParameters.TieBreakerSeed + alcounter3, alSelectedIndex)
                Else
                    ' With a single maximum node there is no tie to break, so it is taken
                    ' directly.
                    alSelectedIndex = ladLocalIncludedTie(1)

                End If
                'Convert the selected array index to its row, column and layer.
                Call CalculateRowColumnAndLayerGivenArrayIndex(alSelectedIndex, lNumber_of_Columns, lNumber_of_Rows, alRow, alColumn, alLayer)
                ' Simulates a sample at the chosen row, column and layer.
                ' alNumberOfNewSamplePoints and the adTemp arrays return the points produced, and
                ' one selection may produce several.
                Call SimulateASampleOnAGrid(aclsResultDocumentation, aclsStoredModelResults, aclsDataQueryTools, adDerivativeMap, 14, geoINeed, acolVariographySets, abLogTransformed(alChemicalID), abThreeDimensional, alRow, alColumn, alLayer, abCoreSample, abIncludeBlock, adIncludedX, adIncludedY, adIncludedZ, adIncludedData, False, True, alNumberOfNewSamplePoints, adTempXData, adTempYData, adTempZData, adSimulation, aclsErrorReport, alChemicalID, afrmProgress)

                ' Both coordinate sets grow by the number of new points before the copy loop
                ' writes them. A first pass returning 3 points fills adNewX 1 to 3, and a second
                ' returning 1 point fills entry 4.
                ReDim Preserve adNewX(alNodeCounter + alNumberOfNewSamplePoints)
                ReDim Preserve adNewY(alNodeCounter + alNumberOfNewSamplePoints)
                ReDim Preserve adNewZ(alNodeCounter + alNumberOfNewSamplePoints)

                ReDim Preserve adIncludedX(alNumberOfIncludedBlocks + alNumberOfNewSamplePoints)
                ReDim Preserve adIncludedY(alNumberOfIncludedBlocks + alNumberOfNewSamplePoints)
                ReDim Preserve adIncludedZ(alNumberOfIncludedBlocks + alNumberOfNewSamplePoints)

                ' alRow is reused here as a point counter; its grid-row value is no longer needed
                ' once the simulation call has run.
                For alRow = 1 To alNumberOfNewSamplePoints
                    adIncludedX(alNumberOfIncludedBlocks + alRow) = adTempXData(alRow)
                    adIncludedY(alNumberOfIncludedBlocks + alRow) = adTempYData(alRow)
                    adIncludedZ(alNumberOfIncludedBlocks + alRow) = adTempZData(alRow)

                    adNewX(alNodeCounter + alRow) = adTempXData(alRow)
                    adNewY(alNodeCounter + alRow) = adTempYData(alRow)
                    adNewZ(alNodeCounter + alRow) = adTempZData(alRow)
                Next alRow

                ' Advancing the included count makes later simulations and tie breaks treat the
                ' newly added points as part of the data.
                alNumberOfIncludedBlocks = alNumberOfIncludedBlocks + alNumberOfNewSamplePoints

                alNumberofSuccessfulNewSamples = alNumberofSuccessfulNewSamples + 1

                alNodeCounter = alNodeCounter + alNumberOfNewSamplePoints

                ' Removes nodes that the new points rule out and lowers alNumberOfQualifyingNodes,
                ' so the next scan skips them.
                Call IdentifyNewlyDisqualifiedNodes(geoINeed, abQualifyingNode, adTempXData, adTempYData, adTempZData, abMinimumSeparationCriteria, adMinimumSeparationDistance, alNumberOfQualifyingNodes, aclsErrorReport)

                If aclsErrorReport.ErrorID <> 0 Then
                    If Not afrmProgress1 Is Nothing Then
                        afrmProgress1.UnloadTheForm()
                    End If
                    Exit Sub
                End If

                ' Running out of qualifying nodes only matters before the last requested sample;
                ' on the final pass the loop just ends. Earlier, the user is told how many
                ' locations were found, ErrorLocation is restored, and the routine returns with
                ' the coordinates gathered so far.
                If alNumberOfQualifyingNodes = 0 Then
                    If alNumberOfQualifyingNodes = 0 And Not (alcounter3 = alNumberofNewSamples) Then
                        MsgBox("Given the conditions of the new sampling scheme, there are no more qualifying grid points available to use as new sample locations. There have been " & alNumberofSuccessfulNewSamples & " sample location(s) identified.")
                        If Not afrmProgress1 Is Nothing Then
                            afrmProgress1.UnloadTheForm()
                        End If
                        aclsErrorReport.ErrorLocation = strLocationHolder
                        Exit Sub

                    End If

                End If
            Next alcounter3

        End If

        '==================================================================================
        'Before leaving, restore the original ErrorLocation string to the
        'error reporting object.
        aclsErrorReport.ErrorLocation = strLocationHolder

        Exit Sub

' A runtime error anywhere above lands here; its number and description are copied into the error
' report, and ErrorLocation keeps this routine's name appended.
ErrorHandler:
        If Not afrmProgress1 Is Nothing Then
            afrmProgress1.UnloadTheForm()
        End If
        aclsErrorReport.ErrorDescription = VB.Err.Description
        aclsErrorReport.ErrorID = VB.Err.Number
        Exit Sub

    End Sub

    ''' <summary>
    ''' Reads entries 1 to UBound(adX) of each coordinate array, so element 0 is ignored; adY and
    ''' adZ are read at the same indexes and must be at least that long.
    ''' </summary>
    Public Sub CalculateTheSubDataBoundaries(ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef abStartDepthAtZero As Boolean, ByRef adXmin As Double, ByRef adXmax As Double, ByRef adYmin As Double, ByRef adYmax As Double, ByRef adZmin As Double, ByRef adZmax As Double, ByRef abThreeDimensional As Boolean)

        ' ********************************************************************************
        ' DESCRIPTION:
        ' Routine to calculate the sample boundaries of the input data
        ' 
        ' PARAMETERS:
        ' Name          I/O Type        Description
        ' adXmin        Out             X Min
        ' adXmax        Out             X Max
        ' adYmin        Out             Y Min
        ' adYmax        Out             Y Max
        ' adZmin        Out             Z Min
        ' adZmax        Out             Z Max
        ' adX           In              Input data x values
        ' adY           In              Input data y values
        ' adZ           In              Input data z values
        ' abThreeDimensional   In      True if the data are three dimensional
        ' ********************************************************************************

        Dim numberData As Integer
        Dim i As Integer

        On Error Resume Next


        ' These starting values are what the caller gets back when there is no data; with data,
        ' the running comparisons replace them.
        adXmin = 1.0E+20
        adXmax = -1.0E+20
        adYmin = 1.0E+20
        adYmax = -1.0E+20
        adZmin = 1.0E+20
        adZmax = -1.0E+20

        ' UBound on an array that was never dimensioned raises an error; under Resume Next this is
        ' caught and treated as zero data points.
        numberData = VB.UBound(adX, 1)
        If Err.Number > 0 Then
            numberData = 0
            Err.Clear()
        End If

        For i = 1 To numberData
            adXmin = Min(adXmin, adX(i))
            adYmin = Min(adYmin, adY(i))
            adXmax = Max(adXmax, adX(i))
            adYmax = Max(adYmax, adY(i))
            ' For two-dimensional data the Z bounds are not updated and keep their starting
            ' values, unless the next step resets the minimum.
            If abThreeDimensional Then
                adZmin = Min(adZmin, adZ(i))
                adZmax = Max(adZmax, adZ(i))
            End If
        Next i

        ' The Z minimum is forced to 0 even for two-dimensional or empty data.
        If abStartDepthAtZero Then
            adZmin = 0
        End If

    End Sub

    Public Function ContainsSingleQuotes(ByRef asPhrase As String) As Boolean

        ' *********************************************************************
        ' Description:
        ' Function to determine if a string contains a single quote character

        ' Parameters
        ' Name              I/O     Type            Description
        ' asPhrase          In      String          String to look for single quote in

        ' Returns:
        ' True if the phrase contains a single quote

        ' Modification:

        ' Date          Description
        ' Aug 02, 2005  Created
        '
        ' *******************************************************************************
        ' Dimension My variables
        Dim alIndex1 As Integer

        ContainsSingleQuotes = False

        ' An empty phrase gives Len 0, so the loop does not run and the result stays False. For
        ' "it's" the match is found at position 3, and the function returns True at once without
        ' scanning the rest.
        For alIndex1 = 1 To Len(asPhrase)

            If Mid(asPhrase, alIndex1, 1) = "'" Then
                ContainsSingleQuotes = True
                Exit Function
            End If

        Next alIndex1

    End Function

End Module
