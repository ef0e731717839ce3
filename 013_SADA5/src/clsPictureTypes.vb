' Gives each kind of picture the program can show a fixed integer code and, through
' PictureDescription, turns a code into the short label users see. Codes 1 to 61 form one block,
' with gaps and some slots left without text, and codes 62 to 184 sit above it. The constants are
' compile-time values reached through the class name, while PictureDescription is an instance
' method, so a caller needs a clsPictureTypes object only to get a label. The method keeps no
' state: it matches the code against the constants and returns that Case's text, or an empty
' string when none matches. With Option Strict Off a caller may pass a Long or other numeric value
' to the Integer parameter and have it converted implicitly, and a value outside the Integer range
' fails during that conversion.
Option Strict Off
Option Explicit On
''' <summary>
''' Integer codes for each picture type, plus the text shown for them.
''' </summary>
Public Class clsPictureTypes
	
	''' <summary>
	''' Codes start at 1, so 0, the value of an Integer that was never set, matches no Case and
	''' describes as an empty string.
	''' </summary>
	Public Const DataPlot As Integer = 1
	Public Const HistogramPlot As Integer = 2
	Public Const CoreHoleScanPlot As Integer = 3
	Public Const SumOfFractions As Integer = 4
	Public Const OrdinaryCorrelationPlot As Integer = 5
	Public Const HistogramOfModelResults As Integer = 6
	Public Const GridMap As Integer = 7
	Public Const EstimationMap As Integer = 8
	Public Const ProbabilityMap As Integer = 9
	Public Const RemedialMap As Integer = 10
	Public Const EmptyPlotMap As Integer = 11
	Public Const CostBenefitPlot As Integer = 12
	Public Const NewSampleMap As Integer = 13
	Public Const VarianceMap As Integer = 14
	Public Const StoredModelPlot As Integer = 15
	
	''' <summary>
	''' Codes 16 to 18 carry straight on from 15, so the run from 1 to 20 has no gap even though the
	''' blank lines split it into groups.
	''' </summary>
	Public Const ElevationMap As Integer = 16
	Public Const ContouredRiskMap As Integer = 17
	Public Const PointRiskMap As Integer = 18
	
	''' <summary>
	''' Codes 19 and 20 both return "Data Screen", so the label alone cannot tell which screening
	''' picture it came from.
	''' </summary>
	Public Const ScreenByAnalysis As Integer = 19
	Public Const ScreenByConcentration As Integer = 20
	''' <summary>
	''' Codes 21, 22 and 35 are not assigned.
	''' </summary>
	Public Const BayesianBasedProbabilityMap As Integer = 23
	Public Const BayesianBasedVarianceMap As Integer = 24
	''' <summary>
	''' The codes from 25 to 31 have no Case below, so their description is an empty string.
	''' </summary>
	Public Const NRCOrdinaryKrigingProbabilityMap As Integer = 25
	Public Const NRCOrdinaryKrigingVarianceMap As Integer = 26
	Public Const NRCAlphaMap As Integer = 27
	Public Const NRCBetaMap As Integer = 28
	Public Const NRCPseudoSampleMap As Integer = 29
	Public Const NRCPriorMuMap As Integer = 30
	Public Const NRCPriorSigmaMap As Integer = 31
	''' <summary>
	''' Labels start again at 32 after the unlabelled run from 25 to 31, so 32 gives "Point Dose
	''' Map" while 31 gives an empty string.
	''' </summary>
	Public Const PointDoseMap As Integer = 32
	Public Const DoseMap As Integer = 33
	Public Const RoseVariographyDiagram As Integer = 34
	''' <summary>
	''' This constant is 36 and not 35, so 35 stays free and a new constant given that value would
	''' not equal any existing code.
	''' </summary>
	Public Const CrossValidationMap As Integer = 36
	Public Const LISAMap As Integer = 37
	''' <summary>
	''' Code 38 has its own Case and returns "Beta Distribution", unlike the codes from 27 to 31
	''' with related names, which return an empty string.
	''' </summary>
	Public Const BetaDistributionPlot As Integer = 38
	Public Const SoftAreaOfConcernMap As Integer = 39
	Public Const SoftCostBenefitMap As Integer = 40
	Public Const PlotResultsGallery As Integer = 41
	Public Const MARSSIMDataComboPlot As Integer = 42
	Public Const CDFPictureForData As Integer = 43
	Public Const CDFPictureForModeledValues As Integer = 44
	Public Const AverageOfSimulations As Integer = 45
	Public Const GeostatisticalSimulationMap As Integer = 46
	Public Const AnalyteAndCoAnalytePlot As Integer = 47
	Public Const UserDefinedModelPlot As Integer = 48
	Public Const MapMath As Integer = 49
	Public Const ProbabilityFromSimulations As Integer = 50
	Public Const VarianceFromSimulations As Integer = 51
	Public Const SmoothedDataPlot As Integer = 52
	Public Const MultipleVerticalProfilePlot As Integer = 53
	''' <summary>
	''' 54 is the highest code that returns non-empty text, and every code from 55 up returns an
	''' empty string.
	''' </summary>
	Public Const RatioMap As Integer = 54
	''' <summary>
	''' Slots 55 to 61 are defined but have no description yet.
	''' </summary>
	Public Const EmptyPictureTypeSlotT As Integer = 55
	Public Const EmptyPictureTypeSlotU As Integer = 56
	Public Const EmptyPictureTypeSlotV As Integer = 57
	Public Const EmptyPictureTypeSlotW As Integer = 58
	Public Const EmptyPictureTypeSlotX As Integer = 59
	Public Const EmptyPictureTypeSlotY As Integer = 60
	Public Const EmptyPictureTypeSlotZ As Integer = 61
	''' <summary>
	''' This equals the highest code, not the number of defined constants, because of the gaps. A
	''' loop from 1 to this value will meet codes that have no constant.
	''' </summary>
	Public Const NumberOfPictureTypes As Integer = 61
	''' <summary>
	''' Picture types the code compares with but no picture of this program produces. The code fixes
	''' no values; they run from 62 upward, above NumberOfPictureTypes, so none equals a picture
	''' this program draws or another of these.
	''' </summary>
	Public Const Histogram As Integer = 62
	''' <summary>
	''' Like every code from 62 up, this value has no Case in PictureDescription, so its label is an
	''' empty string.
	''' </summary>
	Public Const ePictureScreen As Integer = 63
	Public Const Synchronized3DDriller As Integer = 64
	Public Const Synchronized2DDriller As Integer = 65
	Public Const PointMapScaledPoints As Integer = 66
	Public Const ConcentrationVsDepthPlot As Integer = 67
	Public Const TranslatedProbabilityOfConcentrationLevel As Integer = 68
	Public Const Synchronized3DDriller_RiskModeling As Integer = 69
	Public Const TranslatedPTOI As Integer = 70
	Public Const TranslatedRiskAtAPoint_Both As Integer = 71
	Public Const TwoDProbabilityDistributionChart As Integer = 72
	Public Const ThreeDProbabilityDistributionChart As Integer = 73
	Public Const Synchronized3DDrillerProbability As Integer = 74
	Public Const TranslatedQualityOfRemedialDesign As Integer = 75
	Public Const CFCM As Integer = 76
	Public Const SingleAreaTranslatedRemedialObjectives As Integer = 77
	Public Const TranslatedRemedialObjective As Integer = 78
	Public Const GridOnGridCrossSection As Integer = 79
	Public Const VariableGridOnGridCrossSection As Integer = 80
	Public Const DrillerPlot As Integer = 81
	Public Const DataCoverageAtAPoint As Integer = 82
	Public Const BoundariesAtAPoint As Integer = 83
	Public Const ProcessesTranslatedMaps As Integer = 84
	Public Const EBDCrossSection As Integer = 85
	Public Const EBDLayerView As Integer = 86
	Public Const Translated2Roc As Integer = 87
	Public Const TranslatedMultiPointRiskModels As Integer = 88
	Public Const TranslatedBufferZone As Integer = 89
	Public Const TranslatedBufferZoneWithResidualRisk As Integer = 90
	Public Const ModeledCVsD As Integer = 91
	Public Const TranslatedSingleRocChart As Integer = 92
	Public Const TranslatedSingleCFCM As Integer = 93
	Public Const TwoDSPDEShadePlot As Integer = 94
	Public Const ThreeDSPDEShadePlot As Integer = 95
	Public Const Synchronized2D3DSPDEShadePlots As Integer = 96
	Public Const Synchronized2D3DSPDEShadePlotsWithTranslatedChart As Integer = 97
	Public Const Synchronized3DVisualizer As Integer = 98
	Public Const TranslatedRiskFromBoth As Integer = 99
	Public Const BayesianMapShowingClosestPoint As Integer = 100
	Public Const ProbabilisticCIMSmap As Integer = 101
	Public Const Variogram As Integer = 102
	Public Const BorederGUMBOModel As Integer = 103
	Public Const BorederGUMBOModel_3_X_3_ByAverages As Integer = 104
	Public Const BtoR_Variable_Map_1_WithData As Integer = 105
	Public Const BorederGUMBOModel_3_X_3_Diff As Integer = 106
	Public Const AllDataSet As Integer = 107
	Public Const ConfidenceOfDecision As Integer = 108
	Public Const RiskOfWrongDecision As Integer = 109
	Public Const AllDataSetDecisions As Integer = 110
	Public Const ProbabilityofExceeding As Integer = 111
	Public Const EstimatedContamination As Integer = 112
	Public Const TriangularDistributionFrameworkFromMedia As Integer = 113
	Public Const RegionalSummaryStatsWithDetects As Integer = 114
	Public Const RegulatoryRegions As Integer = 115
	Public Const RegionalTcrCercla As Integer = 116
	Public Const RegionalEcologicalFrameworkExplorer As Integer = 117
	Public Const IconLegendSection As Integer = 118
	Public Const NablaLegendSection As Integer = 119
	Public Const ModifierLegendSection As Integer = 120
	Public Const PosteriorProbabilitiesPicture As Integer = 121
	Public Const DecisionChangesSinglePosteriorSDD As Integer = 122
	Public Const DecisionChangesSinglePosteriorMinD As Integer = 123
	Public Const DecisionChangesMultipleModelsBasedOnTwoPosteriors As Integer = 124
	Public Const DecisionChangesMultipleModelsSingleAlternativeRule As Integer = 125
	Public Const DecisionChangesMultipleDMCsSingleModelByAlternativeDecisionGoal As Integer = 126
	Public Const DecisionChangesMultipleModelsBasedOnOneRiskLevel As Integer = 127
	Public Const DecisionChangesMultipleModelsBasedOnDifferentRiskLevels As Integer = 128
	Public Const ComparisonOfPriorAndPosteriorDistributions As Integer = 129
	Public Const TimeVariance As Integer = 130
	Public Const OneDimensionalPlot As Integer = 131
	Public Const TimeSeriesContourPlot As Integer = 132
	Public Const SectionalTimeSeries As Integer = 133
	Public Const ResolutionRegionalDetects As Integer = 134
	Public Const DeterministicSensitivityResults As Integer = 135
	Public Const UncertaintyBands As Integer = 136
	Public Const NablaSurfaceWithUncertainty As Integer = 137
	Public Const Cdf As Integer = 138
	Public Const XYPlot As Integer = 139
	Public Const QQPlot As Integer = 140
	Public Const DeterministicSensitivity As Integer = 141
	Public Const DesignOptimizationPlot As Integer = 142
	Public Const DTree As Integer = 143
	Public Const FrequencyPoints As Integer = 144
	Public Const BasicVariograms As Integer = 145
	Public Const SubjectiveDecision As Integer = 146
	Public Const AggregatedVariograms As Integer = 147
	Public Const DeterministicOptimizationPlot As Integer = 148
	Public Const DeterministicOptimizationTable As Integer = 149
	Public Const TicsFromAListFormat As Integer = 150
	Public Const UncertaintyBandAboutSpatialModel As Integer = 151
	Public Const PostingPlotForResolvingContours As Integer = 152
	Public Const SpatialModelSummaryPlot As Integer = 153
	Public Const BackgroundStipple As Integer = 154
	Public Const RegionalDetects As Integer = 155
	Public Const RegionalSummaryStats As Integer = 156
	Public Const Points As Integer = 157
	Public Const Verification As Integer = 158
	Public Const ValidateKriging As Integer = 159
	Public Const LISAAnalysis As Integer = 160
	Public Const Bayesian As Integer = 161
	Public Const CrossValidate As Integer = 162
	Public Const Sampling As Integer = 163
	Public Const Screening As Integer = 164
	Public Const Ecological As Integer = 165
	Public Const CustomCriteria As Integer = 166
	Public Const Map As Integer = 167
	Public Const SpatialVariationRiskModeling As Integer = 168
	Public Const UniformConditioningForAPointAndSupport As Integer = 169
	Public Const Minimize_The_Probability_of_Exceeding_Acceptable_Concentration_Given_Specified_Number_Of_Samples As Integer = 170
	Public Const UniformConditioningForABlockAndSupport As Integer = 171
	Public Const UtilityTheory As Integer = 172
	Public Const PointConditionalMean_2001 As Integer = 173
	Public Const UserDefined As Integer = 174
	Public Const Utility_IK As Integer = 175
	Public Const GetConfidenceInterval As Integer = 176
	Public Const AverageConcentration_eg_TCE__Map_4_WithData As Integer = 177
	Public Const KrigingVariance As Integer = 178
	Public Const AddedArrowHistogram As Integer = 179
	Public Const VariogramContour As Integer = 180
	Public Const VariogramBarChart As Integer = 181
	Public Const VarioFirstRun As Integer = 182
	Public Const VarioCutoffRun As Integer = 183
	''' <summary>
	''' 184 is the highest code in the class, well above NumberOfPictureTypes (61), so any range
	''' test or loop bounded by that constant leaves out the whole block from 62 to 184.
	''' </summary>
	Public Const VariographyInputPoints As Integer = 184
	''' <summary>
	''' Returns an empty string for any code that has no Case, including undefined codes. Several
	''' codes share the same text, such as both Histogram codes, both Data Screen codes, both CDF
	''' codes, both AOC Map codes and both Vertical Profile codes. The description therefore cannot
	''' be turned back into a code.
	''' </summary>
	Public Function PictureDescription(ByRef alPictureContent As Integer) As String
		
		'initialize
		PictureDescription = ""
		
		' Each Case names one constant, and all of those constants are distinct, so at most one
		' branch runs and the order of the Cases does not change the result. There is no Case
		' Else, so the empty string set above is what comes back for unmatched codes; without that
		' assignment the result would be Nothing, the default for a String return value. The
		' parameter is ByRef but is only read, so the caller's variable keeps its value.
		Select Case alPictureContent
			' A worked example: PictureDescription(1) gives "Data Plot", PictureDescription(22)
			' matches no Case and gives an empty string, and PictureDescription(184) also gives an
			' empty string.
			Case DataPlot
				PictureDescription = "Data Plot"
			Case HistogramPlot
				PictureDescription = "Histogram"
			Case CoreHoleScanPlot
				PictureDescription = "Vertical Profile"
			Case SumOfFractions
				PictureDescription = "Sum of Fractions"
			Case OrdinaryCorrelationPlot
				PictureDescription = "Correlation Assessment"
			' Code 6 returns the same "Histogram" as code 2, so a caller that needs to tell
			' model-result histograms from data histograms must compare codes, not labels.
			Case HistogramOfModelResults
				PictureDescription = "Histogram"
			Case GridMap
				PictureDescription = "Grid"
			Case EstimationMap
				PictureDescription = "Contour Map"
			Case ProbabilityMap
				PictureDescription = "Probability Map"
			' Code 10 and code 39 (SoftAreaOfConcernMap) both give "AOC Map", and codes 12 and 40
			' both give "Cost Benefit".
			Case RemedialMap
				PictureDescription = "AOC Map"
			Case EmptyPlotMap
				PictureDescription = "Empty"
			Case CostBenefitPlot
				PictureDescription = "Cost Benefit"
			Case NewSampleMap
				PictureDescription = "New Sample Map"
			Case VarianceMap
				PictureDescription = "Variance Map"
			Case StoredModelPlot
				PictureDescription = "Model Plot"
			Case ElevationMap
				PictureDescription = "Elevation"
			Case ContouredRiskMap
				PictureDescription = "Contoured Risk"
			Case PointRiskMap
				PictureDescription = "Point Risk"
			Case ScreenByAnalysis
				PictureDescription = "Data Screen"
			Case ScreenByConcentration
				PictureDescription = "Data Screen"
			Case BayesianBasedProbabilityMap
				PictureDescription = "Bayesian Probability Map"
			Case BayesianBasedVarianceMap
				PictureDescription = "Bayesian Variance Map"
			Case PointDoseMap
				PictureDescription = "Point Dose Map"
			Case DoseMap
				' The text here, including its spelling, is what users see.
				PictureDescription = "Contoure Dose Map"
			Case RoseVariographyDiagram
				PictureDescription = "Variography Map"
			Case CrossValidationMap
				PictureDescription = "Cross Validation"
			Case LISAMap
				PictureDescription = "LISA"
			Case BetaDistributionPlot
				PictureDescription = "Beta Distribution"
			Case SoftAreaOfConcernMap
				PictureDescription = "AOC Map"
			Case SoftCostBenefitMap
				PictureDescription = "Cost Benefit"
			' Code 41 is labelled "Stored Result", which differs from the "Model Plot" label of
			' code 15.
			Case PlotResultsGallery
				PictureDescription = "Stored Result"
			Case MARSSIMDataComboPlot
				PictureDescription = "MARSSIM-Data Combo"
			' Codes 43 and 44 both return "CDF", so a picture of data and a picture of modelled
			' values get the same label.
			Case CDFPictureForData
				PictureDescription = "CDF"
			Case CDFPictureForModeledValues
				PictureDescription = "CDF"
			Case AverageOfSimulations
				PictureDescription = "Simulation Average"
			Case GeostatisticalSimulationMap
				PictureDescription = "Simulation"
			Case AnalyteAndCoAnalytePlot
				PictureDescription = "Scatterplot"
			Case UserDefinedModelPlot
				PictureDescription = "User model"
			Case MapMath
				PictureDescription = "Map math"
			Case ProbabilityFromSimulations
				PictureDescription = "Simulation Probability"
			Case VarianceFromSimulations
				PictureDescription = "Simulation Variance"
			Case SmoothedDataPlot
				PictureDescription = "Smoothed Results"
			' Code 53 returns the same "Vertical Profile" as code 3, so one vertical profile and
			' several share one label.
			Case MultipleVerticalProfilePlot
				PictureDescription = "Vertical Profile"
			Case RatioMap
				PictureDescription = "Ratio Map"
			' The Cases for 55 to 61 assign the same empty string the function would return
			' anyway, so they give the result that having no Case would give. To label one of
			' these slots, put the text in its assignment here.
			Case EmptyPictureTypeSlotT
				PictureDescription = ""
			Case EmptyPictureTypeSlotU
				PictureDescription = ""
			Case EmptyPictureTypeSlotV
				PictureDescription = ""
			Case EmptyPictureTypeSlotW
				PictureDescription = ""
			Case EmptyPictureTypeSlotX
				PictureDescription = ""
			Case EmptyPictureTypeSlotY
				PictureDescription = ""
			Case EmptyPictureTypeSlotZ
				' This is the last Case, so any code above 61, including 62 to 184, leaves the
				' Select with the empty string still in place.
				PictureDescription = ""
		End Select
	End Function
End Class
