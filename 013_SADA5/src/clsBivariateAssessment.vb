' Holds the Spearman, Pearson and Kendall correlation measures for a co-analyte under assessment,
' plus the number of real data pairs behind them. The constructor sets all four to the
' missing-parameter value from clsSADAConstants, so a measure that was never computed keeps that
' marker rather than zero. Clone copies the four values into a fresh instance.
Option Strict On
Option Explicit On 
Public Class clsBivariateAssessment

    Private mlNumberOfRealDataPairsForCoAnalyteUnderAssessment As Integer
    Private mdSpearmanCoefficientForCoAnalyteUnderAssessment As Double
    'could have other types of bivariate assessment measures in the future  
    Private mdPearsonR As Double
    Private mdKendallTau As Double

    ''' <summary>
    ''' Each instance builds its own constants object, and only the constructor reads it.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants
    Public Function Clone() As clsBivariateAssessment
        ' The new instance starts with the missing markers from its own constructor, then each one
        ' is overwritten with this object's value.
        Dim aClsBivariateAssessment As New clsBivariateAssessment
        With aClsBivariateAssessment
            .KendallTau = mdKendallTau
            .NumberOfRealDataPairsForCoAnalyteUnderAssessment = mlNumberOfRealDataPairsForCoAnalyteUnderAssessment
            .SpearmanCoefficientForCoAnalyteUnderAssessment = mdSpearmanCoefficientForCoAnalyteUnderAssessment
            .PearsonR = mdPearsonR
        End With
        Clone = aClsBivariateAssessment
    End Function
    Public Property KendallTau() As Double
        Get
            KendallTau = mdKendallTau
        End Get
        Set(ByVal Value As Double)
            mdKendallTau = Value
        End Set
    End Property
    Public Property NumberOfRealDataPairsForCoAnalyteUnderAssessment() As Integer
        Get
            NumberOfRealDataPairsForCoAnalyteUnderAssessment = mlNumberOfRealDataPairsForCoAnalyteUnderAssessment
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfRealDataPairsForCoAnalyteUnderAssessment = Value
        End Set
    End Property
    Public Property SpearmanCoefficientForCoAnalyteUnderAssessment() As Double
        Get
            SpearmanCoefficientForCoAnalyteUnderAssessment = mdSpearmanCoefficientForCoAnalyteUnderAssessment
        End Get
        Set(ByVal Value As Double)
            mdSpearmanCoefficientForCoAnalyteUnderAssessment = Value
        End Set
    End Property
    Public Property PearsonR() As Double
        Get
            PearsonR = mdPearsonR
        End Get
        Set(ByVal Value As Double)
            mdPearsonR = Value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        mdSpearmanCoefficientForCoAnalyteUnderAssessment = mclsSADAConstants.MissingParameterValue
        ' Under Option Strict, this Integer assignment compiles only if MissingParameterValue
        ' converts to Integer without narrowing.
        mlNumberOfRealDataPairsForCoAnalyteUnderAssessment = mclsSADAConstants.MissingParameterValue
        mdPearsonR = mclsSADAConstants.MissingParameterValue
        mdKendallTau = mclsSADAConstants.MissingParameterValue
    End Sub

End Class
