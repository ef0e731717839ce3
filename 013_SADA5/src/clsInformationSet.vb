' Holds one data set for a single chemical and gives callers one way to reach its coordinates,
' values, include flags, grid and layers. The data can be sampled points, pooled samples, or one
' of several gridded model results. DataType chooses between sample and gridded storage, and for
' gridded data DataSubtype chooses which model object holds the data; each accessor repeats this
' two-level Select Case. PartialLoadOfTheInformationSet fills the set from the stored file. The
' getters without Copy in their name and the setters share array references with the caller, while
' the Copy getters return independent arrays.
Option Strict Off
Option Explicit On
Public Class clsInformationSet
	''' <summary>
	''' Index that PartialLoadOfTheInformationSet uses to pick this set's entry out of the stored
	''' model result collections.
	''' </summary>
	Public ChemicalID As Integer
    Public DataType As Integer ' Gridded(1), Pooled Sample(2), Sample(0)
	''' <summary>
	''' Read by the accessors only inside their gridded branch; MySpatialExtent is the exception and
	''' switches on it alone.
	''' </summary>
	Public DataSubtype As Integer
	Public WarnUserAboutDepthProblems As Boolean
	Public WarnUserAboutHorizontalExtentProblems As Boolean
	''' <summary>
	''' Serves both individually sampled and pooled data: every accessor reads coordinates, values
	''' and include flags from this one object for either sample type.
	''' </summary>
	Public StandardSampledData As clsStandardSampleData
	Public SimpleSpatialModelResult As clsSimpleSpatialModelResult
	Public SimulationResult As clsSimulationResult
	''' <summary>
	''' Reuses the simple spatial model result type but is reached only when DataSubtype is
	''' ElevationModel.
	''' </summary>
	Public ElevationModel As clsSimpleSpatialModelResult
    ''' <summary>
    ''' Wraps either a standard grid model or a Bayesian network model; its IsStandardGrid flag
    ''' decides which inner model the value and include accessors read and write.
    ''' </summary>
    Public UserDefinedModel As clsStandardUserGridModel
	''' <summary>
	''' Source of the DataTypes and DataSubTypes groups the accessors compare against. The
	''' constructor creates it once and nothing replaces it. Clone does not copy it, because the new
	''' set builds its own.
	''' </summary>
	Dim mclsSADAConstants As clsSADAConstants
    Public IsPrimary As Boolean
    ''' <summary>
    ''' Created empty by the constructor and not copied by Clone, so a cloned set starts with a
    ''' fresh empty collection.
    ''' </summary>
    Public PooledCollectionofInformationSets As colInformationSets

    ''' <summary>
    ''' Layered data kinds, compared with DataSubtype. No data subtype of the program is one of
    ''' them, so the code fixes no value: 101 to 104 keep them apart from every subtype.
    ''' </summary>
    Public Enum eLayerDataType
        SingleLayer = 101
        REG_MULTI = 102
        Inc_SINGLE = 103
        MCS_MULTI = 104
    End Enum

    ''' <summary>
    ''' Copies the scalar fields, then calls Clone on each model object that is not Nothing. If a
    ''' model is Nothing on the source, the new set keeps the empty object its own constructor made,
    ''' so the copy never holds Nothing in those fields.
    ''' </summary>
    Public Function Clone() As clsInformationSet
        Dim newSet As New clsInformationSet
        newSet.ChemicalID = ChemicalID
        newSet.DataSubtype = DataSubtype
        newSet.DataType = DataType
        If Not ElevationModel Is Nothing Then newSet.ElevationModel = ElevationModel.Clone()
        newSet.IsPrimary = IsPrimary
        If Not SimpleSpatialModelResult Is Nothing Then newSet.SimpleSpatialModelResult = SimpleSpatialModelResult.Clone()
        If Not SimulationResult Is Nothing Then newSet.SimulationResult = SimulationResult.Clone()
        If Not StandardSampledData Is Nothing Then newSet.StandardSampledData = StandardSampledData.Clone()
        If Not UserDefinedModel Is Nothing Then newSet.UserDefinedModel = UserDefinedModel.Clone()
        newSet.WarnUserAboutDepthProblems = WarnUserAboutDepthProblems
        newSet.WarnUserAboutHorizontalExtentProblems = WarnUserAboutHorizontalExtentProblems
        Return newSet
    End Function

    ''' <summary>
    ''' The value is only read, so passing it ByRef sends nothing back to the caller.
    ''' </summary>
    Public Sub SetMyISPrimaryValue_UsedOnlyByCollectionOfInformationSets(ByRef abIsPrimaryValue As Boolean)
        IsPrimary = abIsPrimaryValue
    End Sub
    ''' <summary>
    ''' These predicates compare against the shared clsDataTypes constants rather than the
    ''' mclsSADAConstants instance that the accessors further down use.
    ''' </summary>
    Public Function IsPooledSampleData() As Boolean
        IsPooledSampleData = (DataType = clsDataTypes.PooledSampleData)
    End Function
    Public Function IsSampledData() As Boolean
        IsSampledData = (DataType = clsDataTypes.SampledData)
    End Function
    Public Function IsGriddedData() As Boolean
        IsGriddedData = (DataType = clsDataTypes.GriddedData)
    End Function

    ''' <summary>
    ''' Or evaluates both comparisons; the result is True for either sample type.
    ''' </summary>
    Public Function IsPooledSampledOrIndividuallySampledData() As Boolean
        IsPooledSampledOrIndividuallySampledData = _
            (DataType = clsDataTypes.SampledData) Or (DataType = clsDataTypes.PooledSampleData)
    End Function
    ''' <summary>
    ''' For gridded simple spatial and elevation models, it first has the stored result for
    ''' ChemicalID recover its data from the SADA file. It then points this set at that same stored
    ''' object, so the set and aclsStoredModelResults share it afterwards. User-defined and Bayesian
    ''' network models are taken from the store with no recover call, and other gridded subtypes
    ''' load nothing.
    ''' </summary>
    Public Sub PartialLoadOfTheInformationSet(ByRef aclsDataQueryTools As clsDataQueryTools, _
        ByRef aclsStoredModelResults As clsStoredModelResults)
        ' These receive the index and the nondetect count from LoadJustTheData and are dropped
        ' when the routine ends.
        Dim llAutoNumberDataIndex() As Integer, llNumberOfNondetects As Integer
        If DataType = clsDataTypes.GriddedData Then
            Select Case DataSubtype
                Case clsDataSubTypes.SimpleSpatialModel
                    aclsStoredModelResults.SimpleSpatialModelResults(ChemicalID).RecoverModelResults(aclsDataQueryTools.SADAFile)
                    SimpleSpatialModelResult = aclsStoredModelResults.SimpleSpatialModelResults(ChemicalID)
                Case clsDataSubTypes.ElevationModel
                    aclsStoredModelResults.ElevationModels(ChemicalID).RecoverModelResults(aclsDataQueryTools.SADAFile)
                    ElevationModel = aclsStoredModelResults.ElevationModels(ChemicalID)
                Case clsDataSubTypes.UserDefinedModel, clsDataSubTypes.UserDefinedModelCompletedByTemplate, clsDataSubTypes.GeoBayesianNetwork
                    UserDefinedModel = aclsStoredModelResults.UserDefinedModels(ChemicalID) ' good
            End Select
        End If
        ' Only clsDataTypes.SampledData reaches the load, so pooled and other types leave
        ' StandardSampledData as it was. The With block dereferences the object the constructor
        ' created, so it must not be Nothing here.
        If DataType = clsDataTypes.SampledData Then
            With StandardSampledData
                LoadJustTheData(aclsDataQueryTools, ChemicalID, llAutoNumberDataIndex, .Easting, .Northing, .Depth, .SampledValue, .Detected, .Label, .NumberOfData, .ThreeDimensional, llNumberOfNondetects)
            End With
        End If
    End Sub


	''' <summary>
	''' Chooses the extent source by DataSubtype alone. Gridded model subtypes copy the grid's X and
	''' Y begin and end values and the layer collection's vertical range. Pooled and PointResults
	''' derive the box from the coordinate arrays. Any other subtype returns a new extent holding
	''' whatever defaults clsDataSpatialExtent starts with.
	''' </summary>
	Public Function MySpatialExtent() As clsDataSpatialExtent

		Dim dEastings() As Double
		Dim dNorthings() As Double
        Dim dDepths() As Double
        Dim newExtent As New clsDataSpatialExtent

		'Returns the Spatial Extent of the given IS in SADA units (feet).

		With mclsSADAConstants.DataSubTypes
			Select Case DataSubtype
                Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, .UserDefinedModelCompletedByHand, _
                    .GeoBayesianNetwork, .SimpleSpatialModel, .ElevationModel
                    ' Each of these lines calls the helper again, and the helper resolves the grid
                    ' or layers afresh from DataType and DataSubtype.
                    newExtent.EastingMaximum = GridDefinitionUsedWhenIAmAGriddedResult.XEnd
                    newExtent.EastingMinimum = GridDefinitionUsedWhenIAmAGriddedResult.Xbegin
                    newExtent.NorthingMaximum = GridDefinitionUsedWhenIAmAGriddedResult.YEnd
                    newExtent.NorthingMinimum = GridDefinitionUsedWhenIAmAGriddedResult.Ybegin
                    newExtent.VerticalMaximum = LayerCollectionUsedWhenIAmAGriddedResult.VerticalMaximum
                    newExtent.VerticalMinimum = LayerCollectionUsedWhenIAmAGriddedResult.VerticalMinimum

                Case .Pooled, .PointResults
                    ' The arrays from ReturnCoordinatesAsArrays go straight to
                    ' DetermineDimensionAndExtent, which fills newExtent.
                    ReturnCoordinatesAsArrays(dEastings, dNorthings, dDepths)
                    DetermineDimensionAndExtent(dEastings, dNorthings, dDepths, True, True, newExtent)
            End Select
        End With
        Return newExtent

    End Function

    ''' <summary>
    ''' For sample types the caller receives the very arrays held in StandardSampledData, so
    ''' changing an element changes the set. For gridded types, the matching grid definition builds
    ''' node coordinates from its layer collection, and each model kind reaches its grid and layers
    ''' by its own path. Unrecognized types and subtypes set all three arrays to Nothing, so callers
    ''' must check before indexing.
    ''' </summary>
    Public Sub ReturnCoordinatesAsArrays( _
        ByRef adEastings() As Double, _
        ByRef adNorthings() As Double, _
        ByRef adDepths() As Double)

        'Pass back the coordinates of the nodes/samples that make up the particular model results
        '(or standard data) stored in this information set.
        '
        With mclsSADAConstants.DataTypes
            Select Case DataType

                Case .StandardSampledData, .PooledSampledData
                    ' a sample data type
                    adEastings = StandardSampledData.Easting
                    adNorthings = StandardSampledData.Northing
                    adDepths = StandardSampledData.Depth
                Case .TheGriddedDataType
                    With mclsSADAConstants.DataSubTypes
                        Select Case DataSubtype
                            Case .ElevationModel
                                ' The layers come through
                                ' LayerCollectionUsedWhenIAmAGriddedResult, which for this subtype
                                ' returns ElevationModel.BasicParameters.Layers.
                                ElevationModel.BasicParameters.GridDefinition. _
                                    ReturnGridNodesAsXYZPoints _
                                    (adEastings, _
                                        adNorthings, _
                                        adDepths, _
                                        LayerCollectionUsedWhenIAmAGriddedResult)
                            ' Bayesian network nodes use that model's own grid, together with the
                            ' layers from the wrapper's layer design.
                            Case .GeoBayesianNetwork
                                UserDefinedModel.GeobayesianModel.GridDefinition. _
                                    ReturnGridNodesAsXYZPoints _
                                    (adEastings, _
                                        adNorthings, _
                                        adDepths, _
                                        UserDefinedModel.LayerDesign.Layers)
                            ' Standard user grids take both the grid and the layers from the inner
                            ' UserDefinedModel object rather than from the wrapper.
                            Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, .UserDefinedModelCompletedByHand
                                UserDefinedModel. _
                                    UserDefinedModel.GridDefinition. _
                                    ReturnGridNodesAsXYZPoints _
                                    (adEastings, _
                                        adNorthings, _
                                        adDepths, _
                                        UserDefinedModel. _
                                            UserDefinedModel.LayerDesign.Layers)
                            Case .SimpleSpatialModel
                                SimpleSpatialModelResult.BasicParameters.GridDefinition. _
                                    ReturnGridNodesAsXYZPoints _
                                    (adEastings, _
                                        adNorthings, _
                                        adDepths, _
                                        SimpleSpatialModelResult.BasicParameters.Layers)
                            Case Else ' not elevationmodel, the modelName
                                adEastings = Nothing
                                adNorthings = Nothing
                                adDepths = Nothing
                            End Select
                    End With
                Case Else ' not data, grid, or models
                    adEastings = Nothing
                    adNorthings = Nothing
                    adDepths = Nothing
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Hands back the stored value array itself, not a copy, so a caller that writes into adValues
    ''' edits the set's data. ReturnValuesAsArrayCopy gives an array that can be changed freely.
    ''' </summary>
    Public Sub ReturnValuesAsArray(ByRef adValues() As Double)
        ' Check out the solution.
        With mclsSADAConstants.DataTypes
            Select Case DataType

                Case .StandardSampledData, .PooledSampledData ' a sample data type
                    adValues = StandardSampledData.SampledValue


                Case .TheGriddedDataType
                    With mclsSADAConstants.DataSubTypes
                        Select Case DataSubtype
                            Case .ElevationModel
                                adValues = ElevationModel.ModelResults
                            Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, .UserDefinedModelCompletedByHand, .GeoBayesianNetwork
                                ' assume that if it is in a solution then all nodes are included
                                ' in the analysis
                                If UserDefinedModel.IsStandardGrid Then
                                    ' A standard grid supplies its first attribute value per node;
                                    ' otherwise the Bayesian network's probability values serve as
                                    ' the node values.
                                    adValues = UserDefinedModel.UserDefinedModel.FirstAttributeValueForEachNode
                                Else
                                    adValues = UserDefinedModel.GeobayesianModel.ProbabilityValues
                                End If
                            Case .SimpleSpatialModel
                                adValues = SimpleSpatialModelResult.ModelResults
                            Case Else ' not elevationmodel, the modelName
                                adValues = Nothing
                        End Select
                    End With
                Case Else ' not data, grid, or models
                    adValues = Nothing
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Uses the same selection as ReturnValuesAsArray but allocates a new array and copies into it,
    ''' so later edits on either side leave the other alone.
    ''' </summary>
    Public Sub ReturnValuesAsArrayCopy(ByRef adValues() As Double)
        ' Check out the solution.
        With mclsSADAConstants.DataTypes
            Select Case DataType

                Case .StandardSampledData, .PooledSampledData ' a sample data type
                    ' ReDim takes an upper bound, so the new array matches the source length: five
                    ' values have upper bound 4, ReDim(4) gives five slots, and Array.Copy with
                    ' Length 5 fills them all.
                    ReDim adValues(StandardSampledData.SampledValue.GetUpperBound(0))
                    Array.Copy(StandardSampledData.SampledValue, adValues, StandardSampledData.SampledValue.Length)


                Case .TheGriddedDataType
                    With mclsSADAConstants.DataSubTypes
                        Select Case DataSubtype
                            Case .ElevationModel
                                ReDim adValues(ElevationModel.ModelResults.GetUpperBound(0))
                                Array.Copy(ElevationModel.ModelResults, adValues, ElevationModel.ModelResults.Length)
                            Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, .UserDefinedModelCompletedByHand, .GeoBayesianNetwork
                                ' assume that if it is in a solution then all nodes are included
                                ' in the analysis
                                If UserDefinedModel.IsStandardGrid Then
                                    ReDim adValues(UserDefinedModel.UserDefinedModel. _
                                        FirstAttributeValueForEachNode.GetUpperBound(0))
                                    Array.Copy(UserDefinedModel.UserDefinedModel. _
                                        FirstAttributeValueForEachNode, adValues, _
                                        UserDefinedModel.UserDefinedModel. _
                                        FirstAttributeValueForEachNode.Length())
                                Else
                                    ReDim adValues(UserDefinedModel.GeobayesianModel.ProbabilityValues.GetUpperBound(0))
                                    Array.Copy(UserDefinedModel.GeobayesianModel.ProbabilityValues, adValues, _
                                        UserDefinedModel.GeobayesianModel.ProbabilityValues.Length())
                                End If
                            Case .SimpleSpatialModel
                                ReDim adValues(SimpleSpatialModelResult.ModelResults.GetUpperBound(0))
                                Array.Copy(SimpleSpatialModelResult.ModelResults, adValues, SimpleSpatialModelResult.ModelResults.Length())
                            Case Else ' not elevationmodel, the modelName
                                adValues = Nothing
                        End Select
                    End With
                Case Else ' not data, grid, or models
                    adValues = Nothing
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Copy counterpart of ReturnIncludeIDsAsArray. The per-item Boolean flags come from Include,
    ''' IncludeID or IncludedID, depending on which object holds the data.
    ''' </summary>
    Public Sub ReturnIncludeIDsAsArrayCopy(ByRef abValues() As Boolean)


        ' Check out the solution.
        With mclsSADAConstants.DataTypes
            Select Case DataType

                Case .StandardSampledData, .PooledSampledData ' a sample data type
                    ReDim abValues(StandardSampledData.Include.GetUpperBound(0))
                    Array.Copy(StandardSampledData.Include, abValues, StandardSampledData.Include.Length)


                Case .TheGriddedDataType
                    With mclsSADAConstants.DataSubTypes
                        Select Case DataSubtype
                            Case .ElevationModel
                                ReDim abValues(ElevationModel.IncludeID.GetUpperBound(0))
                                Array.Copy(ElevationModel.IncludeID, abValues, ElevationModel.IncludeID.Length)
                            Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, .UserDefinedModelCompletedByHand, .GeoBayesianNetwork
                                ' assume that if it is in a solution then all nodes are included
                                ' in the analysis
                                If UserDefinedModel.IsStandardGrid Then
                                    ' IsStandardGrid picks which inner model's flags are copied,
                                    ' the same choice the value accessors make.
                                    ReDim abValues(UserDefinedModel.UserDefinedModel. _
                                        IncludedID.GetUpperBound(0))
                                    Array.Copy(UserDefinedModel.UserDefinedModel. _
                                        IncludedID, abValues, _
                                        UserDefinedModel.UserDefinedModel. _
                                        IncludedID.Length())
                                Else
                                    ReDim abValues(UserDefinedModel.GeobayesianModel. _
                                        IncludedID.GetUpperBound(0))
                                    Array.Copy(UserDefinedModel.GeobayesianModel. _
                                        IncludedID, abValues, _
                                        UserDefinedModel.GeobayesianModel. _
                                        IncludedID.Length())
                                End If
                            Case .SimpleSpatialModel
                                ReDim abValues(SimpleSpatialModelResult.IncludeID.GetUpperBound(0))
                                Array.Copy(SimpleSpatialModelResult.IncludeID, abValues, SimpleSpatialModelResult.IncludeID.Length())
                            Case Else ' not elevationmodel, the modelName
                                abValues = Nothing
                        End Select
                    End With
                Case Else ' not data, grid, or models
                    abValues = Nothing
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Stores the caller's array reference in the chosen holder, so caller and set share it
    ''' afterwards. Unlike the getters, there is no Case Else, so an unrecognized type or subtype
    ''' leaves every holder unchanged and gives no sign. The length is not checked against the
    ''' existing coordinates.
    ''' </summary>
    Public Sub SetValuesAsArray(ByRef adValues() As Double)

        ' Check out the solution.
        With mclsSADAConstants.DataTypes
            Select Case DataType

                Case .StandardSampledData, .PooledSampledData ' a sample data type
                    StandardSampledData.SampledValue = adValues

                Case .TheGriddedDataType
                    With mclsSADAConstants.DataSubTypes
                        Select Case DataSubtype
                            Case .ElevationModel
                                ElevationModel.ModelResults = adValues
                            Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, .UserDefinedModelCompletedByHand, .GeoBayesianNetwork
                                ' assume that if it is in a solution then all nodes are included
                                ' in the analysis
                                If UserDefinedModel.IsStandardGrid Then
                                    ' Writes go to the same inner array that ReturnValuesAsArray
                                    ' reads, chosen by IsStandardGrid, so a value set here is what
                                    ' that getter returns next.
                                    UserDefinedModel.UserDefinedModel.FirstAttributeValueForEachNode = adValues
                                Else
                                    UserDefinedModel.GeobayesianModel.ProbabilityValues = adValues
                                End If
                            Case .SimpleSpatialModel
                                SimpleSpatialModelResult.ModelResults = adValues
                        End Select
                    End With
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Returns the held Boolean array by reference, so edits by the caller change the set's flags;
    ''' unrecognized types and subtypes give Nothing.
    ''' </summary>
    Public Sub ReturnIncludeIDsAsArray(ByRef abIncludeID() As Boolean)
        With mclsSADAConstants.DataTypes
            Select Case DataType

                Case .StandardSampledData, .PooledSampledData ' a sample data type
                    abIncludeID = StandardSampledData.Include
                Case .TheGriddedDataType
                    With mclsSADAConstants.DataSubTypes
                        Select Case DataSubtype
                            Case .ElevationModel
                                abIncludeID = ElevationModel.IncludeID
                            Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, .UserDefinedModelCompletedByHand, .GeoBayesianNetwork
                                ' assume that if it is in a solution then all nodes are included
                                ' in the analysis
                                If UserDefinedModel.IsStandardGrid Then
                                    abIncludeID = UserDefinedModel.UserDefinedModel.IncludedID
                                Else
                                    abIncludeID = UserDefinedModel.GeobayesianModel.IncludedID
                                End If
                            Case .SimpleSpatialModel
                                abIncludeID = SimpleSpatialModelResult.IncludeID
                            Case Else ' not elevationmodel, the modelName
                                abIncludeID = Nothing
                        End Select
                    End With
                Case Else ' not data, grid, or models
                    abIncludeID = Nothing
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Mirror of ReturnIncludeIDsAsArray: it stores the reference and, like SetValuesAsArray,
    ''' silently ignores unrecognized types and subtypes.
    ''' </summary>
    Public Sub SetIncludeIDsAsArray(ByRef abIncludeID As Boolean())
        ' Check out the solution.
        With mclsSADAConstants.DataTypes
            Select Case DataType

                Case .StandardSampledData, .PooledSampledData ' a sample data type
                    StandardSampledData.Include = abIncludeID

                Case .TheGriddedDataType
                    With mclsSADAConstants.DataSubTypes
                        Select Case DataSubtype
                            Case .ElevationModel
                                ElevationModel.IncludeID = abIncludeID
                            Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, .UserDefinedModelCompletedByHand, .GeoBayesianNetwork
                                ' assume that if it is in a solution then all nodes are included
                                ' in the analysis
                                If UserDefinedModel.IsStandardGrid Then
                                    UserDefinedModel.UserDefinedModel.IncludedID = abIncludeID
                                Else
                                    UserDefinedModel.GeobayesianModel.IncludedID = abIncludeID
                                End If
                            Case .SimpleSpatialModel
                                SimpleSpatialModelResult.IncludeID = abIncludeID
                        End Select
                    End With
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Gives the layer collection for gridded results and Nothing for sample data or unknown
    ''' subtypes. MySpatialExtent and the elevation branch of ReturnCoordinatesAsArrays rely on it.
    ''' </summary>
    Public Function LayerCollectionUsedWhenIAmAGriddedResult() As colLayer

        Select Case DataType
            Case mclsSADAConstants.DataTypes.StandardSampledData, _
                mclsSADAConstants.DataTypes.PooledSampledData
                LayerCollectionUsedWhenIAmAGriddedResult = Nothing
            Case mclsSADAConstants.DataTypes.TheGriddedDataType ' gridded
                With mclsSADAConstants.DataSubTypes
                    Select Case DataSubtype
                        Case .ElevationModel
                            LayerCollectionUsedWhenIAmAGriddedResult _
                                = ElevationModel. _
                                BasicParameters.Layers
                            'Elevation Model have to be treated separately.
                            '
                        Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, _
                            .UserDefinedModelCompletedByHand, .GeoBayesianNetwork
                            'Handled by the user defined model.
                            LayerCollectionUsedWhenIAmAGriddedResult = _
                                UserDefinedModel.LayerDesign.Layers
                        ' The simple spatial model keeps its layers beside its grid in
                        ' BasicParameters, as the elevation model does.
                        Case .SimpleSpatialModel
                            LayerCollectionUsedWhenIAmAGriddedResult = _
                                SimpleSpatialModelResult.BasicParameters.Layers
                        Case Else
                            LayerCollectionUsedWhenIAmAGriddedResult = Nothing
                    End Select
                End With
            Case Else
                LayerCollectionUsedWhenIAmAGriddedResult = Nothing
        End Select
    End Function
    ''' <summary>
    ''' Returns the grid definition for gridded results and Nothing otherwise. For user-defined and
    ''' Bayesian subtypes it reads the wrapper's own GridDefinition, while ReturnCoordinatesAsArrays
    ''' reads the inner model's grid.
    ''' </summary>
    Public Function GridDefinitionUsedWhenIAmAGriddedResult() As clsGridDefinition
        Select Case DataType
            Case mclsSADAConstants.DataTypes.StandardSampledData, _
            mclsSADAConstants.DataTypes.PooledSampledData
                GridDefinitionUsedWhenIAmAGriddedResult = Nothing
            Case mclsSADAConstants.DataTypes.TheGriddedDataType
                With mclsSADAConstants.DataSubTypes
                    Select Case DataSubtype
                        Case .ElevationModel
                            GridDefinitionUsedWhenIAmAGriddedResult = ElevationModel.BasicParameters.GridDefinition
                            'Elevation Model have to be treated separately.
                            '
                        Case .UserDefinedModel, .UserDefinedModelCompletedByTemplate, _
                        .UserDefinedModelCompletedByHand, .GeoBayesianNetwork
                            'Handled by the user defined model.
                            GridDefinitionUsedWhenIAmAGriddedResult = UserDefinedModel.GridDefinition
                        Case .SimpleSpatialModel
                            GridDefinitionUsedWhenIAmAGriddedResult = SimpleSpatialModelResult.BasicParameters.GridDefinition
                        Case Else
                            GridDefinitionUsedWhenIAmAGriddedResult = Nothing
                    End Select
                End With
            Case Else
                GridDefinitionUsedWhenIAmAGriddedResult = Nothing
        End Select
    End Function


    ''' <summary>
    ''' Creates an empty object for every model holder, so accessors and loads can dereference them
    ''' at once. DataType and DataSubtype start at -1 and 0 until a caller assigns the set's real
    ''' type.
    ''' </summary>
    Public Sub New()
        StandardSampledData = New clsStandardSampleData
        SimpleSpatialModelResult = New clsSimpleSpatialModelResult
        SimulationResult = New clsSimulationResult
        ElevationModel = New clsSimpleSpatialModelResult
        UserDefinedModel = New clsStandardUserGridModel
        mclsSADAConstants = New clsSADAConstants
        PooledCollectionofInformationSets = New colInformationSets
        DataType = -1
        DataSubtype = 0
    End Sub
End Class
