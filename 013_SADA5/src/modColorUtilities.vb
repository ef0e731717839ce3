Option Strict Off
Option Explicit On 
Module modColorUtilities
	
	'Gives you some VB Color handling functions missing from VB
	
	'Arguments: RGB color
	'Purpose:    Returns the opposite of color
	'Example:    lngcolor = getOppositeColor(lngcolor)
	'--------------------------------------------------------------
	Public Function getOppositeColor_Long(ByRef color As Integer) As Integer
		Dim dOppRed_0_1 As Double
		Dim dOppGreen_0_1 As Double
		Dim dOppBlue_0_1 As Double
		
		' Each channel c becomes 255 - c after the round trip through 0 to 1. For example RGB(255,
		' 128, 0) gives RGB(0, 127, 255).
		dOppRed_0_1 = 1 - Red_0_1fromRGBLong(color)
		dOppGreen_0_1 = 1 - Green_0_1fromRGBLong(color)
		dOppBlue_0_1 = 1 - Blue_0_1fromRGBLong(color)
		
		getOppositeColor_Long = RGBLongFromRedGreenBlueDOUBLE(dOppRed_0_1, dOppGreen_0_1, dOppBlue_0_1)
	End Function
	
	Public Function RGBLongFromRedGreenBlueDOUBLE(ByRef dRed_0_1 As Double, ByRef dGreen_0_1 As Double, ByRef dBlue_0_1 As Double) As Integer
		
		'Arguments: RGB color Red Green Blue (0-1 each)
		'Purpose:    convert RGB Double to RGB Long
		'Example:    lngcolor = RGBLongFromRedGreenBlueDOUBLE(0.5, 0.5, 0.5)
		'--------------------------------------------------------------
		
		On Error GoTo ErrorHandler
		Dim lRedRGB As Integer
		Dim lBlueRGB As Integer
		Dim lGreenRGB As Integer
		
		' Inputs are expected in 0 to 1. Assigning a Double to an Integer rounds to the nearest
		' whole number with halves going to even, so 0.5 * 255 = 127.5 gives 128.
		lRedRGB = dRed_0_1 * 255
		lGreenRGB = dGreen_0_1 * 255
		lBlueRGB = dBlue_0_1 * 255
		RGBLongFromRedGreenBlueDOUBLE = RGBFrom_RGB_0_255(lRedRGB, lGreenRGB, lBlueRGB)
		
		Exit Function
