Option Strict Off
Option Explicit On
''' <summary>
''' Univariate statistics and the hot spot search through the program's own routines and the
''' native t, confidence limit and elliptical grid libraries they call.
''' </summary>
Public Class StatisticsTests
    ' Fifteen concentrations of a lognormal process: log mean 2.0767, log standard deviation 0.4272.
    Private ReadOnly mdLogs() As Double = {0, 2.09, 1.99, 1.57, 1.87, 2.05, 2.48, 2.56, 2.02, 2.9, 1.41, 1.74, 2.75, 1.9, 2.1, 1.72}
    Private ReadOnly mdValues() As Double = Array.ConvertAll(mdLogs, Function(d) Math.Exp(d))

    Private Function Statistics(ByVal abLog As Boolean) As Double()
        Dim lResults(24) As Double
        Dim lX(15) As Double, lY(15) As Double, lZ(15) As Double
        Dim lDetected(15) As Boolean
        Dim lValues() As Double = CType(mdValues.Clone(), Double())
        For i As Integer = 1 To 15
            lX(i) = i : lY(i) = 2 * i : lDetected(i) = True
        Next
        SADA5.modStatisticalFunctions.CalculateStatistics(1, 1, lResults, lX, lY, lZ, lValues, lDetected, False, abLog)
        Return lResults
    End Function

    <Fact>
    Public Sub UclOfTheMeanIsStudentsTAndLandsHForLognormalData()
        Dim lResults() As Double = Statistics(False)
        Dim lMean As Double = 0, lVariance As Double = 0
        For i As Integer = 1 To 15 : lMean += mdValues(i) / 15 : Next
        For i As Integer = 1 To 15 : lVariance += (mdValues(i) - lMean) ^ 2 / 14 : Next
        ' t(0.95, 14 df) = 1.7613
        Assert.Equal(lMean + 1.7613 * Math.Sqrt(lVariance / 15), lResults(SADA5.clsStatisticalConstants.DataConf), 3)
        ' Land's 95% upper limit of the lognormal mean: exp(2.0767 + 0.4272^2 / 2 + 0.4272 * 1.9939 / sqrt(14)) = 10.97
        lResults = Statistics(True)
        Assert.Equal(10.97, lResults(SADA5.clsStatisticalConstants.ActualDataConf), 2)
    End Sub

    <Fact>
    Public Sub CircularHotSpotOfHalfTheSpacingIsHitWithPiOverFour()
        Dim lElipGrid As New SADA5.clsElipGrid
        lElipGrid.GridType = 1
        lElipGrid.XLength = 10
        lElipGrid.YLength = 10
        lElipGrid.Ratio = 1
        lElipGrid.AxisLength = 5
        lElipGrid.Shape = 1
        lElipGrid.EllipseIsRandomlyLocated = True
        Dim lsOutput As String = ""
        Dim lbProceed As Boolean
        SADA5.modTwoDEllipGridFunctions.CalculateProbabilityfromGridandHotSpot(lElipGrid, lsOutput, lbProceed)
        Assert.True(lbProceed, lsOutput)
        Assert.Equal(Math.PI / 4, lElipGrid.Probability, 4)
    End Sub

    <Fact>
    Public Sub OnePairHasNoSpearmanRhoNorPearsonR()
        ' Rank and product moment correlations are undefined for a single pair: the missing marker.
        Dim lOne() As Double = {0, 2}, lTwo() As Double = {0, 5}
        Dim ldRho As Double, ldR As Double
        SADA5.modStatisticalFunctions.CalculateSpearmanRho(lOne, lTwo, ldRho)
        SADA5.modStatisticalFunctions.CalculatePearsonR(lOne, lTwo, ldR)
        Assert.Equal(CDbl(SADA5.clsSADAConstants.MissingParameterValue), ldRho)
        Assert.Equal(CDbl(SADA5.clsSADAConstants.MissingParameterValue), ldR)
    End Sub
End Class
