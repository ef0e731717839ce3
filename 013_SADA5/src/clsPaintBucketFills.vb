Option Strict Off
Option Explicit On

''' <summary>
''' Paints grid cells with an attribute index and a colour, either by flood fill from a clicked cell
''' or by polygon membership. Cell values live in one flat 1-based array holding every layer in
''' turn. The map view is two-dimensional, so each cell is drawn once however many layers are
''' written.
''' </summary>
Public Class clsPaintBucketFills
	
	' Cells the directional routines have still to fill: direction (1 east, 2 south, 3 west, 4
	' north), column and row.
	Private mPendingFills As New Stack(Of Integer())
	
	''' <summary>
	''' Flood fill starting at the cell under the point (adX, adY). The value found there on the
	''' current layer becomes the value the fill replaces.
	''' </summary>
	Sub PaintBucketFill(ByRef aclsGridDefinition As clsGridDefinition, ByRef adX As Double, ByRef adY As Double, ByRef alBlockValues() As Integer, ByRef acolCurrentLayers As colLayer, ByRef alNewAttributeIndex As Integer, ByRef aclsSpatialMapper As clsSpatialMapper, ByRef aTwoDViewerBitmap As System.Drawing.Bitmap, ByRef aTwoDViewerGraphics As System.Drawing.Graphics, ByRef apbxPictureBox As System.Windows.Forms.PictureBox, ByRef aNewColor As Color, ByRef abPaintThroughAllLayers As Boolean)
		Dim lRow, lOldLayer, lColumn, l As Integer
		Dim lCurrentBlockID As Integer
		Dim lOldColorIndex As Integer
		Dim laCurrentBlockValues() As Integer
		
		' lColumn and lRow are filled in by this call.
		aclsGridDefinition.BlockRowAndColumnGivenXAndY(adX, adY, lColumn, lRow, False)
		lCurrentBlockID = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(acolCurrentLayers.CurrentLayerZOrder, lColumn, lRow)
		' Must be read before any painting, since the fill overwrites it at the start cell.
		lOldColorIndex = alBlockValues(lCurrentBlockID)
		With aclsGridDefinition
			FillFast(aclsGridDefinition, lRow, lColumn, .NumberOfX, .NumberOfY, alNewAttributeIndex, aNewColor, lOldColorIndex, alBlockValues, acolCurrentLayers, aclsSpatialMapper, aTwoDViewerBitmap, aTwoDViewerGraphics, apbxPictureBox, abPaintThroughAllLayers)
		End With
		
	End Sub
	
	
	''' <summary>
	''' Fills whole polygons rather than connected cells. If the clicked point lies in one or more
	''' non-excluded polygons of the current layer, cells inside those are painted. If it lies in
	''' none, cells outside every polygon are painted instead.
	''' </summary>
	Public Sub SetNodesWithinPolygonsToSameAttributeIndex(ByRef aclsGridDefinition As clsGridDefinition, ByRef adX As Double, ByRef adY As Double, ByRef acolCurrentLayer As colLayer, ByRef alAttributeIndex As Integer, ByRef alNodeAttributes() As Integer, ByRef aclsSpatialMapper As clsSpatialMapper, ByRef aTwoDViewerBitmap As System.Drawing.Bitmap, ByRef aTwoDViewerGraphics As System.Drawing.Graphics, ByRef apbxPictureBox As System.Windows.Forms.PictureBox, ByRef aNewColor As Color, ByRef abPaintThroughAllLayers As Boolean)
		
		Dim lRowCount, lColumnCount As Integer
		Dim lLayerCount As Integer
		Dim labSampleLocations() As Boolean
		Dim lPolygonTest As Boolean
		Dim lclsInputPolygon As clsPolygonLevel
		Dim lclsInsidePolygon As clsPolygonLevel
		Dim lclsPolygonStructure As clsPolygonStructure
		Dim lIndexOfNodeLocation As Integer
		Dim lCurrentNodeLayerIndex As Integer
		Dim lCurrentNodeRowColumnIndex As Integer
		Dim larSampleLocation As System.Drawing.RectangleF
		Dim laIndexOfNodeLocationPerAddress As Integer
		
		' No polygons on this layer means there is nothing to fill, and the arrays are left as
		' they are.
		If acolCurrentLayer.CurrentLayer.PolygonLevel Is Nothing Then
			Exit Sub
		End If
		
		'Find the start of the current layer in the long array of attributes
		lCurrentNodeLayerIndex = acolCurrentLayer.CurrentLayerZOrder
		
		acolCurrentLayer.CurrentLayer.PolygonLevel.Clone(lclsInputPolygon)
		lPolygonTest = False
		
		'Get the subset of the polygons containing the requested point
		lclsInsidePolygon = New clsPolygonLevel
		' Excluded polygons are skipped here, so clicking inside only an excluded one counts as
		' being outside all polygons. InThisPolygon takes Y before X.
		For	Each lclsPolygonStructure In lclsInputPolygon.CollectionOfPolygonsAtThisLevel
			If Not lclsPolygonStructure.Exclude Then
				If lclsPolygonStructure.InThisPolygon(adY, adX) Then
					lclsInsidePolygon.CollectionOfPolygonsAtThisLevel.AddAnExistingPolygonStructureToTheCollection(lclsPolygonStructure)
					lPolygonTest = True
				End If
			End If
		Next lclsPolygonStructure
		
		'Set all nodes adjacent to the polygon to true
		ReDim labSampleLocations(aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY * acolCurrentLayer.Count)
		' Passing Not lPolygonTest switches the helper between marking cells inside the chosen
		' polygons and marking cells outside all of them.
		SetBlockValuesForPolygonAutoFill(aclsGridDefinition.NumberOfX, aclsGridDefinition.XSize, aclsGridDefinition.Xbegin, aclsGridDefinition.NumberOfY, aclsGridDefinition.YSize, aclsGridDefinition.Ybegin, lCurrentNodeLayerIndex, labSampleLocations, lclsInputPolygon, lclsInsidePolygon, Not lPolygonTest)
		
		'Loop through layers, then columns, and set all nodes in the selected polygon to the
		'passed attribute
		lIndexOfNodeLocation = (acolCurrentLayer.CurrentLayerZOrder - 1) * CInt(aclsGridDefinition.NumberOfX * aclsGridDefinition.NumberOfY)
		With aclsGridDefinition
			' Rows and columns must be walked in the same order as the helper fills
			' labSampleLocations, or the running index points at the wrong cell.
			For lRowCount = 1 To .NumberOfY
				For lColumnCount = 1 To .NumberOfX
					'Find the array location
					lIndexOfNodeLocation = lIndexOfNodeLocation + 1
					'Test to see if a node should be set to the new attribute
					If labSampleLocations(lIndexOfNodeLocation) Then
						'Draw a filled rectangle around the sample location
						larSampleLocation = .BlockDefinitionOfSingleBlockGivenRowAndColumnID(lRowCount, lColumnCount)
						'Fill the block
						aclsSpatialMapper.DrawARectangleOnACurrentBitmapWithItsAssociatedGraphicsCanvas(aTwoDViewerBitmap, aTwoDViewerGraphics, larSampleLocation, apbxPictureBox, aNewColor)
						'if paint through all layers then loop through layers and get index for pint through
						If abPaintThroughAllLayers Then
							' With paint-through, every layer at this row and column gets the
							' attribute whatever it held. The running index only addresses the
							' current layer.
							For lLayerCount = 1 To acolCurrentLayer.NumberOfLayers
								laIndexOfNodeLocationPerAddress = .BlockLocationInSingleArrayGivenRowAndColumnID(lLayerCount, lRowCount, lColumnCount)
								alNodeAttributes(laIndexOfNodeLocationPerAddress) = alAttributeIndex
							Next lLayerCount
						Else
							alNodeAttributes(lIndexOfNodeLocation) = alAttributeIndex
						End If
					End If
				Next lColumnCount
			Next lRowCount
		End With
		
	End Sub
	
	''' <summary>
	''' Marks in abIncludeBlock which cells of the given layer take part in a polygon fill. A cell
	''' is tested by its centre only, so a cell partly covered by a polygon counts wholly in or
	''' wholly out. Entries of other layers are set by the reset loops but never tested.
	''' </summary>
	Public Sub SetBlockValuesForPolygonAutoFill(ByRef alNumX As Integer, ByRef adXSize As Double, ByRef adXBegin As Double, ByRef alNumY As Integer, ByRef adYSize As Double, ByRef adYBegin As Double, ByRef alCurrentVerticalLayer As Integer, ByRef abIncludeBlock() As Boolean, ByRef aclsPolygonLevel As clsPolygonLevel, ByRef aclsPolygonLevelForStructuresContainingPoint As clsPolygonLevel, ByRef abPointIsNotInAPolygon As Boolean)
		Dim lCenterX, lCenterY, lXTestLoc, lYTestLoc As Double
		Dim lRowCount, lColumnCount, lLocationCount As Integer
		Dim lLast1, lQmsg As Short
		Dim lclsPolygonStructure As clsPolygonStructure
		Dim lbIsInPoly, lbPointIsInThisPolygon, lbPointIsInThisPolygonLevel, lbIsInPolyLevel As Boolean
		Dim lIndexOfNodeLocation, lIndexOfLayer As Integer
		
		'Find the start of the current layer in the long array of attributes
		lIndexOfLayer = (alCurrentVerticalLayer - 1) * CInt(alNumX * alNumY)
		
		' Leaves abIncludeBlock untouched, so a freshly dimensioned array stays all False and
		' nothing is painted.
		If aclsPolygonLevel Is Nothing Then Exit Sub
		
		'This section handles the condition in which the polygon ring has at least one
		'ring inside it and the AutoFill is designed to start somewhere in the polygon
		'ring (i.e the point for the autofill is within the outer ring and in the
		'interior ring), but the AutoFill is outside the outer ring and outside the inner
		'ring. In this case the rings are excluded temporarily and the autofill processed
		'normally. A second call is made, exluding any interior rings that do not contain
		'the point. If the second call finds that the interior rings involved have been
		'filled, they too are filled. If the interior ring is not filled by the second call
		'then they are excluded and it appears that they don't contain the point that was
		'clicked. This will be repeated until no more interior rings are discovered and set
		'to be excluded.
		If abPointIsNotInAPolygon Then
			' Point outside all polygons: start with every cell included, then remove cells whose
			' centre lies in any non-excluded polygon. What remains is the area outside all of
			' them.
			For lRowCount = 1 To UBound(abIncludeBlock)
				abIncludeBlock(lRowCount) = True
			Next lRowCount
			For	Each lclsPolygonStructure In aclsPolygonLevel.CollectionOfPolygonsAtThisLevel
				' Each polygon sweeps the whole layer, so the running index restarts for each one.
				lIndexOfNodeLocation = 0
				For lRowCount = 1 To alNumY
					' Centre of the row. Example: Ybegin 100, YSize 10 and row 3 give 100 + 20 + 5
					' = 125. Columns use the same pattern in X.
					lCenterY = adYBegin + (lRowCount - 1) * adYSize + adYSize / 2
					For lColumnCount = 1 To alNumX
						lIndexOfNodeLocation = lIndexOfNodeLocation + 1
						lCenterX = adXBegin + (lColumnCount - 1) * adXSize + adXSize / 2
						' A cell already removed by an earlier polygon is not tested again, so it
						' stays excluded.
						If abIncludeBlock(lIndexOfLayer + lIndexOfNodeLocation) Then
							If Not lclsPolygonStructure.Exclude Then
								abIncludeBlock(lIndexOfLayer + lIndexOfNodeLocation) = Not lclsPolygonStructure.InThisPolygon(lCenterY, lCenterX)
							End If
						End If
					Next lColumnCount
				Next lRowCount
			Next lclsPolygonStructure
		Else
			' Point inside a polygon: start with nothing included, then mark cells whose centre
			' lies in the polygons that contained the click.
			For lRowCount = 1 To UBound(abIncludeBlock)
				abIncludeBlock(lRowCount) = False
			Next lRowCount
			
			'We will be testing every point in the grid;  the index to the array of
			'nodes being modified may begin at zero, and will be incremented as each node
			'is processed.
			lIndexOfNodeLocation = 0
			For lRowCount = 1 To alNumY
				lCenterY = adYBegin + (lRowCount - 1) * adYSize + adYSize / 2
				For lColumnCount = 1 To alNumX
					lIndexOfNodeLocation = lIndexOfNodeLocation + 1
					lCenterX = adXBegin + (lColumnCount - 1) * adXSize + adXSize / 2
					lbIsInPoly = False
					lbIsInPolyLevel = False
					' Only polygons that contained the clicked point are tested here, not the
					' whole level.
					For	Each lclsPolygonStructure In aclsPolygonLevelForStructuresContainingPoint.CollectionOfPolygonsAtThisLevel
						If Not lclsPolygonStructure.Exclude Then
							lbIsInPolyLevel = lbIsInPolyLevel Or lclsPolygonStructure.InThisPolygon(lCenterY, lCenterX)
						End If
					Next lclsPolygonStructure
					abIncludeBlock(lIndexOfLayer + lIndexOfNodeLocation) = lbIsInPolyLevel
				Next lColumnCount
			Next lRowCount
		End If
		
	End Sub
	
	''' <summary>
	''' Paints the start cell, then spreads in four directions through the directional routines. On
	''' Error Resume Next carries execution on to the next statement after any error, including an
	''' out-of-range index.
	''' </summary>
	Sub FillFast(ByRef aclsGridDefinition As clsGridDefinition, ByRef alColumnIndex As Integer, ByRef alRowIndex As Integer, ByRef alMaximumColumns As Integer, ByRef alMaximumRows As Integer, ByRef alNewColorIndex As Integer, ByRef aNewColor As Color, ByRef alOldColorIndex As Integer, ByRef alColorIndexes() As Integer, ByRef acolCurrentLayers As colLayer, ByRef aclsSpatialMapper As clsSpatialMapper, ByRef aTwoDViewerBitmap As System.Drawing.Bitmap, ByRef aTwoDViewerGraphics As System.Drawing.Graphics, ByRef apbxPictureBox As System.Windows.Forms.PictureBox, ByRef abPaintThroughLayers As Boolean)
		Dim lCount As Integer
		Dim lLayerCount As Integer
		Dim lCurrentAddress As Integer
		Dim lCurrentLayer As Integer
		Dim larCurrentBlock As System.Drawing.RectangleF
		Dim laPendingFill() As Integer
		
		On Error Resume Next
		
		' The wait cursor is restored before each exit; any new exit must restore it as well.
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' Stopping when the old value equals the new one is required. Neighbours are matched
		' against the old value, so painted cells would still match and the fill would never
		' end. Only the upper bounds are checked for the start cell.
		If alColumnIndex > alMaximumColumns Or alRowIndex > alMaximumRows Or alOldColorIndex = alNewColorIndex Then
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If
		
		' Spreading is always decided by the current layer's values, even when painting through
		' every layer.
		lCurrentLayer = acolCurrentLayers.CurrentLayerZOrder
		'if I want to paint through all layers then find the address for each layer
		If abPaintThroughLayers Then
			For lLayerCount = 1 To acolCurrentLayers.NumberOfLayers
				lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lLayerCount, alRowIndex, alColumnIndex)
				alColorIndexes(lCurrentAddress) = alNewColorIndex
			Next lLayerCount
		Else
			lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lCurrentLayer, alRowIndex, alColumnIndex)
			alColorIndexes(lCurrentAddress) = alNewColorIndex
		End If
		'draw the current block
		larCurrentBlock = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(alRowIndex, alColumnIndex)
		aclsSpatialMapper.DrawARectangleOnACurrentBitmapWithItsAssociatedGraphicsCanvas(aTwoDViewerBitmap, aTwoDViewerGraphics, larCurrentBlock, apbxPictureBox, aNewColor)
		'repeat the fill for each of the four directions: the cells to fill wait on a list, the last
		'added taken first, so a large region does not deepen the call stack
		mPendingFills.Push(New Integer() {4, alColumnIndex, alRowIndex + 1})
		mPendingFills.Push(New Integer() {3, alColumnIndex - 1, alRowIndex})
		mPendingFills.Push(New Integer() {2, alColumnIndex, alRowIndex - 1})
		mPendingFills.Push(New Integer() {1, alColumnIndex + 1, alRowIndex})
		Do While mPendingFills.Count > 0
			laPendingFill = mPendingFills.Pop()
			Select Case laPendingFill(0)
				Case 1 : FillEast(aclsGridDefinition, laPendingFill(1), laPendingFill(2), alMaximumColumns, alMaximumRows, alNewColorIndex, alOldColorIndex, alColorIndexes, acolCurrentLayers, aclsSpatialMapper, aTwoDViewerBitmap, aTwoDViewerGraphics, apbxPictureBox, aNewColor, abPaintThroughLayers)
				Case 2 : FillSouth(aclsGridDefinition, laPendingFill(1), laPendingFill(2), alMaximumColumns, alMaximumRows, alNewColorIndex, alOldColorIndex, alColorIndexes, acolCurrentLayers, aclsSpatialMapper, aTwoDViewerBitmap, aTwoDViewerGraphics, apbxPictureBox, aNewColor, abPaintThroughLayers)
				Case 3 : FillWest(aclsGridDefinition, laPendingFill(1), laPendingFill(2), alMaximumColumns, alMaximumRows, alNewColorIndex, alOldColorIndex, alColorIndexes, acolCurrentLayers, aclsSpatialMapper, aTwoDViewerBitmap, aTwoDViewerGraphics, apbxPictureBox, aNewColor, abPaintThroughLayers)
				Case 4 : FillNorth(aclsGridDefinition, laPendingFill(1), laPendingFill(2), alMaximumColumns, alMaximumRows, alNewColorIndex, alOldColorIndex, alColorIndexes, acolCurrentLayers, aclsSpatialMapper, aTwoDViewerBitmap, aTwoDViewerGraphics, apbxPictureBox, aNewColor, abPaintThroughLayers)
			End Select
		Loop
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	''' <summary>
	''' Paints one cell moving east, then continues east, south and north. Only the column bound is
	''' checked, since the row comes unchanged from a cell already in range.
	''' </summary>
	Sub FillEast(ByRef aclsGridDefinition As clsGridDefinition, ByRef alColumnIndex As Integer, ByRef alRowIndex As Integer, ByRef alMaximumColumns As Integer, ByRef alMaximumRows As Integer, ByRef alNewColorIndex As Integer, ByRef alOldColorIndex As Integer, ByRef alColorIndexes() As Integer, ByRef acolCurrentLayers As colLayer, ByRef aclsSpatialMapper As clsSpatialMapper, ByRef aTwoDViewerBitmap As System.Drawing.Bitmap, ByRef aTwoDViewerGraphics As System.Drawing.Graphics, ByRef apbxPictureBox As System.Windows.Forms.PictureBox, ByRef aNewColor As Color, ByRef abPaintThroughLayers As Boolean)
		Dim lCount As Integer
		Dim lLayerCount As Integer
		Dim lCurrentLayer As Integer
		Dim lCurrentAddress As Integer
		Dim larCurrentBlock As System.Drawing.RectangleF
		
		On Error Resume Next
		
		lCurrentLayer = acolCurrentLayers.CurrentLayerZOrder
		If alColumnIndex > alMaximumColumns Then Exit Sub
		lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lCurrentLayer, alRowIndex, alColumnIndex)
		' Stops at any cell whose current-layer value differs from the value being replaced,
		' including cells already painted.
		If alColorIndexes(lCurrentAddress) <> alOldColorIndex Then Exit Sub
		larCurrentBlock = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(alRowIndex, alColumnIndex)
		' With paint-through, all layers at this cell take the new value whatever they held.
		If abPaintThroughLayers Then
			For lLayerCount = 1 To acolCurrentLayers.NumberOfLayers
				lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lLayerCount, alRowIndex, alColumnIndex)
				alColorIndexes(lCurrentAddress) = alNewColorIndex
			Next lLayerCount
		Else
			lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lCurrentLayer, alRowIndex, alColumnIndex)
			alColorIndexes(lCurrentAddress) = alNewColorIndex
		End If
		aclsSpatialMapper.DrawARectangleOnACurrentBitmapWithItsAssociatedGraphicsCanvas(aTwoDViewerBitmap, aTwoDViewerGraphics, larCurrentBlock, apbxPictureBox, aNewColor)
		mPendingFills.Push(New Integer() {4, alColumnIndex, alRowIndex + 1})
		mPendingFills.Push(New Integer() {2, alColumnIndex, alRowIndex - 1})
		mPendingFills.Push(New Integer() {1, alColumnIndex + 1, alRowIndex})
	End Sub
	
	''' <summary>
	''' Moves west, then continues south, west and north. Only the lower column bound of 1 is
	''' checked.
	''' </summary>
	Sub FillWest(ByRef aclsGridDefinition As clsGridDefinition, ByRef alColumnIndex As Integer, ByRef alRowIndex As Integer, ByRef alMaximumColumns As Integer, ByRef alMaximumRows As Integer, ByRef alNewColorIndex As Integer, ByRef alOldColorIndex As Integer, ByRef alColorIndexes() As Integer, ByRef acolCurrentLayers As colLayer, ByRef aclsSpatialMapper As clsSpatialMapper, ByRef aTwoDViewerBitmap As System.Drawing.Bitmap, ByRef aTwoDViewerGraphics As System.Drawing.Graphics, ByRef apbxPictureBox As System.Windows.Forms.PictureBox, ByRef aNewColor As Color, ByRef abPaintThroughLayers As Boolean)
		Dim lCount As Integer
		Dim lLayerCount As Integer
		Dim lCurrentAddress As Integer
		Dim lCurrentLayer As Integer
		Dim larCurrentBlock As System.Drawing.RectangleF
		
		On Error Resume Next
		
		lCurrentLayer = acolCurrentLayers.CurrentLayerZOrder
		If alColumnIndex < 1 Then Exit Sub
		lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lCurrentLayer, alRowIndex, alColumnIndex)
		If alColorIndexes(lCurrentAddress) <> alOldColorIndex Then Exit Sub
		larCurrentBlock = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(alRowIndex, alColumnIndex)
		If abPaintThroughLayers Then
			For lLayerCount = 1 To acolCurrentLayers.NumberOfLayers
				lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lLayerCount, alRowIndex, alColumnIndex)
				alColorIndexes(lCurrentAddress) = alNewColorIndex
			Next lLayerCount
		Else
			lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lCurrentLayer, alRowIndex, alColumnIndex)
			alColorIndexes(lCurrentAddress) = alNewColorIndex
		End If
		aclsSpatialMapper.DrawARectangleOnACurrentBitmapWithItsAssociatedGraphicsCanvas(aTwoDViewerBitmap, aTwoDViewerGraphics, larCurrentBlock, apbxPictureBox, aNewColor)
		mPendingFills.Push(New Integer() {4, alColumnIndex, alRowIndex + 1})
		mPendingFills.Push(New Integer() {3, alColumnIndex - 1, alRowIndex})
		mPendingFills.Push(New Integer() {2, alColumnIndex, alRowIndex - 1})
		
	End Sub
	
	''' <summary>
	''' Moves to row + 1, then continues east, west and north. Only the upper row bound is checked.
	''' </summary>
	Sub FillNorth(ByRef aclsGridDefinition As clsGridDefinition, ByRef alColumnIndex As Integer, ByRef alRowIndex As Integer, ByRef alMaximumColumns As Integer, ByRef alMaximumRows As Integer, ByRef alNewColorIndex As Integer, ByRef alOldColorIndex As Integer, ByRef alColorIndexes() As Integer, ByRef acolCurrentLayers As colLayer, ByRef aclsSpatialMapper As clsSpatialMapper, ByRef aTwoDViewerBitmap As System.Drawing.Bitmap, ByRef aTwoDViewerGraphics As System.Drawing.Graphics, ByRef apbxPictureBox As System.Windows.Forms.PictureBox, ByRef aNewColor As Color, ByRef abPaintThroughLayers As Boolean)
		Dim lCount As Integer
		Dim lLayerCount As Integer
		Dim lCurrentAddress As Integer
		Dim lCurrentLayer As Integer
		Dim larCurrentBlock As System.Drawing.RectangleF
		
		On Error Resume Next
		
		lCurrentLayer = acolCurrentLayers.CurrentLayerZOrder
		If alRowIndex > alMaximumRows Then Exit Sub
		lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lCurrentLayer, alRowIndex, alColumnIndex)
		If alColorIndexes(lCurrentAddress) <> alOldColorIndex Then Exit Sub
		larCurrentBlock = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(alRowIndex, alColumnIndex)
		If abPaintThroughLayers Then
			For lLayerCount = 1 To acolCurrentLayers.NumberOfLayers
				lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lLayerCount, alRowIndex, alColumnIndex)
				alColorIndexes(lCurrentAddress) = alNewColorIndex
			Next lLayerCount
		Else
			lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lCurrentLayer, alRowIndex, alColumnIndex)
			alColorIndexes(lCurrentAddress) = alNewColorIndex
		End If
		aclsSpatialMapper.DrawARectangleOnACurrentBitmapWithItsAssociatedGraphicsCanvas(aTwoDViewerBitmap, aTwoDViewerGraphics, larCurrentBlock, apbxPictureBox, aNewColor)
		mPendingFills.Push(New Integer() {4, alColumnIndex, alRowIndex + 1})
		mPendingFills.Push(New Integer() {3, alColumnIndex - 1, alRowIndex})
		mPendingFills.Push(New Integer() {1, alColumnIndex + 1, alRowIndex})
	End Sub
	
	''' <summary>
	''' Moves to row - 1, then continues east, south and west. Only the lower row bound of 1 is
	''' checked.
	''' </summary>
	Sub FillSouth(ByRef aclsGridDefinition As clsGridDefinition, ByRef alColumnIndex As Integer, ByRef alRowIndex As Integer, ByRef alMaximumColumns As Integer, ByRef alMaximumRows As Integer, ByRef alNewColorIndex As Integer, ByRef alOldColorIndex As Integer, ByRef alColorIndexes() As Integer, ByRef acolCurrentLayers As colLayer, ByRef aclsSpatialMapper As clsSpatialMapper, ByRef aTwoDViewerBitmap As System.Drawing.Bitmap, ByRef aTwoDViewerGraphics As System.Drawing.Graphics, ByRef apbxPictureBox As System.Windows.Forms.PictureBox, ByRef aNewColor As Color, ByRef abPaintThroughLayers As Boolean)
		Dim lCount As Integer
		Dim lLayerCount As Integer
		Dim lCurrentAddress As Integer
		Dim lCurrentLayer As Integer
		Dim larCurrentBlock As System.Drawing.RectangleF
		
		On Error Resume Next
		
		lCurrentLayer = acolCurrentLayers.CurrentLayerZOrder
		If alRowIndex < 1 Then Exit Sub
		lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lCurrentLayer, alRowIndex, alColumnIndex)
		If alColorIndexes(lCurrentAddress) <> alOldColorIndex Then Exit Sub
		larCurrentBlock = aclsGridDefinition.BlockDefinitionOfSingleBlockGivenRowAndColumnID(alRowIndex, alColumnIndex)
		If abPaintThroughLayers Then
			For lLayerCount = 1 To acolCurrentLayers.NumberOfLayers
				lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lLayerCount, alRowIndex, alColumnIndex)
				alColorIndexes(lCurrentAddress) = alNewColorIndex
			Next lLayerCount
		Else
			lCurrentAddress = aclsGridDefinition.BlockLocationInSingleArrayGivenRowAndColumnID(lCurrentLayer, alRowIndex, alColumnIndex)
			alColorIndexes(lCurrentAddress) = alNewColorIndex
		End If
		aclsSpatialMapper.DrawARectangleOnACurrentBitmapWithItsAssociatedGraphicsCanvas(aTwoDViewerBitmap, aTwoDViewerGraphics, larCurrentBlock, apbxPictureBox, aNewColor)
		mPendingFills.Push(New Integer() {3, alColumnIndex - 1, alRowIndex})
		mPendingFills.Push(New Integer() {2, alColumnIndex, alRowIndex - 1})
		mPendingFills.Push(New Integer() {1, alColumnIndex + 1, alRowIndex})
	End Sub
	
	
	
End Class
