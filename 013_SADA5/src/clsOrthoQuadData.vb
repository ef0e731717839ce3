' Holds the placement and display state of an image: its upper-left coordinate, dimension,
' rotation, a pin with color and location, translation data and a raw transparency value. Each
' property passes its value straight through with no checks, and setters store the object
' reference given. The constructor creates every reference field, so no reference property reads
' Nothing unless a caller sets it so.
Option Strict Off
Option Explicit On

Public Class clsOrthoQuadData
	Private mCoordinateOfPictureUpperLeft As clsPoint
	Private mDimension As clsPoint
	Private mdRotation As Double
	Private mbShowPin As Boolean
	Private mPinColor As System.Drawing.Color
	Private mPinDownLocation As clsPoint
	Private mclsThreePointTranslationData As clsTranslationData
	
	Public RawTransparency As Double
	
	Private mclsGraphicConstants As clsGraphicalConstants
	
	''' <summary>
	''' Scales the raw value down by ten, so the default of 10 reads as 1 and a raw 5 reads as 0.5;
	''' no range is enforced.
	''' </summary>
	Function Transparency() As Double
		Transparency = RawTransparency / 10
	End Function
	
	Public Property PinColor() As Color
		Get
			PinColor = mPinColor
		End Get
		Set(ByVal Value As Color)
			mPinColor = Value
		End Set
	End Property
	
	Public Property ShowPin() As Boolean
		Get
			ShowPin = mbShowPin
		End Get
		Set(ByVal Value As Boolean)
			mbShowPin = Value
		End Set
	End Property
	
	Public Property ThreePointTranslationData() As clsTranslationData
		Get
			ThreePointTranslationData = mclsThreePointTranslationData
		End Get
		Set(ByVal Value As clsTranslationData)
			mclsThreePointTranslationData = Value
		End Set
	End Property
	
	Public Property PinDownLocation() As clsPoint
		Get
			PinDownLocation = mPinDownLocation
		End Get
		Set(ByVal Value As clsPoint)
			mPinDownLocation = Value
		End Set
	End Property
	
	
	Public Property Rotation() As Double
		Get
			Rotation = mdRotation
		End Get
		Set(ByVal Value As Double)
			mdRotation = Value
		End Set
	End Property
	
	Public Property CoordinateOfPictureUpperLeft() As clsPoint
		Get
			CoordinateOfPictureUpperLeft = mCoordinateOfPictureUpperLeft
		End Get
		Set(ByVal Value As clsPoint)
			mCoordinateOfPictureUpperLeft = Value
		End Set
	End Property
	
	Public Property Dimension() As clsPoint
		Get
			Dimension = mDimension
		End Get
		Set(ByVal Value As clsPoint)
			mDimension = Value
		End Set
	End Property
	
	
	
	Public Sub New()
		MyBase.New()
		
		mclsThreePointTranslationData = New clsTranslationData
		mclsGraphicConstants = New clsGraphicalConstants
		
		mCoordinateOfPictureUpperLeft = New clsPoint
		mDimension = New clsPoint
		
		mdRotation = 0
		mPinDownLocation = New clsPoint
		' The pin starts yellow but hidden, because the show-pin flag keeps its default of False.
		mPinColor = System.Drawing.Color.Yellow
		RawTransparency = 10
	End Sub
End Class
