Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Data.OleDb
Imports ThreeD
Partial Friend Class frmMap
	Inherits System.Windows.Forms.Form
	Implements ThreeD.IHasDBForSavingViews
	
	'Handler Name                                                  Version   Date of Software Release
	'V1.0  GraphicsPictureBox_MouseDown                             1.0        12/14/01
	'V1.0.1 Added calculation of the judgmental sample number if the sample is added
	'      and/or moved by clicking in the vertical profile window (VS Specific).
	'V5000.1 04/18/06 Modified all functions to enable image naming convention and color
	'scheme changes
	'V5000  12/24/2007   Added functionality in event handler to zoom into the graphics.
	Private Sub GraphicsPictureBox_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GraphicsPicturebox.MouseDown
		Me.Focus()
		' The whole handler does nothing until a SADA file name is set.
		If VB.StrComp(TheSADAFileName,"") <> 0 Then
			'----- DEFINE VARIABLES -----
			Dim i As Integer
			Dim lAttributeNumber As Integer
			Dim MediaOUT As Boolean
			Dim PointToWriteToFile As Boolean
			Dim blnShowPoint As Boolean
			Dim bRedraw As Boolean
			Dim clsErrorReportLocal As clsErrorReport = New clsErrorReport
			Dim clsPolygonStructureLocal As clsPolygonStructure
			Dim iNumberOfContiguousRegions As Integer
			Dim usNewSamp As clsUserSample
			Dim DistanceFromThePoint As Double
			Dim VerticalProfileSelectionSuccessful As Boolean
			Dim Include() As Boolean
			Dim tSDArray() As Double
			Dim tdArray() As Double
			Dim tRArray() As Double
			Dim tBArray() As Double
			Dim tMapDirectoryVariable() As Double
			Dim tMapDataLayer() As Double
			Dim rDepthInVolume() As Double
			Dim clsTmpArray As clsIntegerArrayClass
			Dim UserAttributeNewLevelCount As Integer
			Dim AttributeNdx As Integer
			Dim AttributeUndoCollection As colArrayClasses
			Dim UserAttributeArray() As Double
			Dim UserAttributeDepthArray() As Double
			Dim tAttribBlank() As Double
			Dim paintbrush As Graphics
			Dim AttribCount As Integer, nCount As Integer, counter As Integer
			Dim mousePoint As Point
			Dim keystring As String
			Dim ndx As Integer
			Dim clsTmpInfoSet As clsInformationSet
			Dim dblTemp1, dblTemp2 As Double
			Dim StatusBarLocal As StatusBar
			Dim frmTheMainFormLocal As frmTheMainForm
			Dim s3d1 As AxThreeD.AxSee3D
			Dim bm As Bitmap
			Dim frmGrafViewer As frmMap
			Dim grafViewerGraphics As Graphics
			Dim frmGrafViewer2 As frmMap
			Dim PopupPicturebox As System.Windows.Forms.PictureBox
			Dim frmGrafViewer1 As frmMap
			Dim grafViewerGraphics1 As Graphics
			Dim frmGrafViewer11 As frmMap
			Dim bmp As Bitmap
			Dim frmGrafViewer3 As frmMap
			Dim GIS As clsGISInternal
			Dim varLayer As Object
			Dim plocal As PointF
			Dim LayerNumber As Integer
			Dim PointFTemp As PointF
			'-----END OF DECLARATIONS----\
			
			'-----BEGIN CODE FOR VARIOUS EVENTS-----
			'Called to display the unique ID in a popup window
			
			'check if the data value at the first click point is to be added to the picture for
			'display--Note we check to see if the class and not the class value are present--
			'We do not want to include the value for the legend box case because that is
			'done elsewhere as a class.
			
			If Not gclsCanvasEvents.CanvasEventInProgress Then
				PointToWriteToFile = False
				' PointToWriteToFile goes into ShowSinglePointID. The polygon query below runs
				' only if it is still False afterwards.
				If ContainsDataValues(glPictureContent,gbSADAFileHasHardData,gclsNewSampleDesignParameters.NewSampleDesignID,gcolInformationSets.PrimaryInformationSet.ChemicalID) = True Then
					' Single-point values are shown only for normal and ratio data types.
					If (gcolInformationSets.PrimaryInformationSet().DataType = ModdData.dTypes.dtNORMAL) Or (gcolInformationSets.PrimaryInformationSet().DataType = ModdData.dTypes.dtRATIO) Then
						gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
						TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
						Select Case glPictureContent
							Case glSmoothedData
								gfrmStepsWindow.ShowSinglePointID(gcolResultDocuments.Item(CStr(glPictureContent)), gclsSmoothedDataSet, gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y, TheMap.PlotRadius, TheMap.PlotRadius, True, PointToWriteToFile)
							Case Else
								gfrmStepsWindow.ShowSinglePointID(gclsDataQueryTools, gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y, TheMap.PlotRadius, TheMap.PlotRadius, True, PointToWriteToFile)
						End Select
					End If
				End If
				
				'show the polygon information for this point given that it is a point and not a screenbox.
				'If the first point is in the rutnime pictureclient area then show polygon
				'information of the point. We do it only if the first point has not been assigned an
				
				If Not PointToWriteToFile Then
					' The current layer may have no polygon level. Also, no polygon may be found,
					' and excluded polygons are never shown.
					If gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel Is Nothing = False Then
						gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.PolygonLevel.PolygonStructureClosestToAPoint( _
						gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y, clsPolygonStructureLocal, DistanceFromThePoint, iNumberOfContiguousRegions)
						If Not clsPolygonStructureLocal Is Nothing Then
							If Not clsPolygonStructureLocal.Exclude Then gfrmStepsWindow.ShowPolygonMetaData(gfrmPointQueryResults,clsPolygonStructureLocal)
						End If
					End If
				End If
			Else
				' Only the first corner is stored here, in screen, picturebox and map coordinates.
				' The zoom box is completed by later mouse events.
				If gclsCanvasEvents.ZoomingIn Then
					'Capture the first point
					gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
					'Convert screen values to picturebox coordinates
					TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInPictureboxCoordinates)
					
					'Now convert these coordinates to real world values
					TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
					gclsCanvasEvents.ZoomingInProgress = True
				ElseIf gclsCanvasEvents.ZoomingOut Then 
					'Capture the first point
					gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
					'Convert screen values to picturebox coordinates
					TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInPictureboxCoordinates)
					
					'Now convert these coordinates to real world values
					TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
					gclsCanvasEvents.ZoomingInProgress = True
				ElseIf gclsCanvasEvents.CorrelationModelingEditToolIsActivated Then 
					ControlEditingTheCorrelationStructure()
				ElseIf gclsCanvasEvents.ShiftingPicture Then 
					ControlShiftingThePicture()
				ElseIf gclsCanvasEvents.MeasuringDistance Then 
					ControlMeasuringTool()
				ElseIf gclsCanvasEvents.InEditUserModelMode Then 
					mbUserModelEditClickToggle = Not mbUserModelEditClickToggle
					
					' Undo snapshots rotate through keys 1 to 5. For example, edit 7 uses 7 Mod 5
					' = 2, and edit 10 gives 0, which maps to slot 5. So at most five snapshots
					' are kept and the oldest slot is reused.
					gclsStepForms.EditUserModel.NumberOfUserModelEdits = gclsStepForms.EditUserModel.NumberOfUserModelEdits + 1
					'confine the undos to connstanr; this insures that no memory is wasted
					UserAttributeNewLevelCount = gclsStepForms.EditUserModel.NumberOfUserModelEdits Mod 5
					If UserAttributeNewLevelCount = 0 Then UserAttributeNewLevelCount = 5
					'replace the old value array for the level and the update the array
					clsTmpArray = New clsIntegerArrayClass()
					'IF YES THEN get the data into the temporary array
					If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsGeobayesian Then clsTmpArray.ArrayValues = gcolInformationSets.PrimaryInformationSet.UserDefinedModel.GeobayesianModel.AttributeIndexesForEachNode.Clone()
					If gcolInformationSets.PrimaryInformationSet.UserDefinedModel.IsStandardGrid Then clsTmpArray.ArrayValues = gcolInformationSets.PrimaryInformationSet.UserDefinedModel.UserDefinedModel.AttributeIndexesForEachNode.Clone()
					With gclsStepForms.EditUserModel.AttributeUndoCollection
						' Remove then Add under the same key keeps one snapshot per slot.
						.Remove(UserAttributeNewLevelCount)
						.Add(clsTmpArray, UserAttributeNewLevelCount)
					End With
					' Model edits use the second-point fields, not the first.
					gclsCanvasEvents.SecondPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
					TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInPictureboxCoordinates)
					TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.SecondPointInScreenCoordinates, gclsCanvasEvents.SecondPointInMapCoordinates)
					ControlModelEditing(gclsCanvasEvents,gcolLayerDesigns,gcolInformationSets.PrimaryInformationSet.UserDefinedModel,gclsStepForms,mTwoDViewerBitmap,mTwoDViewerGraphics,GraphicsPicturebox,mclsSpatialMapper)
					'-----End of the code consistent with a standfard grid model
				ElseIf gclsCanvasEvents.VerticalProfileSelectionIsOngoing Then 
					'User is selecting vertical profile of values
					PointToWriteToFile = False
					If ContainsDataValues(glPictureContent,gbSADAFileHasHardData,gclsNewSampleDesignParameters.NewSampleDesignID,gcolInformationSets.PrimaryInformationSet.ChemicalID) = True Then
						gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
						TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
						Dim infoSet As New clsInformationSet
						' A smoothed-data picture takes its profile from the smoothed data set.
						' Every other picture uses the primary information set.
						If glPictureContent = glSmoothedData Then
							infoSet = gclsSmoothedDataSet
						Else
							infoSet = gcolInformationSets.PrimaryInformationSet
						End If
						ReturnVerticalProfileGivenXYCoordinate(infoSet.StandardSampledData.NumberOfData, gcolLayerDesigns, infoSet.StandardSampledData.Easting, infoSet.StandardSampledData.Northing, infoSet.StandardSampledData.Depth, infoSet.StandardSampledData.SampledValue, infoSet.StandardSampledData.Include, gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y, TheMap.PlotRadius, tRArray, tBArray, tdArray, tSDArray, Include, PointToWriteToFile)
					End If
					' This can run after the hard-data lookup for the same click. Both fill the
					' same profile arrays and flag, and this one comes second.
					If ContainsEstimatedValues(glPictureContent,gclsDataQueryTools.MediaData.MediaId,gclsSelectionState.GUISelectedSampleChoice) Then
						gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
						TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
						ReturnVerticalProfileGivenXYCoordinate(gcolGeospatialParameters.Item(ChemicalID).GridDefinition,gcolGeospatialParameters.Item(ChemicalID).Layers,gcolResultDocuments.Item(glPictureContent).MapResult.FinalMapValues,gcolResultDocuments.Item(glPictureContent).MapResult.IncludeBlock,mclsSADAConstants,gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y,tRArray, tBArray, tdArray, tSDArray, Include, PointToWriteToFile)
					End If
					If PointToWriteToFile Then
						' The core-hole arrays hold exactly one core, in row 1. Index 0 is left
						' unused in both dimensions, matching the 1-based profile arrays.
						With gclsCoreHoleInformation
							.NumberOfCores = 1
							' All five profile arrays must share one upper bound. The ReDims use
							' tdArray and Include, but the copy loop uses tSDArray.
							ReDim .CoreholeX(1, tdArray.GetUpperBound(0))
							ReDim .CoreholeY(1, tdArray.GetUpperBound(0))
							ReDim .VerticalDepths(1, tdArray.GetUpperBound(0))
							ReDim .VerticalResults(1, tSDArray.GetUpperBound(0))
							ReDim .NumberOfResultsPerCore(1)
							ReDim .CoreInclude(1, Include.GetUpperBound(0))
							' Because index 0 is unused, the upper bound equals the result count.
							' For example, values at 1..4 give 4 results.
							.NumberOfResultsPerCore(1) = tdArray.GetUpperBound(0)
							For counter = 1 To tSDArray.GetUpperBound(0)
								.CoreholeX(1, counter) = tRArray(counter)
								.CoreholeY(1, counter) = tBArray(counter)
								.VerticalDepths(1, counter) = tdArray(counter)
								.VerticalResults(1, counter) = tSDArray(counter)
								.CoreInclude(1, counter) = Include(counter)
							Next counter
						End With
						'Create vertical profile plot graph
						nCount = glPictureContent
						gfrmTheMainForm.InitiateMajorMappingFunctions(3, clsErrorReportLocal, gcolResultDocuments.TemporaryLogFile, glPreviousPictureContent)
						If clsErrorReportLocal.ErrorID = clsErrorReportLocal.ErrorConstants.NoErrors Then
							glPictureContent = nCount
						End If
						gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
					End If
				ElseIf gclsCanvasEvents.DrawingSiteExtents Then 
					gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
					TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInPictureboxCoordinates)
					
					'Now convert these coordinates to real world values
					TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
					gclsCanvasEvents.DrawingSiteExtentsIsUnderway = True
				ElseIf gclsCanvasEvents.AddingJudgmentalPoints Then 
					'Take over by the new judgmental subroutine
					'--Find if the first point is close to a judgmental sample location if so, set the value of the
					'JudgmentalPointID to the ID of this judgmental point. If the sample has already been selected
					'then the second point is defined as the new location of the point
					gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
					TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInPictureboxCoordinates)
					TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
					gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
					UserAttributeNewLevelCount = gclsNewSampleDesignParameters.UserDefinedSamples.Count
					' These are cleared before the search so a miss leads to adding a new sample,
					' not moving an old one.
					gclsCanvasEvents.MovingJudgmentalPoint = False
					gclsCanvasEvents.JudgmentalPointId = 0
					For Each usNewSamp In gclsNewSampleDesignParameters.UserDefinedSamples
						'--- if the point's depth is the same as that of the layer
						If ((usNewSamp.Depth = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.BottomOfTheBlock And gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.BottomOfTheBlock = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.TopOfTheBlock) Or (usNewSamp.Depth < gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.BottomOfTheBlock And usNewSamp.Depth >= gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.TopOfTheBlock)) Then
							' A hit is a square of plus or minus PlotRadius in map units around
							' the sample. The loop does not stop at a hit, so the last matching
							' sample in collection order is the one selected.
							If gclsCanvasEvents.FirstPointInMapCoordinates.X >= (usNewSamp.Easting - TheMap.PlotRadius) And gclsCanvasEvents.FirstPointInMapCoordinates.X <= (usNewSamp.Easting + TheMap.PlotRadius) Then
								If gclsCanvasEvents.FirstPointInMapCoordinates.Y <= (usNewSamp.Northing + TheMap.PlotRadius) And gclsCanvasEvents.FirstPointInMapCoordinates.Y >= (usNewSamp.Northing - TheMap.PlotRadius) Then
									gclsCanvasEvents.MovingJudgmentalPoint = True
									gclsCanvasEvents.JudgmentalPointId = CInt(usNewSamp.Key)
								End If
							End If
						End If
					Next usNewSamp
					' A click that hits no existing sample adds a new one.
					If Not gclsCanvasEvents.MovingJudgmentalPoint Then
						'-- THEN ADD A CORE SAMPLE INSTEAD
						If gclsNewSampleDesignParameters.CoreSample = True Then
							' A core adds one sample per contiguous region under the click. All of
							' them share one CoreID.
							CalculateVerticalCoreLocationsGivenHorizontalCoordinatesForASingleCore(gclsCanvasEvents.FirstPointInMapCoordinates.X, gclsCanvasEvents.FirstPointInMapCoordinates.Y, gcolLayerDesigns.CurrentLayerDesign.Layers, tRArray, tBArray, tdArray, iNumberOfContiguousRegions)
							' Zero regions means nothing is added.
							If iNumberOfContiguousRegions = 0 Then
								MsgBox("Sample lies out of bounds and/or outside of any polygons.")
							Else
								AttribCount = gclsNewSampleDesignParameters.UserDefinedSamples.ReturnUniqueCoreID()
								For lAttributeNumber = 1 To iNumberOfContiguousRegions
									usNewSamp = New clsUserSample
									usNewSamp.Easting = tRArray(lAttributeNumber)
									usNewSamp.Northing = tBArray(lAttributeNumber)
									usNewSamp.Depth = tdArray(lAttributeNumber)
									usNewSamp.Key = gclsNewSampleDesignParameters.UserDefinedSamples.ReturnNewValidKey()
									usNewSamp.CoreID = AttribCount
									gclsNewSampleDesignParameters.UserDefinedSamples.Add(usNewSamp, usNewSamp.Key)
									' JudgmentalPointId ends up as the key of the last sample
									' added.
									gclsCanvasEvents.JudgmentalPointId = CInt(usNewSamp.Key)
									' The picture is updated only for the sample whose depth
									' equals the layer's VerticalInterpolationPoint.
									If tdArray(lAttributeNumber) = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.VerticalInterpolationPoint Then SetPictureClassNewSamplesForUserDefinedSamples(gclsNewSampleDesignParameters.UserDefinedSamples, TheMap, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsPictureProperties, gclsNewSampleDesignParameters.PrintLayerWithNewSampleLocation, False, mclsSADAConstants, gclsCanvasEvents.JudgmentalPointId, gclsNewSampleDesignParameters.NewSampleEasting, gclsNewSampleDesignParameters.NewSampleNorthing, gclsNewSampleDesignParameters.NewSampleDepth, gclsNewSampleDesignParameters.CoreID)
								Next lAttributeNumber
							End If
						Else
							usNewSamp = New clsUserSample
							' The one-element arrays are used at index 1 only, to test inclusion
							' of this single point.
							ReDim tMapDirectoryVariable(1)
							ReDim tMapDataLayer(1)
							ReDim rDepthInVolume(1)
							ReDim Include(1)
							tMapDirectoryVariable(1) = gclsCanvasEvents.FirstPointInMapCoordinates.X
							tMapDataLayer(1) = gclsCanvasEvents.FirstPointInMapCoordinates.Y
							rDepthInVolume(1) = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.VerticalInterpolationPoint
							DetermineDataInclusion(tMapDirectoryVariable,tMapDataLayer,rDepthInVolume,Include,gcolLayerDesigns.CurrentLayerDesign.Layers,gclsDataQueryTools.MediaData.MediaId,clsErrorReportLocal,False)
							usNewSamp.Easting = gclsCanvasEvents.FirstPointInMapCoordinates.X
							usNewSamp.Northing = gclsCanvasEvents.FirstPointInMapCoordinates.Y
							usNewSamp.Depth = gcolLayerDesigns.CurrentLayerDesign.Layers.CurrentLayer.VerticalInterpolationPoint
							usNewSamp.Key = gclsNewSampleDesignParameters.UserDefinedSamples.ReturnNewValidKey()
							' The sample is added and drawn before the inclusion result is
							' checked. A click out of bounds still adds it and only shows a
							' warning.
							gclsNewSampleDesignParameters.UserDefinedSamples.Add(usNewSamp, usNewSamp.Key)
							'Add a judmental point.
							SetPictureClassNewSamplesForUserDefinedSamples(gclsNewSampleDesignParameters.UserDefinedSamples, TheMap, gcolLayerDesigns.CurrentLayerDesign.Layers, gclsPictureProperties, gclsNewSampleDesignParameters.PrintLayerWithNewSampleLocation, False, mclsSADAConstants, gclsCanvasEvents.JudgmentalPointId, gclsNewSampleDesignParameters.NewSampleEasting, gclsNewSampleDesignParameters.NewSampleNorthing, gclsNewSampleDesignParameters.NewSampleDepth, gclsNewSampleDesignParameters.CoreID)
							If Include(1) = False Then MsgBox("Sample lies out of bounds and/or outside of any polygons.")
						End If
					End If
					'--End if added to fix bug that would append a core if a judmental point is already in the dat manager.--
				End If
			End If
			Me.Focus()
			' This and the checks below sit outside the tool dispatch above. They run on every
			' click, whatever branch ran there.
			If gclsCanvasEvents.PinningGISOrthoQuadDown Then 'Pin the GIS OrthoQuad
				gclsCanvasEvents.FirstPointInScreenCoordinates = System.Windows.Forms.Control.MousePosition
				TheMap.ConvertScreenXYCoordinatesToGraphicsBoxCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInPictureboxCoordinates)
				
				'Now convert these coordinates to real world values
				TheMap.ConvertScreenXYCoordinatesToMapCoordinates(gclsCanvasEvents.FirstPointInScreenCoordinates, gclsCanvasEvents.FirstPointInMapCoordinates)
				If gcolGISInternals.CurrentlySelectedGISLayer Is Nothing = False Then
					With gcolGISInternals.CurrentlySelectedGISLayer
						If .GISLayerType = .OrthoQuad Then
							ResetPinPointData(gcolGISInternals.CurrentlySelectedGISLayer,gclsCanvasEvents.FirstPointInMapCoordinates)
							MasterGraphControl(TheMap,TheGraph, gfrmGraphicsViewer,gfrmGraphicsViewer.GraphicsPicturebox,gfrmGraphicsViewer.mTwoDViewerBitmap,gfrmGraphicsViewer.mTwoDViewerGraphics,gfrmGraphicsViewer.pbxDefaultViewLegendBox,gfrmGraphicsViewer.mDefaultLegendGraphics,gfrmGraphicsViewer.mDefaultLegendBitmap,Nothing,gfrmTheMainForm.StatusBar1,False)
						End If
					End With
				End If
				' Pinning lasts for one click only. The flag is cleared even when no ortho quad
				' layer is selected.
				gclsCanvasEvents.PinningGISOrthoQuadDown = False
			End If
			' Polygon editing takes the raw mouse event here on mouse down.
			If gclsCanvasEvents.PolygonEditingIsOn Then
				'Polygon editing happened at mouse up--Click should be handled similarly
				ControlPolygonEditingMouseDownEvent(eventArgs,"mousedown")
				'Menu and toolbar are defined depending on the content
				'of the picture box at a previous time (glPresPictureContent)
				'This is where these settings are controled.
				gfrmTheMainForm.ControlMenuAndToolBarPropertiesOfMainForm()
			End If
			' These checks are independent, so if several geocoding flags are set, each of their
			' handlers runs.
			If gclsCanvasEvents.ThreePointGeocoding Then ControlThreePointGeocoding(TheMap,gclsCanvasEvents,gcolGISInternals.CurrentlySelectedGISLayer,clsErrorReportLocal)
			If gclsCanvasEvents.TwoPointGeocoding Then ControlTwoPointGeocoding()
			If gclsCanvasEvents.PinPointTranslation Then ControlPinPointTranslation()
			If gclsCanvasEvents.RotateAndStretchViaPointTranslation Then ControlRotateAndStretchTranslation()
		End If
	End Sub
End Class
