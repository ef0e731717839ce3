' Applies one map-algebra operation, chosen in the geospatial parameters, to the current block map
' in place. DevelopMapMathematics reads the function number, the parameter and the thresholds, and
' for a two-map function loads and checks the second map. It then computes every block into copy
' arrays and writes them back only after the loop, so MeanOfTheNeighbourhood always averages
' unchanged values. Failures are handed back through aclsErrorReport rather than raised, and the
' result documentation receives site, grid and summary entries.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modGeneralModeling

    ''' <summary>
    ''' Map arithmetic on the current map (adMapValues with abIncludeBlock, blocks stored layer by
    ''' layer and row by row from index 1) as the map algebra step set it in
    ''' aclsGeospatialParameters.MapAlgebra. A one-map function changes every included block:
    ''' add, subtract, multiply or divide by MapParameter, raise to the power MapParameter, natural
    ''' or base-10 log and their inverses, 2.5D smoothing (mean of the included blocks of the 3 x 3
    ''' neighbourhood in the layer) or 3D smoothing (3 x 3 x 3), conversion to categories by the
    ''' ranges of aclsContinuousToCategory, or cutting away the blocks whose value lies between the
    ''' lower and upper cutting thresholds. With PerformTwoMapFunction the second map, read from the
    ''' workspace, is added, subtracted, multiplied or divided block by block, or the first map's
    ''' blocks are cut away where the second map's value lies between the thresholds (and, for the
    ''' combining function, take the second map's value there). A block that has no result (a log
    ''' of a value not above zero, a division by zero, a block missing in the second map) is left
    ''' out of the map.
    ''' </summary>
    Public Sub DevelopMapMathematics(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef abIncludeBlock() As Boolean, ByRef adMapValues() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsContinuousToCategory As clsContinuousToCategory, ByRef afrmAdvancedProgressForm As frmAdvancedProgress, ByRef aclsResultDocumentation As clsResultDocumentation)

        Dim lclsErrorReport As New clsErrorReport
        Dim llNumberOfBlocks As Integer
        Dim llBlock As Integer
        Dim llFunction As Integer
        Dim ldParameter As Double
        Dim ldLower As Double
        Dim ldUpper As Double
        Dim ldValue As Double
        Dim ldSecondValues() As Double
        Dim lbSecondIncluded() As Boolean
        Dim ldNewValues() As Double
        Dim lbNewIncluded() As Boolean
        Dim lbResultExists As Boolean
        Dim llCategory As Integer
        Dim lsFunctionName As String
        ' Marker written into every block that ends without a result; it is also how missing
        ' blocks of the second map are recognised.
        Const NODATA As Double = -1.0E+20

        lclsErrorReport.PrepareMeAsLocalErrorReport(aclsErrorReport, "DevelopMapMathematics")
        On Error GoTo DevelopMapMathematics_Error

        If adMapValues Is Nothing Or abIncludeBlock Is Nothing Then
            lclsErrorReport.ErrorID = lclsErrorReport.ErrorConstants.GeneralError
            lclsErrorReport.ErrorDescription = "There is no map to calculate with."
            aclsErrorReport = lclsErrorReport.Clone
            Exit Sub
        End If
        ' Only indexes 1 to the smaller upper bound are used, so both arrays are safe to index and
        ' index 0 is ignored; for example, with upper bounds 500 and 499, block 500 is never
        ' touched.
        llNumberOfBlocks = Min(UBound(adMapValues), UBound(abIncludeBlock))

        With aclsGeospatialParameters.MapAlgebra
            If .PerformTwoMapFunction Then
                ' One-map and two-map functions share the MapAlgebraConstants numbering, so the
                ' single Select below serves both.
                llFunction = .TwoMapFunction
            Else
                llFunction = .OneMapFunction
            End If
            ldParameter = .MapParameter
            ldLower = .LowerCuttingThreshold
            ldUpper = .UpperCuttingThreshold
        End With
        ' The name is used both in the progress text and in the summary line.
        lsFunctionName = aclsSADAConstants.MapAlgebraConstants.Item(llFunction)

        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(aclsGeospatialParameters.Layers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.AddGridInformation(aclsGeospatialParameters.GridDefinition)

        ' The second map is read from the workspace and must hold the same blocks.
        If aclsGeospatialParameters.MapAlgebra.PerformTwoMapFunction Then
            If aclsGeospatialParameters.MapAlgebra.SecondMap Is Nothing Then
                lclsErrorReport.ErrorID = lclsErrorReport.ErrorConstants.GeneralError
                lclsErrorReport.ErrorDescription = "No second map was chosen."
                aclsErrorReport = lclsErrorReport.Clone
                Exit Sub
            End If
            ' RecoverModelResults fills ldSecondValues and records its own failure in
            ' lclsErrorReport, which is checked next.
            Call aclsGeospatialParameters.MapAlgebra.SecondMap.RecoverModelResults(aclsDataQueryTools.SADAFile, ldSecondValues, lclsErrorReport)
            If lclsErrorReport.ErrorID <> 0 Then
                aclsErrorReport = lclsErrorReport.Clone
                Exit Sub
            End If
            ' OrElse keeps UBound from being called on Nothing; the second map must end at exactly
            ' the same block index as the first.
            If ldSecondValues Is Nothing OrElse UBound(ldSecondValues) <> llNumberOfBlocks Then
                lclsErrorReport.ErrorID = lclsErrorReport.ErrorConstants.GeneralError
                lclsErrorReport.ErrorDescription = "The second map does not have the blocks of the first map."
                aclsErrorReport = lclsErrorReport.Clone
                Exit Sub
            End If
            ReDim lbSecondIncluded(llNumberOfBlocks)
            For llBlock = 1 To llNumberOfBlocks
                ' A second-map block counts only if it is not NODATA and, where IncludeID reaches
                ' that index, its flag is set; blocks beyond IncludeID's bound keep only the
                ' NODATA test.
                lbSecondIncluded(llBlock) = ldSecondValues(llBlock) <> NODATA
                If Not aclsGeospatialParameters.MapAlgebra.SecondMap.IncludeID Is Nothing Then
                    If llBlock <= UBound(aclsGeospatialParameters.MapAlgebra.SecondMap.IncludeID) Then lbSecondIncluded(llBlock) = lbSecondIncluded(llBlock) And aclsGeospatialParameters.MapAlgebra.SecondMap.IncludeID(llBlock)
                End If
            Next llBlock
        End If

        ' Smoothing reads the neighbours' old values, so results go to a copy first.
        ReDim ldNewValues(llNumberOfBlocks)
        ' Results go here first so that smoothing, which reads neighbours, never sees blocks that
        ' were already updated.
        ReDim lbNewIncluded(llNumberOfBlocks)

        For llBlock = 1 To llNumberOfBlocks
            ' Progress is refreshed only every 1000 blocks to limit form updates.
            If llBlock Mod 1000 = 0 Then afrmAdvancedProgressForm.SetThirdBarInformation(True, lsFunctionName & "...", 0, llNumberOfBlocks, llBlock, False, False, False, False)

            ' Each block starts as a copy, so an excluded block keeps its value and flag when it
            ' jumps to NextBlock.
            ldNewValues(llBlock) = adMapValues(llBlock)
            lbNewIncluded(llBlock) = abIncludeBlock(llBlock)
            If Not abIncludeBlock(llBlock) Then GoTo NextBlock

            ldValue = adMapValues(llBlock)
            lbResultExists = True

            With aclsSADAConstants.MapAlgebraConstants
                Select Case llFunction
                    Case .AddTo
                        ldValue = ldValue + ldParameter
                    Case .SubtractFrom
                        ldValue = ldValue - ldParameter
                    Case .MultiplyBy
                        ldValue = ldValue * ldParameter
                    Case .DivideBy
                        ' A zero parameter removes every included block from the map.
                        If ldParameter = 0 Then lbResultExists = False Else ldValue = ldValue / ldParameter
                    Case .RaiseToPower
                        ' A negative base with a fractional exponent has no real result, and zero
                        ' to a negative power would divide by zero; for example, (-8)^0.5 is left
                        ' out, while (-8)^2 gives 64.
                        If ldValue < 0 And ldParameter <> System.Math.Floor(ldParameter) Then
                            lbResultExists = False
                        ElseIf ldValue = 0 And ldParameter < 0 Then
                            lbResultExists = False
                        Else
                            ldValue = ldValue ^ ldParameter
                        End If
                    Case .NaturalLog
                        If ldValue <= 0 Then lbResultExists = False Else ldValue = System.Math.Log(ldValue)
                    Case .AntiNaturalLog
                        ldValue = System.Math.Exp(ldValue)
                    Case .LogBase10
                        If ldValue <= 0 Then lbResultExists = False Else ldValue = System.Math.Log10(ldValue)
                    Case .AntiBase10Log
                        ldValue = 10 ^ ldValue
                    Case .TwoAndAHalfDSmoothing
                        ' Reads adMapValues, which the loop does not change, so every
                        ' neighbourhood mean uses original values.
                        ldValue = MeanOfTheNeighbourhood(adMapValues, abIncludeBlock, llBlock, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, llNumberOfBlocks, False)
                    Case .ThreeDSmoothing
                        ldValue = MeanOfTheNeighbourhood(adMapValues, abIncludeBlock, llBlock, aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, llNumberOfBlocks, True)
                    Case .ContinuousToCategory
                        ' Blocks that fall in no range take EverythingElse; Exit For makes the
                        ' lowest-numbered matching range win, so with 0–10 as category 1 and 5–20
                        ' as category 2, a value of 7 becomes 1.
                        ldValue = aclsContinuousToCategory.EverythingElse
                        For llCategory = 1 To aclsContinuousToCategory.NumberOfValues
                            If adMapValues(llBlock) >= aclsContinuousToCategory.ContinuousMinimum(llCategory) And adMapValues(llBlock) <= aclsContinuousToCategory.ContinuousMaximum(llCategory) Then
                                ldValue = aclsContinuousToCategory.CategoryValue(llCategory)
                                Exit For
                            End If
                        Next llCategory
                    Case .CutAwayUsingThresholdInterval
                        ' Both limits are inclusive: with limits 2 and 5, a value of 5 is cut and
                        ' 5.01 is kept; if lower exceeds upper, nothing is cut.
                        If ldValue >= ldLower And ldValue <= ldUpper Then lbResultExists = False
                    Case .Add, .Subtract, .Multiply, .Divide
                        ' These cases rely on lbSecondIncluded and ldSecondValues, which are
                        ' filled only when PerformTwoMapFunction is set.
                        If Not lbSecondIncluded(llBlock) Then
                            lbResultExists = False
                        ElseIf llFunction = .Add Then
                            ldValue = ldValue + ldSecondValues(llBlock)
                        ElseIf llFunction = .Subtract Then
                            ldValue = ldValue - ldSecondValues(llBlock)
                        ElseIf llFunction = .Multiply Then
                            ldValue = ldValue * ldSecondValues(llBlock)
                        ElseIf ldSecondValues(llBlock) = 0 Then
                            lbResultExists = False
                        Else
                            ldValue = ldValue / ldSecondValues(llBlock)
                        End If
                    Case .CutAwayBySecondMapValues
                        ' Blocks missing from the second map keep the first map's value.
                        If lbSecondIncluded(llBlock) Then
                            If ldSecondValues(llBlock) >= ldLower And ldSecondValues(llBlock) <= ldUpper Then lbResultExists = False
                        End If
                    Case .CutAwayAndCombineWithSecondMapValues
                        If lbSecondIncluded(llBlock) Then
                            ' No block is removed here; in-range blocks take the second map's
                            ' value and all others keep their own.
                            If ldSecondValues(llBlock) >= ldLower And ldSecondValues(llBlock) <= ldUpper Then ldValue = ldSecondValues(llBlock)
                        End If
                End Select
            End With

            If lbResultExists Then
                ldNewValues(llBlock) = ldValue
            Else
                ' The NODATA value and the cleared flag together mark the block as left out.
                ldNewValues(llBlock) = NODATA
                lbNewIncluded(llBlock) = False
            End If
NextBlock:
        Next llBlock

        ' The write-back happens only after every block has been computed; an error raised in the
        ' loop above therefore leaves the caller's arrays unchanged.
        For llBlock = 1 To llNumberOfBlocks
            adMapValues(llBlock) = ldNewValues(llBlock)
            abIncludeBlock(llBlock) = lbNewIncluded(llBlock)
        Next llBlock

        If aclsGeospatialParameters.MapAlgebra.PerformTwoMapFunction Then
            aclsResultDocumentation.AddSummaryOutcome("Map arithmetic: " & lsFunctionName, True)
        ElseIf aclsGeospatialParameters.MapAlgebra.MapParameter <> aclsSADAConstants.MissingParameterValue Then
            aclsResultDocumentation.AddSummaryOutcome("Map arithmetic: " & lsFunctionName & " (" & CStr(ldParameter) & ")", True)
        Else
            aclsResultDocumentation.AddSummaryOutcome("Map arithmetic: " & lsFunctionName, True)
        End If

        ' The bar is shown as 1 of 1 so it reads as complete regardless of how many blocks there
        ' were.
        afrmAdvancedProgressForm.SetThirdBarInformation(True, lsFunctionName & " (finished)", 0, 1, 1, False, False, False, False)
        Exit Sub

DevelopMapMathematics_Error:
        ' Any runtime error, such as an index beyond an array's bound, is copied into the caller's
        ' report instead of propagating.
        lclsErrorReport.SetMyErrorProperties(Err)
        aclsErrorReport = lclsErrorReport.Clone

    End Sub

    ''' <summary>
    ''' Mean of the included blocks around a block: the 3 x 3 blocks of its layer, or the 3 x 3 x 3
    ''' blocks of its layer and the layers above and below. The block itself is included, so the
    ''' mean always exists.
    ''' </summary>
    Private Function MeanOfTheNeighbourhood(ByRef adValues() As Double, ByRef abInclude() As Boolean, ByVal alBlock As Integer, ByVal alNumberOfX As Integer, ByVal alNumberOfY As Integer, ByVal alNumberOfBlocks As Integer, ByVal abThroughTheLayers As Boolean) As Double

        Dim llColumn As Integer
        Dim llRow As Integer
        Dim llLayer As Integer
        Dim llNumberOfLayers As Integer
        Dim llI As Integer
        Dim llJ As Integer
        Dim llK As Integer
        Dim llLayerReach As Integer
        Dim llNeighbour As Integer
        Dim ldSum As Double
        Dim llCount As Integer

        ' Without a valid grid the block positions cannot be derived, so the block's own value is
        ' returned.
        If alNumberOfX < 1 Or alNumberOfY < 1 Then Return adValues(alBlock)
        ' Only complete layers are counted; with NumberOfX 10, NumberOfY 5 and 120 blocks there
        ' are 2 layers, and blocks 101–120 fall in a layer that the loop skips.
        llNumberOfLayers = alNumberOfBlocks \ (alNumberOfX * alNumberOfY)
        ' Blocks are numbered column fastest, then row, then layer; for example, with a 10 x 5
        ' grid, block 57 lies in layer 2, row 1, column 7.
        llLayer = (alBlock - 1) \ (alNumberOfX * alNumberOfY) + 1
        llRow = ((alBlock - 1) Mod (alNumberOfX * alNumberOfY)) \ alNumberOfX + 1
        llColumn = (alBlock - 1) Mod alNumberOfX + 1
        ' A reach of 1 adds the layers above and below for 3D smoothing; a reach of 0 stays in the
        ' block's own layer.
        If abThroughTheLayers Then llLayerReach = 1 Else llLayerReach = 0

        ' Neighbours outside the grid are skipped rather than wrapped, so edge and corner blocks
        ' average fewer cells.
        For llK = llLayer - llLayerReach To llLayer + llLayerReach
            If llK < 1 Or llK > llNumberOfLayers Then Continue For
            For llJ = llRow - 1 To llRow + 1
                If llJ < 1 Or llJ > alNumberOfY Then Continue For
                For llI = llColumn - 1 To llColumn + 1
                    If llI < 1 Or llI > alNumberOfX Then Continue For
                    ' This reverses the decomposition above; layer 2, row 1, column 7 gives 50 + 0
                    ' + 7 = 57.
                    llNeighbour = (llK - 1) * alNumberOfX * alNumberOfY + (llJ - 1) * alNumberOfX + llI
                    If abInclude(llNeighbour) Then
                        ldSum = ldSum + adValues(llNeighbour)
                        llCount = llCount + 1
                    End If
                Next llI
            Next llJ
        Next llK

        ' A count of zero occurs only when the block's own layer lies beyond the complete layers,
        ' as with block 101 in the example above; the original value is then kept.
        If llCount = 0 Then Return adValues(alBlock)
        Return ldSum / llCount

    End Function

End Module
