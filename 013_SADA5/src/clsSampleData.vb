Option Strict Off
Option Explicit On
''' <summary>
''' A list of sample values, read 1 to NumberOfSamples through the default property. Setting
''' NumberOfSamples resizes the list and keeps the values already held.
''' </summary>
Public Class clsSampleData
    Private mdValues(0) As Double
    Private mlNumberOfSamples As Integer
    Public Property NumberOfSamples() As Integer
        Get
            NumberOfSamples = mlNumberOfSamples
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfSamples = Value
            ReDim Preserve mdValues(Value)
        End Set
    End Property
    Default Public Property Item(ByVal alIndex As Integer) As Double
        Get
            Item = mdValues(alIndex)
        End Get
        Set(ByVal Value As Double)
            mdValues(alIndex) = Value
        End Set
    End Property
End Class
