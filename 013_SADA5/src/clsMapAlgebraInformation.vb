Option Strict Off
Option Explicit On
''' <summary>
''' The map algebra step's choices for one contaminant (clsGeospatialParameters.MapAlgebra): the
''' function applied to the first map, or the function combining it with a second map when
''' PerformTwoMapFunction is set, with the function's parameter and cutting thresholds (the
''' missing-value marker when not given). The function IDs are clsMapAlgebraConstants values.
''' </summary>
Public Class clsMapAlgebraInformation
    Public FirstMap As clsSimpleSpatialModelResult
    Public SecondMap As clsSimpleSpatialModelResult
    Public OneMapFunction As Integer
    Public TwoMapFunction As Integer
    Public PerformTwoMapFunction As Boolean
    Public MapParameter As Double
    Public LowerCuttingThreshold As Double
    Public UpperCuttingThreshold As Double
End Class
