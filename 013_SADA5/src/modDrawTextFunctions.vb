' Reads the font height and average character width of a device context through the GDI
' text-metric call. It also copies between strings and zero-based byte arrays one character at a
' time, using Chr and Asc on each byte.
Option Strict Off
Option Explicit On
Module modDrawTextFunctions
	
	'Text metric; constants and types are defined in Win32API.txt
	Declare Function GetTextMetrics Lib "gdi32"  Alias "GetTextMetricsA"(ByVal hdc As Integer, ByRef lpMetrics As TEXTMETRIC) As Integer
	
	Declare Function GetFontLanguageInfo Lib "gdi32" (ByVal hdc As Integer) As Integer
	''' <summary>
	''' Passed by reference to the ANSI GetTextMetrics call, so the field order and sizes must stay
	''' as declared to line up with the native structure that the call fills in.
	''' </summary>
	Public Structure TEXTMETRIC
		Dim tmHeight As Integer
		Dim tmAscent As Integer
		Dim tmDescent As Integer
		Dim tmInternalLeading As Integer
		Dim tmExternalLeading As Integer
		Dim tmAveCharWidth As Integer
		Dim tmMaxCharWidth As Integer
		Dim tmWeight As Integer
		Dim tmOverhang As Integer
		Dim tmDigitizedAspectX As Integer
		Dim tmDigitizedAspectY As Integer
		Dim tmFirstChar As Byte
		Dim tmLastChar As Byte
		Dim tmDefaultChar As Byte
		Dim tmBreakChar As Byte
		Dim tmItalic As Byte
		Dim tmUnderlined As Byte
		Dim tmStruckOut As Byte
		Dim tmPitchAndFamily As Byte
		Dim tmCharSet As Byte
	End Structure
	
	
	
	Public Sub GetFontHeightandWidthforHDC(ByRef hdc As Integer, ByRef returnHeight As Double, ByRef returnAvgWidth As Double)
		
		Dim LResult As Integer 'long result code from API
		
		Dim lpMetrics As TEXTMETRIC 'text metric structure from API
		
		LResult = GetTextMetrics(hdc, lpMetrics)
		
		returnHeight = lpMetrics.tmHeight
		returnAvgWidth = lpMetrics.tmAveCharWidth
		
	End Sub
	
	Public Function StringfromByteArray_Base0(ByRef ByteArray() As Byte) As String
		Dim i As Integer
		
		Dim MaxIndex As Integer
		
		MaxIndex = UBound(ByteArray)
		' The loop runs from 0 through UBound inclusive, so every element becomes a character,
		' including any trailing zero element.
		For i = 0 To MaxIndex
			StringfromByteArray_Base0 = StringfromByteArray_Base0 & Chr(ByteArray(i))
		Next i
	End Function
	Public Sub FillByteArraywithANSIforString_Base0(ByRef TheString As String, ByRef ByteArray_WillBeRedimensioned() As Byte)
		Dim i As Integer
		
		Dim MaxIndex As Integer
		
		MaxIndex = Len(TheString)
		' ReDim with the length gives Len + 1 elements, so a 3-character string fills elements 0
		' to 2 and element 3 stays 0.
		ReDim ByteArray_WillBeRedimensioned(MaxIndex)
		For i = 1 To MaxIndex
			ByteArray_WillBeRedimensioned(i - 1) = Asc(Mid(TheString, i, 1))
		Next i
		
	End Sub
	
End Module
