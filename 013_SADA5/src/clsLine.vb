Option Strict Off
Option Explicit On
''' <summary>
''' A line segment from StartingPoint to EndingPoint, as held by colLines. RectangleOrientation
''' tells which side of a grid block the segment is (the segment constants of modPolygonalCode),
''' and Identified marks a segment already joined into a polygon.
''' </summary>
Public Class clsLine
    Public Key As String
    Public RectangleOrientation As Short
    Public Identified As Boolean
    Private mclsStartingPoint As New clsPoint
    Private mclsEndingPoint As New clsPoint
    Public Property StartingPoint() As clsPoint
        Get
            StartingPoint = mclsStartingPoint
        End Get
        Set(ByVal Value As clsPoint)
            mclsStartingPoint = Value
        End Set
    End Property
    Public Property EndingPoint() As clsPoint
        Get
            EndingPoint = mclsEndingPoint
        End Get
        Set(ByVal Value As clsPoint)
            mclsEndingPoint = Value
        End Set
    End Property
End Class
