Option Explicit On 

Partial Public Class clsCalcContiguousRegions
    ''' <summary>
    ''' These two values index the first dimension of the neighbor tables: face neighbors only, or
    ''' face, edge and corner neighbors.
    ''' </summary>
    Private Const INDEX_DIAGONAL_IS_NOT_NEIGHBOR As Integer = 0
    Private Const INDEX_DIAGONAL_IS_NEIGHBOR As Integer = 1
    Private numberNeighbors(1) As Integer
    ''' <summary>
    ''' Row 0 entries 1 to 6 hold the six face offsets. Row 1 entries 1 to 26 hold all 26
    ''' surrounding offsets. Entry 0 is never filled.
    ''' </summary>
    Private neighbor_i(1, 30), neighbor_j(1, 30), neighbor_k(1, 30) As Object

    Public Sub New()
        setUpLoopArrays()
    End Sub


    Private Sub setUpLoopArrays()
        ' The current code represents diagonal neighbors
        ' (maximum of 8 xy plane neighbors and 2 z plane neighbors).
        numberNeighbors(INDEX_DIAGONAL_IS_NOT_NEIGHBOR) = 6
        ' Entries 1 to 9 of row 1 are the 3 x 3 block in the layer at k + 1, including the one
        ' directly above. Entries 10 to 18 are the same pattern at k - 1. Entries 19 to 26 are the
        ' eight in the same layer.
        numberNeighbors(INDEX_DIAGONAL_IS_NEIGHBOR) = 26
        neighbor_i(0, 1) = 0
        neighbor_j(0, 1) = 0
        neighbor_k(0, 1) = -1
        neighbor_i(0, 2) = -1
        neighbor_j(0, 2) = 0
        neighbor_k(0, 2) = 0
        neighbor_i(0, 3) = 0
        neighbor_j(0, 3) = -1
        neighbor_k(0, 3) = 0
        neighbor_i(0, 4) = 0
        neighbor_j(0, 4) = 1
        neighbor_k(0, 4) = 0
        neighbor_i(0, 5) = 1
        neighbor_j(0, 5) = 0
        neighbor_k(0, 5) = 0
        neighbor_i(0, 6) = 0
        neighbor_j(0, 6) = 0
        neighbor_k(0, 6) = 1
        'for simplicity set up to nine elements and then set last nine to the same
        Dim l As Long
        For l = 1 To 9
            neighbor_k(1, l) = 1
            neighbor_k(1, l + 9) = -1
        Next l
        neighbor_i(1, 1) = -1
        neighbor_j(1, 1) = -1
        neighbor_i(1, 2) = -1
        neighbor_j(1, 2) = 0
        neighbor_i(1, 3) = -1
        neighbor_j(1, 3) = 1
        neighbor_i(1, 4) = 0
        neighbor_j(1, 4) = -1
        neighbor_i(1, 5) = 0
        neighbor_j(1, 5) = 0
        neighbor_i(1, 6) = 0
        neighbor_j(1, 6) = 1
        neighbor_i(1, 7) = 1
        neighbor_j(1, 7) = -1
        neighbor_i(1, 8) = 1
        neighbor_j(1, 8) = 0
        neighbor_i(1, 9) = 1
        neighbor_j(1, 9) = 1

        ' Copies the i and j pattern of entries 1 to 9 into 10 to 18; only k differs between the
        ' two groups.
        For l = 1 To 9
            neighbor_i(1, l + 9) = neighbor_i(1, l)
            neighbor_j(1, l + 9) = neighbor_j(1, l)
        Next l
        'set up to nine elements and then set last nine to the same
        For l = 1 To 8
            neighbor_k(1, 18 + l) = 0
        Next l
        ' The same-layer ring skips offset (0, 0), so a block is never listed as its own neighbor.
        neighbor_i(1, 19) = -1
        neighbor_j(1, 19) = -1
        neighbor_i(1, 20) = -1
        neighbor_j(1, 20) = 0
        neighbor_i(1, 21) = -1
        neighbor_j(1, 21) = 1

        neighbor_i(1, 22) = 0
        neighbor_j(1, 22) = -1
        neighbor_i(1, 23) = 0
        neighbor_j(1, 23) = 1

        neighbor_i(1, 24) = 1
        neighbor_j(1, 24) = -1
        neighbor_i(1, 25) = 1
        neighbor_j(1, 25) = 0
        neighbor_i(1, 26) = 1
        neighbor_j(1, 26) = 1
    End Sub

    ''' <summary>
    ''' Test case: cells with i = 4 are 1 and every other cell is 0. Index 0 of each dimension is
    ''' left 0.
    ''' </summary>
    Public Function doTestVerticalStripe(ByVal bDiagonalIsNeighbor As Boolean) As String
        'build a 3d model that consists of a 
        'wire-frame with a solid line from 
        'top to bottom through the middle
        'of the data set.

        Dim i, j, k As Long
        Dim aaRegions(,,) As Integer
        Dim s As String
        Dim aClsContiguousRegions As clsContiguousRegions
        Dim adTotalVolume As Double
        Dim dEpsilon As Double
        Dim alData(10, 5, 12) As Integer
        Dim adVerticalSliceThickness As Double
        Dim adHorizontalNodalSpacing As Double
        Dim adLayerTopElevation() As Double
        Dim bPopulatedNeighborInfoOnly As Boolean
        adHorizontalNodalSpacing = 4
        adVerticalSliceThickness = 10
        ReDim adLayerTopElevation(20)
        For k = 1 To 20
            adLayerTopElevation(k) = k
        Next k

        ' The expected figure sums over every cell, not only the flagged ones. Per (i, j) column
        ' it is 4 x 10 x (1 + ... + 12) = 3120. Over 10 x 5 columns that gives 156000.
        dEpsilon = 0
        For i = 1 To UBound(alData, 1)
            For j = 1 To UBound(alData, 2)
                For k = 1 To UBound(alData, 3)
                    dEpsilon = dEpsilon + _
                      adHorizontalNodalSpacing * adVerticalSliceThickness * adLayerTopElevation(k)
                    If i = 4 Then
                        alData(i, j, k) = 1
                    Else
                        alData(i, j, k) = 0
                    End If
                Next k
            Next j
        Next i
        bPopulatedNeighborInfoOnly = True
        GetTheRegions(alData, adHorizontalNodalSpacing, adVerticalSliceThickness, adLayerTopElevation, bDiagonalIsNeighbor, _
        bPopulatedNeighborInfoOnly, aaRegions, aClsContiguousRegions)
        adTotalVolume = aClsContiguousRegions.getTotalVolume()

        s = s & "Expected total volume: " & CStr(dEpsilon)
        s = s & vbCrLf & "Calculated results: "
        s = s & vbCrLf & aClsContiguousRegions.getSummaryInfo
        doTestVerticalStripe = s
    End Function
    ''' <summary>
    ''' The caller's aclsPostSummaryResults is replaced with a new object. aclsErrorReport is
    ''' overwritten only on error or cancel.
    ''' </summary>
    Public Sub DetermineContiguousRegions(ByRef acolSimulationResults As SADA5.colSimulationResults, _
           ByVal bDiagonalIsNeighbor As Boolean, _
           ByRef aclsRemedialDesign As clsRemedialDesign, _
           ByRef abIncludeBlock() As Boolean, _
           ByRef adbSADAFile As DAO.Database, _
           ByRef aclsErrorReport As clsErrorReport, _
           ByRef alBlockContiguousIDS() As Integer, _
           ByRef abExportDirtyRegionsOutAsNewSimulation As Boolean, _
           ByRef acolLayerDesigns As colLayerDesigns, _
           ByRef adMaximumContiguousVolume As Double, _
           ByRef afrmAdvancedProgress_UsesThirdBar As frmAdvancedProgress, _
           ByRef aclsPostSummaryResults As clsPostProcessingResultClass)
        'checks to see if blocks are contiguous  if so that group of blocks
        ' forms a contiguous plume
        'uses the simulations stored in acolSimulationResults
        'According to the user's decision rule, 
        'first evaluates blocks at each layer
        'individually and marks the blocks that meet or exceed the condition
        'then does a search to find which ones are contiguous
        'according to the global row/column layer ID of the block results in a
        ' given iteration of a simulation.

        'adMaximumContiguousVolume is the largest volume permitted for 
        ' a contiguous region
        'each block of a region larger than this amount is marked 2,
        '  each block of a smaller region is marked 1

        'afrmAdvancedProgress_UsesThirdBar is for user update

        'aclsPostSummaryResults will be populated with information relevant
        'to the number of simulations with exceedances,
        'the number of simulations with contiguous regions
        'with total volumes exceeding the allowable

        Dim aErrorReport As New clsErrorReport
        Dim aclsGeosPatialParameters As New clsGeospatialParameters

        Dim aclsRemedialDesignLocal As New clsRemedialDesign

        Dim aclsGridDefinition As clsGridDefinition

        Dim aclsSADAConstants As clsSADAConstants

        Dim lRowKnt As Integer
        Dim lColKnt As Integer
        Dim lLayerKnt As Integer
        Dim lSimuKnt As Integer

        Dim lAtKnt As Integer

        Dim lNumberOfGridNodesHorizontal As Integer
        Dim lNumberOfGridNodesVertical As Integer
        Dim lNumberOfLayers As Integer

        Dim sOutfile As String
        Dim lFileNumber As Integer
        Dim lNodeKnt As Long

        Dim dAverageLayerThickness As Double
        Dim dNodalSpacing As Double

        Dim adLayerTopElevationArray() As Double
        Dim adXh() As Double
        Dim adXp() As Double
        Dim adSD() As Double
        Dim adFlagged() As Double

        Dim lJ As Integer
        Dim aaRegions(,,) As Integer
        Dim aClsContiguousRegions As clsContiguousRegions
        Dim aClsRegions() As clsRegion
        Dim alArrayOfIntegerValuesAllBlocks(,,) As Integer
        Dim abPrintThisBlockAsExceedance As Boolean
        Dim lBlockKnt As Integer
        Dim clsBlockIndices() As blockindex

        Dim alStateValue() As Integer
        Dim ahValueForRegion As Double

        Dim aClsSimulationResult_Temporary As clsSimulationResult

        'any region that has at least one block that has a value exceeding 
        'the user's threshold is marked as a contiguous region 
        ' and if it is also greater than the separately defined contiguous volume
        'specified by the user then we
        'mark as being not within the allowable volume
        Dim abContaminantIsPresentAtThisSimulation As Boolean
        Dim abContaminantIsGreaterThanAllowableVolumeAtThisSimulation As Boolean

        Dim dProgressValueForSimulation As Double
        dProgressValueForSimulation = 0
        abContaminantIsPresentAtThisSimulation = False
        abContaminantIsGreaterThanAllowableVolumeAtThisSimulation = False

        On Error GoTo Err_Renamed
        aErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "DetermineContiguousRegions")

        aclsSADAConstants = aclsGeosPatialParameters.SADAConstants

        'Initialize the results object
        aclsPostSummaryResults = New clsPostProcessingResultClass
        aclsPostSummaryResults.NumOfSimWithExceedances = 0
        aclsPostSummaryResults.NumOfSimWithExceedVolsTooLarge = 0
        If (aclsRemedialDesign.UseDepthVariableThresholds = True) Then
            aclsPostSummaryResults.DecisionCriteria = "Varies by depth"
        Else
            aclsPostSummaryResults.DecisionCriteria = CStr(aclsRemedialDesign.TheSingleDecisionGoal)
        End If
        aclsPostSummaryResults.MaximumPermittedVolumeForExceedence = adMaximumContiguousVolume

        abPrintThisBlockAsExceedance = True

        With acolSimulationResults.CurrentSimulationResult
            aclsPostSummaryResults.SimulationResultNameUponWhichResultsAreBased = .BasicParameters.ModelResultsName
            aclsPostSummaryResults.NumberOfSimulations = .NumberOfSimulations

            'Will need the details of the areal space and layer thicknesses below
            lNumberOfGridNodesHorizontal = .BasicParameters.GridDefinition.NumberOfX
            lNumberOfGridNodesVertical = .BasicParameters.GridDefinition.NumberOfY
            lNumberOfLayers = .BasicParameters.Layers.NumberOfLayers

            dNodalSpacing = .BasicParameters.GridDefinition.XSize
            dAverageLayerThickness = .BasicParameters.GridDefinition.YSize

            ' The arrays are 1-based in use; index 0 in each dimension is allocated but never
            ' filled.
            ReDim alArrayOfIntegerValuesAllBlocks(lNumberOfGridNodesHorizontal, lNumberOfGridNodesVertical, lNumberOfLayers)
            ReDim adLayerTopElevationArray(lNumberOfLayers)


            aclsGridDefinition = acolSimulationResults.CurrentSimulationResult.BasicParameters.GridDefinition
            aclsGeosPatialParameters.GridDefinition = acolSimulationResults.CurrentSimulationResult.BasicParameters.GridDefinition
            aclsGeosPatialParameters.Layers = acolSimulationResults.CurrentSimulationResult.BasicParameters.Layers

            'set up a local copy of a remedial design to simplify value
            '  calculations
            aclsRemedialDesignLocal = aclsRemedialDesign.Clone
            'set the following two to threshold because we want to use threshold values to define the blocks greater
            ' than threshold
            aclsRemedialDesignLocal.UncertaintyBandType = 0
            aclsRemedialDesignLocal.DecisionFrameworkScale = 1

            For lLayerKnt = 1 To lNumberOfLayers
                ' Zero thickness is replaced by 1, so every entry passed to GetTheRegions is
                ' nonzero. The array holds layer thicknesses despite its name.
                If .BasicParameters.Layers.Item(CStr(lLayerKnt)).ZThickness = 0 Then
                    adLayerTopElevationArray(lLayerKnt) = 1
                Else
                    adLayerTopElevationArray(lLayerKnt) = .BasicParameters.Layers.Item(CStr(lLayerKnt)).ZThickness
                End If
            Next lLayerKnt

            'Initialize the progress bar for all the simulations
            afrmAdvancedProgress_UsesThirdBar.SetThirdBarInformation(True, "Processing simulations ....", 0, .NumberOfSimulations, 0, False, False, False, False)

            For lSimuKnt = 1 To .NumberOfSimulations

                ' Reset for every simulation, so each simulation adds at most 1 to each counter.
                abContaminantIsPresentAtThisSimulation = False
                abContaminantIsGreaterThanAllowableVolumeAtThisSimulation = False

                'Update the progress bar for each simulation
                afrmAdvancedProgress_UsesThirdBar.SetThirdBarInformation(True, "Processing simulations ....", 0, .NumberOfSimulations, lSimuKnt, False, False, False, False)

                ' Lets the progress form repaint and register the cancel click, which is checked
                ' right after.
                System.Windows.Forms.Application.DoEvents()

                If afrmAdvancedProgress_UsesThirdBar.UserCanceled Then
                    ' Cancel jumps past the new simulation result set. Files already written for
                    ' earlier simulations remain.
                    aErrorReport.ErrorID = aErrorReport.ErrorConstants.UserCanceled
                    aErrorReport.ErrorDescription = "User canceled."
                    GoTo WrapItUp
                End If


                .RetrieveASimulationResult(adbSADAFile, lSimuKnt, adFlagged, aErrorReport)
                If aErrorReport.ThereAreErrors Then GoTo WrapItUp
                'with this simulation make the user-specified decision at the
                '  block scale to set the Xh values to 1 if the block exceeds
                '  the relevant scale across each layer
                DetermineBlockScaleCleanupZones(0, _
                   aclsGeosPatialParameters.GridDefinition, aclsGeosPatialParameters.Layers, abIncludeBlock, adFlagged, aclsRemedialDesignLocal, _
                   adXh, adXp, adSD, False, False, False)
                If aErrorReport.ThereAreErrors Then GoTo WrapItUp
                'get results one layer at a time
                For lLayerKnt = 1 To lNumberOfLayers
                    For lRowKnt = 1 To lNumberOfGridNodesVertical
                        For lColKnt = 1 To lNumberOfGridNodesHorizontal
                            ' This is a 1-based linear index with the column varying fastest, then
                            ' the row, then the layer. With 10 columns and 5 rows, layer 2, row 3,
                            ' column 4 gives 50 + 20 + 4 = 74.
                            lJ = (lLayerKnt - 1) * lNumberOfGridNodesHorizontal * lNumberOfGridNodesVertical _
                                + (lRowKnt - 1) * lNumberOfGridNodesHorizontal + lColKnt
                            ' CInt rounds to the nearest integer, with halves going to even. A
                            ' value outside the Integer range raises an error that is handled at
                            ' Err_Renamed.
                            alArrayOfIntegerValuesAllBlocks(lColKnt, lRowKnt, lLayerKnt) = CInt(adXh(lJ))
                        Next lColKnt
                    Next lRowKnt
                Next lLayerKnt

                ' Rebuilt for every simulation; aaRegions and aClsContiguousRegions from the
                ' previous one are overwritten.
                GetTheRegions(alArrayOfIntegerValuesAllBlocks, dNodalSpacing, dAverageLayerThickness, adLayerTopElevationArray, bDiagonalIsNeighbor, _
                  abPrintThisBlockAsExceedance, aaRegions, aClsContiguousRegions)

                ' Regions are classified and both summary counters are incremented for every
                ' simulation. Files are written only when export is on.
                aClsRegions = aClsContiguousRegions.getRegionsAtLevel(1)
                ' A fresh zero-filled array for each simulation, so blocks outside every
                ' region are written as 0.
                ReDim alStateValue(.BasicParameters.Layers.NumberOfLayers * _
                  .BasicParameters.GridDefinition.NumberOfGridNodes)

                ' Starts at 1, so element 0 is skipped. With no regions the loop does not run
                ' and this simulation counts as having no exceedance.
                For lAtKnt = 1 To aClsRegions.GetUpperBound(0)
                    ahValueForRegion = 0
                    abContaminantIsPresentAtThisSimulation = True
                    ' Strictly greater: a region exactly at the permitted volume is marked 1,
                    ' not 2.
                    If aClsRegions(lAtKnt).Volume > adMaximumContiguousVolume Then
                        abContaminantIsGreaterThanAllowableVolumeAtThisSimulation = True
                        ahValueForRegion = 2
                    Else
                        ahValueForRegion = 1
                    End If
                    clsBlockIndices = aClsRegions(lAtKnt).getBlockIndices
                    For lBlockKnt = 1 To clsBlockIndices.GetUpperBound(0)
                        alStateValue(.BasicParameters.GridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID _
                        ( _
                         clsBlockIndices(lBlockKnt).k, clsBlockIndices(lBlockKnt).j, clsBlockIndices(lBlockKnt).i _
                        )) = ahValueForRegion
                    Next lBlockKnt
                Next lAtKnt

                'Summarize the number of simulations with exceedances
                aclsPostSummaryResults.NumOfSimWithExceedances = aclsPostSummaryResults.NumOfSimWithExceedances + Math.Abs(CInt(abContaminantIsPresentAtThisSimulation))
                aclsPostSummaryResults.NumOfSimWithExceedVolsTooLarge = aclsPostSummaryResults.NumOfSimWithExceedVolsTooLarge + Math.Abs(CInt(abContaminantIsGreaterThanAllowableVolumeAtThisSimulation))

                If abExportDirtyRegionsOutAsNewSimulation = True Then
                    'write the block states of this simulation:
                    'non-exceeding value, exceeding and not too large, exceeding but too large
                    sOutfile = "TemporarySimulation" & lSimuKnt & ".out"

                    lFileNumber = FreeFile()
                    FileOpen(lFileNumber, sOutfile, OpenMode.Output)

                    ' Writes one value per line from index 1 on; index 0 is not written.
                    For lNodeKnt = 1 To .BasicParameters.GridDefinition.NumberOfGridNodes(.BasicParameters.Layers.NumberOfLayers)
                        PrintLine(lFileNumber, alStateValue(lNodeKnt))
                    Next lNodeKnt
                    FileClose(lFileNumber)
                End If
            Next lSimuKnt

            afrmAdvancedProgress_UsesThirdBar.SetThirdBarInformation(True, "Processing simulations (done)", 0, .NumberOfSimulations, .NumberOfSimulations, False, False, False, False)
        End With

        ' Reached only when the loop completes; cancel and errors jump to WrapItUp and skip this.
        If abExportDirtyRegionsOutAsNewSimulation = True Then

            With afrmAdvancedProgress_UsesThirdBar
                .SetThirdBarInformation(True, "Creating new simulation result set ....", 0, 1, 0, False, False, False, False)
            End With
            aClsSimulationResult_Temporary = New clsSimulationResult

            aClsSimulationResult_Temporary = acolSimulationResults.CurrentSimulationResult.Clone

            ' The new set is named to match the TemporarySimulation files written above.
            aClsSimulationResult_Temporary.BasicParameters.ModelResultsName = "TemporarySimulation"
            aClsSimulationResult_Temporary.BasicParameters.IsATemporaryResult = True

            aClsSimulationResult_Temporary.AllHaveBeenExtracted = True

            aClsSimulationResult_Temporary.PopulateModelResultWithBasicParameters(adbSADAFile, _
            clsDataSubTypes.GeospatialSimulation, acolSimulationResults.CurrentSimulationResult.BasicParameters.GridDefinition, _
            "TemporarySimulation", acolLayerDesigns, acolSimulationResults.CurrentSimulationResult.BasicParameters.ChemicalId, aclsErrorReport)
            If aclsErrorReport.ThereAreErrors Then Exit Sub
            ' Added to the caller's collection after all simulations are processed, so it appears
            ' only when every simulation succeeded.
            acolSimulationResults.Add(aClsSimulationResult_Temporary)
            With afrmAdvancedProgress_UsesThirdBar
                .SetThirdBarInformation(True, "Creating new simulation result set (done)", 0, 1, 1, False, False, False, False)
            End With

        End If

        ' A normal exit leaves the caller's aclsErrorReport as it was, including anything set by
        ' PopulateModelResultWithBasicParameters.
        Exit Sub


