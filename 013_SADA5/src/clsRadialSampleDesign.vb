' Describes a radial sampling pattern and derives its step angle and starting offset from its
' settings. RadialType is compared against the design codes from clsSADAConstants.SamplingDesigns.
' For the user-defined radial type, UserType chooses between a fixed angle (1) and 360 degrees
' split evenly over NumberOfSamples (2). Offset reads CurrentRadialAngle for user type 2, so both
' follow the same settings. Distance is only stored and returned.
Option Strict Off
Option Explicit On
Public Class clsRadialSampleDesign
	
	Private mdCurrentRadialAngle As Double
	Private mlNumberOfSamples As Double
	Private mdDistance As Double
	Private mlRadialType As Integer
	Private mlUserType As Integer
	Private mdOffset As Double
	Private mdUserDefinedRadialAngle As Double
	
	Public Property NumberOfSamples() As Integer
		Get
			NumberOfSamples = mlNumberOfSamples
		End Get
		Set(ByVal Value As Integer)
			mlNumberOfSamples = Value
		End Set
	End Property
	
	Public Property Distance() As Double
		Get
			Distance = mdDistance
		End Get
		Set(ByVal Value As Double)
			mdDistance = Value
		End Set
	End Property
	
	''' <summary>
	''' Each If is tested in turn. A type that matches none of them, or a user-defined radial design
	''' whose UserType is neither 1 nor 2, returns 0. On Error Resume Next swallows any error, and
	''' the property then keeps whatever it had been given, 0 if nothing.
	''' </summary>
	Public ReadOnly Property CurrentRadialAngle() As Double
		Get
			
			Dim lclsSamplingDesigns As clsSampleDesigns
			Dim lclsSADAConstants As New clsSADAConstants
			
			On Error Resume Next
			
			lclsSamplingDesigns = lclsSADAConstants.SamplingDesigns
			
			If mlRadialType = lclsSamplingDesigns.Grid Then
				CurrentRadialAngle = 90
			End If
			
			If mlRadialType = lclsSamplingDesigns.Radial Then
				CurrentRadialAngle = 90
			End If
			
			If mlRadialType = lclsSamplingDesigns.UserDefinedRose Then
				CurrentRadialAngle = 45
			End If
			
			If mlRadialType = lclsSamplingDesigns.UserDefinedRadial Then
				If mlUserType = 1 Then
					CurrentRadialAngle = mdUserDefinedRadialAngle
				End If
				If mlUserType = 2 Then
					' For example, 8 samples give 360 / 8 = 45 degrees between radials.
					CurrentRadialAngle = 360 / mlNumberOfSamples
				End If
			End If
			
			lclsSamplingDesigns = Nothing
			lclsSADAConstants = Nothing
			
		End Get
	End Property
	
	Public ReadOnly Property Offset() As Double
		Get
			
			Dim lclsSADAConstants As New clsSADAConstants
			Dim lclsSamplingDesigns As clsSampleDesigns
			Dim ldInitialAngle As Double
			
			On Error Resume Next
			
			lclsSamplingDesigns = lclsSADAConstants.SamplingDesigns
			
			If mlRadialType = lclsSamplingDesigns.Grid Then
				Offset = 45
			End If
			
			If mlRadialType = lclsSamplingDesigns.Radial Then
				Offset = 0
			End If
			
			If mlRadialType = lclsSamplingDesigns.UserDefinedRose Then
				Offset = 0
			End If
			
			If mlRadialType = lclsSamplingDesigns.UserDefinedRadial Then
				If mlUserType = 1 Then
					' Takes half of what is left after fitting whole steps into a circle. An angle
					' of 100 leaves 360 Mod 100 = 60, so the offset is 30. An angle that divides
					' 360 evenly gives 0.
					Offset = (360 Mod mdUserDefinedRadialAngle) / 2
				End If
				If mlUserType = 2 Then
					ldInitialAngle = 360 / mlNumberOfSamples
					' Uses the same 360 / NumberOfSamples step as CurrentRadialAngle. With 8
					' samples, 360 Mod 45 = 0, so the offset is 0.
					Offset = (360 Mod Me.CurrentRadialAngle) / 2
				End If
			End If
			
			lclsSamplingDesigns = Nothing
			lclsSADAConstants = Nothing
			
		End Get
	End Property
	
	Public Property RadialType() As Integer
		Get
			RadialType = mlRadialType
		End Get
		Set(ByVal Value As Integer)
			mlRadialType = Value
		End Set
	End Property
	
	Public Property UserDefinedRadialAngle() As Double
		Get
			UserDefinedRadialAngle = mdUserDefinedRadialAngle
		End Get
		Set(ByVal Value As Double)
			mdUserDefinedRadialAngle = Value
		End Set
	End Property
	
	Public Property UserType() As Integer
		Get
			UserType = mlUserType
		End Get
		Set(ByVal Value As Integer)
			mlUserType = Value
		End Set
	End Property
	
	Public Sub New()
		MyBase.New()
		Dim lclsSADAConstants As New clsSADAConstants
		
		' -999 marks the angle, sample count and distance as not yet set. Reading
		' CurrentRadialAngle for user type 2 before NumberOfSamples is set divides 360 by -999.
		mdUserDefinedRadialAngle = -999
		mdCurrentRadialAngle = -999
		mlNumberOfSamples = -999
		mdDistance = -999
		mlRadialType = 1 'Grid
		mlUserType = 1 'Angle
		
		lclsSADAConstants = Nothing
		
	End Sub
End Class
