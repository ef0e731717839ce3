' Backs a hot-spot sampling design form. It checks the form's text boxes, then calls native
' routines in ESLib.dll to solve for one of three things: grid spacing, the smallest hot spot
' detected, or the chance of hitting a hot spot. It also counts lattice nodes over the sampling
' region to report how many samples a spacing needs. Each Calculate routine reads its inputs from
' a clsElipGrid (axis length, shape, angle, grid type, ratio, probability, units), writes results
' back into it, and returns a message in asOutput and success in abProceed. Lengths from the
' native routines are treated as meters and are converted only for display.
' CalculateSamplesFromCost calls the polygon-level node counter repeatedly to find the spacing
' that matches a budget.
Option Strict Off
Option Explicit On
Module modTwoDEllipGridFunctions
	''' <summary>
	''' Every native argument is passed by reference, so the trailing parameters of
	''' dGetSmallestAreaVB and dGridSizeReqVB receive their results. Callers treat the Double return
	''' of those two as an error code, where 0 means no error. For dElipGridVB they treat it as a
	''' probability.
	''' </summary>
	Private Declare Function dElipGridVB Lib "ESLib.dll" (ByRef dSemiMajor As Double, ByRef dShape As Double, ByRef dAngle As Double, ByRef dGridSize As Double, ByRef dGridType As Double, ByRef dRecRatio As Double) As Double
    Private Declare Function dGetSmallestAreaVB Lib "ESLib.dll" (ByRef dGridSize As Double, ByRef dShape As Double, ByRef dAngle As Double, ByRef dGridType As Double, ByRef dRecRatio As Double, ByRef dDesiredProb As Double, ByRef dSemiMajorFnd As Double, ByRef dPrbHtFnd As Double) As Double
    Private Declare Function dGridSizeReqVB Lib "ESLib.dll" (ByRef dSemiMajor As Double, ByRef dShape As Double, ByRef dAngle As Double, ByRef dGridType As Double, ByRef dRecRatio As Double, ByRef dDesiredProb As Double, ByRef dGridSizeFnd As Double, ByRef dPrbHtFnd As Double) As Double
	''' <summary>
	''' Sets abProceed to False when any non-empty box holds text that IsNumeric rejects. It never
	''' sets abProceed to True and shows no message, so the caller must set the flag first. Empty
	''' boxes always pass.
	''' </summary>
	Public Sub HalfwayCheckHotSpot(ByRef abProceed As Boolean)
		If frmStepSampleDesign.DefInstance.txtbxXlength.Text <> "" Then
			If Not IsNumeric(frmStepSampleDesign.DefInstance.txtbxXlength.Text) Then
				abProceed = False
			End If
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxYLength.Text <> "" Then
			If Not IsNumeric(frmStepSampleDesign.DefInstance.txtbxYLength.Text) Then
				abProceed = False
			End If
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxRatio.Text <> "" Then
			If Not IsNumeric(frmStepSampleDesign.DefInstance.txtbxRatio.Text) Then
				abProceed = False
			End If
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxHotSpotArea.Text <> "" Then
			If Not IsNumeric(frmStepSampleDesign.DefInstance.txtbxHotSpotArea.Text) Then
				abProceed = False
			End If
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxHotSpotAxisLength.Text <> "" Then
			If Not IsNumeric(frmStepSampleDesign.DefInstance.txtbxHotSpotAxisLength.Text) Then
				abProceed = False
			End If
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxDegrees.Text <> "" Then
			If Not IsNumeric(frmStepSampleDesign.DefInstance.txtbxDegrees.Text) Then
				abProceed = False
			End If
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxHotSpotShape.Text <> "" Then
			If Not IsNumeric(frmStepSampleDesign.DefInstance.txtbxHotSpotShape.Text) Then
				abProceed = False
			End If
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxProbabilityGoal.Text <> "" Then
			If Not IsNumeric(frmStepSampleDesign.DefInstance.txtbxProbabilityGoal.Text) Then
				abProceed = False
			End If
		End If
	End Sub
	''' <summary>
	''' Checks the same eight boxes with range tests. Each failing field shows its own message box,
	''' so one call can raise several messages. Like HalfwayCheckHotSpot, it only ever clears
	''' abProceed, and it skips empty boxes.
	''' </summary>
	Public Sub CheckForm(ByRef abProceed As Boolean)
        Dim lclsSADAConstants As New clsSADAConstants
		
		If frmStepSampleDesign.DefInstance.txtbxXlength.Text <> "" Then
			If IsNumeric(frmStepSampleDesign.DefInstance.txtbxXlength.Text) Then
				If CDbl(frmStepSampleDesign.DefInstance.txtbxXlength.Text) <= 0 Then
					MsgBox("The X Length must be greater than 0.")
					abProceed = False
				End If
			Else
				MsgBox("The X Length value must be numeric.")
				abProceed = False
			End If
		Else
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxYLength.Text <> "" Then
			If IsNumeric(frmStepSampleDesign.DefInstance.txtbxYLength.Text) Then
				' The positive-length test for Y applies only when the grid type combo's selected
				' index equals TRIANGULAR_GRID. For the other grid types, any numeric Y value
				' passes.
				If frmStepSampleDesign.DefInstance.cmbxGridType.SelectedIndex = lclsSADAConstants.TRIANGULAR_GRID Then
					If CDbl(frmStepSampleDesign.DefInstance.txtbxYLength.Text) <= 0 Then
						MsgBox("The Y Length must be greater than 0.")
						abProceed = False
					End If
				End If
			Else
				MsgBox("The Y Length value must be numeric.")
				abProceed = False
			End If
		Else
			If frmStepSampleDesign.DefInstance.cmbxGridType.SelectedIndex = lclsSADAConstants.TRIANGULAR_GRID Then
			End If
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxRatio.Text <> "" Then
			If IsNumeric(frmStepSampleDesign.DefInstance.txtbxRatio.Text) Then
				' Both bounds are inclusive, because only values below 0.01 or above 100 are
				' rejected. So 0.01 and 100 are accepted.
				If CDbl(frmStepSampleDesign.DefInstance.txtbxRatio.Text) < 0.01 Or CDbl(frmStepSampleDesign.DefInstance.txtbxRatio.Text) > 100 Then
					MsgBox("The Ratio value must be greater than 0.01 and less than 100")
					abProceed = False
				End If
			Else
				MsgBox("The Ratio value must be numeric.")
				abProceed = False
			End If
		Else
			If frmStepSampleDesign.DefInstance.cmbxGridType.SelectedIndex = lclsSADAConstants.TRIANGULAR_GRID Then
			End If
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxHotSpotArea.Text <> "" Then
			If IsNumeric(frmStepSampleDesign.DefInstance.txtbxHotSpotArea.Text) Then
				If CDbl(frmStepSampleDesign.DefInstance.txtbxHotSpotArea.Text) <= 0 Then
					MsgBox("The Hot Spot Area must be greater than 0.")
					abProceed = False
				End If
			Else
				MsgBox("The Hot Spot Area must numeric.")
				abProceed = False
			End If
		Else
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxHotSpotAxisLength.Text <> "" Then
			If IsNumeric(frmStepSampleDesign.DefInstance.txtbxHotSpotAxisLength.Text) Then
				' Only negative values are rejected here, so an axis length of 0 passes.
				If CDbl(frmStepSampleDesign.DefInstance.txtbxHotSpotAxisLength.Text) < 0 Then
					MsgBox("The Hot Spot Axis Length must be greater than 0.")
					abProceed = False
				End If
			Else
				MsgBox("The Hot Spot Axis Length must be numeric.")
				abProceed = False
			End If
		Else
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxDegrees.Text <> "" Then
			If IsNumeric(frmStepSampleDesign.DefInstance.txtbxDegrees.Text) Then
				If CDbl(frmStepSampleDesign.DefInstance.txtbxDegrees.Text) < 0 Or CDbl(frmStepSampleDesign.DefInstance.txtbxDegrees.Text) > 90 Then
					MsgBox("The Hot Spot Angle must be between 0 and 90 degrees.")
					abProceed = False
				End If
			Else
				MsgBox("The Hot Spot Angle must be numeric.")
				abProceed = False
			End If
		Else
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxHotSpotShape.Text <> "" Then
			If IsNumeric(frmStepSampleDesign.DefInstance.txtbxHotSpotShape.Text) Then
				If CDbl(frmStepSampleDesign.DefInstance.txtbxHotSpotShape.Text) < 0 Or CDbl(frmStepSampleDesign.DefInstance.txtbxHotSpotShape.Text) > 2 Then
					MsgBox("The Hot Spot Shape must be a numeric value in the range of [0,2].")
					abProceed = False
				End If
			Else
				MsgBox("The Hot Spot Shape must be a numeric value in the range of [0,2].")
				abProceed = False
			End If
		Else
		End If
		
		If frmStepSampleDesign.DefInstance.txtbxProbabilityGoal.Text <> "" Then
			If IsNumeric(frmStepSampleDesign.DefInstance.txtbxProbabilityGoal.Text) Then
				' The goal is checked as a percentage: 95 passes, but 0.95 fails because it is
				' below 10.
				If CDbl(frmStepSampleDesign.DefInstance.txtbxProbabilityGoal.Text) < 10 Or CDbl(frmStepSampleDesign.DefInstance.txtbxProbabilityGoal.Text) > 100 Then
					MsgBox("The Probability Goal must contain a value in the range [10, 100].")
					abProceed = False
				End If
			Else
				MsgBox("The Probability Goal must contain a numeric value.")
				abProceed = False
			End If
		Else
		End If
		lclsSADAConstants = Nothing
	End Sub
    ''' <summary>
    ''' Solves for grid spacing like CalculateGridFromHotSpotandProbability. The difference is that
    ''' the probability handed to dGridSizeReqVB is (1 - Probability) times the prior chance that a
    ''' hot spot exists. It also counts samples inside one polygon structure instead of a whole
    ''' level.
    ''' </summary>
    Public Sub CalculateBayesianElipGrid(ByRef aclsElipGrid As clsElipGrid, _
                                         ByRef adProbabilityHotSpotExists As Double, _
                                         ByRef adSampleArea As Double, _
                                         ByRef adXRange As Double, ByRef adYRange As Double, _
                                         ByRef adXBegin As Double, ByRef adYBegin As Double, _
                                         ByRef aclsCurrentPolygonStructure As clsPolygonStructure, _
                                         ByRef asOutput As String, _
                                         ByRef abProceed As Boolean)
        Dim NumberOfSamples As Double
        Dim ActualProbaility As Double
        Dim SemiMajorAxisLength As Double
        Dim GridLengthX As Double
        Dim PoverP As Object
        Dim GridLengthY As Double

        Dim lclsSADAConstants As New clsSADAConstants
        abProceed = True

        ' The working directory is changed before the call into ESLib.dll, as the other
        ' calculators do with GotoApplicationDirectory.
        ChDir(SADADirectoryLocation())
        ' With a zero prior, the grid lengths are zeroed and the routine reports success. asOutput
        ' is left untouched in this case.
        If adProbabilityHotSpotExists = 0 Then
            aclsElipGrid.XLength = 0
            aclsElipGrid.YLength = 0
            abProceed = True
            Exit Sub
        End If

        ' For example, Probability 0.95 with a prior of 0.5 gives (1 - 0.95) * 0.5 = 0.025 as the
        ' target passed to the native routine.
        PoverP = (1 - aclsElipGrid.Probability) * adProbabilityHotSpotExists

        Dim ErrorNum As Double
        Dim Answer As String

        ' Ratio is X over Y (see how YLength is derived below), so Ratio = 2 passes 0.5 here.
        ' GridLengthX and ActualProbaility are filled in by the call.
        ErrorNum = dGridSizeReqVB(aclsElipGrid.AxisLength, aclsElipGrid.Shape, aclsElipGrid.Angle, aclsElipGrid.GridType, 1 / aclsElipGrid.Ratio, PoverP, GridLengthX, ActualProbaility)
        Select Case ErrorNum
            Case 0 'No Error
            Case Else
                ' Code 9 gets a specific message; any other nonzero code gets the generic one.
                ' Both exit before aclsElipGrid is changed.
                If ErrorNum = 9 Then 'If no combination can work that is bad
                    abProceed = False
                    asOutput = "Error:  Try a larger Shape or a Smaller Probability"
                Else
                    abProceed = False
                    asOutput = "Error:  Grid Length and Number of Samples Could not be calculated"
                End If
                Exit Sub
        End Select

        aclsElipGrid.XLength = GridLengthX
        ' Only a rectangular grid gets its own Y spacing, equal to X spacing divided by Ratio.
        ' Square and triangular grids reuse XLength.
        If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
            aclsElipGrid.YLength = aclsElipGrid.XLength / aclsElipGrid.Ratio
        Else
            aclsElipGrid.YLength = aclsElipGrid.XLength
        End If

        ' The count uses the unrounded spacing set just above. Its abProceed result replaces the
        ' True set at entry, and the report below is still built even when the count failed.
        NumberOfSamples = CalculateNumSamplesForASinglePolygonStructure(aclsElipGrid.GridType, _
                                                       aclsElipGrid.XLength, _
                                                       adXRange, _
                                                       adXBegin, _
                                                       aclsElipGrid.YLength, _
                                                       adYRange, _
                                                       adYBegin, _
                                                       adSampleArea, _
                                                       aclsCurrentPolygonStructure, _
                                                       abProceed)

        ' Values above 1 are capped at 1, and negative values also become 1, so -0.2 is reported
        ' as 100 %.
        If ActualProbaility > 1 Then ActualProbaility = 1
        If ActualProbaility < 0 Then ActualProbaility = 1
        ' Rounds to two decimals in meters before display. This rounded value is also what gets
        ' stored below, so 12.3456 is saved as 12.35.
        GridLengthX = Math.Round(GridLengthX, 2)
        ErrorNum = Math.Round(ErrorNum, 2)

        Answer = "Grid Def Calculation Results"
        Answer = Answer & vbCr & " Aproximate Number of Samples: " & NumberOfSamples

        Answer = Answer & vbCr & " Minimum Grid X length: " & ConvertFromMeters(GridLengthX, aclsElipGrid.UnitsXY)
        If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
            Answer = Answer & vbCr & "Minimum Grid Y length: " & ConvertFromMeters(GridLengthX / aclsElipGrid.Ratio, aclsElipGrid.UnitsXY)
        End If

        Answer = Answer & vbCr & " Actual Probability: " & Math.Round(100 * ActualProbaility, 2) & " %"
        asOutput = Answer
        ' Replaces the unrounded XLength with the rounded one. For rectangular grids, YLength is
        ' recomputed from it. For other grid types, YLength keeps the unrounded value assigned
        ' earlier.
        aclsElipGrid.XLength = GridLengthX
        If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
            aclsElipGrid.YLength = GridLengthX / aclsElipGrid.Ratio
        End If

        lclsSADAConstants = Nothing
    End Sub
	
	
	''' <summary>
	''' Finds the grid spacing that hits a hot spot of the given axis length, shape and angle with
	''' the target probability, then counts nodes over the whole polygon level. The angle value 99
	''' stands for the Random setting.
	''' </summary>
	Public Sub CalculateGridFromHotSpotandProbability(ByRef aclsElipGrid As clsElipGrid, ByRef adSampleArea As Double, ByRef adXRange As Double, ByRef adYRange As Double, ByRef adXBegin As Double, ByRef adYBegin As Double, ByRef aclsCurrentPolygonLevel As clsPolygonLevel, ByRef asOutput As String, ByRef abProceed As Boolean)
		
		Dim lclsSADAConstants As New clsSADAConstants
		Dim GridLengthX As Double
		Dim NumberOfSamples As Double
		Dim ActualProbaility As Double
		Dim ErrorNum As Double
		Dim Answer As String
		
		abProceed = True
		
		'Make sure angle and grid type are valid
		If aclsElipGrid.GridType = lclsSADAConstants.SQUARE_GRID Then
			' A square grid allows angles up to 45 and a triangular grid up to 30, with 99
			' accepted in either case. So 50 on a square grid fails. Rectangular grids are not
			' checked here.
			If aclsElipGrid.Angle > 45 And aclsElipGrid.Angle <> 99 Then
				abProceed = False
				asOutput = "Error: For a Square Grid, the Hot Spot Degree Angle must be either Random or between 0 and 45 degrees."
				Exit Sub
			End If
		ElseIf aclsElipGrid.GridType = lclsSADAConstants.TRIANGULAR_GRID Then 
			If aclsElipGrid.Angle > 30 And aclsElipGrid.Angle <> 99 Then
				abProceed = False
				asOutput = "Error: For a Triangular Grid, the Hot Spot Degree Angle must be either Random or between 0 and 30 degrees."
				Exit Sub
			End If
		End If
		
		GotoApplicationDirectory()
		' Unlike the Bayesian variant, the probability is passed straight through, with no prior
		' applied.
		ErrorNum = dGridSizeReqVB(aclsElipGrid.AxisLength, aclsElipGrid.Shape, aclsElipGrid.Angle, aclsElipGrid.GridType, 1 / aclsElipGrid.Ratio, aclsElipGrid.Probability, GridLengthX, ActualProbaility)
		
		If ErrorNum <> 0 Then
			abProceed = False
			If ErrorNum = 9 Then 
				asOutput = "Error:  Try a larger Shape or a Smaller Probability"
			Else
				asOutput = "Error:  Grid Length and Number of Samples Could not be calculated"
			End If
		Else
			aclsElipGrid.XLength = GridLengthX
			If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
				aclsElipGrid.YLength = aclsElipGrid.XLength / aclsElipGrid.Ratio
			Else
				aclsElipGrid.YLength = aclsElipGrid.XLength
			End If
			
			' Counts nodes accepted by any structure of the current polygon level, or all nodes of
			' the bounding rectangle when the level is Nothing.
			NumberOfSamples = CalculateNumSamplesForAnEntirePolygonLevel(aclsElipGrid.GridType, aclsElipGrid.XLength, adXRange, adXBegin, aclsElipGrid.YLength, adYRange, adYBegin, adSampleArea, aclsCurrentPolygonLevel, abProceed)
			
			If ActualProbaility > 1 Then ActualProbaility = 1
			If ActualProbaility < 0 Then ActualProbaility = 1
			GridLengthX = Math.Round(GridLengthX, 2)
			ErrorNum = Math.Round(ErrorNum, 2)
			
			Answer = "Grid Def Calculation Results"
			Answer = Answer & vbCr & " Aproximate Number of Samples: " & NumberOfSamples
			
			Answer = Answer & vbCr & " Minimum Grid X length: " & ConvertFromMeters(GridLengthX, aclsElipGrid.UnitsXY)
			If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
				Answer = Answer & vbCr & "Minimum Grid Y length: " & ConvertFromMeters(GridLengthX / aclsElipGrid.Ratio, aclsElipGrid.UnitsXY)
			End If
			
			Answer = Answer & vbCr & " Actual Probability: " & Math.Round(100 * ActualProbaility, 2) & " %"
			asOutput = Answer
			aclsElipGrid.XLength = GridLengthX
			If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
				aclsElipGrid.YLength = GridLengthX / aclsElipGrid.Ratio
			End If
			
			lclsSADAConstants = Nothing
		End If
	End Sub
	
	''' <summary>
	''' Given the grid spacing in XLength and a target probability, asks dGetSmallestAreaVB for the
	''' smallest semi-major axis that is detected. It then stores that axis and the ellipse area it
	''' implies.
	''' </summary>
	Public Sub CalculateHotSpotfromGridandProbability(ByRef aclsElipGrid As clsElipGrid, ByRef asOutput As String, ByRef abProceed As Boolean)
		
		Dim ErrorNum As Double
		Dim Answer As String
		Dim HotSpotAngle As Double
		Dim MinSemiMajorAxisLength As Double
		Dim ActualProbaility As Double
		
		Dim lclsSADAConstants As New clsSADAConstants
		abProceed = True
		
		'Make sure angle and grid type are valid
		If aclsElipGrid.GridType = lclsSADAConstants.SQUARE_GRID Then
			If aclsElipGrid.Angle > 45 And aclsElipGrid.Angle <> 99 Then
				abProceed = False
				asOutput = "Error: For a Square Grid, the Hot Spot Degree Angle must be either Random or between 0 and 45 degrees."
				Exit Sub
			Else
				HotSpotAngle = aclsElipGrid.Angle
			End If
		ElseIf aclsElipGrid.GridType = lclsSADAConstants.TRIANGULAR_GRID Then 
			If aclsElipGrid.Angle > 30 And aclsElipGrid.Angle <> 99 Then
				abProceed = False
				asOutput = "Error: For a Triangular Grid, the Hot Spot Degree Angle must be either Random or between 0 and 30 degrees."
				Exit Sub
			Else
				HotSpotAngle = aclsElipGrid.Angle
			End If
		Else
			' For any grid type other than square or triangular, the angle is taken from the other
			' axis, so 30 becomes 60. Anything 91 or above becomes 99 (Random). Square and
			' triangular grids pass the angle unchanged.
			If aclsElipGrid.Angle < 91 Then
				HotSpotAngle = 90 - aclsElipGrid.Angle
			Else
				HotSpotAngle = 99
			End If
		End If
		
		GotoApplicationDirectory()
		' Here XLength is an input, the grid spacing. The minimum axis length and the achieved
		' probability come back through the last two arguments.
		ErrorNum = dGetSmallestAreaVB(aclsElipGrid.XLength, aclsElipGrid.Shape, HotSpotAngle, aclsElipGrid.GridType, 1 / aclsElipGrid.Ratio, aclsElipGrid.Probability, MinSemiMajorAxisLength, ActualProbaility)
		
		If ErrorNum <> 0 Then
			abProceed = False
			asOutput = "Error in Hot Spot Calculation"
		Else
			If ActualProbaility > 1 Then ActualProbaility = 1
			If ActualProbaility < 0 Then ActualProbaility = 1
			Answer = "Hot Spot Calculation Results:" & vbCr & "    Min Semi-Major Axis Length: " & Math.Round(ConvertFromMeters(MinSemiMajorAxisLength, aclsElipGrid.UnitsArea), 2) & vbCr & "    Actually Probability: " & Math.Round(100 * ActualProbaility, 2) & " %"
			asOutput = Answer
			aclsElipGrid.AxisLength = MinSemiMajorAxisLength
			' 4 * Atan(1) is pi, so the area is pi * a * b with minor axis b = Shape * a. For a =
			' 10 and Shape 0.5, that is 157.08. The value is stored without unit conversion.
			aclsElipGrid.HotSpotArea = Math.Round(4 * Math.Atan(1) * MinSemiMajorAxisLength ^ 2 * aclsElipGrid.Shape, 2)
			lclsSADAConstants = Nothing
		End If
	End Sub
	
	''' <summary>
	''' Counts lattice nodes in the rectangle from (adXBegin, adYBegin) spanning adXRange by
	''' adYRange, with the first node half a spacing in from the corner. When a polygon level is
	''' given, only nodes that IsAnIncludedPointBasedOnCurrentPolygonStructures accepts are counted.
	''' Any runtime error sets abProceed to False and returns 0.
	''' </summary>
	Public Function CalculateNumSamplesForAnEntirePolygonLevel(ByRef adGridType As Double, ByRef adXLength As Double, ByRef adXRange As Double, ByRef adXBegin As Double, ByRef adYLength As Double, ByRef adYRange As Double, ByRef adYBegin As Double, ByRef adSampleArea As Double, ByRef aclsCurrentPolygonLevel As clsPolygonLevel, ByRef abProceed As Boolean) As Integer
		Dim lclsSADAConstants As New clsSADAConstants
		
		On Error GoTo CalculateNumSamplesForAnEntirePolygonLevel_Error
		abProceed = True
		Dim Y As Double
		Dim X As Double
		Dim Xoffset As Double
		Dim lintN, YColumn As Integer
		lintN = 0
		
		If adGridType = lclsSADAConstants.SQUARE_GRID Then
			' A square grid steps both axes by adXLength and ignores adYLength. The For loops
			' include a node that lands exactly on the far edge: a 10 by 10 region with spacing 2
			' gives X = 1, 3, 5, 7, 9 and 25 nodes. The spacing must be positive for the loops to
			' advance.
			For Y = 0.5 * adXLength + adYBegin To adYRange + adYBegin Step adXLength
				For X = 0.5 * adXLength + adXBegin To adXRange + adXBegin Step adXLength
					If aclsCurrentPolygonLevel Is Nothing Then
						lintN = lintN + 1
					Else
						' The membership test takes Y before X.
						If IsAnIncludedPointBasedOnCurrentPolygonStructures(Y, X, aclsCurrentPolygonLevel) Then
							lintN = lintN + 1
						End If
					End If
				Next X
			Next Y
        ElseIf adGridType = lclsSADAConstants.TRIANGULAR_GRID Then
            ' Triangular rows are Sqrt(0.75) * L apart, which is the height of an equilateral
            ' triangle of side L. Every second row is shifted by half a spacing. With L = 2, rows
            ' are about 1.732 apart, the first row is at adYBegin + 0.866, and X runs 1, 3, 5 and
            ' then 2, 4, 6 relative to adXBegin. The strict < tests exclude nodes exactly on the
            ' far edge.
            Xoffset = 0.5 * adXLength
            YColumn = 1
            X = 0.5 * adXLength + adXBegin
            Y = 0.5 * Math.Sqrt(0.75 * adXLength ^ 2) + adYBegin
            Do While Y < adYRange + adYBegin
                Do While X < adXRange + adXBegin
                    If aclsCurrentPolygonLevel Is Nothing Then
                        lintN = lintN + 1
                    Else
                        If IsAnIncludedPointBasedOnCurrentPolygonStructures(Y, X, aclsCurrentPolygonLevel) Then
                            lintN = lintN + 1
                        End If
                    End If
                    X = X + adXLength
                Loop
                ' YColumn counts rows from 1, so even-numbered rows take the half-spacing offset.
                YColumn = YColumn + 1
                Y = Y + Math.Sqrt(0.75 * adXLength ^ 2)
                If YColumn Mod 2 = 0 Then
                    X = 0.5 * adXLength + adXBegin + Xoffset
                Else
                    X = 0.5 * adXLength + adXBegin
                End If
            Loop
        Else
            ' A rectangular grid steps X by adXLength and Y by adYLength.
            For Y = 0.5 * adYLength + adYBegin To adYRange + adYBegin Step adYLength
                For X = 0.5 * adXLength + adXBegin To adXRange + adXBegin Step adXLength
                    If aclsCurrentPolygonLevel Is Nothing Then
                        lintN = lintN + 1
                    Else
                        If IsAnIncludedPointBasedOnCurrentPolygonStructures(Y, X, aclsCurrentPolygonLevel) Then
                            lintN = lintN + 1
                        End If
                    End If
                Next X
            Next Y
        End If
		
		CalculateNumSamplesForAnEntirePolygonLevel = lintN
		
		lclsSADAConstants = Nothing
		Exit Function
		
