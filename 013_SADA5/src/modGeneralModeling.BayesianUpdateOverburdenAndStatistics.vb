' Combines ordinary-kriging results with a prior beta model to give updated block estimates and
' variances, recodes blocks above triggering blocks along a benching slope, checks data extents
' against the site boundary and layer design, and packs point or block values into arrays for a
' univariate statistics report. Block arrays throughout are 1-based with slot 0 unused and are
' laid out layer by layer, then row by row, then column by column, so index =
' (layer-1)*NumberOfX*NumberOfY + (row-1)*NumberOfX + column. The value -1E+20 marks a block or
' estimate with no usable value, and the routines both test for it and write it. Several routines
' report problems through message boxes or help forms and return the outcome through ByRef flags.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports stdole
Partial Module modGeneralModeling
	' All routines in this module are specific to the Geostatsitical Estimation of the data
	
    Public Sub CalculateBayesianUpdateMapCombined(ByRef aclsResultDocumentation As clsResultDocumentation, ByRef abThreeDimensional As Boolean, ByRef alNumberOfPointersForHardData As Integer, ByRef adHardX() As Double, ByRef adHardY() As Double, ByRef adHardZ() As Double, ByRef adIndicatorPointValue() As Double, ByRef abIncludePoint() As Boolean, ByRef aclsOrdinaryVariographyCutoff As clsVariographyCutoff, ByRef aclsPJGeospatialParameters As clsGeospatialParameters, ByRef aclsGeobayesianModel As clsGeobayesianModel, ByRef abIncludeBlock() As Boolean, ByRef adUpdatedEstimates() As Double, ByRef adUpdatedVariances() As Double, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgress As frmAdvancedProgress)
        ' This routine will calculate the Ordinary Krig estimate from the point data
        ' then it runs through every point in the Bayesian and adds the correct elements to each of the
        ' bayesian pieces.
        ' Used code modified from:
        '       IKrigingMap, bestimate.bas, EstimateBlocks, btestdist.bas,
        '
        Dim lnOKLayer, lnOKRow, lnOKCol, lnSpatialIndex As Integer
        ' Writes the included hard points to a scratch file, kriges the indicator values onto the
        ' block grid, drops blocks whose prior is missing, then for each remaining block combines
        ' the kriged result with the prior beta distribution to fill adUpdatedEstimates and
        ' adUpdatedVariances. abIncludeBlock is changed in place, so the caller sees the reduced
        ' block set. On a kriging error the routine returns before the output arrays are resized.
        Dim lclsSADAConstants As New clsSADAConstants
        ' From here errors are not trapped: a failing statement raises the error to the caller.
        On Error GoTo 0
        Dim lnProb, lnAlpha, lnBeta As Double
        Dim SkHatv As Double
        Dim lnArrayIndex As Integer
        Dim ldSillContribution As Double
        Dim ldInfluenceValues() As Double
        Dim lnSIH, lnDev, ldSIHSqd, ldSIHMinus As Double
        Dim lnSIH1, ldDevSqd As Double
        Dim lnPriorMean(), lnPriorVar() As Double
        Dim ldDetectedHitProbability, lnDevTotal(), ldBayesianEstimate(), ldBayesianVariance() As Double
        Dim lnEstimate(), lnEstimationVariance() As Double
        Dim lnDetects(), lnExIndex() As Double
        Dim lnSkTotal As Double
        Dim lnPointsUsed() As Double
        Dim lnCount As Integer
        Dim lbNotIdentical, lbFirstWarning As Boolean
        Dim ldMinDistance As Double
        Dim lnPointsFound As Integer
        Dim lbUnknownUniqueIndex, lbPointsWithinQuadrant, lbPointsWithinBlock, lbAllNeededPointsHaveBeenFound, lbFailsTestsofIndependence As Boolean
        Dim lnTotalWaysToSplitSearchRadius As Integer
        Dim lbSearchForNegativeWeightIsOn, lbUniqueSearch As Boolean
        Dim lnIndex As Integer
        Dim lsSearchCriteriaType As String
        Dim lsgPrecision As Double
        Dim lnUnique As Integer
        Dim lbPointsBeingSearchedForAreSimilar As Boolean
        Dim lnTotalNumberOfPointsFound As Integer
        Dim lnNumberOfTimes As Integer
        Dim ldTotalArealSize As Double
        Dim lnKrigingWidth As Integer
        Dim lnKrigMethod As Integer
        Dim lnNumberOfPointsFound As Integer
        Dim lnBlocksSearched As Integer
        Dim Qrmatrix(), DataLocations() As Double
        Dim leNeighorhoodType, leCriteriaToConsider As Short
        Dim largef3DSignalDistanceForEstNeeded As Double
        Dim lbExcludeEst0, lbUniqueEstimate, lbThreeD As Boolean
        Dim lbFirstoneisseedonly, lbElimIdenticalloc, ldNeighborIsClosestTest As Boolean
        Dim lnPointSorting As Integer
        Dim largedSmallD As Double
        Dim lbForceSearchEven As Boolean
        Dim lnEstimationType As Integer
        Dim lnNumberOfSectors As Integer
        Dim lnSectorPointsToFind As Integer
        ' Things for the reading in of the data with search
        Dim lbSearchLoop, lbSearchFoundMatch As Boolean
        Dim lbThreeDimensional, lbNoMatch As Boolean
        Dim lnArrayIndexOfHardPoint, lnNumberOfActualPoints, lnLowLimit, lnHiddenProgressCounter As Integer
        Dim lsDummy() As Object
        Dim lnLoopIndex As Integer
        Dim lnError, lnBlockArrayIndex As Double
        Dim lnSumWeights As Double

        ' File number 1 is closed first so that the Output open below does not fail on a channel
        ' that is still held; temp.dat under SADADirectoryLocation() is overwritten on every call.
        FileClose(1)
        FileOpen(1, SADADirectoryLocation() & "\" & "temp.dat", OpenMode.Output)
        ' Hard-point arrays are 1-based; only points flagged in abIncludePoint are written, one
        ' line each holding x, y, z and the indicator value.
        For lnIndex = 1 To alNumberOfPointersForHardData
            If abIncludePoint(lnIndex) Then
                ReDim lsDummy(3)
                lsDummy(0) = adHardX(lnIndex)
                lsDummy(1) = adHardY(lnIndex)
                lsDummy(2) = adHardZ(lnIndex)
                lsDummy(3) = adIndicatorPointValue(lnIndex)
                PrintLine(1, lsDummy)
            End If
        Next

        ' Now close it
        FileClose(1)

        ' The total sill is the sum of the first and second correlation structures' contributions,
        ' where a StructureID of -999 leaves that structure out; with neither structure it stays 0
        ' and only the nugget counts below.
        If aclsOrdinaryVariographyCutoff.CorrelationFirst.StructureID <> -999 Then ldSillContribution = aclsOrdinaryVariographyCutoff.CorrelationFirst.Contribution
        If aclsOrdinaryVariographyCutoff.CorrelationSecond.StructureID <> -999 Then ldSillContribution = aclsOrdinaryVariographyCutoff.CorrelationSecond.Contribution + ldSillContribution

        ' Do the Ordinary Kriging
        OrdinaryKrigingMethod(aclsResultDocumentation, adIndicatorPointValue, adHardX, adHardY, adHardZ, False, aclsPJGeospatialParameters, abIncludeBlock, aclsOrdinaryVariographyCutoff, abThreeDimensional, False, lnEstimate, lnDetects, lnExIndex, lnPointsUsed, False, 1, 0, False, aclsErrorReport, False, 0, 0, afrmProgress, 0)
        ' OrdinaryKrigingMethod fills lnEstimate and lnDetects per block in the same
        ' layer-row-column order used below; any nonzero ErrorID ends the routine with the outputs
        ' untouched.
        If aclsErrorReport.ErrorID = 0 Then
            ' keep going
        Else
            ' We have a problem
            Exit Sub
        End If
        lnArrayIndex = 0
        ' ReDim gives an upper bound equal to the block count, so indexes 1 to
        ' NumberOfX*NumberOfY*NumberOfLayers are usable and slot 0 stays 0.
        ReDim adUpdatedEstimates(aclsPJGeospatialParameters.GridDefinition.NumberOfX * aclsPJGeospatialParameters.GridDefinition.NumberOfY * aclsPJGeospatialParameters.Layers.NumberOfLayers)
        ReDim adUpdatedVariances(aclsPJGeospatialParameters.GridDefinition.NumberOfX * aclsPJGeospatialParameters.GridDefinition.NumberOfY * aclsPJGeospatialParameters.Layers.NumberOfLayers)
        ' The prior mean and variance arrays come straight from the model and share the block
        ' indexing; they are only read here.
        lnPriorMean = aclsGeobayesianModel.ProbabilityValues
        lnPriorVar = aclsGeobayesianModel.VarianceValues

        ' First pass clears abIncludeBlock for any block that is already excluded or whose prior
        ' mean or prior variance is the -1E+20 marker, so the second pass never builds a beta
        ' prior from a missing value.
        For lnLayerCounter As Integer = 1 To aclsPJGeospatialParameters.Layers.Count
            For lnRowCounter As Integer = 1 To aclsPJGeospatialParameters.GridDefinition.NumberOfY
                For lnColumnCounter As Integer = 1 To aclsPJGeospatialParameters.GridDefinition.NumberOfX
                    lnArrayIndex = lnArrayIndex + 1
                    If Not (abIncludeBlock(lnArrayIndex)) Or (abIncludeBlock(lnArrayIndex) And (lnPriorMean(lnArrayIndex) = -1 * 1.0E+20) Or (lnPriorVar(lnArrayIndex) = -1 * 1.0E+20)) Then
                        abIncludeBlock(lnArrayIndex) = False
                    End If
                Next
            Next
        Next

        ' The running index restarts at 0 so the second pass walks the same blocks in the same
        ' order as the first.
        lnArrayIndex = 0
        For lnLayerCounter As Integer = 1 To aclsPJGeospatialParameters.Layers.Count
            For lnRowCounter As Integer = 1 To aclsPJGeospatialParameters.GridDefinition.NumberOfY
                For lnColumnCounter As Integer = 1 To aclsPJGeospatialParameters.GridDefinition.NumberOfX
                    lnArrayIndex = lnArrayIndex + 1
                    If abIncludeBlock(lnArrayIndex) Then
                        ' Both kriging outputs must carry a value; otherwise the block falls back
                        ' to its prior mean and variance.
                        If (lnEstimate(lnArrayIndex) <> -1 * 1.0E+20) And (lnDetects(lnArrayIndex) <> -1 * 1.0E+20) Then
                            If lnDetects(lnArrayIndex) > 0 Then
                                ' lnDetects is turned into a count: twice the total sill (nugget
                                ' plus structures) divided by it, minus one, floored at 0.
                                ' Example: nugget 0.05 and structures 0.2 give 0.25; lnDetects 0.1
                                ' gives 2*0.25/0.1 - 1 = 4. An lnDetects at or above twice the
                                ' total sill gives a count of 0, which leaves the prior unchanged.
                                ldDetectedHitProbability = Max(0.0, 2 * (aclsOrdinaryVariographyCutoff.Nugget + ldSillContribution) / lnDetects(lnArrayIndex) - 1)
                                ' The kriged estimate times that count is the share of the count
                                ' added to alpha; with a count of 4 and an estimate of 0.25 it
                                ' adds 1 to alpha and the remaining 3 to beta.
                                lnSIH = ldDetectedHitProbability * lnEstimate(lnArrayIndex)

                                ' Prior alpha and beta come from the block's prior mean and
                                ' variance; the update adds lnSIH to alpha and the rest of the
                                ' count to beta, as in a beta-binomial update. Example: prior
                                ' alpha 1 and beta 3 with the numbers above give alpha 2 and beta
                                ' 6.
                                lnAlpha = AlphaForBetaDistribution(lnPriorMean(lnArrayIndex), lnPriorVar(lnArrayIndex)) + lnSIH
                                lnBeta = BetaForBetaDistribution(lnPriorMean(lnArrayIndex), lnPriorVar(lnArrayIndex)) + ldDetectedHitProbability - lnSIH

                                ' Both parameters are pushed to a small positive value so the
                                ' formulas below never divide by zero or go negative; an estimate
                                ' above 1 or a negative prior parameter can drive them to zero or
                                ' below here.
                                If lnAlpha <= 0.0 Then lnAlpha = 0.0000001
                                If lnBeta <= 0.0 Then lnBeta = 0.000001

                                ' These are the mean and variance of a beta distribution; for
                                ' alpha 2 and beta 6 the mean is 2/8 = 0.25 and the variance is
                                ' 12/(64*9), about 0.0208.
                                adUpdatedEstimates(lnArrayIndex) = Max(0.0, lnAlpha / (lnAlpha + lnBeta))
                                adUpdatedVariances(lnArrayIndex) = Max(0.0, lnAlpha * lnBeta / (((lnAlpha + lnBeta) ^ 2) * (lnAlpha + lnBeta + 1)))

                            Else
                                ' A nonpositive lnDetects takes the kriged estimate directly,
                                ' floored at 0, with zero variance, and ignores the prior.
                                adUpdatedEstimates(lnArrayIndex) = Max(0.0, lnEstimate(lnArrayIndex))
                                adUpdatedVariances(lnArrayIndex) = 0
                            End If
                        Else
                            adUpdatedEstimates(lnArrayIndex) = lnPriorMean(lnArrayIndex)
                            adUpdatedVariances(lnArrayIndex) = lnPriorVar(lnArrayIndex)
                        End If
                    Else
                        ' Blocks left out by either pass get the -1E+20 marker in both outputs.
                        adUpdatedEstimates(lnArrayIndex) = -1 * 1.0E+20
                        adUpdatedVariances(lnArrayIndex) = -1 * 1.0E+20
                    End If
                Next
            Next
        Next

        lclsSADAConstants = Nothing

    End Sub
    ''' <summary>
    ''' Builds the grid from the data's easting and northing limits through CalculateGridParameters,
    ''' then replaces aclsBoundingSpatialExtent with a new extent spanning the whole grid. Example:
    ''' Xbegin 100 with 10 columns of size 5 gives easting limits 100 and 150. Only easting and
    ''' northing are set on the new extent.
    ''' </summary>
    Public Sub CalculateGridDefinition(ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef aclsBoundingSpatialExtent As clsDataSpatialExtent)
        ' This routine will inherently create a grid based on the input data
        ' It will then extend those grid systems a bit outside of the data to create a containerizer grid

        ' Get the bounding rectangle for the data
        Dim lnYMin As Double = aclsDataExtent.VerticalMinimum
        Dim lnYMax As Double = aclsDataExtent.VerticalMaximum
        Dim lnXMax As Double
        Dim lnXMin As Double
        Dim lnNMax As Double
        Dim lnNMin As Double
        Dim lbNotSuccessful As Boolean
        lnXMin = aclsDataExtent.EastingMinimum
        lnXMax = aclsDataExtent.EastingMaximum
        lnNMin = aclsDataExtent.NorthingMinimum
        lnNMax = aclsDataExtent.NorthingMaximum

        ' The extent below is built from aclsGeospatialParameters.GridDefinition as it stands
        ' after this call, so the call must come first.
        CalculateGridParameters(lnXMin, lnXMax, lnNMin, lnNMax, aclsGeospatialParameters, lbNotSuccessful)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Extend the grid to ensure the boundary will contain all the data
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        aclsBoundingSpatialExtent = New clsDataSpatialExtent
        aclsBoundingSpatialExtent.EastingMaximum = aclsGeospatialParameters.GridDefinition.Xbegin + aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.XSize
        aclsBoundingSpatialExtent.EastingMinimum = aclsGeospatialParameters.GridDefinition.Xbegin
        aclsBoundingSpatialExtent.NorthingMaximum = aclsGeospatialParameters.GridDefinition.Ybegin + aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.GridDefinition.YSize
        aclsBoundingSpatialExtent.NorthingMinimum = aclsGeospatialParameters.GridDefinition.Ybegin

    End Sub
    ''' <summary>
    ''' Inverts the layer-row-column block numbering, with all parts 1-based. A remainder of 0 at
    ''' either stage means the last slot, so it maps to the top count rather than to 0. Example with
    ''' NumX 4 and NumY 3: index 17 gives layer 2, remainder 5, row 2, column 1; index 24 gives
    ''' layer 2, row 3, column 4; index 8 gives layer 1, row 2, column 4. An index of 0 yields layer
    ''' 1, row NumY and column NumX.
    ''' </summary>
    Public Sub CalculateRowColumnAndLayerGivenArrayIndex(ByRef alArrayIndex As Integer, ByRef alNumX As Integer, ByRef alNumY As Integer, ByRef alColumnID As Integer, ByRef alRowId As Integer, ByRef alLayerID As Integer)
        Dim lnTempLocation As Integer
        Dim lnIndex As Integer
        ' We will take the array index and turn it into a column id, row id layer id

        If alArrayIndex > (alNumX * alNumY) Then

            ' Perform to find Layer ID for the point
            lnTempLocation = alArrayIndex Mod (alNumX * alNumY)
            ' An exact multiple of the layer size is the last block of a layer, so no extra layer
            ' is added; the division is exact and CInt only converts.
            If lnTempLocation = 0 Then
                alLayerID = CInt((alArrayIndex - lnTempLocation) / CDbl(alNumX * alNumY))
            Else
                alLayerID = CInt(((alArrayIndex - lnTempLocation) / CDbl(alNumX * alNumY)) + 1)
            End If
            ' End Layer ID determination
        Else
            ' We are the first layer
            alLayerID = 1
            lnTempLocation = alArrayIndex
        End If

        ' Perform to find Row ID and Column ID
        If lnTempLocation = 0 Then
            alColumnID = alNumX
            alRowId = alNumY
        Else
            lnIndex = lnTempLocation
            ' Within the layer the same steps split the position into row and column, a remainder
            ' of 0 again meaning the last column of its row.
            If lnIndex > alNumX Then
                lnTempLocation = lnIndex Mod alNumX
                If lnTempLocation = 0 Then
                    alRowId = CInt((lnIndex - lnTempLocation) / CDbl(alNumX))
                Else
                    alRowId = CInt(((lnIndex - lnTempLocation) / CDbl(alNumX)) + 1)
                End If
            Else
                alRowId = 1
                lnTempLocation = lnIndex
            End If

            If (lnTempLocation = 0) Then
                alColumnID = alNumX
            Else
                alColumnID = lnTempLocation
            End If
        End If
        ' End - Perform to find Row ID and Column ID

    End Sub
	''' <summary>
	''' Marks the overburden that must be cut above each triggering block: for blocks coded 1 or 5
	''' it walks up through every overlying layer and, in each, recodes the blocks within a benching
	''' slope around the same x-y position. The horizontal reach in a layer is the vertical distance
	''' times the tangent of the benching angle, turned into a whole number of cells each way.
	''' Recoding is done in place in adTheEstimatedValues; abOk reports whether the angle was
	''' accepted.
	''' </summary>
	Public Sub CalculateOverBurden(ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abBlockIsIncluded() As Boolean, ByRef adTheEstimatedValues() As Double, ByRef abOk As Boolean)
		
		
		'*****************************************************************************
		' This subroutine will take the included grid blocks and remove the overburden
        ' from all blocks that is not at the upper or lower layers.

        ' Adapted from modules involving GSA: Automatic Remediation(s).  Those original
        ' routines were developed from material found in GEO-EAS Help manual (which had
        ' routines in BASIC) - and those were adapted to VB (and specifically here- GSA).

		Dim lclsSADAConstants As New clsSADAConstants
		Dim lnNumberOfX As Integer
		Dim lnNumberOfY As Integer
		Dim lnNumberOfLayers As Integer
		Dim ldPi As Double
		Dim lnBenching, lnPointIn, lnPointUp As Double
		Dim lnPointDown, lnXSize, lnYSize As Double
		Dim lnBottomLayer() As Double
		Dim lnTopLayer() As Double
		Dim lbIncludeRemoved() As Boolean
		Dim lnTotalNumberOfBlocks As Integer
		Dim lnLayerCounter As Integer
		Dim lnColumnCounter As Integer
		Dim lnRowCounter As Integer
		Dim lnShiftRowCounter, lnShiftColumnCounter, lnRowOffset As Integer
		Dim lnLayerBlocks As Integer
		Dim lnPointIndex As Integer
		Dim lnLayerStart As Integer
		Dim lnLayerEnd As Integer
		Dim lnCurrentLayerStart As Integer
		Dim lnCurrentLayerEnd As Integer
		Dim lnPointLayer As Integer
		Dim lnOverlineRelativeLayer As Integer
		Dim lnPointRelativeLayerDown As Integer
		Dim lnXShift, lnYShift As Integer
		Dim lnYStartLoc, lnYEndLoc As Integer
		Dim lnNewColumnStart, lnNewColumnEnd, lnNewRowStart As Integer
		Dim lnNewRowEnd, lnNewTotalNumberOfBlocks, lnNewNumberOfX As Integer
		Dim lnNewNumberOfY, lnNewTotalNumberOfLayers As Integer
		Dim lnNewArray() As Double
		Dim lnLayerBlocksRemove, lnNewLayersBlocksLayer As Integer
		Dim lnNewLayersTotal As Integer
		Dim lbStopMe As Boolean
		
		lnNumberOfX = aclsGridDefinition.NumberOfX
		lnNumberOfY = aclsGridDefinition.NumberOfY
		lnNumberOfLayers = acolLayers.NumberOfLayers
		ReDim lbIncludeRemoved(lnNumberOfX * lnNumberOfY)
		
		' Check
		ldPi = aclsRemedialDesign.BenchingAngle
		' Angles outside 0 to 75 degrees stop the routine with abOk False before any block is
		' changed; 0 gives tan 0 = 0, so only the column directly above is cut.
		If (ldPi < 0) Or (ldPi > 75) Then
			MsgBox("Benching angle should be between 0 and 75.", 0 + 64 + 0, "SADA")
			abOk = False
			Exit Sub
		End If
		
		' Change to radians
		ldPi = ldPi * (3.14159265358979 / 180)
		
		' Blocks per layer, used to step the same x-y position from one layer to another.
		lnLayerBlocks = lnNumberOfX * lnNumberOfY
		lnXSize = aclsGridDefinition.XSize
		lnYSize = aclsGridDefinition.YSize
		
		' Per layer, the top array holds the layer's VerticalInterpolationPoint and the bottom
		' array its BottomOfTheBlock; both are indexed by layer number.
		ReDim lnTopLayer(lnNumberOfLayers)
		
		For lnLayerCounter = lnNumberOfLayers To 1 Step -1
			lnTopLayer(lnLayerCounter) = acolLayers.Item(CStr(lnLayerCounter)).VerticalInterpolationPoint
		Next lnLayerCounter
		
		ReDim lnBottomLayer(lnNumberOfLayers)
		
		For lnLayerCounter = lnNumberOfLayers To 1 Step -1
			lnBottomLayer(lnLayerCounter) = acolLayers.Item(CStr(lnLayerCounter)).BottomOfTheBlock
		Next lnLayerCounter
		
		'*********************************************************************
		' Here we fix the previously calculated values for the TEMP calculations
		' which will result in the display of the samples and the current locations
		' This sets the groundwater samples and the selected estimates
		' First we determine the blocks that we need to remove from the equation
		' If we put in remediation locations, we may reinclude them with this

        On Error GoTo 0
        ' Layers are scanned from the last to the first, so at each x-y position the first
        ' triggering block met is the one in the highest-numbered layer; it sets the cut for that
        ' position and lbIncludeRemoved makes later triggers at the same position skip.
        For lnLayerCounter = lnNumberOfLayers To 1 Step -1
            For lnRowCounter = 1 To lnNumberOfY
                For lnColumnCounter = 1 To lnNumberOfX
                    lnPointIndex = (lnLayerCounter - 1) * lnNumberOfX * lnNumberOfY + ((lnRowCounter - 1) * lnNumberOfX + lnColumnCounter)
                    If (adTheEstimatedValues(lnPointIndex) = 1) Or (adTheEstimatedValues(lnPointIndex) = 5) Then
                        lnPointLayer = lnPointIndex - ((lnLayerCounter - 1) * lnNumberOfX * lnNumberOfY)
                        ' lbIncludeRemoved is indexed by position within a layer, 1 to
                        ' NumberOfX*NumberOfY, so one flag covers the whole vertical stack at that
                        ' x-y position.
                        If lbIncludeRemoved(lnPointLayer) Then
                            ' Do nothing as we have already done it
                        Else
                            For lnOverlineRelativeLayer = lnLayerCounter To 1 Step -1
                                ' This reduces to (lnOverlineRelativeLayer-1)*NumberOfX*NumberOfY
                                ' + 1, the first index of the layer being cut; the end is that
                                ' layer's last index, so recodes never leave it.
                                lnCurrentLayerStart = (lnNumberOfLayers * lnNumberOfX * lnNumberOfY) - (((lnNumberOfLayers) - lnOverlineRelativeLayer + 1) * lnNumberOfX * lnNumberOfY) + 1
                                lnCurrentLayerEnd = lnCurrentLayerStart + (lnNumberOfX * lnNumberOfY - 1)
                                ' Vertical distance from the bottom of the triggering block's
                                ' layer to the interpolation point of the layer being cut; Abs
                                ' makes the sign of the depth axis irrelevant. The loop includes
                                ' the triggering layer itself, measured from its own bottom to its
                                ' own interpolation point.
                                lnPointUp = System.Math.Abs(lnBottomLayer(lnLayerCounter) - lnTopLayer(lnOverlineRelativeLayer))
                                lnBenching = System.Math.Tan(ldPi)
                                lnPointDown = lnPointUp * lnBenching

                                '''''''''''''''''''''''''''''''''''''''''''''''''''
                                ' Actual benching takes place here by the adjustment
                                ' to the horizontal direction due to the angle cutting in
                                '''''''''''''''''''''''''''''''''''''''''''''''''''
                                If lnPointDown > 0.5 * lnXSize Then
                                    ' Cells beyond the half-cell already covered by the block
                                    ' itself, rounded to the nearest cell. Example: XSize 10 and a
                                    ' reach of 27 give (27-5)/10 + 0.5 = 2.7, so 3 cells each
                                    ' side; a reach up to 5 gives 0. The shift is capped at the
                                    ' grid width.
                                    lnXShift = CInt((lnPointDown - 0.5 * lnXSize) / lnXSize + 0.5)
                                    If (lnXShift > lnNumberOfX) Then lnXShift = lnNumberOfX
                                Else
                                    lnXShift = 0
                                End If

                                ' The same reach is measured against YSize to get the row shift,
                                ' capped at the grid height.
                                If ((lnPointUp * lnBenching) > (0.5 * lnYSize)) Then
                                    lnYShift = CInt(((lnPointUp * lnBenching) - 0.5 * lnYSize) / lnYSize + 0.5)
                                    If (lnYShift > lnNumberOfY) Then lnYShift = lnNumberOfY
                                Else
                                    lnYShift = 0
                                End If

                                ' Index of the triggering block's x-y position within the layer
                                ' being cut.
                                lnPointRelativeLayerDown = lnPointIndex - (lnLayerBlocks * (lnLayerCounter - lnOverlineRelativeLayer))
                                ' This adjustment is in our overline layer at ground level
                                lnNewColumnStart = lnPointRelativeLayerDown - (lnYShift * lnNumberOfX) - lnXShift
                                ' The window holds 2*xShift+1 columns and 2*yShift+1 rows centred
                                ' on that position; lnNewColumnStart is its corner, yShift rows
                                ' and xShift columns back.
                                lnNewColumnEnd = 2 * lnXShift + 1
                                lnNewRowStart = 2 * lnYShift + 1
                                For lnShiftRowCounter = 1 To lnNewRowStart
                                    For lnShiftColumnCounter = 1 To lnNewColumnEnd
                                        lnYStartLoc = lnNewColumnStart + (lnShiftRowCounter - 1) * lnNumberOfX + (lnShiftColumnCounter - 1)
                                        ' Cells whose index falls before or after the layer being
                                        ' cut, from windows reaching past its first or last row,
                                        ' are skipped.
                                        If (lnYStartLoc >= lnCurrentLayerStart) And (lnYStartLoc <= lnCurrentLayerEnd) Then
                                            lnLayerStart = (lnOverlineRelativeLayer - 1) * lnLayerBlocks
                                            ' These lines find the first and last index of the
                                            ' grid row the window row should lie in;
                                            ' lnNewColumnEnd and lnNewRowStart are reused to hold
                                            ' them.
                                            lnNewLayersBlocksLayer = ((lnRowCounter - (lnYShift + 1 - lnShiftRowCounter)) - 1) * lnNumberOfX
                                            lnRowOffset = lnPointRelativeLayerDown - (lnLayerStart) - lnNewLayersBlocksLayer
                                            lnNewColumnEnd = lnPointRelativeLayerDown - lnRowOffset + 1
                                            lnNewRowStart = lnNewColumnEnd + lnNumberOfX - 1
                                            ' A column shift running past the end of a row wraps
                                            ' into the next row in linear indexing, so only cells
                                            ' inside the intended row are recoded. Example: 5 by 5
                                            ' grid, block at row 3 column 1 in layer 1, shifts of
                                            ' 1: the window starts at index 5, its first row
                                            ' should be row 2 (indexes 6 to 10), so index 5, the
                                            ' end of row 1, is skipped.
                                            If (lnYStartLoc >= lnNewColumnEnd) And (lnYStartLoc <= lnNewRowStart) Then
                                                ' Only blocks with no estimate or coded 3 are
                                                ' recoded to 2; any other code, including the
                                                ' triggers 1 and 5, is kept.
                                                If adTheEstimatedValues(lnYStartLoc) = -1 * 1.0E+20 Then
                                                    adTheEstimatedValues(lnYStartLoc) = 2 ' No estimate selected to be top
                                                End If
                                                If adTheEstimatedValues(lnYStartLoc) = 3 Then
                                                    adTheEstimatedValues(lnYStartLoc) = 2
                                                Else
                                                End If
                                            Else
                                            End If
                                        Else
                                        End If

                                    Next lnShiftColumnCounter
                                Next lnShiftRowCounter
                            Next lnOverlineRelativeLayer
                            ' Set after all overlying layers are done, so the position is marked
                            ' only once its whole cut is recorded.
                            lbIncludeRemoved(lnPointLayer) = True
                        End If
                    End If
                Next lnColumnCounter
            Next lnRowCounter
        Next lnLayerCounter
		
		' abOk is True on every path that passes the angle check.
		abOk = True
		
		lclsSADAConstants = Nothing
		
	End Sub
	''' <summary>
	''' Resets abUserWantsToAdjust to False, then opens the site-boundaries help form when the data
	''' extent lies wholly outside the user boundary or passes it on any side by more than the
	''' tolerance. The form receives both extents and the three flags ByRef, so its choices reach
	''' the caller; when no form is shown only abUserWantsToAdjust is changed.
	''' </summary>
	Public Sub CheckHorizontalExtentsVsDataExtents(ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsUserDefinedSiteBoundaries As clsDataSpatialExtent, ByRef abUserIsAllowedToAdjust As Boolean, ByRef abUserWantsToAdjust As Boolean, ByRef abWarninTheFuture As Boolean)
		' This routine is to check to see if we will need to warn the user if the extent of the data is not within our designated
		' area for our plume to exist.
		Dim lbDontWarn As Boolean
		Dim lbRoundedDataLimits As Boolean
		Dim lnTolerance As Double
		Dim lfrmHelp As frmSiteBoundariesHelp
		lbDontWarn = False
		' The tolerance stops tiny rounding differences from opening the form when the data lie
		' exactly on the boundary.
		lnTolerance = 0.00000001
		abUserWantsToAdjust = False
		With aclsDataExtent
			' This first is obviously if they don't overlap at all
			If (.EastingMinimum > aclsUserDefinedSiteBoundaries.EastingMaximum) Or (.EastingMaximum < aclsUserDefinedSiteBoundaries.EastingMinimum) Or (.NorthingMinimum > aclsUserDefinedSiteBoundaries.NorthingMaximum) Or (.NorthingMaximum < aclsUserDefinedSiteBoundaries.NorthingMinimum) Then
				' Despite its name, lbDontWarn set to True here is what opens the form below.
				lbDontWarn = True
			End If
			' Here we ask do we exceed the user defined boundary at all
			If (.EastingMinimum < aclsUserDefinedSiteBoundaries.EastingMinimum - lnTolerance) Or (.EastingMaximum > aclsUserDefinedSiteBoundaries.EastingMaximum + lnTolerance) Or (.NorthingMinimum < aclsUserDefinedSiteBoundaries.NorthingMinimum - lnTolerance) Or (.NorthingMaximum > aclsUserDefinedSiteBoundaries.NorthingMaximum + lnTolerance) Then
				lbDontWarn = True
			End If
        End With

		If lbDontWarn Then
			lfrmHelp = New frmSiteBoundariesHelp
			lfrmHelp.ShowTheForm(aclsUserDefinedSiteBoundaries, aclsDataExtent, abUserWantsToAdjust, abUserIsAllowedToAdjust, abWarninTheFuture)
            lfrmHelp = Nothing
        End If
	End Sub
	''' <summary>
	''' Compares the data's vertical range with the layer collection's and asks the user whether to
	''' go on; answering No sets abProceed to False. The messages treat a larger z as lower, so data
	''' whose VerticalMaximum exceeds the layers' maximum are reported as below the layering. When
	''' the data pass both limits one combined question is asked; otherwise at most one of the two
	''' separate questions can appear.
	''' </summary>
	Public Sub CheckLayerExtentsVsDataExtents(ByRef aclsDataExtent As clsDataSpatialExtent, ByRef acolCurrentLayers As colLayer, ByRef abProceed As Boolean)
		Dim lnMaxData, lnMinData As Double
		Dim lnMaxLayer, lnMinLayer As Double
		abProceed = True
        ' This routine will work with all data within the file
        If aclsDataExtent.VerticalMaximum > acolCurrentLayers.VerticalMaximum And aclsDataExtent.VerticalMinimum < acolCurrentLayers.VerticalMinimum Then
            If MsgBox("Some of your data in this file are below your current layering scheme at z = " & aclsDataExtent.VerticalMaximum & " and data above your layering scheme at z = " & aclsDataExtent.VerticalMinimum & ". You won't be able to see these data points in your plots, however, they are affecting the analysis. You need to adjust the vertical limits of your layering design or eliminate the data if they are not required. Do you want to continue anyway?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                abProceed = False
            End If
        Else
            If aclsDataExtent.VerticalMaximum > acolCurrentLayers.VerticalMaximum Then
                If MsgBox("Some of your data in this file are below your current layering scheme at z = " & aclsDataExtent.VerticalMaximum & ". You won't be able to see these data points in your plots, however, they are affecting the analysis. You need to adjust the vertical limits of your layering design or eliminate the data if they are not required. Do you want to continue anyway?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    abProceed = False
                End If
            End If
            If aclsDataExtent.VerticalMinimum < acolCurrentLayers.VerticalMinimum Then
                If MsgBox("Some of the data is above your current layering scheme at z = " & aclsDataExtent.VerticalMinimum & ". You won't be able to see these data points in your plots with this design but depending on what you are doing they could still be affecting the analysis. In particular, variogram analysis and interpolations may still use them depending on your choice for Use only selected data for interpolation. Please verify the location of data outside the layer design and make sure this is what you intended.  Do you want to continue anyway?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    abProceed = False
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same vertical test against a layer design's Layers, run only when abWarnAboutDepth is True;
    ''' instead of a Yes/No box it opens the layering help form, passing the design, the extent and
    ''' the three flags ByRef so the form's choices come back to the caller.
    ''' </summary>
    Public Sub CheckLayerExtentsVsDataExtents(ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsCurrentLayeringDesign As clsLayerDesign, ByRef abWarnAboutDepth As Boolean, ByRef abUserWantsToEditRightNow As Boolean, ByRef abUserCanBeGivenOptionToEdit As Boolean)
        Dim lfrmHelp As New frmLayeringExtentHelp
        Dim lbDontWarn As Boolean
        Dim lnMaxData, lnMinData As Double
        Dim lnMaxLayer, lnMinLayer As Double
        Dim lcolLayerExtents As colLayer
        If abWarnAboutDepth Then
            ' lbDontWarn starts True and becomes False when the data pass either vertical limit;
            ' both branches below reach the same result.
            lbDontWarn = True
            lcolLayerExtents = aclsCurrentLayeringDesign.Layers
            If (aclsDataExtent.VerticalMaximum > lcolLayerExtents.VerticalMaximum) And (aclsDataExtent.VerticalMinimum < lcolLayerExtents.VerticalMinimum) Then
                lbDontWarn = False
            Else
                If aclsDataExtent.VerticalMaximum > lcolLayerExtents.VerticalMaximum Then lbDontWarn = False
                If aclsDataExtent.VerticalMinimum < lcolLayerExtents.VerticalMinimum Then lbDontWarn = False
            End If
            If Not (lbDontWarn) Then
                lfrmHelp.ShowTheForm(aclsCurrentLayeringDesign, aclsDataExtent, abWarnAboutDepth, abUserWantsToEditRightNow, abUserCanBeGivenOptionToEdit)
            End If
        End If
    End Sub
	''' <summary>
	''' Copies the X and Y of sample points into new 1-based arrays and gives every point the one
	''' supplied Z. Elements 0 to UBound-1 of the source fill slots 1 to UBound, so the source's
	''' last element is not read.
	''' </summary>
	Public Sub ConvertJJsPointClassToArrays(ByRef apSamplePoints() As clsPoint, ByRef adSamplePointZ As Double, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double)
		Dim lbSearchLoop As Boolean
		Dim lnIndex, lnArrayIndex, lnUpperBound As Integer
		' With On Error Resume Next a failing statement is skipped; if UBound fails, lnUpperBound
		' stays 0, the arrays get only slot 0, and the loop does not run.
		On Error Resume Next
		lnUpperBound = UBound(apSamplePoints)
        ' I am changing this to be more S 1-base friendly, instead of relying on their 0-based setup
        ReDim adX(lnUpperBound)
		ReDim adY(lnUpperBound)
		ReDim adZ(lnUpperBound)
		For lnIndex = 0 To lnUpperBound - 1
			adX(lnIndex + 1) = apSamplePoints(lnIndex).X
			adY(lnIndex + 1) = apSamplePoints(lnIndex).Y
			adZ(lnIndex + 1) = adSamplePointZ
		Next 
	End Sub
	''' <summary>
	''' Wraps one picked location in three one-element, 1-based arrays so it can go to routines that
	''' take point arrays; slot 0 stays 0.
	''' </summary>
	Public Sub ConvertSinglePointSampleLocationToAnArray(ByRef adNewX As Double, ByRef adNewY As Double, ByRef adNewZ As Double, ByRef adNewXArray() As Double, ByRef adNewYArray() As Double, ByRef adNewZArray() As Double)
		' This routine is for use when we select the new data point
		ReDim adNewXArray(1)
		ReDim adNewYArray(1)
		ReDim adNewZArray(1)
		adNewXArray(1) = adNewX
		adNewYArray(1) = adNewY
		adNewZArray(1) = adNewZ
	End Sub
	''' <summary>
	''' Builds single-contaminant arrays from the included point data and hands them, with the
	''' current report directory and report name, to ShowUnivariateStatistics; the builder supplies
	''' the detect flags passed along.
	''' </summary>
	Public Sub CalculateStatisticsNew(ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adV() As Double, ByRef abIncludeID() As Boolean, ByRef abDetect() As Boolean, ByRef asContaminantName As String, ByRef acolHTMLReports As colHTMLReports)
		'*****************************************************************************************************************************************
		' This routine is for use in printing the mean, variance, min, max of the included data.  It will handle the ND issue on its' own

        Dim ldTotalWeight, ldVariance, ldKurtosis, ldSkewness As Double
        Dim lbOK As Boolean
        Dim lnNumberOfIncludedData, lnCount, lnIndex As Integer
        Dim lnTotal, lnTotalSquared, ldWeight, ldMean, lnNumDetects, lnNumNonDetects, lnProportion As Double
        Dim TheDoubleNumberArray() As Double
        Dim IsDetect() As Boolean
        Dim TheStringNameArray() As String
        Dim TheIntegerNumberArray() As Integer
        Dim ldXArray(), ldYArray(), ldZArray() As Double
        Dim ldDataValue() As Double
        Dim ldDataIsIncludedInModel() As Integer
        Dim ldDetects() As Double
        Dim theDataArray(), ldProportion() As Double
        Dim theIntegerNameArray(), ldMinMax() As Integer
        Dim lbOKRun As Boolean
        Dim lnKrigingLayers, lnNumberOfSignificantDigits As Integer
        Dim objWSOutput As Excel.Worksheet
        Dim lsNameOfSheet, lsLayerDesignString As String
        Dim objCell, objChart As Excel.Range
        Dim lbOmit, lbUniqueEstimate, lbOnlyPosVariances As Boolean
        Dim lnTotalCount, lnCountDetect, lnCountNonDetect, lnLayerID As Integer
        Dim lnBlockArrayIndex, lnIndependent As Integer
        Dim lnError As Double
        Dim frmProgress As frmAdvancedProgress
        Dim lsTextForLabel As String
        Dim lnNumberOfPointsFound As Integer
        Dim lnBlocksSearched, lnLayerWidthCombined As Integer
        Dim lsErrorString As String
        Dim lnStart, lnEnd As Integer
        Dim lbProceed As Boolean
        Dim lnFileID As Integer
		
		' Only a Nothing value array is caught here; an empty selection is reported by the
		' builder, which then returns lbOK False.
		If adV Is Nothing Then
            MsgBox("No values selected to calculate statistics with.")
        Else
            BuildDataArrayForOneContaminantForTomsDll(adX, adY, adZ, adV, abIncludeID, abDetect, asContaminantName, TheStringNameArray, TheIntegerNumberArray, ldXArray, ldYArray, ldZArray, ldDataValue, ldDataIsIncludedInModel, lbOK)
            ' The builder has already shown its message when it fails, so this returns quietly.
            If Not (lbOK) Then Exit Sub

            Dim statScript As FSERAv5.Statistics
            statScript = New FSERAv5.Statistics
            statScript.ShowUnivariateStatistics(TheStringNameArray, TheIntegerNumberArray, ldXArray, ldYArray, ldZArray, ldDataValue, ldDataIsIncludedInModel, acolHTMLReports.CurrentReportDirectory, acolHTMLReports.CurrentWorkingReportName)
            statScript = Nothing

		End If
	End Sub
	''' <summary>
	''' Gathers the block values of layers marked Interpolate into point arrays at block centres and
	''' sends them to ShowUnivariateStatistics as one named series starting at position 1. A block
	''' counts only when it is included and holds a value other than -1E+20.
	''' </summary>
	Public Sub CalculateModelStatisticsNew(ByRef adTheEstimatedValues() As Double, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef abIncludeID() As Boolean, ByRef asContaminantName As String, ByRef acolHTMLReports As colHTMLReports)
        ' From here a failing statement is skipped and the next one runs, so the routine carries
        ' on instead of raising to the caller.
        On Error Resume Next
        '*********************************************************************************************************************************
        ' This routine is for use to print the mean, variance, min, max of the model domain within the specified layering only.
        '*********************************************************************************************************************************
        Dim ldTotalWeight, ldVariance, ldKurtosis, ldSkewness, ldMean As Double
        Dim lnNumber, lnCount, lnIndex As Integer
        Dim lnTotal, lnTotalSquared, ldWeight As Double
        Dim lnColumnCounter, lnRowCounter, lnLayerCounter As Integer
        Dim TheDoubleNumberArray() As Double
        Dim ldDetects() As Double
        Dim ldXArray() As Double
        Dim ldYArray() As Double
        Dim ldZArray() As Double
        Dim ldDataValue() As Double
        Dim ldDataIsIncludedInModel() As Integer
        Dim TheIntegerNumberArray() As Integer
        Dim lnDataValue, lnUpperBound, lnNumberOfIncludeModel As Integer
        Dim lbOK As Boolean
        Dim TextArray() As String
        Dim lnNumberArray() As Integer
        Dim lnDataPointCount As Integer
        Dim lnModelPointCount, lnCountLimit As Integer
        Dim lnStartModelPointCount, lnEndModelPointCount As Integer
        Dim lnNumberOfDataPoints As Integer

        ' An upper bound of 0 leaves no 1-based blocks, so there is nothing to summarise.
        lnUpperBound = UBound(adTheEstimatedValues)
        If lnUpperBound = 0 Then
            MsgBox("No model values exist to calculate.")
            Exit Sub
        End If
        lnDataValue = 0
        ' The count covers every layer, including those not marked Interpolate, so the arrays
        ' below can be larger than the number filled; unfilled slots keep an include flag of 0.
        For lnIndex = 1 To lnUpperBound
            If abIncludeID(lnIndex) And (adTheEstimatedValues(lnIndex) <> -1 * 1.0E+20) Then
                lnDataValue = lnDataValue + 1
            End If
        Next

        If lnDataValue = 0 Then
            MsgBox("No model values exist to calculate.")
            Exit Sub
        End If

        ReDim TextArray(1)
        ReDim lnNumberArray(1)
        ReDim ldXArray(lnDataValue)
        ReDim ldYArray(lnDataValue)
        ReDim ldZArray(lnDataValue)
        ReDim ldDataValue(lnDataValue)
        ReDim ldDataIsIncludedInModel(lnDataValue)

        ' Add limits for working on 1 Layer
        TextArray(1) = asContaminantName
        ' One series named after the contaminant, whose data start at position 1.
        lnNumberArray(1) = 1
        lnDataPointCount = 0
        lnModelPointCount = 0

        For lnLayerCounter = 1 To acolLayers.NumberOfLayers
            If acolLayers.Item(CStr(lnLayerCounter)).Interpolate Then
                For lnRowCounter = 1 To aclsGridDefinition.NumberOfY
                    For lnColumnCounter = 1 To aclsGridDefinition.NumberOfX
                        lnModelPointCount = lnModelPointCount + 1
                        If abIncludeID(lnModelPointCount) And (adTheEstimatedValues(lnModelPointCount) <> -1 * 1.0E+20) Then
                            lnDataPointCount = lnDataPointCount + 1
                            ldDataValue(lnDataPointCount) = adTheEstimatedValues(lnModelPointCount)
                            ldDataIsIncludedInModel(lnDataPointCount) = 1
                            ' Block centre coordinates: Xbegin 0 and XSize 10 put column 3 at 0 +
                            ' 2*10 + 5 = 25; Z is the layer's VerticalInterpolationPoint.
                            ldXArray(lnDataPointCount) = aclsGridDefinition.Xbegin + ((lnColumnCounter - 1) * aclsGridDefinition.XSize) + (aclsGridDefinition.XSize / 2)
                            ldYArray(lnDataPointCount) = aclsGridDefinition.Ybegin + ((lnRowCounter - 1) * aclsGridDefinition.YSize) + (aclsGridDefinition.YSize / 2)
                            ldZArray(lnDataPointCount) = acolLayers.Item(CStr(lnLayerCounter)).VerticalInterpolationPoint
                        End If
                    Next lnColumnCounter
                Next lnRowCounter
            Else
                ' A skipped layer still advances the running block index by one layer's worth,
                ' keeping it aligned with the layer-row-column layout.
                lnModelPointCount = lnModelPointCount + (aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY)
            End If
        Next lnLayerCounter

        Dim statScript As New FSERAv5.Statistics
        statScript.ShowUnivariateStatistics(TextArray, lnNumberArray, ldXArray, ldYArray, ldZArray, ldDataValue, ldDataIsIncludedInModel, acolHTMLReports.CurrentReportDirectory, acolHTMLReports.CurrentWorkingReportName)
        statScript = Nothing

    End Sub
    ''' <summary>
    ''' Sets up single-contaminant header arrays (the name, starting at position 1), then has
    ''' LoadLocalDataArray copy the usable included points into compacted coordinate and value
    ''' arrays. abOk stays False until that copy yields at least one point.
    ''' </summary>
    Public Sub BuildDataArrayForOneContaminantForTomsDll(ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef adV() As Double, ByRef abIncludeID() As Boolean, ByRef abDetect() As Boolean, ByRef asContaminantName As String, ByRef asContaminantNamesToUse() As String, ByRef alContaminantStartLocations() As Integer, ByRef adCompleteXSet() As Double, ByRef adCompleteYSet() As Double, ByRef adCompleteZSet() As Double, ByRef adDataValues() As Double, ByRef alDetected() As Integer, ByRef abOk As Boolean)
        Dim lnMaxPointIndex As Integer
        Dim lbDetect() As Boolean
        Dim lnNumDataPoints, lnDataValue, lnMaxIndex As Integer
        Dim lnIndex As Integer
        abOk = False
        lnMaxPointIndex = UBound(adX)
        ReDim alContaminantStartLocations(1)
        ReDim asContaminantNamesToUse(1)
        asContaminantNamesToUse(1) = asContaminantName
        alContaminantStartLocations(1) = 1
        ' First we need to remove the missing data values and capture the ones that are within the data not yet considered
        Call LoadLocalDataArray(lnMaxPointIndex, adX, adY, adZ, adV, abDetect, abIncludeID, adCompleteXSet, adCompleteYSet, adCompleteZSet, adDataValues, lnNumDataPoints, lbDetect, lnMaxIndex)
        ' An empty result shows a message and leaves abOk False, so callers can return without a
        ' second message.
        If lnNumDataPoints = 0 Then
            MsgBox("No data are currently selected.")
        Else
            ReDim alDetected(lnNumDataPoints)
            For lnIndex = 1 To lnNumDataPoints
                ' CInt of a Boolean gives -1 for True and 0 for False, so detects are stored as
                ' -1.
                alDetected(lnIndex) = CInt(lbDetect(lnIndex))
            Next
            abOk = True
        End If
    End Sub
    ''' <summary>
    ''' Copies the included blocks that hold a value into a compacted 1-based value array, with one
    ''' series named after the contaminant starting at position 1. It counts first and fills second
    ''' so the arrays are sized exactly; no coordinates are produced.
    ''' </summary>
    Public Sub BuildSpatialModelArrayForOneContaminantForTomsDll(ByRef adTheEstimatedValues() As Double, ByRef abIncludeBlock() As Boolean, ByRef asContaminantName As String, ByRef asContaminantNamesToUse() As String, ByRef alContaminantStartLocations() As Integer, ByRef adDataValues() As Double, ByRef alDetected() As Integer)
        Dim lnMaxIndex, lnIndex As Integer
        Dim lnTotalNumberOfBlocksFinal, lnDataValue As Integer
        lnMaxIndex = UBound(adTheEstimatedValues)
        lnTotalNumberOfBlocksFinal = 0
        For lnIndex = 1 To lnMaxIndex
            If abIncludeBlock(lnIndex) And (adTheEstimatedValues(lnIndex) <> -1 * 1.0E+20) Then
                lnTotalNumberOfBlocksFinal = lnTotalNumberOfBlocksFinal + 1
            End If
        Next
        ' With no usable block a message is shown and the output arrays are left as the caller
        ' passed them.
        If lnTotalNumberOfBlocksFinal = 0 Then
            MsgBox("No block values are currently available.")
            Exit Sub
        End If

        ReDim adDataValues(lnTotalNumberOfBlocksFinal)
        ReDim alDetected(lnTotalNumberOfBlocksFinal)

        ReDim alContaminantStartLocations(1)
        ReDim asContaminantNamesToUse(1)
        asContaminantNamesToUse(1) = asContaminantName
        alContaminantStartLocations(1) = 1

        lnDataValue = 0
        For lnIndex = 1 To lnMaxIndex
            If abIncludeBlock(lnIndex) And (adTheEstimatedValues(lnIndex) <> -1 * 1.0E+20) Then
                lnDataValue = lnDataValue + 1
                adDataValues(lnDataValue) = adTheEstimatedValues(lnIndex)
                ' Every block is flagged -1, the same code the point builder stores for a detected
                ' value.
                alDetected(lnDataValue) = -1
            End If
        Next
    End Sub

End Module
