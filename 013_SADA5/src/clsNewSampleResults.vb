' Holds sampling settings as public fields: horizontal and vertical spacing, a grid-type code, a
' background-grid flag and a sub-cell percentage.
Option Strict Off
Option Explicit On

Public Class clsNewSampleResults
	Public HorizontalDistanceBetweenGridBasedSamples As Double
	Public VerticalDistanceBetweenGridBasedSamples As Double
	Public TypeOfGrid_Triangle_or_Square As Integer
	Public ShowTheGridInTheBackground As Boolean
	Public SubCellConstraintPercentage As Double
	Public Sub New()
		MyBase.New()
	End Sub
End Class
