Option Strict Off
Option Explicit On
''' <summary>
''' Settings for one mapping run. A field holding SADAConstants.MissingParameterValue has not been
''' given a value. EraseAllParameters puts most fields in that state, and New then fills in a few
''' defaults.
''' </summary>
Public Class clsGeospatialParameters


  ''' <summary>
  ''' Field initializers run before the constructor body, so this object exists when New calls
  ''' EraseAllParameters. EraseAllParameters reads the missing-value marker from it.
  ''' </summary>
  Public SADAConstants As New clsSADAConstants


  Public IntrinsicModelVariable As Double 'Variance between two random variables separated by no distance
  Public MarkovBayesCutoffValue As Double 'NRC Criteria Used to flag MarkovBayes Indicator Data If Any X Value In Neighborhood <NRCCUTOFF
  Public CokrigingModelOption As Integer 'This constant is used to indicate which particular map algebra formula the user wants to use to customize their analysis
  Public CokrigingDataTransformOption As Integer 'This constant should be used to indicate which data transform the user wants to use in their Cokriging analysis
  Private mclsBivariateAssessment As clsBivariateAssessment
  Private msCoAnalyteNames() As String 'These matrices should store all the co-analyte info
  Private mdSpatialToleranceForCovariates As Double
  Private mlNumberOfSuccessfulGeostatisticalSimulations As Integer
  Private mlCoAnalytes() As Integer
  Private mclsStoredSimpleModel As clsSimpleSpatialModelResult
  Private mclsStoredSimulation As clsSimulationResult
  Public HighestPermittedSimulatedValue As Double
  Public LowestPermittedSimulatedValue As Double
  Public NearestNeighborExaggerations As clsPoint
  Private mlStoredSimpleModelChemicalID As Integer
  Private msStoredSimpleModelName As String
  Private msStoredSimulationResultName As String
  Private mlNumberOfRequestedGeostatisticalSimulations As Integer
  Private mlOctant As Integer = 0 'Under the octant search, this local integer is what stores the octant number
  Private mlChosenSimulationScheme As Integer 'Simulation scheme for spatial field generator (sequential, direct, etc.)
  Private mlChosenInterpolationScheme As Integer 'Interpolation scheme for spatial field generator (inverse distance, kriging, etc.)
  Private mdInverseDistancePower As Double 'If inverse distance is chosen as the interpolator, this is the inverse distance nth power factor
  Private mdVerticalSearchAnisotropy As Double 'Standard anisotropy ratio for search ellipse
  Private mdHorizontalSearchAnisotropy As Double 'Standard anisotropy ratio for search ellipse
  Private mdRotationAngleAboutMajorAxis As Double 'Standard anisotropy ratio for search ellipse
  Private mdMajorAxisVerticalSearchAngle As Double 'Standard anisotropy ratio for search ellipse
  Private mdMajorAxisHorizontalSearchAngle As Double 'Standard anisotropy ratio for search ellipse
  Private mdVerticalSearchRadius As Double 'Standard anisotropy vertical and horizontal search radius specifications
  Private mdSearchRadiusAlongMinorAxis As Double 'Standard anisotropy vertical and horizontal search radius specifications
  Private mdSearchRadiusAlongMajorAxis As Double 'Standard anisotropy vertical and horizontal search radius specifications
  ''' <summary>
  ''' The 2 and 20 given here do not last. New calls EraseAllParameters, which sets both counts to
  ''' the missing-value marker, and New does not set them again.
  ''' </summary>
  Private mlMinimumData As Integer = 2 'The smallest number of nearest neighbor uncoming geostatistical interpolation should look for to inform any particular node
  Private mlMaximumData As Integer = 20 'The largest number of nearest neighbor uncoming geostatistical interpolation should look for to inform any particular node
  Public MinimumNumberOfHelperData As Integer = 0 'If this parameter is not zero, then no point in the grid will be interpolated or simulated that has fewer than this number of neighbors within a search cell
  Public MaximumNumberOfHelperData As Integer = 20 'If this parameter is not zero, then no point in the grid will be interpolated or simulated that has more than this number of neighbors within a search cell
  Private mcolLayers As colLayer 'All this information pertains to spatially distributed concentration data
  Private mclsGridDefinition As clsGridDefinition 'This is a definition of the grid which will house the results of geospatial interpolation or simulation
  Private mdLISASearchRadius As Double 'Search radius that all the statistics generators will use in the construction of statistical significance maps
  Private mlLISAModelChoice As Integer 'Formula used to calculate Morans I statistic
  Private mclsSampleGridDefinition As clsGridDefinition
  Private mlEstimationOption As Integer 'Current parameters used to define the geostatistical estimation salient properties
  Private mdEstimationPercentile As Double 'Current parameters used to define the geostatistical estimation salient properties
  Private mlLowerTailSimulationOption As Integer
  Private mlMiddleSimulationOption As Integer
  Private mlUpperTailSimulationOption As Integer
  Private mdLowerTailSimulationParameter As Double 'Current parameters used to define the geostatistical simulation salient properties
  Private mdMiddleSimulationParameter As Double 'Current parameters used to define the geostatistical simulation salient properties
  Private mdUpperTailSimulationParameter As Double 'Current parameters used to define the geostatistical simulation salient properties
  Private mlMinimumDataSimulationOption As Integer
  Private mlMaximumDataSimulationOption As Integer
  Private mdMinimumDataSimulationValue As Double
  Private mdMaximumDataSimulationValue As Double
  Private mlNumberOfSimulatedNodesToUse As Integer
  Private mlNumberOfCoAnalytes As Integer
  Private mlCoAnalyteUnderAssessment As Integer
  Public MaximumContiguousVolume As Double
  Public MapAlgebra As New clsMapAlgebraInformation

  ''' <summary>
  ''' Erase first, then set defaults. In the reverse order the erase would set the defaults below
  ''' back to the marker.
  ''' </summary>
  Public Sub New()
    Call EraseAllParameters()

    IntrinsicModelVariable = 0
    CokrigingDataTransformOption = clsGeospatialConstants.Cokriging_UnitDataTransform
    CokrigingModelOption = clsGeospatialConstants.Cokriging_IntrinsicModel
    mclsBivariateAssessment = New clsBivariateAssessment
    mlLISAModelChoice = clsGeospatialConstants.UseMoransI
    mlEstimationOption = clsGeospatialConstants.MeanKriging
    mlLowerTailSimulationOption = clsGeospatialConstants.UseLinearInterpolationForSimulation
    mlMiddleSimulationOption = clsGeospatialConstants.UseLinearInterpolationForSimulation
    mlUpperTailSimulationOption = clsGeospatialConstants.UseLinearInterpolationForSimulation
    mlMinimumDataSimulationOption = clsGeospatialConstants.UseMinimumDataValueForSimulation
    mlMaximumDataSimulationOption = clsGeospatialConstants.UseMaximumDataValueForSimulation
    mlChosenInterpolationScheme = clsGeospatialConstants.NearestNeighbor
    mlChosenSimulationScheme = clsGeospatialConstants.IndicatorSimulation
    MaximumContiguousVolume = 0
    ' Both bounds start as the missing-value marker. EraseAllParameters does not touch them, so a
    ' later reset keeps whatever was set here or since.
    HighestPermittedSimulatedValue = SADAConstants.MissingParameterValue
    LowestPermittedSimulatedValue = SADAConstants.MissingParameterValue
    ' Factors of 1 on all three axes. EraseAllParameters does not reset these either.
    NearestNeighborExaggerations = New clsPoint
    NearestNeighborExaggerations.X = 1
    NearestNeighborExaggerations.Y = 1
    NearestNeighborExaggerations.Z = 1
  End Sub

  ''' <summary>
  ''' Returns the settings to the unset state. The grids, layers, stored results and bivariate
  ''' assessment are replaced with new objects, so callers still holding the old ones keep them
  ''' unchanged. Left as they are: co-analyte names, list and count, spatial tolerance, cokriging
  ''' options, the intrinsic model value, the Markov-Bayes cutoff, permitted simulated bounds,
  ''' exaggerations, helper data counts, maximum contiguous volume, map algebra and the stored model
  ''' chemical ID.
  ''' </summary>
  Public Sub EraseAllParameters()
    Dim lBlank As Integer
    ' The marker is held in an Integer, so every field below, the Double ones included, receives
    ' it as a whole number.
    lBlank = SADAConstants.MissingParameterValue
    mclsBivariateAssessment = New clsBivariateAssessment
    mlOctant = 0
    mlCoAnalyteUnderAssessment = 0
    mclsGridDefinition = New clsGridDefinition
    ' The sample grid is replaced, but unlike the main grid its fields are not set to the marker.
    mclsSampleGridDefinition = New clsGridDefinition
    mlNumberOfSuccessfulGeostatisticalSimulations = 0
    mclsStoredSimpleModel = New clsSimpleSpatialModelResult
    mclsStoredSimulation = New clsSimulationResult
    msStoredSimpleModelName = ""
    msStoredSimulationResultName = ""
    mlNumberOfRequestedGeostatisticalSimulations = 0
    mlChosenSimulationScheme = lBlank
    mlChosenInterpolationScheme = lBlank
    mdInverseDistancePower = lBlank
    mdVerticalSearchAnisotropy = lBlank
    mdHorizontalSearchAnisotropy = lBlank
    mdRotationAngleAboutMajorAxis = lBlank
    mdMajorAxisVerticalSearchAngle = lBlank
    mdMajorAxisHorizontalSearchAngle = lBlank
    mdVerticalSearchRadius = lBlank
    mdSearchRadiusAlongMinorAxis = lBlank
    mdSearchRadiusAlongMajorAxis = lBlank
    mlMinimumData = lBlank
    mlMaximumData = lBlank
    mcolLayers = New colLayer
    mdLISASearchRadius = lBlank
    mlLISAModelChoice = lBlank
    mlEstimationOption = lBlank
    mdEstimationPercentile = lBlank
    mlLowerTailSimulationOption = lBlank
    mlMiddleSimulationOption = lBlank
    mlUpperTailSimulationOption = lBlank
    mdLowerTailSimulationParameter = lBlank
    mdMiddleSimulationParameter = lBlank
    mdUpperTailSimulationParameter = lBlank
    mlMinimumDataSimulationOption = lBlank
    mlMaximumDataSimulationOption = lBlank
    mdMinimumDataSimulationValue = lBlank
    mdMaximumDataSimulationValue = lBlank
    mlNumberOfSimulatedNodesToUse = lBlank
    ' These must follow the new grid created above. Set earlier, they would be written to the grid
    ' that is about to be discarded.
    mclsGridDefinition.NumberOfX = lBlank
    mclsGridDefinition.NumberOfY = lBlank
    mclsGridDefinition.Xbegin = lBlank
    mclsGridDefinition.Ybegin = lBlank
    mclsGridDefinition.XSize = lBlank
    mclsGridDefinition.YSize = lBlank
  End Sub

  Public Property StoredSimpleModelChemicalID() As Integer
    Get
      StoredSimpleModelChemicalID = mlStoredSimpleModelChemicalID
    End Get
    Set(ByVal Value As Integer)
      mlStoredSimpleModelChemicalID = Value
    End Set
  End Property

  Public Property BivariateAssessment() As clsBivariateAssessment
    Get
      BivariateAssessment = mclsBivariateAssessment
    End Get
    Set(ByVal Value As clsBivariateAssessment)
      mclsBivariateAssessment = Value
    End Set
  End Property

  Public Property CoAnalyteUnderAssessment() As Integer
    Get
      CoAnalyteUnderAssessment = mlCoAnalyteUnderAssessment
    End Get
    Set(ByVal Value As Integer)
      mlCoAnalyteUnderAssessment = Value
    End Set
  End Property

  Public Property SpatialToleranceForCovariates() As Double
    Get
      SpatialToleranceForCovariates = mdSpatialToleranceForCovariates
    End Get
    Set(ByVal Value As Double)
      mdSpatialToleranceForCovariates = Value
    End Set
  End Property

  Public Property NumberOfCoAnalytes() As Integer
    Get
      NumberOfCoAnalytes = mlNumberOfCoAnalytes
    End Get
    Set(ByVal Value As Integer)
      mlNumberOfCoAnalytes = Value
      ' The list is resized to an upper bound equal to the count and keeps existing entries, so a
      ' count of 3 gives slots 0 to 3. Lowering the count drops the entries above the new bound.
      ' The names array is not resized.
      ReDim Preserve mlCoAnalytes(mlNumberOfCoAnalytes)
    End Set
  End Property

  ''' <summary>
  ''' Default property, so indexing an instance directly reads or writes a co-analyte name. Reading
  ''' gives an empty string when the array was never created, when its upper bound is 0, or when the
  ''' index is past the end. Because of the upper bound 0 rule, slot 0 on its own is never returned.
  ''' </summary>
  Default Public Property CoAnalyteNames(ByVal alIndex As Integer) As String
    Get
      Dim lCurrentLength As Integer
      ' If the array does not exist yet, GetUpperBound raises an error that is skipped, and the
      ' length stays 0.
      On Error Resume Next 'Turn error checking off. 
      lCurrentLength = msCoAnalyteNames.GetUpperBound(0)
      If lCurrentLength = 0 Then
        CoAnalyteNames = ""
      Else
        If alIndex > lCurrentLength Then
          CoAnalyteNames = ""
        Else
          CoAnalyteNames = msCoAnalyteNames(alIndex)
        End If
      End If
    End Get
    Set(ByVal Value As String)
      Dim lCurrentLength As Integer
      On Error Resume Next 'Turn error checking off. 
      On Error Resume Next
      lCurrentLength = msCoAnalyteNames.GetUpperBound(0)
      ' The array only grows, to exactly the index written. Writing index 5 to a three-slot array
      ' gives slots 0 to 5. Its size does not follow NumberOfCoAnalytes.
      If alIndex > lCurrentLength Then
        ReDim Preserve msCoAnalyteNames(alIndex)
      End If
      msCoAnalyteNames(alIndex) = Value
    End Set
  End Property


  ''' <summary>
  ''' Same rules as CoAnalyteNames, except that a missing or out-of-range entry reads as 0 instead
  ''' of an empty string.
  ''' </summary>
  ''' <summary>
  ''' The name of co-analyte alIndex, as CoAnalyteNames.
  ''' </summary>
  Public ReadOnly Property CoAnalyte(ByVal alIndex As Integer) As String
    Get
      CoAnalyte = CoAnalyteNames(alIndex)
    End Get
  End Property

  Public Property CoAnalyteList(ByVal alIndex As Integer) As Integer
    Get
      Dim lCurrentLength As Integer
      On Error Resume Next 'Turn error checking off. 
      lCurrentLength = mlCoAnalytes.GetUpperBound(0)
      If lCurrentLength = 0 Then
        CoAnalyteList = 0
      Else
        If alIndex > lCurrentLength Then
          CoAnalyteList = 0
        Else
          CoAnalyteList = mlCoAnalytes(alIndex)
        End If
      End If
    End Get
    Set(ByVal Value As Integer)
      Dim lCurrentLength As Integer
      On Error Resume Next 'Turn error checking off. 
      On Error Resume Next
      lCurrentLength = mlCoAnalytes.GetUpperBound(0)
      ' Writing past the end grows the list without changing NumberOfCoAnalytes, so the count and
      ' the list bound can differ.
      If alIndex > lCurrentLength Then
        ReDim Preserve mlCoAnalytes(alIndex)
      End If
      mlCoAnalytes(alIndex) = Value
    End Set
  End Property

  Public Property NumberOfSuccessfulGeostatisticalSimulations() As Integer
    Get
      NumberOfSuccessfulGeostatisticalSimulations = mlNumberOfSuccessfulGeostatisticalSimulations
    End Get
    Set(ByVal Value As Integer)
      mlNumberOfSuccessfulGeostatisticalSimulations = Value
    End Set
  End Property

  Public Property StoredSimpleModel() As clsSimpleSpatialModelResult
    Get
      StoredSimpleModel = mclsStoredSimpleModel
    End Get
    Set(ByVal Value As clsSimpleSpatialModelResult)
      mclsStoredSimpleModel = Value
    End Set
  End Property

  Public Property StoredSimulation() As clsSimulationResult
    Get
      StoredSimulation = mclsStoredSimulation
    End Get
    Set(ByVal Value As clsSimulationResult)
      mclsStoredSimulation = Value
    End Set
  End Property

  Public Property StoredSimulationResultName() As String
    Get
      StoredSimulationResultName = msStoredSimulationResultName
    End Get
    Set(ByVal Value As String)
      msStoredSimulationResultName = Value
    End Set
  End Property

  Public Property StoredSimpleModelName() As String
    Get
      StoredSimpleModelName = msStoredSimpleModelName
    End Get
    Set(ByVal Value As String)
      msStoredSimpleModelName = Value
    End Set
  End Property

  Public Property MaximumDataSimulationValue() As Double
    Get
      MaximumDataSimulationValue = mdMaximumDataSimulationValue
    End Get
    Set(ByVal Value As Double)
      mdMaximumDataSimulationValue = Value
    End Set
  End Property

  Public Property MinimumDataSimulationValue() As Double
    Get
      MinimumDataSimulationValue = mdMinimumDataSimulationValue
    End Get
    Set(ByVal Value As Double)
      mdMinimumDataSimulationValue = Value
    End Set
  End Property

  Public Property MaximumDataSimulationOption() As Integer
    Get
      MaximumDataSimulationOption = mlMaximumDataSimulationOption
    End Get
    Set(ByVal Value As Integer)
      mlMaximumDataSimulationOption = Value
    End Set
  End Property

  Public Property MinimumDataSimulationOption() As Integer
    Get
      MinimumDataSimulationOption = mlMinimumDataSimulationOption
    End Get
    Set(ByVal Value As Integer)
      mlMinimumDataSimulationOption = Value
    End Set
  End Property

  Public Property UpperTailSimulationParameter() As Double
    Get
      UpperTailSimulationParameter = mdUpperTailSimulationParameter
    End Get
    Set(ByVal Value As Double)
      mdUpperTailSimulationParameter = Value
    End Set
  End Property

  Public Property MiddleSimulationParameter() As Double
    Get
      MiddleSimulationParameter = mdMiddleSimulationParameter
    End Get
    Set(ByVal Value As Double)
      mdMiddleSimulationParameter = Value
    End Set
  End Property

  Public Property LowerTailSimulationParameter() As Double
    Get
      LowerTailSimulationParameter = mdLowerTailSimulationParameter
    End Get
    Set(ByVal Value As Double)
      mdLowerTailSimulationParameter = Value
    End Set
  End Property


  Public Property UpperTailSimulationOption() As Integer
    Get
      UpperTailSimulationOption = mlUpperTailSimulationOption
    End Get
    Set(ByVal Value As Integer)
      mlUpperTailSimulationOption = Value
    End Set
  End Property


  Public Property MiddleSimulationOption() As Integer
    Get
      MiddleSimulationOption = mlMiddleSimulationOption
    End Get
    Set(ByVal Value As Integer)
      mlMiddleSimulationOption = Value
    End Set
  End Property


  Public Property LowerTailSimulationOption() As Integer
    Get
      LowerTailSimulationOption = mlLowerTailSimulationOption
    End Get
    Set(ByVal Value As Integer)
      mlLowerTailSimulationOption = Value
    End Set
  End Property


  Public Property NumberOfRequestedGeostatisticalSimulations() As Integer
    Get
      NumberOfRequestedGeostatisticalSimulations = mlNumberOfRequestedGeostatisticalSimulations
    End Get
    Set(ByVal Value As Integer)
      mlNumberOfRequestedGeostatisticalSimulations = Value
    End Set
  End Property

  Public Property EstimationPercentile() As Double
    Get
      EstimationPercentile = mdEstimationPercentile
    End Get
    Set(ByVal Value As Double)
      mdEstimationPercentile = Value
    End Set
  End Property

  Public Property GridDefinition() As clsGridDefinition
    Get
      GridDefinition = mclsGridDefinition
    End Get
    Set(ByVal Value As clsGridDefinition)
      mclsGridDefinition = Value
    End Set
  End Property


  Public Property EstimationOption() As Integer
    Get
      EstimationOption = mlEstimationOption
    End Get
    Set(ByVal Value As Integer)
      mlEstimationOption = Value
    End Set
  End Property


  ''' <summary>
  ''' Turns the estimation choice into a numeric code. MeanKriging gives 1 and PercentileKriging
  ''' gives 3. Anything else, the missing-value marker included, gives 0.
  ''' </summary>
  Public ReadOnly Property GSLIBEstimationOption() As Integer
    Get
      GSLIBEstimationOption = 0
      If mlEstimationOption = clsGeospatialConstants.MeanKriging Then
        GSLIBEstimationOption = 1
      End If
      If mlEstimationOption = clsGeospatialConstants.PercentileKriging Then
        GSLIBEstimationOption = 3
      End If
    End Get
  End Property


  ''' <summary>
  ''' Paired with GSLIBEstimationOption. It gives the stored percentile only for PercentileKriging,
  ''' and 0 otherwise.
  ''' </summary>
  Public ReadOnly Property GSLIBEstimationParameter() As Double
    Get
      GSLIBEstimationParameter = 0
      If mlEstimationOption = clsGeospatialConstants.MeanKriging Then
        GSLIBEstimationParameter = 0
      End If
      If mlEstimationOption = clsGeospatialConstants.PercentileKriging Then
        GSLIBEstimationParameter = mdEstimationPercentile
      End If
    End Get
  End Property

  Public Property SampleGridDefinition() As clsGridDefinition
    Get
      SampleGridDefinition = mclsSampleGridDefinition
    End Get
    Set(ByVal Value As clsGridDefinition)
      mclsSampleGridDefinition = Value
    End Set
  End Property


  Public Property Layers() As colLayer
    Get
      Layers = mcolLayers
    End Get
    Set(ByVal Value As colLayer)
      mcolLayers = Value
    End Set
  End Property

  Public Property LISAModelChoice() As Integer
    Get
      LISAModelChoice = mlLISAModelChoice
    End Get
    Set(ByVal Value As Integer)
      mlLISAModelChoice = Value
    End Set
  End Property

  Public Property LISASearchRadius() As Double
    Get
      LISASearchRadius = mdLISASearchRadius
    End Get
    Set(ByVal Value As Double)
      mdLISASearchRadius = Value
    End Set
  End Property

  Public Property Octant() As Integer
    Get
      Octant = mlOctant
    End Get
    Set(ByVal Value As Integer)
      mlOctant = Value
    End Set
  End Property

  Public Property ChosenSimulationScheme() As Integer
    Get
      ChosenSimulationScheme = mlChosenSimulationScheme
    End Get
    Set(ByVal Value As Integer)
      mlChosenSimulationScheme = Value
    End Set
  End Property

  Public Property ChosenInterpolationScheme() As Integer
    Get
      ChosenInterpolationScheme = mlChosenInterpolationScheme
    End Get
    Set(ByVal Value As Integer)
      mlChosenInterpolationScheme = Value
    End Set
  End Property

  Public Property InverseDistancePower() As Double
    Get
      InverseDistancePower = mdInverseDistancePower
    End Get
    Set(ByVal Value As Double)
      mdInverseDistancePower = Value
    End Set
  End Property


  ''' <summary>
  ''' Recomputed from the radii on every read; the stored mdVerticalSearchAnisotropy field is not
  ''' used. A vertical radius of 5 and a major radius of 50 give 0.1. Unlike the horizontal ratio, a
  ''' result of 0 is returned as it is.
  ''' </summary>
  Public ReadOnly Property VerticalSearchAnisotropy() As Double
    Get
      Dim ldAnisotropy As Double
      ldAnisotropy = 1
      On Error Resume Next
      ldAnisotropy = mdVerticalSearchRadius / mdSearchRadiusAlongMajorAxis
      If Err.Number > 0 Then ldAnisotropy = 1
      VerticalSearchAnisotropy = ldAnisotropy
    End Get
  End Property


  ''' <summary>
  ''' Minor radius over major radius, recomputed on every read; the stored
  ''' mdHorizontalSearchAnisotropy field is not used. A minor radius of 25 and a major radius of 100
  ''' give 0.25. A ratio of 0, which comes from a zero minor radius, is returned as 1.
  ''' </summary>
  Public ReadOnly Property HorizontalSearchAnisotropy() As Double
    Get
      Dim ldAnisotropy As Double
      ldAnisotropy = 1
      On Error Resume Next
      ldAnisotropy = mdSearchRadiusAlongMinorAxis / mdSearchRadiusAlongMajorAxis
      If Err.Number > 0 Or ldAnisotropy = 0 Then ldAnisotropy = 1
      HorizontalSearchAnisotropy = ldAnisotropy
    End Get
  End Property


  Public Property RotationAngleAboutMajorAxis() As Double
    Get
      RotationAngleAboutMajorAxis = mdRotationAngleAboutMajorAxis
    End Get
    Set(ByVal Value As Double)
      mdRotationAngleAboutMajorAxis = Value
    End Set
  End Property


  Public Property MajorAxisVerticalSearchAngle() As Double
    Get
      MajorAxisVerticalSearchAngle = mdMajorAxisVerticalSearchAngle
    End Get
    Set(ByVal Value As Double)
      mdMajorAxisVerticalSearchAngle = Value
    End Set
  End Property


  Public Property MajorAxisHorizontalSearchAngle() As Double
    Get
      MajorAxisHorizontalSearchAngle = mdMajorAxisHorizontalSearchAngle
    End Get
    Set(ByVal Value As Double)
      mdMajorAxisHorizontalSearchAngle = Value
    End Set
  End Property


  Public Property VerticalSearchRadius() As Double
    Get
      VerticalSearchRadius = mdVerticalSearchRadius
    End Get
    Set(ByVal Value As Double)
      mdVerticalSearchRadius = Value
    End Set
  End Property


  Public Property SearchRadiusAlongMinorAxis() As Double
    Get
      SearchRadiusAlongMinorAxis = mdSearchRadiusAlongMinorAxis
    End Get
    Set(ByVal Value As Double)
      mdSearchRadiusAlongMinorAxis = Value
    End Set
  End Property


  Public Property SearchRadiusAlongMajorAxis() As Double
    Get
      SearchRadiusAlongMajorAxis = mdSearchRadiusAlongMajorAxis
    End Get
    Set(ByVal Value As Double)
      mdSearchRadiusAlongMajorAxis = Value
    End Set
  End Property

  Public Property MinimumData() As Integer
    Get
      MinimumData = mlMinimumData
    End Get
    Set(ByVal Value As Integer)
      mlMinimumData = Value
    End Set
  End Property

  Public Property MaximumData() As Integer
    Get
      MaximumData = mlMaximumData
    End Get
    Set(ByVal Value As Integer)
      mlMaximumData = Value
    End Set
  End Property

  Public Property NumberOfSimulatedNodesToUse() As Integer
    Get
      NumberOfSimulatedNodesToUse = mlNumberOfSimulatedNodesToUse
    End Get
    Set(ByVal Value As Integer)
      mlNumberOfSimulatedNodesToUse = Value
    End Set
  End Property
End Class
