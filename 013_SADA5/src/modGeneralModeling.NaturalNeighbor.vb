' Produces natural neighbor interpolation estimates by calling the native sadann2d.dll library.
' The library reads conditioning data from temp.dat and writes its results to natn.out, which this
' code then parses back into arrays. NaturalNeighborMethod walks each interpolated layer in square
' superblocks of up to 500 by 500 cells. For each block, CalculateNaturalNeighborValues runs the
' library over that block's extent and copies the output into one flat array indexed by layer, row
' and column. The grid and point routines both switch to the application directory and use the
' same fixed file names and file number 1, so their calls must not overlap. Errors and
' cancellation go back to the caller through the error report object instead of being raised.
Option Strict Off
Option Explicit On

Imports ComctlLib
Imports VB = Microsoft.VisualBasic
Partial Module modGeneralModeling

#Region "Natural Neighbor Code"

	'calculation of values at grid points
	Private Declare Function nngridSADA_WithBoundary Lib "sadann2d.dll" Alias "nngridSADAGridWithBoundary" (ByVal dataFile As String, ByVal gridFile As String, ByVal boundaryXMin As Double, ByVal boundaryXMax As Double, ByVal boundaryXepsilon As Double, ByVal boundaryYMin As Double, ByVal boundaryYMax As Double, ByVal boundaryYepsilon As Double, ByVal gridXstart As Double, ByVal gridXcellsize As Double, ByVal gridXNumberCells As Integer, ByVal gridYstart As Double, ByVal gridYcellsize As Double, ByVal gridYNumberCells As Integer, ByVal writeOutOnlyZToOutputFile As Integer) As Integer
	'calculation of value at a specific point
	Private Declare Function calcNNAtPoint Lib "sadann2d.dll" (ByVal dataFile As String, ByVal gridFile As String, ByVal boundaryXMin As Double, ByVal boundaryXMax As Double, ByVal boundaryXepsilon As Double, ByVal boundaryYMin As Double, ByVal boundaryYMax As Double, ByVal boundaryYepsilon As Double, ByVal xToObtainValueAt As Double, ByVal yToObtainValueAt As Double) As Integer

	''' <summary>
	''' Fills adNaturalNeighborEstimates with one value per cell per layer. It uses 1-based flat
	''' indices, where layer L, row r and column c map to (L-1)*NX*NY + (r-1)*NX + c. Layers whose
	''' Interpolate flag is off are skipped and keep the zero that ReDim gives them. Cells the
	''' library could not estimate in interpolated layers end up as -1.0E+20. On failure ErrorID
	''' holds the runtime error number, on cancellation it is -1, and callers must check it before
	''' using the results.
	''' </summary>
	Public Sub NaturalNeighborMethod(ByRef abSetupDataFile As Boolean, ByRef aclsGeospatialParameters As clsGeospatialParameters, ByRef adConditioningDataValues() As Double, ByRef adConditioningDataEastings() As Double, ByRef adConditioningDataNorthings() As Double, ByRef adConditioningDataDepths() As Double, ByRef abIncludedBlocks() As Boolean, ByRef abThreeDimensional As Boolean, ByRef adNaturalNeighborEstimates() As Double, ByRef abReportUnestimatedValues As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef afrmProgressForm_UsesBar2And3 As frmAdvancedProgress, Optional ByRef alNumberOfUnestimatedValues As Integer = 0, Optional ByRef aobjStatusBar As AxComctlLib.AxStatusBar = Nothing)
		Dim adWeights() As Double
		Dim li, liCurrentBlock, liNumberOfLayersToInterpolate, liNumberOfGridValuesToEstimate As Integer
		Dim ldY, ldX As Double
		Dim lsErrorLocation As String
		Dim lbOK As Boolean
		Dim ldStartTime As Date

		Dim liYPointCounter As Integer
		Dim liXPointCounter As Integer

		Dim liSuperBlockSize As Integer
		Dim liNumberOfPartialXSuperblocks As Integer
		Dim liNumberOfPartialYSuperBlocks As Integer
		Dim liNumberOfXSuperBlocks As Integer
		Dim liNumberOfYSuperBlocks As Integer
		Dim liNumberOfYCellsInThisSuperBlock As Integer
		Dim liNumberOfXCellsInThisSuperBlock As Integer
		Dim liNumberOfTotalSuperBlocks As Integer

		Dim i As Integer
		Dim lNextY As Integer

		Dim lsThirdBarMessage_WithTime As String


		' Start time for every TimeEstimator call below, so the remaining-time figure covers the
		' whole run across all layers.
		ldStartTime = VB.Now()
		lsThirdBarMessage_WithTime = "Estimated Time Remaining: Calculating..."

		' The caller's error location is saved and a segment appended, so failures point here; it
		' is put back on the normal exit path.
		lsErrorLocation = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = lsErrorLocation & "\InverseDistanceMethod"

		'REMOVE WHEN WORKING...FROM PREVIOUS CRASH
		VB.Err.Clear()
		' Resume Next keeps a missing id.out from raising, and the error from the delete is
		' cleared so it does not leak into later Err.Number checks.
		On Error Resume Next
		VB.FileSystem.Kill("id.out")
		If Err.Number > 0 Then
			Err.Clear()
		End If

		If Not aobjStatusBar Is Nothing Then
			aobjStatusBar.Panels(0).Text = "Calculating . . ."
		End If

		' From here any runtime error jumps to L0, which copies the error number into the report.
		On Error GoTo L0
		GotoApplicationDirectory()


		'INITIALIZE THE PROGRESS AND MESSAGING DISPLAY
		With afrmProgressForm_UsesBar2And3
			.SetSecondBarInformation(True, "Layer (to do)", 0, aclsGeospatialParameters.Layers.Count, 1, False, False, False, False)
		End With
		' Cell count over all layers, for example 1200 x 700 x 3 = 2,520,000. The ReDim below uses
		' it as the upper bound, so indices 1 through the count are usable and index 0 stays
		' unused.
		liNumberOfGridValuesToEstimate = aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count

		'SET UP FILES
		If abSetupDataFile = True Then
			' temp.dat is rewritten only when the caller asks; otherwise the library reads
			' whatever temp.dat is already in the application directory.
			SetupTheTemporaryDataFile(adConditioningDataValues, adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, False, abThreeDimensional, aclsGeospatialParameters.ChosenInterpolationScheme, aclsErrorReport)
			If Not aclsErrorReport.ErrorID = 0 Then
				Exit Sub
			End If
		End If

		'REDIMENSION THE RETURN VALUES
		ReDim adNaturalNeighborEstimates(liNumberOfGridValuesToEstimate)

		'determine number of remaining blocks that need to be done outside the ones evenly divisible by the superblock size.
		liSuperBlockSize = 500
		' Splits the grid into full 500-cell superblocks along each axis plus leftover counts. The
		' leftover counts are later used directly as the width or height of the trailing partial
		' blocks.
		CalculateGridSuperBlocks(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, liSuperBlockSize, liNumberOfXSuperBlocks, liNumberOfYSuperBlocks, liNumberOfPartialXSuperblocks, liNumberOfPartialYSuperBlocks, aclsErrorReport)
		If Not aclsErrorReport.ErrorID = 0 Then
			Exit Sub
		End If
		' Needed as the third bar's maximum and as the per-layer share of the time estimate.
		liNumberOfTotalSuperBlocks = CalculateTotalNumberOfSuperBlocks(liNumberOfYSuperBlocks, liNumberOfXSuperBlocks, liNumberOfPartialXSuperblocks, liNumberOfPartialYSuperBlocks)

		'INITIALIZE THE PROGRESS AND MESSAGING DISPLAY
		With afrmProgressForm_UsesBar2And3
			' The third bar counts superblocks within the current layer and is restarted for each
			' layer.
			.SetThirdBarInformation(True, "Calculating...", 0, liNumberOfTotalSuperBlocks, 1, False, False, False, False)
		End With

		' Counts the layers that will actually be interpolated, so the time estimate's total
		' ignores skipped layers.
		For i = 1 To aclsGeospatialParameters.Layers.Count
			If aclsGeospatialParameters.Layers(i).Interpolate = True Then
				liNumberOfLayersToInterpolate = liNumberOfLayersToInterpolate + 1
			End If
		Next

		liNumberOfGridValuesToEstimate = aclsGeospatialParameters.GridDefinition.NumberOfX * aclsGeospatialParameters.GridDefinition.NumberOfY * aclsGeospatialParameters.Layers.Count
		ReDim adWeights(liNumberOfGridValuesToEstimate)

		For li = 1 To aclsGeospatialParameters.Layers.Count
			' Starts at -1 because it is incremented before each block, making the first block of
			' every layer number 0.
			liCurrentBlock = -1
			'INITIALIZE THE PROGRESS AND MESSAGING DISPLAY
			With afrmProgressForm_UsesBar2And3
				.SetSecondBarInformation(True, "Layer " & li & " of " & aclsGeospatialParameters.Layers.Count, 0, aclsGeospatialParameters.Layers.Count, li, False, False, False, False)
			End With

			If (aclsGeospatialParameters.Layers(li).Interpolate = True) Then
				' DoEvents lets the progress form process a pending cancel click before the flag
				' is read.
				System.Windows.Forms.Application.DoEvents()
				If afrmProgressForm_UsesBar2And3.UserCanceled = True Then
					GoTo L2
				End If

				' The stored ID selects the layer offset in the flat result array inside
				' CalculateNaturalNeighborValues.
				aclsGeospatialParameters.Layers.LayerBeingInterpolatedID = li


				For liYPointCounter = 1 To liNumberOfYSuperBlocks
					liNumberOfYCellsInThisSuperBlock = liSuperBlockSize
					' Lower Y edge of this row of superblocks; for example Ybegin 100, YSize 2 and
					' counter 2 give 100 + 500*2 = 1100.
					ldY = aclsGeospatialParameters.GridDefinition.Ybegin + (((liYPointCounter - 1) * liSuperBlockSize)) * aclsGeospatialParameters.GridDefinition.YSize

					For liXPointCounter = 1 To liNumberOfXSuperBlocks
						liNumberOfXCellsInThisSuperBlock = liSuperBlockSize
						ldX = aclsGeospatialParameters.GridDefinition.Xbegin + ((liXPointCounter - 1) * liSuperBlockSize) * aclsGeospatialParameters.GridDefinition.XSize

						liCurrentBlock = liCurrentBlock + 1
						' Work done is the finished interpolated layers times blocks per layer
						' plus the current block. For example, with 12 blocks per layer and 3
						' layers, block 5 of the second layer gives 1*12 + 5 = 17 of 36.
						lsThirdBarMessage_WithTime = "Estimated Time Remaining: " & TimeEstimator(ldStartTime, VB.Now(), lNextY * liNumberOfTotalSuperBlocks + liCurrentBlock, liNumberOfTotalSuperBlocks * liNumberOfLayersToInterpolate)

						With afrmProgressForm_UsesBar2And3
							.SetThirdBarInformation(True, "Calculating...", 0, liNumberOfTotalSuperBlocks, liCurrentBlock, False, False, False, False)
						End With

						With afrmProgressForm_UsesBar2And3
							.SetGeneralMessageInformation(True, lsThirdBarMessage_WithTime)
						End With

						' Runs the library over this full block and writes its 500 x 500 results
						' into their slots of the estimates array.
						CalculateNaturalNeighborValues(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, liSuperBlockSize, liYPointCounter, liXPointCounter, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, ldX, ldY, liNumberOfXCellsInThisSuperBlock, liNumberOfYCellsInThisSuperBlock, aclsGeospatialParameters.Layers.LayerBeingInterpolatedID, adNaturalNeighborEstimates, lbOK, aclsErrorReport)
						System.Windows.Forms.Application.DoEvents()
						If afrmProgressForm_UsesBar2And3.UserCanceled = True Then
							GoTo L2
						End If
						If Not aclsErrorReport.ErrorID = 0 Then
							Exit Sub
						End If
					Next 'ends the x counter
					'NOW DO THE VALUES FOR THE PARTIAL X BLOCKS
					If liNumberOfPartialXSuperblocks > 0 Then
						' After the inner For ends, liXPointCounter is one past the last full
						' superblock, so the call below places this narrower block right after the
						' full ones in each row.
						liNumberOfXCellsInThisSuperBlock = liNumberOfPartialXSuperblocks
						ldX = aclsGeospatialParameters.GridDefinition.Xbegin + ((liNumberOfXSuperBlocks) * liSuperBlockSize) * aclsGeospatialParameters.GridDefinition.XSize

						liCurrentBlock = liCurrentBlock + 1
						lsThirdBarMessage_WithTime = "Estimated Time Remaining: " & TimeEstimator(ldStartTime, VB.Now(), lNextY * liNumberOfTotalSuperBlocks + liCurrentBlock, liNumberOfTotalSuperBlocks * liNumberOfLayersToInterpolate)
						With afrmProgressForm_UsesBar2And3
							.SetThirdBarInformation(True, "Calculating...", 0, liNumberOfTotalSuperBlocks, liCurrentBlock, False, False, False, False)
						End With

						With afrmProgressForm_UsesBar2And3
							.SetGeneralMessageInformation(True, lsThirdBarMessage_WithTime)
						End With

						CalculateNaturalNeighborValues(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, liSuperBlockSize, liYPointCounter, liXPointCounter, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, ldX, ldY, liNumberOfXCellsInThisSuperBlock, liNumberOfYCellsInThisSuperBlock, aclsGeospatialParameters.Layers.LayerBeingInterpolatedID, adNaturalNeighborEstimates, lbOK, aclsErrorReport)
						System.Windows.Forms.Application.DoEvents()
						If afrmProgressForm_UsesBar2And3.UserCanceled = True Then
							GoTo L2
						End If
						If Not aclsErrorReport.ErrorID = 0 Then
							Exit Sub
						End If
					End If
				Next 'ends the y counter
				'NOW DEAL WITH THE PARTIAL Y AND X VALUES
				If liNumberOfPartialYSuperBlocks > 0 Then
					' After the Y For ends, liYPointCounter is one past the last full row of
					' superblocks, so these blocks land in the rows after them; their height is
					' the leftover row count.
					liNumberOfYCellsInThisSuperBlock = liNumberOfPartialYSuperBlocks
					ldY = aclsGeospatialParameters.GridDefinition.Ybegin + (liNumberOfYSuperBlocks * liSuperBlockSize) * aclsGeospatialParameters.GridDefinition.YSize

					For liXPointCounter = 1 To liNumberOfXSuperBlocks
						liNumberOfXCellsInThisSuperBlock = liSuperBlockSize
						ldX = aclsGeospatialParameters.GridDefinition.Xbegin + ((liXPointCounter - 1) * liSuperBlockSize) * aclsGeospatialParameters.GridDefinition.XSize

						liCurrentBlock = liCurrentBlock + 1
						lsThirdBarMessage_WithTime = "Estimated Time Remaining: " & TimeEstimator(ldStartTime, VB.Now(), lNextY * liNumberOfTotalSuperBlocks + liCurrentBlock, liNumberOfTotalSuperBlocks * liNumberOfLayersToInterpolate)
						With afrmProgressForm_UsesBar2And3
							.SetThirdBarInformation(True, "Calculating...", 0, liNumberOfTotalSuperBlocks, liCurrentBlock, False, False, False, False)
						End With

						With afrmProgressForm_UsesBar2And3
							.SetGeneralMessageInformation(True, lsThirdBarMessage_WithTime)
						End With

						CalculateNaturalNeighborValues(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, liSuperBlockSize, liYPointCounter, liXPointCounter, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, ldX, ldY, liNumberOfXCellsInThisSuperBlock, liNumberOfYCellsInThisSuperBlock, aclsGeospatialParameters.Layers.LayerBeingInterpolatedID, adNaturalNeighborEstimates, lbOK, aclsErrorReport)
						System.Windows.Forms.Application.DoEvents()
						If afrmProgressForm_UsesBar2And3.UserCanceled = True Then
							GoTo L2
						End If
						If Not aclsErrorReport.ErrorID = 0 Then
							Exit Sub
						End If
					Next
				End If
				'NOW DO BOTH THE PARTIAL X AND Y SECTION
				If liNumberOfPartialXSuperblocks > 0 And liNumberOfPartialYSuperBlocks > 0 Then
					' Both counters are one past their last full superblock here, the X one from
					' the loop just above, so the corner block lands after all full rows and
					' columns.
					liNumberOfXCellsInThisSuperBlock = liNumberOfPartialXSuperblocks
					ldX = aclsGeospatialParameters.GridDefinition.Xbegin + ((liNumberOfXSuperBlocks) * liSuperBlockSize) * aclsGeospatialParameters.GridDefinition.XSize

					liCurrentBlock = liCurrentBlock + 1
					lsThirdBarMessage_WithTime = "Estimated Time Remaining: " & TimeEstimator(ldStartTime, VB.Now(), lNextY * liNumberOfTotalSuperBlocks + liCurrentBlock, liNumberOfTotalSuperBlocks * liNumberOfLayersToInterpolate)
					With afrmProgressForm_UsesBar2And3
						.SetThirdBarInformation(True, "Calculating...", 0, liNumberOfTotalSuperBlocks, liCurrentBlock, False, False, False, False)
					End With

					With afrmProgressForm_UsesBar2And3
						.SetGeneralMessageInformation(True, lsThirdBarMessage_WithTime)
					End With

					CalculateNaturalNeighborValues(aclsGeospatialParameters.GridDefinition.NumberOfX, aclsGeospatialParameters.GridDefinition.NumberOfY, liSuperBlockSize, liYPointCounter, liXPointCounter, aclsGeospatialParameters.GridDefinition.XSize, aclsGeospatialParameters.GridDefinition.YSize, ldX, ldY, liNumberOfXCellsInThisSuperBlock, liNumberOfYCellsInThisSuperBlock, aclsGeospatialParameters.Layers.LayerBeingInterpolatedID, adNaturalNeighborEstimates, lbOK, aclsErrorReport)
					System.Windows.Forms.Application.DoEvents()
					If afrmProgressForm_UsesBar2And3.UserCanceled = True Then
						GoTo L2
					End If
					If Not aclsErrorReport.ErrorID = 0 Then
						Exit Sub
					End If
				End If
				lsThirdBarMessage_WithTime = "Estimated Time Remaining: " & TimeEstimator(ldStartTime, VB.Now(), lNextY * liNumberOfTotalSuperBlocks + liCurrentBlock, liNumberOfTotalSuperBlocks * liNumberOfLayersToInterpolate)

				' Counts finished interpolated layers; only the time estimate uses it.
				lNextY = lNextY + 1

			End If
		Next

		' A last cancel check covers a click made during the final block.
		System.Windows.Forms.Application.DoEvents()
		If afrmProgressForm_UsesBar2And3.UserCanceled = True Then
			GoTo L2
		End If

		' Final estimate with the current-block term dropped, so it reflects whole layers only.
		lsThirdBarMessage_WithTime = "Estimated Time Remaining: " & TimeEstimator(ldStartTime, VB.Now(), lNextY * liNumberOfTotalSuperBlocks, liNumberOfTotalSuperBlocks * liNumberOfLayersToInterpolate)
		'UPDATE THE MESSAGING AND PROGRESS DISPLAY
		afrmProgressForm_UsesBar2And3.SetSecondBarInformation(True, "Finished", 0, liNumberOfTotalSuperBlocks, liNumberOfTotalSuperBlocks, False, False, False, False)
		'UPDATE THE MESSAGING AND PROGRESS DISPLAY
		afrmProgressForm_UsesBar2And3.SetGeneralMessageInformation(False, lsThirdBarMessage_WithTime)
		'IF WE NEED TO QUIT, LETS JUST GET OUT!!
		If Not aclsErrorReport.ErrorID = 0 Then Exit Sub


		If Not aobjStatusBar Is Nothing Then
			aobjStatusBar.Panels(0).Text = "Checking Unestimated Values . . ."
		End If

		'CHECK FOR UNESTIMATED GRIDDED VALUES
		'UPDATE THE MESSAGING AND PROGRESS DISPLAY
		afrmProgressForm_UsesBar2And3.SetThirdBarInformation(True, "Checking for unestimated values...", 0, 2, 1, False, False, False, False)
		' The estimates, the included-block mask and the reporting flag are handed on, together
		' with the optional count argument the caller supplied.
		CheckForUnestimatedValues(adNaturalNeighborEstimates, abIncludedBlocks, abReportUnestimatedValues, lbOK, alNumberOfUnestimatedValues)
		' The status bar guard also covers the final third-bar update, so without a status bar the
		' bar stays at step 1 of 2.
		If Not aobjStatusBar Is Nothing Then
			afrmProgressForm_UsesBar2And3.SetThirdBarInformation(True, "Finished.", 0, 2, 2, False, False, False, False)
			aobjStatusBar.Panels(0).Text = "Calculations finished."
		End If

		lbOK = True
		aclsErrorReport.ErrorLocation = lsErrorLocation
		Exit Sub
