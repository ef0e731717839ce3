' Holds one sample's core ID, northing and easting, depth, string key and an attached shape
' object. Every property reads or writes its private field directly, with no validation or
' conversion. Values therefore come back exactly as set, and unset numbers read as 0.
Option Strict Off
Option Explicit On

Public Class clsUserSample
    'This data type will store testing or monitoring data overlaid on the objective function plot
    '*****************************************************************************************
    Private mshpVertexCircle As Object
    Private mdDepth As Double
    Private msKey As String
    Private mdNorthing As Double
    Private mdEasting As Double
    Private mlCoreID As Integer
    '*****************************************************************************************
    Public Property CoreID() As Integer
        Get
            CoreID = mlCoreID
        End Get
        Set(ByVal Value As Integer)
            mlCoreID = Value
        End Set
    End Property
	Public Property Northing() As Double
		Get
			Northing = mdNorthing
		End Get
		Set(ByVal Value As Double)
			mdNorthing = Value
		End Set
	End Property
	Public Property Easting() As Double
		Get
			Easting = mdEasting
		End Get
		Set(ByVal Value As Double)
			mdEasting = Value
		End Set
	End Property
	Public Property Key() As String
		Get
			Key = msKey
		End Get
		Set(ByVal Value As String)
			msKey = Value
		End Set
	End Property
	Public Property Depth() As Double
		Get
			Depth = mdDepth
		End Get
		Set(ByVal Value As Double)
			mdDepth = Value
		End Set
	End Property
	''' <summary>
	''' Typed Object, so any value is accepted and calls on it are late-bound under Option Strict
	''' Off; the setter keeps the reference, not a copy.
	''' </summary>
	Public Property VertexCircle() As Object
		Get
			VertexCircle = mshpVertexCircle
		End Get
		Set(ByVal Value As Object)
			mshpVertexCircle = Value
		End Set
	End Property
End Class
