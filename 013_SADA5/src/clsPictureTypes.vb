Option Strict Off
Option Explicit On
''' <summary>
''' Integer codes for each picture type, plus the text shown for them.
''' </summary>
Public Class clsPictureTypes
	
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
	
	Public Const ElevationMap As Integer = 16
	Public Const ContouredRiskMap As Integer = 17
	Public Const PointRiskMap As Integer = 18
	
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
	Public Const PointDoseMap As Integer = 32
	Public Const DoseMap As Integer = 33
	Public Const RoseVariographyDiagram As Integer = 34
	Public Const CrossValidationMap As Integer = 36
	Public Const LISAMap As Integer = 37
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
	''' Returns an empty string for any code that has no Case, including undefined codes. Several
	''' codes share the same text, such as both Histogram codes, both Data Screen codes, both CDF
	''' codes, both AOC Map codes and both Vertical Profile codes. The description therefore cannot
	''' be turned back into a code.
	''' </summary>
	Public Function PictureDescription(ByRef alPictureContent As Integer) As String
		
		'initialize
		PictureDescription = ""
		
		Select Case alPictureContent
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
			Case HistogramOfModelResults
				PictureDescription = "Histogram"
			Case GridMap
				PictureDescription = "Grid"
			Case EstimationMap
				PictureDescription = "Contour Map"
			Case ProbabilityMap
				PictureDescription = "Probability Map"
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
			Case PlotResultsGallery
				PictureDescription = "Stored Result"
			Case MARSSIMDataComboPlot
				PictureDescription = "MARSSIM-Data Combo"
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
			Case MultipleVerticalProfilePlot
				PictureDescription = "Vertical Profile"
			Case RatioMap
				PictureDescription = "Ratio Map"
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
				PictureDescription = ""
		End Select
	End Function
End Class
