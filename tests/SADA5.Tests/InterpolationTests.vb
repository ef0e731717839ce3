Option Strict Off
Option Explicit On
''' <summary>
''' Ordinary kriging (Interpolate my data, Ordinary Kriging): the program's routine writes the data
''' and kriging parameter files, runs the native kriging and reads its estimates and variances back.
''' Indicator kriging's post-processed results are read back from postik.out, and its parameter file
''' is written to ik3d.par. The step offers only stored results of chemicals that may be included.
''' </summary>
Public Class InterpolationTests
    <Fact>
    Public Sub KrigingHonoursTheDataAndEstimatesBetweenThem()
        ' Data at the corners and the centre of a 10 x 10 square; index 0 is unused, as in the program.
        Dim lValues() As Double = {0, 1, 2, 3, 8, 4}
        Dim lEastings() As Double = {0, 0, 10, 0, 10, 5}
        Dim lNorthings() As Double = {0, 0, 0, 10, 10, 5}
        Dim lDepths(5) As Double
        ' A 3 x 3 grid of 5-unit blocks centred on 0, 5 and 10; one layer at depth 0.
        Dim lParameters As New SADA5.clsGeospatialParameters
        With lParameters.GridDefinition
            .NumberOfX = 3 : .NumberOfY = 3 : .Xbegin = -2.5 : .Ybegin = -2.5 : .XSize = 5 : .YSize = 5
        End With
        Dim lLayer As New SADA5.clsLayer
        lLayer.ZOrder = 1
        lParameters.Layers.AddExistingLayer(lLayer)
        lParameters.Layers.LayerBeingInterpolatedID = 1
        lParameters.ChosenInterpolationScheme = SADA5.clsGeospatialConstants.Ordinarykriging
        lParameters.MinimumData = 1 : lParameters.MaximumData = 8 : lParameters.Octant = 0
        lParameters.SearchRadiusAlongMajorAxis = 100 : lParameters.SearchRadiusAlongMinorAxis = 100
        lParameters.MajorAxisHorizontalSearchAngle = 0 : lParameters.MajorAxisVerticalSearchAngle = 0 : lParameters.RotationAngleAboutMajorAxis = 0
        ' Spherical model: nugget 0.5, sill 5.5, range 20.
        Dim lModel As New SADA5.clsVariographyCutoff
        lModel.Nugget = 0.5
        With lModel.CorrelationFirst
            .StructureID = SADA5.clsGeospatialConstants.SphericalModel : .MajorRange = 20 : .MinorRange = 20 : .Contribution = 5 : .HorizontalAngle = 0
        End With
        lModel.CorrelationSecond.StructureID = SADA5.clsSADAConstants.MissingParameterValue
        Dim lErrorReport As New SADA5.clsErrorReport
        SADA5.modMiscellaneousCode.GotoApplicationDirectory()
        SADA5.modGeneralModeling.SetupTheTemporaryDataFile(lValues, lEastings, lNorthings, lDepths, False, False, lParameters.ChosenInterpolationScheme, lErrorReport)
        Dim lEstimates(9) As Double, lVariances(9) As Double
        SADA5.modGeneralModeling.CalculateOrdinaryKrigingValues(False, 3, 3, -2.5, -2.5, lParameters, lModel, 0, 0, 50, 3, 3, 3, False, 3.6, lEstimates, lVariances, lErrorReport)
        Assert.Equal(0, lErrorReport.ErrorID)
        ' Block 1 is (0, 0), 5 the centre, 9 (10, 10): the data themselves, with no variance.
        Assert.Equal(1.0, lEstimates(1), 9)
        Assert.Equal(4.0, lEstimates(5), 9)
        Assert.Equal(8.0, lEstimates(9), 9)
        Assert.Equal(0.0, lVariances(5), 9)
        ' Block 2 is (5, 0), between the data 1 and 2 and nearer the centre's 4 than the far 8.
        Assert.InRange(lEstimates(2), 1.5, 3.0)
        Assert.InRange(lVariances(2), 0.5, 5.5)
    End Sub

    <Fact>
    Public Sub IndicatorKrigingKeepsEachTileOfAWideGridApart()
        ' 550 x 550 unit blocks are 11 x 11 tiles of 50: tile row 1, column 11 and row 11, column 1
        ' must not share a file. Low data (1) in the west, high (10) in the east; one cutoff at 5.
        Dim lValues() As Double = {0, 10, 1, 1, 10}
        Dim lEastings() As Double = {0, 525.5, 25.5, 25.5, 525.5}
        Dim lNorthings() As Double = {0, 25.5, 525.5, 25.5, 525.5}
        Dim lDepths(4) As Double
        Dim lParameters As New SADA5.clsGeospatialParameters
        With lParameters.GridDefinition
            .NumberOfX = 550 : .NumberOfY = 550 : .Xbegin = 0 : .Ybegin = 0 : .XSize = 1 : .YSize = 1
        End With
        Dim lLayer As New SADA5.clsLayer
        lLayer.ZOrder = 1 : lLayer.Interpolate = True
        lParameters.Layers.AddExistingLayer(lLayer)
        lParameters.ChosenInterpolationScheme = SADA5.clsGeospatialConstants.IndicatorKriging
        lParameters.MinimumData = 1 : lParameters.MaximumData = 4 : lParameters.SearchRadiusAlongMajorAxis = 2000
        lParameters.MajorAxisHorizontalSearchAngle = 0 : lParameters.MajorAxisVerticalSearchAngle = 0 : lParameters.RotationAngleAboutMajorAxis = 0
        Dim lSet As New SADA5.clsVariographySet
        Dim lCutoff As New SADA5.clsVariographyCutoff
        lCutoff.Cutoff = 5 : lCutoff.Nugget = 0
        With lCutoff.CorrelationFirst
            .StructureID = SADA5.clsGeospatialConstants.SphericalModel : .MajorRange = 300 : .MinorRange = 300 : .Contribution = 0.25 : .HorizontalAngle = 0
        End With
        lCutoff.CorrelationSecond.StructureID = SADA5.clsSADAConstants.MissingParameterValue
        lSet.AddIndicatorCutoff(lCutoff)
        Dim lInclude(550 * 550) As Boolean, lEstimates() As Double, lLower() As Double, lUpper() As Double
        Dim lErrorReport As New SADA5.clsErrorReport
        SADA5.modGeneralModeling.IndicatorKrigingMethod(New SADA5.clsResultDocumentation("", ""), lValues, lEastings, lNorthings, lDepths, True, lParameters, lInclude, lSet, False, 1, 0.5, False, 0, 0, 0, 0, 0, lEstimates, False, lErrorReport, New SADA5.frmAdvancedProgress, False, 0, 0, lLower, lUpper)
        Assert.Equal(0, lErrorReport.ErrorID)
        ' E-type at a datum's block: (5 + 10) / 2 = 7.5 above the cutoff, (1 + 5) / 2 = 3 below it.
        Assert.Equal(7.5, lEstimates(25 * 550 + 526), 6)
        Assert.Equal(3.0, lEstimates(525 * 550 + 26), 6)
    End Sub

    <Fact>
    Public Sub AShortIndicatorKrigingResultsFileLeavesTheNextOneReadable()
        ' A 2 x 2 grid reads four values, x fastest; the first file holds only two.
        Dim lsFile As String = Path.Combine(SADA5.modMiscellaneousCode.SADADirectoryLocation(), "postik.out")
        Dim ldResults(4) As Double
        Dim lShort As New SADA5.clsErrorReport, lFull As New SADA5.clsErrorReport
        CloseMessageBoxes(Sub()
                              File.WriteAllLines(lsFile, New String() {"0.1", "0.2"})
                              SADA5.modGeneralModeling.ReadPostIKResults(2, 2, 1, 2, 2, 1, 1, 2, 1, 1, ldResults, lShort)
                              File.WriteAllLines(lsFile, New String() {"0.1", "0.2", "0.3", "0.4"})
                              SADA5.modGeneralModeling.ReadPostIKResults(2, 2, 1, 2, 2, 1, 1, 2, 1, 1, ldResults, lFull)
                          End Sub)
        Assert.NotEqual(0, lShort.ErrorID)
        Assert.Equal(0, lFull.ErrorID)
        Assert.Equal(0.4, ldResults(4))
    End Sub

    <Fact>
    Public Sub AStoredResultOfAChemicalLeftOutIsNotOffered()
        ' The only stored result belongs to chemical 2, which may not be included.
        Dim lResults As New SADA5.clsStoredModelResults
        Dim lResult As New SADA5.clsSimpleSpatialModelResult
        lResult.BasicParameters.ChemicalId = 2
        lResult.BasicParameters.ModelResultsName = "Copper grid"
        lResults.SimpleSpatialModelResults.Add(lResult)
        Dim lBox As New ComboBox
        Dim lMap() As Integer = Nothing
        Dim lStep As New SADA5.frmStepChooseInterpolation
        lStep.FillInTheStoredResultsComboBox(Nothing, lResults, lBox, lMap, New SADA5.clsSADAConstants, New Boolean() {False, True, False})
        Assert.Equal(0, lBox.Items.Count)
    End Sub

    <Fact>
    Public Sub AFailedIndicatorKrigingParameterFileLeavesTheNextOneWritable()
        Dim lParameters As New SADA5.clsGeospatialParameters
        Dim lLayer As New SADA5.clsLayer
        lLayer.ZOrder = 1
        lParameters.Layers.AddExistingLayer(lLayer)
        lParameters.Layers.LayerBeingInterpolatedID = 1
        Dim lSet As New SADA5.clsVariographySet
        For Each ldCutoff As Double In New Double() {4.5, 7.5}
            Dim lCutoff As New SADA5.clsVariographyCutoff
            lCutoff.Cutoff = ldCutoff
            lSet.AddIndicatorCutoff(lCutoff)
        Next
        ' The cumulative probabilities are one-based, one for each cutoff; the first set lacks the second.
        Dim lShort As New SADA5.clsErrorReport, lFull As New SADA5.clsErrorReport
        SADA5.modGeneralModeling.WriteIndicatorKrigingParametersToFile(False, lParameters, lSet, New Double() {0, 0.4}, 10, 10, 0, 0, "'ik3d.out'", lShort)
        SADA5.modGeneralModeling.WriteIndicatorKrigingParametersToFile(False, lParameters, lSet, New Double() {0, 0.4, 0.8}, 10, 10, 0, 0, "'ik3d.out'", lFull)
        Assert.NotEqual(0, lShort.ErrorID)
        Assert.Equal(0, lFull.ErrorID)
        Assert.Contains("7.5 0.8 ", File.ReadAllText(Path.Combine(SADA5.modMiscellaneousCode.SADADirectoryLocation(), "ik3d.par")))
    End Sub
End Class
