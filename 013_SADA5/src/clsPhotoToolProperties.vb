''' <summary>
''' Holds the shift, expansion and rotation values for a photo tool, along with a pin color and a
''' flag that records whether the user has edited. Each property is a plain get and set over its
''' private field, with no range check. The constructor sets shift and expansion to 10, rotation to
''' 1 and the pin color to yellow. UserHasEdited starts False as the Boolean default.
''' </summary>
Public Class clsPhotoToolProperties
    Private mdShiftValue As Double
    Private mdExpansionValue As Double
    Private mdRotationValue As Double
    Private mbUserHasEdited As Boolean
    Private mPinColor As Color
    Public Property PinColor() As Color
        Get
            PinColor = mPinColor
        End Get
        Set(ByVal Value As Color)
            mPinColor = Value
        End Set
    End Property
    Public Property UserHasEdited() As Boolean
        Get
            UserHasEdited = mbUserHasEdited
        End Get
        Set(ByVal Value As Boolean)
            mbUserHasEdited = Value
        End Set
    End Property

    Public Property ShiftValue() As Double
        Get
            ShiftValue = mdShiftValue
        End Get
        Set(ByVal Value As Double)
            mdShiftValue = Value
        End Set
    End Property
    Public Property ExpansionValue() As Double
        Get
            ExpansionValue = mdExpansionValue
        End Get
        Set(ByVal Value As Double)
            mdExpansionValue = Value
        End Set
    End Property
    Public Property RotationValue() As Double
        Get
            RotationValue = mdRotationValue
        End Get
        Set(ByVal Value As Double)
            mdRotationValue = Value
        End Set
    End Property


    Public Sub New()
        '* defaults
        mdShiftValue = 10
        mdExpansionValue = 10
        mdRotationValue = 1
        mPinColor = Color.Yellow
    End Sub
End Class
