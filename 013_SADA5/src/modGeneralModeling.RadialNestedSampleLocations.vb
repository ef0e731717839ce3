Option Strict Off
Option Explicit On
Partial Module modGeneralModeling
	
	''' <summary>
	''' For each base point that passes both inclusion and data screening, places radial points
	''' around it, simulates a grid sample at each, and appends the results to adNewX/adNewY/adNewZ
	''' from index 1. alNumberofSuccessfulNewSamples counts base points handled, not locations
	''' found.
	''' </summary>
	Public Sub CalculateRadiallNestedSampleLocations(ByRef adbSADAFile As DAO.Database, ByRef aclsDuplicatesData As clsDuplicatesData, ByRef alChemicalID As Integer, ByRef alNumberOfContaminants As Integer, ByRef asContaminantNames() As String, ByRef abCore As Boolean, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRiskParameters As clsEcologicalRiskParameters, ByRef alNumberOfMediaContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alAnalysisIndexes() As Integer, ByRef abContaminantIsRegisteredForCurrentAnalysis() As Boolean, ByRef abContaminantIsIncluded() As Boolean, ByRef adX() As Double, ByRef adY() As Double, ByRef adZ() As Double, ByRef abIncludePoint() As Boolean, ByRef adData() As Double, ByRef acolLayers As colLayer, ByRef aclsMediaData As clsMediaData, ByRef aclsRemedialDesign As clsRemedialDesign, ByRef aclsRadialSampleDesign As clsRadialSampleDesign, ByRef alNumberofSuccessfulNewSamples As Integer, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef adNewZ() As Double, ByRef aStatusBar As System.Windows.Forms.StatusBar, ByRef aclsMARSSIMClass As clsMARSSIMSampleDesign, ByRef aclsErrorReport As clsErrorReport, ByRef aclsResultDocumentation As clsResultDocumentation)
		Dim oProgressForm As frmProgress
		Dim lPointLoop As Integer
		Dim abZIsIncluded() As Boolean
		Dim alSupportPolygonLevel As clsPolygonLevel
		Dim aclsSADAConstants As New clsSADAConstants
		Dim llNumberOfBaseRadialLoops As Integer
		Dim llBaseRadialLoop As Integer
		Dim adOriginalZs() As Double
		Dim adOriginalSampleXs() As Double
		Dim adOriginalSampleYs() As Double
		Dim adZs() As Double
		Dim adSampleXs() As Double
		Dim adSampleYs() As Double
		Dim lNumberOfPointsFoundPerSample As Integer
		Dim lSampleLoop As Integer
		Dim lNumberOfLocalPoints As Integer
		Dim lPointSimulationLoop As Integer
		Dim llFixedDataCount As Integer
		Dim llNumberOfPerformanceMetrics As Integer
		
		'set up a routine error handler
		On Error GoTo ErrorHandler
		
		Dim sProcName As String
		sProcName = aclsErrorReport.ErrorLocation
		' This routine's name is appended to the error path here and removed again before the
		' normal exit.
		aclsErrorReport.ErrorLocation = sProcName & "\" & "CalculateRadiallNestedSampleLocations"
		
		'set up the return arrays to be nothing
		adNewX = Nothing
		adNewY = Nothing
		adNewZ = Nothing
		adOriginalZs = Nothing
		'dimension the number of performance metrics that will be calulated
		llNumberOfPerformanceMetrics = 13
		'move the number of successful new samples to Nothing before the simulation
		alNumberofSuccessfulNewSamples = 0
		'dimension the number of base radial loops
		llNumberOfBaseRadialLoops = UBound(adX)
		' Errors from these calls come back through aclsErrorReport rather than being raised, so
		' ErrorID is checked after each one.
		Call DetermineDataInclusion(adX, adY, adZ, abIncludePoint, acolLayers, aclsMediaData.MediaId, aclsErrorReport, False)
		If aclsErrorReport.ErrorID <> 0 Then
			If Not oProgressForm Is Nothing Then
				oProgressForm.UnloadTheForm()
			End If
			Exit Sub
		End If
		'call DataScreenManager
		Call DataScreenManager(adbSADAFile, alChemicalID, alNumberOfContaminants, asContaminantNames, aclsRemedialDesign, llNumberOfBaseRadialLoops, adData, adZ, abIncludePoint, aclsAnalysisTypes, aclsRiskParameters, aclsMediaData, alNumberOfMediaContaminants, alMediaTypeContaminantArray, alAnalysisIndexes, abContaminantIsRegisteredForCurrentAnalysis, abContaminantIsIncluded, asContaminantNames(alChemicalID), aclsEcologicalRiskParameters, abZIsIncluded, aclsMARSSIMClass, aclsErrorReport, acolLayers, aclsResultDocumentation)
		If aclsErrorReport.ErrorID <> 0 Then
			If Not oProgressForm Is Nothing Then
				oProgressForm.UnloadTheForm()
			End If
			Exit Sub
		End If
		' Running count of locations already stored, which is also the offset where the next
		' sample's points are appended.
		llFixedDataCount = 0
		'set up the loop to find the base points
		For llBaseRadialLoop = 1 To llNumberOfBaseRadialLoops
			'check to see if the point is to be included and that it meets the layer requirements
			If abIncludePoint(llBaseRadialLoop) = True And abZIsIncluded(llBaseRadialLoop) = True Then
				'if the radial nested is being used instead of the polygonal radial nested then
				'use the point as the center of the grid and generate the grid base at that x and y location
				alSupportPolygonLevel = acolLayers.LayerWherePointIsFound(adZ(llBaseRadialLoop)).PolygonLevel
				'reset adSampleXs and adSampleYs before calculating the radial sample
				ReDim adSampleXs(0)
				' Reset to empty because CalculateSingleRadialSample only grows these arrays. If
				' no radial point passes, the upper bound stays 0 and the loops below are skipped.
				ReDim adSampleYs(0)
				'run through the differene angles from the original base point
				Call CalculateSingleRadialSample(alSupportPolygonLevel, adX(llBaseRadialLoop), adY(llBaseRadialLoop), aclsRadialSampleDesign.CurrentRadialAngle, aclsRadialSampleDesign.Offset, aclsRadialSampleDesign.Distance, adSampleXs, adSampleYs, aclsSADAConstants)
				'dimension adOriginalZs and fill with the adZ of the base point
				lNumberOfLocalPoints = UBound(adSampleXs)
				' Every radial point takes the Z of its base point, which decides the layer used
				' when simulating its grid.
				ReDim adOriginalZs(lNumberOfLocalPoints)
				For lPointSimulationLoop = 1 To lNumberOfLocalPoints
					'fill with the data at the base point
					adOriginalZs(lPointSimulationLoop) = adZ(llBaseRadialLoop)
				Next lPointSimulationLoop
				'run through the different points that were determined to be included for each distance
				For lSampleLoop = 1 To lNumberOfLocalPoints
					'add a grid that will be centered at the radial nested location
					Call SimulateASampleOffAGrid(acolLayers, adSampleXs(lSampleLoop), adSampleYs(lSampleLoop), adOriginalZs(lSampleLoop), abCore, lNumberOfPointsFoundPerSample, adNewX, adNewY, adNewZ, adOriginalSampleXs, adOriginalSampleYs, adZs, aclsErrorReport, aclsSADAConstants, oProgressForm)
					' Grows the output by this sample's count while keeping earlier results. For
					' example, with 8 stored and 5 found, the upper bound becomes 13 and slots 9
					' to 13 are filled.
					ReDim Preserve adNewX(llFixedDataCount + lNumberOfPointsFoundPerSample)
					ReDim Preserve adNewY(llFixedDataCount + lNumberOfPointsFoundPerSample)
					ReDim Preserve adNewZ(llFixedDataCount + lNumberOfPointsFoundPerSample)
					'recreate the adNewX(),adNewY()
					For lPointLoop = 1 To lNumberOfPointsFoundPerSample
						adNewX(llFixedDataCount + lPointLoop) = adOriginalSampleXs(lPointLoop)
						adNewY(llFixedDataCount + lPointLoop) = adOriginalSampleYs(lPointLoop)
						adNewZ(llFixedDataCount + lPointLoop) = adZs(lPointLoop)
					Next lPointLoop
					'add to the count
					llFixedDataCount = llFixedDataCount + lNumberOfPointsFoundPerSample
				Next lSampleLoop
				'increment the number of successful new samples
				alNumberofSuccessfulNewSamples = alNumberofSuccessfulNewSamples + 1
			End If
		Next llBaseRadialLoop
		' Reports the total number of locations, not the number of base points.
		MsgBox(CStr(llFixedDataCount) & " new sample locations were identified.")
		aclsErrorReport.ErrorLocation = sProcName
		'deallocate space
		aclsSADAConstants = Nothing
		Exit Sub
		
