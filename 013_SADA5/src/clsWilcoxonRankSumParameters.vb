Option Strict Off
Option Explicit On

''' <summary>
''' Settings for a Wilcoxon rank-sum test: the two error rates, the spread used for confidence
''' intervals, and the lower bound of the gray region.
''' </summary>
Public Class clsWilcoxonRankSumParameters
    '********************************************************************************
    Private mdBeta As Double 'the probability of failing to detect contamination when, in fact, it is present
    Private mdStandardDeviation As Double 'standard deviation to be used in confidence interval calculations
    Private mdLBGR As Double 'Lower boundary of the gray region
    Private mdAlpha As Double 'type I error, i.e., the significance level
    Private msTableName As String 'ID used to name calculated table/list
    '********************************************************************************
    Public Property TableName() As String
        Get
            TableName = msTableName
        End Get
        Set(ByVal Value As String)
            msTableName = Value
        End Set
    End Property

    Public Property beta() As Double
        Get
            beta = mdBeta
        End Get
        Set(ByVal Value As Double)
            mdBeta = Value
        End Set
    End Property

    Public Property alpha() As Double
        Get
            alpha = mdAlpha
        End Get
        Set(ByVal Value As Double)
            mdAlpha = Value
        End Set
    End Property
	
	Public Property StandardDeviation() As Double
		Get
			StandardDeviation = mdStandardDeviation
		End Get
		Set(ByVal Value As Double)
			mdStandardDeviation = Value
		End Set
	End Property
	
	Public Property LBGR() As Double
		Get
			LBGR = mdLBGR
		End Get
		Set(ByVal Value As Double)
			mdLBGR = Value
		End Set
	End Property
	
    Private Sub Class_Initialize_Renamed()
        ' Defaults are alpha and beta 0.05, sigma 0.8 and LBGR 0. TableName stays Nothing until it
        ' is set.
        mdBeta = 0.05
        mdStandardDeviation = 0.8 'this is also know as sigma, the shape parameter in the Lognormal distribution
        mdLBGR = 0
        mdAlpha = 0.05 'usually set to 0.05 (95 % confidence) or 0.10 (90 % confidence)
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
