' Returns the larger (Max) or smaller (Min) of two Doubles.
Option Strict Off
Option Explicit On

Module modCommonMinAndMax
	
	Function Max(ByRef avFirstNumber As Double, ByRef avSecondNumber As Double) As Double
		Dim retVal As Double
		
		retVal = avFirstNumber
		
		' The comparison is strict, so on a tie, or if either value is NaN, the first argument is
		' returned.
		If avSecondNumber > avFirstNumber Then
			retVal = avSecondNumber
		End If
		
		Max = retval

    End Function
	
	Function Min(ByRef avFirstNumber As Double, ByRef avSecondNumber As Double) As Double
		Dim retVal As Double
		
		retVal = avFirstNumber
		
		If avSecondNumber < avFirstNumber Then
			retVal = avSecondNumber
		End If
		
		Min = retval

    End Function
End Module
