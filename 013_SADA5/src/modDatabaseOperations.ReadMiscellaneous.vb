' Loads saved settings from the "Miscellaneous" table of a DAO database into the caller's ByRef
' variables and into properties of objects passed in. Each setting is found by seeking its integer
' key on the table's "TableIndexer" index and reading that row's "Value" field. Most keys fall
' back to a fixed default when the row is missing, so a file lacking later rows still loads. Under
' On Error Resume Next, any statement that fails is skipped, and its target keeps the value it had
' on entry.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module modDatabaseOperations

	''' <summary>
	''' Every result goes back through ByRef arguments or object properties. The object arguments
	''' are not created here, so they must already exist for their properties to be set.
	''' </summary>
	Public Sub ReadMiscellaneous(ByRef adbSADAFile As DAO.Database, ByRef alNumberOfContaminants As Integer, ByRef alVerticalOrientation As Integer, ByRef alPaperStyle As Integer, ByRef alNumberofNewSamples As Integer, ByRef abSimulatedSamples As Boolean, ByRef abInitialSampleDesigns As Boolean, ByRef abUseOnlySelectedDataForInterpolation As Boolean, ByRef abCalculateRemedialOverburden As Boolean, ByRef acolGeospatialParameters As colGeospatialParameters, ByRef adBenchingAngle As Double, ByRef aclsPictureProperties As clsPictureProperties, ByRef aclsDataqueryTools As clsDataQueryTools, ByRef aclsCoreholeInformation As clsCoreHoleInformation, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsSADAConstants As clsSADAConstants)
		Dim lrsSADAFile As DAO.Recordset
		Dim lclsSADAConstants As New clsSADAConstants

		' Errors do not stop the routine. If OpenRecordset fails, lrsSADAFile stays Nothing and
		' every following statement fails in turn, leaving all arguments unchanged. A single bad
		' value only skips that one assignment.
		On Error Resume Next
		lrsSADAFile = adbSADAFile.OpenRecordset("Miscellaneous")
		With lrsSADAFile
			' Seek works only on a table-type recordset with an active index. The "TableIndexer"
			' index is what lets each integer key below locate its row.
			.Index = "TableIndexer"

			' identify the SADA Miscellaneous index number
			' 1) Number of contaminants
			.Seek("=", 1)
			' 2) legal paper size value
			.Seek("=", 2)
			' For keys 2 to 6, NoMatch is not tested. If a row is absent there is no current
			' record, so reading Value raises an error that is skipped, and the argument keeps the
			' caller's value.
			alNumberOfContaminants = .Fields("Value").Value
			' 3) legal paper size value
			.Seek("=", 3)
			alPaperStyle = .Fields("Value").Value
			' 4) legal paper size value
			.Seek("=", 4)
			alNumberofNewSamples = .Fields("Value").Value
			' 5) selected data for abSimulatedSamples
			.Seek("=", 5)
			' Option Strict Off lets the stored value convert to Boolean implicitly. A stored 0
			' gives False and any other number gives True. A Null value fails to convert, and the
			' assignment is skipped.
			abSimulatedSamples = .Fields("Value").Value
			' 6) initial sample design
			.Seek("=", 6)
			abInitialSampleDesigns = .Fields("Value").Value
			' 7) create vertical contamination grid from selected data
			.Seek("=", 7)
			' From key 7 onward, a missing row picks an explicit default instead of leaving the
			' argument as passed.
			If .NoMatch = True Then
				abUseOnlySelectedDataForInterpolation = False
			Else
				abUseOnlySelectedDataForInterpolation = .Fields("Value").Value
			End If
			' 8) abCalculateRemedialOverburden
			.Seek("=", 8)
			If .NoMatch = True Then
				abCalculateRemedialOverburden = False
			Else
				abCalculateRemedialOverburden = .Fields("Value").Value
			End If
			' 9) bUseSamePercentileValueForAllContaminants
			.Seek("=", 9)
			If .NoMatch = True Then
				acolGeospatialParameters.UseSamePercentileValueForAllContaminants = False
			Else
				acolGeospatialParameters.UseSamePercentileValueForAllContaminants = .Fields("Value").Value
			End If
			' 11) benching angle parameter
			.Seek("=", 10)
			If .NoMatch = True Then
				' -999 is the default for the benching angle and for the map form width, height,
				' left and top (keys 10, 13, 14, 19 and 20).
				adBenchingAngle = -999
			Else
				adBenchingAngle = .Fields("Value").Value
			End If
			' 12) boshowgis
			.Seek("=", 11)
			If .NoMatch = True Then
				aclsPictureProperties.ShowingGIS = False
			Else
				aclsPictureProperties.ShowingGIS = .Fields("Value").Value
			End If
			.Seek("=", 12)
			If .NoMatch = True Then
				aclsPictureProperties.ThePictureIsZoomed = False
			Else
				aclsPictureProperties.ThePictureIsZoomed = .Fields("Value").Value
			End If
			' 14) dMapFormWidth
			.Seek("=", 13)
			If .NoMatch = True Then
				aclsPictureProperties.MapFormWidth = -999
			Else
				aclsPictureProperties.MapFormWidth = .Fields("Value").Value
			End If
			' 15) dMapFormHeight
			.Seek("=", 14)
			If .NoMatch = True Then
				aclsPictureProperties.MapFormHeight = -999
			Else
				aclsPictureProperties.MapFormHeight = .Fields("Value").Value
			End If
			' 16) dZoomScaleLeft
			.Seek("=", 15)
			If .NoMatch = True Then
				aclsPictureProperties.ZoomScaleLeft = 0
			Else
				aclsPictureProperties.ZoomScaleLeft = .Fields("Value").Value
			End If
			' 17) dZoomScaleTop
			.Seek("=", 16)
			If .NoMatch = True Then
				aclsPictureProperties.ZoomScaleTop = 0
			Else
				aclsPictureProperties.ZoomScaleTop = .Fields("Value").Value
			End If
			' 18) dZoomScaleHeight
			.Seek("=", 17)
			If .NoMatch = True Then
				aclsPictureProperties.ZoomScaleHeight = 0
			Else
				aclsPictureProperties.ZoomScaleHeight = .Fields("Value").Value
			End If
			' 19) dZoomScaleWidth
			.Seek("=", 18)
			If .NoMatch = True Then
				aclsPictureProperties.ZoomScaleWidth = 0
			Else
				aclsPictureProperties.ZoomScaleWidth = .Fields("Value").Value
			End If
			' 20) dMapFormLeft
			.Seek("=", 19)
			If .NoMatch = True Then
				aclsPictureProperties.MapFormLeft = -999
			Else
				aclsPictureProperties.MapFormLeft = .Fields("Value").Value
			End If
			' 21) dMapFormTop
			.Seek("=", 20)
			If .NoMatch = True Then
				aclsPictureProperties.MapFormTop = -999
			Else
				aclsPictureProperties.MapFormTop = .Fields("Value").Value
			End If
			' 22) boShowSpatialAxesWithGIS
			.Seek("=", 21)
			If .NoMatch = True Then
				aclsPictureProperties.ShowSpatialAxesWithGIS = False
			Else
				aclsPictureProperties.ShowSpatialAxesWithGIS = .Fields("Value").Value
			End If
			' 23) TwoDimensionalViewerState
			.Seek("=", 22)
			If .NoMatch = True Then
				aclsPictureProperties.TwoDimensionalViewerState = 1
			Else
				aclsPictureProperties.TwoDimensionalViewerState = .Fields("Value").Value
			End If

			' 26) lVerticalOrientation
			.Seek("=", 25)
			' Keys 23 and 24 are not read here. Key 25 fills alVerticalOrientation and defaults to
			' 1.
			If .NoMatch = True Then
				alVerticalOrientation = 1
			Else
				alVerticalOrientation = .Fields("Value").Value
			End If
			' 27) vertical averaging window
			.Seek("=", 26)
			If .NoMatch = True Then
				aclsDataqueryTools.VerticalAveragingWindow = 10
			Else
				' CInt rounds halves to the nearest even number, so a stored 12.5 becomes 12 and
				' 13.5 becomes 14. A value outside the Integer range raises an overflow that is
				' skipped.
				aclsDataqueryTools.VerticalAveragingWindow = CInt(.Fields("Value").Value)
			End If
			' 28) vertical average interval
			.Seek("=", 27)
			If .NoMatch = True Then
				aclsDataqueryTools.VerticalAveragingInterval = 10
			Else
				aclsDataqueryTools.VerticalAveragingInterval = CInt(.Fields("Value").Value)
			End If
			' 29) vertical averaging subdivision technique
			.Seek("=", 28)
			If .NoMatch = True Then
				' Key 28 fills HorizontalAveragingTolerance, with a default of 10 like keys 26 and
				' 27.
				aclsDataqueryTools.HorizontalAveragingTolerance = 10
			Else
				aclsDataqueryTools.HorizontalAveragingTolerance = CInt(.Fields("Value").Value)
			End If
			' 30) boShowCostAsCumulative
			.Seek("=", 29)
			If .NoMatch = True Then
				aclsPictureProperties.ShowCostsAsCumulative = False
			Else
				aclsPictureProperties.ShowCostsAsCumulative = .Fields("Value").Value
			End If
			' 31) color cost lines
			.Seek("=", 30)
			If .NoMatch = True Then
				aclsPictureProperties.ShowCostLinesInColor = False
			Else
				aclsPictureProperties.ShowCostLinesInColor = .Fields("Value").Value
			End If
			' 32) comboree metadata field
			.Seek("=", 31)
			If .NoMatch = True Then
				aclsCoreholeInformation.IdCoreByMetaData = False
			Else
				aclsCoreholeInformation.IdCoreByMetaData = .Fields("Value").Value
			End If
			' 33) comboree metadata field name
			.Seek("=", 32)
			If .NoMatch = True Then
				aclsCoreholeInformation.IDCoreMetaDataField = ""
			Else
				aclsCoreholeInformation.IDCoreMetaDataField = .Fields("Value").Value
			End If
			' 34) bDrawVerticalSamplesInOrder
			.Seek("=", 33)
			If .NoMatch = True Then
				' This is the one property here whose default is True rather than False.
				aclsPictureProperties.DrawVerticalSamplesInOrder = True
			Else
				aclsPictureProperties.DrawVerticalSamplesInOrder = .Fields("Value").Value
			End If
			' 35) ViewableLayers
			.Seek("=", 34)
			If .NoMatch = True Then
				' The default layer name comes from the aclsSADAConstants argument.
				acolLayerDesigns.LastViewableLayerDesignName = aclsSADAConstants.LayerConstants.AllLayerName
			Else
				acolLayerDesigns.LastViewableLayerDesignName = .Fields("Value").Value
			End If
			' 36) VerticalAveragingStart
			.Seek("=", 35)
			If .NoMatch = True Then
				aclsDataqueryTools.VerticalAveragingStart = 0
			Else
				' The value passes through CStr before CInt. A stored number 5 and a stored text
				' "5" both give 5, while text that is not numeric raises a conversion error that
				' is skipped.
				aclsDataqueryTools.VerticalAveragingStart = CInt(CStr(.Fields("Value").Value))
			End If
			' 37) VerticalAveragingUnincludedData
			.Seek("=", 36)
			If .NoMatch = True Then
				aclsDataqueryTools.VerticalAveragingUnIncludedDataOption = 0
			Else
				aclsDataqueryTools.VerticalAveragingUnIncludedDataOption = CInt(CStr(.Fields("Value").Value))
			End If
			' 38) VerticalAveraging_Surround
			.Seek("=", 37)
			If .NoMatch = True Then
				aclsDataqueryTools.VerticalAveraging_Surround = 0
			Else
				aclsDataqueryTools.VerticalAveraging_Surround = CInt(CStr(.Fields("Value").Value))
			End If
			' 39) Hide Site Boundaries
			.Seek("=", 38)
			If .NoMatch = True Then
				aclsPictureProperties.HideSiteBoundaries = False
			Else
				aclsPictureProperties.HideSiteBoundaries = .Fields("Value").Value
			End If
			' 40) Polygon area memory parameters
			.Seek("=", 39)
			If .NoMatch = True Then
				' A missing row sets the polygon area accuracy to 0.000001.
				aclsPictureProperties.PolygonAreaAccuracy = 0.000001
			Else
				aclsPictureProperties.PolygonAreaAccuracy = .Fields("Value").Value
			End If

			' The recordset is closed only after every key has been read.
			.Close()
		End With

		lclsSADAConstants = Nothing
	End Sub

End Module