' Reached for any runtime error after the handler was set, including failures opening or reading
' the temporary files.
L0:
		aclsErrorReport.ErrorID = VB.Err.Number
		aclsErrorReport.ErrorDescription = "An error (" & VB.Err.Description & ") occured while setting up the model. Please check that temporary files id.par and temp.dat are not in use by another application."
		Exit Sub
' ErrorID -1 lets callers tell a user cancel apart from a runtime error, whose numbers are
' positive.
L2:
		aclsErrorReport.ErrorDescription = "User canceled."
		aclsErrorReport.ErrorID = -1

	End Sub
	''' <summary>
	''' Counts full blocks plus partial edge blocks, so the result equals (X + a) * (Y + b), where a
	''' and b are 1 when that axis has leftover cells. For example, X=2 and Y=3 with both partials
	''' give 3*3 + 2 + 1 = 12 = 3*4.
	''' </summary>
	Public Function CalculateTotalNumberOfSuperBlocks(ByRef alNumberOfYSuperblocks As Integer, ByRef alNumberOfXSuperblocks As Integer, ByRef alNumberOfPartialXBlocks As Integer, ByRef alNumberOfPartialYBlocks As Integer) As Integer

		CalculateTotalNumberOfSuperBlocks = alNumberOfYSuperblocks * (alNumberOfXSuperblocks + IIf(alNumberOfPartialXBlocks > 0, 1, 0)) + IIf(alNumberOfPartialYBlocks > 0, 1, 0) * alNumberOfXSuperblocks
		If alNumberOfPartialXBlocks > 0 And alNumberOfPartialYBlocks > 0 Then
			CalculateTotalNumberOfSuperBlocks = CalculateTotalNumberOfSuperBlocks + 1
		End If

	End Function
	''' <summary>
	''' Runs the library on one block of the grid and copies its output into the flat result array
	''' for the current layer. Cells missing from the output stay at -1.0E+20.
	''' </summary>
	Public Sub CalculateNaturalNeighborValues(ByRef alTotalNumberOfXBlocks As Integer, ByRef alTotalNumberOfYBlocks As Integer, ByRef alNumberOfBlocksInASuperBlockInOneDirection As Integer, ByRef alYSuperBlockID As Integer, ByRef alXSuperBlockID As Integer, ByRef adXSize As Double, ByRef adYSize As Double, ByRef adXBegin As Double, ByRef adYBegin As Double, ByRef alNumberOfX As Integer, ByRef alNumberOfY As Integer, ByRef alLayerBeingInterpolatedID As Integer, ByRef adNaturalNeighborResults() As Double, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport)
		'This subroutine creates the values for the interpolated grid.
		'It does this by determining if the block, which nees to be interpolated
		'for all of the layers that are being interpolated.
		On Error GoTo L0
		Dim liReturnValue As Short
		Dim lH, lL As Integer
		Dim ldXMm, ldXmx, ldxepsi, ldYMm, ldYMx, ldyepsi, ldGridXcellsize As Double
		Dim ldGridYcellsize As Double
		Dim lsDataFile, lsGridFilename As String
		Dim lnData, liGridXstart, liGridYstart As Short
		Dim liZtoZ As Integer
		Dim liYblockToStartOn, liXblockToStartOn, liArrivingKey As Integer
		Dim lsDummy As String
		Dim lsErrorLocation As String
		Dim x, y As Double

		lsErrorLocation = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = lsErrorLocation & "\CalculateNaturalNeighborValues"
		GotoApplicationDirectory()

		lsDataFile = "temp.dat" 'Change as per your environment!!!!
		lsGridFilename = "natn.out"

		' Block extent from its start and cell count; for example Xbegin 0, 500 cells of size 2
		' give a maximum of 1000.
		ldXMm = adXBegin
		ldYMm = adYBegin
		ldXmx = adXBegin + alNumberOfX * adXSize
		ldYMx = adYBegin + alNumberOfY * adYSize

		ldGridXcellsize = adXSize
		ldGridYcellsize = adYSize
		lnData = 1
		liGridXstart = 0
		liGridYstart = 0
		liZtoZ = 0
		' The boundary margin passed to the library is 1% of the block width or height, so 10 for
		' the example above.
		ldxepsi = 0.01 * (ldXmx - ldXMm)
		ldyepsi = 0.01 * (ldYMx - ldYMm)

		' 0 is passed for the write-only-Z flag, and the reader below expects x, y and value for
		' each point in the output.
		liReturnValue = nngridSADA_WithBoundary(lsDataFile, lsGridFilename, ldXMm, ldXmx, ldxepsi, ldYMm, ldYMx, ldyepsi, ldXMm, ldGridXcellsize, alNumberOfX, ldYMm, ldGridYcellsize, alNumberOfY, liZtoZ)

		' A zero superblock ID is treated as the first one, so the key offsets below never go
		' negative.
		If alYSuperBlockID = 0 Then
			liYblockToStartOn = 1
		Else
			liYblockToStartOn = alYSuperBlockID
		End If

		If alXSuperBlockID = 0 Then
			liXblockToStartOn = 1
		Else
			liXblockToStartOn = alXSuperBlockID
		End If

		' File number 1 is fixed; both handlers close it so later calls can open it again.
		FileSystem.FileOpen(1, "natn.out", OpenMode.Input)

		'SKIP THE HEADER INFORMATION, WHICH WE KNOW
		For lL = 1 To 6
			' The first six lines of natn.out are header text and are discarded.
			lsDummy = LineInput(1)
		Next

		' From here errors go to L1, which tolerates running off the end of the file.
		On Error GoTo L1
		'FIRST, MARK EVERY BLOCK OF THIS SUPERBLOCK AS NOT PROCESSED, FROM THE TOP
		For lL = alNumberOfY To 1 Step -1
			For lH = 1 To alNumberOfX
				' Global row is (yBlock-1)*S + lL and global column is (xBlock-1)*S + lH. For
				' example, with NX=1200 and S=500, yBlock 2, xBlock 3, lL=1 and lH=1 give 600000 +
				' 1000 + 1 = 601001, which is row 501, column 1001.
				liArrivingKey = (alLayerBeingInterpolatedID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (liYblockToStartOn - 1) * (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (lL - 1) * alTotalNumberOfXBlocks + (liXblockToStartOn - 1) * alNumberOfBlocksInASuperBlockInOneDirection + lH
				adNaturalNeighborResults(liArrivingKey) = -1.0E+20
			Next lH
		Next lL

		'NOW READ THE RESULTS INTO THE BLOCKS
		For lL = 1 To alNumberOfY
			For lH = 1 To alNumberOfX
				' The file is read as rows of lH values, starting at the block's first row and
				' moving row by row to the last.
				liArrivingKey = (alLayerBeingInterpolatedID - 1) * alTotalNumberOfXBlocks * alTotalNumberOfYBlocks + (liYblockToStartOn - 1) * (alNumberOfBlocksInASuperBlockInOneDirection * alTotalNumberOfXBlocks) + (lL - 1) * alTotalNumberOfXBlocks + (liXblockToStartOn - 1) * alNumberOfBlocksInASuperBlockInOneDirection + lH
				adNaturalNeighborResults(liArrivingKey) = -1.0E+20
				' The x and y coordinates are read only to move past them; the value goes straight
				' into the result slot.
				Input(1, x)
				Input(1, y)
				Input(1, adNaturalNeighborResults(liArrivingKey))

				' The library writes -9999 where it cannot estimate, and that is turned into the
				' same -1.0E+20 marker the rest of the module uses.
				If adNaturalNeighborResults(liArrivingKey) = -9999 Then
					adNaturalNeighborResults(liArrivingKey) = -1.0E+20
				End If
			Next lH
		Next lL
		FileSystem.FileClose(1)
		aclsErrorReport.ErrorLocation = lsErrorLocation
		Exit Sub
L0:
		aclsErrorReport.ErrorDescription = VB.Err.Description
		aclsErrorReport.ErrorID = VB.Err.Number
		FileSystem.FileClose(1)
		Exit Sub
L1:
		' Error 62 is the runtime's input-past-end-of-file error. A short output file therefore
		' leaves the remaining cells marked as unestimated and does not report an error.
		If VB.Err.Number <> 62 Then
			aclsErrorReport.ErrorDescription = VB.Err.Description
			aclsErrorReport.ErrorID = VB.Err.Number
		End If
		FileSystem.FileClose(1)
	End Sub
	''' <summary>
	''' Estimates single locations by rewriting temp.dat and then calling the library once per
	''' point, reading each result back from natn.out. Points are taken from index 1 up to adX's
	''' upper bound, so index 0 of every array is ignored.
	''' </summary>
	Public Sub CalculateNaturalNeighborValueAtASpecificSetOfPoints(ByRef adConditioningDataValues() As Double, ByRef adConditioningDataEastings() As Double, ByRef adConditioningDataNorthings() As Double, ByRef adConditioningDataDepths() As Double, ByRef abThreeDimensional As Boolean, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef adX() As Double, ByRef adY() As Double, ByRef adInterpolatedResults() As Double, ByRef abOk As Boolean, ByRef aclsErrorReport As clsErrorReport, ByRef aclsSADAConstants As clsSADAConstants)
		'This subroutine creates the values for the interpolated grid.
		'It does this by determining if the block, which nees to be interpolated
		'for all of the layers that are being interpolated.
		On Error GoTo L0
		Dim liReturnValue As Short
		Dim lH, lL, liNumberOfPointsAtWhichToEstimate As Integer
		Dim ldXMm, ldXmx, ldxepsi, ldYMm, ldYMx, ldyepsi As Double
		Dim lsDataFile, lsGridFilename As String
		Dim lsDummy As String
		Dim lsErrorLocation As String
		Dim x, y As Double


		lsErrorLocation = aclsErrorReport.ErrorLocation
		aclsErrorReport.ErrorLocation = lsErrorLocation & "\CalculateNaturalNeighborValues"
		GotoApplicationDirectory()

		lsDataFile = "temp.dat" 'Change as per your environment!!!!
		lsGridFilename = "natn.out"

		' temp.dat is rebuilt on every call, so the point estimates always use the conditioning
		' data passed in here.
		SetupTheTemporaryDataFile(adConditioningDataValues, adConditioningDataEastings, adConditioningDataNorthings, adConditioningDataDepths, False, abThreeDimensional, 5, aclsErrorReport)

		' The library boundary is the whole site extent instead of a grid block, with the same 1%
		' margin as the grid routine.
		ldXMm = aclsSiteBoundaries.EastingMinimum
		ldYMm = aclsSiteBoundaries.NorthingMinimum
		ldXmx = aclsSiteBoundaries.EastingMaximum
		ldYMx = aclsSiteBoundaries.NorthingMaximum

		ldxepsi = 0.01 * (ldXmx - ldXMm)
		ldyepsi = 0.01 * (ldYMx - ldYMm)

		' adY must reach the same upper bound as adX, because both are indexed by the same
		' counter.
		liNumberOfPointsAtWhichToEstimate = adX.GetUpperBound(0)
		ReDim adInterpolatedResults(liNumberOfPointsAtWhichToEstimate)

		For lH = 1 To liNumberOfPointsAtWhichToEstimate
			' Each call overwrites natn.out, so the file is opened and read before the next point.
			liReturnValue = calcNNAtPoint(lsDataFile, lsGridFilename, ldXMm, ldXmx, ldxepsi, ldYMm, ldYMx, ldyepsi, adX(lH), adY(lH))

			FileSystem.FileOpen(1, lsGridFilename, OpenMode.Input)

			'SKIP THE HEADER INFORMATION, WHICH WE KNOW
			For lL = 1 To 3
				lsDummy = LineInput(1)
			Next

			' After the first point L1 stays the active handler, so a failure at any later point
			' also exits through L1. In that case the remaining results stay at the zero ReDim
			' gave them.
			On Error GoTo L1
			'NOW READ THE RESULT
			Input(1, x)
			Input(1, y)
			Input(1, adInterpolatedResults(lH))

			' -9999 from the library becomes the module's -1.0E+20 unestimated marker.
			If adInterpolatedResults(lH) = -9999 Then
				adInterpolatedResults(lH) = -1.0E+20
			End If

			FileSystem.FileClose(1)
		Next
		aclsErrorReport.ErrorLocation = lsErrorLocation
		Exit Sub
L0:
		aclsErrorReport.ErrorDescription = VB.Err.Description
		aclsErrorReport.ErrorID = VB.Err.Number
		FileSystem.FileClose(1)
		Exit Sub
' Unlike the grid reader, this handler records every error, including end of file.
L1:
		FileSystem.FileClose(1)
		aclsErrorReport.ErrorDescription = VB.Err.Description
		aclsErrorReport.ErrorID = VB.Err.Number
	End Sub

	''' <summary>
	''' Returns the phrase with every apostrophe character removed; for example "it's" becomes
	''' "its". It builds the result one character at a time with Mid and string concatenation.
	''' </summary>
	Public Function PhraseWithOutSingleQuotes(ByRef asPhrase As String) As String
		Dim liCounter As Integer
		Dim NewPhrase As String

		NewPhrase = ""
		For liCounter = 1 To VB.Len(asPhrase)
			If VB.Mid(asPhrase, liCounter, 1) <> "'" Then
				NewPhrase = NewPhrase & VB.Mid(asPhrase, liCounter, 1)
			End If
		Next

		PhraseWithOutSingleQuotes = NewPhrase
	End Function

#End Region
End Module
