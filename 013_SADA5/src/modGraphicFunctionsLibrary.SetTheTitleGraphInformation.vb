' Builds the main, X-axis and Y-axis titles for a graph, chosen by the picture content and, for
' cost-benefit pictures, by the selected analysis. Title templates are first resolved from the
' acolTitles entry keyed by asKey. Each template is then passed to ResultingTitle with the context
' that picture type needs: code 6 marks a main title, 1 the X title and 2 the Y title. A two-pass
' loop writes the first pass's titles onto TheImage and the second pass's titles into the same
' entry's results-gallery fields.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module modGraphicFunctionsLibrary

	''' <summary>
	''' The optional parameters reach ResultingTitle only in the branches that use them. Geospatial
	''' parameters and decision scale go to cost-benefit pictures, risk parameters to human health,
	''' and ecological parameters to ecological analyses. Criteria field and value go to custom
	''' analyses, the IK cutoff to correlation plots, and the co-analyte name to co-analyte plots.
	''' </summary>
	Public Sub SetTheTitleGraphInformation(ByRef asKey As String, ByRef alPictureContent As Integer, ByRef asContaminantName As String, ByRef asCasNumber As String, ByRef aclsMediaData As clsMediaData, ByRef acolCurrentLayers As colLayer, ByRef TheImage As clsGraphStructure, ByRef acolTitles As colTitles, ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alEcologicalDecisionBasis As Integer, Optional ByRef aclsGeospatialParameters As clsGeospatialParameters = Nothing, Optional ByRef aclsRiskParameters As clsRiskParameters = Nothing, Optional ByRef aclsEcologicalParameters As clsEcologicalRiskParameters = Nothing, Optional ByRef alDecisionFrameworkScale As Integer = 0, Optional ByRef asSelectedCriteriaFieldName As String = "", Optional ByRef adSelectedCriteriaValue As Double = 0, Optional ByRef adIKCutoffValue As Double = 0, Optional ByRef asCoAnalyteName As String = "")
		
		'PURPOSE: This function sets the x, y, and maintitle graph parameters, based on picture type and selected analysis
		
		Dim ClsConstants As clsSADAConstants
		Dim PictureTypes As clsPictureTypes
		Dim i As Integer
		Dim ThisAnalysisType As Integer
		Dim MainTitle As String
		Dim XTitle As String
		Dim YTitle As String
		Dim ResolvedMainTitle As String
		Dim ResolvedXTitle As String
		Dim ResolvedYTitle As String
		
		ClsConstants = New clsSADAConstants
		' Axis number formats are copied straight from the axis format settings. The legend format
		' below is resolved from the same picture, analysis and ecological basis that select the
		' titles.
		TheImage.XAxisNumberFormat = TheImage.AxisFormat.XAxisNumberFormat
		TheImage.YAxisNumberFormat = TheImage.AxisFormat.YAxisNumberFormat
		TheImage.ResolvedLegendNumberFormat = TheImage.AxisFormat.ResolveLegendNumberFormat(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
		' The main and X templates depend on picture content, analysis types and ecological basis,
		' while the Y template is resolved without any of them.
		ResolvedMainTitle = acolTitles(asKey).ResolveMainTitle(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
		ResolvedXTitle = acolTitles(asKey).ResolveXAxisTitle(alPictureContent, aclsAnalysisTypes, alEcologicalDecisionBasis)
		ResolvedYTitle = acolTitles(asKey).ResolveYAxisTitle()
		PictureTypes = ClsConstants.PictureTypes

		' Pass 1 builds titles for TheImage and pass 2 for the results gallery. The expression i =
		' 2 is passed to ResultingTitle as a Boolean, so it is False on the first pass and True on
		' the second.
		For i = 1 To 2
			If alPictureContent = clsPictureTypes.AnalyteAndCoAnalytePlot Then
				' Only this plot passes the co-analyte name, and its axis titles also get the
				' contaminant name and CAS number.
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, , , , , , , , , , , , , , asCoAnalyteName)
				XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2, asContaminantName, asCasNumber, , , , , , , , , , , , , , , asCoAnalyteName)
				YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2, asContaminantName, asCasNumber, , , , , , , , , , , , , , , asCoAnalyteName)
			End If
			
			If alPictureContent = clsPictureTypes.CoreHoleScanPlot Then
				' For core-hole scans and the plot gallery, only the main title is filled in,
				' using the current layers. The axis templates are used exactly as resolved.
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, , , acolCurrentLayers)
				XTitle = ResolvedXTitle
				YTitle = ResolvedYTitle
			End If
			
			If alPictureContent = clsPictureTypes.PlotResultsGallery Then
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, , , acolCurrentLayers)
				XTitle = ResolvedXTitle
				YTitle = ResolvedYTitle
			End If
			
			If alPictureContent = clsPictureTypes.BetaDistributionPlot Then
				' Beta distribution plots get no contaminant, media or layer context, only the
				' template, title code, picture type and pass flag.
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2)
				XTitle = ResolvedXTitle
				YTitle = ResolvedYTitle
			End If
			
			If alPictureContent = clsPictureTypes.HistogramPlot Then
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers)
				XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
				YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
			End If
			
			If alPictureContent = clsPictureTypes.CDFPictureForData Then
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers)
				XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
				YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
			End If
			
			If alPictureContent = clsPictureTypes.RoseVariographyDiagram Then
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers)
				XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
				YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
			End If
			
			If alPictureContent = clsPictureTypes.CDFPictureForModeledValues Then
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers)
				XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
				YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
			End If
			
			If alPictureContent = clsPictureTypes.OrdinaryCorrelationPlot Then
				' The IK cutoff value is handed only to the correlation plot's main title.
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, , , , , , , , , , adIKCutoffValue)
				XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
				YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
			End If
			
			If alPictureContent = clsPictureTypes.HistogramOfModelResults Then
				MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers)
				XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
				YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
			End If
			
			' Both cost-benefit pictures share the same per-analysis branches. Each analysis type
			' adds its own parameter object to the main title call.
			If alPictureContent = clsPictureTypes.CostBenefitPlot Or alPictureContent = clsPictureTypes.SoftCostBenefitMap Then
				ThisAnalysisType = aclsAnalysisTypes.SelectedAnalysis
				
				If ThisAnalysisType = clsAnalysisTypeConstants.General Then
					MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, , , , , aclsAnalysisTypes, alDecisionFrameworkScale)
					XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
					YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
				End If
				
				If ThisAnalysisType = clsAnalysisTypeConstants.HumanHealth Then
					MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, , , , , aclsAnalysisTypes, alDecisionFrameworkScale, aclsRiskParameters)
					XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
					YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
				End If
				
				If ThisAnalysisType = clsAnalysisTypeConstants.Ecological Then
					If alEcologicalDecisionBasis = 1 Then
						' Decision bases 1 and 2 make identical calls. With any other basis,
						' MainTitle and XTitle are not set here and keep their earlier value:
						' Nothing on the first pass, or the first pass's result on the second.
						MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, , , , , aclsAnalysisTypes, alDecisionFrameworkScale, , aclsEcologicalParameters)
						XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
					End If
					
					If alEcologicalDecisionBasis = 2 Then
						MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, , , , , aclsAnalysisTypes, alDecisionFrameworkScale, , aclsEcologicalParameters)
						XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
					End If
					YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
				End If
				
				' This test comes after the fixed analysis checks. So for a type it reports as
				' custom, these titles replace any set above.
				If aclsAnalysisTypes.ThisAnalysisIsCustom(ThisAnalysisType) Then
					MainTitle = ResultingTitle(ResolvedMainTitle, 6, alPictureContent, i = 2, asContaminantName, asCasNumber, aclsMediaData, acolCurrentLayers, aclsGeospatialParameters, , , , , aclsAnalysisTypes, alDecisionFrameworkScale, , , , asSelectedCriteriaFieldName, adSelectedCriteriaValue)
					XTitle = ResultingTitle(ResolvedXTitle, 1, alPictureContent, i = 2)
					YTitle = ResultingTitle(ResolvedYTitle, 2, alPictureContent, i = 2)
				End If
			End If
			
			' If no branch matched the picture content, the three titles are still Nothing on both
			' passes, and Nothing is what gets stored.
			If i = 1 Then
				TheImage.Maintitle = MainTitle
				TheImage.XAxisTitle = XTitle
				TheImage.YAxisTitle = YTitle
			End If
			
			If i = 2 Then
				' The gallery titles are written back into the same acolTitles entry that supplied
				' the templates, so later resolutions of that entry can see them.
				acolTitles(asKey).ResultsGalleryMainTitle = MainTitle
				acolTitles(asKey).ResultsGalleryXTitle = XTitle
				acolTitles(asKey).ResultsGalleryYTitle = YTitle
			End If
		Next i

		PictureTypes = Nothing
	End Sub
End Module
