Option Strict Off
Option Explicit On
''' <summary>
''' Ordinary cokriging (Interpolate my data, Ordinary Cokriging, a helper data set): the map routine
''' writes the primary and helper data and the cokriging parameters, runs the native cokriging and
''' reads its estimates and variances back.
''' </summary>
Public Class CokrigingTests
    <Fact>
    Public Sub CokrigingHonoursTheDataAndFollowsTheHelperBetweenThem()
        ' Lead at the corners and the centre of a 10 x 10 square; Zinc (about 2 Lead + 1) there too,
        ' and between them at (5, 0), where it says Lead is high, and at (0, 5), where it says low.
        Dim lsFolder As String = Path.Combine(Path.GetTempPath(), "sada5cok-" & Guid.NewGuid().ToString("N"))
        Dim lsFile As String = ImportedWorkspace(lsFolder, "soil.sda", New String() {"Name,Easting,Northing,Value,Media", "Lead,0,0,1,SO", "Lead,10,0,2,SO", "Lead,0,10,3,SO", "Lead,10,10,8,SO", "Lead,5,5,4,SO",
            "Zinc,0,0,3.5,SO", "Zinc,10,0,4.6,SO", "Zinc,0,10,7.4,SO", "Zinc,10,10,17.2,SO", "Zinc,5,5,8.9,SO", "Zinc,5,0,13,SO", "Zinc,0,5,2,SO"})
        Dim lMain As New SADA5.frmTheMainForm
        SADA5.modGlobalizedRoutines.OpenTheWorkspace(lsFile, True)
        Dim lLead As Integer = Array.IndexOf(SADA5.modGlobalVariables.gclsDataQueryTools.ContaminantNames, "Lead")
        Dim lZinc As Integer = Array.IndexOf(SADA5.modGlobalVariables.gclsDataQueryTools.ContaminantNames, "Zinc")

        ' A 3 x 3 grid of 5-unit blocks centred on 0, 5 and 10, on the site's layer.
        Dim lParameters As New SADA5.clsGeospatialParameters
        With lParameters.GridDefinition
            .NumberOfX = 3 : .NumberOfY = 3 : .Xbegin = -2.5 : .Ybegin = -2.5 : .XSize = 5 : .YSize = 5
        End With
        lParameters.Layers = SADA5.modGlobalVariables.gcolLayerDesigns.CurrentLayerDesign.Layers
        lParameters.ChosenInterpolationScheme = SADA5.clsGeospatialConstants.Cokriging
        lParameters.CokrigingModelOption = SADA5.clsGeospatialConstants.Cokriging_IntrinsicModel
        lParameters.CokrigingDataTransformOption = SADA5.clsGeospatialConstants.Cokriging_UnitDataTransform
        lParameters.NumberOfCoAnalytes = 1 : lParameters.CoAnalyteList(1) = lZinc : lParameters.SpatialToleranceForCovariates = 0.5
        lParameters.MinimumData = 1 : lParameters.MaximumData = 8 : lParameters.Octant = 0
        lParameters.MinimumNumberOfHelperData = 1 : lParameters.MaximumNumberOfHelperData = 8
        lParameters.SearchRadiusAlongMajorAxis = 100 : lParameters.SearchRadiusAlongMinorAxis = 100
        lParameters.MajorAxisHorizontalSearchAngle = 0 : lParameters.MajorAxisVerticalSearchAngle = 0 : lParameters.RotationAngleAboutMajorAxis = 0
        ' The intrinsic model: Lead's unit transform semivariogram, spherical with range 20.
        Dim lSets As New SADA5.colVariographySets
        With lSets.Item(lLead, lLead, "").Item(SADA5.clsGeospatialConstants.MeanZeroUnitVarianceTransformPosition)
            .Nugget = 0
            .CorrelationFirst.StructureID = SADA5.clsGeospatialConstants.SphericalModel : .CorrelationFirst.MajorRange = 20 : .CorrelationFirst.MinorRange = 20 : .CorrelationFirst.Contribution = 1 : .CorrelationFirst.HorizontalAngle = 0
            .CorrelationSecond.StructureID = SADA5.clsSADAConstants.MissingParameterValue
        End With

        ' The included Lead data, index 0 unused, as the map routine hands them on.
        Dim lValues() As Double = {0, 1, 2, 3, 8, 4}
        Dim lEastings() As Double = {0, 0, 10, 0, 10, 5}
        Dim lNorthings() As Double = {0, 0, 0, 10, 10, 5}
        Dim lDepths(5) As Double
        Dim lEstimates(9), lVariances(9), lUpper(9), lLower(9) As Double
        Dim lInclude() As Boolean = Enumerable.Repeat(True, 10).ToArray()
        Dim lErrorReport As New SADA5.clsErrorReport
        SADA5.modGeneralModeling.ProduceRawContourMap(New SADA5.clsResultDocumentation("", ""), SADA5.modGlobalVariables.gclsStoredModelResults, SADA5.modGlobalVariables.gclsDataQueryTools, lParameters, lValues, lEastings, lNorthings, lDepths, lSets, False, False, 1, 0, True, lEstimates, lVariances, False, 0, 0, lUpper, lLower, lInclude, False, lErrorReport, lLead, New SADA5.frmAdvancedProgress, False, Nothing, 0)
        Assert.Equal(0, lErrorReport.ErrorID)
        ' Blocks 1 (0, 0), 3 (10, 0), 5 (5, 5), 7 (0, 10) and 9 (10, 10) hold Lead samples: the
        ' samples themselves, with no variance.
        Assert.Equal(1.0, lEstimates(1), 6)
        Assert.Equal(2.0, lEstimates(3), 6)
        Assert.Equal(4.0, lEstimates(5), 6)
        Assert.Equal(3.0, lEstimates(7), 6)
        Assert.Equal(8.0, lEstimates(9), 6)
        Assert.Equal(0.0, lVariances(5), 6)
        ' Zinc 13 at (5, 0) pulls Lead there above the 1 to 4 around it, Zinc 2 at (0, 5) below.
        Assert.InRange(lEstimates(2), 5.0, 7.0)
        Assert.InRange(lEstimates(4), 0.0, 1.0)
    End Sub
End Class
