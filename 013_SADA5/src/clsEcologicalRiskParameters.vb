' Holds the settings of an ecological risk calculation as plain stored properties: a benchmark
' choice and value, a decision basis code, dose criteria, a PRG value, species name, sex/age text,
' five pathway flags, and a separate text of selected pathway names. Nothing is validated or
' computed, and SelectedSpeciesName is a read-only view of the same field as CommonSpeciesName.
Option Strict Off
Option Explicit On

Public Class clsEcologicalRiskParameters
    Private msBenchmarkChoice As String
    Private mdBenchmarkValue As Double
    Private mlDecisionBasis As Integer
    Private mdDoseCriteria As Double
    Private mdPRGValue As Double
    Private msCommonSpeciesName As String
    Private msSexAge As String
    Private msPathwayNamesSelected As String
    ''' <summary>
    ''' Declared with upper bound 4, so indexes 0 to 4 are valid, and every flag starts False.
    ''' </summary>
    Private mbPathwaysSelected(4) As Boolean
    Public Sub New()
        MyBase.New()
        'not used by all state data sets
        msBenchmarkChoice = ""
        msCommonSpeciesName = ""
        msSexAge = ""
        msPathwayNamesSelected = ""
    End Sub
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
    Public Property CommonSpeciesName() As String
        Get
            CommonSpeciesName = msCommonSpeciesName
        End Get
        Set(ByVal Value As String)
            msCommonSpeciesName = Value
        End Set
    End Property
    ''' <summary>
    ''' The species the assessment is for, its CommonSpeciesName.
    ''' </summary>
    Public ReadOnly Property SelectedSpeciesName() As String
        Get
            ' Reads msCommonSpeciesName, so setting CommonSpeciesName changes this value too.
            SelectedSpeciesName = msCommonSpeciesName
        End Get
    End Property
    Public Property DecisionBasis() As Integer
        Get
            DecisionBasis = mlDecisionBasis
        End Get
        Set(ByVal Value As Integer)
            mlDecisionBasis = Value
        End Set
    End Property
    Public Property DoseCriteria() As Double
        Get
            DoseCriteria = mdDoseCriteria
        End Get
        Set(ByVal Value As Double)
            mdDoseCriteria = Value
        End Set
    End Property
    Public Property PRGValue() As Double
        Get
            PRGValue = mdPRGValue
        End Get
        Set(ByVal Value As Double)
            mdPRGValue = Value
        End Set
    End Property
    ''' <summary>
    ''' Default indexer over the five pathway flags; any index outside 0 to 4 raises an
    ''' index-out-of-range error. Changing a flag does not update PathwayNamesSelected, which
    ''' callers must keep in step themselves.
    ''' </summary>
    Default Public Property PathwaysSelected(ByVal alIndex As Integer) As Boolean
        Get
            PathwaysSelected = mbPathwaysSelected(alIndex)
        End Get
        Set(ByVal Value As Boolean)
            mbPathwaysSelected(alIndex) = Value
        End Set
    End Property
    Public Property PathwayNamesSelected() As String
        Get
            PathwayNamesSelected = msPathwayNamesSelected
        End Get
        Set(ByVal Value As String)
            msPathwayNamesSelected = Value
        End Set
    End Property
    Public Property SexAge() As String
        Get
            SexAge = msSexAge
        End Get
        Set(ByVal Value As String)
            msSexAge = Value
        End Set
    End Property
End Class
