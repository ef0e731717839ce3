''' <summary>
''' Assigns integer codes to the program's interview types and, in clsInterviewSteps below, to the
''' steps an interview is made of, so other code can store and compare a plain Integer. Both classes
''' hold only constants and need no instance. Interview codes run from 1 to 34 with 30 unused, and
''' InterviewIndicatorAndNormalScoreSemivariograms repeats the code of
''' GeostatisticalSimulationInterview, so a comparison against either matches both. Step codes run
''' from 1 to 48 with 24 unused. Codes are unique only within their own class: MapAlgebra is 31 as
''' an interview and 44 as a step, so callers must qualify it by class name.
''' </summary>
Public Class clsInterviewTypes

    ''' <summary>
    ''' Codes start at 1, so a zero Integer, the default of an unset field, matches no interview.
    ''' </summary>
    Public Const DataPlotInterview As Integer = 1
    Public Const ScreenByAnalysisInterview As Integer = 2
    Public Const PointRiskInterview As Integer = 3
    Public Const PointDoseInterview As Integer = 4
    Public Const OrdinaryCorrelationInterview As Integer = 5
    Public Const GridInterview As Integer = 6
    Public Const EstimationInterview As Integer = 7
    Public Const VarianceInterview As Integer = 8
    Public Const ProbabilityInterview As Integer = 9
    Public Const ContouredRiskInterview As Integer = 10
    Public Const DoseInterview As Integer = 11
    Public Const RemedialInterview As Integer = 12
    Public Const DrawGriddedModelInterview As Integer = 13
    Public Const DrawGeobayesianVariance As Integer = 14
    Public Const UpdateProbabilityInterview As Integer = 15
    Public Const UpdateGeobayesianVarianceInterview As Integer = 16
    Public Const CostBenefitPlotInterview As Integer = 17
    Public Const NewSampleInterview As Integer = 18
    Public Const EmptyPlotInterview As Integer = 19
    Public Const StaticRemedialInterview As Integer = 20
    Public Const StaticCostBenefitPlotInterview As Integer = 21
    Public Const LISAMapInteriew As Integer = 22
    Public Const ShowGalleryResultsInterview As Integer = 23
    Public Const MARSSIMAnalysisInterview As Integer = 24
    Public Const MARSSIMDetectElevatedAreaInterview As Integer = 25
    Public Const MARSSIMDefineElevatedAreaInterview As Integer = 26
    Public Const SetupMySite As Integer = 27
    Public Const GeostatisticalSimulationInterview As Integer = 28
    Public Const DrawElevationMap As Integer = 29
    ''' <summary>
    ''' The interview whose correlation step models the normal score and indicator semivariograms:
    ''' geostatistical simulation.
    ''' </summary>
    Public Const InterviewIndicatorAndNormalScoreSemivariograms As Integer = GeostatisticalSimulationInterview

    ''' <summary>
    ''' Values jump from 29 to 31 here; no constant in this class holds 30.
    ''' </summary>
    Public Const MapAlgebra As Integer = 31
    Public Const SmoothTheDataInterview As Integer = 32
    Public Const SumOfFractions As Integer = 33
    Public Const RatioMapInterview As Integer = 34
    ''' <summary>
    ''' Falls between the interview codes, which end at 34, and the constants from 37 on, so a value
    ''' below it is an interview code of this class and 36 is held by nothing.
    ''' </summary>
    Public Const NumberOfInterviews As Integer = 35

    ''' <summary>
    ''' Interviews the code compares with but this program does not have. The code fixes no
    ''' values; they run from 37 upward, above NumberOfInterviews, so none equals an interview or
    ''' another of these.
    ''' </summary>
    Public Const CrossValidateNormalScoreKDE As Integer = 37
    Public Const HighAndLow As Integer = 38
    Public Const Data_95_UCL As Integer = 39
    Public Const Full_Data_Review As Integer = 40
    Public Const Power_Curve As Integer = 41
    Public Const Estimate_Local As Integer = 42
    Public Const LocalMean_with_UCLStdDev As Integer = 43
    Public Const Estimation_Spatial_Distribution As Integer = 44
    Public Const Estimation_Confidence_Interval As Integer = 45
    Public Const Estimate_Local_Probabilistic As Integer = 46
    Public Const Estimation_Spatial_Uncertainty As Integer = 47
    Public Const Spatial_Average_w_Uncertainty As Integer = 48
    Public Const Multi_Layer_Sample_Design As Integer = 49
    ''' <summary>
    ''' Sample designs read through this class inside a With block of InterviewRequiresAnInterpolation
    ''' and compared with a sample design ID, so they carry the clsSampleDesigns values.
    ''' </summary>
    Public Const FinalIncrementalSamplingDesign As Integer = clsSampleDesigns.FinalIncrementalSamplingDesign
    ''' <summary>
    ''' Their values come from clsSampleDesigns, so nothing in this class keeps them apart from the
    ''' interview codes above.
    ''' </summary>
    Public Const FinalMediaSamplingDesign As Integer = clsSampleDesigns.FinalMediaSamplingDesign
    Public Const FinalMixOfVariographyAndAspatialDesign As Integer = clsSampleDesigns.FinalMixOfVariographyAndAspatialDesign

