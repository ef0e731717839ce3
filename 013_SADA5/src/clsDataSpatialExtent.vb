' Stores the six bounds of a box as plain doubles and works out each axis range from them on every
' read, so a range always reflects the latest setter calls and needs no recalculation step. Bounds
' can be set in any order, and Clone copies all six through the public setters.
Option Strict Off
Option Explicit On
''' <summary>
''' Box bounding a dataset in easting, northing and vertical coordinates. The setters do not require
''' minimum &lt;= maximum.
''' </summary>
Public Class clsDataSpatialExtent
    ''' <summary>
    ''' All six bounds start at 0 in a new instance, so every range reads 0 until bounds are set.
    ''' </summary>
    Private mdVerticalMinimum As Double
    Private mdVerticalMaximum As Double
    Private mdNorthingMaximum As Double
    Private mdNorthingMinimum As Double

    Private mdEastingMinimum As Double
    Private mdEastingMaximum As Double

    ''' <summary>
    ''' Independent copy: later changes to either extent do not affect the other.
    ''' </summary>
    Public Function Clone() As clsDataSpatialExtent
        Dim lclsNew As New clsDataSpatialExtent
        lclsNew.EastingMaximum = mdEastingMaximum
        lclsNew.EastingMinimum = mdEastingMinimum
        lclsNew.NorthingMaximum = mdNorthingMaximum
        lclsNew.NorthingMinimum = mdNorthingMinimum
        lclsNew.VerticalMaximum = mdVerticalMaximum
        lclsNew.VerticalMinimum = mdVerticalMinimum
        Clone = lclsNew
    End Function
    ''' <summary>
    ''' Abs keeps ranges non-negative even if minimum and maximum are swapped. For example, minimum
    ''' 120 and maximum 100 give 20.
    ''' </summary>
    Public ReadOnly Property EastingRange() As Double
        Get
            ' If the difference exceeds Double.MaxValue, as with bounds 1E308 and -1E308, the
            ' range becomes infinity rather than raising an error.
            EastingRange = Math.Abs(mdEastingMaximum - mdEastingMinimum)
        End Get
    End Property
    Public ReadOnly Property NorthingRange() As Double
        Get
            ' This uses the same Abs rule as easting: minimum 50 and maximum 80, or the reverse,
            ' both give 30.
            NorthingRange = Math.Abs(mdNorthingMaximum - mdNorthingMinimum)
        End Get
    End Property
    Public ReadOnly Property VerticalRange() As Double
        Get
            ' The vertical range follows the same Abs rule, so its value does not show whether the
            ' vertical bounds were entered in order.
            VerticalRange = Math.Abs(mdVerticalMaximum - mdVerticalMinimum)
        End Get
    End Property
    Public Property VerticalMinimum() As Double
        Get
            VerticalMinimum = mdVerticalMinimum
        End Get
        Set(ByVal Value As Double)
            ' The value is stored without being compared to the maximum, so a caller can set
            ' either bound first.
            mdVerticalMinimum = Value
        End Set
    End Property
    Public Property VerticalMaximum() As Double
        Get
            VerticalMaximum = mdVerticalMaximum
        End Get
        Set(ByVal Value As Double)
            mdVerticalMaximum = Value
        End Set
    End Property

    Public Property NorthingMaximum() As Double
        Get
            NorthingMaximum = mdNorthingMaximum
        End Get
        Set(ByVal Value As Double)
            mdNorthingMaximum = Value
        End Set
    End Property
    Public Property NorthingMinimum() As Double
        Get
            NorthingMinimum = mdNorthingMinimum
        End Get
        Set(ByVal Value As Double)
            mdNorthingMinimum = Value
        End Set
    End Property
    Public Property EastingMinimum() As Double
        Get
            EastingMinimum = mdEastingMinimum
        End Get
        Set(ByVal Value As Double)
            mdEastingMinimum = Value
        End Set
    End Property
    Public Property EastingMaximum() As Double
        Get
            EastingMaximum = mdEastingMaximum
        End Get
        Set(ByVal Value As Double)
            mdEastingMaximum = Value
        End Set
    End Property

End Class
