' Holds the coordinates of a legend's picture, border, gradient bar, tick labels and fixed upper
' and lower limit boxes as plain Double values. Callers set the edges through the read-write
' properties, and the read-only properties derive heights and widths from pairs of those edges
' each time they are read. Heights are top minus bottom, so they come out positive only when top
' values are greater than bottom values. Clone copies every stored edge into a fresh instance, so
' callers can change the copy without touching the original.
Option Strict Off
Option Explicit On

Public Class clsLegendPositionData
    ''' <summary>
    ''' Every edge starts at 0 until it is set, so each derived height and width on a new instance
    ''' is 0.
    ''' </summary>
    Private mdLegendPictureTop As Double
	Private mdLegendPictureLeft As Double
	Private mdLegendGradientTop As Double
	Private mdLegendBorderRight As Double
	Private mdLegendGradientBottom As Double
	Private mdLegendBorderLeft As Double
	Private mdLegendTickLabelLeft As Double
	Private mdLegendPictureBottom As Double
	Private mdLegendPictureRight As Double
	Private mdLegendFixedUpperLimitTop As Double
	Private mdLegendFixedUpperLimitBottom As Double
	Private mdLegendFixedLowerLimitTop As Double
	Private mdLegendFixedLowerLimitBottom As Double
	
	''' <summary>
	''' Builds the new instance and hands it back through the ByRef parameter, replacing whatever
	''' object the caller's variable held. It copies all thirteen stored fields through the public
	''' setters; sizes are derived, so they match without being copied.
	''' </summary>
	Public Function Clone(ByRef aclsNewLegendPositionData As clsLegendPositionData)
		aclsNewLegendPositionData = New clsLegendPositionData
		
		aclsNewLegendPositionData.LegendPictureTop = mdLegendPictureTop
		aclsNewLegendPositionData.LegendPictureLeft = mdLegendPictureLeft
		aclsNewLegendPositionData.LegendGradientTop = mdLegendGradientTop
		aclsNewLegendPositionData.LegendBorderRight = mdLegendBorderRight
		aclsNewLegendPositionData.LegendGradientBottom = mdLegendGradientBottom
		aclsNewLegendPositionData.LegendBorderLeft = mdLegendBorderLeft
		aclsNewLegendPositionData.LegendTickLabelLeft = mdLegendTickLabelLeft
		aclsNewLegendPositionData.LegendPictureBottom = mdLegendPictureBottom
		aclsNewLegendPositionData.LegendPictureRight = mdLegendPictureRight
		aclsNewLegendPositionData.LegendFixedUpperLimitTop = mdLegendFixedUpperLimitTop
		aclsNewLegendPositionData.LegendFixedUpperLimitBottom = mdLegendFixedUpperLimitBottom
		aclsNewLegendPositionData.LegendFixedLowerLimitTop = mdLegendFixedLowerLimitTop
		aclsNewLegendPositionData.LegendFixedLowerLimitBottom = mdLegendFixedLowerLimitBottom
		
	End Function
	
	''' <summary>
	''' No setter checks its value, so nothing makes a top stay above its bottom or a right stay
	''' beyond its left.
	''' </summary>
	Public Property LegendFixedUpperLimitBottom() As Double
		Get
			LegendFixedUpperLimitBottom = mdLegendFixedUpperLimitBottom
		End Get
		Set(ByVal Value As Double)
			mdLegendFixedUpperLimitBottom = Value
		End Set
	End Property
	
	Public Property LegendFixedUpperLimitTop() As Double
		Get
			LegendFixedUpperLimitTop = mdLegendFixedUpperLimitTop
		End Get
		Set(ByVal Value As Double)
			mdLegendFixedUpperLimitTop = Value
		End Set
	End Property
	
	Public Property LegendGradientBottom() As Double
		Get
			LegendGradientBottom = mdLegendGradientBottom
		End Get
		Set(ByVal Value As Double)
			mdLegendGradientBottom = Value
		End Set
	End Property
	
	Public Property LegendBorderRight() As Double
		Get
			LegendBorderRight = mdLegendBorderRight
		End Get
		Set(ByVal Value As Double)
			mdLegendBorderRight = Value
		End Set
	End Property
	
	Public Property LegendGradientTop() As Double
		Get
			LegendGradientTop = mdLegendGradientTop
		End Get
		Set(ByVal Value As Double)
			mdLegendGradientTop = Value
		End Set
	End Property
	
	Public Property LegendPictureLeft() As Double
		Get
			LegendPictureLeft = mdLegendPictureLeft
		End Get
		Set(ByVal Value As Double)
			mdLegendPictureLeft = Value
		End Set
	End Property
	
	Public Property LegendPictureTop() As Double
		Get
			LegendPictureTop = mdLegendPictureTop
		End Get
		Set(ByVal Value As Double)
			mdLegendPictureTop = Value
		End Set
	End Property
	
	''' <summary>
	''' Computed on each read from the stored edges; for example, top 5.0 and bottom 1.5 give a
	''' height of 3.5, while swapped values give -3.5.
	''' </summary>
	Public ReadOnly Property LegendPictureHeight() As Double
		Get
			LegendPictureHeight = mdLegendPictureTop - mdLegendPictureBottom
		End Get
	End Property
	
	''' <summary>
	''' Right minus left, so right 4.0 and left 1.0 give 3.0.
	''' </summary>
	Public ReadOnly Property LegendPictureWidth() As Double
		Get
			LegendPictureWidth = mdLegendPictureRight - mdLegendPictureLeft
		End Get
	End Property
	
	''' <summary>
	''' Uses only the border's left and right edges, which are stored apart from the picture's
	''' edges.
	''' </summary>
	Public ReadOnly Property LegendBorderWidth() As Double
		Get
			LegendBorderWidth = mdLegendBorderRight - mdLegendBorderLeft
		End Get
	End Property
	
	''' <summary>
	''' Derived from the gradient's top and bottom rather than from any border field, so it always
	''' equals LegendGradientHeight.
	''' </summary>
	Public ReadOnly Property LegendBorderHeight() As Double
		Get
			LegendBorderHeight = mdLegendGradientTop - mdLegendGradientBottom
		End Get
	End Property
	
	Public Property LegendBorderLeft() As Double
		Get
			LegendBorderLeft = mdLegendBorderLeft
		End Get
		Set(ByVal Value As Double)
			mdLegendBorderLeft = Value
		End Set
	End Property
	
	''' <summary>
	''' Top minus bottom of the fixed upper limit box; it is 0 whenever both edges are unset or
	''' equal.
	''' </summary>
	Public ReadOnly Property LegendFixedUpperLimitHeight() As Double
		Get
			LegendFixedUpperLimitHeight = mdLegendFixedUpperLimitTop - mdLegendFixedUpperLimitBottom
		End Get
	End Property
	
	''' <summary>
	''' Same rule as the upper limit box, applied to the lower limit edges.
	''' </summary>
	Public ReadOnly Property LegendFixedLowerLimitHeight() As Double
		Get
			LegendFixedLowerLimitHeight = mdLegendFixedLowerLimitTop - mdLegendFixedLowerLimitBottom
		End Get
	End Property
	
	Public Property LegendTickLabelLeft() As Double
		Get
			LegendTickLabelLeft = mdLegendTickLabelLeft
		End Get
		Set(ByVal Value As Double)
			mdLegendTickLabelLeft = Value
		End Set
	End Property
	
	''' <summary>
	''' For example, gradient top 3.0 and gradient bottom 0.5 give 2.5.
	''' </summary>
	Public ReadOnly Property LegendGradientHeight() As Double
		Get
			LegendGradientHeight = mdLegendGradientTop - mdLegendGradientBottom
		End Get
	End Property
	
	Public Property LegendFixedLowerLimitTop() As Double
		Get
			LegendFixedLowerLimitTop = mdLegendFixedLowerLimitTop
		End Get
		Set(ByVal Value As Double)
			mdLegendFixedLowerLimitTop = Value
		End Set
	End Property
	
	Public Property LegendFixedLowerLimitBottom() As Double
		Get
			LegendFixedLowerLimitBottom = mdLegendFixedLowerLimitBottom
		End Get
		Set(ByVal Value As Double)
			mdLegendFixedLowerLimitBottom = Value
		End Set
	End Property
	
	Public Property LegendPictureRight() As Double
		Get
			LegendPictureRight = mdLegendPictureRight
		End Get
		Set(ByVal Value As Double)
			mdLegendPictureRight = Value
		End Set
	End Property
	
	Public Property LegendPictureBottom() As Double
		Get
			LegendPictureBottom = mdLegendPictureBottom
		End Get
		Set(ByVal Value As Double)
			mdLegendPictureBottom = Value
		End Set
	End Property
End Class
