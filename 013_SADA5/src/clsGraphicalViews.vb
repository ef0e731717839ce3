' Keeps four Double settings for the graphical views, one each for the YZ, XZ and XY views plus a
' general graph. Each is read and written through a property with no checks or side effects.
Option Strict Off
Option Explicit On
Public Class clsGraphicalViews
    'This class stores all the original parameters of the graphical views, inclunding the view point
    '***************************************************************************************************
    Private mdYZView As Double
    Private mdXZView As Double
    Private mdXYView As Double
    Private mdGeneralGraph As Double

    ''' <summary>
    ''' MemberwiseClone copies each field's value, and all four fields are Doubles, so the clone
    ''' shares nothing with the source and editing one never changes the other.
    ''' </summary>
    Public Function Clone() As clsGraphicalViews
        Clone = CType(MemberwiseClone(), clsGraphicalViews)
    End Function

    Public Property YZView() As Double
        Get
            YZView = mdYZView
        End Get
        Set(ByVal Value As Double)
            mdYZView = Value
        End Set
    End Property
    Public Property XZView() As Double
        Get
            XZView = mdXZView
        End Get
        Set(ByVal Value As Double)
            mdXZView = Value
        End Set
    End Property
    Public Property XYView() As Double
        Get
            XYView = mdXYView
        End Get
        Set(ByVal Value As Double)
            mdXYView = Value
        End Set
    End Property
    Public Property GeneralGraph() As Double
        Get
            GeneralGraph = mdGeneralGraph
        End Get
        Set(ByVal Value As Double)
            mdGeneralGraph = Value
        End Set
    End Property
End Class
