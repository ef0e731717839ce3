' Draws point-data map views and classifies picture-content codes for the rest of the graphics
' library. DrawARatioMap, DrawAScreenByAnalysis and DrawAScreenByConcentration each first call
' SetupThePictureStructureForDataViews to fill aTheMap and the result documentation. They then
' either build a one-cell grid over the data extent and send the points to the 3D viewer, or draw
' in 2D through clsSpatialMapper. DrawAnEmptyMap uses the empty-map setup and always draws in 2D.
' State passes through ByRef arguments, above all aTheMap, its TwoDimensionalViewerState, and the
' MapResult arrays of the result documentation. The Is.../Requires... functions start from a
' default result and change it through Select Case on the picture code, and in some cases on a
' sampling design or media id.
Option Strict Off
Option Explicit On
Partial Module modGraphicFunctionsLibrary
	
	''' <summary>
	''' Sets up the data-view picture with the caller's risk, ecological and criteria settings, then
	''' picks the viewer. When a 3D view is wanted and not suppressed, it draws the legend and
	''' engineering annotations and hands the sampled points to UseTheThreeDViewer. Otherwise one
	''' clsSpatialMapper draws the 2D map at the current layer's polygon level.
	''' </summary>
	Sub DrawARatioMap(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRisk As clsEcologicalRiskParameters, ByRef asSelectedCriteriaFieldName As String, ByRef adSelectedCriteriaValue As Double, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adScreeningValue As Double, ByRef abViewThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)
		
		Dim aSpatialData As clsGeospatialParameters
		Dim pGridCells() As Double
		
		Dim bIncludePoint() As Boolean
		Dim alLegendSymbolSet As Integer
		
		' Starts at 0 and goes to setup by reference. The 3D branch replaces it with the map's
		' TwoDimensionalViewerState before the annotations use it.
		Dim alStateOfMap As Integer = 0
		Dim aSpatialData2 As clsGeospatialParameters = Nothing
		' Setup runs before any drawing, because the later steps read aTheMap, and the 3D call
		' reads MapResult.PointValues from the result documentation. The sampled easting,
		' northing, depth and label arrays come from StandardSampledData of the information set.
		SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRisk, asSelectedCriteriaFieldName, adSelectedCriteriaValue, alLegendSymbolSet, aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, alEcologicalDecisionBasis, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, adScreeningValue, alStateOfMap, aSpatialData2)
		'prepare the picture structure for the bare, call the access database, query it, fill In the data arrays, call Map Data...
		aTheMap.DataArePlottedWithLocationOnly = False
		' And is not short-circuited, so both flags are always evaluated. The true 3D path is
		' taken only when abViewThreeDimensional is True and abDontDrawTheTrueThreeD is False. For
		' example, True and True falls through to the 2D drawing.
		If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then
			aSpatialData = New clsGeospatialParameters
			' Builds a single cell covering the whole data extent. An extent of easting 100 to 350
			' and northing 20 to 70 gives Xbegin 100, Ybegin 20, XSize 250, YSize 50, with
			' NumberOfX and NumberOfY both 1.
			aSpatialData.GridDefinition.Xbegin = aclsDataExtent.EastingMinimum
			aSpatialData.GridDefinition.Ybegin = aclsDataExtent.NorthingMinimum
			aSpatialData.GridDefinition.XSize = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
			aSpatialData.GridDefinition.YSize = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
			aSpatialData.GridDefinition.NumberOfX = 1
			aSpatialData.GridDefinition.NumberOfY = 1
			
			' ReDim with upper bound 1 makes two elements, 0 and 1. Only index 1 is set
			' explicitly, and index 0 keeps the Boolean default of False.
			ReDim pGridCells(1)
			ReDim bIncludePoint(1)
			bIncludePoint(1) = False
			
			'Plot The data according to the range of values sought by the user...
			aTheMap.Legend.DrawLegend()
			'Now, Next the engineering annotations
			With aTheMap
				' The viewer state is copied out, passed by reference to
				' DrawEngineeringAnnotations, and written back. Any change the annotations make
				' therefore stays on the map; skipping the write-back would lose it.
				alStateOfMap = .TwoDimensionalViewerState
				.EngineeringAnnotations.DrawEngineeringAnnotations(alStateOfMap, aclsPictureProperties.TwoDViewerShouldBeShown)
				.TwoDimensionalViewerState = alStateOfMap
			End With
			
			' The one-cell grid, the point values, and the sampled Include flags and coordinates
			' go to the 3D viewer together with the stored elevation models, the site boundaries
			' and the SADA file. The third argument is passed as False.
			UseTheThreeDViewer(alPictureContent, aTheMap, False, aSpatialData, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)
		Else
			' A fresh clsSpatialMapper is created just for this call and is not kept afterwards.
			Call (New clsSpatialMapper).DrawTheData(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)
		End If 
	End Sub
	
	''' <summary>
	''' Runs the same steps as DrawARatioMap, statement for statement, with the same arguments. A
	''' change meant for both screens must be made in both methods.
	''' </summary>
	Sub DrawAScreenByAnalysis(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsRiskParameters As clsRiskParameters, ByRef aclsEcologicalRisk As clsEcologicalRiskParameters, ByRef asSelectedCriteriaFieldName As String, ByRef adSelectedCriteriaValue As Double, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef alEcologicalDecisionBasis As Integer, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adScreeningValue As Double, ByRef abViewThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)
		
		Dim aSpatialData As clsGeospatialParameters
		Dim pGridCells() As Double
		
		Dim bIncludePoint() As Boolean
		Dim alLegendSymbolSet As Integer
		
		' Passed by reference to setup, and later overwritten with the map's viewer state in the
		' 3D branch.
		Dim alStateOfMap As Integer = 0
		Dim aSpatialData2 As clsGeospatialParameters = Nothing
		' Must precede drawing, since aTheMap and MapResult.PointValues are read afterwards.
		SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRisk, asSelectedCriteriaFieldName, adSelectedCriteriaValue, alLegendSymbolSet, aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, alEcologicalDecisionBasis, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, adScreeningValue, alStateOfMap, aSpatialData2)
		'prepare the picture structure for the bare, call the access database, query it, fill In the data arrays, call Map Data...
		aTheMap.DataArePlottedWithLocationOnly = False
		' The 3D path is taken only when a 3D view is requested and true 3D drawing is not
		' suppressed. Both operands are always evaluated.
		If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then
			aSpatialData = New clsGeospatialParameters
			' One grid cell spanning the full easting and northing range of the data extent, used
			' only by the 3D viewer call below.
			aSpatialData.GridDefinition.Xbegin = aclsDataExtent.EastingMinimum
			aSpatialData.GridDefinition.Ybegin = aclsDataExtent.NorthingMinimum
			aSpatialData.GridDefinition.XSize = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
			aSpatialData.GridDefinition.YSize = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
			aSpatialData.GridDefinition.NumberOfX = 1
			aSpatialData.GridDefinition.NumberOfY = 1
			
			ReDim pGridCells(1)
			ReDim bIncludePoint(1)
			bIncludePoint(1) = False
			
			'Plot The data according to the range of values sought by the user...
			aTheMap.Legend.DrawLegend()
			'Now, Next the engineering annotations
			With aTheMap
				' Read the viewer state, let the annotations update it by reference, then store it
				' back on the map.
				alStateOfMap = .TwoDimensionalViewerState
				.EngineeringAnnotations.DrawEngineeringAnnotations(alStateOfMap, aclsPictureProperties.TwoDViewerShouldBeShown)
				.TwoDimensionalViewerState = alStateOfMap
			End With
			
			' Hands the single-cell grid and the sampled points to the 3D viewer. This is the only
			' use of aSpatialData.
			UseTheThreeDViewer(alPictureContent, aTheMap, False, aSpatialData, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)
		Else
			' The 2D branch draws the data through a short-lived mapper at the current layer's
			' polygon level.
			Call (New clsSpatialMapper).DrawTheData(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)
		End If 
	End Sub
	
	''' <summary>
	''' Draws points by their own values rather than by a screening range, so no risk, ecological or
	''' criteria settings are taken from the caller. Unlike the two routines above, it draws the 2D
	''' map before building the one-cell grid, and it sets pbxTwoDViewer visibility to match the
	''' viewer in use.
	''' </summary>
	Sub DrawAScreenByConcentration(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef alChemicalID As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef aclsDataExtent As clsDataSpatialExtent, ByRef aclsPictureProperties As clsPictureProperties, ByRef acolLegends As colLegends, ByRef asLegendKey As String, ByRef acolLayers As colLayer, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alLabelFieldID As Integer, ByRef abThreeDimensional As Boolean, ByRef adScreeningValue As Double, ByRef abViewThreeDimensional As Boolean, ByRef abDontDrawTheTrueThreeD As Boolean, ByRef aclsStoredModelResults As clsStoredModelResults, ByRef aclsInformationSet As clsInformationSet, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)
		
		'This method plots data, But not according to a range of values but rather by the value of the attribute at each location
		' In this variation, instead Of plotting by the screening value range, the data are plotted by their value.
		
		Dim aclsRiskParameters As clsRiskParameters
		' The risk, ecological and criteria locals are never assigned. Setup therefore receives
		' Nothing for the two objects and the field name, and 0 for the criteria value.
		Dim aclsEcologicalRisk As clsEcologicalRiskParameters
		Dim aSpatialDataAdhoc As clsGeospatialParameters
		' Created at declaration, used at most once for the 2D drawing, then released.
		Dim pSpatialMapper As New clsSpatialMapper
		Dim asSelectedCriteriaFieldName As String
		Dim adSelectedCriteriaValue As Double
		Dim alLegendSymbolSet As Integer
		Dim pGridCells() As Double
		Dim bIncludePoint() As Boolean
		Dim alStateOfMap As Integer = 0
		Dim aSpatialData2 As clsGeospatialParameters = Nothing
		
		' Resets the error object before setup, so the error state setup starts with does not
		' carry over from earlier calls.
		Err.Clear()
		
		' The ecological decision basis is passed as the literal 0, because this screen has no
		' ecological setting of its own.
		SetupThePictureStructureForDataViews(aclsResultDocumentation, aclsDataQueryTools, asContaminantName, asCasNumber, aclsRiskParameters, aclsEcologicalRisk, asSelectedCriteriaFieldName, adSelectedCriteriaValue, alLegendSymbolSet, aTheMap, alPictureContent, alChemicalID, aclsSiteBoundaries, aclsInformationSet.StandardSampledData.NumberOfData, aclsResultDocumentation.MapResult.PointExceedsCriteria, aclsPictureProperties, acolLegends, asLegendKey, aclsResultDocumentation.MapResult.PointValues, aclsResultDocumentation.MapResult.IncludePoint, acolLayers, asLayerDesignCaption, acolAxisFormats, acolTitleFormats, 0, aclsAnalysisTypes, alLabelFieldID, abThreeDimensional, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsInformationSet.StandardSampledData.Label, adScreeningValue, alStateOfMap, aSpatialData2)
		'prepare the picture structure for the bare, call the access database, query it, fill in the data arrays, call Map Data...
		aTheMap.DataArePlottedWithLocationOnly = False
		' In the 3D case the 2D picture box is hidden and nothing is drawn in 2D here. In the 2D
		' case the box is shown first and the data are drawn into it.
		If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then
			'We will not be drawing in the 2D space so we make the 2D viewer invisibile.  We will load it into the 3D viewer.
			aTheMap.TheForm.pbxTwoDViewer.Visible = False
		Else
			aTheMap.TheForm.pbxTwoDViewer.Visible = True
			pSpatialMapper.DrawTheData(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)
		End If 
		' The mapper is released right after the only call that can use it.
		pSpatialMapper = Nothing
		
		' The one-cell grid is built on both paths, but it is read only by the 3D viewer call
		' further down. Its origin and size are the minima and ranges of the data extent.
		aSpatialDataAdhoc = New clsGeospatialParameters
		aSpatialDataAdhoc.GridDefinition.Xbegin = aclsDataExtent.EastingMinimum
		aSpatialDataAdhoc.GridDefinition.Ybegin = aclsDataExtent.NorthingMinimum
		aSpatialDataAdhoc.GridDefinition.XSize = aclsDataExtent.EastingMaximum - aclsDataExtent.EastingMinimum
		aSpatialDataAdhoc.GridDefinition.YSize = aclsDataExtent.NorthingMaximum - aclsDataExtent.NorthingMinimum
		aSpatialDataAdhoc.GridDefinition.NumberOfX = 1
		aSpatialDataAdhoc.GridDefinition.NumberOfY = 1
		'Measurement Data points were being Mapped On the right side of the screen due To the fact that we only set up the Map against which
		'to Map these values.  For the real documentation all this is gathered from the real data.  I could change this by finding the 3D
		'extent and just using its values for the 2D map.  For now, I'll just Set up the object with an equivalent routine as in the 3D mapping
		'so that the Map Setup works properly.
		pSpatialMapper = Nothing
		
		' Two-element arrays, indices 0 and 1. Index 1 is set to False and index 0 keeps its
		' default.
		ReDim pGridCells(1)
		ReDim bIncludePoint(1)
		bIncludePoint(1) = False
		
		' Tests the same condition as before. In the 2D case nothing more happens after
		' DrawTheData. In the 3D case the legend, the annotations and the 3D viewer follow, after
		' the grid exists.
		If abViewThreeDimensional And Not abDontDrawTheTrueThreeD Then
			'Plot The data according to the range of values sought by the user...
			aTheMap.Legend.DrawLegend()
			'Now, Next the engineering annotations
			With aTheMap
				' The viewer state goes by reference through the annotation drawing and is written
				' back, so updates made there are kept.
				alStateOfMap = .TwoDimensionalViewerState
				.EngineeringAnnotations.DrawEngineeringAnnotations(alStateOfMap, aclsPictureProperties.TwoDViewerShouldBeShown)
				.TwoDimensionalViewerState = alStateOfMap
			End With
			
			' Sends the ad hoc grid and the sampled points to the 3D viewer, in the same form as
			' the other two screens.
			UseTheThreeDViewer(alPictureContent, aTheMap, False, aSpatialDataAdhoc, aclsResultDocumentation.MapResult.PointValues, aclsInformationSet.StandardSampledData.Include, aclsInformationSet.StandardSampledData.Easting, aclsInformationSet.StandardSampledData.Northing, aclsInformationSet.StandardSampledData.Depth, aclsStoredModelResults.ElevationModels, aclsSiteBoundaries, aclsDataQueryTools.SADAFile)
		End If
		
	End Sub
	
	''' <summary>
	''' Prepares the map through SetupThePictureStructureForEmptyMaps, then draws an empty plot at
	''' the current layer's polygon level. No sampled data are passed, and there is no 3D path.
	''' </summary>
	Sub DrawAnEmptyMap(ByRef aTheMap As clsMapStructure, ByRef alPictureContent As Integer, ByRef aclsSiteBoundaries As clsDataSpatialExtent, ByRef acolLayers As colLayer, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef acolAxisFormats As colAxisFormats, ByRef acolTitleFormats As colTitles, ByRef acolLegends As colLegends, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef asLayerDesignCaption As String)
		
		Dim pSpatialMapper As New clsSpatialMapper
		SetupThePictureStructureForEmptyMaps(aclsResultDocumentation, aTheMap, alPictureContent, aclsSiteBoundaries, acolLayers, asLayerDesignCaption, aclsPictureProperties, acolAxisFormats, acolTitleFormats, aclsAnalysisTypes, acolLegends)
		pSpatialMapper.DrawTheEmptyPlot(aTheMap, acolLayers.CurrentLayer.PolygonLevel, aclsPictureProperties)
		pSpatialMapper = Nothing
		
	End Sub
	
	''' <summary>
	''' Has no body, so calling it does nothing.
	''' </summary>
	Sub fillcode()
	End Sub
	
	''' <summary>
	''' Inserts a value at a zero-based position in a Double array, passed by reference. An
	''' insertion inside the array shifts the later elements up by one. A position past the end, or
	''' an unallocated array, extends the array instead. For example, {5,6,7} with 9 at position 1
	''' becomes {5,9,6,7}, and {5,6,7} with 9 at position 5 becomes {5,6,7,0,0,9}.
	''' </summary>
	Sub InsertAnElementIntoASingleArray(ByRef adArray() As Double, ByRef adValueToInsert As Double, ByRef alLocationToInsert As Integer)
		' Needed so that UBound on an unallocated array does not stop the routine. The failure
		' instead shows up in Err.Number, which the branch below tests. Any other error in this
		' routine is skipped the same way.
		On Error Resume Next
		
		'This routine inserts an element into the range as directed by the locaiton command.  Elements below and up to the array boundary are shifted upwards.
		'Creates a blank point in a bigger array of points so that new data can be added
		Dim iAnalysisCounter As Integer
		' Holds the upper bound, not the count: three elements 0 to 2 give 2. If UBound fails, it
		' keeps its default of 0.
		Dim iOldNumberOfPoints As Integer
		
		'If there is a problem with the number of points already in the array,
		'or if the inserion wants to be within the array, you must enumerate these areas.
		iOldNumberOfPoints = UBound(adArray)
		' Appending counts as growth. With an upper bound of 2, inserting at 3 takes this branch,
		' resizes to 0..3 and stores the value at 3, so no shifting is done. Inserting at 2 takes
		' the Else branch.
		If Err.Number > 0 Or iOldNumberOfPoints < alLocationToInsert Then 
			'Dimensions the array 1 spot higher than the insertion point
			ReDim Preserve adArray(alLocationToInsert)
			' Loads the value into the new point
			adArray(alLocationToInsert) = adValueToInsert
			' Clears the UBound failure so the caller does not see an error from an unallocated
			' array.
			Err.Clear()
		Else 
			'Increase the array by one member
			ReDim Preserve adArray(iOldNumberOfPoints + 1)
			
			' Copies from the top down, so each element is moved before it is overwritten. For
			' {5,6,7} with position 1: a(3)=7, then a(2)=6, then a(1) receives the new value.
			For iAnalysisCounter = iOldNumberOfPoints + 1 To alLocationToInsert + 1 Step -1
				adArray(iAnalysisCounter) = adArray(iAnalysisCounter - 1)
			Next 
			' Loads the value into the new point
			adArray(alLocationToInsert) = adValueToInsert
		End If 
	End Sub
	
	''' <summary>
	''' Returns True for point-data picture codes, cross-validation maps, empty slots T to X, and
	''' new-sample maps whose design is in the listed set. Every other code, and every other design,
	''' leaves the result False.
	''' </summary>
	Function IsaDataViewMap(ByRef alPictureContent As Integer, ByRef alSamplingChoice As Integer) As Boolean
		
		Dim aSADAConstants As New clsSADAConstants
		
		' Unknown picture codes fall to Case Else and keep this default.
		IsaDataViewMap = False
		With aSADAConstants.PictureTypes
			Select Case alPictureContent
				'Master List
				Case clsPictureTypes.DataPlot, clsPictureTypes.SumOfFractions, clsPictureTypes.EmptyPlotMap, clsPictureTypes.PointRiskMap, clsPictureTypes.ScreenByAnalysis, clsPictureTypes.ScreenByConcentration, clsPictureTypes.PointDoseMap, clsPictureTypes.MARSSIMDataComboPlot, clsPictureTypes.SmoothedDataPlot, clsPictureTypes.RatioMap
					IsaDataViewMap = True
				Case clsPictureTypes.CrossValidationMap
					IsaDataViewMap = True
				' Only this picture code consults alSamplingChoice. Designs outside the four
				' listed groups, such as StoredSampleDesign or AOCBoundaryDesign, give False.
				Case clsPictureTypes.NewSampleMap
					With aSADAConstants.SamplingDesigns
						Select Case alSamplingChoice
							Case clsSampleDesigns.JudgementalDesign, clsSampleDesigns.SimpleRandomDesign, clsSampleDesigns.SimpleUnAlignedGrid, clsSampleDesigns.RadialNested
								IsaDataViewMap = True
							Case clsSampleDesigns.HotSpotSearchWithUnknownHotSpot
								IsaDataViewMap = True
							Case clsSampleDesigns.HotSpotSearchCalculateProbability, clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef
								IsaDataViewMap = True
							Case clsSampleDesigns.SimpleGrid, clsSampleDesigns.MarssimGridSampleDesign
								IsaDataViewMap = True
						End Select
					End With
				Case clsPictureTypes.EmptyPictureTypeSlotT
					IsaDataViewMap = True
				Case clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV
					IsaDataViewMap = True
				Case clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX
					IsaDataViewMap = True
				' Slots Y and Z are matched without any statement, so they stay False, unlike
				' slots T to X.
				Case clsPictureTypes.EmptyPictureTypeSlotY
				Case clsPictureTypes.EmptyPictureTypeSlotZ
				Case Else
			End Select
		End With
		
		'UPGRADE_NOTE: Object aSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		aSADAConstants = Nothing
		
	End Function
	
	''' <summary>
	''' Inverts the usual default: every picture code, including unknown ones, counts as spatial
	''' unless it is listed here. RoseVariographyDiagram is non-spatial here yet not a line graph in
	''' IsALineGraph. HistogramOfModelResults is a line graph there but stays spatial here.
	''' </summary>
	Function IsASpatialResult(ByRef alPictureContent As Integer) As Boolean
		
		Dim aSADAConstants As New clsSADAConstants
		
		' Any value not matched below, including an unrecognised code, returns True.
		IsASpatialResult = True
		With aSADAConstants.PictureTypes
			Select Case alPictureContent
				Case clsPictureTypes.RoseVariographyDiagram
					IsASpatialResult = False
				Case clsPictureTypes.OrdinaryCorrelationPlot
					IsASpatialResult = False
				Case clsPictureTypes.CostBenefitPlot
					IsASpatialResult = False
				Case clsPictureTypes.SoftCostBenefitMap
					IsASpatialResult = False
				Case clsPictureTypes.HistogramPlot
					IsASpatialResult = False
				Case clsPictureTypes.BetaDistributionPlot
					IsASpatialResult = False
				Case clsPictureTypes.CDFPictureForData
					IsASpatialResult = False
				Case clsPictureTypes.CDFPictureForModeledValues
					IsASpatialResult = False
				Case clsPictureTypes.CoreHoleScanPlot
					IsASpatialResult = False
				Case clsPictureTypes.AnalyteAndCoAnalytePlot
					IsASpatialResult = False
				Case clsPictureTypes.MultipleVerticalProfilePlot
					IsASpatialResult = False
				Case clsPictureTypes.EmptyPictureTypeSlotT
					IsASpatialResult = False
				Case clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV
					IsASpatialResult = False
				Case clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX
					IsASpatialResult = False
				Case clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
					IsASpatialResult = False
			End Select
		End With
		
		'UPGRADE_NOTE: Object aSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		aSADAConstants = Nothing
		
	End Function
	
	''' <summary>
	''' Returns True for the listed chart-type pictures and for slots T to Z, and False for
	''' everything else. This set matches the non-spatial set of IsASpatialResult, except that it
	''' adds HistogramOfModelResults and leaves out RoseVariographyDiagram.
	''' </summary>
	Function IsALineGraph(ByRef alPictureContent As Integer) As Boolean
		
		Dim aSADAConstants As New clsSADAConstants
		
		'Poor choice of name, but this routine also imposes rules for whether other non-linegraph data can be plotted just in 2-dimensions
		IsALineGraph = False
		With aSADAConstants.PictureTypes
			Select Case alPictureContent
				Case clsPictureTypes.OrdinaryCorrelationPlot
					IsALineGraph = True
				Case clsPictureTypes.CostBenefitPlot
					IsALineGraph = True
				Case clsPictureTypes.SoftCostBenefitMap
					IsALineGraph = True
				Case clsPictureTypes.HistogramOfModelResults
					IsALineGraph = True
				Case clsPictureTypes.HistogramPlot
					IsALineGraph = True
				Case clsPictureTypes.BetaDistributionPlot
					IsALineGraph = True
				Case clsPictureTypes.CDFPictureForData
					IsALineGraph = True
				Case clsPictureTypes.CDFPictureForModeledValues
					IsALineGraph = True
				Case clsPictureTypes.CoreHoleScanPlot
					IsALineGraph = True
				Case clsPictureTypes.AnalyteAndCoAnalytePlot
					IsALineGraph = True
				Case clsPictureTypes.MultipleVerticalProfilePlot
					IsALineGraph = True
				Case clsPictureTypes.EmptyPictureTypeSlotT
					IsALineGraph = True
				Case clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV
					IsALineGraph = True
				Case clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX
					IsALineGraph = True
				Case clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
					IsALineGraph = True
				Case Else
			End Select
		End With
		
		'UPGRADE_NOTE: Object aSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		aSADAConstants = Nothing
	End Function
	
	''' <summary>
	''' Code 13 depends on the sampling design, and design 1 explicitly stays False. The cases name
	''' the constants with their class, so the With blocks in these checks play no part in them.
	''' </summary>
	Function IsBasedOnAGridDefinition(ByRef alPictureContent As Integer, ByRef alSampleDesign As Integer, ByRef alMediaId As Integer) As Boolean
		
		' The result is decided in two passes. The picture code, with the sample design for
		' new-sample maps, may set True. Then a media check may also set True, but it never sets
		' the result back to False.
		Dim aSADAConstants As New clsSADAConstants
		
		' Default when neither pass matches.
		IsBasedOnAGridDefinition = False
		With aSADAConstants.PictureTypes
			Select Case alPictureContent
				'Master List
				Case clsPictureTypes.EstimationMap, clsPictureTypes.ProbabilityMap, clsPictureTypes.VarianceMap, clsPictureTypes.ContouredRiskMap, clsPictureTypes.BayesianBasedProbabilityMap, clsPictureTypes.AverageOfSimulations, clsPictureTypes.GeostatisticalSimulationMap, clsPictureTypes.ProbabilityFromSimulations, clsPictureTypes.VarianceFromSimulations
					IsBasedOnAGridDefinition = True
				Case clsPictureTypes.ElevationMap, clsPictureTypes.UserDefinedModelPlot
					IsBasedOnAGridDefinition = True
				Case clsPictureTypes.RemedialMap, clsPictureTypes.BayesianBasedVarianceMap, clsPictureTypes.NRCOrdinaryKrigingProbabilityMap, clsPictureTypes.NRCAlphaMap, clsPictureTypes.NRCBetaMap
					IsBasedOnAGridDefinition = True
				Case clsPictureTypes.CostBenefitPlot
					IsBasedOnAGridDefinition = True
				Case clsPictureTypes.GridMap, clsPictureTypes.NRCOrdinaryKrigingVarianceMap, clsPictureTypes.NRCPseudoSampleMap, clsPictureTypes.NRCPriorMuMap, clsPictureTypes.NRCPriorSigmaMap
					IsBasedOnAGridDefinition = True
				Case clsPictureTypes.HistogramOfModelResults, clsPictureTypes.StoredModelPlot, clsPictureTypes.DoseMap, clsPictureTypes.LISAMap, clsPictureTypes.SoftAreaOfConcernMap, clsPictureTypes.MapMath
					IsBasedOnAGridDefinition = True
				Case clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU
					IsBasedOnAGridDefinition = True
				Case clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW
					IsBasedOnAGridDefinition = True
				Case clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY
					IsBasedOnAGridDefinition = True
				Case clsPictureTypes.EmptyPictureTypeSlotZ
					IsBasedOnAGridDefinition = True
				' StoredSampleDesign is matched with no statement, so it stays False. Designs not
				' listed also stay False.
				Case clsPictureTypes.NewSampleMap
					With aSADAConstants.SamplingDesigns
						Select Case alSampleDesign
							Case clsSampleDesigns.StoredSampleDesign
							Case clsSampleDesigns.AOCBoundaryDesign, clsSampleDesigns.AdaptiveFill
								IsBasedOnAGridDefinition = True
							Case clsSampleDesigns.ThreeDimensionalEllipgrid, clsSampleDesigns.SimpleEstimateRank, clsSampleDesigns.SimpleAOCBoundaryDesign
								IsBasedOnAGridDefinition = True
							Case clsSampleDesigns.RipleysKSampleDesign
								IsBasedOnAGridDefinition = True
							Case clsSampleDesigns.MoransISampleDesign, clsSampleDesigns.GearysCSampleDesign
								IsBasedOnAGridDefinition = True
							Case clsSampleDesigns.EstimateRankSoftDataOnly, clsSampleDesigns.AOCBoundaryDesignSoftDataOnly
								IsBasedOnAGridDefinition = True
							Case clsSampleDesigns.StandardGridSampleDesign, clsSampleDesigns.StandardUnalignedGridSampleDesign
								IsBasedOnAGridDefinition = True
						End Select
					End With
			End Select
			' Runs after the picture-code pass whatever that pass returned. For user-defined model
			' media, every picture except the five listed non-grid plots becomes True.
			' CostBenefitPlot with this media stays True, because the first pass already set it.
			' HistogramPlot with this media stays False. EstimationMap is True for any media.
			Select Case alMediaId
				Case clsMediaTypes.UserDefinedModel
					Select Case alPictureContent
						Case clsPictureTypes.SoftCostBenefitMap, clsPictureTypes.CostBenefitPlot
						Case clsPictureTypes.OrdinaryCorrelationPlot, clsPictureTypes.HistogramPlot, clsPictureTypes.RoseVariographyDiagram
						Case Else
							IsBasedOnAGridDefinition = True
					End Select
			End Select
		End With
		
		'UPGRADE_NOTE: Object aSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		aSADAConstants = Nothing
		
	End Function
	
	''' <summary>
	''' Returns True for modelled map pictures and for slots T to Z. Its set matches the
	''' picture-code list of IsBasedOnAGridDefinition minus CostBenefitPlot, GridMap and
	''' HistogramOfModelResults. It has no sample-design or media check.
	''' </summary>
	Function IsSpatialModelResult(ByRef alPictureContent As Integer) As Boolean
		
		Dim aSADAConstants As New clsSADAConstants
		
		IsSpatialModelResult = False
		With aSADAConstants.PictureTypes
			Select Case alPictureContent
				Case clsPictureTypes.EstimationMap, clsPictureTypes.ProbabilityMap, clsPictureTypes.VarianceMap, clsPictureTypes.ContouredRiskMap, clsPictureTypes.BayesianBasedProbabilityMap, clsPictureTypes.AverageOfSimulations, clsPictureTypes.ProbabilityFromSimulations, clsPictureTypes.VarianceFromSimulations
					IsSpatialModelResult = True
				Case clsPictureTypes.ElevationMap, clsPictureTypes.GeostatisticalSimulationMap, clsPictureTypes.UserDefinedModelPlot
					IsSpatialModelResult = True
				Case clsPictureTypes.RemedialMap, clsPictureTypes.BayesianBasedVarianceMap, clsPictureTypes.NRCOrdinaryKrigingProbabilityMap, clsPictureTypes.NRCAlphaMap, clsPictureTypes.NRCBetaMap
					IsSpatialModelResult = True
				Case clsPictureTypes.NRCOrdinaryKrigingVarianceMap, clsPictureTypes.NRCPseudoSampleMap, clsPictureTypes.NRCPriorMuMap, clsPictureTypes.NRCPriorSigmaMap
					IsSpatialModelResult = True
				Case clsPictureTypes.StoredModelPlot, clsPictureTypes.DoseMap, clsPictureTypes.LISAMap, clsPictureTypes.SoftAreaOfConcernMap, clsPictureTypes.MapMath
					IsSpatialModelResult = True
				Case clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU
					IsSpatialModelResult = True
				Case clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW
					IsSpatialModelResult = True
				Case clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY
					IsSpatialModelResult = True
				Case clsPictureTypes.EmptyPictureTypeSlotZ
					IsSpatialModelResult = True
			End Select
		End With
		
		'UPGRADE_NOTE: Object aSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		aSADAConstants = Nothing
		
	End Function
	
	''' <summary>
	''' Builds the answer in a local that starts False and assigns it to the function name only at
	''' the end. The result is decided by the picture code, and for new-sample maps by
	''' alSampleChoice alone.
	''' </summary>
	Function WillRequireACreationOrUseOfInInterpolationOrSimulationRun(ByRef alPictureContent As Integer, ByRef alSampleChoice As Integer, ByRef alInterpolationChoice As Integer, ByRef alSimulationChoice As Integer) As Boolean
		
		Dim aSADAConstants As New clsSADAConstants
		Dim bResults As Boolean = False
		
		With aSADAConstants.PictureTypes
			Select Case alPictureContent
				Case clsPictureTypes.EstimationMap, clsPictureTypes.ProbabilityMap, clsPictureTypes.RemedialMap, clsPictureTypes.VarianceMap, clsPictureTypes.ContouredRiskMap, clsPictureTypes.DoseMap
					bResults = True
				Case clsPictureTypes.GeostatisticalSimulationMap
					bResults = True
				Case clsPictureTypes.NewSampleMap
					With aSADAConstants.SamplingDesigns
						Select Case alSampleChoice
							' Only these three designs need a run. A new-sample map with, say,
							' SimpleGrid returns False.
							Case clsSampleDesigns.AOCBoundaryDesign, clsSampleDesigns.SimpleEstimateRank, clsSampleDesigns.SimpleAOCBoundaryDesign
								bResults = True
						End Select
					End With
				Case clsPictureTypes.EmptyPictureTypeSlotT, clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV, clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX, clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
					bResults = True
			End Select
		End With
		
		'UPGRADE_NOTE: Object aSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		aSADAConstants = Nothing
		
		' This single assignment is the only point where the function's return value is set.
		WillRequireACreationOrUseOfInInterpolationOrSimulationRun = bResults
	End Function
	
	''' <summary>
	''' Returns True for pictures that hold modelled or estimated values and for slots T to Z. For
	''' new-sample maps, either an estimate-based design or an imported or user-defined model medium
	''' makes it True.
	''' </summary>
	Function ContainsEstimatedValues(ByRef alPictureContent As Integer, ByRef alMediaId As Integer, ByRef alSamplingChoice As Integer) As Boolean
		
		Dim aSADAConstants As New clsSADAConstants
		
		ContainsEstimatedValues = False
		With aSADAConstants.PictureTypes
			Select Case alPictureContent
				Case clsPictureTypes.EstimationMap, clsPictureTypes.ProbabilityMap, clsPictureTypes.RemedialMap, clsPictureTypes.VarianceMap, clsPictureTypes.ElevationMap, clsPictureTypes.ContouredRiskMap, clsPictureTypes.AverageOfSimulations, clsPictureTypes.GeostatisticalSimulationMap, clsPictureTypes.ProbabilityFromSimulations, clsPictureTypes.VarianceFromSimulations
					ContainsEstimatedValues = True
				Case clsPictureTypes.StoredModelPlot, clsPictureTypes.BayesianBasedVarianceMap, clsPictureTypes.NRCOrdinaryKrigingProbabilityMap, clsPictureTypes.NRCAlphaMap, clsPictureTypes.NRCBetaMap, clsPictureTypes.UserDefinedModelPlot, clsPictureTypes.MapMath
					ContainsEstimatedValues = True
				Case clsPictureTypes.NRCOrdinaryKrigingVarianceMap, clsPictureTypes.NRCPseudoSampleMap, clsPictureTypes.NRCPriorMuMap, clsPictureTypes.NRCPriorSigmaMap
					ContainsEstimatedValues = True
				Case clsPictureTypes.BayesianBasedProbabilityMap, clsPictureTypes.DoseMap, clsPictureTypes.LISAMap, clsPictureTypes.SoftAreaOfConcernMap
					ContainsEstimatedValues = True
				Case clsPictureTypes.EmptyPictureTypeSlotT
					ContainsEstimatedValues = True
				Case clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV
					ContainsEstimatedValues = True
				Case clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX
					ContainsEstimatedValues = True
				Case clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
					ContainsEstimatedValues = True
				Case clsPictureTypes.NewSampleMap
					With aSADAConstants.SamplingDesigns
						' A design outside the three listed groups still returns True if the media
						' check below matches.
						Select Case alSamplingChoice
							Case clsSampleDesigns.SimpleEstimateRank, clsSampleDesigns.EstimateRankSoftDataOnly
								ContainsEstimatedValues = True
							Case clsSampleDesigns.AOCBoundaryDesign, clsSampleDesigns.SimpleAOCBoundaryDesign, clsSampleDesigns.AOCBoundaryDesignSoftDataOnly
								ContainsEstimatedValues = True
							Case clsSampleDesigns.RipleysKSampleDesign, clsSampleDesigns.MoransISampleDesign, clsSampleDesigns.GearysCSampleDesign
								ContainsEstimatedValues = True
						End Select
					End With
					' Checked only for new-sample maps, after the design check, and it can only
					' turn the result True. For example, a SimpleGrid design with ImportedModel
					' media returns True.
					Select Case alMediaId
						Case clsMediaTypes.UserDefinedModel, clsMediaTypes.ImportedModel 'Sampling media has two associated media.  We will allow them all all.
							ContainsEstimatedValues = True
					End Select
				Case Else
			End Select
		End With
		
		'UPGRADE_NOTE: Object aSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		aSADAConstants = Nothing
	End Function
	
	''' <summary>
	''' Returns True for estimation, remedial, contoured-risk, simulation and dose maps, for slots T
	''' to Z, and for new-sample maps using SimpleEstimateRank or AOCBoundaryDesign. ProbabilityMap
	''' and VarianceMap are True in WillRequireACreationOrUseOfInInterpolationOrSimulationRun but
	''' False here.
	''' </summary>
	Function RequiresKrigingPostProcessingParameters(ByRef alPictureContent As Integer, ByRef alMediaId As Integer, ByRef alSamplingChoice As Integer) As Boolean
		
		Dim aSADAConstants As New clsSADAConstants
		
		' Any code outside the listed cases, including other sample designs, keeps this False.
		RequiresKrigingPostProcessingParameters = False
		With aSADAConstants.PictureTypes
			Select Case alPictureContent
				'Master List
				Case clsPictureTypes.EstimationMap, clsPictureTypes.RemedialMap, clsPictureTypes.ContouredRiskMap, clsPictureTypes.GeostatisticalSimulationMap
					RequiresKrigingPostProcessingParameters = True
				Case clsPictureTypes.DoseMap
					RequiresKrigingPostProcessingParameters = True
				Case clsPictureTypes.EmptyPictureTypeSlotT
					RequiresKrigingPostProcessingParameters = True
				Case clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV
					RequiresKrigingPostProcessingParameters = True
				Case clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX
					RequiresKrigingPostProcessingParameters = True
				Case clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
					RequiresKrigingPostProcessingParameters = True
				Case clsPictureTypes.NewSampleMap
					With aSADAConstants.SamplingDesigns
						Select Case alSamplingChoice
							' SimpleAOCBoundaryDesign is True in
							' WillRequireACreationOrUseOfInInterpolationOrSimulationRun but is not
							' listed here, so it returns False.
							Case clsSampleDesigns.SimpleEstimateRank, clsSampleDesigns.AOCBoundaryDesign
								RequiresKrigingPostProcessingParameters = True
						End Select
					End With
				Case Else
			End Select
		End With
		
		'UPGRADE_NOTE: Object aSADAConstants may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		aSADAConstants = Nothing
	End Function
End Module
