' Checks that a two-point map, exported through a temporary point file, becomes a point shapefile
' whose records and bounding box the program's own shapefile reader reads back unchanged.
Option Strict Off
Option Explicit On
''' <summary>
''' Export>Points To Shape: the map's points go through the temporary point file into a point
''' shapefile, which the program's own shapefile reader reads back.
''' </summary>
Public Class ImportExportTests
    <Fact>
    Public Sub PointsToShapeWritesAPointShapefile()
        ' A unique base path keeps parallel or repeated runs apart; the .shp, .shx and .dbf files
        ' are expected at this base.
        Dim lsBase As String = Path.Combine(Path.GetTempPath(), "sada5points-" & Guid.NewGuid().ToString("N"))
        Dim lsOldFolder As String = Environment.CurrentDirectory
        Dim lMap As New SADA5.clsMapStructure
        lMap.NumberOfData = 2
        lMap.PointDataEasting(1) = 100.5 : lMap.PointDataNorthing(1) = 200
        lMap.PointDataEasting(2) = 130 : lMap.PointDataNorthing(2) = 250.25
        lMap.PointDataIncluded(1) = True : lMap.PointDataValue(1) = 3.5
        lMap.PointDataValue(2) = 7
        Try
            SADA5.modOutputFunctions.ExportCurrentMapPointResultsToTemporaryFile(lMap, False, "ptstemp.tmp")
            SADA5.modOutputFunctions.ExportTemporaryPointFileToPointShapeFile("ptstemp.tmp", lsBase)
        Finally
            ' The working folder is restored even when an export throws, so later tests start from
            ' the same folder.
            Environment.CurrentDirectory = lsOldFolder
        End Try
        Assert.True(File.Exists(lsBase & ".shx") And File.Exists(lsBase & ".dbf"))
        Dim lMinimum As New SADA5.clsPoint, lMaximum As New SADA5.clsPoint
        Dim lShape As New SADA5.clsShape
        Dim lbOk As Boolean
        Call New SADA5.colGISInternals().TranslateTheShapeFile(lsBase & ".shp", lMinimum, lMaximum, lShape, lbOk)
        Assert.True(lbOk)
        Assert.Equal(2, lShape.NumOfRecs)
        ' Records are zero-based, so Records(1) is the second map point.
        Assert.Equal(130.0, lShape.Records(1).Points(0).X)
        Assert.Equal(250.25, lShape.Records(1).Points(0).Y)
        ' Minimum (100.5, 200) comes from point 1 and maximum (130, 250.25) from point 2.
        Assert.Equal(New Double() {100.5, 200, 130, 250.25}, New Double() {lMinimum.X, lMinimum.Y, lMaximum.X, lMaximum.Y})
    End Sub
End Class
