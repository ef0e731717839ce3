' Holds a three-dimensional point as X, Y and Z doubles, each exposed through a plain read/write
' property.
Option Strict Off
Option Explicit On
Public Class clsPoint
    Private mdX As Double
    Private mdY As Double
    Private mdZ As Double
    Public Property X() As Double
        Get
            X = mdX
        End Get
        Set(ByVal Value As Double)
            mdX = Value
        End Set
    End Property
    Public Property Y() As Double
        Get
            Y = mdY
        End Get
        Set(ByVal Value As Double)
            mdY = Value
        End Set
    End Property
    Public Property Z() As Double
        Get
            Z = mdZ
        End Get
        Set(ByVal Value As Double)
            mdZ = Value
        End Set
    End Property
    ''' <summary>
    ''' Copies all three coordinates from another point into this one; a Nothing argument raises a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub SetClass(ByRef aclsPoint As clsPoint)
        mdX = aclsPoint.X
        mdY = aclsPoint.Y
        mdZ = aclsPoint.Z
    End Sub
End Class