' After an error is reported the function returns 0.
ErrorHandler: 
		TELVIMEXErrorHandler("Modules\modColorUtilities.bas", "rgbLongFromRedGreenBlueDOUBLE", Err.Description, Err.Number, Erl(), False, False)
		
	End Function
	
	'Arguments: RGB Integer Red, Green, Blue (0-255 each)
	'Purpose:    convert RGB 0 to 255 to RGB Long
	'Example:    lngcolor = RGBFrom_RGB_0_255(0, 0, 0)
	'--------------------------------------------------------------
	Public Function RGBFrom_RGB_0_255(ByRef R_0_255 As Integer, ByRef G_0_255 As Integer, ByRef B_0_255 As Integer) As Integer
		' Red goes in the low byte, giving R + G*256 + B*65536, so RGB(0, 0, 255) is 16711680.
		RGBFrom_RGB_0_255 = RGB(CShort(R_0_255), CShort(G_0_255), CShort(B_0_255))
	End Function
	
	'Arguments: RGB long (0-FFFFFF)
	'Purpose:   Extract red part of RGB long
	'Example:    dblValue = Red_0_1fromRGBLong(lngcolor)
	'--------------------------------------------------------------
	Public Function Red_0_1fromRGBLong(ByRef RGBLong As Integer) As Double
		Dim ired As Integer
		ired = RedRGBfromRGBLong(RGBLong)
		Red_0_1fromRGBLong = ired / 255
	End Function
	Public Function Green_0_1fromRGBLong(ByRef RGBLong As Integer) As Double
		Dim lGreenRGB As Integer
		lGreenRGB = GreenRGBfromRGBLong(RGBLong)
		Green_0_1fromRGBLong = lGreenRGB / 255
	End Function
	Public Function Blue_0_1fromRGBLong(ByRef RGBLong As Integer) As Double
		Dim lBlueRGB As Integer
		lBlueRGB = BlueRGBfromRGBLong(RGBLong)
		Blue_0_1fromRGBLong = lBlueRGB / 255
	End Function
	Public Function RedRGBfromRGBLong(ByRef RGBLong As Integer) As Integer
		' Red is the low byte of an RGB long: 16711935 (red 255, blue 255) gives 255.
		RedRGBfromRGBLong = RGBLong Mod 256
	End Function
	
	Public Function GreenRGBfromRGBLong_Old_GivesBlueInstead(ByRef RGBLong As Integer) As Integer
		Dim lblue As Integer
		Dim lgreen As Integer
		Dim lred As Integer
		Dim [iF] As Integer
		[iF] = (2 ^ 8)
		lred = 255
		GreenRGBfromRGBLong_Old_GivesBlueInstead = RGBLong And ([iF] * lred)
	End Function
	Public Function BlueRGBfromRGBLong(ByRef RGBLong As Integer) As Integer
		' Blue is the third byte: 16711680 gives 255.
		BlueRGBfromRGBLong = (RGBLong And &HFF0000) / (2 ^ 16)
	End Function
	Public Function GreenRGBfromRGBLong(ByRef RGBLong As Integer) As Integer
		Dim lblue As Integer
		Dim lgreen As Integer
		Dim lred As Integer
		Dim [iF] As Integer
		lgreen = 255
		[iF] = (2 ^ 8)
		' Green is the second byte: 65280 gives 255.
		GreenRGBfromRGBLong = (RGBLong And &HFF00FF00) / (2 ^ 8)
	End Function
	Public Function BlueRGBfromRGBLong_Old_Returns_GreenInstead(ByRef RGBLong As Integer) As Integer
		Dim lblue As Integer
		Dim lgreen As Integer
		Dim lred As Integer
		Dim [iF] As Integer
		lgreen = 255
		[iF] = (2 ^ 8)
		BlueRGBfromRGBLong_Old_Returns_GreenInstead = CShort(RGBLong And (lgreen * [iF] * [iF])) / ([iF]) * ([iF])
	End Function
	
	'DESCRIPTION:  Returns the RGB value which will be produced on a computer
	'monitor by a light of the given wavelength on the visible spectrum.
	'For lambda less than 380nm or greater than 780nm, the response
	' of the eye is essentially zero.
	'
	'Between 380 and 780 nm the spectrum is divided into six regions, in each
	' of which red, green and blue are constant or vary linearly.
	'
	'Near the bounds of the visible spectrum the intensity falls off linearly:
	' In the range 380 - 420 nm it grows from 0.3 to 1.
	' In the range 700 - 780 nm it falls from 1 to 0.3.
	'
	'Gamma just tells you how the RGB value you're computing is modified for
	' your monitor. Gamma = 0.8 seems to work fine on any monitor.
	Public Function RGBColorGivenWavelength(ByRef WaveLength As Double) As Integer
		On Error GoTo ErrorHandler
		Dim lclrScreenColor As Color
		Dim dblRed As Double
		Dim dblGreen As Double
		Dim dblBlue As Double
		Dim lngRed As Short
		Dim lngGreen As Short
		Dim lngBlue As Short
		Dim MaxIntensity As Double
		Dim dblFactor As Double
		Dim Gamma As Double
		
		MaxIntensity = 255 'Tells us what color resolution output we desire.
		Gamma = 0.8
		
		' Select Case takes the first matching range, so a boundary such as 440 falls in the
		' earlier case. The formulas agree at every boundary, so the color changes smoothly. For
		' example 600 nm gives red 1, green 45/65, about 0.69, and blue 0.
		Select Case WaveLength
			
			Case 380 To 440
				dblRed = -(WaveLength - 440) / (440 - 380)
				dblGreen = 0
				dblBlue = 1
			Case 440 To 490
				dblRed = 0
				dblGreen = (WaveLength - 440) / (490 - 440)
				dblBlue = 1
			Case 490 To 510
				dblRed = 0
				dblGreen = 1
				dblBlue = -(WaveLength - 510) / (510 - 490)
			Case 510 To 580
				dblRed = (WaveLength - 510) / (580 - 510)
				dblGreen = 1
				dblBlue = 0
			Case 580 To 645
				dblRed = 1
				dblGreen = -(WaveLength - 645) / (645 - 580)
				dblBlue = 0
			Case 645 To 780
				dblRed = 1
				dblGreen = 0
				dblBlue = 0
			' Outside 380 to 780 every component is 0, so the result is opaque black.
			Case Else
				dblRed = 0
				dblGreen = 0
				dblBlue = 0
		End Select
		
		
		'-----------------------------------------------------------------------
		'Let the INTENSITY FALLOFF START NEAR THE VISIBLE SPECTRUM BOUNDS
		'Calculate intensity factor.
		If (WaveLength > 700) Then
			dblFactor = 0.3 + 0.7 * (780 - WaveLength) / (780 - 700)
		ElseIf (WaveLength < 420) Then 
			dblFactor = 0.3 + 0.7 * (WaveLength - 380) / (420 - 380)
		Else
			dblFactor = 1
		End If
		'END CALCULATE INTENSITY FALLOFF
		'-----------------------------------------------------------------------
		
		
		
		'------------------------------------------------------------------------
		'APPLY THE INTENSITY FALLOFF AND GAMMA CORRECTION
		'This does no luminance correction
		dblRed = (dblFactor * dblRed) ^ Gamma
		dblGreen = (dblFactor * dblGreen) ^ Gamma
		dblBlue = (dblFactor * dblBlue) ^ Gamma
		'END APPLY THE INTENSITY FALLOFF AND GAMMA CORRECTION
		'------------------------------------------------------------------------
		
		
		'------------------------------------------------------------------------
		'Return a color value that includes the color for that given wavelength
		' and includes the Intensity Falloff and Gamma Correction. Each component
		' is between 0 and 255.
		lngRed = MaxIntensity * dblRed
		lngGreen = MaxIntensity * dblGreen
		lngBlue = MaxIntensity * dblBlue
		' The result is in the .NET ARGB layout, with alpha 255 in the top byte and blue in the
		' low byte. This differs from the RGB long used above, where red is the low byte.
		lclrScreenColor = Color.FromArgb(255, lngRed, lngGreen, lngBlue)
		RGBColorGivenWavelength = lclrScreenColor.ToArgb()
		
		Exit Function
