Option Strict Off
Option Explicit On
''' <summary>
''' Correlation modeling's autofit: the spherical, exponential and Gaussian models are fitted to
''' the experimental semivariogram and the best fit is kept as the first correlation structure.
''' </summary>
Public Class VariographyTests
    <Fact>
    Public Sub AutofitKeepsTheModelThatFitsTheLagsBest()
        Dim lCutoff As New SADA5.clsVariographyCutoff
        Dim lIndex As Integer
        For lIndex = 1 To 10
            lCutoff.Major.Lags(lIndex) = 10 * lIndex
            lCutoff.Major.LagValues(lIndex) = 2 + 5 * (1 - Math.Exp(-(10 * lIndex) / 30.0))
        Next
        Dim lErrorReport As New SADA5.clsErrorReport
        SADA5.modGeneralModeling.CalculateVariogramAutoFit_Brad(lCutoff, lErrorReport, -999, New SADA5.clsSADAConstants, New Boolean() {False, True, True, True})
        Assert.Equal(2.0, lCutoff.CorrelationFirst.StructureID)
        Assert.InRange(lCutoff.CorrelationFirst.MajorRange, 25.0, 40.0)
        Assert.Equal(lCutoff.CorrelationFirst.MajorRange, lCutoff.CorrelationFirst.MinorRange)
        Assert.InRange(lCutoff.Nugget, 1.5, 2.5)
    End Sub
End Class
