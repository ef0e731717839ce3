''' <summary>
''' Serves a geobayesian model (DataSubtype 3) or a standard user grid (DataSubtype 1, 2 or 9)
''' through one interface. Most members branch on DataSubtype, and for any other subtype they return
''' defaults or leave outputs untouched.
''' </summary>
Public Class clsStandardUserGridModel

  ' This class is used to
  ' organize and manage the geobayesian and user defined model
  ' information

  Private mclsGeobayesianModel As New clsGeobayesianModel
  Private mclsUserDefinedMap As New clsUserDefinedMap
  Public DataSubtype As Integer
  Public SADAConstants As New clsSADAConstants

  Public Sub New()
    ' Need constructor, otherwise class is not initialized when created by class
    ' that uses it but not declared WithEvents
  End Sub

  ''' <summary>
  ''' The clone gets DataSubtype and a cloned user-defined map. Its geobayesian model is the fresh
  ''' default created by the field initializer, not a copy of this one.
  ''' </summary>
  Public Function Clone() As clsStandardUserGridModel
    ' PURPOSE: Return a copy of Me, preserving all data (but this currently only consists of
    '          those parts of Me related to the variables referenced by the underlying
    '          of the classes that make up Me, and not all of the data structures that hold
    '          the Me variables in SADA (which as of this writing (3/18) are in the .mdb file).
    '          Although are in the process of changing over to not use .mdb for Me variable, because that
    '          is only being used as interim storage in SADA for the Me variable and no MLK/MLP variables,
    '          the clone function here is designed as if we had already completely migrated from .mdb usage.
    Dim objClone As clsStandardUserGridModel = New clsStandardUserGridModel
    'Copy scalar variables in this class
    objClone.DataSubtype = Me.DataSubtype
    If Not Me.UserDefinedModel Is Nothing Then
      objClone.UserDefinedModel = Me.UserDefinedModel.Clone
    End If
    Return objClone
  End Function


  ''' <summary>
  ''' True only for subtype 3 with a SupportingChemicalID above 0; an ID of 0 or below means no data
  ''' layer.
  ''' </summary>
  Public Function ModelWillHaveDataPlottedWithIt() As Boolean
    ' PURPOSE: decide whether the current model will display a layer
    ' of raw data that correspond to this attribute - this is true
    ' only for geobayesian data

    Dim blDataPlottedWithModel As Boolean = False
    If Me.IsGeobayesian Then
      If Me.mclsGeobayesianModel.SupportingChemicalID > 0 Then
        blDataPlottedWithModel = True
      End If
    End If

    ModelWillHaveDataPlottedWithIt = blDataPlottedWithModel
  End Function

  ''' <summary>
  ''' Returns Nothing when the subtype is neither geobayesian nor a standard grid.
  ''' </summary>
  Public ReadOnly Property LayerDesignName() As String
    Get
      If Me.IsGeobayesian Then
        LayerDesignName = Me.mclsGeobayesianModel.LayerDesignName
      End If
      If Me.IsStandardGrid Then
        LayerDesignName = Me.mclsUserDefinedMap.LayerDesignName
      End If
    End Get
  End Property

  Public Sub UpdateMapIndexTable(ByRef adbSADAFile As DAO.Database)
    ' PURPOSE: update the map index table with information designating the
    ' number of nodes in the current model

    Dim blOK As Boolean
    If Me.IsGeobayesian Then
      Me.mclsGeobayesianModel.UpdateMapIndexTable(adbSADAFile, blOK)
    End If
    If Me.IsStandardGrid Then
      Me.mclsUserDefinedMap.UpdateMapIndexTable(adbSADAFile, blOK)
    End If
  End Sub

  Public Sub UpdateTheNodeAttributeValues()
    ' use this to update new value of node attributes
    ' and, in future, other variables like conf., variance,
    ' number of data, etc.

    If Me.IsGeobayesian Then
      Me.mclsGeobayesianModel.UpdateProbabilityAndVarianceForEachNode()
    End If

    If Me.IsStandardGrid Then
      Me.mclsUserDefinedMap.UpdateNodeAttributeValues()
    End If
  End Sub

  ''' <summary>
  ''' The caller's array is replaced by a copy, so edits to it do not reach the model. For other
  ''' subtypes the caller's array is left as passed.
  ''' </summary>
  Public Sub ReturnAttributeValuesForEachNode(ByRef adAttributeValuesAtEachNode() As Double)
    ' PURPOSE: Return the probability value at each node, so that I can
    ' use the Visual Basic drawing toolkit to color each of the nodes
    ' in the drawing pane - replacement for C (VBOpenGL) toolkit

    If Me.IsGeobayesian Then
      adAttributeValuesAtEachNode = CType(Me.mclsGeobayesianModel.ProbabilityValues.Clone, Double())
    End If

    If Me.IsStandardGrid Then
      adAttributeValuesAtEachNode = CType(Me.mclsUserDefinedMap.FirstAttributeValueForEachNode.Clone, Double())
    End If
  End Sub

  Public Sub ReturnIsIncludedValueForEachNode(ByRef abIncludedBlocks() As Boolean)
    ' PURPOSE: Return a value of true or false for each IncludedID that shows whether the
    ' data was included in the interpolation or not.
    If Me.IsGeobayesian Then
      abIncludedBlocks = CType(Me.mclsGeobayesianModel.IncludedID.Clone, Boolean())
    End If
    If Me.IsStandardGrid Then
      abIncludedBlocks = CType(Me.mclsUserDefinedMap.IncludedID.Clone, Boolean())
    End If
  End Sub

  ''' <summary>
  ''' Returns the upper bound of the node index array, not the count. For example, 100 nodes give
  ''' 99. Returns 0 when the array is missing (the error is swallowed), which is the same value a
  ''' single-node array gives.
  ''' </summary>
  Public ReadOnly Property NumberOfNodes() As Object
    Get
      On Error Resume Next
      NumberOfNodes = 0
      ' NOTE: zero based arrays mean that we will need to add 1 to UBound each time to get the CORRECT value.
      If Me.IsGeobayesian Then
        NumberOfNodes = CInt(Me.mclsGeobayesianModel.AttributeIndexesForEachNode.GetUpperBound(0))
      End If

      If Me.IsStandardGrid Then
        NumberOfNodes = CInt(Me.mclsUserDefinedMap.AttributeIndexesForEachNode.GetUpperBound(0))
      End If

      If Err.Number > 0 Then
        NumberOfNodes = 0
      End If
    End Get
  End Property

  ''' <summary>
  ''' IsGeobayesian and IsStandardGrid are never both True, so at most one branch runs in each
  ''' member below.
  ''' </summary>
  Public ReadOnly Property IsGeobayesian() As Boolean
    Get
      IsGeobayesian = (Me.DataSubtype = clsDataSubTypes.Geobayesian)
    End Get
  End Property

  Public ReadOnly Property IsStandardGrid() As Boolean
    Get
      With Me.SADAConstants.DataSubTypes
        Select Case Me.DataSubtype
          Case 1, 2, 9
            IsStandardGrid = True
          Case Else
            IsStandardGrid = False
        End Select
      End With
    End Get
  End Property

  Public Sub UpdateAttributeColorsViaAnArray(ByRef adbSADAFile As DAO.Database, ByRef alColors() As Integer)

    If Me.IsGeobayesian Then
      Me.mclsGeobayesianModel.UpdateAttributeColorsViaAnArray(adbSADAFile, alColors)
    End If
    If Me.IsStandardGrid Then
      Me.mclsUserDefinedMap.UpdateAttributeColorsViaAnArray(adbSADAFile, alColors)
    End If
  End Sub

  Public Sub UpdateUserDefinedModelsManagerTable(ByVal adbSADAFile As DAO.Database, ByRef abOk As Boolean)
    If Me.IsGeobayesian Then
      Me.mclsGeobayesianModel.UpdateSADAFile(adbSADAFile, abOk)
    End If
    If Me.IsStandardGrid Then
      Me.mclsUserDefinedMap.UpdateSADAFile(adbSADAFile, abOk)
    End If
  End Sub

  ''' <summary>
  ''' DataSubtype is set first because IsGeobayesian and IsStandardGrid read it. The geobayesian
  ''' path ignores abUseTheInformationIGot and both optional arrays.
  ''' </summary>
  Public Sub ConstructADefaultInformationSet( _
  ByRef alDataSubType As Integer, ByRef asName As String, _
  ByRef aclsGridDefinition As clsGridDefinition, _
  ByRef aclsLayerDesign As clsLayerDesign, _
  ByRef abOk As Boolean, ByRef alChemicalId As Integer, ByRef abUseTheInformationIGot As Boolean, _
  Optional ByRef alAttributeIndexes() As Integer = Nothing, _
  Optional ByRef adAttributeValues() As Double = Nothing)
    ' PURPOSE: Update the Standard User model information via the temporary
    ' information set that uses the grid definition of the user drawing pane.
    Me.DataSubtype = alDataSubType
    If Me.IsGeobayesian Then

      Me.GeobayesianModel.ConstructDefaultInformationSet(asName, aclsGridDefinition, _
      aclsLayerDesign, abOk, alChemicalId)
    End If

    If Me.IsStandardGrid Then
      Me.UserDefinedModel.CreateDefaultInformationSet(alDataSubType, asName, _
      aclsGridDefinition, aclsLayerDesign, alChemicalId, _
      abUseTheInformationIGot, alAttributeIndexes, adAttributeValues)
    End If

  End Sub

  ''' <summary>
  ''' DataSubtype must be assigned before the branches below. Only the user-defined map receives the
  ''' subtype.
  ''' </summary>
  Public Sub LoadInformationFromASADAFile(ByRef adbSADAFile As DAO.Database, ByRef alDataSubType As Integer, _
  ByRef alChemicalID As Integer, ByRef acolLayerDesigns As colLayerDesigns)
    ' PURPOSE: Given the data type and subtype of the value that the
    ' user selects in the form, initialize the geobayesian model or
    ' any other variable that must be selected.
    Me.DataSubtype = alDataSubType
    If Me.IsGeobayesian Then
      Me.mclsGeobayesianModel.LoadInformationFromSADAFile(adbSADAFile, alChemicalID, _
      acolLayerDesigns)
    End If

    If Me.IsStandardGrid Then
      Me.mclsUserDefinedMap.LoadInformationFromSADAFile(adbSADAFile, alChemicalID, _
      acolLayerDesigns, alDataSubType)
    End If


  End Sub

  ''' <summary>
  ''' Default property, so model(i) returns the colour of attribute i, always fully opaque (alpha
  ''' 255).
  ''' </summary>
  Default Public ReadOnly Property AttributeColor(ByVal alAttributeIndex As Integer) As System.Drawing.Color
    Get
      ' An out-of-range index or an unsupported subtype leaves the result at the default
      ' Color.Empty rather than raising an error.
      On Error Resume Next

      Dim oConvert As New clsColorConversion

      If Me.IsGeobayesian Then
        AttributeColor = System.Drawing.Color.FromArgb(oConvert.ConvertRGBValuesToARGBValues( _
        Me.mclsGeobayesianModel.AlphaBetaData.Color(alAttributeIndex), 255))
      End If

      If Me.IsStandardGrid Then
        AttributeColor = System.Drawing.Color.FromArgb(oConvert.ConvertRGBValuesToARGBValues( _
        Me.mclsUserDefinedMap.StandardUserAttributes.Color(alAttributeIndex), 255))
      End If

    End Get
  End Property

  Public ReadOnly Property MyLegendName() As String
    Get
      If Me.IsGeobayesian Then
        MyLegendName = Me.mclsGeobayesianModel.MyProbabilityLegendName
      End If
      If Me.IsStandardGrid Then
        MyLegendName = Me.mclsUserDefinedMap.MyLegendName
      End If
    End Get
  End Property

  Public Property GeobayesianModel() As clsGeobayesianModel
    Get
      GeobayesianModel = Me.mclsGeobayesianModel
    End Get
    Set(ByVal Value As clsGeobayesianModel)
      Me.mclsGeobayesianModel = Value
    End Set
  End Property

  Public Property UserDefinedModel() As clsUserDefinedMap
    Get
      UserDefinedModel = Me.mclsUserDefinedMap
    End Get
    Set(ByVal Value As clsUserDefinedMap)
      Me.mclsUserDefinedMap = Value
    End Set
  End Property

  ''' <summary>
  ''' Always 1 for both kinds of model.
  ''' </summary>
  Public ReadOnly Property DataType() As Integer
    Get
      DataType = clsDataTypes.GriddedData
    End Get
  End Property

  ''' <summary>
  ''' Returns an empty string for other subtypes, whereas LayerDesignName returns Nothing.
  ''' </summary>
  Public ReadOnly Property Name() As String
    Get
      If Me.IsGeobayesian Then
        Name = Me.GeobayesianModel.Name
      Else
        If Me.IsStandardGrid Then
          Name = Me.UserDefinedModel.Name
        Else
          Name = ""
        End If
      End If
    End Get
  End Property

  ''' <summary>
  ''' When a new clsLayerDesign is returned, it is not stored in the model, so changes made to it
  ''' are lost.
  ''' </summary>
  Public ReadOnly Property LayerDesign() As clsLayerDesign
    Get
      If Me.IsGeobayesian Then
        If Me.GeobayesianModel.LayerDesign Is Nothing Then
          LayerDesign = New clsLayerDesign
        Else
          LayerDesign = Me.GeobayesianModel.LayerDesign
        End If
      Else
        If Me.IsStandardGrid Then
          If Me.UserDefinedModel.LayerDesign Is Nothing Then
            LayerDesign = New clsLayerDesign
          Else
            LayerDesign = Me.UserDefinedModel.LayerDesign
          End If
        Else
          LayerDesign = New clsLayerDesign
        End If
      End If
    End Get
  End Property

  Public ReadOnly Property Threshold() As Double
    Get
      If Me.IsGeobayesian Then
        Threshold = Me.GeobayesianModel.Threshold
        Exit Property
      Else
        If Me.IsStandardGrid Then
          Threshold = Me.UserDefinedModel.Threshold
          Exit Property
        End If
      End If
      Threshold = 0
    End Get
  End Property

  ''' <summary>
  ''' Returns 0 for other subtypes, which ModelWillHaveDataPlottedWithIt treats as having no
  ''' supporting data.
  ''' </summary>
  Public ReadOnly Property SupportingChemicalID() As Double
    Get
      If Me.IsGeobayesian Then
        SupportingChemicalID = Me.GeobayesianModel.SupportingChemicalID
      Else
        If Me.IsStandardGrid Then
          SupportingChemicalID = Me.UserDefinedModel.SupportingChemicalID
        Else
          SupportingChemicalID = 0
        End If
      End If
    End Get
  End Property

  Public ReadOnly Property GridDefinition() As clsGridDefinition
    Get
      If Me.IsGeobayesian Then
        GridDefinition = Me.GeobayesianModel.GridDefinition
      Else
        If Me.IsStandardGrid Then
          GridDefinition = Me.UserDefinedModel.GridDefinition
        Else
          GridDefinition = New clsGridDefinition
        End If
      End If
    End Get
  End Property

End Class
