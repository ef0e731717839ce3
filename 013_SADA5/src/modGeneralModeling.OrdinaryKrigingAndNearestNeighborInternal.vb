' Estimates grid values from scattered sample data. OrdinaryKrigingMethod visits each layer marked
' for interpolation, splits its grid into 50 by 50 node super-blocks and calls
' CalculateOrdinaryKrigingValues for each one. It then clamps the variances, turns the raw
' estimates into a percentile or median map and checks for nodes left unestimated.
' CalculateNearestNeighborInternal gives each included node the value of the sample that is
' closest once the axis exaggerations are applied, and it seeds each search from a neighbouring
' node that has already been solved. CalculateNearestNeighborOLd writes a parameter file, runs
' DoNearNeighbor and reads nn.out into one super-block slice of a flat array. All three record
' failures in a clsErrorReport and poll the progress form so the user can cancel.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modGeneralModeling
	
	''' <summary>
	''' The raw kriging estimates are collected in adDeprecatedNumberT and the variances in
	''' adOrdinaryKrigingVariances, block by block. The caller's adOrdinaryKrigingEstimates is
	''' filled only at the end, by GeneratePercentileMapGivenKrigingMap. Because the arrays are
	''' passed ByRef and redimensioned here, the caller's arrays are replaced. A cancel sets ErrorID
	''' to -1 and leaves abOk as it was. A runtime error sets abOk to False.
	''' </summary>
	Public Sub OrdinaryKrigingMethod(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef adConditioningDataValues() As Double, ByRef adConditioningDataEastings() As Double, ByRef adConditioningDataNorthings() As Double, ByRef adConditioningDataDepths() As Double, ByRef abSetupDataFile As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abIncludedBlocks() As Boolean, ByRef aclsOrdinaryVariographyCutoff As clsVariographyCutoff, ByRef abThreeDimensional As Boolean, ByRef abLogNormallyDistributed As Boolean, ByRef adOrdinaryKrigingEstimates() As Double, ByRef adOrdinaryKrigingVariances() As Double, ByRef adUpperPercentileValues() As Double, ByRef adLowerPercentileValues() As Double, ByRef abReportUnestimatedValues As Boolean, ByRef alKrigingOption As Integer, ByRef adKrigingParameter As Double, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef abConsiderUncertaintyEstimates As Boolean, ByRef adLowerPercentileParameter As Double, ByRef adUpperPercentileParameter As Double, ByRef afrmProgressForm_UsesBar2and3 As frmAdvancedProgress, Optional ByRef alNumberOfUnestimatedValues As Integer = 0)
		
		Dim dSadaYLocation As Double
		Dim llCurrentLayer As Integer
		Dim ll1 As Integer
		Dim loMySADAConstants As New clsSADAConstants
		Dim ldLowerPercentileParameter, ldMeanData As Double
		Dim adDeprecatedNumberT() As Double
		Dim ldPercentileValueSelected, ldUpperPercentileParameter, dSadaXLocation As Double
		Dim llLimitX, llLimitY, llTheoreticalBlockCount, llBlockCalculationLoopCounterX, llBlockCalculationLoopCounterY As Integer
		Dim strErrorLocation As String
		' The clock starts when the variable is declared, so the time-remaining estimate also
		' counts the setup work done before the block loops.
		Dim ldTimeAtStartOfLoop As Date = Now
		Dim strTimeRemainingMessage As String = "Estimated Time Remaining: Calculating..."
		
        With afrmProgressForm_UsesBar2and3
            .SetSecondBarInformation(True, "Layer (to do)", 0, aclsGeospatialParameters.Layers.Count, 1, False, False, False, False)

            ' The caller's error location is saved here and restored only on the normal success
            ' path further down.
            strErrorLocation = aclsErrorReport.ErrorLocation
            aclsErrorReport.ErrorLocation = strErrorLocation & "\OrdinaryKrigingMethod"

            ' Deleting id.out fails when the file does not exist, so errors are briefly ignored
            ' and then cleared.
            On Error Resume Next
            Kill("id.out")
            If Err.Number > 0 Then
                Err.Clear()
            End If

            On Error GoTo Errorhandler

            ' When uncertainty is not considered, both percentile bounds are passed on as 0 to
            ' GeneratePercentileMapGivenKrigingMap.
            If abConsiderUncertaintyEstimates = True Then
                ldLowerPercentileParameter = adLowerPercentileParameter
                ldUpperPercentileParameter = adUpperPercentileParameter
            Else
                ldLowerPercentileParameter = 0.0#
                ldUpperPercentileParameter = 0.0#
            End If

            Call GotoApplicationDirectory()

            'Preparation of print info
            aclsResultDocumentation.AddPrimarySearchNeighborHoodInformation(aclsGeospatialParameters)
            aclsResultDocumentation.AddVariographyParameters(aclsOrdinaryVariographyCutoff, True)
            aclsResultDocumentation.AddCorrelationModelingParameters(aclsOrdinaryVariographyCutoff, True)

            ' When abSetupDataFile is False this step is skipped, and the conditioning arrays are
            ' then used here only to compute the mean.
            If abSetupDataFile = True Then
                'Setup the data file
                SetupTheTemporaryDataFile(adConditioningDataValues, adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, abLogNormallyDistributed, abThreeDimensional, aclsGeospatialParameters.ChosenInterpolationScheme, aclsErrorReport)
                If aclsErrorReport.ErrorID <> 0 Then
                    Exit Sub
                End If
            End If

            'Calculate the mean of the data
            ldMeanData = modStatisticalFunctions.Mean(adConditioningDataValues)

            ' The arrays hold every node of every layer, including layers that are not
            ' interpolated. For example, 120 by 80 nodes with 3 layers gives 28800.
            Dim llTotalNumberOfGridNodes As Integer = aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count
            ReDim adDeprecatedNumberT(llTotalNumberOfGridNodes)
            ReDim adOrdinaryKrigingEstimates(llTotalNumberOfGridNodes)
            ReDim adOrdinaryKrigingVariances(llTotalNumberOfGridNodes)

            Dim llOrdinaryKrigingProcessingBlocksBlockSize As Integer = 50

            Dim llNumberOfYSuperBlocks As Integer
            Dim llYBlockSizeLastSuperBlock As Integer
            Dim llNumberOfXSuperBlocks As Integer
            Dim llXBlockSizeLastSuperBlock As Integer
            ' The loops below treat llNumberOfXSuperBlocks as the count of full 50-wide blocks.
            ' They treat llXBlockSizeLastSuperBlock as the width of a trailing partial block that
            ' starts right after those blocks, with zero meaning there is no partial block. The
            ' same holds for Y.
            Call CalculateGridSuperBlocks(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, llOrdinaryKrigingProcessingBlocksBlockSize, llNumberOfXSuperBlocks, llNumberOfYSuperBlocks, llXBlockSizeLastSuperBlock, llYBlockSizeLastSuperBlock, aclsErrorReport)
            If aclsErrorReport.ErrorID <> 0 Then
                Exit Sub
            End If

            ' This count is used both as the maximum of the third bar and as the per-layer unit of
            ' the time estimate.
            Dim llTotalNumberOfSuperBlocks As Integer = CalculateTotalNumberOfSuperBlocks(llNumberOfYSuperBlocks, llNumberOfXSuperBlocks, llXBlockSizeLastSuperBlock, llYBlockSizeLastSuperBlock)

            Dim llNumberOfLayersToBeInterpolated As Integer
            .SetThirdBarInformation(True, "Calculating...", 0, llTotalNumberOfSuperBlocks, 1, False, False, False, False)
            ' Only layers marked for interpolation count toward the total work used by
            ' TimeEstimator.
            For ll1 = 1 To aclsGeospatialParameters.Layers.Count
                If aclsGeospatialParameters.Layers(ll1).Interpolate = True Then
                    llNumberOfLayersToBeInterpolated = llNumberOfLayersToBeInterpolated + 1
                End If
            Next
            For ll1 = 1 To aclsGeospatialParameters.Layers.Count
                ' The count restarts at -1 for each layer, so the first block processed reports 0.
                llTheoreticalBlockCount = -1
                .SetSecondBarInformation(True, "Layer " & ll1 & " of " & aclsGeospatialParameters.Layers.Count, 0, aclsGeospatialParameters.Layers.Count, ll1, False, False, False, False)
                If aclsGeospatialParameters.Layers(ll1).Interpolate = True Then
                    ' The layer ID is stored on the shared parameters object, which every block
                    ' call below receives.
                    aclsGeospatialParameters.Layers.LayerBeingInterpolatedID = ll1

                    System.Windows.Forms.Application.DoEvents()
                    If afrmProgressForm_UsesBar2and3.UserCanceled = True Then
                        GoTo UserCanceled
                    End If

                    ' Full rows of super-blocks come first. llLimitY stays 50 here and is still 50
                    ' when the partial-column block of the same row runs.
                    For llBlockCalculationLoopCounterY = 1 To llNumberOfYSuperBlocks
                        llLimitY = llOrdinaryKrigingProcessingBlocksBlockSize
                        'Here, the distance represents where you want the block to start at
                        dSadaYLocation = aclsGeospatialParameters.GridDefinition.Ybegin + ((llBlockCalculationLoopCounterY - 1) * llOrdinaryKrigingProcessingBlocksBlockSize * aclsGeospatialParameters.GridDefinition.YSize)
                        For llBlockCalculationLoopCounterX = 1 To llNumberOfXSuperBlocks
                            llLimitX = llOrdinaryKrigingProcessingBlocksBlockSize
                            'Here, the distance represents where you want the block to start at
                            dSadaXLocation = aclsGeospatialParameters.GridDefinition.Xbegin + ((llBlockCalculationLoopCounterX - 1) * llOrdinaryKrigingProcessingBlocksBlockSize * aclsGeospatialParameters.GridDefinition.XSize)
                            llTheoreticalBlockCount = llTheoreticalBlockCount + 1
                            ' Progress equals the number of interpolated layers already finished
                            ' times the blocks per layer, plus the blocks done in this layer.
                            strTimeRemainingMessage = "Estimated Time Remaining: " & TimeEstimator(ldTimeAtStartOfLoop, Now, (llCurrentLayer * llTotalNumberOfSuperBlocks + llTheoreticalBlockCount), llTotalNumberOfSuperBlocks * llNumberOfLayersToBeInterpolated)
                            .SetThirdBarInformation(True, "Calculating...", 0, llTotalNumberOfSuperBlocks, llTheoreticalBlockCount, False, False, False, False)
                            .SetGeneralMessageInformation(True, strTimeRemainingMessage)

                            ' The block's super-block row and column IDs are passed so the called
                            ' routine can place its results in adDeprecatedNumberT and
                            ' adOrdinaryKrigingVariances.
                            Call CalculateOrdinaryKrigingValues(abThreeDimensional, llLimitX, llLimitY, dSadaXLocation, dSadaYLocation, aclsGeospatialParameters, aclsOrdinaryVariographyCutoff, llBlockCalculationLoopCounterY, llBlockCalculationLoopCounterX, llOrdinaryKrigingProcessingBlocksBlockSize, llXBlockSizeLastSuperBlock, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abLogNormallyDistributed, ldMeanData, adDeprecatedNumberT, adOrdinaryKrigingVariances, aclsErrorReport)

                            System.Windows.Forms.Application.DoEvents()
                            If afrmProgressForm_UsesBar2and3.UserCanceled = True Then
                                GoTo UserCanceled
                            End If

                            If aclsErrorReport.ErrorID <> 0 Then
                                Exit Sub
                            End If
                        Next
                        ' This is the trailing partial column of the current block row. It starts
                        ' just past the last full block and uses super-block column ID
                        ' NumberOfXSuperBlocks+1.
                        If llXBlockSizeLastSuperBlock > 0 Then
                            llLimitX = llXBlockSizeLastSuperBlock
                            'Here, the distance represents where you want the block to start at
                            dSadaXLocation = aclsGeospatialParameters.GridDefinition.Xbegin + ((llNumberOfXSuperBlocks * llOrdinaryKrigingProcessingBlocksBlockSize) * aclsGeospatialParameters.GridDefinition.XSize)
                            llTheoreticalBlockCount = llTheoreticalBlockCount + 1
                            strTimeRemainingMessage = "Estimated Time Remaining: " & TimeEstimator(ldTimeAtStartOfLoop, Now, (llCurrentLayer * llTotalNumberOfSuperBlocks + llTheoreticalBlockCount), llTotalNumberOfSuperBlocks * llNumberOfLayersToBeInterpolated)
                            .SetThirdBarInformation(True, "Calculating...", 0, llTotalNumberOfSuperBlocks, llTheoreticalBlockCount, False, False, False, False)
                            .SetGeneralMessageInformation(True, strTimeRemainingMessage)
                            Call CalculateOrdinaryKrigingValues(abThreeDimensional, llLimitX, llLimitY, dSadaXLocation, dSadaYLocation, aclsGeospatialParameters, aclsOrdinaryVariographyCutoff, llBlockCalculationLoopCounterY, llNumberOfXSuperBlocks + 1, llOrdinaryKrigingProcessingBlocksBlockSize, llXBlockSizeLastSuperBlock, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abLogNormallyDistributed, ldMeanData, adDeprecatedNumberT, adOrdinaryKrigingVariances, aclsErrorReport)

                            System.Windows.Forms.Application.DoEvents()
                            If afrmProgressForm_UsesBar2and3.UserCanceled = True Then
                                GoTo UserCanceled
                            End If

                            If aclsErrorReport.ErrorID <> 0 Then
                                Exit Sub
                            End If
                        End If
                    Next
                    ' This is the trailing partial row. llLimitY becomes the leftover height, and
                    ' this value is also used later by the corner block.
                    If llYBlockSizeLastSuperBlock > 0 Then
                        llLimitY = llYBlockSizeLastSuperBlock
                        dSadaYLocation = aclsGeospatialParameters.GridDefinition.Ybegin + ((llNumberOfYSuperBlocks * llOrdinaryKrigingProcessingBlocksBlockSize) * aclsGeospatialParameters.GridDefinition.YSize)
                        For llBlockCalculationLoopCounterX = 1 To llNumberOfXSuperBlocks
                            llLimitX = llOrdinaryKrigingProcessingBlocksBlockSize
                            'Here, the distance represents where you want the block to start at
                            dSadaXLocation = aclsGeospatialParameters.GridDefinition.Xbegin + ((llBlockCalculationLoopCounterX - 1) * llOrdinaryKrigingProcessingBlocksBlockSize * aclsGeospatialParameters.GridDefinition.XSize)
                            llTheoreticalBlockCount = llTheoreticalBlockCount + 1
                            strTimeRemainingMessage = "Estimated Time Remaining: " & TimeEstimator(ldTimeAtStartOfLoop, Now, (llCurrentLayer * llTotalNumberOfSuperBlocks + llTheoreticalBlockCount), llTotalNumberOfSuperBlocks * llNumberOfLayersToBeInterpolated)
                            .SetThirdBarInformation(True, "Calculating...", 0, llTotalNumberOfSuperBlocks, llTheoreticalBlockCount, False, False, False, False)
                            .SetGeneralMessageInformation(True, strTimeRemainingMessage)
                            Call CalculateOrdinaryKrigingValues(abThreeDimensional, llLimitX, llLimitY, dSadaXLocation, dSadaYLocation, aclsGeospatialParameters, aclsOrdinaryVariographyCutoff, llNumberOfYSuperBlocks + 1, llBlockCalculationLoopCounterX, llOrdinaryKrigingProcessingBlocksBlockSize, llXBlockSizeLastSuperBlock, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abLogNormallyDistributed, ldMeanData, adDeprecatedNumberT, adOrdinaryKrigingVariances, aclsErrorReport)

                            System.Windows.Forms.Application.DoEvents()
                            If afrmProgressForm_UsesBar2and3.UserCanceled = True Then
                                GoTo UserCanceled
                            End If

                            If aclsErrorReport.ErrorID <> 0 Then
                                Exit Sub
                            End If
                        Next
                    End If
                    ' The corner block exists only when both remainders are nonzero. It reuses the
                    ' leftover height set above.
                    If llXBlockSizeLastSuperBlock > 0 And llYBlockSizeLastSuperBlock > 0 Then
                        llLimitX = llXBlockSizeLastSuperBlock
                        'Here, the distance represents where you want the block to start at
                        dSadaXLocation = aclsGeospatialParameters.GridDefinition.Xbegin + ((llNumberOfXSuperBlocks * llOrdinaryKrigingProcessingBlocksBlockSize) * aclsGeospatialParameters.GridDefinition.XSize)
                        llTheoreticalBlockCount = llTheoreticalBlockCount + 1
                        strTimeRemainingMessage = "Estimated Time Remaining: " & TimeEstimator(ldTimeAtStartOfLoop, Now, (llCurrentLayer * llTotalNumberOfSuperBlocks + llTheoreticalBlockCount), llTotalNumberOfSuperBlocks * llNumberOfLayersToBeInterpolated)
                        .SetThirdBarInformation(True, "Calculating...", 0, llTotalNumberOfSuperBlocks, llTheoreticalBlockCount, False, False, False, False)
                        .SetGeneralMessageInformation(True, strTimeRemainingMessage)
                        Call CalculateOrdinaryKrigingValues(abThreeDimensional, llLimitX, llLimitY, dSadaXLocation, dSadaYLocation, aclsGeospatialParameters, aclsOrdinaryVariographyCutoff, llNumberOfYSuperBlocks + 1, llNumberOfXSuperBlocks + 1, llOrdinaryKrigingProcessingBlocksBlockSize, llXBlockSizeLastSuperBlock, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, abLogNormallyDistributed, ldMeanData, adDeprecatedNumberT, adOrdinaryKrigingVariances, aclsErrorReport)

                        System.Windows.Forms.Application.DoEvents()
                        If afrmProgressForm_UsesBar2and3.UserCanceled = True Then
                            GoTo UserCanceled
                        End If

                        If aclsErrorReport.ErrorID <> 0 Then
                            Exit Sub
                        End If
                    End If
                    strTimeRemainingMessage = "Estimated Time Remaining: " & TimeEstimator(ldTimeAtStartOfLoop, Now, (llCurrentLayer * llTotalNumberOfSuperBlocks + llTheoreticalBlockCount), llTotalNumberOfSuperBlocks * llNumberOfLayersToBeInterpolated)
                    .SetThirdBarInformation(True, "Calculating...", 0, llTotalNumberOfSuperBlocks, llTheoreticalBlockCount, False, False, False, False)
                    .SetGeneralMessageInformation(True, strTimeRemainingMessage)
                    ' llCurrentLayer counts only interpolated layers, which matches the layer
                    ' count used in the time estimate.
                    llCurrentLayer = llCurrentLayer + 1
                End If
            Next
            'Check for the user canceling
            System.Windows.Forms.Application.DoEvents()
            If afrmProgressForm_UsesBar2and3.UserCanceled = True Then
                GoTo UserCanceled
            End If

            .SetSecondBarInformation(True, "Finished.", 0, aclsGeospatialParameters.Layers.Count, aclsGeospatialParameters.Layers.Count, False, False, False, False)
            .SetGeneralMessageInformation(False, "")
            If aclsErrorReport.ErrorID <> 0 Then
                Exit Sub
            End If

            ' Small negative variances are clamped to zero before percentiles are computed, so
            ' -1E-9 becomes 0. Element 0 is not touched.
            For ll1 = 1 To llTotalNumberOfGridNodes
                adOrdinaryKrigingVariances(ll1) = Max(0, adOrdinaryKrigingVariances(ll1))
            Next

            .SetThirdBarInformation(True, "Processing results...", 0, 3, 1, False, False, False, False)

            System.Windows.Forms.Application.DoEvents()
            If afrmProgressForm_UsesBar2and3.UserCanceled = True Then
                GoTo UserCanceled
            End If

            ' Option 3 takes the percentile from adKrigingParameter. Every other option uses 0.5,
            ' the median.
            If alKrigingOption = 3 Then  'if it's the percentile map then you'll need the percentile value
                ldPercentileValueSelected = adKrigingParameter
            Else  'if you want the mean
                ldPercentileValueSelected = 0.5
            End If
            ' This call reads the raw estimates and the clamped variances and writes the final
            ' estimates along with the upper and lower percentile arrays.
            Call GeneratePercentileMapGivenKrigingMap(adDeprecatedNumberT, adOrdinaryKrigingVariances, aclsGeospatialParameters, ldPercentileValueSelected, adOrdinaryKrigingEstimates, ldLowerPercentileParameter, ldUpperPercentileParameter, adUpperPercentileValues, adLowerPercentileValues)

            System.Windows.Forms.Application.DoEvents()
            If afrmProgressForm_UsesBar2and3.UserCanceled = True Then
                GoTo UserCanceled
            End If

            .SetThirdBarInformation(True, "Checking for unestimated values...", 0, 3, 2, False, False, False, False)
            ' Unestimated nodes are counted against abIncludedBlocks. abOk is set again right
            ' after this call on the normal path.
            Call CheckForUnestimatedValues(adOrdinaryKrigingEstimates, abIncludedBlocks, abReportUnestimatedValues, abOk, alNumberOfUnestimatedValues)

            System.Windows.Forms.Application.DoEvents()
            If afrmProgressForm_UsesBar2and3.UserCanceled = True Then
                GoTo UserCanceled
            End If

            .SetThirdBarInformation(True, "Finished", 0, 3, 3, False, False, False, False)
            abOk = True

            aclsErrorReport.ErrorLocation = strErrorLocation

            aclsResultDocumentation.AddSpatialModelInformationForOrdinaryKriging(aclsGeospatialParameters)

            loMySADAConstants = Nothing
            Exit Sub
' The error handler copies the runtime error number and message into the report. It does not
' restore the saved error location.
Errorhandler:
            abOk = False
            loMySADAConstants = Nothing
            aclsErrorReport.ErrorID = Err.Number
            aclsErrorReport.ErrorDescription = "An error (" & Err.Description & ") occured while setting up the model. Please check that temporary files id.par and temp.dat are not in use by another application."
            Exit Sub
' A cancel is reported as ErrorID -1 with the error location still extended by this routine's
' name.
UserCanceled:
            aclsErrorReport.ErrorDescription = "User canceled"
            aclsErrorReport.ErrorID = -1
        End With
    End Sub

	
	''' <summary>
	''' For each grid node the loops run over column, then row, then layer. Nodes excluded by
	''' abIncludeBlock get aclsSADAConstants.MissingCalculatedValue. Every other node takes the
	''' sample value with the smallest Euclidean distance after X, Y and Z are scaled by
	''' aclsExaggerations. Errors and cancels are written to a local report and cloned back into
	''' aclsErrorReport. On success the caller's report is left as it was.
	''' </summary>
	Public Sub CalculateNearestNeighborInternal(ByRef aclsExaggerations As clsPoint, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef adSampleX() As Double, ByRef adSampleY() As Double, ByRef adSampleZ() As Double, ByRef adSampleValue() As Double, ByRef adNearestNeighborEstimates() As Double, ByRef abIncludeBlock() As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmAdvancedProgress_UsesThirdBar As frmAdvancedProgress, ByRef aclsSADAConstants As clsSADAConstants)

        Dim llClosestFriendID As Integer
        Dim llDummy As Integer
        Dim llCounterX, llCounterY, llCounterZ, llSADAIDofPoint, llClosestPoint, llNumberOfSADAData, llNumberOfGridNodes As Integer
        Dim llCurrentPointID As Integer
        Dim ldDistance, ldDifferenceNearestNeighbor, ldProgress As Double
        Dim ldExaggerationX, ldExaggerationY, ldExaggerationZ As Double
        Dim ldDistanceX, ldDistanceY, ldDistanceZ As Double
        Dim ldXGridNodeLocation, ldYGridNodeLocation, ldZGridNodeLocation As Double
        ' ldIDs stores the winning distance for each node. llFindNearestNeighborPtr maps a node
        ' index to its winning sample index, with 0 meaning no sample has been found yet.
        Dim ldIDs() As Double
        Dim llFindNearestNeighborPtr() As Integer
        Dim liID As Integer
        Dim lclsErrorReport As New clsErrorReport
        Const lsMessage As String = "CalculateNearestNeighborInternal"

        With lclsErrorReport
            .PrepareMeAsLocalErrorReport(aclsErrorReport, lsMessage)
            On Error GoTo ErrorHandler

            ldExaggerationX = aclsExaggerations.X
            ldExaggerationY = aclsExaggerations.Y
            ldExaggerationZ = aclsExaggerations.Z

            ' The upper bound is used as the sample count, so samples are read from index 1 upward
            ' and index 0 is ignored.
            llNumberOfSADAData = adSampleX.GetUpperBound(0)
            llNumberOfGridNodes = aclsGridDefinition.NumberOfGridNodes(acolLayers.NumberOfLayers)

            llCurrentPointID = 0

            ' Redimensioning zeroes the pointer array, which is what lets 0 mean that a node has
            ' not been solved yet.
            ReDim llFindNearestNeighborPtr(llNumberOfGridNodes)
            ReDim ldIDs(llNumberOfGridNodes)

            ' llDummy is the column index. It is passed wherever a column ID is expected.
            For llDummy = 1 To aclsGridDefinition.NumberOfX
                ldXGridNodeLocation = aclsGridDefinition.NodeXValueGivenColumnID(llDummy)

                For llCounterY = 1 To aclsGridDefinition.NumberOfY
                    ldYGridNodeLocation = aclsGridDefinition.NodeYValueGivenColumnID(llCounterY)

                    ' llCurrentPointID advances once per layer, so the progress check runs only
                    ' when a row starts at a multiple of 100. For example, 2500 of 10000 nodes
                    ' displays 25.00%.
                    If llCurrentPointID Mod 100 = 0 Then
                        ldProgress = (llCurrentPointID / llNumberOfGridNodes) * 100
                        afrmAdvancedProgress_UsesThirdBar.SetThirdBarInformation(True, "Calculating (" & Format(ldProgress, "Fixed") & "%)", 0, 100, ldProgress, False, False, False, False)
                        System.Windows.Forms.Application.DoEvents()
                        If afrmAdvancedProgress_UsesThirdBar.UserCanceled = True Then
                            ' A cancel jumps straight to UserCanceled, skipping
                            ' SetMyErrorProperties, so only the cancel code is cloned back.
                            .ErrorID = .ErrorConstants.UserCanceled
                            GoTo UserCanceled
                        End If
                    End If

                    For llCounterZ = 1 To acolLayers.NumberOfLayers
                        llCurrentPointID = llCurrentPointID + 1

                        llSADAIDofPoint = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(llCounterZ, llCounterY, llDummy)
                        ' Every node starts as missing and is overwritten only when a sample is
                        ' found.
                        adNearestNeighborEstimates(llSADAIDofPoint) = aclsSADAConstants.MissingCalculatedValue

                        If abIncludeBlock(llSADAIDofPoint) = True Then

                            ldZGridNodeLocation = acolLayers.Item(llCounterZ).VerticalInterpolationPoint

                            ' A neighbouring node's winning sample gives a starting upper bound on
                            ' the distance. If the chosen neighbour has not been solved, its
                            ' pointer is 0 and the full search starts from the 1E+20 sentinel
                            ' instead.
                            If llCounterZ > 1 Then
                                'finds the cell above, only locates closest to avoid having to also look at closest to the north and closest to the east
                                aclsGridDefinition.DetermineIDForClosestFriendAboveMe(llDummy, llCounterY, llCounterZ, 1, llClosestFriendID)
                            Else
                                'We have to look to the half spacing to the south and to the west first to see if there is a cell here
                                aclsGridDefinition.DetermineIDForClosestFriendToMySouth(llDummy, llCounterY, llCounterZ, 1, llClosestFriendID)
                                ' When the south neighbour has no stored sample, the west
                                ' neighbour is tried instead.
                                If llFindNearestNeighborPtr(llClosestFriendID) = 0 Then
                                    aclsGridDefinition.DetermineIDForClosestFriendToMyWest(llDummy, llCounterY, llCounterZ, 1, llClosestFriendID)
                                End If
                            End If

                            ' The seed distance is computed exactly from the neighbour's sample,
                            ' so that sample is the initial best and no later sample can replace
                            ' it unless it is strictly closer.
                            If llFindNearestNeighborPtr(llClosestFriendID) > 0 Then
                                llClosestPoint = llFindNearestNeighborPtr(llClosestFriendID)

                                ldDistanceX = ldExaggerationX * (ldXGridNodeLocation - adSampleX(llClosestPoint))
                                ldDistanceY = ldExaggerationY * (ldYGridNodeLocation - adSampleY(llClosestPoint))
                                ldDistanceZ = ldExaggerationZ * (ldZGridNodeLocation - adSampleZ(llClosestPoint))

                                ldDifferenceNearestNeighbor = (ldDistanceX ^ 2 + ldDistanceY ^ 2 + ldDistanceZ ^ 2) ^ 0.5

                                liID = llClosestPoint
                            Else
                                ' The sentinel is so large that the first sample examined always
                                ' passes both axis filters.
                                ldDifferenceNearestNeighbor = 1.0E+20
                                liID = 0
                            End If

                            For llCounterX = 1 To llNumberOfSADAData

                                ldDistanceX = ldExaggerationX * Math.Abs(adSampleX(llCounterX) - ldXGridNodeLocation)

                                ' The distance along one axis is a lower bound on the full
                                ' distance. For example, with a current best of 5 and an X gap of
                                ' 6, the sample is skipped without computing the rest.
                                If ldDistanceX <= ldDifferenceNearestNeighbor Then
                                    ldDistanceY = ldExaggerationY * Math.Abs(adSampleY(llCounterX) - ldYGridNodeLocation)

                                    If ldDistanceY <= ldDifferenceNearestNeighbor Then
                                        ' No absolute value is needed for Z because it is only
                                        ' squared. Z is not used for pruning.
                                        ldDistanceZ = ldExaggerationZ * (adSampleZ(llCounterX) - ldZGridNodeLocation)

                                        ldDistance = (ldDistanceX ^ 2 + ldDistanceY ^ 2 + ldDistanceZ ^ 2) ^ 0.5

                                        ' The comparison is strict, so ties keep the seed or the
                                        ' lower-indexed sample.
                                        If ldDistance < ldDifferenceNearestNeighbor Then
                                            liID = llCounterX
                                            ldDifferenceNearestNeighbor = ldDistance
                                        End If
                                    End If
                                End If
                            Next


                            ' liID is 0 only when no sample beats the sentinel, for example when
                            ' there are no samples. The node then keeps the missing value.
                            If liID > 0 Then
                                adNearestNeighborEstimates(llSADAIDofPoint) = adSampleValue(liID)
                                ldIDs(llSADAIDofPoint) = ldDifferenceNearestNeighbor
                                ' Recording the winner lets later nodes that name this one as
                                ' their neighbour start from its sample.
                                llFindNearestNeighborPtr(llSADAIDofPoint) = liID
                            End If
                        End If
                    Next
                Next
            Next

            afrmAdvancedProgress_UsesThirdBar.SetThirdBarInformation(True, "Calculating....", 0, 100, 100, False, False, False, False)

            Exit Sub
