' Carries the search settings of one variogram as paired get/set properties with no logic between
' them. Each property reads and writes just its own private field, so a value comes back exactly
' as it was set and no property changes another. The settings form two groups, major and minor,
' with the same shape, so a caller filling one direction must fill the other direction's matching
' properties separately. Properties can be read or written in any order, and reading one before it
' is set returns the field's default.
Option Strict Off
Option Explicit On
''' <summary>
''' Plain holder of variogram search settings for a major and a minor direction. Each direction has
''' a horizontal angle and a Z angle, each with a tolerance and a bandwidth, plus lag length, lag
''' tolerance and lag count. No defaults are set: numbers start at 0, strings at Nothing and flags
''' at False. No property checks ranges, or how values relate to each other (such as lag tolerance
''' against lag length), so callers must validate.
''' </summary>
Public Class clsVariographyParameters
    'This class stores all the variographic analysis parameteres, whithout the variographic data
	'*************************************************************************************************
	Private msCutoffKey As String
    ''' <summary>
    ''' Field prefixes match the declared types (ms String, ml Integer, mb Boolean, md Double). No
    ''' field below is written anywhere in this file except by its matching Set, so the object's
    ''' state is just the last value each setter received.
    ''' </summary>
    Private msMinorDirectionCaption As String
	Private msMajorDirectionCaption As String
	Private mlNumberOfDirections As Integer
	Private mbMinorDirectionParameterized As Boolean
    Private mbMajorDirectionParameterized As Boolean
    ''' <summary>
    ''' These Doubles accept any value, including negatives, NaN and infinities, and nothing is
    ''' clamped or rejected on the way in.
    ''' </summary>
    Private mdMinorDirectionZBandwidth As Double
	Private mdMajorDirectionZBandwidth As Double
	Private mdMajorDirectionZAngleTolerance As Double
	Private mdMinorDirectionZAngleTolerance As Double
	Private mdMinorDirectionZAngle As Double
	Private mdMajorDirectionZAngle As Double
	Private mdMinorDirectionHorizontalBandwidth As Double
	Private mdMajorDirectionHorizontalBandwidth As Double
	Private mdMajorDirectionHorizontalAngleTolerance As Double
	Private mdMinorDirectionHorizontalAngleTolerance As Double
	Private mdMinorDirectionHorizontalAngle As Double
	Private mdMajorDirectionHorizontalAngle As Double
	Private mdMinorDirectionLagTolerance As Double
	Private mdMajorDirectionLagTolerance As Double
	Private mdMajorDirectionLagLength As Double
    Private mdMinorDirectionLagLength As Double
    ''' <summary>
    ''' Lag counts are Integer while lag lengths and tolerances are Double, so a count read back is
    ''' always a whole number.
    ''' </summary>
    Private mlMinorDirectionLagNumber As Integer
	Private mlMajorDirectionLagNumber As Integer
	'*************************************************************************************************

	Public Property CutoffKey() As String 'primary key of the variogram
		Get
			' Assigning to the property's own name sets the Get's return value, in the older VB
			' style, and the field is returned as is.
			CutoffKey = msCutoffKey
		End Get
		Set(ByVal Value As String)
			' The string is kept exactly as passed, with no trimming or case folding, so "A1" and
			' "a1" stay distinct keys here.
			msCutoffKey = Value
		End Set
	End Property

    Public Property MinorDirectionCaption() As String
        Get
            ' Returns Nothing on a new object. VB's & operator treats Nothing as an empty string,
            ' but calling a String member such as Length on it throws.
            MinorDirectionCaption = msMinorDirectionCaption
        End Get
        Set(ByVal Value As String)
            msMinorDirectionCaption = Value
        End Set
    End Property
    Public Property MajorDirectionCaption() As String
        Get
            MajorDirectionCaption = msMajorDirectionCaption
        End Get
        Set(ByVal Value As String)
            msMajorDirectionCaption = Value
        End Set
    End Property
	''' <summary>
	''' The Parameterized flags are independent of the values below. Setting a value does not set
	''' its flag.
	''' </summary>
	Public Property MinorDirectionParameterized() As Boolean
		Get
			MinorDirectionParameterized = mbMinorDirectionParameterized
		End Get
		Set(ByVal Value As Boolean)
			mbMinorDirectionParameterized = Value
		End Set
	End Property
	Public Property MajorDirectionParameterized() As Boolean
		Get
			MajorDirectionParameterized = mbMajorDirectionParameterized
		End Get
		Set(ByVal Value As Boolean)
			mbMajorDirectionParameterized = Value
		End Set
	End Property

    ''' <summary>
    ''' Z values are stored per direction and are never derived from the horizontal ones.
    ''' </summary>
    Public Property MinorDirectionZBandwidth() As Double
        Get
            MinorDirectionZBandwidth = mdMinorDirectionZBandwidth
        End Get
        Set(ByVal Value As Double)
            mdMinorDirectionZBandwidth = Value
        End Set
    End Property
    Public Property MajorDirectionZBandwidth() As Double
        Get
            MajorDirectionZBandwidth = mdMajorDirectionZBandwidth
        End Get
        Set(ByVal Value As Double)
            mdMajorDirectionZBandwidth = Value
        End Set
    End Property
    Public Property MajorDirectionZAngleTolerance() As Double
        Get
            MajorDirectionZAngleTolerance = mdMajorDirectionZAngleTolerance
        End Get
        Set(ByVal Value As Double)
            mdMajorDirectionZAngleTolerance = Value
        End Set
    End Property
    Public Property MinorDirectionZAngleTolerance() As Double
        Get
            MinorDirectionZAngleTolerance = mdMinorDirectionZAngleTolerance
        End Get
        Set(ByVal Value As Double)
            mdMinorDirectionZAngleTolerance = Value
        End Set
    End Property
    Public Property MinorDirectionZAngle() As Double
        Get
            MinorDirectionZAngle = mdMinorDirectionZAngle
        End Get
        Set(ByVal Value As Double)
            ' Angles get no unit check or wrapping, so 370 and 10 are stored as different values.
            ' The major and minor angles are not tied together, so nothing here makes the minor
            ' direction differ from the major one.
            mdMinorDirectionZAngle = Value
        End Set
    End Property
    Public Property MajorDirectionZAngle() As Double
        Get
            MajorDirectionZAngle = mdMajorDirectionZAngle
        End Get
        Set(ByVal Value As Double)
            mdMajorDirectionZAngle = Value
        End Set
    End Property

    Public Property MinorDirectionHorizontalBandwidth() As Double
        Get
            MinorDirectionHorizontalBandwidth = mdMinorDirectionHorizontalBandwidth
        End Get
        Set(ByVal Value As Double)
            mdMinorDirectionHorizontalBandwidth = Value
        End Set
    End Property
    Public Property MajorDirectionHorizontalBandwidth() As Double
        Get
            MajorDirectionHorizontalBandwidth = mdMajorDirectionHorizontalBandwidth
        End Get
        Set(ByVal Value As Double)
            mdMajorDirectionHorizontalBandwidth = Value
        End Set
    End Property
    Public Property MajorDirectionHorizontalAngleTolerance() As Double
        Get
            MajorDirectionHorizontalAngleTolerance = mdMajorDirectionHorizontalAngleTolerance
        End Get
        Set(ByVal Value As Double)
            mdMajorDirectionHorizontalAngleTolerance = Value
        End Set
    End Property
    Public Property MinorDirectionHorizontalAngleTolerance() As Double
        Get
            MinorDirectionHorizontalAngleTolerance = mdMinorDirectionHorizontalAngleTolerance
        End Get
        Set(ByVal Value As Double)
            ' A tolerance is stored apart from its angle, so a negative tolerance, or one larger
            ' than the angle, is kept unchanged, and no angular window is computed here.
            mdMinorDirectionHorizontalAngleTolerance = Value
        End Set
    End Property
    Public Property MinorDirectionHorizontalAngle() As Double
        Get
            MinorDirectionHorizontalAngle = mdMinorDirectionHorizontalAngle
        End Get
        Set(ByVal Value As Double)
            mdMinorDirectionHorizontalAngle = Value
        End Set
    End Property
    Public Property MajorDirectionHorizontalAngle() As Double
        Get
            MajorDirectionHorizontalAngle = mdMajorDirectionHorizontalAngle
        End Get
        Set(ByVal Value As Double)
            mdMajorDirectionHorizontalAngle = Value
        End Set
    End Property
    Public Property MinorDirectionLagTolerance() As Double
        Get
            MinorDirectionLagTolerance = mdMinorDirectionLagTolerance
        End Get
        Set(ByVal Value As Double)
            mdMinorDirectionLagTolerance = Value
        End Set
    End Property

    Public Property MajorDirectionLagTolerance() As Double
        Get
            MajorDirectionLagTolerance = mdMajorDirectionLagTolerance
        End Get
        Set(ByVal Value As Double)
            mdMajorDirectionLagTolerance = Value
        End Set
    End Property


    Public Property MajorDirectionLagLength() As Double
        Get
            MajorDirectionLagLength = mdMajorDirectionLagLength
        End Get
        Set(ByVal Value As Double)
            ' Length is not derived from the lag number or lag tolerance, and changing it leaves
            ' both of those untouched.
            mdMajorDirectionLagLength = Value
        End Set
    End Property

    Public Property MinorDirectionLagLength() As Double
		Get
			MinorDirectionLagLength = mdMinorDirectionLagLength
		End Get
		Set(ByVal Value As Double)
			mdMinorDirectionLagLength = Value
		End Set
	End Property

	Public Property MinorDirectionLagNumber() As Integer
		Get
			MinorDirectionLagNumber = mlMinorDirectionLagNumber
		End Get
		Set(ByVal Value As Integer)
			' A caller whose own file has Option Strict Off can pass a Double here. VB converts it
			' with round-half-to-even, so 2.5 is stored as 2 and 3.5 as 4, and a value beyond the
			' Integer range throws OverflowException before the setter runs.
			mlMinorDirectionLagNumber = Value
		End Set
	End Property

	Public Property MajorDirectionLagNumber() As Integer
		Get
			MajorDirectionLagNumber = mlMajorDirectionLagNumber
		End Get
		Set(ByVal Value As Integer)
			' The major lag count is independent of the minor one, and zero or negative counts are
			' stored unchanged.
			mlMajorDirectionLagNumber = Value
		End Set
	End Property
End Class