ErrorHandler:
		If Not oProgressForm Is Nothing Then
			oProgressForm.UnloadTheForm()
		End If
		
		aclsErrorReport.ErrorDescription = Err.Description
		aclsErrorReport.ErrorID = Err.Number
		'deallocate space
		aclsSADAConstants = Nothing
	End Sub
	
	''$DESCRIPTION: subroutine to define the procedures of a single radial sample and retain the exclusive/inclusive property of each point
	Public Sub CalculateSingleRadialSample(ByRef aclsPolygonLevel As clsPolygonLevel, ByRef adX As Double, ByRef adY As Double, ByVal adAngle As Double, ByVal adOffset As Double, ByRef adDistanceFromOriginal As Double, ByRef adNewX() As Double, ByRef adNewY() As Double, ByRef aclsSADAConstants As clsSADAConstants)
		
		' adNewX/adNewY are 1-based and only grown with ReDim Preserve, so the caller must reset
		' them before each call.
		Dim X As Double
		Dim Y As Double
		Dim lNumberOfPoints As Integer
		Dim lNumberOfPointsRoundDown As Double
		Dim dPointLoop As Double
		Dim llNumberOfPointsPerFullCircle As Double
		
		llNumberOfPointsPerFullCircle = 360 / adAngle
		'round to a whole number
		If llNumberOfPointsPerFullCircle <> CShort(llNumberOfPointsPerFullCircle) Then
			lNumberOfPointsRoundDown = CShort(llNumberOfPointsPerFullCircle) + 1
		Else
			lNumberOfPointsRoundDown = llNumberOfPointsPerFullCircle
		End If
		'set up the point count
		lNumberOfPoints = 0
		' Steps from the offset to 360 inclusive, so adAngle must be positive or the loop never
		' ends. With angle 90 and offset 0 this gives 0, 90, 180 and 270. With offset 30 it gives
		' 30, 120, 210 and 300.
		dPointLoop = adOffset
		Do While dPointLoop <= 360
			' With no offset, 360 lands on the same spot as 0, so it is skipped to avoid a
			' duplicate.
			If dPointLoop = 360 And adOffset = 0 Then
				'point was caught in cycle previously
			Else
				' 4*Atan(1) is pi, so this converts degrees to radians, measured counterclockwise
				' from the +X axis. For example, 90 degrees gives (0, 1) before scaling.
				X = Math.Cos(4 * Math.Atan(1) * 2 * dPointLoop / 360)
				Y = Math.Sin(4 * Math.Atan(1) * 2 * dPointLoop / 360)
				'calculate where the new points should be X and Y
				X = (X * adDistanceFromOriginal) + adX
				Y = (Y * adDistanceFromOriginal) + adY
				' Without a polygon level every point on the circle is kept.
				If aclsPolygonLevel Is Nothing Then
					'implicitly include
					'add to the count
					lNumberOfPoints = lNumberOfPoints + 1
					'add to the adNewXs and AdNewYs
					ReDim Preserve adNewX(lNumberOfPoints)
					ReDim Preserve adNewY(lNumberOfPoints)
					adNewX(lNumberOfPoints) = X
					adNewY(lNumberOfPoints) = Y
				Else
					If IsAnIncludedPointBasedOnCurrentPolygonStructures(Y, X, aclsPolygonLevel) = True Then
						'add to the count
						lNumberOfPoints = lNumberOfPoints + 1
						'add to the adNewXs and AdNewYs
						ReDim Preserve adNewX(lNumberOfPoints)
						ReDim Preserve adNewY(lNumberOfPoints)
						adNewX(lNumberOfPoints) = X
						adNewY(lNumberOfPoints) = Y
					End If
				End If
			End If
			dPointLoop = dPointLoop + adAngle
		Loop
	End Sub
End Module