ErrorHandler: 
		
		TELVIMEXErrorHandler("Modules\modColorUtilities.bas", "RGBColorGivenWavelength(WaveLength As Doubl", Err.Description, Err.Number, Erl(), False, False)
		
	End Function
	
	''' <summary>
	''' Converts RGB longs, with red in the low byte, to .NET ARGB values with alpha 255. Pure red,
	''' 255, becomes -65536 (&amp;HFFFF0000).
	''' </summary>
	Public Sub ConvertOldSADAFilesRGBValuesToARGBValues(ByRef alOldRGBValues() As Integer, ByRef alNewARGBValues() As Integer)
		
		
		Dim l As Integer
		Dim lblue As Integer
		Dim lgreen As Integer
		Dim lred As Integer
		Dim liUBound As Integer
		Dim lclrColor As Color
		
		liUBound = UBound(alOldRGBValues)
		' The output is reallocated to the input's upper bound and loses its old contents. The
		' loop starts at 1, so element 0 stays 0.
		ReDim alNewARGBValues(liUBound)
		For l = 1 To liUBound
			lblue = BlueRGBfromRGBLong(alOldRGBValues(l))
			lred = RedRGBfromRGBLong(alOldRGBValues(l))
			lgreen = GreenRGBfromRGBLong(alOldRGBValues(l))
			lclrColor = Color.FromArgb(255, lred, lgreen, lblue)
			alNewARGBValues(l) = lclrColor.ToArgb
		Next l
		
	End Sub
	
End Module
