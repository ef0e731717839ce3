Option Strict Off
Option Explicit On
''' <summary>
''' Correlation modeling's autofit: the spherical, exponential and Gaussian models are fitted to
''' the experimental semivariogram and the best fit is kept as the first correlation structure;
''' the variography parameters of the result documentation; the indicator cutoff editor.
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
        SADA5.modGeneralModeling.CalculateVariogramAutoFit_Brad(lCutoff, lErrorReport, SADA5.clsSADAConstants.MissingParameterValue, New SADA5.clsSADAConstants, New Boolean() {False, True, True, True})
        Assert.Equal(2.0, lCutoff.CorrelationFirst.StructureID)
        Assert.InRange(lCutoff.CorrelationFirst.MajorRange, 25.0, 40.0)
        Assert.Equal(lCutoff.CorrelationFirst.MajorRange, lCutoff.CorrelationFirst.MinorRange)
        Assert.InRange(lCutoff.Nugget, 1.5, 2.5)
    End Sub

    <Fact>
    Public Sub AVariographyTableThatFailsLeavesTheCorrelationModelInTheDocumentation()
        ' The major direction is set up for contaminant 2, which the documentation has no name for.
        Dim lDocumentation As New SADA5.clsResultDocumentation("", "")
        lDocumentation.ContaminantNames = New String() {"", "Zinc"}
        lDocumentation.CorrelationModel = "Zinc Correlation Model"
        Dim lCutoff As New SADA5.clsVariographyCutoff With {.PrimaryVariableID = 2, .SecondaryVariableID = 2}
        With lCutoff.Major
            .HorizontalAngle = 0 : .HorizontalAngleTolerance = 22.5 : .HorizontalBandwidth = 100
            .LagNumber = 10 : .LagLength = 20 : .LagTolerance = 10
        End With
        lDocumentation.AddVariographyParameters(lCutoff, True)
        Assert.Equal("Zinc Correlation Model", lDocumentation.CorrelationModel)
    End Sub

    <Fact>
    Public Sub TheCutoffEditorDeletesTheChosenCutoffAndTheOthersKeepTheirModels()
        ' Cutoffs 5, 57.17, 63.39 and 67.05, each with a nugget of its own (1, 2, 3, 4).
        Dim lSet As New SADA5.clsVariographySet
        Dim lCutoffs() As Double = {5, 57.17, 63.39, 67.05}
        For lIndex As Integer = 0 To 3
            Dim lCutoff As New SADA5.clsVariographyCutoff
            lCutoff.ReSetClass(SADA5.clsSADAConstants.MissingParameterValue, SADA5.clsGeospatialConstants.SemiVariogramTransformIndicator)
            lCutoff.Cutoff = lCutoffs(lIndex)
            lCutoff.Nugget = lIndex + 1
            lSet.AddIndicatorCutoff(lCutoff)
        Next
        ' The editor shows the set with its first row chosen: Delete, Yes to the question, then OK.
        Dim lEditor As New SADA5.frmIndicatorCutoffEditor
        AddHandler lEditor.Shown, Sub()
                                      lEditor.cmdDelete.PerformClick()
                                      lEditor.cmdOk.PerformClick()
                                  End Sub
        Dim lTimer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    For Each lForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                                        If lForm.GetType().Name.Contains("MessageBox") Then
                                            AllControls(lForm).OfType(Of System.Windows.Forms.Button)().First(Function(b) b.Text = "Yes").PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        lTimer.Start()
        lEditor.ShowCutoffEditor(lSet, New Double() {0, 1}, New Double() {0, 1}, New Double() {0, 0}, New Double() {0, 10}, New Boolean() {False, True}, False)
        lTimer.Stop()
        Assert.Equal(3, lSet.IndicatorTransformCount())
        Assert.Equal(New Double() {57.17, 63.39, 67.05}, {lSet(1).Cutoff, lSet(2).Cutoff, lSet(3).Cutoff})
        Assert.Equal(New Double() {2, 3, 4}, {lSet(1).Nugget, lSet(2).Nugget, lSet(3).Nugget})
    End Sub
End Class