ErrorHandler:
            ' After the error properties are set, execution falls through to UserCanceled so the
            ' local report is copied back in both cases.
            .SetMyErrorProperties(Err)
UserCanceled:
            aclsErrorReport = lclsErrorReport.Clone
        End With
    End Sub

	
	''' <summary>
	''' Writes the nearest-neighbor parameters and runs DoNearNeighbor. It then reads nn.out value
	''' by value into one super-block region of the current layer in adNearestNeighborEstimates.
	''' abOk is changed only on error.
	''' </summary>
	Public Sub CalculateNearestNeighborOLd(ByRef alTotalNumberOfXBlocks As Integer, ByRef alTotalNumberOfYBlocks As Integer, ByRef alNumberOfBlocksInASuperBlockInOneDirection As Integer, ByRef alYSuperBlockID As Integer, ByRef alXSuperBlockID As Integer, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef alNumberOfData As Integer, ByRef adXBegin As Double, ByRef adYBegin As Double, ByRef alNumberOfX As Integer, ByRef alNumberOfY As Integer, ByRef adNearestNeighborEstimates() As Double, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport)

        Dim llCounterX, llCounterY, llXSuperBlockID, llYSuperBlockID, llBlockNumber As Integer
        Dim lsErrorLocation As String

        On Error GoTo ErrorHandl

        lsErrorLocation = aclsErrorReport.ErrorLocation
        aclsErrorReport.ErrorLocation = lsErrorLocation & "\CalculateNearestNeighbor"

        'Make sure you're in the correct Sada directory
        Call GotoApplicationDirectory()

        'Write the parameters to the file
        Call WriteNearestNeighborParametersToFile(adXBegin, alNumberOfX, adYBegin, alNumberOfY, aclsGeospatialParameters, alNumberOfData)

        'Conduct nearest neighbor
        Call DoNearNeighbor()

        ' A super-block ID of 0 is treated as 1, so callers that do not use super-blocks write
        ' from the start of the layer.
        If alYSuperBlockID = 0 Then
            llYSuperBlockID = 1
        Else
            llYSuperBlockID = alYSuperBlockID
        End If
        If alXSuperBlockID = 0 Then
            llXSuperBlockID = 1
        Else
            llXSuperBlockID = alXSuperBlockID
        End If

        ' File number 1 is fixed, and nn.out is read from SADADirectoryLocation. The file must
        ' contain at least alNumberOfX times alNumberOfY values, ordered with X fastest.
        FileOpen(1, SADADirectoryLocation & "\nn.out", OpenMode.Input)

        For llCounterY = 1 To alNumberOfY
            For llCounterX = 1 To alNumberOfX
                ' The offset adds up the whole layers before this one, the full super-block rows
                ' above, the node rows within the block and the super-block columns to the left.
                ' For example, with 120 by 80 total blocks, block size 50, layer 2, Y super 1, X
                ' super 3, row 4 and column 5: 9600 + 0 + 360 + 100 + 5 = 10065.
                llBlockNumber = (aclsGeospatialParameters.Layers.LayerBeingInterpolatedID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (llYSuperBlockID - 1) * (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (llCounterY - 1) * alTotalNumberOfXBlocks + (llXSuperBlockID - 1) * alNumberOfBlocksInASuperBlockInOneDirection + llCounterX

                Input(1, adNearestNeighborEstimates(llBlockNumber))
            Next
        Next

        FileClose(1)


        aclsErrorReport.ErrorLocation = lsErrorLocation
        Exit Sub

' The handler appends "Settingup" after this routine's own suffix and closes file 1 so later opens
' on that number do not fail.
ErrorHandl:

        abOk = False
        aclsErrorReport.ErrorID = Err.Number
        aclsErrorReport.ErrorLocation = aclsErrorReport.ErrorLocation & "\" & "Settingup"
        aclsErrorReport.ErrorDescription = "An error (" & Err.Description & ") occured while modeling."
        FileClose(1)
    End Sub
End Module
