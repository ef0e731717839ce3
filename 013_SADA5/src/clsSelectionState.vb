''' <summary>
''' Keeps the user's current choices across the interface: analysis type, interpolation, simulation
''' and sample choices, correlation and cokriging models, percentile kriging settings, media type,
''' analyte, interview and step, plus flags used when switching contaminants. The constructor seeds
''' these with starting values, some taken from enums and some given as bare integer codes. The
''' properties are plain get/set pairs that accept any value, and nothing in this class checks a
''' code against its list.
''' </summary>
Public Class clsSelectionState
	
	Private mlAnalysisType As Integer
	Private mlGUISelectedSimulationChoice As Integer
	Private mlGUISelectedInterpolationChoice As Integer
	Private mlGUISelectedSampleChoice As Integer
	''' <summary>
	''' Both correlation model choices start at 0, as do the cokriging model, the media type and the
	''' analyte; GUISelectedCokrigingDataTransform starts at 1.
	''' </summary>
	Private mlGUISelectedFirstCorrelationModel As Integer
	Private mlGUISelectedSecondCorrelationModel As Integer
	Public GUISelectedCokrigingModelChoice As Integer
	Public GUISelectedCokrigingDataTransform As Integer
	Public GUISelectedIntrinsicVariableChoice As Integer
    Public GUISelectedPercentileKrigingID As Integer
    Public GUISelectedRemedialUncertaintySelection As Integer
	Public GUISelectedKrigingPercentileValue As Double
	Public GUISelectedPercentileBandPlusValue As Double
	Public GUISelectedPercentileBandMinusValue As Double
	Private mlMediaType As Integer
	Private mlAnalyte As Integer
	Private mlInterview As Integer
	Private mlStep As Integer
    ''' <summary>
    ''' These four fields and MapAlgebraSelectedFunctionID get no value in the constructor, so they
    ''' start at 0 or False.
    ''' </summary>
    Private mlNumberOfContaminantsInAnalyteComboBox As Integer
    Private mlPreviouslySelectedAnalyte As Integer
    Private mbInitialSetup As Boolean
    Private mbForceAContaminantSwitch As Boolean

	''' <summary>
	''' The constructor sets this to True, and nothing in this class sets it back to False.
	''' </summary>
	Public WarnUserInThisFileAboutDenseGrids As Boolean
	
    Public MapAlgebraSelectedFunctionID As Integer
	
	Public Sub New()
		
		WarnUserInThisFileAboutDenseGrids = True
		Dim clsSADAConstants As New clsSADAConstants
        GUISelectedPercentileBandMinusValue = 0
        GUISelectedPercentileBandPlusValue = 0
        GUISelectedKrigingPercentileValue = 0
        GUISelectedRemedialUncertaintySelection = 0
        ' Only these three starting values come from named enum members; the remaining choices
        ' below are literal codes.
        GUISelectedPercentileKrigingID = gePercentileKrigEstimate.ePercentEstimate
        GUISelectedIntrinsicVariableChoice = geIntrinsicVariable.ePrimaryVariable
        mlAnalysisType = gePrimaryAnalysis.eSpatialAnalysis
        ' Interpolation starts at 1, the sample choice at 6 and simulation at 8; these numbers are
        ' stored as given and are not tied to any constant in this class.
        mlGUISelectedInterpolationChoice = 1
        mlGUISelectedFirstCorrelationModel = 0
        mlGUISelectedSecondCorrelationModel = 0
        mlGUISelectedSampleChoice = 6
        mlGUISelectedSimulationChoice = 8

        GUISelectedCokrigingDataTransform = 1
        GUISelectedCokrigingModelChoice = 0
        ' The interview starts at 19 and the step at 1; CurrentStep reads and writes this same
        ' mlStep field.
        mlInterview = 19
		mlAnalyte = 0
		mlMediaType = 0
		mlStep = 1
		
	End Sub

    Public Property ForceAContaminantSwitch() As Boolean
        Get
            ForceAContaminantSwitch = mbForceAContaminantSwitch
        End Get
        Set(ByVal Value As Boolean)
            mbForceAContaminantSwitch = Value
        End Set
    End Property

    Public Property InitialSetup() As Boolean
        Get
            InitialSetup = mbInitialSetup
        End Get
        Set(ByVal Value As Boolean)
            mbInitialSetup = Value
        End Set
    End Property

    Public Property PreviouslySelectedAnalyte() As Integer
        Get
            PreviouslySelectedAnalyte = mlPreviouslySelectedAnalyte
        End Get
        Set(ByVal Value As Integer)
            mlPreviouslySelectedAnalyte = Value
        End Set
    End Property
	
	Public Property AnalysisType() As Integer
		Get
			AnalysisType = mlAnalysisType
		End Get
		Set(ByVal Value As Integer)
			mlAnalysisType = Value
		End Set
	End Property
	
	Public Property GUISelectedSampleChoice() As Integer
		Get
			GUISelectedSampleChoice = mlGUISelectedSampleChoice
		End Get
		Set(ByVal Value As Integer)
			mlGUISelectedSampleChoice = Value
		End Set
	End Property
    Public Property GUISelectedInterpolationChoice() As Integer
        Get
            GUISelectedInterpolationChoice = mlGUISelectedInterpolationChoice
        End Get
        Set(ByVal Value As Integer)
            mlGUISelectedInterpolationChoice = Value
        End Set
    End Property
    Public Property GUISelectedSimulationChoice() As Integer
        Get
            GUISelectedSimulationChoice = mlGUISelectedSimulationChoice
        End Get
        Set(ByVal Value As Integer)
            mlGUISelectedSimulationChoice = Value
        End Set
    End Property
	
	
	Public Property Analyte() As Integer
		Get
			Analyte = mlAnalyte
		End Get
		Set(ByVal Value As Integer)
			mlAnalyte = Value
		End Set
	End Property
	
	
	Public Property interview() As Integer
		Get
			interview = mlInterview
		End Get
		Set(ByVal Value As Integer)
			mlInterview = Value
		End Set
	End Property
    Public Property MediaType() As Integer
        Get
            MediaType = mlMediaType
        End Get
        Set(ByVal Value As Integer)
            mlMediaType = Value
        End Set
    End Property

    ''' <summary>
    ''' This holds a count supplied from outside; the class neither computes it nor keeps it in step
    ''' with Analyte.
    ''' </summary>
    Public Property NumberOfContaminantsInAnalyteComboBox() As Integer
        Get
            NumberOfContaminantsInAnalyteComboBox = mlNumberOfContaminantsInAnalyteComboBox
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfContaminantsInAnalyteComboBox = Value
        End Set
    End Property


	
	Public Property CurrentStep() As Integer
		Get
			CurrentStep = mlStep
		End Get
		Set(ByVal Value As Integer)
			mlStep = Value
		End Set
	End Property
End Class
