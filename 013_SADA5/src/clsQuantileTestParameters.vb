' Holds five settings (beta, alpha, a standard deviation, an LBGR value and a table name) as
' read/write properties over private fields, with the numeric ones given starting values when the
' object is built.
Option Strict Off
Option Explicit On
Public Class clsQuantileTestParameters
	Private mdBeta As Double
	Private mdStandardDeviation As Double
	Private mdLBGR As Double
	Private mdAlpha As Double
	Private msTableName As String
	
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
	
	Public Property TableName() As String
		Get
			TableName = msTableName
		End Get
		Set(ByVal Value As String)
			msTableName = Value
		End Set
	End Property
	
	Private Sub Class_Initialize_Renamed()
		' Alpha and beta both start at 0.05. TableName gets no starting value, so it stays Nothing
		' until a caller sets it.
		mdBeta = 0.05
		mdStandardDeviation = 0.8 'Initialize Standard Deviation
		mdLBGR = 0 'Initialize Lower Bound of the Gray Region
		mdAlpha = 0.05
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
