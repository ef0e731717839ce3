' Holds parallel arrays of two Double attributes and an Integer color, one entry per attribute
' index.
Option Strict Off
Option Explicit On

Public Class clsUserGridAttributeValues
    Private mlNumberOfAttributes As Integer
    Public FirstAttribute() As Double
    Public SecondAttribute() As Double
    Public Color() As Integer
    Public Property NumberOfAttributes() As Integer
        Get
            NumberOfAttributes = mlNumberOfAttributes
        End Get
        Set(ByVal Value As Integer)
            mlNumberOfAttributes = Value
            ' ReDim without Preserve drops the old values, and its bounds are inclusive, so
            ' setting 5 gives indices 0 to 5 in each array.
            ReDim FirstAttribute(mlNumberOfAttributes)
            ReDim SecondAttribute(mlNumberOfAttributes)
            ReDim Color(mlNumberOfAttributes)
        End Set
    End Property

End Class
