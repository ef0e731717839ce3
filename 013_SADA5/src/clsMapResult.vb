Option Strict Off
Option Explicit On
''' <summary>
''' The arrays of one map result (clsResultDocumentation.MapResult): per data point the values,
''' inclusion and criteria flags; per grid block the raw estimates and kriging variances, the
''' final (and alternate, e.g. colour) map values, the percentile bounds and the inclusion flags;
''' and the layout of a new sample design. The producing routines size each array.
''' </summary>
Public Class clsMapResult
    Public PointValues() As Double
    Public IncludePoint() As Boolean
    Public PointExceedsCriteria() As Boolean
    Public RawEstimatedValues() As Double
    Public RawKrigingVariance() As Double
    Public FinalMapValues() As Double
    Public AlternateFinalMapValues() As Double
    Public UpperPercentileValue() As Double
    Public LowerPercentileValue() As Double
    Public IncludeBlock() As Boolean
    Public NewSampleResults As New clsNewSampleResults
End Class
