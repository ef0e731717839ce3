' Holds the settings and results of one remediation decision. These are the uncertainty band type
' and widths, per-chemical goals and post-remediation concentrations, block counts and volumes for
' each decision category, a density, and a decision goal. The totals and masses are computed on
' request from the public counters and the density. The decision goal is either a single value or
' the threshold of the layer that contains a given depth. The per-chemical arrays grow when
' written and read -999 where no value is held. Clone gives a copy whose arrays and costing object
' are separate from the original's.
Option Strict Off
Option Explicit On
Public Class clsRemedialDesign
	
	
	Public UncertaintyBandType As Integer 'This is the type of uncertainty band selected (either None, Intervals, or Percentile)
	Public LowerPercentileValue As Double
	Public UpperPercentileValue As Double
	Public LowerRemedialValue() As Double
	Public UpperRemedialValue() As Double
	Public CostingInformation As clsCostingClass
	
	'These variables are not controlled by the application but held so that information->copy statistics can be copied later without a call to the control scripts
	Private mlSelectedCustomCriteria() As Integer
	Private msSelectedCriteriaFieldName As String
	Private mdSelectedCriteriaValue As Double
	Private mdConcentrationBasedGoal() As Double
	Private mdProbabilisticThreshold As Double
	Private mlDecisionFrameworkScale As Integer
	Private mdTheDecisionGoal As Double
	Private mdPostRemediationConcentration() As Double
	''' <summary>
	''' The caller fills the public volumes and block counts. Every total and mass function below
	''' only adds or scales them.
	''' </summary>
	Public Volume_FailsCriteria As Double
	Public Volume_MightBeLessThanCriteria As Double
	Public Volume_MightBeMoreThanCriteria As Double
	Public Volume_PassesCriteria As Double
	Public Volume_Overburden As Double
	Public NumberOfBlocks_FailsCriteria As Double
	Public NumberOfBlocks_MightBeLessThanCriteria As Double
	Public NumberOfBlocks_MightBeMoreThanCriteria As Double
	Public NumberOfBlocks_PassesCriteria As Double
	Public NumberOfBlocks_Overburden As Double
	Public MakeDecisionsByDepthIfAppropriate As Boolean
	Private mdRemedialConfidenceLevel As Double
	Private msBenchmarkChoice As String
	Private mdBenchmarkValue As Double
	Private msDecisionGoalDescription As String
	Private mdDensity As Double
	Private mbCalculateOverBurden As Boolean
	Private mdBenchingAngle As Double
	
	'The depth variable thresholds are populated when the dataset is so-called stratigraphic and the number of layers is the
	' same as the number of depth variable thresholds
	Public DepthVariableThresholds() As Double
	Public UseDepthVariableThresholds As Boolean
	
	'Also store the SINGLE  goal for the decision framework
	Public TheSingleDecisionGoal As Double
	Public NumberOfPOintsExceedingScreen As Integer
	''' <summary>
	''' Supplies the band type codes compared in UncertaintyTypeDescription. Clone leaves this
	''' object shared between the copy and the original.
	''' </summary>
	Private mclsSADAConstants As New clsSADAConstants
	
	''' <summary>
	''' The uncertainty band types (UncertaintyBandType) by the way each splits the blocks: value
	''' intervals around the decision goal, percentile (probability) intervals, or no band, where a
	''' block is either contaminated or background.
	''' </summary>
	Public Enum g_When_Using
		Contaminated_Background = clsSADAConstants.NoBandType
		Criteria_Confidence_DecisionGoal = clsSADAConstants.IntervalBandType
		Criteria_Probability = clsSADAConstants.PercentileBandType
	End Enum
	
	''' <summary>
	''' The decision framework scales (DecisionFrameworkScale), the clsGeospatialConstants codes.
	''' </summary>
	Public Enum g_When_DecisionFrameworkScale_Options
		Block = clsGeospatialConstants.BlockScale
		Site = clsGeospatialConstants.SiteScale
	End Enum
	
	''' <summary>
	''' A copy with its own arrays and costing information.
	''' </summary>
	Public Function Clone() As clsRemedialDesign
		Dim lclsRemedialDesign As clsRemedialDesign
		' MemberwiseClone copies every field, but array and object fields still point at the
		' original's data. The lines below replace them with their own copies, and any other
		' reference fields stay shared.
		lclsRemedialDesign = CType(MemberwiseClone(), clsRemedialDesign)
		With lclsRemedialDesign
			If Not LowerRemedialValue Is Nothing Then .LowerRemedialValue = LowerRemedialValue.Clone
			If Not UpperRemedialValue Is Nothing Then .UpperRemedialValue = UpperRemedialValue.Clone
			If Not mlSelectedCustomCriteria Is Nothing Then .mlSelectedCustomCriteria = mlSelectedCustomCriteria.Clone
			If Not mdConcentrationBasedGoal Is Nothing Then .mdConcentrationBasedGoal = mdConcentrationBasedGoal.Clone
			If Not mdPostRemediationConcentration Is Nothing Then .mdPostRemediationConcentration = mdPostRemediationConcentration.Clone
			If Not DepthVariableThresholds Is Nothing Then .DepthVariableThresholds = DepthVariableThresholds.Clone
			If Not CostingInformation Is Nothing Then .CostingInformation = CostingInformation.Clone
		End With
		Clone = lclsRemedialDesign
	End Function
	
	
	Public Function TotalNumberOfBlocksToRemove() As Integer
		
		' Removal counts the blocks that fail, might be below the criteria, or are overburden.
		' Blocks that might be above the criteria or that pass are not included. The Double sum is
		' converted to Integer on return, which rounds any fraction and throws above
		' Integer.MaxValue.
		TotalNumberOfBlocksToRemove = NumberOfBlocks_FailsCriteria + NumberOfBlocks_MightBeLessThanCriteria + NumberOfBlocks_Overburden
		
	End Function
	Public Function TotalNumberOfContaminatedBlocksToRemove() As Integer

		' This is the same sum as above without the overburden blocks.
		TotalNumberOfContaminatedBlocksToRemove = NumberOfBlocks_FailsCriteria + NumberOfBlocks_MightBeLessThanCriteria
		
	End Function
	
	Public Function TotalVolumeOfContaminatedBlocksToRemove() As Double
		
		TotalVolumeOfContaminatedBlocksToRemove = Volume_FailsCriteria + Volume_MightBeLessThanCriteria
		
	End Function
	Public Function TotalVolumeToRemove() As Double
		
		' Contaminated volume plus overburden. For example, volumes of 100, 20 and 30 give 150.
		TotalVolumeToRemove = Volume_FailsCriteria + Volume_MightBeLessThanCriteria + Volume_Overburden
		
	End Function
	
	Public Property BenchingAngle() As Double
		Get
			BenchingAngle = mdBenchingAngle
		End Get
		Set(ByVal Value As Double)
			mdBenchingAngle = Value
		End Set
	End Property
	
	Public Property BenchmarkChoice() As String
		Get
			BenchmarkChoice = msBenchmarkChoice
		End Get
		Set(ByVal Value As String)
			msBenchmarkChoice = Value
		End Set
	End Property
	
	Public Property BenchmarkValue() As Double
		Get
			BenchmarkValue = mdBenchmarkValue
		End Get
		Set(ByVal Value As Double)
			mdBenchmarkValue = Value
		End Set
	End Property
	
	Public Property CalculateOverBurden() As Boolean
		Get
			CalculateOverBurden = mbCalculateOverBurden
		End Get
		Set(ByVal Value As Boolean)
			mbCalculateOverBurden = Value
		End Set
	End Property
	
	Default Public Property ConcentrationBasedGoal(ByVal alChemicalID As Integer) As Double
		Get
			
			' The array starts as Nothing and grows only when written. The preset -999 is returned
			' whenever the array is missing or the index is outside it, because the error is
			' swallowed.
			ConcentrationBasedGoal = -999.0#
			On Error Resume Next
			ConcentrationBasedGoal = mdConcentrationBasedGoal(alChemicalID)
			
		End Get
		Set(ByVal Value As Double)
			
			Dim llDimension As Integer
			
			On Error Resume Next
			' The array grows to exactly alChemicalID as its upper bound. With bound 2, writing
			' chemical 5 gives 0..5, and entries 3 and 4 then hold 0, not -999. A write that still
			' fails is silently dropped.
			If alChemicalID > UBound(mdConcentrationBasedGoal) Then
				llDimension = alChemicalID
				ReDim Preserve mdConcentrationBasedGoal(llDimension)
			End If
			mdConcentrationBasedGoal(alChemicalID) = Value
			
		End Set
	End Property
	
	''' <summary>
	''' The cutoff of chemical alChemicalID, its ConcentrationBasedGoal.
	''' </summary>
	Public Property Cutoff(ByVal alChemicalID As Integer) As Double
		Get
			Cutoff = ConcentrationBasedGoal(alChemicalID)
		End Get
		Set(ByVal Value As Double)
			ConcentrationBasedGoal(alChemicalID) = Value
		End Set
	End Property
	
	Public Property DecisionFrameworkScale() As Integer
		Get
			DecisionFrameworkScale = mlDecisionFrameworkScale
		End Get
		Set(ByVal Value As Integer)
			mlDecisionFrameworkScale = Value
		End Set
	End Property
	
	Public Property DecisionGoalDescription() As String
		Get
			DecisionGoalDescription = msDecisionGoalDescription
		End Get
		Set(ByVal Value As String)
			msDecisionGoalDescription = Value
		End Set
	End Property
	
	Public Property Density() As Double
		Get
			Density = mdDensity
		End Get
		Set(ByVal Value As Double)
			mdDensity = Value
		End Set
	End Property
	
	Public Function Mass_FailsCriteria() As Double
		
		' Every mass is the volume times mdDensity. The density starts at 1, so the masses equal
		' the volumes until it is set.
		Mass_FailsCriteria = Volume_FailsCriteria * mdDensity
		
	End Function
	
	Public Function Mass_MightBeBelowCriteria() As Double
		
		Mass_MightBeBelowCriteria = Volume_MightBeLessThanCriteria * mdDensity
		
	End Function
	
	Public Function Mass_MightBeAboveCriteria() As Double
		
		Mass_MightBeAboveCriteria = Volume_MightBeMoreThanCriteria * mdDensity
		
	End Function
	
	Public Function Mass_PassesCriteria() As Double
		
		Mass_PassesCriteria = Volume_PassesCriteria * mdDensity
		
	End Function
	
	Public Function TotalContaminantedMassToRemove() As Double
		
		' Sums the two contaminated masses, so it equals TotalVolumeOfContaminatedBlocksToRemove
		' times the density.
		TotalContaminantedMassToRemove = Mass_FailsCriteria + Mass_MightBeBelowCriteria
		
	End Function
	
	Public Property PostRemediationConcentration(ByVal alChemicalID As Integer) As Double
		Get
			PostRemediationConcentration = -999.0#
			On Error Resume Next
			' This uses the same -999 fallback and growth rule as ConcentrationBasedGoal.
			PostRemediationConcentration = mdPostRemediationConcentration(alChemicalID)
		End Get
		Set(ByVal Value As Double)
			
			Dim llDimension As Integer
			
			On Error Resume Next
			If alChemicalID > UBound(mdPostRemediationConcentration) Then
				llDimension = alChemicalID
				ReDim Preserve mdPostRemediationConcentration(llDimension)
			End If
			mdPostRemediationConcentration(alChemicalID) = Value
			
		End Set
	End Property
	
	Public Property ProbabilisticThreshold() As Double
		Get
			ProbabilisticThreshold = mdProbabilisticThreshold
		End Get
		Set(ByVal Value As Double)
			mdProbabilisticThreshold = Value
		End Set
	End Property
	
	Public Property SelectedCriteriaFieldName() As String
		Get
			SelectedCriteriaFieldName = msSelectedCriteriaFieldName
		End Get
		Set(ByVal Value As String)
			msSelectedCriteriaFieldName = Value
		End Set
	End Property
	
	Public Property SelectedCriteriaValue() As Double
		Get
			SelectedCriteriaValue = mdSelectedCriteriaValue
		End Get
		Set(ByVal Value As Double)
			mdSelectedCriteriaValue = Value
		End Set
	End Property
	
	Public Property SelectedCustomCriteria(ByVal alAnalysisType As Integer) As Integer
		Get
			
			SelectedCustomCriteria = -999
			On Error Resume Next
			' Analysis types with no stored value read -999, just as missing chemicals do above.
			SelectedCustomCriteria = mlSelectedCustomCriteria(alAnalysisType)
			
		End Get
		Set(ByVal Value As Integer)
			
			Dim llDimension As Integer
			
			On Error Resume Next
			If alAnalysisType > UBound(mlSelectedCustomCriteria) Then
				llDimension = alAnalysisType
				ReDim Preserve mlSelectedCustomCriteria(llDimension)
			End If
			mlSelectedCustomCriteria(alAnalysisType) = Value
			
		End Set
	End Property
	
	'2008 new code calculates the appropriate thresholds
	Public Function TheDecisionGoal(ByRef alLocationInGridArray As Integer, ByRef aclsGridDefinition As clsGridDefinition, ByRef acolLayers As colLayer, ByRef adMissingValue As Double) As Double
		
		Dim ldZ As Double
		' When depth thresholds are used, the grid location is turned into a Z value through the
		' grid definition and passed to the depth overload. Otherwise both overloads return
		' TheSingleDecisionGoal.
		If UseDepthVariableThresholds = True Then
			
			ldZ = aclsGridDefinition.ZValueGivenArrayLocation(alLocationInGridArray, acolLayers, adMissingValue)
			
			TheDecisionGoal = TheDecisionGoal(ldZ, acolLayers)
		Else
			TheDecisionGoal = TheSingleDecisionGoal
		End If
		
	End Function
	Public Function TheDecisionGoal(ByRef adZ As Double, ByRef acolLayers As colLayer) As Double
		
		Dim aclsTestLayer As clsLayer
		
		If UseDepthVariableThresholds = True Then
			' The goal comes from the DecisionThreshold of the layer that contains adZ. A depth
			' outside every layer returns 10^20.
			aclsTestLayer = acolLayers.LayerWherePointIsFound(adZ)
			If aclsTestLayer Is Nothing Then
				TheDecisionGoal = 10 ^ 20
			Else
				TheDecisionGoal = aclsTestLayer.DecisionThreshold
			End If
		Else
			TheDecisionGoal = TheSingleDecisionGoal
		End If
		
	End Function
	
	Private Sub Class_Initialize_Renamed()
		' The band widths start at 0.25 each, the density at 1, and the benching angle at -999 to
		' mark it as not set. The per-chemical arrays stay Nothing until their first write.
		mdDensity = 1#
		mdBenchingAngle = -999.0#
		LowerPercentileValue = 0.25
		UpperPercentileValue = 0.25
	End Sub
	Public Sub New()
		MyBase.New()
		CostingInformation = New clsCostingClass
		MakeDecisionsByDepthIfAppropriate = False
		UseDepthVariableThresholds = False
		Class_Initialize_Renamed()
	End Sub
	
	Public Function UncertaintyTypeDescription(ByRef alChemicalID As Integer) As String
		
		' A band type matching none of the three cases returns Nothing. With upper 5 and lower 2,
		' the interval case gives "Value Intervals (+5/-2)". It reads the per-chemical remedial
		' arrays without an error handler, so it throws if they are unset or too short for
		' alChemicalID.
		Select Case UncertaintyBandType
			
			Case mclsSADAConstants.IntervalBandType
				UncertaintyTypeDescription = "Value Intervals (" & "+" & UpperRemedialValue(alChemicalID) & "/-" & LowerRemedialValue(alChemicalID) & ")"
				
			Case mclsSADAConstants.PercentileBandType
				' The percentile case uses the two scalar widths, so a new object reads
				' "Uncertainty Intervals (+0.25/-0.25)".
				UncertaintyTypeDescription = "Uncertainty Intervals (" & "+" & UpperPercentileValue & "/-" & LowerPercentileValue & ")"
				
			Case mclsSADAConstants.NoBandType
				UncertaintyTypeDescription = "None"
				
		End Select
		
	End Function
End Class
