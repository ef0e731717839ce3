' Collects every setting a sample design run reads or writes: the arrays of new sample coordinates
' and core IDs, the count of successful new samples, and one parameter object per design family
' (sign test, Wilcoxon rank sum, radial, 2-D and 3-D ellipgrid, MARSSIM), plus the stored and
' user-defined design collections. The constructor creates most of these objects and takes its
' defaults from the codes in clsSampleDesigns, so a fresh instance is set to a square simple grid,
' a user-chosen sample count and random tie breaking. The properties only wrap private fields and
' store whatever value they are given, with no range checks.
Option Strict Off
Option Explicit On
Public Class clsSampleDesignParameters
	Public StoredSampleDesigns As colStoredSampleDesigns
	Public PointToSampleInTheLayer As Integer
    ''' <summary>
    ''' The new sample coordinate arrays are not allocated by the constructor, and neither are
    ''' CoreID and JudgmentalDesignNames, so all of them stay Nothing until a caller ReDims them.
    ''' </summary>
    Public NewSampleEasting() As Double
    Public NewSampleNorthing() As Double
    Public NewSampleDepth() As Double
	''' <summary>
	''' This is the only field given a value in its declaration; it is 50 before the constructor
	''' body runs, and nothing in this class changes it.
	''' </summary>
	Public UnAlignmentConstraintPercentage As Double = 50
    Public CoreID() As Integer
	Public NumberOfSuccessfulNewSamples As Integer
	''' <summary>
	''' Unlike StoredSampleDesigns and MARSSIMSampleDesigns, this collection is not created in the
	''' constructor, so it stays Nothing until it is assigned.
	''' </summary>
	Public UserDefinedSamples As colUserSamples
    Public MARSSIMSampleDesigns As colMARSSIMSampleDesigns
    Public CurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign
	Public PrintLayerWithNewSampleLocation As Boolean
	Private mclsWilcoxonRankSumParameters As clsWilcoxonRankSumParameters
    Private mclsSignTestParameters As clsSignTestParameters
	Public SADASampleDesignConstants As clsSampleDesigns
	Public NewSampleDesignID As Integer
    Public ThreeDimensionalEllipgridParameters As clsThreeDEllipGridParameters
	Private mclsRadialSampleDesign As clsRadialSampleDesign
	Public TwoDimensionalEllipgridParameters As clsElipGrid
	Private mlSimpleGridStyle As Integer
	Private mbShowSamplesOnOtherLayers As Boolean
	Public CoreSample As Boolean
	Public SimulatedSampling As Boolean
	Public InitialSampleDesign As Boolean
	Public CurrentUserDefinedSampleDesignName As String
    Public JudgmentalDesignNames() As String
    Public MethodForChoosingNumberOfSamples As Integer
    Public MinimumSeparationDistance As Double
    Public UseMinimumSeparationCriteria As Boolean
    Public NumberOfNewSamples As Integer
	Public ActiveGridDefinitionForSampleDesign As clsGridDefinition
	''' <summary>
	''' TieBreaker holds one of the BreakTieWith* codes from clsSampleDesigns; the constructor
	''' leaves TieBreakerSeed at 0.
	''' </summary>
	Private mlTieBreaker As Integer
	Private mlTieBreakerSeed As Integer
    Private msngRandomSeed As Single

    Public Property RadialSampleDesign() As clsRadialSampleDesign
        Get
            RadialSampleDesign = mclsRadialSampleDesign
        End Get
        Set(ByVal Value As clsRadialSampleDesign)
            mclsRadialSampleDesign = Value
        End Set
    End Property

    Public Property RandomSeed() As Single
        Get
            RandomSeed = msngRandomSeed
        End Get
        Set(ByVal Value As Single)
            msngRandomSeed = Value
        End Set
    End Property

    Public Property ShowSamplesOnOtherLayers() As Boolean
        Get
            ShowSamplesOnOtherLayers = mbShowSamplesOnOtherLayers
        End Get
        Set(ByVal Value As Boolean)
            mbShowSamplesOnOtherLayers = Value
        End Set
    End Property
    Public Property SignTestParameters() As clsSignTestParameters
        Get
            SignTestParameters = mclsSignTestParameters
        End Get
        Set(ByVal Value As clsSignTestParameters)
            mclsSignTestParameters = Value
        End Set
    End Property

	Public Property SimpleGridStyle() As Integer
		Get
			SimpleGridStyle = mlSimpleGridStyle
		End Get
		Set(ByVal Value As Integer)
			mlSimpleGridStyle = Value
		End Set
	End Property

    Public Property TieBreaker() As Integer
        Get
            TieBreaker = mlTieBreaker
        End Get
        Set(ByVal Value As Integer)
            mlTieBreaker = Value
        End Set
    End Property
	
    Public Property TieBreakerSeed() As Integer
        Get
            TieBreakerSeed = mlTieBreakerSeed
        End Get
        Set(ByVal Value As Integer)
            mlTieBreakerSeed = Value
        End Set
    End Property

    Public Property WilcoxonRankSumParameters() As clsWilcoxonRankSumParameters
		Get
			WilcoxonRankSumParameters = mclsWilcoxonRankSumParameters
		End Get
		Set(ByVal Value As clsWilcoxonRankSumParameters)
			mclsWilcoxonRankSumParameters = Value
		End Set
	End Property
	
	Public Sub New()
		SADASampleDesignConstants = New clsSampleDesigns
		Dim clsSADAConstants As New clsSADAConstants
		StoredSampleDesigns = New colStoredSampleDesigns
		mclsSignTestParameters = New clsSignTestParameters
		mclsWilcoxonRankSumParameters = New clsWilcoxonRankSumParameters
        mclsRadialSampleDesign = New clsRadialSampleDesign
        ThreeDimensionalEllipgridParameters = New clsThreeDEllipGridParameters
        ' The defaults come from clsSampleDesigns constants rather than literals, so
        ' SimpleGridStyle starts at 1 (square) and MethodForChoosingNumberOfSamples at 0 (user
        ' picks).
        mlSimpleGridStyle = clsSampleDesigns.SimpleGridStyleSquare
		TwoDimensionalEllipgridParameters = New clsElipGrid
        MethodForChoosingNumberOfSamples = clsSampleDesigns.UserPicksNumberOfSamples
		ActiveGridDefinitionForSampleDesign = New clsGridDefinition
        CurrentMARSSIMSampleDesign = New clsMARSSIMSampleDesign
        MARSSIMSampleDesigns = New colMARSSIMSampleDesigns
        ' These three flags start True; CoreSample, UseMinimumSeparationCriteria and
        ' PrintLayerWithNewSampleLocation are not set here and so start False.
        mbShowSamplesOnOtherLayers = True
        SimulatedSampling = True
        InitialSampleDesign = True
		mlTieBreaker = clsSampleDesigns.BreakTieWithRandom
        msngRandomSeed = -999
		clsSADAConstants = Nothing
	End Sub
End Class