End Class

''' <summary>
''' Integer codes for the steps of an interview, built on the same pattern as clsInterviewTypes but
''' numbered independently of it.
''' </summary>
Public Class clsInterviewSteps

    'Revised Sept. 12, 2003

    'As per the new paradigm of linking steps with easy to understand functions
    Public Const ChooseData As Integer = 1
    Public Const DefineVerticalLayers As Integer = 2
    Public Const SetPolygons As Integer = 3
    Public Const Execute As Integer = 4
    Public Const FormatPicture As Integer = 5
    Public Const Document As Integer = 6
    Public Const DrawStoredModel As Integer = 7
    Public Const GetHumanHealthScenario As Integer = 8
    Public Const GetEcologicalRiskScenario As Integer = 9
    Public Const GetCustomAnalysisScenario As Integer = 10
    Public Const SetCorrelationModel As Integer = 11
    Public Const SetBlockDesign As Integer = 12
    Public Const SetSearchNeighborHood As Integer = 13
    Public Const ChooseInterpolationScheme As Integer = 14
    Public Const ChooseCostValues As Integer = 15
    Public Const ChooseSampleDesign As Integer = 16
    Public Const DummyForm As Integer = 17
    Public Const DrawUserDefinedModel As Integer = 18
    Public Const SetSoftDataSupport As Integer = 19
    Public Const EditData As Integer = 20
    Public Const SetGISLayers As Integer = 21
    Public Const DrawEmptyPlot As Integer = 22
    Public Const SetEmptyFileExtents As Integer = 23
    ''' <summary>
    ''' Step values go from 23 straight to 25; 24 belongs to no step.
    ''' </summary>
    Public Const SetupGeoBayesianModel As Integer = 25
    Public Const SetDecisionCriteria As Integer = 26
    Public Const CrossValidate As Integer = 27
    Public Const CrossCutting As Integer = 28

    Public Const SetLISAParameters As Integer = 29

    Public Const ShowGalleryResultsStep As Integer = 30
    Public Const SetMARSSIMSamplingParameters As Integer = 31
    Public Const SetThreeDViewerOptions As Integer = 32
    Public Const ViewMARSSIMDatabaseValue As Integer = 33
    Public Const SetEcologicalFramework As Integer = 34
    Public Const SetBackGround As Integer = 35
    Public Const SaveModelResult As Integer = 36
    Public Const ChooseSimulationScheme As Integer = 37
    Public Const ExportToFile As Integer = 38
    Public Const ChooseHelperAnalytes As Integer = 39
    Public Const AssessHelperAnalytes As Integer = 40
    Public Const EditUserDefinedModel As Integer = 41
    Public Const DrawElevationPlot As Integer = 42
    Public Const ElevationGridSpecs As Integer = 43

    Public Const MapAlgebra As Integer = 44
    Public Const PostProcessGeostatisticalSimulations As Integer = 45
    Public Const SmoothingDataParameters As Integer = 46
    Public Const SetDecisionThresholdType As Integer = 47
    Public Const ResultDocumentation As Integer = 48

    ''' <summary>
    ''' Equals the highest step code, ResultDocumentation, not the number of step constants: with 24
    ''' unused there are 47 of them, so a loop from 1 to NumberOfSteps passes a value no step holds.
    ''' </summary>
    Public Const NumberOfSteps As Integer = 48
End Class
