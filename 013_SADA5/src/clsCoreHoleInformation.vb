''' <summary>
''' Stores core hole samples in two-dimensional arrays indexed by core id and then result index from
''' 1, with NumberOfResultsPerCore giving the count for each core, alongside display window and
''' metadata settings. AverageX and AverageY average one core's coordinates over its recorded
''' results.
''' </summary>
Public Class clsCoreHoleInformation
    Public CoreholeX(,) As Double
    Public CoreholeY(,) As Double
    Public VerticalDepths(,) As Double
    Public VerticalResults(,) As Double
    Public CoreInclude(,) As Boolean
    Public NumberOfCores As Integer
    Public NumberOfResultsPerCore() As Integer
    Public GraphicallySelectedCoreId As Integer
    Public ShowCoreHoleStart As Integer
    Public ShowCoreHoleEnd As Integer
    Public MaximumNumberOfCoresToShowAtOnce As Integer = 5
    Public CoreHoleTolerance As Double = 0.0#
    Public IdCoreByMetaData As Boolean = False
    Public IDCoreMetaDataField As String
    Public CoreMetaID() As String
    Public Function AverageX(ByRef alCoreHoleId As Integer) As Double
        Dim a As Double = 0.0#
        Dim i As Integer
        Dim k As Integer
        ' Adds entries 1 to count; X values 10, 20 and 30 give 60 / 3 = 20, while zero results
        ' skip the loop and the guard below returns 0 rather than dividing by zero.
        For i = 1 To NumberOfResultsPerCore(alCoreHoleId)
            a = a + CoreholeX(alCoreHoleId, i)
        Next
        If NumberOfResultsPerCore(alCoreHoleId) > 0 Then a = a / NumberOfResultsPerCore(alCoreHoleId)
        Return a
    End Function
    Public Function AverageY(ByRef alCoreHoleId As Integer) As Double
        Dim a As Double = 0.0#
        Dim i As Integer
        Dim k As Integer
        ' Same method as AverageX, applied to CoreholeY.
        For i = 1 To NumberOfResultsPerCore(alCoreHoleId)
            a = a + CoreholeY(alCoreHoleId, i)
        Next
        If NumberOfResultsPerCore(alCoreHoleId) > 0 Then a = a / NumberOfResultsPerCore(alCoreHoleId)
        Return a
    End Function
End Class
