' Generates sample locations over a rectangular extent and derives areas and volumes for
' polygon-restricted sites and layers. Random sampling places one jittered point in each square
' cell. SampleByNumber calls SampleByDistance again and again, tuning the cell size until the
' point count meets a target. The grid routines lay square or offset-row grids from a start point,
' which is random or given, and count the nodes that pass
' IsAnIncludedPointBasedOnCurrentPolygonStructures. Area comes from counting included cell centres
' on a fine grid, and volume multiplies that area by layer thickness. Seeded and unseeded paths
' share the global Rnd generator, so the order of calls decides which numbers each routine draws.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Module modGeneralModeling
	
	''' <summary>
	''' Finds the cell spacing that makes SampleByDistance return the wanted number of points, and
	''' returns that spacing, or -1 if an error is raised. It starts from sqrt(box area / target);
	''' for example, a 100 by 100 box and 25 points give 20. It then steps the spacing by a Delta of
	''' 10% of that start, halving Delta whenever the count crosses the target. apSamplePoints ends
	''' holding the points from the last run, and alDesiredSampleNum is ByRef and may be lowered to
	''' the count actually reached.
	''' </summary>
	Public Function SampleByNumber(ByRef aclsPolygons As clsPolygonLevel, ByRef apSamplePoints() As clsPoint, ByRef alDesiredSampleNum As Integer, ByRef adXmin As Double, ByRef adXmax As Double, ByRef adYmin As Double, ByRef adYmax As Double, ByRef aiSeed As Short) As Double
		
		'UPGRADE_NOTE: Var was upgraded to Var_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim var_Renamed As Double
		'UPGRADE_NOTE: last was upgraded to last_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim last_Renamed As Integer
		' Starts False, so the first step that finds too few points also halves Delta before
		' shrinking the spacing.
		Dim PreviousDirectionSmall As Boolean
		Dim Delta As Double

		On Error GoTo ErrorHandler

		'sqrt of area divided by total samples desired
		var_Renamed = System.Math.Sqrt(((adXmax - adXmin) * (adYmax - adYmin)) / alDesiredSampleNum)


		'get initial guess at var_Renamed number of samples
		Call SampleByDistance(aclsPolygons, apSamplePoints, var_Renamed, adXmin, adXmax, adYmin, adYmax, aiSeed)
		' SampleByDistance keeps one empty slot after the last point, so the upper bound equals
		' the number of points whenever at least one was accepted.
		last_Renamed = UBound(apSamplePoints)
		Delta = 0.1 * var_Renamed

		'Continue adjusting var_Renamed until correct number of samples
		'are obtained
		Do While last_Renamed <> alDesiredSampleNum
			' Once Delta falls below a ten-thousandth of the current spacing, the search ends by
			' forcing the two counts equal. With too many points, the extra points stay in the
			' array. With too few, the caller's target is rewritten to the count reached.
			If Delta < 0.0001 * var_Renamed Then
				If last_Renamed > alDesiredSampleNum Then
					last_Renamed = alDesiredSampleNum
				Else
					alDesiredSampleNum = last_Renamed
				End If
			Else
				' Too few points means the cells are too large, so the spacing shrinks; too many
				' means it grows. Each call to SampleByDistance rebuilds the array from scratch.
				If last_Renamed < alDesiredSampleNum Then
					If PreviousDirectionSmall = False Then
						'If this is a different direction then the last, cut sampling
						'distance by half
						PreviousDirectionSmall = True
						Delta = 0.5 * Delta
					End If
					var_Renamed = var_Renamed - Delta
				Else
					If PreviousDirectionSmall = True Then
						'If this is a different direction then the last, cut sampling
						'distance by half
						PreviousDirectionSmall = False
						Delta = 0.5 * Delta
					End If
					var_Renamed = var_Renamed + Delta
				End If
				Call SampleByDistance(aclsPolygons, apSamplePoints, var_Renamed, adXmin, adXmax, adYmin, adYmax, aiSeed)
				last_Renamed = UBound(apSamplePoints)
			End If
		Loop 

		SampleByNumber = var_Renamed
		Exit Function

