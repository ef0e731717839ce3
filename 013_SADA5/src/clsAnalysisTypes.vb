' Keeps a table of analyses indexed by analysis ID, with per-analysis settings held in parallel
' arrays. The Number setter resizes all of these arrays together, so it must run before any
' indexed property is read or written. On construction the table covers the five built-in
' analyses, IDs 1 to 5, with names and default statistic codes. IDs above 5 count as custom
' analyses. The class also tracks the current and previous selections, which it only stores.
Option Strict Off
Option Explicit On
Public Class clsAnalysisTypes
    Private mlSelectedAnalysis As Integer
    Private mlExposureStatistic() As Integer
    Private mlScreeningStatistic() As Integer
    Private mlSelectedCriteria() As Integer
    Private mlCasNumberFieldIndex() As Integer
    Private mlNamesFieldIndex() As Integer
    Private mbSetup() As Boolean
    Private msName() As String
    Private mlNumber As Integer
    Private mlPreviouslySelectedAnalysis As Integer
    ''' <summary>
    ''' Boundary between built-in and custom IDs. It matches
    ''' clsAnalysisTypeConstants.NumberOfAnalysisTypes, and both checks below compare against it.
    ''' </summary>
    Private Const mclNumberOfNonCustomAnalysis As Integer = 5
    ''' <summary>
    ''' Only the MARSSIM data analysis (5) disallows pooling. Any other ID returns True, including
    ''' custom or out-of-range IDs. The constant is read through the variable's type, so the
    ''' variable is never assigned.
    ''' </summary>
    Public Function AllowsPoolingOfData(ByRef alAnalysisType As Integer) As Boolean
        Dim lAnalysisTypes As clsAnalysisTypeConstants
        With lAnalysisTypes
            Select Case alAnalysisType
                Case .MARSSIMDataAnalysis
                    AllowsPoolingOfData = False
                Case Else
                    AllowsPoolingOfData = True
            End Select
        End With
    End Function
    ''' <summary>
    ''' For example, a selected analysis of 6 gives True, and 5 or less gives False. That includes 0
    ''' and negative values.
    ''' </summary>
    Public Function CurrentAnalysisIsCustom() As Boolean

        CurrentAnalysisIsCustom = mlSelectedAnalysis > mclNumberOfNonCustomAnalysis

    End Function
    Public Function ThisAnalysisIsCustom(ByRef alAnalysisID As Integer) As Boolean

        ThisAnalysisIsCustom = alAnalysisID > mclNumberOfNonCustomAnalysis

    End Function


    ''' <summary>
    ''' Plain storage. Setting SelectedAnalysis does not update this value, so callers must record
    ''' the prior selection themselves.
    ''' </summary>
    Public Property PreviouslySelectedAnalysis() As Integer
        Get
            PreviouslySelectedAnalysis = mlPreviouslySelectedAnalysis
        End Get
        Set(ByVal Value As Integer)
            mlPreviouslySelectedAnalysis = Value
        End Set
    End Property

    Public Property SelectedAnalysis() As Integer
        Get
            SelectedAnalysis = mlSelectedAnalysis
        End Get
        Set(ByVal Value As Integer)
            mlSelectedAnalysis = Value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so an instance indexed directly, as in x(i), reads this. Like the other
    ''' indexed properties below, it does no bounds check: an index outside 0 to Number raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Public Property ExposureStatistic(ByVal alIndex As Integer) As Integer
        Get
            ExposureStatistic = mlExposureStatistic(alIndex)
        End Get
        Set(ByVal Value As Integer)
            mlExposureStatistic(alIndex) = Value
        End Set
    End Property

    Public Property ScreeningStatistic(ByVal alIndex As Integer) As Integer
        Get
            ScreeningStatistic = mlScreeningStatistic(alIndex)
        End Get
        Set(ByVal Value As Integer)
            mlScreeningStatistic(alIndex) = Value
        End Set
    End Property

    Public Property SelectedCriteria(ByVal alIndex As Integer) As Integer
        Get
            SelectedCriteria = mlSelectedCriteria(alIndex)
        End Get
        Set(ByVal Value As Integer)
            mlSelectedCriteria(alIndex) = Value
        End Set
    End Property


    Public Property CasNumberFieldIndex(ByVal alIndex As Integer) As Integer
        Get
            CasNumberFieldIndex = mlCasNumberFieldIndex(alIndex)
        End Get
        Set(ByVal Value As Integer)
            mlCasNumberFieldIndex(alIndex) = Value
        End Set
    End Property


    Public Property NamesFieldIndex(ByVal alIndex As Integer) As Integer
        Get
            NamesFieldIndex = mlNamesFieldIndex(alIndex)
        End Get
        Set(ByVal Value As Integer)
            mlNamesFieldIndex(alIndex) = Value
        End Set
    End Property

    Public Property Setup(ByVal alIndex As Integer) As Boolean
        Get
            Setup = mbSetup(alIndex)
        End Get
        Set(ByVal Value As Boolean)
            mbSetup(alIndex) = Value
        End Set
    End Property

    Public Property Name(ByVal alIndex As Integer) As String
        Get
            Name = msName(alIndex)
        End Get
        Set(ByVal Value As String)
            msName(alIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Value is the highest analysis ID, and each array gets upper bound Value. Index 0 exists but
    ''' the initializer never fills it.
    ''' </summary>
    Public Property Number() As Integer
        Get
            Number = mlNumber
        End Get
        Set(ByVal Value As Integer)

            mlNumber = Value

            ' ReDim Preserve keeps the entries that are still within range, so raising Number
            ' keeps existing analyses and adds zeroed, empty ones. Lowering it drops every ID
            ' above the new value from all seven arrays.
            ReDim Preserve mlExposureStatistic(Value)
            ReDim Preserve mlScreeningStatistic(Value)
            ReDim Preserve mlSelectedCriteria(Value)
            ReDim Preserve mlCasNumberFieldIndex(Value)
            ReDim Preserve mlNamesFieldIndex(Value)
            ReDim Preserve mbSetup(Value)
            ReDim Preserve msName(Value)
        End Set
    End Property

    ''' <summary>
    ''' Runs from New and builds the built-in table. Number must be set first, because the arrays do
    ''' not exist until its setter allocates them.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        Dim lAnalysisTypeConstants As clsSADAConstants
        Dim lStatisticalConstants As clsStatisticalConstants
        Dim lAnalysisTypes As clsAnalysisTypeConstants

        lAnalysisTypeConstants = New clsSADAConstants

        ' Allocates indexes 0 to 5, one slot per built-in analysis.
        Number = mclNumberOfNonCustomAnalysis

        lAnalysisTypes = lAnalysisTypeConstants.AnalysisTypeConstants
        With lAnalysisTypes
            msName(.General) = "General"
            msName(.HumanHealth) = "Human Health"
            msName(.Ecological) = "Ecological"
            msName(.NRCDCGLScreening) = "NRC DCGL Screens"
            msName(.MARSSIMDataAnalysis) = "MARSSIM Data Analysis"

            ' Only the general analysis starts as set up. The other built-in analyses start as not
            ' set up.
            mbSetup(.General) = True
            mbSetup(.HumanHealth) = False
            mbSetup(.Ecological) = False
            mbSetup(.NRCDCGLScreening) = False
            mbSetup(.MARSSIMDataAnalysis) = False
        End With

        lStatisticalConstants = lAnalysisTypeConstants.StatisticalConstants
        With lStatisticalConstants
            ' Every built-in analysis starts with exposure statistic code 20. Custom analyses
            ' added later through Number start at 0 instead.
            mlExposureStatistic(1) = 20
            mlExposureStatistic(2) = 20
            mlExposureStatistic(3) = 20
            mlExposureStatistic(4) = 20
            mlExposureStatistic(5) = 20

            ' Likewise, every built-in analysis starts with screening statistic code 16.
            mlScreeningStatistic(1) = 16
            mlScreeningStatistic(2) = 16
            mlScreeningStatistic(3) = 16
            mlScreeningStatistic(4) = 16
            mlScreeningStatistic(5) = 16
        End With

    End Sub
    ''' <summary>
    ''' Instances are usable as soon as they are constructed, holding the five built-in analyses.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