' Falls through into WrapItUp, so the error reaches the caller.
Err_Renamed:
        aErrorReport.SetMyErrorProperties(Err)

WrapItUp:
        ' Replaces the caller's report with a clone of the local one, on both the error path and
        ' the cancel path.
        aclsErrorReport = aErrorReport.Clone
    End Sub

    Public Function doInitialTest(ByVal bDiagonalIsNeighbor As Boolean) As String
        'build a 3d model that consists of a 
        'wire-frame with a solid line from 
        'top to bottom through the middle
        'of the data set.

        Dim i, j, k As Long
        Dim aaRegions(,,) As Integer
        Dim s As String
        Dim aClsContiguousRegions As clsContiguousRegions
        Dim adTotalVolume As Double
        Dim dEpsilon As Double
        Dim alData(10, 5, 20) As Integer
        Dim adVerticalSliceThickness As Double
        Dim adHorizontalNodalSpacing As Double
        Dim adLayerTopElevation() As Double
        Dim bPopulatedNeighborInfoOnly As Boolean
        adHorizontalNodalSpacing = 4
        adVerticalSliceThickness = 10
        ReDim adLayerTopElevation(20)
        For k = 1 To 20
            adLayerTopElevation(k) = 20
        Next k

        ' Each block counts 4 x 10 x 20 = 800, and 10 x 5 x 20 = 1000 blocks give an expected
        ' figure of 800000.
        dEpsilon = 0
        For i = 1 To UBound(alData, 1)
            For j = 1 To UBound(alData, 2)
                For k = 1 To UBound(alData, 3)
                    dEpsilon = dEpsilon + _
                      adHorizontalNodalSpacing * adVerticalSliceThickness * adLayerTopElevation(k)
                    If i = j Then
                        alData(i, j, k) = 1
                    Else
                        alData(i, j, k) = 0
                    End If
                    ' The stored value ends up as (i + j + k) Mod 3, giving 0, 1 or 2. For
                    ' example, (1, 1, 1) gives 0 and (1, 1, 2) gives 1.
                    alData(i, j, k) = (i + j + k) Mod 3

                Next k
            Next j
        Next i
        bPopulatedNeighborInfoOnly = True
        GetTheRegions(alData, adHorizontalNodalSpacing, adVerticalSliceThickness, adLayerTopElevation, bDiagonalIsNeighbor, _
        bPopulatedNeighborInfoOnly, aaRegions, aClsContiguousRegions)
        adTotalVolume = aClsContiguousRegions.getTotalVolume()
        s = s & "Expected total volume: " & CStr(dEpsilon)
        s = s & vbCrLf & "Calculated results: "
        s = s & vbCrLf & aClsContiguousRegions.getSummaryInfo

        doInitialTest = s
    End Function
End Class
