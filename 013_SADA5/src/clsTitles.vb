' Holds the titles, fonts and label positions for a chart, and picks which stored title text
' applies to a given picture type and analysis. The main title, each axis and the metadata each
' have a clsPrimaryTitles holder with concentration, human health and ecology based slots, plus
' slots looked up by a string key for custom analyses. Each Resolve function reads a slot, and the
' matching Update sub writes that same slot, so a case added to one must be added to the other.
' The results gallery strings are a separate set that ApplyResultsGalleryTitleToAllTitles copies
' into the concentration slots. Clone gives a copy whose title holders can be edited without
' changing the source.
Option Strict Off
Option Explicit On
Public Class clsTitles
	
	''' <summary>
	''' Only the constructor uses this style and family, to build the default X, Y and Z title
	''' fonts.
	''' </summary>
	Private mDefaultFontStyle As System.Drawing.FontStyle
	Private mDefaultFontFamily As System.Drawing.FontFamily
	
	Private msKey As String
	
	'Fonts
	
	Private mclsXTitle As clsPrimaryTitles
					''' <summary>
					''' Each font is replaced whole, either through its setter or through its
					''' Create...FontByPropertyValues sub. The main title and metadata fonts start
					''' as Nothing because the constructor builds only the X, Y and Z fonts.
					''' </summary>
					Private mMainTitleFont As System.Drawing.Font
					Private mXTitleFont As System.Drawing.Font
					Private mYTitleFont As System.Drawing.Font
					Private mZTitleFont As System.Drawing.Font
					Private mMetaDataFont As System.Drawing.Font
					''' <summary>
					''' The constructor creates these position holders, and this class only exposes
					''' and clones them. Nothing here reads their values.
					''' </summary>
					Private mclsXTitleYPosition As clsGraphicalViews
					Private mclsXTitleXPosition As clsGraphicalViews
					Private mclsXTitleTitle As clsPrimaryTitles
		''' <summary>
		''' The ...IsAnalysisDependent flags are plain stored values, and no Resolve function checks
		''' them. ApplyResultsGalleryTitleToAllTitles clears the main, X and Y flags.
		''' </summary>
		Private mbXTitleIsAnalysisDependent As Boolean
	Private mclsYTitleYPosition As clsGraphicalViews
	Private mclsYTitleXPosition As clsGraphicalViews
	Private mclsYTitle As clsPrimaryTitles
		Private mbYTitleIsAnalysisDependent As Boolean
	Private mclsZTitle As clsPrimaryTitles
	Private mclsMainTitle As clsPrimaryTitles
		Private mbMainTitleIsAnalysisDependent As Boolean
	''' <summary>
	''' The results gallery titles are kept apart from the per-analysis slots and reach them only
	''' through ApplyResultsGalleryTitleToAllTitles.
	''' </summary>
	Private msResultsGalleryMainTitle As String
	Private msResultsGalleryXTitle As String
	Private msResultsGalleryYTitle As String
	Private msResultsGalleryZTitle As String
''' <summary>
''' The metadata holder has its own flag and font, but ApplyResultsGalleryTitleToAllTitles leaves it
''' alone and this class has no Resolve or Update method for it.
''' </summary>
Private mclsMetaData As clsPrimaryTitles
Private mbMetaDataIsAnalysisDependent As Boolean

Public Property MetaDataIsAnalysisDependent() As Boolean
	Get
		
		MetaDataIsAnalysisDependent = mbMetaDataIsAnalysisDependent
		
		
	End Get
	Set(ByVal Value As Boolean)
		
		
		mbMetaDataIsAnalysisDependent = Value
		
	End Set
End Property

	
''' <summary>
''' Switches every title to the results gallery text by writing it into the concentration slot.
''' ResolveYAxisTitle and ResolveZAxisTitle always read that slot, and ResolveMainTitle and
''' ResolveXAxisTitle read it for most picture types. Both the flag in this class and the holder's
''' own AnalysisDependent are cleared, so neither one still marks the title as analysis based.
''' </summary>
Public Sub ApplyResultsGalleryTitleToAllTitles()
		
		
		MainTitleIsAnalysisDependent = False
		Maintitle.AnalysisDependent = False
		Maintitle.ConcentrationBased = ResultsGalleryMainTitle
		
		XTitleIsAnalysisDependent = False
		XTitle.AnalysisDependent = False
		XTitle.ConcentrationBased = ResultsGalleryXTitle
	
		YTitleIsAnalysisDependent = False
		YTitle.AnalysisDependent = False
		YTitle.ConcentrationBased = ResultsGalleryYTitle
	
	
		' The Z title has no flag in this class, so only its text is copied.
		ZTitle.ConcentrationBased = ResultsGalleryZTitle
		
	End Sub
	
	
	
	
	Public Property Key() As String
		Get
			Key = msKey
		End Get
		Set(ByVal m_Value As String)
			msKey = m_Value
		End Set
	End Property
	
	Public Property ResultsGalleryMainTitle() As String
		Get
			ResultsGalleryMainTitle = msResultsGalleryMainTitle
		End Get
		Set(ByVal m_Value As String)
			msResultsGalleryMainTitle = m_Value
		End Set
	End Property
	
	Public Property ResultsGalleryXTitle() As String
		Get
			ResultsGalleryXTitle = msResultsGalleryXTitle
		End Get
		Set(ByVal m_Value As String)
			msResultsGalleryXTitle = m_Value
		End Set
	End Property
	
	Public Property ResultsGalleryYTitle() As String
		Get
			ResultsGalleryYTitle = msResultsGalleryYTitle
		End Get
		Set(ByVal m_Value As String)
			msResultsGalleryYTitle = m_Value
		End Set
	End Property
	
	Public Property ResultsGalleryZTitle() As String
		Get
			ResultsGalleryZTitle = msResultsGalleryZTitle
		End Get
		Set(ByVal m_Value As String)
			msResultsGalleryZTitle = m_Value
		End Set
	End Property
	
	
	Public ReadOnly Property YTitleYPosition() As clsGraphicalViews
		Get
			YTitleYPosition = mclsYTitleYPosition
		End Get
	End Property
	
	Public ReadOnly Property XTitleYPosition() As clsGraphicalViews
		Get
			XTitleYPosition = mclsXTitleYPosition
		End Get
	End Property
	
	Public ReadOnly Property XTitleXPosition() As clsGraphicalViews
		Get
			XTitleXPosition = mclsXTitleXPosition
		End Get
	End Property
	
	Public ReadOnly Property YTitleXPosition() As clsGraphicalViews
		Get
			YTitleXPosition = mclsYTitleXPosition
		End Get
	End Property
	
	
	
	Public Property MainTitleFont() As System.Drawing.Font
		Get
			MainTitleFont = mMainTitleFont
		End Get
		Set(ByVal Value As System.Drawing.Font)
			mMainTitleFont = Value
		End Set
	End Property
	
	Public Property XTitleFont() As System.Drawing.Font
		Get
			XTitleFont = mXTitleFont
		End Get
		Set(ByVal Value As System.Drawing.Font)
			mXTitleFont = Value
		End Set
	End Property
	
	Public Property YTitleFont() As System.Drawing.Font
		Get
			YTitleFont = mYTitleFont
		End Get
		Set(ByVal Value As System.Drawing.Font)
			mYTitleFont = Value
		End Set
	End Property
	
	Public Property ZTitleFont() As System.Drawing.Font
		Get
			ZTitleFont = mZTitleFont
		End Get
		Set(ByVal Value As System.Drawing.Font)
			mZTitleFont = Value
		End Set
	End Property
	
	Public Property MetaDataFont() As System.Drawing.Font
		Get
			MetaDataFont = mMetaDataFont
		End Get
		Set(ByVal Value As System.Drawing.Font)
			mMetaDataFont = Value
		End Set
	End Property

		
	''' <summary>
	''' Builds a new metadata font from the option values. The integer style is cast straight to
	''' FontStyle, so bit flags combine: 3 gives Bold plus Italic and 0 gives Regular. The integer
	''' size becomes a Single point size. The four subs that follow repeat this for the other
	''' titles, and each replaces its font object rather than changing it.
	''' </summary>
	Public Sub CreateMetaDataFontByPropertyValues(ByVal asFamilyName As String, ByVal alFontSize As Integer, ByVal alFontStyle As Integer)
		Dim lnFontStyle As Drawing.FontStyle
		
		'sets the fonts according to the values passed from the
		'option settings on the main form.
		
		lnFontStyle = CType(alFontStyle, Drawing.FontStyle)
		
		mMetaDataFont = New Drawing.Font(asFamilyName, CType(alFontSize, Single), lnFontStyle)
		
	End Sub
	
	Public Sub CreateXTitleFontByPropertyValues(ByVal asFamilyName As String, ByVal alFontSize As Integer, ByVal alFontStyle As Integer)
		Dim lnFontStyle As Drawing.FontStyle
		
		'sets the fonts according to the values passed from the
		'option settings on the main form.
		
		lnFontStyle = CType(alFontStyle, Drawing.FontStyle)
		
		mXTitleFont = New Drawing.Font(asFamilyName, CType(alFontSize, Single), lnFontStyle)
		
	End Sub
	
	Public Sub CreateYTitleFontByPropertyValues(ByVal asFamilyName As String, ByVal alFontSize As Integer, ByVal alFontStyle As Integer)
		Dim lnFontStyle As Drawing.FontStyle
		
		'sets the fonts according to the values passed from the
		'option settings on the main form.
		
		lnFontStyle = CType(alFontStyle, Drawing.FontStyle)
		
		mYTitleFont = New Drawing.Font(asFamilyName, CType(alFontSize, Single), lnFontStyle)
		
	End Sub
	
	Public Sub CreateZTitleFontByPropertyValues(ByVal asFamilyName As String, ByVal alFontSize As Integer, ByVal alFontStyle As Integer)
		Dim lnFontStyle As Drawing.FontStyle
		
		'sets the fonts according to the values passed from the
		'option settings on the main form.
		
		lnFontStyle = CType(alFontStyle, Drawing.FontStyle)
		
		mZTitleFont = New Drawing.Font(asFamilyName, CType(alFontSize, Single), lnFontStyle)
		
	End Sub
	
	Public Sub CreateMainTitleFontByPropertyValues(ByVal asFamilyName As String, ByVal alFontSize As Integer, ByVal alFontStyle As Integer)
		Dim lnFontStyle As Drawing.FontStyle
		
		'sets the fonts according to the values passed from the
		'option settings on the main form.
		
		lnFontStyle = CType(alFontStyle, Drawing.FontStyle)
		
		mMainTitleFont = New Drawing.Font(asFamilyName, CType(alFontSize, Single), lnFontStyle)
		
	End Sub
	
	Public ReadOnly Property XTitle() As clsPrimaryTitles
		Get
			XTitle = mclsXTitle
		End Get
	End Property
	
	Public ReadOnly Property MetaData() As clsPrimaryTitles
		Get
			MetaData = mclsMetaData
		End Get
	End Property
	
	Public ReadOnly Property YTitle() As clsPrimaryTitles
		Get
			YTitle = mclsYTitle
		End Get
	End Property
	
	
	Public ReadOnly Property Maintitle() As clsPrimaryTitles
		Get
			Maintitle = mclsMainTitle
		End Get
	End Property
	
	
		Public Property MainTitleIsAnalysisDependent() As Boolean
		Get
			MainTitleIsAnalysisDependent = mbMainTitleIsAnalysisDependent
		End Get
		Set(ByVal Value As Boolean)
			mbMainTitleIsAnalysisDependent = Value
		End Set
	End Property
	
	Public Property YTitleIsAnalysisDependent() As Boolean
		Get
			YTitleIsAnalysisDependent = mbYTitleIsAnalysisDependent
		End Get
		Set(ByVal Value As Boolean)
			mbYTitleIsAnalysisDependent = Value
		End Set
	End Property
	
	Public Property XTitleIsAnalysisDependent() As Boolean
		Get
			XTitleIsAnalysisDependent = mbXTitleIsAnalysisDependent
		End Get
		Set(ByVal Value As Boolean)
			mbXTitleIsAnalysisDependent = Value
		End Set
	End Property

	
	Public ReadOnly Property ZTitle() As clsPrimaryTitles
		Get
			ZTitle = mclsZTitle
		End Get
	End Property
	
	''' <summary>
	''' Creates 12 point bold Arial fonts for the three axis titles and new title and position
	''' holders. After construction, the read-only holder properties never return Nothing, but
	''' MainTitleFont and MetaDataFont stay Nothing until they are set.
	''' </summary>
	Public Sub New()
		
		
		mDefaultFontFamily = New System.Drawing.FontFamily("Arial")
		mDefaultFontStyle = Drawing.FontStyle.Bold
		
		
		mXTitleFont = New System.Drawing.Font(mDefaultFontFamily, 12, mDefaultFontStyle)
		
		
		mYTitleFont = New System.Drawing.Font(mDefaultFontFamily, 12, mDefaultFontStyle)
		mZTitleFont = New System.Drawing.Font(mDefaultFontFamily, 12, mDefaultFontStyle)
		mclsXTitle = New clsPrimaryTitles
		mclsYTitle = New clsPrimaryTitles
		mclsZTitle = New clsPrimaryTitles
		mclsMainTitle = New clsPrimaryTitles
		mclsMetaData = New clsPrimaryTitles
		mclsXTitleXPosition = New clsGraphicalViews
		mclsXTitleYPosition = New clsGraphicalViews
		mclsYTitleXPosition = New clsGraphicalViews
		mclsYTitleYPosition = New clsGraphicalViews
	End Sub


	''' <summary>
	''' Picks the main title slot from the picture type and the selected analysis, and
	''' alEcologicalDecisionBasis chooses EcologyBased(1) or EcologyBased(2) where ecology applies.
	''' When no branch assigns lsMainTitle, the function returns Nothing, so callers must allow for
	''' it. This happens for the empty slot types, for a risk map under a general analysis, and for
	''' an ecological basis other than 1 or 2.
	''' </summary>
	Public Function ResolveMainTitle(ByVal alPictureContent As Integer, ByVal aclsAnalysisTypes As clsAnalysisTypes, ByVal alEcologicalDecisionBasis As Integer) As String
		
		Dim lsMainTitle As String
		
		Dim liSelectedAnalysis As Integer
		
		
		Dim lclsSADAConst As New clsSADAConstants
		liSelectedAnalysis = aclsAnalysisTypes.SelectedAnalysis
		Dim lclsPictureTypes As clsPictureTypes
		
		
		lclsPictureTypes = lclsSADAConst.PictureTypes
		
		
		Select Case alPictureContent
			
			' The three groups listed first all give the concentration title, the same result as
			' Case Else.
			Case clsPictureTypes.AverageOfSimulations, clsPictureTypes.AnalyteAndCoAnalytePlot, clsPictureTypes.ProbabilityFromSimulations, clsPictureTypes.VarianceFromSimulations, clsPictureTypes.MultipleVerticalProfilePlot
				lsMainTitle = Maintitle.ConcentrationBased
			
			Case clsPictureTypes.DataPlot, clsPictureTypes.CoreHoleScanPlot, clsPictureTypes.GridMap, clsPictureTypes.EstimationMap, clsPictureTypes.EmptyPlotMap, clsPictureTypes.NewSampleMap, clsPictureTypes.VarianceMap, clsPictureTypes.StoredModelPlot, clsPictureTypes.ElevationMap, clsPictureTypes.ScreenByConcentration, clsPictureTypes.BayesianBasedProbabilityMap, clsPictureTypes.BayesianBasedVarianceMap, clsPictureTypes.NRCPriorMuMap, clsPictureTypes.NRCPriorSigmaMap, clsPictureTypes.CrossValidationMap, clsPictureTypes.LISAMap, clsPictureTypes.SoftAreaOfConcernMap, clsPictureTypes.PlotResultsGallery, clsPictureTypes.MARSSIMDataComboPlot, clsPictureTypes.GeostatisticalSimulationMap, clsPictureTypes.UserDefinedModelPlot, clsPictureTypes.MapMath, clsPictureTypes.SmoothedDataPlot
				lsMainTitle = Maintitle.ConcentrationBased
				
			Case clsPictureTypes.HistogramPlot, clsPictureTypes.OrdinaryCorrelationPlot, clsPictureTypes.HistogramOfModelResults, clsPictureTypes.RoseVariographyDiagram, clsPictureTypes.BetaDistributionPlot, clsPictureTypes.CDFPictureForData, clsPictureTypes.CDFPictureForModeledValues
				lsMainTitle = Maintitle.ConcentrationBased
				
				
			' Risk maps have text only for human health and ecological analyses. The ecological
			' branch always uses slot 1 here, whatever alEcologicalDecisionBasis holds.
			Case clsPictureTypes.ContouredRiskMap, clsPictureTypes.PointRiskMap
				
				If liSelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
					
					lsMainTitle = Maintitle.HumanHealthBased
				End If
				
				If liSelectedAnalysis = clsAnalysisTypeConstants.Ecological Then lsMainTitle = Maintitle.EcologyBased(1)
			' Dose maps read ecology slot 2 for every analysis, custom ones included.
			Case clsPictureTypes.PointDoseMap, clsPictureTypes.DoseMap
				
				lsMainTitle = Maintitle.EcologyBased(2)
			' In this analysis-based group, general, human health and ecological analyses each
			' choose their own slot.
			Case clsPictureTypes.ProbabilityMap, clsPictureTypes.RemedialMap, clsPictureTypes.CostBenefitPlot, clsPictureTypes.ScreenByAnalysis, clsPictureTypes.SoftCostBenefitMap, clsPictureTypes.RatioMap
				
				If liSelectedAnalysis = clsAnalysisTypeConstants.General Then lsMainTitle = Maintitle.ConcentrationBased
				If liSelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then lsMainTitle = Maintitle.HumanHealthBased
				If liSelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
					
					If alEcologicalDecisionBasis = 1 Then lsMainTitle = Maintitle.EcologyBased(1)
					If alEcologicalDecisionBasis = 2 Then lsMainTitle = Maintitle.EcologyBased(2)
					
					
				End If
				
				' The custom test runs last, so it overrides any slot chosen above. The key is the
				' selected analysis minus 5 as text, so analysis 7 reads the slot keyed "2".
				If aclsAnalysisTypes.ThisAnalysisIsCustom(liSelectedAnalysis) = True Then lsMainTitle = Maintitle(CStr(liSelectedAnalysis - 5))
				
			' The empty slot types assign nothing, so they resolve to Nothing.
			Case clsPictureTypes.EmptyPictureTypeSlotT
				
			Case clsPictureTypes.EmptyPictureTypeSlotU, clsPictureTypes.EmptyPictureTypeSlotV
				
			Case clsPictureTypes.EmptyPictureTypeSlotW, clsPictureTypes.EmptyPictureTypeSlotX
				
			Case clsPictureTypes.EmptyPictureTypeSlotY, clsPictureTypes.EmptyPictureTypeSlotZ
				
			Case Else
				
				lsMainTitle = Maintitle.ConcentrationBased
		End Select
		
		lclsPictureTypes = Nothing
		
		ResolveMainTitle = lsMainTitle
	End Function
	
	
	''' <summary>
	''' Only the cost-benefit pictures vary the X title by analysis, following the same slot rules
	''' as the main title's analysis-based group. Every other picture type reads the concentration
	''' slot.
	''' </summary>
	Public Function ResolveXAxisTitle(ByVal alPictureContent As Integer, ByVal aclsAnalysisTypes As clsAnalysisTypes, ByVal alEcologicalDecisionBasis As Integer) As String
		
		Dim lsXAxisTitle As String
		
		Dim liSelectedAnalysis As Integer
		liSelectedAnalysis = aclsAnalysisTypes.SelectedAnalysis
		
		Dim lclsSADAConstants As clsSADAConstants
		
		lclsSADAConstants = New clsSADAConstants
		
		Select Case alPictureContent
			
			Case clsPictureTypes.CostBenefitPlot, clsPictureTypes.SoftCostBenefitMap
				If liSelectedAnalysis = clsAnalysisTypeConstants.General Then lsXAxisTitle = XTitle.ConcentrationBased
				If liSelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then lsXAxisTitle = XTitle.HumanHealthBased
				If liSelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
					If alEcologicalDecisionBasis = 1 Then lsXAxisTitle = XTitle.EcologyBased(1)
					If alEcologicalDecisionBasis = 2 Then lsXAxisTitle = XTitle.EcologyBased(2)
				End If
				
				'customized analyses are treated as though there based upon
				'concentration because they have to specify their own title for the
				'altogether arbitrary criteria that are employed
				
				If aclsAnalysisTypes.ThisAnalysisIsCustom(liSelectedAnalysis) = True Then
					' This branch runs after the other analysis branches, so the custom slot wins;
					' analysis 7 would read the key "2".
					lsXAxisTitle = XTitle(CStr(liSelectedAnalysis - 5))
				End If
				
			Case Else
				lsXAxisTitle = XTitle.ConcentrationBased
		End Select
		
		lclsSADAConstants = Nothing
		
		ResolveXAxisTitle = lsXAxisTitle
		
	End Function
	
	''' <summary>
	''' Stores a new main title in the slot ResolveMainTitle reads for the picture type, the
	''' selected analysis and the ecological decision basis.
	''' </summary>
	Public Sub UpdateMainTitle(ByVal asNewMainTitle As String, ByVal alPictureContent As Integer, ByVal aclsAnalysisTypes As clsAnalysisTypes, ByVal alEcologicalDecisionBasis As Integer)
		
		Dim liSelectedAnalysis As Integer
		liSelectedAnalysis = aclsAnalysisTypes.SelectedAnalysis
		
		Select Case alPictureContent
			
			' Mirrors ResolveMainTitle's risk map branch. Under a general or custom analysis
			' nothing is stored, just as the read side finds no slot.
			Case clsPictureTypes.ContouredRiskMap, clsPictureTypes.PointRiskMap
				If liSelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then Maintitle.HumanHealthBased = asNewMainTitle
				If liSelectedAnalysis = clsAnalysisTypeConstants.Ecological Then Maintitle.EcologyBased(1) = asNewMainTitle
			Case clsPictureTypes.PointDoseMap, clsPictureTypes.DoseMap
				Maintitle.EcologyBased(2) = asNewMainTitle
			Case clsPictureTypes.ProbabilityMap, clsPictureTypes.RemedialMap, clsPictureTypes.CostBenefitPlot, clsPictureTypes.ScreenByAnalysis, clsPictureTypes.SoftCostBenefitMap, clsPictureTypes.RatioMap
				' This sub tests for custom analyses first, while ResolveMainTitle tests for them
				' last, but for a custom analysis both end up at the same keyed slot.
				If aclsAnalysisTypes.ThisAnalysisIsCustom(liSelectedAnalysis) = True Then
					Maintitle(CStr(liSelectedAnalysis - 5)) = asNewMainTitle
				ElseIf liSelectedAnalysis = clsAnalysisTypeConstants.General Then
					Maintitle.ConcentrationBased = asNewMainTitle
				ElseIf liSelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
					Maintitle.HumanHealthBased = asNewMainTitle
				ElseIf liSelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
					' Only bases 1 and 2 are written, and the slot index is taken straight from
					' the argument.
					If alEcologicalDecisionBasis = 1 Or alEcologicalDecisionBasis = 2 Then Maintitle.EcologyBased(alEcologicalDecisionBasis) = asNewMainTitle
				End If
			' This range relies on the empty slot constants running in order from T to Z. Any
			' other constant whose value fell inside that range would also be skipped here, while
			' ResolveMainTitle lists the empty slots one by one.
			Case clsPictureTypes.EmptyPictureTypeSlotT To clsPictureTypes.EmptyPictureTypeSlotZ
				' These types have no main title.
			Case Else
				' Every other type writes the concentration slot, including the groups that
				' ResolveMainTitle reads as concentration based.
				Maintitle.ConcentrationBased = asNewMainTitle
		End Select
		
	End Sub
	
	''' <summary>
	''' Stores a new X axis title in the slot ResolveXAxisTitle reads.
	''' </summary>
	Public Sub UpdateXAxisTitle(ByVal asNewXAxisTitle As String, ByVal alPictureContent As Integer, ByVal aclsAnalysisTypes As clsAnalysisTypes, ByVal alEcologicalDecisionBasis As Integer)
		
		Dim liSelectedAnalysis As Integer
		liSelectedAnalysis = aclsAnalysisTypes.SelectedAnalysis
		
		Select Case alPictureContent
			
			' Follows the same slot rules as ResolveXAxisTitle, with the custom test moved first.
			' Any other picture type writes the concentration slot.
			Case clsPictureTypes.CostBenefitPlot, clsPictureTypes.SoftCostBenefitMap
				If aclsAnalysisTypes.ThisAnalysisIsCustom(liSelectedAnalysis) = True Then
					XTitle(CStr(liSelectedAnalysis - 5)) = asNewXAxisTitle
				ElseIf liSelectedAnalysis = clsAnalysisTypeConstants.General Then
					XTitle.ConcentrationBased = asNewXAxisTitle
				ElseIf liSelectedAnalysis = clsAnalysisTypeConstants.HumanHealth Then
					XTitle.HumanHealthBased = asNewXAxisTitle
				ElseIf liSelectedAnalysis = clsAnalysisTypeConstants.Ecological Then
					' An ecological basis other than 1 or 2 stores nothing.
					If alEcologicalDecisionBasis = 1 Or alEcologicalDecisionBasis = 2 Then XTitle.EcologyBased(alEcologicalDecisionBasis) = asNewXAxisTitle
				End If
			Case Else
				XTitle.ConcentrationBased = asNewXAxisTitle
		End Select
		
	End Sub
	
	''' <summary>
	''' A copy with its own titles and positions. The fonts are shared.
	''' </summary>
	Public Function Clone() As clsTitles
		' MemberwiseClone copies every field, and then each title and position holder is swapped
		' for its own clone, so edits to the copy stay separate. Any new reference field added to
		' this class must also be handled here, or the copy and the original will share it.
		Dim lclsTitles As clsTitles
		lclsTitles = CType(MemberwiseClone(), clsTitles)
		With lclsTitles
			.mclsXTitle = mclsXTitle.Clone
			.mclsYTitle = mclsYTitle.Clone
			.mclsZTitle = mclsZTitle.Clone
			.mclsMainTitle = mclsMainTitle.Clone
			.mclsMetaData = mclsMetaData.Clone
			.mclsXTitleXPosition = mclsXTitleXPosition.Clone
			.mclsXTitleYPosition = mclsXTitleYPosition.Clone
			.mclsYTitleXPosition = mclsYTitleXPosition.Clone
			.mclsYTitleYPosition = mclsYTitleYPosition.Clone
		End With
		Clone = lclsTitles
	End Function
	
	''' <summary>
	''' The Y and Z titles use only the concentration slot, whatever the picture or analysis, so
	''' their Update and Resolve members take no picture or analysis arguments.
	''' </summary>
	Public Sub UpdateYAxisTitle(ByVal asNewYAxisTitle As String)
		
		YTitle.ConcentrationBased = asNewYAxisTitle
		
	End Sub
	
	Public Function ResolveYAxisTitle() As String
		
		ResolveYAxisTitle = YTitle.ConcentrationBased
		
		
	End Function
	
	
	
	Public Sub UpdateZAxisTitle(ByVal asNewZAxisTitle As String)
		
		ZTitle.ConcentrationBased = asNewZAxisTitle
		
	End Sub
	
	Public Function ResolveZAxisTitle() As String
		ResolveZAxisTitle = ZTitle.ConcentrationBased


	End Function
End Class