ErrorHandler: 
		' The caller tells failure apart from a real spacing by this negative result.
		SampleByNumber = - 1
	End Function
	
	''' <summary>
	''' Divides the box into square cells of side adDistance, starting at the minimum corner, and
	''' places one random point in each cell, kept away from the cell edges by a tenth of the side.
	''' For example, the cell starting at x = 0 with side 10 gets an x between 1 and 9. A point is
	''' kept only when no polygon level is given or it passes the polygon test. The array ends with
	''' one unused trailing slot.
	''' </summary>
	Public Sub SampleByDistance(ByRef aclsCurrentPolygonLevel As clsPolygonLevel, ByRef apSamplePoints() As clsPoint, ByRef adDistance As Double, ByRef adXmin As Double, ByRef adXmax As Double, ByRef adYmin As Double, ByRef adYmax As Double, ByRef aiSeed As Short)
		

		Dim Index As Integer

		'UPGRADE_NOTE: y was upgraded to y_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim y_Renamed As Double
		'UPGRADE_NOTE: x was upgraded to x_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim x_Renamed As Double

		Dim testX As Double
		Dim testY As Double
		Dim maxy As Double
		Dim miny As Double
		Dim minx As Double
		Dim maxx As Double

		Dim aclsSADAConstants As New clsSADAConstants


		' Discards any previous contents; if no point is accepted, the array is left with its two
		' empty slots.
		ReDim apSamplePoints(1)

		' A seed of -999 selects the unseeded path. A positive seed is negated, because Rnd with a
		' negative argument reseeds the generator, so the same seed gives the same points on every
		' run.
		If aiSeed = -999 Then
			Index = CInt(Rnd(Int(100 * Rnd(22))))
		Else
			Index = CInt(Rnd(- 1 * aiSeed))
		End If
		' Index counts the accepted points and is also the slot the next one goes into.
		Index = 0

		' For loops with a Double step fix their bounds on entry. The last column or row can start
		' inside the box yet reach past its maximum, which the clamping below handles.
		For x_Renamed = adXmin To adXmax Step adDistance
			For y_Renamed = adYmin To adYmax Step adDistance

				If aiSeed = -999 Then
					' GetRandom draws within the inner 80% of the cell, from 0.1 to 0.9 of the
					' side past the cell corner.
					minx = x_Renamed + 0.1 * adDistance
					maxx = x_Renamed + adDistance - 0.1 * adDistance
					testX = GetRandom(minx, maxx)
					miny = y_Renamed + 0.1 * adDistance
					maxy = y_Renamed + adDistance - 0.1 * adDistance
					testY = GetRandom(miny, maxy)
				Else
					' Uses the same inner-80% range as the other branch, but draws with plain Rnd,
					' so it follows the sequence set by the reseed above.
					testX = (Rnd * (x_Renamed + adDistance - 0.1 * adDistance - (x_Renamed + 0.1 * adDistance))) + x_Renamed + 0.1 * adDistance
					testY = (Rnd * (y_Renamed + adDistance - 0.1 * adDistance - (y_Renamed + 0.1 * adDistance))) + y_Renamed + 0.1 * adDistance
				End If

				' Jitter in the last cell can land beyond the box, so coordinates are pulled back
				' to the maximum. The minimum needs no clamp, since every cell starts at or above
				' it.
				If testX > adXmax Then testX = adXmax
				If testY > adYmax Then testY = adYmax

				If aclsCurrentPolygonLevel Is Nothing Then
					' Grows the array one slot ahead of the point being stored, which keeps the
					' trailing empty slot that SampleByNumber relies on when it reads UBound.
					ReDim Preserve apSamplePoints(Index + 1)
					'following fixes RI problem
					apSamplePoints(Index) = New clsPoint
					apSamplePoints(Index).X = testX
					apSamplePoints(Index).Y = testY
					Index = Index + 1
				Else
					' The inclusion test takes northing first, then easting.
					If IsAnIncludedPointBasedOnCurrentPolygonStructures(testY, testX, aclsCurrentPolygonLevel) = True Then
						ReDim Preserve apSamplePoints(Index + 1)
						'following fixes RI problem
						apSamplePoints(Index) = New clsPoint
						apSamplePoints(Index).X = testX
						apSamplePoints(Index).Y = testY
						Index = Index + 1
					End If
				End If
			Next 
		Next 


	End Sub
	
	''' <summary>
	''' Lays a square grid (type 1) or an offset-row grid (any other type) anchored on a random
	''' point in the box, and returns how many nodes fall inside the box and pass the polygon test.
	''' Nodes are stored only while the index is below the array's upper bound; nodes past that are
	''' counted but not stored. abProceed is set False on error, leaving the result at zero.
	''' </summary>
	Public Function CalculateNumberOfSamplesForSimpleGrid(ByRef alGridType As Integer, ByRef aclsCurrentPolygonLevel As clsPolygonLevel, ByRef adGridLength As Double, ByRef apSamplePoints() As clsPoint, ByRef adXRange As Double, ByRef adXBegin As Double, ByRef adYRange As Double, ByRef adYBegin As Double, ByRef aiSeed As Short, ByRef abProceed As Boolean) As Integer

		'UPGRADE_NOTE: y was upgraded to y_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim y_Renamed As Double
		'UPGRADE_NOTE: x was upgraded to x_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim x_Renamed As Double

		Dim i As Integer
		Dim testX As Double
		Dim testY As Double
		Dim zeroX As Double
		Dim zeroY As Double
		'UPGRADE_NOTE: col was upgraded to col_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim col_Renamed As Double
		'UPGRADE_NOTE: gridstep was upgraded to gridstep_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim gridstep_Renamed As Double
		Dim iX As Integer
		Dim gridstepX As Double
		Dim aclsSADAConstants As New clsSADAConstants


		On Error GoTo ErrorHandler
		abProceed = True

		' The anchor is drawn uniformly in the box, through GetRandom when unseeded, or after
		' reseeding Rnd so the same seed gives the same anchor.
		If aiSeed = -999 Then
			testX = GetRandom(adXBegin, adXBegin + adXRange)
			testY = GetRandom(adYBegin, adYBegin + adYRange)
		Else
			Call Rnd(- 1 * aiSeed)
			testX = Rnd
			testX = testX * (adXBegin + adXRange - adXBegin) + adXBegin
			testY = Rnd
			testY = testY * (adYBegin + adYRange - adYBegin) + adYBegin
		End If


		zeroX = testX
		zeroY = testY
		i = 0

		If alGridType = 1 Then

			' Steps the anchor back by whole grid lengths until it is at or left of the box edge,
			' then forward once, so the first column lies just inside. For example, begin 0,
			' anchor 23 and length 10 give 13, 3, -7 and then 3. The grid keeps the anchor's
			' offset from the edge.
			Do While testX > adXBegin
				testX = testX - adGridLength
			Loop 
			testX = testX + adGridLength

			Do While testY > adYBegin
				testY = testY - adGridLength
			Loop 
			testY = testY + adGridLength

			'first move to the right
			For col_Renamed = testY To adYRange + adYBegin Step adGridLength
				For gridstep_Renamed = testX To adXRange + adXBegin Step adGridLength
					If aclsCurrentPolygonLevel Is Nothing Then
						' Only slots up to one below the upper bound are filled. i keeps counting
						' past capacity, so the return value is the full node count.
						If i <= UBound(apSamplePoints) - 1 Then
							apSamplePoints(i) = New clsPoint
							apSamplePoints(i).X = gridstep_Renamed
							apSamplePoints(i).Y = col_Renamed
						End If
						i = i + 1
					Else
						If IsAnIncludedPointBasedOnCurrentPolygonStructures(col_Renamed, gridstep_Renamed, aclsCurrentPolygonLevel) = True Then
							If i <= UBound(apSamplePoints) - 1 Then
								apSamplePoints(i) = New clsPoint
								apSamplePoints(i).X = gridstep_Renamed
								apSamplePoints(i).Y = col_Renamed
							End If
							i = i + 1
						End If
					End If
				Next 
			Next 

		Else
			' Rows are spaced sqrt(0.75) grid lengths apart, the height of an equilateral triangle
			' with side adGridLength (8.66 for a length of 10). Alternate rows shift by half a
			' length.
			gridstepX = 0.5 * adGridLength
			iX = 0
			' iX ends as the number of rows between the anchor's row and the first row. When that
			' count is even, the column start moves half a length left before being stepped back
			' to the edge.
			Do While testY > adYBegin
				testY = testY - Sqrt(0.75 * Pow(adGridLength, 2))
				iX = iX + 1
			Loop 
			testY = testY + Sqrt(0.75 * Pow(adGridLength, 2))
			iX = iX - 1
			If iX Mod 2 = 0 Then testX = testX - gridstepX

			Do While testX > adXBegin
				testX = testX - adGridLength
			Loop 
			testX = testX + adGridLength

			' iX now numbers rows from 1, starting with the first row.
			iX = 1
			x_Renamed = testX
			y_Renamed = testY
			' Unlike the square branch, both bounds here are strict, so a node exactly on the top
			' or right edge is not taken.
			Do While y_Renamed < adYRange + adYBegin
				Do While x_Renamed < adXRange + adXBegin

					If aclsCurrentPolygonLevel Is Nothing Then
						If i <= UBound(apSamplePoints) - 1 Then
							apSamplePoints(i) = New clsPoint
							apSamplePoints(i).X = x_Renamed
							apSamplePoints(i).Y = y_Renamed
						End If
						i = i + 1
					Else
						If IsAnIncludedPointBasedOnCurrentPolygonStructures(y_Renamed, x_Renamed, aclsCurrentPolygonLevel) = True Then
							If i <= UBound(apSamplePoints) - 1 Then
								apSamplePoints(i) = New clsPoint
								apSamplePoints(i).X = x_Renamed
								apSamplePoints(i).Y = y_Renamed
							End If
							i = i + 1
						End If
					End If
					x_Renamed = x_Renamed + adGridLength
				Loop 
				iX = iX + 1
				y_Renamed = y_Renamed + Sqrt(0.75 * Pow(adGridLength, 2))
				' Odd rows restart at testX, since half a length minus gridstepX is zero; even
				' rows start half a length to the right.
				If iX Mod 2 <> 0 Then
					x_Renamed = 0.5 * adGridLength - gridstepX + testX
				Else
					x_Renamed = 0.5 * adGridLength + testX
				End If

			Loop 
		End If

		' Returns the count of nodes inside the box and polygons, which may exceed the array's
		' capacity.
		CalculateNumberOfSamplesForSimpleGrid = i
		aclsSADAConstants = Nothing
		Exit Function

ErrorHandler: 
		aclsSADAConstants = Nothing
		abProceed = False
	End Function
	
	''' <summary>
	''' Counts, and optionally records, grid nodes over the site boundaries, with the grid aligned
	''' to a given start point instead of a random one. The start is moved by whole grid lengths
	''' until it lies at or above each minimum and less than one length past it; for example,
	''' minimum 0, start 23 and length 10 give 3. When abLoadSampleLocations is True, adNewX and
	''' adNewY grow to the running count and are filled from index 1, so index 0 stays unused.
	''' abProceed is False after an error.
	''' </summary>
	Public Function NewCalculateNumberOfSamplesForSimpleGrid(ByRef alGridType As Integer, ByRef aclsCurrentPolygonLevel As clsPolygonLevel, ByRef adGridLength As Double, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef adStartX As Double, ByRef adStartY As Double, ByRef abLoadSampleLocations As Boolean, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef abProceed As Boolean) As Integer


		Dim iNumberOfSamples As Integer
		'UPGRADE_NOTE: y was upgraded to y_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim y_Renamed As Double
		'UPGRADE_NOTE: x was upgraded to x_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim x_Renamed As Double
		Dim iRow As Double
		Dim iCol As Double
		Dim dRow As Double
		Dim dCol As Double
		Dim gridstepX As Double
		Dim j As Integer
		Dim aclsSADAConstants As New clsSADAConstants


		On Error GoTo ErrorHandler
		abProceed = True
		iNumberOfSamples = 0
		x_Renamed = adStartX
		y_Renamed = adStartY
		Do While x_Renamed > aclsSiteBoundaries.EastingMinimum
			x_Renamed = x_Renamed - adGridLength
		Loop 
		If x_Renamed < aclsSiteBoundaries.EastingMinimum Then
			x_Renamed = x_Renamed + adGridLength
		End If
		Do While y_Renamed > aclsSiteBoundaries.NorthingMinimum
			y_Renamed = y_Renamed - adGridLength
		Loop 
		If y_Renamed < aclsSiteBoundaries.NorthingMinimum Then
			y_Renamed = y_Renamed + adGridLength
		End If
		iRow = y_Renamed
		iCol = x_Renamed
		' The square grid includes nodes lying exactly on the maximum edges, because both loop
		' tests use <=.
		If alGridType = 1 Then

			'first move to the right
			Do While iRow <= aclsSiteBoundaries.NorthingMaximum
				iCol = x_Renamed
				Do While iCol <= aclsSiteBoundaries.EastingMaximum
					If aclsCurrentPolygonLevel Is Nothing Then
						iNumberOfSamples = iNumberOfSamples + 1
						If abLoadSampleLocations = True Then
							ReDim Preserve adNewX(iNumberOfSamples)
							ReDim Preserve adNewY(iNumberOfSamples)
							adNewX(iNumberOfSamples) = iCol
							adNewY(iNumberOfSamples) = iRow
						End If
					Else
						If IsAnIncludedPointBasedOnCurrentPolygonStructures(iRow, iCol, aclsCurrentPolygonLevel) = True Then
							iNumberOfSamples = iNumberOfSamples + 1
							If abLoadSampleLocations = True Then
								ReDim Preserve adNewX(iNumberOfSamples)
								ReDim Preserve adNewY(iNumberOfSamples)
								adNewX(iNumberOfSamples) = iCol
								adNewY(iNumberOfSamples) = iRow
							End If
						End If
					End If
					iCol = iCol + adGridLength
				Loop 
				iRow = iRow + adGridLength
			Loop 
		Else
			' This offset-row branch spaces rows by a full grid length. Every even row starts half
			' a length left of the aligned column, or half a length right when going left would
			' cross the minimum easting.
			gridstepX = 0.5 * adGridLength
			dCol = x_Renamed
			dRow = y_Renamed
			j = 1
			' Bounds here are strict, so nodes on the maximum edges are left out, unlike in the
			' square branch.
			Do While dRow < aclsSiteBoundaries.NorthingMaximum
				Do While dCol < aclsSiteBoundaries.EastingMaximum
					If aclsCurrentPolygonLevel Is Nothing Then
						iNumberOfSamples = iNumberOfSamples + 1
						If abLoadSampleLocations = True Then
							ReDim Preserve adNewX(iNumberOfSamples)
							ReDim Preserve adNewY(iNumberOfSamples)
							adNewX(iNumberOfSamples) = dCol
							adNewY(iNumberOfSamples) = dRow
						End If
					Else
						If IsAnIncludedPointBasedOnCurrentPolygonStructures(dRow, dCol, aclsCurrentPolygonLevel) = True Then
							iNumberOfSamples = iNumberOfSamples + 1
							If abLoadSampleLocations = True Then
								ReDim Preserve adNewX(iNumberOfSamples)
								ReDim Preserve adNewY(iNumberOfSamples)
								adNewX(iNumberOfSamples) = dCol
								adNewY(iNumberOfSamples) = dRow
							End If
						End If
					End If
					dCol = dCol + adGridLength
				Loop 
				' j numbers the row about to be laid; it starts at 1, so the second row is the
				' first shifted one.
				j = j + 1
				dRow = dRow + adGridLength
				If j Mod 2 = 0 Then
					If x_Renamed - gridstepX >= aclsSiteBoundaries.EastingMinimum Then
						dCol = x_Renamed - gridstepX
					Else
						dCol = x_Renamed + gridstepX
					End If
				Else
					dCol = x_Renamed
				End If
			Loop 

		End If

		NewCalculateNumberOfSamplesForSimpleGrid = iNumberOfSamples

		aclsSADAConstants = Nothing
		Exit Function

ErrorHandler: 
		aclsSADAConstants = Nothing
		abProceed = False
	End Function
	
	''' <summary>
	''' Returns a value from adMin up to, but not reaching, adMax. The inner Rnd picks an argument
	''' from 0 to 99. A positive argument makes Rnd return the next number in the sequence, while
	''' zero makes it repeat the inner draw.
	''' </summary>
	Public Function GetRandom(ByRef adMin As Double, ByRef adMax As Double) As Double
		Dim wholevalue As Double
		wholevalue = Rnd(Int(100 * Rnd))
		GetRandom = wholevalue * (adMax - adMin) + adMin
	End Function
	
	''' <summary>
	''' Builds the same square or offset-row grid as CalculateNumberOfSamplesForSimpleGrid, with the
	''' same random anchor, backstep to the box edges, capacity rule and error handling, and returns
	''' the count of included nodes.
	''' </summary>
	Public Function CalculateSamplesForMARSSIMGRID(ByRef alGridType As Integer, ByRef aclsCurrentPolygonLevel As clsPolygonLevel, ByRef adGridLength As Double, ByRef apSamplePoints() As clsPoint, ByRef adXRange As Double, ByRef adXBegin As Double, ByRef adYRange As Double, ByRef adYBegin As Double, ByRef aiSeed As Short, ByRef abProceed As Boolean) As Integer

		'UPGRADE_NOTE: y was upgraded to y_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim y_Renamed As Double
		'UPGRADE_NOTE: x was upgraded to x_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim x_Renamed As Double

		Dim i As Integer
		Dim testX As Double
		Dim testY As Double
		Dim zeroX As Double
		Dim zeroY As Double
		'UPGRADE_NOTE: col was upgraded to col_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim col_Renamed As Double
		'UPGRADE_NOTE: gridstep was upgraded to gridstep_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim gridstep_Renamed As Double
		Dim iX As Integer
		Dim gridstepX As Double
		Dim aclsSADAConstants As New clsSADAConstants


		On Error GoTo ErrorHandler
		abProceed = True

		If aiSeed = -999 Then
			testX = GetRandom(adXBegin, adXBegin + adXRange)
			testY = GetRandom(adYBegin, adYBegin + adYRange)

		Else
			Call Rnd(- 1 * aiSeed)
			testX = Rnd
			testX = testX * (adXBegin + adXRange - adXBegin) + adXBegin
			testY = Rnd
			testY = testY * (adYBegin + adYRange - adYBegin) + adYBegin

		End If

		'set zeros
		zeroX = testX
		zeroY = testY
		i = 0

		If alGridType = 1 Then

			Do While testX > adXBegin
				testX = testX - adGridLength
			Loop 
			testX = testX + adGridLength

			Do While testY > adYBegin
				testY = testY - adGridLength
			Loop 
			testY = testY + adGridLength

			'first move to the right
			For col_Renamed = testY To adYRange + adYBegin Step adGridLength
				For gridstep_Renamed = testX To adXRange + adXBegin Step adGridLength
					If aclsCurrentPolygonLevel Is Nothing Then
						' Nodes past the array's capacity still raise the count, so the return
						' value reports every included node.
						If i <= UBound(apSamplePoints) - 1 Then
							apSamplePoints(i) = New clsPoint
							apSamplePoints(i).X = gridstep_Renamed
							apSamplePoints(i).Y = col_Renamed
						Else
						End If
						i = i + 1
					Else
						If IsAnIncludedPointBasedOnCurrentPolygonStructures(col_Renamed, gridstep_Renamed, aclsCurrentPolygonLevel) = True Then
							If i <= UBound(apSamplePoints) - 1 Then
								apSamplePoints(i) = New clsPoint
								apSamplePoints(i).X = gridstep_Renamed
								apSamplePoints(i).Y = col_Renamed
							Else
							End If
							i = i + 1
						End If
					End If
				Next 
			Next 

		Else
			gridstepX = 0.5 * adGridLength
			iX = 0
			' Backsteps as in the simple grid routine. Rows sit sqrt(0.75) grid lengths apart, and
			' iX ends as the number of rows between the anchor's row and the first row; an even
			' count moves the start half a length left.
			Do While testY > adYBegin
				testY = testY - Sqrt(0.75 * Pow(adGridLength, 2))
				iX = iX + 1
			Loop 
			testY = testY + Sqrt(0.75 * Pow(adGridLength, 2))
			iX = iX - 1
			If iX Mod 2 = 0 Then testX = testX - gridstepX
			Do While testX > adXBegin
				testX = testX - adGridLength
			Loop 
			testX = testX + adGridLength
			iX = 1
			x_Renamed = testX
			y_Renamed = testY
			Do While y_Renamed < adYRange + adYBegin
				Do While x_Renamed < adXRange + adXBegin
					If aclsCurrentPolygonLevel Is Nothing Then
						If i <= UBound(apSamplePoints) - 1 Then
							apSamplePoints(i) = New clsPoint
							apSamplePoints(i).X = x_Renamed
							apSamplePoints(i).Y = y_Renamed
						Else
						End If
						i = i + 1
					Else
						If IsAnIncludedPointBasedOnCurrentPolygonStructures(y_Renamed, x_Renamed, aclsCurrentPolygonLevel) = True Then
							If i <= UBound(apSamplePoints) - 1 Then
								apSamplePoints(i) = New clsPoint
								apSamplePoints(i).X = x_Renamed
								apSamplePoints(i).Y = y_Renamed
							Else
							End If
							i = i + 1
						End If
					End If
					x_Renamed = x_Renamed + adGridLength
				Loop 
				iX = iX + 1
				y_Renamed = y_Renamed + Sqrt(0.75 * Pow(adGridLength, 2))
				' Odd rows restart at testX, and even rows start half a length to its right.
				If iX Mod 2 <> 0 Then
					x_Renamed = 0.5 * adGridLength - gridstepX + testX
				Else
					x_Renamed = 0.5 * adGridLength + testX
				End If

			Loop 
		End If

		CalculateSamplesForMARSSIMGRID = i
		aclsSADAConstants = Nothing
		Exit Function

ErrorHandler: 
		aclsSADAConstants = Nothing
		abProceed = False
	End Function
	
	''' <summary>
	''' Returns the polygon-restricted area times the layer thickness, or the bare area when the
	''' thickness is zero or less, so the unit of the result depends on ZThickness. abProceed
	''' follows the flag that AreaOfPolygon sets.
	''' </summary>
	Public Function VolumeOfPolygon(ByRef aclsLayer As clsLayer, ByRef aclsExtent As clsDataSpatialExtent, ByRef aclsPolygons As clsPolygonLevel, ByRef abProceed As Boolean) As Double
		
		Dim AreaOfSite As Double
		Dim estimatedVolume As Double
		Dim bIncluded As Boolean

		Dim aclsSADAConstants As New clsSADAConstants

		AreaOfSite = AreaOfPolygon(aclsExtent, aclsPolygons, bIncluded)
		If bIncluded = False Then
			estimatedVolume = 0.0#
			abProceed = False
		Else
			If aclsLayer.ZThickness > 0.0# Then
				estimatedVolume = AreaOfSite * aclsLayer.ZThickness
			Else
				estimatedVolume = AreaOfSite
			End If
			abProceed = True
		End If

		VolumeOfPolygon = estimatedVolume

	End Function
	
	''' <summary>
	''' Totals site, included and excluded volumes over all layers, with per-layer polygon volumes
	''' in arrays indexed by layer number from 1. Zero-thickness layers count as area (thickness 1)
	''' and positive ones as volume. If both kinds occur, every output is cleared,
	''' abAreaAndVolumeBothExist is set, and the routine returns. Example: two layers 2 thick on a
	''' 10 by 10 site give a site volume of 400. If layer 2 is not interpolated it adds 200
	''' excluded, and 30 of excluded polygon area in layer 1 adds 60, leaving 140 included.
	''' </summary>
	Public Sub GenerateAreaAndVolumeEstimatesForAllPolygonsAndLayers(ByRef acolLayers As colLayer, ByRef adIncludedPolygonVolumeByLayer() As Double, ByRef adExcludedPolygonVolumeByLayer() As Double, ByRef adTotalPolygonVolumeByLayer() As Double, ByRef adTotalVolumeExcluded As Double, ByRef adTotalSiteVolume As Double, ByRef adTotalVolumeIncluded As Double, ByRef abAreaAndVolumeBothExist As Boolean, ByRef abAnswerIsArea As Boolean, ByRef abAnswerIsVolume As Boolean, ByRef adNumericalAccuracy As Double)
		
		Dim lLayer As Integer
		Dim bHasArea As Boolean
		Dim bHasVolume As Boolean
		Dim aclsLayer As clsLayer
		Dim adIncludedPolygonArea As Double
		Dim adTotalPolygonArea As Double
		Dim adExcludedPolygonArea As Double
		Dim adThickness As Double
		Dim lpolygon As Integer
		lpolygon = acolLayers.Count
		ReDim adIncludedPolygonVolumeByLayer(lpolygon)
		ReDim adExcludedPolygonVolumeByLayer(lpolygon)
		ReDim adTotalPolygonVolumeByLayer(lpolygon)
		adTotalVolumeExcluded = 0.0#
		adTotalSiteVolume = 0.0#
		adTotalVolumeIncluded = 0.0#
		abAreaAndVolumeBothExist = False
		abAnswerIsArea = False
		abAnswerIsVolume = False

		For lLayer = 1 To acolLayers.Count
			' Layers are fetched by their number as a string key, so the collection has to hold
			' them under "1", "2" and so on.
			aclsLayer = acolLayers(CStr(lLayer))

			If aclsLayer.ZThickness = 0.0# Then
				abAnswerIsArea = True
				bHasArea = True
				adThickness = 1.0#
			End If

			If aclsLayer.ZThickness > 0.0# Then
				abAnswerIsVolume = True
				bHasVolume = True
				adThickness = aclsLayer.ZThickness
			End If

			' bHasArea and bHasVolume persist across iterations, so a mix is caught at the first
			' layer whose kind differs from an earlier one. Erase leaves the three arrays as
			' Nothing.
			If bHasArea And bHasVolume Then
				abAreaAndVolumeBothExist = True
				Erase adIncludedPolygonVolumeByLayer
				Erase adExcludedPolygonVolumeByLayer
				Erase adTotalPolygonVolumeByLayer
				adTotalVolumeExcluded = 0.0#
				adTotalVolumeIncluded = 0.0#
				adTotalSiteVolume = 0.0#
				abAnswerIsArea = False
				abAnswerIsVolume = False
				Exit Sub
			End If

			' Each layer adds its thickness times the full site footprint, whether or not it is
			' interpolated.
			adTotalSiteVolume = adTotalSiteVolume + adThickness * (acolLayers.SiteBoundary).EastingRange * (acolLayers.SiteBoundary).NorthingRange

			If aclsLayer.Interpolate = True Then
				If aclsLayer.PolygonLevel Is Nothing = False Then
					' PolygonAreaTotals fills the three area variables by reference. The excluded
					' polygon area, scaled by thickness, counts against the site.
					aclsLayer.PolygonLevel.CollectionOfPolygonsAtThisLevel.PolygonAreaTotals(adIncludedPolygonArea, adExcludedPolygonArea, adTotalPolygonArea, adNumericalAccuracy)
					adIncludedPolygonVolumeByLayer(lLayer) = adIncludedPolygonVolumeByLayer(lLayer) + adIncludedPolygonArea * adThickness
					adExcludedPolygonVolumeByLayer(lLayer) = adExcludedPolygonVolumeByLayer(lLayer) + adExcludedPolygonArea * adThickness
					adTotalPolygonVolumeByLayer(lLayer) = adTotalPolygonVolumeByLayer(lLayer) + adTotalPolygonArea * adThickness
					adTotalVolumeExcluded = adTotalVolumeExcluded + adExcludedPolygonArea * adThickness
				End If
			Else

				' A layer that is not interpolated contributes its whole slab to the excluded
				' total.
				adTotalVolumeExcluded = adTotalVolumeExcluded + adThickness * (acolLayers.SiteBoundary).EastingRange * (acolLayers.SiteBoundary).NorthingRange
			End If
		Next 
		' Included volume is what remains of the site once all excluded volume is removed.
		adTotalVolumeIncluded = adTotalSiteVolume - adTotalVolumeExcluded

	End Sub
	
	''' <summary>
	''' Estimates the area inside the polygons by counting cell centres on a grid of about 10000
	''' cells over the extent, then multiplying by one cell's area. The cell side is sqrt(area /
	''' 10000); for example, a 200 by 50 extent has area 10000, giving side 1 and up to 200 times 50
	''' centres. With no polygon level every centre counts. abProceed is always set True.
	''' </summary>
	Public Function AreaOfPolygon(ByRef aclsExtent As clsDataSpatialExtent, ByRef aclsPolygons As clsPolygonLevel, ByRef abProceed As Boolean) As Double
		'UPGRADE_NOTE: y was upgraded to y_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim y_Renamed As Double
		'UPGRADE_NOTE: x was upgraded to x_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim x_Renamed As Double

		Dim YIncrement As Double
		Dim xsmall As Double
		Dim ysmall As Double
		Dim ExtentXRange As Double
		Dim ExtentYRange As Double
		Dim xlarge As Double
		Dim ExtentArea As Double
		Dim aclsSADAConstants As New clsSADAConstants

		ExtentXRange = aclsExtent.EastingMaximum - aclsExtent.EastingMinimum
		ExtentYRange = aclsExtent.NorthingMaximum - aclsExtent.NorthingMinimum

		ExtentArea = ExtentXRange * ExtentYRange
		YIncrement = System.Math.Sqrt(0.0001 * ExtentArea)
		'UPGRADE_NOTE: xall was upgraded to xall_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim xall_Renamed As Integer
		xall_Renamed = 0


		' Centres start half a cell in from the minimum corner, so each point stands for the cell
		' around it.
		xsmall = ((0.5 * YIncrement) + aclsExtent.EastingMinimum)

		xlarge = ExtentXRange + aclsExtent.EastingMinimum
		ysmall = ((0.5 * YIncrement) + aclsExtent.NorthingMinimum)
		Dim ylarge As Double
		ylarge = ExtentYRange + aclsExtent.NorthingMinimum


		For y_Renamed = ysmall To ylarge Step YIncrement
			For x_Renamed = xsmall To xlarge Step YIncrement
				If aclsPolygons Is Nothing Then
					xall_Renamed = xall_Renamed + 1
				Else
					' Northing goes first in the inclusion test.
					If IsAnIncludedPointBasedOnCurrentPolygonStructures(y_Renamed, x_Renamed, aclsPolygons) = True Then
						xall_Renamed = xall_Renamed + 1
					End If
				End If
			Next 
		Next y_Renamed

		AreaOfPolygon = xall_Renamed * (YIncrement) ^ 2
		abProceed = True

	End Function
	
	''' <summary>
	''' Computes the method-of-moments alpha for a beta distribution, alpha = mean × (mean(1 −
	''' mean)/variance − 1), written as mean × (mean − mean² − variance) / variance. For example,
	''' mean 0.5 and variance 0.05 give 0.5 × 0.2 / 0.05 = 2. A result of zero or below, which
	''' occurs once the variance reaches mean(1 − mean), is replaced by 1E-7 so the parameter stays
	''' positive.
	''' </summary>
	Public Function AlphaForBetaDistribution(ByRef adMean As Double, ByRef adVariance As Double) As Double


		AlphaForBetaDistribution = adMean * (adMean - (adMean ^ 2) - adVariance) / adVariance
		If AlphaForBetaDistribution <= 0 Then AlphaForBetaDistribution = 0.0000001

	End Function
	
	''' <summary>
	''' Prepares block estimates and their percentile bounds for site-wide remediation by replacing
	''' negative values with zero, once the user agrees through a Yes/No prompt. abOk starts False,
	''' so declining reports failure. Arrays are read from index 1 to the block count, which is the
	''' grid's X by Y nodes times the number of layers; for example, 10 by 20 over 3 layers gives
	''' 600.
	''' </summary>
	Public Sub CorrectEstimationArraysInPreparationForSiteScaleRemediation(ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef adBlockValues() As Double, ByRef adLowerPercentileValues() As Double, ByRef adUpperPercentileValues() As Double, ByRef aclsSADAConstants As clsSADAConstants, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef abOk As Boolean, ByRef adCorrectedBlockValues() As Double, ByRef adCorrectedLowerValues() As Double, ByRef adCorrectedUpperValues() As Double)
		
		Dim lNumberOfBlocks As Integer
		Dim iblock As Integer
		Dim dMaxUpper As Double
		Dim dMaxLower As Double
		Dim dMinUpper As Double
		Dim dMinLower As Double
		Dim dMinBlockValue As Double
		Dim dMaxBlockValue As Double

		abOk = False

		lNumberOfBlocks = (aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY) * acolLayers.NumberOfLayers

		DetermineMinimumAndMaximumArrayValues(adBlockValues, dMinBlockValue, dMaxBlockValue)
		' Percentile arrays are checked only for percentile bands. Otherwise their minima are set
		' to zero, so they never trigger the prompt or a correction.
		If aclsRemedialDesign.UncertaintyBandType = clsGeospatialConstants.Remedial_PercentileBands Then
			Call DetermineMinimumAndMaximumArrayValues(adLowerPercentileValues, dMinLower, dMaxLower)
			Call DetermineMinimumAndMaximumArrayValues(adUpperPercentileValues, dMinUpper, dMaxUpper)
		Else
			dMaxLower = 0.0#
			dMinLower = 0.0#
			dMaxUpper = 0.0#
			dMinUpper = 0.0#
		End If

		' The prompt text mentions percentile values only when a percentile minimum is negative.
		If dMinBlockValue < 0.0# Or dMinLower < 0.0# Or dMinUpper < 0.0# Then
			If dMinLower < 0.0# Or dMinUpper < 0.0# Then
				If MsgBox("Some estimated block values and/or their percentile values are less than zero. In order to continue, SADA must assume they are all actually zero values. Do you wish to proceed?", _
					MsgBoxStyle.YesNo) = MsgBoxResult.No Then
					abOk = False
					Exit Sub
				End If
			Else
				If MsgBox("Some estimated block values are less than zero. In order to continue, SADA must assume they are all actually zero values. Do you wish to proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
					abOk = False
					Exit Sub
				End If
			End If
		End If

		' Negative blocks become zero, while the missing-value marker is copied as is, so it is
		' never clamped.
		If dMinBlockValue < 0.0# Then
			ReDim adCorrectedBlockValues(lNumberOfBlocks)
			For iblock = 1 To lNumberOfBlocks
				If adBlockValues(iblock) <> aclsSADAConstants.MissingCalculatedValue Then
					adCorrectedBlockValues(iblock) = System.Math.Max(adBlockValues(iblock), 0.0#)
				Else
					adCorrectedBlockValues(iblock) = aclsSADAConstants.MissingCalculatedValue
				End If
			Next 
		Else
			' With nothing negative, the corrected output refers to the same array as the input
			' rather than a copy, since .NET arrays are reference types. Later writes through
			' either name are seen by both.
			adCorrectedBlockValues = adBlockValues
		End If

		If dMinLower < 0.0# Then
			ReDim adCorrectedLowerValues(lNumberOfBlocks)
			For iblock = 1 To lNumberOfBlocks
				If adLowerPercentileValues(iblock) <> aclsSADAConstants.MissingCalculatedValue Then
					adCorrectedLowerValues(iblock) = System.Math.Max(adLowerPercentileValues(iblock), 0.0#)
				Else
					adCorrectedLowerValues(iblock) = aclsSADAConstants.MissingCalculatedValue
				End If
			Next 
		Else
			adCorrectedLowerValues = adLowerPercentileValues
		End If

		If dMinUpper < 0.0# Then
			ReDim adCorrectedUpperValues(lNumberOfBlocks)
			For iblock = 1 To lNumberOfBlocks
				If adUpperPercentileValues(iblock) <> aclsSADAConstants.MissingCalculatedValue Then
					adCorrectedUpperValues(iblock) = System.Math.Max(adUpperPercentileValues(iblock), 0.0#)
				Else
					adCorrectedUpperValues(iblock) = aclsSADAConstants.MissingCalculatedValue
				End If
			Next 
		Else
			adCorrectedUpperValues = adUpperPercentileValues
		End If

		abOk = True

	End Sub

End Module
