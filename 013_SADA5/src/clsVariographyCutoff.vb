' Holds one variogram configuration: a cutoff value, a major and a minor direction, two
' correlation structures, a nugget, the transform type, and the variable IDs and tolerance used
' for cross variograms. Undefined values are marked with a sentinel Double. New resets the four
' sub-objects to the constants' MissingParameterValue, and ReSetClass later installs a
' caller-given sentinel on every part. Clone builds a separate copy, SetClass copies another
' cutoff's values into this one's existing sub-objects, and IsComplete checks the nugget and the
' defined structures against the sentinel.
Option Strict Off
Option Explicit On
Public Class clsVariographyCutoff
    'This class, used in Kriging/GEOStat, contains 1) two directions - major and minor, each one containing
    '   the variographic parameter and variographic data (histogram)
    '***************************************************************************************************
    Private mclsMajorDirection As clsVariographyDirection
    Private mclsMinorDirection As clsVariographyDirection
    Private mclsCorrelationFirst As clsCorrelationStructure
    Private mclsCorrelationSecond As clsCorrelationStructure
    Private mdCutoffValue As Double
    Private mlDirectionIndex As Integer
    Private mdNugget As Double
    Private mbThreeDimensional As Boolean
    ''' <summary>
    ''' Sentinel that marks an undefined value; ReSetClass sets it, Clone copies it, and IsComplete
    ''' compares the nugget and structure IDs with it.
    ''' </summary>
    Private mdMissingVal As Double
    Private mdPrimaryAndSecondaryVariableSpatialTolerance As Double
    Private mlPrimaryVariableID As Integer
    Private mlSecondaryVariableID As Integer 'used when calculating a crosss variogram for this cutoff 
    Private mlTransformType As Integer
    Private mbResultsAlreadyAvailable As Boolean
    ''' <summary>
    ''' Created in New; it supplies MissingParameterValue, the sentinel that New and
    ''' MultipleCorrelationModelsByACoefficient use instead of mdMissingVal.
    ''' </summary>
    Private mclsSADAConstants As clsSADAConstants
    '***************************************************************************************************

    Public Sub MultipleCorrelationModelsByACoefficient(ByRef adCoefficient As Object)
        If mclsCorrelationFirst.Contribution <> mclsSADAConstants.MissingParameterValue Then
            mclsCorrelationFirst.Contribution = mclsCorrelationFirst.Contribution * adCoefficient
        End If
        If mclsCorrelationSecond.Contribution <> mclsSADAConstants.MissingParameterValue Then
            mclsCorrelationSecond.Contribution = mclsCorrelationSecond.Contribution * adCoefficient
        End If
        If mdNugget <> mclsSADAConstants.MissingParameterValue Then
            mdNugget = mdNugget * adCoefficient
        End If
    End Sub
    Public Property ResultsAlreadyAvailable() As Boolean
        Get
            ResultsAlreadyAvailable = mbResultsAlreadyAvailable
        End Get
        Set(ByVal lValue As Boolean)
            mbResultsAlreadyAvailable = lValue
        End Set
    End Property
    Public Property SecondaryVariableID() As Integer
        Get
            SecondaryVariableID = mlSecondaryVariableID
        End Get
        Set(ByVal lValue As Integer)
            mlSecondaryVariableID = lValue
        End Set
    End Property
    Public Property PrimaryVariableID() As Integer
        Get
            PrimaryVariableID = mlPrimaryVariableID
        End Get
        Set(ByVal lValue As Integer)
            mlPrimaryVariableID = lValue
        End Set
    End Property

    Public Property PrimaryAndSecondaryVariableSpatialTolerance() As Double
        Get
            PrimaryAndSecondaryVariableSpatialTolerance = mdPrimaryAndSecondaryVariableSpatialTolerance
        End Get
        Set(ByVal Value As Double)
            mdPrimaryAndSecondaryVariableSpatialTolerance = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds a separate copy: the directions and correlation structures come from their own Clone
    ''' rather than as shared references, and the new object's constructor gives it its own
    ''' constants instance.
    ''' </summary>
    Public Function Clone() As clsVariographyCutoff

        Dim lclsNew As New clsVariographyCutoff
        With lclsNew
            .PrimaryVariableID = mlPrimaryVariableID
            .SecondaryVariableID = mlSecondaryVariableID
            .Major = mclsMajorDirection.Clone
            .Minor = mclsMinorDirection.Clone
            .CorrelationFirst = mclsCorrelationFirst.Clone
            .CorrelationSecond = mclsCorrelationSecond.Clone
            .Cutoff = mdCutoffValue
            .DirectionIndex = mlDirectionIndex
            .Nugget = mdNugget
            .ThreeDimensional = mbThreeDimensional
            .TransformType = mlTransformType
            .PrimaryAndSecondaryVariableSpatialTolerance = mdPrimaryAndSecondaryVariableSpatialTolerance
            .mbResultsAlreadyAvailable = mbResultsAlreadyAvailable
            ' Code in the same class may set another instance's private fields; mdMissingVal has
            ' no property, so it can only be copied this way.
            .mdMissingVal = mdMissingVal
        End With
        Clone = lclsNew
    End Function

    Public Property Cutoff() As Double
		Get
			Cutoff = mdCutoffValue
		End Get
		Set(ByVal Value As Double)
			mdCutoffValue = Value
		End Set
	End Property

	Public Property DirectionIndex() As Integer
		Get
			DirectionIndex = mlDirectionIndex
		End Get
		Set(ByVal Value As Integer)
			mlDirectionIndex = Value
		End Set
	End Property

	Public Property TransformType() As Integer
		Get
			TransformType = mlTransformType
		End Get
		Set(ByVal Value As Integer)
			mlTransformType = Value
		End Set
	End Property

	Public Property ThreeDimensional() As Boolean
		Get
			ThreeDimensional = mbThreeDimensional
		End Get
		Set(ByVal Value As Boolean)
			mbThreeDimensional = Value
		End Set
	End Property


	Public Property Nugget() As Double
		Get
			Nugget = mdNugget
		End Get
		Set(ByVal Value As Double)
			mdNugget = Value
		End Set
	End Property


	Public Property Major() As clsVariographyDirection
		Get
			Major = mclsMajorDirection
		End Get
		Set(ByVal Value As clsVariographyDirection)
			' Stores the reference, so the direction is shared with whoever passed it in; Clone
			' and SetClass are the paths that copy values instead.
			mclsMajorDirection = Value
		End Set
	End Property

    Public Property CorrelationFirst() As clsCorrelationStructure
        Get
            CorrelationFirst = mclsCorrelationFirst
        End Get
        Set(ByVal Value As clsCorrelationStructure)
            mclsCorrelationFirst = Value
        End Set
    End Property

    Public Property CorrelationSecond() As clsCorrelationStructure
        Get
            CorrelationSecond = mclsCorrelationSecond
        End Get
        Set(ByVal Value As clsCorrelationStructure)
            mclsCorrelationSecond = Value
        End Set
    End Property

	Public Property Minor() As clsVariographyDirection
		Get
			Minor = mclsMinorDirection
		End Get
		Set(ByVal Value As clsVariographyDirection)
			mclsMinorDirection = Value
		End Set
	End Property

	''' <summary>
	''' Starts True and turns False on any failure: a missing nugget, both structure IDs missing, or
	''' a defined structure reporting itself incomplete. For example, nugget 0.3 with the first
	''' structure defined and complete and the second ID missing gives True. Nugget 0.3 with both
	''' IDs missing gives False.
	''' </summary>
	Public Function IsComplete() As Boolean
		IsComplete = True
		If mdNugget = mdMissingVal Then IsComplete = False
        If mclsCorrelationFirst.StructureID = mdMissingVal And mclsCorrelationSecond.StructureID = mdMissingVal Then IsComplete = False
		If mclsCorrelationFirst.StructureID <> mdMissingVal Then
			If mclsCorrelationFirst.IsComplete = False Then IsComplete = False
        End If
        If mclsCorrelationSecond.StructureID <> mdMissingVal Then
            If mclsCorrelationSecond.IsComplete = False Then IsComplete = False
        End If
    End Function

	''' <summary>
	''' Installs a new sentinel and marks the four sub-objects, the cutoff and the nugget as
	''' undefined with it. Direction index, the 3D flag, variable IDs, tolerance and
	''' ResultsAlreadyAvailable keep their values.
	''' </summary>
	Public Sub ReSetClass(ByRef adMissingVal As Double, ByRef alTypeOfDataTransform As Integer)
		mdMissingVal = adMissingVal
		mclsMajorDirection.ReSetClass(mdMissingVal)
		mclsMinorDirection.ReSetClass(mdMissingVal)
		mclsCorrelationFirst.ReSetClass(mdMissingVal)
        mclsCorrelationSecond.ReSetClass(mdMissingVal)
		mdCutoffValue = mdMissingVal
		mdNugget = mdMissingVal
		mlTransformType = alTypeOfDataTransform
    End Sub

    ''' <summary>
    ''' Copies another cutoff's values into this object's existing sub-objects through their own
    ''' SetClass, so references callers already hold stay attached. The transform type comes from
    ''' the argument, not from aclsNew. The sentinel and ResultsAlreadyAvailable are not copied.
    ''' </summary>
    Public Sub SetClass(ByRef aclsNew As clsVariographyCutoff, ByRef alTypeOfDataTransform As Integer)
        mclsMajorDirection.SetClass(aclsNew.Major)
        mclsMinorDirection.SetClass(aclsNew.Minor)
        mclsCorrelationFirst.SetClass(aclsNew.CorrelationFirst)
        mclsCorrelationSecond.SetClass(aclsNew.CorrelationSecond)
        mdCutoffValue = aclsNew.Cutoff
        mdNugget = aclsNew.Nugget
        mlDirectionIndex = aclsNew.DirectionIndex
        mbThreeDimensional = aclsNew.ThreeDimensional
        mdPrimaryAndSecondaryVariableSpatialTolerance = aclsNew.PrimaryAndSecondaryVariableSpatialTolerance
        mlPrimaryVariableID = aclsNew.PrimaryVariableID
        mlSecondaryVariableID = aclsNew.SecondaryVariableID
        mlTransformType = alTypeOfDataTransform

    End Sub
    ''' <summary>
    ''' Only the four sub-objects are reset to the constants' sentinel here. Cutoff, nugget,
    ''' transform type and mdMissingVal wait for ReSetClass, which the owning set calls for every
    ''' slot.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        mclsSADAConstants = New clsSADAConstants
        mclsMajorDirection = New clsVariographyDirection
        mclsMinorDirection = New clsVariographyDirection
        mclsCorrelationFirst = New clsCorrelationStructure
        mclsCorrelationSecond = New clsCorrelationStructure
        mclsMajorDirection.ReSetClass(mclsSADAConstants.MissingParameterValue)
        mclsMinorDirection.ReSetClass(mclsSADAConstants.MissingParameterValue)
        mclsCorrelationFirst.ReSetClass(mclsSADAConstants.MissingParameterValue)
        mclsCorrelationSecond.ReSetClass(mclsSADAConstants.MissingParameterValue)
    End Sub
End Class
