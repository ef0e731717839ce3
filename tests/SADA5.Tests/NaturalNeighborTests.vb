Option Strict Off
Option Explicit On
''' <summary>
''' Natural neighbour interpolation (Interpolate my data, Natural Neighbor): the program's routine
''' estimates at points from the data through the native natural neighbour library.
''' </summary>
Public Class NaturalNeighborTests
    <Fact>
    Public Sub EstimateIsTheDatumAtADataPointAndFollowsAPlaneBetween()
        ' Five data on the plane 1 + 0.1 x + 0.2 y; index 0 is unused, as in the program.
        Dim lValues() As Double = {0, 1, 2, 3, 4, 2.6}
        Dim lEastings() As Double = {0, 0, 10, 0, 10, 4}
        Dim lNorthings() As Double = {0, 0, 0, 10, 10, 6}
        Dim lDepths(5) As Double
        Dim lExtent As New SADA5.clsDataSpatialExtent
        lExtent.EastingMinimum = 0 : lExtent.EastingMaximum = 10
        lExtent.NorthingMinimum = 0 : lExtent.NorthingMaximum = 10
        Dim lX() As Double = {0, 4, 5, 1}
        Dim lY() As Double = {0, 6, 5, 1}
        Dim lResults() As Double = Nothing
        Dim lErrorReport As New SADA5.clsErrorReport
        SADA5.modGeneralModeling.CalculateNaturalNeighborValueAtASpecificSetOfPoints(lValues, lEastings, lNorthings, lDepths, False, lExtent, lX, lY, lResults, True, lErrorReport, New SADA5.clsSADAConstants)
        Assert.Equal(0, lErrorReport.ErrorID)
        Assert.Equal(2.6, lResults(1), 9)
        Assert.Equal(2.5, lResults(2), 6)
        Assert.InRange(lResults(3), 1.0, 4.0)
    End Sub
End Class
