''' <summary>
''' Holds the inputs for sizing a sign test: alpha, beta, standard deviation, LBGR and a table name.
''' New calls Class_Initialize_Renamed, which sets alpha and beta to 0.05, the standard deviation to
''' 0.8 and LBGR to 0. TableName gets no default and stays Nothing until it is set.
''' </summary>
Public Class clsSignTestParameters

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
''' <summary>
''' This is called only from New; after that, the setters store any value, including an alpha or
''' beta outside 0 to 1.
''' </summary>
Private Sub Class_Initialize_Renamed()
    mdBeta = 0.05
    mdStandardDeviation = 0.8
    mdLBGR = 0
    mdAlpha = 0.05
End Sub
    Public Sub New()
        Call Class_Initialize_Renamed()
    End Sub
End Class
