Option Strict Off
Option Explicit On
''' <summary>
''' Shared numeric codes for the mapping choices. A code is unique only within its own group; 0, 1
''' and 2 recur across groups, so a stored value has meaning only together with the setting it
''' belongs to.
''' </summary>
Public Class clsGeospatialConstants
  Public Const Vert_Ave_StartAtSurface As Integer = 0
  Public Const Vert_Ave_StartAtTopOfBorehole As Integer = 1
  Public Const Vert_Ave_UnIncludedSmoothed As Integer = 0
  Public Const Vert_Ave_UnIncludedDropped As Integer = 1
  Public Const Vert_Ave_UnIncludedPreserved As Integer = 2
  Public Const Vert_Ave_DataOnBothSides As Integer = 0
  Public Const Vert_Ave_DataOnOneSide As Integer = 1
  Public Const MapAlgebra_NoFunction As Integer = 0
  Public Const MapAlgebra_OneMapFunction As Integer = 1
  Public Const MapAlgebra_TwoMapFunction As Integer = 2
  Public Const Remedial_NoUncertaintyBands As Integer = 0
  Public Const Remedial_ConcentrationBands As Integer = 1
  Public Const Remedial_PercentileBands As Integer = 2
  Public Const SimulationTemporaryResultName As String = "TemporarySimulation"
  ''' <summary>
  ''' The minimum and maximum options share the codes 0 (data value) and 1 (custom value). Compare a
  ''' minimum option only with the minimum pair, and a maximum option only with the maximum pair.
  ''' </summary>
  Public Const UseMinimumDataValueForSimulation As Integer = 0
  Public Const UseMaximumDataValueForSimulation As Integer = 0
  Public Const UseCustomMinimumDataValueForSimulation As Integer = 1
  Public Const UseCustomMaximumDataValueForSimulation As Integer = 1
  Public Const UseLinearInterpolationForSimulation As Integer = 0
  Public Const UsePowerModelForSimulation As Integer = 1
  Public Const UseTabulatedApproachForSimulation As Integer = 2
  Public Const UseHyperbolicModelForSimulation As Integer = 3
  ''' <summary>
  ''' No estimation code is 0, which is why GSLIBEstimationOption can map an unset option to 0.
  ''' </summary>
  Public Const MeanKriging As Integer = 1
  Public Const PercentileKriging As Integer = 2
  Public Const IKParameterETypeEstimate As Integer = 1
  Public Const IKParameterProbabilityOfExceedingAFixedCutoff As Integer = 2
  Public Const IKParameterCutoffWhereCDFProbabilityIsReached As Integer = 3
  Public Const StandardVariogram As Integer = 0
  Public Const CrossVariogram As Integer = 1
  Public Const SphericalModel As Integer = 1
  Public Const ExponentialModel As Integer = 2
  Public Const GaussianModel As Integer = 3

  Public Const NoCorrelationModel As Integer = 0
  Public Const SemiVariogramTransformNone As Integer = 0
  Public Const SemiVariogramTransformNormalScore As Integer = 1
  Public Const SemiVariogramTransformIndicator As Integer = 2
  Public Const SemiVariogramTransformZeroMeanUnitVariance As Integer = 3
  ''' <summary>
  ''' These share their values with TopOfLayer, MiddleOfLayer and BottomOfLayer below, so either set
  ''' compares equally against the same stored choice.
  ''' </summary>
  Public Const InterpolateTheTopOfTheLayer As Integer = 0
  Public Const InterpolatetheMiddleOfTheLayer As Integer = 1
  Public Const InterpolateTheBottomOfTheLayer As Integer = 2
  Public Const UseMoransI As Integer = 1
  Public Const UseRipleysK As Integer = 2
  Public Const UseGearysC As Integer = 3
  Public Const UseMoransIProduct As Integer = 4
  Public Const UseGearysCProduct As Integer = 5
  Public Const FirstModelColumn As Integer = 1
  Public Const SecondModelColumn As Integer = 2
  Public Const VariographyMajorDirection As Integer = 1
  Public Const VariographyMinorDirection As Integer = 2
  Public Const NoInterpolation As Integer = 0
  Public Const NearestNeighbor As Integer = 1
  Public Const InverseDistance As Integer = 2
  Public Const Ordinarykriging As Integer = 3
  Public Const IndicatorKriging As Integer = 4
  Public Const NaturalNeighbor As Integer = 5
  Public Const UseStoredResult As Integer = 6
  Public Const GaussianSimulation As Integer = 7
  Public Const IndicatorSimulation As Integer = 8
  Public Const Cokriging As Integer = 9
  Public Const IndicatorCokriging As Integer = 10
  Public Const MarkovBayes As Integer = 11
  Public Const GeoBayesianUpdate As Integer = 12
  ''' <summary>
  ''' This equals the highest scheme code, GeoBayesianUpdate, not the number of codes, which is 13
  ''' when NoInterpolation is counted. Adding a scheme means raising it.
  ''' </summary>
  Public Const NumberOfSpatialModels As Integer = 12

  Public Const Cokriging_IntrinsicModel As Integer = 0
  Public Const Cokriging_LinearModel As Integer = 1
  Public Const Cokriging_MarkovModel1 As Integer = 2
  Public Const Cokriging_MarkovModel2 As Integer = 3
  Public Const Cokriging_NoDataTransform As Integer = 0
  Public Const Cokriging_UnitDataTransform As Integer = 1
  Public Const IntrinsicModel_UsePrimary As Integer = 0
  Public Const IntrinsicModel_UseSecondary As Integer = 1
  Public Const MajorOnly As Integer = 0 'Used to specify which ellipse anisotropy axis is to be searched along
  Public Const MinorOnly As Integer = 1 'Used to specify which ellipse anisotropy axis is to be searched along
  Public Const MajorAndMinor As Integer = 2 'Used to specify which ellipse anisotropy axis is to be searched along
  Public Const NeitherVariographyDirection As Integer = 3 'Used to specify which ellipse anisotropy axis is to be searched along
  Public Const BlockFailsThresholdValue As Integer = 1 'Used to specify the LISA activity colors
  Public Const BlockIsOnlyPartOfOverburden As Integer = 2 'Used to specify the LISA activity colors
  Public Const BlockIsClean As Integer = 3 'Used to specify the LISA activity colors
  Public Const BlockMightBeAboveThreshold As Integer = 4 'Used to specify the LISA activity colors
  Public Const BlockMightBeBelowThreshold As Integer = 5 'Used to specify the LISA activity colors
  Public Const GridSpecBySize As Integer = 0 'Used to specify Grid cell size
  Public Const GridSpecByNumber As Integer = 1 'Used to specify Grid cell size
  Public Const TopOfLayer As Integer = 0 'Used to specify the vertical location in a soil horizon that a spatial interpolation or simulation should find results
  Public Const MiddleOfLayer As Integer = 1 'Used to specify the vertical location in a soil horizon that a spatial interpolation or simulation should find results
  Public Const BottomOfLayer As Integer = 2 'Used to specify the vertical location in a soil horizon that a spatial interpolation or simulation should find results
  Public Const BlockScale As Integer = 1 'Used to specify which average type covariance needs to be built and stored
  Public Const SiteScale As Integer = 2 'Used to specify which average type covariance needs to be built and stored
  Public Const SiteBlockScale As Integer = 3 'Used to specify which average type covariance needs to be built and stored
  Public Const MaximumNumberOfIndicatorTransforms As Integer = 10 'This is the number of transforms that must be performed using indicator kriging (the smaller of the ten largest values of the experiences
  'cdf for a particular chemical, or all the unique values of the experiences cdf with a cap at 10
  Public Const TotalNumberOfPossibleTransforms As Integer = 12
  ''' <summary>
  ''' Offsets 1 to 10 are the only ones free between this slot and NormalScore at 11, which matches
  ''' the cap of 10 indicator transforms. MeanZero at 12 equals TotalNumberOfPossibleTransforms, the
  ''' highest offset.
  ''' </summary>
  Public Const OrdinaryCorrelationDataPosition As Integer = 0 'This is the Correlogram transform offset that should be used to store any ordinary Correlogram for a particular chemical per unit of spatial lag separation
  Public Const NormalScoreTransformDataPosition As Integer = 11 'This is the Normal_Score transform offset that should be used to store any normal score transform
  Public Const MeanZeroUnitVarianceTransformPosition As Integer = 12 'This is the offset that should be used to store any Mean_Zero_Unit_Variance Correlogram for a particular chemical per unit of spatial lag separation
  Public Const SnapToCurrentDataOnly As Integer = 0
  Public Const SnapToAllData As Integer = 1
  ''' <summary>
  ''' Transforms and simulations of the correlation-modeling cutoff list. The transforms are the
  ''' offsets where their variograms are stored (NormalScoreTransformDataPosition,
  ''' MeanZeroUnitVarianceTransformPosition); the two simulation choices are the Gaussian and
  ''' indicator simulation scheme codes.
  ''' </summary>
  Public Enum SimulationParameters
    TRANSFORM_AND_SIMULATE_NS = GaussianSimulation
    TRANSFORM_AND_SIMULATE_IND_KRIG = IndicatorSimulation
    NORMAL_SCORE_TRANSFORM = NormalScoreTransformDataPosition
    UNIT_TRANSFORM = MeanZeroUnitVarianceTransformPosition
  End Enum
  ''' <summary>
  ''' Estimation choices compared with the selected interpolation scheme: the scheme codes of
  ''' ordinary kriging, indicator kriging, cokriging, indicator cokriging and Markov-Bayes (the
  ''' indicator cokriging with soft data). The code fixes no values.
  ''' </summary>
  Public Enum EstimationParameters
    ESTIMATE_UK = Ordinarykriging
    ESTIMATE_IC_KRIGING = IndicatorKriging
    ESTIMATE_COKRIG = Cokriging
    ESTIMATE_IC_COK = IndicatorCokriging
    ESTIMATE_INDICATOR_COK = MarkovBayes
  End Enum
  ''' <summary>
  ''' Schemes for the temp.dat layout in modContouring: the scheme codes of the same methods.
  ''' Lognormal kriging is no scheme of this program and takes a code no scheme has.
  ''' </summary>
  Public Enum GeospatialTypeDefinitions
    SADAIDWMI_DEFAULT = InverseDistance
    OrdinaryKriging = clsGeospatialConstants.Ordinarykriging
    SgsimmGaussianSimulation = GaussianSimulation
    CokrigingGeostatistics = Cokriging
    LognormalKriging = 101
  End Enum
  ''' <summary>
  ''' Tail options written to sgsim.par: the program's option codes (UseLinearInterpolation 0,
  ''' UsePowerModel 1, UseHyperbolicModel 3) plus one, the numbering of the simulation program's
  ''' tail options (1 linear, 2 power, 4 hyperbolic).
  ''' </summary>
  Public Enum SimulationLowerTailDefinitions
    ZEqZmin = UseLinearInterpolationForSimulation + 1
    ZEqZminExpZee = UsePowerModelForSimulation + 1
  End Enum
  Public Enum SimulationUpperTailDefinitions
    ZEqZmax = UseLinearInterpolationForSimulation + 1
    ZEqZmaxExpZee = UsePowerModelForSimulation + 1
    ZEqZmaxZLEEqZ1WithProbUser = UseHyperbolicModelForSimulation + 1
  End Enum
  ''' <summary>
  ''' Spatial models the simulation checks compare with the chosen model: the independent random
  ''' field (checked against the normal score model) is Gaussian simulation and the indicator random
  ''' field indicator simulation, the simulations the simulation step offers; direct cokriging is
  ''' the cokriging scheme the interpolation step passes. The others are no scheme of this program
  ''' and take codes no scheme has.
  ''' </summary>
  Public Const SimpleRandomFieldSimulation As Integer = 101
  Public Const IndependentRandomField As Integer = GaussianSimulation
  Public Const LocalMeanRandomnFieldSimulation As Integer = 103
  Public Const IndicatorRandomFieldSimulation As Integer = IndicatorSimulation
  Public Const ProbabilityFieldSimulation As Integer = 105
  Public Const DirectCokriging As Integer = Cokriging
  Public Const ElipticalTurningBands2003 As Integer = 107
  Public Const ElipticalPlusSePTurningBands2003 As Integer = 108
  ''' <summary>
  ''' Interpolation choices that enable the helper-data search entries. No scheme of this program
  ''' is either, so they take codes no scheme has.
  ''' </summary>
  Public Const ClosestPoint As Integer = 109
  Public Const RegresssionKrige As Integer = 110
  ''' <summary>
  ''' Cokriging model options compared with the selected option, as the correlation check treats
  ''' them: the linear model of coregionalization with the intrinsic variable's model alone is the
  ''' intrinsic option, the full coregionalization (every pair's model) the linear option, and the
  ''' two Markov models take their Cokriging_* codes; normal score cokriging is no option here.
  ''' </summary>
  Public Const LinearModelOfCoRegionalization As Integer = Cokriging_IntrinsicModel
  Public Const SimpleFullMarkovModel As Integer = Cokriging_MarkovModel1
  Public Const SimpleFullMarkovModelUsingClassicalCrossVariogram As Integer = Cokriging_MarkovModel2
  Public Const FullCoRegionalization As Integer = Cokriging_LinearModel
  Public Const NormalScoreCoKriging As Integer = 102
  ''' <summary>
  ''' The cokriging data transform that leaves the data as they are.
  ''' </summary>
  Public Const ESTIMATE_COK_NODATA_TRANSFORM As Integer = Cokriging_NoDataTransform
  ''' <summary>
  ''' Cutoff values frmIndicatorCutoffEditor refuses, as its messages name them: -1e+20 (also the
  ''' value a new cutoff starts at) and -999.
  ''' </summary>
  Public Const NWS_UNDEF_REAL8 As Double = -1.0E+20
  Public Const NWS_DEF_INT As Double = -999
  ''' <summary>
  ''' An instance field, not a constant like the rest. Each instance carries its own copy, and it
  ''' can be reassigned.
  ''' </summary>
  Public DefaultRoseParameterKey As String = "defaultrosekey"

End Class
