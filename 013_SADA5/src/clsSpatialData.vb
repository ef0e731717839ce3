' Holds the points of a spatial data set as four parallel arrays (easting, northing, vertical and
' value) plus a count and an availability flag. Setting NumberOfData reallocates all four arrays
' together, and Clone copies the count, flag and arrays into a new instance.
Option Strict Off
Option Explicit On
Public Class clsSpatialData
    Private mlNumberOfData As Integer
    Public EastingCoordinate() As Double
    Public NorthingCoordinate() As Double
    Public VerticalCoordinate() As Double
    Public Values() As Double
    Private mbDataAreAvailable As Boolean

    Public Sub New()

    End Sub

    Public Function Clone() As clsSpatialData
        Dim lIndex As Integer

        Clone = New clsSpatialData
        With Clone
            .mlNumberOfData = mlNumberOfData
            .mbDataAreAvailable = mbDataAreAvailable
            ' Array.Clone gives the copy its own Double arrays, so edits to one instance do not
            ' reach the other, and arrays that are Nothing stay Nothing.
            If EastingCoordinate IsNot Nothing Then .EastingCoordinate = EastingCoordinate.Clone()
            If NorthingCoordinate IsNot Nothing Then .NorthingCoordinate = NorthingCoordinate.Clone()
            If VerticalCoordinate IsNot Nothing Then .VerticalCoordinate = VerticalCoordinate.Clone()
            If Values IsNot Nothing Then .Values = Values.Clone()
        End With

    End Function

    Public Property DataAreAvailable() As Boolean
        Get
            DataAreAvailable = mbDataAreAvailable
        End Get
        Set(ByVal Value As Boolean)
            mbDataAreAvailable = Value
        End Set
    End Property
    Public Property NumberOfData() As Integer
        Get
            NumberOfData = mlNumberOfData
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfData = Value
            ' ReDim without Preserve discards all earlier coordinates and values, and the upper
            ' bound is the count itself, so a count of 5 gives indices 0 to 5.
            ReDim EastingCoordinate(mlNumberOfData)
            ReDim NorthingCoordinate(mlNumberOfData)
            ReDim VerticalCoordinate(mlNumberOfData)
            ReDim Values(mlNumberOfData)
        End Set
    End Property

End Class