CalculateNumSamplesForAnEntirePolygonLevel_Error: 
		lclsSADAConstants = Nothing
		abProceed = False
		Exit Function
	End Function
	
	''' <summary>
	''' Walks the same three lattices as CalculateNumSamplesForAnEntirePolygonLevel. Membership is
	''' decided by the single structure's InThisPolygon instead of the whole level, and Nothing
	''' counts every node.
	''' </summary>
	Public Function CalculateNumSamplesForASinglePolygonStructure(ByRef adGridType As Double, ByRef adXLength As Double, ByRef adXRange As Double, ByRef adXBegin As Double, ByRef adYLength As Double, ByRef adYRange As Double, ByRef adYBegin As Double, ByRef adSampleArea As Double, ByRef aclsCurrentPolygonStructure As clsPolygonStructure, ByRef abProceed As Boolean) As Integer
		Dim lclsSADAConstants As New clsSADAConstants
		
		On Error GoTo CalculateNumSamplesForASinglePolygonStructure_Error
		abProceed = True
		Dim Y As Double
		Dim X As Double
		Dim Xoffset As Double
		Dim lintN, OuterIndex As Integer
		lintN = 0
		
		If adGridType = lclsSADAConstants.SQUARE_GRID Then
			For Y = 0.5 * adXLength + adYBegin To adYRange + adYBegin Step adXLength
				For X = 0.5 * adXLength + adXBegin To adXRange + adXBegin Step adXLength
					If aclsCurrentPolygonStructure Is Nothing Then
						lintN = lintN + 1
					Else
						If aclsCurrentPolygonStructure.InThisPolygon(Y, X) Then
							lintN = lintN + 1
						End If
					End If
				Next X
			Next Y
        ElseIf adGridType = lclsSADAConstants.TRIANGULAR_GRID Then
            Xoffset = 0.5 * adXLength
            OuterIndex = 1
            X = 0.5 * adXLength + adXBegin
            Y = 0.5 * Math.Sqrt(0.75 * adXLength ^ 2) + adYBegin
            Do While Y < adYRange + adYBegin
                Do While X < adXRange + adXBegin
                    If aclsCurrentPolygonStructure Is Nothing Then
                        lintN = lintN + 1
                    Else
                        If aclsCurrentPolygonStructure.InThisPolygon(Y, X) Then
                            lintN = lintN + 1
                        End If
                    End If
                    X = X + adXLength
                Loop
                OuterIndex = OuterIndex + 1
                Y = Y + Math.Sqrt(0.75 * adXLength ^ 2)
                If OuterIndex Mod 2 = 0 Then
                    X = 0.5 * adXLength + adXBegin + Xoffset
                Else
                    X = 0.5 * adXLength + adXBegin
                End If
            Loop
        Else
            For Y = 0.5 * adYLength + adYBegin To adYRange + adYBegin Step adYLength
                For X = 0.5 * adXLength + adXBegin To adXRange + adXBegin Step adXLength
                    If aclsCurrentPolygonStructure Is Nothing Then
                        lintN = lintN + 1
                    Else
                        If aclsCurrentPolygonStructure.InThisPolygon(Y, X) Then
                            lintN = lintN + 1
                        End If
                    End If
                Next X
            Next Y
        End If

		CalculateNumSamplesForASinglePolygonStructure = lintN
		
		lclsSADAConstants = Nothing
		Exit Function
		
CalculateNumSamplesForASinglePolygonStructure_Error: 
		lclsSADAConstants = Nothing
		abProceed = False
		Exit Function
	End Function
	
	''' <summary>
	''' Computes the chance that the current grid spacing hits the described hot spot and stores it
	''' in Probability. A rectangular grid accepts only the Random angle, 99.
	''' </summary>
	Public Sub CalculateProbabilityfromGridandHotSpot(ByRef aclsElipGrid As clsElipGrid, ByRef asOutput As String, ByRef abProceed As Boolean)
		
        Dim PoverP As Double
		
		Dim lclsSADAConstants As New clsSADAConstants
		abProceed = True
		
		'Make sure angle and grid type are valid
		If aclsElipGrid.GridType = lclsSADAConstants.SQUARE_GRID Then
			If aclsElipGrid.Angle > 45 And aclsElipGrid.Angle <> 99 Then
				abProceed = False
				asOutput = "Error: For a Square Grid, the Hot Spot Degree Angle must be either Random or between 0 and 45 degrees."
				Exit Sub
			End If
		ElseIf aclsElipGrid.GridType = lclsSADAConstants.TRIANGULAR_GRID Then 
			If aclsElipGrid.Angle > 30 And aclsElipGrid.Angle <> 99 Then
				abProceed = False
				asOutput = "Error: For a Triangular Grid, the Hot Spot Degree Angle must be either Random or between 0 and 30 degrees."
				Exit Sub
			End If
		Else
			If aclsElipGrid.Angle <> 99 Then
				abProceed = False
				asOutput = "Error: For a Rectangular Grid, the Hot Spot Degree Angle must be Random." & vbCr & "Please Try Again."
				Exit Sub
			End If
		End If
		
		GotoApplicationDirectory()
		' dElipGridVB receives 1 / Ratio (Y / X), as dGetSmallestAreaVB and dGridSizeReqVB do.
		PoverP = dElipGridVB(aclsElipGrid.AxisLength, aclsElipGrid.Shape, aclsElipGrid.Angle, aclsElipGrid.XLength, aclsElipGrid.GridType, 1 / aclsElipGrid.Ratio)
		
		' The native value is complemented: a return of 0.2 stores 0.8. Values above 1 are zeroed
		' first and end as 1, and negative returns end above 1 and are capped at 1.
		If PoverP > 1 Then PoverP = 0
		PoverP = 1 - PoverP
		If PoverP > 1 Then PoverP = 1
		If PoverP < 0 Then PoverP = 1
		
		Dim Answer As String
		Answer = "Probability Hot Spot Will Be Hit: " & Math.Round(100 * PoverP, 2) & " %"
		asOutput = Answer
		aclsElipGrid.Probability = PoverP
		lclsSADAConstants = Nothing
	End Sub
    ''' <summary>
    ''' Finds the grid spacing whose node count over the polygon level matches the number of samples
    ''' the budget affords. It seeds the spacing from area per sample, then steps it by 10 % until
    ''' the count crosses the target. After that it bisects between the last two spacings until the
    ''' count equals the target or the bracket narrows to about 0.01 %. The result goes to asOutput
    ''' and to the grid lengths.
    ''' </summary>
    Public Sub CalculateSamplesFromCost(ByRef aclsElipGrid As clsElipGrid, _
                                        ByRef adSampleArea As Double, _
                                        ByRef adXRange As Double, _
                                        ByRef adYRange As Double, _
                                        ByRef adXBegin As Double, _
                                        ByRef adYBegin As Double, _
                                        ByRef aclsCurrentPolygonLevel As clsPolygonLevel, _
                                        ByRef asOutput As String, _
                                        ByRef abProceed As Boolean)
        Dim lclsSADAConstants As New clsSADAConstants
        On Error GoTo CalculateSamplesFromCost_Error

        abProceed = True
        Dim GridLengthX As Double
        Dim GridLengthY As Double
        Dim OldGridLengthX As Double
        Dim OldGridLengthY As Double
        Dim MaxSamples As Double
        Dim BudgetSamples As Double
        Dim NumSamples As Double
        Dim Divisor As Double
        Dim YDivisor As Double


        ' Int floors the division. For example, budget 10000, validation 1000, collection 50 and
        ' analysis 100 give Int(9000 / 150) = 60 samples.
        MaxSamples = Int((aclsElipGrid.Budget - aclsElipGrid.ValidationCost) / (aclsElipGrid.CollectionCost + aclsElipGrid.AnalysisCost))
        BudgetSamples = MaxSamples

        ' Zero or negative affordable samples stop the routine before any spacing is computed.
        If MaxSamples > 0 Then
            asOutput = "Cost Calculation Results: " & vbCr
        Else
            abProceed = False
            asOutput = "The Cost to take one Sample is greater then the entire Budget." _
                & vbCr & "  Please fix your Cost Plan."
            Exit Sub
        End If

        Dim Answer As String

        If aclsElipGrid.GridType = lclsSADAConstants.SQUARE_GRID Then
            ' The spacing is the square root of the area per sample, worked in the chosen units
            ' and converted back. For example, 3600 square meters over 60 samples gives about
            ' 7.746 m.
            GridLengthX = ConvertToMeters(Math.Sqrt(ConvertFromMeters(adSampleArea / MaxSamples, aclsElipGrid.UnitsXY)), aclsElipGrid.UnitsXY)
            GridLengthY = GridLengthX
        ElseIf aclsElipGrid.GridType = lclsSADAConstants.TRIANGULAR_GRID Then
            ' Each triangular node covers L^2 * Sqrt(3) / 2, so L = Sqrt(2a / Sqrt(3)), which
            ' equals this nested root of (4/3) a^2. GridLengthY stays 0 because triangular
            ' counting uses only the X spacing.
            GridLengthX = ConvertToMeters(Math.Sqrt(Math.Sqrt((4 / 3) * ConvertFromMeters(adSampleArea / MaxSamples, aclsElipGrid.UnitsXY) ^ 2)), aclsElipGrid.UnitsXY)
        Else
            ' X * Y = a with Y = X / Ratio gives X = Sqrt(a * Ratio). For a = 60 and Ratio 2.4, X
            ' = 12 and Y = 5.
            GridLengthX = ConvertToMeters(Math.Sqrt(ConvertFromMeters(adSampleArea / MaxSamples, aclsElipGrid.UnitsXY) * aclsElipGrid.Ratio), aclsElipGrid.UnitsXY)
            GridLengthY = GridLengthX / aclsElipGrid.Ratio
        End If
        ' These start as the 10 % step fraction. Later they are reused to hold the chosen X and Y
        ' spacings that are stored at the end.
        Divisor = 0.1
        YDivisor = 0.1
        NumSamples = CalculateNumSamplesForAnEntirePolygonLevel(aclsElipGrid.GridType, GridLengthX, adXRange, adXBegin, GridLengthY, adYRange, adYBegin, adSampleArea, aclsCurrentPolygonLevel, abProceed)
        If Not abProceed Then
            Exit Sub
        End If
        ' With too few nodes the spacing shrinks by 10 % per pass, otherwise it grows. The Old
        ' values keep the previous spacing, so the last two spacings bracket the target count.
        If NumSamples < MaxSamples Then
            While NumSamples < MaxSamples
                OldGridLengthX = GridLengthX
                GridLengthX = GridLengthX - GridLengthX * Divisor
                If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
                    OldGridLengthY = GridLengthY
                    GridLengthY = GridLengthY - GridLengthY * YDivisor
                End If
                NumSamples = CalculateNumSamplesForAnEntirePolygonLevel(aclsElipGrid.GridType, GridLengthX, adXRange, adXBegin, GridLengthY, adYRange, adYBegin, adSampleArea, aclsCurrentPolygonLevel, abProceed)
                If Not abProceed Then
                    Exit Sub
                End If
            End While
        Else
            While NumSamples > MaxSamples
                OldGridLengthX = GridLengthX
                GridLengthX = GridLengthX + GridLengthX * Divisor
                If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
                    OldGridLengthY = GridLengthY
                    GridLengthY = GridLengthY + GridLengthY * YDivisor
                End If
                NumSamples = CalculateNumSamplesForAnEntirePolygonLevel(aclsElipGrid.GridType, GridLengthX, adXRange, adXBegin, GridLengthY, adYRange, adYBegin, adSampleArea, aclsCurrentPolygonLevel, abProceed)
                If Not abProceed Then
                    Exit Sub
                End If
            End While
        End If
        Dim test1 As Double
        Dim test2 As Double
        ' An exact hit keeps the current spacing and skips the bisection. Otherwise the first
        ' trial spacing is the midpoint of the bracket.
        If NumSamples = MaxSamples Then
            Divisor = GridLengthX
            YDivisor = GridLengthY
        Else
            test1 = OldGridLengthX - (OldGridLengthX - GridLengthX) / 2
            If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
                test2 = OldGridLengthY - (OldGridLengthY - GridLengthY) / 2
            Else
                test2 = test1
            End If
        End If

        ' Ends only when the count equals MaxSamples. When the trial spacing comes within 0.01 %
        ' of GridLengthX (or falls below it), MaxSamples is lowered to the count just found, which
        ' forces the exit with that spacing.
        Do While NumSamples <> MaxSamples
            NumSamples = CalculateNumSamplesForAnEntirePolygonLevel(aclsElipGrid.GridType, test1, adXRange, adXBegin, test2, adYRange, adYBegin, adSampleArea, aclsCurrentPolygonLevel, abProceed)
            If Not abProceed Then
                Exit Sub
            End If

            If NumSamples < MaxSamples Then
                If test1 - GridLengthX < 0.0001 * test1 Then
                    If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
                        If test2 - GridLengthY < 0.0001 * test2 Then
                            MaxSamples = NumSamples
                            Divisor = test1
                            YDivisor = test2
                        End If
                    Else
                        MaxSamples = NumSamples
                        Divisor = test1
                        YDivisor = test2
                    End If
                Else
                    OldGridLengthX = test1
                    Divisor = test1
                    ' Too few nodes means the trial spacing is too large, so it becomes the new
                    ' Old bound and the next trial is the midpoint toward GridLengthX.
                    test1 = OldGridLengthX - (OldGridLengthX - GridLengthX) / 2
                    If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
                        OldGridLengthY = test2
                        YDivisor = test2
                        test2 = OldGridLengthY - (OldGridLengthY - GridLengthY) / 2
                    End If
                End If
            Else
                If test1 - GridLengthX < 0.0001 * test1 Then
                    If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
                        If test2 - GridLengthY < 0.0001 * test2 Then
                            MaxSamples = NumSamples
                            Divisor = test1
                            YDivisor = test2
                        End If
                    Else
                        MaxSamples = NumSamples
                        Divisor = test1
                        YDivisor = test2
                    End If
                Else
                    ' Enough nodes makes the trial spacing the new GridLengthX bound and records
                    ' it in Divisor. On an exact match, Divisor is the spacing reported once the
                    ' loop condition fails.
                    GridLengthX = test1
                    Divisor = GridLengthX
                    test1 = OldGridLengthX - (OldGridLengthX - GridLengthX) / 2
                    If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
                        GridLengthY = test2
                        YDivisor = GridLengthY
                        test2 = OldGridLengthY - (OldGridLengthY - GridLengthY) / 2
                    Else
                        test2 = test1
                    End If
                End If
            End If
        Loop
        ' The sample count shown is BudgetSamples, computed from costs at the start, and not the
        ' final lattice count. The X length shown is Divisor converted to the chosen units.
        Answer = "Cost Calculation Results: " & vbCr & " Approximate Number of Samples: " & BudgetSamples & vbCr
        Answer = Answer & " Minimum Grid X length: " & Math.Round(ConvertFromMeters(Divisor, aclsElipGrid.UnitsXY), 2)
        asOutput = Answer
        aclsElipGrid.XLength = Divisor
        If aclsElipGrid.GridType = lclsSADAConstants.RECTANGULAR_GRID Then
            aclsElipGrid.YLength = YDivisor
        End If

        lclsSADAConstants = Nothing
        Exit Sub

