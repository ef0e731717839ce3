Option Strict Off
Option Explicit On
Public Class clsThreeDEllipGridParameters
	Private mdEllipseXSize As Double 'the major axis in meters, parallel to X-Axis at rotation = zero
	Private mdEllipseYSize As Double 'the minoraxis in meters, parallel to Y-Axis at rotation = zero
	Private mdEllipseZSize As Double
	
	Private mlNumberOfSimulations As Integer
	Private mdProbabilityOfHitting As Double 'the ratio of favorable outcomes to total either simulations
	Private mdAverageNumberOfHits As Double 'the average number of times the object under investigation will intesect with the simulated object
	
	''' <summary>
	''' This public field starts at zero, and nothing in this class checks or uses it.
	''' </summary>
	Public UpperLimitOnZRotationInAngle As Double
	
	Private mclsGeospatialParameters As clsGeospatialParameters

Public ReadOnly Property GeospatialParameters() As clsGeospatialParameters
	Get
		GeospatialParameters = mclsGeospatialParameters
	End Get
End Property
	
	'Coordinates are defined to be the lower lhs vertex of the minimum rectangle that
	'borders the particular layer.
	
	Private mlPointInLayerToSample As Integer
Public Property PointInLayerToSample() As Integer
	Get
		PointInLayerToSample = mlPointInLayerToSample
	End Get
	Set(ByVal Value As Integer)
		mlPointInLayerToSample = Value
	End Set
End Property
	
	''' <summary>
	''' Stored as given, with no check that it lies between 0 and 1. For example, 30 hits in 200
	''' simulations would be 0.15.
	''' </summary>
	Public Property ProbabilityOfHitting() As Double
		Get
			ProbabilityOfHitting = mdProbabilityOfHitting
		End Get
		Set(ByVal Value As Double)
			mdProbabilityOfHitting = Value
		End Set
	End Property
	
	Public Property EllipseXSize() As Double
		Get
			EllipseXSize = mdEllipseXSize
		End Get
		Set(ByVal Value As Double)
			mdEllipseXSize = Value
		End Set
	End Property
	
	Public Property AverageNumberOfHits() As Double
		Get
			AverageNumberOfHits = mdAverageNumberOfHits
		End Get
		Set(ByVal Value As Double)
			mdAverageNumberOfHits = Value
		End Set
	End Property
	
	Public Property EllipseZSize() As Double
		Get
			EllipseZSize = mdEllipseZSize
		End Get
		Set(ByVal Value As Double)
			mdEllipseZSize = Value
		End Set
	End Property
	
	Public Property EllipseYSize() As Double
		Get
			EllipseYSize = mdEllipseYSize
		End Get
		Set(ByVal Value As Double)
			mdEllipseYSize = Value
		End Set
	End Property
	
	Public Property NumberOfSimulations() As Integer
		Get
			NumberOfSimulations = mlNumberOfSimulations
		End Get
		Set(ByVal Value As Integer)
			mlNumberOfSimulations = Value
		End Set
	End Property
	
	Private Sub InitializeTheClass()
		
		
		' Sizes start at -1.0E+20, a value no real size takes, until the caller assigns them.
		mdEllipseXSize = -1.0E+20
		mdEllipseYSize = -1.0E+20
		mdEllipseZSize = -1.0E+20
		
		mlNumberOfSimulations = 0
		
		' A fresh grid definition means GridDefinition is not Nothing right after construction.
		mclsGeospatialParameters = New clsGeospatialParameters
		mclsGeospatialParameters.GridDefinition = New clsGridDefinition
		
	End Sub
	
	''' <summary>
	''' New calls this so that all defaults are set in one place.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		
		InitializeTheClass()
		
	End Sub
	
	Public Sub New()
		
		Class_Initialize_Renamed()
		
	End Sub
End Class
