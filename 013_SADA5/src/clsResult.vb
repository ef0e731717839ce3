' Describes one computed result: its name, type and media, flags for what it contains and how it
' is drawn, counts of grid, point, rose and new-sample values, and the grid definition, data
' extent and site boundaries it relates to. Every member is a plain read/write property over its
' own field. None of them checks that the flags, counts and objects agree with one another, so
' callers must keep them consistent. The constructor creates the three objects so they are present
' from the start.
Option Strict Off
Option Explicit On
Public Class clsResult

	Private msName As String
	Private mlResultType As Integer
	Private mbIsBasedOnAGridDefinition As Boolean
	''' <summary>
	''' The Contains and Is flags start False and are independent of each other and of the counts.
	''' For example, ContainsPointResults can be True while NumberOfPointValues is 0.
	''' </summary>
	Private mbContainsPointResults As Boolean
	Private mclsGridDefinition As clsGridDefinition
	''' <summary>
	''' The counts are stored as given and are not checked against any data.
	''' </summary>
	Private mlNumberOfGridValues As Integer
	Private mlNumberOfPointValues As Integer
	Private msLayerDesignName As String
	Private mclsDataExtent As clsDataSpatialExtent
	Private mlSampleDesignID As Integer
	Private mlNumberOfRoseAngles As Integer
	Private mlNumberOfRoseValuesPerAngle As Integer
	Private mbContainsNewSampleValues As Boolean
	Private mlNumberOfNewSampleValues As Integer
	Private mbPlotGhostSamples As Boolean
	Private mbPrintLayerWithSample As Boolean
	Private mlMediaId As Integer
	Private mbContainsEstimatedValues As Boolean
	Private mbIsALineGraph As Boolean
	Private mbContainsBlockInclusionInformation As Boolean
	''' <summary>
	''' This is separate from mclsDataExtent: the constructor builds two distinct objects, so
	''' changing one does not affect the other unless a caller assigns the same object to both.
	''' </summary>
	Private mclsSiteBoundaries As clsDataSpatialExtent
	
	
	Public Property ContainsBlockInclusionInformation() As Boolean
		Get
			ContainsBlockInclusionInformation = mbContainsBlockInclusionInformation
		End Get
		Set(ByVal Value As Boolean)
			mbContainsBlockInclusionInformation = Value
		End Set
	End Property
	
	Public Property ContainsEstimatedValues() As Boolean
		Get
			ContainsEstimatedValues = mbContainsEstimatedValues
		End Get
		Set(ByVal Value As Boolean)
			mbContainsEstimatedValues = Value
		End Set
	End Property
	
	Public Property ContainsNewSampleValues() As Boolean
		Get
			ContainsNewSampleValues = mbContainsNewSampleValues
		End Get
		Set(ByVal Value As Boolean)
			mbContainsNewSampleValues = Value
		End Set
	End Property
	
	Public Property IsALineGraph() As Boolean
		Get
			IsALineGraph = mbIsALineGraph
		End Get
		Set(ByVal Value As Boolean)
			mbIsALineGraph = Value
		End Set
	End Property
	
	Public Property IsBasedOnAGridDefinition() As Boolean
		Get
			IsBasedOnAGridDefinition = mbIsBasedOnAGridDefinition
		End Get
		Set(ByVal Value As Boolean)
			mbIsBasedOnAGridDefinition = Value
		End Set
	End Property
	
	Public Property ContainsPointResults() As Boolean
		Get
			ContainsPointResults = mbContainsPointResults
		End Get
		Set(ByVal Value As Boolean)
			mbContainsPointResults = Value
		End Set
	End Property
	
	Public Property DataExtent() As clsDataSpatialExtent
		Get
			DataExtent = mclsDataExtent
		End Get
		Set(ByVal Value As clsDataSpatialExtent)
			mclsDataExtent = Value
		End Set
	End Property
	
	Public Property GridDefinition() As clsGridDefinition
		Get
			GridDefinition = mclsGridDefinition
		End Get
		Set(ByVal Value As clsGridDefinition)
			' The setter stores the value it is passed, and no copy is made here. A caller that
			' keeps its own reference and changes it afterwards also changes what this result
			' reports.
			mclsGridDefinition = Value
		End Set
	End Property
	
	Public Property LayerDesignName() As String
		Get
			LayerDesignName = msLayerDesignName
		End Get
		Set(ByVal Value As String)
			msLayerDesignName = Value
		End Set
	End Property
	
	Public Property MediaId() As Integer
		Get
			MediaId = mlMediaId
		End Get
		Set(ByVal Value As Integer)
			mlMediaId = Value
		End Set
	End Property
	
	Public Property Name() As String
		Get
			Name = msName
		End Get
		Set(ByVal Value As String)
			msName = Value
		End Set
	End Property
	
	Public Property NumberOfGridValues() As Integer
		Get
			NumberOfGridValues = mlNumberOfGridValues
		End Get
		Set(ByVal Value As Integer)
			mlNumberOfGridValues = Value
		End Set
	End Property
	
	Public Property NumberOfNewSampleValues() As Integer
		Get
			NumberOfNewSampleValues = mlNumberOfNewSampleValues
		End Get
		Set(ByVal Value As Integer)
			mlNumberOfNewSampleValues = Value
		End Set
	End Property
	
	Public Property NumberOfPointValues() As Integer
		Get
			NumberOfPointValues = mlNumberOfPointValues
		End Get
		Set(ByVal Value As Integer)
			mlNumberOfPointValues = Value
		End Set
	End Property
	
	Public Property NumberOfRoseAngles() As Integer
		Get
			NumberOfRoseAngles = mlNumberOfRoseAngles
		End Get
		Set(ByVal Value As Integer)
			mlNumberOfRoseAngles = Value
		End Set
	End Property
	
	Public Property NumberOfRoseValuesPerAngle() As Integer
		Get
			NumberOfRoseValuesPerAngle = mlNumberOfRoseValuesPerAngle
		End Get
		Set(ByVal Value As Integer)
			mlNumberOfRoseValuesPerAngle = Value
		End Set
	End Property
	
	Public Property PlotGhostSamples() As Boolean
		Get
			PlotGhostSamples = mbPlotGhostSamples
		End Get
		Set(ByVal Value As Boolean)
			mbPlotGhostSamples = Value
		End Set
	End Property
	
	Public Property PrintLayerWithSample() As Boolean
		Get
			PrintLayerWithSample = mbPrintLayerWithSample
		End Get
		Set(ByVal Value As Boolean)
			mbPrintLayerWithSample = Value
		End Set
	End Property
	
	Public Property ResultType() As Integer
		Get
			ResultType = mlResultType
		End Get
		Set(ByVal Value As Integer)
			mlResultType = Value
		End Set
	End Property
	
	Public Property SampleDesignID() As Integer
		Get
			SampleDesignID = mlSampleDesignID
		End Get
		Set(ByVal Value As Integer)
			mlSampleDesignID = Value
		End Set
	End Property
	
	Public Property SiteBoundaries() As clsDataSpatialExtent
		Get
			SiteBoundaries = mclsSiteBoundaries
		End Get
		Set(ByVal Value As clsDataSpatialExtent)
			mclsSiteBoundaries = Value
		End Set
	End Property
	
	Private Sub Class_Initialize_Renamed()
		
		mclsGridDefinition = New clsGridDefinition
		mclsDataExtent = New clsDataSpatialExtent
		mclsSiteBoundaries = New clsDataSpatialExtent
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