' Any runtime error ends here with abProceed set to False. asOutput may already hold the header
' text.
CalculateSamplesFromCost_Error:

        lclsSADAConstants = Nothing

        abProceed = False
    End Sub
	
	''' <summary>
	''' Units code 0 is meters, 1 is feet (0.3048 m) and 2 is inches (0.0254 m), so 10 m returns
	''' 32.81 for code 1. Any other code assigns nothing and returns 0.
	''' </summary>
	Function ConvertFromMeters(ByRef adValue As Double, ByRef adUnits As Double) As Double
		If adUnits = 0 Then ConvertFromMeters = adValue
		If adUnits = 1 Then ConvertFromMeters = adValue * (1 / 0.3048)
		If adUnits = 2 Then ConvertFromMeters = adValue * (1 / 0.0254)
	End Function
	
	''' <summary>
	''' The inverse of ConvertFromMeters, using the same unit codes. An unknown code returns 0.
	''' </summary>
	Function ConvertToMeters(ByRef adValue As Double, ByRef adUnits As Double) As Double
		If adUnits = 0 Then ConvertToMeters = adValue
		If adUnits = 1 Then ConvertToMeters = adValue * 0.3048
		If adUnits = 2 Then ConvertToMeters = adValue * 0.0254
	End Function
	
	''' <summary>
	''' Builds the bounding box of a polygon level for drawing. Solid shapes and holes add the first
	''' point of each line, and POINT structures widen the box around their first coordinate using
	''' their second values. Starting from plus and minus 1e20 means an empty collection returns
	''' those values unchanged.
	''' </summary>
	Public Sub DetermineScalingForPicturebox(ByRef aclsPolygonLevel As clsPolygonLevel, ByRef adSmallX As Double, ByRef adSmallY As Double, ByRef adBigX As Double, ByRef adBigY As Double)
		Dim lclsPolygonStructure As clsPolygonStructure
		Dim lintIndex As Integer
		
		adSmallX = 1.0E+20
		adSmallY = 1.0E+20
		adBigX = - 1.0E+20
		adBigY = - 1.0E+20
		
		For	Each lclsPolygonStructure In aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
			With lclsPolygonStructure
				If .Style = lclsPolygonStructure.SOLIDSHAPE Or .Style = lclsPolygonStructure.HOLE Then
					For lintIndex = 1 To .NumberOfLines
                        adSmallX = modCommonMinAndMax.Min(adSmallX, .FirstX(lintIndex))
                        adSmallY = modCommonMinAndMax.Min(adSmallY, .FirstY(lintIndex))
                        adBigX = modCommonMinAndMax.Max(adBigX, .FirstX(lintIndex))
                        adBigY = modCommonMinAndMax.Max(adBigY, .FirstY(lintIndex))
					Next 
				End If
				If .Style = lclsPolygonStructure.POINT Then
                    adSmallX = modCommonMinAndMax.Min(adSmallX, .FirstX(1) - (.SecondX(1)))
                    adSmallY = modCommonMinAndMax.Min(adSmallY, .FirstY(1) - (.SecondY(1)))
                    adBigX = modCommonMinAndMax.Max(adBigX, .FirstX(1) + (.SecondX(1)) / 2)
                    adBigY = modCommonMinAndMax.Max(adBigY, .FirstY(1) + (.SecondY(1)) / 2)
                End If
			End With
		Next lclsPolygonStructure
	End Sub
    Sub interview()
    End Sub

End Module
